' Saves, lists and filters invoices of the type held in FTUR. Button5 either inserts a new invoice
' or rewrites an existing one, then moves the total into the account's balance columns in
' tbl_mcari and each line quantity into the stock columns in tbl_mstok. Label5.Tag holds the id of
' the invoice on screen: zero means it is not saved yet. Label6.Tag keeps the total from the last
' save, so a later update can take that amount back out of the account first. Button9 lists saved
' invoices in a date range and sums them, and Button10 opens the account picker for the list's
' filter box.
Imports System.Data.SqlServerCe
Partial Public Class fatalis
    Inherits System.Windows.Forms.Form

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim brut, cikis As Double
        Dim carit, stokt As DataTable
        Dim simdi As Double
        Dim yenikayit As Long
        Dim isktop, kalan, kdvsiz_toplam As Double
        Dim elk As Long = 0
        Dim komut, SQL As String
        Dim toptut As Double
        Dim sira As Long = 0
        komut = "" : carit = New DataTable : stokt = New DataTable : yenikayit = 0 : SQL = ""
        kdvsiz_toplam = 0 : isktop = 0 : brut = 0 : toptut = 0 : simdi = 0 : cikis = 0 : kalan = 0
        D1.CustomFormat = "dd.MM.yyyy"
        ' The variable named SQL holds only the chosen date as short-date text here; it goes
        ' through DateTr2en before being written into the statements below.
        SQL = D1.Value.ToShortDateString

        ' TextBox1.Tag carries the selected account id; zero or a non-numeric tag means no account
        ' was chosen, so nothing is written.
        If Val(TextBox1.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Invoice can not be saved without selecting Current Account.", , "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Fatura Kaydedilemez.", , "Uyarı")
            End If
            TextBox1.Focus()
            Exit Sub
        End If

        Try                                                                 'hareket satır sayısını tut
            ' elk is the index of the last line row and is the upper bound of the detail loops
            ' below. If touching kalem throws, the invoice counts as blank. An empty kalem gives
            ' -1, so the loops run zero times and only the header is saved.
            elk = kalem.Rows.Count - 1
        Catch ex As Exception
            If LNG = "E" Then
                MsgBox("Blank Invoice can not be saved.", , "Uyarı")
            Else
                MsgBox("Boş Fatura Kaydedilemez.", , "Uyarı")
            End If
            DGS.Focus()
            Exit Sub
        End Try

        ' The three sums are taken over kalem's columns before any write, so header, account and
        ' stock all use the same figures.
        kdvsiz_toplam = Toplam_Bul("a_kdvt")
        isktop = Toplam_Bul("a_iskt")
        toptut = Toplam_Bul("a_tutar")
        ' The a_tara figure is the a_tutar sum less the a_kdvt sum, e.g. 118 total and 18 a_kdvt
        ' gives 100.
        brut = toptut - kdvsiz_toplam

        ' A zero Label5.Tag means this invoice has no saved id yet, so it is inserted; otherwise
        ' the stored invoice with that id is rewritten.
        If Val(Label5.Tag) = 0 Then
            '*************************************** ANA KAYIT FATURA DOSYASI ************************************************
            komut = ""
            komut = "SELECT MAX(a_id) AS eb"
            komut = komut & " FROM tbl_mfatmas"
            komut = komut & " WHERE(a_tur = " & FTUR & ")"
            carit = SQL_TABLO(komut, "EBT")
            ' The new id is one past the highest a_id within this FTUR, so ids run separately per
            ' invoice type; with a maximum of 41 the new invoice gets 42.
            yenikayit = NULN(carit, 0, "eb") + 1 ''KAYIT NU SU
            komut = ""
            komut = "INSERT INTO tbl_mfatmas"                   ''ANA FATURA DOSYASI KAYIT
            komut = komut & " (a_tur, a_id, a_cid, a_tarih, a_belge, a_tkdv, a_tisk, a_tara, a_ttop, a_ack, a_isk, a_irsno)"
            komut = komut & " VALUES ("
            komut = komut & " " & FTUR & ", "
            komut = komut & " " & yenikayit & ", "
            komut = komut & " " & Val(TextBox1.Tag) & ", "
            komut = komut & " '" & DateTr2en(SQL) & "', "
            ' A blank document number falls back to FTUR, a dash and the new id, e.g. "3-42" for
            ' type 3 and id 42.
            If TextBox5.Text = "" Then
                komut = komut & " '" & FTUR & "-" & yenikayit & "', "
            Else
                ' Doubling each apostrophe keeps user text from ending the quoted SQL literal
                ' early.
                komut = komut & " '" & Replace(TextBox5.Text, "'", "''") & "', "
            End If
            komut = komut & " " & kdvsiz_toplam & ", "
            komut = komut & " " & isktop & ", "
            komut = komut & " " & brut & ", "
            komut = komut & " " & toptut & ", "
            komut = komut & " '', "   ''ACIKLAMA
            komut = komut & "  " & 0 & ", "   ''ISKONTO
            komut = komut & " '" & Replace(IRS_NO.Text, "'", "''") & "' "   ''IRSALIYE NO
            komut = komut & " )"

            ' If the header insert does not succeed, no account, line or stock row is touched and
            ' no message is shown.
            If SQL_KOS(komut) Then
                komut = ""
                komut = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                komut = komut & " FROM tbl_mcari"
                komut = komut & " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                carit = SQL_TABLO(komut, "CARI")
                simdi = NULD(carit, 0, "a_bbakiye")
                cikis = NULD(carit, 0, "a_abakiye")
                kalan = NULD(carit, 0, "a_bakiye")
                '********************* DEGISKEN TANIMLAMA ********************************************
                cikis = cikis + toptut
                kalan = simdi - cikis
                komut = ""
                komut = "Update tbl_mcari"
                komut = komut & " SET a_bbakiye = " & simdi & ", a_abakiye = " & cikis & ", a_bakiye = " & kalan & ""
                komut = komut & " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                SQL_KOS(komut, False)
                ' Each kalem row becomes a detail row, and its loop index becomes a_sira, so line
                ' order restarts at 0 for every invoice.
                For sira = 0 To elk
                    komut = ""
                    komut = "INSERT INTO tbl_mfatdet"
                    komut = komut & " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack)"
                    komut = komut & " VALUES("
                    komut = komut & " " & FTUR & ", "
                    komut = komut & " " & yenikayit & ", "
                    komut = komut & " " & sira & ", "
                    komut = komut & " " & NULN(kalem, sira, "a_sid") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_mik") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_brfiy") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_kdvy") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_isky") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_kdvt") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_iskt") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_tutar") & ", "
                    komut = komut & " '" & Replace(NULA(kalem, sira, "a_ack"), "'", "''") & "' "
                    komut = komut & " )"

                    ' Stock is adjusted only for lines whose insert succeeded; a failed line is
                    ' skipped and the loop goes on.
                    If SQL_KOS(komut) Then
                        ''*************************************************** STOK TABLOSUNDA GIEREN CIKAN DEGERINI GUNCELLE *********************************
                        komut = ""
                        komut = "SELECT a_id, a_giren, a_cikan, a_kalan"
                        komut = komut & " FROM tbl_mstok"
                        komut = komut & " WHERE(a_id = " & NULN(kalem, sira, "a_sid") & ")"
                        stokt = SQL_TABLO(komut, "stok")
                        '********************* DEGISKEN TANIMLAMA ********************************************
                        simdi = NULD(stokt, 0, "a_giren")
                        cikis = NULD(stokt, 0, "a_cikan")
                        kalan = NULD(stokt, 0, "a_kalan")
                        '********************* DEGISKEN TANIMLAMA ********************************************
                        simdi = simdi + NULD(kalem, sira, "a_mik")
                        kalan = simdi - cikis
                        '********************* DEgiskeni GuncellemE *****************************************************
                        komut = ""
                        komut = "Update tbl_mstok"
                        komut = komut & " SET  a_giren = " & simdi & ", a_cikan = " & cikis & ", a_kalan = " & kalan & ""
                        komut = komut & " WHERE(a_id = " & NULN(kalem, sira, "a_sid") & ")"
                        SQL_KOS(komut)
                    End If
                Next
                ' Storing the new id in Label5.Tag makes the next press of Button5 take the update
                ' branch.
                Label5.Tag = yenikayit
                Button1.Enabled = False
                ' The total shown at this save is kept in Label6.Tag; the update branch subtracts
                ' it from the account before adding the new total.
                Label6.Tag = Label6.Text
                If LNG = "E" Then
                    MsgBox("Invoice Added", , "Bilgi")
                Else
                    MsgBox("Fatura Eklendi", , "Bilgi")
                End If
            End If
        Else ''********************************************************************************** GUNCELLE ***********************************
            ' From here on the invoice is rewritten in place, keeping its type and id.
            yenikayit = Val(Label5.Tag)
            '*************************************** ANA KAYIT FATURA DOSYASI ************************************************
            komut = ""
            komut = "Update tbl_mfatmas"
            komut = komut & " SET "
            komut = komut & " a_cid = " & Val(TextBox1.Tag) & ", "
            komut = komut & " a_tarih = '" & DateTr2en(SQL) & "', "
            If TextBox5.Text = "" Then
                komut = komut & " a_belge = '" & FTUR & "-" & yenikayit & "', "
            Else
                komut = komut & " a_belge = '" & Replace(TextBox5.Text, "'", "''") & "', "
            End If
            komut = komut & " a_irsno = '" & Replace(IRS_NO.Text, "'", "''") & "', "  ' irsaliye no 
            komut = komut & " a_ack = ' ', "
            komut = komut & " a_isk =  " & 0 & ", "
            komut = komut & " a_tkdv = " & kdvsiz_toplam & ", "
            komut = komut & " a_tisk = " & isktop & ", "
            komut = komut & " a_tara = " & brut & ", "
            komut = komut & " a_ttop = " & toptut & ""
            komut = komut & " WHERE (a_tur = " & FTUR & ") AND (a_id = " & yenikayit & ")"
            ' When the header update fails, the handler exits with no message and leaves account
            ' and stock as they were.
            If SQL_KOS(komut) Then
                komut = ""
                komut = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                komut = komut & " FROM tbl_mcari"
                komut = komut & " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                carit = SQL_TABLO(komut, "CARI")
                simdi = NULD(carit, 0, "a_bbakiye")
                cikis = NULD(carit, 0, "a_abakiye")
                kalan = NULD(carit, 0, "a_bakiye")
                '********************* DEGISKEN TANIMLAMA ********************************************
                cikis = cikis - Val(Label6.Tag)
                cikis = cikis + toptut
                kalan = simdi - cikis
                komut = ""
                komut = "Update tbl_mcari"
                komut = komut & " SET a_bbakiye = " & simdi & ", a_abakiye = " & cikis & ", a_bakiye = " & kalan & ""
                komut = komut & " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                SQL_KOS(komut, False)
                '********************** ESKI STOK DURUMUNA GERI DONDURULMELI.  *************************
                komut = ""
                ' The stored lines are read before they are deleted, because their stock effect
                ' must be undone first.
                komut = "SELECT a_tur, a_id, a_sid, a_mik"
                komut = komut & " FROM tbl_mfatdet"
                komut = komut & " WHERE (a_tur = " & FTUR & ") AND (a_id = " & yenikayit & ")"
                carit = SQL_TABLO(komut, "fatdet")
                For sira = 0 To carit.Rows.Count - 1
                    komut = ""
                    komut = "SELECT a_id, a_giren, a_cikan, a_kalan"
                    komut = komut & " FROM tbl_mstok"
                    komut = komut & " WHERE(a_id = " & NULN(carit, sira, "a_sid") & ")"
                    stokt = SQL_TABLO(komut, "stok")

                    simdi = NULD(stokt, 0, "a_giren")
                    cikis = NULD(stokt, 0, "a_cikan")
                    kalan = NULD(stokt, 0, "a_kalan")

                    ' Removing each old quantity from a_giren undoes what the earlier save added,
                    ' e.g. 13 in minus 3 gives 10 and, with 4 out, 6 left.
                    simdi = simdi - NULD(carit, sira, "a_mik")
                    kalan = simdi - cikis

                    komut = ""
                    komut = "Update tbl_mstok"
                    komut = komut & " SET  a_giren = " & simdi & ", a_cikan = " & cikis & ", a_kalan = " & kalan & ""
                    komut = komut & " WHERE(a_id = " & NULN(carit, sira, "a_sid") & ")"
                    SQL_KOS(komut)
                Next
                komut = ""
                ' All old lines of this invoice are removed so that the rows in kalem can be
                ' written fresh with a_sira from 0.
                komut = "DELETE FROM tbl_mfatdet Where a_tur = " & FTUR & " and a_id = " & yenikayit & ""
                SQL_KOS(komut)
                '********************* TABLODAKI DEGERLERI TABLOYA EKLE
                For sira = 0 To elk
                    komut = ""
                    komut = "INSERT INTO tbl_mfatdet"
                    komut = komut & " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack)"
                    komut = komut & " VALUES("
                    komut = komut & " " & FTUR & ", "
                    komut = komut & " " & yenikayit & ", "
                    komut = komut & " " & sira & ", "
                    komut = komut & " " & NULN(kalem, sira, "a_sid") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_mik") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_brfiy") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_kdvy") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_isky") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_kdvt") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_iskt") & ", "
                    komut = komut & " " & NULD(kalem, sira, "a_tutar") & ", "
                    komut = komut & " '" & Replace(NULA(kalem, sira, "a_ack"), "'", "''") & "' "
                    komut = komut & " )"
                    If SQL_KOS(komut) Then
                        ''*************************************************** STOK TABLOSUNDA GIEREN CIKAN DEGERINI GUNCELLE *********************************
                        komut = ""
                        komut = "SELECT a_id, a_giren, a_cikan, a_kalan"
                        komut = komut & " FROM tbl_mstok"
                        komut = komut & " WHERE(a_id = " & NULN(kalem, sira, "a_sid") & ")"
                        stokt = SQL_TABLO(komut, "stok")
                        '********************* DEGISKEN TANIMLAMA ********************************************
                        simdi = NULD(stokt, 0, "a_giren")
                        cikis = NULD(stokt, 0, "a_cikan")
                        kalan = NULD(stokt, 0, "a_kalan")
                        '********************* DEGISKEN TANIMLAMA ********************************************
                        simdi = simdi + NULD(kalem, sira, "a_mik")
                        kalan = simdi - cikis
                        '********************* DEgiskeni GuncellemE *****************************************************
                        komut = ""
                        komut = "Update tbl_mstok"
                        komut = komut & " SET  a_giren = " & simdi & ", a_cikan = " & cikis & ", a_kalan = " & kalan & ""
                        komut = komut & " WHERE(a_id = " & NULN(kalem, sira, "a_sid") & ")"
                        SQL_KOS(komut)
                    End If
                Next
            Else
                Exit Sub
            End If
            Button1.Enabled = False
            ' Label6.Tag again takes the current total so that a further update backs out this
            ' amount.
            Label6.Tag = Label6.Text
            If LNG = "E" Then
                MsgBox("Invoice Updated", , "Bilgi")
            Else
                MsgBox("Fatura Güncellendi", , "Bilgi")
            End If
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim SQL As String
        Dim mastert As DataTable
        Dim komut As String = ""
        mastert = New DataTable
        Dim T2 As String
        Dim elk As Long = 0
        SQL = ""
        T2 = ""
        D2.CustomFormat = "dd.MM.yyyy"
        D3.CustomFormat = "dd.MM.yyyy"
        SQL = D2.Value.ToShortDateString
        T2 = D3.Value.ToShortDateString
        Cursor.Current = Cursors.WaitCursor
        '********************* DG0 DOLDUR DG0--- *************************************
        komut = ""
        ' The list joins each invoice header to its account to show the account code and name next
        ' to the header figures.
        komut = "SELECT tbl_mfatmas.a_tur, tbl_mfatmas.a_id, tbl_mfatmas.a_cid, tbl_mfatmas.a_tarih, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mfatmas.a_ttop"
        komut = komut & " , tbl_mfatmas.a_tara, tbl_mfatmas.a_tkdv, tbl_mfatmas.a_tisk, tbl_mfatmas.a_belge, tbl_mfatmas.a_isk, tbl_mfatmas.a_ack, tbl_mfatmas.a_irsno"
        komut = komut & " , tbl_mfatmas.a_aktar "
        komut = komut & " FROM tbl_mfatmas INNER JOIN"
        komut = komut & " tbl_mcari ON tbl_mfatmas.a_cid = tbl_mcari.a_id"
        komut = komut & " WHERE "
        komut = komut & " (tbl_mfatmas.a_tur = " & FTUR & ") "
        ' Both chosen dates are inclusive ends of the range and pass through DateTr2en as in
        ' Button5.
        komut = komut & "  AND (tbl_mfatmas.a_tarih BETWEEN '" & DateTr2en(SQL) & "' AND '" & DateTr2en(T2) & "')"
        ' A nonzero TextBox4.Tag limits the list to that account; zero lists every account.
        If Val(TextBox4.Tag) <> 0 Then
            komut = komut & "  AND (tbl_mfatmas.a_cid = " & Val(TextBox4.Tag) & ")"
        End If
        ' The highest id comes first, so the newest invoices of this type head the grid.
        komut = komut & "  ORDER BY tbl_mfatmas.a_id DESC"
        mastert = SQL_TABLO(komut, "fmas")
        DG0.DataSource = mastert
        Label34.Text = mastert.Rows.Count
        ' The label texts hold the running sums: each pass reads the text back with Val, adds the
        ' row's value and writes the text again, so they are reset to "0" first.
        Label36.Text = "0"
        Label37.Text = "0"
        Label38.Text = "0"
        For elk = 0 To mastert.Rows.Count - 1
            Label36.Text = Val(Label36.Text) + NULD(mastert, elk, "a_tkdv")
            Label37.Text = Val(Label37.Text) + NULD(mastert, elk, "a_tara")
            Label38.Text = Val(Label38.Text) + NULD(mastert, elk, "a_ttop")
        Next
        ' Only after summing are the totals given thousands grouping and two decimals, so the loop
        ' never reads formatted text.
        Label36.Text = Format(Val(Label36.Text), "##,###.#0")
        Label37.Text = Format(Val(Label37.Text), "##,###.#0")
        Label38.Text = Format(Val(Label38.Text), "##,###.#0")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim cariform As New carisec
        ' The picker receives TextBox4 through NESNE; that is the box whose Tag Button9 uses as
        ' the account filter.
        cariform.NESNE = TextBox4
        cariform.TopMost = True
        ' ShowDialog blocks until the picker closes, so the lines after it run only once a choice
        ' has been made or cancelled.
        cariform.ShowDialog()
        ' After the picker closes, this form is made visible and brought back to the front.
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
    End Sub
End Class
