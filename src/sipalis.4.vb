' Manages type-33 orders in a list-and-editor form. Button11 loads the order selected in DG0 into
' the shared kalem line table shown in DGS, Panel5 edits a line, MenuItem9 removes one, and
' MenuItem7 writes the header to tbl_mfatmas and the lines to tbl_mfatdet. Label5.Tag holds the id
' of the order being edited, and 0 means a new order, so Button11 or MenuItem6 must set it before
' a save decides between insert and update. Label6 is recomputed from kalem through Toplam_Bul
' after each change. Messages are in English when LNG is "E" and in Turkish otherwise.
Partial Public Class sipalis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the order selected in DG0 for editing: its header fields and its lines are loaded, and
    ''' Label5.Tag is set so that a later save updates this order instead of inserting a new one.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        ' Reset first so that a failed read of the selection leaves the id at 0 and not the id of
        ' the previous order.
        Label5.Tag = "0"

        Dim strSQL As String = ""
        Dim mytable As New DataTable
        Dim mytable1 As New DataTable
        Dim evraktip As Long = 0

        Try
            ' Column 1 of DG0 holds the order id; if there is no current cell the handler stops
            ' and the editor is left unchanged.
            Label5.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 1)
        Catch
            Exit Sub
        End Try

        strSQL = "SELECT a_irsno "
        strSQL = strSQL + " FROM tbl_mfatmas"
        strSQL = strSQL + " Where a_tur = 33 And a_id = " & Val(Label5.Tag) & ""

        mytable1 = SQL_TABLO(strSQL, "t")

        ' Only the delivery note number is taken from the header here; the date and the account
        ' come from the DG0 row further down.
        IRS_NO.Text = NULA(mytable1, 0, "a_irsno")

        strSQL = ""
        ' Lines are joined to tbl_mstok for the stock code and name, and ordering by a_sira keeps
        ' them in the sequence they were saved in, because MenuItem7 writes a_sira as the row
        ' index.
        strSQL = "SELECT tbl_mfatdet.a_tur, tbl_mfatdet.a_id, tbl_mfatdet.a_sira, tbl_mfatdet.a_sid, tbl_mstok.a_kod, tbl_mstok.a_adi, tbl_mfatdet.a_mik, tbl_mfatdet.a_brfiy, "
        strSQL = strSQL + " tbl_mfatdet.a_kdvy, tbl_mfatdet.a_isky, tbl_mfatdet.a_kdvt, tbl_mfatdet.a_iskt, tbl_mfatdet.a_tutar, tbl_mfatdet.a_ack"
        strSQL = strSQL + " FROM tbl_mfatdet INNER JOIN"
        strSQL = strSQL + " tbl_mstok ON tbl_mfatdet.a_sid = tbl_mstok.a_id"
        strSQL = strSQL + " WHERE (tbl_mfatdet.a_tur = 33) AND (tbl_mfatdet.a_id = " & Val(Label5.Tag) & ")"
        strSQL = strSQL + " ORDER BY tbl_mfatdet.a_sira"

        ' kalem is the form-wide line table that the edit, delete and save handlers all work on,
        ' so replacing it here discards any unsaved lines.
        kalem = SQL_TABLO(strSQL, "kalem")

        DGS.DataSource = kalem

        Label6.Text = Toplam_Bul("a_tutar")
        ' Label6.Tag keeps the total as loaded, which gives a baseline to compare against later
        ' edits.
        Label6.Tag = Label6.Text
        D1.Value = DG0.Item(DG0.CurrentCell.RowNumber, 3).ToString
        ' TextBox1.Tag carries the current account id that MenuItem7 requires, and TextBox1.Text
        ' shows its name.
        TextBox1.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 2)
        TextBox1.Text = DG0.Item(DG0.CurrentCell.RowNumber, 5)

        TabControl1.SelectedIndex = 0
        ' Button1 is disabled whenever an existing order is open, and it is enabled again only by
        ' MenuItem6.
        Button1.Enabled = False

    End Sub

    ''' <summary>
    ''' Deletes the selected order from the database after confirmation, then refreshes the list
    ''' through Button9_Click.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        Dim strSQL As String = ""
        Dim mytable As New DataTable
        Dim mytable1 As New DataTable
        Dim ebelge As Long = 0
        Dim evraktip As Long = 0
        Dim maliyet As Double = 0
        Dim toplamodenen As Double = 0
        Dim toplamtasit As Double = 0
        Dim ebs As Long = 0

        If LNG = "E" Then

            If MsgBox("Do you want to delete an Order?", 4, "Dikkat") = vbNo Then
                DG0.Focus()
                Exit Sub
            End If

        Else

            If MsgBox("Siparişi Silmek İstiyormusunuz ?", 4, "Dikkat") = vbNo Then
                DG0.Focus()
                Exit Sub
            End If

        End If

        Try
            ' Val turns a missing or non-numeric id into 0, so the DELETE statements then match no
            ' stored order.
            ebelge = Val(DG0.Item(DG0.CurrentCell.RowNumber, 1))
        Catch
            Exit Sub
        End Try

        strSQL = ""
        ' Detail lines are deleted before the header, so no lines remain behind that point to a
        ' header already removed.
        strSQL = "DELETE FROM tbl_mfatdet Where a_tur = 33 and a_id = " & ebelge & ""
        SQL_KOS(strSQL)

        strSQL = ""
        strSQL = "DELETE FROM tbl_mfatmas Where a_tur = 33 and a_id = " & ebelge & ""
        SQL_KOS(strSQL)

        ' Button9_Click is reused to reload the list so the deleted order disappears from DG0.
        Button9_Click(sender, e)

        If LNG = "E" Then
            MsgBox("Deleted Order Record", 0, "Bilgi")
        Else
            MsgBox("Sipariş Kaydı Silindi", 0, "Bilgi")
        End If


        DG0.Focus()

    End Sub

    ''' <summary>
    ''' Panels 2, 4 and 5 are overlays that these small handlers show or hide; they do nothing else.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Panel4.Visible = True
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Panel4.Visible = False
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Panel2.Visible = False
    End Sub
    Private Sub B_Gizle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Gizle.Click
        Panel5.Visible = False
    End Sub

    ''' <summary>
    ''' Applies the values typed in Panel5 to the current line. Each step is passed through kurus
    ''' with NOKTA: gross = qty × price, discount = gross × isk%, net = gross − discount, VAT = net
    ''' × kdv%, and the line total = net + VAT. For example, qty 2, price 50, isk 10, kdv 18 gives
    ''' 100, 10, 90, 16.2 and 106.2.
    ''' </summary>
    Private Sub B_Kaydet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Kaydet.Click

        Dim ebelge As Long = 0
        Dim strSQL As String = ""
        Dim toplam As Double = 0
        Dim toplam_kdv As Double = 0
        Dim toplam_isk As Double = 0
        Dim toplam_satir As Double = 0
        Dim toplam_sat_kdv As Double = 0

        toplam = Val(T_miktar.Text) * Val(T_fiyat.Text)
        toplam = kurus(toplam, NOKTA)
        toplam_isk = toplam / 100 * Val(T_isk.Text)
        toplam_isk = kurus(toplam_isk, NOKTA)
        toplam_satir = toplam - toplam_isk
        toplam_sat_kdv = toplam_satir / 100 * Val(T_kdv.Text)
        toplam_sat_kdv = kurus(toplam_sat_kdv, NOKTA)
        toplam_kdv = toplam_satir + toplam_sat_kdv
        toplam_kdv = kurus(toplam_kdv, NOKTA)

        Try

            ' Both kalem and the DGS cells are written, so the in-memory table that MenuItem7
            ' saves and the visible grid both show the new values.
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_mik") = Val(T_miktar.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_brfiy") = Val(T_fiyat.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_kdvy") = Val(T_kdv.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_kdvt") = kurus(toplam_sat_kdv, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_isky") = Val(T_isk.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_iskt") = kurus(toplam_isk, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_tutar") = kurus(toplam_kdv, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_ack") = TextBox13.Text

            DGS.Item(DGS.CurrentCell.RowNumber, 6) = Val(T_miktar.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 7) = Val(T_fiyat.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 8) = Val(T_kdv.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 9) = kurus(toplam_sat_kdv, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 10) = Val(T_isk.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 11) = kurus(toplam_isk, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 12) = kurus(toplam_kdv, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 13) = TextBox13.Text

            ' Any exception, such as having no current row, skips the rest of the block silently,
            ' but the panel is still hidden below.
            Label6.Text = Toplam_Bul("a_tutar")

        Catch ex As Exception

        End Try

        Panel5.Visible = False

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    ''' <summary>
    ''' InputPanel1 is switched on or off from the menu to show or hide on-screen text entry.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        InputPanel1.Enabled = True
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        InputPanel1.Enabled = False
    End Sub

    ''' <summary>
    ''' Starts a new order: the inputs and the lines are cleared and Label5.Tag returns to 0, so the
    ''' next save inserts instead of updates.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click

        TextBox1.Text = ""
        TextBox1.Tag = ""
        TextBox2.Text = ""
        TextBox2.Tag = ""
        TextBox3.Text = ""
        TextBox3.Tag = ""
        Label1.Text = ""
        Label1.Tag = ""
        FIYAT.Text = ""
        FIYAT.Items.Clear()
        kalem.Rows.Clear()

        Label5.Tag = "0"
        ' With kalem emptied, Toplam_Bul recomputes the shown total from zero lines, and that
        ' value also becomes the new baseline in Label6.Tag.
        Label6.Text = Toplam_Bul("a_tutar")
        Label6.Tag = Label6.Text

        Label16.Text = "0"
        Label18.Text = "0"
        Label19.Text = "0"

        Button1.Enabled = True


    End Sub

    ''' <summary>
    ''' Saves the order being edited. When Label5.Tag is 0 it inserts a new header and lines;
    ''' otherwise it updates the header and replaces all of its lines.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click

        Dim ebelge As Long = 0
        Dim strSQL As String = ""
        Dim mytable As New DataTable
        Dim mytable1 As New DataTable
        Dim evraktip As Long = 0
        Dim tarih As String = ""
        Dim toplam_kdv As Double = 0
        Dim toplam_isk As Double = 0
        Dim toplam_tara As Double = 0
        Dim toplam_ttop As Double = 0
        Dim toplam_sat_kdv As Double = 0
        Dim toplam_sat_isk As Double = 0
        Dim toplam_sat_tara As Double = 0
        Dim toplam_sat_ttop As Double = 0
        Dim ebsat As Long = 0

        D1.CustomFormat = "dd.MM.yyyy"
        ' The date is formatted as short date text and then passed through DateTr2en before it
        ' goes into the SQL.
        tarih = D1.Value.ToShortDateString

        ' An account id of 0 (no account chosen) blocks the save before any database work.
        If Val(TextBox1.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Can not be saved Order without the Current Account.", 0, "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Sipariş Kaydedilemez.", 0, "Uyarı")
            End If
            TextBox1.Focus()
            Exit Sub
        End If

        Try
            ' ebsat is the last row index for the line loops; the Catch runs only when kalem.Rows
            ' cannot be read, while an empty table gives -1 and the loops run no times.
            ebsat = kalem.Rows.Count - 1
        Catch
            If LNG = "E" Then
                MsgBox("Blank Order can not be saved.", 0, "Uyarı")
            Else
                MsgBox("Boş Sipariş Kaydedilemez.", 0, "Uyarı")
            End If
            DGS.Focus()
            Exit Sub
        End Try

        toplam_kdv = Toplam_Bul("a_kdvt")
        toplam_isk = Toplam_Bul("a_iskt")
        toplam_ttop = Toplam_Bul("a_tutar")
        ' a_tara is the total before VAT: for lines totalling 106.2 with 16.2 VAT it is 90.
        toplam_tara = toplam_ttop - toplam_kdv

        If Val(Label5.Tag) = 0 Then

            strSQL = ""
            strSQL = "SELECT MAX(a_id) AS eb"
            strSQL = strSQL + " FROM tbl_mfatmas"
            strSQL = strSQL + " WHERE(a_tur = 33)"
            mytable = SQL_TABLO(strSQL, "EBT")

            ' The new id is the highest type-33 id plus one; with 41 stored, the order becomes 42
            ' and its document number a_belge becomes '33-42'.
            ebelge = NULN(mytable, 0, "eb") + 1

            strSQL = ""
            strSQL = "INSERT INTO tbl_mfatmas"
            strSQL = strSQL + " (a_tur, a_id, a_cid, a_tarih, a_belge, a_tkdv, a_tisk, a_tara, a_ttop, a_ack, a_isk, a_irsno)"
            strSQL = strSQL + " VALUES ("
            strSQL = strSQL + " 33, "
            strSQL = strSQL + " " & ebelge & ", "
            strSQL = strSQL + " " & Val(TextBox1.Tag) & ", "
            strSQL = strSQL + " '" & DateTr2en(tarih) & "', "
            strSQL = strSQL + " '33-" & ebelge & "', "
            strSQL = strSQL + " " & toplam_kdv & ", "
            strSQL = strSQL + " " & toplam_isk & ", "
            strSQL = strSQL + " " & toplam_tara & ", "
            strSQL = strSQL + " " & toplam_ttop & ", "
            strSQL = strSQL + " '', "
            strSQL = strSQL + "  " & 0 & ", "
            ' Single quotes in user text are doubled so that they stay inside the SQL string
            ' literal.
            strSQL = strSQL + " '" & Replace(IRS_NO.Text, "'", "''") & "' "
            strSQL = strSQL + " )"

            ' Lines are written only when the header insert succeeds; the result of each line
            ' insert is not checked.
            If SQL_KOS(strSQL) Then
                Dim i As Long
                For i = 0 To ebsat
                    strSQL = ""
                    strSQL = "INSERT INTO tbl_mfatdet"
                    strSQL = strSQL + " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack)"
                    strSQL = strSQL + " VALUES("
                    strSQL = strSQL + " 33, "
                    strSQL = strSQL + " " & ebelge & ", "
                    ' a_sira is written as the row index, so line numbers are always 0 to ebsat in
                    ' the current kalem order.
                    strSQL = strSQL + " " & i & ", "
                    strSQL = strSQL + " " & NULN(kalem, i, "a_sid") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_mik") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_brfiy") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_kdvy") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_isky") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_kdvt") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_iskt") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_tutar") & ", "
                    strSQL = strSQL + " '" & Replace(NULA(kalem, i, "a_ack"), "'", "''") & "' "
                    strSQL = strSQL + " )"
                    If SQL_KOS(strSQL) Then

                    End If
                Next
            Else
                Exit Sub
            End If

            ' Storing the new id makes any later save of this order take the update branch instead
            ' of inserting a duplicate.
            Label5.Tag = ebelge

            Button1.Enabled = False

            Label6.Tag = Label6.Text


            If LNG = "E" Then
                MsgBox("Order Added", 0, "Bilgi")
            Else
                MsgBox("Sipariş Eklendi", 0, "Bilgi")
            End If

        Else

            ebelge = Val(Label5.Tag)

            strSQL = ""
            strSQL = "Update tbl_mfatmas"
            strSQL = strSQL + " SET "
            strSQL = strSQL + " a_cid = " & Val(TextBox1.Tag) & ", "
            strSQL = strSQL + " a_tarih = '" & DateTr2en(tarih) & "', "
            strSQL = strSQL + " a_belge = '33-" & ebelge & "', "
            strSQL = strSQL + " a_irsno = '" & Replace(IRS_NO.Text, "'", "''") & "', "
            strSQL = strSQL + " a_ack = ' ', "

            strSQL = strSQL + " a_isk =  " & 0 & ", "
            strSQL = strSQL + " a_tkdv = " & toplam_kdv & ", "
            strSQL = strSQL + " a_tisk = " & toplam_isk & ", "
            strSQL = strSQL + " a_tara = " & toplam_tara & ", "
            strSQL = strSQL + " a_ttop = " & toplam_ttop & ""
            ' a_belge is rewritten from the id, so it stays '33-' plus a_id.
            strSQL = strSQL + " WHERE (a_tur = 33) AND (a_id = " & ebelge & ")"

            If SQL_KOS(strSQL) Then

                strSQL = ""
                ' Old lines are deleted and all rows of kalem are inserted again, so edits,
                ' removals and renumbering are all applied without matching lines one by one.
                strSQL = "DELETE FROM tbl_mfatdet Where a_tur = 33 and a_id = " & ebelge & ""
                SQL_KOS(strSQL)

                Dim i As Long
                For i = 0 To ebsat
                    strSQL = ""
                    strSQL = "INSERT INTO tbl_mfatdet"
                    strSQL = strSQL + " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack)"
                    strSQL = strSQL + " VALUES("
                    strSQL = strSQL + " 33, "
                    strSQL = strSQL + " " & ebelge & ", "
                    strSQL = strSQL + " " & i & ", "
                    strSQL = strSQL + " " & NULN(kalem, i, "a_sid") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_mik") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_brfiy") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_kdvy") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_isky") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_kdvt") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_iskt") & ", "
                    strSQL = strSQL + " " & NULD(kalem, i, "a_tutar") & ", "
                    strSQL = strSQL + " '" & Replace(NULA(kalem, i, "a_ack"), "'", "''") & "' "
                    strSQL = strSQL + " )"
                    If SQL_KOS(strSQL) Then

                    End If
                Next
            Else
                Exit Sub
            End If

            Button1.Enabled = False

            Label6.Tag = Label6.Text

            If LNG = "E" Then
                MsgBox("Order Updated", 0, "Bilgi")
            Else
                MsgBox("Sipariş Güncellendi", 0, "Bilgi")
            End If


        End If

    End Sub

    ''' <summary>
    ''' Opens the line editor for the current DGS row. It reads the same grid column positions that
    ''' B_Kaydet writes back, and if there is no current row it returns without showing the panel.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click

        Try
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
        ' The panel size is scaled by METRIK so that it covers the same area at different screen
        ' resolutions.
        Panel5.Size = New Size(229 * METRIK, 207 * METRIK)
        Panel5.Visible = True
        Panel5.BringToFront()

    End Sub

    ''' <summary>
    ''' Removes the current line from kalem only; the database changes only on the next save through
    ''' MenuItem7, which reinserts the remaining rows with new a_sira numbers.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click

        Dim i As Long = 0

        Try
            i = DGS.CurrentCell.RowNumber
            kalem.Rows.RemoveAt(i)
        Catch ex As Exception
            Exit Sub
        End Try

        Label6.Text = Toplam_Bul("a_tutar")

    End Sub

End Class
