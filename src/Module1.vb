' Shared globals and helpers for the forms. Data reaches other processes either through command
' files under FL_YOL or over TCP, and a local SQL Server CE file is queried through B_SQL. For the
' file exchange, the SQL is prefixed with a 10-character key from sifre_uret, written to
' tmpkomut.txt and renamed to komut.txt; sonuc.txt is then polled until its key matches or
' TOSEL/TOCOM seconds pass. DosyaYolu must build B_SQL from Dosya before any SqlCe helper opens a
' connection, and Main sets the thread culture before the first form appears. The remaining
' helpers format numbers and text, spell amounts in Turkish words through SOKU, and build grid
' column styles in IZGARA.
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Net.Sockets

Module Module1

    Public Const BufLen As Integer = 64000
    Public Const Buf512 As Integer = 512
    Public LNG As String = "T"
    Public XL_Evet As String = "Evet"
    Public XL_Hayir As String = "Hayır"
    Public XL_Nakit As String = "NAKİT"
    Public XL_Kredi As String = "KREDİ"
    Public XL_Senet As String = "SENET"
    Public XL_Cek As String = "ÇEK"
    Public Baslik As String = ""
    ''' <summary>
    ''' Path of the SQL CE database file; DosyaYolu copies it into B_SQL, so changing it has no
    ''' effect until DosyaYolu runs again.
    ''' </summary>
    Public Dosya As String = ""
    ''' <summary>
    ''' Connection string used by every SqlCe helper below; it stays empty until DosyaYolu is
    ''' called.
    ''' </summary>
    Public B_SQL As String = ""
    Public NOKTA As Integer = 2
    Public METRIK As Integer = 1
    ''' <summary>
    ''' Number of seconds SQL_Tablo_TXT keeps polling for sonuc.txt before it gives up.
    ''' </summary>
    Public TOSEL As Integer = 6
    ''' <summary>
    ''' Number of seconds SQL_Kos_TXT and SQL_Kos_TXT_Komut keep polling, shorter than the table
    ''' query's wait.
    ''' </summary>
    Public TOCOM As Integer = 3
    ''' <summary>
    ''' Folder prefix that is joined to the exchange file names by plain concatenation, so it must
    ''' end with a path separator when it is not empty.
    ''' </summary>
    Public FL_YOL As String = ""
    Public DEMO As Boolean = False
    Public YOL As String = "\E-YAZ\"

    ''' <summary>
    ''' Removes the three exchange files, so the next call finds no pending command and no stale
    ''' reply. A file that is missing or locked is left as it is.
    ''' </summary>
    Sub Komut_Dosyalarini_Sil()
        ' Each delete has its own Try, so a failure on one file does not stop the other two from
        ' being removed.
        For Each ad As String In {"tmpkomut.txt", "komut.txt", "sonuc.txt"}
            Try
                File.Delete(FL_YOL + ad)
            Catch ex As Exception
            End Try
        Next
    End Sub

    Function SQL_Tablo_TXT(ByVal SQ As String, ByVal TN As String) As DataTable
        Dim i As Long = 0
        Dim S1 As String = ""
        Dim S2 As String = ""
        Dim SAY As Integer = 0
        Dim TAB As New DataTable(TN)
        Dim SUT As Integer = 0
        Dim KomK As String = ""
        ' The wait cursor is set back to the default on every path that leaves the function.
        Cursor.Current = Cursors.WaitCursor
        Try
            Try
                File.Delete(FL_YOL + "tmpkomut.txt")
            Catch ex As Exception
            End Try
            Dim tw As New StreamWriter(FL_YOL + "tmpkomut.txt", False)
            ' The lowercased key is written directly in front of the SQL on the same line, with no
            ' separator. The other side must split off the first 10 characters and echo them back
            ' as the reply's first line.
            KomK = LCase(sifre_uret(10)) : tw.WriteLine(KomK + SQ)
            tw.Close()
            Try
                ' Writing under a temporary name and then renaming means komut.txt only appears
                ' once its content is complete. If the move fails, the error is ignored and the
                ' call simply waits until the timeout.
                File.Move(FL_YOL + "tmpkomut.txt", FL_YOL + "komut.txt")
            Catch ex As Exception
            End Try

            ' Gives the other side 200 ms before the first look for a reply.
            Threading.Thread.Sleep(200)
            Dim BAS As DateTime = System.DateTime.Now
            Dim BIT As DateTime = BAS
            While (1)
                ' DateDiff with Second counts the second boundaries crossed. With TOSEL = 6 the
                ' loop stops after the 7th boundary, so the wait is roughly 6 to 7 seconds.
                ' Between checks the loop polls continuously with no pause.
                If DateDiff(DateInterval.Second, BAS, BIT) > TOSEL Then
                    Cursor.Current = Cursors.Default()
                    MsgBox("Zaman Aşımı : " & DateDiff(DateInterval.Second, BAS, BIT))
                    Komut_Dosyalarini_Sil()
                    Return New DataTable
                End If
                Try
                    If File.Exists(FL_YOL + "sonuc.txt") = True Then
                        ' All parse state is rebuilt each time sonuc.txt is opened, because an
                        ' exception inside this Try is swallowed and the file is read again from
                        ' the start on a later pass.
                        SAY = 0 : S2 = "" : TAB = New DataTable(TN)
                        Using oku As New StreamReader(FL_YOL + "sonuc.txt")
                            While (1)
                                S1 = oku.ReadLine
                                ' At end of file ReadLine gives Nothing, and Nothing equals "" in
                                ' VB. So both end of file and the first blank line end the
                                ' reading.
                                If S1 = "" Then Exit While
                                SAY = SAY + 1
                                If SAY = 1 Then
                                    ' A first line that differs from this call's key means the
                                    ' reply belongs to another command. The function clears all
                                    ' exchange files and returns an empty table instead.
                                    If S1 <> KomK Then
                                        Cursor.Current = Cursors.Default()
                                        MsgBox("Senkron Hatası : " & S1 & " <> " & KomK)
                                        SQL_Tablo_TXT = New DataTable
                                        oku.Close()
                                        Komut_Dosyalarini_Sil()
                                        GoTo CIK
                                    End If
                                End If
                                If SAY = 2 Then
                                    ' Characters collect in S2 until a tab arrives, and the
                                    ' trimmed text then becomes a column name. For example,
                                    ' "KOD<tab>AD<tab>" gives the columns KOD and AD.
                                    For i = 1 To Len(S1)
                                        If Mid(S1, i, 1) <> Chr(9) Then
                                            S2 = S2 + Mid(S1, i, 1)
                                        Else
                                            TAB.Columns.Add(Trim(S2))
                                            S2 = ""
                                        End If
                                    Next
                                End If
                                If SAY > 2 Then
                                    SUT = 0
                                    ' An empty row is added first, and each tab-terminated value
                                    ' fills column SUT, counting from 0 in header order.
                                    TAB.Rows.Add()
                                    For i = 1 To Len(S1)
                                        If Mid(S1, i, 1) <> Chr(9) Then
                                            S2 = S2 + Mid(S1, i, 1)
                                        Else
                                            TAB.Rows(TAB.Rows.Count - 1).Item(SUT) = Trim(S2)
                                            SUT = SUT + 1
                                            S2 = ""
                                        End If
                                    Next
                                End If
                            End While
                            oku.Close()
                        End Using
                        Try
                            ' The reply is deleted once it has been read, so the next call cannot
                            ' pick up this reply.
                            File.Delete(FL_YOL + "sonuc.txt")
                        Catch ex As Exception
                        End Try
                        SQL_Tablo_TXT = TAB
                        Cursor.Current = Cursors.Default()
                        GoTo CIK
                    End If
                Catch ex As Exception
                End Try
                BIT = System.DateTime.Now
            End While
        Catch ex As Exception
            Cursor.Current = Cursors.Default()
            SQL_Tablo_TXT = New DataTable
            GoTo CIK
        End Try
        Cursor.Current = Cursors.Default()
        SQL_Tablo_TXT = New DataTable
CIK:
    End Function

    ''' <summary>
    ''' Sends a command through the same file exchange and returns the other side's answer as text.
    ''' If something goes wrong, the text returned is "Zaman Aşımı", "Senkron Hatası" or an
    ''' exception message instead.
    ''' </summary>
    Function SQL_Kos_TXT_Komut(ByVal SQ As String) As String
        Dim i As Long = 0
        Dim S1 As String = ""
        Dim S2 As String = ""
        Dim SAY As Integer = 0
        Dim TAB As New DataTable("TABLO")
        Dim SUT As Integer = 0
        Dim KomK As String = ""
        Dim statu As String
        KomK = LCase(sifre_uret(10))
        Cursor.Current = Cursors.WaitCursor
        Try
            Try
                File.Delete(FL_YOL + "tmpkomut.txt")
            Catch ex As Exception
            End Try
            Dim tw As New StreamWriter(FL_YOL + "tmpkomut.txt", False)
            tw.WriteLine(KomK + SQ)
            tw.Close()
            Try
                File.Move(FL_YOL + "tmpkomut.txt", FL_YOL + "komut.txt")
            Catch ex As Exception
            End Try
            Threading.Thread.Sleep(200)
            Dim BAS As DateTime = System.DateTime.Now
            Dim BIT As DateTime = BAS
            While (1)
                ' Uses TOCOM rather than TOSEL, because command calls are given a shorter wait
                ' than table queries.
                If DateDiff(DateInterval.Second, BAS, BIT) > TOCOM Then
                    Cursor.Current = Cursors.Default()
                    MsgBox("Zaman Aşımı : " & DateDiff(DateInterval.Second, BAS, BIT))
                    Komut_Dosyalarini_Sil()
                    statu = "Zaman Aşımı"
                    GoTo CIK
                End If
                Try
                    If File.Exists(FL_YOL + "sonuc.txt") = True Then
                        Dim oku As New StreamReader(FL_YOL + "sonuc.txt")
                        ' Every line is trimmed, and only the last non-blank line before the first
                        ' blank line or end of file is kept. So the key and the answer must sit
                        ' together on that line; for example, the lines "x" and "y" leave S2 =
                        ' "y".
                        While (1)
                            S1 = oku.ReadLine
                            S1 = Trim(S1)
                            If S1 = "" Then Exit While
                            S2 = S1
                        End While
                        oku.Close()
                        Try
                            File.Delete(FL_YOL + "sonuc.txt")
                        Catch ex As Exception
                        End Try
                        ' The first 10 characters of the kept line must equal the key exactly.
                        ' Since the key was lowercased, the reply must echo it in lowercase.
                        If Mid(S2, 1, 10) <> KomK Then
                            statu = "Senkron Hatası"
                            Cursor.Current = Cursors.Default()
                            GoTo CIK
                        End If
                        ' Drops the 10-character key. For example, "a1b2c3d4e5Tamam" becomes
                        ' "Tamam".
                        S2 = Mid(S2, 11, Len(S2))
                        statu = S2 ' Sonucu geri gönder
                        Cursor.Current = Cursors.Default()
                        GoTo CIK
                    End If
                Catch ex As Exception
                End Try
                BIT = System.DateTime.Now
            End While
        Catch ex As Exception
            Cursor.Current = Cursors.Default()
            ' When an exception escapes the polling loop, its message becomes the returned status.
            statu = ex.Message
            GoTo CIK
        End Try
        Cursor.Current = Cursors.Default()
        statu = "Hata ? "
