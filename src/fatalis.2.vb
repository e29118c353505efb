' Builds a text page of invoice data in the character grid SAYFA, following a text design file,
' and then prints it. Yazdir queries one invoice and reads the design file chosen in ComboBox1
' into a group placed once (TA), a group repeated for each result row (TB), a group placed after
' them (TC), and port and page-size settings. Yazdir then calls Yerlestir for each design line.
' Yerlestir formats a value from the shared query result Tablo, writes it into SAYFA, and moves
' the lowest filled rows EBSATIR and SONSATIR down. Bastir runs last and sends each grid row
' either to SerialPort1 or to out.txt for an external program.
Partial Public Class fatalis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends rows 1 to YAZSATIR of SAYFA to the output, so Yazdir must fill the grid and set
    ''' YAZSATIR and YAZSUTUN first.
    ''' </summary>
    Public Sub Bastir()

        Dim r As Long = 0
        Dim x As String
        Dim y As String
        Dim yer As Long = 0
        Dim GELEN_ETIKET As String
        x = ""
        y = ""
        GELEN_ETIKET = ""

        Dim Tbl As New DataTable
        Dim PORTYAZ As String = ""
        PORTYAZ = YAZSEC
        ' An empty YAZSEC is treated like XL_Hayir, which selects the serial port branch; any
        ' other value uses the file branch.
        If PORTYAZ = "" Then PORTYAZ = XL_Hayir
        If PORTYAZ = XL_Hayir Then
            Me.SerialPort1.BaudRate = 9600
            Me.SerialPort1.DataBits = 8
            Me.SerialPort1.DiscardNull = False
            Me.SerialPort1.DtrEnable = False
            Me.SerialPort1.Handshake = IO.Ports.Handshake.None
            Me.SerialPort1.Parity = IO.Ports.Parity.None
            Me.SerialPort1.ParityReplace = CType(63, Byte)
            ' PortName can only be set on a closed port, so COM6 is assigned only when the port is
            ' not open.
            If Not Me.SerialPort1.IsOpen Then Me.SerialPort1.PortName = "COM6"
            Me.SerialPort1.ReadBufferSize = 4096
            Me.SerialPort1.ReadTimeout = -1
            Me.SerialPort1.ReceivedBytesThreshold = 1
            Me.SerialPort1.RtsEnable = False
            Me.SerialPort1.StopBits = IO.Ports.StopBits.One
            Me.SerialPort1.WriteBufferSize = 2048
            Me.SerialPort1.WriteTimeout = -1
            ' Closing first lets the port name change to YAZPORT even if a previous print left the
            ' port open; errors here are ignored because the next block reports them.
            Try
                Me.SerialPort1.Close()
                Me.SerialPort1.PortName = YAZPORT
            Catch ex As Exception
            End Try
            Try
                Me.SerialPort1.PortName = YAZPORT
                Me.SerialPort1.Open()
            Catch ex As Exception
                MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
                Exit Sub
            End Try
            ' A nonzero YAZDARALT is sent as a single character on its own line before the page
            ' rows.
            If YAZDARALT <> 0 Then
                Try
                    Me.SerialPort1.WriteLine(Chr(YAZDARALT))
                Catch ex As Exception
                    MsgBox("Port Daralt : " & ex.Message)
                    Exit Sub
                End Try
            End If

            ' A row count above 100 is cut to SONSATIR, the lowest row filled by Yerlestir. With
            ' SAT 1024 and data down to row 38, 38 lines print; with SAT 60, all 60 lines print
            ' even when blank. YAZSATIR itself is overwritten.
            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            For r = 1 To YAZSATIR
                ' Each line is one leading space followed by YAZSUTUN cells, so YAZSUTUN 80 gives
                ' 81 characters before TURK.
                x = " "
                For yer = 1 To YAZSUTUN
                    x = x & SAYFA(r, yer)
                Next yer
                Try
                    If x = "" Then x = " "
                    x = TURK(x, 0)
                    Me.SerialPort1.WriteLine(x)
                    ' Pauses YAZBEKLE milliseconds after each line, so the device can keep up.
                    System.Threading.Thread.Sleep(YAZBEKLE)
                Catch ex As Exception
                    MsgBox("Port Yazdir : " & ex.Message)
                    Exit Sub
                End Try
            Next r
            Try
                Me.SerialPort1.Close()
            Catch ex As Exception
                MsgBox("Port Kapa : " & ex.Message)
                Exit Sub
            End Try
        Else
            ' Overwrites out.txt in the working directory, then writes the same lines as the
            ' serial branch without pauses.
            Dim oku As New IO.StreamWriter("out.txt", False)
            If YAZDARALT <> 0 Then oku.WriteLine(Chr(YAZDARALT))
            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            For r = 1 To YAZSATIR
                x = " "
                For yer = 1 To YAZSUTUN
                    x = x & SAYFA(r, yer)
                Next yer
                If x = "" Then x = " "
                x = TURK(x, 0)
                oku.WriteLine(x)
            Next r
            oku.Flush()
            oku.Close()
            Try
                ' The printing program is started with out.txt as its argument; the file is
                ' flushed and closed beforehand so the program sees every line.
                System.Diagnostics.Process.Start("\Program Files\obdeto\YAZDIR.EXE", "out.txt")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Parses one design line of the form row, column, length, alignment, format, field. It fetches
    ''' the field from row Sira of Tablo, formats it, and writes exactly length characters into
    ''' SAYFA.
    ''' </summary>
    Public Sub Yerlestir(ByVal V As String, ByVal Yer As String, ByVal Sira As Long)
        Dim METIN As String = ""
        Dim SY As Long = Nothing
        Dim SX As Long = Nothing
        Dim AL As Long = Nothing
        Dim TIP As String = ""
        Dim BICIM As String = ""
        Dim SABIT As String = ""
        Dim DEGER As String = ""
        Dim KSR As Long = 0

        METIN = V
        ' Splits V at each comma; "3, 10, 8, R, para, Fat_Tutar" gives SY 3, SX 10, AL 8, TIP "R"
        ' and BICIM "para". V needs at least five commas, because a missing one makes InStr return
        ' 0, and Mid with length -1 throws before the Try below.
        SY = Val(Trim((Mid(METIN, 1, InStr(METIN, ",") - 1))))
        METIN = Mid(METIN, InStr(METIN, ",") + 1, Len(METIN))
        SX = Val(Trim((Mid(METIN, 1, InStr(METIN, ",") - 1))))
        METIN = Mid(METIN, InStr(METIN, ",") + 1, Len(METIN))
        AL = Val(Trim((Mid(METIN, 1, InStr(METIN, ",") - 1))))
        METIN = Mid(METIN, InStr(METIN, ",") + 1, Len(METIN))
        TIP = Trim((Mid(METIN, 1, InStr(METIN, ",") - 1)))
        METIN = Mid(METIN, InStr(METIN, ",") + 1, Len(METIN))
        BICIM = Trim((Mid(METIN, 1, InStr(METIN, ",") - 1)))
        METIN = Mid(METIN, InStr(METIN, ",") + 1, Len(METIN))
        ' The field name is everything after the fifth comma, so it may itself contain commas.
        SABIT = Trim(METIN)
        ' Sira selects the result row, so each detail line reads its own row of the invoice query.
        DEGER = Trim(NULx(Tablo, Sira, SABIT))

        ' A format not listed leaves the value unchanged. tarih and saat ignore the field and use
        ' the current date or time.
        Select Case LCase((BICIM))
            Case "text"
                DEGER = DEGER
            Case "tarih"
                DEGER = Now.ToShortDateString
            Case "saat"
                DEGER = Now.ToShortTimeString
            Case "para"
                ' Under a culture that uses "," and ".", "1234.5" becomes "1,234.50"; para and
                ' para2 give the same output.
                DEGER = Format(Val(DEGER), "##,###0.00")
            Case "para1"
                DEGER = Format(Val(DEGER), "##,###0.0")
            Case "para2"
                DEGER = Format(Val(DEGER), "##,###0.00")
            Case "para3"
                DEGER = Format(Val(DEGER), "##,###0.000")
            Case "yazi"
                DEGER = SOKU(DEGER)
            Case "chr"
                ' The field holds a character code, and Val turns it into the character with that
                ' code.
                DEGER = Chr(Val(DEGER))
        End Select

        ' Yasla receives the value with the width AL and the alignment TIP before it is placed.
        DEGER = Yasla(DEGER, AL, TIP)

        ' The design row is offset by the result row index: a detail line at row 3 lands on rows
        ' 3, 4, 5 for results 0, 1, 2. Each line placed below EBSATIR moves it down.
        SY = SY + Sira
        If SY > EBSATIR Then
            EBSATIR = SY
            If EBSATIR > SONSATIR Then SONSATIR = EBSATIR
        End If
        If SY < 0 Then
            ' A negative row counts down from the lowest row filled so far: with EBSATIR 14, a row
            ' of -2 lands on row 16. EBSATIR is not raised here, so every negative line measures
            ' from the same base, and SONSATIR keeps the lowest row placed.
            SY = EBSATIR + (SY * -1)
            If SY > SONSATIR Then SONSATIR = SY
        End If

        Try
            ' Writes AL cells starting at column SX; Mid returns "" past the end of DEGER. A row
            ' or column outside SAYFA shows the value and stops placing that line.
            For KSR = 0 To AL - 1
                SAYFA(SY, SX + KSR) = Mid(DEGER, KSR + 1, 1)
            Next KSR
        Catch ex As Exception
            MsgBox(DEGER)
        End Try

    End Sub

    ''' <summary>
    ''' Prints invoice Fno of type FTUR using the design chosen in ComboBox1. The shared Tablo, TA,
    ''' TB, TC, page size and port are all set here before Bastir runs.
    ''' </summary>
    Public Sub Yazdir(ByVal Fno As Long)

        Dim DOSYA_ADI As String
        Dim GELEN_ETIKET As String = ""
        Dim DOSYADATA As String
        Dim TIRNAK As Long = 0
        Dim TELEOK As Long = 0
        Dim SATIR_SAY As Long = 0
        Dim r As Long = 0
        Dim yer As Long = 0
        Dim icmd As String = ""
        Dim Tbl As New DataTable
        Dim tip As String

        ' Used when ComboBox1 matches none of the names below.
        DOSYA_ADI = "\e-yaz\fis.txt"
        Dim file As System.IO.StreamReader
        tip = ""
        ' fatura main begin
        icmd = ""
        icmd = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        icmd = icmd & " From tbl_mtanim "
        icmd = icmd & " Where  a_id = 8"
        Tbl = SQL_TABLO(icmd, "tanim")
        ' Reads definition row 8 and joins its two values; the result goes into every result row
        ' as Fat_Sabitirsaliyeno.
        tip = NULA(Tbl, 0, "a_adeger") & "" & NULA(Tbl, 0, "a_sdeger")
        ' Resets the lowest filled rows so that row placement starts fresh for this invoice.
        EBSATIR = 0
        SONSATIR = 0
        ' Clears the grid using the page size left from the previous print, before the design file
        ' sets the new size.
        For r = 1 To YAZSATIR
            For yer = 1 To YAZSUTUN
                SAYFA(r, yer) = " "c
            Next yer
        Next r
        ' Runs before the query is built; the query copies Label19 and Label16 into its columns.
        Toplam_Bul()

        icmd = ""
        icmd = "SELECT tbl_mfatmas.a_tur AS Fat_Turu, tbl_mfatmas.a_id AS Fat_Id, tbl_mfatmas.a_cid AS Fat_CariId, tbl_mfatmas.a_tarih AS Fat_Tarih, "
        icmd = icmd & " tbl_mfatmas.a_irsno AS Fat_IrsNo, tbl_mfatmas.a_belge AS Fat_BelgeNo, tbl_mfatmas.a_tkdv AS Fat_KdvTutar, tbl_mfatmas.a_tisk AS Fat_IskTutar, tbl_mfatmas.a_tara AS Fat_AraTutar, "
        icmd = icmd & " tbl_mfatmas.a_ttop AS Fat_Tutar, tbl_mfatdet.a_sira AS Det_Sira, tbl_mfatdet.a_sid AS Det_StokId, tbl_mfatdet.a_mik AS Det_Miktar, "
        icmd = icmd & " tbl_mfatdet.a_brfiy AS Det_BrFiyat, tbl_mfatdet.a_kdvy AS Det_KdvYuzde, tbl_mfatdet.a_isky AS Det_IskYuzde, tbl_mfatdet.a_kdvt AS Det_KdvTutar, "
        icmd = icmd & " tbl_mfatdet.a_iskt AS Det_IskTutar, tbl_mfatdet.a_tutar AS Det_Tutar, tbl_mstok.a_kod AS Stok_Kodu, tbl_mstok.a_adi AS Stok_Adi, "
        icmd = icmd & " tbl_mstok.a_birim AS Stok_Birim, tbl_mstok.a_barkod AS Stok_Barkod, tbl_mstok.a_sisk AS Stok_SatIsk, tbl_mstok.a_skdv AS Stok_SatKdv, "
        icmd = icmd & " tbl_mstok.a_sfiyat AS Stok_SatFiyat, tbl_mstok.a_giren AS Stok_Giren, tbl_mstok.a_cikan AS Stok_Cikan, tbl_mstok.a_kalan AS Stok_Kalan, "
        icmd = icmd & " tbl_mcari.a_kod AS Cari_Kodu, tbl_mcari.a_adi AS Cari_Adi, tbl_mcari.a_fadres1 AS Cari_Adres1, tbl_mcari.a_fadres2 AS Cari_Adres2, "
        icmd = icmd & " tbl_mcari.a_fadres3 AS Cari_Adres3, tbl_mcari.a_ftel AS Cari_Tel, tbl_mcari.a_ffax AS Cari_Fax, tbl_mcari.a_vn AS Cari_VergiNo, "
        icmd = icmd & " tbl_mcari.a_vd AS Cari_VergiDaire, tbl_mcari.a_bbakiye AS Cari_Borc, tbl_mcari.a_abakiye AS Cari_Alacak, tbl_mcari.a_bakiye AS Cari_Bakiye, "
        icmd = icmd & " tbl_mfatdet.a_brfiy * tbl_mfatdet.a_mik As Det_AraTutar, "
        ' Val keeps the label text a plain number inside the SQL; Fat_Top is the total with VAT.
        icmd = icmd & " " & Val(Label19.Text) & " As Fat_Top, "
        icmd = icmd & " " & Val(Label16.Text) & " As Fat_KdvsizToplam, "
        ' Doubling single quotes keeps tip inside one SQL string literal.
        icmd = icmd & " '" & tip.Replace("'", "''") & "' As Fat_Sabitirsaliyeno, "
        icmd = icmd & " tbl_mfatdet.a_ack AS Det_Aciklama, "
        icmd = icmd & " tbl_mfatmas.a_ack AS Fat_Aciklama, "
        icmd = icmd & " tbl_mfatmas.a_isk AS Fat_IskOran "
        icmd = icmd & " FROM tbl_mfatmas INNER JOIN"
        icmd = icmd & " tbl_mfatdet ON tbl_mfatmas.a_tur = tbl_mfatdet.a_tur AND tbl_mfatmas.a_id = tbl_mfatdet.a_id INNER JOIN"
        icmd = icmd & " tbl_mstok ON tbl_mfatdet.a_sid = tbl_mstok.a_id INNER JOIN"
        icmd = icmd & " tbl_mcari ON tbl_mfatmas.a_cid = tbl_mcari.a_id"

        ' One result row per invoice detail line; with no matching invoice, Tablo is empty and no
        ' TB line is placed.
        icmd = icmd & " WHERE (tbl_mfatmas.a_tur = " & FTUR & ") AND (tbl_mfatmas.a_id = " & Fno & ")"

        Tablo = SQL_TABLO(icmd, "fatdok")
        If ComboBox1.Text = "Fatura" Then DOSYA_ADI = "\e-yaz\fis.txt"
        If ComboBox1.Text = "Dekont" Then DOSYA_ADI = "\e-yaz\dekont.txt"
        If ComboBox1.Text = "Fis1" Then DOSYA_ADI = "\e-yaz\fis1.txt"
        If ComboBox1.Text = "Fis2" Then DOSYA_ADI = "\e-yaz\fis2.txt"
        If ComboBox1.Text = "Fis3" Then DOSYA_ADI = "\e-yaz\fis3.txt"
        DOSYADATA = ""

        Try
            file = New System.IO.StreamReader(DOSYA_ADI)
            Using file
                ' ReadLine returns Nothing at the end of the file, which ends the loop. A blank
                ' line compares equal to Nothing with "=", so it is skipped without ending the
                ' loop.
                Do
                    DOSYADATA = file.ReadLine
                    If DOSYADATA = Nothing Then
                    Else
                        DOSYADATA = Trim(DOSYADATA)
                        ' Opening and closing tags only switch the current section and are cleared
                        ' so that they are not stored as content. Lines outside any section are
                        ' dropped.
                        Select Case DOSYADATA
                            Case "<A>"
                                GELEN_ETIKET = "A"
                                DOSYADATA = ""
                            Case "<B>"
                                GELEN_ETIKET = "B"
                                DOSYADATA = ""
                            Case "<C>"
                                GELEN_ETIKET = "C"
                                DOSYADATA = ""
                            Case "<S>"
                                GELEN_ETIKET = "S"
                                DOSYADATA = ""
                            Case "<P>"
                                GELEN_ETIKET = "P"
                                DOSYADATA = ""
                            Case "<SAT>"
                                GELEN_ETIKET = "SAT"
                                DOSYADATA = ""
                            Case "<SUT>"
                                GELEN_ETIKET = "SUT"
                                DOSYADATA = ""
                            Case "</A>"
                                GELEN_ETIKET = ""
                                DOSYADATA = ""
                            Case "</B>"
                                GELEN_ETIKET = ""
                                DOSYADATA = ""
                            Case "</C>"
                                GELEN_ETIKET = ""
                                DOSYADATA = ""
                            Case "</S>"
                                GELEN_ETIKET = ""
                                DOSYADATA = ""
                            Case "</P>"
                                GELEN_ETIKET = ""
                                DOSYADATA = ""
                            Case "</SAT>"
                                GELEN_ETIKET = ""
                                DOSYADATA = ""
                            Case "</SUT>"
                                GELEN_ETIKET = ""
                                DOSYADATA = ""

                        End Select
                        If DOSYADATA = "" Then
                        Else
                            Select Case GELEN_ETIKET
                                Case "A"
                                    TIRNAK = TIRNAK + 1
                                    TA(TIRNAK) = DOSYADATA
                                Case "B"
                                    TELEOK = TELEOK + 1
                                    TB(TELEOK) = DOSYADATA
                                Case "C"
                                    SATIR_SAY = SATIR_SAY + 1
                                    TC(SATIR_SAY) = DOSYADATA
                                ' Lines in the S section are read and discarded.
                                Case "S"
                                Case "P"
                                    YAZPORT = DOSYADATA
                                ' SAT and SUT set the page height and width; a design without them
                                ' keeps the values from the previous print.
                                Case "SAT"
                                    YAZSATIR = Val(Trim(DOSYADATA))
                                Case "SUT"
                                    YAZSUTUN = Val(Trim(DOSYADATA))
                            End Select
                        End If
                    End If
                Loop Until DOSYADATA Is Nothing
                file.Close()
            End Using
        Catch ex As Exception
            ' A read failure is reported, and nothing is printed.
            If LNG = "E" Then
                MsgBox("Evrak Tasarımı Okunamadı : " & DOSYA_ADI)
            Else
                MsgBox("Document Design can not be read : " & DOSYA_ADI)
            End If
            Exit Sub
        End Try

        ' Out-of-range sizes are set to the maximum: a SAT of 2000 or -5 gives 1024 rows, and a
        ' SUT above 136 gives 136 columns.
        If YAZSATIR < 0 Or YAZSATIR > 1024 Then YAZSATIR = 1024
        If YAZSUTUN < 0 Or YAZSUTUN > 136 Then YAZSUTUN = 136
        ' Clears again with the size from the design file, which may be larger than the area
        ' cleared earlier.
        For r = 1 To YAZSATIR
            For yer = 1 To YAZSUTUN
                SAYFA(r, yer) = " "c
            Next yer
        Next r

        For r = 1 To TIRNAK
            Yerlestir(TA(r), "A", 0)
        Next r

        ' Each detail line is placed once per result row, with the row index as the offset, so the
        ' detail block repeats downward.
        For yer = 0 To Tablo.Rows.Count - 1
            For r = 1 To TELEOK
                Yerlestir(TB(r), "B", yer)
            Next r

        Next yer

        ' Placed after the detail rows, so negative rows in these lines count from below the last
        ' detail row.
        For r = 1 To SATIR_SAY
            Yerlestir(TC(r), "C", 0)
        Next r
        Bastir()
    End Sub
    ''' <summary>
    ''' Disposing the form closes it.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Me.Dispose()
    End Sub
End Class
