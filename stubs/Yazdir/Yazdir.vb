' Stand-in for the handheld's printer program YAZDIR.EXE (a host program that drives the printer):
' it appends the file it is given to yazici.txt in its working folder, so a try can read what
' was printed.
Imports System.IO

Module Yazdir
    Function Main(ByVal args() As String) As Integer
        If args.Length = 0 Then Return 1
        File.AppendAllText("yazici.txt", File.ReadAllText(args(0)))
        Return 0
    End Function
End Module
