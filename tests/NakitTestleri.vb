' Collections (Tahsilat, a_tur 23) and payments (Odeme, a_tur 24) through their screens: each type
' added, listed, edited, deleted, printed; the customer's balance after each step.
Public Module Kartlar
    ''' <summary>Two customers (1 C001 Ali with 1000 owed, 2 C002 Veli) and two stock cards.</summary>
    Public Sub KartlariYaz()
        SQL_KOSP("INSERT INTO tbl_mcari (a_id, a_kod, a_adi, a_bbakiye, a_abakiye, a_bakiye) VALUES (1, 'C001', 'Ali', 1000, 0, 1000)")
        SQL_KOSP("INSERT INTO tbl_mcari (a_id, a_kod, a_adi, a_bbakiye, a_abakiye, a_bakiye) VALUES (2, 'C002', 'Veli', 0, 0, 0)")
        For Each s As Object() In {New Object() {1, "8690001", "S001", "Elma"}, New Object() {2, "8690002", "S002", "Armut"}}
            SQL_KOSP("INSERT INTO tbl_mstok (a_id, a_barkod, a_kod, a_adi, a_giren, a_cikan, a_kalan) VALUES (@p0, @p1, @p2, @p3, 0, 0, 0)", s)
            SQL_KOSP("INSERT INTO tbl_001_stok (a_id, a_barkod, a_kod, a_adi, a_sayim, a_sfiyat) VALUES (@p0, @p1, @p2, @p3, 0, 2.5)", s)
        Next
    End Sub

    Public Function Bakiye(ByVal id As Integer) As Double()
        Dim t As DataTable = Tablo("SELECT a_bbakiye, a_abakiye, a_bakiye FROM tbl_mcari WHERE a_id = " & id)
        Return New Double() {NULD(t, 0, "a_bbakiye"), NULD(t, 0, "a_abakiye"), NULD(t, 0, "a_bakiye")}
    End Function

    ''' <summary>Makes the grid row whose column alan holds id the current one, as a tap on it would.</summary>
    Public Sub Sec(ByVal dg As DataGrid, ByVal id As Long, Optional ByVal alan As String = "a_id")
        Dim t As DataTable = CType(dg.DataSource, DataTable)
        For r As Integer = 0 To t.Rows.Count - 1
            If CLng(t.Rows(r)(alan)) = id Then dg.CurrentCell = New DataGridCell(r, 1)
        Next
    End Sub

    ''' <summary>The printed page rows 1..n as text, as Bastir would send them.</summary>
    Public Function Sayfa(ByVal s(,) As Char, ByVal n As Integer) As String()
        Dim satir(n - 1) As String
        For x As Integer = 1 To n
            For y As Integer = 1 To 40
                satir(x - 1) &= s(x, y)
            Next
            satir(x - 1) = RTrim(satir(x - 1))
        Next
        Return satir
    End Function
End Module

Public Class NakitTestleri

    <Fact>
    Public Sub Tahsilat_TurlerEkleListeleDuzeltSilYazdir()
        YeniVeritabani()
        KartlariYaz()
        SQL_KOS("UPDATE tbl_mtanim SET a_sdeger = 0 WHERE a_id = 7")
        Dim f As New Tahsilat
        f.Show()
        ' No customer chosen: refused.
        Tikla(f, "MenuItem5_Click")
        f.TextBox4.Text = "100"
        Tikla(f, "Button4_Click")
        Assert.Equal("Cari Hesap Seçmeden Tahsilat Kaydedilemez.", Mesajlar.Last())
        Assert.Equal(0, Tablo("SELECT a_id FROM tbl_mnakitgc").Rows.Count)
        ' Nakit 100 and Çek 20 for Ali today, Kredi 50 for Veli, Senet 30 for Ali yesterday.
        For Each g As Object() In {New Object() {"MenuItem5_Click", 1, "100", 0}, New Object() {"MenuItem6_Click", 2, "50", 0},
                                   New Object() {"MenuItem7_Click", 1, "30", -1}, New Object() {"MenuItem8_Click", 1, "20", 0}}
            Tikla(f, CStr(g(0)))
            f.TextBox2.Tag = g(1)
            f.TextBox4.Text = CStr(g(2))
            f.D3.Value = Date.Today.AddDays(CInt(g(3)))
            f.TextBox8.Text = "B-" & CStr(g(2))
            Tikla(f, "Button4_Click")
        Next
        Dim t As DataTable = Tablo("SELECT a_id, a_cid, a_stur, a_tutar, a_belge FROM tbl_mnakitgc WHERE a_tur = 23 ORDER BY a_id")
        Assert.Equal({"NAKİT", "KREDİ", "SENET", "ÇEK"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("a_stur"))).ToArray())
        Assert.Equal("B-20", t.Rows(3)("a_belge"))
        Assert.Equal({1000.0, 150.0, 850.0}, Bakiye(1))
        Assert.Equal({0.0, 50.0, -50.0}, Bakiye(2))
        ' Today only, then Ali only, then Ali's cheques only.
        Tikla(f, "Button9_Click")
        Assert.Equal("3", f.E_ADET.Text)
        f.TextBox1.Tag = 1
        Tikla(f, "Button9_Click")
        Assert.Equal("2", f.E_ADET.Text)
        Assert.Equal("120.00", f.E_TOPLAM.Text)
        f.ComboBox1.SelectedItem = XL_Cek
        Tikla(f, "Button9_Click")
        Assert.Equal("1", f.E_ADET.Text)
        ' Edit the Nakit 100 of Ali into 120 for Veli: Ali loses 100, Veli gains 120.
        f.ComboBox1.SelectedIndex = 0
        f.TextBox1.Tag = 0
        Tikla(f, "Button9_Click")
        Sec(f.DG0, 1)
        Tikla(f, "MenuItem10_Click")
        Assert.Equal("100", f.TextBox4.Text)
        f.TextBox2.Tag = 2
        f.TextBox4.Text = "120"
        Tikla(f, "Button4_Click")
        Assert.Equal({1000.0, 50.0, 950.0}, Bakiye(1))
        Assert.Equal({0.0, 170.0, -170.0}, Bakiye(2))
        ' Receipt of the Kredi 50 laid out from kaynak2.txt and Tahsilat.txt, sent to the serial
        ' printer of settings row 2 (COM5).
        Sec(f.DG0, 2)
        Tikla(f, "MenuItem9_Click")
        Assert.Equal(New String() {Chr(15), " TAHSILAT MAKBUZU                       2", " " & Date.Today.ToString("MM/dd/yy"), " C002", " Veli", "",
                      " Tur                                Tutar", " KREDI                              50.00", "",
                      " Elli TL"}, File.ReadAllLines("yazici.txt").Select(Function(l) l.TrimEnd()))
        ' Delete it: Veli's collections drop by 50.
        Tikla(f, "MenuItem12_Click")
        Assert.Equal({0.0, 120.0, -120.0}, Bakiye(2))
        Assert.Equal(3, Tablo("SELECT a_id FROM tbl_mnakitgc").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Odeme_EkleDuzeltSilYazdir_BorcTarafiniDegistirir()
        YeniVeritabani()
        KartlariYaz()
        Dim f As New Odeme
        f.Show()
        ' Zero amount: refused.
        Tikla(f, "MenuItem8_Click")
        f.TextBox2.Tag = 1
        Tikla(f, "Button4_Click")
        Assert.Equal("Tutarı 0 (sıfır) Ödeme Kaydedilemez.", Mesajlar.Last())
        For Each g As Object() In {New Object() {"MenuItem8_Click", 1, "200"}, New Object() {"MenuItem6_Click", 1, "75.5"}}
            Tikla(f, CStr(g(0)))
            f.TextBox2.Tag = g(1)
            f.TextBox4.Text = CStr(g(2))
            Tikla(f, "Button4_Click")
        Next
        Assert.Equal({1275.5, 0.0, 1275.5}, Bakiye(1))
        Assert.Equal("2", f.E_ADET.Text)
        Sec(f.DG0, 1)
        Tikla(f, "MenuItem10_Click")
        f.TextBox4.Text = "250"
        Tikla(f, "Button4_Click")
        Assert.Equal({1325.5, 0.0, 1325.5}, Bakiye(1))
        Sec(f.DG0, 1)
        Tikla(f, "MenuItem9_Click")
        Assert.Equal("ODEME MAKBUZU", Sayfa(f.SAYFA, 9)(0).Substring(0, 13))
        Assert.Equal("ÇEK                               250.00", Sayfa(f.SAYFA, 9)(6))
        Assert.Equal("İkiyüzElli TL", Sayfa(f.SAYFA, 9)(8))
        Tikla(f, "MenuItem12_Click")
        Assert.Equal({1075.5, 0.0, 1075.5}, Bakiye(1))
        f.Dispose()
    End Sub

End Class
