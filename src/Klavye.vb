''' <summary>
''' Implements an on-screen Turkish keyboard as a control whose key LinkLabels edit the text box
''' held in TXBOX. The HandleCreated handler attaches Bas to every key once. Bas maps the clicked
''' control's Name to a character, choosing upper or lower case from the first letter of
''' LinkLabel1's text, which LinkLabel1_Click flips between "B" and "K". Backspace deletes the
''' selection or the character before the caret, other characters replace the selection or go in at
''' the caret, and TUR = "1" limits input to digits and a dot. Every click ends by raising XTus_Bas
''' with the resolved key so a host can react, for example to Enter; LinkLabel2 hides the control.
''' </summary>
Public Class Klavye
    ''' <summary>
    ''' Target box set by the host; Bas rebuilds its Text and caret on each key. If it is Nothing,
    ''' the edit throws inside Bas's Try blocks, the text is left alone, and the event still fires.
    ''' </summary>
    Public TXBOX As TextBox
    ''' <summary>
    ''' "1" switches to numeric mode, where only 0 to 9 and "." are typed; any other value,
    ''' including the default "A", lets every key through.
    ''' </summary>
    Public TUR As String = "A"
    ''' <summary>
    ''' Raised once at the end of every Bas call with the sender and the resolved key: one
    ''' character, "BS", "ENT", or "" when the key was filtered out by TUR or its Name matched no
    ''' case.
    ''' </summary>
    Public Event XTus_Bas(ByVal sender As Object, ByVal Tus As String)

    ''' <summary>
    ''' Shared Click handler for all keys: picks the key string, applies it to TXBOX, then raises
    ''' XTus_Bas.
    ''' </summary>
    Public Sub Bas(ByVal sender As Object, ByVal e As EventArgs)

        Dim NEYEBASILDI As String = ""
        Dim Tusx As String = ""
        Dim Tus As String = ""
        Dim T1 As String = ""
        Dim T2 As String = ""

        Dim secimstart As Integer = 0
        Dim secimlength As Integer = 0

        Dim buton As New LinkLabel


        Dim klavyedurumu As String = ""

        ' Only a leading "B" gives capitals; "K", or any other first letter, leaves klavyedurumu
        ' not "B" and so gives lower case.
        If Mid(LinkLabel1.Text, 1, 1) = "B" Then
            klavyedurumu = "B"
        End If
        If Mid(LinkLabel1.Text, 1, 1) = "K" Then
            klavyedurumu = "K"
        End If


        ' Keys are identified by control Name, so renaming a key in the designer makes it fall
        ' through every case and produce "".
        buton = sender
        NEYEBASILDI = buton.Name
        Select Case NEYEBASILDI
            Case "B_Q"
                If klavyedurumu = "B" Then Tus = "Q" Else Tus = "q"
            Case "B_W"
                If klavyedurumu = "B" Then Tus = "W" Else Tus = "w"
            Case "B_E"
                If klavyedurumu = "B" Then Tus = "E" Else Tus = "e"
            Case "B_R"
                If klavyedurumu = "B" Then Tus = "R" Else Tus = "r"
            Case "B_T"
                If klavyedurumu = "B" Then Tus = "T" Else Tus = "t"
            Case "B_Y"
                If klavyedurumu = "B" Then Tus = "Y" Else Tus = "y"
            Case "B_U"
                If klavyedurumu = "B" Then Tus = "U" Else Tus = "u"
            Case "B_I"
                If klavyedurumu = "B" Then Tus = "I" Else Tus = "ı"
            Case "B_O"
                If klavyedurumu = "B" Then Tus = "O" Else Tus = "o"
            Case "B_P"
                If klavyedurumu = "B" Then Tus = "P" Else Tus = "p"
            Case "B_A"
                If klavyedurumu = "B" Then Tus = "A" Else Tus = "a"
            Case "B_S"
                If klavyedurumu = "B" Then Tus = "S" Else Tus = "s"
            Case "B_D"
                If klavyedurumu = "B" Then Tus = "D" Else Tus = "d"
            Case "B_F"
                If klavyedurumu = "B" Then Tus = "F" Else Tus = "f"
            Case "B_G"
                If klavyedurumu = "B" Then Tus = "G" Else Tus = "g"
            Case "B_H"
                If klavyedurumu = "B" Then Tus = "H" Else Tus = "h"
            Case "B_J"
                If klavyedurumu = "B" Then Tus = "J" Else Tus = "j"
            Case "B_K"
                If klavyedurumu = "B" Then Tus = "K" Else Tus = "k"
            Case "B_L"
                If klavyedurumu = "B" Then Tus = "L" Else Tus = "l"

            Case "B_Sn"
                If klavyedurumu = "B" Then Tus = "Ş" Else Tus = "ş"
            Case "B_Z"
                If klavyedurumu = "B" Then Tus = "Z" Else Tus = "z"
            Case "B_X"
                If klavyedurumu = "B" Then Tus = "X" Else Tus = "x"
            Case "B_C"
                If klavyedurumu = "B" Then Tus = "C" Else Tus = "c"
            Case "B_V"
                If klavyedurumu = "B" Then Tus = "V" Else Tus = "v"
            Case "B_B"
                If klavyedurumu = "B" Then Tus = "B" Else Tus = "b"
            Case "B_N"
                If klavyedurumu = "B" Then Tus = "N" Else Tus = "n"
            Case "B_M"
                If klavyedurumu = "B" Then Tus = "M" Else Tus = "m"

            Case "B_On"
                If klavyedurumu = "B" Then Tus = "Ö" Else Tus = "ö"
            Case "B_Cn"
                If klavyedurumu = "B" Then Tus = "Ç" Else Tus = "ç"
            Case "B_Gn"
                If klavyedurumu = "B" Then Tus = "Ğ" Else Tus = "ğ"

            Case "B_Arti"
                ' Symbols and digits are the same in both modes; only letters change with
                ' klavyedurumu.
                If klavyedurumu = "B" Then Tus = "+" Else Tus = "+"
            Case "B_Eksi"
                If klavyedurumu = "B" Then Tus = "-" Else Tus = "-"
            Case "B_Bol"
                If klavyedurumu = "B" Then Tus = "/" Else Tus = "/"
            Case "B_Carp"
                If klavyedurumu = "B" Then Tus = "*" Else Tus = "*"

            Case "B_nV"
                If klavyedurumu = "B" Then Tus = ";" Else Tus = ";"
            Case "B_nn"
                If klavyedurumu = "B" Then Tus = ":" Else Tus = ":"
            Case "B_nokta"
                If klavyedurumu = "B" Then Tus = "." Else Tus = "."
            Case "B_Virgul"
                If klavyedurumu = "B" Then Tus = "," Else Tus = ","
            Case "B_AD"
                If klavyedurumu = "B" Then Tus = "@" Else Tus = "@"
            Case "B_Un"
                If klavyedurumu = "B" Then Tus = "Ü" Else Tus = "ü"

            Case "B_1"
                If klavyedurumu = "B" Then Tus = "1" Else Tus = "1"
            Case "B_2"
                If klavyedurumu = "B" Then Tus = "2" Else Tus = "2"
            Case "B_3"
                If klavyedurumu = "B" Then Tus = "3" Else Tus = "3"
            Case "B_4"
                If klavyedurumu = "B" Then Tus = "4" Else Tus = "4"
            Case "B_5"
                If klavyedurumu = "B" Then Tus = "5" Else Tus = "5"
            Case "B_6"
                If klavyedurumu = "B" Then Tus = "6" Else Tus = "6"
            Case "B_7"
                If klavyedurumu = "B" Then Tus = "7" Else Tus = "7"
            Case "B_8"
                If klavyedurumu = "B" Then Tus = "8" Else Tus = "8"
            Case "B_9"
                If klavyedurumu = "B" Then Tus = "9" Else Tus = "9"

            Case "B_In"
                If klavyedurumu = "B" Then Tus = "İ" Else Tus = "i"

            Case "B_0"
                If klavyedurumu = "B" Then Tus = "0" Else Tus = "0"

            Case "B_Sil"
                ' "BS" and "ENT" are marker strings rather than text; the checks below use them to
                ' keep these keys out of the insertion path.
                If klavyedurumu = "B" Then Tus = "BS" Else Tus = "BS"

            Case "B_Bos"
                If klavyedurumu = "B" Then Tus = " " Else Tus = " "

            Case "B_Enter"
                If klavyedurumu = "B" Then Tus = "ENT" Else Tus = "ENT"


        End Select

        ' The empty Catch swallows any failure, such as a Nothing TXBOX or Backspace at caret 0,
        ' leaving Text unchanged.
        Try
            If Tus = "BS" Then
                secimstart = TXBOX.SelectionStart
                secimlength = TXBOX.SelectionLength
                If secimlength > 0 Then
                    ' Selection delete example: "abcdef" with start 1 and length 3 gives T1 "a"
                    ' and Tusx Mid(,5,...) = "ef", so Text becomes "aef" and the caret stays at 1.
                    T1 = Mid(TXBOX.Text, 1, secimstart)
                    T2 = TXBOX.SelectedText
                    Tusx = Mid(TXBOX.Text, secimstart + secimlength + 1, Len(TXBOX.Text))
                    TXBOX.Text = T1 + Tusx
                    TXBOX.SelectionStart = secimstart
                Else
                    ' Single delete example: "abcd" with the caret at 2 gives T1 "a" and Tusx
                    ' "cd", so Text becomes "acd" and the caret moves to 1. At caret 0, Mid gets
                    ' length -1 and throws, which the Catch absorbs.
                    T1 = Mid(TXBOX.Text, 1, secimstart - 1)
                    T2 = TXBOX.SelectedText
                    Tusx = Mid(TXBOX.Text, secimstart + secimlength + 1, Len(TXBOX.Text))
                    TXBOX.Text = T1 + Tusx
                    TXBOX.SelectionStart = secimstart - 1
                End If
            End If
            ' Enter changes nothing in TXBOX; subscribers receive it as "ENT" through XTus_Bas.
            If Tus = "ENT" Then

            End If
        Catch ex As Exception

        End Try

        ' Only real characters reach insertion; "" from an unknown Name also passes here but is
        ' stopped by the check on Tus <> "".
        If Tus <> "BS" And Tus <> "ENT" Then

            Try
                ' Numeric mode: the empty Case branches keep digits and "." as they are, and
                ' everything else becomes "" so nothing is typed.
                If TUR = "1" Then
                    Select Case Tus
                        Case "0"
                        Case "1"
                        Case "2"
                        Case "3"
                        Case "4"
                        Case "5"
                        Case "6"
                        Case "7"
                        Case "8"
                        Case "9"
                        Case "."
                        Case Else
                            Tus = ""
                    End Select
                End If

                If Tus <> "" Then
                    secimstart = TXBOX.SelectionStart
                    secimlength = TXBOX.SelectionLength

                    ' Replace example: "abcdef" with "bcd" selected (start 1, length 3) and key
                    ' "X" gives "a" + "X" + "ef" = "aXef", with the caret at 2, just after the new
                    ' character.
                    If secimlength > 0 Then
                        T1 = Mid(TXBOX.Text, 1, secimstart)
                        T2 = TXBOX.SelectedText
                        Tusx = Mid(TXBOX.Text, secimstart + secimlength + 1, Len(TXBOX.Text))
                        T2 = Tus
                        TXBOX.Text = T1 + T2 + Tusx
                        ' The caret is set again after rebuilding Text so the next key lands right
                        ' after this one.
                        TXBOX.SelectionStart = secimstart + 1
                    Else
                        ' Insert example: "abc" with the caret at 1 and key "X" gives T1 "a" and
                        ' Tusx Mid("abc",2,3) = "bc", so Text becomes "aXbc" and the caret moves
                        ' to 2.
                        T1 = Mid(TXBOX.Text, 1, secimstart)
                        T2 = TXBOX.SelectedText
                        Tusx = Mid(TXBOX.Text, secimstart + 1, Len(TXBOX.Text))
                        T2 = Tus
                        TXBOX.Text = T1 + T2 + Tusx
                        TXBOX.SelectionStart = secimstart + 1
                    End If
                End If

            Catch ex As Exception

            End Try

        End If
        ' Fires even when nothing was typed, so handlers must allow for "" as well as "BS" and
        ' "ENT".
        RaiseEvent XTus_Bas(sender, Tus)
    End Sub
    Private Sub LinkLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click
        ' The first letter of this text is what Bas reads, so the two labels must keep starting
        ' with "B" and "K". Text starting with anything else is left as it is, which keeps the
        ' keyboard in lower case.
        If Mid(Me.LinkLabel1.Text, 1, 1) = "B" Then
            Me.LinkLabel1.Text = "Küçük Klavye"
        Else
            If Mid(Me.LinkLabel1.Text, 1, 1) = "K" Then
                Me.LinkLabel1.Text = "Büyük Klavye"
            End If
        End If
    End Sub

    Private Sub Klavye_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click

    End Sub

    ''' <summary>
    ''' Without this guard, a recreated handle would attach Bas a second time and each click would
    ''' apply its key twice.
    ''' </summary>
    Private tuslarBagli As Boolean = False

    ''' <summary>
    ''' Wires every key to Bas. If the handle is created again, the keys are not wired a second time.
    ''' </summary>
    Private Sub Klavye_HandleCreated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HandleCreated
        If tuslarBagli Then Exit Sub
        tuslarBagli = True

        AddHandler B_Q.Click, AddressOf Bas
        AddHandler B_W.Click, AddressOf Bas
        AddHandler B_E.Click, AddressOf Bas
        AddHandler B_R.Click, AddressOf Bas
        AddHandler B_T.Click, AddressOf Bas
        AddHandler B_Y.Click, AddressOf Bas
        AddHandler B_U.Click, AddressOf Bas
        AddHandler B_I.Click, AddressOf Bas
        AddHandler B_O.Click, AddressOf Bas
        AddHandler B_P.Click, AddressOf Bas

        AddHandler B_A.Click, AddressOf Bas
        AddHandler B_S.Click, AddressOf Bas
        AddHandler B_D.Click, AddressOf Bas
        AddHandler B_F.Click, AddressOf Bas
        AddHandler B_G.Click, AddressOf Bas
        AddHandler B_H.Click, AddressOf Bas
        AddHandler B_J.Click, AddressOf Bas
        AddHandler B_K.Click, AddressOf Bas
        AddHandler B_L.Click, AddressOf Bas
        AddHandler B_Sn.Click, AddressOf Bas

        AddHandler B_Z.Click, AddressOf Bas
        AddHandler B_X.Click, AddressOf Bas
        AddHandler B_C.Click, AddressOf Bas
        AddHandler B_V.Click, AddressOf Bas
        AddHandler B_B.Click, AddressOf Bas
        AddHandler B_N.Click, AddressOf Bas
        AddHandler B_M.Click, AddressOf Bas
        AddHandler B_On.Click, AddressOf Bas
        AddHandler B_Cn.Click, AddressOf Bas
        AddHandler B_Gn.Click, AddressOf Bas

        AddHandler B_Arti.Click, AddressOf Bas
        AddHandler B_Eksi.Click, AddressOf Bas
        AddHandler B_Bol.Click, AddressOf Bas
        AddHandler B_Carp.Click, AddressOf Bas

        AddHandler B_nV.Click, AddressOf Bas
        AddHandler B_nn.Click, AddressOf Bas
        AddHandler B_nokta.Click, AddressOf Bas
        AddHandler B_Virgul.Click, AddressOf Bas
        AddHandler B_AD.Click, AddressOf Bas
        AddHandler B_Un.Click, AddressOf Bas

        AddHandler B_1.Click, AddressOf Bas
        AddHandler B_2.Click, AddressOf Bas
        AddHandler B_3.Click, AddressOf Bas
        AddHandler B_4.Click, AddressOf Bas
        AddHandler B_5.Click, AddressOf Bas
        AddHandler B_6.Click, AddressOf Bas
        AddHandler B_7.Click, AddressOf Bas
        AddHandler B_8.Click, AddressOf Bas
        AddHandler B_9.Click, AddressOf Bas
        AddHandler B_In.Click, AddressOf Bas

        AddHandler B_0.Click, AddressOf Bas

        AddHandler B_Sil.Click, AddressOf Bas
        AddHandler B_Bos.Click, AddressOf Bas
        AddHandler B_Enter.Click, AddressOf Bas

    End Sub

    Private Sub LinkLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel2.Click
        ' Only hides the keyboard; TXBOX, TUR and the case label keep their values, so showing it
        ' again resumes typing into the same box.
        Me.Visible = False
    End Sub


End Class
