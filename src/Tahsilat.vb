' Records collections as type 23 rows of tbl_mnakitgc and keeps each linked account's running
' totals in tbl_mcari in step with them. The form has two tabs: a filtered list and an entry tab
' that adds or edits one record. Button4.Tag carries the mode between handlers: MenuItem10 loads
' the selected grid row and switches to update mode, while Ekle_Evrak, Button7, Lisan and a
' finished save switch back to insert mode. Printing starts in MenuItem9, which loads settings, a
' query template and a layout file, fills the shared SAYFA page through Yerlestir and hands it to
' Bastir for the serial port. MenuItem11 sends the selected record over TCP and flags it, and
' MenuItem12 deletes it after undoing its effect on the account and on any tbl_mfatmas row that
' points to it.
Imports System.IO

''' <summary>
''' When Durum is 1 at Load, the form opens straight on the entry tab with DTUR as the type and
''' keeps whatever TextBox2 already holds. SAYFA is the character page that Yerlestir writes and
''' Bastir prints, used from row 1 and column 1. The YAZ* values hold printer settings that
''' MenuItem9 reloads before every print.
''' </summary>
Public Class Tahsilat
    Public Durum As Integer = 0
    Public DTUR As String = ""
    Public kalem As New DataTable
    '---------------------------------------------
    Public SAYFA(1024, 136) As Char
    ''' <summary>
    ''' TA, TB and TC hold the trimmed lines of the layout's &lt;A&gt;, &lt;B&gt; and &lt;C&gt;
    ''' sections, filled from index 1. Index 0 is never used, so each section can hold at most 50
    ''' lines.
    ''' </summary>
    Public TA(50) As String
    Public TB(50) As String
    Public TC(50) As String
    ''' <summary>
    ''' Result of the print query built in MenuItem9; Yerlestir reads one of its rows per call,
    ''' chosen by Sira.
    ''' </summary>
    Public Tablo As New DataTable
    Public STOKSEV As String = XL_Hayir
    ''' <summary>
    ''' These are defaults only: MenuItem9 overwrites them from tbl_mtanim rows 2 to 7, and then
    ''' from the layout file, before Bastir reads them.
    ''' </summary>
    Public YAZPORT As String = ""
    Public YAZDARALT As Long = 15
    Public YAZSATIR As Long = 1024
    Public YAZSUTUN As Long = 136
    Public YAZKALEM As Long = 33
    Public YAZBEKLE As Integer = 500
    Public IRSALIYE As String = ""
    ''' <summary>
    ''' EBSATIR is the furthest row reached by a field given a positive row number, and SONSATIR the
    ''' furthest row any field reached, including fields placed past EBSATIR through a negative row.
    ''' MenuItem9 zeroes both before each print.
    ''' </summary>
    Public EBSATIR As Long = 0
    Public SONSATIR As Long = 0
    '-----------------------------------------------
    Private Function SqlMetin(ByVal Metin As String) As String
        Return Replace(Metin, "'", "''")
    End Function

    ''' <summary>
    ''' Sends the rows of SAYFA to the serial port named by YAZPORT, one line per page row. Each
    ''' failure shows a message naming the step that failed (open, the first character, a row,
    ''' close) and ends the print, disposing the port on the open, first-character and row errors.
    ''' </summary>
    Public Sub Bastir()
        Dim IZAK As Long = 0
        Dim KENAR As Long = 0
        Dim KAL1 As Long = 0
        Dim SATIR As Long = 0
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim YAĞIR As String = ""
        Dim SAK As String = ""
        Dim BASKI As IO.StreamWriter
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim SPORT As System.IO.Ports.SerialPort = New System.IO.Ports.SerialPort()
        ' Fixed line settings: 9600 baud, 8 data bits, no parity, one stop bit and no handshake.
        ' The -1 timeouts make reads and writes wait without limit. Only the port name is
        ' replaced, from YAZPORT, just before opening.
        SPORT.BaudRate = 9600
        SPORT.DataBits = 8
        SPORT.DiscardNull = False
        SPORT.DtrEnable = False
        SPORT.Handshake = System.IO.Ports.Handshake.None
        SPORT.Parity = System.IO.Ports.Parity.None
        SPORT.ParityReplace = &H3F
        SPORT.PortName = "COM5"
        SPORT.ReadBufferSize = 4096
        SPORT.ReadTimeout = -1
        SPORT.ReceivedBytesThreshold = 1
        SPORT.RtsEnable = False
        SPORT.StopBits = System.IO.Ports.StopBits.One
        SPORT.WriteBufferSize = 2048
        SPORT.WriteTimeout = -1
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' Opening fails when YAZPORT is empty or names a port that is absent or already in
            ' use; the message shows the name that was tried.
            SPORT.PortName = YAZPORT
            SPORT.Open()
        Catch ex As Exception
            MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
            SPORT.Dispose()
            Exit Sub
        End Try
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''''''''DARALT''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        If YAZDARALT <> 0 Then
            ' When YAZDARALT is non-zero, the character with that code is sent first, followed by
            ' the port's newline, before any page row.
            Try
                SPORT.WriteLine(Chr(YAZDARALT))
            Catch ex As Exception
                MsgBox("Port Daralt : " & ex.Message)
                SPORT.Dispose()
                Exit Sub
            End Try
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        If YAZSATIR > 100 Then YAZSATIR = SONSATIR
        ' Just above, a YAZSATIR over 100 means print only as far as content reached, and it is
        ' replaced by SONSATIR. For example, a setting of 1024 with fields reaching row 27 prints
        ' 27 lines, while a setting of 60 prints exactly 60 lines, blank ones included. The
        ' replaced value stays in the field until MenuItem9 reloads it.
        For SATIR = 1 To YAZSATIR
            ' Each line starts with one space before columns 1 to YAZSUTUN, so row 0 and column 0
            ' of SAYFA are never sent, and a line is YAZSUTUN plus one characters long before
            ' TURK.
            YAĞIR = " "
            For KENAR = 1 To YAZSUTUN
                YAĞIR &= SAYFA(SATIR, KENAR)
            Next
            Try
                If YAĞIR = "" Then YAĞIR = " "
                ' The row passes through TURK with 0 before sending. The pause of YAZBEKLE
                ' milliseconds after each line sets the pace, so 40 lines at the default 500 take
                ' about 20 seconds.
                YAĞIR = TURK(YAĞIR, 0)
                SPORT.WriteLine(YAĞIR)
                System.Threading.Thread.Sleep(YAZBEKLE)
            Catch ex As Exception
                MsgBox("Port Yazdir : " & ex.Message)
                SPORT.Dispose()
                Exit Sub
            End Try
        Next
        Try
            SPORT.Close()
            SPORT.Dispose()
        Catch ex As Exception
            MsgBox("Port Kapa : " & ex.Message)
        End Try
    End Sub
    '--------------------------------------------------------------------------------------
    Public Sub Yerlestir(ByVal V As String, ByVal Yer As String, ByVal Sira As Long)
        Dim Kul As String = ""
        Dim X As Long = 0
        Dim Y As Long = 0

        Dim uz As Long = 0
        Dim Stur As String = ""
        Dim Deg As String = ""
        Dim Baslik As String = ""
        Dim Deger As String = ""
        Dim Sayac As Long = 0

        ' For V = "3,10,8,R,para,a_tutar" the cuts below give X 3, Y 10, uz 8, Stur "R", Baslik
        ' "para" and Deg "a_tutar". V needs at least five commas, and Val turns a non-numeric row,
        ' column or width into 0.
        Kul = V
        X = Val(Trim(Mid(Kul, 1, InStr(Kul, ",", CompareMethod.Binary) - 1)))
        Kul = Mid(Kul, InStr(Kul, ",", CompareMethod.Binary) + 1, Len(Kul))
        Y = Val(Trim(Mid(Kul, 1, InStr(Kul, ",", CompareMethod.Binary) - 1)))
        Kul = Mid(Kul, InStr(Kul, ",", CompareMethod.Binary) + 1, Len(Kul))
        uz = Val(Trim(Mid(Kul, 1, InStr(Kul, ",", CompareMethod.Binary) - 1)))
        Kul = Mid(Kul, InStr(Kul, ",", CompareMethod.Binary) + 1, Len(Kul))
        Stur = Trim(Mid(Kul, 1, InStr(Kul, ",", CompareMethod.Binary) - 1))
        Kul = Mid(Kul, InStr(Kul, ",", CompareMethod.Binary) + 1, Len(Kul))
        Baslik = Trim(Mid(Kul, 1, InStr(Kul, ",", CompareMethod.Binary) - 1))
        Kul = Mid(Kul, InStr(Kul, ",", CompareMethod.Binary) + 1, Len(Kul))
        Deg = Trim(Kul)

        ' The column named by Deg is read from Tablo row Sira through NULx. For tarih and saat
        ' that value is replaced by the current date or time, and for chr it is taken as a
        ' character code.
        Deger = Trim(NULx(Tablo, Sira, Deg))

        Select Case LCase(Baslik)
            Case "text"
                Deger = Deger
            Case "tarih"
                Deger = Date.Now.ToShortDateString
            Case "saat"
                Deger = Date.Now.ToShortTimeString
            ' The para formats group thousands with the current culture's separators. para and
            ' para1 keep a 0 before the decimal point, while para2 to para5 drop it for values
            ' below one, so 0.5 under para2 prints as .50. The number of decimals grows from one
            ' in para1 to five in para5.
            Case "para"
                Deger = Format(Val(Deger), "##,##0.#0")
            Case "para1"
                Deger = Format(Val(Deger), "##,##0.#")
            Case "para2"
                Deger = Format(Val(Deger), "##,###.#0")
            Case "para3"
                Deger = Format(Val(Deger), "##,###.#0#")
            Case "para4"
                Deger = Format(Val(Deger), "##,###.#0##")
            Case "para5"
                Deger = Format(Val(Deger), "##,###.#0###")
            Case "yazi"
                Deger = SOKU(Deger)
            Case "chr"
                Deger = Chr(Val(Deger))
            ' Any other keyword, text included, keeps the column value as read.
            Case Else
        End Select
        ' Yasla receives the width and Stur. The loop below copies exactly uz characters, so
        ' nothing beyond that width reaches the page.
        Deger = Yasla(Deger, uz, Stur)

        ' Body fields move down one row per data row: a field at row 5 lands on rows 5, 6 and 7
        ' for Sira 0, 1 and 2.
        X += Sira

        If X > EBSATIR Then
            EBSATIR = X
            If EBSATIR > SONSATIR Then SONSATIR = EBSATIR
        End If

        ' A negative row counts on from EBSATIR. A footer field at row -2, placed after a body
        ' that ended on row 20, lands on row 22; such rows raise only SONSATIR, so every negative
        ' field counts from the same EBSATIR. Sira is added first, so with Sira above zero a
        ' negative row can turn positive and be placed as an ordinary row.
        If X < 0 Then
            X = EBSATIR + (X * -1)
            If X > SONSATIR Then SONSATIR = X
        End If

        ' Column Y takes the first character. A field whose row or last column falls outside SAYFA
        ' raises an index error here; the value is shown in a message box and the cells already
        ' written stay.
        Try
            For Sayac = 0 To uz - 1
                SAYFA(X, Y + Sayac) = Mid(Deger, Sayac + 1, 1)
            Next
        Catch ex As Exception
            MsgBox(Deger)
        End Try

    End Sub
    ''' <summary>
    ''' Leaves the entry tab without saving: Button4 goes back to insert mode, the account, amount
    ''' and original-value fields are cleared and the list tab returns. TextBox7 to TextBox10 keep
    ''' their text, but Ekle_Evrak and MenuItem10 refill them before the entry tab is shown again.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If LNG = "E" Then
            Button4.Text = "Add"
            Button4.Tag = "1"
        Else
            Button4.Text = "Ekle"
            Button4.Tag = "1"
        End If
        TextBox2.Text = ""
        TextBox2.Tag = "0"
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox5.Tag = ""
        TextBox6.Text = ""
        B_BAKIYE.Text = ""
        K_ID.Text = ""

        TabControl1.TabPages(0).Show()
        TabControl1.TabPages(1).Hide()
        TabControl1.SelectedIndex = 0
        MenuItem4.Enabled = True
    End Sub

    ''' <summary>
    ''' Saves the entry tab. Button4.Tag "1" inserts a new record and "0" updates the one whose id
    ''' is in K_ID. In both cases tbl_mcari a_abakiye is adjusted by the amount and a_bakiye is
    ''' recomputed as a_bbakiye minus a_abakiye, with each account row read and written back as two
    ''' separate statements. Afterwards the form returns to insert mode, clears, reloads the list
    ''' through Button9_Click and shows the list tab.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim SQLTEXT As String = ""
        Dim DTABLO As New DataTable
        Dim ID As Long = 0
        Dim TARIH As String = ""
        Dim VTARIH As String = ""

        Dim CBAKIYE As Double = 0
        Dim ABAKIYE As Double = 0
        Dim BAKIYE As Double = 0

        '------------------------------------------------------------------------------------------------------
        ''''''''''DEMO VERSİYONUNDA 5 ADETTEN FAZLA KAYDA İZİN VERİLMEZ''''''''''''''''''''''''''''''''''''
        '------------------------------------------------------------------------------------------------------
        If DEMO Then
            ' In DEMO mode saving stops once tbl_mnakitgc holds five rows of any type, because the
            ' count has no a_tur filter; edits are blocked as well as new records.
            SQLTEXT = ""
            SQLTEXT = "SELECT COUNT(a_id) as EB "
            SQLTEXT &= " FROM tbl_mnakitgc"
            DTABLO = SQL_TABLO(SQLTEXT, "fatura")
            If NULN(DTABLO, 0, "EB") >= 5 Then
                If LNG = "E" Then
                    MsgBox("You are runing in a DEMO Mode ", MsgBoxStyle.OkOnly, "Bilgi")
                Else
                    MsgBox("DEMO Çalışıyorsunuz 5 den fazla kayıt işleyemezsiniz.", MsgBoxStyle.OkOnly, "Bilgi")
                End If
                TextBox3.Focus()
                Exit Sub
            End If
        End If
        '----------------------------------------------------------------------------------------------------
        If Val(TextBox2.Tag) = 0 Then
            ' TextBox2.Tag holds the chosen account id. "0", an empty Tag or a non-numeric one all
            ' read as 0 through Val and block the save.
            If LNG = "E" Then
                MsgBox("Collection can not be saved without selecting Current Account.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Cari Hesap Seçmeden Tahsilat Kaydedilemez.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox2.Focus()
            Exit Sub
        End If
        '----------------------------------------------------------------------------------------------------
        If Val(TextBox4.Text) = 0 Then
            ' Val gives 0 for an empty or non-numeric amount, so those are refused too; negative
            ' amounts pass this check.
            If LNG = "E" Then
                MsgBox("the amount can not be zero.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Tutarı 0 (sıfır) Tahsilat Kaydedilemez.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox4.Focus()
            Exit Sub
        End If

        D3.CustomFormat = "dd.MM.yyyy"
        TARIH = D3.Value.ToShortDateString

        D4.CustomFormat = "dd.MM.yyyy"
        VTARIH = D4.Value.ToShortDateString
        If Button4.Tag = "1" Then
            SQLTEXT = ""
            ' The new id is the largest a_id among type 23 rows plus one, so ids count within this
            ' type only; existing ids 1 to 14 give 15.
            SQLTEXT = "SELECT MAX(a_id) AS EB"
            SQLTEXT &= " FROM tbl_mnakitgc"
            SQLTEXT &= " WHERE(a_tur = 23)"
            DTABLO = SQL_TABLO(SQLTEXT, "EB")
            ID = NULN(DTABLO, 0, "eb") + 1
            '------------------------------------------------------------------------------------------
            SQLTEXT = ""
            ' The column list and the VALUES order must stay paired. a_saat stores the entry date
            ' followed by the current clock time. a_aktar is not written here; MenuItem11 sets it
            ' to 1 after sending.
            SQLTEXT = "INSERT INTO tbl_mnakitgc"
            SQLTEXT &= " (a_tur, a_id, a_cid, a_tarih, a_ack, a_tutar, a_belge, a_saat, a_stur, a_vtarih, a_borclu, a_banka, a_sube)"
            SQLTEXT &= " VALUES ("
            SQLTEXT &= " 23, "
            SQLTEXT &= " " & ID & ", "
            SQLTEXT &= " " & Val(TextBox2.Tag) & ", "
            SQLTEXT &= " '" & DateTr2en(TARIH) & "', "
            SQLTEXT &= " '" & SqlMetin(TextBox3.Text) & "', "
            SQLTEXT &= " " & Val(TextBox4.Text) & ", "
            SQLTEXT &= " '" & SqlMetin(TextBox8.Text) & "', "
            SQLTEXT &= " '" & DateTr2en(TARIH) & " " & Date.Now.ToShortTimeString & "', "
            SQLTEXT &= " '" & SqlMetin(FTUR.Text) & "', "
            SQLTEXT &= " '" & DateTr2en(VTARIH) & "', "
            SQLTEXT &= " '" & SqlMetin(TextBox7.Text) & "', "
            SQLTEXT &= " '" & SqlMetin(TextBox9.Text) & "', "
            SQLTEXT &= " '" & SqlMetin(TextBox10.Text) & "' "
            SQLTEXT &= " )"
            ' The account totals move only when SQL_KOS returns True for the insert. For example,
            ' a_bbakiye 1000, a_abakiye 300 and an amount of 200 give a_abakiye 500 and a_bakiye
            ' 500, and a_bbakiye is written back unchanged.
            If SQL_KOS(SQLTEXT, False) Then
                SQLTEXT = ""
                SQLTEXT = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                SQLTEXT &= " FROM tbl_mcari"
                SQLTEXT &= " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                DTABLO = SQL_TABLO(SQLTEXT, "CARI")
                CBAKIYE = NULD(DTABLO, 0, "a_bbakiye")
                ABAKIYE = NULD(DTABLO, 0, "a_abakiye")
                BAKIYE = NULD(DTABLO, 0, "a_bakiye")
                ABAKIYE += Val(TextBox4.Text)
                BAKIYE = CBAKIYE - ABAKIYE
                '------------------------------------------------------------------------------------------
                SQLTEXT = ""
                SQLTEXT = "Update tbl_mcari"
                SQLTEXT &= " SET a_bbakiye = " & CBAKIYE & ", a_abakiye = " & ABAKIYE & ", a_bakiye = " & BAKIYE & ""
                SQLTEXT &= " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                SQL_KOS(SQLTEXT, False)
            End If

        End If
        ' Update mode first takes the old amount (TextBox6) off the old account (TextBox5.Tag),
        ' both saved by MenuItem10, then adds the new amount to the account now in TextBox2.Tag.
        ' Moving a record of 200 from account 7 to account 9 and changing it to 250 lowers account
        ' 7's a_abakiye by 200 and raises account 9's by 250.
        If Button4.Tag = "0" Then
            SQLTEXT = ""
            SQLTEXT = "Update tbl_mnakitgc"
            SQLTEXT &= " SET  "
            SQLTEXT &= " a_cid = " & Val(TextBox2.Tag) & ", "
            SQLTEXT &= " a_tarih = '" & DateTr2en(TARIH) & "', "
            SQLTEXT &= " a_ack = '" & SqlMetin(TextBox3.Text) & "', "
            SQLTEXT &= " a_stur = '" & SqlMetin(FTUR.Text) & "', "
            SQLTEXT &= " a_belge  = '" & SqlMetin(TextBox8.Text) & "', "
            SQLTEXT &= " a_vtarih = '" & DateTr2en(VTARIH) & "', "
            SQLTEXT &= " a_borclu  = '" & SqlMetin(TextBox7.Text) & "', "
            SQLTEXT &= " a_banka   = '" & SqlMetin(TextBox9.Text) & "', "
            SQLTEXT &= " a_sube    = '" & SqlMetin(TextBox10.Text) & "', "
            SQLTEXT &= " a_tutar = " & Val(TextBox4.Text) & ""
            SQLTEXT &= " WHERE (a_tur = 23) AND (a_id = " & Val(K_ID.Text) & ")"
            If SQL_KOS(SQLTEXT, False) Then
                '------------------------------------------------------------------------------------------------------
                SQLTEXT = ""
                SQLTEXT = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                SQLTEXT &= " FROM tbl_mcari"
                SQLTEXT &= " WHERE(a_id = " & Val(TextBox5.Tag) & ")"
                DTABLO = SQL_TABLO(SQLTEXT, "CARI")
                CBAKIYE = NULD(DTABLO, 0, "a_bbakiye")
                ABAKIYE = NULD(DTABLO, 0, "a_abakiye")
                BAKIYE = NULD(DTABLO, 0, "a_bakiye")
                ABAKIYE -= Val(TextBox6.Text)
                BAKIYE = CBAKIYE - ABAKIYE
                '------------------------------------------------------------------------------------------
                SQLTEXT = ""
                SQLTEXT = "Update tbl_mcari"
                SQLTEXT &= " SET a_bbakiye = " & CBAKIYE & ", a_abakiye = " & ABAKIYE & ", a_bakiye = " & BAKIYE & ""
                SQLTEXT &= " WHERE(a_id = " & Val(TextBox5.Tag) & ")"
                SQL_KOS(SQLTEXT, False)

                ' This read happens after the reversal is written, so when the account did not
                ' change it sees the reduced total. For example, a_abakiye 500 with the amount
                ' changed from 200 to 250 goes to 300 and then to 550.
                SQLTEXT = ""
                SQLTEXT = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
                SQLTEXT &= " FROM tbl_mcari"
                SQLTEXT &= " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                DTABLO = SQL_TABLO(SQLTEXT, "CARI")
                CBAKIYE = NULD(DTABLO, 0, "a_bbakiye")
                ABAKIYE = NULD(DTABLO, 0, "a_abakiye")
                BAKIYE = NULD(DTABLO, 0, "a_bakiye")
                ABAKIYE += Val(TextBox4.Text)
                BAKIYE = CBAKIYE - ABAKIYE
                '------------------------------------------------------------------------------------------
                SQLTEXT = ""
                SQLTEXT = "Update tbl_mcari"
                SQLTEXT &= " SET a_bbakiye = " & CBAKIYE & ", a_abakiye = " & ABAKIYE & ", a_bakiye = " & BAKIYE & ""
                SQLTEXT &= " WHERE(a_id = " & Val(TextBox2.Tag) & ")"
                SQL_KOS(SQLTEXT, False)
            End If
        End If
        '-----------------------------------------------------------------------------------------------------------
        If LNG = "E" Then
            ' Back to insert mode and an empty form; Button9_Click then reloads the list so the
            ' saved record appears with the others.
            Button4.Text = "Add"
            Button4.Tag = "1"
        Else
            Button4.Text = "Ekle"
            Button4.Tag = "1"
        End If
        TextBox2.Text = ""
        TextBox2.Tag = "0"
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox5.Tag = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox10.Text = ""
        K_ID.Text = ""
        B_BAKIYE.Text = ""

        Button9_Click(sender, e)

        TabControl1.TabPages(0).Show()
        TabControl1.TabPages(1).Hide()
        TabControl1.SelectedIndex = 0
        MenuItem4.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs each time the form becomes active and shows the balance of the account in TextBox2.Tag.
    ''' B_BAKIYE.Tag keeps the unformatted number, which Button3 copies.
    ''' </summary>
    Private Sub Tahsilat_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim SQLTEXT As String = ""
        Dim DTABLO As New DataTable
        '------------------------------------------------------------------------------------------------------
        SQLTEXT = ""
        SQLTEXT = " Select a_id, a_bakiye"
        SQLTEXT &= " From tbl_mcari"
        SQLTEXT &= " WHERE (a_id = " & Val(TextBox2.Tag) & ")"
        DTABLO = SQL_TABLO(SQLTEXT, "cari")
        B_BAKIYE.Text = Format(NULD(DTABLO, 0, "a_bakiye"), "#,###.00")
        B_BAKIYE.Tag = NULD(DTABLO, 0, "a_bakiye")
    End Sub

    ''' <summary>
    ''' Builds the grid columns in the selected language, fills both type lists and shows the list
    ''' tab. If Durum is 1 it goes straight to the entry tab for type DTUR, keeping the preset
    ''' account and showing its balance. Lisan runs last, so its English captions replace the
    ''' designer's.
    ''' </summary>
    Private Sub Tahsilat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LNG = "E" Then
            Dim IZGARA As New IZGARA
            IZGARA.Yeni("tmas")
            ' Other handlers read grid cells by position (1 id, 2 account id, 3 date, 5 name, 6
            ' note, 7 amount), following the SELECT order in Button9_Click, so this column order
            ' and that query must change together. The three zero-width columns keep their place
            ' in that order.
            IZGARA.Kolon_Ekle("Type", "a_tur", 0 * METRIK, "")
            IZGARA.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            IZGARA.Kolon_Ekle("CId", "a_cid", 0 * METRIK, "")
            IZGARA.Kolon_Ekle("Date", "a_tarih", 40 * METRIK, "")
            IZGARA.Kolon_Ekle("C.Code", "a_kod", 40 * METRIK, "")
            IZGARA.Kolon_Ekle("C.Name", "a_adi", 80 * METRIK, "")
            IZGARA.Kolon_Ekle("Not", "a_ack", 40 * METRIK, "")
            IZGARA.Kolon_Ekle("Amount", "a_tutar", 60 * METRIK, "")
            IZGARA.Kolon_Ekle("GPRS", "a_aktar", 60 * METRIK, "")
            IZGARA.Kolon_Ekle("Col.Type", "a_stur", 60 * METRIK, "")
            IZGARA.Yukle(DG0)
        Else
            Dim IZGARA As New IZGARA
            IZGARA.Yeni("tmas")
            IZGARA.Kolon_Ekle("Tür", "a_tur", 0 * METRIK, "")
            IZGARA.Kolon_Ekle("Id", "a_id", 0 * METRIK, "")
            IZGARA.Kolon_Ekle("CId", "a_cid", 0 * METRIK, "")
            IZGARA.Kolon_Ekle("Tarih", "a_tarih", 40 * METRIK, "")
            IZGARA.Kolon_Ekle("C.Kod", "a_kod", 40 * METRIK, "")
            IZGARA.Kolon_Ekle("C.Adi", "a_adi", 80 * METRIK, "")
            IZGARA.Kolon_Ekle("Açıklama", "a_ack", 40 * METRIK, "")
            IZGARA.Kolon_Ekle("Tutar", "a_tutar", 60 * METRIK, "")
            IZGARA.Kolon_Ekle("GPRS", "a_aktar", 60 * METRIK, "")
            IZGARA.Kolon_Ekle("Tah.Tür", "a_stur", 60 * METRIK, "")
            IZGARA.Yukle(DG0)
        End If

        ' The first entry is the literal "Tümü", which Button9_Click checks to skip the type
        ' filter; it is the same in both languages, so the check holds either way.
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("Tümü")
        ComboBox1.Items.Add(XL_Nakit)
        ComboBox1.Items.Add(XL_Kredi)
        ComboBox1.Items.Add(XL_Cek)
        ComboBox1.Items.Add(XL_Senet)
        ComboBox1.SelectedIndex = 0
        TabControl1.TabPages(0).Show()
        TabControl1.TabPages(1).Hide()

        FTUR.Items.Clear()
        FTUR.Items.Add(XL_Nakit)
        FTUR.Items.Add(XL_Kredi)
        FTUR.Items.Add(XL_Cek)
        FTUR.Items.Add(XL_Senet)


        FTUR.SelectedIndex = 0

        ' Durum 1 keeps TextBox2 as it was set before loading, because Ekle_Evrak clears the
        ' account only when Durum is 0. Ekle_Evrak and this block both leave Durum at 0, so later
        ' new records start with no account.
        If Durum = 1 Then
            Dim SQLTEXT As String = ""
            Dim DTABLO As New DataTable
            Ekle_Evrak(DTUR)
            '------------------------------------------------------------------------------------------------------
            SQLTEXT = ""
            SQLTEXT = " Select a_id, a_bakiye"
            SQLTEXT &= " From tbl_mcari"
            SQLTEXT &= " WHERE (a_id = " & Val(TextBox2.Tag) & ")"
            DTABLO = SQL_TABLO(SQLTEXT, "cari")
            B_BAKIYE.Text = Format(NULD(DTABLO, 0, "a_bakiye"), "#,###.00")
            Durum = 0
        End If
        Lisan(LNG)
    End Sub
    ''' <summary>
    ''' Only "E" changes the captions, to English; any other value leaves the current captions as
    ''' they are. It also puts Button4 back into insert mode, so calling it while a record is open
    ''' for editing turns the next save into an insert.
    ''' </summary>
    Public Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                Button1.Text = "Cust."
                Button2.Text = "Cust."
                Button3.Text = "<- Balance"
                Button4.Text = "Add"
                Button4.Tag = "1"
                Button7.Text = "Exit"
                Button9.Text = "Find"
                Label1.Text = "Date Range"
                Label10.Text = "Branch"
                Label11.Text = "Doc.No: "
                Label12.Text = "Total: "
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
                MenuItem10.Text = "Update"
                MenuItem11.Text = "Send to the center via GPRS"
                MenuItem12.Text = "Delete"
                MenuItem13.Text = "Exit"
                MenuItem2.Text = "Open Keyboard"
                MenuItem3.Text = "Close Keyboard"
                MenuItem4.Text = "Collection Menu"
                MenuItem5.Text = "Add (Cash)"
                MenuItem6.Text = "Add (Credit Card)"
                MenuItem7.Text = "Add (Bill)"
                MenuItem8.Text = "Add (Check)"
                MenuItem9.Text = "Print"
                TabPage1.Text = "Collection List"
                TabPage2.Text = "Record"
                Me.Text = "Collection"
        End Select
    End Sub

    ''' <summary>
    ''' Reloads the list with type 23 records dated from T1 to T2, both ends included through
    ''' BETWEEN, joined to tbl_mcari for code and name; the inner join drops records whose account
    ''' row is missing. A non-zero TextBox1.Tag limits the list to one account, and any type other
    ''' than "Tümü" limits it by a_stur. The newest id comes first.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim SQLTEXT As String = ""
        Dim DTABLO As New DataTable
        Dim T1 As String
        Dim T2 As String
        Dim X As Long = 0
        Dim GTOPLAM As Double = 0

        T1 = ""
        T2 = ""

        D1.CustomFormat = "dd.MM.yyyy"
        D2.CustomFormat = "dd.MM.yyyy"
        T1 = D1.Value.ToShortDateString
        T2 = D2.Value.ToShortDateString
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        SQLTEXT = ""
        SQLTEXT = "SELECT tbl_mnakitgc.a_tur, tbl_mnakitgc.a_id, tbl_mnakitgc.a_cid, tbl_mnakitgc.a_tarih, tbl_mcari.a_kod, tbl_mcari.a_adi, tbl_mnakitgc.a_ack, "
        SQLTEXT &= " tbl_mnakitgc.a_tutar, "
        SQLTEXT &= " tbl_mnakitgc.a_aktar, "
        SQLTEXT &= " tbl_mnakitgc.a_stur "
        SQLTEXT &= " FROM tbl_mnakitgc INNER JOIN"
        SQLTEXT &= " tbl_mcari ON tbl_mnakitgc.a_cid = tbl_mcari.a_id"
        SQLTEXT &= " WHERE "
        SQLTEXT &= " (tbl_mnakitgc.a_tur = 23) "
        SQLTEXT &= "  AND (tbl_mnakitgc.a_tarih BETWEEN '" & DateTr2en(T1) & "' AND '" & DateTr2en(T2) & "')"
        If Val(TextBox1.Tag) <> 0 Then
            SQLTEXT &= "  AND (tbl_mnakitgc.a_cid = " & Val(TextBox1.Tag) & ")"
        End If
        If ComboBox1.Text <> "Tümü" Then
            SQLTEXT &= "  AND (tbl_mnakitgc.a_stur = '" & SqlMetin(ComboBox1.Text) & "')"
        End If
        SQLTEXT &= "  ORDER BY tbl_mnakitgc.a_id DESC"
        DTABLO = SQL_TABLO(SQLTEXT, "tmas")
        DG0.DataSource = DTABLO
        E_ADET.Text = DTABLO.Rows.Count
        ' E_ADET gets the row count and E_TOPLAM the sum of a_tutar; rows of 100, 250.5 and 49.5
        ' give 400, shown with two decimals.
        GTOPLAM = 0
        For X = 0 To DTABLO.Rows.Count - 1
            GTOPLAM += NULD(DTABLO, X, "a_tutar")
        Next
        E_TOPLAM.Text = Format(GTOPLAM, "##,###.#0")
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens carisec modally with NESNE set to TextBox1, whose Tag is the account filter read by
    ''' Button9_Click. Button2 does the same with TextBox2, the account of the record being entered.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim CRS As New carisec
        CRS.NESNE = TextBox1
        CRS.TopMost = True
        CRS.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim CRS As New carisec
        CRS.NESNE = TextBox2
        CRS.TopMost = True
        CRS.ShowDialog()
        Me.Visible = True
        Me.BringToFront()
        Me.Show()
    End Sub
    ''' <summary>
    ''' InputPanel1 is on only while a text field has focus. TextBox3, TextBox4 and TextBox7 to
    ''' TextBox10 follow the same on and off pattern, and MenuItem2 and MenuItem3 switch it by hand.
    ''' </summary>
    Private Sub TextBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.GotFocus
        InputPanel1.Enabled = True
    End Sub
    Private Sub TextBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.LostFocus
        InputPanel1.Enabled = False
    End Sub
    Private Sub TextBox4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.GotFocus
        InputPanel1.Enabled = True
    End Sub
    Private Sub TextBox4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.LostFocus
        InputPanel1.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies the unformatted balance from B_BAKIYE.Tag into the amount, e.g. 1250.5 rather than
    ''' the displayed 1,250.50, so the whole balance can be collected without retyping.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox4.Text = B_BAKIYE.Tag
    End Sub

    Private Sub TextBox7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.GotFocus
        InputPanel1.Enabled = True
    End Sub
    Private Sub TextBox8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.GotFocus
        InputPanel1.Enabled = True
    End Sub
    Private Sub TextBox9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox9.GotFocus
        InputPanel1.Enabled = True
    End Sub
    Private Sub TextBox10_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox10.GotFocus
        InputPanel1.Enabled = True
    End Sub

    Private Sub TextBox7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.LostFocus
        InputPanel1.Enabled = False
    End Sub
    Private Sub TextBox8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.LostFocus
        InputPanel1.Enabled = False
    End Sub
    Private Sub TextBox9_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox9.LostFocus
        InputPanel1.Enabled = False
    End Sub
    Private Sub TextBox10_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox10.LostFocus
        InputPanel1.Enabled = False
    End Sub

    Private Sub MenuItem2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        InputPanel1.Enabled = True
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        InputPanel1.Enabled = False
    End Sub
    ''' <summary>
    ''' Opens the entry tab for a new record of type Tur in insert mode. It fills a default
    ''' description for the four known types, leaving TextBox3 as it was for any other Tur, and
    ''' clears the other fields. With Durum at 0 the account is cleared too; with any other value it
    ''' is kept, which is how Load carries a preset account in. Durum ends at 0 either way, and
    ''' MenuItem4 stays disabled until Button7 or a save enables it again.
    ''' </summary>
    Public Sub Ekle_Evrak(ByVal Tur As String)
        TabControl1.TabPages(0).Hide()
        TabControl1.TabPages(1).Show()
        TabControl1.SelectedIndex = 1
        FTUR.Text = Tur

        If LNG = "E" Then
            Button4.Text = "Add"
            Button4.Tag = "1"
        Else
            Button4.Text = "Ekle"
            Button4.Tag = "1"
        End If

        If Durum = 0 Then
            TextBox2.Text = ""
            TextBox2.Tag = "0"
            Durum = 0
        Else
            Durum = 0
        End If
        Select Case Tur
            Case XL_Nakit
                TextBox3.Text = "Nakit Tahsilat"
            Case XL_Kredi
                TextBox3.Text = "Kredi Kartı İle Tahsilat"
            Case XL_Cek
                TextBox3.Text = "Çek İle Tahsilat"
            Case XL_Senet
                TextBox3.Text = "Senet İle Tahsilat"
        End Select
        TextBox4.Text = ""


        TextBox5.Text = ""
        TextBox5.Tag = ""
        TextBox6.Text = ""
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
    ''' MenuItem5 to MenuItem8 each start a new record of one type. MenuItem7 maps to XL_Senet and
    ''' MenuItem8 to XL_Cek, matching the order of their captions in Lisan.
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
    ''' Prints the selected record. It loads printer settings from tbl_mtanim, builds and runs the
    ''' print query from a template file, reads the layout file, fills SAYFA and calls Bastir. With
    ''' no current grid row it returns without a message. The layout file's &lt;P&gt;, &lt;SAT&gt;
    ''' and &lt;SUT&gt; values are read after the database settings, so they override them.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal em As System.EventArgs) Handles MenuItem9.Click
        Dim SQLTXT As String = ""
        Dim FTABLO As New DataTable
        Dim ID As Long = 0
        Dim SATIR As String = ""
        Dim KENAR As Long = 0
        Dim KAL1 As Long = 0
        Dim GENISLIK As Long = 0
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '----------------------------------------------------------------
        Dim PUFFER As String = ""
        ' DOSYA is the layout file; its sections are opened and closed by tag lines such as <A>
        ' and </A>.
        Dim DOSYA As String = "\e-yaz\Tahsilat.txt"
        Dim TABNO As Double = 0
        Dim DAL As Integer = 0
        Dim BEKLET As Double = 0
        Dim Z1, Z2 As Long
        '-----------------------------------------------' ''
        Dim ABILGI As Long = 0
        Dim BBILGI As Long = 0
        Dim CBILGI As Long = 0

        Dim TUR As String = ""
        Dim STRDEG As String = ""
        Dim DEGER As String = ""
        Dim AKULLAN As Long = 0


        ' Both row trackers must start at zero, because Yerlestir only ever raises them and
        ' measures negative rows from EBSATIR.
        EBSATIR = 0
        SONSATIR = 0

        Try
            ID = DG0(DG0.CurrentCell.RowNumber, 1)
        Catch ex As Exception
            Exit Sub
        End Try
        ''''''''''''''''''''''''''''''''''''''''''''''''
        SQLTXT = ""
        ' Rows 2 to 7 feed one setting each: row 2 gives the port name from a_adeger, and rows 3
        ' to 7 give YAZDARALT, YAZSATIR, YAZSUTUN, YAZKALEM and YAZBEKLE from a_sdeger.
        SQLTXT = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQLTXT &= " From tbl_mtanim "
        SQLTXT &= " Where  a_id = 2"
        FTABLO = SQL_TABLO(SQLTXT, "tanim")
        YAZPORT = NULA(FTABLO, 0, "a_adeger")
        '----------------------------------------------------------------------------------------------
        SQLTXT = ""
        SQLTXT = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQLTXT &= " From tbl_mtanim "
        SQLTXT &= " Where  a_id = 3"
        FTABLO = SQL_TABLO(SQLTXT, "tanim")
        YAZDARALT = NULN(FTABLO, 0, "a_sdeger")
        '----------------------------------------------------------------------------------------------
        SQLTXT = ""
        SQLTXT = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQLTXT &= " From tbl_mtanim "
        SQLTXT &= " Where  a_id = 4"
        FTABLO = SQL_TABLO(SQLTXT, "tanim")
        YAZSATIR = NULN(FTABLO, 0, "a_sdeger")
        '----------------------------------------------------------------------------------------------
        SQLTXT = ""
        SQLTXT = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQLTXT &= " From tbl_mtanim "
        SQLTXT &= " Where  a_id = 5"
        FTABLO = SQL_TABLO(SQLTXT, "tanim")
        YAZSUTUN = NULN(FTABLO, 0, "a_sdeger")
        '----------------------------------------------------------------------------------------------
        SQLTXT = ""
        SQLTXT = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQLTXT &= " From tbl_mtanim "
        SQLTXT &= " Where  a_id = 6"
        FTABLO = SQL_TABLO(SQLTXT, "tanim")
        YAZKALEM = NULN(FTABLO, 0, "a_sdeger")
        '----------------------------------------------------------------------------------------------
        SQLTXT = ""
        SQLTXT = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQLTXT &= " From tbl_mtanim "
        SQLTXT &= " Where  a_id = 7"
        FTABLO = SQL_TABLO(SQLTXT, "tanim")
        YAZBEKLE = NULN(FTABLO, 0, "a_sdeger")
        '----------------------------------------------------------------------------------------------
        SQLTXT = ""
        '--------------------------------------------------------------------------------------------------
        Dim KOKEN As String = ""
        ' The template lines are joined with no separator, so a line break in the file does not
        ' act as a space; where SQL words meet across lines, one of the lines must carry the
        ' space. A missing or unreadable file stops the print with a message.
        Try
            Using reader As New StreamReader("\e-yaz\kaynak2.txt")
                Do
                    KOKEN = reader.ReadLine()
                    If KOKEN <> Nothing Then
                        SQLTXT &= KOKEN
                    End If
                Loop Until KOKEN Is Nothing
                reader.Close()
            End Using
        Catch ex As Exception
            MsgBox("Tahsilat kaynağı Okunamadı : " & "\e-yaz\kaynak2.txt")
            Exit Sub
        End Try
        ' <#Ftur> becomes 23 and <#Fno> the selected id; Str puts a leading space before a
        ' positive number, which Trim removes. The finished query fills Tablo, which Yerlestir
        ' reads.
        SQLTXT = SQLTXT.Replace("<#Ftur>", "23")
        SQLTXT = SQLTXT.Replace("<#Fno>", Trim(Str(ID)))
        '---------------------------------------------------------------------------------------------------------------------
        Tablo = SQL_TABLO(SQLTXT, "cfisi")
        '-----------------------------------------------------------------------------------------------------------------------
        Dim KAY As String = ""
        ' ELEMAN remembers the open section. A tag line switches it and is then dropped by
        ' blanking KAY, and a closing tag clears it, so lines outside any section are ignored.
        Dim ELEMAN As String = ""

        Try
            Using READY As New StreamReader(DOSYA)
                Do
                    KAY = READY.ReadLine()
                    If KAY <> Nothing Then
                        KAY = Trim(KAY)
                        Select Case KAY
                            Case "<A>"
                                ELEMAN = "A"
                                KAY = ""
                            Case "<B>"
                                ELEMAN = "B"
                                KAY = ""
                            Case "<C>"
                                ELEMAN = "C"
                                KAY = ""
                            Case "<S>"
                                ELEMAN = "S"
                                KAY = ""
                            Case "<P>"
                                ELEMAN = "P"
                                KAY = ""
                            Case "<SAT>"
                                ELEMAN = "SAT"
                                KAY = ""
                            Case "<SUT>"
                                ELEMAN = "SUT"
                                KAY = ""
                            Case "</A>"
                                ELEMAN = ""
                                KAY = ""
                            Case "</B>"
                                ELEMAN = ""
                                KAY = ""
                            Case "</C>"
                                ELEMAN = ""
                                KAY = ""
                            Case "</S>"
                                ELEMAN = ""
                                KAY = ""
                            Case "</P>"
                                ELEMAN = ""
                                KAY = ""
                            Case "</SAT>"
                                ELEMAN = ""
                                KAY = ""
                            Case "</SUT>"
                                ELEMAN = ""
                                KAY = ""
                        End Select
                        ' Content lines go by section. A, B and C lines are appended to TA, TB and
                        ' TC from index 1, counted by AKULLAN, ABILGI and BBILGI in that order. S
                        ' lines are skipped. P, SAT and SUT lines replace the port, row count and
                        ' column count, a later line winning over an earlier one. A 51st line in
                        ' an A, B or C section raises an index error, which the Catch below
                        ' reports as an unreadable layout.
                        If KAY <> "" Then
                            Select Case ELEMAN
                                Case "A"
                                    AKULLAN += 1
                                    TA(AKULLAN) = KAY
                                Case "B"
                                    ABILGI += 1
                                    TB(ABILGI) = KAY
                                Case "C"
                                    BBILGI += 1
                                    TC(BBILGI) = KAY
                                Case "S"
                                    Continue Do
                                Case "P"
                                    YAZPORT = KAY
                                Case "SAT"
                                    YAZSATIR = Val(Trim(KAY))
                                Case "SUT"
                                    YAZSUTUN = Val(Trim(KAY))
                            End Select
                        End If
                    End If
                Loop Until KAY Is Nothing
                READY.Close()
            End Using
        Catch ex As Exception
            MsgBox("Tahsilat Tasarımı Okunamadı : " & DOSYA)
            Exit Sub
        End Try
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If YAZSATIR < 0 Or YAZSATIR > 1024 Then YAZSATIR = 1024
        ' Rows are capped just above and columns here, so a negative or too-large count becomes
        ' the maximum of 1024 or 136. Only rows 1 to YAZSATIR and columns 1 to YAZSUTUN are
        ' blanked before the fields are placed.
        If YAZSUTUN < 0 Or YAZSUTUN > 136 Then YAZSUTUN = 136
        For Z1 = 1 To YAZSATIR
            For Z2 = 1 To YAZSUTUN
                SAYFA(Z1, Z2) = " "
            Next
        Next
        ' Placement order matters: header fields first with Sira 0, then every body field once per
        ' Tablo row with Sira as the row index, then footer fields. That way negative footer rows
        ' are measured from the end of the body. An empty Tablo places no body fields.
        For Z1 = 1 To AKULLAN
            Yerlestir(TA(Z1), "A", 0)
        Next
        For Z2 = 0 To Tablo.Rows.Count - 1
            For Z1 = 1 To ABILGI
                Yerlestir(TB(Z1), "B", Z2)
            Next
        Next
        For Z1 = 1 To BBILGI
            Yerlestir(TC(Z1), "C", 0)
        Next
        Bastir()
    End Sub

    ''' <summary>
    ''' Loads the selected grid record into the entry tab in update mode. K_ID receives the id and
    ''' TextBox2 the current account. TextBox5 and TextBox6 receive copies of the original account
    ''' and amount, which Button4_Click uses to take the old amount off before it applies the new
    ''' one. Fields that are not in the grid come from a fresh read of the record.
    ''' </summary>
    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Dim SQLTXT As String = ""
        Dim FTABLO As New DataTable
        Dim ID As Long = 0
        Dim TUR As String = ""


        Try
            ID = DG0(DG0.CurrentCell.RowNumber, 1)
            K_ID.Text = Trim(Str(ID))
        Catch ex As Exception
            Exit Sub
        End Try

        TextBox2.Tag = DG0(DG0.CurrentCell.RowNumber, 2)
        TextBox2.Text = DG0(DG0.CurrentCell.RowNumber, 5)

        TextBox5.Tag = TextBox2.Tag
        TextBox5.Text = TextBox2.Text
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        SQLTXT = ""
        SQLTXT = " SELECT a_tur, a_id, a_cid, a_tarih, a_ack, a_tutar, a_belge, a_saat, a_stur, a_vtarih, a_borclu, a_banka, a_sube"
        SQLTXT &= " FROM tbl_mnakitgc "
        SQLTXT &= " WHERE a_tur = 23 AND a_id = " & ID & ""
        FTABLO = SQL_TABLO(SQLTXT, "cfisi")
        FTUR.Text = NULA(FTABLO, 0, "a_stur")
        TextBox7.Text = NULA(FTABLO, 0, "a_borclu")
        TextBox8.Text = NULA(FTABLO, 0, "a_belge")
        TextBox9.Text = NULA(FTABLO, 0, "a_banka")
        TextBox10.Text = NULA(FTABLO, 0, "a_sube")
        D4.Value = NULA(FTABLO, 0, "a_vtarih")

        '------------------------------------------------------------------------------------------------------
        SQLTXT = ""
        SQLTXT = " Select a_id, a_bakiye"
        SQLTXT &= " From tbl_mcari"
        SQLTXT &= " WHERE (a_id = " & Val(TextBox2.Tag) & ")"
        FTABLO = SQL_TABLO(SQLTXT, "cari")
        B_BAKIYE.Text = Format(NULD(FTABLO, 0, "a_bakiye"), "#,###.00")
        B_BAKIYE.Tag = NULD(FTABLO, 0, "a_bakiye")

        ' A null note cell cannot be converted to text, so the field falls back to empty.
        Try
            TextBox3.Text = DG0(DG0.CurrentCell.RowNumber, 6)
        Catch ex As Exception
            TextBox3.Text = ""
        End Try
        TextBox4.Text = DG0(DG0.CurrentCell.RowNumber, 7)
        ' TextBox6 keeps the amount as loaded, so the old amount can be taken off the old account
        ' even after TextBox4 is edited.
        TextBox6.Text = TextBox4.Text
        D3.Value = DG0(DG0.CurrentCell.RowNumber, 3).ToString
        If LNG = "E" Then
            Button4.Text = "Update"
            Button4.Tag = "0"
        Else
            Button4.Text = "Düzelt"
            Button4.Tag = "0"
        End If
        TabControl1.TabPages(0).Hide()
        TabControl1.TabPages(1).Show()
        TabControl1.SelectedIndex = 1
        MenuItem4.Enabled = False
    End Sub

    ''' <summary>
    ''' Sends the selected record to the server whose address and port are stored in tbl_mtanim rows
    ''' 18 and 19, and sets a_aktar to 1 once the exchange ends without an error. A record already
    ''' marked asks for confirmation before it is sent again.
    ''' </summary>
    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Dim FTABLO As New DataTable
        Dim SQLTEXT As String = ""
        Dim GONDERT As New DataTable
        Dim ID As Long = 0
        Dim INT_RESULT As Integer
        Dim BYTE_RESULT() As Byte
        Dim STEXT As String
        Dim GDURUM As Integer
        Dim DENEMESAYISI As Integer = 0
        '----------------------------------------------------------------------
        Dim TID As Long = 0
        Dim A As Long = 0
        Dim GONDER(512) As String
        Dim STOKID As Long = 0
        Dim INT_ADRES As String
        Dim INT_PORT As String
        '-----------------------------------------------------------------------
        For TID = 1 To 512
            GONDER(TID) = ""
        Next
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        ID = 0
        Try
            ID = DG0(DG0.CurrentCell.RowNumber, 1)
        Catch ex As Exception
            Exit Sub
        End Try

        SQLTEXT = ""
        SQLTEXT = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQLTEXT &= " From tbl_mtanim "
        SQLTEXT &= " Where  a_id = 18"
        FTABLO = SQL_TABLO(SQLTEXT, "tanim")
        INT_ADRES = NULA(FTABLO, 0, "a_adeger")


        SQLTEXT = ""
        SQLTEXT = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        SQLTEXT &= " From tbl_mtanim "
        SQLTEXT &= " Where  a_id = 19"
        FTABLO = SQL_TABLO(SQLTEXT, "tanim")
        INT_PORT = NULA(FTABLO, 0, "a_adeger")

        ' An empty address or port stops here, before any connection is tried.
        If INT_ADRES = "" Then

            If LNG = "E" Then
                MsgBox("Server Address Not Found. See the definitions.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Ana Makina Adresi Bulunamadı. Tanımlara Bakınız.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox2.Focus()
            Exit Sub
        End If
        If INT_PORT = "" Then
            If LNG = "E" Then
                MsgBox("Server Port Address Not Found. See the definitions.", MsgBoxStyle.OkOnly, "Uyarı")
            Else
                MsgBox("Ana Makina Port Adresi Bulunamadı. Tanımlara Bakınız.", MsgBoxStyle.OkOnly, "Uyarı")
            End If
            TextBox2.Focus()
            Exit Sub
        End If

        SQLTEXT = ""
        SQLTEXT = "SELECT a_tur, a_id, a_cid, a_tarih, a_belge, a_ack, a_tutar, a_aktar"
        SQLTEXT &= " FROM tbl_mnakitgc"
        SQLTEXT &= " WHERE a_tur = 23 and a_id = " & ID & ""
        FTABLO = SQL_TABLO(SQLTEXT, "tahsil")
        ' Only an a_aktar of exactly 1 counts as already sent; any other value is sent without
        ' asking.
        If NULN(FTABLO, 0, "a_aktar") = 1 Then
            If LNG = "E" Then
                If MsgBox("Collection Already Submit to the center." & vbCrLf & " Re-Submit? ?", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                    TextBox2.Focus()
                    Exit Sub
                End If
            Else
                If MsgBox("Tahsilat Zaten Merkeze Yollanmış." & vbCrLf & " Tekrar Yollansın mı ?", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                    TextBox2.Focus()
                    Exit Sub
                End If
            End If
        End If
        Dim SBILGI As Long = 0
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' Tahsilat
        SBILGI = 1
        ' The message is five lines in this order: an opening tag, one tab-separated data line
        ' (type, id, account, date, document, note, amount), the two closing tags and STOP.
        GONDER(SBILGI) = "<#TAHSILAT>"
        '---TAHSILAT---------------------------------------------------------------------------------
        SBILGI += 1
        GONDER(SBILGI) = "<#TAHMAS>"
        GONDER(SBILGI) &= vbTab & NULA(FTABLO, 0, "a_tur")
        GONDER(SBILGI) &= vbTab & NULA(FTABLO, 0, "a_id")
        GONDER(SBILGI) &= vbTab & NULA(FTABLO, 0, "a_cid")
        GONDER(SBILGI) &= vbTab & NULA(FTABLO, 0, "a_tarih")
        GONDER(SBILGI) &= vbTab & NULA(FTABLO, 0, "a_belge")
        GONDER(SBILGI) &= vbTab & NULA(FTABLO, 0, "a_ack")
        GONDER(SBILGI) &= vbTab & NULA(FTABLO, 0, "a_tutar")
        SBILGI += 1
        GONDER(SBILGI) = "</#TAHMAS>"
        SBILGI += 1
        GONDER(SBILGI) = "</#TAHSILAT>"

        SBILGI += 1
        GONDER(SBILGI) = "STOP"
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        TID = 0
        GDURUM = 0
        INT_RESULT = 0
        DENEMESAYISI = 0
        STEXT = ""
        ReDim BYTE_RESULT(512)
        Dim Connection As System.Net.Sockets.TcpClient = Nothing
        ' Each line is written and then up to 512 bytes are read as the reply. "STOP" ends the
        ' exchange early, "OK" moves on to the next line, and anything else sends the same line
        ' again. DENEMESAYISI resets after each OK, so the send fails only after ten non-OK
        ' replies to one line; nine retries followed by OK still succeed.
        Try
            Dim Port As Integer
            Port = Val(INT_PORT)
            Connection = New System.Net.Sockets.TcpClient(INT_ADRES, Port)
            Dim stream As System.Net.Sockets.NetworkStream = Connection.GetStream()
            For TID = 1 To SBILGI
                SQLTEXT = ""
                SQLTEXT = GONDER(TID)
Tekrar:
                ' ASCII encoding turns every non-ASCII character, such as Turkish letters in the
                ' note, into '?', both in the outgoing line and when the reply is decoded.
                Dim DATA As [Byte]() = System.Text.Encoding.ASCII.GetBytes(SQLTEXT)
                stream.Write(DATA, 0, DATA.Length)
                INT_RESULT = stream.Read(BYTE_RESULT, 0, 512)
                STEXT = System.Text.Encoding.ASCII.GetString(BYTE_RESULT, 0, INT_RESULT)
                If STEXT = "STOP" Then
                    Exit For
                End If
                If STEXT <> "OK" Then
                    DENEMESAYISI += 1
                    If DENEMESAYISI >= 10 Then
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        If LNG = "E" Then
                            MsgBox("10 Again Transaction Failed.")
                        Else
                            MsgBox("İşlem 10 Tekrarda Başarısız.")
                        End If
                        stream.Close()
                        Connection.Close()
                        Exit Sub
                    Else
                        GoTo Tekrar
                    End If
                End If
                DENEMESAYISI = 0
            Next
            '-------------------------------------------------------------------
            stream.Close()
            Connection.Close()
            '-------------------------------------------------------------------
        Catch ex As Exception
            Cursor.Current = System.Windows.Forms.Cursors.Default
            If Connection IsNot Nothing Then Connection.Close()
            MsgBox(ex.Message.ToString)
            Exit Sub
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        SQLTEXT = ""
        ' Reached only when the loop runs through or the server answers STOP. This flag is what
        ' later triggers the resend question.
        SQLTEXT = "Update tbl_mnakitgc"
        SQLTEXT &= " SET a_aktar = 1"
        SQLTEXT &= " WHERE (a_tur = 23) AND (a_id = " & ID & " )"
        SQL_KOS(SQLTEXT, False)

        If LNG = "E" Then
            MsgBox("Collection sent to centers")
        Else
            MsgBox("Tahsilat Merkeze Gönderildi")
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected record after confirmation. First, a type 10 row of tbl_mfatmas that
    ''' points to it through a_tahid for the same account is reset to a_tahsilat 0, a_tahid 0 and
    ''' a_tahtur 'Açık'; only the first such row is changed. Then the record is deleted and, if that
    ''' succeeds, its amount is taken off the account's a_abakiye and a_bakiye is recomputed.
    ''' </summary>
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        Dim CARIBAKIYE As Double = 0
        Dim CBAKIYE As Double = 0
        Dim ABAKIYE As Double = 0
        Dim BAKIYE As Double = 0

        Dim DTABLO As New DataTable
        Dim ID As Long = 0
        Dim SQLTEXT As String = ""

        Try
            ID = DG0(DG0.CurrentCell.RowNumber, 1)
        Catch ex As Exception
            Exit Sub
        End Try


        If LNG = "E" Then
            If MsgBox("Do you want to delete the Collection?", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                DG0.Focus()
                Exit Sub
            End If
        Else
            If MsgBox("Tahsilatı Silmek İstiyormusunuz ?", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                DG0.Focus()
                Exit Sub
            End If
        End If


        SQLTEXT = "SELECT a_tur, a_id, a_tahtur, a_tahid, a_cid"
        SQLTEXT &= " FROM tbl_mfatmas "
        SQLTEXT &= " WHERE a_tur = 10 and a_tahid = " & ID & " and a_cid = " & Val(DG0(DG0.CurrentCell.RowNumber, 2)) & ""
        DTABLO = SQL_TABLO(SQLTEXT, "fat")
        If DTABLO.Rows.Count <> 0 Then
            SQLTEXT = ""
            SQLTEXT = "Update tbl_mfatmas"
            SQLTEXT &= " SET "
            SQLTEXT &= " a_tahsilat = " & 0 & " , "
            SQLTEXT &= " a_tahtur   = 'Açık' , "
            SQLTEXT &= " a_tahid    = " & 0 & "  "
            SQLTEXT &= " WHERE (a_tur = 10) AND (a_id = " & NULN(DTABLO, 0, "a_id") & " )"
            SQL_KOS(SQLTEXT, False)
        End If
        SQLTEXT = ""
        SQLTEXT = "DELETE FROM tbl_mnakitgc"
        SQLTEXT &= " WHERE (a_tur = 23) AND (a_id = " & ID & ")"
        ' The account and amount come from grid columns 2 and 7 of the current row, so the list
        ' must not be reloaded before this point; Button9_Click runs only afterwards. For example,
        ' a_bbakiye 1000, a_abakiye 500 and a deleted amount of 200 give a_abakiye 300 and
        ' a_bakiye 700.
        If SQL_KOS(SQLTEXT, False) Then
            '------------------------------------------------------------------------------------------------------
            SQLTEXT = ""
            SQLTEXT = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye"
            SQLTEXT &= " FROM tbl_mcari"
            SQLTEXT &= " WHERE(a_id = " & Val(DG0(DG0.CurrentCell.RowNumber, 2)) & ")"
            DTABLO = SQL_TABLO(SQLTEXT, "CARI")
            CBAKIYE = NULD(DTABLO, 0, "a_bbakiye")
            ABAKIYE = NULD(DTABLO, 0, "a_abakiye")
            BAKIYE = NULD(DTABLO, 0, "a_bakiye")
            ABAKIYE -= Val(DG0(DG0.CurrentCell.RowNumber, 7))
            BAKIYE = CBAKIYE - ABAKIYE
            '------------------------------------------------------------------------------------------
            SQLTEXT = ""
            SQLTEXT = "Update tbl_mcari"
            SQLTEXT &= " SET a_bbakiye = " & CBAKIYE & ", a_abakiye = " & ABAKIYE & ", a_bakiye = " & BAKIYE & ""
            SQLTEXT &= " WHERE(a_id = " & Val(DG0(DG0.CurrentCell.RowNumber, 2)) & ")"
            SQL_KOS(SQLTEXT, False)
        End If

        Button9_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Dispose closes the form and frees its controls without saving the entry tab.
    ''' </summary>
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        Me.Dispose()
    End Sub


End Class
