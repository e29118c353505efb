' Drives a purchase-invoice entry form. On load it sets up two grid layouts, invoice headers on
' DG0 and line items on DGS, builds the columns of the kalem table and binds it to DGS, with
' English captions when LNG is "E" and Turkish ones otherwise. A code or barcode in TextBox2 is
' resolved by Button8 into a stock id, code, name, tax rate and five candidate prices. Button3
' then turns the quantity and the chosen price into a kalem row, or merges it into the existing
' row for the same stock id. FTUR selects the pricing: 17 treats the price as before tax and 54 as
' tax-included, while Toplam_Bul re-sums kalem after each add, delete or reset.
Imports System.Data.SqlServerCe
Imports talvilor.Module1

Partial Public Class fatalis
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills the totals labels: Label18 gets the summed tax amounts, Label19 the summed line
    ''' totals, and Label16 their difference, the amount before tax. For example, tax 36 and totals
    ''' 236 give 200.
    ''' </summary>
    Sub Toplam_Bul()

        Label18.Text = Toplam_Bul("a_kdvt")
        Label19.Text = Toplam_Bul("a_tutar")
        Label16.Text = Val(Label19.Text) - Val(Label18.Text)

    End Sub
    ''' <summary>
    ''' Sums column Alan over the rows of kalem, reading each cell through NULD, and returns the sum
    ''' after passing it through kurus with NOKTA. An empty table gives k = -1, so the loop is
    ''' skipped and 0 goes through kurus.
    ''' </summary>
    Function Toplam_Bul(ByVal Alan As String) As Double
        Dim i, k As Long, T, j As Double
        i = 0
        k = 0
        T = 0
        Try
            ' Rows.Count - 1 is the last row index. If reading it throws, the return value is
            ' preset to 0 and k keeps its initial 0.
            k = kalem.Rows.Count - 1
        Catch oEx As Exception
            Toplam_Bul = T
        End Try

        For i = 0 To k
            T += NULD(kalem, i, Alan)
        Next

        Toplam_Bul = kurus(T, NOKTA)


    End Function
    ''' <summary>
    ''' Runs at form load and is the only place kalem gets its columns, so it must finish before
    ''' Button3, Button6 or Toplam_Bul touch kalem.
    ''' </summary>
    Private Sub fatalis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sq As String = ""
        Dim dt As DataTable
        Dim KAYIT As DataRow
        dt = New DataTable
        ' Both branches register the same field names and widths; only the captions differ. Width
        ' 0 gives the type, id, sequence and stock-id columns no visible width, and all widths are
        ' scaled by METRIK, as are the panel sizes further down.
        If LNG = "E" Then
            Dim IFAT0 As New IZGARA
            IFAT0.Yeni("fmas")
            IFAT0.Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
            IFAT0.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            IFAT0.Kolon_Ekle("Cid", "a_cid", 0 * METRIK, "")
            IFAT0.Kolon_Ekle("Date", "a_tarih", 40 * METRIK, "")
            IFAT0.Kolon_Ekle("C.Code", "a_kod", 40 * METRIK, "")
            IFAT0.Kolon_Ekle("C.Name", "a_adi", 80 * METRIK, "")
            IFAT0.Kolon_Ekle("Amount", "a_ttop", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("SubTotal", "a_tara", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("Tax", "a_tkdv", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("Disc.", "a_tisk", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("Doc.No", "a_belge", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("Not", "a_ack", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("Disc. % ", "a_isk", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("Waybill No", "a_irsno", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("GPRS", "a_aktar", 60 * METRIK, "")
            ' The header layout is built against "fmas" and loaded into DG0. The line layout below
            ' is built against "kalem" and loaded into DGS, whose DataSource becomes the kalem
            ' table once its columns exist.
            IFAT0.Yukle(DG0)

            Dim IFAT As New IZGARA
            IFAT.Yeni("kalem")
            IFAT.Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
            IFAT.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            IFAT.Kolon_Ekle("Seq.", "a_sira", 0 * METRIK, "")
            IFAT.Kolon_Ekle("Stock ID", "a_sid", 0 * METRIK, "")
            IFAT.Kolon_Ekle("S.Code", "a_kod", 30 * METRIK, "")
            IFAT.Kolon_Ekle("S.Name", "a_adi", 80 * METRIK, "")
            IFAT.Kolon_Ekle("Quan.", "a_mik", 30 * METRIK, "")
            IFAT.Kolon_Ekle("Price", "a_brfiy", 40 * METRIK, "")
            IFAT.Kolon_Ekle("Tax%", "a_kdvy", 30 * METRIK, "")
            IFAT.Kolon_Ekle("Tax Amount", "a_kdvt", 50 * METRIK, "")
            IFAT.Kolon_Ekle("Disc%", "a_isky", 30 * METRIK, "")
            IFAT.Kolon_Ekle("Disc Amount", "a_iskt", 50 * METRIK, "")
            IFAT.Kolon_Ekle("Amount", "a_tutar", 60 * METRIK, "")
            IFAT.Kolon_Ekle("L.Not", "a_ack", 100 * METRIK, "")
            IFAT.Yukle(DGS)

            ' The five entries follow the same order as the prices Button8 puts into FIYAT
            ' (buying, sales, three special), so ListBox1.SelectedIndex picks the matching price.
            ' Index 0 makes the buying price the default.
            ListBox1.Items.Clear()
            ListBox1.Items.Add("(1) Buying  Price    ")
            ListBox1.Items.Add("(2) Sales Price      ")
            ListBox1.Items.Add("(3) Special Price (1)")
            ListBox1.Items.Add("(4) Special Price (2)")
            ListBox1.Items.Add("(5) Special Price (3)")
            ListBox1.SelectedIndex = 0
            ' Only FTUR 17 and 54 change the window and tab captions; any other value keeps the
            ' designer texts.
            If FTUR = 17 Then
                Me.Text = "Fast Purchase Invoice"
                TabControl1.TabPages(0).Text = "Purchase Invoice"
            End If

            If FTUR = 54 Then
                Me.Text = "Purchase Invoice (Tax Included)"
                TabControl1.TabPages(0).Text = "Purchase Invoice(Tax Included)"
            End If
        Else
            Dim IFAT0 As New IZGARA
            IFAT0.Yeni("fmas")
            IFAT0.Kolon_Ekle("Türü", "a_tur", 0 * METRIK, "")
            IFAT0.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            IFAT0.Kolon_Ekle("Cid", "a_cid", 0 * METRIK, "")
            IFAT0.Kolon_Ekle("Tarih", "a_tarih", 40 * METRIK, "")
            IFAT0.Kolon_Ekle("C.Kod", "a_kod", 40 * METRIK, "")
            IFAT0.Kolon_Ekle("C.Adi", "a_adi", 80 * METRIK, "")
            IFAT0.Kolon_Ekle("Tutar", "a_ttop", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("Ara Top", "a_tara", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("Kdv", "a_tkdv", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("İsk", "a_tisk", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("BelgeNo", "a_belge", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("Açıklama", "a_ack", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("İsk % ", "a_isk", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("Irs.No", "a_irsno", 60 * METRIK, "")
            IFAT0.Kolon_Ekle("GPRS", "a_aktar", 60 * METRIK, "")
            IFAT0.Yukle(DG0)

            Dim IFAT As New IZGARA
            IFAT.Yeni("kalem")
            IFAT.Kolon_Ekle("Tür", "a_tur", 0 * METRIK, "")
            IFAT.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            IFAT.Kolon_Ekle("Sira", "a_sira", 0 * METRIK, "")
            IFAT.Kolon_Ekle("Stok ID", "a_sid", 0 * METRIK, "")
            IFAT.Kolon_Ekle("S.Kod", "a_kod", 30 * METRIK, "")
            IFAT.Kolon_Ekle("S.Adı", "a_adi", 80 * METRIK, "")
            IFAT.Kolon_Ekle("Mik", "a_mik", 30 * METRIK, "")
            IFAT.Kolon_Ekle("Br.Fiy", "a_brfiy", 40 * METRIK, "")
            IFAT.Kolon_Ekle("Kdv%", "a_kdvy", 30 * METRIK, "")
            IFAT.Kolon_Ekle("Kdv Tut", "a_kdvt", 50 * METRIK, "")
            IFAT.Kolon_Ekle("İsk%", "a_isky", 30 * METRIK, "")
            IFAT.Kolon_Ekle("İsk Tut", "a_iskt", 50 * METRIK, "")
            IFAT.Kolon_Ekle("Tutar", "a_tutar", 60 * METRIK, "")
            IFAT.Kolon_Ekle("S.Ack", "a_ack", 100 * METRIK, "")
            IFAT.Yukle(DGS)

            ListBox1.Items.Clear()
            ListBox1.Items.Add("(1) Alış  Fiyatı  ")
            ListBox1.Items.Add("(2) Satış Fiyatı  ")
            ListBox1.Items.Add("(3) Özel Fiyat (1)")
            ListBox1.Items.Add("(4) Özel Fiyat (2)")
            ListBox1.Items.Add("(5) Özel Fiyat (3)")
            ListBox1.SelectedIndex = 0

            If FTUR = 17 Then
                Me.Text = "Hızlı Alış Faturası"
                TabControl1.TabPages(0).Text = "Alış Faturası"
            End If

            If FTUR = 54 Then
                Me.Text = "Alış Faturası (KDV Dahil)"
                TabControl1.TabPages(0).Text = "Alış Faturası Kdvli"
            End If
        End If


        ' These column names and types must match the keys that Button3 writes, that Toplam_Bul
        ' sums and that the DGS layout displays.
        kalem.Columns.Add("a_tur", GetType(Long))
        kalem.Columns.Add("a_id", GetType(Long))
        kalem.Columns.Add("a_sira", GetType(Long))
        kalem.Columns.Add("a_sid", GetType(Long))
        kalem.Columns.Add("a_kod", GetType(String))
        kalem.Columns.Add("a_adi", GetType(String))
        kalem.Columns.Add("a_mik", GetType(Double))
        kalem.Columns.Add("a_brfiy", GetType(Double))
        kalem.Columns.Add("a_kdvy", GetType(Double))
        kalem.Columns.Add("a_kdvt", GetType(Double))
        kalem.Columns.Add("a_isky", GetType(Double))
        kalem.Columns.Add("a_iskt", GetType(Double))
        kalem.Columns.Add("a_tutar", GetType(Double))
        kalem.Columns.Add("a_ack", GetType(String))
        kalem.TableName = "kalem"

        KAYIT = kalem.NewRow()
        KAYIT("a_tur") = 0
        KAYIT("a_id") = 0
        KAYIT("a_sira") = 0
        KAYIT("a_sid") = 0
        KAYIT("a_kod") = ""
        KAYIT("a_adi") = ""
        KAYIT("a_mik") = 0
        KAYIT("a_brfiy") = 0
        KAYIT("a_kdvy") = 0
        KAYIT("a_kdvt") = 0
        KAYIT("a_isky") = 0
        KAYIT("a_iskt") = 0
        KAYIT("a_tutar") = 0
        KAYIT("a_ack") = ""

        ' Binding here lets DGS show rows as Button3 adds them, and gives Button6 the grid row
        ' number it deletes by.
        DGS.DataSource = kalem

        ' Both panels are sized and placed in METRIK units and start hidden.
        Panel4.Size = New Size(223 * METRIK, 141 * METRIK)
        Panel4.Location = New Point(3 * METRIK, 48 * METRIK)
        Panel4.Visible = False

        Panel2.Size = New Size(172 * METRIK, 98 * METRIK)
        Panel2.Location = New Point(36 * METRIK, 80 * METRIK)
        Panel2.Visible = False

        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("Fatura")
        ComboBox1.Items.Add("Dekont")
        ComboBox1.Items.Add("Fis1")
        ComboBox1.Items.Add("Fis2")
        ComboBox1.Items.Add("Fis3")

        ' Index 1 preselects "Dekont".
        ComboBox1.SelectedIndex = 1

        sq = ""
        ' Reads definition row 17 of tbl_mtanim and stores its a_sdeger value in MAXFATSAT.
        sq = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sq = sq + " From tbl_mtanim "
        sq = sq + " Where  a_id = 17"
        dt = SQL_TABLO(sq, "tanim")
        MAXFATSAT = NULN(dt, 0, "a_sdeger")

        ' Called last, so the English captions overwrite designer texts after the grids and lists
        ' are built.
        Lisan(LNG)

    End Sub
    ''' <summary>
    ''' Only "E" is handled; any other language code leaves every control caption as designed.
    ''' </summary>
    Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                B_Kaydet.Text = "Save"
                Button1.Text = "Cust."
                Button10.Text = "Cust."
                Button11.Text = "Update"
                Button12.Text = "Delete"
                Button13.Text = "Exit"
                Button14.Text = "Tot."
                Button15.Text = "Totals"
                Button16.Text = "L.Upd."
                Button18.Text = "Close"
                Button2.Text = "Barcode"
                Button24.Text = "Close"
                Button3.Text = "Add"
                Button4.Text = "New"
                Button5.Text = "Save"
                Button6.Text = "L.Del"
                Button7.Text = "Prn."
                Button8.Text = "Find"
                Button9.Text = "Find"
                Label14.Text = "Tax Total"
                Label15.Text = "Grand Total"
                Label2.Text = "Date Range"
                Label22.Text = "Invoice Item Description"
                Label28.Text = "% Disc"
                Label29.Text = "Record Count"
                Label3.Text = "Choose the default price."
                Label31.Text = "Tax Total"
                Label32.Text = "Sub Total"
                Label33.Text = "Grand Total"
                Label39.Text = "Price"
                Label4.Text = "Invoice Sub Total"
                Label40.Text = "Quantity"
                Label5.Text = "Invoice Total :"
                Label7.Text = "% Tax"
                Label8.Text = "Waybill No"

                MenuItem1.Text = "Menu"
                MenuItem2.Text = "Open Keyboard"
                MenuItem3.Text = "Close Keyboard"
                MenuItem4.Text = "Invo.Menu"
                MenuItem5.Text = "Send to the center via GPRS"

                TabPage1.Text = "Purchase Invoice"
                TabPage2.Text = "List"
                TabPage3.Text = "Feature"

        End Select
    End Sub

    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Opens the customer picker modally with TextBox1 as its NESNE target. After ShowDialog
    ''' returns, this form is made visible and brought to the front again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim C As New carisec
        C.NESNE = TextBox1
        C.TopMost = True
        C.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
    End Sub

    ''' <summary>
    ''' Opens the stock picker wired to TextBox2, Label1 and TextBox3, then runs Button8's lookup on
    ''' whatever code ended up in TextBox2 so that price and tax are filled in.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim S As New stoksec, ss As String
        S.Tag = "1"
        S.NESNE = TextBox2
        S.NESNE2 = Label1
        S.NESNE3 = TextBox3
        S.TopMost = True
        S.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()


        Button8_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Resolves TextBox2 to a stock record: first by barcode or code in tbl_mstok, and if nothing
    ''' matches, through tbl_barkod to get a stock id and then tbl_mstok by that id. Results are
    ''' kept in control Tags for Button3: the stock id on TextBox2, the code on Label1 and the tax
    ''' rate on TextBox3.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim dt As New DataTable
        Dim sq As String = ""

        sq = ""
        sq = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_afiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv"
        sq = sq + " FROM tbl_mstok"
        ' Replace doubles each single quote, so typed text stays inside the SQL string literal.
        sq = sq + " WHERE (a_barkod = '" & TextBox2.Text.Replace("'", "''") & "') or (a_kod = '" & TextBox2.Text.Replace("'", "''") & "')"
        dt = SQL_TABLO(sq, "stok")

        If dt.Rows.Count = 0 Then
            sq = ""
            sq = "Select a_id, a_barkod, a_birim, a_carpan, a_sfiyat, a_kur_id"
            sq = sq + " From tbl_barkod "
            ' The second comparison also accepts a stored barcode with a leading zero; for
            ' example, typed 12345 matches 012345.
            sq = sq + " Where (a_barkod = '" & TextBox2.Text.Replace("'", "''") & "') OR (a_barkod = '0" & TextBox2.Text.Replace("'", "''") & "')"
            dt = SQL_TABLO(sq, "stok")

            sq = ""
            sq = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_afiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv"
            sq = sq + " FROM tbl_mstok"
            sq = sq + " WHERE (a_id = " & NULN(dt, 0, "a_id") & ")"
            ' The final query reuses dt, so the field reads below work the same whether the stock
            ' was found directly or through tbl_barkod.
            dt = SQL_TABLO(sq, "stok")
        End If

        TextBox2.Tag = NULA(dt, 0, "a_id")
        Label1.Tag = NULA(dt, 0, "a_kod")
        Label1.Text = NULA(dt, 0, "a_adi")
        TextBox3.Tag = NULA(dt, 0, "a_skdv")

        ' FIYAT receives the five prices in ListBox1's order, and its selection follows ListBox1.
        ' If filling or selecting throws, FIYAT shows 0.
        Try
            FIYAT.Items.Clear()

            FIYAT.Items.Add(NULD(dt, 0, "a_afiyat"))
            FIYAT.Items.Add(NULD(dt, 0, "a_sfiyat"))
            FIYAT.Items.Add(NULD(dt, 0, "a_ofiyat1"))
            FIYAT.Items.Add(NULD(dt, 0, "a_ofiyat2"))
            FIYAT.Items.Add(NULD(dt, 0, "a_ofiyat3"))
            FIYAT.SelectedIndex = ListBox1.SelectedIndex
        Catch oEx As Exception
            FIYAT.Text = "0"
        End Try


        ' Focus moves to the quantity box so the user can type it before adding.
        TextBox3.Focus()

    End Sub

    ''' <summary>
    ''' Adds the looked-up stock to kalem, or adds the typed quantity to an existing row with the
    ''' same stock id and recomputes it. Discount is computed at a 0% rate, so the net equals the
    ''' gross. Tax is net/100 × rate and the line total is net + tax, with kurus applied at each
    ''' step.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i, j As Long
        Dim si, kd, ti, kdv, yi, tt, FIY As Double
        Dim KYT As DataRow
        Dim sid As Long = 0
        Dim kod As String = ""
        Dim adi As String = ""
        Dim SFIY As Double = 0
        Dim SKDV As Double = 0
        Dim STI As Double = 0
        Dim SKD As Double = 0
        Dim SYI As Double = 0
        Dim STT As Double = 0
        Dim FIY1 As Double = 0
        Dim KDVY As Double = 0
        Dim FIY2 As Double = 0

        i = 0
        j = 0
        Dim FF As Boolean = False
        FF = False

        ' Val returns 0 for empty or non-numeric text, so such input is rejected along with an
        ' explicit 0.
        If Val(TextBox3.Text) = 0 Then
            If LNG = "E" Then
                MsgBox("It can not be quantity 0.", MsgBoxStyle.OkOnly, "Uyarı")

            Else
                MsgBox("Miktar 0 Olmamalıdır.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox3.Focus()
            Exit Sub
        End If

        sid = Val(TextBox2.Tag)
        kod = Label1.Tag
        adi = Label1.Text

        ' With no resolved stock, the empty Tag gives Val 0 and the handler returns without adding
        ' anything.
        If sid = 0 Then
            Exit Sub
        End If
        ' On a match, Exit For leaves j at that row's index, which the Else branch below uses.
        For j = 0 To kalem.Rows.Count - 1
            If NULN(kalem, j, "a_sid") = sid Then
                FF = True
                Exit For
            End If
        Next

        If FF = False Then

            ' Example for FTUR 17: quantity 2, price 100 and rate 18 give SFIY 200, SYI 36 and STT
            ' 236.
            If FTUR = 17 Then
                FIY1 = Val(FIYAT.Text)
                KDVY = Val(TextBox3.Tag)

                SFIY = Val(TextBox3.Text) * FIY1
                SFIY = kurus(SFIY, NOKTA)

                STI = SFIY / 100 * 0
                STI = kurus(STI, NOKTA)
                SKD = SFIY - STI
                SYI = SKD / 100 * KDVY
                SYI = kurus(SYI, NOKTA)
                STT = SKD + SYI
                STT = kurus(STT, NOKTA)
            End If


            ' FTUR 54 prices include tax, so the unit price is first divided by 1 + rate/100.
            ' Price 118, rate 18 and quantity 2 give FIY1 100, SFIY 200, SYI 36 and STT 236. For
            ' any FTUR other than 17 or 54, SYI and STT stay 0.
            If FTUR = 54 Then
                FIY1 = Val(FIYAT.Text)
                KDVY = Val(TextBox3.Tag)

                FIY2 = (1 + (KDVY / 100))
                FIY1 = FIY1 / FIY2

                SFIY = Val(TextBox3.Text) * FIY1
                SFIY = kurus(SFIY, NOKTA)

                STI = SFIY / 100 * 0
                STI = kurus(STI, NOKTA)
                SKD = SFIY - STI
                SYI = SKD / 100 * KDVY
                SYI = kurus(SYI, NOKTA)
                STT = SKD + SYI
                STT = kurus(STT, NOKTA)
            End If

            ' Each new line gets a_tur 10 and a_id -1. a_brfiy keeps the price as entered, which
            ' is tax-included under FTUR 54, not the net unit price.
            KYT = kalem.NewRow()
            KYT("a_tur") = 10
            KYT("a_id") = -1
            KYT("a_sira") = 0
            KYT("a_sid") = sid
            KYT("a_kod") = kod
            KYT("a_adi") = adi
            KYT("a_mik") = Val(TextBox3.Text)
            KYT("a_brfiy") = Val(FIYAT.Text)
            KYT("a_kdvy") = Val(TextBox3.Tag)
            KYT("a_kdvt") = kurus(SYI, NOKTA)
            KYT("a_isky") = 0
            KYT("a_iskt") = 0
            KYT("a_tutar") = kurus(STT, NOKTA)
            KYT("a_ack") = adi
            kalem.Rows.Add(KYT)
        Else
            ' When merging, the stored unit price replaces FIYAT and TextBox3 becomes the typed
            ' plus the stored quantity; for example, 3 typed onto an existing 2 recomputes the row
            ' for 5. The tax rate still comes from the latest lookup in TextBox3.Tag.
            If FTUR = 17 Then
                FIYAT.Text = NULD(kalem, j, "a_brfiy")

                TextBox3.Text = Val(TextBox3.Text) + NULD(kalem, j, "a_mik")
                FIY1 = Val(FIYAT.Text)
                KDVY = Val(TextBox3.Tag)

                SFIY = Val(TextBox3.Text) * FIY1
                SFIY = kurus(SFIY, NOKTA)

                STI = SFIY / 100 * 0
                STI = kurus(STI, NOKTA)
                SKD = SFIY - STI
                SYI = SKD / 100 * KDVY
                SYI = kurus(SYI, NOKTA)
                STT = SKD + SYI
                STT = kurus(STT, NOKTA)
            End If

            If FTUR = 54 Then
                FIYAT.Text = NULD(kalem, j, "a_brfiy")

                TextBox3.Text = Val(TextBox3.Text) + NULD(kalem, j, "a_mik")
                FIY1 = Val(FIYAT.Text)
                KDVY = Val(TextBox3.Tag)

                FIY2 = (1 + (KDVY / 100))
                FIY1 = FIY1 / FIY2

                SFIY = Val(TextBox3.Text) * FIY1
                SFIY = kurus(SFIY, NOKTA)

                STI = SFIY / 100 * 0
                STI = kurus(STI, NOKTA)
                SKD = SFIY - STI
                SYI = SKD / 100 * KDVY
                SYI = kurus(SYI, NOKTA)
                STT = SKD + SYI
                STT = kurus(STT, NOKTA)
            End If



            ' Only quantity, tax amount and total are rewritten; price, rate and text fields keep
            ' the values from when the row was first added.
            kalem.Rows(j)("a_mik") = Val(TextBox3.Text)
            kalem.Rows(j)("a_kdvt") = kurus(SYI, NOKTA)
            kalem.Rows(j)("a_tutar") = kurus(STT, NOKTA)
        End If

        ' The inputs are reset for the next item, with the quantity defaulting to 1, and Label6
        ' shows the new grand total.
        FIYAT.Text = ""
        FIYAT.Items.Clear()
        TextBox2.Text = ""
        TextBox2.Tag = ""
        Label1.Text = ""
        Label1.Tag = ""
        TextBox3.Text = "1"
        TextBox3.Tag = ""
        TextBox2.Focus()
        Label6.Text = Toplam_Bul("a_tutar")

    End Sub

    ''' <summary>
    ''' Removes the kalem row at DGS's current row number. If there is no current cell or the index
    ''' is out of range, the exception ends the handler before the total is refreshed.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim i As Long = 0
        Try
            i = DGS.CurrentCell.RowNumber
            kalem.Rows.RemoveAt(i)
        Catch oEx As Exception
            Exit Sub
        End Try
        Label6.Text = Toplam_Bul("a_tutar")
    End Sub

    ''' <summary>
    ''' Enter in the code box looks up the stock and adds it with the current quantity in one step.
    ''' Marking the key handled stops it from reaching the text box.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Button8_Click(sender, New EventArgs)
            Button3_Click(sender, New EventArgs)
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub

    ''' <summary>
    ''' Starts a new invoice by clearing the customer, the item inputs, TextBox5 and every kalem
    ''' row. Toplam_Bul on the emptied table yields the zero total stored in both Label6's Text and
    ''' Tag. The totals labels and Label5.Tag go back to 0, and Button1 is enabled again so a
    ''' customer can be picked.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TextBox1.Text = ""
        TextBox1.Tag = ""
        TextBox2.Text = ""
        TextBox2.Tag = ""
        TextBox3.Text = ""
        TextBox3.Tag = ""
        TextBox5.Text = ""
        Label1.Text = ""
        Label1.Tag = ""
        FIYAT.Text = ""
        FIYAT.Items.Clear()
        kalem.Rows.Clear()
        Label5.Tag = "0"
        Label6.Text = Toplam_Bul("a_tutar")
        Label6.Tag = Label6.Text
        Label16.Text = "0"
        Label18.Text = "0"
        Label19.Text = "0"

        Button1.Enabled = True

    End Sub


End Class
