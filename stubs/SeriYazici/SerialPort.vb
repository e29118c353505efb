' Stand-in for the handheld's serial printer (a device), compiled into the program by
' src/talvilor.vbproj: a type of the program's own sources takes precedence over System.dll's
' System.IO.Ports.SerialPort, whose Mono setters DiscardNull, ParityReplace and
' ReceivedBytesThreshold are not implemented. What the program sends is appended, in ASCII as the
' port sends it, to yazici.txt in the working folder, the file of the YAZDIR.EXE stand-in.
Imports System.ComponentModel
Imports System.IO
Imports System.Text

Namespace Global.System.IO.Ports

    Public Class SerialPort
        Inherits Component

        Public Property BaudRate As Integer
        Public Property DataBits As Integer
        Public Property DiscardNull As Boolean
        Public Property DtrEnable As Boolean
        Public Property Handshake As Handshake
        Public Property Parity As Parity
        Public Property ParityReplace As Byte
        Public Property PortName As String = ""
        Public Property ReadBufferSize As Integer
        Public Property ReadTimeout As Integer
        Public Property ReceivedBytesThreshold As Integer
        Public Property RtsEnable As Boolean
        Public Property StopBits As StopBits
        Public Property WriteBufferSize As Integer
        Public Property WriteTimeout As Integer
        Public ReadOnly Property IsOpen As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        ' A port that does not exist cannot be opened; every other name reaches the printer.
        Public Sub Open()
            If String.IsNullOrEmpty(PortName) Then Throw New IOException("The port '" & PortName & "' does not exist.")
            _IsOpen = True
        End Sub

        Public Sub WriteLine(ByVal text As String)
            File.AppendAllText("yazici.txt", text & vbLf, Encoding.ASCII)
        End Sub

        Public Sub Close()
            _IsOpen = False
        End Sub
    End Class

End Namespace
