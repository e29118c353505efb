' Runs a quick retail sales screen. On load it lays out two grids, one for document headers and
' one bound to the in-memory kalem line table, and fills the price-level, document-type and
' payment-type pickers. It also reads the line limit from settings and applies English captions
' when LNG is "E". A stock item is picked through a dialog or by typing a code or barcode;
' Button8_Click resolves it into tag and label fields, and Button3_Click turns those fields into a
' new line or adds to a matching one. Label6 is recomputed after each add and delete, and
' Button4_Click clears everything for a new document.
Imports talvilor.Module1
Imports System
Imports System.Data
Imports System.Data.SqlServerCe

Partial Public Class fatpar
    Inherits System.Windows.Forms.Form

 
    ''' <summary>
    ''' Builds both grid layouts, the line table schema and the picker lists before the user can
    ''' enter anything, so Button3_Click and Button8_Click can rely on kalem's columns and on
    ''' ListBox1 and ComboBox3 having a selection.
    ''' </summary>
    Private Sub fatpar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SQLCOMUT As String = ""

        Dim IZG0, IZGS As IZGARA
        Dim Dr1 As DataRow
        Dim oku As DataTable = New DataTable

        ' Both branches set up the same grid columns in the same order and differ only in caption
        ' language. Columns given a width of 0 * METRIK hold ids and type codes that the grid
        ' carries but does not show.
        If LNG = "E" Then
            IZG0 = New IZGARA
            IZG0.Yeni("fmas")
            IZG0.Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
            IZG0.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            IZG0.Kolon_Ekle("Cid", "a_cid", 0 * METRIK, "")
            IZG0.Kolon_Ekle("Date", "a_tarih", 40 * METRIK, "")
            IZG0.Kolon_Ekle("C.Code", "a_kod", 40 * METRIK, "")
            IZG0.Kolon_Ekle("C.Name", "a_adi", 80 * METRIK, "")
            IZG0.Kolon_Ekle("Amount", "a_ttop", 60 * METRIK, "")
            IZG0.Kolon_Ekle("Sub Tot", "a_tara", 60 * METRIK, "")
            IZG0.Kolon_Ekle("Tax", "a_tkdv", 60 * METRIK, "")
            IZG0.Kolon_Ekle("Disc", "a_tisk", 60 * METRIK, "")
            IZG0.Kolon_Ekle("DocNo", "a_belge", 60 * METRIK, "")
            IZG0.Kolon_Ekle("Nots", "a_ack", 60 * METRIK, "")
            IZG0.Kolon_Ekle("%Disc ", "a_isk", 60 * METRIK, "")
            IZG0.Kolon_Ekle("Wybl.No", "a_irsno", 60 * METRIK, "")
            IZG0.Yukle(DG0)

            IZGS = New IZGARA
            IZGS.Yeni("kalem")
            IZGS.Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
            IZGS.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            IZGS.Kolon_Ekle("Line", "a_sira", 0 * METRIK, "")
            IZGS.Kolon_Ekle("Stock ID", "a_sid", 0 * METRIK, "")
            IZGS.Kolon_Ekle("S.Code", "a_kod", 30 * METRIK, "")
            IZGS.Kolon_Ekle("S.Name", "a_adi", 80 * METRIK, "")
            IZGS.Kolon_Ekle("Quant.", "a_mik", 30 * METRIK, "")
            IZGS.Kolon_Ekle("Price", "a_brfiy", 40 * METRIK, "")
            IZGS.Kolon_Ekle("%Tax", "a_kdvy", 30 * METRIK, "")
            IZGS.Kolon_Ekle("Tax Tot", "a_kdvt", 50 * METRIK, "")
            IZGS.Kolon_Ekle("%Disc", "a_isky", 30 * METRIK, "")
            IZGS.Kolon_Ekle("Disc Tot", "a_iskt", 50 * METRIK, "")
            IZGS.Kolon_Ekle("Amount", "a_tutar", 60 * METRIK, "")
            IZGS.Kolon_Ekle("L.Nots", "a_ack", 100 * METRIK, "")
            IZGS.Yukle(DGS)

            ' The four entries follow the order in which Button8_Click fills FIYAT (sales price,
            ' then the three special prices), so the selected index here chooses which stored
            ' price a scanned item uses by default.
            ListBox1.Items.Clear()
            ListBox1.Items.Add("(1) Sales Price      ")
            ListBox1.Items.Add("(2) Special Price (1)")
            ListBox1.Items.Add("(3) Special Price (2)")
            ListBox1.Items.Add("(4) Special Price (3)")
            ListBox1.SelectedIndex = 0
        Else
            IZG0 = New IZGARA
            IZG0.Yeni("fmas")
            IZG0.Kolon_Ekle("Türü", "a_tur", 0 * METRIK, "")
            IZG0.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            IZG0.Kolon_Ekle("Cid", "a_cid", 0 * METRIK, "")
            IZG0.Kolon_Ekle("Tarih", "a_tarih", 40 * METRIK, "")
            IZG0.Kolon_Ekle("C.Kod", "a_kod", 40 * METRIK, "")
            IZG0.Kolon_Ekle("C.Adi", "a_adi", 80 * METRIK, "")
            IZG0.Kolon_Ekle("Tutar", "a_ttop", 60 * METRIK, "")
            IZG0.Kolon_Ekle("Ara Top", "a_tara", 60 * METRIK, "")
            IZG0.Kolon_Ekle("Kdv", "a_tkdv", 60 * METRIK, "")
            IZG0.Kolon_Ekle("İsk", "a_tisk", 60 * METRIK, "")
            IZG0.Kolon_Ekle("BelgeNo", "a_belge", 60 * METRIK, "")
            IZG0.Kolon_Ekle("Açıklama", "a_ack", 60 * METRIK, "")
            IZG0.Kolon_Ekle("İsk % ", "a_isk", 60 * METRIK, "")
            IZG0.Kolon_Ekle("Irs.No", "a_irsno", 60 * METRIK, "")
            IZG0.Yukle(DG0)

            IZGS = New IZGARA
            IZGS.Yeni("kalem")
            IZGS.Kolon_Ekle("Tür", "a_tur", 0 * METRIK, "")
            IZGS.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            IZGS.Kolon_Ekle("Sira", "a_sira", 0 * METRIK, "")
            IZGS.Kolon_Ekle("Stok ID", "a_sid", 0 * METRIK, "")
            IZGS.Kolon_Ekle("S.Kod", "a_kod", 30 * METRIK, "")
            IZGS.Kolon_Ekle("S.Adı", "a_adi", 80 * METRIK, "")
            IZGS.Kolon_Ekle("Mik", "a_mik", 30 * METRIK, "")
            IZGS.Kolon_Ekle("Br.Fiy", "a_brfiy", 40 * METRIK, "")
            IZGS.Kolon_Ekle("Kdv%", "a_kdvy", 30 * METRIK, "")
            IZGS.Kolon_Ekle("Kdv Tut", "a_kdvt", 50 * METRIK, "")
            IZGS.Kolon_Ekle("İsk%", "a_isky", 30 * METRIK, "")
            IZGS.Kolon_Ekle("İsk Tut", "a_iskt", 50 * METRIK, "")
            IZGS.Kolon_Ekle("Tutar", "a_tutar", 60 * METRIK, "")
            IZGS.Kolon_Ekle("S.Ack", "a_ack", 100 * METRIK, "")
            IZGS.Yukle(DGS)

            ListBox1.Items.Clear()
            ListBox1.Items.Add("(1) Satış Fiyatı  ")
            ListBox1.Items.Add("(2) Özel Fiyat (1)")
            ListBox1.Items.Add("(3) Özel Fiyat (2)")
            ListBox1.Items.Add("(4) Özel Fiyat (3)")
            ListBox1.SelectedIndex = 0
        End If

        'Sanal Kalem Tablosu Kolonları
        kalem.Columns.Add("a_tur", GetType(System.Int64))     'tür
        kalem.Columns.Add("a_id", GetType(System.Int64))      'dkm id
        kalem.Columns.Add("a_sira", GetType(System.Int64))     'sıra
        kalem.Columns.Add("a_sid", GetType(System.Int64))       'stok id
        kalem.Columns.Add("a_kod", GetType(System.String))      'stok kodu
        kalem.Columns.Add("a_adi", GetType(System.String))      'a_adi
        kalem.Columns.Add("a_mik", GetType(System.Double))      'Miktar
        kalem.Columns.Add("a_brfiy", GetType(System.Double))    'BRFIY
        kalem.Columns.Add("a_kdvy", GetType(System.Double))      'kdv yüzdesi
        kalem.Columns.Add("a_kdvt", GetType(System.Double))      'kdv tutarı
        kalem.Columns.Add("a_isky", GetType(System.Double))      'isk yüzdesi
        kalem.Columns.Add("a_iskt", GetType(System.Double))    'isk tutarı
        kalem.Columns.Add("a_tutar", GetType(System.Double))    'kdv dahil tutar
        kalem.Columns.Add("a_ack", GetType(System.String))    'ack
        kalem.TableName = "kalem"

        Dr1 = kalem.NewRow()
        Dr1.Item("a_tur") = 0
        Dr1.Item("a_id") = 0
        Dr1.Item("a_sira") = 0
        Dr1.Item("a_sid") = 0
        Dr1.Item("a_kod") = ""
        Dr1.Item("a_adi") = ""
        Dr1.Item("a_mik") = 0
        Dr1.Item("a_brfiy") = 0
        Dr1.Item("a_kdvy") = 0
        Dr1.Item("a_kdvt") = 0
        Dr1.Item("a_isky") = 0
        Dr1.Item("a_iskt") = 0
        Dr1.Item("a_tutar") = 0
        Dr1.Item("a_ack") = ""

        ' DGS is bound directly to kalem, so rows added or removed in the table show up in the
        ' grid, and grid row numbers are used as table row indexes in Button6_Click.
        DGS.DataSource = kalem
        ' Sizes and positions scale with METRIK, as the grid column widths do. Both panels start
        ' hidden.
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
        ' The document type starts on the second entry ("Dekont"), not the first.
        ComboBox1.SelectedIndex = 1

        ComboBox3.Items.Clear()
        ComboBox3.Items.Add(XL_Nakit)
        ComboBox3.Items.Add(XL_Kredi)
        ComboBox3.Items.Add(XL_Cek)
        ComboBox3.Items.Add(XL_Senet)

        ComboBox3.SelectedIndex = 0

        ' Buradan Satırlar Max
        SQLCOMUT = ""
        SQLCOMUT = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQLCOMUT &= " From tbl_mtanim "
        SQLCOMUT &= " Where  a_id = 17"
        oku = SQL_TABLO(SQLCOMUT, "tanim")
        MAXFATSAT = NULN(oku, 0, "a_sdeger")
        D2.CustomFormat = "dd.MM.yyyy"
        D3.CustomFormat = "dd.MM.yyyy"
        D4.CustomFormat = "dd.MM.yyyy"
        ' Called last so the English captions overwrite the designer texts once all controls are
        ' set up.
        Lisan(LNG)
    End Sub

    ''' <summary>
    ''' Only the "E" case changes anything. For any other value the controls keep their designer
    ''' texts, which are the Turkish ones.
    ''' </summary>
    Public Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                Me.Text = "Fast Sales Invoice (Retail)"

                MenuItem1.Text = "Menu"
                MenuItem2.Text = "Open Keyboard"
                MenuItem3.Text = "Close Keyboard"
                MenuItem4.Text = "Invoice Menu"
                MenuItem5.Text = "New"
                MenuItem6.Text = "Save"
                MenuItem7.Text = "Update Line"
                MenuItem8.Text = "Delete Line"
                MenuItem9.Text = "Print"
                MenuItem10.Text = "Totals"
                MenuItem11.Text = "Collection"
                MenuItem12.Text = "Exit"

                TabPage1.Text = "Invoice"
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
                Label5.Text = "Invoice Total : "
                Label22.Text = "Invoice Item Description"
                Label7.Text = "%Tax"
                Label28.Text = "%Desc"
                Label39.Text = "Price"
                Label40.Text = "Quantity"

                ' Yukardaki Tuslar İcin 
                B_Gizle.Text = "Hide"
                B_Kaydet.Text = "Save"

                'Toplamlar Panel
                Label4.Text = "Invoice Sub Total"
                Label14.Text = "Tax Total"
                Label15.Text = "Grand Total"
                Button18.Text = "Close"

                'Tahsilatlar Panel
                Label41.Text = "Type of Collection"
                Label25.Text = "Nots"
                Label26.Text = "Amount"
                Label42.Text = "Date"
                Label43.Text = "Borrower"
                Label44.Text = "Doc.No"
                Label45.Text = "Bank"
                Label46.Text = "Branch"
                Button20.Text = "Save"
                Button21.Text = "Exit"
                Button26.Text = "<-Balance"
                'Resulting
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

                'Ufak Notlar
                Label3.Text = "Choose the default price."
                Label8.Text = "Waybill No"


        End Select

    End Sub

    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the customer picker modally and points it at TextBox1. Once it closes, this form is
    ''' made visible and brought to the front again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim F As New carisec
        F.NESNE = TextBox1
        F.TopMost = True
        F.ShowDialog()
        Visible = True
        BringToFront()
        Show()
    End Sub

    ''' <summary>
    ''' Opens the stock picker with TextBox2, Label1 and TextBox3 as targets, then runs the same
    ''' lookup as the Find button. The lookup works from whatever code the picker left in TextBox2
    ''' and fills in the price and VAT fields.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim F As New stoksec
        F.Tag = "1"
        F.NESNE = TextBox2
        F.NESNE2 = Label1
        F.NESNE3 = TextBox3
        F.TopMost = True
        F.ShowDialog()
        Visible = True
        BringToFront()
        Show()
        Button8_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Resolves TextBox2 to one stock record. It first matches a_barkod or a_kod in tbl_mstok.
    ''' Failing that, it looks in tbl_barkod for the barcode as typed or with a leading "0", then
    ''' reloads tbl_mstok by the id found there. Single quotes are doubled so they do not end the
    ''' SQL string literal.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim SQLCOMUT As String = ""
        Dim oku As DataTable = New DataTable
        Dim ARANAN As String = Replace(TextBox2.Text, "'", "''")
        SQLCOMUT = ""
        SQLCOMUT = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv"
        SQLCOMUT = SQLCOMUT & " FROM tbl_mstok"
        SQLCOMUT = SQLCOMUT & " WHERE (a_barkod = '" & ARANAN & "') OR (a_kod = '" & ARANAN & "')"
        oku = SQL_TABLO(SQLCOMUT, "stok")
        ' The second-level barcode query also returns an a_id. That id is read from row 0 to fetch
        ' the full stock record, so oku again has the tbl_mstok columns when the fields below are
        ' filled.
        If oku.Rows.Count = 0 Then
            SQLCOMUT = ""

            SQLCOMUT = "Select a_id, a_barkod, a_birim, a_carpan, a_sfiyat, a_kur_id"
            SQLCOMUT = SQLCOMUT & " From tbl_barkod "
            SQLCOMUT = SQLCOMUT & " Where (a_barkod = '" & ARANAN & "') OR (a_barkod = '0" & ARANAN & "')"

            oku = SQL_TABLO(SQLCOMUT, "stok")

            SQLCOMUT = ""
            SQLCOMUT = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv"
            SQLCOMUT = SQLCOMUT & " FROM tbl_mstok"
            SQLCOMUT = SQLCOMUT & " WHERE (a_id = " & NULN(oku, 0, "a_id") & ")"
            oku = SQL_TABLO(SQLCOMUT, "stok")
        End If

        ' Results are held in control properties for Button3_Click: the stock id in TextBox2.Tag,
        ' the code in Label1.Tag, the name in Label1.Text and the VAT rate in TextBox3.Tag.
        TextBox2.Tag = NULA(oku, 0, "a_id")
        Label1.Tag = NULA(oku, 0, "a_kod")
        Label1.Text = NULA(oku, 0, "a_adi")
        TextBox3.Tag = NULA(oku, 0, "a_skdv")

        ' FIYAT gets the four price levels in ListBox1 order, so matching the selected index picks
        ' the default price level. If anything here throws, the price text falls back to "0".
        Try
            FIYAT.Items.Clear()
            FIYAT.Items.Add(NULD(oku, 0, "a_sfiyat"))
            FIYAT.Items.Add(NULD(oku, 0, "a_ofiyat1"))
            FIYAT.Items.Add(NULD(oku, 0, "a_ofiyat2"))
            FIYAT.Items.Add(NULD(oku, 0, "a_ofiyat3"))
            FIYAT.SelectedIndex = ListBox1.SelectedIndex
        Catch ex As Exception
            FIYAT.Text = "0"
        End Try

        ' Moves focus to the quantity box so the user can adjust it before inserting.
        TextBox3.Focus()

    End Sub

    ''' <summary>
    ''' Adds the resolved item as a line, or adds to an existing line for the same stock id. Prices
    ''' are treated as VAT-inclusive, and the discount is always zero here.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim STOKID As Int64 = 0
        Dim STOKKOD As String = ""
        Dim STOKADI As String = ""

        Dim KDVY As Double = 0
        Dim ISKY As Double = 0

        Dim TUTAR As Double = 0
        Dim ISKT As Double = 0
        Dim KDVT As Double = 0
        Dim ARATOP As Double = 0

        Dim SORA As Int64 = 0
        Dim STNELVAR As Boolean = False

        ' Val gives 0 for empty or non-numeric text, so a blank quantity is also rejected.
        If Val(TextBox3.Text) = 0 Then
            If LNG = "E" Then
                MsgBox("It can not be quantity 0.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Miktar 0 Olmamalıdır.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox3.Focus()
            Exit Sub
        End If

        If kalem.Rows.Count = MAXFATSAT Then
            If LNG = "E" Then
                MsgBox("Number of lines printed Exceeded.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Yazdırılacak Satır Sayısı Aşılyor.", MsgBoxStyle.OkOnly, "Uyarı")
            End If

        End If

        STOKID = Val(TextBox2.Tag)
        STOKKOD = Label1.Tag
        STOKADI = Label1.Text

        ' Exits without a message when no item has been resolved. Button8_Click or the clearing
        ' code leaves the tag empty or 0 in that case.
        If STOKID = 0 Then Exit Sub
        ' Exit For leaves SORA at the index of the first row with the same stock id. That index is
        ' used in the update branch below.
        For SORA = 0 To kalem.Rows.Count - 1
            If NULN(kalem, SORA, "a_sid") = STOKID Then STNELVAR = True : Exit For
        Next
        If Not STNELVAR Then
            ' Example: quantity 2 at price 11.80 with VAT rate 18 gives TUTAR 23.60, net ARATOP =
            ' 23.60 / 1.18 = 20.00, and VAT KDVT = 23.60 - 20.00 = 3.60. Each step is passed
            ' through kurus with NOKTA.
            TUTAR = Val(TextBox3.Text) * Val(FIYAT.Text)
            TUTAR = kurus(TUTAR, NOKTA)

            ISKT = 0
            ISKT = kurus(ISKT, NOKTA)

            ARATOP = TUTAR - ISKT

            ARATOP = ARATOP / (Val(TextBox3.Tag) / 100 + 1)

            ARATOP = kurus(ARATOP, NOKTA)

            KDVT = TUTAR - ISKT - ARATOP
            KDVT = kurus(KDVT, NOKTA)

            Dim KDR As DataRow
            KDR = kalem.NewRow
            ' New lines get a_tur 10 and a_id -1. a_tutar stores the net amount and a_kdvt the
            ' VAT, so the gross line value is their sum.
            KDR("a_tur") = 10
            KDR("a_id") = -1
            KDR("a_sira") = 0
            KDR("a_sid") = STOKID
            KDR("a_kod") = STOKKOD
            KDR("a_adi") = STOKADI
            KDR("a_mik") = Val(TextBox3.Text)
            KDR("a_brfiy") = Val(FIYAT.Text)
            KDR("a_kdvy") = Val(TextBox3.Tag)
            KDR("a_kdvt") = kurus(KDVT, NOKTA)
            KDR("a_isky") = 0
            KDR("a_iskt") = 0
            KDR("a_tutar") = kurus(ARATOP, NOKTA)
            KDR("a_ack") = STOKADI
            kalem.Rows.Add(KDR)
            ' Selects the new row and puts the cursor on column 6, the quantity cell. Any grid
            ' error is ignored so the line stays added.
            Try
                DGS.Select(kalem.Rows.Count - 1)
                Dim GC As New DataGridCell(kalem.Rows.Count - 1, 6)
                DGS.CurrentCell = GC
            Catch ex As Exception

            End Try
        Else
            ' For an existing line the price already stored on the row is reused, not the one
            ' chosen in FIYAT. The new quantity is the entered quantity plus the old one, and the
            ' totals are recomputed from that. Only a_mik, a_kdvt and a_tutar are written back.
            FIYAT.Text = NULD(kalem, SORA, "a_brfiy")
            TextBox3.Text = Val(TextBox3.Text) + NULD(kalem, SORA, "a_mik")
            TUTAR = Val(TextBox3.Text) * Val(FIYAT.Text)
            TUTAR = kurus(TUTAR, NOKTA)
            ISKT = 0
            ISKT = kurus(ISKT, NOKTA)
            ARATOP = TUTAR - ISKT
            ARATOP = ARATOP / (Val(TextBox3.Tag) / 100 + 1)
            ARATOP = kurus(ARATOP, NOKTA)
            KDVT = TUTAR - ISKT - ARATOP
            KDVT = kurus(KDVT, NOKTA)
            kalem.Rows(SORA)("a_mik") = Val(TextBox3.Text)
            kalem.Rows(SORA)("a_kdvt") = kurus(KDVT, NOKTA)

            kalem.Rows(SORA)("a_tutar") = kurus(ARATOP, NOKTA)
            Try
                DGS.Select(SORA)
                Dim GC As New DataGridCell(SORA, 6)
                DGS.CurrentCell = GC
            Catch ex As Exception

            End Try


        End If
        ' Resets the entry fields for the next scan, with the quantity set back to "1". The total
        ' label is then recomputed from the net and VAT columns of all lines.
        FIYAT.Text = ""
        FIYAT.Items.Clear()
        TextBox2.Text = ""
        TextBox2.Tag = ""
        Label1.Text = ""
        Label1.Tag = ""
        TextBox3.Text = "1"
        TextBox3.Tag = ""
        TextBox2.Focus()
        Label6.Text = Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt")

    End Sub

    ''' <summary>
    ''' Removes the line under the grid's current cell, relying on grid rows matching kalem row
    ''' indexes. If there is no current cell or the removal throws, the method exits without
    ''' touching the total.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim SORA As Int64 = 0

        Try
            SORA = DGS.CurrentCell.RowNumber
            kalem.Rows.RemoveAt(SORA)
        Catch ex As Exception
            Exit Sub
        End Try

        Label6.Text = Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt")

    End Sub

    ''' <summary>
    ''' Enter in the code box acts as a scan: it looks up the item and immediately inserts it using
    ''' the quantity in TextBox3. Setting e.Handled stops the Enter character from reaching the text
    ''' box.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Button8_Click(sender, New EventArgs)
            Button3_Click(sender, New EventArgs)
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged


    End Sub

    ''' <summary>
    ''' Starts a new document by clearing the inputs and all lines, then resetting the total labels.
    ''' The quantity box is left empty, not "1", so an insert made before a quantity is typed is
    ''' rejected by the zero-quantity check.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TextBox2.Text = ""
        TextBox2.Tag = ""
        TextBox3.Text = ""
        TextBox3.Tag = ""
        Label1.Text = ""
        Label1.Tag = ""
        FIYAT.Text = ""
        FIYAT.Items.Clear()

        kalem.Rows.Clear()

        Label5.Tag = "0"
        ' Computed from the now empty table, and also copied into Label6.Tag.
        Label6.Text = Toplam_Bul("a_tutar")
        Label6.Tag = Label6.Text
        Label16.Text = "0"
        Label18.Text = "0"
        Label19.Text = "0"

        ' Makes the customer picker available again for the new document.
        Button1.Enabled = True
    End Sub

End Class
