' Builds a text printout of one invoice by filling a character grid, SAYFA, from a layout template
' and sending that grid out line by line. Yazdir loads the invoice, its lines, stock and customer
' fields into the shared Tablo, chooses a layout file from ComboBox1, and reads the file's A, B
' and C field definitions plus its port and page size. Yerlestir formats each field and writes it
' into SAYFA, tracking the deepest rows reached in EBSATIR and SONSATIR. Bastir then sends the
' grid to the serial port named in the layout, or to out.txt for an external program. Toplam_Bul
' must fill the total labels before the invoice query is built, because the query embeds them as
' constants.
Partial Public Class sipalis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the first YAZSATIR rows of SAYFA, YAZSUTUN cells each, through TURK as text lines. An
    ''' empty YAZSEC is treated as XL_Hayir.
    ''' </summary>
    Sub Bastir()
        Dim ZOR As Exception
        Dim sira, ascii, sutun As Int64
        sira = 0
        sutun = 0
        Dim yazi, SEC, DAR As String
        yazi = "" : SEC = "" : DAR = ""
        Dim mete As New DataTable
        SEC = YAZSEC
        If SEC = "" Then
            SEC = XL_Hayir
        End If
        ' XL_Hayir selects the serial port; any other value writes a file and starts a separate
        ' program to handle it.
        Select Case SEC
            Case XL_Hayir
                SerialPort1.BaudRate = 9600
                SerialPort1.DataBits = 8
                SerialPort1.DiscardNull = False
                SerialPort1.DtrEnable = False
                SerialPort1.Handshake = System.IO.Ports.Handshake.None
                SerialPort1.Parity = System.IO.Ports.Parity.None
                SerialPort1.ParityReplace = CType(63, Byte)
                SerialPort1.PortName = "COM6"
                SerialPort1.ReadBufferSize = 4096
                SerialPort1.ReadTimeout = -1
                SerialPort1.ReceivedBytesThreshold = 1
                SerialPort1.RtsEnable = False
                SerialPort1.StopBits = System.IO.Ports.StopBits.One
                SerialPort1.WriteBufferSize = 2048
                SerialPort1.WriteTimeout = -1
                ' PortName cannot be changed while the port is open, so the port is closed first.
                ' A failure here is ignored because the Open below reports any real problem.
                Try
                    SerialPort1.Close()
                    SerialPort1.PortName = YAZPORT
                Catch ex As Exception
                End Try
                Try
                    SerialPort1.PortName = YAZPORT
                    SerialPort1.Open()
                Catch ex As Exception
                    MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
                    Exit Sub
                End Try
                ' A nonzero YAZDARALT is sent as a single character code followed by a line end,
                ' before any page row.
                If YAZDARALT <> 0 Then
                    Try
                        SerialPort1.WriteLine(Chr(YAZDARALT))
                    Catch ex As Exception
                        MsgBox("Port Daralt : " & ex.Message)
                        SerialPort1.Close()
                        Exit Sub
                    End Try
                End If
                ' Above 100 rows only the rows up to SONSATIR, the deepest row Yerlestir wrote, are
                ' printed, so a long page does not feed blank lines.
                If YAZSATIR > 100 Then YAZSATIR = SONSATIR
                For sira = 1 To YAZSATIR
                    ' Each line starts with one space before the row's cells, so 80 columns give
                    ' 81 characters before TURK runs.
                    yazi = " "
                    For sutun = 1 To YAZSUTUN
                        yazi = yazi & SAYFA(sira, sutun)
                    Next
                    ' Any failed line shows a message, closes the port and abandons the rest of
                    ' the page.
                    Try
                        If yazi = "" Then yazi = " "
                        yazi = TURK(yazi, 0)
                        SerialPort1.WriteLine(yazi)
                        ' Pauses YAZBEKLE milliseconds after each line on the calling thread, so
                        ' 60 rows at 50 ms take at least 3 seconds.
                        System.Threading.Thread.Sleep(YAZBEKLE)
                    Catch ex As Exception
                        MsgBox("Port Yazdir : " & ex.Message)
                        SerialPort1.Close()
                        Exit Sub
                    End Try
                Next
                Try
                    SerialPort1.Close()
                Catch ex As Exception
                    MsgBox("Port Kapa : " & ex.Message)
                    Exit Sub
                End Try
            Case Else
                ' out.txt is overwritten, not appended, and is resolved against the current
                ' working directory.
                Dim dosya As New System.IO.StreamWriter("out.txt", False)
                ' ----------------------
                If YAZDARALT <> 0 Then
                    dosya.WriteLine(Chr(YAZDARALT))
                End If
                If YAZSATIR > 100 Then YAZSATIR = SONSATIR
                For sira = 1 To YAZSATIR
                    yazi = " "
                    For sutun = 1 To YAZSUTUN
                        yazi = yazi & SAYFA(sira, sutun)
                    Next
                    If yazi = "" Then yazi = " "
                    yazi = TURK(yazi, 0)
                    dosya.WriteLine(yazi)
                Next
                dosya.Flush()
                dosya.Close()
                '...........................................
                Try
                    ' If the program cannot be started, only its message is shown, and out.txt
                    ' stays on disk.
                    System.Diagnostics.Process.Start("\Program Files\obdeto\YAZDIR.EXE", "out.txt")
                Catch ZOR
                    MsgBox(ZOR.Message)
                End Try
                '...........................................
        End Select
    End Sub
    ''' <summary>
    ''' Places one template field into SAYFA. V holds six comma-separated parts: row, column, width,
    ''' alignment, type and field name. For example, row 3, column 10, width 8, type para and field
    ''' Det_Tutar with Sira 2 fill row 5, columns 10 to 17.
    ''' </summary>
    Sub Yerlestir(ByVal V As String, ByVal Yer As String, ByVal Sira As Int64)
        Dim pat As String
        Dim tip As String
        Dim yung, sutun, sat, Sira1 As Int64
        Dim yat As String
        Dim n As String
        Dim X As String
        pat = ""
        yung = 0
        sutun = 0
        sat = 0
        yat = ""
        Sira1 = 0
        X = ""
        n = ""
        tip = ""
        pat = V
        ' ---------------------------------------
        yung = Val(Trim(Mid(pat, 1, InStr(pat, ",", CompareMethod.Binary) - 1)))
        pat = Mid(pat, InStr(pat, ",", CompareMethod.Binary) + 1, Len(pat))
        sutun = Val(Trim(Mid(pat, 1, InStr(pat, ",", CompareMethod.Binary) - 1)))
        pat = Mid(pat, InStr(pat, ",", CompareMethod.Binary) + 1, Len(pat))
        sat = Val(Trim(Mid(pat, 1, InStr(pat, ",", CompareMethod.Binary) - 1)))
        pat = Mid(pat, InStr(pat, ",", CompareMethod.Binary) + 1, Len(pat))
        yat = Trim(Mid(pat, 1, InStr(pat, ",", CompareMethod.Binary) - 1))
        pat = Mid(pat, InStr(pat, ",", CompareMethod.Binary) + 1, Len(pat))
        tip = Trim(Mid(pat, 1, InStr(pat, ",", CompareMethod.Binary) - 1))
        pat = Mid(pat, InStr(pat, ",", CompareMethod.Binary) + 1, Len(pat))
        ' The field name is everything after the fifth comma, so it may itself contain commas.
        n = Trim(pat)
        ' ---------------------------------------
        X = Trim(NULx(Tablo, Sira, n))
        ' Type names are compared in lower case. An unknown type keeps the raw value, as text
        ' does. tarih and saat ignore the field and use the current date or time.
        Select Case LCase(tip)
            Case "text"
                X = X
            Case "tarih"
                X = Date.Now.ToShortDateString
            Case "saat"
                X = Date.Now.ToShortTimeString
            Case "para"
                ' Val always reads a point as the decimal mark and stops at the first non-numeric
                ' character, so "1234.5" becomes 1,234.50 under a culture with comma grouping.
                ' para and para2 give the same output.
                X = Format(Val(X), "##,###0.00")
            Case "para1"
                X = Format(Val(X), "##,###0.0")
            Case "para2"
                X = Format(Val(X), "##,###0.00")
            Case "para3"
                X = Format(Val(X), "##,###0.000")
            Case "yazi"
                X = SOKU(X)
            Case "chr"
                ' The field holds a character code, so 65 gives A.
                X = Chr(Val(X))
        End Select
        ' ---------------------------------------
        X = Yasla(X, sat, yat)
        '       ✓ Sayfaya yerleştir
        yung = yung + Sira
        ' ...........................
        If yung > EBSATIR Then EBSATIR = yung
        ' A negative row is relative: when row plus Sira is still negative, the field lands that
        ' many rows below EBSATIR, the deepest absolute row placed so far. For example, EBSATIR 20
        ' and row -2 give row 22. Relative rows do not raise EBSATIR, so several of them with the
        ' same offset share one base.
        If yung < 0 Then yung = EBSATIR + (yung * -1)
        ' SONSATIR records the deepest row written, absolute or relative, for Bastir's cut of long
        ' pages.
        If yung > SONSATIR Then SONSATIR = yung
        '...........................
        Try
            ' Writes exactly sat cells, one character of X each, starting at column sutun. A width
            ' of 0 or less writes nothing.
            For Sira1 = 0 To sat - 1
                SAYFA(yung, sutun + Sira1) = CType(Mid(X, Sira1 + 1, 1), Char)
            Next
        Catch ex As Exception
            ' A row or column outside SAYFA stops this field with a message showing its text.
            ' Cells already written stay, and later fields are still placed.
            MsgBox(X)
        End Try

    End Sub
    ''' <summary>
    ''' Prints invoice Fno of type 33 with the layout chosen in ComboBox1, then hands the filled
    ''' grid to Bastir.
    ''' </summary>
    Sub Yazdir(ByVal Fno As Int64)
        Dim dosya As String
        Dim SEC, Yer As String
        Dim SYR As String
        SYR = ""
        Dim mete As New DataTable
        Dim ASATIR As Int64 = 0
        Dim BSATIR As Int64 = 0
        Dim CSATIR As Int64 = 0
        Dim y, x As Int64
        x = 0
        y = 0
        dosya = "\e-yaz\fis.txt"
        ' ----------------------------------------------
        SEC = ""
        SYR = ""
        SYR = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SYR = SYR & " From tbl_mtanim "
        SYR = SYR & " Where  a_id = 8"
        ' Record 8 of tbl_mtanim supplies a fixed text, its a_adeger and a_sdeger joined, which
        ' the query returns as Fat_Sabitirsaliyeno.
        mete = SQL_TABLO(SYR, "tanim")
        SEC = NULA(mete, 0, "a_adeger") & "" & NULA(mete, 0, "a_sdeger")
        ' ----------------------------------------------
        EBSATIR = 0
        SONSATIR = 0
        For y = 1 To YAZSATIR
            For x = 1 To YAZSUTUN
                SAYFA(y, x) = " "
            Next
        Next
        ' ----------------------------------------------
        Toplam_Bul()
        ' ----------------------------------------------
        SYR = ""
        SYR = "SELECT tbl_mfatmas.a_tur AS Fat_Turu, tbl_mfatmas.a_id AS Fat_Id, tbl_mfatmas.a_cid AS Fat_CariId, tbl_mfatmas.a_tarih AS Fat_Tarih, "
        SYR = SYR & " tbl_mfatmas.a_irsno AS Fat_IrsNo, tbl_mfatmas.a_belge AS Fat_BelgeNo, tbl_mfatmas.a_tkdv AS Fat_KdvTutar, tbl_mfatmas.a_tisk AS Fat_IskTutar, tbl_mfatmas.a_tara AS Fat_AraTutar, "
        SYR = SYR & " tbl_mfatmas.a_ttop AS Fat_Tutar, tbl_mfatdet.a_sira AS Det_Sira, tbl_mfatdet.a_sid AS Det_StokId, tbl_mfatdet.a_mik AS Det_Miktar, "
        SYR = SYR & " tbl_mfatdet.a_brfiy AS Det_BrFiyat, tbl_mfatdet.a_kdvy AS Det_KdvYuzde, tbl_mfatdet.a_isky AS Det_IskYuzde, tbl_mfatdet.a_kdvt AS Det_KdvTutar, "
        SYR = SYR & " tbl_mfatdet.a_iskt AS Det_IskTutar, tbl_mfatdet.a_tutar AS Det_Tutar, tbl_mstok.a_kod AS Stok_Kodu, tbl_mstok.a_adi AS Stok_Adi, "
        SYR = SYR & " tbl_mstok.a_birim AS Stok_Birim, tbl_mstok.a_barkod AS Stok_Barkod, tbl_mstok.a_sisk AS Stok_SatIsk, tbl_mstok.a_skdv AS Stok_SatKdv, "
        SYR = SYR & " tbl_mstok.a_sfiyat AS Stok_SatFiyat, tbl_mstok.a_giren AS Stok_Giren, tbl_mstok.a_cikan AS Stok_Cikan, tbl_mstok.a_kalan AS Stok_Kalan, "
        SYR = SYR & " tbl_mcari.a_kod AS Cari_Kodu, tbl_mcari.a_adi AS Cari_Adi, tbl_mcari.a_fadres1 AS Cari_Adres1, tbl_mcari.a_fadres2 AS Cari_Adres2, "
        SYR = SYR & " tbl_mcari.a_fadres3 AS Cari_Adres3, tbl_mcari.a_ftel AS Cari_Tel, tbl_mcari.a_ffax AS Cari_Fax, tbl_mcari.a_vn AS Cari_VergiNo, "
        SYR = SYR & " tbl_mcari.a_vd AS Cari_VergiDaire, tbl_mcari.a_bbakiye AS Cari_Borc, tbl_mcari.a_abakiye AS Cari_Alacak, tbl_mcari.a_bakiye AS Cari_Bakiye, "
        SYR = SYR & " tbl_mfatdet.a_brfiy * tbl_mfatdet.a_mik As Det_AraTutar, "
        ' Label19 and Label16 must already hold the totals with and without VAT, so Toplam_Bul has to
        ' run before this query.
        SYR = SYR & " " & Val(Label19.Text) & " As Fat_Top, "
        SYR = SYR & " " & Val(Label16.Text) & " As Fat_KdvsizToplam, "
        ' Single quotes in SEC are doubled so the text stays one SQL string literal.
        SYR = SYR & " '" & Replace(SEC, "'", "''") & "' As Fat_Sabitirsaliyeno, "
        SYR = SYR & " tbl_mfatdet.a_ack AS Det_Aciklama, "
        SYR = SYR & " tbl_mfatmas.a_ack AS Fat_Aciklama, "
        SYR = SYR & " tbl_mfatmas.a_isk AS Fat_IskOran "
        SYR = SYR & " FROM tbl_mfatmas INNER JOIN"
        SYR = SYR & " tbl_mfatdet ON tbl_mfatmas.a_tur = tbl_mfatdet.a_tur AND tbl_mfatmas.a_id = tbl_mfatdet.a_id INNER JOIN"
        SYR = SYR & " tbl_mstok ON tbl_mfatdet.a_sid = tbl_mstok.a_id INNER JOIN"
        SYR = SYR & " tbl_mcari ON tbl_mfatmas.a_cid = tbl_mcari.a_id"
        ' All joins are inner, so a detail line without a matching stock record yields no row, and
        ' an invoice without a matching customer yields none at all.
        SYR = SYR & " WHERE (tbl_mfatmas.a_tur = 33) AND (tbl_mfatmas.a_id = " & Fno & ")"
        Tablo = SQL_TABLO(SYR, "fatdok")
        ' ----------------------------------------------
        If ComboBox1.Text = "Fatura" Then dosya = "\e-yaz\fis.txt"
        If ComboBox1.Text = "Dekont" Then dosya = "\e-yaz\dekont.txt"
        If ComboBox1.Text = "Fis1" Then dosya = "\e-yaz\fis1.txt"
        If ComboBox1.Text = "Fis2" Then dosya = "\e-yaz\fis2.txt"
        If ComboBox1.Text = "Fis3" Then dosya = "\e-yaz\fis3.txt"

        ' ----------------------------------------------
        Yer = ""
        SYR = ""
        Try
            Using okn As New System.IO.StreamReader(dosya)
                Do
                    SYR = okn.ReadLine()
                    ' Comparing with Nothing treats an empty string as equal, so blank lines are
                    ' skipped just like tag lines.
                    If SYR <> Nothing Then
                        SYR = Trim(SYR)
                        ' Tags must stand alone on a line after trimming. An opening tag sets the
                        ' section for the lines that follow, and a closing tag clears it.
                        Select Case SYR
                            Case "<A>"
                                Yer = "A"
                                SYR = ""
                            Case "<B>"
                                Yer = "B"
                                SYR = ""
                            Case "<C>"
                                Yer = "C"
                                SYR = ""
                            Case "<S>"
                                Yer = "S"
                                SYR = ""
                            Case "<P>"
                                Yer = "P"
                                SYR = ""
                            Case "<SAT>"
                                Yer = "SAT"
                                SYR = ""
                            Case "<SUT>"
                                Yer = "SUT"
                                SYR = ""
                            Case "</A>"
                                Yer = ""
                                SYR = ""
                            Case "</B>"
                                Yer = ""
                                SYR = ""
                            Case "</C>"
                                Yer = ""
                                SYR = ""
                            Case "</S>"
                                Yer = ""
                                SYR = ""
                            Case "</P>"
                                Yer = ""
                                SYR = ""
                            Case "</SAT>"
                                Yer = ""
                                SYR = ""

                            Case "</SUT>"
                                Yer = ""
                                SYR = ""
                        End Select
                        ' Lines outside any section are ignored. TA, TB and TC are filled from
                        ' index 1, and only the first ASATIR, BSATIR and CSATIR entries are
                        ' placed, so leftovers from a longer earlier template are never used.
                        If SYR <> "" Then
                            Select Case Yer
                                Case "A"
                                    ASATIR = ASATIR + 1
                                    TA(ASATIR) = SYR
                                Case "B"
                                    BSATIR = BSATIR + 1
                                    TB(BSATIR) = SYR
                                Case "C"
                                    CSATIR = CSATIR + 1
                                    TC(CSATIR) = SYR
                                ' Lines in the S section are read and dropped.
                                Case "S"
                                Case "P"
                                    YAZPORT = SYR
                                Case "SAT"
                                    ' If several lines fall in P, SAT or SUT, the last one wins.
                                    ' Without these sections, YAZPORT, YAZSATIR and YAZSUTUN keep
                                    ' their previous values.
                                    YAZSATIR = Val(Trim(SYR))
                                Case "SUT"
                                    YAZSUTUN = Val(Trim(SYR))
                                Case Else
                            End Select
                        End If
                    End If
                Loop Until SYR Is Nothing
                okn.Close()
            End Using
        Catch ex As Exception
            ' A missing or unreadable template stops the print before anything is placed or sent.
            MsgBox("Evrak Tasarımı Okunamadı : " & dosya)
            Exit Sub
        End Try
        '   -----------------------------------------------------------------------
        If YAZSATIR < 0 Or YAZSATIR > 1024 Then YAZSATIR = 1024
        If YAZSUTUN < 0 Or YAZSUTUN > 136 Then YAZSUTUN = 136
        ' ----------------------------------------------
        For y = 1 To YAZSATIR
            For x = 1 To YAZSUTUN
                SAYFA(y, x) = " "
            Next
        Next
        ' ------------------------------------------------------------
        For y = 1 To ASATIR
            Call Yerlestir(TA(y), "A", 0)
        Next
        ' ------------------------------------------------------------
        For x = 0 To Tablo.Rows.Count - 1
            For y = 1 To BSATIR
                Call Yerlestir(TB(y), "B", x)
            Next
        Next
        ' ------------------------------------------------------------
        For y = 1 To CSATIR
            Call Yerlestir(TC(y), "C", 0)
        Next
        ' Bastir uses the YAZPORT, YAZSATIR and YAZSUTUN values just loaded from the template.
        Call Bastir()
    End Sub
    ''' <summary>
    ''' Puts the a_kdvt total in Label18 and the a_tutar total in Label19, then their difference in
    ''' Label16; for example, 118 and 18 give 100.
    ''' </summary>
    Sub Toplam_Bul()
        Label18.Text = Toplam_Bul("a_kdvt")
        Label19.Text = Toplam_Bul("a_tutar")
        Label16.Text = Val(Label19.Text) - Val(Label18.Text)
    End Sub
    ''' <summary>
    ''' Calls with a column name resolve to this overload, while the argument-less Toplam_Bul is the
    ''' Sub above. It sums column Alan over the rows of kalem through NULD.
    ''' </summary>
    Public Function Toplam_Bul(ByVal Alan As String) As Double
        Dim sira, son As Int64
        Dim deg, top As Double
        sira = 0
        son = 0
        deg = 0
        Try
            son = kalem.Rows.Count - 1
        Catch ZOR As Exception
            top = deg
        End Try
        ' An empty kalem gives son -1, so the loop does not run and the sum is 0.
        For sira = 0 To son
            deg = deg + NULD(kalem, sira, Alan)
        Next
        ' The raw sum goes through kurus with NOKTA; for example, rows of 10.5 and 4.25 give 14.75
        ' before kurus.
        top = kurus(deg, NOKTA)
        Return top
    End Function
End Class
