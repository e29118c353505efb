' Main menu form of a Windows CE application. On load it reads the language, the timeouts and
' invoice path, and the connection list from text files in the working directory; any file that
' cannot be read is recreated with defaults. A connection is chosen from the list, its title and
' path are cut into the shared Baslik and Dosya, and DosyaYolu is called. A factor from the
' database then scales the layout, and Lisan sets captions for the language. The other handlers
' open sub-forms modally or pop up context menus, and the flag pictures rewrite the language file
' and close the form.
Imports Microsoft.WindowsCE.Forms

Public Class Ana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses Show, not ShowDialog, so hak opens modelessly and this handler returns at once.
    ''' </summary>
    Private Sub LinkLabel7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel7.Click
        Dim yeni As New hak
        yeni.Show()

    End Sub

    ''' <summary>
    ''' The order matters: the language and the connection list are read before a connection is
    ''' chosen. DosyaYolu runs with Dosya set, and only after that does the database query for the
    ''' layout factor run. Lisan runs last so its texts are not overwritten.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim yol As String = ""
        'veritabani sec: 
        ListBox1.Items.Clear()
        Dim yzla As String = ""
        Dim dzy As String = ""
        Dim ntop As Integer = 0

        Try
            ' Only the first line is used. A missing file throws, and the catch recreates it with
            ' "T". An empty file leaves LNG as Nothing, which Lisan treats like any value other
            ' than "E".
            Using oku As New System.IO.StreamReader("lng.txt")
                LNG = oku.ReadLine
                oku.Close()
            End Using

        Catch ex As Exception
            Dim yaz As New System.IO.StreamWriter("lng.txt", False)
            yaz.WriteLine("T")
            yaz.Close()
            LNG = "T"
        End Try


        'timeout ve fatura yolu
        Try
            ' The lines are read in a fixed order: TOSEL, then TOCOM, then FL_YOL. A missing line,
            ' or an empty one (VB treats "" as equal to Nothing), leaves that value unchanged. Val
            ' turns text that is not numeric into 0, so "6" gives 6 and "x" gives 0.
            Using oku As New System.IO.StreamReader("ctimeout.txt")
                yol = oku.ReadLine
                If yol <> Nothing Then TOSEL = Val(Trim(yol))
                yol = oku.ReadLine
                If yol <> Nothing Then TOCOM = Val(Trim(yol))
                yol = oku.ReadLine
                If yol <> Nothing Then FL_YOL = Trim(yol)
                oku.Close()
            End Using

        Catch ex As Exception
            ' Runs when the file is missing or unreadable. It writes the same three defaults it
            ' then assigns, so the next start reads back identical values.
            Dim yaz As New System.IO.StreamWriter("ctimeout.txt", False)
            yaz.WriteLine("6")
            yaz.WriteLine("3")
            yaz.WriteLine("\\fileserver.example\data\veri1\")
            yaz.Close()
            TOSEL = 6
            TOCOM = 3
            FL_YOL = "\\fileserver.example\data\veri1\"
        End Try


        Try
            ' Each line of bag.txt is one connection. Because "" compares equal to Nothing, a
            ' blank line ends the loop just as the end of the file does, and any lines after it
            ' are not listed.
            Using oku As New System.IO.StreamReader("bag.txt")
                Do
                    yol = oku.ReadLine
                    If yol <> Nothing Then
                        ' The line is split at the first "=" only, so a path may itself contain
                        ' "=". For example, "Aktif Baglanti = \My Documents\lannolix.sdf" gives
                        ' the title "Aktif Baglanti" and the path "\My Documents\lannolix.sdf". A
                        ' line without "=" is added unchanged.
                        ntop = InStr(yol, "=")
                        If ntop > 0 Then
                            yzla = Trim(Mid(yol, 1, ntop - 1))
                            dzy = Trim(Mid(yol, ntop + 1, Len(yol)))
                            ' The title is padded to 100 characters by Yasla so the path always
                            ' starts at character 101. The Mid calls below depend on that width.
                            yol = Yasla(yzla, 100, "SOL") + dzy
                        End If
                    Else
                        Exit Do
                    End If
                    ListBox1.Items.Add(yol)
                Loop
                oku.Close()
            End Using

        Catch ex As Exception
            ' With no bag.txt, one default entry is both listed and written back to the file.
            ' B_SQL is built from that path only in this branch.
            Dim yaz As New System.IO.StreamWriter("bag.txt", False)
            Dosya = "\My Documents\lannolix.sdf"
            yol = Yasla("Aktif Baglanti", 100, "SOL") + Dosya
            ListBox1.Items.Add(yol)
            yaz.WriteLine("Aktif Baglanti = " + Dosya)
            yaz.Close()
            B_SQL = "Persist Security Info = False; Data Source = '" + Dosya + "';Password = ''; File Mode = 'shared read'; Max Database Size = 256; Max Buffer Size = 1024"

        End Try
        ' The first entry is the default connection. An empty list leaves nothing selected.
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
        Try
            ' Splits the selected text at the fixed width of 100. Characters 101 onward become
            ' Dosya and the first 100 become Baslik, both trimmed. Mid returns "" when the start
            ' is past the end, so an unsplit short line gives an empty Dosya, and no selection
            ' gives two empty strings.
            Dosya = Mid(ListBox1.Text, 101, Len(ListBox1.Text))
            Dosya = Trim(Dosya)
            Baslik = Mid(ListBox1.Text, 1, 100)
            Baslik = Trim(Baslik)
        Catch ex As Exception
            MsgBox("Bağlantı Seçilmemiş.")
            Exit Sub
        End Try
        ' Today's date in the device's short date format.
        Label1.Text = Date.Now.ToShortDateString

        DosyaYolu()

        'metrik bul:
        Dim sorgu As String = ""
        Dim t As New DataTable
        ' Reads a_sdeger of the tbl_mtanim row with a_id 10 as the layout factor. Any failure,
        ' such as the query or the missing row, is swallowed and METRIK keeps its earlier value.
        Try
            sorgu = ""
            sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
            sorgu += " From tbl_mtanim "
            sorgu += " Where  a_id = 10"
            t = SQL_TABLO(sorgu, "tanim")
            METRIK = NULN(t, 0, "a_sdeger")
        Catch ex As Exception

        End Try
        ' Clamps the factor to at least 1, so a zero or negative value cannot collapse the layout.
        If METRIK <= 0 Then METRIK = 1

        ' Scales the designer positions by the factor. For example, with METRIK 2 a Left of 10
        ' becomes 20, the panel is placed at (6, 146) and it is sized 460 by 302.
        PictureBox1.Left *= METRIK
        PictureBox1.Top *= METRIK

        Panel1.Location = New Point(3 * METRIK, 73 * METRIK)
        Panel1.Size = New Size(230 * METRIK, 151 * METRIK)

        Label2.Text = Baslik

        ' DEMO picks which version caption is shown on LinkLabel7.
        If DEMO = True Then
            LinkLabel7.Text = "T-Set Mini (demo) 7.0.2"
        Else
            LinkLabel7.Text = "T-Set Mini 7.0.2"

        End If

        ' Runs after the labels are set above. The "E" branch overwrites control texts, Label2
        ' included, so Label2 is set again afterwards.
        Lisan(LNG)
        Label2.Text = Baslik

    End Sub
    ''' <summary>
    ''' "E" replaces link, button, label and menu texts with English ones and sets the shared XL_
    ''' words in English. Any other value leaves the designer texts untouched and sets the XL_ words
    ''' in Turkish. Because it is only called from the load handler, a language change shows after
    ''' the form is loaded again.
    ''' </summary>
    Sub Lisan(ByVal L As String)

        Select Case L
            Case "E"
                Me.LinkLabel1.Text = "Cards"
                Me.LinkLabel12.Text = "Sales"
                Me.LinkLabel13.Text = "Buying"
                Me.LinkLabel14.Text = "Route"
                Me.LinkLabel15.Text = "Cash"
                Me.LinkLabel17.Text = "Counting"
                Me.LinkLabel18.Text = "Transfer"

                Me.LinkLabel16.Text = "Settings/Report"
                Me.LinkLabel2.Text = "Exit"
                Me.LinkLabel3.Text = "Select a Link"

                Me.Label2.Text = "Link Name"
                Me.Button7.Text = "Select"
                Me.Button8.Text = "Hide"

                Me.MenuItem1.Text = "Warehouse Transfer"

                Me.MenuItem22.Text = "Stock Cards"
                Me.MenuItem23.Text = "Current Account Cards"
                Me.MenuItem24.Text = "Wholesale Sales Invoice"
                Me.MenuItem25.Text = "Retail Sales Invoice"
                Me.MenuItem26.Text = "Sales slip"
                Me.MenuItem33.Text = "Orders received"
                Me.MenuItem27.Text = "Definitions Settings"
                Me.MenuItem28.Text = "Reports"
                Me.MenuItem29.Text = "SQL Operations"
                Me.MenuItem30.Text = "Transfers"
                Me.MenuItem31.Text = "Sending data via GPRS"
                Me.MenuItem32.Text = "About"
                Me.MenuItem40.Text = "Collection Procedures"
                Me.MenuItem41.Text = "Payment Processing"
                Me.MenuItem43.Text = "Purchase Invoice"
                Me.MenuItem7.Text = "Purchase Invoice (Tax Included)"
                Me.MenuItem44.Text = "Receipt"

                XL_Evet = "Yes"
                XL_Hayir = "No"

                XL_Nakit = "CASH"
                XL_Kredi = "CREDIT"
                XL_Senet = "BONDS"
                XL_Cek = "CHEQUE"

            Case Else
                XL_Evet = "Evet"
                XL_Hayir = "Hayır"

                XL_Nakit = "NAKİT"
                XL_Kredi = "KREDİ"
                XL_Senet = "SENET"
                XL_Cek = "ÇEK"

        End Select

    End Sub
    ''' <summary>
    ''' Appends each character from index 0 up to the upper bound. An empty array has upper bound
    ''' -1, so the loop does not run and "" is returned.
    ''' </summary>
    Function CharArrayToString(ByRef Ch() As Char) As String
        Dim i, n As Integer
        i = 0

        n = 0

        Dim str As String
        str = ""
        n = Ch.GetUpperBound(0)

        For i = 0 To n
            str = str + Ch(i)
        Next
        CharArrayToString = str
    End Function
    ''' <summary>
    ''' Hides the connection panel without changing the active connection.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Panel1.Visible = False

    End Sub
    ''' <summary>
    ''' Applies the selected connection with the same fixed-width split as the load handler. Unlike
    ''' the load, it does not re-read the layout factor and does not rerun Lisan; it only hides the
    ''' panel, calls DosyaYolu and updates the title label.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            Dosya = Mid(ListBox1.Text, 101, Len(ListBox1.Text))
            Dosya = Trim(Dosya)
            Baslik = Mid(ListBox1.Text, 1, 100)
            Baslik = Trim(Baslik)
        Catch ex As Exception
            MsgBox("Bağlantı Seçilmemiş.")
            Exit Sub
        End Try

        Panel1.Visible = False

        DosyaYolu()
        Label2.Text = Baslik
    End Sub

    ''' <summary>
    ''' Opens the route form modally and on top. Me.Show brings the menu form forward again once the
    ''' dialog closes. LinkLabel14 repeats this.
    ''' </summary>
    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        Beep()
        Dim rt As New Rota
        rt.TopMost = True
        rt.ShowDialog()

        Me.Show()
    End Sub

    Private Sub LinkLabel14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel14.Click
        Beep()
        Dim rt As New Rota
        rt.TopMost = True
        rt.ShowDialog()

        Me.Show()
    End Sub

    Private Sub LinkLabel18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel18.Click
        ' Pops the transfer menu at the top-left corner of the clicked control. The picture and
        ' link pairs below share each context menu this way.
        CM1_Transfer.Show(LinkLabel18, New Point(0, 0))

    End Sub

    Private Sub PictureBox9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox9.Click
        CM1_Transfer.Show(PictureBox9, New Point(0, 0))

    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        CM1_Alis.Show(PictureBox4, New Point(0, 0))

    End Sub

    Private Sub LinkLabel13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel13.Click
        CM1_Alis.Show(PictureBox4, New Point(0, 0))

    End Sub

    ''' <summary>
    ''' Opens the counting form modally and on top; PictureBox8 does the same.
    ''' </summary>
    Private Sub LinkLabel17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel17.Click
        Dim mn As New menu
        mn.TopMost = True
        mn.ShowDialog()
        Me.Show()

    End Sub

    Private Sub PictureBox8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox8.Click
        Dim mn As New menu
        mn.TopMost = True
        mn.ShowDialog()
        Me.Show()

    End Sub

    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        CM1_Nakit.Show(PictureBox6, New Point(0, 0))
    End Sub

    Private Sub LinkLabel15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel15.Click
        CM1_Nakit.Show(PictureBox6, New Point(0, 0))
    End Sub

    ''' <summary>
    ''' Each menu item below opens its form with ShowDialog, so this handler waits until that form
    ''' closes before calling Me.Show.
    ''' </summary>
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        Beep()
        Dim kart As New cari
        kart.ShowDialog()
        Me.Show()

    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        Dim kart As New Stok
        kart.ShowDialog()
        Me.Show()
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        Beep()
        Dim fat As New Fatura
        fat.ShowDialog()
        Me.Show()

    End Sub

    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        Beep()

        Dim fat As New fatpar
        fat.ShowDialog()
        Me.Show()

    End Sub

    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        Beep()
        Dim frmirs As New fatparirs
        frmirs.ShowDialog()
        Me.Show()

    End Sub

    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        Beep()
        Dim tnm As New tanim
        tnm.ShowDialog()
        Me.Show()

    End Sub

    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        Beep()
        Dim rp As New Rapor
        rp.ShowDialog()
        Me.Show()

    End Sub

    Private Sub LinkLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click
        CM1_Kart.Show(LinkLabel1, New Point(0, 0))

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        CM1_Kart.Show(PictureBox2, New Point(0, 0))

    End Sub

    Private Sub LinkLabel12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel12.Click
        CM1_Satis.Show(LinkLabel12, New Point(0, 0))

    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        CM1_Satis.Show(PictureBox3, New Point(0, 0))

    End Sub

    Private Sub LinkLabel16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel16.Click
        CM1_TanRap.Show(LinkLabel16, New Point(0, 0))

    End Sub

    Private Sub PictureBox7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox7.Click
        CM1_TanRap.Show(PictureBox7, New Point(0, 0))

    End Sub

    ''' <summary>
    ''' The database and transfer forms open without the Beep that most other menu items give.
    ''' </summary>
    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        Dim sq As New sqldb
        sq.ShowDialog()
        Me.Show()

    End Sub

    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        Dim akt As New aktar
        akt.ShowDialog()
        Me.Show()

    End Sub

    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        Beep()
        Dim aktigp As New tcp_ip_aktar
        aktigp.ShowDialog()
        Me.Show()

    End Sub

    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        Dim hkk As New hak
        hkk.ShowDialog()
        Me.Show()
    End Sub

    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        Beep()
        Dim spis As New sipalis
        spis.ShowDialog()
        Me.Show()
    End Sub

    Private Sub MenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem40.Click
        Beep()
        Dim thslt As New Tahsilat
        thslt.ShowDialog()
        Me.Show()

    End Sub

    Private Sub MenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        Beep()
        Dim odm As New Odeme
        odm.ShowDialog()
        Me.Show()
    End Sub

    ''' <summary>
    ''' fatalis serves both purchase invoice entries, told apart by FTUR set before the dialog
    ''' opens. This plain entry passes 17, while MenuItem7 passes 54.
    ''' </summary>
    Private Sub MenuItem43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
        Beep()

        Dim pfat As New fatalis
        pfat.FTUR = 17
        pfat.ShowDialog()
        Me.Show()

    End Sub

    Private Sub MenuItem44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem44.Click
        Beep()
        Dim pfati As New fatparairs
        pfati.ShowDialog()
        Me.Show()

    End Sub

    ''' <summary>
    ''' The position is recomputed from METRIK each time the panel is shown, so it matches the
    ''' layout set at load.
    ''' </summary>
    Private Sub LinkLabel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel3.Click
        Panel1.Location = New Point(3 * METRIK, 73 * METRIK)
        Panel1.Visible = True
    End Sub

    Private Sub LinkLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel2.Click
        ' Disposing the main form ends this menu.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Warehouse transfer form, opened modally and on top like the route form.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim dp As New dtrans
        dp.TopMost = True
        dp.ShowDialog()
        Me.Show()
    End Sub

    ''' <summary>
    ''' Tax-included purchase invoice, using the same form as MenuItem43 but with FTUR 54.
    ''' </summary>
    Private Sub MenuItem7_Click(sender As Object, e As EventArgs) Handles MenuItem7.Click
        Beep()
        Dim pfat As New fatalis
        pfat.FTUR = 54
        pfat.ShowDialog()
        Me.Show()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim j As Integer = 0
        Dim z As String = ""
        For j = 0 To Me.Controls.Count - 1
            z += Me.Controls(j).Name & ".Text = " & Me.Controls(j).Text & vbNewLine

        Next
        Dim yaz As New System.IO.StreamWriter("lisan.txt", False)
        yaz.WriteLine(z)
        yaz.Close()

        MessageBox.Show("Ok")

    End Sub

    Private Sub CM1_Nakit_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM1_Nakit.Popup

    End Sub

    ''' <summary>
    ''' Saves "T" as the language and closes the form. The captions are not changed here, since
    ''' Lisan reads lng.txt only on the next load.
    ''' </summary>
    Private Sub PictureBox10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox10.Click
        Dim yaz As New System.IO.StreamWriter("lng.txt", False)
        yaz.WriteLine("T")
        yaz.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Same as PictureBox10 but saves "E", which selects the English texts in Lisan on the next
    ''' load.
    ''' </summary>
    Private Sub PictureBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.Click
        Dim yaz As New System.IO.StreamWriter("lng.txt", False)
        yaz.WriteLine("E")
        yaz.Close()
        Me.Dispose()
    End Sub
End Class
