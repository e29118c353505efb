' Purchase invoice (fatalis, FTUR 17 and 54) and purchase dispatch note (fatparairs), run through
' their own handlers as Ana opens them.
Public Class AlisTestleri

    ''' <summary>
    ''' The supplier starts with zero balances. Un has purchase price 10 and Seker 118, both with 18
    ''' % VAT, and every stock starts at zero quantity.
    ''' </summary>
    Private Sub Hazirla()
        YeniVeritabani()
        SQL_KOS("INSERT INTO tbl_mcari (a_id, a_kod, a_adi, a_bbakiye, a_abakiye, a_bakiye) VALUES (1, 'C1', 'Tedarikci', 0, 0, 0)")
        SQL_KOS("INSERT INTO tbl_mstok (a_id, a_kod, a_adi, a_birim, a_barkod, a_skdv, a_sfiyat, a_afiyat, a_giren, a_cikan, a_kalan) VALUES (1, 'S1', 'Un', 'KG', '8690001', 18, 20, 10, 0, 0, 0)")
        SQL_KOS("INSERT INTO tbl_mstok (a_id, a_kod, a_adi, a_birim, a_barkod, a_skdv, a_sfiyat, a_afiyat, a_giren, a_cikan, a_kalan) VALUES (2, 'S2', 'Seker', 'KG', '8690002', 18, 150, 118, 0, 0, 0)")
        SQL_KOS("INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) VALUES (12, 'Yazici Secimi', 'Evet', 0)")
    End Sub

    ''' <summary>Customer as carisec leaves it, then each stock code looked up (Bul) and added (Ekle).</summary>
    Private Sub Doldur(ByVal f As Form, ByVal ParamArray satirlar() As String)
        ' Find searches nested controls too, and (0) throws when no control has the name.
        Dim k = Function(ad As String) f.Controls.Find(ad, True)(0)
        ' Tag carries the supplier id 1 that the forms read as the chosen account.
        k("TextBox1").Tag = 1 : k("TextBox1").Text = "Tedarikci"
        For Each s As String In satirlar
            ' "2xS1" puts S1 in TextBox2 for the lookup, then 2 in TextBox3 as the quantity before
            ' the add.
            k("TextBox2").Text = s.Split("x"c)(1)
            Tikla(f, "Button8_Click")
            k("TextBox3").Text = s.Split("x"c)(0)
            Tikla(f, "Button3_Click")
        Next
    End Sub

    ''' <summary>The first row's values, or the named columns of a table's first row, joined by spaces.</summary>
    Private Function Satir(ByVal sql As String) As String
        ' Only row 0 is read, and each value is written with ToString.
        Return String.Join(" ", Tablo(sql).Rows(0).ItemArray)
    End Function

    Private Function Satir(ByVal t As DataTable, ByVal ParamArray alan() As String) As String
        Return String.Join(" ", alan.Select(Function(a) t.Rows(0)(a)))
    End Function

    ''' <summary>Prints (Yaz) and returns out.txt once the printer stand-in has spooled the same text.</summary>
    Private Function Yazdir(ByVal f As Form) As String
        Tikla(f, "Button7_Click")
        Dim cikti As String = File.ReadAllText("out.txt")
        ' yazici.txt is polled every 100 ms for up to 100 tries, about 10 seconds, before the two
        ' texts are compared.
        For i As Integer = 1 To 100
            If File.Exists("yazici.txt") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(cikti, File.ReadAllText("yazici.txt"))
        Return cikti
    End Function

    <Fact>
    Public Sub Fatalis_KaydetVeYazdir()
        Hazirla()
        Dim f As New fatalis
        f.FTUR = 17
        f.Show()
        Doldur(f, "2xS1", "1x8690002")
        Tikla(f, "Button5_Click")
        Assert.Equal("Fatura Eklendi", Mesajlar(0))
        ' Purchase prices are used: Un 2 × 10 = 20 and Seker 118, so the net is 138. VAT is 3.60 +
        ' 21.24 = 24.84, giving a total of 162.84.
        Assert.Equal("1 17-1 24.84 138 162.84", Satir("SELECT a_id, a_belge, a_tkdv, a_tara, a_ttop FROM tbl_mfatmas WHERE a_tur = 17"))
        Assert.Equal("2", Satir("SELECT COUNT(*) FROM tbl_mfatdet WHERE a_tur = 17 AND a_id = 1"))
        ' The supplier's a_abakiye rises by the total, a_bakiye falls by it, and Un's stock goes
        ' up by 2.
        Assert.Equal("162.84 -162.84 2", Satir("SELECT a_abakiye, a_bakiye, (SELECT a_kalan FROM tbl_mstok WHERE a_id = 1) FROM tbl_mcari"))

        Dim cikti As String = Yazdir(f)
        Assert.Contains("DEKONT", cikti)
        Assert.Matches("Un +2\.00 +KG +10\.00 +23\.60", cikti)
        Assert.Matches("Genel Toplam +162\.84", cikti)
        f.Dispose()
    End Sub

    ''' <summary>FTUR 17 adds VAT on top of the price; FTUR 54 takes it out of the price.</summary>
    <Theory>
    <InlineData(17, 139.24, 21.24, 38.23, 250.63)>
    <InlineData(54, 118.0, 18.0, 32.4, 212.4)>
    Public Sub Fatalis_KdvAyrimi(ByVal tur As Long, ByVal tutar As Double, ByVal kdv As Double, ByVal iskKdv As Double, ByVal iskTutar As Double)
        Hazirla()
        Dim f As New fatalis
        f.FTUR = tur
        f.Show()
        Doldur(f, "1xS2")
        ' For FTUR 17, 118 + 18 % = 139.24 with VAT 21.24. For FTUR 54, VAT inside 118 is 118 −
        ' 118/1.18 = 18.
        Assert.Equal(tutar & " " & kdv, Satir(f.kalem, "a_tutar", "a_kdvt"))
        Doldur(f, "1xS2")
        ' Adding the same stock again raises row 0's quantity to 2 instead of adding a new row, so
        ' the amount and VAT double.
        Assert.Equal("2 " & tutar * 2 & " " & kdv * 2, Satir(f.kalem, "a_mik", "a_tutar", "a_kdvt"))
        ' Line edit: 10 % discount on 2 x 118.
        Tikla(f, "Button16_Click")
        f.T_isk.Text = "10"
        Tikla(f, "B_Kaydet_Click")
        ' With FTUR 17, 236 − 10 % = 212.4, and + 18 % gives 250.63 with VAT 38.23. With FTUR 54,
        ' 212.4 stays the total and its VAT is 212.4 − 180 = 32.4.
        Assert.Equal(iskKdv & " " & iskTutar, Satir(f.kalem, "a_kdvt", "a_tutar"))
        Tikla(f, "Button14_Click")
        ' Label19 shows the total, Label18 the VAT and Label16 their difference, for example
        ' 250.63 − 38.23 = 212.4.
        Assert.Equal(iskTutar & " " & iskKdv & " " & iskTutar - iskKdv, f.Label19.Text & " " & f.Label18.Text & " " & f.Label16.Text)
        f.Dispose()
    End Sub

    ''' <summary>Editing a saved invoice and deleting it put the account and the stock back.</summary>
    <Fact>
    Public Sub Fatalis_DuzeltVeSil_CariVeStokGeriDoner()
        Hazirla()
        Dim f As New fatalis
        f.FTUR = 17
        f.Show()
        Doldur(f, "2xS1")
        Tikla(f, "Button5_Click")
        Tikla(f, "Button4_Click")
        Tikla(f, "Button9_Click")
        Assert.Equal("1", f.Label34.Text)
        Tikla(f, "Button11_Click")
        Assert.Equal("17-1", f.TextBox5.Text)
        Tikla(f, "Button16_Click")
        f.T_miktar.Text = "5"
        Tikla(f, "B_Kaydet_Click")
        Tikla(f, "Button5_Click")
        Assert.Equal("Fatura Güncellendi", Mesajlar(1))
        ' After editing the quantity to 5, the balance is 5 × 10 × 1.18 = 59. The stock is 5, not
        ' 7, so the saved 2 was taken back first.
        Assert.Equal("59 5", Satir("SELECT a_abakiye, (SELECT a_kalan FROM tbl_mstok WHERE a_id = 1) FROM tbl_mcari"))
        Tikla(f, "Button9_Click")
        Tikla(f, "Button12_Click")
        ' Deleting leaves zero balance, zero stock and no invoice rows.
        Assert.Equal("0 0 0 0", Satir("SELECT a_abakiye, (SELECT a_kalan FROM tbl_mstok WHERE a_id = 1), (SELECT COUNT(*) FROM tbl_mfatdet), (SELECT COUNT(*) FROM tbl_mfatmas) FROM tbl_mcari"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Fatparairs_KaydetVeYazdir()
        Hazirla()
        Dim f As New fatparairs
        f.Show()
        Doldur(f, "2xS1", "1xS2")
        ' Label6 shows 2 × 10 + 118 = 138 before saving.
        Assert.Equal("138", f.Label6.Text)
        Tikla(f, "Button5_Click")
        ' VAT is taken out of the gross: 20/1.18 = 16.95 and 118/1.18 = 100, so the net is 116.95
        ' and the VAT 21.05.
        Assert.Equal("98-1 21.05 116.95 138 2", Satir("SELECT a_belge, a_tkdv, a_tara, a_ttop, (SELECT COUNT(*) FROM tbl_mirsadet) FROM tbl_mirsamas WHERE a_tur = 98 AND a_id = 1"))
        ' The dispatch note changes neither the account nor the stock.
        Assert.Equal("0 0", Satir("SELECT a_abakiye, (SELECT a_kalan FROM tbl_mstok WHERE a_id = 1) FROM tbl_mcari"))

        Dim cikti As String = Yazdir(f)
        Assert.Matches("Seker +1\.00 +KG +118\.00 +100\.00", cikti)
        Assert.Matches("Genel Toplam +138\.00", cikti)
        f.Dispose()
    End Sub

    ''' <summary>The dispatch note takes VAT out of the discounted gross; the total adds it back.</summary>
    <Fact>
    Public Sub Fatparairs_KdvAyrimi()
        Hazirla()
        Dim f As New fatparairs
        f.Show()
        Doldur(f, "3xS1")
        Tikla(f, "Button16_Click")
        f.T_isk.Text = "10"
        Tikla(f, "B_Kaydet_Click")
        ' 3 × 10 = 30, and the 10 % discount of 3 leaves 27. Then 27/1.18 = 22.88, leaving VAT
        ' 4.12.
        Assert.Equal("3 22.88 4.12", Satir(f.kalem, "a_iskt", "a_tutar", "a_kdvt"))
        Assert.Equal("27", f.Label6.Text)
        Tikla(f, "Button14_Click")
        Assert.Equal("22.88 4.12 27", f.Label16.Text & " " & f.Label18.Text & " " & f.Label19.Text)
        f.Dispose()
    End Sub

End Class
