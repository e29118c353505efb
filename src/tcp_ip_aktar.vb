Imports System.Net.Sockets
Imports System.IO

''' <summary>
''' Pulls card records from a server over TCP into local tables, and can also test the link. Load
''' reads the server address and port from tbl_mtanim rows 18 and 19 into TextBox1 and TextBox2, and
''' each transfer reads those boxes when it connects. Cari_Al and Stok_Al send a request word, then
''' gather reply text until Kart_Degerleri can parse a whole card. They insert the card's 14 values
''' with SQL_KOSP and answer "OK". Yolla sends numbered test lines, repeating each until the server
''' replies "OK". Every network call runs on the UI thread, so the buttons show a wait cursor until
''' it returns.
''' </summary>
Public Class tcp_ip_aktar

    Public Function Cari_Al(ByVal server As [String], ByVal [message] As [String]) As Boolean
        Dim port As Int32
        Dim say As Int64 = 0
        Dim kay As Int64 = 0


        Dim Kontrol As Long = 0
        Dim bytesRead As Int32 = 0
        Dim totalbytesRead As Int32 = 0
        Dim Gelen, Giden As String
        Gelen = ""
        Giden = ""

        Dim Degerler() As Object
        Dim data(512) As [Byte]

        Dim client As TcpClient = Nothing
        Try
            ' Val reads only the leading digits of the box, so "8080x" gives 8080 and text with no
            ' digits gives 0.
            port = Val(TextBox2.Text)
            client = New TcpClient(server, port)

            Dim stream As NetworkStream = client.GetStream()


            Giden = "#CARI "

            Dim msg() As Byte = System.Text.Encoding.ASCII.GetBytes(Giden)
            stream.Write(msg, 0, msg.Length)

            ' The first read blocks until the server answers the request; a zero-byte read means
            ' the server closed the link, and the loop body is skipped.
            bytesRead = stream.Read(data, 0, 512)
            say = 0
            Do While (bytesRead > 0)


                ' Reads are appended, so a card split over several reads is rebuilt before it is
                ' parsed; Gelen is cleared only after a card is stored.
                Gelen = Gelen & System.Text.Encoding.ASCII.GetString(data, 0, bytesRead)

                ' The test compares the whole accumulated text, so STOP ends the transfer only
                ' when no unfinished card text comes before it.
                If Gelen = "STOP" Then
                    stream.Close()
                    client.Close()

                    GoTo Cikis
                End If

                ' A card can come in more than one read: it is stored and answered once it is whole.
                Degerler = Kart_Degerleri(Gelen)
                If Degerler IsNot Nothing Then
                    Giden = ""
                    Giden = "INSERT INTO tbl_mcari"
                    Giden = Giden & " (a_id, a_kod, a_adi, a_fadres1, a_fadres2, a_fadres3, a_ftel, a_ffax, a_vn, a_vd, a_isk, a_bbakiye, a_abakiye, a_bakiye)"
                    Giden = Giden & " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)"
                    ' The parsed values go to SQL_KOSP with the statement; placeholders @p0 to
                    ' @p13 follow the column list, so the card's values are matched to columns by
                    ' position.
                    SQL_KOSP(Giden, False, Degerler)
                    Gelen = ""

                    ' OK is written only after SQL_KOSP returns, so each card is acknowledged once
                    ' it has been handed over for insert.
                    msg = System.Text.Encoding.ASCII.GetBytes("OK")
                    stream.Write(msg, 0, msg.Length)
                End If


                ' Only this read is guarded here; an IOException from the first read or from a
                ' write is not caught by the outer Catch clauses and reaches the button handler.
                Try
                    bytesRead = stream.Read(data, 0, 512)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    stream.Close()
                    client.Close()
                    GoTo Cikis
                End Try

                say = say + 1
                ' The form caption shows the number of reads so far, not the number of cards.
                Text = say

            Loop
            stream.Close()
            client.Close()

' STOP and read failures jump here; the Finally block still runs and closes the client on every
' path.
Cikis:

        Catch e As ArgumentNullException
        Catch e As SocketException
            ' A SocketException, such as a refused connection or unknown host, is shown to the
            ' user, while a null server name is caught above with no message.
            MsgBox(e.Message.ToString)
        Finally
            If client IsNot Nothing Then client.Close()
        End Try

    End Function

    ''' <summary>
    ''' Same exchange as Cari_Al, but with the request #STOK and rows going to tbl_mstok; partial
    ''' reads, STOP and the OK reply behave the same way.
    ''' </summary>
    Public Function Stok_Al(ByVal server As [String], ByVal [message] As [String]) As Boolean
        Dim port As Int32
        Dim say As Int64 = 0
        Dim kay As Int64 = 0


        Dim Kontrol As Long = 0
        Dim bytesRead As Int32 = 0
        Dim totalbytesRead As Int32 = 0
        Dim Gelen, Giden As String
        Gelen = ""
        Giden = ""

        Dim Degerler() As Object
        Dim data(512) As [Byte]

        Dim client As TcpClient = Nothing
        Try
            port = Val(TextBox2.Text)
            client = New TcpClient(server, port)

            Dim stream As NetworkStream = client.GetStream()


            Giden = "#STOK "

            Dim msg() As Byte = System.Text.Encoding.ASCII.GetBytes(Giden)
            stream.Write(msg, 0, msg.Length)

            bytesRead = stream.Read(data, 0, 512)
            say = 0
            Do While (bytesRead > 0)


                Gelen = Gelen & System.Text.Encoding.ASCII.GetString(data, 0, bytesRead)

                If Gelen = "STOP" Then
                    stream.Close()
                    client.Close()

                    GoTo Cikis
                End If

                ' A card can come in more than one read: it is stored and answered once it is whole.
                Degerler = Kart_Degerleri(Gelen)
                If Degerler IsNot Nothing Then
                    Giden = ""
                    Giden = "INSERT INTO tbl_mstok"
                    Giden = Giden & " (a_id, a_kod, a_adi, a_birim, a_barkod, a_sisk, a_skdv, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_giren, a_cikan, a_kalan)"
                    Giden = Giden & " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)"
                    SQL_KOSP(Giden, False, Degerler)
                    Gelen = ""

                    msg = System.Text.Encoding.ASCII.GetBytes("OK")
                    stream.Write(msg, 0, msg.Length)
                End If


                Try
                    bytesRead = stream.Read(data, 0, 512)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    stream.Close()
                    client.Close()
                    GoTo Cikis
                End Try

                say = say + 1
                Text = say

            Loop
            stream.Close()
            client.Close()

Cikis:

        Catch e As ArgumentNullException
        Catch e As SocketException
            MsgBox(e.Message.ToString)
        Finally
            If client IsNot Nothing Then client.Close()
        End Try

    End Function

    ''' <summary>
    ''' The values of one card as the office sends it, "VALUES (...)": text in quotes with its
    ''' quotes doubled, numbers with a "." decimal, or NULL. Nothing until the closing ")" has come.
    ''' </summary>
    Private Function Kart_Degerleri(ByVal Gelen As String) As Object()
        Dim Degerler As New ArrayList
        Dim Deger As String = ""
        Dim Tirnak As Boolean = False
        Dim Metin As Boolean = False
        ' Only text after the first "(" is read, so a prefix such as "VALUES " is skipped; with no
        ' "(" yet, the card counts as incomplete.
        Dim i As Integer = InStr(Gelen, "(")
        If i = 0 Then Return Nothing
        For i = i + 1 To Len(Gelen)
            Dim c As String = Mid(Gelen, i, 1)
            ' Inside quotes every character is kept, commas and ")" included, until a quote that
            ' is not doubled closes the text.
            If Tirnak Then
                If c <> "'" Then
                    Deger = Deger & c
                ElseIf Mid(Gelen, i + 1, 1) = "'" Then
                    Deger = Deger & c
                    i = i + 1
                Else
                    Tirnak = False
                End If
            ElseIf c = "'" Then
                Tirnak = True
                Metin = True
                Deger = ""
            ElseIf c = "," Or c = ")" Then
                If Metin Then
                    Degerler.Add(Deger)
                ElseIf UCase(Trim(Deger)) = "NULL" Then
                    Degerler.Add(DBNull.Value)
                Else
                    ' Val uses "." as the decimal point whatever the culture, ignores blanks and
                    ' returns 0 for an empty value, so ",," gives 0, not NULL.
                    Degerler.Add(Val(Deger))
                End If
                ' Anything after the closing ")" is not looked at.
                If c = ")" Then Return Degerler.ToArray()
                Deger = ""
                Metin = False
            ElseIf Not Metin Then
                Deger = Deger & c
            End If
        Next
        ' Running out of text before ")" means the card is still arriving; the caller keeps what
        ' it has and reads again.
        Return Nothing
    End Function

    Public Function Yolla(ByVal server As [String], ByVal [message] As [String]) As Boolean
        Dim port As Int32
        Dim say As Int64 = 0
        Dim kay As Int64 = 0


        Dim Kontrol As Long = 0
        Dim bytesRead As Int32 = 0
        Dim totalbytesRead As Int32 = 0
        Dim Gelen, Giden As String
        Gelen = ""
        Giden = ""

        Dim data(512) As [Byte]
        Dim kay2 As Integer = 0

        Dim client As TcpClient = Nothing
        Try
            port = Val(TextBox2.Text)
            client = New TcpClient(server, port)

            Dim stream As NetworkStream = client.GetStream()


            say = 0
            Do

                Giden = "### "
                ' Each line ends with the counter say, so the lines sent are numbered 0 to 10.
                Giden = Giden & " - 0123456789012345678901234567890123456789012345678901234567890123456789012345678901234567890123456789 - " & say


' Tekrar resends the same line; say only advances after OK, so a failed line is repeated, never
' skipped.
Tekrar:
                Dim msg() As Byte = System.Text.Encoding.ASCII.GetBytes(Giden)
                stream.Write(msg, 0, msg.Length)

                ' One read is taken as the whole reply; any answer other than exactly OK, an empty
                ' one included, counts as a failure.
                bytesRead = stream.Read(data, 0, 512)

                Gelen = System.Text.Encoding.ASCII.GetString(data, 0, bytesRead)

                If Gelen = "OK" Then

                Else
                    kay2 = kay2 + 1
                    ' kay2 counts failed replies for the current line and is reset after each OK,
                    ' so the test stops on the tenth failure of one line: the first send plus nine
                    ' resends.
                    If kay2 >= 10 Then
                        ' LNG picks the message language: E gives English, any other value
                        ' Turkish.
                        If LNG = "E" Then
                            MsgBox("10 Again Transaction Failed.")
                        Else
                            MsgBox("İşlem 10 Tekrarda Başarısız.")
                        End If

                        stream.Close()
                        client.Close()
                        GoTo Cikis
                    End If
                    GoTo Tekrar
                End If
                kay2 = 0

                Text = say
                say = say + 1
            Loop While say <= 10
            stream.Close()
            client.Close()

Cikis:

        Catch e As ArgumentNullException
        Catch e As SocketException
            MsgBox(e.Message.ToString)
        Finally
            If client IsNot Nothing Then client.Close()
        End Try

    End Function


    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The call blocks the UI thread; the cursor is reset after the Try, so it comes back after
        ' an error too.
        Cursor.Current = Cursors.WaitCursor

        Try
            ' Exceptions Yolla does not catch itself, such as IOException from the stream, are
            ' shown here.
            Yolla(TextBox1.Text, "Test")
        Catch ex1 As Exception
            MsgBox(ex1.Message)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            Stok_Al(TextBox1.Text, "Stok_Al")
        Catch ex1 As Exception
            MsgBox(ex1.Message)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            Cari_Al(TextBox1.Text, "Cari_Al")
        Catch ex1 As Exception
            MsgBox(ex1.Message)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub tcp_ip_aktar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Sorgu As String = ""
        Dim Tablo As New DataTable
        Sorgu = ""
        Sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sorgu = Sorgu & " From tbl_mtanim "
        Sorgu = Sorgu & " Where  a_id = 18"
        ' Row 18 supplies the server address and row 19 the port, both taken from a_adeger of the
        ' first row returned.
        Tablo = SQL_TABLO(Sorgu, "tanim")
        TextBox1.Text = NULA(Tablo, 0, "a_adeger")

        Sorgu = ""
        Sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sorgu = Sorgu & " From tbl_mtanim "
        Sorgu = Sorgu & " Where  a_id = 19"
        Tablo = SQL_TABLO(Sorgu, "tanim")
        TextBox2.Text = NULA(Tablo, 0, "a_adeger")
        ' Captions are set after the boxes are filled, from the same LNG setting used by Yolla's
        ' messages.
        Lisan(LNG)
    End Sub

    Sub Lisan(ByVal L As String)
        ' Only E is handled; any other value leaves the designer captions as they are.
        Select Case L
            Case "E"
                Me.Text = "Central to the Data Transfer"
                Button1.Text = "Import Stock Cards"
                Button2.Text = "Exit"
                Button3.Text = "Connection Test"
                Button4.Text = "Import Current Cards"
                Label1.Text = "Port No"
                Label3.Text = "IP Address"
                Me.MenuItem1.Text = "Menu"
                Me.MenuItem2.Text = "Open Keyboard"
                Me.MenuItem3.Text = "Close Keyboard"

        End Select
    End Sub

Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
    ' Enables inputPanel1, matching the Open Keyboard caption; MenuItem3 disables it again.
    inputPanel1.Enabled = True
End Sub

Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
    inputPanel1.Enabled = False
End Sub
End Class
