' Edits, lists, prints and deletes type-40 documents: one header row in tbl_mirsmas and its
' numbered line rows in tbl_mirsdet, built from the form's kalem table. State is shared through
' control tags: Label5.Tag holds the open document's a_id (0 means not yet saved), TextBox1.Tag
' holds the selected account's id and TextBox4.Tag the list filter's account id. Button11 loads
' the row picked in the DG0 list into the editor; Button5 then saves it as a new document or
' rewrites the existing one. Button9 fills DG0, and Button12 deletes the picked document and
' reruns Button9. Printing through Button7 works only after a save has set Label5.Tag.
Imports System
Imports System.Data
Imports System.Data.SqlServerCe

Imports Microsoft.WindowsCE.Forms
Imports System.Windows.Forms


Partial Public Class fatparirs
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Saves the editor's document. When Label5.Tag is 0 it inserts a new header and lines;
    ''' otherwise it updates the header and replaces all lines. Messages follow LNG ("E" gives
    ''' English, anything else Turkish).
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim LOOP2 As Long = 0
        Dim MSQL As String = ""
        Dim TBLSQL As New DataTable
        Dim TBLSQL1 As New DataTable
        Dim ID As Long = 0
        Dim TARIH As String = ""
        Dim TKDV As Double = 0
        Dim TISK As Double = 0
        Dim TARA As Double = 0
        Dim TTOP As Double = 0
        Dim TOPM As Double = 0
        Dim TOPF As Double = 0
        Dim TOPK As Double = 0
        Dim LOOP1 As Long = 0

        TARIH = ""
        D1.CustomFormat = "dd.MM.yyyy"
        ' The short date string is passed through DateTr2en before it goes into the SQL text of
        ' the insert or update.
        TARIH = D1.Value.ToShortDateString

        ' An account id of 0 in TextBox1.Tag means none was chosen, so nothing is written.
        If Val(TextBox1.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Document can not be saved without selecting Current Account.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Evrak Kaydedilemez.", MsgBoxStyle.OkOnly, "Uyarı")
            End If

            TextBox1.Focus()
            Exit Sub
        End If

        Try
            ' Only a failure to read kalem.Rows leads to the blank-document message. An existing
            ' table with zero rows passes; LOOP1 becomes -1, the line loops run zero times, and a
            ' header with no lines is saved.
            LOOP1 = kalem.Rows.Count - 1
        Catch ex As Exception
            If LNG = "E" Then
                MsgBox("Blank Document can not be saved.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Boş Evrak Kaydedilemez.", MsgBoxStyle.OkOnly, "Uyarı")
            End If

            DGS.Focus()
            Exit Sub
        End Try

        TKDV = Toplam_Bul("a_kdvt")
        TISK = Toplam_Bul("a_iskt")
        TARA = Toplam_Bul("a_tutar")

        ' The stored overall total is the a_tutar figure plus the a_kdvt figure; for example 100
        ' and 18 give a_ttop = 118.
        TTOP = TARA + TKDV

        If Val(Label5.Tag) = 0 Then
            MSQL = ""
            ' The new id is the largest existing type-40 a_id plus one. If that is 7, the document
            ' becomes id 8 with a_belge "40-8". Ids are only unique within type 40.
            MSQL = "SELECT MAX(a_id) AS eb"
            MSQL = MSQL & " FROM tbl_mirsmas"
            MSQL = MSQL & " WHERE(a_tur = 40)"

            TBLSQL = SQL_TABLO(MSQL, "EBT")

            ID = NULN(TBLSQL, 0, "eb") + 1


            MSQL = ""
            MSQL = "INSERT INTO tbl_mirsmas"
            MSQL = MSQL & " (a_tur, a_id, a_cid, a_tarih, a_belge, a_tkdv, a_tisk, a_tara, a_ttop, a_ack, a_isk, a_irsno)"
            MSQL = MSQL & " VALUES ("
            MSQL = MSQL & " 40, "
            MSQL = MSQL & " " & ID & ", "
            MSQL = MSQL & " " & Val(TextBox1.Tag) & ", "
            MSQL = MSQL & " '" & DateTr2en(TARIH) & "', "
            MSQL = MSQL & " '40-" & ID & "', "
            MSQL = MSQL & " " & TKDV & ", "
            MSQL = MSQL & " " & TISK & ", "
            MSQL = MSQL & " " & TARA & ", "
            MSQL = MSQL & " " & TTOP & ", "
            MSQL = MSQL & " '', "
            MSQL = MSQL & "  " & 0 & ", "
            ' Single quotes are doubled so that an apostrophe in the typed text stays inside the
            ' SQL string literal.
            MSQL = MSQL & " '" & Replace(IRS_NO.Text, "'", "''") & "' "
            MSQL = MSQL & " )"

            ' The lines are written only when the header insert succeeds; if it fails the method
            ' returns with no message and Label5.Tag stays 0.
            If SQL_KOS(MSQL) = True Then

                For LOOP2 = 0 To LOOP1
                    MSQL = ""
                    MSQL = "INSERT INTO tbl_mirsdet"
                    MSQL = MSQL & " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack)"
                    MSQL = MSQL & " VALUES("
                    MSQL = MSQL & " 40, "
                    MSQL = MSQL & " " & ID & ", "
                    ' a_sira is the 0-based row position in kalem, and Button11 reloads lines
                    ' ordered by it, so the saved order matches the grid order.
                    MSQL = MSQL & " " & LOOP2 & ", "
                    MSQL = MSQL & " " & NULN(kalem, LOOP2, "a_sid") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_mik") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_brfiy") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_kdvy") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_isky") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_kdvt") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_iskt") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_tutar") & ", "
                    MSQL = MSQL & " '" & Replace(NULA(kalem, LOOP2, "a_ack"), "'", "''") & "' "
                    MSQL = MSQL & " )"
                    ' The result of each line insert is not acted on; the loop carries on with the
                    ' next row either way.
                    If SQL_KOS(MSQL) = True Then
                    End If
                Next
            Else
                Exit Sub
            End If


            ' Storing the new id makes the next press of this button take the update branch rather
            ' than inserting a duplicate document.
            Label5.Tag = ID
            Button1.Enabled = False

            ' Label6.Tag is set to the total shown at save time, as Button11 also does at load
            ' time.
            Label6.Tag = Label6.Text

            If LNG = "E" Then
                MsgBox("Document Added", MsgBoxStyle.OkOnly, "Bilgi")
            Else
                MsgBox("Evrak Eklendi", MsgBoxStyle.OkOnly, "Bilgi")
            End If

        Else

            ' Editing keeps the existing id, and a_belge is rebuilt from it in the same "40-<id>"
            ' form used on insert.
            ID = Val(Label5.Tag)

            MSQL = ""
            MSQL = "Update tbl_mirsmas"
            MSQL = MSQL & " SET "
            MSQL = MSQL & " a_cid = " & Val(TextBox1.Tag) & ", "
            MSQL = MSQL & " a_tarih = '" & DateTr2en(TARIH) & "', "
            MSQL = MSQL & " a_belge = '40-" & ID & "', "
            MSQL = MSQL & " a_irsno = '" & Replace(IRS_NO.Text, "'", "''") & "', "
            MSQL = MSQL & " a_ack = ' ', "
            MSQL = MSQL & " a_isk =  " & 0 & ", "
            MSQL = MSQL & " a_tkdv = " & TKDV & ", "
            MSQL = MSQL & " a_tisk = " & TISK & ", "
            MSQL = MSQL & " a_tara = " & TARA & ", "
            MSQL = MSQL & " a_ttop = " & TTOP & ""
            MSQL = MSQL & " WHERE (a_tur = 40) AND (a_id = " & ID & ")"
            If SQL_KOS(MSQL) = True Then
                MSQL = ""
                ' All old lines are deleted and every kalem row is inserted again with a_sira
                ' counted from 0, so removed or reordered grid rows are reflected. The delete's
                ' result is not checked before the inserts run.
                MSQL = "DELETE FROM tbl_mirsdet Where a_tur = 40 and a_id = " & ID & ""
                SQL_KOS(MSQL)

                For LOOP2 = 0 To LOOP1
                    MSQL = ""
                    MSQL = "INSERT INTO tbl_mirsdet"
                    MSQL = MSQL & " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack)"
                    MSQL = MSQL & " VALUES("
                    MSQL = MSQL & " 40, "
                    MSQL = MSQL & " " & ID & ", "
                    MSQL = MSQL & " " & LOOP2 & ", "
                    MSQL = MSQL & " " & NULN(kalem, LOOP2, "a_sid") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_mik") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_brfiy") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_kdvy") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_isky") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_kdvt") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_iskt") & ", "
                    MSQL = MSQL & " " & NULD(kalem, LOOP2, "a_tutar") & ", "
                    MSQL = MSQL & " '" & Replace(NULA(kalem, LOOP2, "a_ack"), "'", "''") & "' "
                    MSQL = MSQL & " )"
                    If SQL_KOS(MSQL) = True Then
                    End If
                Next
            Else
                Exit Sub
            End If
            Button1.Enabled = False

            Label6.Tag = Label6.Text

            If LNG = "E" Then
                MsgBox("Document Updated", MsgBoxStyle.OkOnly, "Bilgi")
            Else
                MsgBox("Evrak Güncellendi", MsgBoxStyle.OkOnly, "Bilgi")
            End If

        End If

    End Sub


    ''' <summary>
    ''' Fills DG0 with the type-40 headers dated between D2 and D3, newest id first. If TextBox4.Tag
    ''' is non-zero, the list is limited to that account. It then shows the row count and the summed
    ''' VAT, net and gross totals.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim MSQL As String = ""
        Dim TBLSQL As New DataTable
        Dim LOOP1 As Long = 0
        Dim TRH1 As String = ""
        Dim TRH2 As String = ""

        TRH1 = ""
        TRH2 = ""

        D2.CustomFormat = "dd.MM.yyyy"
        D3.CustomFormat = "dd.MM.yyyy"

        TRH1 = D2.Value.ToShortDateString
        TRH2 = D3.Value.ToShortDateString


        Cursor.Current = Cursors.WaitCursor

        MSQL = ""
        ' The column order matters: Button11 and Button12 read DG0 by position, using 1 as a_id, 2
        ' as a_cid, 3 as a_tarih and 5 as the account name a_adi.
        MSQL = "SELECT tbl_mirsmas.a_tur, tbl_mirsmas.a_id, tbl_mirsmas.a_cid, tbl_mirsmas.a_tarih, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mirsmas.a_ttop"
        MSQL = MSQL & " , tbl_mirsmas.a_tara, tbl_mirsmas.a_tkdv, tbl_mirsmas.a_tisk, tbl_mirsmas.a_belge, tbl_mirsmas.a_isk, tbl_mirsmas.a_ack, tbl_mirsmas.a_irsno"
        MSQL = MSQL & " FROM tbl_mirsmas INNER JOIN"
        MSQL = MSQL & " tbl_mcari ON tbl_mirsmas.a_cid = tbl_mcari.a_id"
        MSQL = MSQL & " WHERE "
        MSQL = MSQL & " (tbl_mirsmas.a_tur = 40) "
        ' BETWEEN includes both end dates.
        MSQL = MSQL & "  AND (tbl_mirsmas.a_tarih BETWEEN '" & DateTr2en(TRH1) & "' AND '" & DateTr2en(TRH2) & "')"
        If Val(TextBox4.Tag) <> 0 Then
            MSQL = MSQL & "  AND (tbl_mirsmas.a_cid = " & Val(TextBox4.Tag) & ")"
        End If
        MSQL = MSQL & "  ORDER BY tbl_mirsmas.a_id DESC"

        TBLSQL = SQL_TABLO(MSQL, "fmas")
        DG0.DataSource = TBLSQL

        Label34.Text = TBLSQL.Rows.Count
        Label36.Text = "0"
        Label37.Text = "0"
        Label38.Text = "0"
        For LOOP1 = 0 To TBLSQL.Rows.Count - 1
            ' The running sums are kept in the label text itself and read back with Val on each
            ' pass. They are only formatted after the loop ends, so that grouping separators never
            ' enter the sum.
            Label36.Text = Val(Label36.Text) + NULD(TBLSQL, LOOP1, "a_tkdv")
            Label37.Text = Val(Label37.Text) + NULD(TBLSQL, LOOP1, "a_tara")
            Label38.Text = Val(Label38.Text) + NULD(TBLSQL, LOOP1, "a_ttop")

        Next
        ' The "##,###.#0" format gives two decimals with grouping; for example 1234.5 is shown as
        ' 1,234.50.
        Label36.Text = Format(Val(Label36.Text), "##,###.#0")
        Label37.Text = Format(Val(Label37.Text), "##,###.#0")
        Label38.Text = Format(Val(Label38.Text), "##,###.#0")
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens the carisec form as a dialog, passing TextBox4 through NESNE as the control it works
    ''' with, then brings this form back to the front.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim FRM As New carisec
        FRM.NESNE = TextBox4
        FRM.TopMost = True
        FRM.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
    End Sub

    ''' <summary>
    ''' Loads the document in DG0's current row into the editor: header id, IRS_NO, lines into kalem
    ''' and DGS, total, date and account. It then switches to the first tab.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' The tag is reset first, so if no row can be read the method exits with the editor marked
        ' as a new document.
        Label5.Tag = "0"

        Dim TBLSQL As New DataTable
        Dim TBLSQL1 As New DataTable
        Dim LOOP1 As Long = 0
        Dim MSQL As String = ""

        Try
            Label5.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 1)
        Catch ex As Exception
            Exit Sub
        End Try


        MSQL = "SELECT a_irsno "
        MSQL = MSQL & " FROM tbl_mirsmas"
        MSQL = MSQL & " Where a_tur = 40 And a_id = " & Val(Label5.Tag) & ""
        TBLSQL1 = SQL_TABLO(MSQL, "t")
        IRS_NO.Text = NULA(TBLSQL1, 0, "a_irsno")

        MSQL = ""
        MSQL = "SELECT tbl_mirsdet.a_tur, tbl_mirsdet.a_id, tbl_mirsdet.a_sira, tbl_mirsdet.a_sid, tbl_mstok.a_kod, tbl_mstok.a_adi, tbl_mirsdet.a_mik, tbl_mirsdet.a_brfiy, "
        MSQL = MSQL & " tbl_mirsdet.a_kdvy, tbl_mirsdet.a_isky, tbl_mirsdet.a_kdvt, tbl_mirsdet.a_iskt, tbl_mirsdet.a_tutar, tbl_mirsdet.a_ack"
        MSQL = MSQL & " FROM tbl_mirsdet INNER JOIN"
        MSQL = MSQL & " tbl_mstok ON tbl_mirsdet.a_sid = tbl_mstok.a_id"
        MSQL = MSQL & " WHERE (tbl_mirsdet.a_tur = 40) AND (tbl_mirsdet.a_id = " & Val(Label5.Tag) & ")"
        MSQL = MSQL & " ORDER BY tbl_mirsdet.a_sira"

        ' kalem is replaced by the loaded line table, and Button5 saves from this table.
        kalem = SQL_TABLO(MSQL, "kalem")
        DGS.DataSource = kalem

        Label6.Text = Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt")
        Label6.Tag = Label6.Text

        ' Column 3 is a_tarih and column 2 is a_cid; the grid's column order comes from Button9's
        ' SELECT.
        D1.Value = DG0.Item(DG0.CurrentCell.RowNumber, 3).ToString
        TextBox1.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 2)
        TextBox1.Text = DG0.Item(DG0.CurrentCell.RowNumber, 5)

        TabControl1.SelectedIndex = 0

        Button1.Enabled = False
    End Sub

    ''' <summary>
    ''' Prints the saved document whose id is in Label5.Tag. Printer settings are read from
    ''' tbl_mtanim rows 12 and 2 to 7 into form-level variables, which are then used by Yazdir.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim MSQL As String = ""
        Dim TBLSQL As New DataTable

        If Val(Label5.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("You can not print the document without saving.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Evrağı Kaydetmeden Yazdıramazsınız.", MsgBoxStyle.OkOnly, "Uyarı")
            End If

            Exit Sub
        End If


        MSQL = ""
        MSQL = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        MSQL = MSQL & " From tbl_mtanim "
        MSQL = MSQL & " Where  a_id = 12"
        TBLSQL = SQL_TABLO(MSQL, "tanim")
        ' Row 12's a_adeger decides whether the user is asked to confirm first; only when it
        ' equals XL_Hayir are the confirmation and the "sent" message shown.
        YAZSEC = NULA(TBLSQL, 0, "a_adeger")

        If YAZSEC = XL_Hayir Then
            If LNG = "E" Then
                If MsgBox("Do You Want to print the document.", MsgBoxStyle.YesNo, "Bilgi") = MsgBoxResult.No Then
                    Exit Sub
                End If
            Else
                If MsgBox("Evrağı Yazdırmak İstiyormusunuz.", MsgBoxStyle.YesNo, "Bilgi") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        End If

        MSQL = ""
        MSQL = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        MSQL = MSQL & " From tbl_mtanim "
        MSQL = MSQL & " Where  a_id = 2"
        TBLSQL = SQL_TABLO(MSQL, "tanim")
        YAZPORT = NULA(TBLSQL, 0, "a_adeger")

        MSQL = ""
        MSQL = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        MSQL = MSQL & " From tbl_mtanim "
        MSQL = MSQL & " Where  a_id = 3"
        TBLSQL = SQL_TABLO(MSQL, "tanim")
        YAZDARALT = NULN(TBLSQL, 0, "a_sdeger")

        MSQL = ""
        MSQL = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        MSQL = MSQL & " From tbl_mtanim "
        MSQL = MSQL & " Where  a_id = 4"
        TBLSQL = SQL_TABLO(MSQL, "tanim")
        YAZSATIR = NULN(TBLSQL, 0, "a_sdeger")

        MSQL = ""
        MSQL = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        MSQL = MSQL & " From tbl_mtanim "
        MSQL = MSQL & " Where  a_id = 5"
        TBLSQL = SQL_TABLO(MSQL, "tanim")
        YAZSUTUN = NULN(TBLSQL, 0, "a_sdeger")

        MSQL = ""
        MSQL = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        MSQL = MSQL & " From tbl_mtanim "
        MSQL = MSQL & " Where  a_id = 6"
        TBLSQL = SQL_TABLO(MSQL, "tanim")
        YAZKALEM = NULN(TBLSQL, 0, "a_sdeger")

        MSQL = ""
        MSQL = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        MSQL = MSQL & " From tbl_mtanim "
        MSQL = MSQL & " Where  a_id = 7"
        TBLSQL = SQL_TABLO(MSQL, "tanim")
        YAZBEKLE = NULN(TBLSQL, 0, "a_sdeger")


        ' Out-of-range settings fall back to the maximum: rows to 1024, columns to 136 and lines
        ' to 60. For example, a column setting of 200 becomes 136, while 80 is kept.
        If YAZSATIR < 1 Or YAZSATIR > 1024 Then
            YAZSATIR = 1024
        End If

        If YAZSUTUN < 1 Or YAZSUTUN > 136 Then
            YAZSUTUN = 136
        End If

        If YAZKALEM < 1 Or YAZKALEM > 60 Then
            YAZKALEM = 60
        End If

        ' The print button is hidden while Yazdir runs and shown again afterwards.
        Button7.Visible = False
        Beep()
        Yazdir(Val(Label5.Tag))
        If YAZSEC = XL_Hayir Then
            If LNG = "E" Then
                MsgBox("Document sent to the printer", MsgBoxStyle.OkOnly, "Bilgi")
            Else
                MsgBox("Evrak Yazıcıya Gönderildi", MsgBoxStyle.OkOnly, "Bilgi")
            End If

        End If
        Button7.Visible = True

    End Sub

    ''' <summary>
    ''' Deletes the document in DG0's current row after asking. Confirmation comes before the row is
    ''' read, so with no current row the method exits silently after the Yes answer.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim MSQL As String = ""
        Dim TBLSQL As New DataTable
        Dim TBLSQL1 As New DataTable
        Dim ID As Long = 0
        Dim LP1 As Long = 0
        Dim TKDV As Double = 0
        Dim TISK As Double = 0
        Dim TARA As Double = 0

        If LNG = "E" Then
            If MsgBox("Do you want to delete an document?", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                DG0.Focus()
                Exit Sub
            End If
        Else
            If MsgBox("Evrağı Silmek İstiyormusunuz ?", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                DG0.Focus()
                Exit Sub
            End If

        End If


        Try
            ID = Val(DG0.Item(DG0.CurrentCell.RowNumber, 1))
        Catch ex As Exception
            Exit Sub
        End Try


        MSQL = ""
        ' Lines are deleted before the header, both matched by type 40 and the id. Neither result
        ' is checked before the list is refreshed.
        MSQL = "DELETE FROM tbl_mirsdet Where a_tur = 40 and a_id = " & ID & ""
        SQL_KOS(MSQL)

        MSQL = ""
        MSQL = "DELETE FROM tbl_mirsmas Where a_tur = 40 and a_id = " & ID & ""
        SQL_KOS(MSQL)
        ' Calling Button9_Click directly reruns the listing with the current date and account
        ' filters, so the deleted row disappears from DG0.
        Button9_Click(sender, e)
        If LNG = "E" Then
            MsgBox("Deleted Decument Record", MsgBoxStyle.OkOnly, "Bilgi")
        Else
            MsgBox("Evrak Kaydı Silindi", MsgBoxStyle.OkOnly, "Bilgi")
        End If

        DG0.Focus()
    End Sub

    ''' <summary>
    ''' Shows Panel4, and Button24 hides it again.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button15.Click
        Panel4.Visible = True
    End Sub

    Private Sub Button24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button24.Click
        Panel4.Visible = False
    End Sub

    ''' <summary>
    ''' Resets Label16, Label18 and Label19 to "0" before calling Toplam_Bul with no argument, then
    ''' shows Panel2 above the other controls; Button18 hides it.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button14.Click
        Label16.Text = "0"
        Label18.Text = "0"
        Label19.Text = "0"
        Toplam_Bul()

        Panel2.Visible = True
        Panel2.BringToFront()


    End Sub

    Private Sub Button18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button18.Click
        Panel2.Visible = False

    End Sub


End Class
