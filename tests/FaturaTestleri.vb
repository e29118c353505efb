' Fatura (Toptan Satış Faturası) through its own handlers, on a fresh database.
Public Class FaturaTestleri

    ''' <summary>A customer, two stock items, invoice number A7 and printing to out.txt; the form opened as Ana opens it.</summary>
    Private Function Ac() As Fatura
        ' Every call starts from a fresh database. tbl_mtanim row 1 holds the prefix A and the
        ' counter 7, which together make invoice number A7.
        YeniVeritabani()
        SQL_KOS("INSERT INTO tbl_mcari (a_id, a_kod, a_adi, a_bbakiye, a_abakiye, a_bakiye, a_risk) VALUES (1, 'C1', 'Ali Veli', 100, 0, 100, 0)")
        SQL_KOS("INSERT INTO tbl_mstok (a_id, a_kod, a_adi, a_barkod, a_birim, a_sfiyat, a_sisk, a_skdv, a_giren, a_cikan, a_kalan) VALUES (1, 'S1', 'Elma', '111', 'KG', 12.5, 10, 20, 100, 0, 100)")
        SQL_KOS("INSERT INTO tbl_mstok (a_id, a_kod, a_adi, a_barkod, a_birim, a_sfiyat, a_sisk, a_skdv, a_giren, a_cikan, a_kalan) VALUES (2, 'S2', 'Armut', '869', 'AD', 50, 0, 18, 50, 0, 50)")
        SQL_KOS("UPDATE tbl_mtanim SET a_adeger = 'A', a_sdeger = 7 WHERE a_id = 1")
        SQL_KOS("UPDATE tbl_mtanim SET a_adeger = 'DOSYA' WHERE a_id = 2")
        Dim f As New Fatura
        f.Show()
        Return f
    End Function

    Private Sub KalemEkle(ByVal f As Fatura, ByVal alan As Integer, ByVal aranan As String, ByVal miktar As String)
        ' ComboBox2 picks the field that is searched: index 1 finds S1 by its code, and index 2
        ' finds S2 by its barcode 869.
        f.ComboBox2.SelectedIndex = alan
        f.TextBox3.Text = aranan
        Tikla(f, "Button8_Click")
        f.TextBox4.Text = miktar
        ' Button8_Click finds the stock first; Button14_Click then adds it with the quantity in
        ' TextBox4.
        Tikla(f, "Button14_Click")
    End Sub

    ''' <summary>New invoice for customer 1 with 4 x S1 (12.50, 10% off, 20% VAT = 54.00), saved.</summary>
    Private Function Kayitli() As Fatura
        Dim f As Fatura = Ac()
        Tikla(f, "Button10_Click")
        f.TextBox2.Text = "Ali Veli"
        f.TextBox2.Tag = 1
        Tikla(f, "Button3_Click")
        KalemEkle(f, 1, "S1", "4")
        Tikla(f, "Button15_Click")
        Tikla(f, "Button4_Click")
        Return f
    End Function

    <Fact>
    Public Sub YeniFatura_KodVeBarkodlaKalem_KaydedilirVeYazdirilir()
        Dim f As Fatura = Ac()
        ' MenuItem1 stays disabled until Button10_Click starts a new invoice.
        Assert.False(f.MenuItem1.Enabled)
        Tikla(f, "Button10_Click")
        Assert.Equal("A7", f.FAT_NO.Text)
        Assert.True(f.MenuItem1.Enabled)
        f.TextBox2.Text = "Ali Veli"
        f.TextBox2.Tag = 1
        f.MenuItem4.PerformClick()
        Assert.True(f.Panel1.Visible)
        KalemEkle(f, 1, "S1", "4")
        KalemEkle(f, 2, "869", "1")
        Tikla(f, "Button15_Click")
        ' Discount on the gross, VAT on the net: 50 - 5 = 45, + 9 = 54; 50 + 9 = 59.
        Assert.Equal(54.0, f.kalem.Rows(0)("a_tutar"))
        Assert.Equal(59.0, f.kalem.Rows(1)("a_tutar"))
        ' Label6 shows the running total, 54 + 59.
        Assert.Equal("113", f.Label6.Text)
        ' MenuItem8 both saves and prints, as the table rows and out.txt checked below show.
        f.MenuItem8.PerformClick()

        Dim mas As DataTable = Tablo("SELECT a_id, a_belge, a_ttop, a_tkdv, a_tisk, a_tara FROM tbl_mfatmas WHERE a_tur = 10")
        Assert.Equal(1, mas.Rows.Count)
        Assert.Equal("A7", mas.Rows(0)("a_belge"))
        ' a_tara is the gross after discount, 100 - 5 = 95; VAT is 9 + 9 = 18, and the total is 95
        ' + 18 = 113.
        Assert.Equal(New Object() {113.0, 18.0, 5.0, 95.0}, New Object() {mas.Rows(0)("a_ttop"), mas.Rows(0)("a_tkdv"), mas.Rows(0)("a_tisk"), mas.Rows(0)("a_tara")})
        Assert.Equal(2, Tablo("SELECT a_sira FROM tbl_mfatdet WHERE a_tur = 10 AND a_id = 1").Rows.Count)
        ' The balance becomes 100 + 113, and the stock becomes 100 - 4 and 50 - 1. The counter in
        ' row 1 moves from 7 to 8 for the next number.
        Assert.Equal(213.0, Tablo("SELECT a_bakiye FROM tbl_mcari WHERE a_id = 1").Rows(0)(0))
        Assert.Equal(96.0, Tablo("SELECT a_kalan FROM tbl_mstok WHERE a_id = 1").Rows(0)(0))
        Assert.Equal(49.0, Tablo("SELECT a_kalan FROM tbl_mstok WHERE a_id = 2").Rows(0)(0))
        Assert.Equal(8.0, Tablo("SELECT a_sdeger FROM tbl_mtanim WHERE a_id = 1").Rows(0)(0))
        Dim cikti As String = File.ReadAllText("out.txt")
        Assert.Contains("Ali Veli", cikti)
        Assert.Contains("Armut", cikti)
        Assert.Contains("113.00", cikti)
        ' The list shows the saved invoice for today and this customer.
        f.TextBox1.Tag = 1
        Tikla(f, "Button9_Click")
        ' Label34 counts the listed invoices for the customer id in TextBox1.Tag.
        Assert.Equal("1", f.Label34.Text)
    End Sub

    <Fact>
    Public Sub Rota_CariHazir_YeniFaturaAcilir()
        YeniVeritabani()
        Dim FT As New Fatura
        FT.TextBox2.Text = "Ali Veli"
        FT.TextBox2.Tag = 1
        ' Setting Durum to 1 before Show makes the form open on tab index 1 with the given
        ' customer kept. It is back at 0 afterwards, so it acts once.
        FT.Durum = 1
        FT.Show()
        Assert.Equal(1, FT.TabControl1.SelectedIndex)
        Assert.Equal("Ali Veli", FT.TextBox2.Text)
        Assert.Equal(1, FT.TextBox2.Tag)
        Assert.Equal(0, FT.Durum)
    End Sub

    <Fact>
    Public Sub KalemDuzelt_UcIskonto_KdvNettenHesaplanir_YenidenKayittaSaklanir()
        Dim f As Fatura = Kayitli()
        Tikla(f, "Button11_Click")
        ' Button11 reopens the saved invoice with its id 1 in FAT_NO.Tag. The later save still
        ' leaves one header row, so it updates rather than adds.
        Assert.Equal(1, f.FAT_NO.Tag)
        f.MenuItem6.PerformClick()
        Assert.True(f.Panel5.Visible)
        f.T_miktar.Text = "2"
        f.T_fiyat.Text = "50"
        f.T_isk.Text = "10"
        f.T_isk1.Text = "10"
        f.T_isk2.Text = "10"
        f.T_kdv.Text = "18"
        Tikla(f, "B_Kaydet_Click")
        ' 100 gross; 10 + 9 + 8.1 = 27.1 off; VAT 18% of 72.9 = 13.12; 86.02.
        Assert.Equal(27.1, f.kalem.Rows(0)("a_iskt"))
        Assert.Equal(13.12, f.kalem.Rows(0)("a_kdvt"))
        Assert.Equal(86.02, f.kalem.Rows(0)("a_tutar"))
        f.MenuItem10.PerformClick()
        Assert.True(f.Panel2.Visible)
        ' Panel2 shows the total 86.02 twice, the discount 27.1, the VAT 13.12 and the net 72.9.
        Assert.Equal(New String() {"86.02", "27.1", "13.12", "72.9", "86.02"}, New String() {f.Label16.Text, f.Label17.Text, f.Label18.Text, f.Label21.Text, f.Label19.Text})
        Tikla(f, "Button18_Click")
        Assert.False(f.Panel2.Visible)
        Tikla(f, "Button4_Click")

        Dim det As DataTable = Tablo("SELECT a_mik, a_isky, a_isky1, a_isky2, a_tutar FROM tbl_mfatdet WHERE a_tur = 10 AND a_id = 1")
        ' Each of the three discount rates is stored on the line as entered.
        Assert.Equal(New Object() {2.0, 10.0, 10.0, 10.0, 86.02}, det.Rows(0).ItemArray)
        ' The old total (54) is taken out of the balance and the new one added; stock gets 4 back and gives 2.
        Assert.Equal(186.02, Tablo("SELECT a_bakiye FROM tbl_mcari WHERE a_id = 1").Rows(0)(0))
        Assert.Equal(98.0, Tablo("SELECT a_kalan FROM tbl_mstok WHERE a_id = 1").Rows(0)(0))
        Assert.Equal(1, Tablo("SELECT a_id FROM tbl_mfatmas").Rows.Count)
    End Sub

    <Fact>
    Public Sub Tahsilat_MenuItem7_EkleSonraDuzelt()
        Dim f As Fatura = Kayitli()
        f.MenuItem7.PerformClick()
        Assert.True(f.Panel3.Visible)
        Assert.True(f.Button20.Enabled)
        Assert.Equal("Ekle", f.Button20.Text)
        ' After the first save, the balance is 100 + 54 = 154.
        Assert.Equal("154.00", f.B_BAKIYE.Text)
        Tikla(f, "Button26_Click")
        ' Button26 copies the balance into the amount box as a plain number.
        Assert.Equal("154", f.TextBox10.Text)
        f.TextBox10.Text = "50"
        Tikla(f, "Button20_Click")
        Dim tah As DataTable = Tablo("SELECT a_id, a_cid, a_tutar FROM tbl_mnakitgc WHERE a_tur = 23")
        Assert.Equal(New Object() {1, 1, 50.0}, tah.Rows(0).ItemArray)
        ' The invoice header keeps the new collection's id 1 in a_tahid, and the balance falls to
        ' 154 - 50 = 104.
        Assert.Equal(1, Tablo("SELECT a_tahid FROM tbl_mfatmas WHERE a_tur = 10 AND a_id = 1").Rows(0)(0))
        Assert.Equal(104.0, Tablo("SELECT a_bakiye FROM tbl_mcari WHERE a_id = 1").Rows(0)(0))

        f.MenuItem7.PerformClick()
        Assert.Equal("Düzelt", f.Button20.Text)
        ' Reopened for this invoice, the panel edits the existing collection. Its id 1 is a Long
        ' in Button20.Tag, and the old amount 50 is text in TextBox10.Tag.
        Assert.Equal(1L, f.Button20.Tag)
        Assert.Equal("50", f.TextBox10.Tag)
        Tikla(f, "Button21_Click")
        Assert.False(f.Panel3.Visible)

        ' A new, unsaved invoice opens the panel with saving disabled.
        Tikla(f, "Button10_Click")
        f.TextBox2.Tag = 1
        f.MenuItem7.PerformClick()
        ' While the new invoice is unsaved, Button20 is disabled and a message gives the reason.
        Assert.False(f.Button20.Enabled)
        Assert.Contains("Fatura Kaydedilmeden Tahsilat Kaydedilemez.", Mesajlar)
    End Sub

    <Fact>
    Public Sub GPRS_AdresYoksaVeSunucuYoksaAktarilmaz()
        Dim f As Fatura = Kayitli()
        Mesajlar.Clear()
        f.MenuItem9.PerformClick()
        Assert.Equal("Ana Makina Adresi Bulunamadı. Tanımlara Bakınız.", Mesajlar(0))
        ' No office server listens on this port: the socket error is shown and a_aktar stays unset.
        SQL_KOS("INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) VALUES (18, 'Sunucu', '127.0.0.1', 0)")
        SQL_KOS("INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) VALUES (19, 'Port', '9', 0)")
        Mesajlar.Clear()
        f.MenuItem9.PerformClick()
        ' There is only one message, the socket error, and nothing is reported as sent.
        Assert.Equal(1, Mesajlar.Count)
        Assert.Equal(0, NULN(Tablo("SELECT a_aktar FROM tbl_mfatmas WHERE a_id = 1"), 0, "a_aktar"))
    End Sub

End Class
