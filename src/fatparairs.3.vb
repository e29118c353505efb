' Runs an invoice-entry screen: the header grid DG0 and the line grid DGS get column layouts
' through IZGARA, and DGS is bound to the kalem table. A stock code or barcode is looked up into
' the hidden Tags of TextBox2, Label1 and TextBox3 and a five-item price list (FIYAT). Button3
' then turns that state into a kalem row or merges it into an existing one, and recomputes the
' Label6 total. The lookup (Button8) has to run before the add (Button3), which is why Enter in
' TextBox2 and the stock picker both call Button8 first. Button6 removes the current line and
' Button4 clears everything for a new document.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe
Partial Public Class fatparairs
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds both grid layouts, gives kalem its columns, binds it to DGS, sets panel geometry and
    ''' document types, and reads the line limit. It ends with Lisan so English captions are applied
    ''' after the rest of the setup.
    ''' </summary>
    Private Sub fatparairs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim sql As String
        sql = ""


        ' LNG "E" gives English headers and any other value gives Turkish ones. Both branches use
        ' the same mapping names, widths and order, so only the header text differs. Zero-width
        ' columns keep key fields such as a_tur, a_id and a_sid mapped but invisible.
        If LNG = "E" Then

            Dim izg_fmas As New IZGARA
            izg_fmas.Yeni("fmas")
            izg_fmas.Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
            izg_fmas.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            izg_fmas.Kolon_Ekle("Cid", "a_cid", 0 * METRIK, "")

            izg_fmas.Kolon_Ekle("Date", "a_tarih", 40 * METRIK, "")
            izg_fmas.Kolon_Ekle("C.Code", "a_kod", 40 * METRIK, "")
            izg_fmas.Kolon_Ekle("C.Name", "a_adi", 80 * METRIK, "")
            izg_fmas.Kolon_Ekle("Amount", "a_ttop", 60 * METRIK, "")
            izg_fmas.Kolon_Ekle("SubTotal", "a_tara", 60 * METRIK, "")
            izg_fmas.Kolon_Ekle("Tax", "a_tkdv", 60 * METRIK, "")

            izg_fmas.Kolon_Ekle("Disc.", "a_tisk", 60 * METRIK, "")
            izg_fmas.Kolon_Ekle("Doc.No", "a_belge", 60 * METRIK, "")

            izg_fmas.Kolon_Ekle("Not", "a_ack", 60 * METRIK, "")
            izg_fmas.Kolon_Ekle("Disc. % ", "a_isk", 60 * METRIK, "")

            izg_fmas.Kolon_Ekle("Waybill No", "a_irsno", 60 * METRIK, "")

            izg_fmas.Kolon_Ekle("GPRS", "a_aktar", 60 * METRIK, "")

            izg_fmas.Yukle(Me.DG0)


            ' The "kalem" layout's mapping names must match the kalem DataTable column names added
            ' below, or the DGS columns will not bind to the data.
            Dim izg_kalem As New IZGARA
            izg_kalem.Yeni("kalem")
            izg_kalem.Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
            izg_kalem.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            izg_kalem.Kolon_Ekle("Seq.", "a_sira", 0 * METRIK, "")
            izg_kalem.Kolon_Ekle("Stock ID", "a_sid", 0 * METRIK, "")
            izg_kalem.Kolon_Ekle("S.Code", "a_kod", 30 * METRIK, "")
            izg_kalem.Kolon_Ekle("S.Name", "a_adi", 80 * METRIK, "")
            izg_kalem.Kolon_Ekle("Quan.", "a_mik", 30 * METRIK, "")
            izg_kalem.Kolon_Ekle("Price", "a_brfiy", 40 * METRIK, "")
            izg_kalem.Kolon_Ekle("Tax%", "a_kdvy", 30 * METRIK, "")

            izg_kalem.Kolon_Ekle("Tax Amount", "a_kdvt", 50 * METRIK, "")
            izg_kalem.Kolon_Ekle("Disc%", "a_isky", 30 * METRIK, "")
            izg_kalem.Kolon_Ekle("Disc Amount", "a_iskt", 50 * METRIK, "")
            izg_kalem.Kolon_Ekle("Amount", "a_tutar", 60 * METRIK, "")
            izg_kalem.Kolon_Ekle("L.Not", "a_ack", 100 * METRIK, "")
            izg_kalem.Yukle(Me.DGS)
            ' The order of these five entries must match the order in which Button8 fills FIYAT
            ' (buying, sales, special 1–3). Button8 selects the price by copying
            ' ListBox1.SelectedIndex into FIYAT, so reordering one list without the other picks
            ' the wrong price.
            Me.ListBox1.Items.Clear()
            Me.ListBox1.Items.Add("(1) Buying  Price    ")
            Me.ListBox1.Items.Add("(2) Sales Price      ")
            Me.ListBox1.Items.Add("(3) Special Price (1)")
            Me.ListBox1.Items.Add("(4) Special Price (2)")
            Me.ListBox1.Items.Add("(5) Special Price (3)")
            Me.ListBox1.SelectedIndex = 0
        Else

            Dim izg_fmas As New IZGARA
            izg_fmas.Yeni("fmas")

            izg_fmas.Kolon_Ekle("Türü", "a_tur", 0 * METRIK, "")
            izg_fmas.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            izg_fmas.Kolon_Ekle("Cid", "a_cid", 0 * METRIK, "")

            izg_fmas.Kolon_Ekle("Tarih", "a_tarih", 40 * METRIK, "")
            izg_fmas.Kolon_Ekle("C.Kod", "a_kod", 40 * METRIK, "")
            izg_fmas.Kolon_Ekle("C.Adi", "a_adi", 80 * METRIK, "")
            izg_fmas.Kolon_Ekle("Tutar", "a_ttop", 60 * METRIK, "")
            izg_fmas.Kolon_Ekle("Ara Top", "a_tara", 60 * METRIK, "")
            izg_fmas.Kolon_Ekle("Kdv", "a_tkdv", 60 * METRIK, "")

            izg_fmas.Kolon_Ekle("İsk", "a_tisk", 60 * METRIK, "")
            izg_fmas.Kolon_Ekle("BelgeNo", "a_belge", 60 * METRIK, "")

            izg_fmas.Kolon_Ekle("Açıklama", "a_ack", 60 * METRIK, "")
            izg_fmas.Kolon_Ekle("İsk % ", "a_isk", 60 * METRIK, "")

            izg_fmas.Kolon_Ekle("Irs.No", "a_irsno", 60 * METRIK, "")

            izg_fmas.Kolon_Ekle("GPRS", "a_aktar", 60 * METRIK, "")

            izg_fmas.Yukle(Me.DG0)


            Dim izg_kalem As New IZGARA
            izg_kalem.Yeni("kalem")

            izg_kalem.Kolon_Ekle("Tür", "a_tur", 0 * METRIK, "")
            izg_kalem.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            izg_kalem.Kolon_Ekle("Sira", "a_sira", 0 * METRIK, "")
            izg_kalem.Kolon_Ekle("Stok ID", "a_sid", 0 * METRIK, "")
            izg_kalem.Kolon_Ekle("S.Kod", "a_kod", 30 * METRIK, "")
            izg_kalem.Kolon_Ekle("S.Adı", "a_adi", 80 * METRIK, "")
            izg_kalem.Kolon_Ekle("Mik", "a_mik", 30 * METRIK, "")
            izg_kalem.Kolon_Ekle("Br.Fiy", "a_brfiy", 40 * METRIK, "")
            izg_kalem.Kolon_Ekle("Kdv%", "a_kdvy", 30 * METRIK, "")

            izg_kalem.Kolon_Ekle("Kdv Tut", "a_kdvt", 50 * METRIK, "")
            izg_kalem.Kolon_Ekle("İsk%", "a_isky", 30 * METRIK, "")
            izg_kalem.Kolon_Ekle("İsk Tut", "a_iskt", 50 * METRIK, "")
            izg_kalem.Kolon_Ekle("Tutar", "a_tutar", 60 * METRIK, "")
            izg_kalem.Kolon_Ekle("S.Ack", "a_ack", 100 * METRIK, "")
            izg_kalem.Yukle(Me.DGS)

            Me.ListBox1.Items.Clear()
            Me.ListBox1.Items.Add("(1) Alış  Fiyatı  ")
            Me.ListBox1.Items.Add("(2) Satış Fiyatı  ")
            Me.ListBox1.Items.Add("(3) Özel Fiyat (1)")
            Me.ListBox1.Items.Add("(4) Özel Fiyat (2)")
            Me.ListBox1.Items.Add("(5) Özel Fiyat (3)")
            Me.ListBox1.SelectedIndex = 0

        End If


        ' Keys are Int64 and quantities, rates and amounts are Double. Button3 writes these exact
        ' names, and Toplam_Bul is called with "a_tutar" and "a_kdvt".
        kalem.Columns.Add("a_tur", GetType(System.Int64))
        kalem.Columns.Add("a_id", GetType(System.Int64))
        kalem.Columns.Add("a_sira", GetType(System.Int64))
        kalem.Columns.Add("a_sid", GetType(System.Int64))
        kalem.Columns.Add("a_kod", GetType(System.String))
        kalem.Columns.Add("a_adi", GetType(System.String))
        kalem.Columns.Add("a_mik", GetType(System.Double))
        kalem.Columns.Add("a_brfiy", GetType(System.Double))
        kalem.Columns.Add("a_kdvy", GetType(System.Double))
        kalem.Columns.Add("a_kdvt", GetType(System.Double))
        kalem.Columns.Add("a_isky", GetType(System.Double))
        kalem.Columns.Add("a_iskt", GetType(System.Double))
        kalem.Columns.Add("a_tutar", GetType(System.Double))
        kalem.Columns.Add("a_ack", GetType(System.String))

        kalem.TableName = "kalem"

        Dim KMROW As DataRow


        KMROW = Me.kalem.NewRow

        KMROW.Item("a_tur") = 0
        KMROW.Item("a_id") = 0
        KMROW.Item("a_sira") = 0
        KMROW.Item("a_sid") = 0
        KMROW.Item("a_kod") = ""
        KMROW.Item("a_adi") = ""
        KMROW.Item("a_mik") = 0
        KMROW.Item("a_brfiy") = 0
        KMROW.Item("a_kdvy") = 0
        KMROW.Item("a_kdvt") = 0
        KMROW.Item("a_isky") = 0
        KMROW.Item("a_iskt") = 0
        KMROW.Item("a_tutar") = 0
        KMROW.Item("a_ack") = ""

        ' The table is bound only after its columns exist, so DGS picks up the full schema.
        Me.DGS.DataSource = kalem

        ' Panel sizes and positions are scaled by METRIK, like the grid column widths, and both
        ' panels start hidden.
        Panel4.Size = New System.Drawing.Size(223 * METRIK, 141 * METRIK)
        Panel4.Location = New System.Drawing.Point(3 * METRIK, 48 * METRIK)
        Panel4.Visible = False

        Panel2.Size = New System.Drawing.Size(172 * METRIK, 98 * METRIK)
        Panel2.Location = New System.Drawing.Point(36 * METRIK, 80 * METRIK)
        Panel2.Visible = False

        ' Index 1, "Dekont", is the preselected document type.
        Me.ComboBox1.Items.Clear()
        Me.ComboBox1.Items.Add("Fatura")
        Me.ComboBox1.Items.Add("Dekont")
        Me.ComboBox1.Items.Add("Fis1")
        Me.ComboBox1.Items.Add("Fis2")
        Me.ComboBox1.Items.Add("Fis3")
        Me.ComboBox1.SelectedIndex = 1

        ' The line limit is read from a_sdeger of the tbl_mtanim row with a_id 17. NULN takes row
        ' 0 of the result, and Button3 compares kalem's row count against MAXFATSAT.
        Dim dtc As New DataTable
        sql = ""
        sql = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sql &= " From tbl_mtanim "
        sql &= " Where  a_id = 17"
        dtc = SQL_TABLO(sql, "tanim")
        MAXFATSAT = NULN(dtc, 0, "a_sdeger")

        Lisan(LNG)
    End Sub

    ''' <summary>
    ''' Only "E" is handled; for any other code the designer captions stay unchanged.
    ''' </summary>
    Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"

                B_Gizle.Text = "Hide"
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

                TabPage1.Text = "Waybill"
                TabPage2.Text = "List"
                TabPage3.Text = "Feature"

                Me.Text = "Waybill"

        End Select

    End Sub

    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' carisec receives TextBox1 through NESNE to place its choice there. ShowDialog blocks until
    ''' it closes, and the form is then made visible and brought to the front again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim a As New carisec
        a.NESNE = TextBox1
        a.TopMost = True

        a.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()

    End Sub
    ''' <summary>
    ''' stoksec receives Tag "1" and three target controls for the chosen code, name and quantity.
    ''' After it closes, Button8 resolves whatever landed in TextBox2 into the stock Tags and the
    ''' price list.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim a As New stoksec
        a.Tag = "1"
        a.NESNE = Me.TextBox2
        a.NESNE2 = Me.Label1
        a.NESNE3 = Me.TextBox3
        a.TopMost = True
        a.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
        Button8_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Resolves TextBox2 first against tbl_mstok by barcode or stock code. If nothing matches, it
    ''' tries tbl_barkod and then reloads tbl_mstok by the a_id found there, so dt always ends up
    ''' with the same column set for the reads below. Quotes are doubled before the text is placed
    ''' in the SQL literals.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim dt As New DataTable
        Dim SQLCOM As String = ""

        SQLCOM = ""
        SQLCOM = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_afiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv"
        SQLCOM &= " FROM tbl_mstok"
        SQLCOM &= " WHERE (a_barkod = '" & TextBox2.Text.Replace("'", "''") & "') or (a_kod = '" & TextBox2.Text.Replace("'", "''") & "')"

        dt = SQL_TABLO(SQLCOM, "stok")

        If dt.Rows.Count = 0 Then
            SQLCOM = ""
            SQLCOM = "Select a_id, a_barkod, a_birim, a_carpan, a_sfiyat, a_kur_id"
            SQLCOM &= " From tbl_barkod "
            ' The barcode is matched either as typed or with a leading '0'. For example, typing
            ' 12345 also matches a stored 012345.
            SQLCOM &= " Where (a_barkod = '" & TextBox2.Text.Replace("'", "''") & "') OR (a_barkod = '0" & TextBox2.Text.Replace("'", "''") & "')"
            dt = SQL_TABLO(SQLCOM, "stok")
            SQLCOM = ""
            SQLCOM = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_afiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv"
            SQLCOM &= " FROM tbl_mstok"
            SQLCOM &= " WHERE (a_id = " & NULN(dt, 0, "a_id") & ")"
            dt = SQL_TABLO(SQLCOM, "stok")
        End If

        ' These Tags carry the lookup result to Button3: TextBox2.Tag holds the stock id (read
        ' there as PLU), Label1.Tag the stock code, and TextBox3.Tag the tax percentage.
        TextBox2.Tag = NULA(dt, 0, "a_id")
        Label1.Tag = NULA(dt, 0, "a_kod")
        Label1.Text = NULA(dt, 0, "a_adi")
        TextBox3.Tag = NULA(dt, 0, "a_skdv")
        ' The five prices go in the same order as ListBox1's price levels, and the default level
        ' chosen there becomes FIYAT's selection. If anything in this block throws, the price text
        ' is set to "0".
        Try
            FIYAT.Items.Clear()
            FIYAT.Items.Add(NULD(dt, 0, "a_afiyat"))
            FIYAT.Items.Add(NULD(dt, 0, "a_sfiyat"))
            FIYAT.Items.Add(NULD(dt, 0, "a_ofiyat1"))
            FIYAT.Items.Add(NULD(dt, 0, "a_ofiyat2"))
            FIYAT.Items.Add(NULD(dt, 0, "a_ofiyat3"))
            FIYAT.SelectedIndex = ListBox1.SelectedIndex
        Catch ex1 As Exception
            FIYAT.Text = "0"
        End Try
        TextBox3.Focus()
    End Sub

    ''' <summary>
    ''' Adds the looked-up stock as a line, or increases the quantity of a line that already has the
    ''' same a_sid. The entered price is treated as tax-inclusive and split into a net amount
    ''' (a_tutar) and a tax amount (a_kdvt). The inputs are then reset for the next scan.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim ytoplam As Double
        Dim varmi As Boolean
        Dim PLU As Long = 0
        Dim STKKOD As String = ""
        Dim STKADI As String = ""

        Dim tutar As Double = 0
        Dim iskbrut As Double
        Dim tutar_isk As Double
        Dim xisk As Double
        Dim fiyat As Double = 0
        Dim x As Long = 0

        varmi = False

        ' Val returns 0 for empty or non-numeric text, so these inputs are also rejected here.
        If Val(TextBox3.Text) = 0 Then
            If LNG = "E" Then
                MsgBox("It can not be quantity 0.", 0, "Uyarı")
            Else
                MsgBox("Miktar 0 Olmamalıdır.", 0, "Uyarı")

            End If
            TextBox3.Focus()
            Exit Sub
        End If

        ' The test is for equality, so the message appears when the line count is exactly
        ' MAXFATSAT.
        If kalem.Rows.Count = MAXFATSAT Then
            If LNG = "E" Then
                MsgBox("Number of lines printed Exceeded.", 0, "Uyarı")
            Else
                MsgBox("Yazdırılacak Satır Sayısı Aşılyor.", 0, "Uyarı")
            End If

        End If


        ' PLU is 0 when no lookup has filled TextBox2.Tag, for example when the code was not
        ' found. In that case the method returns without adding anything.
        PLU = Val(TextBox2.Tag)
        STKKOD = Label1.Tag
        STKADI = Label1.Text


        If PLU = 0 Then Exit Sub

        Dim KMROW As DataRow
        ' Exit For leaves x at the matching row, and the Else branch uses that index. When nothing
        ' matches, x ends at Rows.Count and is not used.
        For x = 0 To kalem.Rows.Count - 1
            If NULN(kalem, x, "a_sid") = PLU Then
                varmi = True
                Exit For
            End If
        Next
        If varmi = False Then
            ' Worked example: quantity 2 at price 59 gives 118 gross; with a tax rate of 18 the
            ' net is 118 / 1.18 = 100 and the tax is 118 − 100 = 18, each passed through kurus
            ' with NOKTA. The discount xisk is always 0 here, so iskbrut equals the gross.
            ytoplam = Val(TextBox3.Text) * Val(Me.FIYAT.Text)
            ytoplam = kurus(ytoplam, NOKTA)
            xisk = 0
            xisk = kurus(xisk, NOKTA)
            iskbrut = ytoplam - xisk
            tutar = iskbrut / ((Val(TextBox3.Tag) / 100) + 1)
            tutar = kurus(tutar, NOKTA)
            tutar_isk = iskbrut - tutar
            tutar_isk = kurus(tutar_isk, NOKTA)
            KMROW = Me.kalem.NewRow
            ' New lines get a_tur 98, a_id -1 and a_sira 0, with both discount fields set to 0.
            ' The stock name is also copied into the line note a_ack.
            KMROW.Item("a_tur") = 98
            KMROW.Item("a_id") = -1
            KMROW.Item("a_sira") = 0
            KMROW.Item("a_sid") = PLU
            KMROW.Item("a_kod") = STKKOD
            KMROW.Item("a_adi") = STKADI
            KMROW.Item("a_mik") = Val(TextBox3.Text)
            KMROW.Item("a_brfiy") = Val(Me.FIYAT.Text)
            KMROW.Item("a_kdvy") = Val(TextBox3.Tag)
            KMROW.Item("a_kdvt") = kurus(tutar_isk, NOKTA)
            KMROW.Item("a_isky") = 0
            KMROW.Item("a_iskt") = 0
            KMROW.Item("a_tutar") = kurus(tutar, NOKTA)
            KMROW.Item("a_ack") = STKADI
            kalem.Rows.Add(KMROW)
        Else

            ' Merge case: the existing line's unit price replaces the selected one, and the old
            ' quantity is added to the entered one before recomputing. For example, 3 more on a
            ' line of 2 gives 5 × price. a_brfiy is left as stored, and the tax split uses the
            ' rate from the current lookup.
            Me.FIYAT.Text = NULD(kalem, x, "a_brfiy")
            TextBox3.Text = Val(TextBox3.Text) + NULD(kalem, x, "a_mik")
            ytoplam = Val(TextBox3.Text) * Val(Me.FIYAT.Text)
            ytoplam = kurus(ytoplam, NOKTA)
            xisk = 0
            xisk = kurus(xisk, NOKTA)
            iskbrut = ytoplam - xisk
            tutar = iskbrut / ((Val(TextBox3.Tag) / 100) + 1)
            tutar = kurus(tutar, NOKTA)
            tutar_isk = iskbrut - tutar
            tutar_isk = kurus(tutar_isk, NOKTA)
            kalem.Rows(x).Item("a_mik") = Val(TextBox3.Text)
            kalem.Rows(x).Item("a_kdvt") = kurus(tutar_isk, NOKTA)
            kalem.Rows(x).Item("a_tutar") = kurus(tutar, NOKTA)
        End If

        ' The quantity is reset to 1, so the next barcode plus Enter adds one unit unless it is
        ' changed. The price list is emptied until the next lookup.
        Me.FIYAT.Text = ""
        Me.FIYAT.Items.Clear()
        TextBox2.Text = ""
        TextBox2.Tag = ""
        Label1.Text = ""
        Label1.Tag = ""
        TextBox3.Text = "1"
        TextBox3.Tag = ""
        TextBox2.Focus()


        ' The displayed total is the net column sum plus the tax column sum, both as returned by
        ' Toplam_Bul.
        Label6.Text = Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt")

    End Sub
    ''' <summary>
    ''' The grid's current row number is used directly as the index into kalem's Rows. If there is
    ''' no current cell or the removal throws, the method returns without recomputing the total.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim nsrsira As Long = 0
        Try
            nsrsira = DGS.CurrentCell.RowNumber
            kalem.Rows.RemoveAt(nsrsira)
        Catch ex As Exception
            Exit Sub
        End Try

        Label6.Text = Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt")

    End Sub
    ''' <summary>
    ''' Enter acts as "look up and add": Handled suppresses the key's default handling, then Button8
    ''' fills the Tags and prices that Button3 reads. The order of these two calls matters.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True

            Button8_Click(sender, New System.EventArgs)
            Button3_Click(sender, New System.EventArgs)

        End If
    End Sub
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub
    ''' <summary>
    ''' Starts a new document by clearing the inputs, Tags, price list and every line. Label6 is
    ''' refilled from the now-empty table, the counters are reset to "0", and the customer button is
    ''' enabled again.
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
        Label6.Text = Toplam_Bul("a_tutar")
        Label6.Tag = Label6.Text
        Label16.Text = "0"
        Label18.Text = "0"
        Label19.Text = "0"

        Button1.Enabled = True

    End Sub

End Class
