' Saves, lists and filters invoices of type 11 (the a_tur value used in every query here) for the
' tbl_mfatmas/tbl_mfatdet tables. The Button5 handler saves the current invoice and keeps account
' balances in tbl_mcari and stock quantities in tbl_mstok in step with it. Label5.Tag holds the
' saved invoice id and Label6.Tag holds the Label6 text captured at the last save. Together they
' decide whether the handler inserts a new invoice or rewrites one that already exists. Button9
' lists invoices in a date range and totals them, optionally filtered by the account that
' Button10's carisec dialog places on TextBox4. Line items are always read from the kalem table by
' row index.
Partial Public Class fatpar
    Inherits System.Windows.Forms.Form

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim maxEk As Long = 0
        Dim SQLS, Baslik2 As String
        Dim falan, stok, tanimT As DataTable
        falan = New DataTable
        stok = New DataTable
        tanimT = New DataTable
        Dim BelgeId As Long = 0
        Dim B As Long = 0
        Dim TariH, Belge As String
        TariH = ""
        Belge = ""
        Dim PTOP, ISKT, TOPT, PKDVT, yenimik, eskimik, kalanmik As Double
        PTOP = 0
        ISKT = 0
        PKDVT = 0
        TOPT = 0
        yenimik = 0
        eskimik = 0
        kalanmik = 0

        D1.CustomFormat = "dd.MM.yyyy"
        Baslik2 = ""
        TariH = D1.Value.ToShortDateString
        ' A TextBox1.Tag of 0 means no account is chosen, so nothing is written. LNG = "E" selects
        ' the English message and any other value selects Turkish; the same rule holds for every
        ' message below.
        If Val(TextBox1.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Invoice can not be saved without selecting Current Account.", , "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Fatura Kaydedilemez.", , "Uyarı")
            End If
            TextBox1.Focus()
            Return
        Else
            Try
                ' maxEk is the last row index of kalem. Only an exception reading kalem.Rows stops
                ' the save here. An empty kalem gives -1, so the detail loops run zero times and a
                ' header with no lines is still saved.
                maxEk = kalem.Rows.Count - 1
            Catch ex As Exception
                If LNG = "E" Then
                    MsgBox("Blank Invoice can not be saved.", , "Uyarı")
                Else
                    MsgBox("Boş Fatura Kaydedilemez.", , "Uyarı")
                End If
                DGS.Focus()
                Return
            End Try

            ' The header totals come from Toplam_Bul by column name, and PTOP is the a_tutar total
            ' plus the a_kdvt total. For example, 100 + 18 gives PTOP = 118. PTOP drives the risk
            ' check, the header's a_ttop and the account balance.
            PKDVT = Toplam_Bul("a_kdvt")
            ISKT = Toplam_Bul("a_iskt")
            TOPT = Toplam_Bul("a_tutar")
            PTOP = TOPT + PKDVT

            ' A Label5.Tag of 0 means the invoice has not been saved yet, so a new one is
            ' inserted. Any other value is the id of an invoice already saved and leads to the
            ' update branch, which skips the risk check entirely.
            If Val(Label5.Tag) = 0 Then

                'risk limiti kontrol ediliyor
                Dim RISKLIM, BAKIYE, RISK, RISKT As Double
                Dim CARKD As String
                Dim risklimit As DataTable
                RISK = 0
                RISKLIM = 0
                BAKIYE = 0
                CARKD = ""
                RISKT = 0
                risklimit = New DataTable
                SQLS = ""
                SQLS = "SELECT a_risklim,a_bakiye,a_risk"
                SQLS = SQLS + " FROM tbl_mcari"
                SQLS = SQLS + " WHERE a_id=" & Val(TextBox1.Tag)
                risklimit = SQL_TABLO(SQLS, "TN")
                RISK = NULD(risklimit, 0, "a_risk")
                ' a_risk chooses the policy. A value of 0 skips the check, 1 asks for confirmation
                ' with No as the default button, and 2 refuses the save. RISKT stays 0, so the
                ' limit compared against is RISKLIM itself. Both sign branches test the same sum.
                ' For example, a balance of 800, PTOP of 300 and a limit of 1000 give 1100 >=
                ' 1000, so the check trips.
                If RISK <> 0 Then
                    RISKLIM = NULD(risklimit, 0, "a_risklim")
                    BAKIYE = NULD(risklimit, 0, "a_bakiye")
                    If BAKIYE >= 0 Then
                        If BAKIYE + PTOP >= RISKLIM - RISKT Then
                            If RISK = 1 Then
                                If MessageBox.Show("Müşteri Risk Limitini Aşıyor İşleme Devamedilsin mi ?", "Bilgi", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                                    TextBox2.Focus()
                                    Exit Sub
                                End If
                            End If
                            If RISK = 2 Then
                                MessageBox.Show("Müşteri Risk Limitini Aşıyor İşlem Durduruluyor ?", "Uyarı")
                                Cursor.Current = Cursors.Default
                                TextBox2.Focus()
                                Exit Sub
                            End If
                        End If
                    End If

                    If BAKIYE < 0 Then
                        If PTOP + BAKIYE >= RISKLIM - RISKT Then
                            If RISK = 1 Then
                                If MessageBox.Show("Müşteri Risk Limitini Aşıyor İşleme Devamedilsin mi ?", "Bilgi", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                                    TextBox2.Focus()
                                    Exit Sub
                                End If
                            End If
                            If RISK = 2 Then
                                MessageBox.Show("Müşteri Risk Limitini Aşıyor İşlem Durduruluyor", "Uyarı")
                                Cursor.Current = Cursors.Default
                                TextBox2.Focus()
                                Exit Sub
                            End If
                        End If
                    End If

                End If


                SQLS = ""
                ' The new id is one more than the current largest id among type-11 headers. It is
                ' computed before the insert and reused for every detail row.
                SQLS = "SELECT MAX(a_id) AS eb"
                SQLS = SQLS + " FROM tbl_mfatmas"
                SQLS = SQLS + " WHERE(a_tur = 11)"
                falan = SQL_TABLO(SQLS, "EBT")
                BelgeId = NULN(falan, 0, "eb") + 1

                SQLS = ""
                SQLS = "Select  a_id, a_baslik, a_adeger, a_sdeger "
                SQLS = SQLS + " From tbl_mtanim "
                SQLS = SQLS + " Where  a_id = 20"
                tanimT = SQL_TABLO(SQLS, "tanim")
                ' The document number joins the a_adeger prefix with the a_sdeger counter of
                ' tbl_mtanim row 20. For example, "FT" and 57 give "FT57". The counter is advanced
                ' to 58 before the header insert, so a failed insert still uses up that number.
                Belge = NULA(tanimT, 0, "a_adeger") & NULN(tanimT, 0, "a_sdeger")
                SQLS = ""
                SQLS = "UPDATE tbl_mtanim"
                SQLS = SQLS & " SET  a_sdeger = " & NULN(tanimT, 0, "a_sdeger") + 1 & ""
                SQLS = SQLS & " Where  a_id = 20"
                SQL_KOS(SQLS, False)

                'fatura ana kismi ekleniyor.
                SQLS = ""
                SQLS = "INSERT INTO tbl_mfatmas"
                SQLS = SQLS & " (a_tur, a_id, a_cid, a_tarih, a_belge, a_tkdv, a_tisk, a_tara, a_ttop, a_ack, a_isk, a_saat , a_irsno)"
                SQLS = SQLS & " VALUES ("
                SQLS = SQLS & " 11, "
                SQLS = SQLS & " " & BelgeId & ", "
                SQLS = SQLS & " " & Val(TextBox1.Tag) & ", "
                SQLS = SQLS & " '" & DateTr2en(TariH) & "', "
                SQLS = SQLS & " '" & Belge & "', "
                SQLS = SQLS & " " & PKDVT & ", "
                SQLS = SQLS & " " & ISKT & ", "
                SQLS = SQLS & " " & TOPT & ", "
                SQLS = SQLS & " " & PTOP & ", "
                SQLS = SQLS & " '', "
                SQLS = SQLS & "  " & 0 & ", "
                ' a_saat stores the invoice date followed by the current clock time, while a_tarih
                ' stores only the date.
                SQLS = SQLS & " '" & DateTr2en(TariH) & " " & Date.Now.ToShortTimeString & "', "
                ' Single quotes are doubled so that free text stays inside the SQL string literal;
                ' the a_ack values below use the same doubling.
                SQLS = SQLS & " '" & Replace(IRS_NO.Text, "'", "''") & "' "
                SQLS = SQLS & " )"
                ' The balance and the detail rows are written only when the header insert
                ' succeeds. On failure the handler exits with Label5.Tag still 0, so the next
                ' click tries a fresh insert.
                If SQL_KOS(SQLS) Then
                    'cari hesap güncelleniyor
                    SQLS = ""
                    SQLS = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                    SQLS = SQLS + " FROM tbl_mcari"
                    SQLS = SQLS + " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                    falan = SQL_TABLO(SQLS, "CARI")
                    eskimik = NULD(falan, 0, "a_bbakiye")
                    yenimik = NULD(falan, 0, "a_abakiye")
                    kalanmik = NULD(falan, 0, "a_bakiye")
                    ' The invoice total is added to a_bbakiye, and a_bakiye is recomputed as
                    ' a_bbakiye minus a_abakiye rather than incremented. For example, 500 and 200
                    ' with PTOP 118 give a_bbakiye 618 and a_bakiye 418.
                    eskimik += PTOP
                    kalanmik = eskimik - yenimik
                    SQLS = ""
                    SQLS = "Update tbl_mcari"
                    SQLS = SQLS & " SET a_bbakiye = " & eskimik & ", a_abakiye = " & yenimik & ", a_bakiye = " & kalanmik & ""
                    SQLS = SQLS & " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                    SQL_KOS(SQLS, False)
                    For B = 0 To maxEk
                        'detest kısmı ekleniyor.....
                        SQLS = ""
                        SQLS = "INSERT INTO tbl_mfatdet"
                        SQLS = SQLS & " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack)"
                        SQLS = SQLS & " VALUES("
                        SQLS = SQLS & " 11, "
                        SQLS = SQLS & " " & BelgeId & ", "
                        ' a_sira is the 0-based row position in kalem, so the detail rows keep the
                        ' grid order.
                        SQLS = SQLS & " " & B & ", "
                        SQLS = SQLS & " " & NULN(kalem, B, "a_sid") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_mik") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_brfiy") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_kdvy") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_isky") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_kdvt") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_iskt") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_tutar") & ", "
                        SQLS = SQLS & " '" & Replace(NULA(kalem, B, "a_ack"), "'", "''") & "' "
                        SQLS = SQLS & " )"

                        'det ekleme başaarı kontrolü yapılıyor. Başarılı ise stok hareketi düzeltiliyor.
                        If SQL_KOS(SQLS) Then
                            SQLS = ""
                            SQLS = "SELECT a_id, a_giren, a_cikan, a_kalan"
                            SQLS = SQLS + " FROM tbl_mstok"
                            SQLS = SQLS + " WHERE(a_id = " & NULN(kalem, B, "a_sid") & ")"
                            stok = SQL_TABLO(SQLS, "stok")
                            eskimik = NULD(stok, 0, "a_giren")
                            yenimik = NULD(stok, 0, "a_cikan")
                            kalanmik = NULD(stok, 0, "a_kalan")
                            yenimik += NULD(kalem, B, "a_mik")
                            kalanmik = eskimik - yenimik
                            SQLS = ""
                            SQLS = "Update tbl_mstok"
                            SQLS = SQLS & " SET  a_giren = " & eskimik & ", a_cikan = " & yenimik & ", a_kalan = " & kalanmik & ""
                            SQLS = SQLS & " WHERE(a_id = " & NULN(kalem, B, "a_sid") & ")"
                            SQL_KOS(SQLS)
                        End If
                    Next
                Else
                    Exit Sub
                End If


                Label5.Tag = BelgeId
                Button1.Enabled = False
                Label6.Tag = Label6.Text

                If LNG = "E" Then
                    MsgBox("Invoice Added", , "Bilgi")
                Else
                    MsgBox("Fatura Eklendi", , "Bilgi")
                End If
            Else


                ' The update branch rewrites the header for the saved id but keeps a_belge and
                ' a_saat.
                BelgeId = Val(Label5.Tag)
                SQLS = ""
                'fatura ana kismi düzeltiliyor.
                SQLS = "Update tbl_mfatmas"
                SQLS += " SET "
                SQLS += " a_cid = " & Val(TextBox1.Tag) & ", "
                SQLS += " a_tarih = '" & DateTr2en(TariH) & "', "
                SQLS += " a_irsno = '" & Replace(IRS_NO.Text, "'", "''") & "', "
                ' The update writes a single space to a_ack, while the insert writes an empty
                ' string.
                SQLS += " a_ack = ' ', "
                SQLS += " a_isk =  " & 0 & ", "
                SQLS += " a_tkdv = " & PKDVT & ", "
                SQLS += " a_tisk = " & ISKT & ", "
                SQLS += " a_tara = " & TOPT & ", "
                SQLS = SQLS & " a_ttop = " & PTOP & ""
                SQLS += " WHERE (a_tur = 11) AND (a_id = " & BelgeId & ")"
                If SQL_KOS(SQLS) Then


                    'cari güncelleniyor
                    SQLS = ""
                    SQLS = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                    SQLS += " FROM tbl_mcari"
                    SQLS += " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                    falan = SQL_TABLO(SQLS, "CARI")
                    eskimik = NULD(falan, 0, "a_bbakiye")
                    yenimik = NULD(falan, 0, "a_abakiye")
                    kalanmik = NULD(falan, 0, "a_bakiye")
                    ' The total saved last time is backed out before the new total is added. For
                    ' example, a_bbakiye 618 with an old total of 118 and a new PTOP of 150 gives
                    ' 650. With a_abakiye at 200, a_bakiye becomes 450.
                    eskimik -= Val(Label6.Tag)
                    eskimik += PTOP
                    kalanmik = eskimik - yenimik
                    SQLS = ""
                    SQLS = "Update tbl_mcari"
                    SQLS = SQLS & " SET a_bbakiye = " & eskimik & ", a_abakiye = " & yenimik & ", a_bakiye = " & kalanmik & ""
                    SQLS = SQLS & " WHERE(a_id = " & Val(TextBox1.Tag) & ")"
                    SQL_KOS(SQLS, False)

                    'eski stok hareketi iptal ediliyor. stoktan çıkmış bilgi geri alınıyor.
                    SQLS = ""
                    ' The old quantities must be read and taken back out of a_cikan before the
                    ' DELETE below. Once the DELETE runs, the previous line quantities are gone
                    ' and stock could not be restored.
                    SQLS = "SELECT a_tur, a_id, a_sid, a_mik"
                    SQLS = SQLS + " FROM tbl_mfatdet"
                    SQLS = SQLS + " WHERE (a_tur = 11) AND (a_id = " & BelgeId & ")"
                    falan = SQL_TABLO(SQLS, "fatdet")
                    For B = 0 To falan.Rows.Count - 1
                        SQLS = ""
                        SQLS = "SELECT a_id, a_giren, a_cikan, a_kalan"
                        SQLS = SQLS + " FROM tbl_mstok"
                        SQLS = SQLS + " WHERE(a_id = " & NULN(falan, B, "a_sid") & ")"
                        stok = SQL_TABLO(SQLS, "stok")
                        eskimik = NULD(stok, 0, "a_giren")
                        yenimik = NULD(stok, 0, "a_cikan")
                        kalanmik = NULD(stok, 0, "a_kalan")
                        yenimik -= NULD(falan, B, "a_mik")
                        kalanmik = eskimik - yenimik
                        SQLS = ""
                        SQLS = "Update tbl_mstok"
                        SQLS = SQLS & " SET  a_giren = " & eskimik & ", a_cikan = " & yenimik & ", a_kalan = " & kalanmik & ""
                        SQLS = SQLS & " WHERE(a_id = " & NULN(falan, B, "a_sid") & ")"
                        SQL_KOS(SQLS)
                    Next B

                    'eskileri siliyor sonra yeni detaylar ekleniyor.
                    SQLS = ""
                    ' All old detail rows are removed so that the grid's rows can be inserted
                    ' again with fresh a_sira values starting from 0.
                    SQLS = "DELETE FROM tbl_mfatdet Where a_tur = 11 and a_id = " & BelgeId & ""
                    SQL_KOS(SQLS)

                    ' This repeats the insert branch's detail and stock steps, so that after an
                    ' update a_cikan reflects only the current grid quantities.
                    For B = 0 To maxEk
                        'detest kısmı ekleniyor.....
                        SQLS = ""
                        SQLS = "INSERT INTO tbl_mfatdet"
                        SQLS = SQLS & " (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack)"
                        SQLS = SQLS & " VALUES("
                        SQLS = SQLS & " 11, "
                        SQLS = SQLS & " " & BelgeId & ", "
                        SQLS = SQLS & " " & B & ", "
                        SQLS = SQLS & " " & NULN(kalem, B, "a_sid") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_mik") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_brfiy") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_kdvy") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_isky") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_kdvt") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_iskt") & ", "
                        SQLS = SQLS & " " & NULD(kalem, B, "a_tutar") & ", "
                        SQLS = SQLS & " '" & Replace(NULA(kalem, B, "a_ack"), "'", "''") & "' "
                        SQLS = SQLS & " )"

                        'det ekleme başaarı kontrolü yapılıyor. Başarılı ise stok hareketi düzeltiliyor.
                        If SQL_KOS(SQLS) Then
                            SQLS = ""
                            SQLS = "SELECT a_id, a_giren, a_cikan, a_kalan"
                            SQLS = SQLS + " FROM tbl_mstok"
                            SQLS = SQLS + " WHERE(a_id = " & NULN(kalem, B, "a_sid") & ")"
                            stok = SQL_TABLO(SQLS, "stok")
                            eskimik = NULD(stok, 0, "a_giren")
                            yenimik = NULD(stok, 0, "a_cikan")
                            kalanmik = NULD(stok, 0, "a_kalan")
                            yenimik += NULD(kalem, B, "a_mik")
                            kalanmik = eskimik - yenimik
                            SQLS = ""
                            SQLS = "Update tbl_mstok"
                            SQLS = SQLS & " SET  a_giren = " & eskimik & ", a_cikan = " & yenimik & ", a_kalan = " & kalanmik & ""
                            SQLS = SQLS & " WHERE(a_id = " & NULN(kalem, B, "a_sid") & ")"
                            SQL_KOS(SQLS)
                        End If
                    Next B
                Else
                    Exit Sub
                End If
                ' The new Label6 text becomes the baseline that the next update backs out of the
                ' balance.
                Button1.Enabled = False
                Label6.Tag = Label6.Text
                If LNG = "E" Then
                    MsgBox("Invoice Updated", , "Bilgi")
                Else
                    MsgBox("Fatura Güncellendi", , "Bilgi")
                End If



            End If
        End If

    End Sub

    ''' <summary>
    ''' The handler lists invoices in a date range and shows the row count and three column totals.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim SQLS As String = ""
        Dim Rizo1 As New DataTable
        Dim p As Long = 0
        Dim Tarih1, Tarih2 As String
        Tarih1 = ""
        Tarih2 = ""
        D2.CustomFormat = "dd.MM.yyyy"
        D3.CustomFormat = "dd.MM.yyyy"
        Tarih1 = D2.Value.ToShortDateString
        Tarih2 = D3.Value.ToShortDateString
        Cursor.Current = Cursors.WaitCursor
        SQLS = ""
        ' The inner join drops any invoice whose a_cid has no matching tbl_mcari row. The BETWEEN
        ' filter is inclusive at both ends.
        SQLS = "SELECT tbl_mfatmas.a_tur, tbl_mfatmas.a_id, tbl_mfatmas.a_cid, tbl_mfatmas.a_tarih, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mfatmas.a_ttop"
        SQLS += " , tbl_mfatmas.a_tara, tbl_mfatmas.a_tkdv, tbl_mfatmas.a_tisk, tbl_mfatmas.a_belge, tbl_mfatmas.a_isk, tbl_mfatmas.a_ack, tbl_mfatmas.a_irsno"
        SQLS += " FROM tbl_mfatmas INNER JOIN"
        SQLS += " tbl_mcari ON tbl_mfatmas.a_cid = tbl_mcari.a_id"
        SQLS += " WHERE "
        SQLS += " (tbl_mfatmas.a_tur = 11) "
        SQLS += "  AND (tbl_mfatmas.a_tarih BETWEEN '" & DateTr2en(Tarih1) & "' AND '" & DateTr2en(Tarih2) & "')"
        ' TextBox4.Tag is the account set through the Button10 dialog. A value of 0 lists invoices
        ' for every account.
        If Val(TextBox4.Tag) <> 0 Then
            SQLS += "  AND (tbl_mfatmas.a_cid = " & Val(TextBox4.Tag) & ")"
        End If
        ' The highest id, which is the most recently inserted invoice, comes first.
        SQLS += "  ORDER BY tbl_mfatmas.a_id DESC"
        Rizo1 = SQL_TABLO(SQLS, "fmas")
        DG0.DataSource = Rizo1
        Label34.Text = Rizo1.Rows.Count
        Label36.Text = "0"
        Label37.Text = "0"
        Label38.Text = "0"

        ' The running sums are kept in the label text and re-read with Val. This only works
        ' because the text stays unformatted until the loop ends, since Val stops parsing at a
        ' thousands separator.
        For p = 0 To Rizo1.Rows.Count - 1
            Label36.Text = Val(Label36.Text) + NULD(Rizo1, p, "a_tkdv")
            Label37.Text = Val(Label37.Text) + NULD(Rizo1, p, "a_tara")
            Label38.Text = Val(Label38.Text) + NULD(Rizo1, p, "a_ttop")
        Next
        ' The format adds grouping and keeps two decimals. For example, 1234.5 becomes "1,234.50",
        ' with the separators following the current culture.
        Label36.Text = Format(Val(Label36.Text), "##,###.#0")
        Label37.Text = Format(Val(Label37.Text), "##,###.#0")
        Label38.Text = Format(Val(Label38.Text), "##,###.#0")
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The handler opens carisec modally with TextBox4 passed as NESNE, which is the control
    ''' Button9 reads the account filter from through its Tag.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim carsec As New carisec
        carsec.NESNE = TextBox4
        carsec.TopMost = True
        carsec.ShowDialog()
        ' After the modal dialog closes, this form is made visible and brought back to the front.
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
    End Sub
End Class
