' The card, settings and about screens (cari, Stok, tanim, hak, Scrool), Ana's connection list, and
' the start from Module1.Main to Ana.
Imports System.Reflection

Public Class EkranTestleri

    <Fact>
    Public Sub Main_AnayiAcar_HakIkiYoldanAcilir_AnaYenidenKullanilir()
        YeniVeritabani()
        ' bag.txt lists one connection as "name = path"; the expected texts show the name and the
        ' path.
        File.WriteAllText("bag.txt", "Deneme = " & Dosya & vbLf)
        Dim gorulen As New List(Of String)
        Dim adim As Integer = 0
        ' saat waits every 100 ms until Ana is shown, since Module1.Main does not return while the
        ' program runs. Its second tick clicks LinkLabel2 so that Main can return.
        Dim saat As New Timer With {.Interval = 100}
        Dim kapat As New Timer With {.Interval = 100}
        ' kapat is started before the menu click so that its tick can close the hak window that
        ' the click opens and record its Label1 text.
        AddHandler kapat.Tick, Sub()
                                   kapat.Stop()
                                   Dim h As hak = Application.OpenForms.OfType(Of hak)().First()
                                   gorulen.Add(h.Label1.Text)
                                   Tikla(h, "Button1_Click")
                               End Sub
        AddHandler saat.Tick, Sub()
                                  Dim ana As Ana = Application.OpenForms.OfType(Of Ana)().FirstOrDefault()
                                  If ana Is Nothing OrElse Not ana.Visible Then Return
                                  adim += 1
                                  If adim = 1 Then
                                      Tikla(ana, "LinkLabel7_Click")
                                      Dim h As hak = Application.OpenForms.OfType(Of hak)().First()
                                      gorulen.AddRange({ana.LinkLabel7.Text, h.Label1.Text, h.Label2.Text, h.Label3.Text})
                                      Tikla(h, "Button1_Click")
                                      kapat.Start()
                                      Tikla(ana, "MenuItem32_Click")
                                  Else
                                      saat.Stop()
                                      gorulen.Add(CStr(ana.Enabled))
                                      Tikla(ana, "LinkLabel2_Click")
                                  End If
                              End Sub
        saat.Start()
        Module1.Main()
        ' The expected list holds the link text, hak's three labels (title, connection name,
        ' database path), the title from the menu's hak, and Ana enabled again afterwards.
        Assert.Equal({"T-Set Mini 7.0.2", "T-Set Mini 7.0.2", "Deneme", Dosya, "T-Set Mini 7.0.2", "True"}, gorulen)
        ' After the run, lng.txt's first line is "T".
        Assert.Equal("T", File.ReadAllLines("lng.txt")(0))
    End Sub

    <Fact>
    Public Sub Ana_BosBaglantiListesiyleAcilir_IngilizcedeBaglantiAdiGorunur()
        YeniKlasor()
        File.WriteAllText("bag.txt", "")
        Dim a As New Ana
        a.Show()
        ' An empty bag.txt gives an empty connection list.
        Assert.Equal(0, a.ListBox1.Items.Count)
        a.Dispose()
        File.WriteAllText("bag.txt", "Depo = \My Documents\depo.sdf" & vbLf)
        File.WriteAllText("lng.txt", "E" & vbLf)
        a = New Ana
        Try
            a.Show()
            ' With "E" in lng.txt, the link is shown in English while the connection name stays as
            ' written.
            Assert.Equal({"Depo", "Cards"}, {a.Label2.Text, a.LinkLabel1.Text})
        Finally
            a.Dispose()
            ' Back to Turkish, as Ana leaves the language for the screens after it.
            File.WriteAllText("lng.txt", "T" & vbLf)
            a = New Ana
            a.Show()
            a.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Cari_YeniKartlarEklenir_BulunurVeDuzeltilir()
        YeniVeritabani()
        Dim f As New cari
        f.Show()
        Tikla(f, "Button3_Click")
        ' New card codes are the next id padded to ten digits.
        Assert.Equal("0000000001", f.T_kod.Text)
        f.T_adi.Text = "Ali Veli"
        f.T_ftel.Text = "0212"
        Tikla(f, "Button4_Click")
        Tikla(f, "Button3_Click")
        Assert.Equal("0000000002", f.T_kod.Text)
        ' An apostrophe in the name has to survive both saving and reading back.
        f.T_adi.Text = "Can'ın Marketi"
        Tikla(f, "Button4_Click")
        f.TextBox5.Text = "Ali"
        ' Searching "Ali" finds one of the two cards. Button2 then loads it, and the later save
        ' updates that card instead of adding one.
        Tikla(f, "Button1_Click")
        Assert.Equal(1, CType(f.DG0.DataSource, DataTable).Rows.Count)
        Tikla(f, "Button2_Click")
        Assert.Equal("0212", f.T_ftel.Text)
        f.T_vd.Text = "Kadıköy"
        Tikla(f, "Button4_Click")
        f.Dispose()
        Dim t As DataTable = Tablo("SELECT a_id, a_kod, a_adi, a_vd, a_rugra, a_bakiye, a_guncel FROM tbl_mcari ORDER BY a_id")
        Assert.Equal(2, t.Rows.Count)
        ' A saved card has a_rugra "H", a_bakiye 0 and a_guncel 1.
        Assert.Equal({"1", "0000000001", "Ali Veli", "Kadıköy", "H", "0", "1"}, t.Rows(0).ItemArray.Select(Function(x) CStr(x)))
        Assert.Equal("Can'ın Marketi", t.Rows(1)("a_adi"))
    End Sub

    <Fact>
    Public Sub Stok_KartEklenirVeFiyatiDuzeltilir()
        YeniVeritabani()
        Dim f As New Stok
        f.Show()
        Tikla(f, "Button3_Click")
        f.T_adi.Text = "Çay"
        f.T_skdv.Text = "18"
        f.T_sfiyat.Text = "12.5"
        Tikla(f, "Button4_Click")
        f.TextBox5.Text = "Ç"
        Tikla(f, "Button1_Click")
        Tikla(f, "Button2_Click")
        ' The found card shows its saved price, and the next save replaces it, so only one row
        ' remains.
        Assert.Equal("12.5", f.T_sfiyat.Text)
        f.T_sfiyat.Text = "13.75"
        Tikla(f, "Button4_Click")
        f.Dispose()
        Dim t As DataTable = Tablo("SELECT a_id, a_kod, a_adi, a_skdv, a_sfiyat, a_kalan, a_guncel FROM tbl_mstok")
        Assert.Equal({"1", "0000000001", "Çay", "18", "13.75", "0", "1"}, t.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(x) CStr(x)))
    End Sub

    <Fact>
    Public Sub Tanim_EkliSatiriGunceller_OlmayaniEkler()
        YeniVeritabani()
        Dim f As New tanim
        f.Show()
        ' Index 1 already holds a row and is updated. Index 15 is id 18, which has no row yet and
        ' gets inserted.
        f.ListBox1.SelectedIndex = 1
        f.TextBox1.Text = "DOSYA"
        Tikla(f, "Button1_Click")
        f.ListBox1.SelectedIndex = 15
        Assert.StartsWith("18 ", f.ListBox1.Text)
        f.TextBox1.Text = "10.0.0.5"
        Tikla(f, "Button1_Click")
        f.Dispose()
        f = New tanim
        f.Show()
        f.ListBox1.SelectedIndex = 1
        Assert.Equal({"DOSYA", "5"}, {f.TextBox1.Text, f.TextBox2.Text})
        f.ListBox1.SelectedIndex = 15
        ' The inserted row's second value is 0, and its title is written as "Sunucu Adresi".
        Assert.Equal({"10.0.0.5", "0"}, {f.TextBox1.Text, f.TextBox2.Text})
        f.Dispose()
        Assert.Equal("Sunucu Adresi", Tablo("SELECT a_baslik FROM tbl_mtanim WHERE a_id = 18").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Scrool_SayimEkraniniKaydirirVeBasaAlir()
        Dim m As New menu
        m.Show()
        ' Scrool_MouseDown is private, so it is called through reflection with a synthetic mouse
        ' event.
        Dim bas As MethodInfo = GetType(Scrool).GetMethod("Scrool_MouseDown", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim ilk As Integer = m.Panel1.Top
        bas.Invoke(m.Scrool1, {m.Scrool1, New MouseEventArgs(MouseButtons.Left, 1, 5, m.Scrool1.Height - 5, 0)})
        ' A press 5 pixels above the bottom edge moves Panel1 down by 10.
        Assert.Equal(ilk + 10, m.Panel1.Top)
        bas.Invoke(m.Scrool1, {m.Scrool1, New MouseEventArgs(MouseButtons.Left, 1, 5, 30, 0)})
        bas.Invoke(m.Scrool1, {m.Scrool1, New MouseEventArgs(MouseButtons.Left, 1, 5, 30, 0)})
        ' Two presses at y = 30 move it up 10 each: ilk + 10 − 20 = ilk − 10.
        Assert.Equal(ilk - 10, m.Panel1.Top)
        Tikla(m.Scrool1, "LinkLabel1_Click")
        ' LinkLabel1 puts Panel1 back at Top 0.
        Assert.Equal(0, m.Panel1.Top)
        m.Dispose()
    End Sub

End Class
