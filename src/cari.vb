''' <summary>
''' Manages the account cards in tbl_mcari the same way the stock form does, with a list on tab 0
''' and a card on tab 1. Bul fills the grid from a prefix search, and Open passes the a_id in grid
''' column 0 to Kart_Getir, which stores it in T_kod.Tag. New resets the Tag to 0. Save then inserts
''' a row first when the Tag is 0 and updates the card's fields either way.
''' </summary>
Public Class cari

    Private Sub cari_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim IZGR As New IZGARA
        IZGR.Yeni("cari")
        Dim B() As String = {"Kodu", "Adı", "Bakiye"}
        If LNG = "E" Then B = New String() {"Code", "Name", "Balance"}
        ' Width 0 keeps the id out of sight while it stays column 0 for Button2 to read.
        IZGR.Kolon_Ekle("İd", "a_id", 0 * METRIK, "")
        IZGR.Kolon_Ekle(B(0), "a_kod", 60 * METRIK, "")
        IZGR.Kolon_Ekle(B(1), "a_adi", 120 * METRIK, "")
        IZGR.Kolon_Ekle(B(2), "a_bakiye", 60 * METRIK, "")
        ' Name goes first so that ComboBox1 index 0 selects the name search in Bul.
        ComboBox1.Items.Add(B(1))
        ComboBox1.Items.Add(B(0))
        IZGR.Yukle(Me.DG0)
        ComboBox1.SelectedIndex = 0
        Lisan(LNG)
        Bul()
    End Sub

    Sub Lisan(ByVal L As String)
        ' Texts change only for "E"; every other language code leaves the designer texts.
        Select Case L
            Case "E"
                Me.Text = "Current Account Cards"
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
                Label3.Text = "Address 1"
                Label4.Text = "Address 2"
                Label5.Text = "Address 3"
                Label6.Text = "Phone"
                Label7.Text = "Fax"
                Label8.Text = "GSM"
                Label9.Text = "Tax No"
                Label10.Text = "Tax Office"
                Label11.Text = "Debit"
                Label12.Text = "Credit"
                Label13.Text = "Balance"
        End Select
    End Sub

    ''' <summary>
    ''' Lists the cards whose name (ComboBox1 item 0) or code starts with TextBox5.
    ''' </summary>
    Sub Bul()
        Dim TBL As New DataTable
        ' With "AK" in TextBox5 the pattern is "AK%", which lists each card whose name or code
        ' starts with AK in that column's order. An empty box lists all cards.
        If ComboBox1.SelectedIndex = 0 Then
            TBL = SQL_TABLOP("SELECT a_id, a_kod, a_adi, a_bakiye FROM tbl_mcari WHERE a_adi LIKE @p0 ORDER BY a_adi", "cari", TextBox5.Text & "%")
        Else
            TBL = SQL_TABLOP("SELECT a_id, a_kod, a_adi, a_bakiye FROM tbl_mcari WHERE a_kod LIKE @p0 ORDER BY a_kod", "cari", TextBox5.Text & "%")
        End If
        DG0.DataSource = TBL
    End Sub

    ''' <summary>
    ''' Shows card Id on the card page; Id 0 (a new card) leaves the fields empty. T_kod.Tag keeps Id.
    ''' </summary>
    Sub Kart_Getir(ByVal Id As Long)
        Dim TBL As New DataTable
        TBL = SQL_TABLOP("SELECT * FROM tbl_mcari WHERE a_id = @p0", "kart", Id)
        ' Save depends on this Tag to pick its row, so the Tag is set even if no card matches.
        T_kod.Tag = Id
        T_kod.Text = NULA(TBL, 0, "a_kod")
        T_adi.Text = NULA(TBL, 0, "a_adi")
        T_fadres1.Text = NULA(TBL, 0, "a_fadres1")
        T_fadres2.Text = NULA(TBL, 0, "a_fadres2")
        T_fadres3.Text = NULA(TBL, 0, "a_fadres3")
        T_ftel.Text = NULA(TBL, 0, "a_ftel")
        T_ffax.Text = NULA(TBL, 0, "a_ffax")
        T_fgsm.Text = NULA(TBL, 0, "a_fgsm")
        T_vn.Text = NULA(TBL, 0, "a_vn")
        T_vd.Text = NULA(TBL, 0, "a_vd")
        ' The three balances are displayed here but Save does not write them.
        T_bbakiye.Text = NULD(TBL, 0, "a_bbakiye")
        T_abakiye.Text = NULD(TBL, 0, "a_abakiye")
        T_bakiye.Text = NULD(TBL, 0, "a_bakiye")
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Bul()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Grid column 0 carries a_id. A missing current cell throws, and the empty catch
            ' leaves the card page as it was.
            Kart_Getir(DG0.Item(DG0.CurrentCell.RowNumber, 0))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Clearing with Id 0 also sets the Tag to 0, which makes the next Save insert a new row.
        Kart_Getir(0)
        T_kod.Text = K_NOSU("tbl_cari")
    End Sub

    ''' <summary>
    ''' A new card is inserted with a_id = MAX(a_id) + 1, route status 'H' and zero balances; every
    ''' save sets a_guncel = 1, so the card goes out in islem.dat.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim Id As Long = Val(T_kod.Tag)
        If Id = 0 Then
            ' With MAX(a_id) at 7 the new card is inserted as 8.
            Id = NULN(SQL_TABLO("SELECT MAX(a_id) AS EB FROM tbl_mcari", "tbl"), 0, "EB") + 1
            ' If the insert reports False, the sub stops before the UPDATE, and the Tag stays 0 so
            ' a later Save tries again.
            If SQL_KOSP("INSERT INTO tbl_mcari (a_id, a_kod, a_rugra, a_bbakiye, a_abakiye, a_bakiye) VALUES (@p0, @p1, 'H', 0, 0, 0)", Id, T_kod.Text) = False Then Exit Sub
            T_kod.Tag = Id
        End If
        ' The balance columns are left out of this UPDATE, so the zeros written at insert stay
        ' until something else changes them.
        SQL_KOSP("UPDATE tbl_mcari SET a_kod = @p0, a_adi = @p1, a_fadres1 = @p2, a_fadres2 = @p3, a_fadres3 = @p4, a_ftel = @p5, a_ffax = @p6, a_fgsm = @p7, a_vn = @p8, a_vd = @p9, a_guncel = 1 WHERE a_id = @p10", _
                 T_kod.Text, T_adi.Text, T_fadres1.Text, T_fadres2.Text, T_fadres3.Text, T_ftel.Text, T_ffax.Text, T_fgsm.Text, T_vn.Text, T_vd.Text, Id)
        Bul()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG0.CurrentCellChanged
        Try
            ' Highlights the full row under the current cell so that Open's row is visible; errors
            ' with no current cell are ignored.
            DG0.Select(DG0.CurrentCell.RowNumber)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.Dispose()
    End Sub
End Class
