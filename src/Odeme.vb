' Manages payment records of type 24 in tbl_mnakitgc: it lists them, adds or edits one while
' keeping the chosen account's balance columns in tbl_mcari in step, deletes one and takes its
' amount back off, prints one to a serial device and sends one to a central server over TCP.
' Printing runs in three stages: MenuItem9_Click reads settings, a SQL template and a layout file;
' Yerlestir places each layout line into the shared SAYFA grid, using values from Tablo; Bastir
' then writes the grid to the port line by line. The grid column indexes 1, 2, 3, 5, 6 and 7 that
' the menu handlers read follow the column order of Button9_Click's SELECT. Adding and editing
' share the record tab: Button4.Tag "1" means insert and "0" means update of the id in K_ID. For
' an edit, TextBox5 and TextBox6 carry the original account and amount so they can be taken off
' the old balance first.
Imports System.IO
Imports System.IO.Ports

Public Class Odeme
    Public kalem As DataTable = New DataTable
    ''' <summary>
    ''' Page buffer for printing, indexed 0..1024 by 0..136; Yerlestir and Bastir use it from index
    ''' 1, so a row or column past these bounds raises an index error.
    ''' </summary>
    Public SAYFA(1024, 136) As Char
    ''' <summary>
    ''' Lines of the layout sections &lt;A&gt;, &lt;B&gt; and &lt;C&gt;, stored from index 1; a
    ''' section with more than 50 lines overflows its array while the layout is read.
    ''' </summary>
    Public TA(50), TB(50), TC(50) As String
    ''' <summary>
    ''' Result of the template query built from kaynak2.txt; Yerlestir reads field values from it,
    ''' and its row count decides how many times area B is placed.
    ''' </summary>
    Public Tablo As DataTable = New DataTable
    Public STOKSEV As String = XL_Hayir ' artıkların stoktan düşülmesi
    Public YAZPORT As String = "" ' Port
    ''' <summary>
    ''' When nonzero, Bastir sends the single character with this code, plus a line end, before the
    ''' page rows.
    ''' </summary>
    Public YAZDARALT As Long = 15 'Daralt
    ''' <summary>
    ''' Bastir treats any value above 100 as "print only up to SONSATIR", so the large default
    ''' prints just the rows the layout used.
    ''' </summary>
    Public YAZSATIR As Long = 1024 'SATIR
    Public YAZSUTUN As Long = 136 ' SUTUN
    Public YAZKALEM As Long = 33 'KALEM
    ''' <summary>
    ''' Milliseconds Bastir sleeps after each line it writes to the port.
    ''' </summary>
    Public YAZBEKLE As Integer = 500 'BEKLE
    Public IRSALIYE As String = ""
    ''' <summary>
    ''' Highest positive row placed so far; negative layout rows are counted down from it.
    ''' </summary>
    Public EBSATIR As Long = 0
    ''' <summary>
    ''' Highest row that holds placed text; reset with EBSATIR before each print.
    ''' </summary>
    Public SONSATIR As Long = 0

    ''' <summary>
    ''' Opens the serial port named by YAZPORT, optionally sends the YAZDARALT character, then
    ''' writes rows 1..YAZSATIR of SAYFA as lines, pausing YAZBEKLE ms after each. Any failure shows
    ''' a message box, disposes the port and stops, so a half-printed page is possible when a write
    ''' fails midway.
    ''' </summary>
    Public Sub Bastir()
        ' ********************************************************
        '                   CİHAZA YAZILACAK 
        ' ********************************************************
        Dim A, B As String
        Dim I, J As Long : I = 0 : J = 0
        ' **************************************
        ' COM PORT AÇMA
        ' **************************************
        A = "" : B = ""
        Dim PORT As New SerialPort
        With PORT
            .BaudRate = 9600
            .DataBits = 8
            .DiscardNull = False
            .DtrEnable = False
            .Handshake = Handshake.None
            .Parity = Parity.None
            .ParityReplace = 63
            .PortName = "COM5"
            .ReadBufferSize = 4096
            .ReadTimeout = -1
            .ReceivedBytesThreshold = 1
            .RtsEnable = False
            .StopBits = StopBits.One
            .WriteBufferSize = 2048
            .WriteTimeout = -1
        End With
        ' COM PORT AÇILIŞ
        Try
            ' The port name is set from YAZPORT after the fixed settings above, so the value from
            ' tbl_mtanim id 2 or from the <P> layout section decides which port opens.
            PORT.PortName = YAZPORT
            PORT.Open()
        Catch ex As Exception
            MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
            PORT.Dispose()
            Exit Sub
        End Try
        'Daralt
        If YAZDARALT <> 0 Then
            Try
                ' WriteLine adds the port's NewLine after the character.
                PORT.WriteLine(Chr(YAZDARALT))
            Catch ex As Exception
                MsgBox("Port Daralt : " & ex.Message)
                PORT.Dispose()
                Exit Sub
            End Try
        End If

        'SATIR
        If YAZSATIR > 100 Then
            ' Example: YAZSATIR 1024 (the default or the clamp in MenuItem9_Click) with SONSATIR
            ' 14 prints 14 lines; YAZSATIR 66 prints exactly 66 lines whatever the layout used.
            YAZSATIR = SONSATIR
        End If
        For I = 1 To YAZSATIR
            ' Every line starts with one space before the YAZSUTUN grid characters, so each line
            ' sent is YAZSUTUN + 1 characters long before TURK processes it.
            A = " "
            For J = 1 To YAZSUTUN
                A = A & SAYFA(I, J)
            Next
            Try
                If A = "" Then A = " "
                A = TURK(A, 0)
                PORT.WriteLine(A)
                ' Blocks the UI thread; a 30-line page at the default 500 ms takes about 15
                ' seconds.
                Threading.Thread.Sleep(YAZBEKLE)
            Catch ex As Exception
                MsgBox("Port Yazdir : " & ex.Message)
                PORT.Dispose()
                Exit Sub
            End Try
        Next
        ' kapat
        Try
            ' Closing is attempted only after every line was written; the earlier exits dispose
            ' the port themselves.
            PORT.Close()
            PORT.Dispose()
        Catch ex As Exception
            MsgBox("Port Kapa : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Parses one layout line V into row, column, width, a fourth item passed to Yasla, a format
    ''' name and a field name, takes the field's value from row Sira of Tablo, formats and pads it,
    ''' and copies exactly width characters into SAYFA. Sira is the Tablo row index for area B and 0
    ''' for areas A and C.
    ''' </summary>
    Public Sub Yerlestir(ByVal V As String, ByVal Yer As String, ByVal Sira As Long)

        ' V = Yığın Bilgisi
        Dim VRi As String = "" 'Rakam
        Dim VS As Long = 0 'Satır
        Dim VK As Long = 0 ' Sütun
        Dim VB As Long = 0 'Boşluk
        Dim VT As String = "" 'Alan Adı
        Dim VZ As String = "" 'Alan Değeri
        Dim VF As String = "" 'Biçim
        Dim VN As Long = 0 ' İşlem Sayacı
        Dim VAd As String = "" 'Ayırac
        VRi = V
        ' Each step takes the text before the next comma and drops it from VRi. Example:
        ' "3,10,8,X,para,a_tutar" gives VS 3, VK 10, VB 8, VAd "X", VF "para" and VT "a_tutar". V
        ' needs at least five commas: with fewer, InStr returns 0, Mid gets length -1 and raises
        ' an exception that this method does not catch.
        VS = Val(Trim(Mid(VRi, 1, InStr(VRi, ",") - 1)))
        VRi = Mid(VRi, InStr(VRi, ",") + 1, Len(VRi))
        VK = Val(Trim(Mid(VRi, 1, InStr(VRi, ",") - 1)))
        VRi = Mid(VRi, InStr(VRi, ",") + 1, Len(VRi))
        VB = Val(Trim(Mid(VRi, 1, InStr(VRi, ",") - 1)))
        VRi = Mid(VRi, InStr(VRi, ",") + 1, Len(VRi))
        VAd = Trim(Mid(VRi, 1, InStr(VRi, ",") - 1))
        VRi = Mid(VRi, InStr(VRi, ",") + 1, Len(VRi))
        VF = Trim(Mid(VRi, 1, InStr(VRi, ",") - 1))
        VRi = Mid(VRi, InStr(VRi, ",") + 1, Len(VRi))
        ' The field name is everything after the fifth comma, so any further commas stay part of
        ' it.
        VT = Trim(VRi)
        ' The value is read from the record row Sira even when the format below replaces it, as
        ' "tarih" and "saat" do.
        VZ = Trim(NULx(Tablo, Sira, VT))
        ' Format names match without regard to case; an unknown name leaves the value as read,
        ' like "text".
        Select Case LCase(VF) 'Biçim
            Case "text" 'Karakter (Öntanımlı) 
                VZ = VZ
            Case "tarih" 'TARİH(O GÜNÜN)
                VZ = Date.Now.ToShortDateString
            Case "saat" 'SAAT(O ANIN)
                VZ = Date.Now.ToShortTimeString
            Case "para" 'Para (##,##0.#0)
                ' Val reads only a leading number in invariant form, so "12,5" becomes 12 and
                ' empty or non-numeric text becomes 0 before formatting.
                VZ = Format(Val(VZ), "##,##0.#0")
            Case "para1" 'Para (##,##0.#)
                VZ = Format(Val(VZ), "##,##0.#")
            Case "para2" 'Para (###.#0)
                VZ = Format(Val(VZ), "##,###.#0")
            Case "para3" 'Para (###.#0#)
                VZ = Format(Val(VZ), "##,###.#0#")
            Case "para4" 'Para (###.#0##)
                VZ = Format(Val(VZ), "##,###.#0##")
            Case "para5" 'Para (###.#0###)
                VZ = Format(Val(VZ), "##,###.#0###")
            Case "yazi" 'YAZI(YAZIYA ÇEVİR)
                VZ = SOKU(VZ)
            Case "chr" 'chr(değer) = Kısayol Karakterleri
                ' The field value is taken as a character code; a value that Chr cannot convert
                ' raises an exception here, outside the Try below.
                VZ = Chr(Val(VZ))
        End Select
        ' Yasla gets the width VB; the copy loop below takes exactly VB characters from its
        ' result, and Mid returns "" for positions past its end.
        VZ = Yasla(VZ, VB, VAd)
        ' Yeri Belirle
        VS = VS + Sira
        ' VS + Sira moves area B lines down one row per record: layout row 5 is row 5 for the
        ' first record, row 6 for the second, and so on. Positive rows raise EBSATIR, so area C
        ' lines with negative rows land below the last record.
        If VS > EBSATIR Then
            EBSATIR = VS
            If EBSATIR > SONSATIR Then SONSATIR = EBSATIR
        End If
        ' A negative row counts down from EBSATIR, so footer lines follow however many records
        ' area B printed. Example: EBSATIR 10 and row -2 give row 12. EBSATIR itself is not moved
        ' here, so every negative line counts from the same base, and SONSATIR ends as the lowest
        ' row placed.
        If VS < 0 Then
            VS = EBSATIR + VS * -1
            If VS > SONSATIR Then SONSATIR = VS
        End If
        Try
            ' A width of 0 or less copies nothing. A row or column outside SAYFA raises inside the
            ' loop; the message box shows the value, and the characters before the bad position
            ' stay written.
            For VN = 0 To VB - 1
                SAYFA(VS, VK + VN) = Mid(VZ, VN + 1, 1)
            Next
        Catch ex As Exception
            MsgBox(VZ)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the form to a blank add state on the list tab: the save button goes back to insert
    ''' mode ("1"), the selected account id resets to 0, and the menu is enabled again.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If LNG = "E" Then
            Button4.Text = "Add" : Button4.Tag = "1" ' Artır 
        Else
            Button4.Text = "Ekle" : Button4.Tag = "1" ' Artır 
        End If
        TextBox2.Text = "" : TextBox2.Tag = "0"
        TextBox3.Text = "" 'Açıklama
        TextBox4.Text = "" 'Tutar
        TextBox5.Text = "" : TextBox5.Tag = "" 'Borc (Cari Ismi)
        TextBox6.Text = "" 'Borc (Tutar)
        B_BAKIYE.Text = "" 'Bakiye
        K_ID.Text = "" 'Evrak Kod
        TabControl1.TabPages.Item(0).Show()
        TabControl1.TabPages.Item(1).Hide()
        TabControl1.SelectedIndex = 0
        MenuItem4.Enabled = True
    End Sub

    ''' <summary>
    ''' Saves the record tab. After the demo limit and the two checks, Tag "1" inserts a new payment
    ''' and adds its amount to the account; Tag "0" updates the payment in K_ID, takes the old
    ''' amount off the old account and adds the new amount to the new one. Either way the form is
    ''' cleared, the list is reloaded and the list tab is shown.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim sql As String
        Dim EBUSER As Long = 0
        Dim TARIH1, TARIH2 As String
        Dim tablc As DataTable = New DataTable
        Dim me1, me2, toplam As Double
        ' Demo Kontrol
        If DEMO Then
            ' The count covers every row of tbl_mnakitgc, whatever its a_tur, so other record
            ' types also use up the five allowed rows.
            sql = "" : sql = "SELECT COUNT(a_id) as EB " : sql += " FROM tbl_mnakitgc"
            tablc = SQL_TABLO(sql, "fatura")
            If NULN(tablc, 0, "EB") >= 5 Then
                If LNG = "E" Then
                    MsgBox("You are runing in a DEMO Mode ", MsgBoxStyle.OkOnly, "Bilgi")
                Else
                    MsgBox("DEMO Çalışıyorsunuz 5 den fazla kayıt işleyemezsiniz.", MsgBoxStyle.OkOnly, "Bilgi")
                End If
                TextBox3.Focus() : Exit Sub
            End If
        End If
        ' TextBox2.Tag holds the chosen account's id; Val turns "0", "" or non-numeric text into
        ' 0, which blocks the save.
        If Val(TextBox2.Tag) = 0 Then
            If LNG = "E" Then
                MsgBox("Payment can not be saved without selecting Current Account.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Ödeme Kaydedilemez.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox2.Focus() : Exit Sub
        End If
        ' Only a zero amount is rejected; Val turns text without a leading number into 0, and
        ' negative amounts pass.
        If Val(TextBox4.Text) = 0 Then
            If LNG = "E" Then
                MsgBox("The amount can not be zero.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Tutarı 0 (sıfır) Ödeme Kaydedilemez.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox4.Focus() : Exit Sub
        End If
        ' CustomFormat only changes how the picker shows the date; the strings come from
        ' ToShortDateString and follow the device culture before DateTr2en converts them.
        D3.CustomFormat = "dd.MM.yyyy"
        TARIH1 = D3.Value.ToShortDateString
        D4.CustomFormat = "dd.MM.yyyy"
        TARIH2 = D4.Value.ToShortDateString
        If Button4.Tag = "1" Then 'Artır True
            '' EBUSER
            sql = "" : sql = "SELECT MAX(a_id) AS EB"
            ' The new id is one more than the highest type-24 id, e.g. 41 gives 42, so ids are
            ' counted per a_tur.
            sql += " FROM tbl_mnakitgc"
            sql += " WHERE(a_tur = 24)"
            tablc = SQL_TABLO(sql, "EB")
            EBUSER = NULN(tablc, 0, "eb") + 1
            sql = ""
            sql = "INSERT INTO tbl_mnakitgc"
            sql += " (a_tur, a_id, a_cid, a_tarih, a_ack, a_tutar, a_belge, a_saat, a_stur, a_vtarih, a_borclu, a_banka, a_sube)"
            sql += " VALUES ("
            sql += " 24, "
            sql += " " & EBUSER & ", "
            sql += " " & Val(TextBox2.Tag) & ", "
            sql += " '" & DateTr2en(TARIH1) & "', "
            sql += " '" & Replace(TextBox3.Text, "'", "''") & "', "
            sql += " " & Val(TextBox4.Text) & ", "
            sql += " '" & Replace(TextBox8.Text, "'", "''") & "', "
            ' a_saat holds the record date followed by the current time of day, not the time of
            ' the chosen date.
            sql += " '" & DateTr2en(TARIH1) & " " & Date.Now.ToShortTimeString & "', "
            sql += " '" & Replace(FTUR.Text, "'", "''") & "', "
            sql += " '" & DateTr2en(TARIH2) & "', "
            sql += " '" & Replace(TextBox7.Text, "'", "''") & "', "
            sql += " '" & Replace(TextBox9.Text, "'", "''") & "', "
            sql += " '" & Replace(TextBox10.Text, "'", "''") & "' "
            sql += " )"
            ' The balance changes only when SQL_KOS returns True for the insert.
            If SQL_KOS(sql, False) Then
                sql = ""
                sql = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                sql += " FROM tbl_mcari"
                sql += " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                tablc = SQL_TABLO(sql, "CARI")
                me1 = NULD(tablc, 0, "a_bbakiye") : me2 = NULD(tablc, 0, "a_abakiye") : toplam = NULD(tablc, 0, "a_bakiye")
                ' Adds the payment to a_bbakiye and recomputes a_bakiye as a_bbakiye − a_abakiye;
                ' a_abakiye is written back unchanged. Example: 500 and 200 with a payment of 100
                ' give 600 and a balance of 400.
                me1 = me1 + Val(TextBox4.Text)
                toplam = me1 - me2
                sql = ""
                sql = "Update tbl_mcari"
                sql += " SET a_bbakiye = " & me1 & ", a_abakiye = " & me2 & ", a_bakiye = " & toplam & ""
                sql += " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                SQL_KOS(sql, False)
            End If
        End If
        ' Tag "0" is set only by MenuItem10_Click, which also fills K_ID, TextBox5 and TextBox6
        ' for the reversal below.
        If Button4.Tag = "0" Then
            sql = ""
            ' The WHERE uses K_ID, the id loaded for editing, so the record keeps its id while its
            ' account, date, amount and other fields may change.
            sql = "Update tbl_mnakitgc"
            sql += " SET  "
            sql += " a_cid = " & Val(TextBox2.Tag) & ", "
            sql += " a_tarih = '" & DateTr2en(TARIH1) & "', "
            sql += " a_ack = '" & Replace(TextBox3.Text, "'", "''") & "', "
            sql += " a_stur = '" & Replace(FTUR.Text, "'", "''") & "', "
            sql += " a_belge  = '" & Replace(TextBox8.Text, "'", "''") & "', "
            sql += " a_vtarih = '" & DateTr2en(TARIH2) & "', "
            sql += " a_borclu  = '" & Replace(TextBox7.Text, "'", "''") & "', "
            sql += " a_banka   = '" & Replace(TextBox9.Text, "'", "''") & "', "
            sql += " a_sube    = '" & Replace(TextBox10.Text, "'", "''") & "', "
            sql += " a_tutar = " & Val(TextBox4.Text) & ""
            sql += " WHERE (a_tur = 24) AND (a_id = " & Val(K_ID.Text) & ")"
            If SQL_KOS(sql, False) Then
                sql = ""
                ' First takes the original amount (TextBox6) off the original account
                ' (TextBox5.Tag). Example: a_bbakiye 600 with an old amount of 100 becomes 500.
                sql = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                sql += " FROM tbl_mcari"
                sql += " WHERE(a_id = " & Val(TextBox5.Tag) & ")"
                tablc = SQL_TABLO(sql, "CARI")
                me1 = NULD(tablc, 0, "a_bbakiye") : me2 = NULD(tablc, 0, "a_abakiye") : toplam = NULD(tablc, 0, "a_bakiye")
                me1 = me1 - Val(TextBox6.Text)
                toplam = me1 - me2
                sql = ""
                sql = "Update tbl_mcari"
                sql += " SET a_bbakiye = " & me1 & ", a_abakiye = " & me2 & ", a_bakiye = " & toplam & ""
                sql += " WHERE(a_id = " & Val(TextBox5.Tag) & ")"
                SQL_KOS(sql, False)
                sql = ""
                ' Then adds the new amount to the account now chosen. The account is read again
                ' after the first update, so when both accounts are the same the steps combine:
                ' 500 plus a new amount of 150 gives 650.
                sql = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                sql += " FROM tbl_mcari"
                sql += " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                tablc = SQL_TABLO(sql, "CARI")
                me1 = NULD(tablc, 0, "a_bbakiye") : me2 = NULD(tablc, 0, "a_abakiye") : toplam = NULD(tablc, 0, "a_bakiye")
                me1 = me1 + Val(TextBox4.Text)
                toplam = me1 - me2
                sql = ""
                sql = "Update tbl_mcari"
                sql += " SET a_bbakiye = " & me1 & ", a_abakiye = " & me2 & ", a_bakiye = " & toplam & ""
                sql += " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                SQL_KOS(sql, False)
            End If
        End If
        ' Reset runs even when the save failed, so the entered values are lost in that case too.
        If LNG = "E" Then
            Button4.Text = "Add" : Button4.Tag = "1" ' Artır 
        Else
            Button4.Text = "Ekle" : Button4.Tag = "1" ' Artır 
        End If
        TextBox2.Text = "" ' Cari Kodu
        TextBox2.Tag = "0"
        TextBox3.Text = "" 'Açıklama
        TextBox4.Text = "" 'Tutar
        TextBox5.Text = "" : TextBox5.Tag = "" 'Borc (Cari Ismi)
        TextBox6.Text = "" 'Borc (Tutar)
        TextBox7.Text = "" ' Borclu
        TextBox8.Text = ""
        TextBox9.Text = "" ' Banka
        TextBox10.Text = "" 'Şube
        K_ID.Text = "" 'Evrak Kod
        B_BAKIYE.Text = "" 'Bakiye
        ' Reloads the payment list so the saved record and the new total show.
        Button9_Click(sender, e)

        TabControl1.TabPages.Item(0).Show()
        TabControl1.TabPages.Item(1).Hide()
        TabControl1.SelectedIndex = 0
        MenuItem4.Enabled = True
    End Sub

    ''' <summary>
    ''' Whenever the form is activated, reloads the current balance of the account in TextBox2.Tag;
    ''' the label gets it formatted, and B_BAKIYE.Tag gets the raw number that Button3_Click copies
    ''' into the amount.
    ''' </summary>
    Private Sub Odeme_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim sql As String = ""
        Dim TAB As DataTable = New DataTable
        sql = ""
        sql = " Select a_id, a_bakiye"
        sql += " From tbl_mcari"
        sql += " WHERE (a_id = " & Val(TextBox2.Tag) & ")"
        TAB = SQL_TABLO(sql, "cari")
        B_BAKIYE.Text = Format(NULD(TAB, 0, "a_bakiye"), "#,###.00")
        B_BAKIYE.Tag = NULD(TAB, 0, "a_bakiye")
    End Sub

    ''' <summary>
    ''' Defines the list grid's columns in the language chosen by LNG, fills the filter and
    ''' collection-type lists, and shows the list tab before applying the English texts.
    ''' </summary>
    Private Sub Odeme_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LNG = "E" Then
            Dim GR As New IZGARA
            GR.Yeni("tmas")
            ' Columns with width 0 are kept but hidden; they carry the type, record id and account
            ' id that the menu handlers read by index 0, 1 and 2.
            GR.Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
            GR.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            GR.Kolon_Ekle("CId", "a_cid", 0 * METRIK, "")
            GR.Kolon_Ekle("Date", "a_tarih", 40 * METRIK, "")
            GR.Kolon_Ekle("C.Code", "a_kod", 40 * METRIK, "")
            GR.Kolon_Ekle("C.Name", "a_adi", 80 * METRIK, "")
            GR.Kolon_Ekle("Not", "a_ack", 40 * METRIK, "")
            GR.Kolon_Ekle("Amount", "a_tutar", 60 * METRIK, "")
            GR.Kolon_Ekle("GPRS", "a_aktar", 60 * METRIK, "")
            GR.Kolon_Ekle("Col.Type", "a_stur", 60 * METRIK, "")
            GR.Yukle(DG0)
        Else
            Dim GR As New IZGARA
            GR.Yeni("tmas")
            GR.Kolon_Ekle("Tür", "a_tur", 0 * METRIK, "")
            GR.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            GR.Kolon_Ekle("CId", "a_cid", 0 * METRIK, "")
            GR.Kolon_Ekle("Tarih", "a_tarih", 40 * METRIK, "")
            GR.Kolon_Ekle("C.Kod", "a_kod", 40 * METRIK, "")
            GR.Kolon_Ekle("C.Adi", "a_adi", 80 * METRIK, "")
            GR.Kolon_Ekle("Açıklama", "a_ack", 40 * METRIK, "")
            GR.Kolon_Ekle("Tutar", "a_tutar", 60 * METRIK, "")
            GR.Kolon_Ekle("GPRS", "a_aktar", 60 * METRIK, "")
            GR.Kolon_Ekle("Tah.Tür", "a_stur", 60 * METRIK, "")
            GR.Yukle(DG0)
        End If
        ComboBox1.Items.Clear()
        ' "Tümü" is the entry Button9_Click treats as "no type filter", so it has to match the
        ' string compared there.
        ComboBox1.Items.Add("Tümü")
        ComboBox1.Items.Add(XL_Nakit)
        ComboBox1.Items.Add(XL_Kredi)
        ComboBox1.Items.Add(XL_Cek)
        ComboBox1.Items.Add(XL_Senet)
        ComboBox1.SelectedIndex = 0
        TabControl1.TabPages.Item(0).Show()
        TabControl1.TabPages.Item(1).Hide()
        FTUR.Items.Clear()
        FTUR.Items.Add(XL_Nakit)
        FTUR.Items.Add(XL_Kredi)
        FTUR.Items.Add(XL_Cek)
        FTUR.Items.Add(XL_Senet)
        FTUR.SelectedIndex = 0
        Lisan(LNG)
    End Sub
    ''' <summary>
    ''' Only "E" replaces the captions; any other value leaves the captions set at design time.
    ''' </summary>
    Public Sub Lisan(ByVal L As String)
        Select Case L
            Case "E" 'İngilizce
                Button1.Text = "Cust." ' Cari 
                Button2.Text = "Cust." ' Cari
                Button3.Text = "<- Balance"
                Button4.Text = "Add" : Button4.Tag = "1" ' Artır 
                Button7.Text = "Exit" ' Çıkış
                Button9.Text = "Find" 'Bul
                Label1.Text = "Date Range" 'Tar.Ara.
                Label10.Text = "Branch"
                Label11.Text = "Doc.No: " : Label12.Text = "Total: "
                Label19.Text = "Balance"
                Label2.Text = "Date"
                Label3.Text = "Explanation"
                Label4.Text = "Amount"
                Label5.Text = "Col.Type"
                Label6.Text = "Due Date"
                Label7.Text = "Debtor"
                Label8.Text = "Doc.No"
                Label9.Text = "Bank"
                MenuItem1.Text = "Menu"
                MenuItem10.Text = "Update" 'Düzelt
                MenuItem11.Text = "Send to the center via GPRS" 'GPRS ile Merkeze Gönder
                MenuItem12.Text = "Delete" 'Sil
                MenuItem13.Text = "Exit" 'Çıkış
                MenuItem2.Text = "Open Keyboard" ' Klavye Aç
                MenuItem3.Text = "Close Keyboard" ' Klavye Kapat
                MenuItem4.Text = "Payment Menu" ' Ödeme Menü
                MenuItem5.Text = "Add (Cash)" ' Ekle (Nakit)
                MenuItem6.Text = "Add (Credit Card)" ' Ekle (Kredi Kartı)
                MenuItem7.Text = "Add (Bill)" ' Ekle (Senet)
                MenuItem8.Text = "Add (Check)" ' Ekle (Çek)
                MenuItem9.Text = "Print" ' Yazdır
                TabPage1.Text = "Payment List" ' Odeme Listesi
                TabPage2.Text = "Record" 'Kayıt
                Me.Text = "Payment" ' Ödeme
        End Select

    End Sub
    ''' <summary>
    ''' Fills the grid with type-24 payments dated between D1 and D2, joined to the account's code
    ''' and name, newest id first. When TextBox1.Tag holds an account id or ComboBox1 holds a type
    ''' other than "Tümü", those filters are added. E_ADET gets the row count and E_TOPLAM the sum
    ''' of a_tutar.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim sql As String = ""
        Dim TBL As DataTable = New DataTable
        Dim TARIH1, TARIH2 As String
        Dim I As Long = 0
        Dim tutar As Double = 0
        TARIH1 = "" : TARIH2 = ""
        D1.CustomFormat = "dd.MM.yyyy"
        D2.CustomFormat = "dd.MM.yyyy"
        TARIH1 = D1.Value.ToShortDateString : TARIH2 = D2.Value.ToShortDateString
        Cursor.Current = Cursors.WaitCursor
        sql = ""
        sql = "SELECT tbl_mnakitgc.a_tur, tbl_mnakitgc.a_id, tbl_mnakitgc.a_cid, tbl_mnakitgc.a_tarih, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mnakitgc.a_ack, "
        sql += " tbl_mnakitgc.a_tutar, "
        sql += " tbl_mnakitgc.a_aktar, "
        sql += " tbl_mnakitgc.a_stur "
        sql += " FROM tbl_mnakitgc INNER JOIN"
        sql += " tbl_mcari ON tbl_mnakitgc.a_cid = tbl_mcari.a_id"
        sql += " WHERE "
        sql += " (tbl_mnakitgc.a_tur = 24) "
        sql += "  AND (tbl_mnakitgc.a_tarih BETWEEN '" & DateTr2en(TARIH1) & "' AND '" & DateTr2en(TARIH2) & "')"
        ' Val gives 0 for an empty or unset Tag, which leaves out the account filter.
        If Val(TextBox1.Tag) <> 0 Then
            sql += "  AND (tbl_mnakitgc.a_cid = " & Val(TextBox1.Tag) & ")"
        End If
        If ComboBox1.Text <> "Tümü" Then
            sql += "  AND (tbl_mnakitgc.a_stur = '" & Replace(ComboBox1.Text, "'", "''") & "')"
        End If
        ' The column order of this SELECT fixes the grid indexes used elsewhere: 1 is a_id, 2
        ' a_cid, 3 a_tarih, 5 a_adi, 6 a_ack and 7 a_tutar.
        sql += "  ORDER BY tbl_mnakitgc.a_id DESC"
        TBL = SQL_TABLO(sql, "tmas")
        DG0.DataSource = TBL
        ' Toplam Alan . . . . . . . . . .
        E_ADET.Text = TBL.Rows.Count
        tutar = 0
        ' Sums over the loaded rows, so the total always matches the filters in effect; with no
        ' rows it stays 0.
        For I = 0 To TBL.Rows.Count - 1
            tutar = tutar + NULD(TBL, I, "a_tutar")

        Next

        E_TOPLAM.Text = Format((tutar), "##,###.#0")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the account picker with TextBox1 as its target, the field whose Tag Button9_Click uses
    ''' as the list's account filter.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FRM As New carisec
        FRM.NESNE = TextBox1 'Cari Kodu
        FRM.TopMost = True
        FRM.ShowDialog()
        ' FORMA DÖN
        Me.Visible = True
        ' After the modal picker closes, the form is brought back to the front.
        Me.BringToFront()
        Me.Show()
    End Sub

    ''' <summary>
    ''' Same picker, aimed at TextBox2, whose Tag is the account that Button4_Click charges the
    ''' payment to.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim FRM As New carisec
        FRM.NESNE = TextBox2
        FRM.TopMost = True
        FRM.ShowDialog()
        ' FORMA DÖN
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
    End Sub

    ''' <summary>
    ''' Each of the editable text boxes turns the soft input panel on when it gets focus and off
    ''' when it loses it.
    ''' </summary>
    Private Sub TextBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.GotFocus
        InputPanel1.Enabled = True ' Klavyeyi Aç
    End Sub
    Private Sub TextBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.LostFocus
        InputPanel1.Enabled = False ' Klavye  Kapat
    End Sub

    Private Sub TextBox4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.GotFocus
        InputPanel1.Enabled = True ' Klavyeyi Aç
    End Sub


    Private Sub TextBox4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.LostFocus
        InputPanel1.Enabled = False ' Klavye  Kapat
    End Sub

    ''' <summary>
    ''' Fills the amount with the account's full balance from B_BAKIYE.Tag, which Odeme_Activated
    ''' and MenuItem10_Click set, and Ekle_Evrak resets to "0".
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox4.Text = B_BAKIYE.Tag
    End Sub


    Private Sub TextBox7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.GotFocus
        InputPanel1.Enabled = True ' Klavyeyi Aç
    End Sub
    Private Sub TextBox8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.GotFocus
        InputPanel1.Enabled = True ' Klavyeyi Aç
    End Sub

    Private Sub TextBox9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox9.GotFocus
        InputPanel1.Enabled = True ' Klavyeyi Aç
    End Sub

    Private Sub TextBox10_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox10.GotFocus
        InputPanel1.Enabled = True ' Klavyeyi Aç
    End Sub

    Private Sub TextBox7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.LostFocus
        InputPanel1.Enabled = False ' Klavye  Kapat
    End Sub
    Private Sub TextBox8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.LostFocus
        InputPanel1.Enabled = False ' Klavye  Kapat
    End Sub
    Private Sub TextBox9_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox9.LostFocus
        InputPanel1.Enabled = False ' Klavye  Kapat
    End Sub
    Private Sub TextBox10_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox10.LostFocus
        InputPanel1.Enabled = False ' Klavye  Kapat
    End Sub

    Private Sub MenuItem2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        InputPanel1.Enabled = True ' klavye aç
    End Sub
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        InputPanel1.Enabled = False ' klavye kapat
    End Sub
    ''' <summary>
    ''' Opens the record tab in insert mode for the given collection type, clearing every field and
    ''' the account. MenuItem4 is disabled until Button4_Click or Button7_Click enables it again.
    ''' </summary>
    Public Sub Ekle_Evrak(ByVal Tur As String)

        TabControl1.TabPages.Item(0).Hide()
        TabControl1.TabPages.Item(1).Show()
        TabControl1.SelectedIndex = 1
        FTUR.Text = Tur
        If LNG = "E" Then
            Button4.Text = "Add" : Button4.Tag = "1" ' Artır 
        Else
            Button4.Text = "Ekle" : Button4.Tag = "1" ' Artır 
        End If
        TextBox2.Text = "" : TextBox2.Tag = "0"
        ' The default description follows Tur; a value matching none of the four cases keeps the
        ' previous text.
        Select Case Tur
            Case XL_Nakit
                TextBox3.Text = "Nakit Odeme"
            Case XL_Kredi
                TextBox3.Text = "Kredi Kartı İle Odeme"
            Case XL_Cek
                TextBox3.Text = "Çek İle Odeme"
            Case XL_Senet
                TextBox3.Text = "Senet İle Odeme"
        End Select
        TextBox4.Text = ""
        TextBox5.Text = "" : TextBox5.Tag = "" 'Borc (Cari Ismi)
        TextBox6.Text = "" 'Borc (Tutar)
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox10.Text = ""
        B_BAKIYE.Text = ""
        B_BAKIYE.Tag = "0"
        K_ID.Text = ""
        MenuItem4.Enabled = False
    End Sub
    ''' <summary>
    ''' Each of these four menu items starts an insert with its own type; MenuItem7 maps to XL_Senet
    ''' and MenuItem8 to XL_Cek, matching their captions.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Ekle_Evrak(XL_Nakit)
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Ekle_Evrak(XL_Kredi)
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Ekle_Evrak(XL_Senet)
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Ekle_Evrak(XL_Cek)
    End Sub

    ''' <summary>
    ''' Prints the payment selected in the grid. It loads printer settings from tbl_mtanim ids 2–7,
    ''' builds Tablo from the SQL in kaynak2.txt, reads the sections of the layout file odeme.txt,
    ''' blanks SAYFA, places area A once, area B once per Tablo row and area C once, and calls
    ''' Bastir. The placement order matters, because area C's negative rows count from the EBSATIR
    ''' that areas A and B leave behind.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal em As System.EventArgs) Handles MenuItem9.Click
        Dim Sql As String = ""
        Dim TANIM As DataTable = New DataTable
        Dim ID As Long = 0
        Dim A, TMP As String
        Dim TABX As String = ""
        Dim I, J, K, T, L As Long
        ' Path of the layout file; kaynak2.txt is read from the same folder.
        A = "\e-yaz\odeme.txt"
        ' Both counters must start at 0 for each print, since Yerlestir only ever raises them.
        EBSATIR = 0 : SONSATIR = 0

        Try
            ' Reading the current cell fails when the grid has no row; the print is then dropped
            ' without a message.
            ID = DG0.Item(DG0.CurrentCell.RowNumber, 1)
        Catch ex As Exception
            Exit Sub
        End Try
        '****************************************
        ' YAZIM PARAMETRESİ OKUMA
        '****************************************
        ' PORT
        Sql = ""
        ' ids 2 to 7 hold port name, the Daralt character code, row count, column count, KALEM and
        ' wait time; the port name comes from a_adeger, the numbers from a_sdeger.
        Sql = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sql += " From tbl_mtanim "
        Sql += " Where  a_id = 2"
        TANIM = SQL_TABLO(Sql, "tanim")
        YAZPORT = NULA(TANIM, 0, "a_adeger")
        ' DARALT
        Sql = ""
        Sql = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sql += " From tbl_mtanim "
        Sql += " Where  a_id = 3"
        TANIM = SQL_TABLO(Sql, "tanim")
        YAZDARALT = NULN(TANIM, 0, "a_sdeger")
        ' SATIR
        Sql = ""
        Sql = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sql += " From tbl_mtanim "
        Sql += " Where  a_id = 4"
        TANIM = SQL_TABLO(Sql, "tanim")
        YAZSATIR = NULN(TANIM, 0, "a_sdeger")
        ' SUTUN
        Sql = ""
        Sql = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sql += " From tbl_mtanim "
        Sql += " Where  a_id = 5"
        TANIM = SQL_TABLO(Sql, "tanim")
        YAZSUTUN = NULN(TANIM, 0, "a_sdeger")
        ' KALEM
        Sql = ""
        Sql = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sql += " From tbl_mtanim "
        Sql += " Where  a_id = 6"
        TANIM = SQL_TABLO(Sql, "tanim")
        YAZKALEM = NULN(TANIM, 0, "a_sdeger")
        ' BEKLE
        Sql = ""
        Sql = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Sql += " From tbl_mtanim "
        Sql += " Where  a_id = 7"
        TANIM = SQL_TABLO(Sql, "tanim")
        YAZBEKLE = NULN(TANIM, 0, "a_sdeger")

        '****************************************
        ' YAZIM ŞABLON KAYNAK OKUMA
        '****************************************
        Sql = "" : TMP = ""
        Try
            ' Lines are joined with nothing between them, so every line of the template must carry
            ' its own leading or trailing space.
            Using YK2 As New StreamReader("\e-yaz\kaynak2.txt")
                Do
                    TMP = YK2.ReadLine
                    ' A VB string compared with Nothing counts as "", so blank lines are skipped;
                    ' the loop ends only when ReadLine returns Nothing at end of file.
                    If TMP <> Nothing Then
                        Sql = Sql & TMP
                    End If
                Loop Until TMP Is Nothing
                YK2.Close()
            End Using
        Catch ex As Exception
            MsgBox("Odeme kaynağı Okunamadı : \e-yaz\kaynak2.txt")
            Exit Sub
        End Try
        '***********************************************
        '* ŞABLON MAKROLARI İÇ KODLARA ÇEVİR
        Sql = Sql.Replace("<#Ftur>", "24")
        ' The macros put the payment type and the selected id into the template, so the query can
        ' return the rows for this one payment.
        Sql = Sql.Replace("<#Fno>", Trim(Str(ID)))
        ' YAZILACAK SQL SORGUSUNU OKUT.
        Tablo = SQL_TABLO(Sql, "cfisi")
        '**********************************************
        ' YAZIM TASARIMI OKUMA
        '**********************************************
        TMP = ""
        Try
            ' Each trimmed line is either a section tag, which switches TABX, or content for the
            ' current section; content outside any section is dropped.
            Using YK As New StreamReader(A)
                Do
                    TMP = YK.ReadLine
                    If TMP <> Nothing Then
                        TMP = Trim(TMP)
                        '************************************************************
                        ' ALAN BİLDİRİM SATIRI
                        Select Case TMP
                            ' A tag sets TMP to "" rather than Nothing, so the line is skipped as
                            ' content but the end-of-file test below still keeps reading.
                            Case "<A>" : TABX = "A" : TMP = ""
                            Case "<B>" : TABX = "B" : TMP = ""
                            Case "<C>" : TABX = "C" : TMP = ""
                            Case "<S>" : TABX = "S" : TMP = ""
                            Case "<P>" : TABX = "P" : TMP = ""
                            Case "<SAT>" : TABX = "SAT" : TMP = ""
                            Case "<SUT>" : TABX = "SUT" : TMP = ""
                            Case "</A>" : TABX = "" : TMP = ""
                            Case "</B>" : TABX = "" : TMP = ""
                            Case "</C>" : TABX = "" : TMP = ""
                            Case "</S>" : TABX = "" : TMP = ""
                            Case "</P>" : TABX = "" : TMP = ""
                            Case "</SAT>" : TABX = "" : TMP = ""
                            Case "</SUT>" : TABX = "" : TMP = ""
                        End Select
                        ' Tags and lines must stand alone on a line; a tag with other text beside
                        ' it is taken as content of the current section.
                        If TMP <> "" Then
                            Select Case TABX
                                ' J, K and L are local and start at 0 on each print, so the arrays
                                ' fill from index 1 and the loops below use them as counts. Lines
                                ' in <S> are read and ignored; <P>, <SAT> and <SUT> override the
                                ' values from tbl_mtanim.
                                Case "A" : J = J + 1 : TA(J) = TMP
                                Case "B" : K = K + 1 : TB(K) = TMP
                                Case "C" : L = L + 1 : TC(L) = TMP
                                Case "S"
                                Case "P" : YAZPORT = TMP
                                Case "SAT" : YAZSATIR = Val(Trim(TMP))
                                Case "SUT" : YAZSUTUN = Val(Trim(TMP))
                            End Select
                        End If
                    End If
                Loop Until TMP Is Nothing
                YK.Close()
            End Using
        Catch ex As Exception
            MsgBox("Odeme Tasarımı Okunamadı : " & A)
            Exit Sub
        End Try

        ' Keeps the grid blanking and placement within SAYFA's 1024 rows and 136 columns; a
        ' negative value becomes the largest size.
        If (YAZSATIR < 0) Or (YAZSATIR > 1024) Then YAZSATIR = 1024
        If (YAZSUTUN < 0) Or (YAZSUTUN > 136) Then YAZSUTUN = 136
        'SAYFA BOŞLUK YERLEŞTİR
        For I = 1 To YAZSATIR
            ' Only rows 1..YAZSATIR and columns 1..YAZSUTUN are blanked; cells outside keep
            ' whatever an earlier print left in the shared buffer.
            For T = 1 To YAZSUTUN
                SAYFA(I, T) = " "
            Next
        Next
        ' Yatay (Tablo)
        ' ************************************************
        ' * ALAN A
        For I = 1 To J
            ' Area A lines are placed with record index 0, so their row numbers are absolute.
            Yerlestir(TA(I), "A", 0)
        Next
        ' Dikey (Sütun)
        For T = 0 To Tablo.Rows.Count - 1
            ' ************************************************
            ' * ALAN B
            For I = 1 To K
                ' Every area B line is placed once per record, each record one row lower. Example:
                ' with 3 records, a line at row 5 fills rows 5, 6 and 7.
                Yerlestir(TB(I), "B", T)
            Next
        Next
        ' ************************************************
        ' * ALAN C
        For I = 1 To L
            ' Area C lines also use index 0; those with negative rows go below the last record.
            Yerlestir(TC(I), "C", 0)
        Next

        ' Sends the finished page; with no area lines SAYFA holds only spaces, and Bastir still
        ' sends them.
        Bastir() ' CİHAZA YAZ (Bastırılacak Ürün Dizisinde)
    End Sub

    ''' <summary>
    ''' Loads the selected payment into the record tab for editing. Values come partly from the grid
    ''' and partly from a fresh read of the row in tbl_mnakitgc, and the account's balance is read
    ''' again. It then switches the save button to update mode ("0").
    ''' </summary>
    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Dim sql As String = ""
        Dim TBL As DataTable = New DataTable
        Dim ID As Long = 0
        Try
            ' K_ID keeps the id that Button4_Click uses in its UPDATE's WHERE.
            ID = DG0.Item(DG0.CurrentCell.RowNumber, 1)
            K_ID.Text = Trim(Str(ID))
        Catch ex As Exception
            Exit Sub
        End Try
        ' Column 2 is a_cid and column 5 is a_adi in the grid's column order.
        TextBox2.Tag = DG0.Item(DG0.CurrentCell.RowNumber, 2)
        TextBox2.Text = DG0.Item(DG0.CurrentCell.RowNumber, 5)
        ' Copies of the original account and, further down, the original amount, so Button4_Click
        ' can take the old amount off the old account even if the user picks another account.
        TextBox5.Tag = TextBox2.Tag
        TextBox5.Text = TextBox2.Text
        '****************************
        sql = "" : sql = " SELECT a_tur, a_id, a_cid, a_tarih, a_ack, a_tutar, a_belge, a_saat, a_stur, a_vtarih, a_borclu, a_banka, a_sube"
        sql += " FROM tbl_mnakitgc "
        sql += " WHERE a_tur = 24 AND a_id = " & ID & ""
        TBL = SQL_TABLO(sql, "cfisi")
        FTUR.Text = NULA(TBL, 0, "a_stur")
        TextBox7.Text = NULA(TBL, 0, "a_borclu")
        TextBox8.Text = NULA(TBL, 0, "a_belge")
        TextBox9.Text = NULA(TBL, 0, "a_banka")
        TextBox10.Text = NULA(TBL, 0, "a_sube")
        ' The stored due date is assigned as text and converted to a Date by VB; a value that
        ' cannot be converted raises an exception outside any Try.
        D4.Value = NULA(TBL, 0, "a_vtarih")
        '********************************************** Bakiye Ver
        sql = ""
        sql = " Select a_id, a_bakiye"
        sql += " From tbl_mcari"
        sql += " WHERE (a_id = " & Val(TextBox2.Tag) & ")"
        TBL = SQL_TABLO(sql, "cari")
        B_BAKIYE.Text = Format(NULD(TBL, 0, "a_bakiye"), "#,###.00")
        B_BAKIYE.Tag = NULD(TBL, 0, "a_bakiye")
        '*****************************************
        Try
            ' Column 6 is a_ack; a NULL description throws when assigned, so the Catch leaves the
            ' box empty instead.
            TextBox3.Text = DG0.Item(DG0.CurrentCell.RowNumber, 6) 'Açıklama
        Catch ex As Exception
            TextBox3.Text = ""
        End Try
        TextBox4.Text = DG0.Item(DG0.CurrentCell.RowNumber, 7) 'Tutar
        ' TextBox6 holds the amount as it was before editing; changes to TextBox4 do not touch it.
        TextBox6.Text = TextBox4.Text
        D3.Value = DG0.Item(DG0.CurrentCell.RowNumber, 3).ToString 'Tarih
        If LNG = "E" Then
            ' Tag "0" makes the next Button4_Click update the record instead of inserting one.
            Button4.Text = "Update" : Button4.Tag = "0" ' Düzelt=. kayıt
        Else
            Button4.Text = "Düzelt" : Button4.Tag = "0" ' Düzelt=. kayıt
        End If
        TabControl1.TabPages.Item(0).Hide()
        TabControl1.TabPages.Item(1).Show()
        TabControl1.SelectedIndex = 1
        MenuItem4.Enabled = False
    End Sub

    ''' <summary>
    ''' Sends the selected payment to the server whose address and port are in tbl_mtanim ids 18 and
    ''' 19, one text message at a time, and then marks the record with a_aktar = 1. A record already
    ''' marked can be sent again only after the user confirms.
    ''' </summary>
    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Dim sql As String = ""
        Dim TBL As DataTable = New DataTable
        Dim KDF() As String
        Dim ID As Long = 0
        Dim DIZI As Long = 0
        Dim SIRA As Long = 0
        Dim TCPIP, PORT As String
        '****************************************
        ReDim KDF(512)
        ' KDF has slots 0..512, and only 1..DIZI are filled and sent.
        For SIRA = 1 To 512
            KDF(SIRA) = ""
        Next
        ' VERİ ÜZERİNDEN GEÇ
        ID = 0
        Try
            ' Column 1 of the grid is the record id; with no current row the send is dropped
            ' without a message.
            ID = DG0.Item(DG0.CurrentCell.RowNumber, 1)
        Catch ex As Exception
            Exit Sub
        End Try
        ' ***********************************
        ' * ANA MAKİNA ADRESİ TCP IP
        ' ***********************************
        sql = "" : sql = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sql += " From tbl_mtanim "
        sql += " Where  a_id = 18"
        TBL = SQL_TABLO(sql, "tanim")
        ' GET MERKEZ IP
        TCPIP = NULA(TBL, 0, "a_adeger")
        ' ***********************************
        ' * ANA MAKİNA PORT
        ' ***********************************
        sql = "" : sql = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        sql += " From tbl_mtanim "
        sql += " Where  a_id = 19"
        TBL = SQL_TABLO(sql, "tanim")
        PORT = NULA(TBL, 0, "a_adeger")
        ' ********************************************************
        'MERKEZ ADRESİ BULUNAMAZSA BİLGİ VER
        If TCPIP = "" Then
            ' Both checks stop the send before any connection is opened when a setting is empty.
            If LNG = "E" Then
                MsgBox("Server Address Not Found. See the definitions.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Ana Makina Adresi Bulunamadı. Tanımlara Bakınız.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox2.Focus() : Exit Sub
        End If
        'MERKEZ PORTU BULUNAMAZSA BİLGİ VER
        If PORT = "" Then
            If LNG = "E" Then
                MsgBox("Server Port Address Not Found. See the definitions.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Ana Makina Port Adresi Bulunamadı. Tanımlara Bakınız.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox2.Focus() : Exit Sub
        End If
        '************************************
        '   ÖN GÖNDERİM SINAMASI
        '************************************
        ' KONTROL SATIRINI OKU
        sql = ""
        sql = "SELECT a_tur, a_id, a_cid, a_tarih, a_belge, a_ack, a_tutar, a_aktar"
        sql += " FROM tbl_mnakitgc"
        sql += " WHERE a_tur = 24 and a_id = " & ID & ""
        TBL = SQL_TABLO(sql, "tahsil")
        ' a_aktar is 1 only after a send that got through; any other value sends without asking.
        If NULN(TBL, 0, "a_aktar") = 1 Then
            If LNG = "E" Then
                If MsgBox("Payment Already Submit to the center." & vbCrLf & " Re-Submit? ?", MsgBoxStyle.YesNo, "Uyarı") = vbNo Then
                    TextBox2.Focus() : Exit Sub
                End If
            Else
                If MsgBox("Ödeme Zaten Merkeze Yollanmış." & vbCrLf & " Tekrar Yollansın mı ?", MsgBoxStyle.YesNo, "Uyarı") = vbNo Then
                    TextBox2.Focus() : Exit Sub
                End If
            End If
        End If
        ' GÖNDERİLECEK VERİYİ DİLİMLE ve DİZİYE AKTAR
        DIZI = 1 : KDF(DIZI) = "<#odeme>"
        ' The second message is the opening tag followed by tab-separated type, id, account, date,
        ' document number, description and amount, so five messages are sent in all: open, data,
        ' close, close and "STOP".
        DIZI = DIZI + 1 : KDF(DIZI) = "<#ODEMAS>"
        ' FIŞİSİ
        KDF(DIZI) = KDF(DIZI) & Chr(9) & NULA(TBL, 0, "a_tur")
        KDF(DIZI) = KDF(DIZI) & Chr(9) & NULA(TBL, 0, "a_id")
        KDF(DIZI) = KDF(DIZI) & Chr(9) & NULA(TBL, 0, "a_cid")
        KDF(DIZI) = KDF(DIZI) & Chr(9) & NULA(TBL, 0, "a_tarih")
        KDF(DIZI) = KDF(DIZI) & Chr(9) & NULA(TBL, 0, "a_belge")
        KDF(DIZI) = KDF(DIZI) & Chr(9) & NULA(TBL, 0, "a_ack")
        KDF(DIZI) = KDF(DIZI) & Chr(9) & NULA(TBL, 0, "a_tutar")
        DIZI = DIZI + 1 : KDF(DIZI) = "</#ODEMAS>"
        DIZI = DIZI + 1 : KDF(DIZI) = "</#odeme>"
        DIZI = DIZI + 1 : KDF(DIZI) = "STOP"
        '********************************************************************************************
        '*  MASAÜSTÜNDEKİ CİHAZA GÖNDER
        '********************************************************************************************
        Cursor.Current = Cursors.WaitCursor
        Dim bytes As Int32 = 0
        Dim LSTREAM As Integer = 0
        Dim SAY As Integer = 0
        Dim CEVAP As String = ""
        Dim RECV(512) As Byte
        Dim server As System.Net.Sockets.TcpClient = Nothing
        Dim NS As System.Net.Sockets.NetworkStream = Nothing
        Try
            ' TCP IP ROUTER
            LSTREAM = Val(PORT)
            ' Val gives 0 for a non-numeric port, and the connection then fails into the Catch
            ' below.
            server = New System.Net.Sockets.TcpClient(TCPIP, LSTREAM)
            NS = server.GetStream()
            ' Each message is sent and then the reply is read. "OK" moves on to the next message,
            ' "STOP" ends the whole exchange, and any other reply sends the same message again.
            For SIRA = 1 To DIZI
                sql = ""
                sql = KDF(SIRA)
                Do ' 10 a kadar dene...
                    ' Encoding.ASCII turns every character outside 7-bit ASCII, such as Turkish
                    ' letters in the description, into '?'.
                    Dim ARiT As Byte() = System.Text.Encoding.ASCII.GetBytes(sql)
                    NS.Write(ARiT, 0, ARiT.Length)
                    ' DEVAM DİYENE KADAR TEKRARLA
                    bytes = NS.Read(RECV, 0, 512)
                    CEVAP = System.Text.Encoding.ASCII.GetString(RECV, 0, bytes)
                    ' A "STOP" reply leaves the For loop at once, and the record is still marked
                    ' as sent below.
                    If CEVAP = "STOP" Then Exit For
                    If CEVAP = "OK" Then Exit Do
                    ' The tenth reply that is neither "OK" nor "STOP" for one message aborts the
                    ' send without marking the record.
                    SAY = SAY + 1
                    If SAY >= 10 Then
                        Cursor.Current = Cursors.Default
                        If LNG = "E" Then
                            MsgBox("10 Again Transaction Failed.", MsgBoxStyle.OkOnly)
                        Else
                            MsgBox("İşlem 10 Tekrarda Başarısız.", MsgBoxStyle.OkOnly)
                        End If
                        NS.Close() : server.Close() : Exit Sub
                    End If
                Loop
                ' The failure count restarts for each message, so every message gets its own 10
                ' tries.
                SAY = 0
            Next
            ' Reached only when every message got through or the server answered "STOP"; failures
            ' exit before the mark is written.
            NS.Close()
            server.Close()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            If NS IsNot Nothing Then NS.Close()
            If server IsNot Nothing Then server.Close()
            MsgBox(ex.Message.ToString, MsgBoxStyle.OkOnly)
            Exit Sub
        End Try
        '*****************************************************************
        ' AKTARILDI İŞARETİNİ YAZ
        Cursor.Current = Cursors.Default
        ' Marks the record as sent, which triggers the resend question on the next try.
        sql = "" : sql = "Update tbl_mnakitgc"
        sql += " SET a_aktar = 1"
        sql += " WHERE (a_tur = 24) AND (a_id = " & ID & " )"
        SQL_KOS(sql, False)
        If LNG = "E" Then
            MsgBox("Payment sent to centers", MsgBoxStyle.OkOnly)
        Else
            MsgBox("Ödeme Merkeze Gönderildi", MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected payment after the user confirms, then takes its amount off the
    ''' account's a_bbakiye, recomputes a_bakiye as a_bbakiye − a_abakiye and reloads the list.
    ''' </summary>
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        Dim TBL As DataTable = New DataTable
        Dim alacak As Double = 0
        Dim Bor As Double = 0
        Dim bakiye As Double = 0
        Dim id As Long = 0

        Dim XL As String = ""
        ' VB names ignore case, so ID is the same variable as the id declared above.
        ID = 0
        Try
            ID = DG0.Item(DG0.CurrentCell.RowNumber, 1)
        Catch ex As Exception
            Exit Sub
        End Try
        If LNG = "E" Then
            If MsgBox("Do you want to delete the Payment?", MsgBoxStyle.YesNo, "Dikkat") = vbNo Then
                DG0.Focus() : Exit Sub
            End If
        Else
            If MsgBox("Ödemeyi Silmek İstiyormusunuz ?", MsgBoxStyle.YesNo, "Dikkat") = vbNo Then
                DG0.Focus() : Exit Sub
            End If
        End If
        XL = ""
        ' The balance is changed only when SQL_KOS returns True for the delete.
        XL = "DELETE FROM tbl_mnakitgc"
        XL += " WHERE (a_tur = 24) AND (a_id = " & ID & ")"

        If SQL_KOS(XL, False) Then
            XL = ""
            XL = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
            XL += " FROM tbl_mcari"
            ' The grid has not been reloaded yet, so the current row still shows the deleted
            ' record's account (column 2) and amount (column 7).
            XL += " WHERE(a_id = " & Val(DG0.Item(DG0.CurrentCell.RowNumber, 2)) & ")"
            TBL = SQL_TABLO(XL, "CARI")
            alacak = NULD(TBL, 0, "a_bbakiye") : Bor = NULD(TBL, 0, "a_abakiye") : bakiye = NULD(TBL, 0, "a_bakiye")
            ' Example: a_bbakiye 600 and a_abakiye 200 with a deleted amount of 100 give 500 and a
            ' balance of 300.
            alacak = alacak - Val(DG0.Item(DG0.CurrentCell.RowNumber, 7))
            bakiye = alacak - Bor
            XL = "" : XL = "Update tbl_mcari"
            XL += " SET a_bbakiye = " & alacak & ", a_abakiye = " & Bor & ", a_bakiye = " & bakiye & ""
            XL += " WHERE(a_id = " & Val(DG0.Item(DG0.CurrentCell.RowNumber, 2)) & ")"
            SQL_KOS(XL, False)
        End If
        ' Reloads the list even when the user's delete failed, so the grid shows what the table
        ' now holds.
        Button9_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Disposing the form closes it and frees its controls, so the form object cannot be shown
    ''' again.
    ''' </summary>
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        Me.Dispose()
    End Sub
End Class
