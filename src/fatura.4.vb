' An invoice screen for records of type code 10, with a list tab and an edit tab. Button9 lists
' invoice headers between two dates and totals them. Button10 starts a new invoice and Button11
' opens the selected one; both load detail lines into the shared kalem table shown in DGS and
' switch to the second tab. Lines are added from Panel1, which Button3 opens and Button15 closes:
' Button8 searches stock into DG1, and Button14 turns the picked row into a kalem row. FAT_NO.Tag
' is 0 for a new invoice and the header id otherwise, and Label6 shows the summed a_tutar of
' kalem.
Partial Public Class Fatura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only in Button10: a value of 1 keeps the customer already in TextBox2. Any other value
    ''' clears it. Either way Durum is reset to 0 afterwards.
    ''' </summary>
    Public Durum As Long
    ''' <summary>
    ''' Compared with XL_Evet in Button14. Only when they match is the user asked before a line
    ''' pushes stock below zero; otherwise the line is added without asking.
    ''' </summary>
    Public STOKSEV As String
    ''' <summary>
    ''' Button14 compares this with kalem.Rows.Count. Reaching it only shows a warning; the line is
    ''' still added.
    ''' </summary>
    Public MAXFATSAT As Long

    Friend WithEvents D1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents D2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim TAR0, TAR1 As String
        Dim SQL1 As String = ""
        Dim fmas As DataTable = New DataTable
        Dim RECPOINT As Long = 0

        TAR0 = ""
        TAR1 = ""
        ' CustomFormat changes only how the pickers display. ToShortDateString below still follows
        ' the current culture's short date pattern.
        D1.CustomFormat = "dd.MM.yyyy"
        D2.CustomFormat = "dd.MM.yyyy"
        ' The culture-formatted dates go through DateTr2en before being placed, quoted, into the
        ' BETWEEN clause.
        TAR0 = D1.Value.ToShortDateString
        TAR1 = D2.Value.ToShortDateString

        Cursor.Current = Cursors.WaitCursor

        SQL1 = ""
        SQL1 = "SELECT tbl_mfatmas.a_tur, tbl_mfatmas.a_id, tbl_mfatmas.a_cid, tbl_mfatmas.a_tarih, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mfatmas.a_ttop"
        SQL1 = SQL1 & " , tbl_mfatmas.a_tara, tbl_mfatmas.a_tkdv, tbl_mfatmas.a_tisk, tbl_mfatmas.a_belge, tbl_mfatmas.a_isk, tbl_mfatmas.a_ack, tbl_mfatmas.a_irsno "
        SQL1 = SQL1 & " , tbl_mfatmas.a_tahsilat"
        SQL1 = SQL1 & " , tbl_mfatmas.a_tahtur"
        SQL1 = SQL1 & " , tbl_mfatmas.a_aktar"
        SQL1 = SQL1 & " , tbl_mfatmas.a_saat"
        SQL1 = SQL1 & " FROM tbl_mfatmas INNER JOIN"
        SQL1 = SQL1 & " tbl_mcari ON tbl_mfatmas.a_cid = tbl_mcari.a_id"
        SQL1 = SQL1 & " WHERE "
        ' Type code 10 is the same code Button14 writes into new lines and that the detail queries
        ' in Button10 and Button11 filter on.
        SQL1 = SQL1 & " (tbl_mfatmas.a_tur = 10) "
        SQL1 = SQL1 & "  AND (tbl_mfatmas.a_tarih BETWEEN '" & DateTr2en(TAR0) & "' AND '" & DateTr2en(TAR1) & "')"
        ' Val of an empty or missing Tag is 0, so no customer filter is applied. A nonzero Tag
        ' restricts the list to that customer's a_cid.
        If Val(TextBox1.Tag) <> 0 Then
            SQL1 = SQL1 & "  AND (tbl_mfatmas.a_cid = " & Val(TextBox1.Tag) & ")"
        End If
        ' Highest ids come first, so the most recently numbered invoices are at the top of DG0.
        SQL1 = SQL1 & "  ORDER BY tbl_mfatmas.a_id DESC"
        fmas = SQL_TABLO(SQL1, "fmas")
        DG0.DataSource = fmas
        ' Label34 holds the row count. Labels 35 to 38 hold the summed a_tisk, a_tkdv, a_tara and
        ' a_ttop, starting from "0".
        Label34.Text = fmas.Rows.Count
        Label35.Text = "0"
        Label36.Text = "0"
        Label37.Text = "0"
        Label38.Text = "0"

        ' Each pass parses the label text back with Val, adds the column value from NULD and
        ' writes the sum back as text. An empty result skips the loop and leaves every total at 0.
        For RECPOINT = 0 To fmas.Rows.Count - 1
            Label35.Text = Val(Label35.Text) + NULD(fmas, RECPOINT, "a_tisk")
            Label36.Text = Val(Label36.Text) + NULD(fmas, RECPOINT, "a_tkdv")
            Label37.Text = Val(Label37.Text) + NULD(fmas, RECPOINT, "a_tara")
            Label38.Text = Val(Label38.Text) + NULD(fmas, RECPOINT, "a_ttop")
        Next RECPOINT

        ' Formatting happens only after the loop, because Val would stop reading at a grouping
        ' separator. For example, 1234.5 is shown with thousands grouping and two decimals.
        Label35.Text = Format(Val(Label35.Text), "##,###.#0")
        Label36.Text = Format(Val(Label36.Text), "##,###.#0")
        Label37.Text = Format(Val(Label37.Text), "##,###.#0")
        Label38.Text = Format(Val(Label38.Text), "##,###.#0")
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Closing the form releases it outright rather than hiding it.
        Dispose()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click, MenuItem4.Click
        Dim SQL1 As String = ""
        Dim CARI As DataTable
        CARI = New DataTable
        SQL1 = ""
        ' Fetches the discount rate of the customer held in TextBox2.Tag, which Button2 or
        ' Button11 sets. It is copied into TextBox8 as the invoice's default discount.
        SQL1 = " Select a_id, a_isk"
        SQL1 = SQL1 & " From tbl_mcari"
        SQL1 = SQL1 & " WHERE (a_id = " & Val(TextBox2.Tag) & ")"
        CARI = SQL_TABLO(SQL1, "cari")
        TextBox8.Text = NULD(CARI, 0, "a_isk")
        TextBox4.Text = ""
        FIYAT.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        Panel1.Visible = True
        Panel1.Location = New Point(0, 0)
        ' The panel covers the top-left of the form, sized 240 by 243 and scaled by METRIK for the
        ' display.
        Panel1.Size = New Size(240 * METRIK, 243 * METRIK)
        Panel1.BringToFront()
    End Sub
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Panel1.Visible = False
        ' Recomputes the invoice total from kalem's a_tutar column after the lines added while the
        ' panel was open.
        Label6.Text = Toplam_Bul("a_tutar")
        Dim cercuCell As System.Windows.Forms.DataGridCell
        Try
            ' Moves the grid to the last added line, on index 6 of kalem's columns (a_mik). With
            ' an empty kalem the index is -1, and the empty Catch leaves the grid as it is.
            DGS.Select(kalem.Rows.Count - 1)
            cercuCell = New System.Windows.Forms.DataGridCell(kalem.Rows.Count - 1, 6)
            DGS.CurrentCell = cercuCell
        Catch exj As Exception
        End Try
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Dim ASID As Long = 0
        Dim AKOD, AADI As String
        Dim SKDV, TUTAR As Double
        Dim iskonto As Double = 0
        Dim SStok As Double

        Dim ATUTAR, ABRUT As Double
        Dim satir As DataRow

        ATUTAR = 0 : ABRUT = 0 : iskonto = 0 : SStok = 0
        AKOD = "" : AADI = "" : SKDV = 0 : TUTAR = 0
        ' Val of a blank or non-numeric quantity is 0, so those inputs are rejected here too.
        If Val(TextBox4.Text) = 0 Then
            If LNG = "E" Then
                MsgBox("It can not be quantity 0.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Miktar 0 Olmamalıdır.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox4.Focus()
            Exit Sub
        End If
        If kalem.Rows.Count = MAXFATSAT Then
            If LNG = "E" Then
                MsgBox("Number of lines printed Exceeded.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Yazdırılacak Satır Sayısı Aşılyor.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
        End If
        Try
            ' DG1 columns follow Button8's SELECT: 0 a_id, 1 a_kod, 2 a_adi, 9 a_kalan. With no
            ' current row the handler exits without a message.
            ASID = DG1.Item(DG1.CurrentCell.RowNumber, 0)
            AKOD = DG1.Item(DG1.CurrentCell.RowNumber, 1)
            AADI = DG1.Item(DG1.CurrentCell.RowNumber, 2)
            SStok = Val(DG1.Item(DG1.CurrentCell.RowNumber, 9))
        Catch ex As Exception
            Exit Sub
        End Try
        ' Example: a_kalan 2 and quantity 5 gives -3. The line then needs confirmation only when
        ' STOKSEV equals XL_Evet, and refusing returns focus to the search box.
        If SStok - Val(TextBox4.Text) < 0 Then
            If STOKSEV = XL_Evet Then
                If LNG = "E" Then
                    If MsgBox("Rising stock now in negative Are you sure ?", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                        TextBox3.Focus()
                        Exit Sub
                    End If
                Else
                    If MsgBox("Stok Eksiye Düşüyor Satış Yapılsın mı ?", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                        TextBox3.Focus()
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' Worked example: quantity 3 at price 10 gives a gross of 30. A 10 percent discount is 3,
        ' leaving 27. VAT at 18 percent on that is 4.86, so TUTAR is 31.86. VAT is taken on the
        ' discounted amount, and each step is passed through kurus with NOKTA.
        ABRUT = Val(TextBox4.Text) * Val(FIYAT.Text)
        ABRUT = kurus(ABRUT, NOKTA)
        iskonto = ABRUT / 100 * Val(TextBox7.Text)
        iskonto = kurus(iskonto, NOKTA)
        ATUTAR = ABRUT - iskonto
        SKDV = ATUTAR / 100 * Val(TextBox6.Text)
        SKDV = kurus(SKDV, NOKTA)

        TUTAR = ATUTAR + SKDV
        satir = kalem.NewRow
        satir("a_tur") = 10
        ' -1 is the same placeholder id that Button10 queries with. The header id and line order
        ' (a_sira) are not assigned here.
        satir("a_id") = -1
        satir("a_sira") = 0
        satir("a_sid") = ASID
        satir("a_kod") = AKOD
        satir("a_adi") = AADI
        satir("a_mik") = Val(TextBox4.Text)
        satir("a_brfiy") = Val(FIYAT.Text)
        satir("a_kdvy") = Val(TextBox6.Text)
        satir("a_kdvt") = kurus(SKDV, NOKTA)
        satir("a_isky") = Val(TextBox7.Text)
        satir("a_iskt") = kurus(iskonto, NOKTA)
        satir("a_tutar") = kurus(TUTAR, NOKTA)
        ' The description defaults to the stock name. The two extra discount rates are set to 0,
        ' so only a_isky and a_iskt carry this line's discount.
        satir("a_ack") = AADI
        satir("a_isky1") = 0
        satir("a_isky2") = 0
        kalem.Rows.Add(satir)
        If LNG = "E" Then
            MsgBox(AADI & " Added ", MsgBoxStyle.OkOnly, "Bilgi")
        Else
            MsgBox(AADI & " Eklendi ", MsgBoxStyle.OkOnly, "Bilgi")
        End If
        ' Clearing the inputs and focusing TextBox3 keeps Panel1 open for the next search. Label6
        ' is refreshed only when Button15 closes the panel.
        TextBox4.Text = ""
        FIYAT.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox3.Text = ""
        TextBox3.Focus()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim carisecD As New carisec
        ' The carisec dialog receives TextBox1 itself as its target. This is the customer box
        ' whose Tag filters Button9's list.
        carisecD.NESNE = TextBox1
        carisecD.TopMost = True
        carisecD.ShowDialog()
        ' Runs after the modal dialog closes, bringing this form back in front.
        Visible = True
        BringToFront()
        Show()
    End Sub
    Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim SQL1 As String = ""
        Dim vfatura As DataTable
        vfatura = New DataTable
        ' In demo mode, creation is refused once tbl_mfatmas holds 5 or more headers of any type.
        If DEMO = True Then
            SQL1 = ""
            SQL1 = "SELECT COUNT(a_id) as EB "
            SQL1 = SQL1 & " FROM tbl_mfatmas"
            vfatura = SQL_TABLO(SQL1, "fatura")
            If NULN(vfatura, 0, "EB") >= 5 Then
                If LNG = "E" Then
                    MsgBox("You are runing in a DEMO Mode ", MsgBoxStyle.OkOnly, "Bilgi")
                Else
                    MsgBox("DEMO Çalışıyorsunuz 5 den fazla kayıt işleyemezsiniz.", MsgBoxStyle.OkOnly, "Bilgi")
                End If
                TextBox1.Focus()
                Exit Sub
            End If
        End If
        SQL1 = ""
        SQL1 = "SELECT tbl_mfatdet.a_tur, tbl_mfatdet.a_id, tbl_mfatdet.a_sira, tbl_mfatdet.a_sid, tbl_mstok.a_kod, tbl_mstok.a_adi, tbl_mfatdet.a_mik, tbl_mfatdet.a_brfiy, "
        SQL1 = SQL1 & " tbl_mfatdet.a_kdvy, tbl_mfatdet.a_isky, tbl_mfatdet.a_kdvt, tbl_mfatdet.a_iskt, tbl_mfatdet.a_tutar, tbl_mfatdet.a_ack"
        SQL1 = SQL1 & " ,tbl_mfatdet.a_isky1, tbl_mfatdet.a_isky2"
        SQL1 = SQL1 & " FROM tbl_mfatdet INNER JOIN"
        SQL1 = SQL1 & " tbl_mstok ON tbl_mfatdet.a_sid = tbl_mstok.a_id"
        ' Querying for a_id = -1 loads kalem with the detail column layout for a new invoice. DGS
        ' is bound to that table, so later rows added by Button14 appear in the grid.
        SQL1 = SQL1 & " WHERE (tbl_mfatdet.a_tur = 10) AND (tbl_mfatdet.a_id = -1)"
        SQL1 = SQL1 & " ORDER BY tbl_mfatdet.a_sira"
        kalem = SQL_TABLO(SQL1, "kalem")
        DGS.DataSource = kalem
        Label6.Text = Toplam_Bul("a_tutar")
        ' Label6.Tag keeps the total as it was when the invoice was loaded.
        Label6.Tag = Label6.Text
        SQL1 = ""
        SQL1 = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQL1 = SQL1 & " From tbl_mtanim "
        SQL1 = SQL1 & " Where  a_id = 1"

        vfatura = SQL_TABLO(SQL1, "tanim")
        FAT_NO.Tag = 0
        ' The proposed invoice number joins the text value (a_adeger) and numeric value (a_sdeger)
        ' of tbl_mtanim row 1. IRS_NO below is built the same way from row 8. A Tag of 0 marks the
        ' invoice as new, whereas Button11 stores the header id.
        FAT_NO.Text = NULA(vfatura, 0, "a_adeger") & NULN(vfatura, 0, "a_sdeger")
        SQL1 = ""
        SQL1 = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQL1 = SQL1 & " From tbl_mtanim "
        SQL1 = SQL1 & " Where  a_id = 8"
        vfatura = SQL_TABLO(SQL1, "tanim")
        IRS_NO.Tag = 0
        IRS_NO.Text = NULA(vfatura, 0, "a_adeger") & NULN(vfatura, 0, "a_sdeger")
        D3.Value = Date.Now
        ' When Durum is 1, the customer chosen earlier stays in TextBox2.
        If Durum <> 1 Then
            TextBox2.Text = ""
            TextBox2.Tag = 0
            Durum = 0
        Else
            Durum = 0
        End If
        TextBox8.Text = "0"
        TextBox9.Text = ""
        Button2.Enabled = True
        ' The edit tab is selected by index, and MenuItem1 is enabled once an invoice is in kalem.
        TabControl1.TabPages(0).Hide()
        TabControl1.TabPages(1).Show()
        TabControl1.SelectedIndex = 1
        MenuItem1.Enabled = True
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim carisecD As New carisec
        ' Same dialog as Button1 but targeting TextBox2, the invoice's customer, and without
        ' TopMost. Button11 disables this button when an existing invoice is opened.
        carisecD.NESNE = TextBox2
        carisecD.ShowDialog()
        Visible = True
        BringToFront()
        Show()
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim SQL1 As String = ""
        Dim fmas As DataTable = New DataTable
        Dim FID As Long = 0
        Try
            ' Column 1 of DG0 is a_id. The indexes below follow DG0's column style set in Load (3
            ' a_tarih, 10 a_belge, 11 a_ack, 12 a_isk, 13 a_irsno, 2 a_cid, 5 a_adi), so they move
            ' if that style changes.
            FID = DG0.Item(DG0.CurrentCell.RowNumber, 1)
        Catch ex As Exception
            Exit Sub
        End Try
        ' Detail lines of the chosen header replace kalem, and DGS is rebound to the new table.
        Cursor.Current = Cursors.WaitCursor

        SQL1 = ""
        SQL1 = "SELECT tbl_mfatdet.a_tur, tbl_mfatdet.a_id, tbl_mfatdet.a_sira, tbl_mfatdet.a_sid, tbl_mstok.a_kod, tbl_mstok.a_adi, tbl_mfatdet.a_mik, tbl_mfatdet.a_brfiy, "
        SQL1 = SQL1 & " tbl_mfatdet.a_kdvy, tbl_mfatdet.a_isky, tbl_mfatdet.a_kdvt, tbl_mfatdet.a_iskt, tbl_mfatdet.a_tutar, tbl_mfatdet.a_ack"
        SQL1 = SQL1 & " ,tbl_mfatdet.a_isky1, tbl_mfatdet.a_isky2"
        SQL1 = SQL1 & " FROM tbl_mfatdet INNER JOIN"
        SQL1 = SQL1 & " tbl_mstok ON tbl_mfatdet.a_sid = tbl_mstok.a_id"
        SQL1 = SQL1 & " WHERE (tbl_mfatdet.a_tur = 10) AND (tbl_mfatdet.a_id = " & FID & ")"
        SQL1 = SQL1 & " ORDER BY tbl_mfatdet.a_sira"
        kalem = SQL_TABLO(SQL1, "kalem")
        DGS.DataSource = kalem
        Label6.Text = Toplam_Bul("a_tutar")
        Label6.Tag = Label6.Text

        ' The a_tarih cell's text is assigned to a Date value, so it is converted back to a date.
        D3.Value = DG0.Item(DG0.CurrentCell.RowNumber, 3).ToString
        Try
            ' Any exception here is replaced by a default, an empty description or a discount of
            ' "0". The same pattern is used for IRS_NO below.
            TextBox9.Text = DG0.Item(DG0.CurrentCell.RowNumber, 11).ToString
        Catch exABR As Exception
            TextBox9.Text = ""
        End Try
        Try
            TextBox8.Text = DG0.Item(DG0.CurrentCell.RowNumber, 12).ToString
        Catch exABR As Exception
            TextBox8.Text = "0"
        End Try
        ' Storing the header id in FAT_NO.Tag distinguishes an existing invoice from a new one,
        ' which Button10 marks with 0.
        FAT_NO.Tag = FID
        FAT_NO.Text = DG0.Item(DG0.CurrentCell.RowNumber, 10)
        Try
            IRS_NO.Text = DG0.Item(DG0.CurrentCell.RowNumber, 13)
        Catch exHS As Exception
            IRS_NO.Text = ""
        End Try

        ' The customer id and name come from the header row, not from the customer dialog.
        TextBox2.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 2)
        TextBox2.Text = DG0.Item(DG0.CurrentCell.RowNumber, 5)
        Button2.Enabled = False

        TabControl1.TabPages(0).Hide()
        TabControl1.TabPages(1).Show()
        TabControl1.SelectedIndex = 1

        MenuItem1.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Panel1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.GotFocus
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Cursor.Current = Cursors.WaitCursor
        Dim stok As DataTable = New DataTable
        Dim SQL1 As String = ""

        ' Clears the line inputs so that values from a previous pick are not applied to the new
        ' result.
        TextBox4.Text = ""
        FIYAT.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        SQL1 = ""
        SQL1 = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv, a_kalan"
        SQL1 = SQL1 & " FROM tbl_mstok"
        ' Index 0 searches by name prefix, 1 by code prefix, 2 by exact barcode and 3 by group
        ' prefix; any other index falls back to the name search. Single quotes are doubled so the
        ' typed text stays inside the SQL string literal.
        Select Case ComboBox2.SelectedIndex

            Case 0
                SQL1 = SQL1 & " WHERE (a_adi LIKE '" & TextBox3.Text.Replace("'", "''") & "%')"
                SQL1 = SQL1 & " ORDER BY a_adi"
                stok = SQL_TABLO(SQL1, "stok")
            Case 1
                SQL1 = SQL1 & " WHERE (a_kod LIKE '" & TextBox3.Text.Replace("'", "''") & "%')"
                SQL1 = SQL1 & " ORDER BY a_kod"
                stok = SQL_TABLO(SQL1, "stok")
            Case 2
                SQL1 = SQL1 & " WHERE (a_barkod = '" & TextBox3.Text.Replace("'", "''") & "')"
                SQL1 = SQL1 & " ORDER BY a_barkod"

                stok = SQL_TABLO(SQL1, "stok")
                If stok.Rows.Count = 0 Then
                    SQL1 = ""
                    SQL1 = "Select a_id, a_barkod, a_birim, a_carpan, a_sfiyat, a_kur_id"
                    SQL1 = SQL1 & " From tbl_barkod "
                    ' When no stock row carries the barcode, tbl_barkod is searched for the typed
                    ' code, with or without a leading "0". The first match's a_id is then used to
                    ' load the stock row.
                    SQL1 = SQL1 & " Where (a_barkod = '" & TextBox3.Text.Replace("'", "''") & "') OR (a_barkod = '0" & TextBox3.Text.Replace("'", "''") & "')"
                    stok = SQL_TABLO(SQL1, "stok")
                    SQL1 = ""
                    SQL1 = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv, a_kalan"
                    SQL1 = SQL1 & " FROM tbl_mstok"
                    SQL1 = SQL1 & " WHERE (a_id = " & NULN(stok, 0, "a_id") & ")"
                    SQL1 = SQL1 & " ORDER BY a_barkod"

                    stok = SQL_TABLO(SQL1, "stok")
                End If
            Case 3
                SQL1 = SQL1 & " WHERE (a_grup1 Like '" & TextBox3.Text.Replace("'", "''") & "%')"
                SQL1 = SQL1 & " ORDER BY a_grup1"
                stok = SQL_TABLO(SQL1, "stok")
            Case Else
                SQL1 = SQL1 & " WHERE (a_adi LIKE '" & TextBox3.Text.Replace("'", "''") & "%')"
                SQL1 = SQL1 & " ORDER BY a_adi"
                stok = SQL_TABLO(SQL1, "stok")
        End Select
        DG1.DataSource = stok
        ' With at least one result, the first row is selected and Sec is called on it. Any
        ' exception is ignored, leaving DG1 bound but with nothing picked.
        If stok.Rows.Count > 0 Then
            Try
                DG1.Select(0)
                Sec()
            Catch ex As Exception
            End Try
        End If

        Cursor.Current = Cursors.Default

    End Sub

End Class
