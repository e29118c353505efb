' Shared test set-up: the handheld's culture, a fresh database made by sqldb's own "Oluştur",
' the private handlers of a screen, and an answer to every modal message box.
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ortam
    Public Mesajlar As New List(Of String)
    Public Cevap As DialogResult = DialogResult.Yes
    Private WithEvents Saat As Timer

    ''' <summary>Culture as Module1.Main sets it, and a new empty database file in a folder of its own.</summary>
    Public Function YeniKlasor() As String
        Bolge_Ayari()
        Dim yer As String = Path.Combine(Path.GetTempPath(), "talvilor-" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(yer)
        Directory.SetCurrentDirectory(yer)
        ElAltiKlasorleri()
        Mesajlar.Clear()
        Cevap = DialogResult.Yes
        MesajlariCevapla()
        Return yer
    End Function

    ''' <summary>The handheld's folders, prepared from the repo as start.sh prepares them.</summary>
    Private Sub ElAltiKlasorleri()
        Dim kok As String = Path.GetFullPath(Path.Combine(GetType(Ortam).Assembly.Location, "../../../../.."))
        Directory.CreateDirectory("/e-yaz")
        Directory.CreateDirectory("/Program Files/obdeto")
        For Each f As String In Directory.GetFiles(Path.Combine(kok, "src/e-yaz"))
            File.Copy(f, "/e-yaz/" & Path.GetFileName(f), True)
        Next
        File.Copy(Path.Combine(kok, "stubs/Yazdir/bin/Debug/net48/YAZDIR.exe"), "/Program Files/obdeto/YAZDIR.EXE", True)
    End Sub

    ''' <summary>A fresh database built by sqldb's Oluştur (Button1), as the program makes it.</summary>
    Public Function YeniVeritabani() As String
        Dim yer As String = YeniKlasor()
        Dosya = yer & "test.sdf"
        DosyaYolu()
        Dim f As New sqldb
        Tikla(f, "Button1_Click")
        f.Dispose()
        Mesajlar.Clear()
        Return yer
    End Function

    ''' <summary>Runs a screen's private handler as its button or menu would.</summary>
    Public Sub Tikla(ByVal f As Object, ByVal ad As String)
        Dim m As MethodInfo = f.GetType().GetMethod(ad, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Try
            m.Invoke(f, New Object() {f, EventArgs.Empty})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>Each modal message box is recorded and answered with Cevap.</summary>
    Public Sub MesajlariCevapla()
        If Saat IsNot Nothing Then Return
        Saat = New Timer With {.Interval = 50}
        Saat.Start()
    End Sub

    Private Sub Saat_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Saat.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.GetType().Name = "MessageBoxForm" Then
                Dim alan As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                Mesajlar.Add(If(alan Is Nothing, f.Text, CStr(alan.GetValue(f))))
                f.DialogResult = Cevap
            End If
        Next
    End Sub

    Public Function Tablo(ByVal sql As String) As DataTable
        Return SQL_TABLO(sql, "t")
    End Function
End Module
