' The sales dispatch note (fatparirs) and the orders received (sipalis), driven through their own
' handlers as a user would: pick a customer and stock, add lines, save, print, edit a line.
Public Class IrsaliyeSiparisTestleri
    Implements IDisposable

    Public Sub New()
        ' xUnit builds a new instance for each test, so each test starts on a fresh database. It
        ' has customer 7 and stocks S1 and S2, whose four price levels are 59, 50, 40, 30 and 10,
        ' 9, 8, 7.
        YeniVeritabani()
        LNG = "T"
        SQL_KOS("INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) VALUES (17, 'Fatura Satir', '', 48)")
        SQL_KOS("INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) VALUES (33, 'Siparis Satir', '', 48)")
        SQL_KOS("INSERT INTO tbl_mcari (a_id, a_kod, a_adi) VALUES (7, 'C7', 'Ali Veli')")
        SQL_KOS("INSERT INTO tbl_mstok (a_id, a_kod, a_adi, a_birim, a_skdv, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3) VALUES (1, 'S1', 'Elma', 'KG', 18, 59, 50, 40, 30)")
        SQL_KOS("INSERT INTO tbl_mstok (a_id, a_kod, a_adi, a_birim, a_skdv, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3) VALUES (2, 'S2', 'Armut', 'AD', 8, 10, 9, 8, 7)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' LNG is shared by all forms, so a test that switches it to E must not carry over into the
        ' next test.
        LNG = "T"
    End Sub

    ''' <summary>A control of either form by its designer name.</summary>
    Private Function K(ByVal f As Form, ByVal ad As String) As Object
        ' The search goes into nested containers and takes the first match, so the same code
        ' drives both fatparirs and sipalis by control name; a name that is not found throws.
        Return f.Controls.Find(ad, True)(0)
    End Function

    ''' <summary>Customer as carisec leaves it, then each stock code looked up and added.</summary>
    Private Sub Doldur(ByVal f As Form, ByVal ParamArray kodMiktar() As String)
        K(f, "TextBox1").Tag = 7 : K(f, "TextBox1").Text = "Ali Veli"
        ' Arguments come as code and quantity pairs; an odd count runs past the end of the array
        ' on the last pair.
        For i As Integer = 0 To kodMiktar.Length - 1 Step 2
            K(f, "TextBox2").Text = kodMiktar(i)
            Tikla(f, "Button8_Click")
            K(f, "TextBox3").Text = kodMiktar(i + 1)
            Tikla(f, "Button3_Click")
        Next
    End Sub

    <Fact>
    Public Sub Irsaliye_Kaydet_KdvDahilFiyattanNetVeKdvAyrilir()
        Dim f As New fatparirs
        f.Show()
        Doldur(f, "S1", "2", "S2", "1", "S1", "1")
        Tikla(f, "Button5_Click")
        Dim m As DataTable = Tablo("SELECT a_belge, a_tara, a_tkdv, a_ttop FROM tbl_mirsmas WHERE a_tur = 40")
        Assert.Equal(1, m.Rows.Count)
        Assert.Equal("40-1", m.Rows(0)("a_belge"))
        ' 3 x 59 = 177 with 18% in it: net 150, VAT 27; 10 with 8% in it: net 9.26, VAT 0.74.
        Assert.Equal(159.26, CDbl(m.Rows(0)("a_tara")), 2)
        Assert.Equal(27.74, CDbl(m.Rows(0)("a_tkdv")), 2)
        Assert.Equal(187.0, CDbl(m.Rows(0)("a_ttop")), 2)
        Dim d As DataTable = Tablo("SELECT a_mik FROM tbl_mirsdet WHERE a_tur = 40 AND a_id = 1 ORDER BY a_sira")
        Assert.Equal(2, d.Rows.Count)
        ' The two S1 entries are saved as one line of 3, so only two detail rows remain.
        Assert.Equal(3.0, CDbl(d.Rows(0)("a_mik")))
        ' The save reports only its success message.
        Assert.Equal({"Evrak Eklendi"}, Mesajlar.ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Irsaliye_YazdirKayitliSatirlariYaziciyaGonderir()
        SQL_KOS("INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) VALUES (12, 'Yazici Sec', 'Evet', 0)")
        Dim f As New fatparirs
        f.Show()
        Doldur(f, "S1", "2", "S2", "1")
        Tikla(f, "Button5_Click")
        f.ComboBox1.Text = "Fatura"
        ' With row 12 set to Evet, Button7_Click also sends the page on, and its copy appears in
        ' yazici.txt.
        Tikla(f, "Button7_Click")
        Dim cikti As String = File.ReadAllText("out.txt")
        Assert.Contains("Elma", cikti)
        Assert.Contains("Armut", cikti)
        ' The printed text carries the stock names and does not contain the text Stok_Adi.
        Assert.DoesNotContain("Stok_Adi", cikti)
        ' yazici.txt appears after the click returns, so it is polled up to 100 times at 100 ms
        ' each before the final compare.
        For i As Integer = 1 To 100
            If File.Exists("yazici.txt") AndAlso File.ReadAllText("yazici.txt") = cikti Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(cikti, File.ReadAllText("yazici.txt"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Siparis_Kaydet_KdvFiyatinUstuneEklenir()
        Dim f As New sipalis
        f.Show()
        Doldur(f, "S1", "2", "S2", "1")
        Tikla(f, "MenuItem7_Click")
        Dim m As DataTable = Tablo("SELECT a_belge, a_tara, a_tkdv, a_ttop FROM tbl_mfatmas WHERE a_tur = 33")
        Assert.Equal(1, m.Rows.Count)
        Assert.Equal("33-1", m.Rows(0)("a_belge"))
        ' 2 x 59 = 118 plus 18% = 21.24; 10 plus 8% = 0.8.
        Assert.Equal(128.0, CDbl(m.Rows(0)("a_tara")), 2)
        Assert.Equal(22.04, CDbl(m.Rows(0)("a_tkdv")), 2)
        Assert.Equal(150.04, CDbl(m.Rows(0)("a_ttop")), 2)
        Assert.Equal(2, Tablo("SELECT a_sira FROM tbl_mfatdet WHERE a_tur = 33 AND a_id = 1").Rows.Count)
        Assert.Equal({"Sipariş Eklendi"}, Mesajlar.ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SatirDuzelt_IskontoSonrasiKdvDahilVeKdvHaric()
        ' 3 x 10 = 30, 10% discount 3, 27 left: the dispatch note takes VAT out of it, the order adds it.
        Dim beklenen As New Dictionary(Of String, Double()) From {
            {"fatparirs", New Double() {22.88, 4.12}}, {"sipalis", New Double() {31.86, 4.86}}}
        For Each f As Form In New Form() {New fatparirs, New sipalis}
            f.Show()
            Doldur(f, "S1", "1")
            ' The two forms open the line editor from different handlers but share the Panel5
            ' fields filled in next.
            Tikla(f, If(TypeOf f Is fatparirs, "Button16_Click", "MenuItem8_Click"))
            Assert.True(K(f, "Panel5").Visible)
            K(f, "T_miktar").Text = "3" : K(f, "T_fiyat").Text = "10" : K(f, "T_isk").Text = "10" : K(f, "T_kdv").Text = "18"
            K(f, "TextBox13").Text = "not"
            Tikla(f, "B_Kaydet_Click")
            ' kalem is not a member of Form, so it is reached late-bound through Object and
            ' resolved at run time.
            Dim r As DataRow = CType(CType(f, Object).kalem, DataTable).Rows(0)
            ' The expected pair is keyed by the form's Name, which must match fatparirs or
            ' sipalis.
            Assert.Equal(beklenen(f.Name)(0), CDbl(r("a_tutar")), 2)
            Assert.Equal(beklenen(f.Name)(1), CDbl(r("a_kdvt")), 2)
            Assert.Equal(3.0, CDbl(r("a_iskt")), 2)
            Assert.Equal("not", r("a_ack"))
            f.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub FiyatSeviyesi_IngilizcedeDeHerSeviyeKendiFiyatiniSecer()
        LNG = "E"
        For Each f As Form In New Form() {New fatparirs, New sipalis}
            f.Show()
            ' The four price levels are listed in English as well.
            Assert.Equal(4, K(f, "ListBox1").Items.Count)
            Dim fiyatlar As Double() = {59, 50, 40, 30}
            For i As Integer = 0 To 3
                ' For S1, index 0 takes a_sfiyat and indexes 1 to 3 take a_ofiyat1 to a_ofiyat3.
                ' The level is chosen before the lookup fills FIYAT.
                K(f, "ListBox1").SelectedIndex = i
                K(f, "TextBox2").Text = "S1"
                Tikla(f, "Button8_Click")
                Assert.Equal(fiyatlar(i), Val(K(f, "FIYAT").Text))
            Next
            f.Dispose()
        Next
    End Sub
End Class
