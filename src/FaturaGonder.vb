''' <summary>
''' Sends one saved invoice to a server over TCP and marks it as sent. The host and port come from
''' settings rows 18 and 19. Before building anything it checks both of them and the invoice id, and
''' it asks before sending an invoice again. The invoice goes out one line at a time: an opening
''' tag, a tab-separated master line, one line per detail row, closing tags and STOP. The server's
''' reply to each line decides the next step: OK moves on, STOP ends the send early, and anything
''' else resends the same line. a_aktar is set to 1 only when the socket block finishes without an
''' exception and without hitting the retry limit.
''' </summary>
Module FaturaGonder

    ''' <summary>
    ''' Sends invoice FATID of type FTUR to the office server in settings rows 18 and 19 and marks
    ''' it a_aktar = 1. fatalis (MenuItem5) and Fatura (MenuItem9) send through it; Odak takes the
    ''' focus after a warning.
    ''' </summary>
    Sub Merkeze_Gonder(ByVal FTUR As Long, ByVal FATID As Long, ByVal Odak As Control)
        Dim TMPSTR As String = ""

        Dim FMAS As New DataTable
        Dim FDET As New DataTable
        Dim ST As Long = 0
        Dim LAST As Long = 0
        Dim RINGBUFFER() As String

        Dim IP As String
        Dim PORT As String


        ' Slot 0 stays unused. LAST counts the filled slots from 1, and the send loop runs 1 To
        ' LAST. The master takes 2 lines and the closing tags plus STOP take 3, so 512 slots hold
        ' at most 507 detail rows.
        RINGBUFFER = New String(512) {}
        For ST = 1 To 512
            RINGBUFFER(ST) = ""
        Next


        ''//////////////////////////////////////////////////////////////////////////////
        ''//FIRMA GENEL DEGISKENLERI OKU
        ''//////////////////////////////////////////////////////////////////////////////
        TMPSTR = ""
        TMPSTR = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        TMPSTR &= " From tbl_mtanim "
        TMPSTR &= " Where  a_id = 18"
        FMAS = SQL_TABLO(TMPSTR, "tanim")
        IP = NULA(FMAS, 0, "a_adeger")

        TMPSTR = ""
        TMPSTR = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        TMPSTR &= " From tbl_mtanim "
        TMPSTR &= " Where  a_id = 19"
        FMAS = SQL_TABLO(TMPSTR, "tanim")
        PORT = NULA(FMAS, 0, "a_adeger")
        ''//////////////////////////////////////////////////////////////////////////////

        If IP = "" Then
            ' When LNG is "E" the English text is shown; any other value shows the Turkish text.
            ' Each check below works the same way and returns focus to Odak before leaving.
            If LNG = "E" Then
                MsgBox("Server Address Not Found. See the definitions.", 0, "Uyarı")
            Else
                MsgBox("Ana Makina Adresi Bulunamadı. Tanımlara Bakınız.", 0, "Uyarı")
            End If
            Odak.Focus()
            Exit Sub
        End If

        If PORT = "" Then
            If LNG = "E" Then
                MsgBox("Server Port Address Not Found. See the definitions.", 0, "Uyarı")
            Else
                MsgBox("Ana Makina Port Adresi Bulunamadı. Tanımlara Bakınız.", 0, "Uyarı")
            End If
            Odak.Focus()
            Exit Sub
        End If

        ' An id of 0 is refused here, before any invoice row is read.
        If FATID = 0 Then
            If LNG = "E" Then
                MsgBox("Unsaved Invoice can not send the center.", 0, "Uyarı")
            Else
                MsgBox("Fatura Kaydedilmeden Merkeze Yollanamaz.", 0, "Uyarı")
            End If
            Odak.Focus()
            Exit Sub
        End If


        TMPSTR = ""
        TMPSTR = "SELECT a_tur, a_id, a_cid, a_tarih, a_belge, a_irsno, a_ack, a_isk, a_tkdv, a_tisk, a_tara, a_ttop, a_aktar, a_tahsilat"
        TMPSTR &= " FROM tbl_mfatmas"
        TMPSTR &= " WHERE a_tur = " & FTUR & " and a_id = " & FATID & ""
        FMAS = SQL_TABLO(TMPSTR, "fat")


        ' Style 4 is a Yes/No box, and 7 is its No answer. No stops the send, while Yes sends the
        ' invoice again and marks it again.
        If NULN(FMAS, 0, "a_aktar") = 1 Then
            If LNG = "E" Then
                If MsgBox("Invoice Already Submit to the center." & vbCrLf & " Re-Submit? ?", 4, _
                        "Uyarı") = 7 Then
                    Odak.Focus()
                    Exit Sub
                End If
            Else
                If MsgBox("Fatura Zaten Merkeze Yollanmış." & vbCrLf & " Tekrar Yollansın mı ?", 4, _
                        "Uyarı") = 7 Then
                    Odak.Focus()
                    Exit Sub
                End If
            End If
        End If


        ''//////////////////////////////////////////////////////////////////////////////
        ''//FATURA MASTERI ALINSIN
        ''//////////////////////////////////////////////////////////////////////////////

        LAST = 1
        RINGBUFFER(LAST) = "<#FATURA>"
        LAST = LAST + 1
        ' Each field is appended with a leading tab, so the line reads "<#FATMAS>", tab, a_tur,
        ' tab, a_id and so on, 13 fields in the order of this block.
        RINGBUFFER(LAST) = "<#FATMAS>"
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_tur")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_id")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_cid")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_tarih")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_belge")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_irsno")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_ack")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_isk")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_tkdv")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_tisk")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_tara")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_ttop")
        RINGBUFFER(LAST) &= CHR(9) & NULA(FMAS, 0, "a_tahsilat")
        ''//////////////////////////////////////////////////////////////////////////////

        ''//////////////////////////////////////////////////////////////////////////////
        ''//FATURA DETAYLARI ALINSIN
        ''//////////////////////////////////////////////////////////////////////////////

        TMPSTR = ""
        TMPSTR = "SELECT a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_kdvt, a_iskt, a_tutar, a_ack"
        TMPSTR &= " FROM tbl_mfatdet"
        TMPSTR &= " WHERE a_tur = " & FTUR & " and a_id = " & FATID & ""
        ' Sorting by a_sira keeps the detail lines in the invoice's row order on the wire.
        TMPSTR &= " ORDER BY a_sira"
        FDET = SQL_TABLO(TMPSTR, "fat")


        ' With zero detail rows, only the master, the two closing tags and STOP are sent. With 3
        ' rows, LAST ends at 2 + 3 + 3 = 8.
        For ST = 0 To FDET.Rows.Count - 1
            LAST = LAST + 1
            RINGBUFFER(LAST) = "<#FATDET>"
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_tur")
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_id")
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_sira")
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_sid")
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_mik")
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_brfiy")
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_kdvy")
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_isky")
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_kdvt")
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_iskt")
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_tutar")
            RINGBUFFER(LAST) &= CHR(9) & NULA(FDET, ST, "a_ack")
        Next
        ''//////////////////////////////////////////////////////////////////////////////


        LAST = LAST + 1
        ' The master's closing tag comes after the detail lines, so the details sit inside the
        ' FATMAS block.
        RINGBUFFER(LAST) = "</#FATMAS>"

        ''//////////////////////////////////////////////////////////////////////////////

        LAST = LAST + 1
        RINGBUFFER(LAST) = "</#FATURA>"

        LAST = LAST + 1
        RINGBUFFER(LAST) = "STOP"

        Cursor.Current = Cursors.WaitCursor

        Dim CNT As Long = 0
        Dim DLY As Long = 0
        Dim NLEN As Integer = 0
        Dim TRY_COUNT As Integer = 0

        Dim GELEN As String = ""
        Dim BYTEBUFFER(512) As Byte

        Try

            ' Val reads the leading number of the text. Any failure to connect, write or read
            ' jumps to the Catch, which shows the message and returns before a_aktar is set.
            Dim NPORT As Integer = CInt(Val(PORT))

            Dim tcpClient As New System.Net.Sockets.TcpClient(IP, NPORT)
            Dim networkStream As System.Net.Sockets.NetworkStream = tcpClient.GetStream()

            For ST = 1 To LAST


                TMPSTR = ""
                TMPSTR = RINGBUFFER(ST)

