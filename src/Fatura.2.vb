' Builds and prints an invoice-type document for one record of tbl_mfatdet using a text design
' file. Yazdir first gathers VAT groups, a value from tbl_mtanim and the totals from the kalem
' rows, then reads an SQL template from kaynak.txt, fills its placeholders and runs it into Tablo.
' It then splits the chosen design file into sections A–D and printer settings, and lays the
' sections onto SAYFA through Yerlestir before calling Bastir. Toplam_Bul fills the total labels,
' which Yazdir reads, so the two must stay in step.
Partial Public Class Fatura
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Hold the lines of design sections &lt;A&gt; to &lt;D&gt;, filled from index 1 up with index
    ''' 0 unused, so each section can hold 50 lines; a 51st line throws inside the read loop and
    ''' ends in the design-file catch.
    ''' </summary>
    Public TA(50) As String
    Public TB(50) As String
    Public TC(50) As String
    Public TD(50) As String

    Public Sub Yazdir(ByVal Fno As Long)
        Dim B_ As String
        Dim FT$ = ""
        Dim FIS1K01$, FIS1K02$, FIS1K03$, FIS1K04$, FIS1K05$, FIS1K11$, FIS1K12$, FIS1K13$, FIS1K14$, FIS1K15$
        Dim FIS1K31$, FIS1K32$, FIS1K33$, FIS1K34$, FIS1K35$
        Dim IRSALIYE$
        Dim I&, J&
        Dim Fadet1$ = ""
        Dim sql_kdv As DataTable = New DataTable
        Dim TA_COUNT As Long = 0
        Dim TB_COUNT As Long = 0
        Dim TC_COUNT As Long = 0
        Dim TD_COUNT As Long = 0
        Dim SatirSayisi As Integer
        Dim tfat, tkdv, tkdvli As Double
        Dim IIndex As Long = 0
        Dim HandleIndex As Long = 0

        ' This is the fallback design file, used when ComboBox1 shows none of the five names
        ' checked below.
        B_ = "\e-yaz\fis.txt"


        IRSALIYE = ""

        SatirSayisi = 0

        tfat = 0
        tkdv = 0
        tkdvli = 0


        FIS1K01 = "" : FIS1K31 = "" : FIS1K11 = ""
        FIS1K02 = "" : FIS1K32 = "" : FIS1K12 = ""
        FIS1K03 = "" : FIS1K33 = "" : FIS1K13 = ""
        FIS1K04 = "" : FIS1K34 = "" : FIS1K14 = ""
        FIS1K05 = "" : FIS1K35 = "" : FIS1K15 = ""
        Fadet1 = ""

        Fadet1 = "Select  a_kdvy, Sum(a_tutar-a_kdvt) As KdvMatrah, Sum(a_kdvt) As KdvTutar "
        Fadet1 = Fadet1 & " From tbl_mfatdet "
        Fadet1 = Fadet1 & " Where  a_tur  = 10 and a_id = " & Fno & ""
        Fadet1 = Fadet1 & " Group By a_kdvy"
        Fadet1 = Fadet1 & " Order By a_kdvy"
        sql_kdv = SQL_TABLO(Fadet1, "KDV")
        ' Only the first five rate rows reach the design; a sixth rate has no placeholder and is
        ' dropped.
        For I = 0 To 4
            Select Case I
                Case 0
                    FIS1K01 = NULA(sql_kdv, 0, "a_kdvy")
                    FIS1K31 = NULA(sql_kdv, 0, "KdvTutar")
                    FIS1K11 = NULA(sql_kdv, 0, "KdvMatrah")
                Case 1
                    FIS1K02 = NULA(sql_kdv, 1, "a_kdvy")
                    FIS1K32 = NULA(sql_kdv, 1, "KdvTutar")
                    FIS1K12 = NULA(sql_kdv, 1, "KdvMatrah")
                Case 2
                    FIS1K03 = NULA(sql_kdv, 2, "a_kdvy")
                    FIS1K33 = NULA(sql_kdv, 2, "KdvTutar")
                    FIS1K13 = NULA(sql_kdv, 2, "KdvMatrah")
                Case 3
                    FIS1K04 = NULA(sql_kdv, 3, "a_kdvy")
                    FIS1K34 = NULA(sql_kdv, 3, "KdvTutar")
                    FIS1K14 = NULA(sql_kdv, 3, "KdvMatrah")
                Case 4
                    FIS1K05 = NULA(sql_kdv, 4, "a_kdvy")
                    FIS1K35 = NULA(sql_kdv, 4, "KdvTutar")
                    FIS1K15 = NULA(sql_kdv, 4, "KdvMatrah")

            End Select
        Next
        '---------------------------------------------------------------

        Fadet1 = ""
        Fadet1 = "Select  a_id, a_baslik, a_adeger, a_sdeger "
        Fadet1 = Fadet1 & " From tbl_mtanim "
        Fadet1 = Fadet1 & " Where  a_id = 8"
        sql_kdv = SQL_TABLO(Fadet1, "tanim")

        ' The two value columns of tbl_mtanim row 8 are joined with nothing between them.
        IRSALIYE = NULA(sql_kdv, 0, "a_adeger") & "" & NULA(sql_kdv, 0, "a_sdeger")

        EBSATIR = 0
        SONSATIR = 0


        '      Sayfayı Silmek
        For I = 1 To YAZSATIR
            ' This clear uses the page size left from the previous print, because the design file
            ' that may change it is read later.
            For J = 1 To YAZSUTUN
                SAYFA(I, J) = " "c
            Next
        Next

        '----------------------------------
        Toplam_Bul()
        ' The Toplam_Bul call just before this refreshes Label16 and Label21, which are read into
        ' the query below.
        tfat = 0 : tkdv = 0 : tkdvli = 0

        Try
            ' Negative lines add to the deduction totals and the rest add their net amount; for
            ' lines -118/-18 and 236/36, tfat is -118, tkdv is -18 and tkdvli is 200.
            SatirSayisi = kalem.Rows.Count - 1
            For I = 0 To SatirSayisi
                If NULD(kalem, I, "a_tutar") < 0 Then
                    tfat = tfat + NULD(kalem, I, "a_tutar")
                    tkdv = tkdv + NULD(kalem, I, "a_kdvt")
                Else
                    tkdvli = tkdvli + (NULD(kalem, I, "a_tutar") - NULD(kalem, I, "a_kdvt"))
                End If
            Next
        Catch ex As Exception
            tfat = 0
            tkdv = 0
            tkdvli = 0
        End Try

        ' Flips the deductions to positive, so the -118 and -18 above go into the query as 118 and
        ' 18.
        tfat = tfat * -1
        tkdv = tkdv * -1
        '----------------------------------------------------------------------------
        'Kaynaktan Fatura Değerlerinin okunması
        Fadet1 = ""


        Dim CompStr$ = ""

        Try
            ' Lines are joined with no separator, so the template must keep a space at a line end
            ' where SQL words would otherwise run together.
            Using streamReader As New System.IO.StreamReader("\e-yaz\kaynak.txt")

                Do
                    CompStr = streamReader.ReadLine

                    If CompStr <> vbNullString Then
                        Fadet1 = Fadet1 & CompStr
                    End If
                Loop Until CompStr Is Nothing

                streamReader.Close()
            End Using

        Catch ex As Exception
            MsgBox("Fatura kaynağı Okunamadı : \e-yaz\kaynak.txt")
            Exit Sub
        End Try

        ' Val and Str use a period as the decimal mark, and Trim drops the leading space Str puts
        ' before positive numbers.
        Fadet1 = Fadet1.Replace("<#Fat_Top>", Trim(Str(Val(Label16.Text))))
        Fadet1 = Fadet1.Replace("<#Fat_KdvsizToplam>", Trim(Str(Val(Label21.Text))))
        Fadet1 = Fadet1.Replace("<#IRSALIYE>", IRSALIYE)
        Fadet1 = Fadet1.Replace("<#Ftur>", "10")
        Fadet1 = Fadet1.Replace("<#Fno>", Trim(Str(Fno)))

        Fadet1 = Fadet1.Replace("<#Fat_EksiToplam>", Trim(Str(tfat)))
        Fadet1 = Fadet1.Replace("<#Fat_EksiKdv>", Trim(Str(tkdv)))
        Fadet1 = Fadet1.Replace("<#Fat_PozAraTop>", Trim(Str(tkdvli)))

        ' Tablo holds the document rows; the B section is laid out once per row.
        Tablo = SQL_TABLO(Fadet1, "fatdok")

        '------------------------------------------------

        If ComboBox1.Text = "Fatura" Then
            B_ = "\e-yaz\fis.txt"
        End If

        If ComboBox1.Text = "Dekont" Then
            B_ = "\e-yaz\dekont.txt"
        End If

        If ComboBox1.Text = "Fis1" Then
            B_ = "\e-yaz\fis1.txt"
        End If


        If ComboBox1.Text = "Fis2" Then
            B_ = "\e-yaz\fis2.txt"
        End If


        If ComboBox1.Text = "Fis3" Then
            B_ = "\e-yaz\fis3.txt"
        End If


        Dim CompStr2$ = ""
        Try
            ' Marker lines such as <A> and </A> set or clear the current section and are then
            ' blanked so they are never stored; lines outside any section are read but kept
            ' nowhere.
            Using streamReader2 As New System.IO.StreamReader(B_)

                Do
                    CompStr2 = streamReader2.ReadLine

                    If CompStr2 <> vbNullString Then
                        CompStr2 = Trim(CompStr2)
                        Select Case CompStr2
                            Case "<A>"
                                FT$ = "A"
                                CompStr2 = ""
                            Case "<B>"
                                FT$ = "B"
                                CompStr2 = ""
                            Case "<C>"
                                FT$ = "C"
                                CompStr2 = ""
                            Case "<D>"
                                FT$ = "D"
                                CompStr2 = ""
                            Case "<S>"
                                FT$ = "S"
                                CompStr2 = ""
                            Case "<P>"
                                FT$ = "P"
                                CompStr2 = ""
                            Case "<SAT>"
                                FT$ = "SAT"
                                CompStr2 = ""
                            Case "<SUT>"
                                FT$ = "SUT"
                                CompStr2 = ""
                            Case "</A>"
                                FT$ = ""
                                CompStr2 = ""
                            Case "</B>"
                                FT$ = ""
                                CompStr2 = ""
                            Case "</C>"
                                FT$ = ""
                                CompStr2 = ""
                            Case "</D>"
                                FT$ = ""
                                CompStr2 = ""
                            Case "</S>"
                                FT$ = ""
                                CompStr2 = ""
                            Case "</P>"
                                FT$ = ""
                                CompStr2 = ""
                            Case "</SAT>"
                                FT$ = ""
                                CompStr2 = ""
                            Case "</SUT>"
                                FT$ = ""
                                CompStr2 = ""
                        End Select

                        ' Blank lines and marker lines stop here, so they never become section
                        ' entries.
                        If CompStr2 <> "" Then

                            ' The VAT placeholders are filled before storage, so the stored
                            ' section lines hold finished text for slots 1 to 5.
                            CompStr2 = CompStr2.Replace("<#KO1>", Trim(FIS1K01))
                            CompStr2 = CompStr2.Replace("<#KT1>", Trim(FIS1K31))
                            CompStr2 = CompStr2.Replace("<#KM1>", Trim(FIS1K11))

                            CompStr2 = CompStr2.Replace("<#KO2>", Trim(FIS1K02))
                            CompStr2 = CompStr2.Replace("<#KT2>", Trim(FIS1K32))
                            CompStr2 = CompStr2.Replace("<#KM2>", Trim(FIS1K12))


                            CompStr2 = CompStr2.Replace("<#KO3>", Trim(FIS1K03))
                            CompStr2 = CompStr2.Replace("<#KT3>", Trim(FIS1K33))
                            CompStr2 = CompStr2.Replace("<#KM3>", Trim(FIS1K13))

                            CompStr2 = CompStr2.Replace("<#KO4>", Trim(FIS1K04))
                            CompStr2 = CompStr2.Replace("<#KT4>", Trim(FIS1K34))
                            CompStr2 = CompStr2.Replace("<#KM4>", Trim(FIS1K14))

                            CompStr2 = CompStr2.Replace("<#KO5>", Trim(FIS1K05))
                            CompStr2 = CompStr2.Replace("<#KT5>", Trim(FIS1K35))
                            CompStr2 = CompStr2.Replace("<#KM5>", Trim(FIS1K15))

                            ' The counts are local and start at zero on each call, so lines left
                            ' in the arrays from an earlier call lie past the count and are never
                            ' laid out.
                            Select Case FT$
                                Case "A"
                                    TA_COUNT = TA_COUNT + 1
                                    TA(TA_COUNT) = CompStr2

                                Case "B"
                                    TB_COUNT = TB_COUNT + 1
                                    TB(TB_COUNT) = CompStr2

                                Case "C"
                                    TC_COUNT = TC_COUNT + 1
                                    TC(TC_COUNT) = CompStr2
                                Case "D"
                                    TD_COUNT = TD_COUNT + 1
                                    TD(TD_COUNT) = CompStr2

                                Case "S"

                                Case "P"
                                    YAZPORT = CompStr2
                                Case "SAT"
                                    ' Val gives 0 for a non-numeric line, and a 0 size makes the
                                    ' page clear below skip that dimension.
                                    YAZSATIR = Val(Trim(CompStr2))
                                Case "SUT"
                                    YAZSUTUN = Val(Trim(CompStr2))

                            End Select

                        End If

                    End If
                Loop Until CompStr2 Is Nothing

                streamReader2.Close()
            End Using
        Catch ex As Exception
            ' After this message, nothing is printed.
            MsgBox("Evrak Tasarımı Okunamadı : " & B_)
            Exit Sub
        End Try

        ' Sizes above 1024 rows or 136 columns are cut to those limits; a size of 2000 becomes
        ' 1024.
        If YAZSATIR < 0 Or YAZSATIR > 1024 Then
            YAZSATIR = 1024
        End If

        If YAZSUTUN < 0 Or YAZSUTUN > 136 Then
            YAZSUTUN = 136
        End If


        '      Sayfayı Silmek
        For I = 1 To YAZSATIR
            For J = 1 To YAZSUTUN
                SAYFA(I, J) = " "c
            Next
        Next

        'TASARIMDAKİ SABİTLERİ SAYFAYA YAZMAK 
        For I = 1 To TA_COUNT
            ' Only the return of the last call is kept in IIndex, and after the B loop it comes
            ' from the last B call.
            IIndex = Yerlestir(TA(I), "A", 0, 0)
        Next

        'TABLODAKİ BİLGİLERİ SAYFAYA YAZMAK 
        For J = 0 To (Tablo.Rows.Count - 1)
            For I = 1 To TB_COUNT
                ' Each row of Tablo is passed as both row arguments, so every B line is placed
                ' once per document row.
                IIndex = Yerlestir(TB(I), "B", J, J)
            Next
        Next


        '      Tasarımın altındaki sabitleri sayfaya yazmak
        For I = 1 To TC_COUNT
            Yerlestir(TC(I), "C", 0, 0)
        Next
        '-------------------------------
        For I = 1 To TD_COUNT
            ' D lines start from the index after the last value IIndex got; with no D lines
            ' HandleIndex stays 0 for Bastir.
            HandleIndex = Yerlestir(TD(I), "D", (IIndex + 1), 0)
        Next

        Bastir(HandleIndex)
        '-------------------------------

    End Sub

    ''' <summary>
    ''' Sums one kalem column and rounds it with kurus using NOKTA.
    ''' </summary>
    Public Function Toplam_Bul(ByVal Alan As String) As Double
        Dim Kayit_Sayisi As Long = 0
        Dim Son As Long = 0
        Dim Ara_Toplam As Double = 0
        Dim Toplam_ As Double

        Try
            ' If reading the row count throws, Son stays 0 and the loop still visits row 0 once.
            Son = kalem.Rows.Count - 1
        Catch ex As Exception
            Toplam_ = Ara_Toplam
        End Try

        For Kayit_Sayisi = 0 To Son
            Ara_Toplam = Ara_Toplam + NULD(kalem, Kayit_Sayisi, Alan)
        Next
        Toplam_ = kurus(Ara_Toplam, NOKTA)
        Return Toplam_
    End Function

    ''' <summary>
    ''' Fills the totals panel from kalem. Label21 is the total without VAT; Yazdir reads Label16
    ''' and Label21.
    ''' </summary>
    Public Sub Toplam_Bul()
        Label17.Text = Toplam_Bul("a_iskt")
        Label18.Text = Toplam_Bul("a_kdvt")
        ' Subtracts before rounding, so this label is rounded once from the raw difference.
        Label21.Text = kurus(Toplam_Bul("a_tutar") - Toplam_Bul("a_kdvt"), NOKTA)
        Label16.Text = Toplam_Bul("a_tutar")
        ' Label19 mirrors the gross total in Label16.
        Label19.Text = Label16.Text
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        ' Zeroes every total label before the recount, so the panel shows 0 rather than old values
        ' if the recount fails.
        Label16.Text = "0"
        Label17.Text = "0"
        Label18.Text = "0"
        Label19.Text = "0"
        Label21.Text = "0"
        Toplam_Bul()
        ' BringToFront keeps the totals panel above controls that overlap it.
        Panel2.Visible = True
        Panel2.BringToFront()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        ' Hides the panel only; the label values stay for the next print.
        Panel2.Visible = False
    End Sub

    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
