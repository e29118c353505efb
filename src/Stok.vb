''' <summary>
''' Manages the stock cards in tbl_mstok on two pages of TabControl1: index 0 holds the list that
''' Bul fills and index 1 the card that Kart_Getir fills. The load handler builds the grid columns
''' and the two search choices, then lists the cards. Open passes the a_id from grid column 0 of the
''' current row to Kart_Getir, which keeps it in T_kod.Tag. New puts 0 there. Save reads the Tag to
''' decide between inserting and updating, then refreshes the list and returns to it.
''' </summary>
Public Class Stok

    Private Sub Stok_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim IZGR As New IZGARA
        IZGR.Yeni("stok")
        Dim B() As String = {"Kodu", "Adı", "Fiyat", "Miktar"}
        If LNG = "E" Then B = New String() {"Code", "Name", "Price", "Quantity"}
        ' The id column gets width 0 but stays column 0, which Button2 reads as the card's a_id.
        IZGR.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
        IZGR.Kolon_Ekle(B(0), "a_kod", 60 * METRIK, "")
        IZGR.Kolon_Ekle(B(1), "a_adi", 100 * METRIK, "")
        IZGR.Kolon_Ekle(B(2), "a_sfiyat", 50 * METRIK, "")
        IZGR.Kolon_Ekle(B(3), "a_kalan", 50 * METRIK, "")
        ' The name item is added first, so index 0 means a name search in Bul.
        ComboBox1.Items.Add(B(1))
        ComboBox1.Items.Add(B(0))
        IZGR.Yukle(Me.DG0)
        ComboBox1.SelectedIndex = 0
        Lisan(LNG)
        ' Bul runs last, so the list is already filled when the form opens, using the name search
        ' chosen just above.
        Bul()
    End Sub

    Sub Lisan(ByVal L As String)
        ' Only "E" changes the texts; any other value keeps the texts set in the designer.
        Select Case L
            Case "E"
                Me.Text = "Stock Cards"
                MenuItem1.Text = "Menu"
                MenuItem2.Text = "Exit"
                Button1.Text = "Find"
                Button2.Text = "Open"
                Button3.Text = "New"
                Button4.Text = "Save"
                TabPage1.Text = "List"
                TabPage2.Text = "Card"
                Label1.Text = "Code"
                Label2.Text = "Name"
                Label3.Text = "Unit"
                Label4.Text = "Barcode"
                Label5.Text = "Discount"
                Label6.Text = "VAT"
                Label7.Text = "Sale Price"
                Label8.Text = "Price 1"
                Label9.Text = "Price 2"
                Label10.Text = "Price 3"
                Label11.Text = "Special Code"
                Label12.Text = "Buying Price"
                Label13.Text = "In"
                Label14.Text = "Out"
                Label15.Text = "Remaining"
        End Select
    End Sub

    ''' <summary>
    ''' Lists the cards whose name (ComboBox1 item 0) or code starts with TextBox5.
    ''' </summary>
    Sub Bul()
        Dim TBL As New DataTable
        ' The typed text is passed as a parameter with % appended, so "KA" matches every name or
        ' code that begins with KA and an empty box matches all cards. A % or _ typed by the user
        ' still acts as a LIKE wildcard.
        If ComboBox1.SelectedIndex = 0 Then
            TBL = SQL_TABLOP("SELECT a_id, a_kod, a_adi, a_sfiyat, a_kalan FROM tbl_mstok WHERE a_adi LIKE @p0 ORDER BY a_adi", "stok", TextBox5.Text & "%")
        Else
            TBL = SQL_TABLOP("SELECT a_id, a_kod, a_adi, a_sfiyat, a_kalan FROM tbl_mstok WHERE a_kod LIKE @p0 ORDER BY a_kod", "stok", TextBox5.Text & "%")
        End If
        DG0.DataSource = TBL
    End Sub

    ''' <summary>
    ''' Shows card Id on the card page; Id 0 (a new card) leaves the fields empty. T_kod.Tag keeps Id.
    ''' </summary>
    Sub Kart_Getir(ByVal Id As Long)
        Dim TBL As New DataTable
        TBL = SQL_TABLOP("SELECT * FROM tbl_mstok WHERE a_id = @p0", "kart", Id)
        ' The Tag is set before the fields, so Save knows its target row even when the query finds
        ' none.
        T_kod.Tag = Id
        T_kod.Text = NULA(TBL, 0, "a_kod")
        T_adi.Text = NULA(TBL, 0, "a_adi")
        T_birim.Text = NULA(TBL, 0, "a_birim")
        T_barkod.Text = NULA(TBL, 0, "a_barkod")
        T_sisk.Text = NULD(TBL, 0, "a_sisk")
        T_skdv.Text = NULD(TBL, 0, "a_skdv")
        T_sfiyat.Text = NULD(TBL, 0, "a_sfiyat")
        T_ofiyat1.Text = NULD(TBL, 0, "a_ofiyat1")
        T_ofiyat2.Text = NULD(TBL, 0, "a_ofiyat2")
        T_ofiyat3.Text = NULD(TBL, 0, "a_ofiyat3")
        T_okod.Text = NULA(TBL, 0, "a_okod")
        T_afiyat.Text = NULD(TBL, 0, "a_afiyat")
        T_giren.Text = NULD(TBL, 0, "a_giren")
        T_cikan.Text = NULD(TBL, 0, "a_cikan")
        T_kalan.Text = NULD(TBL, 0, "a_kalan")
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Bul()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Column 0 of the grid holds a_id. With no current cell the exception is caught and
            ' nothing opens.
            Kart_Getir(DG0.Item(DG0.CurrentCell.RowNumber, 0))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Kart_Getir(0) empties the fields and sets the Tag to 0, so the next Save inserts.
        Kart_Getir(0)
        T_kod.Text = K_NOSU("tbl_stok")
    End Sub

    ''' <summary>
    ''' A new card is inserted with a_id = MAX(a_id) + 1 and zero quantities; every save sets
    ''' a_guncel = 1, so the card goes out in islem.dat.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim Id As Long = Val(T_kod.Tag)
        If Id = 0 Then
            ' If MAX(a_id) is 41, the new card gets a_id 42.
            Id = NULN(SQL_TABLO("SELECT MAX(a_id) AS EB FROM tbl_mstok", "tbl"), 0, "EB") + 1
            ' Only the key, the code and zero quantities are inserted, and the UPDATE below fills
            ' the rest for new and existing cards alike. If the insert fails, the sub exits and
            ' the Tag stays 0.
            If SQL_KOSP("INSERT INTO tbl_mstok (a_id, a_kod, a_giren, a_cikan, a_kalan) VALUES (@p0, @p1, 0, 0, 0)", Id, T_kod.Text) = False Then Exit Sub
            T_kod.Tag = Id
        End If
        ' Val stops at the first character it cannot read, so "12,5" is saved as 12. a_giren,
        ' a_cikan and a_kalan are not in this UPDATE, so edits to the quantities on the card are
        ' never saved.
        SQL_KOSP("UPDATE tbl_mstok SET a_kod = @p0, a_adi = @p1, a_birim = @p2, a_barkod = @p3, a_sisk = @p4, a_skdv = @p5, a_sfiyat = @p6, a_ofiyat1 = @p7, a_ofiyat2 = @p8, a_ofiyat3 = @p9, a_okod = @p10, a_afiyat = @p11, a_guncel = 1 WHERE a_id = @p12", _
                 T_kod.Text, T_adi.Text, T_birim.Text, T_barkod.Text, Val(T_sisk.Text), Val(T_skdv.Text), Val(T_sfiyat.Text), Val(T_ofiyat1.Text), Val(T_ofiyat2.Text), Val(T_ofiyat3.Text), T_okod.Text, Val(T_afiyat.Text), Id)
        Bul()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG0.CurrentCellChanged
        Try
            ' Selects the whole row of the current cell, so the highlighted row is the one Open
            ' reads. The catch covers a grid with no current cell.
            DG0.Select(DG0.CurrentCell.RowNumber)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.Dispose()
    End Sub
End Class
