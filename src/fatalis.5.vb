' Event handlers for an invoice screen that load, print, delete and edit invoices of the type held
' in FTUR. Button11 loads the invoice selected in DG0 and stores its id in Label5.Tag. Button7 and
' Button12 read that id or the DG0 row to print or delete. The loaded lines sit in the shared
' kalem table bound to DGS. Button16 copies the current line into the Panel5 editor, and B_Kaydet
' recalculates it and writes it back into kalem and the grid. Label5.Tag stays "0" until a load
' succeeds, which is what blocks printing an unsaved invoice.
Partial Public Class fatalis
    Inherits System.Windows.Forms.Form

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Reset first so that if no row is selected, the early exit leaves the id at 0 and
        ' printing stays refused.
        Label5.Tag = "0"
        Dim sor2 As String = ""
        Dim tablo, tx As DataTable
        Dim sonuc As Long
        sor2 = "SELECT a_irsno , a_belge "
        sor2 = sor2 & " FROM tbl_mfatmas"
        tablo = New DataTable
        tx = New DataTable
        sonuc = 0
        Try
            ' Column 1 of the selected DG0 row holds the invoice id; with no current cell this
            ' throws and the handler quits without loading anything.
            Label5.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 1)
        Catch ex As Exception

            Exit Sub
        End Try

        ' Master rows are keyed by both invoice type and id, so the same id can exist under
        ' another FTUR.
        sor2 = sor2 & " Where a_tur = " & FTUR & " And a_id = " & Val(Label5.Tag) & ""

        tx = SQL_TABLO(sor2, "t")

        ' Only row 0 of the result is read; the id is expected to match at most one master row.
        IRS_NO.Text = NULA(tx, 0, "a_irsno")
        TextBox5.Text = NULA(tx, 0, "a_belge")

        sor2 = ""
        ' The lines are joined to tbl_mstok to show the item code and name, and are ordered by
        ' a_sira so grid rows follow the entry order.
        sor2 = "SELECT tbl_mfatdet.a_tur, tbl_mfatdet.a_id, tbl_mfatdet.a_sira, tbl_mfatdet.a_sid, tbl_mstok.a_kod, tbl_mstok.a_adi, tbl_mfatdet.a_mik, tbl_mfatdet.a_brfiy, "
        sor2 = sor2 & " tbl_mfatdet.a_kdvy, tbl_mfatdet.a_isky, tbl_mfatdet.a_kdvt, tbl_mfatdet.a_iskt, tbl_mfatdet.a_tutar, tbl_mfatdet.a_ack"
        sor2 = sor2 & " FROM tbl_mfatdet INNER JOIN"
        sor2 = sor2 & " tbl_mstok ON tbl_mfatdet.a_sid = tbl_mstok.a_id"
        sor2 = sor2 & " WHERE (tbl_mfatdet.a_tur = " & FTUR & ") AND (tbl_mfatdet.a_id = " & Val(Label5.Tag) & ")"
        sor2 = sor2 & " ORDER BY tbl_mfatdet.a_sira"

        ' kalem is shared with B_Kaydet, which edits its rows by the grid's current row number, so
        ' the grid must stay bound to this table.
        kalem = SQL_TABLO(sor2, "kalem")
        DGS.DataSource = kalem
        Label6.Text = Toplam_Bul("a_tutar")
        ' Tag keeps a copy of the total as loaded, separate from the Text that B_Kaydet later
        ' recalculates.
        Label6.Tag = Label6.Text
        ' Columns 3, 2 and 5 of the DG0 row supply the date, the account id kept in TextBox1.Tag
        ' and the text shown in TextBox1.
        D1.Value = CDate(DG0.Item(DG0.CurrentCell.RowNumber, 3).ToString)
        TextBox1.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 2)
        TextBox1.Text = DG0.Item(DG0.CurrentCell.RowNumber, 5)
        TabControl1.SelectedIndex = 0


        Button1.Enabled = False

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim sor As String = ""
        Dim tx As DataTable
        tx = New DataTable
        ' Label5.Tag is still 0 unless Button11 loaded an invoice, so a new unsaved one cannot be
        ' printed.
        If Val(Label5.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("You can not print the invoice without saving.", 0, "Uyarı")
                Exit Sub
            Else
                MsgBox("Faturayı Kaydetmeden Yazdıramazsınız.", 0, "Uyarı")
                Exit Sub
            End If
        End If

        sor = ""
        sor = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sor = sor & " From tbl_mtanim "
        sor = sor & " Where  a_id = 12"

        tx = SQL_TABLO(sor, "tanim")

        ' Setting row 12 of tbl_mtanim decides whether to ask first; only when it equals XL_Hayir
        ' is the user asked, and a MsgBox result of 7 (No) cancels.
        YAZSEC = NULA(tx, 0, "a_adeger")
        If YAZSEC = XL_Hayir Then
            If LNG = "E" Then
                If MsgBox("Do You Want to print the invoice.", 4, "Bilgi") = 7 Then
                    Exit Sub
                End If
            Else
                If MsgBox("Faturayı Yazdırmak İstiyormusunuz.", 4, "Bilgi") = 7 Then
                    Exit Sub
                End If
            End If
        End If

        sor = ""
        sor = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sor = sor & " From tbl_mtanim "
        sor = sor & " Where  a_id = 2"

        tx = SQL_TABLO(sor, "tanim")

        ' Rows 2 to 7 of tbl_mtanim fill the print globals in turn, with row 2 giving a text value
        ' and the rest numbers from a_sdeger.
        YAZPORT = NULA(tx, 0, "a_adeger")


        sor = ""
        sor = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sor = sor & " From tbl_mtanim "
        sor = sor & " Where  a_id = 3"

        tx = SQL_TABLO(sor, "tanim")

        YAZDARALT = NULN(tx, 0, "a_sdeger")


        sor = ""
        sor = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sor = sor & " From tbl_mtanim "
        sor = sor & " Where  a_id = 4"

        tx = SQL_TABLO(sor, "tanim")

        YAZSATIR = NULN(tx, 0, "a_sdeger")


        sor = ""
        sor = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sor = sor & " From tbl_mtanim "
        sor = sor & " Where  a_id = 5"

        tx = SQL_TABLO(sor, "tanim")

        YAZSUTUN = NULN(tx, 0, "a_sdeger")


        sor = ""
        sor = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sor = sor & " From tbl_mtanim "
        sor = sor & " Where  a_id = 6"

        tx = SQL_TABLO(sor, "tanim")

        YAZKALEM = NULN(tx, 0, "a_sdeger")


        sor = ""
        sor = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sor = sor & " From tbl_mtanim "
        sor = sor & " Where  a_id = 7"

        tx = SQL_TABLO(sor, "tanim")

        YAZBEKLE = NULN(tx, 0, "a_sdeger")

        ' Out-of-range layout values are replaced by their maximum rather than rejected, e.g. a
        ' column count of 0 or 200 both become 136, and 0 lines per page become 1024.
        If YAZSATIR < 1 Or YAZSATIR > 1024 Then
            YAZSATIR = 1024
        End If
        If YAZSUTUN < 1 Or YAZSUTUN > 136 Then
            YAZSUTUN = 136
        End If
        If YAZKALEM < 1 Or YAZKALEM > 60 Then
            YAZKALEM = 60
        End If

        ' The button is hidden while Yazdir runs so it cannot be pressed again, and it is shown
        ' again only after the confirmation message.
        Button7.Visible = False
        Beep()


        Yazdir(Val(Label5.Tag))

        If YAZSEC = XL_Hayir Then
            If LNG = "E" Then
                MsgBox("Invoice sent to the printer", 0, "Bilgi")
            Else
                MsgBox("Fatura Yazıcıya Gönderildi", 0, "Bilgi")
            End If
        End If

        Button7.Visible = True

    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim sor2 As String = ""
        Dim tablo, tx As DataTable
        Dim sonuc As Long
        tablo = New DataTable
        tx = New DataTable
        sonuc = 0
        Dim kay As Long = 0
        Dim a_bba, a_ba, a_bk As Double
        a_bk = 0
        a_ba = 0
        a_bba = 0

        If LNG = "E" Then
            ' Style 4 shows Yes/No; 7 means No, which returns focus to the list and deletes
            ' nothing.
            If MsgBox("Do you want to delete the invoice?", 4, "Dikkat") = 7 Then DG0.Focus() : Exit Sub
        Else
            If MsgBox("Faturayı Silmek İstiyormusunuz ?", 4, "Dikkat") = 7 Then DG0.Focus() : Exit Sub
        End If
        Try
            ' Column 1 of the DG0 row is the invoice id; with no selection the handler exits
            ' before any balance or stock change.
            sonuc = Val(DG0.Item(DG0.CurrentCell.RowNumber, 1))

        Catch ex As Exception

            Exit Sub
        End Try


        sor2 = ""
        sor2 = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
        sor2 = sor2 & " FROM tbl_mcari"
        ' Column 2 of the same row is the account id whose balance is reversed.
        sor2 = sor2 & " WHERE(a_id = " & Val(DG0.Item(DG0.CurrentCell.RowNumber, 2)) & ")"

        tablo = SQL_TABLO(sor2, "CARI")

        a_bba = NULD(tablo, 0, "a_bbakiye")
        a_bk = NULD(tablo, 0, "a_abakiye")
        a_ba = NULD(tablo, 0, "a_bakiye")

        ' Column 6 of the row is the invoice amount taken back off a_abakiye, and the balance is
        ' then rebuilt from the two totals, e.g. a_bbakiye 500, a_abakiye 300, amount 100 gives
        ' a_abakiye 200 and a_bakiye 300.
        a_bk -= Val(DG0.Item(DG0.CurrentCell.RowNumber, 6))
        a_ba = a_bba - a_bk

        sor2 = ""
        sor2 = "Update tbl_mcari"
        sor2 = sor2 & " SET a_bbakiye = " & a_bba & ", a_abakiye = " & a_bk & ", a_bakiye = " & a_ba & ""
        sor2 = sor2 & " WHERE(a_id = " & Val(DG0.Item(DG0.CurrentCell.RowNumber, 2)) & ")"

        SQL_KOS(sor2, False)



        sor2 = ""
        sor2 = "SELECT a_tur, a_id, a_sid, a_mik"
        sor2 = sor2 & " FROM tbl_mfatdet"
        sor2 = sor2 & " WHERE (a_tur = " & FTUR & ") AND (a_id = " & sonuc & ")"


        ' The lines are read before the DELETE below, since their item ids and quantities are
        ' needed to undo the stock movement.
        tx = SQL_TABLO(sor2, "fatdet")
        For kay = 0 To tx.Rows.Count - 1
            sor2 = ""
            sor2 = "SELECT a_id, a_giren, a_cikan, a_kalan"
            sor2 = sor2 & " FROM tbl_mstok"
            sor2 = sor2 & " WHERE(a_id = " & NULN(tx, kay, "a_sid") & ")"

            tablo = SQL_TABLO(sor2, "stok")

            a_bba = NULD(tablo, 0, "a_giren")
            a_bk = NULD(tablo, 0, "a_cikan")
            a_ba = NULD(tablo, 0, "a_kalan")

            a_bba -= NULD(tx, kay, "a_mik")

            a_ba = a_bba - a_bk

            sor2 = ""
            sor2 = "Update tbl_mstok"
            sor2 = sor2 & " SET  a_giren = " & a_bba & ", a_cikan = " & a_bk & ", a_kalan = " & a_ba & ""
            sor2 = sor2 & " WHERE(a_id = " & NULN(tx, kay, "a_sid") & ")"

            SQL_KOS(sor2)

        Next kay


        sor2 = ""
        ' The lines are removed before the master row, both filtered by FTUR and the id so other
        ' invoice types keep their rows.
        sor2 = "DELETE FROM tbl_mfatdet Where a_tur = " & FTUR & " and a_id = " & sonuc & " "

        SQL_KOS(sor2)

        sor2 = ""
        sor2 = "DELETE FROM tbl_mfatmas Where a_tur = " & FTUR & " and a_id = " & sonuc & " "

        SQL_KOS(sor2)
        ' Button9's handler runs after the deletes so it sees the invoice already gone.
        Call Button9_Click(sender, e)
        If LNG = "E" Then
            MsgBox("Deleted Invoice Record", 0, "Bilgi")
        Else
            MsgBox("Fatura Kaydı Silindi", 0, "Bilgi")
        End If

        DG0.Focus()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Panel4.Visible = True
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Panel4.Visible = False
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Label16.Text = "0"
        Label18.Text = "0"
        Label19.Text = "0"
        ' The three summary labels are zeroed before Toplam_Bul is called without a column name,
        ' then Panel2 is shown on top.
        Toplam_Bul()
        Panel2.Visible = True
        Panel2.BringToFront()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Panel2.Visible = False
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Try
            ' This copies the current DGS line into the editor fields; if the grid has no current
            ' cell the handler exits and Panel5 is not shown.
            DGS.Select(DGS.CurrentCell.RowNumber)

            TextBox13.Text = DGS.Item(DGS.CurrentCell.RowNumber, 13)
            T_kdv.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 8))
            T_isk.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 10))
            T_fiyat.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 7))
            T_miktar.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 6))

        Catch ex As Exception

            Exit Sub
        End Try


        Panel5.Location = New Point(0, 0)
        ' The editor panel's base size of 229 by 207 is scaled by METRIK.
        Panel5.Size = New Size(229 * METRIK, 207 * METRIK)
        Panel5.Visible = True
        Panel5.BringToFront()

    End Sub

    Private Sub B_Gizle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Gizle.Click
        Panel5.Visible = False
    End Sub

    Private Sub B_Kaydet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Kaydet.Click
        Dim notbos As Long = 0
        Dim byz As String = ""
        Dim sor As String = ""

        Dim fyt_ham, kdv_ham, kdv_t, isk_ham, isk_t, toplam As Double
        Dim per, bfyt, isk, bkdv As Double
        bfyt = 0
        isk = 0
        bkdv = 0
        toplam = 0
        fyt_ham = 0
        kdv_ham = 0
        kdv_t = 0
        isk_ham = 0
        isk_t = 0

        ' For type 17 the entered price is before VAT: quantity 2 at 100 with 10% discount and 18%
        ' VAT gives 200, discount 20, net 180, VAT 32.4 and total 212.4, each step then passed
        ' through kurus with NOKTA.
        If FTUR = 17 Then
            fyt_ham = Val(T_fiyat.Text)
            kdv_ham = Val(T_kdv.Text)
            toplam = Val(T_miktar.Text) * fyt_ham
            toplam = kurus(toplam, NOKTA)

            isk_t = (toplam / 100) * Val(T_isk.Text)
            isk_t = kurus(isk_t, NOKTA)

            bfyt = toplam - isk_t
            kdv_t = (bfyt / 100) * kdv_ham
            kdv_t = kurus(kdv_t, NOKTA)

            toplam = bfyt + kdv_t

            toplam = kurus(toplam, NOKTA)
        End If

        ' For type 54 the entered price includes VAT and is divided by 1 plus the rate first, e.g.
        ' 118 at 18% becomes 100, after which the same steps as type 17 follow. Any other FTUR
        ' leaves every amount at 0.
        If FTUR = 54 Then
            fyt_ham = Val(T_fiyat.Text)
            kdv_ham = Val(T_kdv.Text)
            per = 1 + (kdv_ham / 100)
            fyt_ham = fyt_ham / per

            toplam = Val(T_miktar.Text) * fyt_ham
            toplam = kurus(toplam, NOKTA)

            isk_t = (toplam / 100) * Val(T_isk.Text)
            isk_t = kurus(isk_t, NOKTA)

            bfyt = toplam - isk_t
            kdv_t = (bfyt / 100) * kdv_ham
            kdv_t = kurus(kdv_t, NOKTA)

            toplam = bfyt + kdv_t
            toplam = kurus(toplam, NOKTA)
        End If

        ' Only the in-memory kalem row and the grid cells are changed here; no SQL runs, and both
        ' are addressed by the grid's current row number.
        Try

            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_mik") = Val(T_miktar.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_brfiy") = Val(T_fiyat.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_kdvy") = Val(T_kdv.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_kdvt") = kurus(kdv_t, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_isky") = Val(T_isk.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_iskt") = kurus(isk_t, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_tutar") = kurus(toplam, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_ack") = TextBox13.Text


            DGS.Item(DGS.CurrentCell.RowNumber, 6) = Val(T_miktar.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 7) = Val(T_fiyat.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 8) = Val(T_kdv.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 9) = kurus(kdv_t, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 10) = Val(T_isk.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 11) = kurus(isk_t, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 12) = kurus(toplam, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 13) = TextBox13.Text

            ' The total label is recomputed from a_tutar after the edit, while Label6.Tag keeps
            ' the total as loaded.
            Label6.Text = Toplam_Bul("a_tutar")

        Catch ex As Exception

        End Try

        ' The panel closes even when the update failed, because the exception is swallowed above.
        Panel5.Visible = False


    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub


    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' The two menu items turn InputPanel1 on and off.
        InputPanel1.Enabled = True

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        InputPanel1.Enabled = False
    End Sub

End Class
