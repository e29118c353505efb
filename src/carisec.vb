''' <summary>
''' A lookup form for records in tbl_mcari. On load it builds a four-column grid and a search-field
''' list, with English or Turkish captions chosen by LNG. Bul fetches rows whose name or code starts
''' with the typed text. The picture buttons search, cancel or accept, writing the result into the
''' caller's NESNE text box and then disposing the form, so NESNE must be assigned before either of
''' the last two is clicked.
''' </summary>
Public Class carisec
    ''' <summary>
    ''' The caller's target box: Tag receives the chosen a_id, or "0" for none, and Text receives
    ''' the a_adi name.
    ''' </summary>
    Public NESNE As System.Windows.Forms.TextBox

    Private Sub carisec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim IZGR As New IZGARA
        IZGR.Yeni("cari")

        If LNG = "E" Then
            Me.Text = "Current Selection"
            ' A width of 0 hides the id column but keeps it at grid index 0, which PictureBox3
            ' reads as the id.
            IZGR.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            IZGR.Kolon_Ekle("Code", "a_kod", 60 * METRIK, "")
            IZGR.Kolon_Ekle("Name", "a_adi", 300 * METRIK, "")
            IZGR.Kolon_Ekle("Balance", "a_bakiye", 80 * METRIK, "")
            IZGR.Yukle(Me.DG0)
            ComboBox1.Items.Clear()
            ComboBox1.Items.Add("Name")
            ComboBox1.Items.Add("Code")
            ' Item order matters because Bul filters by index: 0 searches a_adi and 1 searches
            ' a_kod.
            ComboBox1.SelectedIndex = 0

            MenuItem1.Text = "Menu"
            MenuItem2.Text = "Open Keyboard"
            MenuItem3.Text = "Close Keyboard"
        Else
            IZGR.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            IZGR.Kolon_Ekle("Kodu", "a_kod", 60 * METRIK, "")
            IZGR.Kolon_Ekle("Adi", "a_adi", 300 * METRIK, "")
            IZGR.Kolon_Ekle("Bakiye", "a_bakiye", 80 * METRIK, "")
            IZGR.Yukle(Me.DG0)
            ComboBox1.Items.Clear()
            ComboBox1.Items.Add("Adı")
            ComboBox1.Items.Add("Kodu")
            ComboBox1.SelectedIndex = 0
        End If

    End Sub
    Public Sub Bul()
        Dim ds As New DataTable
        Dim sor As String = ""
        Cursor.Current = Cursors.WaitCursor
        sor = ""
        sor = "SELECT a_id, a_kod, a_adi, a_bakiye"
        sor = sor & " FROM tbl_mcari"
        If ComboBox1.SelectedIndex = 0 Then
            ' Quotes are doubled so the typed text stays inside the SQL literal. The trailing %
            ' makes this a prefix match: "AB" finds "ABC" but not "XAB". Empty text returns every
            ' row.
            sor = sor & " WHERE (a_adi LIKE '" & TextBox5.Text.Replace("'", "''") & "%')"
            sor = sor & " Order By a_adi"
        End If
        If ComboBox1.SelectedIndex = 1 Then
            sor = sor & " WHERE (a_kod LIKE '" & TextBox5.Text.Replace("'", "''") & "%')"
            sor = sor & " Order By a_kod"
        End If

        ds = SQL_TABLO(sor, "cari")
        Me.DG0.DataSource = ds
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG0.CurrentCellChanged
        Try
            ' Highlights the whole row of the clicked cell. Any error, for example on an empty
            ' grid, is ignored.
            Me.DG0.Select(Me.DG0.CurrentCell.RowNumber)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.GotFocus
        Me.InputPanel1.Enabled = True
    End Sub

    Private Sub TextBox5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.LostFocus
        Me.InputPanel1.Enabled = False
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        InputPanel1.Enabled = True
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        InputPanel1.Enabled = False
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Bul()
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' On cancel the target is cleared, and Tag "0" marks that nothing was chosen.
        NESNE.Text = ""
        NESNE.Tag = "0"
        Me.Dispose()
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Try
            ' Column 0 holds a_id. With no current row, Tag falls back to "0".
            NESNE.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 0)
        Catch ex As Exception
            NESNE.Tag = "0"
        End Try
        Try
            ' Column 2 holds a_adi, so the caller sees the name and not the code.
            NESNE.Text = CStr(DG0.Item(DG0.CurrentCell.RowNumber, 2))
        Catch ex As Exception
            NESNE.Text = ""
        End Try
        Me.Dispose()
    End Sub
End Class
