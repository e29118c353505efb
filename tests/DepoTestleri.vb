' Stock count (menu, "Sayım") and warehouse transfer slips (dtrans) through their screens.
Public Class DepoTestleri

    <Fact>
    Public Sub Sayim_BarkodlaBulSayEkleCikarBarkodDegistir()
        YeniVeritabani()
        KartlariYaz()
        SQL_KOSP("INSERT INTO tbl_barkod (a_id, a_barkod) VALUES (@p0, @p1)", 2, "1234")
        Dim f As New menu
        f.Show()
        ' Changing a barcode before any stock is looked up is refused.
        Tikla(f, "Button8_Click")
        Assert.Equal("Değiştirilmek İstenen Barkod Seçilmemiş.", Mesajlar.Last())
        ' Elma by its own barcode: 3 counted, then half a unit taken off.
        f.L_BARKOD.Text = "8690001"
        Tikla(f, "Button4_Click")
        Assert.Equal("Elma", f.L_AD.Text)
        f.TextBox2.Text = "3"
        Tikla(f, "Button5_Click")
        f.TextBox2.Text = "0.5"
        ' 3 counted minus 0.5 taken off leaves 2.5.
        Tikla(f, "Button6_Click")
        Assert.Equal("2.5", f.TextBox1.Text)
        Tikla(f, "Button1_Click")
        Assert.Equal("Kaydedildi", f.Label3.Text)
        ' Armut through tbl_barkod.
        f.L_BARKOD.Text = "1234"
        Tikla(f, "Button4_Click")
        Assert.Equal("Armut", f.L_AD.Text)
        ' Here the count is typed straight into TextBox1 as 4 rather than added.
        f.TextBox1.Text = "4"
        Tikla(f, "Button1_Click")
        Assert.Equal("2.5;4", String.Join(";", Tablo("SELECT a_sayim FROM tbl_001_stok ORDER BY a_id").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
        ' New barcode for Elma: one already in use is refused.
        f.L_BARKOD.Text = "8690001"
        Tikla(f, "Button4_Click")
        Tikla(f, "Button8_Click")
        f.TextBox3.Text = "8690002"
        ' 8690002 is the second stock's barcode, so the change is refused.
        Tikla(f, "Button9_Click")
        Assert.Equal("Bu Barkod Başka Bir Ürüne Ait.", Mesajlar.Last())
        f.TextBox3.Text = "555"
        Tikla(f, "Button9_Click")
        ' The accepted barcode is saved with a_guncel 1, the flag that puts an @G line into
        ' sayim.dat on export.
        Assert.Equal("555|1", String.Join("|", Tablo("SELECT a_barkod, a_guncel FROM tbl_001_stok WHERE a_id = 1").Rows(0).ItemArray))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Transfer_FisSatirBirlestirListeleSil()
        YeniVeritabani()
        KartlariYaz()
        SQL_KOSP("INSERT INTO tbl_depo (a_id, a_adi) VALUES (1, 'Merkez')")
        SQL_KOSP("INSERT INTO tbl_depo (a_id, a_adi) VALUES (2, 'Arac 34')")
        Dim f As New dtrans
        f.Show()
        ' After "0 Tümü" the depots are listed by name, so index 1 is depot 2 and index 2 is depot
        ' 1.
        Assert.Equal({"0 Tümü", "2 Arac 34", "1 Merkez"}, f.ComboBox1.Items.Cast(Of Object).Select(Function(o) CStr(o)))
        Tikla(f, "Button1_Click")
        ' A new slip without an arrival depot is refused.
        Assert.Equal("Giriş Deposu Seçiniz.", Mesajlar.Last())
        ' Slip 1 into Arac 34 from Merkez; slip 2 the other way.
        For Each d As Integer() In {New Integer() {1, 2}, New Integer() {2, 1}}
            ' Slip 1 arrives at depot 2 from depot 1, and slip 2 arrives at depot 1 from depot 2.
            f.ComboBox1.SelectedIndex = d(0)
            f.ComboBox2.SelectedIndex = d(1)
            Tikla(f, "Button1_Click")
        Next
        ' Two slips have been made, and the screen stays on slip 2.
        Assert.Equal("2", f.LFISNO.Text)
        ' Elma twice (2.5 + 2.5 merge into 5), Armut 4, a zero quantity refused.
        For Each s As String() In {New String() {"8690001", "2.5"}, New String() {"8690001", "2.5"}, New String() {"8690002", "4"}, New String() {"8690002", "0"}}
            f.TextBox1.Text = s(0)
            Tikla(f, "Button6_Click")
            f.TextBox3.Text = s(1)
            Tikla(f, "Button7_Click")
        Next
        Assert.Equal("Miktar Sıfır (0) olamaz.", Mesajlar.Last())
        ' Lines go to the current slip 2. Elma's 2.5 + 2.5 are merged into one line of 5, and the
        ' zero quantity added nothing.
        Assert.Equal("1|5;2|4", String.Join(";", Tablo("SELECT a_sid, a_mik FROM tbl_drdet WHERE a_id = 2 ORDER BY a_sid").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1))))
        ' Selecting the row whose a_sid is 2 and deleting it leaves only Elma's line.
        Sec(f.DG1, 2, "a_sid")
        Tikla(f, "Button8_Click")
        Assert.Equal(1, CType(f.DG1.DataSource, DataTable).Rows.Count)
        ' List by arrival depot and by today's date, then delete slip 2 with its lines.
        Tikla(f, "Button11_Click")
        ' Index 2 is depot 1, where only slip 2 arrives.
        f.ComboBox1.SelectedIndex = 2
        f.ComboBox2.SelectedIndex = 0
        f.CheckBox1.Checked = True
        Tikla(f, "Button5_Click")
        Assert.Equal({2}, CType(f.DG0.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("a_id"))))
        ' With the date filter still on, moving D1 to yesterday leaves no slip in the list.
        f.D1.Value = Date.Today.AddDays(-1)
        Tikla(f, "Button5_Click")
        Assert.Equal(0, CType(f.DG0.DataSource, DataTable).Rows.Count)
        f.CheckBox1.Checked = False
        Tikla(f, "Button5_Click")
        Sec(f.DG0, 2)
        Tikla(f, "Button4_Click")
        ' Only slip 1's header remains. Its lines table is empty, since every line was added to
        ' slip 2.
        Assert.Equal("1", String.Join(";", Tablo("SELECT a_id FROM tbl_drmas UNION ALL SELECT a_id FROM tbl_drdet").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
        f.Dispose()
    End Sub

End Class
