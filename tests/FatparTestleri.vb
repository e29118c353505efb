' Retail sales invoice (fatpar): lines, totals panel, save and the printed page, through the form.
Public Class FatparTestleri

    ''' <summary>A customer, two stock items and fatpar opened as Ana opens it, with two lines added.</summary>
    Private Function Hazirla() As fatpar
        YeniVeritabani()
        SQL_KOSP("INSERT INTO tbl_mcari (a_id, a_kod, a_adi, a_bbakiye, a_abakiye, a_bakiye, a_risk) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 0)", 7, "C7", "Ayaz Market", 500, 200, 300)
        SQL_KOSP("INSERT INTO tbl_mstok (a_id, a_kod, a_adi, a_birim, a_skdv, a_sfiyat, a_giren, a_cikan, a_kalan) VALUES (@p0, @p1, @p2, 'AD', 18, @p3, 50, 10, 40)", 1, "S1", "Elma Suyu", 11.8)
        SQL_KOSP("INSERT INTO tbl_mstok (a_id, a_kod, a_adi, a_birim, a_skdv, a_sfiyat, a_giren, a_cikan, a_kalan) VALUES (@p0, @p1, @p2, 'AD', 18, @p3, 50, 10, 40)", 2, "S2", "Cay", 5.9)
        Dim f As New fatpar
        f.Show()
        ' Tag carries customer id 7 and Text carries the name, set directly as a customer pick
        ' leaves them; the saved header later shows a_cid 7.
        f.TextBox1.Tag = 7
        f.TextBox1.Text = "Ayaz Market"
        ' Each pair is a stock code and a quantity. Button8_Click looks the code up from TextBox2
        ' before Button3_Click adds the line with TextBox3's quantity.
        For Each satir As String() In {New String() {"S1", "2"}, New String() {"S2", "3"}}
            f.TextBox2.Text = satir(0)
            Tikla(f, "Button8_Click")
            f.TextBox3.Text = satir(1)
            Tikla(f, "Button3_Click")
        Next
        Return f
    End Function

    <Fact>
    Public Sub Kaydet_ToplamlarFaturaCariVeStok()
        Dim f As fatpar = Hazirla()
        Tikla(f, "Button14_Click")
        ' Sale prices include 18% VAT. 2 x 11.8 + 3 x 5.9 = 23.6 + 17.7 = 41.3 gross; dividing
        ' each by 1.18 gives 20 + 15 = 35 net, leaving 6.3 VAT.
        Assert.Equal({"35", "6.3", "41.3"}, {f.Label16.Text, f.Label18.Text, f.Label19.Text})
        Tikla(f, "Button5_Click")
        Dim mas As DataTable = Tablo("SELECT a_id, a_cid, a_tara, a_tkdv, a_ttop FROM tbl_mfatmas WHERE a_tur = 11")
        ' Each field goes through CDbl so that one Double array can compare the mixed column
        ' types; the first invoice of type 11 gets id 1.
        Assert.Equal({1.0, 7, 35, 6.3, 41.3}, mas.Rows(0).ItemArray.Select(Function(o) CDbl(o)).ToArray())
        Assert.Equal(2, Tablo("SELECT a_sid FROM tbl_mfatdet WHERE a_tur = 11 AND a_id = 1").Rows.Count)
        ' The balance is 300 + 41.3, and stock 2 goes down from 40 by the 3 sold.
        Assert.Equal(341.3, NULD(Tablo("SELECT a_bakiye FROM tbl_mcari WHERE a_id = 7"), 0, "a_bakiye"))
        Assert.Equal(37.0, NULD(Tablo("SELECT a_kalan FROM tbl_mstok WHERE a_id = 2"), 0, "a_kalan"))
        ' Deleting a line changes the totals panel; Çıkış leaves the screen.
        f.DGS.CurrentCell = New DataGridCell(0, 6)
        ' The current cell is on row 0, so S1 is removed and S2 alone gives 17.7 gross, 15 net and
        ' 2.7 VAT.
        Tikla(f, "Button6_Click")
        Tikla(f, "Button14_Click")
        Assert.Equal({"15", "2.7", "17.7"}, {f.Label16.Text, f.Label18.Text, f.Label19.Text})
        Tikla(f, "Button13_Click")
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub Kaydet_SifirBakiyedeRiskLimitiAsilirsaDurur()
        Dim f As fatpar = Hazirla()
        ' The update comes after the lines are in, so the risk settings are the ones in the table
        ' at save time: with a zero balance, the 41.3 invoice alone passes the limit of 30.
        SQL_KOSP("UPDATE tbl_mcari SET a_risk = 2, a_risklim = 30, a_bbakiye = 0, a_abakiye = 0, a_bakiye = 0 WHERE a_id = 7")
        Tikla(f, "Button5_Click")
        Assert.Equal("Müşteri Risk Limitini Aşıyor İşlem Durduruluyor ?", Mesajlar.Last())
        Assert.Equal(0, Tablo("SELECT a_id FROM tbl_mfatmas").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Yazdir_SayfaSecilenTasarimdanDolar()
        Dim f As fatpar = Hazirla()
        Tikla(f, "Button5_Click")
        ' Row 2 set to DOSYA sends the page to out.txt, which is read back below.
        SQL_KOS("UPDATE tbl_mtanim SET a_adeger = 'DOSYA' WHERE a_id = 2")
        f.ComboBox1.Text = "Fatura"
        Tikla(f, "Button7_Click")
        Dim sayfa As String() = File.ReadAllLines("out.txt")
        Assert.Contains("FATURA", sayfa(1))
        Assert.Contains("Ayaz Market", sayfa(3))
        ' Unit prices stay VAT-inclusive, while the line amounts are the net 20.00 and 15.00.
        Assert.Matches("S1 +Elma Suyu +2\.00 AD +11\.80 +20\.00", sayfa(9))
        Assert.Matches("S2 +Cay +3\.00 AD +5\.90 +15\.00", sayfa(10))
        ' Footer rows count down from the last line: row -3 lands three rows below it.
        Assert.Matches("Ara Toplam +35\.00", sayfa(13))
        Assert.Matches("Genel Toplam +41\.30", sayfa(15))
        Assert.Equal(19, sayfa.Length)
        ' Another choice in ComboBox1 reads its own layout.
        f.ComboBox1.Text = "Fis1"
        Tikla(f, "Button7_Click")
        sayfa = File.ReadAllLines("out.txt")
        ' Layout Fis1 has a row 1 ending in 1 and puts its total on row 10.
        Assert.Matches("FIS +1$", sayfa(1))
        Assert.Matches("Toplam +41\.30", sayfa(10))
    End Sub

End Class
