' Transfer files (aktar): kart.dat in, islem.dat / sayim.dat / dtrans.dat out; Rapor's stock
' report on the serial printer, its header naming what kart.dat's T line stored.
Public Class AktarTestleri

    ''' <summary>
    ''' kart.dat is imported twice. The first try has no file and expects the refusal message and
    ''' tbl_mcari still holding its two rows. The second try has one line of each type, and each
    ''' type's fields are traced into its table by the asserts below.
    ''' </summary>
    <Fact>
    Public Sub Aktar_KartDat_HerSatirTuruTablosunaGider()
        YeniVeritabani()
        Dim f As New aktar
        f.Show()
        ' No kart.dat: refused before any table is emptied.
        File.Delete("/e-yaz/kart.dat")
        KartlariYaz()
        Tikla(f, "Button1_Click")
        Assert.Equal("\e-yaz\kart.dat Dosyası açılamadı", Mesajlar.Last())
        Assert.Equal(2, Tablo("SELECT a_id FROM tbl_mcari").Rows.Count)
        Dim t As String = vbTab
        ' Each line is a type letter (T, D, C, S or B) followed by tab-separated fields. The
        ' apostrophe in a C name and the comma in an S name check that text goes into the tables
        ' unchanged. Decimals use a dot: 1.25 is stored as 1.25.
        File.WriteAllLines("/e-yaz/kart.dat", {
            "T" & t & "Merkez" & t & "Ahmet Yilmaz",
            "D" & t & "1" & t & "Merkez",
            "D" & t & "2" & t & "Arac 34",
            "C" & t & String.Join(t, {"7", "C007", "O'Neil Gida", "Adres 1", "Adres 2", "", "0212", "", "0532", "123", "Kadikoy", "500", "100", "400", "5", "3", "1", "2", "0", "10000"}),
            "C" & t & String.Join(t, {"8", "C008", "Bakkal", "", "", "", "", "", "", "", "", "0", "0", "0", "0", "4", "0", "0", "0", "0"}),
            "S" & t & String.Join(t, {"11", "S011", "Su 0,5 L", "ADET", "8690011", "2", "8", "1.25", "1.2", "1.1", "1", "x", "y", "24.5", "OK11", "ICECEK", "0.9"}),
            "S" & t & String.Join(t, {"12", "S012", "Ekmek", "ADET", "8690012", "0", "1", "5", "", "", "", "", "", "10", "", "FIRIN", "4"}),
            "B" & t & String.Join(t, {"11", "8690099", "x", "KOLI", "12", "14.5", "1"})})
        Tikla(f, "Button1_Click")
        ' 8 is the count of lines read: 1 T + 2 D + 2 C + 2 S + 1 B.
        Assert.Equal("Toplam : 8 adet kayıt alındı", Mesajlar.Last())
        Assert.False(File.Exists("/e-yaz/kart.dat"))
        ' The T line's third field lands in a_per and its second in a_depo, so the order is
        ' swapped against the file.
        Assert.Equal("Ahmet Yilmaz|Merkez", Satir("SELECT a_per, a_depo FROM tbl_pdatanim"))
        Assert.Equal("1|Merkez;2|Arac 34", Satir("SELECT a_id, a_adi FROM tbl_depo ORDER BY a_id"))
        ' Of a C line's twenty fields, a_vd takes the eleventh (Kadikoy). The nine that follow,
        ' from 500 through 10000, fill a_bbakiye through a_risklim in order. The address and phone
        ' fields are not selected here, and a_guncel comes back 0.
        Assert.Equal("7|C007|O'Neil Gida|Kadikoy|500|100|400|5|3|1|2|0|10000|0;8|C008|Bakkal||0|0|0|0|4|0|0|0|0|0",
                     Satir("SELECT a_id, a_kod, a_adi, a_vd, a_bbakiye, a_abakiye, a_bakiye, a_isk, a_rsira, a_son, a_sonk, a_risk, a_risklim, a_guncel FROM tbl_mcari ORDER BY a_id"))
        ' For an S line, a_sfiyat is the eighth field (1.25), a_giren the fourteenth (24.5) and
        ' a_afiyat the last (0.9). a_cikan starts at 0, so a_kalan equals a_giren (24.5, and 10
        ' for the second line). An empty field stays an empty a_okod.
        Assert.Equal("11|Su 0,5 L|8690011|1.25|24.5|0|24.5|OK11|ICECEK|0.9;12|Ekmek|8690012|5|10|0|10||FIRIN|4",
                     Satir("SELECT a_id, a_adi, a_barkod, a_sfiyat, a_giren, a_cikan, a_kalan, a_okod, a_grup1, a_afiyat FROM tbl_mstok ORDER BY a_id"))
        ' Each S line also gives a tbl_001_stok row keyed by the same id, with the code from the
        ' second field, the same selling price and a count of 0.
        Assert.Equal("11|8690011|S011|0|1.25;12|8690012|S012|0|5", Satir("SELECT a_id, a_barkod, a_kod, a_sayim, a_sfiyat FROM tbl_001_stok ORDER BY a_id"))
        ' In a B line the third field ("x") is not among the stored columns. The rest gives id 11,
        ' barcode, unit, multiplier 12, price 14.5 and a_kur_id 1.
        Assert.Equal("11|8690099|KOLI|12|14.5|1", Satir("SELECT a_id, a_barkod, a_birim, a_carpan, a_sfiyat, a_kur_id FROM tbl_barkod"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Aktar_KartDat_KisaSatirOncekindenAlmaz_YarimKalanDosyaSilinmez()
        YeniVeritabani()
        Dim f As New aktar
        f.Show()
        Dim t As String = vbTab
        ' The first C line fills every field, so any value such as Kadikoy or 500 that showed up
        ' on row 8 would have been carried over from it.
        File.WriteAllLines("/e-yaz/kart.dat", {
            "C" & t & String.Join(t, {"7", "C007", "Gida", "Adres 1", "Adres 2", "", "0212", "", "0532", "123", "Kadikoy", "500", "100", "400", "5", "3", "1", "2", "0", "10000"}),
            "C" & t & "8" & t & "C008" & t & "Bakkal" & t,
            "satir sonu"})
        Tikla(f, "Button1_Click")
        ' A short line leaves its missing fields empty instead of the line before's.
        Assert.Equal("8|C008|Bakkal||||0|0",
                     Satir("SELECT a_id, a_kod, a_adi, a_fadres1, a_vd, a_vn, a_bakiye, a_risklim FROM tbl_mcari WHERE a_id = 8"))
        ' A line without a tab stops the import, and kart.dat stays for another try.
        Assert.True(File.Exists("/e-yaz/kart.dat"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Aktar_Disari_IslemSayimTransferDosyalari()
        YeniVeritabani()
        KartlariYaz()
        ' A fractional count under 1 is still a count; zero is left out.
        SQL_KOSP("UPDATE tbl_001_stok SET a_sayim = @p0 WHERE a_id = @p1", 0.4, 1)
        ' a_guncel = 1 marks stock 2's barcode as changed, which is why sayim.dat gets an @G line
        ' for it.
        SQL_KOSP("UPDATE tbl_001_stok SET a_guncel = 1, a_barkod = '8690022' WHERE a_id = 2")
        ' The date '09.03.26' is day.month.year. The exported files write it back month first as
        ' 03/09/26.
        SQL_KOSP("INSERT INTO tbl_drmas (a_id, a_tarih, a_gdep, a_cdep) VALUES (1, '09.03.26', 2, 1)")
        SQL_KOSP("INSERT INTO tbl_drdet (a_id, a_sid, a_mik) VALUES (1, 1, 2.5)")
        SQL_KOSP("INSERT INTO tbl_drdet (a_id, a_sid, a_mik) VALUES (1, 2, 4)")
        SQL_KOSP("INSERT INTO tbl_mnakitgc (a_tur, a_id, a_cid, a_tarih, a_belge, a_ack, a_tutar, a_stur) VALUES (23, 1, 1, '09.03.26', 'B1', 'Nakit Tahsilat', 150, 'NAKİT')")
        SQL_KOSP("INSERT INTO tbl_mfatmas (a_tur, a_id, a_cid, a_tarih, a_ttop) VALUES (10, 1, 1, '09.03.26', 118)")
        SQL_KOSP("INSERT INTO tbl_mfatdet (a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_tutar) VALUES (10, 1, 1, 2, 4, 25, 100)")
        Dim f As New aktar
        f.Show()
        Tikla(f, "Button4_Click")
        Tikla(f, "Button5_Click")
        Tikla(f, "Button3_Click")
        ' Stock 1 gives id, barcode and its count 0.4. Stock 2 has a count of 0, so it shows up
        ' only as the @G barcode change.
        Assert.Equal({"1" & vbTab & "8690001" & vbTab & "0.4", "@G" & vbTab & "2" & vbTab & "8690022"}, File.ReadAllLines("/e-yaz/sayim.dat"))
        ' dtrans.dat has one @M header (slip, date, both depots) followed by one @D per line
        ' (stock id, quantity).
        Assert.Equal({"@M" & vbTab & "1" & vbTab & "03/09/26" & vbTab & "2" & vbTab & "1", "@D" & vbTab & "1" & vbTab & "2.5", "@D" & vbTab & "2" & vbTab & "4"},
                     File.ReadAllLines("/e-yaz/dtrans.dat"))
        Dim islem As String() = File.ReadAllLines("/e-yaz/islem.dat")
        ' Three lines are expected: the @T cash entry, then the invoice's @M header and its @D
        ' line. StartsWith lets each line carry more fields than the ones checked.
        Assert.Equal(3, islem.Length)
        Assert.StartsWith("@T" & vbTab & "23" & vbTab & "1" & vbTab & "1" & vbTab & "03/09/26" & vbTab & "B1" & vbTab & "Nakit Tahsilat" & vbTab & "150" & vbTab & "NAKİT", islem(0))
        Assert.StartsWith("@M" & vbTab & "10" & vbTab & "1" & vbTab & "1", islem(1))
        Assert.StartsWith("@D" & vbTab & "10" & vbTab & "1" & vbTab & "1" & vbTab & "2" & vbTab & "4" & vbTab & "25", islem(2))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Rapor_StokDurum_BasliktaSonTSatiri_YaziciyaGider()
        YeniVeritabani()
        KartlariYaz()
        SQL_KOS("UPDATE tbl_mtanim SET a_sdeger = 0 WHERE a_id = 7")
        SQL_KOS("UPDATE tbl_mstok SET a_giren = 20, a_cikan = 2, a_kalan = 18 WHERE a_id = 1")
        Dim f As New Rapor
        f.Show()
        ' While tbl_pdatanim is empty, both PERSONEL and DEPO come out as empty strings.
        Assert.Equal("", f.PERSONEL & f.DEPO)
        f.Dispose()
        SQL_KOSP("INSERT INTO tbl_pdatanim (a_per, a_depo) VALUES (@p0, @p1)", "Ayse", "Depo 1")
        SQL_KOSP("INSERT INTO tbl_pdatanim (a_per, a_depo) VALUES (@p0, @p1)", "Mehmet", "Arac 34")
        f = New Rapor
        f.Show()
        Tikla(f, "Button3_Click")
        Assert.Equal("Rapor Tamamlandı", Mesajlar.Last())
        ' Trailing spaces are trimmed so that the padded printer columns compare as plain text.
        Dim basili As String() = File.ReadAllLines("yazici.txt").Select(Function(l) l.TrimEnd(" "c)).ToArray()
        ' The date in the header is month first, MM/dd/yy.
        Assert.StartsWith("Stok Durum Raporu  | " & Date.Today.ToString("MM/dd/yy") & " | ", basili(1))
        Assert.EndsWith(" | Mehmet | Arac 34", basili(1))
        Assert.Equal(New String() {Chr(15), "", " STOK KODU            STOK ADI" & Space(48) & "GIRIS    SATILAN      KALAN",
                     " S001                 Elma" & Space(55) & "20          2         18",
                     " S002                 Armut" & Space(55) & "0          0          0", "",
                     " Toplamlar            :" & Space(58) & "20          2         18", Chr(12)}, basili.Where(Function(l, i) i <> 1 AndAlso i <> 4))
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Rows are joined with ";" and columns with "|". Invariant culture keeps decimals like 24.5
    ''' written with a dot.
    ''' </summary>
    Private Function Satir(ByVal sql As String) As String
        Return String.Join(";", Tablo(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))))
    End Function

End Class
