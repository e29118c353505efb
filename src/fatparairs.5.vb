' Handles two jobs on the form: editing one invoice line shown in the DGS grid, and sending a
' saved document to a central server over TCP. Button16 copies the selected grid row into Panel5's
' text boxes, and B_Kaydet recalculates the amounts and writes them back to both the kalem table
' and the grid at the same row index, so those two must stay in the same row order. MenuItem5
' reads the header and detail rows for the document selected in DG0 and turns them into
' tab-separated lines. It sends each line and waits for a reply before sending the next, then
' marks the header as transferred.
Partial Public Class fatparairs
    Inherits System.Windows.Forms.Form

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click

        Try
            ' If there is no current cell or any read fails, the handler leaves before Panel5 is
            ' shown. The columns read here are 13 note, 8 VAT rate, 10 discount rate, 7 unit price
            ' and 6 quantity, the same indexes B_Kaydet writes back to.
            DGS.Select(DGS.CurrentCell.RowNumber)
            TextBox13.Text = DGS.Item(DGS.CurrentCell.RowNumber, 13)
            T_kdv.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 8))
            T_isk.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 10))
            T_fiyat.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 7))
            T_miktar.Text = Val(DGS.Item(DGS.CurrentCell.RowNumber, 6))
        Catch ex As Exception
            Exit Sub
        End Try
        Panel5.Location = New Point(0, 0)
        ' The panel's base size is multiplied by METRIK, so it scales together with the rest of
        ' the layout.
        Panel5.Size = New Size(229 * METRIK, 207 * METRIK)
        Panel5.Visible = True

        Panel5.BringToFront()


    End Sub

    Private Sub B_Gizle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Gizle.Click
        ' Hides the edit panel without saving, leaving the kalem row and the grid unchanged.
        Panel5.Visible = False
    End Sub

    Private Sub B_Kaydet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Kaydet.Click

        Dim i As Long = 0
        Dim S As String = ""
        Dim S_row As String = ""

        Dim isk_b As Double = 0
        Dim kdvli As Double = 0
        Dim kdvsiz As Double = 0
        Dim kdv As Double = 0
        Dim netistoplam As Double = 0
        Dim ara As Double = 0

        ' The gross is quantity times price, and Val turns text that is not a number into 0. For
        ' example, quantity 2 at price 59 gives 118, and a 10% discount gives isk_b 11.8 and kdvli
        ' 106.2.
        ara = Val(T_miktar.Text) * Val(T_fiyat.Text)
        ara = kurus(ara, NOKTA)
        isk_b = ara / 100 * Val(T_isk.Text)
        isk_b = kurus(isk_b, NOKTA)
        kdvli = ara - isk_b
        ' The price is treated as including VAT, so the net is found by dividing out the rate.
        ' Continuing the example, 106.2 / 1.18 gives 90. A VAT rate of 0 gives a divisor of 1.
        kdvsiz = kdvli / ((Val(T_kdv.Text) / 100) + 1)
        kdvsiz = kurus(kdvsiz, NOKTA)
        ' VAT is taken as the difference rather than computed from the rate, so net plus VAT adds
        ' back to kdvli (here 90 + 16.2 = 106.2).
        kdv = kdvli - kdvsiz
        kdv = kurus(kdv, NOKTA)




        Try
            ' kalem is indexed by the grid's current row number, so this assumes row N of the grid
            ' is row N of kalem.
            kalem.Rows(DGS.CurrentCell.RowNumber)("a_mik") = Val(T_miktar.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber)("a_brfiy") = Val(T_fiyat.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber)("a_kdvy") = Val(T_kdv.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber)("a_kdvt") = kurus(kdv, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber)("a_isky") = Val(T_isk.Text)
            kalem.Rows(DGS.CurrentCell.RowNumber)("a_iskt") = kurus(isk_b, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber)("a_tutar") = kurus(kdvsiz, NOKTA)
            kalem.Rows(DGS.CurrentCell.RowNumber)("a_ack") = TextBox13.Text

            ' The grid cells are updated with the same values, using the column indexes Button16
            ' read from.
            DGS.Item(DGS.CurrentCell.RowNumber, 6) = Val(T_miktar.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 7) = Val(T_fiyat.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 8) = Val(T_kdv.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 9) = kurus(kdv, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 10) = Val(T_isk.Text)
            DGS.Item(DGS.CurrentCell.RowNumber, 11) = kurus(isk_b, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 12) = kurus(kdvsiz, NOKTA)
            DGS.Item(DGS.CurrentCell.RowNumber, 13) = TextBox13.Text
            ' The label shows the total of the a_tutar column combined with the total of the
            ' a_kdvt column.
            Label6.Text = Toplam_Bul("a_tutar") + Toplam_Bul("a_kdvt")
        Catch ex As Exception


            MsgBox(ex.Message.ToString)
            Exit Sub
        End Try
        ' Only reached when saving succeeded, so a failed edit keeps the panel open.
        Panel5.Visible = False
    End Sub
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' Enables inputPanel1; MenuItem3 disables it again.
        inputPanel1.Enabled = True

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        inputPanel1.Enabled = False

    End Sub
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click

        ' Document type 98 is fixed and used in every query and in the final update.
        Dim tur As Long = 98
        Dim s As String = ""
        Dim dtmas As New DataTable
        Dim dtdet As New DataTable
        Dim R As Long = 0
        Dim id As Long = 0
        Dim li As Long = 0
        Dim serverport As String
        Dim loop1 As Long
        Dim srvlong As Integer
        Dim ByteReceived As Integer
        Dim databuffer As String
        Dim ReadBuffer(512) As Byte
        Dim talimat(512) As String
        Dim aaddress As String

        ' talimat holds the outgoing lines from index 1 up. li starts at 0 and is increased before
        ' each assignment, so index 0 is never used.
        For R = 1 To 512
            talimat(R) = ""
        Next

        Try
            ' The document id comes from column 1 of the selected DG0 row. If there is no
            ' selection, the handler does nothing.
            id = Val(DG0.Item(DG0.CurrentCell.RowNumber, 1))
        Catch ex As Exception
            Exit Sub
        End Try

        s = ""
        s = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        s = s & " From tbl_mtanim "
        s = s & " Where  a_id = 18"
        ' The settings rows with id 18 and 19 in tbl_mtanim hold the server address and port in
        ' a_adeger.
        dtmas = SQL_TABLO(s, "tanim")
        aaddress = NULA(dtmas, 0, "a_adeger")

        s = ""
        s = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        s = s & " From tbl_mtanim "
        s = s & " Where  a_id = 19"
        dtmas = SQL_TABLO(s, "tanim")
        serverport = NULA(dtmas, 0, "a_adeger")

        ' The checks run in order: address, then port, then document id. The first one that fails
        ' shows a message and stops the send.
        If aaddress = "" Then
            If LNG = "E" Then
                MsgBox("Server Address Not Found. See the definitions.", 0, "Uyarı")
            Else
                MsgBox("Ana Makina Adresi Bulunamadı. Tanımlara Bakınız.", 0, "Uyarı")
            End If
            TextBox2.Focus()
            Exit Sub
        End If
        If serverport = "" Then
            If LNG = "E" Then
                MsgBox("Server Port Address Not Found. See the definitions.", 0, "Uyarı")
            Else
                MsgBox("Ana Makina Port Adresi Bulunamadı. Tanımlara Bakınız.", 0, "Uyarı")
            End If
            TextBox2.Focus()
            Exit Sub
        End If

        ' An id of 0 is treated as a document that has not been saved yet.
        If id = 0 Then
            If LNG = "E" Then
                MsgBox("Unsaved Document can not send the center.", 0, "Uyarı")
            Else
                MsgBox("Belge Kaydedilmeden Merkeze Yollanamaz.", 0, "Uyarı")
            End If
            TextBox2.Focus()
            Exit Sub
        End If

        ' irsaliye başı bilgileri oluşturuluyor
        s = ""
        s = "SELECT a_tur, a_id, a_cid, a_tarih, a_belge, a_irsno, a_ack, a_isk, a_tkdv, a_tisk, a_tara, a_ttop, a_aktar"
        s = s & " FROM tbl_mirsamas"
        s = s & " WHERE a_tur = " & tur & " and a_id = " & id & ""

        dtmas = SQL_TABLO(s, "fat")

        ' A_aktar set to 1 means the document was already sent. MsgBox style 4 asks Yes/No, and a
        ' return of 7 (No) cancels the resend.
        If NULN(dtmas, 0, "a_aktar") = 1 Then
            If LNG = "E" Then
                If MsgBox("Document Already Submit to the center." & vbCrLf & _
                " Re-Submit? ?", 4, "Uyarı") = 7 Then
                    TextBox2.Focus()
                    Exit Sub
                End If
            Else
                If MsgBox("Belge Zaten Merkeze Yollanmış." & vbCrLf & _
                " Tekrar Yollansın mı ?", 4, "Uyarı") = 7 Then
                    TextBox2.Focus()
                    Exit Sub
                End If
            End If
        End If

        li = li + 1
        ' The message frame is <#FATURA>, one <#FATMAS> header line with tab-separated fields, one
        ' <#FATDET> line per detail row, the closing tags, and a final STOP line.
        talimat(li) = "<#FATURA>"
        li = li + 1
        talimat(li) = "<#FATMAS>"
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_tur")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_id")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_cid")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_tarih")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_belge")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_irsno")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_ack")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_isk")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_tkdv")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_tisk")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_tara")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_ttop")
        talimat(li) = talimat(li) & vbTab & NULA(dtmas, 0, "a_tahsilat")

        ' fatura detayları yapısı 
        s = ""
        s = "SELECT a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack"
        s = s & " FROM tbl_mirsadet"
        s = s & " WHERE a_tur = " & tur & " and a_id = " & id & ""

        ' Ordering by a_sira sends the detail lines in line-sequence order. If there are no detail
        ' rows, the header is sent with no <#FATDET> lines.
        s = s & " ORDER BY a_sira"
        dtdet = SQL_TABLO(s, "fat")

        For R = 0 To dtdet.Rows.Count - 1

            li = li + 1
            talimat(li) = "<#FATDET>"
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_tur")
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_id")
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_sira")
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_sid")
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_mik")
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_brfiy")
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_kdvy")
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_isky")
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_kdvt")
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_iskt")
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_tutar")
            talimat(li) = talimat(li) & vbTab & NULA(dtdet, R, "a_ack")

        Next
        li = li + 1
        talimat(li) = "</#FATMAS>"
        li = li + 1
        talimat(li) = "</#FATURA>"
        li = li + 1
        talimat(li) = "STOP"

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim socket As System.Net.Sockets.TcpClient = Nothing
        Dim stream As System.Net.Sockets.NetworkStream = Nothing
        Dim SendBytes As [Byte]()
        Dim reverse As Integer


        Dim say As Long = 0
        Dim isay As Long = 0

        ' operasyonlar analiz ediliyor
        ByteReceived = 0
        reverse = 0
        databuffer = ""

        Try
            ' Val turns the stored port text into a number before the TcpClient connects.
            srvlong = Val(serverport)
            socket = New System.Net.Sockets.TcpClient(aaddress, srvlong)
            stream = socket.GetStream()

            ' Each line is sent as ASCII, so characters outside ASCII go out as '?'. After each
            ' line the code reads up to 512 bytes of reply.
            For loop1 = 1 To li
                s = ""
                s = talimat(loop1)
