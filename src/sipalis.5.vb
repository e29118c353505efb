' Handles three menu commands of a form: printing the current record, showing a totals panel, and
' closing the form. Printing needs a nonzero Label5.Tag. It reads settings from tbl_mtanim rows
' into shared YAZ variables, bounds three of them, then passes the Label5.Tag value to Yazdir.
' Messages are in English when LNG is "E" and in Turkish otherwise.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data
Imports Microsoft.WindowsCE.Forms
Imports System.Data.SqlServerCe
Partial Public Class sipalis
	Inherits System.Windows.Forms.Form

	Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
		Dim Sorgu As String = ""
		Dim Dt As New DataTable
		' Val of a missing or non-numeric Tag gives 0, so printing is refused until Label5.Tag
		' holds a nonzero number.
		If Val(Label5.Tag) = 0 Then
			If LNG = "E" Then
				MsgBox("You can not print the Order without saving.", 0, "Uyarı")
			Else
				MsgBox("Siparişi Kaydetmeden Yazdıramazsınız.", 0, "Uyarı")
			End If
			Exit Sub
		End If

        Sorgu = ""
        Sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sorgu = Sorgu & " From tbl_mtanim "
        Sorgu = Sorgu & " Where  a_id = " & 12
        Dt = SQL_TABLO(Sorgu, "tanim")
        YAZSEC = NULA(Dt, 0, "a_adeger")
		' The user is asked to confirm, and is told afterwards that the job was sent, only when
		' the row 12 value equals XL_Hayir. MsgBox style 4 gives Yes/No buttons. For any other
		' value, printing runs without either dialog.
		If YAZSEC = XL_Hayir Then
			If LNG = "E" Then
				If MsgBox("Do You Want to print the order.", 4, "Bilgi") = vbNo Then
					Exit Sub
				End If
			Else
				If MsgBox("Siparişi Yazdırmak İstiyormusunuz.", 4, "Bilgi") = vbNo Then
					Exit Sub
				End If
			End If
		End If

        Sorgu = ""
        Sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sorgu = Sorgu & " From tbl_mtanim "
        ' Each setting comes from column a_adeger or a_sdeger of row 0 of its own query, read
        ' through NULA or NULN. It is stored in a shared variable before Yazdir is called.
        Sorgu = Sorgu & " Where  a_id = " & 2
        Dt = SQL_TABLO(Sorgu, "tanim")
        YAZPORT = NULA(Dt, 0, "a_adeger")

		Sorgu = ""
        Sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sorgu = Sorgu & " From tbl_mtanim "
        Sorgu = Sorgu & " Where  a_id = " & 3
        Dt = SQL_TABLO(Sorgu, "tanim")
        YAZDARALT = NULN(Dt, 0, "a_sdeger")

		Sorgu = ""
        Sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sorgu = Sorgu & " From tbl_mtanim "
        Sorgu = Sorgu & " Where  a_id = " & 4
        Dt = SQL_TABLO(Sorgu, "tanim")
        YAZSATIR = NULN(Dt, 0, "a_sdeger")

		Sorgu = ""
        Sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sorgu = Sorgu & " From tbl_mtanim "
        Sorgu = Sorgu & " Where  a_id = " & 5
        Dt = SQL_TABLO(Sorgu, "tanim")
        YAZSUTUN = NULN(Dt, 0, "a_sdeger")

		Sorgu = ""
        Sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sorgu = Sorgu & " From tbl_mtanim "
        Sorgu = Sorgu & " Where  a_id = " & 6
        Dt = SQL_TABLO(Sorgu, "tanim")
        YAZKALEM = NULN(Dt, 0, "a_sdeger")

		Sorgu = ""
		Sorgu = "Select  a_id, a_baslik, a_adeger, a_sdeger "
		Sorgu = Sorgu & " From tbl_mtanim "
		Sorgu = Sorgu & " Where  a_id = " & 7
		Dt = SQL_TABLO(Sorgu, "tanim")
		YAZBEKLE = NULN(Dt, 0, "a_sdeger")

		' Values outside a range fall back to the upper bound, not the lower one: a YAZSATIR of 0
		' or 2000 becomes 1024, a YAZSUTUN of 200 becomes 136, and a YAZKALEM of 0 becomes 60.
		' YAZDARALT and YAZBEKLE are not bounded.
		If YAZSATIR < 1 Or YAZSATIR > 1024 Then YAZSATIR = 1024
		If YAZSUTUN < 1 Or YAZSUTUN > 136 Then YAZSUTUN = 136
		If YAZKALEM < 1 Or YAZKALEM > 60 Then YAZKALEM = 60

        Beep()
		Yazdir(Val(Label5.Tag))

		If YAZSEC = XL_Hayir Then
			If LNG = "E" Then
				MsgBox("Order sent to the printer", 0, "Bilgi")
			Else
				MsgBox("Sipariş Yazıcıya Gönderildi", 0, "Bilgi")
			End If
			Exit Sub
		End If

	End Sub

	Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
		' The three labels are zeroed before Toplam_Bul runs, and then Panel2 is shown above the
		' other controls.
		Label16.Text = "0"
		Label18.Text = "0"
		Label19.Text = "0"
		Toplam_Bul()
		Panel2.Visible = True
		Panel2.BringToFront()
	End Sub

	Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
		' Dispose releases the form and its controls, so it cannot be shown again afterwards.
		Me.Dispose()
	End Sub
End Class
