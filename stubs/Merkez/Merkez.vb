' Stand-in for the office program on the office computer (a host program this machine does not
' have). It keeps the office's cards in a SQLite file, merkez.db in its folder, and serves the
' handheld in two ways:
' - wireless sync: each komut.txt in its folder (a 10-character key, then SQL) is run and answered
'   with sonuc.txt: the key, a header line and data lines, each field followed by a tab;
' - GPRS on 127.0.0.1:<port>: "#STOK " and "#CARI " get the VALUES part of an INSERT for each card,
'   one per "OK", then "STOP"; every other message gets "OK".
' Everything the handheld sends is appended to gelen.txt in the folder.
' Start: mono Merkez.exe <port> <folder>
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Mono.Data.Sqlite

Module Merkez
    Dim Klasor As String = ""
    Dim Baglanti As SqliteConnection
    ReadOnly Kilit As New Object

    ' The office tables, with the columns the handheld's queries name.
    ReadOnly Tablolar() As String = {
        "CREATE TABLE IF NOT EXISTS tbl_001_stok (a_id INTEGER PRIMARY KEY, a_kod TEXT, a_adi TEXT, a_birim TEXT, a_barkod TEXT, a_1birim TEXT, a_1brmcar REAL, a_2birim TEXT, a_2brmcar REAL, a_alkdvor REAL, a_sakdvor REAL, a_aisk REAL, a_sisk REAL, a_giren REAL, a_cikan REAL, a_kalan REAL, a_afiyat REAL, a_sfiyat REAL, a_grup1 TEXT, a_grup2 TEXT, a_grup3 TEXT, a_aon REAL, a_son REAL, a_ofiyat1 REAL, a_ofiyat2 REAL, a_ofiyat3 REAL, a_ofiyat4 REAL, a_ofiyat5 REAL, a_ofiyat6 REAL, a_okod TEXT)",
        "CREATE TABLE IF NOT EXISTS tbl_001_cari (a_id INTEGER PRIMARY KEY, a_kod TEXT, a_adi TEXT, a_fadres1 TEXT, a_fadres2 TEXT, a_fadres3 TEXT, a_ftel TEXT, a_ffax TEXT, a_fgsm TEXT, a_vn TEXT, a_vd TEXT, a_bbakiye REAL, a_abakiye REAL, a_bakiye REAL, a_iskoran REAL, a_son INTEGER, a_sonk INTEGER)",
        "CREATE TABLE IF NOT EXISTS tbl_001_ambar (a_id INTEGER PRIMARY KEY, a_kod TEXT, a_adi TEXT)"}

    ' The records in the column order of tcp_ip_aktar's INSERTs into tbl_mstok and tbl_mcari.
    Const StokSQL As String = "SELECT a_id, a_kod, a_adi, a_birim, a_barkod, a_sisk, a_sakdvor, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_giren, a_cikan, a_kalan FROM tbl_001_stok ORDER BY a_id"
    Const CariSQL As String = "SELECT a_id, a_kod, a_adi, a_fadres1, a_fadres2, a_fadres3, a_ftel, a_ffax, a_vn, a_vd, a_iskoran, a_bbakiye, a_abakiye, a_bakiye FROM tbl_001_cari ORDER BY a_id"

    Function Main(ByVal args() As String) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Kullanım: mono Merkez.exe <port> <klasör>")
            Return 1
        End If
        Klasor = args(1)
        Directory.CreateDirectory(Klasor)
        Baglanti = New SqliteConnection("Data Source=" & Path.Combine(Klasor, "merkez.db") & ";Version=3")
        Baglanti.Open()
        For Each s As String In Tablolar
            Sorgu(s)
        Next
        Dim dinleyici As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        dinleyici.Start()
        Dim izle As New Thread(AddressOf KlasoruIzle)
        izle.IsBackground = True
        izle.Start()
        Console.WriteLine("Merkez hazır: 127.0.0.1:" & args(0) & " " & Klasor)
        Do
            Hizmet(dinleyici.AcceptTcpClient())
        Loop
    End Function

    ' Runs SQL on the office database: the column names first, then the values of each row.
    Function Sorgu(ByVal sql As String) As List(Of Object())
        Dim sonuc As New List(Of Object())
        SyncLock Kilit
            Using komut As New SqliteCommand(sql, Baglanti)
                Using okuyucu As SqliteDataReader = komut.ExecuteReader()
                    Dim adlar(okuyucu.FieldCount - 1) As Object
                    For i As Integer = 0 To okuyucu.FieldCount - 1
                        adlar(i) = okuyucu.GetName(i)
                    Next
                    sonuc.Add(adlar)
                    While okuyucu.Read()
                        Dim v(okuyucu.FieldCount - 1) As Object
                        okuyucu.GetValues(v)
                        sonuc.Add(v)
                    End While
                End Using
            End Using
        End SyncLock
        Return sonuc
    End Function

    Sub Kaydet(ByVal metin As String)
        SyncLock Kilit
            File.AppendAllText(Path.Combine(Klasor, "gelen.txt"), metin & vbLf)
        End SyncLock
    End Sub

    Function Metin(ByVal d As Object) As String
        Return Convert.ToString(d, CultureInfo.InvariantCulture)
    End Function

    ' The file exchange of Module1.SQL_Tablo_TXT. The reply is written under another name and then
    ' renamed, so the handheld never reads half of it.
    Sub KlasoruIzle()
        Dim komutDosyasi As String = Path.Combine(Klasor, "komut.txt")
        Dim sonucDosyasi As String = Path.Combine(Klasor, "sonuc.txt")
        Dim geciciDosya As String = Path.Combine(Klasor, "tmpsonuc.txt")
        Do
            Thread.Sleep(100)
            If Not File.Exists(komutDosyasi) Then Continue Do
            Try
                Dim satir As String = File.ReadAllText(komutDosyasi).TrimEnd(ChrW(13), ChrW(10))
                File.Delete(komutDosyasi)
                Kaydet(satir)
                Dim cevap As New StringBuilder(Left(satir, 10) & vbCrLf)
                For Each v As Object() In Sorgu(Mid(satir, 11))
                    For Each d As Object In v
                        cevap.Append(Metin(d) & vbTab)
                    Next
                    cevap.Append(vbCrLf)
                Next
                File.WriteAllText(geciciDosya, cevap.ToString())
                File.Delete(sonucDosyasi)
                File.Move(geciciDosya, sonucDosyasi)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    ' One handheld connection: each read is one message, and each message gets its answer.
    Sub Hizmet(ByVal istemci As TcpClient)
        Dim tampon(65535) As Byte
        Dim adet As Integer
        Try
            Using istemci
                Dim akis As NetworkStream = istemci.GetStream()
                adet = akis.Read(tampon, 0, tampon.Length)
                Do While adet > 0
                    Dim gelen As String = Encoding.ASCII.GetString(tampon, 0, adet)
                    Kaydet(gelen)
                    Select Case Trim(gelen)
                        Case "#STOK" : Kartlar(akis, StokSQL, tampon)
                        Case "#CARI" : Kartlar(akis, CariSQL, tampon)
                        Case Else : Yaz(akis, "OK")
                    End Select
                    adet = akis.Read(tampon, 0, tampon.Length)
                Loop
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
        End Try
    End Sub

    ' Each card as "VALUES (...)": text in quotes with its quotes doubled, numbers with a "."
    ' decimal. The next card goes after the handheld's answer, and "STOP" after the last.
    Sub Kartlar(ByVal akis As NetworkStream, ByVal sql As String, ByVal tampon() As Byte)
        Dim satirlar As List(Of Object()) = Sorgu(sql)
        For s As Integer = 1 To satirlar.Count - 1
            Dim degerler As New List(Of String)
            For Each d As Object In satirlar(s)
                If TypeOf d Is DBNull Then
                    degerler.Add("NULL")
                ElseIf TypeOf d Is String Then
                    degerler.Add("'" & Replace(CStr(d), "'", "''") & "'")
                Else
                    degerler.Add(Metin(d))
                End If
            Next
            Yaz(akis, "VALUES (" & String.Join(", ", degerler) & ")")
            akis.Read(tampon, 0, tampon.Length)
        Next
        Yaz(akis, "STOP")
    End Sub

    Sub Yaz(ByVal akis As NetworkStream, ByVal metin As String)
        Dim veri() As Byte = Encoding.ASCII.GetBytes(metin)
        akis.Write(veri, 0, veri.Length)
    End Sub
End Module
