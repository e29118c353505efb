' Order entry and order listing form. On load it lays out the header grid DG0 and the line grid
' DGS through IZGARA, with captions in English or Turkish depending on LNG, builds the in-memory
' kalem table that DGS shows, and reads one setting into MAXFATSAT. Button8 finds a product by
' code or barcode and fills FIYAT with its four prices. Button3 then either adds the product to
' kalem or adds to the quantity of its existing line, recomputing tax, amount and the running
' total. Pressing Enter in TextBox2 runs the lookup and the insert together, and Button9 lists
' stored type 33 records for a date range and an optional customer, with totals.
Imports System.Data
Imports System.Data.SqlServerCe

Partial Public Class sipalis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both language branches pass the same field names in the same order, so the FRM0 and FRM1
    ''' layouts line up with the fmas query in Button9 and with the kalem table built below. Only
    ''' the captions change between the branches. Columns given width 0 * METRIK carry keys and
    ''' types without taking screen space.
    ''' </summary>
    Private Sub sipalis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SQL$ = ""
        Dim TB As New DataTable
        Dim FRM0, FRM1 As IZGARA
        '---------------------------------------------------
        If LNG = "E" Then
            FRM0 = New IZGARA : With FRM0
                .Yeni("fmas")
                .Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
                .Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
                .Kolon_Ekle("Cid", "a_cid", 0 * METRIK, "")
                .Kolon_Ekle("Date", "a_tarih", 40 * METRIK, "")
                .Kolon_Ekle("C.Code", "a_kod", 40 * METRIK, "")
                .Kolon_Ekle("C.Name", "a_adi", 80 * METRIK, "")
                .Kolon_Ekle("Amount", "a_ttop", 60 * METRIK, "")
                .Kolon_Ekle("Sub Tot", "a_tara", 60 * METRIK, "")
                .Kolon_Ekle("Tax", "a_tkdv", 60 * METRIK, "")
                .Kolon_Ekle("Disc", "a_tisk", 60 * METRIK, "")
                .Kolon_Ekle("Doc.No", "a_belge", 60 * METRIK, "")
                .Kolon_Ekle("Nots", "a_ack", 60 * METRIK, "")
                .Kolon_Ekle("%Disc", "a_isk", 60 * METRIK, "")
                .Kolon_Ekle("No", "a_irsno", 60 * METRIK, "")
                .Yukle(DG0)
            End With

            FRM1 = New IZGARA : With FRM1
                .Yeni("kalem")
                .Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
                .Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
                .Kolon_Ekle("Line", "a_sira", 0 * METRIK, "")

                .Kolon_Ekle("Stock ID", "a_sid", 0 * METRIK, "")
                .Kolon_Ekle("S.Code", "a_kod", 30 * METRIK, "")
                .Kolon_Ekle("S.Name", "a_adi", 80 * METRIK, "")
                .Kolon_Ekle("Quant.", "a_mik", 30 * METRIK, "")

                .Kolon_Ekle("Price", "a_brfiy", 40 * METRIK, "")
                .Kolon_Ekle("%Tax", "a_kdvy", 30 * METRIK, "")
                .Kolon_Ekle("Tax Tot", "a_kdvt", 50 * METRIK, "")
                .Kolon_Ekle("%Disc", "a_isky", 30 * METRIK, "")
                .Kolon_Ekle("Disc.Tot", "a_iskt", 50 * METRIK, "")
                .Kolon_Ekle("Amount", "a_tutar", 60 * METRIK, "")
                .Kolon_Ekle("L.Nots", "a_ack", 100 * METRIK, "")
                .Yukle(DGS)
            End With

            ' The order of these four entries must match the order in which Button8 adds prices to
            ' FIYAT, because ListBox1.SelectedIndex is used directly as the FIYAT index.
            Me.ListBox1.Items.Clear()
            Me.ListBox1.Items.Add("(1) Sales Price      ")
            Me.ListBox1.Items.Add("(2) Special Price (1)")
            Me.ListBox1.Items.Add("(3) Special Price (2)")
            Me.ListBox1.Items.Add("(4) Special Price (3)")
            Me.ListBox1.SelectedIndex = 0
        Else
            FRM0 = New IZGARA : With FRM0
                .Yeni("fmas")
                .Kolon_Ekle("Türü", "a_tur", 0 * METRIK, "")
                .Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
                .Kolon_Ekle("Cid", "a_cid", 0 * METRIK, "")
                .Kolon_Ekle("Tarih", "a_tarih", 40 * METRIK, "")
                .Kolon_Ekle("C.Kod", "a_kod", 40 * METRIK, "")
                .Kolon_Ekle("C.Adi", "a_adi", 80 * METRIK, "")
                .Kolon_Ekle("Tutar", "a_ttop", 60 * METRIK, "")
                .Kolon_Ekle("Ara Top", "a_tara", 60 * METRIK, "")
                .Kolon_Ekle("Kdv", "a_tkdv", 60 * METRIK, "")
                .Kolon_Ekle("İsk", "a_tisk", 60 * METRIK, "")
                .Kolon_Ekle("BelgeNo", "a_belge", 60 * METRIK, "")
                .Kolon_Ekle("Açıklama", "a_ack", 60 * METRIK, "")
                .Kolon_Ekle("İsk % ", "a_isk", 60 * METRIK, "")
                .Kolon_Ekle("Irs.No", "a_irsno", 60 * METRIK, "")
                .Yukle(DG0)
            End With

            FRM1 = New IZGARA : With FRM1
                .Yeni("kalem")
                .Kolon_Ekle("Tür", "a_tur", 0 * METRIK, "")
                .Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
                .Kolon_Ekle("Sira", "a_sira", 0 * METRIK, "")

                .Kolon_Ekle("Stok ID", "a_sid", 0 * METRIK, "")
                .Kolon_Ekle("S.Kod", "a_kod", 30 * METRIK, "")
                .Kolon_Ekle("S.Adı", "a_adi", 80 * METRIK, "")
                .Kolon_Ekle("Mik", "a_mik", 30 * METRIK, "")

                .Kolon_Ekle("Br.Fiy", "a_brfiy", 40 * METRIK, "")
                .Kolon_Ekle("Kdv%", "a_kdvy", 30 * METRIK, "")
                .Kolon_Ekle("Kdv Tut", "a_kdvt", 50 * METRIK, "")
                .Kolon_Ekle("İsk%", "a_isky", 30 * METRIK, "")
                .Kolon_Ekle("İsk Tut", "a_iskt", 50 * METRIK, "")
                .Kolon_Ekle("Tutar", "a_tutar", 60 * METRIK, "")
                .Kolon_Ekle("S.Ack", "a_ack", 100 * METRIK, "")
                .Yukle(DGS)
            End With

            Me.ListBox1.Items.Clear()
            Me.ListBox1.Items.Add("(1) Satış Fiyatı  ")
            Me.ListBox1.Items.Add("(2) Özel Fiyat (1)")
            Me.ListBox1.Items.Add("(3) Özel Fiyat (2)")
            Me.ListBox1.Items.Add("(4) Özel Fiyat (3)")
            Me.ListBox1.SelectedIndex = 0
        End If
        ' The column names must match the field names given to Kolon_Ekle for FRM1, and Button3
        ' writes every one of them. Adding a column name that is already present throws, so this
        ' setup can run only once on a given kalem.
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
        Dim KLM As DataRow = kalem.NewRow
        KLM.Item("a_tur") = 0
        KLM.Item("a_id") = 0
        KLM.Item("a_sira") = 0

        KLM.Item("a_sid") = 0
        KLM.Item("a_kod") = ""
        KLM.Item("a_adi") = ""
        KLM.Item("a_mik") = 0

        KLM.Item("a_brfiy") = 0
        KLM.Item("a_kdvy") = 0
        KLM.Item("a_kdvt") = 0
        KLM.Item("a_isky") = 0
        KLM.Item("a_iskt") = 0
        KLM.Item("a_tutar") = 0
        KLM.Item("a_ack") = ""

        ' DGS shows kalem directly, so rows that Button3 adds or changes appear in the line grid
        ' without a reload.
        DGS.DataSource = kalem


        ' Both panels are sized and placed in METRIK units and start hidden.
        With Me.Panel4 : .Size = New Size(223 * METRIK, 141 * METRIK)
            .Location = New Point(3 * METRIK, 48 * METRIK)
            .Visible = False
        End With

        With Me.Panel2 : .Size = New Size(172 * METRIK, 98 * METRIK)
            .Location = New Point(36 * METRIK, 80 * METRIK)
            .Visible = False
        End With
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("Fatura")
        ComboBox1.Items.Add("Dekont")
        ComboBox1.Items.Add("Fis1")
        ComboBox1.Items.Add("Fis2")
        ComboBox1.Items.Add("Fis3")
        ' Index 1 selects "Dekont" as the starting choice.
        ComboBox1.SelectedIndex = 1

        '============================================
        'MAXIMUM 1 SATIS LISTE
        '============================================
        SQL$ = ""
        ' Reads the single setting row with a_id 33 from tbl_mtanim. NULN takes a_sdeger from the
        ' first row of the result into MAXFATSAT.
        SQL$ = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQL$ &= " From tbl_mtanim "
        SQL$ &= " Where  a_id = 33"
        TB = SQL_TABLO(SQL$, "tanim") : MAXFATSAT = NULN(TB, 0, "a_sdeger")

        ' Lisan runs last so that its texts override the designer texts on the controls that were
        ' just prepared.
        Lisan(LNG)
    End Sub
    ''' <summary>
    ''' Only "E" changes any text. Any other value leaves every control with the text it was given
    ''' in the designer.
    ''' </summary>
    Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                Me.Text = "Order Receipt"
                Me.MenuItem1.Text = "Menu"
                Me.MenuItem2.Text = "Open Keyboard"
                Me.MenuItem3.Text = "Close Keyboard"
                Me.MenuItem5.Text = "Order Menu"
                Me.MenuItem6.Text = "New"
                Me.MenuItem7.Text = "Save"
                Me.MenuItem8.Text = "Update Line"
                Me.MenuItem9.Text = "Delete Line"
                Me.MenuItem10.Text = "Print"
                Me.MenuItem11.Text = "Totals"
                Me.MenuItem12.Text = "Exit"
                Me.TabPage1.Text = "Order"
                Me.TabPage2.Text = "List"
                Me.TabPage3.Text = "Property"
                Me.Button1.Text = "Current"
                Me.Button2.Text = "Barcode"
                Me.Button8.Text = "Find"
                Me.Button3.Text = "Ins"
                Me.Label5.Text = "Order Total : "
                Me.Label22.Text = "Order Item Description"
                Me.Label7.Text = "%Tax"
                Me.Label28.Text = "%Desc"
                Me.Label39.Text = "Price"
                Me.Label40.Text = "Quantity"
                Me.B_Gizle.Text = "Hide"
                Me.B_Kaydet.Text = "Save"
                Me.Label4.Text = "Order Sub Total"
                Me.Label14.Text = "Tax Total"
                Me.Label15.Text = "Grand Total"
                Me.Button18.Text = "Close"
                Me.Label2.Text = "Date Range"
                Me.Button10.Text = "Current"
                Me.Button9.Text = "Find"
                Me.Label29.Text = "Record Count"
                Me.Label31.Text = "Tax Total"
                Me.Label32.Text = "Sub Total"
                Me.Label33.Text = "Grand Total"
                Me.Button24.Text = "Close"
                Me.Button11.Text = "Edit"
                Me.Button12.Text = "Delete"
                Me.Button15.Text = "Totals"
                Me.Label3.Text = "Choose the default price."
                Me.Label8.Text = "Order No"


        End Select
    End Sub

    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' carisec receives TextBox1 as its target and is shown modally. When it closes, this form
        ' is made visible and brought back to the front.
        Dim FRM As New carisec : FRM.NESNE = Me.TextBox1 : FRM.TopMost = True : FRM.ShowDialog()
        Me.Visible = True : Me.BringToFront() : Me.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' stoksec receives three targets: the code box, the name label and the quantity box. After
        ' it closes, Button8 runs the lookup on whatever code was placed in TextBox2, so choosing
        ' a product fills its prices straight away.
        Dim FRM As New stoksec : FRM.Tag = "1" : FRM.NESNE = Me.TextBox2 : FRM.NESNE2 = Me.Label1 : FRM.NESNE3 = Me.TextBox3 : FRM.TopMost = True : FRM.ShowDialog()
        Me.Visible = True : Me.BringToFront() : Me.Show()
        Call Button8_Click(sender, e)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Looks up the product typed or scanned into TextBox2 and stores what Button3 needs in control
    ''' Tags and in FIYAT. It then moves focus to the quantity box.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim TB As New DataTable
        Dim SQL$ = ""
        SQL$ = ""
        SQL$ = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv"
        SQL$ &= " FROM tbl_mstok"
        ' Single quotes in the input are doubled so that they stay inside the SQL string literal.
        ' The same text is tried against both the barcode field and the stock code field.
        SQL$ &= " WHERE (a_barkod = '" & Replace(TextBox2.Text, "'", "''") & "') or (a_kod = '" & Replace(TextBox2.Text, "'", "''") & "')"

        TB = SQL_TABLO(SQL$, "stok")
        ' When neither field matches, the barcode table is searched instead. The second pattern
        ' puts a "0" in front of the input, so a barcode entered without its leading zero still
        ' matches.
        If TB.Rows.Count = 0 Then
            SQL$ = ""
            SQL$ = "Select a_id, a_barkod, a_birim, a_carpan, a_sfiyat, a_kur_id"
            SQL$ &= " From tbl_barkod "
            SQL$ &= " Where (a_barkod = '" & Replace(TextBox2.Text, "'", "''") & "') OR (a_barkod = '0" & Replace(TextBox2.Text, "'", "''") & "')"
            TB = SQL_TABLO(SQL$, "stok")

            SQL$ = ""
            SQL$ = "SELECT a_id, a_kod, a_adi, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_sisk, a_skdv"
            SQL$ &= " FROM tbl_mstok"
            ' The a_id read from the first barcode row selects the stock record. TB is replaced by
            ' that stock result, so the fields read below always come from tbl_mstok.
            SQL$ &= " WHERE (a_id = " & NULN(TB, 0, "a_id") & ")"
            TB = SQL_TABLO(SQL$, "stok")
        End If
        '
        TextBox2.Tag = NULA(TB, 0, "a_id")
        ' These Tags are what Button3 reads: the product id goes to TextBox2.Tag, the code to
        ' Label1.Tag, and the tax rate to TextBox3.Tag.
        Me.Label1.Tag = NULA(TB, 0, "a_kod")
        Me.Label1.Text = NULA(TB, 0, "a_adi")
        TextBox3.Tag = NULA(TB, 0, "a_skdv")
        Try
            ' The prices are added in the order sales price, then special prices 1 to 3. This
            ' matches the ListBox1 entries, so the default price chosen there becomes the selected
            ' FIYAT item.
            Me.FIYAT.Items.Clear()
            Me.FIYAT.Items.Add(NULD(TB, 0, "a_sfiyat"))
            Me.FIYAT.Items.Add(NULD(TB, 0, "a_ofiyat1"))
            Me.FIYAT.Items.Add(NULD(TB, 0, "a_ofiyat2"))
            Me.FIYAT.Items.Add(NULD(TB, 0, "a_ofiyat3"))
            Me.FIYAT.SelectedIndex = Me.ListBox1.SelectedIndex
        Catch ex As Exception
            ' When filling or selecting fails, the price text is set to 0 so that Button3 still
            ' has a number to read.
            Me.FIYAT.Text = "0"
        End Try
        '
        TextBox3.Focus()
    End Sub

    ''' <summary>
    ''' Adds the looked-up product to kalem or merges it into the line that already holds it, then
    ''' resets the inputs for the next item.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        '============================================================
        Dim SID As Int64 = 0
        Dim KOD$ = ""
        Dim ADI$ = ""
        Dim TTOP As Double = 0
        Dim ISK, ARA, KDV, TUTAR, KDVY As Double
        ISK = 0 : ARA = 0 : KDV = 0 : TUTAR = 0 : KDVY = 0
        Dim SAT As Int64 = 0
        Dim VAR As Boolean = False
        '
        If Val(TextBox3.Text) = 0 Then
            ' Val returns 0 for empty or non-numeric text, so blank or non-numeric quantities are
            ' rejected here as well as a typed 0.
            If LNG = "E" Then MsgBox("It can not be quantity 0.", MsgBoxStyle.OkOnly, "Uyarı") Else MsgBox("Miktar 0 Olmamalıdır.", MsgBoxStyle.OkOnly, "Uyarı")
            TextBox3.Focus()
            Exit Sub
        End If
        '
        SID = Val(TextBox2.Tag)
        ' After every insert the Tags are reset to "", and Val("") gives SID 0. Until a new lookup
        ' succeeds, the exit on SID 0 below therefore stops any repeat insert.
        KOD$ = Me.Label1.Tag
        ADI$ = Me.Label1.Text
        '
        If SID = 0 Then Exit Sub
        '
        For SAT = 0 To kalem.Rows.Count - 1
            ' Exit For leaves SAT on the matching row, and the Else branch below relies on that
            ' index. When no row matches, SAT ends past the last row and is not used.
            If NULN(kalem, SAT, "a_sid") = SID Then
                VAR = True
                Exit For
            End If
        Next SAT
        'KALEMDE YOK
        '-------------
        If Not VAR Then
            '============================================================
            TTOP = Val(TextBox3.Text) * Val(Me.FIYAT.Text)
            ' Every intermediate value is passed through kurus with NOKTA. Example: quantity 3 at
            ' price 10 gives TTOP 30.
            TTOP = kurus(TTOP, NOKTA)
            ' Multiplying by 0 makes ISK always 0, so ARA equals TTOP and the discount columns of
            ' the new line are stored as 0.
            ISK = (TTOP / 100) * 0
            ISK = kurus(ISK, NOKTA)
            ARA = TTOP - ISK
            ' The tax rate comes from TextBox3.Tag, which Button8 filled. Example: ARA 30 at rate
            ' 18 gives KDV 30 / 100 * 18 = 5.4, and TUTAR 35.4.
            KDV = (((ARA / 100) * (Val(TextBox3.Tag))))
            KDV = kurus(KDV, NOKTA)
            TUTAR = ARA + KDV
            TUTAR = kurus(TUTAR, NOKTA)
            '============================================================
            Dim KLM As DataRow = kalem.NewRow
            '
            KLM.Item("a_tur") = 10
            ' New lines are written with a_tur 10, a_id -1 and a_sira 0.
            KLM.Item("a_id") = -1
            KLM.Item("a_sira") = 0
            KLM.Item("a_sid") = SID
            KLM.Item("a_kod") = KOD$
            KLM.Item("a_adi") = ADI$
            KLM.Item("a_mik") = Val(TextBox3.Text)
            KLM.Item("a_brfiy") = Val(Me.FIYAT.Text)
            KLM.Item("a_kdvy") = Val(TextBox3.Tag)

            KLM.Item("a_kdvt") = kurus(KDV, NOKTA)
            KLM.Item("a_isky") = 0
            KLM.Item("a_iskt") = 0

            KLM.Item("a_tutar") = kurus(TUTAR, NOKTA)
            ' The line note starts out as the product name.
            KLM.Item("a_ack") = ADI$
            kalem.Rows.Add(KLM)
        Else
            '----------
            '----------
            Me.FIYAT.Text = NULD(kalem, SAT, "a_brfiy")
            TextBox3.Text = Val(TextBox3.Text) + NULD(kalem, SAT, "a_mik")
            '
            TTOP = Val(TextBox3.Text) * Val(Me.FIYAT.Text)
            TTOP = kurus(TTOP, NOKTA)
            ISK = (TTOP / 100) * 0
            ISK = kurus(ISK, NOKTA)
            ARA = TTOP - ISK
            KDV = (((ARA / 100) * (Val(TextBox3.Tag))))
            KDV = kurus(KDV, NOKTA)
            TUTAR = ARA + KDV
            TUTAR = kurus(TUTAR, NOKTA)
            '
            kalem.Rows(SAT).Item("a_mik") = Val(TextBox3.Text)
            kalem.Rows(SAT).Item("a_kdvt") = kurus(KDV, NOKTA)
            kalem.Rows(SAT).Item("a_tutar") = kurus(TUTAR, NOKTA)
        End If
        ' The quantity is reset to "1", so a scan followed by Enter adds one unit. Label6 is then
        ' refreshed from Toplam_Bul over a_tutar.
        Me.FIYAT.Text = "" : Me.FIYAT.Items.Clear()
        TextBox2.Text = "" : TextBox2.Tag = ""
        Me.Label1.Text = "" : Me.Label1.Tag = ""
        TextBox3.Text = "1" : TextBox3.Tag = ""
        TextBox2.Focus()
        '
        Me.Label6.Text = Toplam_Bul("a_tutar")
    End Sub


    Private Sub TextBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        ' Enter is swallowed so it produces no character in the box. It then runs the lookup and
        ' the insert in that order, because Button3 needs the Tags that Button8 sets.
        If (e.KeyChar = CType(ChrW(13), Char)) Then
            e.Handled = True
            Call Button8_Click(sender, New System.EventArgs)
            Call Button3_Click(sender, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Lists stored records of type 33 joined with their customer code and name, newest id first.
    ''' It binds them to DG0 and shows the count and sums of tax, subtotal and total.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim SQL$ = ""
        Dim TB As New DataTable
        '
        Dim K As Int64 = 0
        Dim ILK$ = ""
        Dim SON$ = ""

        D2.CustomFormat = "dd.MM.yyyy"
        D3.CustomFormat = "dd.MM.yyyy"

        ' The bounds are taken as text from ToShortDateString, so their form follows the device's
        ' short date format before DateTr2en converts them.
        ILK$ = D2.Value.ToShortDateString
        SON$ = D3.Value.ToShortDateString

        '
        Cursor.Current = Cursors.WaitCursor

        SQL$ = ""
        SQL$ = "SELECT tbl_mfatmas.a_tur, tbl_mfatmas.a_id, tbl_mfatmas.a_cid, tbl_mfatmas.a_tarih, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mfatmas.a_ttop"
        SQL$ &= " , tbl_mfatmas.a_tara, tbl_mfatmas.a_tkdv, tbl_mfatmas.a_tisk, tbl_mfatmas.a_belge, tbl_mfatmas.a_isk, tbl_mfatmas.a_ack, tbl_mfatmas.a_irsno"
        SQL$ &= " FROM tbl_mfatmas INNER JOIN"
        SQL$ &= " tbl_mcari ON tbl_mfatmas.a_cid = tbl_mcari.a_id"
        SQL$ &= " WHERE "
        SQL$ &= " (tbl_mfatmas.a_tur = 33) "
        SQL$ &= "  AND (tbl_mfatmas.a_tarih BETWEEN '" & DateTr2en(ILK$) & "' AND '" & DateTr2en(SON$) & "')"
        ' The customer filter applies only when TextBox4.Tag gives a nonzero Val. An empty Tag
        ' leaves every customer in the list.
        If Val(TextBox4.Tag) <> 0 Then SQL$ &= "  AND (tbl_mfatmas.a_cid = " & Val(TextBox4.Tag) & ")"
        SQL$ &= "  ORDER BY tbl_mfatmas.a_id DESC"
        TB = SQL_TABLO(SQL$, "fmas")
        '
        DG0.DataSource = TB
        '
        Me.Label34.Text = TB.Rows.Count
        ' During the loop the running sums are kept as plain text in the labels and read back with
        ' Val. They are formatted only after the loop because Val stops at the first group
        ' separator and would lose the digits after it.
        Me.Label36.Text = "0" : Me.Label37.Text = "0" : Me.Label38.Text = "0"
        '
        For K = 0 To TB.Rows.Count - 1
            '
            Me.Label36.Text = Val(Me.Label36.Text) + NULD(TB, K, "a_tkdv")
            Me.Label37.Text = Val(Me.Label37.Text) + NULD(TB, K, "a_tara")
            Me.Label38.Text = Val(Me.Label38.Text) + NULD(TB, K, "a_ttop")
        Next K
        ' The "##,###.#0" format adds group separators and always shows two decimals.
        Me.Label36.Text = Format(Val(Me.Label36.Text), "##,###.#0")
        Me.Label37.Text = Format(Val(Me.Label37.Text), "##,###.#0")
        Me.Label38.Text = Format(Val(Me.Label38.Text), "##,###.#0")

        '
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Picks the customer for the list filter. carisec writes into TextBox4, whose Tag Button9
    ''' reads.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim FRM As New carisec : FRM.NESNE = Me.TextBox4 : FRM.TopMost = True : FRM.ShowDialog()
        Me.Visible = True : Me.BringToFront() : Me.Show()
    End Sub
End Class
