' Records a payment collection against an invoice's customer account and edits single invoice
' lines in place. MenuItem7 loads any collection already linked to the saved invoice into Panel3
' and sets Button20's Text to "Ekle" or "Düzelt" and its Tag to the record id. Button20 then
' inserts or updates the tbl_mnakitgc row (a_tur 23), rebalances tbl_mcari and links the
' collection to the tbl_mfatmas invoice row (a_tur 10). Button25 copies the current DGS row into
' the Panel5 fields, and B_Kaydet recomputes discounts, VAT and total and writes them back to both
' the kalem table and the grid. MenuItem12 asks before leaving an unsaved or changed invoice.
Imports System
Imports System.Data

Partial Public Class Fatura
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Collection amount. Its Tag holds the amount already saved for this collection ("0" for a new
    ''' one), so an edit can reverse it before adding the new amount.
    ''' </summary>
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The Text "Ekle" or "Düzelt" chooses insert or update in the click handler. The Tag holds the
    ''' tbl_mnakitgc a_id that an update targets.
    ''' </summary>
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents T_miktar As System.Windows.Forms.TextBox
    Friend WithEvents T_fiyat As System.Windows.Forms.TextBox
    Friend WithEvents T_isk As System.Windows.Forms.TextBox
    Friend WithEvents T_kdv As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents T_isk2 As System.Windows.Forms.TextBox
    Friend WithEvents T_isk1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Due date for the collection, stored in a_vtarih.
    ''' </summary>
    Friend WithEvents D4 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Collection type. It is stored in a_stur and also copied to the invoice's a_tahtur.
    ''' </summary>
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox

#End Region

    ''' <summary>
    ''' Checks run first. Then Ekle inserts a new collection, or Düzelt updates the one whose id is
    ''' in Button20.Tag. After a successful write, the account balance is adjusted and the invoice
    ''' row is linked.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Dim veritablosu As New DataTable
        Dim sql As String
        Dim tahsilat_id As Long
        Dim tarih As String
        Dim vade As String
        Dim bbakiye As Double
        Dim abakiye As Double
        Dim bakiye As Double

        sql = ""
        tahsilat_id = 0
        tarih = ""
        vade = ""
        bbakiye = 0
        abakiye = 0
        bakiye = 0

        ' TextBox2.Tag holds the selected account id. Zero means none is chosen, and the jump to
        ' cikis leaves the panel open with its fields untouched.
        If Val(TextBox2.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Missing the Current Account, the Collection can not be saved.", 0, "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Tahsilat Kaydedilemez.", 0, "Uyarı")
            End If
            TextBox2.Focus()
            GoTo cikis
        End If

        ' Val stops parsing at the first character it can't read, so an empty or non-numeric
        ' amount counts as 0 and is refused.
        If Val(TextBox10.Text) = 0 Then
            If LNG = "E" Then
                MsgBox("Amount 0 (zero), the collection can not be saved.", 0, "Uyarı")
            Else
                MsgBox("Tutarı 0 (sıfır), Tahsilat Kaydedilemez.", 0, "Uyarı")
            End If
            TextBox10.Focus()
            GoTo cikis
        End If

        D3.CustomFormat = "dd.MM.yyyy"
        tarih = D3.Value.ToShortDateString

        D4.CustomFormat = "dd.MM.yyyy"
        vade = D4.Value.ToShortDateString


        ' A new id is the current maximum a_id among a_tur 23 rows plus one. It is read and used
        ' in two separate statements.
        If Button20.Text = "Ekle" Then
            sql = ""
            sql = "SELECT MAX(a_id) AS eb"
            sql = sql & " FROM tbl_mnakitgc"
            sql = sql & " WHERE(a_tur = 23)"
            veritablosu = SQL_TABLO(sql, "EB")
            tahsilat_id = NULN(veritablosu, 0, "eb") + 1

            sql = ""
            sql = "INSERT INTO tbl_mnakitgc"
            sql = sql & " (a_tur, a_id, a_cid, a_tarih, a_ack, a_tutar, a_belge, a_saat, a_stur, a_vtarih, a_borclu, a_banka, a_sube)"
            sql = sql & " VALUES ("
            sql = sql & " 23, "
            sql = sql & " " & tahsilat_id & ", "
            sql = sql & " " & Val(TextBox2.Tag) & ", "
            sql = sql & " '" & DateTr2en(tarih) & "', "
            sql = sql & " '" & Replace(TextBox11.Text, "'", "''") & "', "
            sql = sql & " " & Val(TextBox10.Text) & ", "
            sql = sql & " '" & Replace(TextBox13.Text, "'", "''") & "', "
            sql = sql & " '" & DateTr2en(tarih) & " " & DateTime.Now.ToShortTimeString & "', "
            sql = sql & " '" & Replace(ComboBox3.Text, "'", "''") & "', "
            sql = sql & " '" & DateTr2en(vade) & "', "
            sql = sql & " '" & Replace(TextBox12.Text, "'", "''") & "', "
            sql = sql & " '" & Replace(TextBox14.Text, "'", "''") & "', "
            sql = sql & " '" & Replace(TextBox15.Text, "'", "''") & "' "
            sql = sql & " )"
            ' The balance and invoice updates run only when the insert reports success. A failed
            ' insert changes nothing else.
            If SQL_KOS(sql, False) Then
                sql = ""
                sql = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                sql = sql & " FROM tbl_mcari"
                sql = sql & " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                veritablosu = SQL_TABLO(sql, "CARI")

                bbakiye = NULD(veritablosu, 0, "a_bbakiye")
                abakiye = NULD(veritablosu, 0, "a_abakiye")
                bakiye = NULD(veritablosu, 0, "a_bakiye")
                ' The collection is added to a_abakiye, and a_bakiye is recomputed as a_bbakiye
                ' minus a_abakiye. Example: a_bbakiye 1000, a_abakiye 200 and an amount of 300
                ' give a_abakiye 500 and a_bakiye 500.
                abakiye = abakiye + (Val(TextBox10.Text))
                bakiye = bbakiye - abakiye


                sql = ""
                sql = "Update tbl_mcari"
                sql = sql & " SET a_bbakiye = " & bbakiye & ", a_abakiye = " & abakiye & ", a_bakiye = " & bakiye & ""
                sql = sql & " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                SQL_KOS(sql, False)


                ' The invoice is linked only once it has been saved (nonzero FAT_NO.Tag). It
                ' stores the amount, the type and the new collection id in a_tahid.
                If Val(FAT_NO.Tag) <> 0 Then
                    sql = ""
                    sql = "Update tbl_mfatmas"
                    sql = sql & " SET "
                    sql = sql & " a_tahsilat = " & Val(TextBox10.Text) & " , "
                    sql = sql & " a_tahtur   = '" & Replace(ComboBox3.Text, "'", "''") & "' , "
                    sql = sql & " a_tahid    = " & tahsilat_id & "  "
                    sql = sql & " WHERE (a_tur = 10) AND (a_id = " & Val(FAT_NO.Tag) & " )"
                    SQL_KOS(sql, False)
                End If


                If LNG = "E" Then
                    MsgBox("Stored Collection", 0, "Bilgi")
                Else
                    MsgBox("Tahsilat Kaydı Oluşturuldu", 0, "Bilgi")
                End If
            End If
        End If

        ' The update targets the id that MenuItem7 put into Button20.Tag from the invoice's
        ' a_tahid.
        If Button20.Text = "Düzelt" Then
            sql = ""
            sql = "Update tbl_mnakitgc"
            sql = sql & " SET  "
            sql = sql & " a_tarih = '" & DateTr2en(tarih) & "', "
            sql = sql & " a_ack = '" & Replace(TextBox11.Text, "'", "''") & "', "
            sql = sql & " a_stur   = '" & Replace(ComboBox3.Text, "'", "''") & "' , "
            sql = sql & " a_belge  = '" & Replace(TextBox13.Text, "'", "''") & "', "
            sql = sql & " a_vtarih = '" & DateTr2en(vade) & "', "
            sql = sql & " a_borclu  = '" & Replace(TextBox12.Text, "'", "''") & "', "
            sql = sql & " a_banka   = '" & Replace(TextBox14.Text, "'", "''") & "', "
            sql = sql & " a_sube    = '" & Replace(TextBox15.Text, "'", "''") & "', "
            sql = sql & " a_tutar = " & Val(TextBox10.Text) & ""
            sql = sql & " WHERE (a_tur = 23) AND (a_id = " & Val(Button20.Tag) & ")"

            If SQL_KOS(sql, False) Then

                sql = ""
                sql = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                sql = sql & " FROM tbl_mcari"
                sql = sql & " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                veritablosu = SQL_TABLO(sql, "CARI")

                bbakiye = NULD(veritablosu, 0, "a_bbakiye")
                abakiye = NULD(veritablosu, 0, "a_abakiye")
                bakiye = NULD(veritablosu, 0, "a_bakiye")
                ' First the previously saved amount kept in TextBox10.Tag is taken out of
                ' a_abakiye and written back. Then the row is read again and the new amount is
                ' added. Example: a_abakiye 500, old amount 100 and new amount 150 give 400, then
                ' 550. With a_bbakiye 1000, a_bakiye ends at 450.
                abakiye = abakiye - Val(TextBox10.Tag)
                bakiye = bbakiye - abakiye


                sql = ""
                sql = "Update tbl_mcari"
                sql = sql & " SET a_bbakiye = " & bbakiye & ", a_abakiye = " & abakiye & ", a_bakiye = " & bakiye & ""
                sql = sql & " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                SQL_KOS(sql, False)


                sql = ""
                sql = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                sql = sql & " FROM tbl_mcari"
                sql = sql & " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                veritablosu = SQL_TABLO(sql, "CARI")

                bbakiye = NULD(veritablosu, 0, "a_bbakiye")
                abakiye = NULD(veritablosu, 0, "a_abakiye")
                bakiye = NULD(veritablosu, 0, "a_bakiye")
                abakiye = abakiye + (Val(TextBox10.Text))
                bakiye = bbakiye - abakiye


                sql = ""
                sql = "Update tbl_mcari"
                sql = sql & " SET a_bbakiye = " & bbakiye & ", a_abakiye = " & abakiye & ", a_bakiye = " & bakiye & ""
                sql = sql & " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                SQL_KOS(sql, False)

                ' On edit, only the amount and type are rewritten on the invoice. a_tahid already
                ' points at this collection.
                If Val(FAT_NO.Tag) <> 0 Then
                    sql = ""
                    sql = "Update tbl_mfatmas"
                    sql = sql & " SET "
                    sql = sql & " a_tahsilat = " & Val(TextBox10.Text) & " , "
                    sql = sql & " a_tahtur   = '" & Replace(ComboBox3.Text, "'", "''") & "'  "
                    sql = sql & " WHERE (a_tur = 10) AND (a_id = " & Val(FAT_NO.Tag) & " )"
                    SQL_KOS(sql, False)
                End If

                If LNG = "E" Then
                    MsgBox("Updated Record Collection.", 0, "Bilgi")
                Else
                    MsgBox("Tahsilat Kaydı Güncellendi.", 0, "Bilgi")
                End If

            End If
        End If

        ' These lines are reached after either branch, or when Button20.Text matches neither
        ' label. They clear the entry fields and close the panel.
        TextBox10.Text = ""
        TextBox11.Text = ""
        TextBox12.Text = ""
        TextBox13.Text = ""
        TextBox14.Text = ""
        TextBox15.Text = ""
        Panel3.Visible = False
cikis:

    End Sub

    ''' <summary>
    ''' Opens the collection panel for the saved invoice: "Düzelt" when the invoice already has a
    ''' collection (a_tahid), "Ekle" otherwise, with the customer's balance.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Dim TBL_FATMAS As New DataTable
        Dim TBL_NAKITGC As New DataTable
        ' Without an account there is nothing to post against, so the panel is not opened.
        If Val(TextBox2.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Can not be saved collection without the Current Account.", vbOKOnly, "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Tahsilat Kaydedilemez.", vbOKOnly, "Uyarı")
            End If
            TextBox2.Focus()
            Exit Sub
        End If
        If Val(FAT_NO.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Collection can not be saved without saving the invoice.", vbOKOnly, "Uyarı")
            Else
                MsgBox("Fatura Kaydedilmeden Tahsilat Kaydedilemez.", vbOKOnly, "Uyarı")
            End If
        End If
        Button20.Enabled = Val(FAT_NO.Tag) <> 0
        ' These lookups are parameterised. If the invoice has no a_tahid, the second query finds
        ' no a_tur 23 row and the panel opens in Ekle mode.
        TBL_FATMAS = SQL_TABLOP("SELECT a_tahid FROM tbl_mfatmas WHERE a_tur = 10 AND a_id = @p0", "fat", Val(FAT_NO.Tag))
        TBL_NAKITGC = SQL_TABLOP("SELECT a_ack, a_tutar, a_stur, a_vtarih, a_borclu, a_belge, a_banka, a_sube FROM tbl_mnakitgc WHERE a_tur = 23 AND a_id = @p0", "tah", NULN(TBL_FATMAS, 0, "a_tahid"))
        If TBL_NAKITGC.Rows.Count = 0 Then
            Button20.Text = "Ekle"
            ' Tag "0" here means an Ekle save subtracts nothing from the balance. TextBox11 is
            ' prefilled with "Tahsil" followed by the invoice id.
            Button20.Tag = "0"
            TextBox11.Text = "Tahsil " & Val(FAT_NO.Tag)
            TextBox10.Text = ""
            TextBox10.Tag = "0"
        Else
            Button20.Text = "Düzelt"
            Button20.Tag = NULN(TBL_FATMAS, 0, "a_tahid")
            ComboBox3.Text = NULA(TBL_NAKITGC, 0, "a_stur")
            TextBox11.Text = NULA(TBL_NAKITGC, 0, "a_ack")
            TextBox10.Text = NULA(TBL_NAKITGC, 0, "a_tutar")
            ' The saved amount is kept so Button20 can take it back out of the balance.
            TextBox10.Tag = TextBox10.Text
            D4.Value = NULA(TBL_NAKITGC, 0, "a_vtarih")
            TextBox12.Text = NULA(TBL_NAKITGC, 0, "a_borclu")
            TextBox13.Text = NULA(TBL_NAKITGC, 0, "a_belge")
            TextBox14.Text = NULA(TBL_NAKITGC, 0, "a_banka")
            TextBox15.Text = NULA(TBL_NAKITGC, 0, "a_sube")
        End If
        ' The account's current a_bakiye is shown formatted. The raw number is also kept in
        ' B_BAKIYE.Tag for Button26.
        TBL_FATMAS = SQL_TABLOP("SELECT a_bakiye FROM tbl_mcari WHERE a_id = @p0", "cari", Val(TextBox2.Tag))
        B_BAKIYE.Text = Format(NULD(TBL_FATMAS, 0, "a_bakiye"), "#,###.00")
        B_BAKIYE.Tag = NULD(TBL_FATMAS, 0, "a_bakiye")
        Panel3.Visible = True
        ' Position and size are multiplied by METRIK, the same factor Panel5 uses.
        Panel3.Location = New Point(0 * METRIK, 20 * METRIK)
        Panel3.Size = New Size(230 * METRIK, 190 * METRIK)
        Panel3.BringToFront()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        ' Passes the type code 10 that the tbl_mfatmas queries here filter on, with the invoice id
        ' (0 while it is unsaved) and the account TextBox2.
        Merkeze_Gonder(10, Val(FAT_NO.Tag), TextBox2)
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ' Cancelling clears only the amount and description. The other collection fields keep
        ' their values until the next MenuItem7 load or a save.
        Panel3.Visible = False
        TextBox10.Text = ""
        TextBox11.Text = ""
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        ' Invariant culture always writes a period as the decimal separator. Val, which reads the
        ' amount on save, only understands a period.
        TextBox10.Text = CDbl(B_BAKIYE.Tag).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Panel4.Visible = False
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ' Panel4 is only shown or hidden here. Button24 hides it again.
        Panel4.Visible = True
    End Sub


    ''' <summary>
    ''' Also runs from MenuItem6 and Button27. Grid columns 6, 7, 8, 10, 13, 14 and 15 hold
    ''' quantity, price, VAT rate, discount, description and the two further discounts. These are
    ''' the same columns B_Kaydet writes back.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click, MenuItem6.Click
        Dim hata As Exception
        Try
            DGS.Select(DGS.CurrentCell.RowNumber)
            TextBox5.Text = DGS(DGS.CurrentCell.RowNumber, 13)
            T_kdv.Text = Val(DGS(DGS.CurrentCell.RowNumber, 8))
            T_isk.Text = Val(DGS(DGS.CurrentCell.RowNumber, 10))
            T_fiyat.Text = Val(DGS(DGS.CurrentCell.RowNumber, 7))
            T_miktar.Text = Val(DGS(DGS.CurrentCell.RowNumber, 6))
            T_isk1.Text = Val(DGS(DGS.CurrentCell.RowNumber, 14))
            T_isk2.Text = Val(DGS(DGS.CurrentCell.RowNumber, 15))

        Catch hata
            ' Any failure while reading the current row, for example when no row is selected,
            ' leaves Panel5 hidden.
            Exit Sub
        End Try

        Panel5.Location = New Point(0, 0)
        Panel5.Size = New Size(229 * METRIK, 207 * METRIK)
        Panel5.Visible = True
        Panel5.BringToFront()
    End Sub

    Private Sub B_Gizle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Gizle.Click
        Panel5.Visible = False
    End Sub


    Private Sub B_Kaydet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Kaydet.Click
        Dim tutar As Double
        Dim kdv_tutar As Double
        Dim isk As Double    'iskonto
        Dim hata As Exception
        Dim isk_tutar As Double
        Dim net_tutar As Double


        Dim varmi As Long = 0
        Dim sql As String = ""
        Dim stk_barkod As String

        stk_barkod = ""
        tutar = 0
        kdv_tutar = 0
        isk = 0
        Dim toplam As Double = 0
        net_tutar = 0
        kdv_tutar = 0
        isk_tutar = 0

        ' The gross amount is quantity times price. Each discount rate then applies to what is
        ' left after the earlier ones, and isk_tutar builds up the total discount.
        toplam = Val(T_miktar.Text) * Val(T_fiyat.Text)
        toplam = kurus(toplam, NOKTA)
        isk_tutar = toplam / 100 * Val(T_isk.Text)    'iskonto tutarı
        isk_tutar = kurus(isk_tutar, NOKTA)

        net_tutar = toplam - isk_tutar      'iskonto düşülmüş tutar


        ' Example: quantity 2 and price 50 give a gross of 100. A 10% discount gives 10, leaving
        ' 90. A further 5% of 90 adds 4.5, so isk_tutar is 14.5 and the net is 85.5.
        isk_tutar = isk_tutar + ((net_tutar / 100 * Val(T_isk1.Text)))
        isk_tutar = kurus(isk_tutar, 2)
        '------------------------------------------------------
        net_tutar = toplam - isk_tutar      'iskonto düşülmüş tutar
        '------------------------------------------------------
        isk_tutar = isk_tutar + ((net_tutar / 100 * Val(T_isk2.Text)))
        isk_tutar = kurus(isk_tutar, 2)

        '------------------------------------------------------
        net_tutar = toplam - isk_tutar      'iskonto düşülmüş tutar
        '------------------------------------------------------


        kdv_tutar = net_tutar / 100 * Val(T_kdv.Text)     'İskonto düşülmüş tutarın kdv tutarı
        ' VAT is taken on the net after all three discounts, and the line total is net plus VAT.
        ' Example: 18% of 85.5 is 15.39, giving a total of 100.89.
        kdv_tutar = kurus(kdv_tutar, NOKTA)

        tutar = net_tutar + kdv_tutar     'iskontolu kdvli tutar
        '------------------------------------------------------

        Try
            ' The same row index addresses both the kalem table and DGS, so the two must list
            ' lines in the same order. Any exception is swallowed and the panel still closes.
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_mik") = Val(T_miktar.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_brfiy") = Val(T_fiyat.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_kdvy") = Val(T_kdv.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_kdvt") = kurus(kdv_tutar, NOKTA)

            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_isky") = Val(T_isk.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_isky1") = Val(T_isk1.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_isky2") = Val(T_isk2.Text)
            ' a_iskt and grid column 11 receive the combined amount of all three discounts, not
            ' just the first.
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_iskt") = kurus(isk_tutar, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_tutar") = kurus(tutar, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_ack") = TextBox5.Text

            DGS(DGS.CurrentCell.RowNumber, 6) = Val(T_miktar.Text)
            DGS(DGS.CurrentCell.RowNumber, 7) = Val(T_fiyat.Text)
            DGS(DGS.CurrentCell.RowNumber, 8) = Val(T_kdv.Text)
            DGS(DGS.CurrentCell.RowNumber, 9) = kurus(kdv_tutar, NOKTA)
            DGS(DGS.CurrentCell.RowNumber, 10) = Val(T_isk.Text)
            DGS(DGS.CurrentCell.RowNumber, 11) = kurus(isk_tutar, NOKTA)
            DGS(DGS.CurrentCell.RowNumber, 12) = kurus(tutar, NOKTA)
            DGS(DGS.CurrentCell.RowNumber, 13) = TextBox5.Text
            DGS(DGS.CurrentCell.RowNumber, 14) = Val(T_isk1.Text)
            DGS(DGS.CurrentCell.RowNumber, 15) = Val(T_isk2.Text)
            ' Label6 is refreshed from the a_tutar column. MenuItem12 compares it with Label6.Tag
            ' to detect unsaved changes.
            Label6.Text = Toplam_Bul("a_tutar")
        Catch hata
        End Try
        Panel5.Visible = False
    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim veritablosu As New DataTable
        Dim sql As String
        ' The number is refreshed only while Button2 is enabled. Changing the document type resets
        ' FAT_NO.Tag to 0, so the document counts as unsaved.
        If Button2.Enabled = True Then
            If ComboBox1.Text = "Dekont" Then
                sql = ""
                sql = "Select  a_id, a_baslik, a_adeger, a_sdeger "
                sql = sql & " From tbl_mtanim "
                sql = sql & " Where  a_id = 16"
                veritablosu = SQL_TABLO(sql, "tanim")
                FAT_NO.Tag = 0
                ' The shown number joins a_adeger from tbl_mtanim row 16 (row 1 for other types)
                ' with that row's a_sdeger number.
                FAT_NO.Text = NULA(veritablosu, 0, "a_adeger") & NULN(veritablosu, 0, "a_sdeger")
            Else
                sql = ""
                sql = "Select  a_id, a_baslik, a_adeger, a_sdeger "
                sql = sql & " From tbl_mtanim "
                sql = sql & " Where  a_id = 1"
                veritablosu = SQL_TABLO(sql, "tanim")
                FAT_NO.Tag = 0
                FAT_NO.Text = NULA(veritablosu, 0, "a_adeger") & NULN(veritablosu, 0, "a_sdeger")
            End If
        End If


    End Sub


    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' The chosen item's text is copied straight into TextBox3.
        TextBox3.Text = ComboBox4.Text
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        ' Opens the same line-edit panel as Button25 and MenuItem6.
        Button25_Click(sender, e)
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        ' An unsaved invoice prompts only if it has lines. A saved one prompts only if the Label6
        ' total no longer matches the value kept in Label6.Tag.
        If Val(FAT_NO.Tag) = 0 Then
            If kalem.Rows.Count > 0 Then

                If LNG = "E" Then
                    ' Style 4 is Yes/No and a result of 7 is No. Answering No jumps to kapat and
                    ' leaves the form as it is.
                    If MsgBox("Do you want to exit without saving the invoice? ", 4, "Uyarı") = 7 Then GoTo kapat
                Else
                    If MsgBox("Fatura kaydedilmeden çıkmak istiyormusunuz ? ", 4, "Uyarı") = 7 Then GoTo kapat
                End If
            End If
        Else
            If Val(Label6.Tag) <> Val(Label6.Text) Then
                If LNG = "E" Then
                    If MsgBox("Do you want to exit without saving the invoice?", 4, "Uyarı") = 7 Then GoTo kapat
                Else
                    If MsgBox("Fatura kaydedilmeden çıkmak istiyormusunuz ? ", 4, "Uyarı") = 7 Then GoTo kapat
                End If
            End If
        End If
        ' Leaving returns to the first tab and disables MenuItem1.
        TabControl1.TabPages(0).Show()
        TabControl1.TabPages(1).Hide()
        TabControl1.SelectedIndex = 0
        MenuItem1.Enabled = False
kapat:
    End Sub
End Class