BEGIN:
                ' Encoding.ASCII turns every character outside ASCII, such as the Turkish letters,
                ' into "?".
                Dim senddizi As Byte() = System.Text.Encoding.ASCII.GetBytes(TMPSTR)
                networkStream.Write(senddizi, 0, senddizi.Length)

                ' A single Read of up to 512 bytes is taken as the whole reply. A closed
                ' connection returns 0 bytes, which gives an empty string and counts as a failed
                ' try.
                NLEN = networkStream.Read(BYTEBUFFER, 0, 512)
                GELEN = System.Text.Encoding.ASCII.GetString(BYTEBUFFER, 0, NLEN)

                ' STOP skips any lines not yet sent and goes straight to closing. The invoice is
                ' still marked as sent afterwards.
                If GELEN = "STOP" Then GoTo TRY_EXIT
                If GELEN = "OK" Then
                    TRY_COUNT = 0

                    Continue For
                End If

                ' The counter goes back to 0 after every OK, so the limit applies per line: ten
                ' non-OK replies in a row to the same line. For example, an OK after 9 failures
                ' starts the next line from 0.
                TRY_COUNT = TRY_COUNT + 1
                If TRY_COUNT >= 10 Then
                    Cursor.Current = Cursors.Default
                    If LNG = "E" Then
                        MsgBox("10 Again Transaction Failed.")
                    Else
                        MsgBox("İşlem 10 Tekrarda Başarısız.")
                    End If

                    networkStream.Close()
                    tcpClient.Close()
                    Exit Sub
                End If

                ' Jumps back to resend TMPSTR, which still holds the same line, without moving ST
                ' forward.
                GoTo BEGIN

            Next

TRY_EXIT:

            networkStream.Close()
            tcpClient.Close()

        Catch SOCEX As Exception
            Cursor.Current = Cursors.Default
            MsgBox(SOCEX.Message.ToString())
            Exit Sub
        End Try


        Cursor.Current = Cursors.Default


        ''//////////////////////////////////////////////////////////////////////////////
        ''//AKTARILDII OLARAK ISARETLE
        ''//////////////////////////////////////////////////////////////////////////////
        TMPSTR = ""
        ' This update is reached only after a normal close at TRY_EXIT or after the loop has sent
        ' every line.
        TMPSTR = "Update tbl_mfatmas"
        TMPSTR &= " SET a_aktar = 1"
        TMPSTR &= " WHERE (a_tur = " & FTUR & ") AND (a_id = " & FATID & " )"
        SQL_KOS(TMPSTR, False)

        If LNG = "E" Then
            MsgBox("Invoice sent to centers")
        Else
            MsgBox("Fatura Merkeze Gönderildi")
        End If
    End Sub

End Module
