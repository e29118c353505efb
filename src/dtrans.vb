''' <summary>
''' Manages warehouse transfer slips on two tab pages. The list page filters master rows in
''' tbl_drmas by the ComboBox1 depot (a_gdep), the ComboBox2 depot (a_cdep) and an optional date.
''' The slip page edits the detail rows of one slip in tbl_drdet. Adding a slip (Button1) or opening
''' a selected one (Button2) fills LFISNO, LGDEP and LCDEP, and every later detail action reads the
''' slip number back from LFISNO. On the slip page a barcode goes through Stok_Bul, which leaves the
''' stock id in TextBox1.Tag and the name in TextBox2; Button7 then merges the quantity into the
''' slip and Fis_Yukle redraws DG1.
''' </summary>
Public Class dtrans
    ''' <summary>
    ''' Joins the slip's detail rows to tbl_001_stok so each line shows its barcode and name next to
    ''' the quantity. A detail row whose a_sid has no matching stock row drops out of the inner
    ''' join. The table name fisdet matches the name that dtrans_Load passes to IZGARA.Yeni for
    ''' DG1's layout.
    ''' </summary>
    Private Sub Fis_Yukle(ByVal Fis_No As Long)
        Dim SORGU As String = ""
        Dim dt As New DataTable
        SORGU = ""

        SORGU = "SELECT tbl_drdet.a_id, tbl_drdet.a_sid, tbl_001_stok.a_barkod, tbl_001_stok.a_adi, tbl_drdet.a_mik"
        SORGU &= " FROM tbl_drdet INNER JOIN"
        SORGU &= " tbl_001_stok ON tbl_drdet.a_sid = tbl_001_stok.a_id"
        SORGU &= " Where tbl_drdet.a_id = " & Fis_No & ""
        dt = SQL_TABLO(SORGU, "fisdet")
        DG1.DataSource = dt
    End Sub
    ''' <summary>
    ''' Resolves a scanned or typed code to a stock id and name and prepares the quantity box. A
    ''' code found in neither tbl_001_stok nor tbl_barkod leaves the form in a "not found" state,
    ''' which Button7 and the Enter handler both check.
    ''' </summary>
    Private Sub Stok_Bul(ByVal Barkod As String)
        Dim SORGU As String = ""
        Dim dt As New DataTable
        ' Doubling single quotes keeps a code that contains an apostrophe inside the quoted SQL
        ' literal.
        Dim Barkod_Sql As String = Replace(Barkod, "'", "''")
        SORGU = ""
        SORGU = "Select a_id, a_barkod, a_adi"
        SORGU &= " From tbl_001_stok "
        ' A code also matches when it is stored with one leading zero, so entering 123 finds
        ' either 123 or 0123.
        SORGU &= " Where (a_barkod = '" & Barkod_Sql & "') OR (a_barkod = '0" & Barkod_Sql & "')"
        dt = SQL_TABLO(SORGU, "stk")
        ' If the code is not a main stock barcode, the lookup falls back to tbl_barkod and then
        ' fetches the stock row by the a_id found there.
        If dt.Rows.Count = 0 Then
            '****** SORGU - 1 Barkod Okutuldu
            SORGU = ""
            SORGU = "Select a_id, a_barkod, a_birim, a_carpan, a_sfiyat, a_kur_id"
            SORGU &= " From tbl_barkod "
            SORGU &= " Where (a_barkod = '" & Barkod_Sql & "') OR (a_barkod = '0" & Barkod_Sql & "')"
            dt = SQL_TABLO(SORGU, "stk")
            '****** STOK ADI BUL
            SORGU = ""
            SORGU = "Select a_id, a_barkod, a_adi"
            SORGU &= " From tbl_001_stok "
            ' The name has to come from tbl_001_stok because the tbl_barkod query does not select
            ' a_adi.
            SORGU &= " Where a_id = " & NULN(dt, 0, "a_id") & ""
            dt = SQL_TABLO(SORGU, "stk")
        End If
        TextBox1.Text = Barkod
        ' TextBox1.Tag carries the found stock id to Button7 and to the Enter handler.
        ' TextBox1.Text keeps the code as entered, not the stored form with a leading zero.
        TextBox1.Tag = NULN(dt, 0, "a_id")
        TextBox2.Text = NULA(dt, 0, "a_adi")
        TextBox3.Text = ""
        TextBox3.Focus()
        TextBox3.SelectAll()
        ' Zero rows mark the lookup as failed. The name box gets a marker string that Button7
        ' compares against, and the tag is reset to "0" so Button7 also rejects it by id.
        If dt.Rows.Count = 0 Then
            If LNG = "E" Then
                TextBox2.Text = "@Product Not Found@"
            Else
                TextBox2.Text = "@Ürün Bulunamadı@"
            End If
            TextBox1.Tag = "0"
        Else
            ' A found item preloads quantity 0 and selects it, so typing replaces the 0.
            TextBox3.Text = "0"
            TextBox3.Focus()
            TextBox3.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Fills both depot lists from tbl_depo, defines the columns of DG0 and DG1 in the current
    ''' language, and starts on the list page.
    ''' </summary>
    Private Sub dtrans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sqlstr As String = ""
        Dim dt As New DataTable
        Dim Indis As Long = 0
        Dim Liste_E As IZGARA
        Dim Detay_E As IZGARA
        Dim Liste_T As IZGARA
        Dim Detay_T As IZGARA
        D1.CustomFormat = "dd.MM.yyyy"
        sqlstr = "Select a_id, a_adi From tbl_depo order by a_adi"
        dt = SQL_TABLO(sqlstr, "dp")
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()

        ' Both depot lists start with a 0 entry. Val on that entry gives 0, which Button5 treats
        ' as "no filter" and Button1 treats as "not chosen".
        If LNG = "E" Then
            ComboBox1.Items.Add("0" & " " & "All")
            ComboBox2.Items.Add("0" & " " & "All")
        Else
            ComboBox1.Items.Add("0" & " " & "Tümü")
            ComboBox2.Items.Add("0" & " " & "Tümü")
        End If

        For Indis = 0 To dt.Rows.Count - 1
            ' Items are written as id, space, name, and Val later reads only the leading id; for
            ' example, "3 Main" gives 3.
            ComboBox1.Items.Add(NULA(dt, Indis, "a_id") & " " & NULA(dt, Indis, "a_adi"))
            ComboBox2.Items.Add(NULA(dt, Indis, "a_id") & " " & NULA(dt, Indis, "a_adi"))
        Next
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0
        '**** IZGARA
        If LNG = "E" Then
            Liste_E = New IZGARA
            Liste_E.Yeni("trans")
            Liste_E.Kolon_Ekle("Slip Number", "a_id", 80, "")
            Liste_E.Kolon_Ekle("Slip Date", "a_tarih", 80, "")
            Liste_E.Yukle(DG0)
            Detay_E = New IZGARA
            Detay_E.Yeni("fisdet")
            ' The stock id column has width 0. Button8 reads column 0 of DG1's current row and
            ' uses it as a_sid.
            Detay_E.Kolon_Ekle("Stock_id", "a_sid", 0, "")
            Detay_E.Kolon_Ekle("Barkod", "a_barkod", 80, "")
            Detay_E.Kolon_Ekle("Stock Name", "a_adi", 100, "")
            Detay_E.Kolon_Ekle("Quantity", "a_mik", 100, "")
            Detay_E.Yukle(DG1)
        Else
            Liste_T = New IZGARA
            Liste_T.Yeni("trans")
            Liste_T.Kolon_Ekle("Fiş Nosu", "a_id", 80, "")
            Liste_T.Kolon_Ekle("Fiş Tarihi", "a_tarih", 80, "")
            Liste_T.Yukle(DG0)
            Detay_T = New IZGARA
            Detay_T.Yeni("fisdet")
            Detay_T.Kolon_Ekle("Stok_id", "a_sid", 0, "")
            Detay_T.Kolon_Ekle("Barkod", "a_barkod", 80, "")
            Detay_T.Kolon_Ekle("Stok Adı", "a_adi", 100, "")
            Detay_T.Kolon_Ekle("Miktar", "a_mik", 100, "")
            Detay_T.Yukle(DG1)
        End If

        ' The form switches pages by showing one page and hiding the other, and it starts on the
        ' list.
        TabControl1.TabPages(0).Show()
        TabControl1.TabPages(1).Hide()
        Lisan(LNG)

    End Sub
    ''' <summary>
    ''' Sets English captions only when L is "E"; any other value leaves the designer captions
    ''' unchanged.
    ''' </summary>
    Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                Me.Text = "Warehouse Transfer Slip"
                MenuItem1.Text = "Menu"
                MenuItem2.Text = "Open Keyboard"
                MenuItem3.Text = "Close Keyboard"
                TabPage1.Text = "List"
                TabPage2.Text = "Slip"
                Label2.Text = "Output Depot"
                Label1.Text = "Arrival Depot"
                Button5.Text = "Find"
                Button1.Text = "Add"
                Button2.Text = "Edit"
                Button3.Text = "Exit"
                Button4.Text = "Delete"
                Label3.Text = "Output Depot"
                Label4.Text = "Arrival Depot"
                Label5.Text = "Slip No"
                Label6.Text = "Barcode"
                Label7.Text = "Name"
                Label8.Text = "Quanti."
                Button6.Text = "Src."
                Button9.Text = "Find."
                Button7.Text = "Add"
                Button8.Text = "Del"
                Button11.Text = "Exit"
                CheckBox1.Text = "Date"
        End Select
    End Sub

    ''' <summary>
    ''' Lists slip numbers and dates from tbl_drmas, adding one condition for each filter that is
    ''' set. DG0 is rebound to the new table.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim dt As DataTable = New DataTable
        Dim sqlstr As String = ""
        Dim Giris_Depo As Long = 0
        Dim Cikis_Depo As Long = 0
        Giris_Depo = Val(ComboBox1.Text)
        Cikis_Depo = Val(ComboBox2.Text)
        sqlstr = ""
        sqlstr = "SELECT a_id, a_tarih"
        sqlstr &= " FROM tbl_drmas"
        ' The condition a_id <> 0 gives the WHERE clause a first condition, so each optional
        ' filter can be appended with And.
        sqlstr &= " Where a_id <> 0 "
        If Giris_Depo <> 0 Then
            sqlstr &= " And  a_gdep = " & Giris_Depo & " "
        End If
        If Cikis_Depo <> 0 Then
            sqlstr &= " And  a_cdep = " & Cikis_Depo & " "
        End If
        If CheckBox1.Checked = True Then
            ' The date condition is added only when CheckBox1 is checked. The short date string
            ' from D1 goes through DateTr2en before it is quoted.
            sqlstr &= " And  a_tarih = '" & DateTr2en(D1.Value.ToShortDateString) & "' "
        End If
        dt = SQL_TABLO(sqlstr, "trans")
        DG0.DataSource = dt
    End Sub

    ''' <summary>
    ''' Creates a new slip for the two chosen depots and opens it on the slip page.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dt As DataTable = New DataTable
        Dim sqlstr As String = ""
        Dim Giris_Depo As Long = 0
        Dim Cikis_Depo As Long = 0
        Giris_Depo = Val(ComboBox1.Text)
        Cikis_Depo = Val(ComboBox2.Text)

        ' Both depots must be chosen; the 0 entry in either list stops the add with a message.
        If Giris_Depo = 0 Then
            If LNG = "E" Then
                MsgBox("Select Input Store.")
            Else
                MsgBox("Giriş Deposu Seçiniz.")
            End If

            Exit Sub
        End If

        If Cikis_Depo = 0 Then
            If LNG = "E" Then
                MsgBox("Select Output Store.")
            Else
                MsgBox("Çıkış Deposu Seçiniz.")
            End If

            Exit Sub
        End If

        ' Copying the combo texts keeps the "id name" form, so Val on LGDEP and LCDEP below yields
        ' the depot ids.
        LGDEP.Text = ComboBox1.Text
        LCDEP.Text = ComboBox2.Text

        sqlstr = ""
        ' The new slip number is the highest existing a_id plus one; for example, a highest a_id
        ' of 41 gives 42.
        sqlstr = "SELECT MAX(a_id) AS EB"
        sqlstr &= " FROM tbl_drmas"
        dt = SQL_TABLO(sqlstr, "FNO")
        LFISNO.Text = NULN(dt, 0, "EB") + 1

        sqlstr = ""

        sqlstr = "INSERT INTO tbl_drmas (a_id, a_tarih, a_gdep, a_cdep) "
        sqlstr &= " Values("
        sqlstr &= " " & Val(LFISNO.Text) & " ,"
        ' Today's date is stored as the slip date.
        sqlstr &= " '" & DateTr2en(Date.Now.ToShortDateString) & "' ,"
        sqlstr &= " " & Val(LGDEP.Text) & " ,"
        sqlstr &= " " & Val(LCDEP.Text) & " "
        sqlstr &= " )"
        ' Only a successful insert opens the slip page, where Fis_Yukle shows the new, still empty
        ' slip.
        If SQL_KOS(sqlstr) = True Then
            TabControl1.TabPages(1).Show()
            TabControl1.SelectedIndex = 1
            TabControl1.TabPages(0).Hide()
            Fis_Yukle(Val(LFISNO.Text))
        Else
            If LNG = "E" Then
                MsgBox("Voucher can not be added.", , "Hata")
            Else
                MsgBox("Fiş Eklenemiyor.", , "Hata")
            End If

        End If


    End Sub
    ''' <summary>
    ''' D1 is enabled only while the date filter is on, matching when Button5 reads it.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged
        If CheckBox1.Checked = True Then
            D1.Enabled = True
        ElseIf CheckBox1.Checked = False Then
            D1.Enabled = False
        Else
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Returns to the list page and reruns the current filter, so added, changed or removed slips
    ''' show up.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        TabControl1.TabPages(0).Show()
        TabControl1.SelectedIndex = 0
        TabControl1.TabPages(1).Hide()
        Button5_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Opens the slip selected in DG0: it restores the slip number and both depot labels, then
    ''' loads the detail lines.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim sqlstr As String = ""
        Dim dt As DataTable = New DataTable
        Dim Giris_Depo As Long = 0
        Dim Cikis_Depo As Long = 0
        '****** Grid üzerinden secilen kayıt parametreleri ile doldurmak icin
        Try
            ' Column 0 of DG0's current row holds the slip number. If reading it throws, nothing
            ' is opened.
            LFISNO.Text = DG0.Item(DG0.CurrentCell.RowNumber, 0)
        Catch ex As Exception
            Exit Sub
        End Try

        sqlstr = ""
        sqlstr = "Select a_id, a_gdep, a_cdep"
        sqlstr &= " From tbl_drmas"
        sqlstr &= " Where a_id = " & Val(LFISNO.Text) & ""
        dt = SQL_TABLO(sqlstr, "tb")
        ' The depot ids come from the master row, not from the list filters.
        Giris_Depo = NULN(dt, 0, "a_gdep")
        Cikis_Depo = NULN(dt, 0, "a_cdep")
        '* DEPO ADI
        sqlstr = ""
        sqlstr = "Select a_id, a_adi"
        sqlstr &= " From tbl_depo"
        sqlstr &= " Where a_id = " & Giris_Depo & ""
        dt = SQL_TABLO(sqlstr, "tb")
        ' The labels are rebuilt as "id name", the same form Button1 copies from the combos, so
        ' later Val calls on them return the id.
        LGDEP.Text = Giris_Depo & " " & NULA(dt, 0, "a_adi")
        '* DEPO ADI
        sqlstr = ""
        sqlstr = "Select a_id, a_adi"
        sqlstr &= " From tbl_depo"
        sqlstr &= " Where a_id = " & Cikis_Depo & ""
        dt = SQL_TABLO(sqlstr, "tb")
        LCDEP.Text = Cikis_Depo & " " & NULA(dt, 0, "a_adi")
        Fis_Yukle(Val(LFISNO.Text))
        TabControl1.TabPages(1).Show()
        TabControl1.SelectedIndex = 1
        TabControl1.TabPages(0).Hide()
    End Sub

    ''' <summary>
    ''' Adds the found stock with the entered quantity to the open slip. The quantity is merged into
    ''' any line that already exists for that stock.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim sqlstr As String = ""
        Dim dt As DataTable = New DataTable
        Dim Onceki_Miktar As Double = 0

        ' There are three guards. A stock must have been found (nonzero tag), the name box must
        ' not hold the not-found marker for the current language, and the quantity must not be
        ' zero. A negative quantity passes and lowers the stored total.
        If Val(TextBox1.Tag) = 0 Then
            TextBox1.Focus()
            Exit Sub
        End If

        If LNG = "E" Then
            If TextBox2.Text = "@Product Not Found@" Then
                TextBox1.Focus()
                Exit Sub
            End If
        Else
            If TextBox2.Text = "@Ürün Bulunamadı@" Then
                TextBox1.Focus()
                Exit Sub
            End If
        End If

        If Val(TextBox3.Text) = 0 Then
            If LNG = "E" Then
                MsgBox("Quantity Zero (0) can not be.", , "Uyarı")
            Else
                MsgBox("Miktar Sıfır (0) olamaz.", , "Uyarı")
            End If

            TextBox3.Focus()
            Exit Sub
        End If

        '**** ÖNCEKİ KAYITINI DEPO TRASFER DETAY'DAN SILELİM
        sqlstr = ""
        ' Any existing line for this stock on this slip is read, deleted and replaced, so one
        ' stock appears once per slip with the summed quantity.
        sqlstr = "Select a_mik "
        sqlstr &= " From tbl_drdet "
        sqlstr &= " Where a_id = " & Val(LFISNO.Text) & " AND a_sid = " & Val(TextBox1.Tag) & ""
        dt = SQL_TABLO(sqlstr, "T")
        Onceki_Miktar = NULD(dt, 0, "a_mik")
        sqlstr = ""
        sqlstr = "Delete "
        sqlstr &= " From tbl_drdet "
        sqlstr &= " Where a_id = " & Val(LFISNO.Text) & " AND a_sid = " & Val(TextBox1.Tag) & ""
        SQL_KOS(sqlstr)
        '*** YENİ MALZEME KAYITINI YAPALIM
        sqlstr = ""
        sqlstr = "INSERT INTO tbl_drdet (a_id, a_sid, a_mik) "
        sqlstr &= " Values ( "
        sqlstr &= " " & Val(LFISNO.Text) & ", "
        sqlstr &= " " & Val(TextBox1.Tag) & ", "
        ' The + operator binds tighter than &, so the sum is computed before it is appended to the
        ' string. With 5 already stored and 3 entered, the new row holds 8.
        sqlstr &= " " & Val(TextBox3.Text) + Onceki_Miktar & ")"
        SQL_KOS(sqlstr)

        Fis_Yukle(Val(LFISNO.Text))

        ' Clearing the fields and resetting the tag to "0" makes a second click fail the first
        ' guard instead of adding the item again.
        TextBox1.Text = ""
        TextBox1.Tag = "0"
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox1.Focus()

    End Sub
    ''' <summary>
    ''' Runs the lookup on the code currently in TextBox1.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Stok_Bul(TextBox1.Text)
        TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' After a confirmation, removes the detail line for the selected stock from the open slip.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim sqlstr As String = ""
        Dim Secilen_Id As Long = 0
        sqlstr = ""

        If LNG = "E" Then
            If MsgBox("Delete record?", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox("Kayıt Silinsin mi ?", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Try
            ' Column 0 of DG1's current row is used as the stock id. If reading it throws, the
            ' catch skips both the delete and the reload.
            Secilen_Id = DG1.Item(DG1.CurrentCell.RowNumber, 0)
            sqlstr = ""
            sqlstr = "Delete "
            sqlstr &= " From tbl_drdet "
            sqlstr &= " Where a_id = " & Val(LFISNO.Text) & " AND a_sid = " & Secilen_Id & ""
            SQL_KOS(sqlstr)
            Fis_Yukle(Val(LFISNO.Text))
        Catch ex As Exception
        End Try
        TextBox1.Focus()

    End Sub

    ''' <summary>
    ''' After a confirmation, deletes the slip selected in DG0 together with all its detail lines.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim sqlstr As String = ""
        '****** Grid üzerinden secilen kayıt parametreleri ile doldurmak icin

        Try
            LFISNO.Text = DG0.Item(DG0.CurrentCell.RowNumber, 0)
        Catch ex As Exception
            Exit Sub
        End Try

        If LNG = "E" Then
            If MsgBox("Registration Discard All content with?", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox("Kayıt Tüm İçeriği ile Silinsin mi ?", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Detail rows are removed before the master row, and then the list is refreshed with the
        ' current filter.
        sqlstr = ""
        sqlstr = "Delete "
        sqlstr &= " From tbl_drdet "
        sqlstr &= " Where a_id = " & Val(LFISNO.Text) & ""
        SQL_KOS(sqlstr)

        sqlstr = ""
        sqlstr = "Delete "
        sqlstr &= " From tbl_drmas "
        sqlstr &= " Where a_id = " & Val(LFISNO.Text) & ""
        SQL_KOS(sqlstr)
        Button5_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Moving the current cell selects its whole row. Any exception is ignored.
    ''' </summary>
    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG0.CurrentCellChanged

        Try
            DG0.Select(DG0.CurrentCell.RowNumber)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Does the same for the detail grid, so Button8 acts on a visibly selected line.
    ''' </summary>
    Private Sub DG1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG1.CurrentCellChanged

        Try
            DG1.Select(DG1.CurrentCell.RowNumber)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens stoksec modally and hands TextBox1 to it through NESNE. After it closes, a nonzero
    ''' TextBox1.Tag triggers Stok_Bul on TextBox1's text to fill the name and quantity.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim F2 As New stoksec
        F2.Tag = "1"
        F2.NESNE = Me.TextBox1
        F2.TopMost = True
        F2.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
        If Val(TextBox1.Tag) <> 0 Then
            Stok_Bul(TextBox1.Text)
        End If
    End Sub

    ''' <summary>
    ''' The input panel is enabled while the barcode box or the quantity box has focus and disabled
    ''' when focus leaves.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        InputPanel1.Enabled = True
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter runs the lookup, and Handled keeps the key from reaching the box. A tag of "0"
        ' means nothing was found, so the whole text is selected for a new entry; otherwise focus
        ' moves to the quantity box.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Stok_Bul(TextBox1.Text)
            If TextBox1.Tag <> "0" Then
                TextBox3.Focus()
            Else
                TextBox1.Focus()
                TextBox1.SelectionStart = 0
                TextBox1.SelectionLength = Len(TextBox1.Text)

            End If
        End If
    End Sub
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        InputPanel1.Enabled = False
    End Sub

    Private Sub TextBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.GotFocus
        InputPanel1.Enabled = True
    End Sub
    Private Sub TextBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.LostFocus
        InputPanel1.Enabled = False
    End Sub

    Private Sub dtrans_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        '******* ASAGI YUKARI HAREKET
        If e.KeyCode = Keys.Up Then
        End If
        If e.KeyCode = Keys.Down Then
        End If
        '******* SAGA SOLA HAREKET
        If e.KeyCode = Keys.Left Then
        End If
        If e.KeyCode = Keys.Right Then
        End If
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub

    ''' <summary>
    ''' Menu items switch the input panel on and off by hand, independent of focus.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click

        InputPanel1.Enabled = True

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        InputPanel1.Enabled = False


    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
