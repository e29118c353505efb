' Lets the user edit the selected line of the DGS grid in Panel5. Button16 copies the row's
' quantity, unit price, VAT rate, discount rate and note into text boxes and shows the panel.
' B_Kaydet recomputes discount, VAT and net amount, then writes them both to the kalem row and to
' the DGS row with the same index, so the two must stay in the same row order. B_Gizle closes the
' panel without saving.
Imports System.Data.SqlServerCe
Partial Public Class fatparirs
    Inherits System.Windows.Forms.Form


    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Try
            ' If there is no current cell or a read fails, the handler exits here and the panel
            ' never opens.
            DGS.Select(DGS.CurrentCell.RowNumber)
            TextBox13.Text = CStr(DGS.Item(DGS.CurrentCell.RowNumber, 13))
            T_kdv.Text = CStr(Val(DGS.Item(DGS.CurrentCell.RowNumber, 8)))
            T_isk.Text = CStr(Val(DGS.Item(DGS.CurrentCell.RowNumber, 10)))
            T_fiyat.Text = CStr(Val(DGS.Item(DGS.CurrentCell.RowNumber, 7)))
            T_miktar.Text = CStr(Val(DGS.Item(DGS.CurrentCell.RowNumber, 6)))
        Catch ex As Exception
            Exit Sub
        End Try
        Panel5.Location = New Point(0, 0)
        ' The panel's base size is multiplied by METRIK.
        Panel5.Size = New Size(229 * METRIK, 207 * METRIK)
        Panel5.Visible = True
        Panel5.BringToFront()
    End Sub

    Private Sub B_Gizle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Gizle.Click
        Panel5.Visible = False
    End Sub

    Private Sub B_Kaydet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Kaydet.Click
        Dim ALF As Long = 0
        Dim aaa As String = ""
        Dim bbb As String = ""
        Dim tutar As Double = 0
        Dim KDV As Double = 0
        Dim ISK As Double = 0
        Dim ASIL As Double = 0
        Dim KDVsiz As Double = 0
        Dim KDVi As Double = 0

        ' The price is treated as VAT-inclusive, and each step passes through kurus before the
        ' next. Example: 2 × 59 = 118, discount 0 leaves ASIL 118, and VAT 18 gives KDVsiz = 118 /
        ' 1.18 = 100 and KDV 18.
        tutar = Val(T_miktar.Text) * Val(T_fiyat.Text)
        tutar = kurus(tutar, NOKTA)

        '***************İSKONTO DÜZENLEMESİ**********************
        ISK = tutar / 100 * Val(T_isk.Text)
        ISK = kurus(ISK, NOKTA)
        ASIL = tutar - ISK
        '***************KDV DÜZENLEMESİ**********************
        KDVsiz = ASIL / (Val(T_kdv.Text) / 100 + 1)
        KDVsiz = kurus(KDVsiz, NOKTA)
        KDV = ASIL - KDVsiz
        KDV = kurus(KDV, NOKTA)
        Try
            ' Any exception in these writes is swallowed. Columns already assigned stay changed,
            ' and the panel still closes.
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_mik") = Val(T_miktar.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_brfiy") = Val(T_fiyat.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_kdvy") = Val(T_kdv.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_kdvt") = kurus(KDV, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_isky") = Val(T_isk.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_iskt") = kurus(ISK, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_tutar") = kurus(KDVsiz, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber).Item("a_ack") = TextBox13.Text

            DGS.Item(DGS.CurrentCell.RowNumber, 6) = Val(T_miktar.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 7) = Val(T_fiyat.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 8) = Val(T_kdv.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 9) = kurus(KDV, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 10) = Val(T_isk.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 11) = kurus(ISK, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 12) = kurus(KDVsiz, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 13) = TextBox13.Text

            ' The grand total is the summed net amounts plus the summed VAT.
            Label6.Text = CStr(Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt"))
        Catch ex As Exception
        End Try

        Panel5.Visible = False

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' The two menu items switch inputPanel1 on and off.
        inputPanel1.Enabled = True
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        inputPanel1.Enabled = False
    End Sub

End Class
