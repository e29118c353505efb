' On a menu click, reads the number in column 1 of the grid's current row and passes it to
' Merkeze_Gonder with FTUR and TextBox2.
Partial Public Class fatalis
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim FATID As Long
        FATID = 0
        Try
            FATID = Val(DG0(DG0.CurrentCell.RowNumber, 1))
        Catch ex As Exception
            ' If the current row can't be read, the click ends without calling Merkeze_Gonder.
            Exit Sub
        End Try
        Merkeze_Gonder(FTUR, FATID, TextBox2)
    End Sub

End Class
