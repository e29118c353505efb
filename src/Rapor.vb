' Prints text reports from the local tables to a serial printer, one report per button. Rapor_Load
' fills the form fields for the port name, the optional setup character, the per-line pause and
' the staff/depot labels, and every report handler reads them, so the form must have loaded before
' any report runs. Each handler asks for confirmation and opens its own SerialPort on YAZPORT. It
' sends the setup character when one is set, queries through SQL_TABLO, writes header, rows and
' totals one line at a time with a pause after each, sends a form feed, closes the port and
' reports completion. A port error shows a message, disposes the port and abandons the rest of
' that report.
Imports Microsoft.WindowsCE.Forms
Imports System.Threading
Imports System.IO.Ports

''' <summary>
''' The public fields are written only in Rapor_Load and only read by the report handlers, so a
''' changed setting takes effect only after the form is loaded again.
''' </summary>
Public Class Rapor

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Serial port name, read from the a_adeger column of tbl_mtanim row id 2 at load. Each report
    ''' assigns it to PortName just before Open, which replaces the fixed name set in the With
    ''' block. An empty or unknown name makes Open throw, and the handler shows that error under
    ''' "Port Aç" together with the name it tried.
    ''' </summary>
    Public YAZPORT As String = ""
    ''' <summary>
    ''' Character code from the a_sdeger column of tbl_mtanim row id 3. When it is zero, no setup
    ''' character is sent after opening and no form feed (Chr(12)) is sent at the end. Any other
    ''' value is sent as Chr(YAZDARALT) followed by the line ending, and also switches on the
    ''' closing form feed.
    ''' </summary>
    Public YAZDARALT As Long = 0
    ''' <summary>
    ''' Pause in milliseconds after every WriteLine, from the a_sdeger column of tbl_mtanim row id
    ''' 7. Zero means no pause. Run time grows with the row count: a 200-customer cari list writes
    ''' two lines per customer, so at 50 ms it spends about 20 seconds sleeping, not counting header
    ''' lines.
    ''' </summary>
    Public YAZBEKLE As Long = 0
    ''' <summary>
    ''' Printed as-is in the report headers. Read at load from tbl_pdatanim (a_per), which aktar
    ''' fills from the T line of kart.dat; the last row stored is used.
    ''' </summary>
    Public PERSONEL As String = ""
    ''' <summary>
    ''' Read from the a_depo column of the same last tbl_pdatanim row as PERSONEL. It is printed
    ''' after PERSONEL in the headers of the stock status, sales, product, bonus, collection and
    ''' performance reports. The cari list and the stock card list print neither value.
    ''' </summary>
    Public DEPO As String = ""
    ''' <summary>
    ''' Disposing the form closes it. Each report creates and disposes its own port inside its
    ''' handler, so no port is held open here.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Customer (cari) list. It first prints customers with at least one tbl_mnakitgc row, then
    ''' customers with at least one tbl_mfatmas row that were not already printed; both groups are
    ''' in a_kod order. Each customer takes two printer lines: code and name, then debit, credit,
    ''' absolute balance and a B/A marker.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Answering No returns before the cursor changes or any port is opened.
        If MsgBox("Cari Heasap Raporuna Başlansın mı ? ", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then Exit Sub


        Dim SQL_Cumle As String = ""
        Dim Tablo As New DataTable

        ' Boolean initialised from 0, so it starts as False. It records whether the current
        ' second-pass customer was already printed.
        Dim S_Kayit As Boolean = 0
        ' Holds the codes printed in the first pass at indexes 1 to 1000; index 0 is never
        ' written. The second pass searches it so that a customer with both cash entries and
        ' invoices is listed only once.
        Dim S_Bas(1000) As String
        Dim X_Sayisi As Long = 0
        Dim X_Sayisi_21 As Long = 0
        Dim X_Say As Long = 0
        Dim M_Sayisi As Long = 0
        Dim B_Sayisi As Long = 0

        Dim M_Stg As String = ""
        Dim M_Str As String = ""
        Dim X_Bakiye As Double = 0
        Dim X_Borc As Double = 0
        Dim X_Alacak As Double = 0
        Dim X_Y_Bakiye As Double = 0
        Dim VAR_Simge As String = ""


        ' A new port object is created on every click and disposed on every exit path, so reports
        ' never share a port instance.
        Dim SerialPort1 As New SerialPort

        Cursor.Current = Cursors.WaitCursor

        ' Line settings are 9600 baud, 8 data bits, no parity, one stop bit and no handshake, with
        ' DTR and RTS off. A timeout of -1 means no timeout, so a write waits as long as the
        ' driver needs. The PortName set here is replaced by YAZPORT before Open below, so the
        ' port actually opened always comes from the settings table.
        With SerialPort1
            .BaudRate = 9600         ' Baud Oranı 
            .DataBits = 8            ' Veri Bit sayısı 8 
            .DiscardNull = False     ' Null Karakter Ata 
            .DtrEnable = False       ' Veri Akış Kontrolü 
            .Handshake = Handshake.None    ' Akış Kontrolü 
            .Parity = Parity.None         ' Eşlik Biti yok 
            .ParityReplace = 63      ' ParityReplace değerini 63 olarak ata 
            .PortName = "COM5"       ' ComPort Adı 
            .ReadBufferSize = 4096   ' Okuma arabellek  
            .ReadTimeout = -1  ' Okuma Anında Geçecek Max. Zaman 
            .ReceivedBytesThreshold = 1 ' Veri Alış Olayında Alınan Bayt sayısı 
            .RtsEnable = False     ' Yönlendirme İsteği Yok 
            .StopBits = StopBits.One ' Dur Biti By=1 
            .WriteBufferSize = 2048 ' Yazma arabellek 
            .WriteTimeout = -1  ' Yazma anında geçecek max. zaman 
        End With
        Try
            ' Open sits inside the Try because a wrong, busy or empty port name throws here. The
            ' handler then disposes the unopened port and stops before running any query.
            SerialPort1.PortName = YAZPORT
            SerialPort1.Open()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try


        ' Sends the configured setup character before any report text. Its code comes from the
        ' settings table and is not interpreted here. WriteLine appends the port's NewLine after
        ' the character.
        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(YAZDARALT))      'darlat 
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Daralt : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If

        M_Stg = ""
        ' The INNER JOIN with tbl_mnakitgc keeps only customers that have at least one entry
        ' there. Grouping by every selected column folds the many joined rows back into one row
        ' per customer, so a customer with five entries still prints once.
        M_Stg = "SELECT tbl_mcari.a_id, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mcari.a_fadres1, tbl_mcari.a_fadres2, tbl_mcari.a_fadres3,"
        M_Stg = M_Stg & " tbl_mcari.a_ftel, tbl_mcari.a_fgsm, tbl_mcari.a_vn, tbl_mcari.a_vd, tbl_mcari.a_isk, tbl_mcari.a_bbakiye,"
        M_Stg = M_Stg & " tbl_mcari.a_abakiye, tbl_mcari.a_bakiye, tbl_mcari.a_guncel"
        M_Stg = M_Stg & " FROM tbl_mcari"
        M_Stg = M_Stg & " INNER JOIN tbl_mnakitgc ON tbl_mcari.a_id = tbl_mnakitgc.a_cid "
        M_Stg = M_Stg & " GROUP BY "
        M_Stg = M_Stg & " tbl_mcari.a_id, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mcari.a_fadres1, tbl_mcari.a_fadres2, tbl_mcari.a_fadres3,"
        M_Stg = M_Stg & " tbl_mcari.a_ftel, tbl_mcari.a_fgsm, tbl_mcari.a_vn, tbl_mcari.a_vd, tbl_mcari.a_isk, tbl_mcari.a_bbakiye,"
        M_Stg = M_Stg & " tbl_mcari.a_abakiye, tbl_mcari.a_bakiye, tbl_mcari.a_guncel"
        M_Stg = M_Stg & " ORDER BY tbl_mcari.a_kod "
        ' SQL_TABLO runs the statement and its result replaces Tablo. The same variable is reused
        ' for the invoice query in the second pass, after the first-pass codes have been saved in
        ' S_Bas.
        Tablo = SQL_TABLO(M_Stg, "CARI")


        Try
            ' Date and time use the device's short formats. Header lines are written as they are,
            ' while every data line below goes through TURK first.
            SerialPort1.WriteLine("Cari Hesap Listesi  | " & System.DateTime.Now.ToShortDateString & " | " & System.DateTime.Now.ToShortTimeString())
            Thread.Sleep(YAZBEKLE)
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            ' Header layout: a leading space, a 10-character code column, a space, then a
            ' 30-character name column. Data rows use the same Yasla widths for code and name, so
            ' the columns line up.
            M_Str = " "
            M_Str = M_Str & Yasla("CARI KODU", 10, "SOL") & " "
            M_Str = M_Str & Yasla("CARI ADI", 30, "SOL") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla("----------", 10, "SOL") & " "
            M_Str = M_Str & Yasla("------------------------------", 30, "SOL") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try

        ' The loop runs from 0 to Count - 1, so an empty result prints only the header and the
        ' closing lines.
        For X_Sayisi = 0 To Tablo.Rows.Count - 1 Step 1
            M_Str = " "
            Try
                M_Str = ""
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_kod"), 10, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_adi"), 30, "SOL") & " "
                ' Balance is debit minus credit. For example, a_bbakiye 500 and a_abakiye 800 give
                ' -300, which the branch below turns into 300 with marker "A". Values 800 and 500
                ' give 300 with "B", and equal amounts give 0 with no marker. The selected
                ' a_bakiye column plays no part in this.
                X_Bakiye = NULD(Tablo, X_Sayisi, "a_bbakiye") - NULD(Tablo, X_Sayisi, "a_abakiye")
                If X_Bakiye = 0 Then
                    VAR_Simge = ""
                Else
                    If X_Bakiye > 0 Then
                        VAR_Simge = "B"
                    Else
                        X_Bakiye = X_Bakiye * -1
                        VAR_Simge = "A"
                    End If
                End If
                ' Makes sure TURK and WriteLine always receive at least one character.
                If M_Str = "" Then M_Str = " "
                M_Str = TURK(M_Str, 0)
                SerialPort1.WriteLine(M_Str)
                Thread.Sleep(YAZBEKLE)
                M_Str = ""
                ' Second line: debit, credit and the balance, each formatted with "##,###.#0" and
                ' right-aligned in 10 characters, followed by the marker in 3. The format rounds
                ' to two decimals with digit grouping; for example, 1234.5 prints as 1,234.50
                ' where the culture uses comma grouping and a dot decimal.
                M_Str = M_Str & Yasla(Format(NULD(Tablo, X_Sayisi, "a_bbakiye"), "##,###.#0"), 10, "SAG") & " "
                M_Str = M_Str & Yasla(Format(NULD(Tablo, X_Sayisi, "a_abakiye"), "##,###.#0"), 10, "SAG") & " "
                M_Str = M_Str & Yasla(Format(X_Bakiye, "##,###.#0"), 10, "SAG") & " "

                M_Str = M_Str & Yasla(VAR_Simge, 3, "SAG") & " "

                If M_Str = "" Then M_Str = " "
                M_Str = TURK(M_Str, 0)
                SerialPort1.WriteLine(M_Str)
                Thread.Sleep(YAZBEKLE)
                ' Saves the printed code for the second pass. Only the first 1000 customers are
                ' saved. Any later customer is printed but not saved, so if it also has
                ' tbl_mfatmas rows it appears again in the second section.
                If X_Say < 1000 Then
                    X_Say += 1
                    S_Bas(X_Say) = NULA(Tablo, X_Sayisi, "a_kod")
                End If
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Yazdir : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        Next X_Sayisi

        M_Stg = ""
        M_Stg = "SELECT tbl_mcari.a_id, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mcari.a_fadres1, tbl_mcari.a_fadres2, tbl_mcari.a_fadres3,"
        M_Stg = M_Stg & " tbl_mcari.a_ftel, tbl_mcari.a_fgsm, tbl_mcari.a_vn, tbl_mcari.a_vd, tbl_mcari.a_isk, tbl_mcari.a_bbakiye,"
        M_Stg = M_Stg & " tbl_mcari.a_abakiye, tbl_mcari.a_bakiye, tbl_mcari.a_guncel"
        M_Stg = M_Stg & " FROM tbl_mcari"
        ' Same statement shape as the first query, but joined to tbl_mfatmas, so it lists each
        ' customer that has at least one invoice header, once.
        M_Stg = M_Stg & " INNER JOIN tbl_mfatmas ON tbl_mcari.a_id = tbl_mfatmas.a_cid "
        M_Stg = M_Stg & " GROUP BY "
        M_Stg = M_Stg & " tbl_mcari.a_id, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mcari.a_fadres1, tbl_mcari.a_fadres2, tbl_mcari.a_fadres3,"
        M_Stg = M_Stg & " tbl_mcari.a_ftel, tbl_mcari.a_fgsm, tbl_mcari.a_vn, tbl_mcari.a_vd, tbl_mcari.a_isk, tbl_mcari.a_bbakiye,"
        M_Stg = M_Stg & " tbl_mcari.a_abakiye, tbl_mcari.a_bakiye, tbl_mcari.a_guncel"
        M_Stg = M_Stg & " ORDER BY tbl_mcari.a_kod "
        Tablo = SQL_TABLO(M_Stg, "CARI")

        ' Limits the search bound to the highest index S_Bas can hold.
        If X_Say > 1000 Then X_Say = 1000
        ' Each second-pass customer is checked by a linear scan of the saved codes. With n saved
        ' codes and m invoice customers this is up to n × m string comparisons, for example 1000 ×
        ' 1000 = one million in the worst case.
        For X_Sayisi = 0 To Tablo.Rows.Count - 1 Step 1

            M_Str = " "
            S_Kayit = False
            For X_Sayisi_21 = 1 To X_Say Step 1
                ' Matching compares the a_kod text returned by NULA, not a_id. Two customers
                ' sharing a code would be treated as one here.
                If NULA(Tablo, X_Sayisi, "a_kod") = S_Bas(X_Sayisi_21) Then
                    S_Kayit = True
                    Exit For
                End If
            Next X_Sayisi_21
            ' Only customers not found in the first pass are printed, using the same two-line
            ' layout and the same B/A balance rule as above.
            If S_Kayit = False Then
                Try
                    M_Str = ""
                    M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_kod"), 10, "SOL") & " "
                    M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_adi"), 30, "SOL") & " "
                    X_Bakiye = NULD(Tablo, X_Sayisi, "a_bbakiye") - NULD(Tablo, X_Sayisi, "a_abakiye")
                    If X_Bakiye = 0 Then
                        VAR_Simge = ""
                    Else
                        If X_Bakiye > 0 Then
                            VAR_Simge = "B"
                        Else
                            X_Bakiye = X_Bakiye * -1
                            VAR_Simge = "A"
                        End If
                    End If
                    If M_Str = "" Then M_Str = " "
                    M_Str = TURK(M_Str, 0)
                    SerialPort1.WriteLine(M_Str)
                    Thread.Sleep(YAZBEKLE)
                    M_Str = ""
                    M_Str = M_Str & Yasla(Format(NULD(Tablo, X_Sayisi, "a_bbakiye"), "##,###.#0"), 10, "SAG") & " "
                    M_Str = M_Str & Yasla(Format(NULD(Tablo, X_Sayisi, "a_abakiye"), "##,###.#0"), 10, "SAG") & " "
                    M_Str = M_Str & Yasla(Format(X_Bakiye, "##,###.#0"), 10, "SAG") & " "

                    M_Str = M_Str & Yasla(VAR_Simge, 3, "SAG") & " "

                    If M_Str = "" Then M_Str = " "
                    M_Str = TURK(M_Str, 0)
                    SerialPort1.WriteLine(M_Str)
                    Thread.Sleep(YAZBEKLE)

                Catch ex As Exception
                    Cursor.Current = Cursors.Default
                    MsgBox("Port Yazdir : " & ex.Message)
                    SerialPort1.Dispose()
                    Exit Sub
                End Try

            End If
        Next X_Sayisi

        ' A blank line separates the list from whatever the printer prints next.
        Try
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try
        ' The form feed depends on YAZDARALT. With no setup character configured, the report ends
        ' without a page eject.
        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(12))
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Sayfa Sonu : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If
        ' Close and Dispose share one Try. If Close throws, Dispose is not reached, and the user
        ' sees "Port Kapa" instead of the completion message.
        Try
            SerialPort1.Close()
            SerialPort1.Dispose()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Kapa : " & ex.Message)
            Exit Sub
        End Try
        ' The cursor is restored before the final message so that the dialog is not shown under
        ' the wait cursor.
        Cursor.Current = Cursors.Default
        MsgBox("Rapor Tamamlandı")
        Exit Sub

    End Sub


    ''' <summary>
    ''' Loads the settings that every report handler reads, then applies the language. Each
    ''' tbl_mtanim lookup selects a single id and reads row 0 of the result. The port name is taken
    ''' as text from a_adeger, while the two numbers come from a_sdeger through NULN.
    ''' </summary>
    Private Sub Rapor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim SQL_Cumle As String = ""
        Dim Tablo As New DataTable
        SQL_Cumle = ""
        SQL_Cumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQL_Cumle = SQL_Cumle & " From tbl_mtanim "
        ' Row id 2 carries the port name in its a_adeger column.
        SQL_Cumle = SQL_Cumle & " Where  a_id = 2"
        Tablo = SQL_TABLO(SQL_Cumle, "tanim")
        YAZPORT = NULA(Tablo, 0, "a_adeger")

        SQL_Cumle = ""
        SQL_Cumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQL_Cumle = SQL_Cumle & " From tbl_mtanim "
        ' The a_sdeger value of row id 3 becomes YAZDARALT. Zero here turns off both the setup
        ' character and the form feed in every report.
        SQL_Cumle = SQL_Cumle & " Where  a_id = 3"
        Tablo = SQL_TABLO(SQL_Cumle, "tanim")
        YAZDARALT = NULN(Tablo, 0, "a_sdeger")

        SQL_Cumle = ""
        SQL_Cumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQL_Cumle = SQL_Cumle & " From tbl_mtanim "
        ' The a_sdeger value of row id 7 becomes YAZBEKLE, the pause applied after every printed
        ' line.
        SQL_Cumle = SQL_Cumle & " Where  a_id = 7"
        Tablo = SQL_TABLO(SQL_Cumle, "tanim")
        YAZBEKLE = NULN(Tablo, 0, "a_sdeger")

        SQL_Cumle = ""
        ' Both labels are read from one query and the same row index, so PERSONEL and DEPO always
        ' come from the same tbl_pdatanim row.
        SQL_Cumle = "Select a_per, a_depo From tbl_pdatanim"
        Tablo = SQL_TABLO(SQL_Cumle, "pdatanim")
        PERSONEL = NULA(Tablo, Tablo.Rows.Count - 1, "a_per")
        DEPO = NULA(Tablo, Tablo.Rows.Count - 1, "a_depo")

        ' The language code in LNG is passed through, and only "E" changes any caption.
        Lisan(LNG)
    End Sub
    ''' <summary>
    ''' Sets English captions when L is "E"; any other value leaves the designer captions unchanged.
    ''' The captions show which handler each button runs: Button1 the cari list, Button9 the stock
    ''' list, Button3 stock status, Button4 general sales, Button5 sales by product, Button6 bonus
    ''' products, Button7 collections and Button8 performance.
    ''' </summary>
    Sub Lisan(ByVal L As String)

        Select Case L
            Case "E"
                Me.Text = "Reports"
                Button1.Text = "Current List"
                Button9.Text = "Stock List"
                Button3.Text = "Stock Status Report"
                Button4.Text = "General Sales Report"
                Button5.Text = "Sales Report by Product"
                Button6.Text = "Bonus Product Sales Report"
                Button7.Text = "Collection Report"
                Button8.Text = "Performance Report"
                Button2.Text = "Exit"

        End Select
    End Sub

    ''' <summary>
    ''' Stock status report. It prints every tbl_mstok row in code order with its entered, sold and
    ''' remaining quantities, then a totals line that adds up each of the three columns.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If MsgBox("Stok Durum Raporuna Başlansın mı ? ", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then Exit Sub

        Dim SQL_Cumle As String = ""
        Dim Tablo As New DataTable

        Dim X_Sayisi As Long = 0
        Dim M_Sayisi As Long = 0
        Dim B_Sayisi As Long = 0

        Dim M_Stg As String = ""
        Dim M_Str As String = ""
        Dim X_Giren As Double = 0
        Dim X_Cikan As Double = 0
        Dim X_Kalan As Double = 0

        Dim SerialPort1 As New SerialPort

        Cursor.Current = Cursors.WaitCursor

        ' Port settings and open sequence match the cari list. Only YAZPORT decides the port that
        ' is opened.
        With SerialPort1
            .BaudRate = 9600         ' Baud Oranı 
            .DataBits = 8            ' Veri Bit sayısı 8 
            .DiscardNull = False     ' Null Karakter Ata 
            .DtrEnable = False       ' Veri Akış Kontrolü 
            .Handshake = Handshake.None    ' Akış Kontrolü 
            .Parity = Parity.None         ' Eşlik Biti yok 
            .ParityReplace = 63      ' ParityReplace değerini 63 olarak ata 
            .PortName = "COM5"       ' ComPort Adı 
            .ReadBufferSize = 4096   ' Okuma arabellek  
            .ReadTimeout = -1  ' Okuma Anında Geçecek Max. Zaman 
            .ReceivedBytesThreshold = 1 ' Veri Alış Olayında Alınan Bayt sayısı 
            .RtsEnable = False     ' Yönlendirme İsteği Yok 
            .StopBits = StopBits.One ' Dur Biti By=1 
            .WriteBufferSize = 2048 ' Yazma arabellek 
            .WriteTimeout = -1  ' Yazma anında geçecek max. zaman 
        End With
        Try
            SerialPort1.PortName = YAZPORT
            SerialPort1.Open()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try


        ' The setup character goes out before the stock query runs, so it is sent even when the
        ' table turns out to be empty.
        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(YAZDARALT))      'darlat 
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Daralt : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If

        M_Stg = ""
        ' There is no join or filter, so every stock card appears, including cards with no
        ' movement.
        M_Stg = "SELECT a_id, a_kod, a_adi, a_birim, a_barkod, a_sisk, a_skdv, a_sfiyat, a_ofiyat1, a_ofiyat2, "
        M_Stg = M_Stg & "a_ofiyat3, a_giren, a_cikan, a_kalan"
        M_Stg = M_Stg & " FROM tbl_mstok"
        M_Stg = M_Stg & " ORDER BY a_kod "
        Tablo = SQL_TABLO(M_Stg, "STOK")


        Try
            ' Unlike the cari list, this header also carries PERSONEL and DEPO.
            SerialPort1.WriteLine("Stok Durum Raporu  | " & System.DateTime.Now.ToShortDateString & " | " & System.DateTime.Now.ToShortTimeString() & " | " & PERSONEL & " | " & DEPO)
            Thread.Sleep(YAZBEKLE)
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            ' Columns are a 20-character code, a 50-character name and three right-aligned
            ' 10-character quantities. The dashed line below and the totals line at the end use
            ' the same widths.
            M_Str = M_Str & Yasla("STOK KODU", 20, "SOL") & " "
            M_Str = M_Str & Yasla("STOK ADI", 50, "SOL") & " "
            M_Str = M_Str & Yasla("GIRIS", 10, "SAG") & " "
            M_Str = M_Str & Yasla("SATILAN", 10, "SAG") & " "
            M_Str = M_Str & Yasla("KALAN", 10, "SAG") & " "

            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla("--------------------", 20, "SOL") & " "
            M_Str = M_Str & Yasla("--------------------------------------------------", 50, "SOL") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "

            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try
        For X_Sayisi = 0 To Tablo.Rows.Count - 1 Step 1
            M_Str = " "

            Try
                ' M_Str already starts with the single space set above, so each row begins one
                ' column in, like the header lines.
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_kod"), 20, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_adi"), 50, "SOL") & " "
                ' Row quantities are printed as text through NULA, while the running totals below
                ' add the numeric NULD value of the same columns.
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_giren"), 10, "SAG") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_cikan"), 10, "SAG") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_kalan"), 10, "SAG") & " "

                ' The totals add up across all rows. For example, rows with a_giren 10 and 4 and
                ' a_cikan 3 and 1 give X_Giren 14 and X_Cikan 4.
                X_Giren += NULD(Tablo, X_Sayisi, "a_giren")
                X_Cikan += NULD(Tablo, X_Sayisi, "a_cikan")
                X_Kalan += NULD(Tablo, X_Sayisi, "a_kalan")

                If M_Str = "" Then M_Str = " "
                M_Str = TURK(M_Str, 0)
                SerialPort1.WriteLine(M_Str)
                Thread.Sleep(YAZBEKLE)
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Yazdir : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        Next X_Sayisi
        Try
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            ' Str always uses a dot as the decimal sign and puts a space before non-negative
            ' numbers; Trim removes that space, so 14.5 prints as "14.5". The " : " label fills
            ' the 50-character name column so that the three totals fall under their quantity
            ' columns.
            M_Str = M_Str & Yasla("Toplamlar", 20, "SOL") & " "
            M_Str = M_Str & Yasla(" : ", 50, "SOL") & " "
            M_Str = M_Str & Yasla(Trim(Str(X_Giren)), 10, "SAG") & " "
            M_Str = M_Str & Yasla(Trim(Str(X_Cikan)), 10, "SAG") & " "
            M_Str = M_Str & Yasla(Trim(Str(X_Kalan)), 10, "SAG") & " "

            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try
        ' Same rule as in the other reports: a form feed is sent only when a setup character is
        ' configured.
        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(12))
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Sayfa Sonu : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If
        ' Closing follows the same pattern as the other reports; a failure shows "Port Kapa" and
        ' skips the completion message.
        Try
            SerialPort1.Close()
            SerialPort1.Dispose()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Kapa : " & ex.Message)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
        MsgBox("Rapor Tamamlandı")
        Exit Sub
    End Sub

    ''' <summary>
    ''' General sales report. It prints one line per tbl_mfatmas record joined to its customer, in
    ''' a_saat order, with per-invoice quantity sums taken from tbl_mfatdet. The report ends with
    ''' on-route and off-route counts and grand totals.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        If MsgBox("Genel Satış Raporuna Başlansın mı ? ", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then Exit Sub

        Dim SQL_Cumle As String = ""
        Dim Tablo As New DataTable
        Dim SQL_Tablo2 As New DataTable

        Dim X_Sayisi As Long = 0
        Dim M_Sayisi As Double = 0
        Dim B_Sayisi As Double = 0

        Dim M_Stg As String = ""
        Dim M_Str As String = ""
        Dim X_Sira As Double = 0
        Dim X_Giren As Double = 0
        Dim X_Cikan As Double = 0
        Dim X_Kalan As Double = 0

        Dim T_Miktar As Double = 0
        Dim T_Rota_I As Long = 0
        Dim T_Rota_D As Long = 0
        Dim T_Topmik As Double = 0
        Dim T_Bedels As Double = 0
        Dim T_Indsms As Double = 0
        Dim T_Toptut As Double = 0

        Dim SerialPort1 As New SerialPort

        Cursor.Current = Cursors.WaitCursor

        ' Port settings as in the other handlers; PortName is replaced by YAZPORT before Open.
        With SerialPort1
            .BaudRate = 9600         ' Baud Oranı 
            .DataBits = 8            ' Veri Bit sayısı 8 
            .DiscardNull = False     ' Null Karakter Ata 
            .DtrEnable = False       ' Veri Akış Kontrolü 
            .Handshake = Handshake.None    ' Akış Kontrolü 
            .Parity = Parity.None         ' Eşlik Biti yok 
            .ParityReplace = 63      ' ParityReplace değerini 63 olarak ata 
            .PortName = "COM5"       ' ComPort Adı 
            .ReadBufferSize = 4096   ' Okuma arabellek  
            .ReadTimeout = -1  ' Okuma Anında Geçecek Max. Zaman 
            .ReceivedBytesThreshold = 1 ' Veri Alış Olayında Alınan Bayt sayısı 
            .RtsEnable = False     ' Yönlendirme İsteği Yok 
            .StopBits = StopBits.One ' Dur Biti By=1 
            .WriteBufferSize = 2048 ' Yazma arabellek 
            .WriteTimeout = -1  ' Yazma anında geçecek max. zaman 
        End With
        Try
            SerialPort1.PortName = YAZPORT
            SerialPort1.Open()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try


        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(YAZDARALT))      'darlat 
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Daralt : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If
        M_Stg = ""
        ' The customer's a_rsira decides the route count below, and a_tur and a_id together select
        ' the invoice's detail lines in the per-row queries.
        M_Stg = "SELECT tbl_mcari.a_rsira, tbl_mfatmas.a_belge, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mfatmas.a_saat, "
        M_Stg = M_Stg & " tbl_mfatmas.a_tisk, tbl_mfatmas.a_ttop, tbl_mfatmas.a_tahtur, tbl_mfatmas.a_tarih, "
        M_Stg = M_Stg & " tbl_mfatmas.a_tur, tbl_mfatmas.a_id "
        M_Stg = M_Stg & " FROM tbl_mfatmas INNER JOIN"
        M_Stg = M_Stg & " tbl_mcari ON tbl_mfatmas.a_cid = tbl_mcari.a_id"
        M_Stg = M_Stg & " ORDER BY tbl_mfatmas.a_saat"
        Tablo = SQL_TABLO(M_Stg, "SATIS")


        Try
            ' The header also prints PERSONEL and DEPO. The column header that follows has ten
            ' fields, matching the ten Yasla calls per data row.
            SerialPort1.WriteLine("Genel Satis Raporu  | " & System.DateTime.Now.ToShortDateString & " | " & System.DateTime.Now.ToShortTimeString() & " | " & PERSONEL & " | " & DEPO)
            Thread.Sleep(YAZBEKLE)
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla("Rota", 5, "SOL") & " "
            M_Str = M_Str & Yasla("FatNo", 6, "SOL") & " "
            M_Str = M_Str & Yasla("C.Kodu", 10, "SOL") & " "
            M_Str = M_Str & Yasla("C.Adi", 30, "SOL") & " "
            M_Str = M_Str & Yasla("Saat", 6, "SOL") & " "
            M_Str = M_Str & Yasla("Miktar", 10, "SAG") & " "
            M_Str = M_Str & Yasla("Bedelsiz", 10, "SAG") & " "
            M_Str = M_Str & Yasla("Indirim", 10, "SAG") & " "
            M_Str = M_Str & Yasla("Tutar", 10, "SAG") & " "
            M_Str = M_Str & Yasla("Odeme Turu", 10, "SOL") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla("-----", 5, "SOL") & " "
            M_Str = M_Str & Yasla("------", 6, "SOL") & " "
            M_Str = M_Str & Yasla("----------", 10, "SOL") & " "
            M_Str = M_Str & Yasla("------------------------------", 30, "SOL") & " "
            M_Str = M_Str & Yasla("------", 6, "SOL") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "
            M_Str = M_Str & Yasla("----------", 10, "SOL") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try

        ' Each invoice row runs two extra queries before it is printed, so a list of 100 invoices
        ' makes 200 more SQL_TABLO calls.
        For X_Sayisi = 0 To Tablo.Rows.Count - 1 Step 1

            ' A non-zero a_rsira counts the invoice as on-route, and zero counts it as off-route.
            ' The counts are per invoice row, so a customer with three invoices adds three.
            If NULN(Tablo, X_Sayisi, "a_rsira") <> 0 Then
                T_Rota_I += 1
            Else
                T_Rota_D += 1
            End If

            ' Total quantity over every detail line of this invoice, matched on both a_tur and
            ' a_id. In SQL, SUM over no matching rows gives NULL, which is read here through NULD.
            M_Stg = "SELECT SUM(a_mik) AS a_miktop"
            M_Stg = M_Stg & " FROM tbl_mfatdet"
            M_Stg = M_Stg & " WHERE (a_tur = " & NULN(Tablo, X_Sayisi, "a_tur") & ") AND (a_id = " & NULN(Tablo, X_Sayisi, "a_id") & ")"
            SQL_Tablo2 = SQL_TABLO(M_Stg, "MIKTARTOP1")
            B_Sayisi = NULD(SQL_Tablo2, 0, "a_miktop")

            ' The same sum restricted to lines whose a_brfiy is 0, printed under Bedelsiz. For
            ' example, lines of 10, 5 and 2 where only the 2 has a_brfiy 0 give B_Sayisi 17 and
            ' M_Sayisi 2.
            M_Stg = "SELECT SUM(a_mik) AS a_bedtop"
            M_Stg = M_Stg & " FROM tbl_mfatdet"
            M_Stg = M_Stg & " WHERE (a_tur = " & NULN(Tablo, X_Sayisi, "a_tur") & ") AND (a_id = " & NULN(Tablo, X_Sayisi, "a_id") & ")"
            M_Stg = M_Stg & " AND (a_brfiy = 0)"
            SQL_Tablo2 = SQL_TABLO(M_Stg, "MIKTARTOP2")

            M_Sayisi = NULD(SQL_Tablo2, 0, "a_bedtop")

            ' Running totals: T_Topmik adds up the full quantities, T_Miktar the a_brfiy = 0
            ' quantities, T_Bedels the a_tisk values printed under Indirim, and T_Toptut the
            ' a_ttop amounts. They are updated before the print Try, so each row counts as soon as
            ' its queries return.
            T_Topmik = T_Topmik + B_Sayisi
            T_Miktar = T_Miktar + M_Sayisi
            T_Bedels = T_Bedels + NULD(Tablo, X_Sayisi, "a_tisk")
            T_Toptut = T_Toptut + NULD(Tablo, X_Sayisi, "a_ttop")

            M_Str = " "
            Try
                M_Str = " "
                ' a_rsira is read as a number through NULN and placed in the 5-character Rota
                ' column.
                M_Str = M_Str & Yasla(NULN(Tablo, X_Sayisi, "a_rsira"), 5, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_belge"), 6, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_kod"), 10, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_adi"), 30, "SOL") & " "
                ' The Saat column shows characters 9 to 14 of the a_saat text (Mid counts from 1).
                ' A shorter value gives fewer characters, or an empty column if the text has fewer
                ' than 9 characters.
                M_Str = M_Str & Yasla(Mid(NULA(Tablo, X_Sayisi, "a_saat"), 9, 6), 6, "SOL") & " "
                M_Str = M_Str & Yasla(Trim(Str(B_Sayisi)), 10, "SAG") & " "
                M_Str = M_Str & Yasla(Trim(Str(M_Sayisi)), 10, "SAG") & " "
                M_Str = M_Str & Yasla(Format(NULD(Tablo, X_Sayisi, "a_tisk"), "##,###.#0"), 10, "SAG") & " "
                M_Str = M_Str & Yasla(Format(NULD(Tablo, X_Sayisi, "a_ttop"), "##,###.#0"), 10, "SAG") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_tahtur"), 10, "SOL") & " "
                If M_Str = "" Then M_Str = " "
                M_Str = TURK(M_Str, 0)
                SerialPort1.WriteLine(M_Str)
                Thread.Sleep(YAZBEKLE)
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Yazdir : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        Next X_Sayisi
        Try
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            ' The label fields with their spaces and the leading space end at column 57
            ' (1+17+1+17+1+19+1). The 16-character quantity total then ends at column 73, the same
            ' column where the Miktar header ends (1+5+1+6+1+10+1+30+1+6+1+10).
            M_Str = M_Str & Yasla("Rota Ici : " & T_Rota_I, 17, "SOL") & " "
            M_Str = M_Str & Yasla("Rota Disi: " & T_Rota_D, 17, "SOL") & " "
            ' + binds tighter than &, so the two counts are added before being joined to the
            ' label. For example, 12 on-route and 3 off-route print "Toplam   : 15".
            M_Str = M_Str & Yasla("Toplam   : " & T_Rota_I + T_Rota_D, 19, "SOL") & " "
            M_Str = M_Str & Yasla(Trim(Str(T_Topmik)), 16, "SAG") & " "
            M_Str = M_Str & Yasla(Trim(Str(T_Miktar)), 10, "SAG") & " "
            M_Str = M_Str & Yasla(Format(T_Bedels, "##,###.#0"), 10, "SAG") & " "
            M_Str = M_Str & Yasla(Format(T_Toptut, "##,###.#0"), 20, "SAG") & " "

            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try
        ' The page eject is again tied to YAZDARALT being non-zero.
        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(12))
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Sayfa Sonu : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If
        Try
            SerialPort1.Close()
            SerialPort1.Dispose()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Kapa : " & ex.Message)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
        MsgBox("Rapor Tamamlandı")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Sales by product. It groups tbl_mfatdet lines per stock item, joined to tbl_mstok for code
    ''' and name, and orders them by name. Each row shows the line count, the quantity, discount and
    ''' amount sums, and the zero-price quantity of that product.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If MsgBox("Ürün Bazında Satış Raporuna Başlansın mı ? ", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then Exit Sub

        Dim SQL_Cumle As String = ""
        Dim Tablo As New DataTable
        Dim SQL_Tablo2 As New DataTable

        Dim X_Sayisi As Long = 0
        Dim M_Sayisi As Double = 0
        Dim B_Sayisi As Long = 0

        Dim M_Stg As String = ""
        Dim M_Str As String = ""
        Dim X_Sira As Double = 0
        Dim X_Giren As Double = 0
        Dim X_Cikan As Double = 0
        Dim X_Kalan As Double = 0

        Dim T_Miktar As Double = 0
        Dim T_Rota_I As Long = 0
        Dim T_Rota_D As Long = 0
        Dim T_Topmik As Double = 0
        Dim T_Bedels As Double = 0
        Dim T_Indsms As Double = 0
        Dim T_Toptut As Double = 0

        Dim SerialPort1 As New SerialPort

        Cursor.Current = Cursors.WaitCursor

        ' Port settings as in the other handlers; PortName is replaced by YAZPORT before Open.
        With SerialPort1
            .BaudRate = 9600         ' Baud Oranı 
            .DataBits = 8            ' Veri Bit sayısı 8 
            .DiscardNull = False     ' Null Karakter Ata 
            .DtrEnable = False       ' Veri Akış Kontrolü 
            .Handshake = Handshake.None    ' Akış Kontrolü 
            .Parity = Parity.None         ' Eşlik Biti yok 
            .ParityReplace = 63      ' ParityReplace değerini 63 olarak ata 
            .PortName = "COM5"       ' ComPort Adı 
            .ReadBufferSize = 4096   ' Okuma arabellek  
            .ReadTimeout = -1  ' Okuma Anında Geçecek Max. Zaman 
            .ReceivedBytesThreshold = 1 ' Veri Alış Olayında Alınan Bayt sayısı 
            .RtsEnable = False     ' Yönlendirme İsteği Yok 
            .StopBits = StopBits.One ' Dur Biti By=1 
            .WriteBufferSize = 2048 ' Yazma arabellek 
            .WriteTimeout = -1  ' Yazma anında geçecek max. zaman 
        End With
        Try
            SerialPort1.PortName = YAZPORT
            SerialPort1.Open()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try


        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(YAZDARALT))      'darlat 
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Daralt : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If

        M_Stg = ""
        M_Stg = "SELECT tbl_mfatdet.a_sid, tbl_mstok.a_kod, tbl_mstok.a_adi,  "
        ' COUNT(tbl_mfatdet.a_id) counts detail lines, not distinct invoices, so a product entered
        ' twice on one invoice adds 2 to Fatura.
        M_Stg = M_Stg & " COUNT(tbl_mfatdet.a_id) AS Fatura, SUM(tbl_mfatdet.a_mik) AS a_topmik, SUM(tbl_mfatdet.a_iskt) AS a_isktop, "
        M_Stg = M_Stg & " SUM(tbl_mfatdet.a_tutar) AS a_tuttop "
        M_Stg = M_Stg & " FROM tbl_mfatdet INNER JOIN"
        M_Stg = M_Stg & " tbl_mstok ON tbl_mfatdet.a_sid = tbl_mstok.a_id"
        ' Grouping on a_sid together with code and name gives one row per stock item. Products
        ' with no detail lines are left out by the INNER JOIN.
        M_Stg = M_Stg & " GROUP BY tbl_mstok.a_kod, tbl_mstok.a_adi, tbl_mfatdet.a_sid"
        M_Stg = M_Stg & " ORDER BY tbl_mstok.a_adi"
        Tablo = SQL_TABLO(M_Stg, "SATIS")


        Try
            ' Title line with date, time, PERSONEL and DEPO, followed by a blank line and the
            ' column header.
            SerialPort1.WriteLine("Urun Bazinda Satis Raporu  | " & System.DateTime.Now.ToShortDateString & " | " & System.DateTime.Now.ToShortTimeString() & " | " & PERSONEL & " | " & DEPO)
            Thread.Sleep(YAZBEKLE)
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            ' Columns are a 10-character code, a 40-character name, a 6-character Fatura count and
            ' four 10-character numeric columns. The dashed line repeats these widths.
            M_Str = M_Str & Yasla("Urun Kodu", 10, "SOL") & " "
            M_Str = M_Str & Yasla("Urun Adi", 40, "SOL") & " "
            M_Str = M_Str & Yasla("Fatura", 6, "SAG") & " "
            M_Str = M_Str & Yasla("Miktar", 10, "SAG") & " "
            M_Str = M_Str & Yasla("Bedelsiz", 10, "SAG") & " "
            M_Str = M_Str & Yasla("Indirim", 10, "SAG") & " "
            M_Str = M_Str & Yasla("Tutar", 10, "SAG") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla("----------", 10, "SOL") & " "
            M_Str = M_Str & Yasla("----------------------------------------", 40, "SOL") & " "
            M_Str = M_Str & Yasla("------", 6, "SAG") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try

        For X_Sayisi = 0 To Tablo.Rows.Count - 1 Step 1

            ' One extra query per product: the quantity on that product's lines with a_brfiy = 0,
            ' across all invoices. The result goes into the Bedelsiz column and into T_Miktar.
            M_Stg = "SELECT SUM(a_mik) AS a_bedtop"
            M_Stg = M_Stg & " FROM tbl_mfatdet"
            M_Stg = M_Stg & " WHERE (a_sid = " & NULN(Tablo, X_Sayisi, "a_sid") & ")"
            M_Stg = M_Stg & " AND (a_brfiy = 0)"
            SQL_Tablo2 = SQL_TABLO(M_Stg, "MIKTARTOP2")

            M_Sayisi = NULD(SQL_Tablo2, 0, "a_bedtop")

            ' Grand totals add the grouped sums from the main query plus the extra per-product
            ' quantity, so each product contributes once.
            T_Topmik += NULD(Tablo, X_Sayisi, "a_topmik")
            T_Miktar += M_Sayisi
            T_Bedels += NULD(Tablo, X_Sayisi, "a_isktop")
            T_Toptut += NULD(Tablo, X_Sayisi, "a_tuttop")

            M_Str = " "
            Try
                M_Str = " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_kod"), 10, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_adi"), 40, "SOL") & " "
                ' The Fatura count is read through NULN and right-aligned in 6 characters.
                M_Str = M_Str & Yasla(NULN(Tablo, X_Sayisi, "Fatura"), 6, "SAG") & " "
                ' Quantities use Str and Trim, with a dot decimal and no grouping, while discount
                ' and amount use "##,###.#0"; for example, 3.5 prints as "3.5", but a discount of
                ' 3.5 prints as 3.50.
                M_Str = M_Str & Yasla(Trim(Str(NULD(Tablo, X_Sayisi, "a_topmik"))), 10, "SAG") & " "
                M_Str = M_Str & Yasla(Trim(Str(M_Sayisi)), 10, "SAG") & " "
                M_Str = M_Str & Yasla(Format(NULD(Tablo, X_Sayisi, "a_isktop"), "##,###.#0"), 10, "SAG") & " "
                M_Str = M_Str & Yasla(Format(NULD(Tablo, X_Sayisi, "a_tuttop"), "##,###.#0"), 10, "SAG") & " "

                If M_Str = "" Then M_Str = " "
                M_Str = TURK(M_Str, 0)
                SerialPort1.WriteLine(M_Str)
                Thread.Sleep(YAZBEKLE)
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Yazdir : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        Next X_Sayisi
        Try
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            ' The totals line uses the same conversions as the rows: Str for the two quantities
            ' and "##,###.#0" for discount and amount.
            M_Str = M_Str & Yasla("Toplam   : ", 42, "SOL") & " "
            M_Str = M_Str & Yasla(Trim(Str(T_Topmik)), 16, "SAG") & " "
            M_Str = M_Str & Yasla(Trim(Str(T_Miktar)), 10, "SAG") & " "
            M_Str = M_Str & Yasla(Format(T_Bedels, "##,###.#0"), 10, "SAG") & " "
            M_Str = M_Str & Yasla(Format(T_Toptut, "##,###.#0"), 20, "SAG") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try
        ' Form feed only when a setup character is configured.
        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(12))
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Sayfa Sonu : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If
        Try
            SerialPort1.Close()
            SerialPort1.Dispose()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Kapa : " & ex.Message)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
        MsgBox("Rapor Tamamlandı")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Bonus product report. It lists every tbl_mfatdet line with a_brfiy = 0 with its customer,
    ''' invoice number, product and quantity, ordered by customer code, followed by the quantity
    ''' total.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If MsgBox("Bedelsiz Ürün Satış Raporuna Başlansın mı ? ", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then Exit Sub

        Dim SQL_Cumle As String = ""
        Dim Tablo As New DataTable

        Dim X_Sayisi As Long = 0
        Dim M_Sayisi As Long = 0
        Dim B_Sayisi As Long = 0

        Dim M_Stg As String = ""
        Dim M_Str As String = ""

        Dim T_Miktar As Double = 0

        Dim SerialPort1 As New SerialPort

        Cursor.Current = Cursors.WaitCursor

        ' Port settings as in the other handlers; PortName is replaced by YAZPORT before Open.
        With SerialPort1
            .BaudRate = 9600         ' Baud Oranı 
            .DataBits = 8            ' Veri Bit sayısı 8 
            .DiscardNull = False     ' Null Karakter Ata 
            .DtrEnable = False       ' Veri Akış Kontrolü 
            .Handshake = Handshake.None    ' Akış Kontrolü 
            .Parity = Parity.None         ' Eşlik Biti yok 
            .ParityReplace = 63      ' ParityReplace değerini 63 olarak ata 
            .PortName = "COM5"       ' ComPort Adı 
            .ReadBufferSize = 4096   ' Okuma arabellek  
            .ReadTimeout = -1  ' Okuma Anında Geçecek Max. Zaman 
            .ReceivedBytesThreshold = 1 ' Veri Alış Olayında Alınan Bayt sayısı 
            .RtsEnable = False     ' Yönlendirme İsteği Yok 
            .StopBits = StopBits.One ' Dur Biti By=1 
            .WriteBufferSize = 2048 ' Yazma arabellek 
            .WriteTimeout = -1  ' Yazma anında geçecek max. zaman 
        End With
        Try
            SerialPort1.PortName = YAZPORT
            SerialPort1.Open()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try


        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(YAZDARALT))      'darlat 
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Daralt : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If

        M_Stg = ""
        M_Stg = "SELECT tbl_mcari.a_kod AS C_KOD, tbl_mcari.a_adi AS C_ADI, tbl_mfatmas.a_belge AS F_NOSU, "
        M_Stg = M_Stg & " tbl_mstok.a_kod AS S_KOD, tbl_mstok.a_adi AS S_ADI, "
        M_Stg = M_Stg & " tbl_mfatdet.a_mik AS MIKTAR"
        M_Stg = M_Stg & " FROM tbl_mfatdet INNER JOIN"
        M_Stg = M_Stg & " tbl_mstok ON tbl_mfatdet.a_sid = tbl_mstok.a_id INNER JOIN"
        ' A detail line is tied to its invoice header through both a_tur and a_id, the same pair
        ' the general sales report uses to find an invoice's lines. The header then gives the
        ' customer through a_cid.
        M_Stg = M_Stg & " tbl_mfatmas ON tbl_mfatdet.a_tur = tbl_mfatmas.a_tur AND tbl_mfatdet.a_id = tbl_mfatmas.a_id INNER JOIN"
        M_Stg = M_Stg & " tbl_mcari ON tbl_mfatmas.a_cid = tbl_mcari.a_id"
        ' Only lines whose a_brfiy is 0 are listed, so the report shows the same lines that the
        ' Bedelsiz columns of the sales reports count.
        M_Stg = M_Stg & " WHERE(tbl_mfatdet.a_brfiy = 0)"
        M_Stg = M_Stg & " ORDER BY tbl_mcari.a_kod"
        Tablo = SQL_TABLO(M_Stg, "BURUN")


        Try
            SerialPort1.WriteLine("Bedelsiz Urun Raporu  | " & System.DateTime.Now.ToShortDateString & " | " & System.DateTime.Now.ToShortTimeString() & " | " & PERSONEL & " | " & DEPO)
            Thread.Sleep(YAZBEKLE)
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            ' Columns are 15 code, 35 name, 10 invoice number, 15 product code, 35 product name
            ' and a right-aligned 10-character quantity.
            M_Str = M_Str & Yasla("Cari Kodu", 15, "SOL") & " "
            M_Str = M_Str & Yasla("Cari Adi", 35, "SOL") & " "
            M_Str = M_Str & Yasla("Fatura No", 10, "SOL") & " "
            M_Str = M_Str & Yasla("Urun Kodu", 15, "SOL") & " "
            M_Str = M_Str & Yasla("Urun Adi", 35, "SOL") & " "
            M_Str = M_Str & Yasla("Miktar", 10, "SAG") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla("---------------", 15, "SOL") & " "
            M_Str = M_Str & Yasla("-----------------------------------", 35, "SOL") & " "
            M_Str = M_Str & Yasla("----------", 10, "SOL") & " "
            M_Str = M_Str & Yasla("---------------", 15, "SOL") & " "
            M_Str = M_Str & Yasla("-----------------------------------", 35, "SOL") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try

        For X_Sayisi = 0 To Tablo.Rows.Count - 1 Step 1

            M_Str = " "
            Try
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "C_KOD"), 15, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "C_ADI"), 35, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "F_NOSU"), 10, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "S_KOD"), 15, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "S_ADI"), 35, "SOL") & " "
                ' MIKTAR is printed as text through NULA, while T_Miktar adds the numeric NULD
                ' value of the same column.
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "MIKTAR"), 10, "SAG") & " "
                T_Miktar += NULD(Tablo, X_Sayisi, "MIKTAR")
                If M_Str = "" Then M_Str = " "
                M_Str = TURK(M_Str, 0)
                SerialPort1.WriteLine(M_Str)
                Thread.Sleep(YAZBEKLE)
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Yazdir : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        Next X_Sayisi
        Try
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            ' The leading space, the 114-character label and one more space end at column 116,
            ' exactly where the Miktar header starts (1+15+1+35+1+10+1+15+1+35+1). The
            ' 10-character total therefore sits under Miktar.
            M_Str = M_Str & Yasla("Toplam :  ", 114, "SOL") & " "
            M_Str = M_Str & Yasla(Trim(Str(T_Miktar)), 10, "SAG") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try

        ' Page eject only when YAZDARALT is set.
        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(12))
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Sayfa Sonu : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If
        Try
            SerialPort1.Close()
            SerialPort1.Dispose()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Kapa : " & ex.Message)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
        MsgBox("Rapor Tamamlandı")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Collection report. It prints every tbl_mnakitgc entry with its customer, in a_saat order,
    ''' then the overall total and a count and sum for each of four payment types.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If MsgBox("Tahsilat Raporuna Başlansın mı ? ", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then Exit Sub

        Dim SQL_Cumle As String = ""
        Dim Tablo As New DataTable
        Dim SQL_Tablo2 As New DataTable

        Dim X_Sayisi As Long = 0
        Dim M_Sayisi As Long = 0
        Dim B_Sayisi As Long = 0

        Dim M_Stg As String = ""
        Dim M_Str As String = ""

        Dim T_Nakit As Double = 0
        Dim T_Nakit_C As Integer = 0
        Dim T_Kredi As Double = 0
        Dim T_Kredi_C As Integer = 0
        Dim T_Cek As Double = 0
        Dim T_Cek_C As Integer = 0
        Dim T_Senet As Double = 0
        Dim T_Senet_C As Integer = 0
        Dim T_Toplam As Double = 0
        Dim SerialPort1 As New SerialPort

        Cursor.Current = Cursors.WaitCursor

        ' Port settings as in the other handlers; PortName is replaced by YAZPORT before Open.
        With SerialPort1
            .BaudRate = 9600         ' Baud Oranı 
            .DataBits = 8            ' Veri Bit sayısı 8 
            .DiscardNull = False     ' Null Karakter Ata 
            .DtrEnable = False       ' Veri Akış Kontrolü 
            .Handshake = Handshake.None    ' Akış Kontrolü 
            .Parity = Parity.None         ' Eşlik Biti yok 
            .ParityReplace = 63      ' ParityReplace değerini 63 olarak ata 
            .PortName = "COM5"       ' ComPort Adı 
            .ReadBufferSize = 4096   ' Okuma arabellek  
            .ReadTimeout = -1  ' Okuma Anında Geçecek Max. Zaman 
            .ReceivedBytesThreshold = 1 ' Veri Alış Olayında Alınan Bayt sayısı 
            .RtsEnable = False     ' Yönlendirme İsteği Yok 
            .StopBits = StopBits.One ' Dur Biti By=1 
            .WriteBufferSize = 2048 ' Yazma arabellek 
            .WriteTimeout = -1  ' Yazma anında geçecek max. zaman 
        End With
        Try
            SerialPort1.PortName = YAZPORT
            SerialPort1.Open()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try


        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(YAZDARALT))      'darlat 
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Daralt : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If

        M_Stg = ""
        ' a_stur is selected both for printing in the Tah.Turu column and for sorting each row
        ' into a payment-type total.
        M_Stg = "SELECT tbl_mcari.a_rsira, tbl_mnakitgc.a_belge, tbl_mcari.a_kod, tbl_mcari.a_adi,  "
        M_Stg = M_Stg & " tbl_mnakitgc.a_saat, tbl_mnakitgc.a_stur, tbl_mnakitgc.a_ack, tbl_mnakitgc.a_tutar"
        M_Stg = M_Stg & " FROM tbl_mnakitgc INNER JOIN"
        M_Stg = M_Stg & " tbl_mcari ON tbl_mnakitgc.a_cid = tbl_mcari.a_id"
        M_Stg = M_Stg & " ORDER BY tbl_mnakitgc.a_saat"
        Tablo = SQL_TABLO(M_Stg, "TAHSIL")


        Try
            SerialPort1.WriteLine("Tahsilat Raporu  | " & System.DateTime.Now.ToShortDateString & " | " & System.DateTime.Now.ToShortTimeString() & " | " & PERSONEL & " | " & DEPO)
            Thread.Sleep(YAZBEKLE)
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            ' Columns are 5 Rota, 10 document number, 15 code, 30 name, 6 time, 10 type, 30
            ' description and a right-aligned 10-character amount.
            M_Str = M_Str & Yasla("Rota", 5, "SOL") & " "
            M_Str = M_Str & Yasla("Belge No", 10, "SOL") & " "
            M_Str = M_Str & Yasla("C.Kodu", 15, "SOL") & " "
            M_Str = M_Str & Yasla("C.Adi", 30, "SOL") & " "
            M_Str = M_Str & Yasla("Saat", 6, "SOL") & " "

            M_Str = M_Str & Yasla("Tah.Turu", 10, "SOL") & " "
            M_Str = M_Str & Yasla("Aciklama", 30, "SOL") & " "
            M_Str = M_Str & Yasla("Tutar", 10, "SAG") & " "

            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla("-----", 5, "SOL") & " "
            M_Str = M_Str & Yasla("----------", 10, "SOL") & " "
            M_Str = M_Str & Yasla("---------------", 15, "SOL") & " "
            M_Str = M_Str & Yasla("------------------------------", 30, "SOL") & " "
            M_Str = M_Str & Yasla("------", 6, "SOL") & " "

            M_Str = M_Str & Yasla("----------", 10, "SOL") & " "
            M_Str = M_Str & Yasla("------------------------------", 30, "SOL") & " "
            M_Str = M_Str & Yasla("----------", 10, "SAG") & " "


            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try

        For X_Sayisi = 0 To Tablo.Rows.Count - 1 Step 1


            ' a_stur is compared as text with XL_Nakit, XL_Kredi, XL_Cek and XL_Senet. A row
            ' matching none of them still adds to T_Toplam below but to no per-type line, so the
            ' four type sums can add up to less than the total.
            Select Case NULA(Tablo, X_Sayisi, "a_stur")

                Case XL_Nakit
                    T_Nakit += NULD(Tablo, X_Sayisi, "a_tutar")
                    T_Nakit_C += 1

                Case XL_Kredi
                    T_Kredi += NULD(Tablo, X_Sayisi, "a_tutar")
                    T_Kredi_C += 1

                Case XL_Cek
                    T_Cek += NULD(Tablo, X_Sayisi, "a_tutar")
                    T_Cek_C += 1

                Case XL_Senet
                    T_Senet += NULD(Tablo, X_Sayisi, "a_tutar")
                    T_Senet_C += 1

            End Select

            ' Every row, of any type, adds to the grand total. For example, cash entries of 100,
            ' 250 and 50 give T_Nakit 400 with T_Nakit_C 3, and T_Toplam 400 if there are no other
            ' rows.
            T_Toplam += NULD(Tablo, X_Sayisi, "a_tutar")
            M_Str = " "
            Try
                M_Str = " "
                M_Str = M_Str & Yasla(NULN(Tablo, X_Sayisi, "a_rsira"), 5, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_belge"), 10, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_kod"), 15, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_adi"), 30, "SOL") & " "
                ' Time is taken from characters 9 to 14 of a_saat, the same slice the general
                ' sales report uses.
                M_Str = M_Str & Yasla(Mid(NULA(Tablo, X_Sayisi, "a_saat"), 9, 6), 6, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_stur"), 10, "SOL") & " "
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_ack"), 30, "SOL") & " "
                M_Str = M_Str & Yasla(Format(NULD(Tablo, X_Sayisi, "a_tutar"), "##,###.#0"), 10, "SAG") & " "

                If M_Str = "" Then M_Str = " "
                M_Str = TURK(M_Str, 0)
                SerialPort1.WriteLine(M_Str)
                Thread.Sleep(YAZBEKLE)
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Yazdir : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        Next X_Sayisi
        Try
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            ' The label ends at column 112 (1+110+1). The 12-character total then ends at column
            ' 124, the same column where the Tutar header ends
            ' (1+5+1+10+1+15+1+30+1+6+1+10+1+30+1+10).
            M_Str = M_Str & Yasla("Toplam   : ", 110, "SOL") & " "
            M_Str = M_Str & Yasla(Format(T_Toplam, "##,###.#0"), 12, "SAG") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try
        Try
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            ' Each per-type line is indented by the leading space plus 65 blanks. The count sits
            ' in 5 characters followed by four spaces, and the amount in 13 characters formatted
            ' with "##,###.#0".
            M_Str = M_Str & Yasla(" ", 65, "SOL")
            M_Str = M_Str & Yasla("Nakit Sayisi  : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(T_Nakit_C, 5, "SAG") & "    "
            M_Str = M_Str & Yasla("Nakit Tutari  : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(Format(T_Nakit, "##,###.#0"), 13, "SAG") & " "

            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla(" ", 65, "SOL")
            M_Str = M_Str & Yasla("Kredi Sayisi  : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(T_Kredi_C, 5, "SAG") & "    "
            M_Str = M_Str & Yasla("Kredi Tutari  : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(Format(T_Kredi, "##,###.#0"), 13, "SAG") & " "

            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla(" ", 65, "SOL")
            M_Str = M_Str & Yasla("Cek Sayisi    : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(T_Cek_C, 5, "SAG") & "    "
            M_Str = M_Str & Yasla("Cek Tutari    : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(Format(T_Cek, "##,###.#0"), 13, "SAG") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla(" ", 65, "SOL")
            M_Str = M_Str & Yasla("Senet Sayisi  : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(T_Senet_C, 5, "SAG") & "    "
            M_Str = M_Str & Yasla("Senet Tutari  : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(Format(T_Senet, "##,###.#0"), 13, "SAG") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try
        ' Form feed only when a setup character is configured.
        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(12))
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Sayfa Sonu : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If
        Try
            SerialPort1.Close()
            SerialPort1.Dispose()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Kapa : " & ex.Message)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
        MsgBox("Rapor Tamamlandı")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Performance summary. It prints odometer start, end and distance, the number and value of
    ''' sales and collections, and visit counts. These appear as three label/value line pairs, a
    ''' separator, and two more lines.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If MsgBox("Performans Raporuna Başlansın mı ? ", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then Exit Sub

        Dim SQL_Cumle As String = ""
        Dim Tablo As New DataTable
        Dim SQL_Tablo2 As New DataTable

        Dim X_Sayisi As Long = 0
        Dim M_Sayisi As Long = 0
        Dim B_Sayisi As Long = 0

        Dim M_Stg As String = ""
        Dim M_Str As String = ""

        Dim T_I_Kilo As Double = 0
        Dim T_S_Kilo As Double = 0
        Dim T_T_Kilo As Double = 0

        Dim T_Snmik As Double = 0
        Dim T_SNtut As Double = 0

        Dim T_Tadet As Double = 0
        Dim T_Ttut As Double = 0

        Dim T_D_Yapi As Double = 0
        Dim T_Dis_Ziy As Double = 0

        Dim SerialPort1 As New SerialPort

        Cursor.Current = Cursors.WaitCursor

        ' Port settings as in the other handlers; PortName is replaced by YAZPORT before Open.
        With SerialPort1
            .BaudRate = 9600         ' Baud Oranı 
            .DataBits = 8            ' Veri Bit sayısı 8 
            .DiscardNull = False     ' Null Karakter Ata 
            .DtrEnable = False       ' Veri Akış Kontrolü 
            .Handshake = Handshake.None    ' Akış Kontrolü 
            .Parity = Parity.None         ' Eşlik Biti yok 
            .ParityReplace = 63      ' ParityReplace değerini 63 olarak ata 
            .PortName = "COM5"       ' ComPort Adı 
            .ReadBufferSize = 4096   ' Okuma arabellek  
            .ReadTimeout = -1  ' Okuma Anında Geçecek Max. Zaman 
            .ReceivedBytesThreshold = 1 ' Veri Alış Olayında Alınan Bayt sayısı 
            .RtsEnable = False     ' Yönlendirme İsteği Yok 
            .StopBits = StopBits.One ' Dur Biti By=1 
            .WriteBufferSize = 2048 ' Yazma arabellek 
            .WriteTimeout = -1  ' Yazma anında geçecek max. zaman 
        End With
        Try
            SerialPort1.PortName = YAZPORT
            SerialPort1.Open()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try
        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(YAZDARALT))      'darlat 
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Daralt : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If

        Try
            ' The title is printed before any query runs, so the figures below are read after the
            ' header has already been sent.
            SerialPort1.WriteLine("Performans Raporu  | " & System.DateTime.Now.ToShortDateString & " | " & System.DateTime.Now.ToShortTimeString() & " | " & PERSONEL & " | " & DEPO)
            Thread.Sleep(YAZBEKLE)
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try
        SQL_Cumle = ""
        ' Only row 0 of tbl_mkilometre is read: a_bas is the start value and a_bit the end value.
        SQL_Cumle = "Select  a_bas, a_bit "
        SQL_Cumle = SQL_Cumle & " From tbl_mkilometre "
        Tablo = SQL_TABLO(SQL_Cumle, "tanim")
        T_I_Kilo = NULD(Tablo, 0, "a_bas")
        T_S_Kilo = NULD(Tablo, 0, "a_bit")
        ' Distance is the end value minus the start value. For example, 12500 and 12730 give 230.
        T_T_Kilo = T_S_Kilo - T_I_Kilo

        SQL_Cumle = ""
        ' Counts and sums over all of tbl_mfatmas with no filter. COUNT gives the number of
        ' invoice headers and SUM(a_ttop) their amount.
        SQL_Cumle = "SELECT COUNT(a_id) AS Adet, SUM(a_ttop) AS Tutar"
        SQL_Cumle = SQL_Cumle & " FROM tbl_mfatmas"
        Tablo = SQL_TABLO(SQL_Cumle, "SATIS")
        T_Tadet = NULN(Tablo, 0, "Adet")
        T_Ttut = NULD(Tablo, 0, "Tutar")

        SQL_Cumle = ""
        ' The same counting over all of tbl_mnakitgc, giving the number of collections and their
        ' total.
        SQL_Cumle = "SELECT COUNT(a_id) AS Adet, SUM(a_tutar) AS Tutar"
        SQL_Cumle = SQL_Cumle & " FROM tbl_mnakitgc"
        Tablo = SQL_TABLO(SQL_Cumle, "TAHSIL")
        T_Snmik = NULN(Tablo, 0, "Adet")
        T_SNtut = NULD(Tablo, 0, "Tutar")


        ' Customers with a non-zero a_rsira, printed as Planlanan Ziy.; this is the same test the
        ' general sales report uses for on-route.
        SQL_Cumle = "SELECT  COUNT(a_id) AS Adet"
        SQL_Cumle = SQL_Cumle & " FROM tbl_mcari"
        SQL_Cumle = SQL_Cumle & " WHERE(a_rsira <> 0)"
        Tablo = SQL_TABLO(SQL_Cumle, "PZIY")
        T_D_Yapi = NULN(Tablo, 0, "Adet")


        ' Customers whose a_rugra is 'E', printed as Ziyaret Edilen.
        SQL_Cumle = "SELECT COUNT(a_id) AS Adet"
        SQL_Cumle = SQL_Cumle & " FROM tbl_mcari"
        SQL_Cumle = SQL_Cumle & " WHERE (a_rugra = 'E')"
        Tablo = SQL_TABLO(SQL_Cumle, "GZIY")
        T_Dis_Ziy = NULN(Tablo, 0, "Adet")
        Try

            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)

            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla(" ", 10, "SOL")
            M_Str = M_Str & Yasla("Ilk Kilometre : ", 17, "SOL") & " "
            ' Counts and distances are passed to Yasla without formatting, while the two amounts
            ' below use "##,###.#0".
            M_Str = M_Str & Yasla(T_I_Kilo, 15, "SAG") & "   "
            M_Str = M_Str & Yasla("Ziyaret Edilen: ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(T_Dis_Ziy, 15, "SAG") & ""
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)

            M_Str = " "
            M_Str = M_Str & Yasla(" ", 10, "SOL")
            M_Str = M_Str & Yasla("Son Kilometre : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(T_S_Kilo, 15, "SAG") & "   "
            M_Str = M_Str & Yasla("Planlanan Ziy.: ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(T_D_Yapi, 15, "SAG")

            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)

            M_Str = " "
            M_Str = M_Str & Yasla(" ", 10, "SOL")
            M_Str = M_Str & Yasla("Yapilan Km    : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(T_T_Kilo, 15, "SAG") & "   "
            M_Str = M_Str & Yasla("Rota Dis.Ziy. : ", 17, "SOL") & " "
            ' Off-route visits are derived rather than counted: visited minus planned. For
            ' example, 14 − 10 gives 4, and 8 visited against 10 planned prints −2.
            M_Str = M_Str & Yasla(T_Dis_Ziy - T_D_Yapi, 15, "SAG")

            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)

            ' A line of two spaces separates the distance and visit block from the sales and
            ' collection block.
            SerialPort1.WriteLine("  ")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla(" ", 10, "SOL")
            M_Str = M_Str & Yasla("Satis Sayisi  : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(T_Tadet, 15, "SAG") & "   "
            M_Str = M_Str & Yasla("Satis Tutari  : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(Format(T_Ttut, "##,###.#0"), 15, "SAG") & ""
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)

            M_Str = " "
            M_Str = M_Str & Yasla(" ", 10, "SOL")
            M_Str = M_Str & Yasla("Tahsilat Say. : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(T_Snmik, 15, "SAG") & "   "
            M_Str = M_Str & Yasla("Tahsil Tutari : ", 17, "SOL") & " "
            M_Str = M_Str & Yasla(Format(T_SNtut, "##,###.#0"), 15, "SAG")
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try
        ' Form feed only when a setup character is configured.
        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(12))
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Sayfa Sonu : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If
        Try
            SerialPort1.Close()
            SerialPort1.Dispose()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Kapa : " & ex.Message)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
        MsgBox("Rapor Tamamlandı")
        Exit Sub
    End Sub


    ''' <summary>
    ''' Stock card list. It prints stock items that have detail lines with a_tur 10 or 11, each on
    ''' two lines: the name, then the code with the quantity summed over those lines.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If MsgBox("Stok Raporuna Başlansın mı ? ", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then Exit Sub


        Dim SQL_Cumle As String = ""
        Dim Tablo As New DataTable

        Dim X_Sayisi As Long = 0
        Dim M_Sayisi As Long = 0
        Dim B_Sayisi As Long = 0

        Dim M_Stg As String = ""
        Dim M_Str As String = ""
        Dim X_Bakiye As Double = 0
        Dim X_Borc As Double = 0
        Dim X_Alacak As Double = 0
        Dim X_Y_Bakiye As Double = 0
        Dim VAR_Simge As String = ""


        Dim SerialPort1 As New SerialPort

        Cursor.Current = Cursors.WaitCursor

        ' Port settings as in the other handlers; PortName is replaced by YAZPORT before Open.
        With SerialPort1
            .BaudRate = 9600         ' Baud Oranı 
            .DataBits = 8            ' Veri Bit sayısı 8 
            .DiscardNull = False     ' Null Karakter Ata 
            .DtrEnable = False       ' Veri Akış Kontrolü 
            .Handshake = Handshake.None    ' Akış Kontrolü 
            .Parity = Parity.None         ' Eşlik Biti yok 
            .ParityReplace = 63      ' ParityReplace değerini 63 olarak ata 
            .PortName = "COM5"       ' ComPort Adı 
            .ReadBufferSize = 4096   ' Okuma arabellek  
            .ReadTimeout = -1  ' Okuma Anında Geçecek Max. Zaman 
            .ReceivedBytesThreshold = 1 ' Veri Alış Olayında Alınan Bayt sayısı 
            .RtsEnable = False     ' Yönlendirme İsteği Yok 
            .StopBits = StopBits.One ' Dur Biti By=1 
            .WriteBufferSize = 2048 ' Yazma arabellek 
            .WriteTimeout = -1  ' Yazma anında geçecek max. zaman 
        End With
        Try
            SerialPort1.PortName = YAZPORT
            SerialPort1.Open()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try


        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(YAZDARALT))      'darlat 
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Daralt : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If

        M_Stg = ""
        M_Stg = "SELECT tbl_mstok.a_id, tbl_mstok.a_kod, tbl_mstok.a_adi, tbl_mstok.a_birim, tbl_mstok.a_barkod,"
        M_Stg = M_Stg & " tbl_mstok.a_sisk, tbl_mstok.a_skdv, tbl_mstok.a_sfiyat, tbl_mstok.a_ofiyat1, tbl_mstok.a_ofiyat2,"
        M_Stg = M_Stg & " tbl_mstok.a_ofiyat3, tbl_mstok.a_giren, tbl_mstok.a_cikan, tbl_mstok.a_kalan, "

        ' sattop is the sum of a_mik over the joined detail lines that pass the a_tur filter
        ' below.
        M_Stg = M_Stg & " SUM(tbl_mfatdet.a_mik) As sattop "

        M_Stg = M_Stg & " FROM tbl_mstok"

        M_Stg = M_Stg & " INNER JOIN tbl_mfatdet ON tbl_mstok.a_id = tbl_mfatdet.a_sid "
        ' The INNER JOIN and this filter drop any stock item without detail lines of a_tur 10 or
        ' 11. Grouping by every tbl_mstok column leaves one row per item.
        M_Stg = M_Stg & " WHERE tbl_mfatdet.a_tur = 10 or tbl_mfatdet.a_tur = 11"
        M_Stg = M_Stg & " GROUP BY "

        M_Stg = M_Stg & " tbl_mstok.a_id, tbl_mstok.a_kod, tbl_mstok.a_adi, tbl_mstok.a_birim, tbl_mstok.a_barkod,"
        M_Stg = M_Stg & " tbl_mstok.a_sisk, tbl_mstok.a_skdv, tbl_mstok.a_sfiyat, tbl_mstok.a_ofiyat1, tbl_mstok.a_ofiyat2,"
        M_Stg = M_Stg & " tbl_mstok.a_ofiyat3, tbl_mstok.a_giren, tbl_mstok.a_cikan, tbl_mstok.a_kalan "
        M_Stg = M_Stg & " ORDER BY tbl_mstok.a_kod "
        Tablo = SQL_TABLO(M_Stg, "STOK")

        Try
            ' Like the cari list, this header has no PERSONEL or DEPO.
            SerialPort1.WriteLine("Stok Kart Listesi  | " & System.DateTime.Now.ToShortDateString & " | " & System.DateTime.Now.ToShortTimeString())
            Thread.Sleep(YAZBEKLE)
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            ' The single header names all three fields, although each item prints over two lines.
            M_Str = M_Str & Yasla("Stok Adi / Stok Kodu / Miktar ", 40, "SOL") & " "
            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
            M_Str = " "
            M_Str = M_Str & Yasla("----------------------------------------", 40, "SOL") & " "

            SerialPort1.WriteLine(M_Str)
            Thread.Sleep(YAZBEKLE)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try

        For X_Sayisi = 0 To Tablo.Rows.Count - 1 Step 1


            M_Str = " "
            Try
                ' sattop is read before the lines are built. For example, lines of 12 and 3.5 give
                ' 15.5, printed on the second line as 15.50.
                X_Bakiye = NULD(Tablo, X_Sayisi, "sattop")


                M_Str = " "

                ' First line: the name only, 40 characters wide, the same width as the header and
                ' its dashed line.
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_adi"), 40, "SOL") & " "


                If M_Str = "" Then M_Str = " "
                M_Str = TURK(M_Str, 0)
                SerialPort1.WriteLine(M_Str)
                Thread.Sleep(YAZBEKLE)

                M_Str = " "
                ' Second line: the code in 15 characters and the summed quantity right-aligned in
                ' 10.
                M_Str = M_Str & Yasla(NULA(Tablo, X_Sayisi, "a_kod"), 15, "SOL") & " "
                M_Str = M_Str & Yasla(Format(X_Bakiye, "##,###.#0"), 10, "SAG") & " "


                If M_Str = "" Then M_Str = " "
                M_Str = TURK(M_Str, 0)
                SerialPort1.WriteLine(M_Str)
                Thread.Sleep(YAZBEKLE)

            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Yazdir : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        Next X_Sayisi


        ' A blank line closes the list before the optional form feed.
        Try
            SerialPort1.WriteLine("")
            Thread.Sleep(YAZBEKLE)

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Yazdir : " & ex.Message)
            SerialPort1.Dispose()
            Exit Sub
        End Try
        If YAZDARALT <> 0 Then
            Try
                SerialPort1.WriteLine(Chr(12))
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox("Port Sayfa Sonu : " & ex.Message)
                SerialPort1.Dispose()
                Exit Sub
            End Try
        End If
        ' Same closing sequence as the other reports: Close and Dispose in one Try, then cursor
        ' reset and completion message.
        Try
            SerialPort1.Close()
            SerialPort1.Dispose()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Port Kapa : " & ex.Message)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
        MsgBox("Rapor Tamamlandı")
        Exit Sub

    End Sub
End Class
