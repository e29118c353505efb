' Builds a fixed-width text page for one invoice and sends it to a file, a serial port or an
' external print program. Yazdir loads the invoice rows into Tablo and the header, body and footer
' layout lines from a template file. It then blanks the SAYFA character grid and calls Yerlestir
' once for each header and footer line and once for each body line per data row. Yerlestir writes
' the formatted fields into SAYFA and keeps EBSATIR and SONSATIR, the lowest rows reached, and
' Bastir uses SONSATIR to decide how many grid rows to emit. Toplam_Bul must run before the
' invoice query, because its label totals are passed in as query parameters.
Partial Public Class fatpar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Emits rows 1 to YAZSATIR of SAYFA, each a leading space plus YAZSUTUN cells passed through
    ''' TURK, to one of three targets. These are out.txt when YAZPORT is "DOSYA", the serial port
    ''' named by YAZPORT when the selection equals XL_Hayir, and otherwise out.txt followed by an
    ''' external program. A positive S_Sat limits the row count; Yazdir passes 0.
    ''' </summary>
    Public Sub Bastir(ByVal S_Sat As Integer)
        Dim mysrivideri As System.IO.StreamWriter
        Dim mysrivideri1 As System.IO.StreamWriter
        Dim SAT_EYAZ As Long = 0
        Dim stryazi As String = ""
        Dim str_P_YAZ As String = ""
        Dim SUT_EYAZ As Long = 0
        Dim str_S_YAZ As String = ""
        Dim dt As New DataTable()
        Dim str3 As String = ""
        str3 = YAZSEC
        ' An empty selection leads to the serial-port branch unless YAZPORT is "DOSYA", which is
        ' checked first.
        If str3 = "" Then str3 = XL_Hayir
        If YAZPORT = "DOSYA" Then


            mysrivideri = New System.IO.StreamWriter("out.txt", False)
            ' A nonzero YAZDARALT is written as the single character with that code on its own
            ' line, ahead of the page.
            If YAZDARALT <> 0 Then mysrivideri.WriteLine(Chr(YAZDARALT))
            ' A count above 100 is replaced by SONSATIR, the lowest row Yerlestir reached, so
            ' trailing blank rows are not written: YAZSATIR 1024 with content down to row 38
            ' writes 38 rows. This changes YAZSATIR itself, so the reduced value remains for later
            ' calls.
            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            ' S_Sat only lowers the count: with YAZSATIR 38, S_Sat 10 gives 10 rows and S_Sat 50
            ' leaves 38.
            If S_Sat > 0 And S_Sat < YAZSATIR Then YAZSATIR = S_Sat
            For SAT_EYAZ = 1 To YAZSATIR
                stryazi = " "
                For SUT_EYAZ = 1 To YAZSUTUN
                    stryazi = stryazi & SAYFA(SAT_EYAZ, SUT_EYAZ)
                Next SUT_EYAZ
                ' On a write error the message is shown, the writer is closed and the method
                ' returns, leaving out.txt partly written.
                Try
                    If stryazi = "" Then stryazi = " "
                    stryazi = TURK(stryazi, 0)
                    mysrivideri.WriteLine(stryazi)
                Catch mysrivid As Exception
                    MsgBox("Port Yazdir : " & mysrivid.Message)
                    Try
                        mysrivideri.Close()
                    Catch
                    End Try
                    Exit Sub
                End Try
            Next SAT_EYAZ
            mysrivideri.Flush()
            mysrivideri.Close()
            MsgBox("OUT.TXT dosyasın aktarıldı")

        ElseIf str3 = XL_Hayir Then

            ' Timeouts of -1 make reads and writes wait without limit, so a device that stops
            ' accepting data blocks this call.
            SerialPort1.BaudRate = 9600
            SerialPort1.DataBits = 8
            SerialPort1.DiscardNull = False
            SerialPort1.DtrEnable = False
            SerialPort1.Handshake = System.IO.Ports.Handshake.None
            SerialPort1.Parity = System.IO.Ports.Parity.None
            SerialPort1.ParityReplace = 63
            Try
                ' PortName can only be changed while the port is closed, so an already open port
                ' is closed first; errors here are ignored.
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch ex4 As Exception
            End Try
            ' COM6 is replaced by YAZPORT, the name taken from the template's P section, before
            ' the port is opened.
            SerialPort1.PortName = "COM6"
            SerialPort1.ReadBufferSize = 4096
            SerialPort1.ReadTimeout = -1
            SerialPort1.ReceivedBytesThreshold = 1
            SerialPort1.RtsEnable = False
            SerialPort1.StopBits = System.IO.Ports.StopBits.One
            SerialPort1.WriteBufferSize = 2048
            SerialPort1.WriteTimeout = -1
            Try
                SerialPort1.PortName = YAZPORT
                SerialPort1.Close()
            Catch ex3 As Exception
            End Try

            Try
                SerialPort1.PortName = YAZPORT
                ' If the port cannot be opened, nothing is sent and the method returns after a
                ' message.
                SerialPort1.Open()
            Catch myserivid As Exception
                MsgBox("Port Aç : " & YAZPORT & " " & myserivid.Message)
                Exit Sub
            End Try

            If YAZDARALT <> 0 Then
                Try
                    SerialPort1.WriteLine((Chr(YAZDARALT)))
                Catch myserividdarlt As Exception
                    MsgBox("Port Daralt : " & myserividdarlt.Message)
                    Try
                        SerialPort1.Close()
                    Catch
                    End Try
                    Exit Sub
                End Try
            End If

            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            If S_Sat > 0 And S_Sat < YAZSATIR Then YAZSATIR = S_Sat
            For SAT_EYAZ = 1 To YAZSATIR
                stryazi = " "
                For SUT_EYAZ = 1 To YAZSUTUN
                    stryazi = stryazi & SAYFA(SAT_EYAZ, SUT_EYAZ)
                Next SUT_EYAZ
                Try
                    If stryazi = "" Then stryazi = " "
                    stryazi = TURK(stryazi, 0)
                    SerialPort1.WriteLine(stryazi)
                    ' Waits YAZBEKLE milliseconds after each line; a write error closes the port
                    ' and abandons the rest of the page.
                    System.Threading.Thread.Sleep(YAZBEKLE)
                Catch myserivid As Exception
                    MsgBox("Port Yazdir : " & myserivid.Message)
                    Try
                        SerialPort1.Close()
                    Catch
                    End Try
                    Exit Sub
                End Try
            Next SAT_EYAZ
            Try
                SerialPort1.Close()
            Catch myserivid As Exception
                MsgBox("Port Kapa : " & myserivid.Message)
                Exit Sub
            End Try

        Else


            ' Same output as the DOSYA branch but without per-line error handling, so a write
            ' error propagates to the caller.
            mysrivideri1 = New System.IO.StreamWriter("out.txt", False)
            If YAZDARALT <> 0 Then mysrivideri1.WriteLine(Chr(YAZDARALT))
            ' S_Sat above 0 caps the lines written here as well.
            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            If S_Sat > 0 And S_Sat < YAZSATIR Then YAZSATIR = S_Sat
            For SAT_EYAZ = 1 To YAZSATIR
                stryazi = " "
                For SUT_EYAZ = 1 To YAZSUTUN
                    stryazi = stryazi & SAYFA(SAT_EYAZ, SUT_EYAZ)
                Next SUT_EYAZ
                If stryazi = "" Then stryazi = " "
                stryazi = TURK(stryazi, 0)
                mysrivideri1.WriteLine(stryazi)
            Next SAT_EYAZ
            mysrivideri1.Flush()
            mysrivideri1.Close()

            Try
                ' The program path has no drive letter and out.txt is a relative name, so both
                ' depend on the current drive and working directory.
                Process.Start("\Program Files\obdeto\YAZDIR.EXE", "out.txt")
            Catch exp As Exception
                MsgBox(exp.Message)
            End Try

        End If

 
    End Sub
    ''' <summary>
    ''' Places one layout line into SAYFA for data row Sira of Tablo: parses the position, width,
    ''' alignment, type and field name, then fetches and formats the value. It pads or cuts the
    ''' value to the width with Yasla and copies exactly that many characters into the grid from the
    ''' given column.
    ''' </summary>
    Public Sub Yerlestir(ByVal V As String, ByVal Yer As String, ByVal Sira As Long)
        Dim STR As String = ""
        Dim S, St, I, U As Long
        Dim IFADE As String = ""
        Dim TIP As String = ""
        Dim ALAN As String = ""
        Dim ALANX As String = ""
        STR = V
        ' The layout line is "row, column, width, align, type, field"; everything after the fifth
        ' comma is the field name.
        S = Val(Trim(Mid(STR, 1, InStr(STR, ",") - 1)))
        ' Each field is the text before the next comma, which is then dropped along with its
        ' comma; with too few commas InStr returns 0 and the length of -1 makes Mid throw.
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
        ' The value comes from row Sira of Tablo; header and footer lines pass 0, so they read the
        ' first row.
        ALANX = Trim(NULx(Tablo, Sira, ALAN))
        ' Types are compared in lower case; tarih and saat ignore the field and use the current
        ' date or time. The para types apply Val and a grouped format, so 1234.5 gives 1,234.50
        ' for para, 1,234.5 for para1 and 1,234.500 for para3 under en-US. chr gives the character
        ' with that code, and unknown types keep the text.
        Select Case LCase(TIP)
            Case "tarih"
                ALANX = Date.Now.ToShortDateString
            Case "saat"
                ALANX = Date.Now.ToShortTimeString
            Case "para", "para2"
                ALANX = Format(Val(ALANX), "##,###0.00")
            Case "para1"
                ALANX = Format(Val(ALANX), "##,###0.0")
            Case "para3"
                ALANX = Format(Val(ALANX), "##,###0.000")
            Case "yazi"
                ALANX = SOKU(ALANX)
            Case "chr"
                ALANX = Chr(Val(ALANX))
        End Select
        ALANX = Yasla(ALANX, I, IFADE)
        ' Body lines move down by the data row index; a negative row counts down from the lowest
        ' row used so far, so the totals follow the last line.
        S = S + Sira
        ' A body line at row 8 for data row 2 lands on row 10 and raises EBSATIR to 10 if it was
        ' lower; SONSATIR never stays below EBSATIR.
        If S > EBSATIR Then
            EBSATIR = S
            If EBSATIR > SONSATIR Then SONSATIR = EBSATIR
        End If
        ' A footer row of -2 with EBSATIR 10 lands on row 12 and may raise SONSATIR; EBSATIR is
        ' not moved, so every footer line is placed relative to the same last body row.
        If S < 0 Then
            S = EBSATIR + (S * -1)
            If S > SONSATIR Then SONSATIR = S
        End If
        ' An index outside SAYFA's bounds ends the copy with a message showing the value; cells
        ' before the failing one are already written.
        Try
            For U = 0 To I - 1
                SAYFA(S, St + U) = CType(Mid(ALANX, U + 1, 1), Char)
            Next U
        Catch ex As Exception
            MsgBox(ALANX)
        End Try
    End Sub

    Public Sub Yazdir(ByVal Fno As Long)
        Dim Tanim As New DataTable
        Dim T As String = ""
        Dim Y As String = ""
        Dim F, R, C, S, D As Long
        Dim EFADR As String = "\e-yaz\fis.txt"
        Dim SIRNO As String = ""
        Dim SQL As String = ""
        SQL = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQL = SQL & " From tbl_mtanim "
        SQL = SQL & " Where  a_id = 8"
        Tanim = SQL_TABLO(SQL, "tanim")
        ' The query's Fat_Sabitirsaliyeno value is a_adeger and a_sdeger of definition row 8,
        ' joined without a separator.
        SIRNO = NULA(Tanim, 0, "a_adeger") & "" & NULA(Tanim, 0, "a_sdeger")
        ' Both trackers are reset so that relative footer rows follow this invoice's body, not a
        ' previous one.
        EBSATIR = 0
        SONSATIR = 0
        ' Label19 and Label16 must hold the totals before the query, which copies them into Fat_Top
        ' (with VAT) and Fat_KdvsizToplam.
        Call Toplam_Bul()
        SQL = "SELECT tbl_mfatmas.a_tur AS Fat_Turu, tbl_mfatmas.a_id AS Fat_Id, tbl_mfatmas.a_cid AS Fat_CariId, tbl_mfatmas.a_tarih AS Fat_Tarih, "
        SQL = SQL & " tbl_mfatmas.a_irsno AS Fat_IrsNo, tbl_mfatmas.a_belge AS Fat_BelgeNo, tbl_mfatmas.a_tkdv AS Fat_KdvTutar, tbl_mfatmas.a_tisk AS Fat_IskTutar, tbl_mfatmas.a_tara AS Fat_AraTutar, "
        SQL = SQL & " tbl_mfatmas.a_ttop AS Fat_Tutar, tbl_mfatdet.a_sira AS Det_Sira, tbl_mfatdet.a_sid AS Det_StokId, tbl_mfatdet.a_mik AS Det_Miktar, "
        SQL = SQL & " tbl_mfatdet.a_brfiy AS Det_BrFiyat, tbl_mfatdet.a_kdvy AS Det_KdvYuzde, tbl_mfatdet.a_isky AS Det_IskYuzde, tbl_mfatdet.a_kdvt AS Det_KdvTutar, "
        SQL = SQL & " tbl_mfatdet.a_iskt AS Det_IskTutar, tbl_mfatdet.a_tutar AS Det_Tutar, tbl_mstok.a_kod AS Stok_Kodu, tbl_mstok.a_adi AS Stok_Adi, "
        SQL = SQL & " tbl_mstok.a_birim AS Stok_Birim, tbl_mstok.a_barkod AS Stok_Barkod, tbl_mstok.a_sisk AS Stok_SatIsk, tbl_mstok.a_skdv AS Stok_SatKdv, "
        SQL = SQL & " tbl_mstok.a_sfiyat AS Stok_SatFiyat, tbl_mstok.a_giren AS Stok_Giren, tbl_mstok.a_cikan AS Stok_Cikan, tbl_mstok.a_kalan AS Stok_Kalan, "
        SQL = SQL & " tbl_mcari.a_kod AS Cari_Kodu, tbl_mcari.a_adi AS Cari_Adi, tbl_mcari.a_fadres1 AS Cari_Adres1, tbl_mcari.a_fadres2 AS Cari_Adres2, "
        SQL = SQL & " tbl_mcari.a_fadres3 AS Cari_Adres3, tbl_mcari.a_ftel AS Cari_Tel, tbl_mcari.a_ffax AS Cari_Fax, tbl_mcari.a_vn AS Cari_VergiNo, "
        SQL = SQL & " tbl_mcari.a_vd AS Cari_VergiDaire, tbl_mcari.a_bbakiye AS Cari_Borc, tbl_mcari.a_abakiye AS Cari_Alacak, tbl_mcari.a_bakiye AS Cari_Bakiye, "
        SQL = SQL & " tbl_mfatdet.a_brfiy * tbl_mfatdet.a_mik As Det_AraTutar, "
        SQL = SQL & " @p0 As Fat_Top, @p1 As Fat_KdvsizToplam, @p2 As Fat_Sabitirsaliyeno, "
        SQL = SQL & " tbl_mfatdet.a_ack AS Det_Aciklama, tbl_mfatmas.a_ack AS Fat_Aciklama, tbl_mfatmas.a_isk AS Fat_IskOran "
        SQL = SQL & " FROM tbl_mfatmas INNER JOIN"
        SQL = SQL & " tbl_mfatdet ON tbl_mfatmas.a_tur = tbl_mfatdet.a_tur AND tbl_mfatmas.a_id = tbl_mfatdet.a_id INNER JOIN"
        SQL = SQL & " tbl_mstok ON tbl_mfatdet.a_sid = tbl_mstok.a_id INNER JOIN"
        SQL = SQL & " tbl_mcari ON tbl_mfatmas.a_cid = tbl_mcari.a_id"
        SQL = SQL & " WHERE (tbl_mfatmas.a_tur = 11) AND (tbl_mfatmas.a_id = @p3)"
        ' Only invoice type 11 is selected; because of the inner joins, a line whose stock or
        ' account record is missing is left out, and an invoice with no lines gives no rows, so no
        ' body lines are placed.
        Tablo = SQL_TABLOP(SQL, "fatdok", Val(Label19.Text), Val(Label16.Text), SIRNO, Fno)
        ' Any other ComboBox1 text keeps the fis.txt default.
        If ComboBox1.Text = "Fatura" Then EFADR = "\e-yaz\fis.txt"
        If ComboBox1.Text = "Dekont" Then EFADR = "\e-yaz\dekont.txt"
        If ComboBox1.Text = "Fis1" Then EFADR = "\e-yaz\fis1.txt"
        If ComboBox1.Text = "Fis2" Then EFADR = "\e-yaz\fis2.txt"
        If ComboBox1.Text = "Fis3" Then EFADR = "\e-yaz\fis3.txt"
        Try
            ' Tag lines split the template into sections: A header, B body, C footer, P port name,
            ' SAT rows, SUT columns. Lines under S or before any tag are ignored, and a later P,
            ' SAT or SUT line overrides an earlier one.
            Using sr As New IO.StreamReader(EFADR)
                Do
                    Y = sr.ReadLine
                    ' = Nothing is also true for a blank line, so blank lines are skipped; the
                    ' loop ends when ReadLine returns Nothing.
                    If Not Y = Nothing Then
                        Y = Trim(Y)
                        Select Case Y
                            Case "<A>", "<B>", "<C>", "<S>", "<P>", "<SAT>", "<SUT>"
                                ' A tag only switches the current section; clearing Y keeps the
                                ' tag line itself from being stored.
                                T = Mid(Y, 2, Len(Y) - 2) : Y = ""
                            Case "</A>", "</B>", "</C>", "</S>", "</P>", "</SAT>", "</SUT>"
                                T = "" : Y = ""
                        End Select
                        If Y <> "" Then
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
                                Case "P"
                                    YAZPORT = Y
                                Case "SAT"
                                    YAZSATIR = Val(Y)
                                Case "SUT"
                                    YAZSUTUN = Val(Y)
                            End Select
                        End If
                    End If
                Loop While Not Y Is Nothing
            End Using
        Catch ex As Exception
            ' A missing or unreadable template stops printing before anything is placed or sent.
            MsgBox("Evrak Tasarımı Okunamadı : " & EFADR)
            Exit Sub
        End Try
        ' Out-of-range sizes, negatives included, become 1024 rows or 136 columns before the grid
        ' is blanked; a zero is kept, so no cells are cleared for it.
        If YAZSATIR < 0 Or YAZSATIR > 1024 Then YAZSATIR = 1024
        If YAZSUTUN < 0 Or YAZSUTUN > 136 Then YAZSUTUN = 136
        For S = 1 To YAZSATIR
            For D = 1 To YAZSUTUN
                SAYFA(S, D) = " "c
            Next D
        Next S
        ' Header lines first, then body lines per data row, then footer lines below the last row.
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
        ' Passing 0 leaves the row count to Bastir's own limit.
        Call Bastir(0)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Disposing the form closes it.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the net, VAT and grand total labels from the kalem line table; Yazdir then reads
    ''' Label19 and Label16 for its query.
    ''' </summary>
    Public Sub Toplam_Bul()
        Label16.Text = Toplam_Bul("a_tutar")
        Label18.Text = Toplam_Bul("a_kdvt")
        ' The grand total is the net line sum plus the VAT sum.
        Label19.Text = Val(Label16.Text) + Val(Label18.Text)
    End Sub

    ''' <summary>
    ''' Sums one column over every row of kalem, reading each value through NULD, and returns it
    ''' passed through kurus with NOKTA; an empty table passes 0.
    ''' </summary>
    Public Function Toplam_Bul(ByVal Alan As String) As Double
        Dim T As Double = 0
        For I As Long = 0 To kalem.Rows.Count - 1
            T += NULD(kalem, I, Alan)
        Next I
        Return kurus(T, NOKTA)
    End Function
#Region " Windows Form Designer generated code "

#End Region


End Class
