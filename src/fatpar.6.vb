' Handles the type 11 invoice screen. It loads a selected invoice's header and lines into the
' grids, prints it using settings read from tbl_mtanim, and deletes it after reversing its effect
' on the account and stock balances. It also edits one line's quantity, price, VAT and discount
' with the totals recomputed. State passes through controls and one form-level table: Label5.Tag
' holds the loaded invoice id and must be nonzero before printing. The kalem table backs DGS and
' is edited in place by B_Kaydet. Menu items call the button handlers, so both paths run the same
' code.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlServerCe
Imports Microsoft.WindowsCE.Forms.MessageWindow
Imports Microsoft.WindowsCE.Forms
Partial Public Class fatpar

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the invoice whose id is in column 1 of the current DG0 row. The tag is reset to "0"
    ''' first, so if loading stops early Button7 still sees no loaded invoice and refuses to print.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Label5.Tag = "0"
        Dim s As String = ""
        Dim gc0, Dkalem As New DataTable
        Dim ID As Long = 0
        Try
            ' With no current cell this throws, and the handler exits with the tag left at "0" and
            ' the screen unchanged.
            Label5.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 1)
        Catch ex As Exception
            Exit Sub
        End Try
        '-------- Blgi bölümü
        s = "SELECT a_irsno "
        s = s + " FROM tbl_mfatmas"
        ' Val turns the tag into a number, so a non-numeric tag becomes id 0 and the query returns
        ' no header row.
        s = s + " Where a_tur = 11 And a_id = " & Val(Label5.Tag) & ""
        gc0 = SQL_TABLO(s, "t")
        IRS_NO.Text = NULA(gc0, 0, "a_irsno")

        '-------- kalem bölümü
        s = ""
        ' ORDER BY a_sira fixes the row order. B_Kaydet indexes kalem.Rows with the DGS row
        ' number, so the grid and the table must keep the same order.
        s = "SELECT tbl_mfatdet.a_tur, tbl_mfatdet.a_id, tbl_mfatdet.a_sira, tbl_mfatdet.a_sid, tbl_mstok.a_kod, tbl_mstok.a_adi, tbl_mfatdet.a_mik, tbl_mfatdet.a_brfiy, "
        s = s + " tbl_mfatdet.a_kdvy, tbl_mfatdet.a_isky, tbl_mfatdet.a_kdvt, tbl_mfatdet.a_iskt, tbl_mfatdet.a_tutar, tbl_mfatdet.a_ack"
        s = s + " FROM tbl_mfatdet INNER JOIN"
        s = s + " tbl_mstok ON tbl_mfatdet.a_sid = tbl_mstok.a_id"
        s = s + " WHERE (tbl_mfatdet.a_tur = 11) AND (tbl_mfatdet.a_id = " & Val(Label5.Tag) & ")"
        s = s + " ORDER BY tbl_mfatdet.a_sira"
        ' kalem is kept at form level so B_Kaydet can later change these same rows and Toplam_Bul
        ' can total them.
        kalem = SQL_TABLO(s, "kalem")
        DGS.DataSource = kalem

        '-------- Dip toplam bölümü
        Label6.Text = Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt")
        Label6.Tag = Label6.Text

        '-------- Mas bölümü
        D1.Value = DG0.Item(DG0.CurrentCell.RowNumber, 3).ToString
        TextBox1.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 2)
        TextBox1.Text = DG0.Item(DG0.CurrentCell.RowNumber, 5)


        TabControl1.SelectedIndex = 0
        Button1.Enabled = False

    End Sub

    ''' <summary>
    ''' Printing needs a loaded invoice id and reads its printer settings from tbl_mtanim rows 12
    ''' and 2 to 7 on every press.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Dim s As String = ""
        Dim dtx As New DataTable

        ' A zero tag means nothing was loaded through Button11, so the handler warns in the chosen
        ' language and stops.
        If Val(Label5.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("You can not print the invoice without saving.", MsgBoxStyle.OKOnly, "Uyarı")
            Else
                MsgBox("Faturayı Kaydetmeden Yazdıramazsınız.", MsgBoxStyle.OKOnly, "Uyarı")
            End If
            Exit Sub
        End If

        s = ""
        s = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        s = s + " From tbl_mtanim "
        s = s + " Where  a_id = 12"
        dtx = SQL_TABLO(s, "tanim")
        ' Row 12 decides whether to ask before printing. When it equals XL_Hayir the user confirms
        ' first and is told afterwards. Otherwise printing starts at once with no messages.
        YAZSEC = NULA(dtx, 0, "a_adeger")

        If YAZSEC = XL_Hayir Then ' Tanım Yazıcının Tusajla Yazdırılmasını İstemiyorsa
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

        s = ""
        s = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        s = s + " From tbl_mtanim "
        s = s + " Where  a_id = 2"
        dtx = SQL_TABLO(s, "tanim")
        ' Row 2 is read as text from a_adeger. Rows 3 to 7 are read as numbers from a_sdeger.
        YAZPORT = NULA(dtx, 0, "a_adeger")

        s = ""
        s = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        s = s + " From tbl_mtanim "
        s = s + " Where  a_id = 3"
        dtx = SQL_TABLO(s, "tanim")
        YAZDARALT = NULN(dtx, 0, "a_sdeger")

        s = ""
        s = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        s = s + " From tbl_mtanim "
        s = s + " Where  a_id = 4"
        dtx = SQL_TABLO(s, "tanim")
        YAZSATIR = NULN(dtx, 0, "a_sdeger")

        s = ""
        s = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        s = s + " From tbl_mtanim "
        s = s + " Where  a_id = 5"
        dtx = SQL_TABLO(s, "tanim")
        YAZSUTUN = NULN(dtx, 0, "a_sdeger")

        s = ""
        s = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        s = s + " From tbl_mtanim "
        s = s + " Where  a_id = 6"
        dtx = SQL_TABLO(s, "tanim")
        YAZKALEM = NULN(dtx, 0, "a_sdeger")

        s = ""
        s = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        s = s + " From tbl_mtanim "
        s = s + " Where  a_id = 7"
        dtx = SQL_TABLO(s, "tanim")
        YAZBEKLE = NULN(dtx, 0, "a_sdeger")


        ' Any value out of range falls back to the maximum rather than being rejected. For
        ' example, a YAZSUTUN of 0 or 200 becomes 136, and a YAZKALEM of 75 becomes 60.
        If YAZSATIR < 1 Or YAZSATIR > 1024 Then YAZSATIR = 1024
        If YAZSUTUN < 1 Or YAZSUTUN > 136 Then YAZSUTUN = 136
        If YAZKALEM < 1 Or YAZKALEM > 60 Then YAZKALEM = 60

        ' The print button is hidden while Yazdir runs and shown again at the end.
        Button7.Visible = False

        Beep()

        Yazdir(Val(Label5.Tag))
        If YAZSEC = XL_Hayir Then ' Tanım Yazıcının Tusajla Yazdırılmasını İstemiyorsa
            If LNG = "E" Then
                MsgBox("Invoice sent to the printer", MsgBoxStyle.OKOnly, "Bilgi")
            Else
                MsgBox("Fatura Yazıcıya Gönderildi", MsgBoxStyle.OKOnly, "Bilgi")
            End If
        End If

        Button7.Visible = True

    End Sub


    ''' <summary>
    ''' Deletes the selected invoice after confirmation. It first undoes the invoice's effect on the
    ''' account and on each stock item, then removes the line and header rows.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim s As String = ""

        Dim dtcari, dtstok As New DataTable
        Dim ID As Long = 0
        Dim adres As Long = 0
        Dim borc, alacak, bakiye As Double

        If LNG = "E" Then
            If MsgBox("Do you want to delete an invoice?", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                DG0.Focus()
                Exit Sub
            End If
        Else
            If MsgBox("Faturayı Silmek İstiyormusunuz ?", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                DG0.Focus()
                Exit Sub
            End If
        End If


        ' The invoice id comes from column 1. Without a current row the handler exits before any
        ' update.
        Try
            ID = Val(DG0.Item(DG0.CurrentCell.RowNumber, 1))
        Catch ex As Exception
            Exit Sub
        End Try

        '--------------------------------------- Cari Kayıt Bölümü
        s = ""
        s = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
        s = s + " FROM tbl_mcari"
        s = s + " WHERE(a_id = " & Val(DG0.Item(DG0.CurrentCell.RowNumber, 2)) & ")"
        dtcari = SQL_TABLO(s, "CARI")
        borc = NULD(dtcari, 0, "a_bbakiye")
        alacak = NULD(dtcari, 0, "a_abakiye")
        bakiye = NULD(dtcari, 0, "a_bakiye")

        ' The invoice amount in DG0 column 6 is taken off the account's a_bbakiye, and the balance
        ' is rebuilt as a_bbakiye minus a_abakiye. The stored a_bakiye is ignored. Example: 500
        ' and 200 with an invoice of 120 give 380 and a balance of 180.
        borc = borc - Val(DG0.Item(DG0.CurrentCell.RowNumber, 6))
        bakiye = borc - alacak

        s = ""
        s = "Update tbl_mcari"
        s = s + " SET a_bbakiye = " & borc & ", a_abakiye = " & alacak & ", a_bakiye = " & bakiye & ""
        s = s + " WHERE(a_id = " & Val(DG0.Item(DG0.CurrentCell.RowNumber, 2)) & ")"
        SQL_KOS(s, False)

        '--------------------------------------- Kalan Kayıt Bölümü
        s = ""
        ' dtcari is reused here to hold the invoice lines. Only a_sid and a_mik are needed for the
        ' stock reversal.
        s = "SELECT a_tur, a_id, a_sid, a_mik"
        s = s + " FROM tbl_mfatdet"
        s = s + " WHERE (a_tur = 11) AND (a_id = " & ID & ")"
        dtcari = SQL_TABLO(s, "fatdet")
        Dim i As Long = 0

        ' Each line rereads its stock row before updating it. If two lines name the same item, the
        ' second line sees the first line's change, and both quantities are reversed.
        For i = 0 To dtcari.Rows.Count - 1
            '--------------------------------------- Stok Kayıt Bölümü
            s = ""
            s = "SELECT a_id, a_giren, a_cikan, a_kalan"
            s = s + " FROM tbl_mstok"
            s = s + " WHERE(a_id = " & NULN(dtcari, i, "a_sid") & ")"
            dtstok = SQL_TABLO(s, "stok")
            borc = NULD(dtstok, 0, "a_giren")
            alacak = NULD(dtstok, 0, "a_cikan")
            bakiye = NULD(dtstok, 0, "a_kalan")

            ' The line quantity is taken off a_cikan, and a_kalan is rebuilt as a_giren minus
            ' a_cikan. Example: 50 and 30 with a line of 4 give 26 and 24.
            alacak = alacak - NULD(dtcari, i, "a_mik")
            bakiye = borc - alacak
            '--
            s = ""
            s = "Update tbl_mstok"
            s = s + " SET  a_giren = " & borc & ", a_cikan = " & alacak & ", a_kalan = " & bakiye & ""
            s = s + " WHERE(a_id = " & NULN(dtcari, i, "a_sid") & ")"
            SQL_KOS(s)
        Next i

        '--------------------------------------- Kalem Kayıt Bölümü

        s = ""
        ' Lines are deleted only after the loop, because the stock reversal reads their
        ' quantities. The header goes last.
        s = "DELETE FROM tbl_mfatdet Where a_tur = 11 and a_id = " & ID & ""
        SQL_KOS(s)

        s = ""
        s = "DELETE FROM tbl_mfatmas Where a_tur = 11 and a_id = " & ID & ""
        SQL_KOS(s)

        ' Button9's handler runs with the same arguments once the rows are gone, before the
        ' confirmation message.
        Button9_Click(sender, e)

        If LNG = "E" Then
            MsgBox("Deleted Invoice Record", MsgBoxStyle.OKOnly, "Bilgi")
        Else
            MsgBox("Fatura Kaydı Silindi", MsgBoxStyle.OKOnly, "Bilgi")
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
    ''' Zeroes the three labels before calling the no-argument Toplam_Bul, then shows Panel2 above
    ''' the other controls.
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

    ''' <summary>
    ''' Copies the current DGS row's note, VAT rate, discount rate, price and quantity into the edit
    ''' fields. If no row is current, the handler exits before Panel5 is shown.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Try
            DGS.Select(DGS.CurrentCell.RowNumber)
            TextBox5.Text = DGS.Item(DGS.CurrentCell.RowNumber, 13)

            T_kdv.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 8))
            T_isk.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 10))
            T_fiyat.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 7))
            T_miktar.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 6))
        Catch ex As Exception
            Exit Sub
        End Try

        Panel5.Location = New Point(0, 0)
        ' The panel size is scaled by METRIK. For example, a METRIK of 2 gives 458 by 414.
        Panel5.Size = New Size(229 * METRIK, 207 * METRIK)
        Panel5.Visible = True
        Panel5.BringToFront()
    End Sub

    Private Sub B_Gizle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Gizle.Click
        Panel5.Visible = False
    End Sub


    ''' <summary>
    ''' Recomputes one line from the edit fields. The price is treated as including VAT, and each
    ''' intermediate is passed through kurus with NOKTA before the next step uses it.
    ''' </summary>
    Private Sub B_Kaydet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Kaydet.Click
        Dim ID As Long = 0
        Dim sira As String
        Dim s As String = ""
        Dim dipara, kdvara, isktoplam, kdvtoplam, islerle, toparatoplam As Double
        sira = ""

        dipara = 0
        kdvara = 0
        isktoplam = 0
        kdvtoplam = 0
        islerle = 0
        toparatoplam = 0

        ' Example: quantity 2 at price 59 gives 118. A 0 discount leaves 118, and dividing by 1 +
        ' 18/100 gives a net of 100 and VAT of 18.
        dipara = Val(T_miktar.Text) * Val(T_fiyat.Text)
        dipara = kurus(dipara, NOKTA)
        isktoplam = (dipara / 100) * Val(T_isk.Text)
        isktoplam = kurus(isktoplam, NOKTA)
        kdvtoplam = dipara - isktoplam
        toparatoplam = kdvtoplam / ((Val(T_kdv.Text) / 100) + 1)
        toparatoplam = kurus(toparatoplam, NOKTA)
        kdvara = kdvtoplam - toparatoplam
        kdvara = kurus(kdvara, NOKTA)

        ' The same values go into the kalem row and the visible grid cells, and the total is
        ' recalculated. Any error is swallowed, so Panel5 closes either way. Nothing is written to
        ' the database here.
        Try
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_mik") = Val(T_miktar.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_brfiy") = Val(T_fiyat.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_kdvy") = Val(T_kdv.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_kdvt") = kurus(kdvara, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_isky") = Val(T_isk.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_iskt") = kurus(isktoplam, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_tutar") = kurus(toparatoplam, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_ack") = TextBox5.Text

            DGS.Item(DGS.CurrentCell.RowNumber, 6) = Val(T_miktar.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 7) = Val(T_fiyat.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 8) = Val(T_kdv.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 9) = kurus(kdvara, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 10) = Val(T_isk.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 11) = kurus(isktoplam, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 12) = kurus(toparatoplam, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 13) = TextBox5.Text

            Label6.Text = Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt")
        Catch ex As Exception

        End Try


        Panel5.Visible = False

    End Sub

    ''' <summary>
    ''' These two items switch inputPanel1 on and off.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        inputPanel1.Enabled = True
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        inputPanel1.Enabled = False
    End Sub

    ''' <summary>
    ''' Each menu item below only forwards to the matching button handler with its own sender and
    ''' arguments.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Button4_Click(sender, e)

    End Sub
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Button5_Click(sender, e)
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Button16_Click(sender, e)
    End Sub
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Button6_Click(sender, e)
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Button7_Click(sender, e)
    End Sub
    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Button14_Click(sender, e)
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        Button13_Click(sender, e)
    End Sub

End Class
