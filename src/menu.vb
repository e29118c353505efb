''' <summary>
''' Stock counting form: a barcode that is typed, picked or entered through Klavye1 is looked up in
''' tbl_001_stok, with tbl_barkod as a fallback. The product's name, price and current count
''' (a_sayim) are shown, and the edited count can be written back. L_BARKOD's Tag holds the a_id of
''' the loaded product, and the save and barcode-change handlers read it, so a lookup has to run
''' before they act on a product. Each text box's GotFocus points Klavye1 at that box and shows it.
''' Messages are English when LNG is "E" and Turkish otherwise.
''' </summary>
Public Class menu
    ''' <summary>
    ''' Resets Panel1 to the top of its container whenever Scrool1 raises XBasa_Al.
    ''' </summary>
    Private Sub Scrool1_XBasa_Al(ByVal sender As Object) Handles Scrool1.XBasa_Al
        Panel1.Top = 0
    End Sub

    ''' <summary>
    ''' Moves Panel1 in 10-pixel steps: "DW" adds 10 to Top and "UP" subtracts 10, so two "DW"
    ''' events from 0 leave Top at 20. Any other value changes nothing.
    ''' </summary>
    Private Sub Scrool1_XYon_Degis(ByVal sender As Object, ByVal Yon As String) Handles Scrool1.XYon_Degis
        If Yon = "DW" Then
            Panel1.Top = Panel1.Top + 10
        End If
        If Yon = "UP" Then
            Panel1.Top = Panel1.Top - 10
        End If
    End Sub

    ''' <summary>
    ''' Loads a product by its a_id, as used after the stoksec picker returns an id. Unlike
    ''' Stok_Bul, it shows the barcode stored in the row rather than the text that was entered.
    ''' </summary>
    Private Sub Stok_Bul_Id(ByVal Id As Long)
        Dim SQL As String = ""
        Dim TBL As New DataTable
        SQL = ""
        SQL = "Select a_id, a_barkod, a_adi, a_sayim, a_sfiyat "
        SQL += " From tbl_001_stok "
        SQL += " Where a_id = " & Id & ""

        TBL = SQL_TABLO(SQL, "stk")

        ' The fields are filled before the row count is checked, so the not-found branch below
        ' runs after them and overrides the count box.
        L_BARKOD.Tag = NULN(TBL, 0, "a_id")
        L_BARKOD.Text = NULA(TBL, 0, "a_barkod")
        L_AD.Text = NULA(TBL, 0, "a_adi")
        TextBox1.Text = NULD(TBL, 0, "a_sayim")
        ' "###.00" always gives two decimals but no forced leading digit, e.g. 12.5 becomes
        ' "12.50".
        L_FIYAT.Text = Format(NULD(TBL, 0, "a_sfiyat"), "###.00")

        ' Focusing and selecting the count means the next typed digits replace it.
        TextBox1.Focus()
        TextBox1.SelectAll()

        If TBL.Rows.Count() = 0 Then
            If LNG = "E" Then
                Label3.Text = "Product Not Found"
            Else
                Label3.Text = "Ürün Bulunamadı"
            End If
            TextBox1.Text = ""
        End If

        ' A zero count is shown as an empty box rather than "0".
        If TextBox1.Text = "0" Then
            TextBox1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Looks a product up by barcode. The first query also accepts the stored barcode with a
    ''' leading "0", so entering "123" matches a row holding "0123". Single quotes are doubled to
    ''' keep the value inside the SQL string literal.
    ''' </summary>
    Private Sub Stok_Bul(ByVal Barkod As String)
        Dim SQL As String = ""
        Dim TBL As New DataTable
        SQL = ""
        SQL = "Select a_id, a_barkod, a_adi, a_sayim, a_sfiyat "
        SQL += " From tbl_001_stok "
        SQL += " Where (a_barkod = '" & Replace(Barkod, "'", "''") & "') OR (a_barkod = '0" & Replace(Barkod, "'", "''") & "')"

        TBL = SQL_TABLO(SQL, "stk")
        ' No direct match: the barcode is searched in tbl_barkod, and the a_id found there is used
        ' to fetch the product row from tbl_001_stok.
        If TBL.Rows.Count() = 0 Then
            SQL = ""
            SQL = "Select a_id, a_barkod, a_birim, a_carpan, a_sfiyat, a_kur_id"
            SQL += " From tbl_barkod "
            SQL += " Where (a_barkod = '" & Replace(Barkod, "'", "''") & "') OR (a_barkod = '0" & Replace(Barkod, "'", "''") & "')"

            TBL = SQL_TABLO(SQL, "stk")
            SQL = ""
            SQL = "Select a_id, a_barkod, a_adi, a_sayim, a_sfiyat "
            SQL += " From tbl_001_stok "
            SQL += " Where a_id = " & NULN(TBL, 0, "a_id") & ""

            TBL = SQL_TABLO(SQL, "stk")
        End If

        L_BARKOD.Tag = NULN(TBL, 0, "a_id")
        ' Shows the entered barcode, which can differ from the stored one when the match came
        ' through the leading "0" form or through tbl_barkod.
        L_BARKOD.Text = Barkod
        L_AD.Text = NULA(TBL, 0, "a_adi")
        TextBox1.Text = NULD(TBL, 0, "a_sayim")
        L_FIYAT.Text = Format(NULD(TBL, 0, "a_sfiyat"), "###.00")

        TextBox1.Focus()
        TextBox1.SelectAll()

        If TBL.Rows.Count() = 0 Then
            If LNG = "E" Then
                Label3.Text = "Product Not Found"
            Else
                Label3.Text = "Ürün Bulunamadı"
            End If
            TextBox1.Text = ""
        End If

        If TextBox1.Text = "0" Then
            TextBox1.Text = ""
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Disposes the form, closing it.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focusing L_BARKOD also raises its GotFocus, which shows Klavye1 in alphanumeric mode ("A").
    ''' </summary>
    Private Sub menu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        L_BARKOD.Focus()
        L_BARKOD.SelectAll()
    End Sub

    Private Sub menu_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub

    Private Sub menu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        L_BARKOD.Focus()
        L_BARKOD.SelectAll()
        ' Applies the language after the focus calls, so captions are set from the global LNG on
        ' first load.
        Lisan(LNG)
    End Sub
    ''' <summary>
    ''' Only "E" has a case, so any other value leaves the captions as they are. Button4's Tag is
    ''' also set to "1" in that case.
    ''' </summary>
    Public Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                Button1.Text = "Save"
                Button10.Text = "Close"
                Button2.Text = "Clear"
                Button3.Text = "Exit"
                Button4.Text = "Find"
                Button4.Tag = "1"
                Button7.Text = "Src."
                Button8.Text = "Update"
                Button9.Text = "Save"
                Label1.Text = "Barcode"
                Label2.Text = "Product"
                Label3.Text = "Message"
                Label4.Text = "Counting"
                Label5.Text = "Enter the new barcode of the product."
                Label6.Text = "Price"
                Me.Text = "Stock Count"
        End Select
    End Sub

    Private Sub MyReader_ReadNotify(ByVal o As Object, ByVal e As System.EventArgs)
        ' An empty barcode is ignored rather than queried.
        If L_BARKOD.Text = "" Then Exit Sub
        Stok_Bul(L_BARKOD.Text)


    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' Points Klavye1 at the count box with TUR "1", the setting also used for TextBox2; the
        ' barcode boxes use "A".
        Klavye1.Visible = True
        Klavye1.TXBOX = TextBox1
        Klavye1.TUR = "1"
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If L_BARKOD.Text = "" Then Exit Sub
        Stok_Bul(L_BARKOD.Text)
    End Sub

    ''' <summary>
    ''' Clears the form and resets L_BARKOD's Tag to "0", so the handlers that check for a selected
    ''' product treat nothing as selected until the next lookup.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        L_BARKOD.Tag = "0"
        L_BARKOD.Text = ""
        L_AD.Text = ""
        TextBox1.Text = ""
        L_FIYAT.Text = ""
        L_BARKOD.Focus()
        L_BARKOD.SelectAll()
    End Sub

    ''' <summary>
    ''' Saves the count shown in TextBox1 into a_sayim of the product whose a_id is in L_BARKOD's
    ''' Tag.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim SQL As String = ""
        If TextBox1.Text = "" Then Exit Sub
        ' A lone "." is rejected along with the empty box, since neither is a count.
        If TextBox1.Text = "." Then Exit Sub
        SQL = ""
        SQL = "Update tbl_001_stok "
        ' Val reads the leading number in the text, e.g. "12.5" gives 12.5.
        SQL += " Set a_sayim = " & Val(TextBox1.Text) & ""
        SQL += " Where a_id = " & Val(L_BARKOD.Tag) & ""
        If SQL_KOS(SQL) = True Then
            If LNG = "E" Then
                Label3.Text = "Saved"
            Else
                Label3.Text = "Kaydedildi"
            End If
            ' On success the form is cleared through the Clear handler, ready for the next item.
            Button2_Click(sender, e)
        Else
            If LNG = "E" Then
                Label3.Text = "Error"
            Else
                Label3.Text = "Kayıtda HATA"
            End If
        End If

        L_BARKOD.Focus()
        L_BARKOD.SelectAll()
    End Sub


    Private Sub TextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.GotFocus
        Klavye1.Visible = True
        Klavye1.TXBOX = TextBox2
        Klavye1.TUR = "1"
    End Sub

    Private Sub L_BARKOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles L_BARKOD.GotFocus
        Klavye1.Visible = True
        Klavye1.TXBOX = L_BARKOD
        Klavye1.TUR = "A"
    End Sub

    Private Sub L_BARKOD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles L_BARKOD.KeyPress
        ' Enter (character 13) starts the lookup. Marking the key handled stops the text box from
        ' processing it further.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Stok_Bul(L_BARKOD.Text)
        End If
    End Sub

    Private Sub L_BARKOD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles L_BARKOD.LostFocus
        Klavye1.Visible = False
    End Sub

    ''' <summary>
    ''' Adds the amount in TextBox2 to the count, e.g. 7 and 3 give 10, then resets the amount to
    ''' "0" so it is not applied twice.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        TextBox1.Text = Val(TextBox1.Text) + Val(TextBox2.Text)
        TextBox2.Text = "0"
    End Sub

    ''' <summary>
    ''' Same as Button5 but subtracts, e.g. 7 and 3 give 4.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        TextBox1.Text = Val(TextBox1.Text) - Val(TextBox2.Text)
        TextBox2.Text = "0"
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' The picker receives L_BARKOD through NESNE. Once the modal dialog closes, a non-zero Tag
        ' on L_BARKOD leads to a lookup by id, otherwise any text in it leads to a lookup by
        ' barcode.
        Dim Popup As New stoksec
        Popup.Tag = "1"
        Popup.NESNE = L_BARKOD
        Popup.TopMost = True
        Popup.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
        If Val(L_BARKOD.Tag) <> 0 Then
            Stok_Bul_Id(CLng(Val(L_BARKOD.Tag)))
        Else
            If L_BARKOD.Text <> "" Then
                Stok_Bul(L_BARKOD.Text)
            Else

            End If

        End If

    End Sub

    ''' <summary>
    ''' Closes the barcode-change panel and discards the barcode typed into it.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        TextBox3.Text = ""
        Panel3.Visible = False
        L_BARKOD.Focus()
    End Sub

    ''' <summary>
    ''' Replaces the barcode of the loaded product. The checks run in order: a product must be
    ''' loaded, the new barcode must be non-empty, it must differ from the current one, and no
    ''' tbl_001_stok row may already hold it. Only then is the update run.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim SQL As String = ""
        Dim TBL As New DataTable
        If Val(L_BARKOD.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Want to Change Barcode unselected.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Değiştirilmek İstenen Barkod Seçilmemiş.", MsgBoxStyle.OkOnly, "Uyarı")
            End If

            L_BARKOD.Focus()
            Exit Sub
        End If
        If TextBox3.Text = "" Then
            If LNG = "E" Then
                MsgBox("The new barcode can not be empty.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Yeni Barkod Boş Olamaz.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox3.Focus()
            Exit Sub
        End If
        If L_BARKOD.Text = TextBox3.Text Then
            If LNG = "E" Then
                MsgBox("Be the same as the old Barcode New Barcode with.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Yeni Barkod İle Eski Barkod Aynı Olamaz.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox3.Focus()
            Exit Sub
        End If
        SQL = ""
        SQL = "Select a_id, a_barkod, a_adi, a_sayim, a_sfiyat "
        SQL += " From tbl_001_stok "
        SQL += " Where a_barkod = '" & Replace(TextBox3.Text, "'", "''") & "'"
        TBL = SQL_TABLO(SQL, "stk")
        If Not TBL.Rows.Count = 0 Then
            If LNG = "E" Then
                MsgBox("This barcode of a product other.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Bu Barkod Başka Bir Ürüne Ait.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox3.Focus()
            Exit Sub
        End If

        SQL = ""
        SQL = "UPDATE tbl_001_stok "
        SQL += " SET "
        SQL += " a_barkod = '" & Replace(TextBox3.Text, "'", "''") & "' , "
        ' a_guncel is set to 1 together with the new barcode.
        SQL += " a_guncel = " & 1 & " "
        SQL += " WHERE a_id = " & Val(L_BARKOD.Tag) & ""
        If SQL_KOS(SQL) Then
            ' After a successful update the form shows the new barcode and the panel closes.
            L_BARKOD.Text = TextBox3.Text
            TextBox3.Text = ""
            Panel3.Visible = False
            L_BARKOD.Focus()
        Else
            If LNG = "E" Then
                MsgBox("Record Not Updating.", MsgBoxStyle.OkOnly, "Hata")
            Else
                MsgBox("Kayıt Güncellenmiyor.", MsgBoxStyle.OkOnly, "Hata")
            End If
            TextBox3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the barcode-change panel only when a product is loaded, i.e. L_BARKOD's Tag is
    ''' non-zero.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If Val(L_BARKOD.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Want to Change Barcode unselected.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Değiştirilmek İstenen Barkod Seçilmemiş.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            L_BARKOD.Focus()
            Exit Sub
        End If
        Panel3.Visible = True
        TextBox3.Focus()
    End Sub

    ''' <summary>
    ''' The "ENT" key from Klavye1 starts a lookup only when Klavye1 is pointed at the barcode box;
    ''' for other boxes it does nothing here.
    ''' </summary>
    Private Sub Klavye1_XTus_Bas(ByVal sender As Object, ByVal Tus As String) Handles Klavye1.XTus_Bas
        If Tus = "ENT" Then
            If Klavye1.TXBOX.Name = "L_BARKOD" Then
                Stok_Bul(L_BARKOD.Text)
            End If
        End If

    End Sub

    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.LostFocus
        Klavye1.Visible = False
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        Klavye1.Visible = False
    End Sub

    Private Sub TextBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.GotFocus
        Klavye1.Visible = True
        Klavye1.TXBOX = TextBox3
        Klavye1.TUR = "A"
    End Sub

    ''' <summary>
    ''' Any physical key pressed in TextBox3 hides Klavye1.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        Klavye1.Visible = False
    End Sub

    Private Sub L_BARKOD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L_BARKOD.TextChanged

    End Sub
End Class
