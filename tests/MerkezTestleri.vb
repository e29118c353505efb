' The handheld's jobs with the office (wireless sync, GPRS card import, GPRS sending) against the
' office stand-in stubs/Merkez, started on a free loopback port with its folder in the test's.
Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets

Public Class MerkezTestleri
    Implements IDisposable

    Private Merkez As Process
    Private Klasor As String = ""
    Private Port As Integer

    Private Sub MerkeziBaslat(ByVal yer As String)
        ' Binding to port 0 lets the system pick a free loopback port, which is read and then
        ' released for the office process to take.
        Dim bos As New TcpListener(IPAddress.Loopback, 0)
        bos.Start()
        Port = CType(bos.LocalEndpoint, IPEndPoint).Port
        bos.Stop()
        ' yer is the test's folder from YeniVeritabani, and the office gets a merkez subfolder
        ' inside it.
        Klasor = yer & "merkez/"
        ' The path is resolved from the test assembly's location, so the build layout must keep
        ' that relative depth.
        Dim exe As String = Path.GetFullPath(Path.Combine(GetType(MerkezTestleri).Assembly.Location, "../../../../../stubs/Merkez/bin/Debug/net48/Merkez.exe"))
        Dim bilgi As New ProcessStartInfo("mono", """" & exe & """ " & Port & " """ & Klasor & """")
        bilgi.UseShellExecute = False
        bilgi.RedirectStandardOutput = True
        Merkez = Process.Start(bilgi)
        ' Reading one line of its output blocks until the office has printed it, so the later
        ' steps wait for it to start.
        Merkez.StandardOutput.ReadLine()
        ' The office's cards, written with sqlite3 as the office would keep them.
        Process.Start("sqlite3", """" & Klasor & "merkez.db"" ""INSERT INTO tbl_001_stok (a_id, a_kod, a_adi, a_birim, a_barkod, a_sisk, a_sakdvor, a_sfiyat, a_giren) VALUES (7, 'S7', 'Çay', 'AD', '869', 5, 18, 12.5, 40);" &
                      "INSERT INTO tbl_001_cari (a_id, a_kod, a_adi, a_iskoran, a_bakiye) VALUES (3, 'C3', 'Bakkal', 2, 150.25);" &
                      "INSERT INTO tbl_001_ambar VALUES (2, 'D2', 'Ana Depo')""").WaitForExit()
    End Sub

    Private Sub Tanim(ByVal id As Integer, ByVal deger As String)
        ' Each call adds one tbl_mtanim row; rows 18 and 19 carry the office address and port.
        SQL_KOSP("INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) VALUES (@p0, 'Merkez', @p1, 0)", id, deger)
    End Sub

    Private Function Gelen() As String
        ' The tests read gelen.txt in the office folder to see what the program sent there.
        Return File.ReadAllText(Klasor & "gelen.txt")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' LNG, TOSEL and FL_YOL are shared across tests, so each is put back here. An office
        ' process that is still running is killed to free its port.
        If Merkez IsNot Nothing AndAlso Not Merkez.HasExited Then Merkez.Kill()
        LNG = "T" : TOSEL = 6 : FL_YOL = ""
    End Sub

    <Fact>
    Public Sub Aktar_KablosuzSenkron_MerkezinKartlariniKdvIleAlir_MerkezYoksaZamanAsimi()
        MerkeziBaslat(YeniVeritabani())
        FL_YOL = Klasor
        Dim f As New aktar
        f.Show()
        Tikla(f, "Button6_Click")
        Assert.Equal({"Aktarım Tamamlandı"}, Mesajlar)
        Dim t As DataTable = Tablo("SELECT a_id, a_kod, a_adi, a_skdv, a_sisk, a_sfiyat, a_kalan FROM tbl_mstok")
        ' a_sakdvor arrives as a_skdv 18, a_sisk 5 is kept, and a_giren 40 becomes a_kalan 40.
        Assert.Equal({7, "S7", "Çay", 18.0, 5.0, 12.5, 40.0}, t.Rows(0).ItemArray)
        Assert.Equal("S7", Tablo("SELECT a_kod FROM tbl_001_stok").Rows(0)(0))
        ' a_iskoran 2 becomes a_isk, and a_rsira is set to 1.
        Assert.Equal({"C3", 2.0, 150.25, 1}, Tablo("SELECT a_kod, a_isk, a_bakiye, a_rsira FROM tbl_mcari").Rows(0).ItemArray)
        Assert.Equal("Ana Depo", Tablo("SELECT a_adi FROM tbl_depo WHERE a_id = 2").Rows(0)(0))

        ' The office stopped: the program's own timeout message, the warehouses stay emptied.
        Merkez.Kill()
        ' Waiting for the exit makes sure the port is closed before the second sync tries it.
        Merkez.WaitForExit()
        ' TOSEL is set to 0 before the second run, which then puts the timeout message at
        ' Mesajlar(1).
        TOSEL = 0
        f.CheckBox1.Checked = False
        f.CheckBox2.Checked = False
        Tikla(f, "Button6_Click")
        f.Dispose()
        Assert.StartsWith("Zaman Aşımı : ", Mesajlar(1))
        Assert.Equal(0, Tablo("SELECT a_id FROM tbl_depo").Rows.Count)
        Assert.Equal(1, Tablo("SELECT a_id FROM tbl_mstok").Rows.Count)
    End Sub

    <Fact>
    Public Sub TcpIpAktar_TestStokAlCariAl_IngilizceEkranla()
        MerkeziBaslat(YeniVeritabani())
        Tanim(18, "127.0.0.1")
        Tanim(19, CStr(Port))
        ' A card longer than one 512-byte read comes whole.
        Dim adres As String = StrDup(100, "A")
        ' The doubled quote escapes O'Neil for SQL, and the check below sees the apostrophe arrive
        ' intact.
        Process.Start("sqlite3", """" & Klasor & "merkez.db"" ""INSERT INTO tbl_001_cari (a_id, a_kod, a_adi, a_fadres1, a_fadres2, a_fadres3, a_ftel, a_vd) VALUES (5, 'C5', 'O''Neil Gida', '" & adres & "', '" & adres & "', '" & adres & "', '" & adres & "', '" & adres & "')""").WaitForExit()
        LNG = "E"
        Dim f As New tcp_ip_aktar
        f.Show()
        Assert.Equal("Import Stock Cards", f.Button1.Text)
        Tikla(f, "Button3_Click")
        Tikla(f, "Button1_Click")
        Tikla(f, "Button4_Click")
        f.Dispose()
        ' An empty Mesajlar means the three clicks raised no error or notice.
        Assert.Empty(Mesajlar)
        ' The handheld reads the records as ASCII: a Turkish letter comes as "?".
        Assert.Equal({"S7", "?ay", 18.0, 12.5, 40.0}, Tablo("SELECT a_kod, a_adi, a_skdv, a_sfiyat, a_giren FROM tbl_mstok").Rows(0).ItemArray)
        Assert.Equal({"Bakkal", 2.0, 150.25}, Tablo("SELECT a_adi, a_isk, a_bakiye FROM tbl_mcari WHERE a_id = 3").Rows(0).ItemArray)
        Assert.Equal({"O'Neil Gida", adres, adres}, Tablo("SELECT a_adi, a_fadres1, a_vd FROM tbl_mcari WHERE a_id = 5").Rows(0).ItemArray)
        Dim satirlar() As String = Split(Gelen(), vbLf)
        ' The office logged eleven lines starting with ### as well as #STOK and #CARI lines.
        Assert.Equal(11, satirlar.Count(Function(s) s.StartsWith("### ")))
        Assert.Contains("#STOK ", satirlar)
        Assert.Contains("#CARI ", satirlar)
    End Sub

    <Fact>
    Public Sub Odeme_GprsIleGonder_Satir18ve19daKiMerkeze()
        MerkeziBaslat(YeniVeritabani())
        Tanim(12, "Hayır")
        Tanim(18, "127.0.0.1")
        Tanim(19, CStr(Port))
        SQL_KOSP("INSERT INTO tbl_mcari (a_id, a_kod, a_adi) VALUES (3, 'C3', @p0)", "Bakkal")
        SQL_KOSP("INSERT INTO tbl_mnakitgc (a_tur, a_id, a_cid, a_tarih, a_belge, a_ack, a_stur, a_tutar, a_aktar) VALUES (24, 1, 3, @p0, 'B1', 'Kira', @p1, 75.5, 0)", Date.Today, XL_Nakit)
        Dim f As New Odeme
        f.Show()
        ' The date range brackets today, so Button9_Click lists the payment before
        ' MenuItem11_Click sends it.
        f.D1.Value = Date.Today.AddDays(-1)
        f.D2.Value = Date.Today.AddDays(1)
        Tikla(f, "Button9_Click")
        Tikla(f, "MenuItem11_Click")
        f.Dispose()
        Assert.Equal({"Ödeme Merkeze Gönderildi"}, Mesajlar)
        ' a_aktar moves from 0 to 1 once the office has the payment.
        Assert.Equal(1L, CLng(Tablo("SELECT a_aktar FROM tbl_mnakitgc").Rows(0)(0)))
        Dim satirlar() As String = Split(Gelen(), vbLf)
        Assert.Equal("<#odeme>", satirlar(0))
        ' Only the start and end of the record are pinned, leaving the middle fields unchecked;
        ' the trailing empty element comes from the final line break.
        Assert.StartsWith("<#ODEMAS>" & vbTab & "24" & vbTab & "1" & vbTab & "3" & vbTab, satirlar(1))
        Assert.EndsWith(vbTab & "B1" & vbTab & "Kira" & vbTab & "75.5", satirlar(1))
        Assert.Equal({"</#ODEMAS>", "</#odeme>", "STOP", ""}, satirlar.Skip(2).ToArray())
    End Sub

End Class
