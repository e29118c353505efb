''' <summary>
''' Narrow strip docked at the side of a screen: a press on its upper half raises XYon_Degis with
''' "UP", on its lower half with "DW"; LinkLabel1 at its top raises XBasa_Al.
''' </summary>
Public Class Scrool
    Public Event XYon_Degis(ByVal sender As Object, ByVal Yon As String)
    Public Event XBasa_Al(ByVal sender As Object)

    Private Sub Scrool_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If e.Y < Me.Height \ 2 Then
            RaiseEvent XYon_Degis(Me, "UP")
        Else
            RaiseEvent XYon_Degis(Me, "DW")
        End If
    End Sub

    Private Sub LinkLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click
        RaiseEvent XBasa_Al(Me)
    End Sub
End Class
