Partial Public Class fatpar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints SAYFA rows 1 to YAZSATIR and columns 1 to YAZSUTUN, so SAYFA must reach those bounds;
    ''' row and column 0 are never read. S_Sat above 0 caps the row count, and 0 means no cap.
    ''' </summary>
    Public Sub Bastir(ByVal S_Sat As Integer)
        Dim mysrivideri As System.IO.StreamWriter
        Dim mysrivideri1 As System.IO.StreamWriter
        Dim SAT_EYAZ As Long = 0
        Dim stryazi As String = ""
        Dim str_P_YAZ As String = ""
        Dim SUT_EYAZ As Long = 0
        Dim str_S_YAZ As String = ""
        Dim dt As New DataTable()
        Dim str3 As String = ""
        str3 = YAZSEC
        ' An empty YAZSEC counts as XL_Hayir, so it selects the serial printer unless YAZPORT is
        ' "DOSYA".
        If str3 = "" Then str3 = XL_Hayir
        ' YAZPORT "DOSYA" is tested first, so it writes the file whatever YAZSEC holds.
        If YAZPORT = "DOSYA" Then


            mysrivideri = New System.IO.StreamWriter("out.txt", False)
            mysrivideri.WriteLine(Chr(YAZDARALT))
            ' These two lines overwrite the public YAZSATIR, so later calls keep the reduced
            ' count. For example, with YAZSATIR 60 and S_Sat 20, 20 rows print and YAZSATIR stays
            ' 20.
            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            If S_Sat > 0 And S_Sat < YAZSATIR Then YAZSATIR = S_Sat
            For SAT_EYAZ = 1 To YAZSATIR
                ' Every line gets a leading space, so each output line is YAZSUTUN + 1 characters
                ' long.
                stryazi = " "
                For SUT_EYAZ = 1 To YAZSUTUN
                    stryazi = stryazi & SAYFA(SAT_EYAZ, SUT_EYAZ)
                Next SUT_EYAZ
                Try
                    If stryazi = "" Then stryazi = " "
                    stryazi = TURK(stryazi, 0)
                    mysrivideri.WriteLine(stryazi)
                Catch mysrivid As Exception
                    MsgBox("Port Yazdir : " & mysrivid.Message)
                    Exit Sub
                End Try
            Next SAT_EYAZ
            mysrivideri.Flush()
            mysrivideri.Close()
            MsgBox("OUT.TXT dosyasın aktarıldı")

        ElseIf str3 = XL_Hayir Then

            SerialPort1.BaudRate = 9600
            SerialPort1.DataBits = 8
            SerialPort1.DiscardNull = False
            SerialPort1.DtrEnable = False
            SerialPort1.Handshake = System.IO.Ports.Handshake.None
            SerialPort1.Parity = System.IO.Ports.Parity.None
            SerialPort1.ParityReplace = 63
            ' This port name is replaced by YAZPORT before the port opens.
            SerialPort1.PortName = "COM6"
            SerialPort1.ReadBufferSize = 4096
            ' A timeout of -1 means no timeout, so with no handshake a stalled printer blocks
            ' WriteLine indefinitely.
            SerialPort1.ReadTimeout = -1
            SerialPort1.ReceivedBytesThreshold = 1
            SerialPort1.RtsEnable = False
            SerialPort1.StopBits = System.IO.Ports.StopBits.One
            SerialPort1.WriteBufferSize = 2048
            SerialPort1.WriteTimeout = -1
            ' This closes a port left open by an earlier print so that Open below does not fail.
            ' Errors here are ignored.
            Try
                SerialPort1.PortName = YAZPORT
                SerialPort1.Close()
            Catch ex3 As Exception
            End Try

            Try
                SerialPort1.PortName = YAZPORT
                SerialPort1.Open()
            Catch myserivid As Exception
                MsgBox("Port Aç : " & YAZPORT & " " & myserivid.Message)
                Exit Sub
            End Try

            ' The control character from YAZDARALT is sent only when it is non-zero.
            If YAZDARALT <> 0 Then
                Try
                    SerialPort1.WriteLine((Chr(YAZDARALT)))
                Catch myserividdarlt As Exception
                    MsgBox("Port Daralt : " & myserividdarlt.Message)
                    Exit Sub
                End Try
            End If

            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            If S_Sat > 0 And S_Sat < YAZSATIR Then YAZSATIR = S_Sat
            For SAT_EYAZ = 1 To YAZSATIR
                stryazi = " "
                For SUT_EYAZ = 1 To YAZSUTUN
                    stryazi = stryazi & SAYFA(SAT_EYAZ, SUT_EYAZ)
                Next SUT_EYAZ
                Try
                    If stryazi = "" Then stryazi = " "
                    stryazi = TURK(stryazi, 0)
                    SerialPort1.WriteLine(stryazi)
                    ' The YAZBEKLE milliseconds pause after each line gives the printer time to
                    ' keep up, because there is no flow control.
                    System.Threading.Thread.Sleep(YAZBEKLE)
                Catch myserivid As Exception
                    MsgBox("Port Yazdir : " & myserivid.Message)
                    Exit Sub
                End Try
            Next SAT_EYAZ
            Try
                SerialPort1.Close()
            Catch myserivid As Exception
                MsgBox("Port Kapa : " & myserivid.Message)
                Exit Sub
            End Try

        Else


            mysrivideri1 = New System.IO.StreamWriter("out.txt", False)
            If YAZDARALT <> 0 Then mysrivideri1.WriteLine(Chr(YAZDARALT))
            ' This branch ignores S_Sat and always writes YAZSATIR lines.
            If YAZSATIR > 100 Then YAZSATIR = SONSATIR
            For SAT_EYAZ = 1 To YAZSATIR
                stryazi = " "
                For SUT_EYAZ = 1 To YAZSUTUN
                    stryazi = stryazi & SAYFA(SAT_EYAZ, SUT_EYAZ)
                Next SUT_EYAZ
                If stryazi = "" Then stryazi = " "
                stryazi = TURK(stryazi, 0)
                mysrivideri1.WriteLine(stryazi)
            Next SAT_EYAZ
            mysrivideri1.Flush()
            mysrivideri1.Close()

            Try
                ' Process.Start does not wait for YAZDIR.EXE, and "out.txt" is passed as a
                ' relative name. A launch failure is only shown to the user.
                Process.Start("\Program Files\obdeto\YAZDIR.EXE", "out.txt")
            Catch exp As Exception
                MsgBox(exp.Message)
            End Try

        End If

 
    End Sub
#Region " Windows Form Designer generated code "

#End Region


End Class
