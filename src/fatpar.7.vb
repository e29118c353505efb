' Handles the cash collection panel (Panel3) for the invoice whose id is in Label5.Tag and the
' current account whose id is in TextBox1.Tag. MenuItem11 reads the invoice's a_tahid link and
' opens the panel in add mode ("Ekle") or edit mode ("Düzelt"), loading the saved collection row
' when one exists. Button20 then inserts or updates the type 23 row in tbl_mnakitgc, moves the
' amount through the account's a_abakiye and a_bakiye columns in tbl_mcari, and writes the link
' back to tbl_mfatmas. Button26 fills in the account balance as the amount, and Button21 closes
' the panel. Button20 relies on Button20.Tag and TextBox10.Tag as they were set by MenuItem11.
Partial Public Class fatpar
    Inherits System.Windows.Forms.Form

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Dim sorgu As String = ""
        Dim TBL_FATMAS As DataTable = New DataTable
        Dim TBL_NAKITGC As DataTable = New DataTable
        ' Val returns 0 for an empty or non-numeric tag, so with no account chosen the panel is
        ' never opened.
        If Val(TextBox1.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Can not be saved collection without the Current Account.", vbOKOnly, "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Tahsilat Kaydedilemez.", vbOKOnly, "Uyarı")
            End If
            TextBox1.Focus()
            Exit Sub
        End If
        ' Without a saved invoice the warning is shown but the panel still opens, with the save
        ' button disabled; the later query then looks for invoice id 0.
        If Val(Label5.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Collection can not be saved without saving the invoice.", vbOKOnly, "Uyarı")
            Else
                MsgBox("Fatura Kaydedilmeden Tahsilat Kaydedilemez.", vbOKOnly, "Uyarı")
            End If
            Button20.Enabled = False
        Else
            Button20.Enabled = True
        End If
        sorgu = "SELECT a_tur, a_id, a_tahtur, a_tahid"
        sorgu += " FROM tbl_mfatmas "
        sorgu += " WHERE a_tur = 11 and a_id = " & Val(Label5.Tag) & ""
        TBL_FATMAS = SQL_TABLO(sorgu, "fat")
        ' A zero a_tahid means no collection is linked to this invoice yet, so the panel starts in
        ' add mode with a default description built from the invoice id.
        If NULN(TBL_FATMAS, 0, "a_tahid") = 0 Then
            Button20.Text = "Ekle"
            ' Button20.Tag carries the tbl_mnakitgc id that the edit branch of Button20_Click
            ' updates; "0" marks add mode.
            Button20.Tag = "0"
            TextBox11.Text = "Tahsil " & Val(Label5.Tag)
            TextBox10.Text = ""
            TextBox10.Tag = "0"
        Else
            Button20.Text = "Düzelt"
            Button20.Tag = NULN(TBL_FATMAS, 0, "a_tahid")
            sorgu = ""
            sorgu = "SELECT a_tur, a_id, a_cid, a_tarih, a_ack, a_tutar, a_belge, a_saat, a_stur, a_vtarih, a_borclu, a_banka, a_sube"
            sorgu += " FROM tbl_mnakitgc "
            sorgu += " WHERE a_tur = 23 and a_id = " & NULN(TBL_FATMAS, 0, "a_tahid") & ""
            TBL_NAKITGC = SQL_TABLO(sorgu, "tah")
            ' Rows.Count acts as a Boolean here: any nonzero count means the linked collection row
            ' was found.
            If TBL_NAKITGC.Rows.Count Then
                ComboBox3.Text = NULA(TBL_NAKITGC, 0, "a_stur")
                TextBox11.Text = NULA(TBL_NAKITGC, 0, "a_ack")
                TextBox10.Text = NULA(TBL_NAKITGC, 0, "a_tutar")
                ' The Tag keeps the amount as it was saved, so Button20_Click can take the old
                ' amount off the account before it adds the edited one.
                TextBox10.Tag = NULA(TBL_NAKITGC, 0, "a_tutar")
                D4.Value = NULA(TBL_NAKITGC, 0, "a_vtarih")
                TextBox12.Text = NULA(TBL_NAKITGC, 0, "a_borclu")
                TextBox13.Text = NULA(TBL_NAKITGC, 0, "a_belge")
                TextBox14.Text = NULA(TBL_NAKITGC, 0, "a_banka")
                TextBox15.Text = NULA(TBL_NAKITGC, 0, "a_sube")
            Else
                ComboBox3.Text = NULA(TBL_NAKITGC, 0, "a_stur")
                TextBox11.Text = ""
                TextBox10.Text = ""
                TextBox10.Tag = ""
                TextBox12.Text = ""
                TextBox13.Text = ""
                TextBox14.Text = ""
                TextBox15.Text = ""
                Button20.Text = "Ekle"
                Button20.Tag = "0"
                TextBox11.Text = "Tahsil " & Val(Label5.Tag)
                TextBox10.Text = ""
                TextBox10.Tag = "0"
            End If
        End If
        sorgu = ""
        sorgu = " Select a_id, a_bakiye"
        sorgu += " From tbl_mcari"
        sorgu += " WHERE (a_id = " & Val(TextBox1.Tag) & ")"
        TBL_FATMAS = SQL_TABLO(sorgu, "cari")
        ' The Text shows the balance with thousands separators, while the Tag holds the raw number
        ' that Button26 copies into the amount field.
        B_BAKIYE.Text = Format(NULD(TBL_FATMAS, 0, "a_bakiye"), "#,###.00")
        B_BAKIYE.Tag = NULD(TBL_FATMAS, 0, "a_bakiye")
        Panel3.Visible = True
        ' Position and size are scaled by METRIK, so the panel keeps its layout at any scale
        ' factor.
        Panel3.Location = New Point(0 * METRIK, 20 * METRIK)
        Panel3.Size = New Size(230 * METRIK, 217 * METRIK)
        Panel3.BringToFront()
    End Sub
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        Panel3.Visible = False
        TextBox10.Text = ""
        TextBox11.Text = ""
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        ' InvariantCulture writes a period as the decimal separator, which Val reads in full; for
        ' example 1234.5 gives "1234.5", whereas a comma culture's "1234,5" would be read by Val
        ' as 1234.
        TextBox10.Text = CDbl(B_BAKIYE.Tag).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Sub
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Dim T_BOR, T_ALA, T_BAK As Double
        Dim TBL_CARI As DataTable = New DataTable
        Dim sorgu As String = ""
        Dim YENI_ID As Long = 0
        Dim INS_TARIH, INS_VTARIH As String
        INS_TARIH = "" : INS_VTARIH = ""
        T_BOR = 0 : T_ALA = 0 : T_BAK = 0
        If Val(TextBox1.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Missing the Current Account, the Collection can not be saved.", vbOKOnly, "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Tahsilat Kaydedilemez.", vbOKOnly, "Uyarı")
            End If
            TextBox1.Focus()
            Exit Sub
        End If
        ' Val stops at the first character it cannot read, so an empty field or text such as "abc"
        ' also counts as zero and blocks the save.
        If Val(TextBox10.Text) = 0 Then
            If LNG = "E" Then
                MsgBox("Amount 0 (zero), the collection can not be saved.", vbOKOnly, "Uyarı")
            Else
                MsgBox("Tutarı 0 (sıfır), Tahsilat Kaydedilemez.", vbOKOnly, "Uyarı")
            End If
            TextBox10.Focus()
            Exit Sub
        End If
        ' Both date strings are produced by ToShortDateString and passed through DateTr2en before
        ' they are quoted into the SQL.
        D3.CustomFormat = "dd.MM.yyyy"
        INS_TARIH = D3.Value.ToShortDateString
        D4.CustomFormat = "dd.MM.yyyy"
        INS_VTARIH = D4.Value.ToShortDateString

        ' Button20.Text does not change inside this branch, so only one of the two branches runs
        ' on each click.
        If Button20.Text = "Ekle" Then
            sorgu = ""
            sorgu = "SELECT MAX(a_id) AS eb"
            sorgu += " FROM tbl_mnakitgc"
            sorgu += " WHERE(a_tur = 23)"
            TBL_CARI = SQL_TABLO(sorgu, "EB")
            ' The new id is one above the highest type 23 id; for example, a maximum of 41 gives
            ' 42.
            YENI_ID = NULN(TBL_CARI, 0, "eb") + 1
            sorgu = ""
            sorgu = "INSERT INTO tbl_mnakitgc"
            sorgu += " (a_tur, a_id, a_cid, a_tarih, a_ack, a_tutar, a_belge, a_saat, a_stur, a_vtarih, a_borclu, a_banka, a_sube)"
            sorgu += " VALUES ("
            sorgu += " 23, "
            sorgu += " " & YENI_ID & ", "
            sorgu += " " & Val(TextBox1.Tag) & ", "
            sorgu += " '" & DateTr2en(INS_TARIH) & "', "
            sorgu += " '" & Replace(TextBox11.Text, "'", "''") & "', "
            sorgu += " " & Val(TextBox10.Text) & ", "
            sorgu += " '" & Replace(TextBox13.Text, "'", "''") & "', "
            ' a_saat joins the entry date with the current clock time, not the date the row was
            ' saved.
            sorgu += " '" & DateTr2en(INS_TARIH) & " " & Date.Now.ToShortTimeString & "', "
            sorgu += " '" & Replace(ComboBox3.Text, "'", "''") & "', "
            sorgu += " '" & DateTr2en(INS_VTARIH) & "', "
            sorgu += " '" & Replace(TextBox12.Text, "'", "''") & "', "
            sorgu += " '" & Replace(TextBox14.Text, "'", "''") & "', "
            sorgu += " '" & Replace(TextBox15.Text, "'", "''") & "' "
            sorgu += " )"

            ' The balance and invoice updates run only when the insert succeeds, but their own
            ' SQL_KOS results are not checked.
            If SQL_KOS(sorgu, False) = True Then
                sorgu = ""
                sorgu = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                sorgu += " FROM tbl_mcari"
                sorgu += " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                TBL_CARI = SQL_TABLO(sorgu, "CARI")
                T_BOR = NULD(TBL_CARI, 0, "a_bbakiye")
                T_ALA = NULD(TBL_CARI, 0, "a_abakiye")
                T_BAK = NULD(TBL_CARI, 0, "a_bakiye")
                ' The collection adds to the credit total and the balance is recomputed as debit
                ' minus credit; for example, debit 1000, credit 300 and amount 200 give credit 500
                ' and balance 500.
                T_ALA += Val(TextBox10.Text)
                T_BAK = T_BOR - T_ALA
                sorgu = ""
                sorgu = "Update tbl_mcari"
                sorgu += " SET a_bbakiye = " & T_BOR & ", a_abakiye = " & T_ALA & ", a_bakiye = " & T_BAK & ""
                sorgu += " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                SQL_KOS(sorgu, False)
                ' Storing YENI_ID in a_tahid links the invoice to this collection, so the next
                ' MenuItem11 opens it in edit mode.
                If Val(Label5.Tag) <> 0 Then
                    sorgu = ""
                    sorgu = "Update tbl_mfatmas"
                    sorgu += " SET "
                    sorgu += " a_tahsilat = " & Val(TextBox10.Text) & " , "
                    sorgu += " a_tahtur   = '" & Replace(ComboBox3.Text, "'", "''") & "' , "
                    sorgu += " a_tahid    = " & YENI_ID & "  "
                    sorgu += " WHERE (a_tur = 11) AND (a_id = " & Val(Label5.Tag) & " )"
                    SQL_KOS(sorgu, False)
                End If
                If LNG = "E" Then
                    MsgBox("Stored Collection", vbOKOnly, "Bilgi")
                Else
                    MsgBox("Tahsilat Kaydı Oluşturuldu", vbOKOnly, "Bilgi")
                End If
            End If
        End If
        If Button20.Text = "Düzelt" Then
            sorgu = ""
            sorgu = "Update tbl_mnakitgc"
            sorgu += " SET  "
            sorgu += " a_tarih = '" & DateTr2en(INS_TARIH) & "', "
            sorgu += " a_ack = '" & Replace(TextBox11.Text, "'", "''") & "', "
            sorgu += " a_stur   = '" & Replace(ComboBox3.Text, "'", "''") & "' , "
            sorgu += " a_belge  = '" & Replace(TextBox13.Text, "'", "''") & "', "
            sorgu += " a_vtarih = '" & DateTr2en(INS_VTARIH) & "', "
            sorgu += " a_borclu  = '" & Replace(TextBox12.Text, "'", "''") & "', "
            sorgu += " a_banka   = '" & Replace(TextBox14.Text, "'", "''") & "', "
            sorgu += " a_sube    = '" & Replace(TextBox15.Text, "'", "''") & "', "
            sorgu += " a_tutar = " & Val(TextBox10.Text) & ""
            ' Button20.Tag holds the a_tahid that MenuItem11 loaded, so this updates the row
            ' already linked to the invoice.
            sorgu += " WHERE (a_tur = 23) AND (a_id = " & Val(Button20.Tag) & ")"
            If SQL_KOS(sorgu, False) = True Then
                sorgu = ""
                sorgu = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                sorgu += " FROM tbl_mcari"
                sorgu += " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                TBL_CARI = SQL_TABLO(sorgu, "CARI")
                T_BOR = NULD(TBL_CARI, 0, "a_bbakiye")
                T_ALA = NULD(TBL_CARI, 0, "a_abakiye")
                T_BAK = NULD(TBL_CARI, 0, "a_bakiye")
                ' The first pass reverses the previously saved amount held in TextBox10.Tag. For
                ' example, with debit 1000, credit 500 and an old amount of 200, credit becomes
                ' 300 and the balance 700.
                T_ALA -= Val(TextBox10.Tag)
                T_BAK = T_BOR - T_ALA
                sorgu = ""
                sorgu = "Update tbl_mcari"
                sorgu += " SET a_bbakiye = " & T_BOR & ", a_abakiye = " & T_ALA & ", a_bakiye = " & T_BAK & ""
                sorgu += " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                SQL_KOS(sorgu, False)

                ' The account is read again so the second pass starts from the reversed totals.
                ' Continuing the example, a new amount of 250 gives credit 550 and a balance of
                ' 450.
                sorgu = ""
                sorgu = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                sorgu += " FROM tbl_mcari"
                sorgu += " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                TBL_CARI = SQL_TABLO(sorgu, "CARI")
                T_BOR = NULD(TBL_CARI, 0, "a_bbakiye")
                T_ALA = NULD(TBL_CARI, 0, "a_abakiye")
                T_BAK = NULD(TBL_CARI, 0, "a_bakiye")
                T_ALA += Val(TextBox10.Text)
                T_BAK = T_BOR - T_ALA
                sorgu = ""
                sorgu = "Update tbl_mcari"
                sorgu += " SET a_bbakiye = " & T_BOR & ", a_abakiye = " & T_ALA & ", a_bakiye = " & T_BAK & ""
                sorgu += " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                SQL_KOS(sorgu, False)
                If Val(Label5.Tag) <> 0 Then
                    sorgu = ""
                    sorgu = "Update tbl_mfatmas"
                    sorgu += " SET "
                    sorgu += " a_tahsilat = " & Val(TextBox10.Text) & " , "
                    ' a_tahid is left as it is in edit mode because the link already points to
                    ' this collection row.
                    sorgu += " a_tahtur   = '" & Replace(ComboBox3.Text, "'", "''") & "'  "
                    sorgu += " WHERE (a_tur = 11) AND (a_id = " & Val(Label5.Tag) & " )"
                    SQL_KOS(sorgu, False)
                End If
                If LNG = "E" Then
                    MsgBox("Updated Record Collection.", vbOKOnly, "Bilgi")
                Else
                    MsgBox("Tahsilat Kaydı Güncellendi.", vbOKOnly, "Bilgi")
                End If
            End If
        End If
        ' After the checks pass, the fields are cleared and the panel hidden whether or not the
        ' save succeeded.
        TextBox10.Text = ""
        TextBox11.Text = ""
        TextBox12.Text = ""
        TextBox13.Text = ""
        TextBox14.Text = ""
        TextBox15.Text = ""
        Panel3.Visible = False
    End Sub

End Class
