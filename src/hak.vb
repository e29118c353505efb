''' <summary>
''' Shows an about box that picks its version text from the DEMO flag, fills the connection name and
''' file from Baslik and Dosya, and translates the labels when LNG is "E".
''' </summary>
Public Class hak

    ''' <summary>
    ''' Shows the program's name and version as Ana's LinkLabel7 does, and the active connection.
    ''' </summary>
    Private Sub hak_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DEMO = True Then
            Label1.Text = "T-Set Mini (demo) 7.0.2"
        Else
            Label1.Text = "T-Set Mini 7.0.2"
        End If
        Label2.Text = Baslik
        Label3.Text = Dosya
        Lisan(LNG)
    End Sub

    Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                Me.Text = "About"
                Label4.Text = "Connection"
                Label5.Text = "File"
                Button1.Text = "Close"
                MenuItem1.Text = "Menu"
                MenuItem2.Text = "Close"
        End Select
    End Sub

    ''' <summary>
    ''' One handler serves both the button and the menu item, so either of them closes the form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, MenuItem2.Click
        Me.Dispose()
    End Sub
End Class
