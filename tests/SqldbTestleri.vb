' SQL İşlemleri (sqldb): the recalculation of stock and balances from saved documents, and the
' maintenance buttons on an existing file.
Public Class SqldbTestleri

    <Fact>
    Public Sub Sqldb_ToplamlariHesapla_AlisFaturalarinin17ve54Ikisini_Sayar()
        YeniVeritabani()
        KartlariYaz()
        ' Sales 10 and returns 11 go out; purchases 17 and "KDV Dahil" 54 come in.
        For Each d As Object() In {New Object() {10, 1, 1000, 5}, New Object() {11, 1, 0, 3}, New Object() {17, 1, 300, 20}, New Object() {54, 1, 118, 4.5}, New Object() {54, 2, 0, 2}}
            SQL_KOSP("INSERT INTO tbl_mfatmas (a_tur, a_id, a_cid, a_ttop) VALUES (@p0, @p1, 1, @p2)", d(0), d(1), d(2))
            ' The detail row's stock id is the document id (@p1 twice), so every document except
            ' the second type 54 moves stock 1, and that one moves stock 2.
            SQL_KOSP("INSERT INTO tbl_mfatdet (a_tur, a_id, a_sira, a_sid, a_mik) VALUES (@p0, @p1, 1, @p1, @p2)", d(0), d(1), d(3))
        Next
        SQL_KOSP("INSERT INTO tbl_mnakitgc (a_tur, a_id, a_cid, a_tutar) VALUES (23, 1, 1, 150)")
        SQL_KOSP("INSERT INTO tbl_mnakitgc (a_tur, a_id, a_cid, a_tutar) VALUES (24, 1, 1, 200)")
        ' Customer 2 gets a stale 999 with no documents behind it, so the recalculation has to
        ' bring it back to zero rather than keep it.
        SQL_KOSP("UPDATE tbl_mcari SET a_bbakiye = 999, a_bakiye = 999 WHERE a_id = 2")
        Dim f As New sqldb
        f.Show()
        Tikla(f, "Button8_Click")
        Assert.Equal("Toplamları Hesaplama İşlemi Tamamlandı.", Mesajlar.Last())
        Dim s As DataTable = Tablo("SELECT a_giren, a_cikan, a_kalan FROM tbl_mstok ORDER BY a_id")
        ' Stock 1 works out as in 20 + 4.5 = 24.5 from types 17 and 54, out 5 + 3 = 8 from types
        ' 10 and 11, and left 24.5 - 8 = 16.5.
        Assert.Equal({24.5, 8.0, 16.5}, s.Rows(0).ItemArray.Select(Function(v) CDbl(v)).ToArray())
        Assert.Equal({2.0, 0.0, 2.0}, s.Rows(1).ItemArray.Select(Function(v) CDbl(v)).ToArray())
        ' Ali's opening 1000 is replaced. The debit is the 1000 sale plus the 200 payment, 1200.
        ' The credit is 300 + 118 purchases plus the 150 collection, 568. The balance is 1200 -
        ' 568 = 632.
        Assert.Equal({1200.0, 568.0, 632.0}, Bakiye(1))
        Assert.Equal({0.0, 0.0, 0.0}, Bakiye(2))
        ' Counts reset, transfers deleted, tables updated in place, repaired, then emptied.
        SQL_KOSP("UPDATE tbl_001_stok SET a_sayim = 3")
        SQL_KOSP("INSERT INTO tbl_drmas (a_id, a_gdep, a_cdep) VALUES (1, 1, 2)")
        SQL_KOSP("INSERT INTO tbl_drdet (a_id, a_sid, a_mik) VALUES (1, 1, 2)")
        Tikla(f, "Button6_Click")
        Tikla(f, "Button7_Click")
        Assert.Equal(0, Tablo("SELECT a_id FROM tbl_001_stok WHERE a_sayim <> 0").Rows.Count)
        Assert.Equal(0, Tablo("SELECT a_id FROM tbl_drmas UNION ALL SELECT a_id FROM tbl_drdet").Rows.Count)
        Tikla(f, "Button3_Click")
        Tikla(f, "Button4_Click")
        ' Cevap answers every box with Yes. So Button6 and Button7 each show a warning and then a
        ' confirmation, Button3 shows its completion, and Button4 shows only the repair warning,
        ' in that order.
        Assert.Equal({"Tüm sayım sonuçları sıfırlanacaktır.", "Sayım sonuçları sıfırlandı", "Tüm Transfer Fişleri Silinecektir.", "Tüm Transfer Fişleri Silindi",
                      "İşlem tamamlandı", "SQL Server Üzerinde Onarım Uygulanacaktır."}, Mesajlar.Skip(Mesajlar.Count - 6))
        Assert.Equal(2, Tablo("SELECT a_id FROM tbl_mstok").Rows.Count)
        ' Button5 empties the data tables, while the seven tbl_mtanim setting rows stay.
        Tikla(f, "Button5_Click")
        Assert.Equal(0, Tablo("SELECT a_id FROM tbl_mstok UNION ALL SELECT a_id FROM tbl_mcari UNION ALL SELECT a_id FROM tbl_mfatmas").Rows.Count)
        Assert.Equal(7, Tablo("SELECT a_id FROM tbl_mtanim").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Sqldb_TablolariGuncelle_EskiVeritabaninaKolonListeleriniBirKezEkler()
        YeniVeritabani()
        KartlariYaz()
        ' An older layout with data: the later columns are missing, but a_risk is there, so the
        ' list a_risk, a_risklim fails whole and a_risklim stays out.
        For Each k As String() In {({"tbl_mstok", "a_ofiyat1"}), ({"tbl_mstok", "a_ofiyat2"}), ({"tbl_mstok", "a_ofiyat3"}), ({"tbl_mcari", "a_son"}),
                                   ({"tbl_mcari", "a_sonk"}), ({"tbl_mcari", "a_risklim"})}
            SQL_KOS("ALTER TABLE " & k(0) & " DROP COLUMN " & k(1), True)
        Next
        Dim f As New sqldb
        f.Show()
        Tikla(f, "Button3_Click")
        Assert.Equal("İşlem tamamlandı", Mesajlar.Last())
        Dim sonra As String = Kolonlar("tbl_mstok") & "/" & Kolonlar("tbl_mcari")
        For Each k As String In {",a_ofiyat1,a_ofiyat2,a_ofiyat3,", ",a_son,a_sonk,"}
            Assert.Contains(k, sonra)
        Next
        Assert.DoesNotContain("a_risklim", sonra)
        ' The join over both altered tables still returns both rows, so adding columns keeps the
        ' existing data.
        Assert.Equal(2, Tablo("SELECT a_ofiyat1, a_son FROM tbl_mstok, tbl_mcari WHERE tbl_mstok.a_id = tbl_mcari.a_id").Rows.Count)
        ' A second run must leave both column lists exactly as the first run left them, which
        ' shows each column is added only once.
        Tikla(f, "Button3_Click")
        Assert.Equal(sonra, Kolonlar("tbl_mstok") & "/" & Kolonlar("tbl_mcari"))
        ' Onar on a file that is not there: the engine's error is shown and no file is made.
        Dosya = Dosya & ".yok"
        DosyaYolu()
        Tikla(f, "Button4_Click")
        Assert.StartsWith("The database file cannot be found.", Mesajlar.Last())
        Assert.False(File.Exists(Dosya))
        f.Dispose()
    End Sub

    Private Function Kolonlar(ByVal ad As String) As String
        Return "," & String.Join(",", Tablo("PRAGMA table_info(" & ad & ")").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("name")))) & ","
    End Function

End Class
