' Saves, lists, reloads, prints and deletes documents of type 98, each stored as one header row in
' tbl_mirsamas and its line rows in tbl_mirsadet, keyed by a_tur = 98 plus a_id. Label5.Tag
' carries the id of the document on screen: zero means a new one. Button5 uses it to choose
' between insert and update, Button11 sets it when a row picked in the list grid DG0 is loaded,
' and Button7 refuses to print while it is zero. Line items live in the shared table kalem, which
' Button11 fills from the database and Button5 writes back row by row. Button9 fills DG0 for a
' date range and an optional customer from TextBox4.Tag, and Button12 deletes the selected
' document and reruns that listing.
Partial Public Class fatparairs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saving needs a customer id in TextBox1.Tag and a kalem table. Header totals are summed from
    ''' kalem's columns through Toplam_Bul, so they always match the lines written below.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click 'KAYDET
        Dim sorgu$ = ""
        Dim tablo As New DataTable
        Dim TBL As New DataTable
        Dim ID1& = 0
        Dim dRTK As Double = 0
        Dim dRTI As Double = 0
        Dim dRT As Double = 0
        Dim dRTT As Double = 0
        Dim i As Long = 0
        Dim END1 As Long = 0
        Dim tart1 As Double = 0
        Dim tart2 As Double = 0
        Dim IRSN$ = ""
        ' ToShortDateString follows the current culture rather than CustomFormat. DateTr2en turns
        ' that string into the date literal used in the SQL.
        D1.CustomFormat = "dd.MM.yyyy"
        IRSN = D1.Value.ToShortDateString
        If Val(TextBox1.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Invoice can not be saved without selecting Current Account.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Fatura Kaydedilemez.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox1.Focus()
            Exit Sub
        End If
        Try
            ' Reading Rows.Count throws when kalem holds no table yet, and that is reported as a
            ' blank invoice. An existing but empty table gives END1 = -1, so both line loops run
            ' zero times and only the header is written.
            END1 = kalem.Rows.Count - 1
        Catch ex As Exception
            If LNG = "E" Then
                MsgBox("Blank Invoice can not be saved.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Boş Fatura Kaydedilemez.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            DGS.Focus()
            Exit Sub
        End Try
        ' a_ttop is the net amount plus VAT, e.g. a_tutar sum 100 and a_kdvt sum 18 give 118. The
        ' discount sum a_iskt is stored in a_tisk but is not subtracted here.
        dRTK = Toplam_Bul("a_kdvt")
        dRTI = Toplam_Bul("a_iskt")
        dRT = Toplam_Bul("a_tutar")
        dRTT = dRT + dRTK
        If Val(Label5.Tag) = 0 Then
            sorgu = ""
            ' A new id is one above the highest a_id of type 98, e.g. a maximum of 41 gives 42.
            sorgu = "SELECT MAX(a_id) AS eb"
            sorgu &= " FROM tbl_mirsamas"
            sorgu &= " WHERE(a_tur = 98)"
            tablo = SQL_TABLO(sorgu, "EBT")
            ID1 = NULN(tablo, 0, "eb") + 1
            '*********************kayıt işlemleri***********************
            sorgu = ""
            sorgu = "INSERT INTO tbl_mirsamas"
            sorgu &= " (a_tur, a_id, a_cid, a_tarih, a_belge, a_tkdv, a_tisk, a_tara, a_ttop, a_ack, a_isk, a_irsno)"
            sorgu &= " VALUES ("
            sorgu &= " 98, "
            sorgu &= " " & ID1 & ", "
            sorgu &= " " & Val(TextBox1.Tag) & ", "
            sorgu &= " '" & DateTr2en(IRSN) & "', "
            ' The document number is "98-" followed by the id, e.g. "98-42", and the update branch
            ' rebuilds it the same way.
            sorgu &= " '98-" & ID1 & "', "
            sorgu &= " " & dRTK & ", "
            sorgu &= " " & dRTI & ", "
            sorgu &= " " & dRT & ", "
            sorgu &= " " & dRTT & ", "
            sorgu &= " '', "
            sorgu &= "  " & 0 & ", "
            ' Single quotes are doubled so the typed number stays inside the SQL string literal.
            sorgu &= " '" & Replace(IRS_NO.Text, "'", "''") & "' "
            sorgu &= " )"
            ' Lines are written only when the header insert reports success. On failure the
            ' handler exits before Label5.Tag is set, so the form stays in new-document mode.
            If SQL_KOS(sorgu) = True Then
                For i = 0 To END1
                    sorgu = ""
                    sorgu = "INSERT INTO tbl_mirsadet"
                    sorgu &= " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack)"
                    sorgu &= " VALUES("
                    sorgu &= " 98, "
                    sorgu &= " " & ID1 & ", "
                    ' a_sira is the zero-based row index in kalem, which Button11 sorts by to
                    ' restore line order.
                    sorgu &= " " & i & ", "
                    sorgu &= " " & NULN(kalem, i, "a_sid") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_mik") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_brfiy") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_kdvy") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_isky") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_kdvt") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_iskt") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_tutar") & ", "
                    sorgu &= " '" & Replace(NULA(kalem, i, "a_ack"), "'", "''") & "' "
                    sorgu &= " )"
                    ' The result of each line insert is ignored, so the loop and the success
                    ' message go on regardless.
                    If SQL_KOS(sorgu) = True Then
                    End If
                Next
            Else
                Exit Sub
            End If
            ' Once ID1 is stored in Label5.Tag, every later save of this form updates the same
            ' document instead of inserting a new one. Label6.Tag takes Label6's shown total, as
            ' Button11 does after loading.
            Label5.Tag = ID1
            Button1.Enabled = False
            Label6.Tag = Label6.Text
            If LNG = "E" Then
                MsgBox("Invoice Added", MsgBoxStyle.OkOnly, "Bilgi")
            Else
                MsgBox("Fatura Eklendi", MsgBoxStyle.OkOnly, "Bilgi")
            End If
        Else
            ' The update path keeps the id that Button11 or an earlier insert stored.
            ID1 = Val(Label5.Tag)
            '*********************güncelleme işlemleri***********************
            sorgu = ""
            sorgu = "Update tbl_mirsamas"
            sorgu &= " SET "
            sorgu &= " a_cid = " & Val(TextBox1.Tag) & ", "
            sorgu &= " a_tarih = '" & DateTr2en(IRSN) & "', "
            sorgu &= " a_belge = '98-" & ID1 & "', "
            sorgu &= " a_irsno = '" & Replace(IRS_NO.Text, "'", "''") & "', "
            ' The update writes a single space to a_ack, while the insert writes an empty string.
            sorgu &= " a_ack = ' ', "
            sorgu &= " a_isk =  " & 0 & ", "
            sorgu &= " a_tkdv = " & dRTK & ", "
            sorgu &= " a_tisk = " & dRTI & ", "
            sorgu &= " a_tara = " & dRT & ", "
            sorgu &= " a_ttop = " & dRTT & ""
            sorgu &= " WHERE (a_tur = 98) AND (a_id = " & ID1 & ")"
            If SQL_KOS(sorgu) = True Then
                sorgu = ""
                ' All of the document's lines are deleted and then re-inserted from kalem with
                ' fresh a_sira values 0..END1. Lines removed from the grid disappear, and the
                ' order follows the grid. The delete's result is not checked.
                sorgu = "DELETE FROM tbl_mirsadet Where a_tur = 98 and a_id = " & ID1 & ""
                SQL_KOS(sorgu)
                For i = 0 To END1
                    sorgu = ""
                    sorgu = "INSERT INTO tbl_mirsadet"
                    sorgu &= " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack)"
                    sorgu &= " VALUES("
                    sorgu &= " 98, "
                    sorgu &= " " & ID1 & ", "
                    sorgu &= " " & i & ", "
                    sorgu &= " " & NULN(kalem, i, "a_sid") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_mik") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_brfiy") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_kdvy") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_isky") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_kdvt") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_iskt") & ", "
                    sorgu &= " " & NULD(kalem, i, "a_tutar") & ", "
                    sorgu &= " '" & Replace(NULA(kalem, i, "a_ack"), "'", "''") & "' "
                    sorgu &= " )"
                    If SQL_KOS(sorgu) = True Then
                    End If
                Next
            Else
                Exit Sub
            End If
            Button1.Enabled = False
            Label6.Tag = Label6.Text
            If LNG = "E" Then
                MsgBox("Invoice Updated", MsgBoxStyle.OkOnly, "Bilgi")
            Else
                MsgBox("Fatura Güncellendi", MsgBoxStyle.OkOnly, "Bilgi")
            End If

        End If

    End Sub
    ''' <summary>
    ''' Lists type-98 headers joined to tbl_mcari for the code and name. The INNER JOIN leaves out
    ''' any header whose a_cid has no customer row.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click 'Listele
        Dim sorgu$ = ""
        Dim tablo As New DataTable
        Dim i As Long = 0
        Dim BAS1$ = ""
        Dim BIT1$ = ""
        D2.CustomFormat = "dd.MM.yyyy"
        D3.CustomFormat = "dd.MM.yyyy"
        BAS1 = D2.Value.ToShortDateString
        BIT1 = D3.Value.ToShortDateString
        Cursor.Current = Cursors.WaitCursor
        sorgu = ""
        sorgu = "SELECT tbl_mirsamas.a_tur, tbl_mirsamas.a_id, tbl_mirsamas.a_cid, tbl_mirsamas.a_tarih, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mirsamas.a_ttop"
        sorgu &= " , tbl_mirsamas.a_tara, tbl_mirsamas.a_tkdv, tbl_mirsamas.a_tisk, tbl_mirsamas.a_belge, tbl_mirsamas.a_isk, tbl_mirsamas.a_ack, tbl_mirsamas.a_irsno"
        sorgu &= " , tbl_mirsamas.a_aktar"
        sorgu &= " FROM tbl_mirsamas INNER JOIN"
        sorgu &= " tbl_mcari ON tbl_mirsamas.a_cid = tbl_mcari.a_id"
        sorgu &= " WHERE "
        sorgu &= " (tbl_mirsamas.a_tur = 98) "
        ' BETWEEN includes both ends, so documents dated on D2 or D3 themselves are listed.
        sorgu &= "  AND (tbl_mirsamas.a_tarih BETWEEN '" & DateTr2en(BAS1) & "' AND '" & DateTr2en(BIT1) & "')"
        ' Val's result is used as a Boolean here: any nonzero customer id adds the filter, while
        ' zero or an empty tag lists all customers.
        If Val(TextBox4.Tag) Then sorgu &= "  AND (tbl_mirsamas.a_cid = " & Val(TextBox4.Tag) & ")"
        sorgu &= "  ORDER BY tbl_mirsamas.a_id DESC"
        tablo = SQL_TABLO(sorgu, "fmas")
        DG0.DataSource = tablo
        ' The three sums are kept as label text and read back with Val on each pass.
        Label34.Text = tablo.Rows.Count
        Label36.Text = "0"
        Label37.Text = "0"
        Label38.Text = "0"
        For i = 0 To tablo.Rows.Count - 1
            Label36.Text = Val(Label36.Text) + NULD(tablo, i, "a_tkdv")
            Label37.Text = Val(Label37.Text) + NULD(tablo, i, "a_tara")
            Label38.Text = Val(Label38.Text) + NULD(tablo, i, "a_ttop")
        Next
        ' Formatting happens only after the loop because Val stops at a grouping comma and would
        ' misread a value like "1,234.50" as 1. For example, 1234.5 shows as 1,234.50 where the
        ' culture uses a comma for grouping.
        Label36.Text = Format(Val(Label36.Text), "##,###.#0")
        Label37.Text = Format(Val(Label37.Text), "##,###.#0")
        Label38.Text = Format(Val(Label38.Text), "##,###.#0")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The dialog receives TextBox4 through NESNE. Button9 filters on TextBox4.Tag.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim ws As New carisec
        ws.NESNE = TextBox4
        ws.TopMost = True
        ws.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()

    End Sub
    ''' <summary>
    ''' Column positions in DG0 follow Button9's SELECT order: 1 is a_id, 2 is a_cid, 3 is a_tarih
    ''' and 5 is a_adi. This holds only while DG0 shows that query's table.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click 'Düzenle
        Dim sorgu$ = ""
        Dim tablo As New DataTable
        Dim TBL As New DataTable
        Dim i As Long = 0
        ' Label5.Tag is reset before the selection is read, so if no cell is selected the form is
        ' left in new-document mode rather than pointing at a stale id.
        Label5.Tag = "0"
        Try
            Label5.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 1)
        Catch ex As Exception
            Exit Sub
        End Try
        sorgu = "SELECT a_irsno "
        sorgu &= " FROM tbl_mirsamas"
        sorgu &= " Where a_tur = 98 And a_id = " & Val(Label5.Tag) & ""
        TBL = SQL_TABLO(sorgu, "t")
        IRS_NO.Text = NULA(TBL, 0, "a_irsno")
        sorgu = ""
        sorgu = "SELECT tbl_mirsadet.a_tur, tbl_mirsadet.a_id, tbl_mirsadet.a_sira, tbl_mirsadet.a_sid, tbl_mstok.a_kod, tbl_mstok.a_adi, tbl_mirsadet.a_mik, tbl_mirsadet.a_brfiy, "
        sorgu &= " tbl_mirsadet.a_kdvy, tbl_mirsadet.a_isky, tbl_mirsadet.a_kdvt, tbl_mirsadet.a_iskt, tbl_mirsadet.a_tutar, tbl_mirsadet.a_ack"
        sorgu &= " FROM tbl_mirsadet INNER JOIN"
        ' The INNER JOIN to tbl_mstok loads only lines whose a_sid has a stock row, adding its
        ' code and name for display.
        sorgu &= " tbl_mstok ON tbl_mirsadet.a_sid = tbl_mstok.a_id"
        sorgu &= " WHERE (tbl_mirsadet.a_tur = 98) AND (tbl_mirsadet.a_id = " & Val(Label5.Tag) & ")"
        sorgu &= " ORDER BY tbl_mirsadet.a_sira"
        kalem = SQL_TABLO(sorgu, "kalem")
        DGS.DataSource = kalem
        ' The shown total is a_tutar plus a_kdvt, the same formula the save uses for a_ttop.
        Label6.Text = Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt")
        Label6.Tag = Label6.Text
        D1.Value = DG0.Item(DG0.CurrentCell.RowNumber, 3).ToString
        TextBox1.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 2)
        TextBox1.Text = DG0.Item(DG0.CurrentCell.RowNumber, 5)
        TabControl1.SelectedIndex = 0
        Button1.Enabled = False
    End Sub
    ''' <summary>
    ''' Printing needs a saved id. The printer settings are read from tbl_mtanim rows 12 and 2 as
    ''' text (a_adeger) and rows 3 to 7 as numbers (a_sdeger) before Yazdir is called.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click 'YAZ
        Dim sorgu$ = ""
        Dim tablo As New DataTable
        If Val(Label5.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("You can not print the invoice without saving.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Faturayı Kaydetmeden Yazdıramazsınız.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            Exit Sub
        End If
        sorgu = ""
        sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sorgu &= " From tbl_mtanim "
        sorgu &= " Where  a_id = 12"
        tablo = SQL_TABLO(sorgu, "tanim")
        YAZSEC = NULA(tablo, 0, "a_adeger")
        ' The confirmation prompt and the "sent" message appear only when setting 12 equals
        ' XL_Hayir.
        If YAZSEC = XL_Hayir Then
            If LNG = "E" Then
                If MsgBox("Do You Want to print the invoice.", MsgBoxStyle.YesNo, "Bilgi") = MsgBoxResult.No Then
                    Exit Sub
                End If
            Else
                If MsgBox("Faturayı Yazdırmak İstiyormusunuz.", MsgBoxStyle.YesNo, "Bilgi") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        End If
        sorgu = ""
        sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sorgu &= " From tbl_mtanim "
        sorgu &= " Where  a_id = 2"
        tablo = SQL_TABLO(sorgu, "tanim")
        YAZPORT = NULA(tablo, 0, "a_adeger")
        sorgu = ""
        sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sorgu &= " From tbl_mtanim "
        sorgu &= " Where  a_id = 3"
        tablo = SQL_TABLO(sorgu, "tanim")
        YAZDARALT = NULN(tablo, 0, "a_sdeger")
        sorgu = ""
        sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sorgu &= " From tbl_mtanim "
        sorgu &= " Where  a_id = 4"
        tablo = SQL_TABLO(sorgu, "tanim")
        YAZSATIR = NULN(tablo, 0, "a_sdeger")
        sorgu = ""
        sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sorgu &= " From tbl_mtanim "
        sorgu &= " Where  a_id = 5"
        tablo = SQL_TABLO(sorgu, "tanim")
        YAZSUTUN = NULN(tablo, 0, "a_sdeger")
        sorgu = ""
        sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sorgu &= " From tbl_mtanim "
        sorgu &= " Where  a_id = 6"
        tablo = SQL_TABLO(sorgu, "tanim")
        YAZKALEM = NULN(tablo, 0, "a_sdeger")
        sorgu = ""
        sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sorgu &= " From tbl_mtanim "
        sorgu &= " Where  a_id = 7"
        tablo = SQL_TABLO(sorgu, "tanim")
        YAZBEKLE = NULN(tablo, 0, "a_sdeger")
        ' Out-of-range settings fall back to the maximum, e.g. a row count of 0 becomes 1024 and a
        ' column count of 200 becomes 136.
        If YAZSATIR < 1 Or YAZSATIR > 1024 Then YAZSATIR = 1024
        If YAZSUTUN < 1 Or YAZSUTUN > 136 Then YAZSUTUN = 136
        If YAZKALEM < 1 Or YAZKALEM > 60 Then YAZKALEM = 60
        ' The print button is hidden while Yazdir runs and shown again afterwards.
        Button7.Visible = False
        Beep()
        Yazdir(Val(Label5.Tag))
        If YAZSEC = XL_Hayir Then
            If LNG = "E" Then
                MsgBox("Invoice sent to the printer", MsgBoxStyle.OkOnly, "Bilgi")
            Else
                MsgBox("Fatura Yazıcıya Gönderildi", MsgBoxStyle.OkOnly, "Bilgi")
            End If
        End If


        Button7.Visible = True
    End Sub
    ''' <summary>
    ''' The document id is read from column 1 of the selected DG0 row after the user confirms. If no
    ''' row is selected, the handler exits without deleting anything.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim sorgu$ = ""
        Dim tablo As New DataTable
        Dim TBL As New DataTable
        Dim ID1 As Long = 0
        Dim END1 As Long = 0
        Dim i As Long = 0
        Dim tart1 As Double = 0
        Dim tart2 As Double = 0
        Dim tart3 As Double = 0
        If LNG = "E" Then
            If MsgBox("Do you want to delete the invoice?", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                DG0.Focus()
                Exit Sub
            End If
        Else
            If MsgBox("Faturayı Silmek İstiyormusunuz ?", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                DG0.Focus()
                Exit Sub
            End If
        End If
        Try
            ID1 = Val(DG0.Item(DG0.CurrentCell.RowNumber, 1))
        Catch ex As Exception
            Exit Sub
        End Try
        sorgu = ""
        ' Lines are deleted before their header. Neither result is checked, and the confirmation
        ' message is shown either way.
        sorgu = "DELETE FROM tbl_mirsadet Where a_tur = 98 and a_id = " & ID1 & ""
        SQL_KOS(sorgu)
        sorgu = ""
        sorgu = "DELETE FROM tbl_mirsamas Where a_tur = 98 and a_id = " & ID1 & ""
        SQL_KOS(sorgu)
        ' Rerunning the listing handler refreshes DG0 with the current dates and customer filter.
        Button9_Click(sender, e)
        If LNG = "E" Then
            MsgBox("Deleted Invoice Record", MsgBoxStyle.OkOnly, "Bilgi")
        Else
            MsgBox("Fatura Kaydı Silindi", MsgBoxStyle.OkOnly, "Bilgi")
        End If
        DG0.Focus()

    End Sub
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Panel4.Visible = True
    End Sub
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Panel4.Visible = False
    End Sub
    ''' <summary>
    ''' Labels 16, 18 and 19 are set to "0" before the argument-less Toplam_Bul() call, and then
    ''' Panel2 is shown in front. Button18 hides it again.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Label16.Text = "0"
        Label18.Text = "0"
        Label19.Text = "0"
        Toplam_Bul()
        Panel2.Visible = True
        Panel2.BringToFront()
    End Sub
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Panel2.Visible = False
    End Sub
End Class
