' Drives a waybill entry form. Load builds the header and line grids, the price-tier list and the
' in-memory kalem line table, and reads a line limit from the definitions table. A stock lookup
' (Button8, reached from the stock dialog or from Enter in TextBox2) puts the stock id, code, name
' and tax rate into TextBox2.Tag, Label1.Tag, Label1.Text and TextBox3.Tag, and puts four prices
' into FIYAT. Button3 then turns those values and the quantity in TextBox3 into a kalem row, or
' merges them into an existing row. Because the Tags carry state from lookup to add, the lookup
' must run first, and the add clears the Tags afterwards. Button6 removes a line, Button4 clears
' everything, and each of them, like Button3, refreshes the total shown in Label6.
Option Strict Off
Option Explicit On
Imports System.Drawing

Partial Public Class fatparirs
    Inherits System.Windows.Forms.Form

    '--------------
    Private Sub fatparirs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SQLYAZI As String = ""
        Dim TANIM As DataTable

        TANIM = New DataTable()


        ' Both language branches bind the same field names and differ only in their headers. The
        ' grids therefore work the same in either language, and the price list has the same four
        ' entries in both.
        If LNG = "E" Then
            Dim Izg1cari As IZGARA
            Izg1cari = New IZGARA
            ' Each IZGARA is named with Yeni and then given header, field and width entries
            ' through Kolon_Ekle, in display order. It is then passed to Yukle with its grid.
            ' Widths are multiples of METRIK, and a_tur, a_id and a_cid get a width of 0.
            Izg1cari.Yeni("fmas")
            Izg1cari.Kolon_Ekle("Type", "a_tur", 0 * METRIK)
            Izg1cari.Kolon_Ekle("Id", "a_id", 0 * METRIK)
            Izg1cari.Kolon_Ekle("Cid", "a_cid", 0 * METRIK)
            Izg1cari.Kolon_Ekle("Date", "a_tarih", 40 * METRIK)
            Izg1cari.Kolon_Ekle("C.Code", "a_kod", 40 * METRIK)
            Izg1cari.Kolon_Ekle("C.Name", "a_adi", 80 * METRIK)
            Izg1cari.Kolon_Ekle("Amount", "a_ttop", 60 * METRIK)
            Izg1cari.Kolon_Ekle("Sub Tot", "a_tara", 60 * METRIK)
            Izg1cari.Kolon_Ekle("Tax", "a_tkdv", 60 * METRIK)
            Izg1cari.Kolon_Ekle("Disc", "a_tisk", 60 * METRIK)
            Izg1cari.Kolon_Ekle("DocNo", "a_belge", 60 * METRIK)
            Izg1cari.Kolon_Ekle("Nots", "a_ack", 60 * METRIK)
            Izg1cari.Kolon_Ekle("%Disc ", "a_isk", 60 * METRIK)
            Izg1cari.Kolon_Ekle("Wyb.No", "a_irsno", 60 * METRIK)
            Izg1cari.Yukle(DG0)
            '-------------
            Dim Izg1s As IZGARA
            Izg1s = New IZGARA
            ' The line grid uses the name "kalem", which is also the name of the DataTable that is
            ' later bound to DGS with the same field names.
            Izg1s.Yeni("kalem")
            Izg1s.Kolon_Ekle("Type", "a_tur", 0 * METRIK)
            Izg1s.Kolon_Ekle("İd", "a_id", 0 * METRIK)
            Izg1s.Kolon_Ekle("Line", "a_sira", 0 * METRIK)
            Izg1s.Kolon_Ekle("Stock ID", "a_sid", 0 * METRIK)
            Izg1s.Kolon_Ekle("S.Code", "a_kod", 30 * METRIK)
            Izg1s.Kolon_Ekle("S.Name", "a_adi", 80 * METRIK)
            Izg1s.Kolon_Ekle("Quant", "a_mik", 30 * METRIK)
            Izg1s.Kolon_Ekle("Price", "a_brfiy", 40 * METRIK)
            Izg1s.Kolon_Ekle("%Tax", "a_kdvy", 30 * METRIK)
            Izg1s.Kolon_Ekle("Tax Tot", "a_kdvt", 50 * METRIK)
            Izg1s.Kolon_Ekle("%Disc", "a_isky", 30 * METRIK)
            Izg1s.Kolon_Ekle("Disc Tot", "a_iskt", 50 * METRIK)
            Izg1s.Kolon_Ekle("Amount", "a_tutar", 60 * METRIK)
            Izg1s.Kolon_Ekle("L.Nots", "a_ack", 100 * METRIK)
            Izg1s.Yukle(DGS)


            ' ListBox1's index chooses which of the four prices Button8 selects in FIYAT. Index 0,
            ' the sales price, is the default.
            ListBox1.Items.Clear()
            ListBox1.Items.Add("(1) Sales Price      ")
            ListBox1.Items.Add("(2) Special Price (1)")
            ListBox1.Items.Add("(3) Special Price (2)")
            ListBox1.Items.Add("(4) Special Price (3)")
            ListBox1.SelectedIndex = 0

        Else
            Dim IzgMaster As IZGARA
            IzgMaster = New IZGARA
            IzgMaster.Yeni("fmas")
            IzgMaster.Kolon_Ekle("Türü", "a_tur", 0 * METRIK)
            IzgMaster.Kolon_Ekle("Id", "a_id", 0 * METRIK)
            IzgMaster.Kolon_Ekle("Cid", "a_cid", 0 * METRIK)
            IzgMaster.Kolon_Ekle("Tarih", "a_tarih", 40 * METRIK)
            IzgMaster.Kolon_Ekle("C.Kod", "a_kod", 40 * METRIK)
            IzgMaster.Kolon_Ekle("C.Adi", "a_adi", 80 * METRIK)
            IzgMaster.Kolon_Ekle("Tutar", "a_ttop", 60 * METRIK)
            IzgMaster.Kolon_Ekle("Ara Top", "a_tara", 60 * METRIK)
            IzgMaster.Kolon_Ekle("Kdv", "a_tkdv", 60 * METRIK)
            IzgMaster.Kolon_Ekle("İsk", "a_tisk", 60 * METRIK)
            IzgMaster.Kolon_Ekle("BelgeNo", "a_belge", 60 * METRIK)
            IzgMaster.Kolon_Ekle("Açıklama", "a_ack", 60 * METRIK)
            IzgMaster.Kolon_Ekle("İsk % ", "a_isk", 60 * METRIK)
            IzgMaster.Kolon_Ekle("Irs.No", "a_irsno", 60 * METRIK)
            IzgMaster.Yukle(DG0)
            '-------------
            Dim Izg1s As IZGARA
            Izg1s = New IZGARA
            Izg1s.Yeni("kalem")
            Izg1s.Kolon_Ekle("Tür", "a_tur", 0 * METRIK)
            Izg1s.Kolon_Ekle("İd", "a_id", 0 * METRIK)
            Izg1s.Kolon_Ekle("Sira", "a_sira", 0 * METRIK)
            Izg1s.Kolon_Ekle("Stok ID", "a_sid", 0 * METRIK)
            Izg1s.Kolon_Ekle("S.Kod", "a_kod", 30 * METRIK)
            Izg1s.Kolon_Ekle("S.Adı", "a_adi", 80 * METRIK)
            Izg1s.Kolon_Ekle("Mik", "a_mik", 30 * METRIK)
            Izg1s.Kolon_Ekle("Br.Fiy", "a_brfiy", 40 * METRIK)
            Izg1s.Kolon_Ekle("Kdv%", "a_kdvy", 30 * METRIK)
            Izg1s.Kolon_Ekle("Kdv Tut", "a_kdvt", 50 * METRIK)
            Izg1s.Kolon_Ekle("İsk%", "a_isky", 30 * METRIK)
            Izg1s.Kolon_Ekle("İsk Tut", "a_iskt", 50 * METRIK)
            Izg1s.Kolon_Ekle("Tutar", "a_tutar", 60 * METRIK)
            Izg1s.Kolon_Ekle("S.Ack", "a_ack", 100 * METRIK)
            Izg1s.Yukle(DGS)

            ListBox1.Items.Clear()
            ListBox1.Items.Add("(1) Satış Fiyatı  ")
            ListBox1.Items.Add("(2) Özel Fiyat (1)")
            ListBox1.Items.Add("(3) Özel Fiyat (2)")
            ListBox1.Items.Add("(4) Özel Fiyat (3)")
            ListBox1.SelectedIndex = 0


        End If

        ' kalem gets fourteen columns whose names match the fields bound to DGS. Columns.Add
        ' throws on a duplicate name, so this setup can run only once per kalem instance.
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

        kalem.TableName = ("kalem")
        Dim myRow As DataRow
        myRow = kalem.NewRow()
        myRow("a_tur") = 0
        myRow("a_id") = 0
        myRow("a_sira") = 0
        myRow("a_sid") = 0
        myRow("a_kod") = ""
        myRow("a_adi") = ""
        myRow("a_mik") = 0
        myRow("a_brfiy") = 0
        myRow("a_kdvy") = 0
        myRow("a_kdvt") = 0
        myRow("a_isky") = 0
        myRow("a_iskt") = 0
        myRow("a_tutar") = 0
        myRow("a_ack") = ""

        ' With DGS bound to kalem, rows that Button3 adds and rows that Button6 removes appear in
        ' the grid without further calls.
        DGS.DataSource = kalem
        ' Both panels are sized and placed in METRIK units and start hidden.
        Panel4.Size = New System.Drawing.Size(223 * METRIK, 141 * METRIK)
        Panel4.Location = New System.Drawing.Point(3 * METRIK, 48 * METRIK)
        Panel4.Visible = False

        Panel2.Size = New System.Drawing.Size(172 * METRIK, 98 * METRIK)
        Panel2.Location = New System.Drawing.Point(36 * METRIK, 80 * METRIK)
        Panel2.Visible = False

        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("Fatura")
        ComboBox1.Items.Add("Dekont")
        ComboBox1.Items.Add("Fis1")
        ComboBox1.Items.Add("Fis2")
        ComboBox1.Items.Add("Fis3")
        ' Index 1 preselects "Dekont" from the five document types.
        ComboBox1.SelectedIndex = 1

        ' The definitions row with a_id 17 supplies a_sdeger as MAXFATSAT, the line count that
        ' Button3 compares with kalem.Rows.Count before adding.
        SQLYAZI = "" : SQLYAZI = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQLYAZI = SQLYAZI & " From tbl_mtanim "
        SQLYAZI = SQLYAZI & " Where  a_id = 17"
        TANIM = SQL_TABLO(SQLYAZI, "tanim")
        MAXFATSAT = NULN(TANIM, 0, "a_sdeger")
        ' Lisan runs last, after the grids and lists are built, and sets the remaining control
        ' texts for the language.
        Lisan(LNG)

    End Sub
    ''' <summary>
    ''' Only "E" is handled. For any other value, every control text stays as it was.
    ''' </summary>
    Public Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                Me.Text = "Waybill Registration"
                MenuItem1.Text = "Menu"
                MenuItem2.Text = "Open Keyboard"
                MenuItem3.Text = "Close Keyboard"
                TabPage1.Text = "Waybill"
                TabPage2.Text = "List"
                TabPage3.Text = "Property"
                Button1.Text = "Current"
                Button2.Text = "Barcode"
                Button8.Text = "Find"
                Button3.Text = "Ins"
                Button4.Text = "New"
                Button5.Text = "Save"
                Button16.Text = "L.Upd"
                Button6.Text = "L.Del"
                Button7.Text = "Prn"
                Button14.Text = "Tot"
                Button13.Text = "Exit"
                Label5.Text = "Waybill Total : "
                Label22.Text = "Waybill Item Description"
                Label7.Text = "%Tax"
                Label28.Text = "%Desc"
                Label39.Text = "Price"
                Label40.Text = "Quantity"
                B_Gizle.Text = "Hide"
                B_Kaydet.Text = "Save"
                Label4.Text = "Waybill Sub Total"
                Label14.Text = "Tax Total"
                Label15.Text = "Grand Total"
                Button18.Text = "Close"
                Label2.Text = "Date Range"
                Button10.Text = "Current"
                Button9.Text = "Find"
                Label29.Text = "Record Count"
                Label31.Text = "Tax Total"
                Label32.Text = "Sub Total"
                Label33.Text = "Grand Total"
                Button24.Text = "Close"

                Button11.Text = "Edit"
                Button12.Text = "Delete"
                Button15.Text = "Totals"

                Label3.Text = "Choose the default price."
                Label8.Text = "Waybill No"

        End Select
    End Sub
    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    '---------------------------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The customer dialog gets TextBox1 as NESNE and is shown modally. When it closes, the
        ' form is made visible and brought to the front again.
        Dim diyalog As New carisec()
        diyalog.NESNE = TextBox1
        diyalog.TopMost = True
        diyalog.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The stock dialog gets TextBox2, Label1 and TextBox3, plus a Tag of "1". After it closes,
        ' Button8_Click runs, so whatever code TextBox2 then holds is looked up at once.
        Dim diyalog As New stoksec()
        diyalog.Tag = "1"
        diyalog.NESNE = TextBox2
        diyalog.NESNE2 = Label1
        diyalog.NESNE3 = TextBox3
        diyalog.TopMost = True
        diyalog.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
        Button8_Click(sender, e)
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim TANIM As DataTable
        TANIM = New DataTable()
        Dim SQLYAZI As String = ""
        ' Single quotes are doubled so the typed text can sit inside the quoted SQL literals
        ' below.
        Dim aranan As String = Replace(TextBox2.Text, "'", "''")
        SQLYAZI = "" : SQLYAZI = ""
        SQLYAZI = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv"
        SQLYAZI = SQLYAZI & " FROM tbl_mstok"
        ' The first attempt matches the text against either the stock barcode or the stock code.
        SQLYAZI = SQLYAZI & " WHERE (a_barkod = '" & aranan & "') or (a_kod = '" & aranan & "')"
        TANIM = SQL_TABLO(SQLYAZI, "stok")
        If TANIM.Rows.Count = 0 Then


            ' The fallback searches tbl_barkod for the text as typed or with a leading "0", so
            ' "12345" also matches "012345". The a_id of that row is then used as the tbl_mstok id
            ' in the next query.
            SQLYAZI = "" : SQLYAZI = "Select a_id, a_barkod, a_birim, a_carpan, a_sfiyat, a_kur_id"
            SQLYAZI = SQLYAZI & " From tbl_barkod "
            SQLYAZI = SQLYAZI & " Where (a_barkod = '" & aranan & "') OR (a_barkod = '0" & aranan & "')"
            TANIM = SQL_TABLO(SQLYAZI, "stok")

            SQLYAZI = "" : SQLYAZI = ""
            SQLYAZI = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv"
            SQLYAZI = SQLYAZI & " FROM tbl_mstok"
            SQLYAZI = SQLYAZI & " WHERE (a_id = " & NULN(TANIM, 0, "a_id") & ")"
            TANIM = SQL_TABLO(SQLYAZI, "stok")
        End If

        ' These Tags hand the lookup to Button3: TextBox2.Tag holds the stock id, Label1.Tag the
        ' code and TextBox3.Tag the tax rate in percent.
        TextBox2.Tag = NULA(TANIM, 0, "a_id")
        Label1.Tag = NULA(TANIM, 0, "a_kod")
        Label1.Text = NULA(TANIM, 0, "a_adi")
        TextBox3.Tag = NULA(TANIM, 0, "a_skdv")
        Try

            ' The four prices are added in the same order as the tiers in ListBox1, so the two
            ' lists share indexes.
            FIYAT.Items.Clear()
            FIYAT.Items.Add(NULD(TANIM, 0, "a_sfiyat"))
            FIYAT.Items.Add(NULD(TANIM, 0, "a_ofiyat1"))
            FIYAT.Items.Add(NULD(TANIM, 0, "a_ofiyat2"))
            FIYAT.Items.Add(NULD(TANIM, 0, "a_ofiyat3"))
            ' The price tier follows the row chosen in ListBox1, which lists the same four
            ' prices. If the selection has no matching entry, setting SelectedIndex throws and the
            ' catch falls back to a price of 0.
            FIYAT.SelectedIndex = ListBox1.SelectedIndex

        Catch ex As Exception
            FIYAT.Text = "0"
        End Try
        ' Focus moves to the quantity box, ready for Button3.
        TextBox3.Focus()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim a_stockid As Long = 0
        Dim a_stokcode As String = ""
        Dim a_stokname As String = ""

        Dim a_wfprice As Double = 0
        Dim a_wftax As Double = 0
        Dim a_wfdisc As Double = 0

        Dim a_wgrand As Double = 0
        Dim a_wsub As Double = 0
        Dim a_wtax As Double = 0

        Dim a_wline As Long = 0

        Dim bulundu As Boolean = False

        ' Val returns 0 for empty or non-numeric text, so those entries are rejected here as well
        ' as a literal zero.
        If Val(TextBox3.Text) = 0 Then
            If LNG = "E" Then
                MsgBox("It can not be quantity 0.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Miktar 0 Olmamalıdır.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox3.Focus()
            Exit Sub
        End If

        If (kalem.Rows.Count = MAXFATSAT) Then
            If LNG = "E" Then
                MsgBox("Number of lines printed Exceeded.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Yazdırılacak Satır Sayısı Aşılyor.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
        End If

        ' An empty Tag gives a stock id of 0. Without a lookup since the last add or reset, the
        ' method therefore stops at the next check and adds nothing.
        a_stockid = Val(TextBox2.Tag)
        a_stokcode = Label1.Tag
        a_stokname = Label1.Text

        If a_stockid = 0 Then Exit Sub

        Dim i As Long = 0
        ' Exit For leaves i on the matching row, and the merge branch below uses i as that row's
        ' index.
        For i = 0 To kalem.Rows.Count - 1
            If NULN(kalem, i, "a_sid") = a_stockid Then
                bulundu = True
                Exit For
            End If
        Next

        If Not bulundu Then

            ' The price is treated as tax-inclusive. The gross amount is quantity times price,
            ' rounded through kurus with NOKTA, and the tax is then split out of it.
            a_wfprice = Val(TextBox3.Text) * Val(FIYAT.Text)
            a_wfprice = kurus(a_wfprice, NOKTA)

            ' The discount is fixed at 0, so the subtotal equals the gross amount.
            a_wfdisc = 0
            a_wfdisc = kurus(a_wfdisc, NOKTA)

            a_wsub = a_wfprice - a_wfdisc
            ' This step takes the net amount out of the gross. For example, 2 units at 59 with 18%
            ' tax give 118 gross; 118 / 1.18 = 100 net goes to a_tutar, and 118 - 100 = 18 goes to
            ' a_kdvt.
            a_wgrand = a_wsub / ((Val(TextBox3.Tag) / 100) + 1)
            a_wgrand = kurus(a_wgrand, NOKTA)
            a_wtax = a_wsub - a_wgrand
            a_wtax = kurus(a_wtax, NOKTA)

            Dim myRow As DataRow
            myRow = kalem.NewRow()
            ' New rows are stored with a_tur 40, a_id -1 and a_sira 0, and the stock name doubles
            ' as the line note.
            myRow("a_tur") = 40
            myRow("a_id") = -1
            myRow("a_sira") = 0
            myRow("a_sid") = a_stockid
            myRow("a_kod") = a_stokcode
            myRow("a_adi") = a_stokname
            myRow("a_mik") = Val(TextBox3.Text)
            myRow("a_brfiy") = Val(FIYAT.Text)
            myRow("a_kdvy") = Val(TextBox3.Tag)
            myRow("a_kdvt") = kurus(a_wtax, NOKTA)
            myRow("a_isky") = 0
            myRow("a_iskt") = 0
            myRow("a_tutar") = kurus(a_wgrand, NOKTA)
            myRow("a_ack") = a_stokname
            kalem.Rows.Add(myRow)
        Else
            ' When the stock is already on the waybill, that row's stored unit price replaces the
            ' FIYAT choice and the quantities add up. With 2 on the row and 3 entered, for
            ' example, the row becomes 5. Tax and amount are then recomputed for the whole 5,
            ' using the tax rate from the current lookup; a_brfiy and a_kdvy on the row stay
            ' unchanged.
            FIYAT.Text = NULD(kalem, i, "a_brfiy")
            TextBox3.Text = Val(TextBox3.Text) + NULD(kalem, i, "a_mik")

            a_wfprice = Val(TextBox3.Text) * Val(FIYAT.Text)
            a_wfprice = kurus(a_wfprice, NOKTA)

            a_wfdisc = 0
            a_wfdisc = kurus(a_wfdisc, NOKTA)

            a_wsub = a_wfprice - a_wfdisc
            a_wgrand = a_wsub / ((Val(TextBox3.Tag) / 100) + 1)
            a_wgrand = kurus(a_wgrand, NOKTA)
            a_wtax = a_wsub - a_wgrand
            a_wtax = kurus(a_wtax, NOKTA)

            kalem.Rows(i)("a_mik") = Val(TextBox3.Text)
            kalem.Rows(i)("a_kdvt") = kurus(a_wtax, NOKTA)
            kalem.Rows(i)("a_tutar") = kurus(a_wgrand, NOKTA)
        End If

        ' Inputs are reset and the quantity goes back to "1", so the next item needs only a code.
        ' Clearing the Tags makes Button3 stop at the stock id check until a new lookup runs.
        FIYAT.Text = ""
        FIYAT.Items.Clear()
        TextBox2.Text = "" : TextBox2.Tag = ""
        Label1.Text = "" : Label1.Tag = ""
        TextBox3.Text = "1" : TextBox3.Tag = ""
        TextBox2.Focus()
        ' Label6 is refreshed from Toplam_Bul over the net amount and tax columns after every add
        ' or merge.
        Label6.Text = Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt")

    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim a_wline As Long = 0
        Try
            ' The grid's current row number is used directly as the kalem row index, which relies
            ' on the two keeping the same order. Any exception, such as having no current cell,
            ' leaves the lines and Label6 unchanged.
            a_wline = DGS.CurrentCell.RowNumber
            kalem.Rows.RemoveAt(a_wline)
        Catch ex As Exception
            Exit Sub
        End Try
        Label6.Text = Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt")
    End Sub
    Private Sub TextBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        ' Enter runs the lookup and then the add in one keystroke. Setting Handled keeps the key
        ' from being processed further by the text box.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Button8_Click(sender, New System.EventArgs)
            Button3_Click(sender, New System.EventArgs)
        End If
    End Sub
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub
    '---------------------------------------------------------------------------------------
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Starts a new waybill: inputs, Tags, the price list and every kalem row are cleared.
        TextBox2.Text = "" : TextBox2.Tag = ""
        ' Unlike after an add, the quantity is left empty here, so Button3 rejects the next add
        ' until a quantity is typed.
        TextBox3.Text = "" : TextBox3.Tag = ""
        Label1.Text = "" : Label1.Tag = ""
        FIYAT.Text = ""
        FIYAT.Items.Clear()
        kalem.Rows.Clear()
        Label5.Tag = "0"
        ' Label6 is taken from Toplam_Bul over a_tutar alone on the now-empty table and copied
        ' into Label6.Tag. The other total labels are reset to "0", and Button1 is enabled again.
        Label6.Text = Toplam_Bul("a_tutar")
        Label6.Tag = Label6.Text
        Label16.Text = "0"
        Label18.Text = "0"
        Label19.Text = "0"
        Button1.Enabled = True
    End Sub
End Class
