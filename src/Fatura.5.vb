' Handles one form's grid selection, on-screen keyboard toggling and row removal. Picking a row in
' DG1 runs Sec, which reads two settings from tbl_mcari for the account in TextBox2.Tag. Sec then
' copies that row's columns into TextBox3.Tag, FIYAT, TextBox7 and TextBox6, using the two
' settings to choose FIYAT's default. Text boxes and two menu items switch InputPanel1 on and off.
' Enter in TextBox4 or TextBox3 forwards to Button14_Click or Button8_Click. Button5 removes a row
' from kalem and recomputes Label6 through Toplam_Bul.
Imports system.Data.SqlServerCe
Partial Public Class Fatura
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents DG1 As System.Windows.Forms.DataGrid
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents FIYAT As System.Windows.Forms.ComboBox

    Sub Sec()
        Dim sorgu As String = ""
        Dim rs As New DataTable
        Dim kdv As Integer = 0
        Dim odeme As Integer = 0
        ' Every grid selection puts TextBox4 back to "1".
        TextBox4.Text = "1"
        sorgu = ""

        sorgu = "SELECT a_son, a_sonk"
        sorgu = sorgu & " FROM tbl_mcari"
        ' Val turns a non-numeric or empty Tag into 0, so the query always gets a number.
        sorgu = sorgu & "  WHERE a_id = " & Val(TextBox2.Tag) & ""

        rs = SQL_TABLO(sorgu, "CARI")
        ' With no matching account row, kdv and odeme stay 0, and FIYAT later falls back to column
        ' 3.
        If rs.Rows.Count > 0 Then
            kdv = Module1.NULN(rs, 0, "a_sonk")
            odeme = Module1.NULN(rs, 0, "a_son")
        End If
        Try
            ' Any failure here, such as the grid having no current cell, leaves TextBox3.Tag as
            ' "0" instead of raising.
            TextBox3.Tag = DG1(DG1.CurrentCell.RowNumber, 0)

        Catch ex As Exception
            TextBox3.Tag = "0"
        End Try
        Try
            ' FIYAT's list is cleared first, so a failure partway through can leave it partly
            ' filled while its text becomes "0".
            FIYAT.Items.Clear()
            FIYAT.Items.Add(DG1(DG1.CurrentCell.RowNumber, 3))
            FIYAT.Items.Add(DG1(DG1.CurrentCell.RowNumber, 4))
            FIYAT.Items.Add(DG1(DG1.CurrentCell.RowNumber, 5))
            FIYAT.Items.Add(DG1(DG1.CurrentCell.RowNumber, 6))
            FIYAT.Text = DG1(DG1.CurrentCell.RowNumber, 3)
            ' Columns 3 to 6 are the choices, and column 3 is the default. Only when kdv is 1 does
            ' odeme pick another: 16 gives column 4, 17 gives 5 and 18 gives 6. For example, kdv 1
            ' with odeme 17 shows column 5, while kdv 0 with odeme 17 keeps column 3.
            If kdv = 1 Then
                If odeme = 16 Then
                    FIYAT.Text = DG1(DG1.CurrentCell.RowNumber, 4)
                End If
                If odeme = 17 Then
                    FIYAT.Text = DG1(DG1.CurrentCell.RowNumber, 5)
                End If
                If odeme = 18 Then
                    FIYAT.Text = DG1(DG1.CurrentCell.RowNumber, 6)
                End If
            End If

        Catch ex As Exception
            FIYAT.Text = "0"
        End Try
        Try
            TextBox7.Text = DG1(DG1.CurrentCell.RowNumber, 7)
        Catch ex As Exception
            TextBox7.Text = "0"
        End Try
        Try
            TextBox6.Text = DG1(DG1.CurrentCell.RowNumber, 8)
        Catch ex As Exception
            TextBox6.Text = "0"
        End Try
        Try
            ' Failure to select the row is ignored, because the fields above are already filled.
            DG1.Select(DG1.CurrentCell.RowNumber)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub DG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DG1.Click
        ' Clicks and current-cell changes both run Sec, so the fields follow whichever way the row
        ' changes.
        Sec()
    End Sub

    Private Sub DG1_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DG1.CurrentCellChanged
        Sec()
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        InputPanel1.Enabled = True
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        InputPanel1.Enabled = False
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub TextBox4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.GotFocus
        InputPanel1.Enabled = True
        Me.TextBox4.SelectAll()
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Marking the key handled stops the Enter character from reaching the box. The
            ' KeyPress args are passed on as Button14_Click's e.
            e.Handled = True
            Call Button14_Click(sender, e)
        End If
    End Sub

    Private Sub TextBox4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.LostFocus
        InputPanel1.Enabled = False
    End Sub

    ''' <summary>
    ''' MenuItem14 also shows the input panel, and MenuItem15 below hides it.
    ''' </summary>
    Private Sub TextBox5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.GotFocus, MenuItem14.Click
        InputPanel1.Enabled = True
    End Sub

    Private Sub TextBox5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.LostFocus, MenuItem15.Click
        InputPanel1.Enabled = False
    End Sub

    Private Sub TextBox6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.GotFocus
        InputPanel1.Enabled = True
    End Sub

    Private Sub TextBox6_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.LostFocus
        InputPanel1.Enabled = False
    End Sub

    Private Sub TextBox7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.GotFocus
        InputPanel1.Enabled = True
    End Sub

    Private Sub TextBox7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.LostFocus
        InputPanel1.Enabled = False
    End Sub

    Private Sub TextBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.GotFocus
        InputPanel1.Enabled = True
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Call Button8_Click(sender, New System.EventArgs)
        End If
    End Sub

    Private Sub TextBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.LostFocus
        InputPanel1.Enabled = False
    End Sub
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Changing tabs always hides Panel1.
        Panel1.Visible = False
    End Sub

    Private Sub TabPage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage2.Click

    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click, MenuItem5.Click
        Dim kayitno As Long = 0
        Try
            kayitno = DGS.CurrentCell.RowNumber
            ' If there is no current row or the index is out of range, the method exits without
            ' recomputing Label6.
            kalem.Rows.RemoveAt(kayitno)
        Catch ex As Exception
            Exit Sub
        End Try
        Label6.Text = Toplam_Bul("a_tutar")
    End Sub


End Class
