''' <summary>
''' Edits rows of tbl_mtanim, the settings table: each list entry i stands for the row a_id Sira(i)
''' and shows its title in the current language. Selecting an entry loads that row's text value and
''' number value. Save writes the two values back, and when the UPDATE call reports False it inserts
''' the row with its Turkish title.
''' </summary>
Public Class tanim
    ''' <summary>
    ''' The settings rows the program reads (shared/SETTINGS.md) and their titles; a_baslik of a new
    ''' row takes the Turkish title.
    ''' </summary>
    Dim Sira() As Integer = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 12, 13, 15, 16, 17, 18, 19, 20, 33}
    ''' <summary>
    ''' Baslik_T and Baslik_E run parallel to Sira, 19 entries each, so entry i of all three arrays
    ''' describes the same row. Adding a setting means adding to all three arrays at the same
    ''' position.
    ''' </summary>
    Dim Baslik_T() As String = {"Fatura No", "Seri Port No", "Yazıcı Daralt", "Sayfa Satır", "Sayfa Sutun", "Fatura Kalem", "Yazici Bekleme", "İrsaliye No", "Eksi Stok Uyarısı", "Ekran Ölçeği", "Yazıcı Sorulsun", "TCP Port", "Ayrı Dekont No", "Dekont No", "Fatura En Çok Satır", "Sunucu Adresi", "Sunucu Port", "Perakende Fatura No", "Sipariş En Çok Satır"}
    Dim Baslik_E() As String = {"Invoice No", "Serial Port No", "Condensed Char", "Page Rows", "Page Columns", "Invoice Lines", "Printer Wait", "Dispatch No", "Negative Stock Warning", "Screen Scale", "Ask Printer", "TCP Port", "Separate Receipt No", "Receipt No", "Invoice Max Lines", "Server Address", "Server Port", "Retail Invoice No", "Order Max Lines"}

    Private Sub tanim_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer = 0
        ListBox1.Items.Clear()
        For i = 0 To Sira.Length - 1
            If LNG = "E" Then
                ListBox1.Items.Add(Sira(i) & " " & Baslik_E(i))
            Else
                ListBox1.Items.Add(Sira(i) & " " & Baslik_T(i))
            End If
        Next
        Lisan(LNG)
        ' Moving from no selection to index 0 raises SelectedIndexChanged, which loads the first
        ' row's values.
        ListBox1.SelectedIndex = 0
    End Sub

    Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                Me.Text = "Definitions Settings"
                Label1.Text = "Text Value"
                Label2.Text = "Number Value"
                Button1.Text = "Save"
                MenuItem1.Text = "Menu"
                MenuItem2.Text = "Exit"
        End Select
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim TBL As New DataTable
        ' The list index is mapped through Sira, so index 15 reads row a_id 18.
        TBL = SQL_TABLOP("SELECT a_adeger, a_sdeger FROM tbl_mtanim WHERE a_id = @p0", "tanim", Sira(ListBox1.SelectedIndex))
        TextBox1.Text = NULA(TBL, 0, "a_adeger")
        TextBox2.Text = NULN(TBL, 0, "a_sdeger")
        ' Clearing Label3 keeps an earlier "Saved" from showing against another row.
        Label3.Text = ""
    End Sub

    ''' <summary>
    ''' Writes the selected row back; a row sqldb did not seed is inserted.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer = ListBox1.SelectedIndex
        Dim Sonuc As Boolean = False
        ' CInt(Val(...)) turns "abc" into 0 and rounds "3.7" to 4.
        Sonuc = SQL_KOSP("UPDATE tbl_mtanim SET a_adeger = @p0, a_sdeger = @p1 WHERE a_id = @p2", TextBox1.Text, CInt(Val(TextBox2.Text)), Sira(i))
        If Sonuc = False Then
            Sonuc = SQL_KOSP("INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) VALUES (@p0, @p1, @p2, @p3)", Sira(i), Baslik_T(i), TextBox1.Text, CInt(Val(TextBox2.Text)))
        End If
        ' The label changes only when the UPDATE or the INSERT returned True.
        If Sonuc = True Then
            If LNG = "E" Then Label3.Text = "Saved" Else Label3.Text = "Kaydedildi"
        End If
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.Dispose()
    End Sub
End Class