TekrarGonder:
                SendBytes = System.Text.Encoding.ASCII.GetBytes(s)
                stream.Write(SendBytes, 0, SendBytes.Length)
                ByteReceived = stream.Read(ReadBuffer, 0, 512)
                databuffer = System.Text.Encoding.ASCII.GetString(ReadBuffer, 0, ByteReceived)
                ' A reply of "STOP" ends the send early and still counts as success. "OK" moves on
                ' to the next line, and any other reply resends the same line.
                If databuffer = "STOP" Then
                    GoTo cik
                ElseIf databuffer = "OK" Then
                    GoTo gec
                Else
                    reverse = reverse + 1
                    ' reverse counts consecutive non-OK replies for the current line and is reset
                    ' after each OK. After 10 of them the connection is closed and the document is
                    ' not marked as sent.
                    If reverse >= 10 Then
                        System.Windows.Forms.Cursor.Current = Cursors.Default()
                        MsgBox("İşlem 10 Tekrarda Başarısız.")

                        stream.Close()
                        socket.Close()
                        Exit Sub
                    End If
                    GoTo TekrarGonder
                End If
gec:            reverse = 0

            Next
cik:
            stream.Close()
            socket.Close()

        Catch Ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default()
            If Not stream Is Nothing Then stream.Close()
            If Not socket Is Nothing Then socket.Close()
            MsgBox(Ex.Message.ToString)
            Exit Sub
        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default()

        s = ""
        ' This update is reached only after every line was acknowledged or the server sent STOP.
        ' Later sends of the same document will then ask before resending.
        s = "Update tbl_mirsamas"
        s = s & " SET a_aktar = 1"
        s = s & " WHERE (a_tur = " & tur & ") AND (a_id = " & id & " )"

        Call SQL_KOS(s, False)

        If LNG = "E" Then
            MsgBox("Document sent to centers")
        Else
            MsgBox("Fatura Merkeze Gönderildi")
        End If
    End Sub

End Class