CIK:
        Return statu
    End Function

    ''' <summary>
    ''' Runs a command through the file exchange and reports success. The result is True only when
    ''' the text after the key is exactly "True", compared with case. A timeout, key mismatch, any
    ''' other answer or an exception gives False.
    ''' </summary>
    Function SQL_Kos_TXT(ByVal SQ As String) As Boolean
        Dim i As Long = 0
        Dim S1 As String = ""
        Dim S2 As String = ""
        Dim SAY As Integer = 0
        Dim TAB As New DataTable("TABLO")
        Dim SUT As Integer = 0
        Dim KomK As String = ""
        Dim statu As Boolean
        KomK = LCase(sifre_uret(10))
        Cursor.Current = Cursors.WaitCursor
        Try
            Try
                File.Delete(FL_YOL + "tmpkomut.txt")
            Catch ex As Exception
            End Try
            Dim tw As New StreamWriter(FL_YOL + "tmpkomut.txt", False)
            tw.WriteLine(KomK + SQ)
            tw.Close()
            Try
                File.Move(FL_YOL + "tmpkomut.txt", FL_YOL + "komut.txt")
            Catch ex As Exception
            End Try
            Threading.Thread.Sleep(200)
            Dim BAS As DateTime = System.DateTime.Now
            Dim BIT As DateTime = BAS
            While (1)
                If DateDiff(DateInterval.Second, BAS, BIT) > TOCOM Then
                    Cursor.Current = Cursors.Default()
                    MsgBox("Zaman Aşımı : " & DateDiff(DateInterval.Second, BAS, BIT))
                    Komut_Dosyalarini_Sil()
                    Return False
                End If
                Try
                    If File.Exists(FL_YOL + "sonuc.txt") = True Then
                        Dim oku As New StreamReader(FL_YOL + "sonuc.txt")
                        While (1)
                            S1 = oku.ReadLine
                            S1 = Trim(S1)
                            If S1 = "" Then Exit While
                            S2 = S1
                        End While
                        oku.Close()
                        Try
                            File.Delete(FL_YOL + "sonuc.txt")
                        Catch ex As Exception
                        End Try
                        ' On a key mismatch all exchange files are cleared before False is
                        ' returned.
                        If Mid(S2, 1, 10) <> KomK Then
                            Komut_Dosyalarini_Sil()
                            statu = False
                            Cursor.Current = Cursors.Default()
                            GoTo CIK
                        End If
                        S2 = Mid(S2, 11, Len(S2))
                        If S2 = "True" Then
                            statu = True
                        Else
                            statu = False
                        End If
                        Cursor.Current = Cursors.Default()
                        GoTo CIK
                    End If
                Catch ex As Exception
                End Try
                BIT = System.DateTime.Now
            End While
        Catch ex As Exception
            Cursor.Current = Cursors.Default()
            statu = False
            GoTo CIK
        End Try
        Cursor.Current = Cursors.Default()
        statu = False
CIK:
        Return statu
    End Function

    ''' <summary>
    ''' Builds a Boy-character key that alternates characters. Odd positions are capital letters A
    ''' to N (Int(14*Rnd()+65) ranges from 65 to 78), and even positions are digits 1 to 9 (49 to
    ''' 57). With Boy = 10 the key has 5 letters and 5 digits; with Boy = 1 or less it is a single
    ''' letter. Randomize reseeds from the timer inside the loop, after the first letter has already
    ''' been drawn.
    ''' </summary>
    Function sifre_uret(ByVal Boy As Integer) As String
        Dim deg As String = Chr(Int(((14 * Rnd()) + 65)))
        Dim gez As Integer
        For gez = 1 To (Boy - 1)
            Randomize()
            If gez Mod 2 = 1 Then
                deg = deg & Chr(Int(((9 * Rnd()) + 49)))
            Else
                deg = deg & Chr(Int(((14 * Rnd()) + 65)))
            End If
        Next
        Return (deg)
    End Function

    ''' <summary>
    ''' Returns True only when the file at that fixed path can be opened and its first line is not
    ''' empty. If the file is missing or unreadable, the exception handler gives False. Only the
    ''' first line is ever read.
    ''' </summary>
    Function Lisans() As Boolean
        Dim S1 As String = ""
        Dim S2 As String = ""
        Dim SAY As Integer = 0
        Dim DEGER As String = ""
        Lisans = False
        Try
            Using read As StreamReader = New StreamReader("\windows\wlkan.dll")
                While (1)
                    S1 = read.ReadLine
                    ' Comparing with vbNullString treats Nothing and "" the same, so an empty file
                    ' and a blank first line both give False.
                    If S1 <> vbNullString Then
                        Lisans = True
                        GoTo CIK
                    Else
                        Lisans = False
                        GoTo CIK
                    End If
                End While
                read.Close()
            End Using
        Catch ex As Exception
            Lisans = False
        End Try
CIK:
    End Function

    ''' <summary>
    ''' DURUM = -1 returns M unchanged. With DURUM = 1, each of the twelve Turkish letters becomes
    ''' Chr of its tag number. With any other value, each becomes the plain Latin letter in eng.
    ''' </summary>
    Function TURK(ByVal M As String, ByVal DURUM As Integer) As String
        Dim sonuc As String = ""
        sonuc = M
        Dim TRK(12) As String
        Dim eng(12) As String
        Dim tag(12) As Integer
        If DURUM = -1 Then Return M
        TRK(1) = "Ğ"
        tag(1) = 166
        eng(1) = "G"
        TRK(2) = "ğ"
        tag(2) = 167
        eng(2) = "g"
        TRK(3) = "Ü"
        tag(3) = 154
        eng(3) = "U"
        TRK(4) = "ü"
        tag(4) = 129
        eng(4) = "u"
        TRK(5) = "Ş"
        tag(5) = 158
        eng(5) = "S"
        TRK(6) = "ş"
        tag(6) = 159
        eng(6) = "s"
        TRK(7) = "İ"
        tag(7) = 152
        eng(7) = "I"
        TRK(8) = "ı"
        tag(8) = 141
        eng(8) = "i"
        TRK(9) = "Ö"
        tag(9) = 153
        eng(9) = "O"
        TRK(10) = "ö"
        tag(10) = 148
        eng(10) = "o"
        TRK(11) = "Ç"
        tag(11) = 128
        eng(11) = "C"
        TRK(12) = "ç"
        tag(12) = 135
        eng(12) = "c"
        Dim V1 As Integer = Len(M)
        Dim DONGU As Integer
        ' For each letter, InStr is repeated until no copy is left, so every occurrence is
        ' replaced, not just the first.
        For DONGU = 1 To 12
            Dim V3 As Integer
            While (1)
                V3 = InStr(1, sonuc, TRK(DONGU))
                If V3 = 0 Then Exit While
                If DURUM = 1 Then
                    ' Every replacement swaps one character for one, so the string keeps M's
                    ' length. V1 is therefore always long enough to carry the tail. For example,
                    ' "Şeker" with DURUM = 0 becomes "Seker".
                    sonuc = Mid(sonuc, 1, V3 - 1) & Chr(tag(DONGU)) & Mid(sonuc, V3 + 1, V1)
                Else
                    sonuc = Mid(sonuc, 1, V3 - 1) & eng(DONGU) & Mid(sonuc, V3 + 1, V1)
                End If
            End While
        Next DONGU
        Return (sonuc)
    End Function

    ''' <summary>
    ''' Sends message as ASCII to port 13000 and does one read of up to 257 bytes into responseData,
    ''' which is then dropped. Null-argument, socket and IO errors are swallowed, and Finally closes
    ''' the client on every path.
    ''' </summary>
    Sub Connect(ByVal server As String, ByVal message As String)
        Dim client As System.Net.Sockets.TcpClient = Nothing
        Try
            Dim port As Int32 = 13000
            client = New System.Net.Sockets.TcpClient(server, port)
            Dim data As [Byte]() = System.Text.Encoding.ASCII.GetBytes(message)
            Dim stream As System.Net.Sockets.NetworkStream = client.GetStream()
            stream.Write(data, 0, data.Length)
            data = New [Byte](256) {}
            Dim responseData As [String] = [String].Empty
            Dim bytes As Int32 = stream.Read(data, 0, data.Length)
            responseData = System.Text.Encoding.ASCII.GetString(data, 0, bytes)
            stream.Close()
            client.Close()
        Catch e As ArgumentNullException
        Catch e As SocketException
        Catch e As IOException
        Finally
            If client IsNot Nothing Then client.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sends SQL as ASCII to port 13000 and makes one Read of up to 64001 bytes. The result is True
    ''' only if that decoded text is exactly "OK". Encoding.ASCII turns any non-ASCII character into
    ''' "?" before sending.
    ''' </summary>
    Function CE_Kos(ByVal server As String, ByVal SQL As String) As Boolean
        Dim VERI As String = ""
        Try
            Dim port As Int32 = 13000
            Dim baglanti As New System.Net.Sockets.TcpClient(server, port)
            Dim responseData As String = String.Empty
            Dim gelen As [Byte]()
            Dim giden As [Byte]() = System.Text.Encoding.ASCII.GetBytes(SQL)
            Dim akis As System.Net.Sockets.NetworkStream = baglanti.GetStream()
            akis.Write(giden, 0, giden.Length)
            gelen = New [Byte](64000) {}
            Dim bytes As Int32
            Try
                bytes = akis.Read(gelen, 0, gelen.Length)
            Catch ex As Exception
                ' A read failure is shown to the user and reported as False after both the stream
                ' and the client are closed.
                MsgBox(ex.Message)
                akis.Close()
                baglanti.Close()
                Return False
            End Try
            responseData = System.Text.Encoding.ASCII.GetString(gelen, 0, bytes)
            If responseData = "OK" Then
                CE_Kos = True
            Else
                CE_Kos = False
            End If
            akis.Close()
            baglanti.Close()
        Catch e As ArgumentNullException
            MsgBox(e.Message)
            Return False
        Catch e As SocketException
            MsgBox(e.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends SQL as ASCII to port 13000, reads the reply until the server closes the connection,
    ''' and converts it with STR2DT. A null-argument or socket error is shown and gives an empty
    ''' DataTable.
    ''' </summary>
    Function CE_Tablo(ByVal server As String, ByVal SQL As String) As DataTable
        Dim VERI As String = ""
        Dim adet As Integer = 0
        Dim ind As Integer = 0
        Try
            Dim port As Int32 = 13000
            Dim baglanti As New System.Net.Sockets.TcpClient(server, port)
            Dim giden As [Byte]() = System.Text.Encoding.ASCII.GetBytes(SQL)
            Dim akis As System.Net.Sockets.NetworkStream = baglanti.GetStream()
            akis.Write(giden, 0, giden.Length)
            Dim gelen As [Byte]() = New [Byte](64000) {}
            Dim responseData As [String] = [String].Empty
            Dim tmpS As [String] = ""
            Dim bytes As Int32
            tmpS = ""
            ind = -1
            For adet = 1 To 64
                ' Slices start at offsets 0, 1001, 2001 … 63001, and the last one ends at
                ' index 64000, the top of the 64001-byte buffer. The loop makes at most 64
                ' reads, stops when the server closes the connection, and decodes only the
                ' bytes each read returns, so at most 64000 bytes of reply are kept.
                bytes = akis.Read(gelen, ind + 1, 1000)
                If bytes <= 0 Then Exit For
                responseData = System.Text.Encoding.ASCII.GetString(gelen, ind + 1, bytes)
                tmpS = tmpS + responseData
                If ind < 0 Then ind = 0
                ind = ind + 1000
            Next
            ' The reply text must be in the format STR2DT reads: a header line, then one line per
            ' row, all tab-terminated.
            CE_Tablo = STR2DT(tmpS)
            akis.Close()
            baglanti.Close()
        Catch e As ArgumentNullException
            MsgBox(e.Message)
            GoTo ATLA
        Catch e As SocketException
            MsgBox(e.Message)
            GoTo ATLA
        End Try
        Exit Function
ATLA:
        CE_Tablo = New DataTable
    End Function

    ''' <summary>
    ''' Reads the port number from the a_adeger column of the tbl_mtanim row with a_id = 13. It then
    ''' sends veri as ASCII to that port and returns the raw reply, collected in the same way as in
    ''' CE_Tablo. A null-argument or socket error returns "HATA".
    ''' </summary>
    Function CE_veriyolla(ByVal server As String, ByVal veri As String) As String
        Dim yanit As String = ""
        Dim adet As Integer = 0
        Dim ind As Integer = 0
        Dim SQL As String
        Dim SQ As String = ""
        Dim DTB As New DataTable
        SQL = ""
        SQL = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQL = SQL + " From tbl_mtanim "
        SQL = SQL + " Where  a_id = 13"
        DTB = SQL_TABLO(SQL, "tanim")
        SQ = NULA(DTB, 0, "a_adeger")
        Try
            ' If the row is missing, NULA gives "" and Val gives 0. Otherwise Val reads the
            ' leading digits, so "13000x" gives 13000.
            Dim port As Int32 = Val(SQ)
            Dim baglanti As New System.Net.Sockets.TcpClient(server, port)
            Dim giden As [Byte]() = System.Text.Encoding.ASCII.GetBytes(veri)
            Dim akis As System.Net.Sockets.NetworkStream = baglanti.GetStream()
            akis.Write(giden, 0, giden.Length)
            Dim gelen As [Byte]() = New [Byte](64000) {}
            Dim responseData As [String] = [String].Empty
            Dim tmpS As [String] = ""
            Dim bytes As Int32
            tmpS = ""
            ind = -1
            For adet = 1 To 64
                bytes = akis.Read(gelen, ind + 1, 1000)
                If bytes <= 0 Then Exit For
                responseData = System.Text.Encoding.ASCII.GetString(gelen, ind + 1, bytes)
                tmpS = tmpS + responseData
                If ind < 0 Then ind = 0
                ind = ind + 1000
            Next
            CE_veriyolla = tmpS
            akis.Close()
            baglanti.Close()
        Catch e As ArgumentNullException
            MsgBox(e.Message)
            GoTo ATLA
        Catch e As SocketException
            MsgBox(e.Message)
            GoTo ATLA
        End Try
        Exit Function
ATLA:
        CE_veriyolla = "HATA"
    End Function

    ''' <summary>
    ''' Turns LF-separated text into a table. The first line gives the column names and each later
    ''' line gives a row, with every name and value followed by a tab. Text after the last LF is
    ''' ignored. If there is no LF at all, InStr returns 0 and Mid gets a length of -1; that error
    ''' is caught and an empty DataTable is returned.
    ''' </summary>
    Function STR2DT(ByVal V As String) As DataTable
        Dim D2 As New DataTable
        Dim S1 As String = ""
        Dim S2 As String = ""
        Dim alan As Integer = 0
        Dim kaydi As Long = 0
        Dim sat As Integer = 0
        Try
            S1 = Mid(V, 1, InStr(V, vbLf) - 1)
            V = Mid(V, InStr(V, vbLf) + 1, Len(V))
        Catch ex As Exception
            STR2DT = New DataTable
            GoTo ATLA
        End Try
        ' For example, "KOD<tab>AD<tab><LF>1<tab>X<tab><LF>" gives the columns KOD and AD and one
        ' row with the values 1 and X. Any header text after the last tab is dropped.
        While (InStr(S1, vbTab) > 0)
            S2 = Mid(S1, 1, InStr(S1, vbTab) - 1)
            D2.Columns.Add(S2)
            alan = alan + 1
            S1 = Mid(S1, InStr(S1, vbTab) + 1, Len(S1))
        End While
        While (InStr(V, vbLf) > 0)
            S1 = Mid(V, 1, InStr(V, vbLf) - 1)
            Dim rw = D2.NewRow
            kaydi = kaydi + 1
            For sat = 0 To D2.Columns.Count - 1
                ' Values are assigned to the columns in order. If a row has fewer tabs than there
                ' are columns, Mid gets a length of -1 and throws; that error is not caught here,
                ' so it leaves STR2DT.
                S2 = Mid(S1, 1, InStr(S1, vbTab) - 1)
                rw(D2.Columns(sat).ColumnName) = S2
                S1 = Mid(S1, InStr(S1, vbTab) + 1, Len(S1))
            Next
            D2.Rows.Add(rw)
            V = Mid(V, InStr(V, vbLf) + 1, Len(V))
        End While
        STR2DT = D2
ATLA:
    End Function

    ''' <summary>
    ''' Rounds giren to basamak decimal places by cutting its decimal text, rounding half away from
    ''' zero. basamak is clamped to at most 8, and a value of 0 or less returns giren unchanged. A
    ''' number that Str prints with "E-" returns 0. For example, 2.345 with 2 places gives "2" and
    ''' "345"; the third digit 5 rounds up, giving 2.34 + 0.01 = 2.35.
    ''' </summary>
    Function kurus(ByVal giren As Double, ByVal basamak As Integer) As Double
        Dim yaz As String
        Dim not1 As String
        Dim kr As Double
        Dim kontrol As Boolean = False
        Dim not2 As Integer
        Dim z As String
        If basamak > 8 Then
            basamak = 8
        End If
        If basamak <= 0 Then
            kurus = giren
            Exit Function
        End If
        If giren < 0 Then
            kontrol = True
            giren = giren * -1
        End If
        ' Str always uses "." as the decimal point and puts a leading space before positive
        ' numbers, which Trim removes.
        z = Trim(Str(giren))
        If InStr(z, "E-") <> 0 Then
            kurus = 0
            Exit Function
        End If
        not2 = InStr(z, ".")
        If not2 = 0 Then
            If kontrol = True Then
                kurus = giren * -1
            Else
                kurus = giren
            End If
        Else
            yaz = Trim(Mid(z, 1, not2 - 1))
            not1 = Trim(Mid(z, not2 + 1, Len(z)))
            ' Padding with zeros ensures Mid can always take basamak + 1 digits, even for numbers
            ' with fewer decimals.
            not1 = not1 & "00000000"
            not1 = Trim(Mid(not1, 1, basamak + 1))
            If Val(Mid(not1, basamak + 1, 1)) >= 5 Then
                not1 = Trim(Mid(not1, 1, basamak))
                ' Converting the string "0.xx" to Double follows the thread culture, which
                ' Bolge_Ayari sets to invariant, so "." is read as the decimal point.
                kr = "0." + not1
                ' Builds one unit in the last kept place; for example, basamak = 2 gives "0.01".
                z = New String("0", basamak - 1)
                z = "0." & z & "1"
                kr = kr + Val(z)
                kurus = Val(yaz) + kr
            Else
                not1 = Trim(Mid(not1, 1, basamak))
                kurus = Val((yaz & "." & not1))
            End If
            If kontrol = True Then
                kurus = kurus * -1
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds B_SQL from Dosya with an empty password and shared read file mode. It must run after
    ''' Dosya is set and before any SQL_TABLO, SQL_KOS or parameter helper is called.
    ''' </summary>
    Sub DosyaYolu()
        B_SQL = "Persist Security Info = False; Data Source = '" & Dosya & "';Password = ''; File Mode = 'shared read'; Max Database Size = 256; Max Buffer Size = 1024"
    End Sub

    ''' <summary>
    ''' Reads G by position: characters 1–2 are the month, 4–5 the day and 7–8 the two-digit year,
    ''' with the separators ignored. It returns "day.month.20year", which matches the MM/dd/yy short
    ''' date set in Bolge_Ayari.
    ''' </summary>
    Function DateTr2enLong(ByVal G As String) As String
        Dim AY As String = ""
        Dim GUN As String = ""
        Dim YIL As String = ""
        AY = Mid(G, 1, 2)
        GUN = Mid(G, 4, 2)
        YIL = Mid(G, 7, 2)
        DateTr2enLong = GUN & "." & AY & ".20" & YIL
    End Function

    ''' <summary>
    ''' Same positional split as DateTr2enLong, but the two-digit year is kept as it is.
    ''' </summary>
    Function DateTr2en(ByVal G As String) As String
        Dim AY As String = ""
        Dim GUN As String = ""
        Dim YIL As String = ""
        AY = Mid(G, 1, 2)
        GUN = Mid(G, 4, 2)
        YIL = Mid(G, 7, 2)
        DateTr2en = GUN & "." & AY & "." & YIL
    End Function

    ''' <summary>
    ''' A comma is turned into a dot so that Val, which ignores culture, reads "12,5" as 12.5. Val
    ''' stops at the first character it cannot read. Assigning the result to Long rounds to even, so
    ''' "2,5" gives 2 and "3,5" gives 4.
    ''' </summary>
    Function VaLL(ByVal G As String) As Long
        G = G.Replace(",", ".")
        If G = "" Then
            VaLL = 0
        Else
            VaLL = Val(G)
        End If
    End Function

    ''' <summary>
    ''' Because every comma becomes a dot, "1,234.5" turns into "1.234.5", which Val reads as 1.234.
    ''' </summary>
    Function VaLD(ByVal G As String) As Double
        G = G.Replace(",", ".")
        If G = "" Then
            VaLD = 0
        Else
            VaLD = Val(G)
        End If
    End Function

    ''' <summary>
    ''' Same as VaLL, but the result is an Integer; a value outside the Integer range raises an
    ''' overflow error.
    ''' </summary>
    Function VaLI(ByVal G As String) As Integer
        G = G.Replace(",", ".")
        If G = "" Then
            VaLI = 0
        Else
            VaLI = Val(G)
        End If
    End Function

    ''' <summary>
    ''' Returns S cut or right-padded with spaces to exactly B characters; for example, "ab" with B
    ''' = 4 gives "ab  ".
    ''' </summary>
    Function FIXS(ByVal S As String, ByVal B As Long) As String
        If Len(S) > B Then
            S = Mid(S, 1, B)
        End If
        If Len(S) < B Then
            S = S & New String(" ", B - Len(S))
        End If
        Return (S)
    End Function

    ''' <summary>
    ''' Fits veri into UZ characters. "SAG" right-aligns and "SOL" left-aligns the trimmed text,
    ''' cutting from the right when it is too long. "ORT" centres the untrimmed text with (UZ -
    ''' length) \ 2 spaces on each side, so "ab" in 5 gives " ab " with 4 characters. Any other YAS
    ''' returns veri as it is, and an empty veri gives UZ spaces.
    ''' </summary>
    Function Yasla(ByVal veri As String, ByVal UZ As Long, ByVal YAS As String) As String
        Dim V1 As String
        Dim V2 As String
        Dim V3 As String
        If Len(veri) = 0 Then
            V1 = New String(" ", UZ)
            Return (V1)
        End If
        V1 = ""
        V1 = Trim(veri)
        'Sağa Yaslama
        If YAS = "SAG" Then
            If Len(V1) < UZ Then
                V2 = New String(" ", UZ - Len(V1))
                V2 = V2 + V1
                Return (V2)
            Else
                If Len(V1) > UZ Then
                    Return (Mid(V1, 1, UZ))
                Else
                    Return (V1)
                End If
            End If
            'sola yaslama
        Else
            If YAS = "SOL" Then
                If Len(V1) < UZ Then
                    V2 = New String(" ", UZ - Len(V1))
                    V2 = V1 + V2
                    Return (V2)
                Else
                    If Len(V1) > UZ Then
                        Return (Mid(V1, 1, UZ))
                    Else
                        Return (V1)
                    End If
                End If
            Else
                If YAS = "ORT" Then
                    If Len(veri) >= UZ Then
                        Return (Mid(V1, 1, UZ))
                    Else
                        Dim V4 As String
                        V3 = New String(" ", (UZ - Len(veri)) \ 2)
                        V4 = New String(" ", (UZ - Len(veri)) \ 2)
                        Return (V3 & veri & V4)
                    End If
                Else
                    Return (veri)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the cell as text. If the row or column is missing, or the cell cannot be converted
    ''' to String, such as DBNull, it returns the column name itself.
    ''' </summary>
    Public Function NULx(ByVal DTS As DataTable, ByVal Satir As Long, ByVal alan As String) As String
        Try
            NULx = DTS.Rows(Satir).Item(alan)
        Catch ex As Exception
            NULx = alan
        End Try
    End Function

    ''' <summary>
    ''' Same cell read as NULx, but any failure gives "".
    ''' </summary>
    Public Function NULA(ByVal DTS As DataTable, ByVal Satir As Long, ByVal alan As String) As String
        Try
            NULA = DTS.Rows(Satir).Item(alan)
        Catch ex As Exception
            NULA = ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the cell as a Long. A missing row or column, DBNull, or text that does not convert
    ''' gives 0.
    ''' </summary>
    Public Function NULN(ByVal DTS As DataTable, ByVal Satir As Long, ByVal alan As String) As Long
        Try
            NULN = DTS.Rows(Satir).Item(alan)
        Catch ex As Exception
            NULN = 0
        End Try
    End Function

    ''' <summary>
    ''' Reads the cell as a Double, with 0.0 for the same failures as NULN.
    ''' </summary>
    Public Function NULD(ByVal DTS As DataTable, ByVal Satir As Long, ByVal alan As String) As Double
        Try
            NULD = DTS.Rows(Satir).Item(alan)
        Catch ex As Exception
            NULD = 0.0
        End Try
    End Function

    ''' <summary>
    ''' Gives the next code for the stock or customer table: the largest a_kod plus 1, zero-padded
    ''' to 10 digits. For example, a largest code of 41 gives "0000000042". Any other Dosya value
    ''' leaves DTB empty, so the result is "0000000001".
    ''' </summary>
    Public Function K_NOSU(ByVal Dosya As String) As String
        Dim deger As String = ""
        Dim sayi As Long
        Dim sira As String = ""
        Dim DTB As New DataTable
        Dim sql As String = ""
        If Dosya = "tbl_stok" Then
            sql = "" : sql = "SELECT MAX(a_kod) AS EB" : sql = sql & " FROM tbl_mstok"
            DTB = SQL_TABLO(sql, "tbl")
        End If
        If Dosya = "tbl_cari" Then
            sql = "" : sql = "SELECT MAX(a_kod) AS EB" : sql = sql & " FROM tbl_mcari"
            DTB = SQL_TABLO(sql, "tbl")
        End If
        sayi = NULN(DTB, 0, "EB") + 1
        sira = Trim(Str(sayi))
        ' Numbers longer than 10 digits are returned without padding.
        If Len(sira) < 10 Then sira = New String("0", 10 - Len(sira)) & sira
        K_NOSU = sira
    End Function

    ''' <summary>
    ''' Opens a new connection from B_SQL on every call and fills a table named TN; that name is
    ''' also what IZGARA.Yeni needs for the grid style. An error when opening or running the query
    ''' is shown and gives an empty DataTable.
    ''' </summary>
    Function SQL_TABLO(ByVal SQ As String, ByVal TN As String) As DataTable
        Dim Dset As New DataSet
        Dim dcon As New SqlCeConnection(B_SQL)
        Try
            dcon.Open()
        Catch ex As Exception
            MsgBox("SQL:" & ex.Message, 0, "Hata")
            SQL_TABLO = New DataTable
            Exit Function
        End Try
        Dim dreader As New SqlCeDataAdapter(SQ, dcon)
        Try
            dreader.Fill(Dset, TN)
            SQL_TABLO = Dset.Tables(TN)
            dcon.Close()
        Catch ex As Exception
            MsgBox("SQL:" & ex.Message, 0, "Hata")
            SQL_TABLO = New DataTable
            dcon.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when ExecuteNonQuery reports a nonzero count. An update that matches no
    ''' rows gives False, and so does any error, because Exit Function leaves SQL_KOS at its
    ''' default. Rapor decides whether the error is shown.
    ''' </summary>
    Function SQL_KOS(ByVal SQL As String, ByVal Rapor As Boolean) As Boolean
        Dim DDC As New SqlCeConnection(B_SQL)
        Dim DDR As SqlCeCommand
        Dim sayi As Integer
        Dim Sonuc As Boolean = False
        Try
            DDC.Open()
            DDR = New SqlCeCommand(SQL, DDC)
            ' A CommandTimeout of 0 removes the time limit on the command.
            DDR.CommandTimeout = 0
            sayi = DDR.ExecuteNonQuery
            If sayi <> 0 Then Sonuc = True
        Catch ex As Exception
            Sonuc = False
            If Rapor = True Then
                MsgBox("SQL:" & ex.Message, 0, "Hata")
            End If
            DDC.Close()
            DDC.Dispose()
            Exit Function
        End Try
        DDC.Close()
        DDC.Dispose()
        DDR.Dispose()
        SQL_KOS = Sonuc
    End Function

    ''' <summary>
    ''' Same as the overload with Rapor, except that errors are always shown.
    ''' </summary>
    Function SQL_KOS(ByVal SQL As String) As Boolean
        Dim DDC As New SqlCeConnection(B_SQL)
        Dim DDR As SqlCeCommand
        Dim sayi As Integer
        Dim Sonuc As Boolean = False
        Try
            DDC.Open()
            DDR = New SqlCeCommand(SQL, DDC)
            DDR.CommandTimeout = 0
            sayi = DDR.ExecuteNonQuery
            If sayi <> 0 Then Sonuc = True
        Catch ex As Exception
            Sonuc = False
            MsgBox("SQL:" & ex.Message, 0, "Hata")
            DDC.Close()
            DDC.Dispose()
            Exit Function
        End Try
        DDC.Close()
        DDC.Dispose()
        DDR.Dispose()
        SQL_KOS = Sonuc
    End Function

    ''' <summary>
    ''' SQL_KOS for SQL that takes values: @p0, @p1 ... stand for Degerler in order.
    ''' </summary>
    Function SQL_KOSP(ByVal SQL As String, ByVal ParamArray Degerler() As Object) As Boolean
        ' Degerler is passed on as an array, which selects the overload that takes Rapor, here set
        ' to True so that errors are shown.
        Return SQL_KOSP(SQL, True, Degerler)
    End Function

    ''' <summary>
    ''' SQL_KOSP where Rapor decides whether errors are shown, as in SQL_KOS.
    ''' </summary>
    Function SQL_KOSP(ByVal SQL As String, ByVal Rapor As Boolean, ByVal Degerler() As Object) As Boolean
        Dim DDC As New SqlCeConnection(B_SQL)
        Dim Sonuc As Boolean = False
        Try
            DDC.Open()
            Dim DDR As New SqlCeCommand(SQL, DDC)
            ' Each value is bound by name in order, so the first value fills @p0, the second @p1
            ' and so on. AddWithValue takes each parameter's type from the value given.
            For i As Integer = 0 To Degerler.Length - 1
                DDR.Parameters.AddWithValue("@p" & i, Degerler(i))
            Next
            ' Uses the same rule as SQL_KOS: True only when the reported count is not zero.
            Sonuc = DDR.ExecuteNonQuery <> 0
            DDR.Dispose()
        Catch ex As Exception
            If Rapor Then MsgBox("SQL:" & ex.Message, 0, "Hata")
        End Try
        ' The connection is closed after the Try whether or not it opened, so every path releases
        ' it.
        DDC.Close()
        DDC.Dispose()
        Return Sonuc
    End Function

    ''' <summary>
    ''' SQL_TABLO for SQL that takes values: @p0, @p1 ... stand for Degerler in order.
    ''' </summary>
    Function SQL_TABLOP(ByVal SQ As String, ByVal TN As String, ByVal ParamArray Degerler() As Object) As DataTable
        Dim Dset As New DataSet
        Dim dcon As New SqlCeConnection(B_SQL)
        ' Set first, so that any failure below still returns an empty table.
        SQL_TABLOP = New DataTable
        Try
            dcon.Open()
            Dim komut As New SqlCeCommand(SQ, dcon)
            For i As Integer = 0 To Degerler.Length - 1
                komut.Parameters.AddWithValue("@p" & i, Degerler(i))
            Next
            ' The adapter is built from the command so that the bound parameters are used by Fill.
            Dim dreader As New SqlCeDataAdapter(komut)
            dreader.Fill(Dset, TN)
            SQL_TABLOP = Dset.Tables(TN)
        Catch ex As Exception
            MsgBox("SQL:" & ex.Message, 0, "Hata")
        End Try
        dcon.Close()
    End Function

    ''' <summary>
    ''' Silent version of SQL_KOS that returns False on an error without showing a message. Open
    ''' sits outside the Try, so an open error propagates to the caller instead.
    ''' </summary>
    Function SQL_KOSN(ByVal SQL As String) As Boolean
        Dim DDC As New SqlCeConnection(B_SQL)
        Dim DDR As SqlCeCommand
        Dim sayi As Integer
        Dim Sonuc As Boolean = False
        DDC.Open()
        Try
            DDR = New SqlCeCommand(SQL, DDC)
            DDR.CommandTimeout = 0
            sayi = DDR.ExecuteNonQuery
            If sayi <> 0 Then Sonuc = True
        Catch ex As Exception
            Sonuc = False
            DDC.Close()
            DDC.Dispose()
            Exit Function
        End Try
        DDC.Close()
        DDC.Dispose()
        DDR.Dispose()
        SQL_KOSN = Sonuc
    End Function

    ''' <summary>
    ''' Spells a three-digit string in Turkish words with no spaces, reading characters 1, 2 and 3
    ''' as hundreds, tens and ones. A zero digit adds nothing, so "245" gives "İkiyüzKırkBeş" and
    ''' "000" gives "". Missing characters read as 0 because Val("") = 0.
    ''' </summary>
    Sub UCOKU(ByVal SAYI As String, ByRef YAZI As String)
        Dim DECODE1(10) As String
        Dim DECODE10(10) As String
        Dim DECODE100(10) As String
        Dim ESIK1 As Double
        Dim ESIK3 As Double
        Dim ESIK5 As Double
        DECODE1(0) = ""
        DECODE1(1) = "Bir"
        DECODE1(2) = "İki"
        DECODE1(3) = "Üç"
        DECODE1(4) = "Dört"
        DECODE1(5) = "Beş"
        DECODE1(6) = "Altı"
        DECODE1(7) = "Yedi"
        DECODE1(8) = "Sekiz"
        DECODE1(9) = "Dokuz"
        DECODE10(0) = ""
        DECODE10(1) = "On"
        DECODE10(2) = "Yirmi"
        DECODE10(3) = "Otuz"
        DECODE10(4) = "Kırk"
        DECODE10(5) = "Elli"
        DECODE10(6) = "Altmış"
        DECODE10(7) = "Yetmiş"
        DECODE10(8) = "Seksen"
        DECODE10(9) = "Doksan"
        DECODE100(0) = ""
        DECODE100(1) = "Yüz"
        DECODE100(2) = "İkiyüz"
        DECODE100(3) = "Üçyüz"
        DECODE100(4) = "Dörtyüz"
        DECODE100(5) = "Beşyüz"
        DECODE100(6) = "Altıyüz"
        DECODE100(7) = "Yediyüz"
        DECODE100(8) = "Sekizyüz"
        DECODE100(9) = "Dokuzyüz"
        YAZI = ""
        ESIK5 = Val(Mid(SAYI, 1, 1))
        ESIK3 = Val(Mid(SAYI, 2, 1))
        ESIK1 = Val(Mid(SAYI, 3, 1))
        YAZI = DECODE100(ESIK5) + DECODE10(ESIK3) + DECODE1(ESIK1)
    End Sub

    ''' <summary>
    ''' Spells only the 2nd and 3rd characters, as tens and ones, and ignores the first. For
    ''' example, "050" gives "Elli".
    ''' </summary>
    Function UCOKU_KUR(ByVal SAYI As String) As String
        Dim DECODE1(10) As Object
        Dim DECODE10(10) As Object
        Dim ESIK1 As Integer
        Dim ESIK3 As Integer
        Dim S As String
        DECODE1(0) = ""
        DECODE1(1) = "Bir"
        DECODE1(2) = "İki"
        DECODE1(3) = "Üç"
        DECODE1(4) = "Dört"
        DECODE1(5) = "Beş"
        DECODE1(6) = "Altı"
        DECODE1(7) = "Yedi"
        DECODE1(8) = "Sekiz"
        DECODE1(9) = "Dokuz"
        DECODE10(0) = ""
        DECODE10(1) = "On"
        DECODE10(2) = "Yirmi"
        DECODE10(3) = "Otuz"
        DECODE10(4) = "Kırk"
        DECODE10(5) = "Elli"
        DECODE10(6) = "Altmış"
        DECODE10(7) = "Yetmiş"
        DECODE10(8) = "Seksen"
        DECODE10(9) = "Doksan"
        S = ""
        SAYI = Trim(SAYI)
        ESIK3 = Val(Mid(SAYI, 2, 1))
        ESIK1 = Val(Mid(SAYI, 3, 1))
        S = DECODE10(ESIK3) & DECODE1(ESIK1)
        UCOKU_KUR = S
    End Function

    ''' <summary>
    ''' Spells an amount in words. The integer part before the first "." is padded to 15 digits and
    ''' split into five groups of three, each followed by Trilyon, Milyar, Milyon or Bin unless the
    ''' group is "000". The fraction is then spelled as Kr. For example, "1250.5" gives
    ''' "BinİkiyüzElli TL  Elli Kr".
    ''' </summary>
    Function SOKU(ByVal SAYI As String) As String
        Dim S As String
        Dim KRS As String
        Dim TL As String
        Dim BS As String
        Dim ilk As String
        Dim ikinci As String
        Dim ucuncu As String
        Dim dorduncu As String
        Dim besinci As String
        Dim aa5 As String
        Dim aa4 As String
        Dim aa3 As String
        Dim aa2 As String
        Dim aa1 As String
        Dim gb As String
        Dim milyar As String
        Dim milyon As String
        Dim bin As String
        If InStr(SAYI, ".") > 0 Then
            If InStr(SAYI, ".") = 1 Then
                BS = "0"
                KRS = Mid(SAYI, 2, Len(SAYI))
            Else
                BS = Mid(SAYI, 1, InStr(SAYI, ".") - 1)
                KRS = Mid(SAYI, InStr(SAYI, ".") + 1, Len(SAYI))
            End If
        Else
            BS = SAYI
            KRS = ""
        End If
        SAYI = BS
        If Len(Trim(SAYI)) < 15 Then
            SAYI = New String("0", 15 - Len(SAYI)) + SAYI
        End If
        ilk = Mid(SAYI, 1, 3)
        ikinci = Mid(SAYI, 4, 3)
        ucuncu = Mid(SAYI, 7, 3)
        dorduncu = Mid(SAYI, 10, 3)
        besinci = Mid(SAYI, 13, 3)
        aa5 = ""
        aa4 = ""
        aa3 = ""
        aa2 = ""
        aa1 = ""
        gb = "Trilyon"
        milyar = "Milyar"
        milyon = "Milyon"
        bin = "Bin"
        If ilk = "000" Then
            gb = ""
        End If
        If ikinci = "000" Then
            milyar = ""
        End If
        If ucuncu = "000" Then
            milyon = ""
        End If
        If dorduncu = "000" Then
            bin = ""
        End If
        UCOKU(ilk, aa5)
        UCOKU(ikinci, aa4)
        UCOKU(ucuncu, aa3)
        UCOKU(dorduncu, aa2)
        UCOKU(besinci, aa1)
        ' A thousands group of exactly 1 is dropped, so 1000 reads "Bin" and not "BirBin".
        If aa2 = "Bir" Then aa2 = ""
        TL = aa5 + gb + aa4 + milyar + aa3 + milyon + aa2 + bin + aa1
        ' The fraction is padded so that its first digit becomes the tens digit: ".5" becomes
        ' "050" (Elli) and ".45" becomes "045" (KırkBeş).
        If Len(KRS) = 0 Then KRS = "000"
        If Len(KRS) = 1 Then KRS = "0" & KRS & "0"
        If Len(KRS) = 2 Then KRS = "0" & KRS

        S = UCOKU_KUR(KRS)
        If Trim(S) <> "" Then
            S = S + " Kr"
        End If
        If Trim(TL) <> "" Then
            TL = TL + " TL"
        End If
        ' The two spaces are always added, so an amount below 1, such as "0.5", returns "  Elli
        ' Kr".
        Return TL & "  " & S
    End Function

    ''' <summary>
    ''' Under Mono a screen opened with ShowDialog that leaves with Me.Dispose() leaves the
    ''' screens under it disabled: when the program is idle the topmost modal screen is enabled.
    ''' </summary>
    Private Sub ModalDonus(ByVal sender As Object, ByVal e As EventArgs)
        ' The last modal form in Application.OpenForms is treated as the topmost one. The handler
        ' runs on every Idle event, so it changes Enabled only when the form is disabled.
        Dim ust As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Modal Then ust = f
        Next
        If ust IsNot Nothing AndAlso Not ust.Enabled Then ust.Enabled = True
    End Sub

    ''' <summary>
    ''' The handheld's regional settings: DateTr2en reads ToShortDateString as MM/dd/yy.
    ''' </summary>
    Sub Bolge_Ayari()
        ' InvariantCulture is read-only, so a clone is edited instead. Only the current thread
        ' gets it, and it also sets "." as the decimal point for the string-to-number conversions
        ' in kurus.
        Dim kultur As Globalization.CultureInfo = CType(Globalization.CultureInfo.InvariantCulture.Clone(), Globalization.CultureInfo)
        kultur.DateTimeFormat.ShortDatePattern = "MM/dd/yy"
        kultur.DateTimeFormat.ShortTimePattern = "HH:mm"
        Threading.Thread.CurrentThread.CurrentCulture = kultur
    End Sub

    ''' <summary>
    ''' The culture and the Idle handler must be in place before the first form is built. ShowDialog
    ''' keeps Main running until Ana closes.
    ''' </summary>
    Public Sub Main()
        Dim frm As Ana
        Dim say As Integer = 0
        Bolge_Ayari()
        DEMO = False
        AddHandler Application.Idle, AddressOf ModalDonus
        frm = New Ana
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds one grid style. Call Yeni with the DataTable's TableName, then Kolon_Ekle for each
    ''' column, then Yukle to put the style on the grid. Columns are matched by column name, so a
    ''' Kolon_Ekle field that is not in the table does not bind.
    ''' </summary>
    Public Class IZGARA
        Dim SEKIL As New DataGridTableStyle 'Gridin Şekliydi.
        Sub Yeni(ByVal Tablo_adi As String)
            SEKIL.MappingName = Tablo_adi 'Yapısı hazırlanacak tablonun adı bu alana yazılmalıdır.
        End Sub
        Sub Kolon_Ekle(ByVal Baslik As String, ByVal Alan As String, ByVal Boy As Integer, Optional ByVal Bos As String = "")
            Dim kolon As New DataGridTextBoxColumn
            kolon.HeaderText = Baslik  'Kolon başlığı
            kolon.MappingName = Alan   'geçerli olacağı Datatable Alanadı
            kolon.Width = Boy           'geçerli alanın boy uzunluğu
            kolon.NullText = Bos      'alan bilgisi boş gelir ise boşluk yerine bu yazılacak
            Try
                ' An error when adding the column is shown in a message box instead of being
                ' thrown to the caller.
                SEKIL.GridColumnStyles.Add(kolon)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Sub
        Sub Yukle(ByRef DG As DataGrid)
            Try
                ' Removes only the grid's first style before the new one is added; when the grid
                ' has no styles, the error is ignored.
                DG.TableStyles.RemoveAt(0)  'varsa ilk yapıyı siler
            Catch ex As Exception
            End Try
            Try
                DG.TableStyles.Add(SEKIL)   'En son hazırlanan yapı eklenir.
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Module
