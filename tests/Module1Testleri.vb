''' <summary>
''' Checks the shared helpers one call each: amounts spelled out in words, rounding to a number of
''' decimals, Turkish letter folding, fixed-width alignment, tab-separated text read into a
''' DataTable, and the database round trip. The database checks run on what YeniVeritabani sets up,
''' which already holds seven tbl_mtanim rows. A missing database file gives an empty table and a
''' message starting with SQL: rather than an exception.
''' </summary>
Public Class Module1Testleri

    <Fact>
    Public Sub SOKU_SayiyiYaziyaCevirir()
        ' Words join without spaces, and the kuruş part follows two spaces; it is left empty for
        ' whole amounts, which leaves the trailing spaces.
        Assert.Equal("BinİkiyüzElli TL  Elli Kr", SOKU("1250.5"))
        Assert.Equal("BirMilyonBin TL  ", SOKU("1001000"))
    End Sub

    <Fact>
    Public Sub Kurus_YarimYukariYuvarlar()
        Assert.Equal(2.35, kurus(2.345, 2))
        ' Halves round away from zero on either sign.
        Assert.Equal(-2.35, kurus(-2.345, 2))
        Assert.Equal(2.34, kurus(2.344, 2))
    End Sub

    <Fact>
    Public Sub TURK_HarfleriKatlar()
        Assert.Equal("GgUuSsIiOoCc", TURK("ĞğÜüŞşİıÖöÇç", 0))
        Assert.Equal(Chr(166) & "a", TURK("Ğa", 1))
        ' A negative mode returns the text unchanged.
        Assert.Equal("Ğa", TURK("Ğa", -1))
    End Sub

    <Fact>
    Public Sub Yasla_HizalarVeKeser()
        Assert.Equal("   ab", Yasla("ab", 5, "SAG"))
        Assert.Equal("ab   ", Yasla("ab", 5, "SOL"))
        Assert.Equal(" ab ", Yasla("ab", 4, "ORT"))
        ' Text longer than the width is cut from the right.
        Assert.Equal("abc", Yasla("abcdef", 3, "SOL"))
    End Sub

    <Fact>
    Public Sub STR2DT_BaslikVeSatirlariOkur()
        Dim t As DataTable = STR2DT("KOD" & vbTab & "AD" & vbTab & vbLf & "1" & vbTab & "X" & vbTab & vbLf)
        Assert.Equal(2, t.Columns.Count)
        Assert.Equal("X", t.Rows(0)("AD"))
        Assert.Equal(0, STR2DT("tek satir").Columns.Count)
    End Sub

    <Fact>
    Public Sub Veritabani_OlusturYazOku_TarihGeriGelir()
        YeniVeritabani()
        Dim gun As Date = New Date(2026, 3, 9, 14, 5, 0)
        Dim sonra As Date = New Date(2026, 5, 2)
        Assert.True(SQL_KOS("INSERT INTO tbl_mkilometre (a_bas, a_bit) VALUES (1, 2)"))
        SQL_KOS("INSERT INTO tbl_mfatmas (a_tur, a_id, a_tarih) VALUES (10, 1, '" & DateTr2en(gun.ToShortDateString) & " " & gun.ToShortTimeString & "')")
        SQL_KOS("INSERT INTO tbl_mfatmas (a_tur, a_id, a_tarih) VALUES (10, 2, '" & DateTr2en(sonra.ToShortDateString) & "')")
        ' The BETWEEN bounds are day.month.year text, and the stored value comes back with its
        ' time of day.
        Dim t As DataTable = Tablo("SELECT a_id, a_tarih FROM tbl_mfatmas WHERE a_tarih BETWEEN '01.03.26' AND '30.04.26' ORDER BY a_tarih")
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(gun, t.Rows(0)("a_tarih"))
        Assert.Equal(2, Tablo("SELECT a_id FROM tbl_mfatmas WHERE a_tarih BETWEEN '01.03.26' AND '31.05.26'").Rows.Count)
        Assert.Equal(7, Tablo("SELECT a_id FROM tbl_mtanim").Rows.Count)
    End Sub

    <Fact>
    Public Sub Veritabani_DosyaYoksaAcilmaz()
        Dosya = YeniKlasor() & "yok.sdf"
        DosyaYolu()
        Assert.Equal(0, Tablo("SELECT 1").Columns.Count)
        Assert.StartsWith("SQL:", Mesajlar(0))
    End Sub

End Class
