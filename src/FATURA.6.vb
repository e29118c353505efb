' Saves an invoice of type 10 from the form's line-item table into the header table tbl_mfatmas
' and the detail table tbl_mfatdet, and keeps the current account's balance columns and each stock
' item's in, out and remaining columns in step. The two grid handlers only keep a whole row
' highlighted, while Button4_Click does the saving. FAT_NO.Tag decides between inserting and
' updating: zero means a new invoice, otherwise it holds the header a_id. The insert path writes
' the new id back into FAT_NO.Tag, so a second save becomes an update. Label6.Tag carries the
' value recorded at the last save, which the update path takes back out of the account balance
' before adding the new total.
Partial Public Class Fatura
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Line items of the invoice being edited, read by row index and column name (a_sid, a_mik,
    ''' a_brfiy, a_kdvy, a_isky, a_isky1, a_isky2, a_kdvt, a_iskt, a_tutar, a_ack); the row order
    ''' becomes a_sira in tbl_mfatdet.
    ''' </summary>
    Public kalem As New System.Data.DataTable

    Friend WithEvents DG0 As System.Windows.Forms.DataGrid
    Friend WithEvents DGS As System.Windows.Forms.DataGrid
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents D3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FAT_NO As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents IRS_NO As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Keeps the whole current row selected and copies its column 13 into TextBox5; any exception
    ''' raised while reading the row is swallowed and leaves TextBox5 unchanged.
    ''' </summary>
    Private Sub DGS_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGS.CurrentCellChanged
        Try
            DGS.Select(DGS.CurrentCell.RowNumber)
            TextBox5.Text = DGS.Item(DGS.CurrentCell.RowNumber, 13)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same row highlighting as for DGS, without copying any cell.
    ''' </summary>
    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG0.CurrentCellChanged
        Try
            DG0.Select(DG0.CurrentCell.RowNumber)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Validates the form, then either inserts or updates the invoice. Each SQL statement is built
    ''' by concatenation and sent on its own through SQL_KOS or SQL_TABLO. Text values have single
    ''' quotes doubled before they are embedded.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click, MenuItem8.Click
        Dim SON_KAYITX As Long
        Dim TARA As Double
        Dim EBX As Long = 0
        Dim COMX As String = ""
        Dim ECARI As New System.Data.DataTable
        Dim STOK As New System.Data.DataTable
        Dim AYAR As New System.Data.DataTable
        Dim zaman As String = ""
        Dim cbakiye, ccikan, ckalan As Double
        Dim iskt, ttop As Double
        Dim kdvt As Double
        ' zaman is the picker's date as short-date text, and it passes through DateTr2en before it
        ' goes into SQL.
        D3.CustomFormat = "dd.MM.yyyy"
        zaman = D3.Value.ToShortDateString


        ' In demo mode the count covers every row of tbl_mfatmas, whatever its a_tur; at 5 or more
        ' the save is refused and focus moves to TextBox9.
        If DEMO = True Then
            COMX = ""
            COMX = "SELECT COUNT(a_id) as EB "
            COMX = COMX & " FROM tbl_mfatmas"
            ECARI = SQL_TABLO(COMX, "fatura")
            If NULN(ECARI, 0, "EB") >= 5 Then
                If LNG = "E" Then
                    MsgBox("You are runing in a DEMO Mode ", MsgBoxStyle.OkOnly, "Bilgi")
                Else
                    MsgBox("DEMO Çalışıyorsunuz 5 den fazla kayıt işleyemezsiniz.", MsgBoxStyle.OkOnly, "Bilgi")
                End If
                TextBox9.Focus()
                Exit Sub
            End If
        End If

        ' TextBox2.Tag holds the chosen account id; Val gives 0 when nothing has been chosen, and
        ' that blocks the save.
        If Val(TextBox2.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Invoice can not be saved without selecting Current Account.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Fatura Kaydedilemez.", MsgBoxStyle.OkOnly, "Uyarı")
            End If

            TextBox2.Focus()
            Exit Sub
        End If

        If FAT_NO.Text = "" Then
            If LNG = "E" Then
                MsgBox("The Document No can not be empty.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Belge Nosu Boş Olamaz.", MsgBoxStyle.OkOnly, "Uyarı")
            End If

            TextBox2.Focus()
            Exit Sub
        End If
        Try
            ' SON_KAYITX is the last row index and the upper bound of both detail loops; with zero
            ' rows it is -1 and those loops run no times. The Catch runs only if reading the count
            ' throws, for example when kalem has been set to Nothing.
            SON_KAYITX = kalem.Rows.Count - 1
        Catch ex As Exception
            If LNG = "E" Then
                MsgBox("Blank Invoice can not be saved.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Boş Fatura Kaydedilemez.", MsgBoxStyle.OkOnly, "Uyarı")
            End If

            DGS.Focus()
            Exit Sub
        End Try

        'fatura bir ya da daha fazla satır veya stok içeriyorsa işlem yapılsın.
        'Herhangi bir satır yoksa fatura kaydedilmesin ve kullanıcı uyarılsın.
        Cursor.Current = Cursors.WaitCursor


        ' Toplam_Bul is given kalem column names; TARA is the total minus VAT, so ttop 118 and
        ' kdvt 18 give TARA 100.
        kdvt = Toplam_Bul("a_kdvt")

        iskt = Toplam_Bul("a_iskt")

        ttop = Toplam_Bul("a_tutar")

        TARA = ttop - kdvt


        ' Zero here means the invoice has not been stored yet; otherwise the Tag holds its a_id.
        If Val(FAT_NO.Tag) = 0 Then
            Dim tbakiye, trisk, trisklimit, toplam As Double
            Dim ack As String = ""
            Dim ebank As New DataTable
            COMX = ""

            ' Reads the account's limit, balance and risk mode: mode 0 skips the check, 1 asks
            ' whether to continue, and 2 stops the save.
            COMX = "SELECT a_risklim,a_bakiye,a_risk"
            COMX = COMX & " FROM tbl_mcari"
            COMX = COMX & " WHERE a_id=" & Val(TextBox2.Tag)
            ebank = SQL_TABLO(COMX, "TN")
            trisk = NULD(ebank, 0, "a_risk")
            If trisk <> 0 Then

                trisklimit = NULD(ebank, 0, "a_risklim")
                tbakiye = NULD(ebank, 0, "a_bakiye")

                ' toplam keeps its default 0, so the test is balance plus this invoice total
                ' reaching the limit; for example, balance 800 and total 250 against limit 1000
                ' trigger it. This branch and the negative-balance one below exclude each other.
                If tbakiye >= 0 Then
                    If tbakiye + ttop >= trisklimit - toplam Then
                        ' MessageBox returns DialogResult.No, whose value is 7, when the user
                        ' declines; Button2 is the default, so Enter declines.
                        If trisk = 1 Then

                            ' 7= hayır
                            If MessageBox.Show("Müşteri Risk Limitini Aşıyor İşleme Devam Edilsin Mi ?", "Bilgi", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 7 Then
                                TextBox9.Focus()
                                Cursor.Current = Cursors.Default
                                Exit Sub
                            End If
                        ElseIf trisk = 2 Then
                            MessageBox.Show("Müşteri Risk Limitini Aşıyor İşlem Durduruluyor", "Uyarı")
                            TextBox9.Focus()
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If
                    End If

                End If

                ' A negative balance is added the same way, so balance -300 and total 1200 against
                ' limit 1000 give 900 and pass.
                If tbakiye < 0 Then

                    If ttop + tbakiye >= trisklimit - toplam Then

                        If trisk = 1 Then

                            ' 7= hayır
                            If MessageBox.Show("Müşteri Risk Limitini Aşıyor İşleme Devamedilsin mi ?", "Bilgi", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                                TextBox9.Focus()
                                Exit Sub
                            End If
                        ElseIf trisk = 2 Then
                            MessageBox.Show("Müşteri Risk Limitini Aşıyor İşlem Durduruluyor ?", "Uyarı")
                            Cursor.Current = Cursors.Default
                            TextBox9.Focus()
                            Exit Sub
                        End If


                    End If


                End If
            End If
            ' The new id is one more than the highest a_id among type-10 headers, so 41 gives 42.
            COMX = ""
            COMX = "SELECT MAX(a_id) AS eb"
            COMX = COMX & " FROM tbl_mfatmas"
            COMX = COMX & " WHERE(a_tur = 10)"

            ECARI = SQL_TABLO(COMX, "EBT")
            EBX = NULN(ECARI, 0, "eb") + 1
            COMX = ""
            ' The new header starts with payment type 'Açık' and zero collection fields; a_saat
            ' combines the invoice date with the current time of day.
            COMX = "INSERT INTO tbl_mfatmas"
            COMX = COMX & " (a_tur, a_id, a_cid, a_tarih, a_belge, a_tkdv, a_tisk, a_tara, a_ttop, a_ack, a_isk, a_irsno, a_saat, a_tahtur, a_tahid, a_tahsilat)"
            COMX = COMX & " VALUES ("
            COMX = COMX & " 10, "
            COMX = COMX & " " & EBX & ", "
            COMX = COMX & " " & Val(TextBox2.Tag) & ", "
            COMX = COMX & " '" & DateTr2en(zaman) & "', "
            COMX = COMX & " '" & Replace(FAT_NO.Text, "'", "''") & "', "
            COMX = COMX & " " & kdvt & ", "
            COMX = COMX & " " & iskt & ", "
            COMX = COMX & " " & TARA & ", "
            COMX = COMX & " " & ttop & ", "
            COMX = COMX & " '" & Replace(TextBox9.Text, "'", "''") & "', "
            COMX = COMX & "  " & Val(TextBox8.Text) & ", "
            COMX = COMX & " '" & Replace(IRS_NO.Text, "'", "''") & "', "
            COMX = COMX & " '" & DateTr2en(zaman) & " " & TimeOfDay.ToShortTimeString & "', "
            COMX = COMX & " 'Açık', "
            COMX = COMX & "  " & 0 & ", "
            COMX = COMX & "  " & 0 & " "
            COMX = COMX & " )"
            ' The account, numbering and detail writes happen only when the header insert
            ' succeeds; FAT_NO.Tag takes the new id at once, so a later save updates this record.
            If SQL_KOS(COMX) = True Then
                FAT_NO.Tag = EBX
                COMX = ""
                ' a_bbakiye grows by the invoice total, and a_bakiye is recomputed as a_bbakiye
                ' minus a_abakiye; 500 and 200 with a total of 118 become 618 and 418. The stored
                ' a_bakiye is read but then replaced.
                COMX = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                COMX = COMX & " FROM tbl_mcari"
                COMX = COMX & " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                ECARI = SQL_TABLO(COMX, "CARI")
                cbakiye = NULD(ECARI, 0, "a_bbakiye")
                ccikan = NULD(ECARI, 0, "a_abakiye")
                ckalan = NULD(ECARI, 0, "a_bakiye")
                cbakiye += ttop
                ckalan = cbakiye - ccikan
                COMX = ""
                COMX = "Update tbl_mcari"
                COMX = COMX & " SET a_bbakiye = " & cbakiye & ", a_abakiye = " & ccikan & ", a_bakiye = " & ckalan & ""


                COMX = COMX & " WHERE(a_id = " & Val(TextBox2.Tag) & ")"

                SQL_KOS(COMX, False)

                'belge numarası atıyoruz
                COMX = ""
                ' Row 15 of tbl_mtanim decides which counter's a_sdeger goes up by one. When its
                ' a_adeger equals XL_Evet, row 1 rises for "Fatura" and row 16 for "Dekont", and
                ' any other ComboBox1 text raises none. Otherwise row 1 always rises.
                COMX = "Select  a_id, a_baslik, a_adeger, a_sdeger "
                COMX = COMX & " From tbl_mtanim "
                COMX = COMX & " Where  a_id = 15"
                AYAR = SQL_TABLO(COMX, "tanim")
                If NULA(AYAR, 0, "a_adeger") = XL_Evet Then
                    If ComboBox1.Text = "Fatura" Then
                        COMX = "Update tbl_mtanim"
                        COMX = COMX & " SET a_sdeger = a_sdeger + 1"
                        COMX = COMX & " WHERE(a_id = 1)"
                        SQL_KOS(COMX)
                    End If
                    If ComboBox1.Text = "Dekont" Then
                        COMX = "Update tbl_mtanim"
                        COMX = COMX & " SET a_sdeger = a_sdeger + 1"
                        COMX = COMX & " WHERE(a_id = 16)"
                        SQL_KOS(COMX)
                    End If
                Else
                    COMX = "Update tbl_mtanim"
                    COMX = COMX & " SET a_sdeger = a_sdeger + 1"
                    COMX = COMX & " WHERE(a_id = 1)"
                    SQL_KOS(COMX)
                End If

                Dim indis As Long = 0


                ' Writes one detail row per kalem row with a_sira equal to the row index. After
                ' each successful insert the item's a_cikan grows by the quantity and a_kalan
                ' becomes a_giren minus a_cikan; 100 in and 30 out with quantity 5 give 35 out and
                ' 65 left.
                For indis = 0 To SON_KAYITX

                    COMX = ""
                    COMX = "INSERT INTO tbl_mfatdet"
                    COMX = COMX & " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_isky1, a_isky2, a_kdvt, a_iskt, a_tutar, a_ack)"
                    COMX = COMX & " VALUES("
                    COMX = COMX & " 10, "
                    COMX = COMX & " " & EBX & ", "
                    COMX = COMX & " " & indis & ", "
                    COMX = COMX & " " & NULN(kalem, indis, "a_sid") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_mik") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_brfiy") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_kdvy") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_isky") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_isky1") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_isky2") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_kdvt") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_iskt") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_tutar") & ", "
                    COMX = COMX & " '" & Replace(NULA(kalem, indis, "a_ack"), "'", "''") & "' "
                    COMX = COMX & " )"
                    If SQL_KOS(COMX) = True Then

                        COMX = ""
                        COMX = "SELECT a_id, a_giren, a_cikan, a_kalan"
                        COMX = COMX & " FROM tbl_mstok"
                        COMX = COMX & " WHERE(a_id = " & NULN(kalem, indis, "a_sid") & ")"
                        STOK = SQL_TABLO(COMX, "stok")
                        cbakiye = NULD(STOK, 0, "a_giren")
                        ccikan = NULD(STOK, 0, "a_cikan")
                        ckalan = NULD(STOK, 0, "a_kalan")
                        ccikan = ccikan + NULD(kalem, indis, "a_mik")
                        ckalan = cbakiye - ccikan
                        COMX = ""
                        COMX = "Update tbl_mstok"
                        COMX = COMX & " SET  a_giren = " & cbakiye & ", a_cikan = " & ccikan & ", a_kalan = " & ckalan & ""


                        COMX = COMX & " WHERE(a_id = " & NULN(kalem, indis, "a_sid") & ")"

                        SQL_KOS(COMX)
                    End If
                Next

            End If

            ' Label6.Tag records Label6's current text, which the update path later subtracts from
            ' a_bbakiye as the previously saved amount; Button6_Click then runs as if clicked.
            Label6.Tag = Label6.Text
            Button6_Click(sender, e)
        Else
            ' Rewrites the header fields in place; a_tur, a_saat and the payment fields keep their
            ' stored values.
            COMX = ""
            COMX = "Update tbl_mfatmas"
            COMX = COMX & " SET "
            COMX = COMX & " a_cid = " & Val(TextBox2.Tag) & ", "
            COMX = COMX & " a_tarih = '" & DateTr2en(zaman) & "', "
            COMX = COMX & " a_belge = '" & Replace(FAT_NO.Text, "'", "''") & "', "
            COMX = COMX & " a_irsno = '" & Replace(IRS_NO.Text, "'", "''") & "', "
            COMX = COMX & " a_ack = '" & Replace(TextBox9.Text, "'", "''") & "', "
            COMX = COMX & " a_isk =  " & Val(TextBox8.Text) & ", "
            COMX = COMX & " a_tkdv = " & kdvt & ", "
            COMX = COMX & " a_tisk = " & iskt & ", "
            COMX = COMX & " a_tara = " & TARA & ", "
            COMX = COMX & " a_ttop = " & ttop & ""
            COMX = COMX & " WHERE (a_tur = 10) AND (a_id = " & Val(FAT_NO.Tag) & ")"

            If SQL_KOS(COMX) = True Then
                ' The amount in Label6.Tag is removed before the new total is added, so a_bbakiye
                ' 618 with 118 recorded and a new total of 150 becomes 650. a_bakiye is then
                ' recomputed against the unchanged a_abakiye.
                COMX = ""
                COMX = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                COMX = COMX & " FROM tbl_mcari"
                COMX = COMX & " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                ECARI = SQL_TABLO(COMX, "CARI")
                cbakiye = NULD(ECARI, 0, "a_bbakiye")
                ccikan = NULD(ECARI, 0, "a_abakiye")
                ckalan = NULD(ECARI, 0, "a_bakiye")
                cbakiye -= Val(Label6.Tag)
                cbakiye += ttop

                ckalan = cbakiye - ccikan

                COMX = ""
                COMX = "Update tbl_mcari"
                COMX = COMX & " SET a_bbakiye = " & cbakiye & ", a_abakiye = " & ccikan & ", a_bakiye = " & ckalan & ""


                COMX = COMX & " WHERE(a_id = " & Val(TextBox2.Tag) & ")"

                SQL_KOS(COMX, False)


                ' Reverses the stock effect of the stored detail rows by lowering a_cikan by each
                ' old quantity. The rows are then deleted and the current kalem rows reinserted
                ' with the same arithmetic as a new invoice, so an item on both old and new lines
                ' is not counted twice.
                COMX = ""
                COMX = "SELECT a_tur, a_id, a_sid, a_mik"
                COMX = COMX & " FROM tbl_mfatdet"
                COMX = COMX & " WHERE (a_tur = 10) AND (a_id = " & Val(FAT_NO.Tag) & ")"
                ECARI = SQL_TABLO(COMX, "fatdet")

                Dim indis As Long = 0

                For indis = 0 To ECARI.Rows.Count - 1
                    COMX = ""
                    COMX = "SELECT a_id, a_giren, a_cikan, a_kalan"
                    COMX = COMX & " FROM tbl_mstok"
                    COMX = COMX & " WHERE(a_id = " & NULN(ECARI, indis, "a_sid") & ")"
                    STOK = SQL_TABLO(COMX, "stok")
                    cbakiye = NULD(STOK, 0, "a_giren")
                    ccikan = NULD(STOK, 0, "a_cikan")
                    ckalan = NULD(STOK, 0, "a_kalan")
                    ' Continuing the earlier item example, 35 out with a stored quantity of 5
                    ' returns to 30 out and 70 left.
                    ccikan -= NULD(ECARI, indis, "a_mik")

                    ckalan = cbakiye - ccikan

                    COMX = ""
                    COMX = "Update tbl_mstok"
                    COMX = COMX & " SET  a_giren = " & cbakiye & ", a_cikan = " & ccikan & ", a_kalan = " & ckalan & ""


                    COMX = COMX & " WHERE(a_id = " & NULN(ECARI, indis, "a_sid") & ")"

                    SQL_KOS(COMX)
                Next


                ' Must come after the reversal loop, which reads these rows, and before the
                ' inserts, which reuse the same a_id and a_sira values.
                COMX = ""
                COMX = "DELETE FROM tbl_mfatdet Where a_tur = 10 and a_id = " & Val(FAT_NO.Tag) & ""
                SQL_KOS(COMX)

                ' Reinserts under the existing header id taken from FAT_NO.Tag instead of a newly
                ' computed one.
                For indis = 0 To SON_KAYITX

                    COMX = ""
                    COMX = "INSERT INTO tbl_mfatdet"
                    COMX = COMX & " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_isky1, a_isky2, a_kdvt, a_iskt, a_tutar, a_ack)"
                    COMX = COMX & " VALUES("
                    COMX = COMX & " 10, "
                    COMX = COMX & " " & Val(FAT_NO.Tag) & ", "
                    COMX = COMX & " " & indis & ", "
                    COMX = COMX & " " & NULN(kalem, indis, "a_sid") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_mik") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_brfiy") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_kdvy") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_isky") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_isky1") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_isky2") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_kdvt") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_iskt") & ", "
                    COMX = COMX & " " & NULD(kalem, indis, "a_tutar") & ", "
                    COMX = COMX & " '" & Replace(NULA(kalem, indis, "a_ack"), "'", "''") & "' "
                    COMX = COMX & " )"
                    If SQL_KOS(COMX) = True Then

                        COMX = ""
                        COMX = "SELECT a_id, a_giren, a_cikan, a_kalan"
                        COMX = COMX & " FROM tbl_mstok"
                        COMX = COMX & " WHERE(a_id = " & NULN(kalem, indis, "a_sid") & ")"
                        STOK = SQL_TABLO(COMX, "stok")
                        cbakiye = NULD(STOK, 0, "a_giren")
                        ccikan = NULD(STOK, 0, "a_cikan")
                        ckalan = NULD(STOK, 0, "a_kalan")
                        ccikan = ccikan + NULD(kalem, indis, "a_mik")
                        ckalan = cbakiye - ccikan
                        COMX = ""
                        COMX = "Update tbl_mstok"
                        COMX = COMX & " SET  a_giren = " & cbakiye & ", a_cikan = " & ccikan & ", a_kalan = " & ckalan & ""


                        COMX = COMX & " WHERE(a_id = " & NULN(kalem, indis, "a_sid") & ")"


                        SQL_KOS(COMX)
                    End If
                Next

            End If


            Label6.Tag = Label6.Text
            Button6_Click(sender, e)
        End If
        ' Both paths end the same way: the cursor is reset, Button9_Click runs as if clicked, and
        ' Button2 is disabled.
        Cursor.Current = Cursors.Default
        Button9_Click(sender, e)
        Button2.Enabled = False
    End Sub
End Class
