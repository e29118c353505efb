' Handles the invoice form's load, its English labels and printing. Load lays out three grids
' (invoice list on DG0, stock picker on DG1, invoice lines on DGS) with English or Turkish headers
' chosen by LNG. It then rebuilds the shared kalem table with one zeroed row and binds it to DGS.
' It also fills the combo boxes, reads settings rows from tbl_mtanim into globals such as STOKSEV
' and MAXFATSAT, and sets which price and tax inputs are editable. Lisan runs last so its English
' texts win. Button6_Click prints only an invoice whose number is stored in FAT_NO.Tag, re-reading
' and clamping the printer settings on every click before handing off to Yazdir.
Partial Public Class Fatura
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Order matters here: grid layouts first, then the kalem schema and its placeholder row, then
    ''' combos and settings, and only at the end the optional Button10_Click call and Lisan, so both
    ''' see a fully prepared form.
    ''' </summary>
    Private Sub Fatura_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sqlcumle As String = ""
        Dim tb1 As New DataTable
        Dim i As Integer
        Dim Satir As System.Data.DataRow
        i = 0

        ' Shows the first tab page and hides the second, so the form opens on the list view.
        TabControl1.TabPages(0).Show()
        TabControl1.TabPages(1).Hide()

        ' Both branches register the same field names in the same order and differ only in header
        ' text. A change to a column has to be made in both branches.
        If LNG = "E" Then
            Dim habericerik As New IZGARA
            ' Each layout follows the same sequence: Yeni with a name, one Kolon_Ekle per column
            ' in display order, then Yukle with the target grid. Widths are multiplied by METRIK,
            ' so a width of 0 stays 0 on any scale.
            habericerik.Yeni("fmas")

            habericerik.Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
            habericerik.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            habericerik.Kolon_Ekle("Cid", "a_cid", 0 * METRIK, "")

            ' The second argument is the field name. For "fmas" and "stok" these are the fields
            ' the grids are expected to find in the data bound to DG0 and DG1.
            habericerik.Kolon_Ekle("Date", "a_tarih", 40 * METRIK, "")
            habericerik.Kolon_Ekle("C.Code", "a_kod", 40 * METRIK, "")
            habericerik.Kolon_Ekle("C.Name", "a_adi", 80 * METRIK, "")
            habericerik.Kolon_Ekle("Amount", "a_ttop", 60 * METRIK, "")
            habericerik.Kolon_Ekle("SubTutal", "a_tara", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Kdv", "a_tkdv", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Disc", "a_tisk", 60 * METRIK, "")

            habericerik.Kolon_Ekle("Doc.No", "a_belge", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Not", "a_ack", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Disc % ", "a_isk", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Waybill.No", "a_irsno", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Collect", "a_tahsilat", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Col.Type", "a_tahtur", 60 * METRIK, "")
            habericerik.Kolon_Ekle("GPRS", "a_aktar", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Time", "a_saat", 60 * METRIK, "")
            habericerik.Yukle(DG0)
            '
            ' stok sec
            '
            Dim hbr000 As New IZGARA
            hbr000.Yeni("stok")
            hbr000.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            hbr000.Kolon_Ekle("Code", "a_kod", 60 * METRIK, "")
            hbr000.Kolon_Ekle("Name", "a_adi", 120 * METRIK, "")
            hbr000.Kolon_Ekle("Price", "a_sfiyat", 50 * METRIK, "")
            hbr000.Kolon_Ekle("S.Price1", "a_ofiyat1", 50 * METRIK, "")
            hbr000.Kolon_Ekle("S.Price2", "a_ofiyat2", 50 * METRIK, "")
            hbr000.Kolon_Ekle("S.Price3", "a_ofiyat3", 50 * METRIK, "")
            hbr000.Kolon_Ekle("Disc", "a_sisk", 50 * METRIK, "")
            hbr000.Kolon_Ekle("Tax", "a_skdv", 50 * METRIK, "")
            hbr000.Kolon_Ekle("Quantity", "a_kalan", 50 * METRIK, "")
            hbr000.Yukle(DG1)
            '
            ' kalem listele
            '
            Dim hbr001 As New IZGARA
            ' The "kalem" layout lists exactly the sixteen fields created in the kalem table
            ' below, in the same order. Adding a line field means updating this list, its Turkish
            ' twin and the Columns.Add block together.
            hbr001.Yeni("kalem")
            hbr001.Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
            hbr001.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            hbr001.Kolon_Ekle("Seq", "a_sira", 0 * METRIK, "")
            hbr001.Kolon_Ekle("Stock ID", "a_sid", 0 * METRIK, "")

            hbr001.Kolon_Ekle("S.Code", "a_kod", 30 * METRIK, "")
            hbr001.Kolon_Ekle("S.Name", "a_adi", 80 * METRIK, "")

            hbr001.Kolon_Ekle("Quan.", "a_mik", 30 * METRIK, "")
            hbr001.Kolon_Ekle("Price", "a_brfiy", 40 * METRIK, "")
            hbr001.Kolon_Ekle("%Tax", "a_kdvy", 30 * METRIK, "")
            hbr001.Kolon_Ekle("Tax Amount", "a_kdvt", 50 * METRIK, "")
            hbr001.Kolon_Ekle("%Disc", "a_isky", 30 * METRIK, "")
            hbr001.Kolon_Ekle("Disc Amount", "a_iskt", 50 * METRIK, "")
            hbr001.Kolon_Ekle("Amount", "a_tutar", 60 * METRIK, "")
            hbr001.Kolon_Ekle("L.Not", "a_ack", 100 * METRIK, "")
            hbr001.Kolon_Ekle("%Disc2", "a_isky1", 30 * METRIK, "")
            hbr001.Kolon_Ekle("%Disc3", "a_isky2", 30 * METRIK, "")
            hbr001.Yukle(DGS)

            ' Both language branches add the four search choices in the same order, so a given
            ' SelectedIndex means the same choice in either language.
            ComboBox2.Items.Clear()
            ComboBox2.Items.Add("Name")
            ComboBox2.Items.Add("Code")
            ComboBox2.Items.Add("Barcode")
            ComboBox2.Items.Add("Group1")
            ComboBox2.SelectedIndex = 0

        Else
            Dim habericerik As New IZGARA
            habericerik.Yeni("fmas")

            habericerik.Kolon_Ekle("Türü", "a_tur", 0 * METRIK, "")
            habericerik.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            habericerik.Kolon_Ekle("Cid", "a_cid", 0 * METRIK, "")

            habericerik.Kolon_Ekle("Tarih", "a_tarih", 40 * METRIK, "")
            habericerik.Kolon_Ekle("C.Kod", "a_kod", 40 * METRIK, "")
            habericerik.Kolon_Ekle("C.Adi", "a_adi", 80 * METRIK, "")
            habericerik.Kolon_Ekle("Tutar", "a_ttop", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Ara Top", "a_tara", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Kdv", "a_tkdv", 60 * METRIK, "")
            habericerik.Kolon_Ekle("İsk", "a_tisk", 60 * METRIK, "")

            habericerik.Kolon_Ekle("BelgeNo", "a_belge", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Açıklama", "a_ack", 60 * METRIK, "")
            habericerik.Kolon_Ekle("İsk % ", "a_isk", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Irs.No", "a_irsno", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Tahsilat", "a_tahsilat", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Tah.Tür", "a_tahtur", 60 * METRIK, "")
            habericerik.Kolon_Ekle("GPRS", "a_aktar", 60 * METRIK, "")
            habericerik.Kolon_Ekle("Saat", "a_saat", 60 * METRIK, "")
            habericerik.Yukle(DG0)
            '
            ' stok sec
            '
            Dim hbr000 As New IZGARA
            hbr000.Yeni("stok")
            hbr000.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            hbr000.Kolon_Ekle("Kodu", "a_kod", 60 * METRIK, "")
            hbr000.Kolon_Ekle("Adi", "a_adi", 120 * METRIK, "")
            hbr000.Kolon_Ekle("Fiyat", "a_sfiyat", 50 * METRIK, "")
            hbr000.Kolon_Ekle("Ö.Fiy1", "a_ofiyat1", 50 * METRIK, "")
            hbr000.Kolon_Ekle("Ö.Fiy2", "a_ofiyat2", 50 * METRIK, "")
            hbr000.Kolon_Ekle("Ö.Fiy3", "a_ofiyat3", 50 * METRIK, "")
            hbr000.Kolon_Ekle("İsk", "a_sisk", 50 * METRIK, "")
            hbr000.Kolon_Ekle("Kdv", "a_skdv", 50 * METRIK, "")
            hbr000.Kolon_Ekle("Kalan Mik.", "a_kalan", 50 * METRIK, "")
            hbr000.Yukle(DG1)
            '
            ' kalem listele
            '
            Dim hbr001 As New IZGARA
            hbr001.Yeni("kalem")
            hbr001.Kolon_Ekle("Tür", "a_tur", 0 * METRIK, "")
            hbr001.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
            hbr001.Kolon_Ekle("Sira", "a_sira", 0 * METRIK, "")
            hbr001.Kolon_Ekle("Stok ID", "a_sid", 0 * METRIK, "")

            hbr001.Kolon_Ekle("S.Kod", "a_kod", 30 * METRIK, "")
            hbr001.Kolon_Ekle("S.Adı", "a_adi", 80 * METRIK, "")

            hbr001.Kolon_Ekle("Mik", "a_mik", 30 * METRIK, "")
            hbr001.Kolon_Ekle("Br.Fiy", "a_brfiy", 40 * METRIK, "")
            hbr001.Kolon_Ekle("Kdv%", "a_kdvy", 30 * METRIK, "")
            hbr001.Kolon_Ekle("Kdv Tut", "a_kdvt", 50 * METRIK, "")
            hbr001.Kolon_Ekle("İsk%", "a_isky", 30 * METRIK, "")
            hbr001.Kolon_Ekle("İsk Tut", "a_iskt", 50 * METRIK, "")
            hbr001.Kolon_Ekle("Tutar", "a_tutar", 60 * METRIK, "")
            hbr001.Kolon_Ekle("S.Ack", "a_ack", 100 * METRIK, "")
            hbr001.Kolon_Ekle("İsk2%", "a_isky1", 30 * METRIK, "")
            hbr001.Kolon_Ekle("İsk3%", "a_isky2", 30 * METRIK, "")
            hbr001.Yukle(DGS)

            ComboBox2.Items.Clear()
            ComboBox2.Items.Add("Ad")
            ComboBox2.Items.Add("Kod")
            ComboBox2.Items.Add("Barkod")
            ComboBox2.Items.Add("Grup1")
            ComboBox2.SelectedIndex = 0
        End If

        ' kalem is not declared in this method and can already hold columns from an earlier load.
        ' Clearing it first keeps the Columns.Add calls below from hitting duplicate names. Any
        ' exception from Clear is swallowed.
        Try
            kalem.Columns.Clear()
        Catch ex As Exception

        End Try

        ' The trailing numbers record each column's ordinal. Inserting a column shifts every later
        ' ordinal, which matters for any code that reads row items by index.
        kalem.Columns.Add("a_tur", GetType(System.Int64)) '                      0
        kalem.Columns.Add("a_id", GetType(System.Int64)) '                       1
        kalem.Columns.Add("a_sira", GetType(System.Int64)) '                     2
        kalem.Columns.Add("a_sid", GetType(System.Int64)) '                      3 stok id 
        kalem.Columns.Add("a_kod", GetType(System.String)) '                     4
        kalem.Columns.Add("a_adi", GetType(System.String)) '                     5
        kalem.Columns.Add("a_mik", GetType(System.Double)) '                     6 quantity 
        kalem.Columns.Add("a_brfiy", GetType(System.Double)) '                   7 price
        kalem.Columns.Add("a_kdvy", GetType(System.Double)) '                    8 %tax
        kalem.Columns.Add("a_kdvt", GetType(System.Double)) '                    9 tax amount
        kalem.Columns.Add("a_isky", GetType(System.Double)) '                   10 %disc
        kalem.Columns.Add("a_iskt", GetType(System.Double)) '                   11 disc amount
        kalem.Columns.Add("a_tutar", GetType(System.Double)) '                  12 amount
        kalem.Columns.Add("a_ack", GetType(System.String)) '                    13 line notes
        kalem.Columns.Add("a_isky1", GetType(System.Double)) '                  14 %disc
        kalem.Columns.Add("a_isky2", GetType(System.Double)) '                  15 %disc


        ' TableName is set to "kalem", the same string given to hbr001.Yeni above.
        kalem.TableName = "kalem"
        ' NewRow only builds a detached row with the table's schema, so creating it before
        ' Rows.Clear is unaffected by the clear. Every one of the sixteen fields is assigned,
        ' leaving no DBNull in the starting row.
        Satir = kalem.NewRow
        Satir.Item("a_tur") = 0
        Satir.Item("a_id") = 0
        Satir.Item("a_sira") = 0
        Satir.Item("a_sid") = 0
        Satir.Item("a_kod") = ""
        Satir.Item("a_adi") = ""
        Satir.Item("a_mik") = 0
        Satir.Item("a_brfiy") = 0
        Satir.Item("a_kdvy") = 0
        Satir.Item("a_kdvt") = 0
        Satir.Item("a_isky") = 0
        Satir.Item("a_iskt") = 0
        Satir.Item("a_tutar") = 0
        Satir.Item("a_ack") = ""
        Satir.Item("a_isky1") = 0
        Satir.Item("a_isky2") = 0

        ' Clearing and then adding the placeholder leaves kalem with exactly one row, the zeroed
        ' line, whatever it held before. Exceptions from Clear are swallowed.
        Try
            kalem.Rows.Clear()

        Catch ex As Exception

        End Try
        kalem.Rows.Add(Satir)
        ' DGS is bound only after the table is rebuilt, so the grid never sees the half-built
        ' schema.
        DGS.DataSource = (kalem)

        ' The five document-type entries are the same fixed texts in both languages, with the
        ' first one preselected.
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("Fatura")
        ComboBox1.Items.Add("Dekont")
        ComboBox1.Items.Add("Fis1")
        ComboBox1.Items.Add("Fis2")
        ComboBox1.Items.Add("Fis3")
        ComboBox1.SelectedIndex = 0

        ' The collection types come from the XL_ values rather than literals, and index 0 is
        ' preselected.
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add(XL_Nakit)
        ComboBox3.Items.Add(XL_Kredi)
        ComboBox3.Items.Add(XL_Cek)
        ComboBox3.Items.Add(XL_Senet)
        ComboBox3.SelectedIndex = 0

        ' Settings row a_id 9 supplies STOKSEV from its text column a_adeger. An empty result
        ' falls back to XL_Evet, so STOKSEV never stays empty after load.
        sqlcumle = ""
        sqlcumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sqlcumle = sqlcumle & " From tbl_mtanim "
        sqlcumle = sqlcumle & " Where  a_id = 9"
        tb1 = SQL_TABLO(sqlcumle, "tanim")
        STOKSEV = NULA(tb1, 0, "a_adeger")
        If STOKSEV = "" Then
            STOKSEV = XL_Evet
        End If

        ComboBox4.Items.Clear()
        ' GROUP BY on a_grup1 returns each distinct group once. ComboBox4 receives one item per
        ' returned row, in the order the query returns them, and i is reused as the row counter.
        sqlcumle = "Select a_grup1"
        sqlcumle = sqlcumle & " FROM tbl_mstok"
        sqlcumle = sqlcumle & " GROUP BY a_grup1"
        tb1 = SQL_TABLO(sqlcumle, "tanim")
        For i = 0 To tb1.Rows.Count - 1
            ComboBox4.Items.Add(NULA(tb1, (i), "a_grup1"))
        Next
        ' Both panels get sizes and positions scaled by METRIK and start hidden.
        Panel4.Size = New System.Drawing.Size(223 * METRIK, 141 * METRIK)
        Panel4.Location = New System.Drawing.Point(3 * METRIK, 51 * METRIK)
        Panel4.Visible = False
        Panel5.Size = New System.Drawing.Size(228 * METRIK, 59 * METRIK)
        Panel5.Location = New System.Drawing.Point(1 * METRIK, 1 * METRIK)
        Panel5.Visible = False
        ' Settings row a_id 17 supplies MAXFATSAT, read as a number from a_sdeger through NULN
        ' rather than as text.
        sqlcumle = ""
        sqlcumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sqlcumle = sqlcumle & " From tbl_mtanim "
        sqlcumle = sqlcumle & " Where  a_id = 17"
        tb1 = SQL_TABLO(sqlcumle, "tanim")
        MAXFATSAT = NULN(tb1, 0, "a_sdeger")

        ' Both pickers use the day.month.year pattern, for example 05.03.2024.
        D3.CustomFormat = "dd.MM.yyyy"
        D4.CustomFormat = "dd.MM.yyyy"
        ' The check uses a bare relative file name. When the file exists, TextBox6, T_kdv and
        ' T_fiyat become read-only and FIYAT accepts only list choices. Both branches set all four
        ' properties, so the result never depends on an earlier state.
        If System.IO.File.Exists("dblusr.dll") = True Then
            TextBox6.ReadOnly = True
            FIYAT.DropDownStyle = ComboBoxStyle.DropDownList
            T_kdv.ReadOnly = True
            T_fiyat.ReadOnly = True
        Else
            TextBox6.ReadOnly = False
            FIYAT.DropDownStyle = ComboBoxStyle.DropDown
            T_kdv.ReadOnly = False
            T_fiyat.ReadOnly = False
        End If

        ' With Durum equal to 1, Button10_Click runs right away with the load event's own sender
        ' and arguments, after all setup above has finished.
        If Durum = 1 Then
            Button10_Click(sender, e)
        End If


        ' Called last so its English texts replace whatever the layout steps and the designer left
        ' on the controls.
        Lisan(LNG)

    End Sub

    ''' <summary>
    ''' Only L = "E" changes any text. Any other value reaches the empty Case Else, and the controls
    ''' keep their existing (designer) texts.
    ''' </summary>
    Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                Me.Text = "Sales Invoice"
                TabPage1.Text = "List"
                TabPage2.Text = "Detail"
                MenuItem1.Text = "Invo.Menu"
                MenuItem4.Text = "(+) Add Line"
                MenuItem5.Text = "(-) Del Line"
                MenuItem6.Text = "(D) Update Line"
                MenuItem7.Text = "(T) Collection"
                MenuItem8.Text = "(K) Save"
                MenuItem9.Text = "Send to the center via GPRS"
                MenuItem10.Text = "(E) Show Totals"
                MenuItem12.Text = "Exit"
                MenuItem13.Text = "Menu"
                MenuItem14.Text = "Open Keyboard"
                MenuItem15.Text = "Close Keyboard"
                Label1.Text = "Date Range"
                Button1.Text = "Current"
                Button9.Text = "Find"
                Button10.Text = "Ins"
                Button11.Text = "Update"
                Button12.Text = "Del"
                Button23.Text = "Totals"
                Button13.Text = "Exit"
                Button24.Text = "Close"
                Label29.Text = "Record Count"
                Label30.Text = "Discount Tot."
                Label31.Text = "Tax Total"
                Label32.Text = "Subtotal"
                Label33.Text = "Grand Total"
                Label2.Text = "Date"
                Button2.Text = "Cust."

                Button25.Text = "Not"
                Button27.Text = "Edit"
                Button4.Text = "Save"
                Button6.Text = "Print"

                Label24.Text = "Prn"
                Label12.Text = "Inv.No"
                Label23.Text = "Wbl.No"

                Label22.Text = "Invoice Item Description"
                Label7.Text = "%Tax"
                Label28.Text = "%Disc 1,2,3"
                Label39.Text = "Price"
                Label40.Text = "Quantity"

                B_Gizle.Text = "Hide"
                B_Kaydet.Text = "Save"

                Label3.Text = "General %Disc"
                Label4.Text = "Invoice Total"
                Label13.Text = "Discount Total"
                Label20.Text = "Sub Total"
                Label14.Text = "Tax Total"
                Label15.Text = "Grand Total"
                Button18.Text = "Close"
                Button17.Text = "Apply"
                Button15.Text = "Exit"
                Button14.Text = "Add"
                Button8.Text = "Find"

                Label10.Text = "%Tax"
                Label11.Text = "%Disc"
                Label9.Text = "Price"
                Label8.Text = "Quant."

                Label41.Text = "Collection type"
                Label25.Text = "Nots"
                Label26.Text = "Amount"
                Label42.Text = "Date"
                Label43.Text = "Indebted"
                Label44.Text = "Doc.No"
                Label45.Text = "Bank"
                Label46.Text = "Branch"
                Button20.Text = "Save"
                Button21.Text = "Exit"
                Button26.Text = "<-Balance"

            ' Left empty, so Turkish relies entirely on the texts the controls already carry.
            Case Else '//------------------------------- TURKCE 
        End Select

    End Sub

    ''' <summary>
    ''' Refuses to print an unsaved invoice, may ask for confirmation, loads the printer settings
    ''' and calls Yazdir with the saved invoice number.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim sqlcumle As String = ""
        Dim tb1 As New DataTable
        ' A Tag that evaluates to 0 through Val is treated as an invoice not yet saved. The user
        ' gets a warning, focus moves to FAT_NO, and nothing is printed.
        If Val(FAT_NO.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("You can not print the invoice without saving.", 0, "Uyarı")
            Else
                MsgBox("Faturayı Kaydetmeden Yazdıramazsınız.", 0, "Uyarı")
            End If
            FAT_NO.Focus()
            Exit Sub

        End If


        ' Settings row a_id 12 decides whether the user is asked. Only when its a_adeger equals
        ' XL_Hayir does a Yes/No box appear (style 4), and answering No ends the method before any
        ' printer setting is read.
        sqlcumle = ""
        sqlcumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sqlcumle = sqlcumle & " From tbl_mtanim "
        sqlcumle = sqlcumle & " Where  a_id = 12"
        tb1 = SQL_TABLO(sqlcumle, "tanim")
        YAZSEC = NULA(tb1, 0, "a_adeger")
        If YAZSEC = XL_Hayir Then
            If LNG = "E" Then
                If MsgBox("Do You Want to print the invoice.", 4, "Bilgi") = MsgBoxResult.No Then
                    Exit Sub
                End If

            Else
                If MsgBox("Faturayı Yazdırmak İstiyormusunuz.", 4, "Bilgi") = MsgBoxResult.No Then
                    Exit Sub
                End If

            End If
        End If

        ' Settings rows a_id 2 to 7 are re-read on every click, so edits to them take effect on
        ' the next print without reopening the form. YAZPORT is read as text and the others as
        ' numbers.
        Cursor.Current = Cursors.WaitCursor
        sqlcumle = ""
        sqlcumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sqlcumle = sqlcumle & " From tbl_mtanim "
        sqlcumle = sqlcumle & " Where  a_id = 2"
        tb1 = SQL_TABLO(sqlcumle, "tanim")
        YAZPORT = NULA(tb1, 0, "a_adeger")
        '
        ' sistem parametrelerini getir
        '
        sqlcumle = ""
        sqlcumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sqlcumle = sqlcumle & " From tbl_mtanim "
        sqlcumle = sqlcumle & " Where  a_id = 3"
        tb1 = SQL_TABLO(sqlcumle, "tanim")
        YAZDARALT = NULN(tb1, 0, "a_sdeger")
        sqlcumle = ""
        sqlcumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sqlcumle = sqlcumle & " From tbl_mtanim "
        sqlcumle = sqlcumle & " Where  a_id = 4"
        tb1 = SQL_TABLO(sqlcumle, "tanim")
        YAZSATIR = NULN(tb1, 0, "a_sdeger")
        sqlcumle = ""
        sqlcumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sqlcumle = sqlcumle & " From tbl_mtanim "
        sqlcumle = sqlcumle & " Where  a_id = 5"
        tb1 = SQL_TABLO(sqlcumle, "tanim")
        YAZSUTUN = NULN(tb1, 0, "a_sdeger")
        sqlcumle = ""
        sqlcumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sqlcumle = sqlcumle & " From tbl_mtanim "
        sqlcumle = sqlcumle & " Where  a_id = 6"
        tb1 = SQL_TABLO(sqlcumle, "tanim")
        YAZKALEM = NULN(tb1, 0, "a_sdeger")
        sqlcumle = ""
        sqlcumle = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sqlcumle = sqlcumle & " From tbl_mtanim "
        sqlcumle = sqlcumle & " Where  a_id = 7"
        tb1 = SQL_TABLO(sqlcumle, "tanim")
        YAZBEKLE = NULN(tb1, 0, "a_sdeger")

        ' Each of these three values is forced into range by replacing any out-of-range value with
        ' its upper limit. For example, YAZSATIR 0 or 2000 becomes 1024 while 80 stays 80, and
        ' YAZSUTUN 200 becomes 136. YAZDARALT and YAZBEKLE are passed on unchecked.
        If YAZSATIR < 1 Or YAZSATIR > 1024 Then
            YAZSATIR = 1024
        End If
        If YAZSUTUN < 1 Or YAZSUTUN > 136 Then
            YAZSUTUN = 136
        End If
        If YAZKALEM < 1 Or YAZKALEM > 60 Then
            YAZKALEM = 60
        End If

        ' Button6 stays hidden for the whole call, which blocks a second print request until
        ' Yazdir returns. It is shown again at the end.
        Button6.Visible = False
        Beep()

        ' Yazdir receives the same Val(FAT_NO.Tag) number checked above, which is known to be
        ' nonzero here. The wait cursor is cleared once it returns.
        Yazdir(Val(FAT_NO.Tag))
        Cursor.Current = Cursors.Default

        ' The "sent to printer" notice appears only in the XL_Hayir case, the same case that asked
        ' for confirmation earlier.
        If YAZSEC = XL_Hayir Then
            If LNG = "E" Then
                MsgBox("Invoice sent to the printer", 0, "Bilgi")
            Else
                MsgBox("Fatura Yazıcıya Gönderildi", 0, "Bilgi")
            End If

        End If

        Button6.Visible = True
    End Sub


End Class
