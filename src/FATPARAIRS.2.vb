' Builds a fixed-width text page for one record and prints it. Yazdir first refreshes the totals
' via Toplam_Bul, queries the record into the shared Tablo and reads the layout file chosen in
' ComboBox1. It then clears the SAYFA grid and calls Yerlestir for the A lines once, the B lines
' once per Tablo row and the C lines once. Last, it calls Bastir to send the grid's rows either to
' the serial port or to out.txt. The steps share the grid size (YAZSATIR, YAZSUTUN), the row
' trackers (EBSATIR, SONSATIR), YAZPORT and Tablo, so they must run in that order.
Partial Public Class fatparairs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' YAZSEC picks the output. An empty value counts as XL_Hayir and takes the serial branch; any
    ''' other value writes out.txt instead.
    ''' </summary>
    Public Sub Bastir()
        Dim YerSayisi As Long = 0
        Dim TX As String
        Dim Yer, Yer1 As String
        Dim XL As Long = 0
        TX = ""
        Yer = ""
        Yer1 = ""
        Dim XLSKAYNAK As New DataTable
        Dim Body As String = ""
        Body = YAZSEC
        If Body = "" Then
            Body = XL_Hayir
        End If
        If Body = XL_Hayir Then
            ' Sets fixed port settings of 9600 baud, 8 data bits, no parity, one stop bit, no
            ' handshake and no timeouts. PortName is set to "COM6" here, but it is replaced with
            ' YAZPORT before the port opens.
            With SerialPort1
                .BaudRate = 9600
                .DataBits = 8
                .DiscardNull = False
                .DtrEnable = False
                .Handshake = IO.Ports.Handshake.None
                .Parity = IO.Ports.Parity.None
                .ParityReplace = 63
                .PortName = "COM6"
                .ReadBufferSize = 4096
                .ReadTimeout = -1
                .ReceivedBytesThreshold = 1
                .RtsEnable = False
                .StopBits = IO.Ports.StopBits.One
                .WriteBufferSize = 2048
                .WriteTimeout = -1

            End With
            ' Closing first resets a port left open by an earlier print. Errors are swallowed so
            ' an already closed port does not stop printing.
            Try
                SerialPort1.Close()
                SerialPort1.PortName = YAZPORT
            Catch ex As Exception
            End Try
            ' If the port cannot be opened, a message shows and nothing is sent.
            Try
                SerialPort1.PortName = YAZPORT
                SerialPort1.Open()
            Catch ex As Exception
                MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
                Exit Sub
            End Try

            ' A nonzero YAZDARALT is sent once, as a one-character line, before any grid row.
            If YAZDARALT <> 0 Then
                Try
                    SerialPort1.WriteLine(Chr(YAZDARALT))
                Catch ex As Exception
                    MsgBox("Port Daralt : " & ex.Message)
                    SerialPort1.Close()
                    Exit Sub
                End Try
            End If
            ' Above 100, the row count drops to SONSATIR, the highest row Yerlestir wrote. For
            ' example, after the clamp to 1024 with SONSATIR 12, only 12 lines are sent.
            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            For YerSayisi = 1 To YAZSATIR
                ' Every line starts with one space, so grid column 1 prints at the second
                ' position.
                TX = " "
                For XL = 1 To YAZSUTUN
                    TX = TX & CStr(SAYFA(YerSayisi, XL))
                Next
                Try
                    If TX = "" Then TX = " "
                    TX = TURK(TX, 0)
                    SerialPort1.WriteLine(TX)
                    ' Waits YAZBEKLE milliseconds after each line to pace output to the device.
                    System.Threading.Thread.Sleep(YAZBEKLE)
                Catch ex As Exception
                    MsgBox("Port Yazdir : " & ex.Message)
                    Try
                        SerialPort1.Close()
                    Catch ex2 As Exception
                    End Try
                    Exit Sub
                End Try

            Next
            Try
                SerialPort1.Close()
            Catch ex As Exception
                MsgBox("Port Kapa : " & ex.Message)
                Exit Sub
            End Try
        Else
            ' The file branch overwrites out.txt in the current directory and builds rows the same
            ' way, without the delay.
            Dim yaz As New IO.StreamWriter("out.txt", False)
            If YAZDARALT <> 0 Then
                yaz.WriteLine(Chr(YAZDARALT))
            End If
            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            For YerSayisi = 1 To YAZSATIR
                TX = " "
                For XL = 1 To YAZSUTUN
                    TX = TX & CStr(SAYFA(YerSayisi, XL))
                Next
                If TX = "" Then TX = " "
                TX = TURK(TX, 0)
                yaz.WriteLine(TX)

            Next
            yaz.Flush()
            yaz.Close()

            Try
                ' The external program gets out.txt as its argument. If it cannot start, only a
                ' message shows and the file is kept.
                Process.Start("\Program Files\obdeto\YAZDIR.EXE", "out.txt")
            Catch ex1 As Exception
                MsgBox(ex1.Message)
            End Try
        End If

    End Sub
    ' 처리 필드
    Public Sub Yerlestir(ByVal V As String, ByVal Yer As String, ByVal Sira As Long)

        ' V holds six comma-separated fields: row, start column, width, BICIM, type and field
        ' name. For example, "2,5,10,L,text,a_adi" gives SATIR 2, BASLANGIC 5, ARALIK 10, BICIM
        ' "L", TUR "text" and CEV "a_adi". The last field takes the whole rest of the line.
        Dim TX As String = ""
        Dim ARALIK, BASLANGIC, SEC, SATIR As Long
        BASLANGIC = 0
        ARALIK = 0
        Dim XX As String
        Dim TUR, CEV, BICIM As String
        TUR = ""
        CEV = ""
        BICIM = ""
        XX = ""
        SEC = 0

        TX = V
        SATIR = Val(Trim(Mid(TX, 1, InStr(TX, ",") - 1)))

        TX = Mid(TX, InStr(TX, ",") + 1, Len(TX))
        BASLANGIC = Val(Trim(Mid(TX, 1, InStr(TX, ",") - 1)))
        TX = Mid(TX, InStr(TX, ",") + 1, Len(TX))
        ARALIK = Val(Trim(Mid(TX, 1, InStr(TX, ",") - 1)))
        TX = Mid(TX, InStr(TX, ",") + 1, Len(TX))
        BICIM = Trim(Mid(TX, 1, InStr(TX, ",") - 1))
        TX = Mid(TX, InStr(TX, ",") + 1, Len(TX))
        TUR = Trim(Mid(TX, 1, InStr(TX, ",") - 1))
        TX = Mid(TX, InStr(TX, ",") + 1, Len(TX))
        CEV = Trim(TX)
        ' The value comes from Tablo row Sira, column CEV. A and C lines pass Sira 0, so they
        ' always read the first row.
        XX = Trim(NULx(Tablo, Sira, CEV))
        ' "tarih" and "saat" ignore the field and use the current date or time. The para kinds
        ' format Val of the text with grouping and 2, 1, 2 or 3 decimals, so "1234.5" under para
        ' becomes "1,234.50". Any type not listed keeps the text unchanged.
        Select Case LCase(TUR)
            Case "text"
                XX = XX
            Case "tarih"
                XX = CDate(Now).ToShortDateString
            Case "saat"
                XX = CDate(Now).ToShortTimeString
            Case "para"
                XX = Format(Val(XX), "##,###0.00")
            Case "para1"
                XX = Format(Val(XX), "##,###0.0")
            Case "para2"
                XX = Format(Val(XX), "##,###0.00")
            Case "para3"
                XX = Format(Val(XX), "##,###0.000")
            Case "yazi"
                XX = SOKU(XX)
            Case "chr"
                XX = Chr(Val(XX))
            Case Else
        End Select
        XX = Yasla(XX, ARALIK, BICIM)

        ' Adding Sira moves B lines down one row per record. A B line for row 10 lands on row 10
        ' for record 0 and row 12 for record 2. EBSATIR keeps the highest such row, and SONSATIR
        ' never goes below it.
        SATIR = SATIR + Sira
        If SATIR > EBSATIR Then
            EBSATIR = SATIR
            If EBSATIR > SONSATIR Then SONSATIR = EBSATIR
        End If


        ' A negative row is placed below EBSATIR. For example, -2 with EBSATIR 14 gives row 16.
        ' This check runs after the EBSATIR update, so it can only raise SONSATIR.
        If SATIR < 0 Then
            SATIR = EBSATIR + (SATIR * -1)
            If SATIR > SONSATIR Then SONSATIR = SATIR
        End If

        ' Writes ARALIK cells one character each, starting at BASLANGIC. Where XX is shorter, Mid
        ' yields "" for those cells. If an index falls outside SAYFA's bounds, the text is shown
        ' in a message and the rest of the field is skipped.
        Try
            For SEC = 0 To ARALIK - 1
                SAYFA(SATIR, BASLANGIC + SEC) = CStr(Mid(XX, SEC + 1, 1))

            Next

        Catch ex As Exception
            MsgBox(XX)
        End Try

    End Sub
    ' 출력 필드
    Public Sub Yazdir(ByVal Fno As Long)

        ' Fno is the a_id of the record to print. The output layout depends both on the query
        ' result and on the layout file read below.
        Dim Tim As String
        Dim X As New DataTable
        Dim KayitTipi As String = ""
        Dim Kayit As String
        Dim TA_Sayisi As Long
        Dim SabitIrs As String
        Dim TB_Sayisi, TC_Sayisi As Long
        Dim SQL_Cumle As String = ""
        TA_Sayisi = 0
        TB_Sayisi = 0
        TC_Sayisi = 0
        Dim XL As Long = 0
        Dim Yer As Long = 0

        TIM = "\e-yaz\fis.txt"
        SabitIrs = ""
        SQL_Cumle = ""
        ' a_adeger and a_sdeger of the tbl_mtanim row with a_id 8 are joined into SabitIrs. That
        ' value is later embedded in the main query as a literal, with single quotes doubled.
        SQL_Cumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQL_Cumle = SQL_Cumle & " From tbl_mtanim "
        SQL_Cumle = SQL_Cumle & " Where  a_id = 8"
        X = SQL_TABLO(SQL_Cumle, "tanim")

        SabitIrs = NULA(X, 0, "a_adeger") & "" & NULA(X, 0, "a_sdeger")

        ' This first clear uses the YAZSATIR and YAZSUTUN left from the previous print, because
        ' the layout file has not been read yet.
        EBSATIR = 0 : SONSATIR = 0
        For XL = 1 To YAZSATIR
            For Yer = 1 To YAZSUTUN
                SAYFA(XL, Yer) = " "
            Next
        Next

        ' Label19 and Label16 must be recalculated before the query, because they are written into
        ' the SQL as Fat_Top (with VAT) and Fat_KdvsizToplam.
        Toplam_Bul()

        SQL_Cumle = ""
        SQL_Cumle = "SELECT tbl_mirsamas.a_tur AS Fat_Turu, tbl_mirsamas.a_id AS Fat_Id, tbl_mirsamas.a_cid AS Fat_CariId, tbl_mirsamas.a_tarih AS Fat_Tarih, "
        SQL_Cumle = SQL_Cumle & " tbl_mirsamas.a_irsno AS Fat_IrsNo, tbl_mirsamas.a_belge AS Fat_BelgeNo, tbl_mirsamas.a_tkdv AS Fat_KdvTutar, tbl_mirsamas.a_tisk AS Fat_IskTutar, tbl_mirsamas.a_tara AS Fat_AraTutar, "
        SQL_Cumle = SQL_Cumle & " tbl_mirsamas.a_ttop AS Fat_Tutar, tbl_mirsadet.a_sira AS Det_Sira, tbl_mirsadet.a_sid AS Det_StokId, tbl_mirsadet.a_mik AS Det_Miktar, "
        SQL_Cumle = SQL_Cumle & " tbl_mirsadet.a_brfiy AS Det_BrFiyat, tbl_mirsadet.a_kdvy AS Det_KdvYuzde, tbl_mirsadet.a_isky AS Det_IskYuzde, tbl_mirsadet.a_kdvt AS Det_KdvTutar, "
        SQL_Cumle = SQL_Cumle & " tbl_mirsadet.a_iskt AS Det_IskTutar, tbl_mirsadet.a_tutar AS Det_Tutar, tbl_mstok.a_kod AS Stok_Kodu, tbl_mstok.a_adi AS Stok_Adi, "
        SQL_Cumle = SQL_Cumle & " tbl_mstok.a_birim AS Stok_Birim, tbl_mstok.a_barkod AS Stok_Barkod, tbl_mstok.a_sisk AS Stok_SatIsk, tbl_mstok.a_skdv AS Stok_SatKdv, "
        SQL_Cumle = SQL_Cumle & " tbl_mstok.a_sfiyat AS Stok_SatFiyat, tbl_mstok.a_giren AS Stok_Giren, tbl_mstok.a_cikan AS Stok_Cikan, tbl_mstok.a_kalan AS Stok_Kalan, "
        SQL_Cumle = SQL_Cumle & " tbl_mcari.a_kod AS Cari_Kodu, tbl_mcari.a_adi AS Cari_Adi, tbl_mcari.a_fadres1 AS Cari_Adres1, tbl_mcari.a_fadres2 AS Cari_Adres2, "
        SQL_Cumle = SQL_Cumle & " tbl_mcari.a_fadres3 AS Cari_Adres3, tbl_mcari.a_ftel AS Cari_Tel, tbl_mcari.a_ffax AS Cari_Fax, tbl_mcari.a_vn AS Cari_VergiNo, "
        SQL_Cumle = SQL_Cumle & " tbl_mcari.a_vd AS Cari_VergiDaire, tbl_mcari.a_bbakiye AS Cari_Borc, tbl_mcari.a_abakiye AS Cari_Alacak, tbl_mcari.a_bakiye AS Cari_Bakiye, "
        SQL_Cumle = SQL_Cumle & " tbl_mirsadet.a_brfiy * tbl_mirsadet.a_mik As Det_AraTutar, "
        ' The label totals are inlined as numeric constants, so every result row carries the same
        ' values.
        SQL_Cumle = SQL_Cumle & " " & Val(Label19.Text) & " As Fat_Top, "
        SQL_Cumle = SQL_Cumle & " " & Val(Label16.Text) & " As Fat_KdvsizToplam, "
        SQL_Cumle = SQL_Cumle & " '" & Replace(SabitIrs, "'", "''") & "' As Fat_Sabitirsaliyeno, "
        SQL_Cumle = SQL_Cumle & " tbl_mirsadet.a_ack AS Det_Aciklama, "
        SQL_Cumle = SQL_Cumle & " tbl_mirsamas.a_ack AS Fat_Aciklama, "
        SQL_Cumle = SQL_Cumle & " tbl_mirsamas.a_isk AS Fat_IskOran "
        SQL_Cumle = SQL_Cumle & " FROM tbl_mirsamas INNER JOIN"
        SQL_Cumle = SQL_Cumle & " tbl_mirsadet ON tbl_mirsamas.a_tur = tbl_mirsadet.a_tur AND tbl_mirsamas.a_id = tbl_mirsadet.a_id INNER JOIN"
        SQL_Cumle = SQL_Cumle & " tbl_mstok ON tbl_mirsadet.a_sid = tbl_mstok.a_id INNER JOIN"
        SQL_Cumle = SQL_Cumle & " tbl_mcari ON tbl_mirsamas.a_cid = tbl_mcari.a_id"
        SQL_Cumle = SQL_Cumle & " WHERE (tbl_mirsamas.a_tur = 98) AND (tbl_mirsamas.a_id = " & Fno & ")"
        ' Tablo is shared state: Yerlestir reads field values from it, and its row count sets how
        ' many times the B lines repeat.
        Tablo = SQL_TABLO(SQL_Cumle, "fatdok")

        ' Text matching none of these names keeps fis.txt, the default set above.
        If ComboBox1.Text = "Fatura" Then TIM = "\e-yaz\fis.txt"
        If ComboBox1.Text = "Dekont" Then TIM = "\e-yaz\dekont.txt"
        If ComboBox1.Text = "Fis1" Then TIM = "\e-yaz\fis1.txt"
        If ComboBox1.Text = "Fis2" Then TIM = "\e-yaz\fis2.txt"
        If ComboBox1.Text = "Fis3" Then TIM = "\e-yaz\fis3.txt"
        Kayit = ""
        Try
            Using rdr As New IO.StreamReader(TIM)
                Do
                    Kayit = rdr.ReadLine
                    ' With strings, comparing against Nothing treats it as "", so blank lines are
                    ' skipped as well. The loop ends when ReadLine returns Nothing at end of file.
                    If Kayit <> Nothing Then
                        Kayit = Trim(Kayit)
                        ' A tag line sets or clears the current section and empties Kayit so the
                        ' tag itself is not stored. Lines outside any section, and lines in S, are
                        ' ignored. For P, SAT and SUT, the last line wins.
                        Select Case Kayit
                            Case "<A>"
                                KayitTipi = "A" : Kayit = ""
                            Case "<B>"
                                KayitTipi = "B" : Kayit = ""
                            Case "<C>"
                                KayitTipi = "C" : Kayit = ""
                            Case "<S>"
                                KayitTipi = "S" : Kayit = ""
                            Case "<P>"
                                KayitTipi = "P" : Kayit = ""
                            Case "<SAT>"
                                KayitTipi = "SAT" : Kayit = ""
                            Case "<SUT>"
                                KayitTipi = "SUT" : Kayit = ""
                            Case "</A>"
                                KayitTipi = "" : Kayit = ""
                            Case "</B>"
                                KayitTipi = "" : Kayit = ""
                            Case "</C>"
                                KayitTipi = "" : Kayit = ""
                            Case "</S>"
                                KayitTipi = "" : Kayit = ""
                            Case "</P>"
                                KayitTipi = "" : Kayit = ""
                            Case "</SAT>"
                                KayitTipi = "" : Kayit = ""
                            Case "</SUT>"
                                KayitTipi = "" : Kayit = ""
                        End Select


                        If Kayit = "" Then
                        Else
                            Select Case KayitTipi
                                Case "A"
                                    TA_Sayisi = TA_Sayisi + 1
                                    ' TA, TB and TC are filled from index 1, matching the loops
                                    ' that later read them.
                                    TA(TA_Sayisi) = Kayit
                                Case "B"
                                    TB_Sayisi = TB_Sayisi + 1
                                    TB(TB_Sayisi) = Kayit
                                Case "C"
                                    TC_Sayisi = TC_Sayisi + 1
                                    TC(TC_Sayisi) = Kayit
                                Case "S"
                                Case "P"
                                    YAZPORT = Kayit
                                Case "SAT"
                                    YAZSATIR = Val(Trim(Kayit))
                                Case "SUT"
                                    YAZSUTUN = Val(Trim(Kayit))
                            End Select
                        End If
                    End If
                Loop Until Kayit Is Nothing
                rdr.Close()
            End Using
        Catch ex As Exception
            ' If reading fails, nothing is printed.
            If LNG = "E" Then
                ' Any read error shows the file path and ends without printing. Grid contents and
                ' earlier settings are left as they were.
                MsgBox("Evrak Tasarımı Okunamadı : " & TIM)
            Else
                MsgBox("Document Design can not be read : " & TIM)
            End If
            Exit Sub

        End Try
        '베낀 시트 다시 채우기
        If YAZSATIR < 0 Or YAZSATIR > 1024 Then
            YAZSATIR = 1024
        End If
        If YAZSUTUN < 0 Or YAZSUTUN > 136 Then
            YAZSUTUN = 136
        End If
        For XL = 1 To YAZSATIR
            For Yer = 1 To YAZSUTUN
                SAYFA(XL, Yer) = " "
            Next
        Next
        '테이블A
        For XL = 1 To TA_Sayisi
            ' A lines are placed once, with no row offset.
            Yerlestir(TA(XL), "A", 0)
        Next
        '테이블B
        For Yer = 0 To Tablo.Rows.Count - 1
            ' Each B line is placed once per result row, with Yer as the offset, which also
            ' advances EBSATIR.
            For XL = 1 To TB_Sayisi
                Yerlestir(TB(XL), "B", Yer)
            Next
        Next
        '테이블C
        For XL = 1 To TC_Sayisi
            ' C lines come after every B line, so their negative rows stack below the last detail
            ' row.
            Yerlestir(TC(XL), "C", 0)
        Next
        '인쇄
        Bastir()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Disposing the form closes it without printing.
        Me.Dispose()
        Exit Sub
    End Sub

    Public Sub Toplam_Bul()
        ' Label16 gets the a_tutar total, Label18 the a_kdvt total, and Label19 their sum. Yazdir
        ' must call this before building its query, because it reads Label16 and Label19.
        Label16.Text = Toplam_Bul("a_tutar")
        Label18.Text = Toplam_Bul("a_kdvt")
        Label19.Text = Val(Label16.Text) + Val(Label18.Text)
    End Sub

    ''' <summary>
    ''' Adds column Alan over every row of kalem using NULD, then passes the sum through kurus with
    ''' NOKTA. An empty kalem makes Adet -1, so the loop is skipped and the sum stays 0.
    ''' </summary>
    Public Function Toplam_Bul(ByVal Alan As String) As Double
        Dim Durum As Long = 0
        Dim Adet As Long = 0

        Dim Sonuc As Double = 0
        Try
            Adet = kalem.Rows.Count - 1
        Catch ex As Exception
            Toplam_Bul = Sonuc
        End Try

        For Durum = 0 To Adet
            Sonuc = Sonuc + NULD(kalem, Durum, Alan)
        Next
        Toplam_Bul = kurus(Sonuc, NOKTA)
    End Function

End Class
