' Shows the customer rows of tbl_mcari that have a nonzero a_rsira, in a_rsira order, in grid DG0,
' filtered by the a_rugra visit flag chosen in ComboBox1. The buttons read the current row's id
' (column 0) and name (column 3) and then either open a sales or collection dialog with them, or
' toggle the row's flag and re-query. LNG, checked at load, decides which combo strings are used,
' and Bul compares against those same literals, so the two must stay in step.
Imports System.Math
Public Class Rota
    ''' <summary>
    ''' Tur is the displayed combo text. Only the two exact filter labels add an a_rugra condition,
    ''' and any other text, including the "all" entry or an empty string, lists every routed row.
    ''' For example, LNG "E" and Tur "Visited" give "... WHERE a_rsira &lt;&gt; 0 AND a_rugra = 'E'
    ''' ORDER BY a_rsira".
    ''' </summary>
    Private Sub Bul(ByVal Tur As String)
        Dim SQL As String = ""
        Dim TABLO As New DataTable

        SQL = ""
        SQL = "SELECT a_id, a_rsira, a_kod, a_adi, a_rugra "
        SQL = SQL & " FROM tbl_mcari"
        SQL = SQL & " WHERE a_rsira <> 0"
        If LNG = "E" Then
            If Tur <> "All" Then
                If Tur = "Will be visited at" Then
                    SQL = SQL & " AND a_rugra = 'H'"
                End If
                If Tur = "Visited" Then
                    SQL = SQL & " AND a_rugra = 'E'"
                End If
            End If

        Else

            If Tur <> "Tümü" Then
                If Tur = "Ziyaret Edilecekler" Then
                    SQL = SQL & " AND a_rugra = 'H'"
                End If
                If Tur = "Ziyaret Edilenler" Then
                    SQL = SQL & " AND a_rugra = 'E'"
                End If
            End If
        End If
        SQL = SQL & " ORDER BY a_rsira"
        TABLO = SQL_TABLO(SQL, "mcari")
        ' Each call binds a freshly queried table, which is how every refresh, including the one
        ' after a visit toggle, shows current data.
        DG0.DataSource = TABLO
    End Sub

    Private Sub Rota_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LNG = "E" Then
            ' The order in which columns are added fixes the positions the button handlers read: 0
            ' is a_id, 3 is a_adi and 4 is a_rugra. Reordering these columns breaks those reads.
            ' The Id column has width 0 * METRIK.
            Dim IZ1 As New IZGARA
            IZ1.Yeni("mcari")
            IZ1.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            IZ1.Kolon_Ekle("Route", "a_rsira", 30 * METRIK, "")
            IZ1.Kolon_Ekle("Code", "a_kod", 10 * METRIK, "")

            IZ1.Kolon_Ekle("Name", "a_adi", 110 * METRIK, "")
            IZ1.Kolon_Ekle("E/H", "a_rugra", 30 * METRIK, "")
            IZ1.Yukle(DG0)

            ComboBox1.Items.Clear()
            ComboBox1.Items.Add("All")
            ComboBox1.Items.Add("Will be visited at")
            ComboBox1.Items.Add("Visited")
            ' Setting SelectedIndex raises SelectedIndexChanged, which runs Bul and fills the
            ' grid, so the column setup through IZ1.Yukle has to come before it.
            ComboBox1.SelectedIndex = 0
        Else
            Dim IZ1 As New IZGARA
            IZ1.Yeni("mcari")
            IZ1.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            IZ1.Kolon_Ekle("Rota", "a_rsira", 30 * METRIK, "")
            IZ1.Kolon_Ekle("Kodu", "a_kod", 10 * METRIK, "")

            IZ1.Kolon_Ekle("Adi", "a_adi", 110 * METRIK, "")
            IZ1.Kolon_Ekle("E/H", "a_rugra", 30 * METRIK, "")
            IZ1.Yukle(DG0)

            ComboBox1.Items.Clear()
            ComboBox1.Items.Add("Tümü")
            ComboBox1.Items.Add("Ziyaret Edilecekler")
            ComboBox1.Items.Add("Ziyaret Edilenler")
            ComboBox1.SelectedIndex = 0

        End If

        ' Entry 0 is a prompt rather than a collection type. Button2 refuses to continue while it
        ' is selected and passes the chosen text on as DTUR.
        ComboBox2.Items.Clear()
        If LNG = "E" Then
            ComboBox2.Items.Add("Select Type of Collection")
        Else
            ComboBox2.Items.Add("Tahsilat Türü Seçiniz")
        End If

        ComboBox2.Items.Add(XL_Nakit)
        ComboBox2.Items.Add(XL_Kredi)
        ComboBox2.Items.Add(XL_Cek)
        ComboBox2.Items.Add(XL_Senet)
        ComboBox2.SelectedIndex = 0

        ' Lisan only handles "E", so any other LNG keeps the form's existing captions.
        Lisan(LNG)

    End Sub

    Public Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                Me.Text = "Route Sales"
                MenuItem1.Text = "Menu"
                MenuItem2.Text = "Open Keyboard"
                MenuItem3.Text = "Close Keyboard"
                Label1.Text = "Record Type"
                Label2.Text = "Type of Collection"
                Button1.Text = "Sales"
                Button2.Text = "Collection"
                Button3.Text = "Visit"
                Button4.Text = "Exit"

        End Select
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Dispose()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Bul(ComboBox1.Text)
    End Sub

    ''' <summary>
    ''' Highlights the whole row of the current cell; with an empty grid there is no current cell,
    ''' and the exception is swallowed.
    ''' </summary>
    Private Sub DG0_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG0.CurrentCellChanged
        Try
            DG0.Select(DG0.CurrentCell.RowNumber)
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim id As Int64 = 0
        Dim adi As String = ""
        Try
            ' If there is no current row, the handler leaves quietly without opening anything.
            id = DG0(DG0.CurrentCell.RowNumber, 0)
            adi = DG0(DG0.CurrentCell.RowNumber, 3)
        Catch ex As Exception
            Exit Sub
        End Try
        Cursor.Current = Cursors.WaitCursor
        Beep()
        Dim FT As New Fatura
        FT.TextBox2.Text = adi
        FT.TextBox2.Tag = id
        FT.TopMost = True

        ' Durum is set before ShowDialog, which blocks until the dialog closes.
        FT.Durum = 1
        Cursor.Current = Cursors.Default
        FT.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim SQL As String = ""
        Dim TABLO As New DataTable
        Dim id As Int64 = 0
        Dim adi As String = ""
        Try
            id = DG0(DG0.CurrentCell.RowNumber, 0)
            adi = DG0(DG0.CurrentCell.RowNumber, 3)
        Catch ex As Exception
            Exit Sub
        End Try
        ' Index 0 is the prompt entry, so the user must pick a real collection type first.
        If ComboBox2.SelectedIndex = 0 Then
            If LNG = "E" Then
                MsgBox("Type Please Select a Collection", MsgBoxStyle.Critical, "Uyarı")
            Else
                MsgBox("Lütfen Bir Tahsilat Türü Seçiniz", MsgBoxStyle.Critical, "Uyarı")
            End If
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Beep()
        Dim FT As New Tahsilat
        FT.TopMost = True

        FT.Durum = 1
        FT.DTUR = ComboBox2.Text

        FT.TextBox2.Text = adi
        FT.TextBox2.Tag = id
        Cursor.Current = Cursors.Default
        FT.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim SQL As String = ""
        Dim id As Int64 = 0
        Dim adi As String = ""
        Dim cr As String = ""
        Dim tarih As String = ""

        ' The culture-formatted short date is passed through DateTr2en before it is written to the
        ' table.
        tarih = Date.Now.ToShortDateString
        Try
            id = DG0(DG0.CurrentCell.RowNumber, 0)
            adi = DG0(DG0.CurrentCell.RowNumber, 3)
        Catch ex As Exception
            Exit Sub
        End Try
        ' Any failure reading column 4, such as a null flag that cannot convert to String, makes
        ' cr "H", so the row is treated as not yet visited.
        Try
            cr = DG0(DG0.CurrentCell.RowNumber, 4)
        Catch ex As Exception
            cr = "H"
        End Try
        Dim mesaj As String = ""
        Dim mesaj1 As String = ""
        If LNG = "E" Then
            mesaj = "Visited the current account already. Let's visit canceled?"
            mesaj1 = "Visitors will be marked as the current account."
        Else
            mesaj = "Cari hesabı Zaten Ziyaret Edilmiş. Ziyareti İptal Edelim mi ?"
            mesaj1 = "Cari hesabı Ziyaret Edildi Olarak İşaretlenecektir."
        End If

        ' A row flagged 'E' offers to cancel the visit. Answering Yes resets the flag to 'H' and
        ' leaves a_rztar and a_rsaat as they were.
        If cr = "E" Then
            If MsgBox(adi & vbCrLf & mesaj, MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                Exit Sub
            End If
            SQL = "UPDATE tbl_mcari " & _
                        " SET " & _
                        " a_rugra = 'H' "
            SQL = SQL & " WHERE a_id = " & id & ""
            SQL_KOS(SQL, False)
            ' Re-querying with the current filter lets a toggled row disappear from a filtered
            ' view.
            Bul(ComboBox1.Text)
        Else
            If MsgBox(adi & vbCrLf & mesaj1, MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                Exit Sub
            End If
            ' a_rsaat gets the converted date, a space and the current short time, while a_rztar
            ' gets the converted date alone.
            SQL = "UPDATE tbl_mcari " & _
                        " SET " & _
                        " a_rugra = 'E' , " & _
                        " a_rztar = '" & DateTr2en(tarih) & "' , " & _
                        " a_rsaat = '" & DateTr2en(tarih) & " " & Date.Now.ToShortTimeString & "'  "
            SQL = SQL & " WHERE a_id = " & id & ""
            SQL_KOS(SQL, False)
            Bul(ComboBox1.Text)
        End If


    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' MenuItem2 and MenuItem3 only switch inputPanel1.Enabled on and off. Nothing else
        ' changes.
        inputPanel1.Enabled = True
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        inputPanel1.Enabled = False
    End Sub
End Class
