' Lays out a fixed-size character page in SAYFA and then prints it. Yerlestir parses one
' comma-separated field spec, reads and formats a value from Tablo, and writes its characters at a
' row and column of SAYFA, tracking the highest rows reached in EBSATIR and SONSATIR. Bastir is
' called after the Yerlestir calls. It joins rows 1 to YAZSATIR of SAYFA, columns 1 to YAZSUTUN,
' and passes each row through TURK. It sends the rows to out.txt, to the serial port named by
' YAZPORT, or to out.txt and then YAZDIR.EXE.
Imports System.IO.Ports
Imports System.Data.SqlServerCe
Partial Public Class Fatura
    Inherits System.Windows.Forms.Form

    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort

    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' Bastir reads rows and columns from index 1, so row 0 and column 0 are never output.
    ''' </summary>
    Public SAYFA(1024, 136) As Char
    Public Tablo As DataTable

    Public YAZPORT As String
    Public YAZSEC As String
    Public YAZDARALT As Int64
    Public YAZSATIR As Int64
    Public YAZSUTUN As Int64
    Public YAZKALEM As Long
    Public YAZBEKLE As Integer

    ''' <summary>
    ''' EBSATIR is the highest positive row placed so far, and negative rows are counted below it.
    ''' SONSATIR is the largest row reached, used as the row count when YAZSATIR exceeds 100.
    ''' </summary>
    Public EBSATIR As Int64
    Public SONSATIR As Int64


    ''' <summary>
    ''' A positive S_Sat smaller than YAZSATIR caps the rows printed, and the cap is stored back
    ''' into YAZSATIR for later calls.
    ''' </summary>
    Public Sub Bastir(ByVal S_Sat As Integer)
        Dim A As Int64 = 0
        Dim B As String = ""
        Dim C As String = ""
        Dim D As String = ""
        Dim Tablo As DataTable
        Dim K As Int64 = 0
        Tablo = New DataTable


        Dim BEKLE As String = ""
        BEKLE = YAZSEC
        ' An empty YAZSEC is treated as XL_Hayir, which picks the serial path unless YAZPORT is
        ' "DOSYA".
        If BEKLE = "" Then BEKLE = XL_Hayir


        If YAZPORT = "DOSYA" Then
            Dim sw As New System.IO.StreamWriter("out.txt", False)

            ' A nonzero YAZDARALT is sent as a single character on its own line before the page.
            If YAZDARALT <> 0 Then sw.WriteLine(Chr(YAZDARALT))

            ' For example, YAZSATIR 200 and SONSATIR 40 give 40 rows, and S_Sat 30 then reduces
            ' this to 30.
            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            If S_Sat > 0 And S_Sat < YAZSATIR Then YAZSATIR = S_Sat
            For A = 1 To YAZSATIR
                ' Every line starts with one space before column 1, so C is never empty.
                C = " "
                For K = 1 To YAZSUTUN
                    C = C & SAYFA(A, K)
                Next K
                Try
                    If C = "" Then C = " "
                    C = TURK(C, 0)

                    sw.WriteLine(C)

                Catch ex As Exception
                    MsgBox("Port Yazdir : " & ex.Message)
                    sw.Close()
                    Exit Sub
                End Try
            Next A

            sw.Flush()
            sw.Close()
            MsgBox("OUT.TXT dosyasın aktarıldı")


        ElseIf BEKLE = XL_Hayir Then

            ' These defaults are applied first, and the COM6 name is replaced by YAZPORT before
            ' the port is opened.
            SerialPort1.BaudRate = 9600
            SerialPort1.DataBits = 8
            SerialPort1.DiscardNull = False
            SerialPort1.DtrEnable = False
            SerialPort1.Handshake = Handshake.None
            SerialPort1.Parity = Parity.None
            SerialPort1.ParityReplace = CType(63, Byte)
            SerialPort1.PortName = "COM6"
            SerialPort1.ReadBufferSize = 4096
            SerialPort1.ReadTimeout = -1
            SerialPort1.ReceivedBytesThreshold = 1
            SerialPort1.RtsEnable = False
            SerialPort1.StopBits = StopBits.One
            SerialPort1.WriteBufferSize = 2048
            SerialPort1.WriteTimeout = -1

            ' Errors while closing a port that may already be closed are ignored.
            Try
                SerialPort1.Close()
                SerialPort1.PortName = YAZPORT

            Catch ex As Exception
            End Try


            Try
                SerialPort1.PortName = YAZPORT
                SerialPort1.Open()

            Catch ex As Exception
                MsgBox("Port Aç : " & YAZPORT & " " & ex.Message)
                Exit Sub
            End Try
            If YAZDARALT <> 0 Then
                Try
                    SerialPort1.WriteLine(Chr(YAZDARALT))
                Catch ex As Exception
                    MsgBox("Port Daralt : " & ex.Message)
                    SerialPort1.Close()
                    Exit Sub
                End Try
            End If
            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            If S_Sat > 0 And S_Sat < YAZSATIR Then YAZSATIR = S_Sat
            For A = 1 To YAZSATIR
                C = " "
                For K = 1 To YAZSUTUN
                    C = C & SAYFA(A, K)
                Next K
                Try
                    If C = "" Then C = " "
                    C = TURK(C, 0)
                    SerialPort1.WriteLine(C)
                    ' Waits YAZBEKLE milliseconds after each line.
                    System.Threading.Thread.Sleep(YAZBEKLE)

                Catch ex As Exception
                    MsgBox("Port Yazdir : " & ex.Message)
                    SerialPort1.Close()
                    Exit Sub
                End Try
            Next A

            Try
                SerialPort1.Close()
            Catch ex As Exception
                MsgBox("Port Kapa : " & ex.Message)
                Exit Sub
            End Try

        Else
            ' Renders the same lines as the file branch but without per-line error handling, then
            ' hands out.txt to the external program.
            Dim sw As New System.IO.StreamWriter("out.txt", False)
            If YAZDARALT <> 0 Then
                sw.WriteLine(Chr(YAZDARALT))
            End If
            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            If S_Sat > 0 And S_Sat < YAZSATIR Then YAZSATIR = S_Sat
            For A = 1 To YAZSATIR
                C = " "
                For K = 1 To YAZSUTUN
                    C = C & SAYFA(A, K)
                Next K
                If C = "" Then C = " "
                C = TURK(C, 0)
                sw.WriteLine(C)
            Next A
            sw.Flush()
            sw.Close()
            Try
                System.Diagnostics.Process.Start("\Program Files\obdeto\YAZDIR.EXE", "out.txt")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' V holds "row,column,length,pad,type,field". Vsira picks the Tablo row, Sira shifts the row,
    ''' and the return value is the shifted row before negative rows are resolved.
    ''' </summary>
    Public Function Yerlestir(ByVal V As String, ByVal Yer As String, ByVal Sira As Int64, ByVal Vsira As Int64) As Integer
        Dim B As String = ""
        Dim X As String = ""
        Dim A As String = ""
        Dim D As String = ""
        Dim Space As String = ""
        Dim Sat As Int64 = 0
        Dim Sut As Int64 = 0
        Dim Uzunluk As Int64 = 0
        Dim br As Int64 = 0
        Dim Ret As Integer = 0

        X = ""
        A = ""
        D = ""
        B = ""

        B = V

        ' Each step takes the text before the first comma and then drops everything up to and
        ' including that comma, so the sixth part keeps any further commas.
        Sat = Val(Trim(Mid(B, 1, InStr(B, ",") - 1)))
        B = Mid(B, InStr(B, ",") + 1, Len(B))
        Sut = Val(Trim(Mid(B, 1, InStr(B, ",") - 1)))
        B = Mid(B, InStr(B, ",") + 1, Len(B))
        Uzunluk = Val(Trim(Mid(B, 1, InStr(B, ",") - 1)))
        B = Mid(B, InStr(B, ",") + 1, Len(B))
        Space = Trim(Mid(B, 1, InStr(B, ",") - 1))
        B = Mid(B, InStr(B, ",") + 1, Len(B))
        X = Trim(Mid(B, 1, InStr(B, ",") - 1))
        B = Mid(B, InStr(B, ",") + 1, Len(B))
        A = Trim(B)
        D = Trim(NULx(Tablo, Vsira, A))
        ' An unknown type leaves D unchanged. "tarih" and "saat" ignore the field and use the
        ' current time. For example, "para" formats 1234.5 as "1,234.50".
        Select Case LCase(X)
            Case "text"
                D = D
            Case "tarih"
                D = DateTime.Now.ToShortDateString

            Case "saat"
                D = DateTime.Now.ToShortTimeString
            Case "para"
                D = Format(Val(D), "##,###0.00")
            Case "para1"
                D = Format(Val(D), "##,###0.0")
            Case "para2"
                D = Format(Val(D), "##,###0.00")
            Case "para3"
                D = Format(Val(D), "##,###0.000")
            Case "yazi"
                D = SOKU(D)

            Case "chr"
                D = Chr(Val(D))
        End Select
        ' Exactly Uzunluk characters from the padded value are written, starting at column Sut.
        D = Yasla(D, Uzunluk, Space)

        Sat = Sat + Sira
        Ret = Sat
        If Sat > EBSATIR Then
            EBSATIR = Sat
            If Sat > SONSATIR Then SONSATIR = Sat
        End If
        ' A negative row counts down from EBSATIR: row -2 with EBSATIR 12 lands on row 14, while
        ' Ret stays -2.
        If Sat < 0 Then
            Sat = EBSATIR + (Sat * -1)
            If Sat > SONSATIR Then SONSATIR = Sat
        End If

        ' A position outside SAYFA's bounds is caught and the value is shown instead of being
        ' placed.
        Try
            For br = 0 To Uzunluk - 1
                SAYFA(Sat, Sut + br) = Mid(D, br + 1, 1)
            Next br
        Catch ex As Exception
            MsgBox(D)
        End Try
        Return Ret

    End Function

End Class
