' Moves data between the local SQL Server Compact database and tab-separated text files in the
' \e-yaz folder, and talks to a remote peer through a small TCP request and reply exchange. The
' import click clears the stock, customer, barcode and depot tables and rebuilds them from
' kart.dat, picking the target table by the letter before each line's first tab. The export clicks
' read the same database and write islem.dat, sayim.dat and dtrans.dat as lines tagged @C, @M, @G
' and the like, and the wireless click refills the tables ticked in the checkboxes from
' SQL_Tablo_TXT results. Statements are built as text, with Tirnak escaping quotes in text values,
' Val or NULN/NULD giving bare numbers, and LNG = "E" switching captions and messages to English.
' SQL_Al, SQL_Gonder and SQL_Gonder_Blok send ASCII text on a TcpClient and steer by the replies
' OK, STOP and HATA.
Imports System.Data.SqlServerCe
Imports System.IO

''' <summary>
''' Declares no fields in this file; the handlers keep their work in local variables and meet only
''' through the database reached by B_SQL, the files under \e-yaz, LNG and the control captions, so
''' the order in which the user presses the buttons decides what each one finds.
''' </summary>
Public Class aktar

    ''' <summary>
    ''' Exit button: Dispose releases the form and its controls at once, so nothing on this form may
    ''' be touched after the handler returns.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a '...' literal in the statements
    ''' built below; for example 12'li paket becomes 12''li paket, which the database stores as
    ''' 12'li paket. It is applied to text columns only, while numeric columns go through Val, NULN
    ''' or NULD and are written without quotes.
    ''' </summary>
    Private Function Tirnak(ByVal Deger As String) As String
        Return Replace(Deger, "'", "''")
    End Function

    ''' <summary>
    ''' Import handler, and its steps must run in this order: kart.dat is checked first so the
    ''' tables are not emptied when the file is absent, then five tables are cleared, then one
    ''' connection is opened and each non-empty line becomes one INSERT chosen by its type letter.
    ''' Each insert runs on its own with no transaction, so rows written before a failure stay in
    ''' place, and a rejected insert never stops the loop.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim XCMT As SqlCeCommand
        ' v(1) to v(20) hold the fields of one line after its type letter; v(0) is never filled,
        ' so field n of a line lands in v(n).
        Dim v(20) As String
        Dim XXX As FileStream
        Dim sSatir As String
        Dim itm As String
        Dim RC As Integer
        Dim SQL As String = ""
        Dim Adet As Long = 0
        Dim CN As SqlCeConnection
        Dim Tur As String = ""
        Dim Hata As Boolean = False
        sSatir = ""
        itm = ""
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            ' FileMode.Open raises when kart.dat does not exist, so this Try works as the
            ' existence check; the stream is closed again right away and the file is reread below
            ' through a StreamReader.
            XXX = File.Open("\e-yaz\kart.dat", FileMode.Open)
        Catch ex As Exception
            Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("\e-yaz\kart.dat Dosyası açılamadı")
            Exit Sub
        End Try
        If XXX Is Nothing Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        XXX.Close()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' These five tables are emptied through SQL_KOSN before any line is read, so an import
        ' replaces their contents instead of adding to them; tbl_pdatanim, which receives the T
        ' lines, is not among them, so its rows from earlier imports remain.
        SQL = ""
        SQL = "DELETE "
        SQL = SQL & " From tbl_mstok "
        SQL_KOSN(SQL)
        SQL = ""
        SQL = "DELETE "
        SQL = SQL & " From tbl_mcari "
        SQL_KOSN(SQL)
        SQL = ""
        SQL = "DELETE "
        SQL = SQL & " From tbl_001_stok "
        SQL_KOSN(SQL)
        SQL = ""
        SQL = "DELETE "
        SQL = SQL & " From tbl_barkod "
        SQL_KOSN(SQL)
        SQL = ""
        SQL = "DELETE "
        SQL = SQL & " From tbl_depo "
        SQL_KOSN(SQL)

        ' Inserts use this separate connection on B_SQL, kept open for the whole file; it is
        ' closed and disposed after the read loop whether reading ended normally or through the
        ' outer Catch.
        CN = New SqlCeConnection(B_SQL)
        CN.Open()

        ' The caption is saved because the loop overwrites it with a running count, and it is put
        ' back once the loop is over.
        itm = Button1.Text

        Try
            Using oReader As StreamReader = New StreamReader("\e-yaz\kart.dat")
                Do
                    sSatir = oReader.ReadLine()
                    ' ReadLine returns Nothing at the end of the file, and VB's <> treats Nothing
                    ' like an empty string, so this test also skips blank lines; a blank line does
                    ' not end the loop, because Loop Until checks for Nothing only.
                    If sSatir <> Nothing Then
                        ' The type letter is everything before the first tab, trimmed. A line with
                        ' no tab makes InStr return 0, so Mid is asked for length -1 and raises;
                        ' that happens outside the per-case Try blocks, so the outer Catch shows
                        ' the message, sets Hata and stops reading the rest of the file. Example:
                        ' "S<tab>12<tab>A-01" gives Tur = "S".
                        Tur = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                        ' Keeps the text after the first tab; the same pair of steps, take up to
                        ' the next tab and then cut past it, repeats for each field below.
                        ' Example: "S<tab>12<tab>A-01<tab>Kalem" leaves "12<tab>A-01<tab>Kalem",
                        ' from which v(1) becomes "12" and the rest "A-01<tab>Kalem".
                        sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                        ' Adet counts every non-empty line that got past the type split, including
                        ' lines whose letter matches no Case and so insert nothing; the closing
                        ' message therefore reports lines read, not rows stored.
                        Adet = Adet + 1
                        Button1.Text = "Alınan Kart (" & Tur & ") :" & CStr(Adet)
                        ' Clearing resets all 21 slots to Nothing, so a short line cannot reuse
                        ' fields left by a longer line before it; an unset field becomes an empty
                        ' text through & and 0 through Val.
                        Array.Clear(v, 0, v.Length)
                        Select Case Tur
                            Case "T"
                                Try
                                    ' T lines carry two fields. When the first has no tab after
                                    ' it, Mid raises, the empty Catch swallows it and both fields
                                    ' stay Nothing, which the defaults below then replace.
                                    v(1) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(2) = Trim(sSatir)
                                Catch exx As Exception
                                End Try
                                ' Blank fields, including those left unset by a parse failure, get
                                ' fixed placeholder texts, so the inserted row has both a_depo and
                                ' a_per filled.
                                If Trim(v(1)) = "" Then v(1) = "Tanimsiz Depo"
                                If Trim(v(2)) = "" Then v(2) = "Tanimsiz Personel"
                                SQL = ""
                                SQL = "INSERT INTO tbl_pdatanim"
                                SQL = SQL & " (a_depo, a_per)"
                                SQL = SQL & " VALUES ("
                                SQL = SQL & " '" & Tirnak(v(1)) & "', "
                                SQL = SQL & " '" & Tirnak(v(2)) & "' "
                                SQL = SQL & " )"

                                ' A rejected T insert is dropped without a sound, while the other
                                ' cases beep; in every case the loop carries on with the next line
                                ' and Hata stays False.
                                Try
                                    XCMT = New SqlCeCommand(SQL, CN)
                                    ' A CommandTimeout of 0 means no time limit in ADO.NET; each
                                    ' insert in this file uses the same setting.
                                    XCMT.CommandTimeout = 0
                                    RC = XCMT.ExecuteNonQuery
                                Catch ex As Exception
                                End Try
                            Case "D"
                                Try
                                    ' A parse failure here only beeps and leaves the unread fields
                                    ' as Nothing; the insert below still runs with whatever was
                                    ' filled.
                                    v(1) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(2) = Trim(sSatir)
                                Catch ex As Exception
                                    Beep()
                                End Try

                                SQL = ""
                                SQL = "INSERT INTO tbl_depo (a_id, a_adi)"
                                SQL = SQL & " VALUES ("
                                ' Val reads leading digits and stops at the first other character,
                                ' so "12a" gives 12 and an empty field gives 0, which still
                                ' inserts a depot row with id 0.
                                SQL = SQL & " " & Val(Trim(v(1))) & ", "
                                SQL = SQL & " '" & Tirnak(v(2)) & "' "
                                SQL = SQL & " )"

                                Try
                                    XCMT = New SqlCeCommand(SQL, CN)
                                    XCMT.CommandTimeout = 0
                                    RC = XCMT.ExecuteNonQuery
                                Catch ex As Exception
                                End Try
                            Case "C"
                                Try
                                    ' C lines need 20 fields after the letter, 20 tabs in all.
                                    ' Parsing stops at the first field with no tab after it, the
                                    ' beep sounds, and that field and all later ones stay Nothing;
                                    ' the twentieth field is the whole remainder, so any extra
                                    ' tabs end up inside v(20).
                                    v(1) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(2) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(3) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(4) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(5) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(6) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(7) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(8) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(9) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(10) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(11) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(12) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(13) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(14) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(15) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(16) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(17) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(18) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(19) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(20) = Trim(sSatir)
                                Catch ex As Exception
                                    Beep()
                                End Try

                                SQL = ""
                                ' Mapping: v(1) is a_id; v(2) to v(11) are the text columns a_kod
                                ' through a_vd; v(12) to v(16) are the numbers a_bbakiye through
                                ' a_rsira; then fixed values for a_rugra and a_guncel; and v(17)
                                ' to v(20) fill a_son, a_sonk, a_risk and a_risklim.
                                SQL = "INSERT INTO tbl_mcari"
                                SQL = SQL & " (a_id, a_kod, a_adi, a_fadres1, a_fadres2, a_fadres3, "
                                SQL = SQL & "  a_ftel, a_ffax, a_fgsm, "
                                SQL = SQL & "  a_vn, a_vd, "
                                SQL = SQL & "  a_bbakiye, a_abakiye, a_bakiye, "
                                SQL = SQL & "  a_isk, a_rsira, "
                                SQL = SQL & "  a_rugra, a_guncel, "
                                SQL = SQL & "  a_son, a_sonk, a_risk, a_risklim)"
                                SQL = SQL & " VALUES ("
                                SQL = SQL & " " & Val(v(1)) & ", "
                                SQL = SQL & " '" & Tirnak(v(2)) & "', "
                                SQL = SQL & " '" & Tirnak(v(3)) & "', "
                                SQL = SQL & " '" & Tirnak(v(4)) & "', "
                                SQL = SQL & " '" & Tirnak(v(5)) & "', "
                                SQL = SQL & " '" & Tirnak(v(6)) & "', "
                                SQL = SQL & " '" & Tirnak(v(7)) & "', "
                                SQL = SQL & " '" & Tirnak(v(8)) & "', "
                                SQL = SQL & " '" & Tirnak(v(9)) & "', "
                                SQL = SQL & " '" & Tirnak(v(10)) & "', "
                                SQL = SQL & " '" & Tirnak(v(11)) & "', "
                                SQL = SQL & " " & Val(v(12)) & ", "
                                SQL = SQL & " " & Val(v(13)) & ", "
                                SQL = SQL & " " & Val(v(14)) & ", "
                                SQL = SQL & " " & Val(v(15)) & ", "
                                SQL = SQL & " " & Val(v(16)) & ", "
                                ' A kart.dat line never sets a_rugra or a_guncel: they get 'H' and
                                ' 0, and the export in Button3 sends only customers with a_guncel
                                ' = 1, so imported customers stay out of islem.dat until that flag
                                ' becomes 1.
                                SQL = SQL & " 'H', "
                                SQL = SQL & " " & 0 & ", "
                                SQL = SQL & " " & Val(v(17)) & ", "
                                SQL = SQL & " " & Val(v(18)) & " ,"
                                SQL = SQL & " " & Val(v(19)) & " ,"
                                SQL = SQL & " " & Val(v(20)) & " "
                                SQL = SQL & " )"

                                Try
                                    XCMT = New SqlCeCommand(SQL, CN)
                                    XCMT.CommandTimeout = 0
                                    RC = XCMT.ExecuteNonQuery
                                Catch ex As Exception
                                    Beep()
                                End Try
                            Case "S"
                                Try
                                    ' S lines need 17 fields after the letter; as with C, parsing
                                    ' stops at the first field with no tab after it and the fields
                                    ' from there on stay Nothing.
                                    v(1) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(2) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(3) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(4) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(5) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(6) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(7) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(8) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(9) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(10) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(11) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(12) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(13) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(14) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(15) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(16) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(17) = Trim(sSatir)
                                Catch ex As Exception
                                    Beep()
                                End Try

                                SQL = ""
                                ' Mapping: v(1) a_id, v(2) a_kod, v(3) a_adi, v(4) a_birim, v(5)
                                ' a_barkod, v(6) to v(11) the numbers a_sisk through a_ofiyat3,
                                ' v(15) a_okod, v(16) a_grup1 and v(17) a_afiyat.
                                SQL = "INSERT INTO tbl_mstok"
                                SQL = SQL & " (a_id, a_kod, a_adi, a_birim, a_barkod, a_sisk, a_skdv, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_giren, a_cikan, a_kalan, a_okod, a_grup1, a_afiyat)"
                                SQL = SQL & " VALUES ("
                                SQL = SQL & " " & Val(v(1)) & ", "
                                SQL = SQL & " '" & Tirnak(v(2)) & "', "
                                SQL = SQL & " '" & Tirnak(v(3)) & "', "
                                SQL = SQL & " '" & Tirnak(v(4)) & "', "
                                SQL = SQL & " '" & Tirnak(v(5)) & "', "
                                SQL = SQL & " " & Val(v(6)) & ", "
                                SQL = SQL & " " & Val(v(7)) & ", "
                                SQL = SQL & " " & Val(v(8)) & ", "
                                SQL = SQL & " " & Val(v(9)) & ", "
                                SQL = SQL & " " & Val(v(10)) & ", "
                                SQL = SQL & " " & Val(v(11)) & ", "
                                ' v(14) is written both as a_giren and as a_kalan, with a_cikan
                                ' set to 0 between them, so a new card starts with the two equal;
                                ' v(14) = "25" gives 25, 0 and 25.
                                SQL = SQL & " " & Val(v(14)) & ", "
                                SQL = SQL & " " & 0 & ", "
                                SQL = SQL & " " & Val(v(14)) & ", "
                                SQL = SQL & " '" & Tirnak(v(15)) & "', "
                                SQL = SQL & " '" & Tirnak(v(16)) & "', "
                                SQL = SQL & " " & Val(v(17)) & " "
                                SQL = SQL & " )"
                                Try
                                    XCMT = New SqlCeCommand(SQL, CN)
                                    XCMT.CommandTimeout = 0
                                    RC = XCMT.ExecuteNonQuery
                                Catch ex As Exception
                                    Beep()
                                End Try
                                SQL = ""
                                ' The same stock id also goes into tbl_001_stok with barcode v(5),
                                ' code v(2), name v(3), price v(8) and a_sayim 0; Button4 writes a
                                ' count line only for rows whose a_sayim is above zero, so a fresh
                                ' card stays out of sayim.dat until its a_sayim is raised.
                                SQL = "INSERT INTO tbl_001_stok"
                                SQL = SQL & " (a_id, a_barkod, a_kod, a_adi, a_sayim, a_sfiyat)"
                                SQL = SQL & " VALUES ("
                                SQL = SQL & "  " & Val(v(1)) & " ,"
                                SQL = SQL & " '" & Tirnak(v(5)) & "',"
                                SQL = SQL & " '" & Tirnak(v(2)) & "',"
                                SQL = SQL & " '" & Tirnak(v(3)) & "',"
                                SQL = SQL & " 0, "
                                SQL = SQL & " " & Val(v(8)) & " "
                                SQL = SQL & " )"
                                Try
                                    XCMT = New SqlCeCommand(SQL, CN)
                                    XCMT.CommandTimeout = 0
                                    RC = XCMT.ExecuteNonQuery
                                Catch ex As Exception
                                    Beep()
                                End Try
                            Case "B"
                                Try
                                    ' B lines need 7 fields after the letter; a missing tab stops
                                    ' parsing with a beep, as in the other cases.
                                    v(1) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(2) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(3) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(4) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(5) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(6) = Trim(Mid(sSatir, 1, InStr(sSatir, vbTab) - 1))
                                    sSatir = Mid(sSatir, InStr(sSatir, vbTab) + 1, Len(sSatir))
                                    v(7) = Trim(sSatir)
                                Catch ex As Exception
                                    Beep()
                                End Try

                                SQL = ""
                                ' Mapping: v(1) a_id, v(2) a_barkod, v(4) a_birim, and v(5), v(6),
                                ' v(7) as the numbers a_carpan, a_sfiyat and a_kur_id.
                                SQL = "INSERT INTO tbl_barkod (a_id, a_barkod, a_birim, a_carpan, a_sfiyat, a_kur_id)"
                                SQL = SQL & " VALUES ("
                                SQL = SQL & "  " & Val(v(1)) & " ,"
                                SQL = SQL & " '" & Tirnak(v(2)) & "',"
                                SQL = SQL & " '" & Tirnak(v(4)) & "',"
                                SQL = SQL & "  " & Val(v(5)) & " ,"
                                SQL = SQL & "  " & Val(v(6)) & " ,"
                                SQL = SQL & "  " & Val(v(7)) & " "
                                SQL = SQL & " )"
                                Try
                                    XCMT = New SqlCeCommand(SQL, CN)
                                    XCMT.CommandTimeout = 0
                                    RC = XCMT.ExecuteNonQuery
                                Catch ex As Exception
                                    Beep()
                                End Try

                        End Select
                    End If
                Loop Until sSatir Is Nothing
                oReader.Close()
            End Using

        Catch ex As Exception
            ' Any exception outside the per-case Try blocks, such as a line with no tab or a read
            ' error, lands here: the message is shown, Hata becomes True and the loop is left, so
            ' the remaining lines are not read.
            Hata = True
            MsgBox(ex.Message)
        End Try
        ' The connection is released before the summary appears, whatever the outcome of the read.
        CN.Close()
        CN.Dispose()
        Button1.Text = itm
        Cursor.Current = System.Windows.Forms.Cursors.Default
        If LNG = "E" Then
            MsgBox("Total : " & CStr(Adet) & " records transferred", , "Read the Data")
        Else
            MsgBox("Toplam : " & CStr(Adet) & " adet kayıt alındı", , "Veri Oku")
        End If
        ' The file is deleted after the message only when the read reached its end, so another
        ' import after a complete read needs a new file.
        If Not Hata Then System.IO.File.Delete("\e-yaz\kart.dat")
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim tmp As String
        Dim Fatirs As New DataTable
        Dim Fatir As New DataTable
        Dim Cari As New DataTable
        Dim Stoklar As New DataTable
        Dim tahsilat As New DataTable

        Dim SQL As String = ""
        Dim sss As Long = 0
        Dim ssss As Long = 0
        Dim tmpz As String = ""
        Dim sTur As String
        Dim t As String
        Dim Streamer As System.IO.StreamWriter
        Dim b As Long = 0
        Dim c As Long = 0
        Dim h As Long = 0
        Dim d As Long = 0
        Dim ln As Long = 0


        tmp = ""
        sTur = ""
        t = ""
        t = Button3.Text
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' False truncates any islem.dat already present; the writer stays open until every section
        ' has been written and is closed just before the summary.
        Streamer = New System.IO.StreamWriter("\e-yaz\islem.dat", False)

        SQL = ""
        SQL = "SELECT a_id, a_kod, a_adi, a_fadres1, a_fadres2, a_fadres3, a_ftel, a_ffax, a_fgsm, a_vn, a_vd "
        SQL = SQL & " FROM tbl_mcari "
        SQL = SQL & " WHERE(a_guncel = 1)"
        Cari = SQL_TABLO(SQL, "cari")

        For d = 0 To Cari.Rows.Count - 1
            sTur = "@C"
            ' The field order of each line follows these NULA calls, and here it matches the
            ' SELECT list, so an @C line is the tag plus eleven tab-separated values.
            sTur = sTur & vbTab & NULA(Cari, d, "a_id")
            sTur = sTur & vbTab & NULA(Cari, d, "a_kod")
            sTur = sTur & vbTab & NULA(Cari, d, "a_adi")
            sTur = sTur & vbTab & NULA(Cari, d, "a_fadres1")
            sTur = sTur & vbTab & NULA(Cari, d, "a_fadres2")
            sTur = sTur & vbTab & NULA(Cari, d, "a_fadres3")
            sTur = sTur & vbTab & NULA(Cari, d, "a_ftel")
            sTur = sTur & vbTab & NULA(Cari, d, "a_ffax")
            sTur = sTur & vbTab & NULA(Cari, d, "a_fgsm")
            sTur = sTur & vbTab & NULA(Cari, d, "a_vn")
            sTur = sTur & vbTab & NULA(Cari, d, "a_vd")
            Streamer.WriteLine(sTur)
        Next d

        SQL = ""
        SQL = SQL & "SELECT a_id, a_kod, a_adi, a_birim, a_barkod, a_sisk, a_skdv, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, "
        SQL = SQL & " a_okod, a_afiyat"
        SQL = SQL & " FROM tbl_mstok "
        SQL = SQL & " WHERE(a_guncel = 1)"

        Stoklar = SQL_TABLO(SQL, "Stok")

        For d = 0 To Stoklar.Rows.Count - 1
            sTur = "@STK"
            ' An @STK line is the tag plus thirteen values, ending with a_okod and a_afiyat; stock
            ' quantities such as a_giren and a_kalan are not part of it.
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_id")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_kod")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_adi")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_birim")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_barkod")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_sisk")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_skdv")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_sfiyat")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_ofiyat1")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_ofiyat2")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_ofiyat3")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_okod")
            sTur = sTur & vbTab & NULA(Stoklar, d, "a_afiyat")
            Streamer.WriteLine(sTur)
        Next d

        SQL = ""
        SQL = "SELECT a_tur, a_id, a_cid, a_tarih, a_ack, a_tutar, a_belge, a_saat, a_stur, a_vtarih, a_borclu, a_banka, a_sube"
        SQL = SQL & " FROM tbl_mnakitgc"

        ' No WHERE clause, so every tbl_mnakitgc row is exported at each run.
        tahsilat = SQL_TABLO(SQL, "tahsil")

        For ln = 0 To tahsilat.Rows.Count - 1

            ' The @T order differs from the SELECT list: a_belge is written before a_ack, and
            ' a_saat after a_vtarih, so the layout is tur, id, cid, tarih, belge, ack, tutar,
            ' stur, vtarih, saat, borclu, banka and sube.
            sTur = "@T"
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_tur")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_id")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_cid")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_tarih")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_belge")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_ack")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_tutar")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_stur")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_vtarih")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_saat")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_borclu")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_banka")
            sTur = sTur & vbTab & NULA(tahsilat, ln, "a_sube")
            Streamer.WriteLine(sTur)

        Next ln

        'SATIS ----------------------------------------------------------------
        SQL = ""
        ' Sales documents with a_tur 10, in id order. Each header line carries twelve values: tur,
        ' id, cid, tarih, belge, tkdv, tisk, tara, ttop, ack, isk and saat.
        SQL = "SELECT a_tur, a_id, a_cid, a_tarih, a_belge, a_tkdv, a_tisk, a_tara, a_ttop, a_ack, a_isk, a_saat"
        SQL = SQL & " FROM tbl_mfatmas"
        SQL = SQL & " WHERE  a_tur = 10"
        SQL = SQL & " ORDER BY a_tur, a_id"
        Fatirs = SQL_TABLO(SQL, "drmas")
        For c = 0 To Fatirs.Rows.Count - 1
            ' The caption shows the zero-based index of the header being written as progress; the
            ' caption saved in t is restored after the writer is closed.
            Button3.Text = CStr(c)
            tmp = "@M"
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tur")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_id")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_cid")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tarih")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_belge")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tkdv")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tisk")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tara")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_ttop")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_ack")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_isk")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_saat")
            Streamer.WriteLine(tmp)
            ' satir bilgileri
            SQL = ""
            SQL = "SELECT a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_isky1, a_isky2, a_kdvt, a_iskt, a_tutar"
            SQL = SQL & " FROM tbl_mfatdet"
            ' Details are fetched with one query per header, matched by a_tur and a_id, with NULN
            ' giving the bare numbers in the WHERE clause; ORDER BY a_sira keeps the lines in
            ' their stored sequence.
            SQL = SQL & " WHERE (a_tur = " & NULN(Fatirs, c, "a_tur") &
                     ") AND (a_id = " & NULN(Fatirs, c, "a_id") & ")"
            SQL = SQL & " ORDER BY a_sira"
            Fatir = SQL_TABLO(SQL, "drdet")
            For h = 0 To Fatir.Rows.Count - 1
                ' Detail lines put a_isky1 and a_isky2 last, after a_tutar, even though the SELECT
                ' names them after a_isky: tur, id, sira, sid, mik, brfiy, kdvy, isky, kdvt, iskt,
                ' tutar, isky1, isky2. The other detail sections use the same order.
                tmp = "@D"
                tmp = tmp & vbTab & NULA(Fatir, h, "a_tur")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_id")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_sira")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_sid")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_mik")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_brfiy")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_kdvy")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_kdvt")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_iskt")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_tutar")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky1")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky2")
                Streamer.WriteLine(tmp)
            Next h
        Next c
        'SATIS IADE ----------------------------------------------------------------
        SQL = ""
        SQL = "SELECT a_tur, a_id, a_cid, a_tarih, a_belge, a_tkdv, a_tisk, a_tara, a_ttop, a_ack, a_isk, a_saat"
        SQL = SQL & " FROM tbl_mfatmas"
        SQL = SQL & " WHERE  a_tur = 11"
        SQL = SQL & " ORDER BY a_tur, a_id"
        Fatirs = SQL_TABLO(SQL, "drmas")
        ' This section runs on b rather than c, so c still holds the tur 10 count when sss is
        ' taken after this loop.
        For b = 0 To Fatirs.Rows.Count - 1
            Button3.Text = CStr(b)
            tmp = "@P"
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_tur")
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_id")
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_cid")
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_tarih")
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_belge")
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_tkdv")
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_tisk")
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_tara")
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_ttop")
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_ack")
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_isk")
            tmp = tmp & vbTab & NULA(Fatirs, b, "a_saat")
            Streamer.WriteLine(tmp)
            ' satir bilgileri
            SQL = ""
            SQL = "SELECT a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_isky1, a_isky2 , a_kdvt, a_iskt, a_tutar"
            SQL = SQL & " FROM tbl_mfatdet"
            SQL = SQL & " WHERE (a_tur = " & NULN(Fatirs, b, "a_tur") &
                     ") AND (a_id = " & NULN(Fatirs, b, "a_id") & ")"
            SQL = SQL & " ORDER BY a_sira"
            Fatir = SQL_TABLO(SQL, "drdet")
            For h = 0 To Fatir.Rows.Count - 1
                tmp = "@R"
                tmp = tmp & vbTab & NULA(Fatir, h, "a_tur")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_id")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_sira")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_sid")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_mik")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_brfiy")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_kdvy")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_kdvt")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_iskt")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_tutar")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky1")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky2")
                Streamer.WriteLine(tmp)
            Next h
        Next b

        ' Perakende satış fişi aktar

        sss = c
        SQL = ""
        ' For a_tur 17, 54 and 33 the query returns '' As a_saat, which gives these header lines
        ' the same twelve-value layout as tur 10 and 11, with an empty last field.
        SQL = "SELECT a_tur, a_id, a_cid, a_tarih, a_belge, a_tkdv, a_tisk, a_tara, a_ttop, a_ack, a_isk, '' As a_saat"
        SQL = SQL & " FROM tbl_mfatmas"
        SQL = SQL & " WHERE  a_tur = 17"
        SQL = SQL & " ORDER BY a_tur, a_id"
        Fatirs = SQL_TABLO(SQL, "drmas")
        For c = 0 To Fatirs.Rows.Count - 1
            Button3.Text = CStr(c)
            tmp = "@A"
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tur")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_id")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_cid")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tarih")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_belge")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tkdv")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tisk")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tara")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_ttop")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_ack")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_isk")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_saat")
            Streamer.WriteLine(tmp)
            ' satir bilgileri
            SQL = ""
            SQL = "SELECT a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_isky1, a_isky2, a_kdvt, a_iskt, a_tutar"
            SQL = SQL & " FROM tbl_mfatdet"
            SQL = SQL & " WHERE (a_tur = " & NULN(Fatirs, c, "a_tur") &
                     ") AND (a_id = " & NULN(Fatirs, c, "a_id") & ")"
            SQL = SQL & " ORDER BY a_sira"
            Fatir = SQL_TABLO(SQL, "drdet")
            For h = 0 To Fatir.Rows.Count - 1
                tmp = "@B"
                tmp = tmp & vbTab & NULA(Fatir, h, "a_tur")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_id")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_sira")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_sid")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_mik")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_brfiy")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_kdvy")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_kdvt")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_iskt")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_tutar")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky1")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky2")
                Streamer.WriteLine(tmp)
            Next h
        Next c

        'Perakende satisiade  fişi 

        SQL = ""
        SQL = "SELECT a_tur, a_id, a_cid, a_tarih, a_belge, a_tkdv, a_tisk, a_tara, a_ttop, a_ack, a_isk, '' As a_saat"
        SQL = SQL & " FROM tbl_mfatmas"
        SQL = SQL & " WHERE  a_tur = 54"
        SQL = SQL & " ORDER BY a_tur, a_id"
        Fatirs = SQL_TABLO(SQL, "drmas")
        For c = 0 To Fatirs.Rows.Count - 1

            Button3.Text = CStr(c)
            ' Same shape as the sections above, for a_tur 54 with tags @K and @L; its loop leaves
            ' c at this section's header count, which ssss takes next.
            tmp = "@K"
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tur")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_id")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_cid")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tarih")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_belge")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tkdv")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tisk")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tara")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_ttop")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_ack")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_isk")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_saat")
            Streamer.WriteLine(tmp)
            ' satir bilgileri
            SQL = ""
            SQL = "SELECT a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_isky1, a_isky2, a_kdvt, a_iskt, a_tutar"
            SQL = SQL & " FROM tbl_mfatdet"
            SQL = SQL & " WHERE (a_tur = " & NULN(Fatirs, c, "a_tur") &
                     ") AND (a_id = " & NULN(Fatirs, c, "a_id") & ")"
            SQL = SQL & " ORDER BY a_sira"

            Fatir = SQL_TABLO(SQL, "drdet")
            For h = 0 To Fatir.Rows.Count - 1
                tmp = "@L"
                tmp = tmp & vbTab & NULA(Fatir, h, "a_tur")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_id")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_sira")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_sid")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_mik")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_brfiy")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_kdvy")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_kdvt")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_iskt")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_tutar")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky1")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky2")
                Streamer.WriteLine(tmp)
            Next h
        Next c


        'ALIŞ ----------------------------------------------------------------
        ssss = c
        SQL = ""
        SQL = "SELECT a_tur, a_id, a_cid, a_tarih, a_belge, a_tkdv, a_tisk, a_tara, a_ttop, a_ack, a_isk, '' As a_saat"
        SQL = SQL & " FROM tbl_mfatmas"
        SQL = SQL & " WHERE  a_tur = 33"
        SQL = SQL & " ORDER BY a_tur, a_id"
        Fatirs = SQL_TABLO(SQL, "drmas")
        For c = 0 To Fatirs.Rows.Count - 1
            Button3.Text = CStr(c)
            ' Purchase documents with a_tur 33 use tags @E and @F; after this loop c holds their
            ' header count for the summary.
            tmp = "@E"
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tur")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_id")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_cid")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tarih")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_belge")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tkdv")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tisk")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_tara")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_ttop")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_ack")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_isk")
            tmp = tmp & vbTab & NULA(Fatirs, c, "a_saat")
            Streamer.WriteLine(tmp)
            ' satir bilgileri
            SQL = ""
            SQL = "SELECT a_tur, a_id, a_sira, a_sid, a_mik, a_brfiy, a_kdvy, a_isky, a_isky1, a_isky2, a_kdvt, a_iskt, a_tutar"
            SQL = SQL & " FROM tbl_mfatdet"
            SQL = SQL & " WHERE (a_tur = " & NULN(Fatirs, c, "a_tur") &
                     ") AND (a_id = " & NULN(Fatirs, c, "a_id") & ")"
            SQL = SQL & " ORDER BY a_sira"
            Fatir = SQL_TABLO(SQL, "drdet")
            For h = 0 To Fatir.Rows.Count - 1
                tmp = "@F"
                tmp = tmp & vbTab & NULA(Fatir, h, "a_tur")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_id")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_sira")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_sid")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_mik")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_brfiy")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_kdvy")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_kdvt")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_iskt")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_tutar")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky1")
                tmp = tmp & vbTab & NULA(Fatir, h, "a_isky2")
                Streamer.WriteLine(tmp)
            Next h
        Next c
        Streamer.Close()
        Button3.Text = t
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' A VB For loop leaves its variable at Rows.Count after the last pass, and at 0 when there
        ' is no row. So sss holds the tur 10 header count, b the tur 11 count, ln the @T count,
        ' ssss the count taken after the tur 54 loop and c the tur 33 count; detail lines are not
        ' counted. Example: three tur 10 headers run c from 0 to 2 and leave it at 3.
        t = "Top.Satış : " & CStr(sss) & " Adet" & vbCrLf
        t = t & "Per.Satış : " & CStr(b) & " Adet" & vbCrLf
        t = t & "Tahsilat  : " & CStr(ln) & " Adet" & vbCrLf
        t = t & "Alış Fat. : " & CStr(ssss) & " Adet" & vbCrLf
        t = t & "A.Sipariş : " & CStr(c) & " Adet" & vbCrLf
        If LNG = "E" Then
            MsgBox(t & " Records Transferred", , "islem.dat")
        Else
            MsgBox(t & " kayıt aktarıldı", , "islem.dat")
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    Private Sub aktar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' PictureBox1's designer position is multiplied by METRIK each time this form loads, and
        ' then Lisan applies the captions for LNG.
        PictureBox1.Left = PictureBox1.Left * METRIK
        PictureBox1.Top = PictureBox1.Top * METRIK
        Call Lisan(LNG)
    End Sub

    ''' <summary>
    ''' Only "E" has a Case, so any other value leaves every designer caption as it is; the handlers
    ''' likewise show their non-English messages for any LNG other than "E".
    ''' </summary>
    Public Sub Lisan(ByVal L As String)
        Select Case L
            Case "E"
                Me.Text = "Data Transfer"
                Button1.Text = "Import Cards   <----"
                Button3.Text = "Export Transactions   ---->"
                Button4.Text = "Export Counting"
                Button5.Text = "Export Transfers"
                Button6.Text = "Start the Wireless Synchronization"
                CheckBox1.Text = "Stock"
                CheckBox2.Text = "Current"
                CheckBox3.Text = "Warehouse"
                Label2.Text = "Not:"
                MenuItem1.Text = "Menu"
                MenuItem2.Text = "Open Keyboard"
                MenuItem3.Text = "Close Keyboard"
                Button2.Text = "Exit"

        End Select
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim T As String
        Dim SQL As String = ""
        Dim Veri As New DataTable

        Dim TXT As String = ""
        Dim Streamer As System.IO.StreamWriter
        Dim i As Long = 0
        Dim d As Long = 0
        Dim Satir As String
        Dim itm As String = ""
        T = ""

        Satir = ""

        SQL = ""
        SQL = "Select a_id, a_barkod, a_sayim "
        SQL = SQL & " From tbl_001_stok "
        Veri = SQL_TABLO(SQL, "T")
        Streamer = New System.IO.StreamWriter("\e-yaz\sayim.dat", False)
        For i = 0 To Veri.Rows.Count - 1
            ' Rows with an a_sayim of zero or below produce no line, since the write sits in the
            ' Else branch; a count of 3 writes "id<tab>barcode<tab>3", and a count of 0 writes
            ' nothing.
            If NULD(Veri, i, "a_sayim") <= 0 Then
            Else
                Satir = ""
                Satir = NULA(Veri, i, "a_id")
                Satir = Satir & vbTab & NULA(Veri, i, "a_barkod")
                Satir = Satir & vbTab & NULA(Veri, i, "a_sayim")
                Streamer.WriteLine(Satir)
            End If
        Next i

        SQL = ""
        SQL = "SELECT a_id, a_barkod "
        SQL = SQL & " From tbl_001_stok "
        SQL = SQL & " Where a_guncel = 1"
        ' The same table is read a second time with its own filter, so a row can appear both as a
        ' count line and as an @G line.
        Veri = SQL_TABLO(SQL, "veri")
        For d = 0 To Veri.Rows.Count - 1
            Satir = "@G"
            Satir = Satir & vbTab & NULA(Veri, d, "a_id")
            Satir = Satir & vbTab & NULA(Veri, d, "a_barkod")
            Streamer.WriteLine(Satir)
        Next d
        Streamer.Close()
        ' i is left at the row count of the first query, so the message reports all tbl_001_stok
        ' rows scanned, counted or not; ten rows with four counted still show 10, and the @G lines
        ' are not included.
        If LNG = "E" Then
            MsgBox("Total : " & CStr(i) & " Records Transferred", , "sayim.dat")
        Else
            MsgBox("Toplam : " & CStr(i) & " adet kayıt yazıldı", , "sayim.dat")
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim T As String
        Dim SQL As String = ""
        Dim Veris As New DataTable
        Dim Veri As New DataTable

        Dim TXT As String = ""
        Dim Streamer As System.IO.StreamWriter
        Dim i As Long = 0
        Dim d As Long = 0
        Dim Satir As String = ""
        Dim itm As String = ""
        T = ""
        Satir = ""

        SQL = ""
        SQL = "Select a_id, a_tarih, a_gdep, a_cdep "
        SQL = SQL & " From tbl_drmas "
        Veris = SQL_TABLO(SQL, "drmas")

        Streamer = New System.IO.StreamWriter("\e-yaz\dtrans.dat", False)
        For i = 0 To Veris.Rows.Count - 1
            Satir = "@M"
            Satir = Satir & vbTab & NULA(Veris, i, "a_id")
            Satir = Satir & vbTab & NULA(Veris, i, "a_tarih")
            Satir = Satir & vbTab & NULA(Veris, i, "a_gdep")
            Satir = Satir & vbTab & NULA(Veris, i, "a_cdep")
            Streamer.WriteLine(Satir)
            SQL = ""
            SQL = "Select a_id, a_sid, a_mik "
            SQL = SQL & " From tbl_drdet "
            ' Val turns the header id text into a bare number for the WHERE clause; text that does
            ' not start with digits gives 0 and so matches details whose a_id is 0.
            SQL = SQL & " Where  a_id = " & Val(NULA(Veris, i, "a_id")) & ""
            Veri = SQL_TABLO(SQL, "drdet")
            For d = 0 To Veri.Rows.Count - 1
                Satir = "@D"
                Satir = Satir & vbTab & NULA(Veri, d, "a_sid")
                Satir = Satir & vbTab & NULA(Veri, d, "a_mik")
                Streamer.WriteLine(Satir)
            Next d
        Next i
        Streamer.Close()
        ' i ends equal to the number of headers, so the message counts @M lines only.
        If LNG = "E" Then
            MsgBox("Total : " & CStr(i) & " Records Transferred", , "dtrans.dat")
        Else
            MsgBox("Toplam : " & CStr(i) & " adet kayıt yazıldı", , "dtrans.dat")
        End If
    End Sub

    ''' <summary>
    ''' Menu item captioned Open Keyboard: setting Enabled to True brings up inputPanel1.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.inputPanel1.Enabled = True
    End Sub

    ''' <summary>
    ''' Menu item captioned Close Keyboard: setting Enabled to False puts inputPanel1 away.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Me.inputPanel1.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs a query over TCP. Connects to server on port sport, sends SQ, then reads replies of up
    ''' to 512 bytes and answers each with OK. The first reply names the columns and each later
    ''' reply fills one row; a reply equal to STOP, a closed connection or a failed read ends the
    ''' exchange and returns the table built so far, whose columns are all text.
    ''' </summary>
    Public Function SQL_Al(ByVal server As String, ByVal sport As String, ByVal SQ As String, ByVal TBL_ADI As String) As DataTable
        Dim i As Long = 0
        Dim k As Long = 0
        Dim b As Long = 0
        Dim Counte As Integer = 0
        Dim KOLON As Integer = 0
        Dim BuySave As Integer = 0
        Dim Responses As Integer = 0
        Dim resp As String = ""
        Dim str1 As String = ""
        Dim Bytes(512) As Byte
        Dim Tabl As New DataTable(TBL_ADI)
        Dim xSTR As String = ""
        Dim TcpClient1 As System.Net.Sockets.TcpClient = Nothing

        Try
            ' Val gives 0 for a port text that does not start with digits.
            Dim port1 As Integer = Val(sport)
            TcpClient1 = New System.Net.Sockets.TcpClient(server, port1)
            Dim NetworkStream1 As System.Net.Sockets.NetworkStream = TcpClient1.GetStream()
            ' ASCII encoding turns characters outside ASCII, such as Turkish letters, into '?',
            ' both in the statement sent here and in the replies decoded below.
            Dim WriteBuffer As [Byte]() = System.Text.Encoding.ASCII.GetBytes(SQ)
            NetworkStream1.Write(WriteBuffer, 0, WriteBuffer.Length)
            ' Each Read is handled as one whole message, so the peer has to send one message per
            ' read; the OK after each message keeps both sides in step. A message longer than 512
            ' bytes arrives in parts, and each part is then handled as a separate message.
            Counte = NetworkStream1.Read(Bytes, 0, 512)
            k = 0
            Do While Counte > 0
                resp = System.Text.Encoding.ASCII.GetString(Bytes, 0, Counte)
                Responses = Responses + 1
                ' STOP is only recognised when it arrives alone in one read; STOP inside a longer
                ' read is parsed as data.
                If resp = "STOP" Then
                    NetworkStream1.Close()
                    TcpClient1.Close()
                    Return Tabl
                End If
                If resp = "" Then
                Else
                    ' Header parse: each tab closes a column name, so "a_id<tab>a_kod<tab>" yields
                    ' columns a_id and a_kod; text after the last tab is not added and stays in
                    ' xSTR, where it becomes the start of the next value.
                    If Responses = 1 Then
                        For k = 1 To Len(resp)
                            If Mid(resp, k, 1) = vbTab Then
                                Tabl.Columns.Add(Trim(xSTR))
                                xSTR = ""
                            Else
                                xSTR = xSTR & Mid(resp, k, 1)
                            End If
                        Next k
                    Else
                        ' Row parse: a new row is added, then each tab-closed value goes into the
                        ' next column by position, so "5<tab>X1<tab>" sets a_id to "5" and a_kod
                        ' to "X1". Fewer values leave the later cells as DBNull, and more values
                        ' than columns make the indexer raise, which neither Catch clause below
                        ' handles.
                        KOLON = 0
                        Tabl.Rows.Add()
                        For k = 1 To Len(resp)
                            If Mid(resp, k, 1) = vbTab Then
                                Tabl.Rows(Tabl.Rows.Count - 1)(KOLON) = Trim(xSTR)
                                KOLON = KOLON + 1
                                xSTR = ""
                            Else
                                xSTR = xSTR & Mid(resp, k, 1)
                            End If
                        Next k
                    End If
                End If
                ' The OK goes back after each message, including the header, and the next read
                ' waits for the peer's following message.
                Dim resq As [Byte]() = System.Text.Encoding.ASCII.GetBytes("OK")
                NetworkStream1.Write(resq, 0, resq.Length)
                Try
                    ' A read that raises after an OK ends the exchange without a message and
                    ' returns the rows gathered so far.
                    Counte = NetworkStream1.Read(Bytes, 0, 512)
                Catch ex As Exception
                    NetworkStream1.Close()
                    TcpClient1.Close()
                    Return Tabl
                End Try
                k = k + 1
            Loop
            NetworkStream1.Close()
            TcpClient1.Close()
        Catch e As System.ArgumentNullException
        Catch e As System.Net.Sockets.SocketException
            ' A socket failure, such as a refused connection, is shown to the user, and the
            ' function then returns the table as it stands, which may have no columns at all.
            MsgBox(e.Message.ToString())
        Finally
            ' Finally closes the client on every way out, including the early Return statements
            ' inside the loop.
            If TcpClient1 IsNot Nothing Then TcpClient1.Close()
        End Try
        Return Tabl
    End Function

    ''' <summary>
    ''' Sends one statement and reads one reply: OK or STOP gives True, HATA gives False, and any
    ''' other text, an empty read or a caught ArgumentNullException falls through to the final
    ''' False. The Do body runs at most once, because each path in it returns or reaches Exit Do; a
    ''' socket error is shown and gives False.
    ''' </summary>
    Public Function SQL_Gonder(ByVal server As String, ByVal sport As String, ByVal SQ As String) As Boolean
        Dim i As Long = 0
        Dim k As Long = 0
        Dim b As Long = 0
        Dim Counte As Integer = 0
        Dim KOLON As Integer = 0
        Dim BuySave As Integer = 0
        Dim Responses As Integer = 0
        Dim resp As String = ""
        Dim str1 As String = ""
        Dim Bytes(512) As Byte
        Dim xSTR As String = ""
        Dim t As String = ""

        Try
            Dim port1 As Integer = Val(sport)
            Dim TcpClient1 As New System.Net.Sockets.TcpClient(server, port1)
            Dim NetworkStream1 As System.Net.Sockets.NetworkStream = TcpClient1.GetStream()
            Dim WriteBuffer As [Byte]() = System.Text.Encoding.ASCII.GetBytes(SQ)
            NetworkStream1.Write(WriteBuffer, 0, WriteBuffer.Length)
            Counte = NetworkStream1.Read(Bytes, 0, 512)
            k = 0
            Do While Counte > 0
                resp = System.Text.Encoding.ASCII.GetString(Bytes, 0, Counte)
                Responses = Responses + 1
                If resp = "OK" Then
                    NetworkStream1.Close()
                    TcpClient1.Close()
                    Return True
                End If
                If resp = "HATA" Then
                    NetworkStream1.Close()
                    TcpClient1.Close()
                    Return False
                End If
                If resp = "STOP" Then
                    NetworkStream1.Close()
                    TcpClient1.Close()
                    Return True
                End If
                Exit Do
            Loop
            NetworkStream1.Close()
            TcpClient1.Close()
        Catch e As System.ArgumentNullException
        Catch e As System.Net.Sockets.SocketException
            MsgBox(e.Message.ToString())
            Return False
        End Try
        Return False

    End Function


    ''' <summary>
    ''' SQ is read from index 1 up to LN, so SQ(0) is never sent, and each statement waits for its
    ''' reply before the next is written. If the peer closes early, Read returns 0, the outer loop
    ''' ends and the result is False. With LN at 1 or below only SQ(1) is sent, because the first
    ''' reply already meets lk &gt;= LN.
    ''' </summary>
    Public Function SQL_Gonder_Blok(ByVal server As String, ByVal sport As String, ByRef SQ() As String, ByVal LN As Integer) As Boolean
        Dim i As Long = 0
        Dim k As Long = 0
        Dim b As Long = 0
        Dim Counte As Integer = 0
        Dim KOLON As Integer = 0
        Dim BuySave As Integer = 0
        Dim Responses As Integer = 0
        Dim resp As String = ""
        Dim str1 As String = ""
        Dim Bytes(512) As Byte
        Dim xSTR As String = ""
        Dim t As String = ""
        Dim lk As Integer = 0

        Try
            Dim port1 As Integer = Val(sport)
            Dim TcpClient1 As New System.Net.Sockets.TcpClient(server, port1)
            Dim NetworkStream1 As System.Net.Sockets.NetworkStream = TcpClient1.GetStream()
            lk = 0
            Do
                lk = lk + 1
                ' If LN is larger than the upper bound of SQ, SQ(lk) raises
                ' IndexOutOfRangeException, which neither Catch clause here handles.
                Dim WriteBuffer As [Byte]() = System.Text.Encoding.ASCII.GetBytes(SQ(lk))
                NetworkStream1.Write(WriteBuffer, 0, WriteBuffer.Length)
                Counte = NetworkStream1.Read(Bytes, 0, 512)
                k = 0
                Do While Counte > 0
                    resp = System.Text.Encoding.ASCII.GetString(Bytes, 0, Counte)
                    Responses = Responses + 1
                    ' Every reply moves on to the next statement until lk reaches LN. The last
                    ' reply gives the result: OK or STOP is True, anything else (HATA too) False.
                    If resp = "OK" Then
                        If lk >= LN Then
                            NetworkStream1.Close()
                            TcpClient1.Close()
                            Return True
                        End If
                        Exit Do
                    End If
                    If resp = "STOP" Then
                        If lk >= LN Then
                            NetworkStream1.Close()
                            TcpClient1.Close()
                            Return True
                        End If
                        Exit Do
                    End If
                    If lk >= LN Then
                        NetworkStream1.Close()
                        TcpClient1.Close()
                        Return False
                    End If
                    Exit Do
                Loop
            Loop While Counte > 0
            NetworkStream1.Close()
            TcpClient1.Close()
        Catch e As System.ArgumentNullException
        Catch e As System.Net.Sockets.SocketException
            MsgBox(e.Message.ToString())
            Return False
        End Try
        Return False

    End Function
    ''' <summary>
    ''' Wireless synchronisation: for each ticked box the matching local tables are first cleared
    ''' through SQL_KOSN, then refilled on CC from SQL_Tablo_TXT results. CheckBox1 covers tbl_mstok
    ''' and tbl_001_stok, CheckBox2 tbl_mcari and CheckBox3 tbl_depo; tbl_barkod and tbl_pdatanim
    ''' are left as they are. Inserts run one at a time with no transaction, and a failure only
    ''' beeps.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim SQL As String = ""
        Dim Table As New DataTable
        Dim sayac As Integer = 0

        Dim Commandx As SqlCeCommand
        Dim CC As SqlCeConnection
        Dim Rc As Integer
        Dim t As String

        Cursor.Current = Cursors.WaitCursor
        t = Button6.Text

        ' Clearing for all ticked boxes happens before CC is opened and before any source rows are
        ' fetched, so a fetch that returns no rows leaves the ticked tables empty.
        If CheckBox1.Checked Then
            SQL = ""
            SQL = "DELETE "
            SQL = SQL & " From tbl_mstok "
            SQL_KOSN(SQL)
            SQL = ""
            SQL = "DELETE "
            SQL = SQL & " From tbl_001_stok "
            SQL_KOSN(SQL)
        End If
        If CheckBox2.Checked Then
            SQL = ""
            SQL = "DELETE "
            SQL = SQL & " From tbl_mcari "
            SQL_KOSN(SQL)
        End If
        If CheckBox3.Checked Then
            SQL = ""
            SQL = "DELETE "
            SQL = SQL & " From tbl_depo "
            SQL_KOSN(SQL)
        End If

        CC = New SqlCeConnection(B_SQL)
        CC.Open()

        If CheckBox1.Checked Then
            SQL = ""
            SQL = "SELECT  a_id, a_kod, a_adi, a_birim, a_barkod, a_1birim, a_1brmcar, a_2birim, a_2brmcar, a_alkdvor, a_sakdvor, a_aisk, a_sisk, a_giren, a_cikan, a_kalan, a_afiyat, a_sfiyat, "
            SQL = SQL & " a_grup1, a_grup2, a_grup3, a_aon, a_son, a_ofiyat1, a_ofiyat2, a_ofiyat3, a_ofiyat4, a_ofiyat5, a_ofiyat6, a_okod"
            SQL = SQL & " FROM tbl_001_stok"
            Table = SQL_Tablo_TXT(SQL, "STOK")

            For sayac = 0 To Table.Rows.Count - 1
                If LNG = "E" Then
                    ' The caption shows the zero-based sayac over the total, so ten rows show 0 /
                    ' 10 up to 9 / 10; the same form is used for the customer and depot loops.
                    Button6.Text = "Stock Cards : " & CStr(sayac) & " / " & CStr(Table.Rows.Count)
                Else
                    Button6.Text = "Stok Kartları : " & CStr(sayac) & " / " & CStr(Table.Rows.Count)

                End If

                SQL = ""
                ' Same layout as an S line from kart.dat: a_sakdvor fills a_skdv, and a_giren
                ' fills both a_giren and a_kalan with a_cikan set to 0, so a row with a_giren 40
                ' is stored as 40, 0 and 40.
                SQL = "INSERT INTO tbl_mstok"
                SQL = SQL & " ("
                SQL = SQL & " a_id, a_kod, a_adi, a_birim, a_barkod, "
                SQL = SQL & " a_sisk, a_skdv, a_sfiyat, a_ofiyat1, a_ofiyat2, a_ofiyat3, "
                SQL = SQL & " a_giren, a_cikan, a_kalan, a_okod, a_grup1, a_afiyat"
                SQL = SQL & " )"
                SQL = SQL & " VALUES ("
                SQL = SQL & " " & NULN(Table, sayac, "a_id") & ", "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_kod")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_adi")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_birim")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_barkod")) & "', "
                SQL = SQL & " " & NULD(Table, sayac, "a_sisk") & ", "
                SQL = SQL & " " & NULD(Table, sayac, "a_sakdvor") & ", "
                SQL = SQL & " " & NULD(Table, sayac, "a_sfiyat") & ", "
                SQL = SQL & " " & NULD(Table, sayac, "a_ofiyat1") & ", "
                SQL = SQL & " " & NULD(Table, sayac, "a_ofiyat2") & ", "
                SQL = SQL & " " & NULD(Table, sayac, "a_ofiyat3") & ", "
                SQL = SQL & " " & NULD(Table, sayac, "a_giren") & ", "
                SQL = SQL & " " & 0 & ", "
                SQL = SQL & " " & NULD(Table, sayac, "a_giren") & ", "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_okod")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_grup1")) & "', "
                SQL = SQL & " " & NULD(Table, sayac, "a_afiyat") & " "
                SQL = SQL & " )"
                Try
                    Commandx = New SqlCeCommand(SQL, CC)
                    Commandx.CommandTimeout = 0
                    Rc = Commandx.ExecuteNonQuery
                Catch ex As Exception
                    Beep()
                End Try

                ' The same stock id is added to tbl_001_stok with barcode, code, name and price,
                ' and a_sayim 0, so sayim.dat gets no count line for it until that value rises
                ' above zero.
                SQL = ""
                SQL = "INSERT INTO tbl_001_stok"
                SQL = SQL & " (a_id, a_barkod, a_kod, a_adi, a_sayim, a_sfiyat)"
                SQL = SQL & " VALUES ("
                SQL = SQL & "  " & NULN(Table, sayac, "a_id") & " ,"
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_barkod")) & "',"
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_kod")) & "',"
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_adi")) & "',"
                SQL = SQL & " 0, "
                SQL = SQL & " " & NULD(Table, sayac, "a_sfiyat") & " "
                SQL = SQL & " )"
                Try
                    Commandx = New SqlCeCommand(SQL, CC)
                    Commandx.CommandTimeout = 0
                    Rc = Commandx.ExecuteNonQuery
                Catch ex As Exception
                    Beep()
                End Try

            Next
        End If
        If CheckBox2.Checked Then
            SQL = ""
            SQL = "SELECT a_id, a_kod, a_adi, a_fadres1, a_fadres2, a_fadres3, a_ftel, a_ffax, a_fgsm, a_vn, a_vd, a_bbakiye, a_abakiye, a_bakiye, a_iskoran, a_son, a_sonk "
            SQL = SQL & " FROM tbl_001_cari"
            Table = SQL_Tablo_TXT(SQL, "CARI")

            For sayac = 0 To Table.Rows.Count - 1
                If LNG = "E" Then
                    Button6.Text = "Current Account : " & CStr(sayac) & " / " & CStr(Table.Rows.Count)
                Else
                    Button6.Text = "Cari Hesap : " & CStr(sayac) & " / " & CStr(Table.Rows.Count)

                End If
                'CARİ KAYIT
                SQL = ""
                ' a_iskoran fills a_isk and a_rsira takes sayac + 1, so rows are numbered 1, 2, 3
                ' in fetch order; a_rugra and a_guncel get 'H' and 0, and a_risk and a_risklim are
                ' not set here, unlike the C lines of kart.dat.
                SQL = "INSERT INTO tbl_mcari"
                SQL = SQL & " (a_id, a_kod, a_adi, a_fadres1, a_fadres2, a_fadres3, "
                SQL = SQL & "  a_ftel, a_ffax, a_fgsm, "
                SQL = SQL & "  a_vn, a_vd, "
                SQL = SQL & "  a_bbakiye, a_abakiye, a_bakiye, "
                SQL = SQL & "  a_isk, a_rsira, "
                SQL = SQL & "  a_rugra, a_guncel, "
                SQL = SQL & "  a_son, a_sonk)"
                SQL = SQL & " VALUES ("
                SQL = SQL & " " & NULN(Table, sayac, "a_id") & ", "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_kod")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_adi")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_fadres1")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_fadres2")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_fadres3")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_ftel")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_ffax")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_fgsm")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_vn")) & "', "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_vd")) & "', "
                SQL = SQL & " " & NULD(Table, sayac, "a_bbakiye") & ", "
                SQL = SQL & " " & NULD(Table, sayac, "a_abakiye") & ", "
                SQL = SQL & " " & NULD(Table, sayac, "a_bakiye") & ", "
                SQL = SQL & " " & NULN(Table, sayac, "a_iskoran") & ", "
                SQL = SQL & " " & CStr(sayac + 1) & ", "
                SQL = SQL & " 'H', "
                SQL = SQL & " " & 0 & ", "
                SQL = SQL & " " & NULN(Table, sayac, "a_son") & ", "
                SQL = SQL & " " & NULN(Table, sayac, "a_sonk") & " "
                SQL = SQL & " )"
                Try
                    Commandx = New SqlCeCommand(SQL, CC)
                    Commandx.CommandTimeout = 0
                    Rc = Commandx.ExecuteNonQuery
                Catch ex As Exception
                    Beep()
                End Try

            Next
        End If
        If CheckBox3.Checked Then
            SQL = ""
            SQL = "SELECT  a_id, a_kod, a_adi"
            SQL = SQL & " FROM tbl_001_ambar"
            Table = SQL_Tablo_TXT(SQL, "DEPO")
            For sayac = 0 To Table.Rows.Count - 1
                If LNG = "E" Then
                    Button6.Text = "Warehouse Cards : " & CStr(sayac) & " / " & CStr(Table.Rows.Count)
                Else
                    Button6.Text = "Depo Kartları : " & CStr(sayac) & " / " & CStr(Table.Rows.Count)

                End If
                SQL = ""
                ' Depot rows carry only id and name, the same two columns a D line of kart.dat
                ' fills.
                SQL = "INSERT INTO tbl_depo (a_id, a_adi)"
                SQL = SQL & " VALUES ("
                SQL = SQL & " " & NULN(Table, sayac, "a_id") & ", "
                SQL = SQL & " '" & Tirnak(NULA(Table, sayac, "a_adi")) & "' "
                SQL = SQL & " )"

                Try
                    Commandx = New SqlCeCommand(SQL, CC)
                    Commandx.CommandTimeout = 0
                    Rc = Commandx.ExecuteNonQuery
                Catch ex As Exception
                    Beep()
                End Try

            Next
        End If
        ' CC is closed once all ticked tables are done, and the cursor and saved caption are
        ' restored before the closing message.
        CC.Close()
        Cursor.Current = Cursors.Default
        Button6.Text = t

        If LNG = "E" Then
            MsgBox("Transfer Completed")
        Else
            MsgBox("Aktarım Tamamlandı")
        End If
    End Sub

End Class
