' Prints record type 40 with the number Fno. The record's rows are laid out on a character grid
' (SAYFA) by a plain-text layout file, and the grid is then sent to a serial printer or to a file
' that an external program prints. Yazdir loads the totals, the joined record rows and the layout,
' calls Yerlestir for each layout line, and then calls Bastir. The steps share form-level state:
' Tablo holds the query rows, TA/TB/TC hold the layout lines, YAZSATIR/YAZSUTUN set the grid size,
' and EBSATIR/SONSATIR track which rows were filled.
Imports System.Linq
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Partial Public Class fatparirs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds each row from 1 to YAZSATIR as a leading space plus YAZSUTUN grid characters, passes
    ''' it through TURK, and writes it either to SerialPort1 or to out.txt.
    ''' </summary>
    Public Sub Bastir()
        Dim YAZ As String = ""
        Dim B As String = ""
        Dim S As String = ""
        Dim Tablo As New DataTable
        Dim YAZMOD As String = ""
        YAZMOD = YAZSEC
        ' An empty YAZSEC falls back to the serial-port branch.
        If YAZMOD = "" Then YAZMOD = XL_Hayir
        Select Case YAZMOD
            Case XL_Hayir
                ' The port is fixed at 9600 baud, 8 data bits, no parity, one stop bit and no
                ' handshake. The -1 timeouts make a write wait until the device accepts it.
                SerialPort1.BaudRate = 9600
                SerialPort1.DataBits = 8
                SerialPort1.DiscardNull = False
                SerialPort1.DtrEnable = False
                SerialPort1.Handshake = IO.Ports.Handshake.None
                SerialPort1.Parity = IO.Ports.Parity.None
                SerialPort1.ParityReplace = CType(63, Byte)
                SerialPort1.PortName = "COM6"
                SerialPort1.ReadBufferSize = 4096
                SerialPort1.ReadTimeout = -1
                SerialPort1.ReceivedBytesThreshold = 1
                SerialPort1.RtsEnable = False
                SerialPort1.StopBits = IO.Ports.StopBits.One
                SerialPort1.WriteBufferSize = 2048
                SerialPort1.WriteTimeout = -1
                ' PortName cannot be changed while the port is open, so the port is closed first.
                ' Errors are ignored here because the port is normally already closed.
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
                ' A nonzero YAZDARALT is sent by its character code, as a line of its own, before
                ' any grid row.
                If YAZDARALT <> 0 Then
                    Try
                        SerialPort1.WriteLine(Chr(YAZDARALT))
                    Catch ex As Exception
                        MsgBox("Port Daralt : " & ex.Message)
                        SerialPort1.Close()
                        Exit Sub
                    End Try
                End If
                ' When more than 100 rows are configured (which includes the 1024 cap), printing
                ' stops at SONSATIR, the last row Yerlestir filled. For example, SAT 1024 with row
                ' 37 as the last one written prints 37 lines. This overwrites the shared YAZSATIR.
                If YAZSATIR > 100 Then YAZSATIR = SONSATIR
                For T1 As Long = 1 To YAZSATIR
                    YAZ = " "
                    For T2 As Long = 1 To YAZSUTUN
                        YAZ &= SAYFA(T1, T2)
                    Next T2
                    Try
                        If YAZ = "" Then YAZ = " "
                        YAZ = TURK(YAZ, 0)
                        SerialPort1.WriteLine(YAZ)
                        ' Waits YAZBEKLE milliseconds after each line to pace the device.
                        System.Threading.Thread.Sleep(YAZBEKLE)
                    Catch ex As Exception
                        ' A failed write closes the port and drops the remaining rows.
                        MsgBox("Port Yazdir : " & ex.Message)
                        SerialPort1.Close()
                        Exit Sub
                    End Try
                Next T1
                Try
                    SerialPort1.Close()
                Catch ex As Exception
                    MsgBox("Port Kapa : " & ex.Message)
                    Exit Sub
                End Try

            Case Else
                ' The file mode overwrites out.txt in the current directory with the same lines,
                ' without pauses, and then passes that file to YAZDIR.EXE.
                Dim sw As New System.IO.StreamWriter("out.txt", False)
                If YAZDARALT <> 0 Then sw.WriteLine(Chr(YAZDARALT))
                If YAZSATIR > 100 Then YAZSATIR = SONSATIR
                For T1 As Long = 1 To YAZSATIR
                    YAZ = " "
                    For T2 As Long = 1 To YAZSUTUN
                        YAZ &= SAYFA(T1, T2)
                    Next T2
                    If YAZ = "" Then YAZ = " "
                    YAZ = TURK(YAZ, 0)
                    sw.WriteLine(YAZ)
                Next T1
                sw.Flush()
                sw.Close()
                Try
                    System.Diagnostics.Process.Start("\Program Files\obdeto\YAZDIR.EXE", "out.txt")
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Parses one layout line of the form "row,col,width,align,type,field" and writes the formatted
    ''' field into SAYFA. Sira is the Tablo row to read and is also added to the row number.
    ''' </summary>
    Public Sub Yerlestir(ByVal V As String, ByVal Yer As String, ByVal Sira As Long)
        Dim STR As String = ""
        Dim S, St As Long
        Dim I As Long = 0
        Dim IFADE As String = ""
        Dim ALAN As String = ""
        Dim ALANX As String = ""
        Dim TIP As String = ""
        Dim U As Long = 0
        STR = V
        ' Each of the first five values is cut at the next comma. A line with fewer than five
        ' commas gives Mid a length of -1, which throws outside any Try here. The field name is
        ' the remainder, so it may itself contain commas.
        S = Val(Trim(Mid(STR, 1, InStr(STR, ",") - 1)))
        STR = Mid(STR, InStr(STR, ",") + 1, Len(STR))
        St = Val(Trim(Mid(STR, 1, InStr(STR, ",") - 1)))
        STR = Mid(STR, InStr(STR, ",") + 1, Len(STR))
        I = Val(Trim(Mid(STR, 1, InStr(STR, ",") - 1)))
        STR = Mid(STR, InStr(STR, ",") + 1, Len(STR))
        IFADE = Trim(Mid(STR, 1, InStr(STR, ",") - 1))
        STR = Mid(STR, InStr(STR, ",") + 1, Len(STR))
        TIP = Trim(Mid(STR, 1, InStr(STR, ",") - 1))
        STR = Mid(STR, InStr(STR, ",") + 1, Len(STR))
        ALAN = Trim(STR)
        ' Reads column ALAN from row Sira of Tablo, which Yazdir filled before the placement
        ' loops.
        ALANX = Trim(NULx(Tablo, Sira, ALAN))
        Select Case LCase(TIP)
            Case "text"
                ALANX = ALANX
            ' tarih and saat ignore the field value and print the current date or time.
            Case "tarih"
                ALANX = Date.Now.ToShortDateString
            Case "saat"
                ALANX = Date.Now.ToShortTimeString
            Case "para"
                ' For example, 1234.5 becomes "1,234.50" under a culture with comma grouping and a
                ' point decimal. Types not listed keep the trimmed text.
                ALANX = Format(Val(ALANX), "##,###0.00")
            Case "para1"
                ALANX = Format(Val(ALANX), "##,###0.0")
            Case "para2"
                ALANX = Format(Val(ALANX), "##,###0.00")
            Case "para3"
                ALANX = Format(Val(ALANX), "##,###0.000")
            Case "yazi"
                ALANX = SOKU(ALANX)
            Case "chr"
                ALANX = Chr(Val(ALANX))
        End Select
        ' Yasla fits the value to width I, as directed by IFADE.
        ALANX = Yasla(ALANX, I, IFADE)
        ' Detail lines move down by their data row: a B line for row 5 lands on row 7 when Sira is
        ' 2. A and C lines use Sira 0.
        S = S + Sira
        ' EBSATIR is the highest positive row written so far. SONSATIR never decreases, and Bastir
        ' uses it to cut output short.
        If S > EBSATIR Then
            EBSATIR = S
            If EBSATIR > SONSATIR Then SONSATIR = EBSATIR
        End If
        ' A negative row counts below EBSATIR. For example, -2 with EBSATIR at 12 gives row 14, so
        ' C lines follow however many detail rows were printed.
        If S < 0 Then
            S = EBSATIR + (S * -1)
            If S > SONSATIR Then SONSATIR = S
        End If
        Try
            For U = 0 To I - 1
                SAYFA(S, St + U) = CType(Mid(ALANX, U + 1, 1), Char)
            Next U
        Catch ex As Exception
            MsgBox(ALANX)
        End Try
    End Sub
    ''' <summary>
    ''' The order matters: totals, then the query, then the layout, then placement of A, B and C
    ''' lines, then Bastir.
    ''' </summary>
    Public Sub Yazdir(ByVal Fno As Long)
        Dim Tanim As New DataTable
        Dim T As String = ""
        Dim R As Long = 0
        Dim C As Long = 0
        Dim Y As String
        Dim F As Long = 0
        Dim S As Long = 0
        Dim D As Long = 0
        Dim EFADR As String = "\e-yaz\fis.txt"
        Dim SIRNO As String = ""
        Dim SQL As String = ""
        SQL = ""
        SQL = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQL = SQL & " From tbl_mtanim "
        SQL = SQL & " Where  a_id = 8"
        ' SIRNO joins a_adeger and a_sdeger from definition row 8 and is later returned by the
        ' query as a constant column.
        Tanim = SQL_TABLO(SQL, "tanim")
        SIRNO = NULA(Tanim, 0, "a_adeger") & "" & NULA(Tanim, 0, "a_sdeger")
        ' The row trackers restart for each document so that SONSATIR reflects only this print.
        EBSATIR = 0
        SONSATIR = 0
        ' Clears the grid using the dimensions left from the previous print.
        For Y3 As Long = 1 To YAZSATIR
            For Y2 As Long = 1 To YAZSUTUN
                SAYFA(Y3, Y2) = CType(" ", Char)
            Next Y2
        Next Y3
        ' Totals must be in Label19 and Label16 before the query, which copies them into Fat_Top
        ' (with VAT) and Fat_KdvsizToplam.
        Call Toplam_Bul()
        ' Returns one row per detail line of master record type 40 / Fno, joined with the stock
        ' and account tables. Header columns repeat in every row, so A and C lines read row 0.
        SQL = "" : SQL = "SELECT tbl_mirsmas.a_tur AS Fat_Turu, tbl_mirsmas.a_id AS Fat_Id, tbl_mirsmas.a_cid AS Fat_CariId, tbl_mirsmas.a_tarih AS Fat_Tarih, "
        SQL = SQL & " tbl_mirsmas.a_irsno AS Fat_IrsNo, tbl_mirsmas.a_belge AS Fat_BelgeNo, tbl_mirsmas.a_tkdv AS Fat_KdvTutar, tbl_mirsmas.a_tisk AS Fat_IskTutar, tbl_mirsmas.a_tara AS Fat_AraTutar, "
        SQL = SQL & " tbl_mirsmas.a_ttop AS Fat_Tutar, tbl_mirsdet.a_sira AS Det_Sira, tbl_mirsdet.a_sid AS Det_StokId, tbl_mirsdet.a_mik AS Det_Miktar, "
        SQL = SQL & " tbl_mirsdet.a_brfiy AS Det_BrFiyat, tbl_mirsdet.a_kdvy AS Det_KdvYuzde, tbl_mirsdet.a_isky AS Det_IskYuzde, tbl_mirsdet.a_kdvt AS Det_KdvTutar, "
        SQL = SQL & " tbl_mirsdet.a_iskt AS Det_IskTutar, tbl_mirsdet.a_tutar AS Det_Tutar, tbl_mstok.a_kod AS Stok_Kodu, tbl_mstok.a_adi AS Stok_Adi, "
        SQL = SQL & " tbl_mstok.a_birim AS Stok_Birim, tbl_mstok.a_barkod AS Stok_Barkod, tbl_mstok.a_sisk AS Stok_SatIsk, tbl_mstok.a_skdv AS Stok_SatKdv, "
        SQL = SQL & " tbl_mstok.a_sfiyat AS Stok_SatFiyat, tbl_mstok.a_giren AS Stok_Giren, tbl_mstok.a_cikan AS Stok_Cikan, tbl_mstok.a_kalan AS Stok_Kalan, "
        SQL = SQL & " tbl_mcari.a_kod AS Cari_Kodu, tbl_mcari.a_adi AS Cari_Adi, tbl_mcari.a_fadres1 AS Cari_Adres1, tbl_mcari.a_fadres2 AS Cari_Adres2, "
        SQL = SQL & " tbl_mcari.a_fadres3 AS Cari_Adres3, tbl_mcari.a_ftel AS Cari_Tel, tbl_mcari.a_ffax AS Cari_Fax, tbl_mcari.a_vn AS Cari_VergiNo, "
        SQL = SQL & " tbl_mcari.a_vd AS Cari_VergiDaire, tbl_mcari.a_bbakiye AS Cari_Borc, tbl_mcari.a_abakiye AS Cari_Alacak, tbl_mcari.a_bakiye AS Cari_Bakiye, "
        SQL = SQL & " tbl_mirsdet.a_brfiy * tbl_mirsdet.a_mik As Det_AraTutar, "
        ' The label totals are placed into the SQL as numeric literals.
        SQL = SQL & " " & Val(Label19.Text) & " As Fat_Top, "
        SQL = SQL & " " & Val(Label16.Text) & " As Fat_KdvsizToplam, "

        ' Apostrophes are doubled so that SIRNO stays inside its SQL string literal.
        SQL = SQL & " '" & Replace(SIRNO, "'", "''") & "' As Fat_Sabitirsaliyeno, "
        SQL = SQL & " tbl_mirsdet.a_ack AS Det_Aciklama, "
        SQL = SQL & " tbl_mirsmas.a_ack AS Fat_Aciklama, "
        SQL = SQL & " tbl_mirsmas.a_isk AS Fat_IskOran "
        SQL = SQL & " FROM tbl_mirsmas INNER JOIN"
        SQL = SQL & " tbl_mirsdet ON tbl_mirsmas.a_tur = tbl_mirsdet.a_tur AND tbl_mirsmas.a_id = tbl_mirsdet.a_id INNER JOIN"
        SQL = SQL & " tbl_mstok ON tbl_mirsdet.a_sid = tbl_mstok.a_id INNER JOIN"
        SQL = SQL & " tbl_mcari ON tbl_mirsmas.a_cid = tbl_mcari.a_id"
        SQL = SQL & " WHERE (tbl_mirsmas.a_tur = 40) AND (tbl_mirsmas.a_id = " & Fno & ")"
        Tablo = SQL_TABLO(SQL, "fatdok")
        ' Any other ComboBox1 text keeps fis.txt as the layout.
        If ComboBox1.Text = "Fatura" Then EFADR = "\e-yaz\fis.txt"
        If ComboBox1.Text = "Dekont" Then EFADR = "\e-yaz\dekont.txt"
        If ComboBox1.Text = "Fis1" Then EFADR = "\e-yaz\fis1.txt"
        If ComboBox1.Text = "Fis2" Then EFADR = "\e-yaz\fis2.txt"
        If ComboBox1.Text = "Fis3" Then EFADR = "\e-yaz\fis3.txt"
        Y = ""
        Try
            Using sr As New IO.StreamReader(EFADR)
                Do
                    Y = sr.ReadLine
                    ' Nothing compares equal to "" here, so blank lines are skipped as well as end
                    ' of file.
                    If Not Y = Nothing Then
                        Y = Trim(Y)
                        ' Opening tags select a section and closing tags clear it, so lines
                        ' outside any section are discarded. Tag lines are blanked so they are not
                        ' stored.
                        Select Case Y
                            Case "<A>"
                                T = "A"
                                Y = ""
                            Case "<B>"
                                T = "B"
                                Y = ""
                            Case "<C>"
                                T = "C"
                                Y = ""
                            Case "<S>"
                                T = "S"
                                Y = ""
                            Case "<P>"
                                T = "P"
                                Y = ""
                            Case "<SAT>"
                                T = "SAT"
                                Y = ""
                            Case "<SUT>"
                                T = "SUT"
                                Y = ""
                            Case "</A>"
                                T = ""
                                Y = ""
                            Case "</B>"
                                T = ""
                                Y = ""
                            Case "</C>"
                                T = ""
                                Y = ""
                            Case "</S>"
                                T = ""
                                Y = ""
                            Case "</P>"
                                T = ""
                                Y = ""
                            Case "</SAT>"
                                T = ""
                                Y = ""
                            Case "</SUT>"
                                T = ""
                                Y = ""
                        End Select
                        If Y <> "" Then
                            ' A, B and C lines are stored from index 1 upward in TA, TB and TC.
                            ' Content in the S section is ignored. For P, SAT and SUT the last
                            ' line wins.
                            Select Case T
                                Case "A"
                                    F += 1
                                    TA(F) = Y
                                Case "B"
                                    R += 1
                                    TB(R) = Y
                                Case "C"
                                    C += 1
                                    TC(C) = Y
                                Case "S"
                                Case "P"
                                    YAZPORT = Y
                                Case "SAT"
                                    YAZSATIR = Val(Trim(Y))
                                Case "SUT"
                                    YAZSUTUN = Val(Trim(Y))
                            End Select
                        End If
                    End If
                Loop While Not Y Is Nothing
                sr.Close()
            End Using
        Catch ex As Exception
            ' A missing or unreadable layout file stops the print before anything is placed.
            MsgBox("Evrak Tasarımı Okunamadı : " & EFADR)
            Exit Sub
        End Try
        ' Negative values or values over 1024 rows or 136 columns become those maximums. The grid
        ' is then cleared again because the layout may have changed its size.
        If YAZSATIR < 0 Or YAZSATIR > 1024 Then YAZSATIR = 1024
        If YAZSUTUN < 0 Or YAZSUTUN > 136 Then YAZSUTUN = 136
        For Y3 As Long = 1 To YAZSATIR
            For Y2 As Long = 1 To YAZSUTUN
                SAYFA(Y3, Y2) = CType(" ", Char)
            Next Y2
        Next Y3
        ' A lines are placed once from row 0, B lines once per query row, and C lines last, so
        ' negative C rows fall below the final detail row.
        For S = 1 To F
            Call Yerlestir(TA(S), "A", 0)
        Next S
        For D = 0 To Tablo.Rows.Count - 1
            For S = 1 To R
                Call Yerlestir(TB(S), "B", D)
            Next S
        Next D
        For S = 1 To C
            Call Yerlestir(TC(S), "C", 0)
        Next S
        Call Bastir()
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        ' Disposing the form closes it.
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Label16 gets the net sum (a_tutar), Label18 the VAT sum (a_kdvt), and Label19 their total.
    ''' Yazdir reads Label16 and Label19.
    ''' </summary>
    Public Sub Toplam_Bul()
        Label16.Text = Toplam_Bul("a_tutar")
        Label18.Text = Toplam_Bul("a_kdvt")
        Label19.Text = Val(Label16.Text) + Val(Label18.Text)
    End Sub
    ''' <summary>
    ''' Sums column Alan over every kalem row with NULD and returns the total passed through kurus
    ''' with NOKTA.
    ''' </summary>
    Public Function Toplam_Bul(ByVal Alan As String) As Double
        Dim B As Long = 0
        Dim T As Double = 0
        Dim S As Double
        Dim I As Long = 0
        Try
            ' An empty kalem gives B = -1, so the loop is skipped and the sum is 0. If Count
            ' throws, B stays 0 and the loop still runs once, for row 0.
            B = kalem.Rows.Count - 1
        Catch ex As Exception
            S = T
        End Try
        For I = 0 To B
            T += NULD(kalem, I, Alan)
        Next I
        S = kurus(T, NOKTA)
        Return S
    End Function

End Class
