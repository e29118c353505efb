''' <summary>
''' A stock picker form: loading it sets up an eight-column grid on DG0 with English or Turkish
''' headers depending on LNG. PictureBox1 searches tbl_mstok by a name or code prefix and binds the
''' results to DG0. PictureBox3 copies values from the selected row into the caller's NESNE, NESNE2
''' and NESNE3 controls, and PictureBox2 clears NESNE; both then dispose the form. The caller must
''' assign those fields and the form's Tag before the buttons are used, because Tag decides which
''' controls receive which columns.
''' </summary>
Public Class stoksec
    Public NESNE As System.Windows.Forms.TextBox
    Public NESNE2 As System.Windows.Forms.Label
    Public NESNE3 As System.Windows.Forms.TextBox

    Private Sub stoksec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim IZGARA1 As New IZGARA
        Call IZGARA1.Yeni("stok")
        If LNG = "E" Then
            Me.Text = "Stock Selection"
            ' A width of 0 hides the id column but keeps it at index 0, which PictureBox3 reads
            ' into NESNE.Tag. The grid order (id, code, name, price, discount, barcode, Kdv,
            ' quantity) must stay matched to the SELECT list and the indexes 2, 5 and 6 used
            ' there.
            Call IZGARA1.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Code", "a_kod", 60 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Name", "a_adi", 140 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Price", "a_sfiyat", 60 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Discount", "a_sisk", 60 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Barcode", "a_barkod", 60 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Kdv", "a_skdv", 60 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Quantity", "a_kalan", 60 * METRIK, "")
            Call IZGARA1.Yukle(Me.DG0)
            Me.ComboBox1.Items.Clear()
            Me.ComboBox1.Items.Add("Name")
            Me.ComboBox1.Items.Add("Code")
            ' Index 0 searches by name and index 1 by code; PictureBox1 tests these exact indexes,
            ' so the item order matters.
            Me.ComboBox1.SelectedIndex = 0
            Me.MenuItem1.Text = "Menu"
            Me.MenuItem2.Text = "Open Keyboard"
            Me.MenuItem3.Text = "Close Keyboard"
        Else
            ' This branch leaves the form title and menu texts as set in the designer.
            Call IZGARA1.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Kodu", "a_kod", 60 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Adi", "a_adi", 140 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Fiyat", "a_sfiyat", 60 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("İsk", "a_sisk", 60 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Barkod", "a_barkod", 60 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Kdv", "a_skdv", 60 * METRIK, "")
            Call IZGARA1.Kolon_Ekle("Miktar", "a_kalan", 60 * METRIK, "")
            Call IZGARA1.Yukle(Me.DG0)
            Me.ComboBox1.Items.Clear()
            Me.ComboBox1.Items.Add("Adı")
            Me.ComboBox1.Items.Add("Kodu")
            Me.ComboBox1.SelectedIndex = 0
        End If


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG0.CurrentCellChanged
        Try
            ' Highlights the whole row of the current cell. The exception is ignored, for example
            ' when the grid has no current cell.
            DG0.Select(DG0.CurrentCell.RowNumber)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.GotFocus
        InputPanel1.Enabled = True
    End Sub

    Private Sub TextBox5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.LostFocus
        InputPanel1.Enabled = False
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        InputPanel1.Enabled = True
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        InputPanel1.Enabled = False
    End Sub

    Private Sub PictureBox2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' Cancel path: whatever the form's Tag, NESNE is emptied and its Tag reset to "0" before
        ' the form is disposed.
        If Me.Tag = "0" Then
            NESNE.Text = ""
            NESNE.Tag = "0"
        Else
            NESNE.Text = ""
            NESNE.Tag = "0"

        End If

        Me.Dispose()
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Try
            ' The row's id from hidden column 0 goes into NESNE.Tag. Each later write has its own
            ' Try, so one failure skips only that value.
            NESNE.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 0)
        Catch ex As Exception

        End Try
        ' Tag "0" puts the name into NESNE, and "2" puts the name into NESNE2 only. Any other
        ' value puts the barcode (column 5) into NESNE, the name into NESNE2 and the Kdv value
        ' (column 6) into NESNE3.Tag.
        Select Case Me.Tag
            Case "0" ' Stok Adı
                Try
                    NESNE.Text = Convert.ToString(DG0.Item(DG0.CurrentCell.RowNumber, 2))
                Catch ex As Exception

                End Try
            Case "2"

                Try
                    NESNE2.Text = Convert.ToString(DG0.Item(DG0.CurrentCell.RowNumber, 2))
                Catch ex As Exception

                End Try
            Case Else
                Try
                    NESNE.Text = Convert.ToString(DG0.Item(DG0.CurrentCell.RowNumber, 5))
                Catch ex As Exception

                End Try
                Try
                    NESNE2.Text = Convert.ToString(DG0.Item(DG0.CurrentCell.RowNumber, 2))
                    NESNE3.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 6)
                Catch ex As Exception

                End Try
        End Select
        Me.Dispose()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        'SQL DataTable komutu Başlama
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim SDT As New Data.DataTable
        Dim SQL As String = ""

        ' The cursor is reset at the end only if SQL_TABLO returns normally.
        Cursor.Current = Cursors.WaitCursor
        SQL = ""
        SQL = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_sisk, a_barkod, a_skdv, a_kalan"
        SQL &= " FROM tbl_mstok"
        If Me.ComboBox1.SelectedIndex = 0 Then
            ' Quotes are doubled so that O'Neil becomes O''Neil inside the literal. The trailing %
            ' makes this a prefix match, so empty text matches every row.
            SQL &= " WHERE (a_adi LIKE '" & Replace(Me.TextBox5.Text, "'", "''") & "%')"
            SQL &= " ORDER BY a_adi"
        End If
        If Me.ComboBox1.SelectedIndex = 1 Then
            SQL &= " WHERE (a_kod LIKE '" & Replace(Me.TextBox5.Text, "'", "''") & "%')"
            SQL &= " ORDER BY a_kod"
        End If
        ' The new table replaces the grid's data source, and its column order follows the SELECT
        ' list.
        SDT = SQL_TABLO(SQL, "stok")
        Me.DG0.DataSource = SDT
        Cursor.Current = Cursors.Default

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'SQL DataTable komutu Bitiş
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged

    End Sub
End Class
