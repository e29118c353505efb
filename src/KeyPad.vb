Public Class KeyPad
    ''' <summary>
    ''' TX is a public field, not a control placed on this form, so callers can point it at the text
    ''' box that should receive input; each button writes to whichever box TX holds when it is
    ''' clicked.
    ''' </summary>
    Public TX As New TextBox
    ''' <summary>
    ''' The value "c" clears the box; any other string is appended to the end of the text, wherever
    ''' the caret is. For example, "12" followed by "." gives "12.".
    ''' </summary>
    Public Sub TX_Yaz(ByVal V As String)
        Try
            If V = "c" Then
                TX.Text = ""
            Else
                TX.Text = TX.Text + V
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Pc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pc.Click
        ' Sends the clear code instead of a character.
        TX_Yaz("c")
    End Sub

    Private Sub Pn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pn.Click
        TX_Yaz(".")
    End Sub

    Private Sub P0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P0.Click
        TX_Yaz("0")
    End Sub

    Private Sub P1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P1.Click
        TX_Yaz("1")
    End Sub

    Private Sub P2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P2.Click
        TX_Yaz("2")
    End Sub

    Private Sub P3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P3.Click
        TX_Yaz("3")
    End Sub

    Private Sub P4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P4.Click
        TX_Yaz("4")
    End Sub

    Private Sub P5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P5.Click
        TX_Yaz("5")
    End Sub

    Private Sub P6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P6.Click
        TX_Yaz("6")
    End Sub

    Private Sub P7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P7.Click
        TX_Yaz("7")
    End Sub

    Private Sub P8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P8.Click
        TX_Yaz("8")
    End Sub

    Private Sub P9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P9.Click
        TX_Yaz("9")
    End Sub

    Private Sub PCIK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCIK.Click
        ' Hides the keypad without closing it, so it and TX stay available to be shown again.
        Me.Visible = False
    End Sub
End Class
