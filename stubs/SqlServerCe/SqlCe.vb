' Stand-in for System.Data.SqlServerCe, the SQL Server Compact engine of the handheld, which is
' not served for Linux. Only the members the program calls, doing the work on SQLite through
' Mono.Data.Sqlite. Date literals 'dd.MM.yy' and 'dd.MM.yy HH:mm' are rewritten to ISO text so
' that [datetime] columns compare, sort and come back as DateTime.
Imports System.Data
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Enum RepairOption
        DeleteCorruptedRows = 0
        RecoverCorruptedRows = 1
    End Enum

    Friend Module SqlCeMetin
        ' The file is the quoted Data Source of the connection string; the other keys are ignored.
        Function DosyaAdi(ByVal baglanti As String) As String
            Dim m As Match = Regex.Match(baglanti, "Data Source\s*=\s*'([^']*)'", RegexOptions.IgnoreCase)
            If Not m.Success Then m = Regex.Match(baglanti, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            Return m.Groups(1).Value.Trim()
        End Function

        Private ReadOnly Tarih As New Regex("'(\d{2})\.(\d{2})\.(\d{2})(?: (\d{2}):(\d{2}))?'")

        Function Cevir(ByVal sql As String) As String
            Return Tarih.Replace(sql, Function(m As Match)
                                          Dim s As String = "'20" & m.Groups(3).Value & "-" & m.Groups(2).Value & "-" & m.Groups(1).Value
                                          If m.Groups(4).Success Then s &= " " & m.Groups(4).Value & ":" & m.Groups(5).Value & ":00"
                                          Return s & "'"
                                      End Function)
        End Function

        Function Ac(ByVal dosya As String) As SqliteConnection
            Return New SqliteConnection("Data Source=" & dosya & ";Version=3")
        End Function

        ' The engine reports a missing file instead of letting SQLite create an empty one.
        Function Var(ByVal dosya As String) As String
            If Not File.Exists(dosya) Then Throw New SqliteException("The database file cannot be found. [ Data Source = " & dosya & " ]")
            Return dosya
        End Function
    End Module

    Public Class SqlCeConnection
        Implements IDisposable
        Private ReadOnly dosya As String
        Friend Baglanti As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            dosya = DosyaAdi(connectionString)
        End Sub

        Public Sub Open()
            Baglanti = Ac(Var(dosya))
            Baglanti.Open()
        End Sub

        Public Sub Close()
            If Baglanti IsNot Nothing Then Baglanti.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
            If Baglanti IsNot Nothing Then Baglanti.Dispose()
            Baglanti = Nothing
        End Sub
    End Class

    Public Class SqlCeCommand
        Implements IDisposable
        Friend ReadOnly Sorgu As SqliteCommand
        Public Property CommandTimeout As Integer

        Public Sub New(ByVal sql As String, ByVal connection As SqlCeConnection)
            Sorgu = New SqliteCommand(Cevir(sql), connection.Baglanti)
        End Sub

        Public ReadOnly Property Parameters As SqlCeParameterCollection
            Get
                Return New SqlCeParameterCollection(Sorgu.Parameters)
            End Get
        End Property

        ' SQLite adds one column per ALTER TABLE; a column list runs as one ALTER per column in one
        ' transaction, so that when one of them fails none of the others is added.
        Public Function ExecuteNonQuery() As Integer
            Dim m As Match = Regex.Match(Sorgu.CommandText, "^\s*ALTER\s+TABLE\s+(\S+)\s+ADD\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Return Sorgu.ExecuteNonQuery()
            Using t As SqliteTransaction = Sorgu.Connection.BeginTransaction()
                For Each kolon As String In Regex.Split(m.Groups(2).Value, ",(?![^(]*\))")
                    Using k As New SqliteCommand("ALTER TABLE " & m.Groups(1).Value & " ADD " & kolon.Trim(), Sorgu.Connection, t)
                        k.ExecuteNonQuery()
                    End Using
                Next
                t.Commit()
            End Using
            Return 0
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Sorgu.Dispose()
        End Sub
    End Class

    Public Class SqlCeParameterCollection
        Private ReadOnly liste As SqliteParameterCollection

        Friend Sub New(ByVal liste As SqliteParameterCollection)
            Me.liste = liste
        End Sub

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            liste.AddWithValue(parameterName, value)
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Private ReadOnly komut As SqlCeCommand

        Public Sub New(ByVal sql As String, ByVal connection As SqlCeConnection)
            komut = New SqlCeCommand(sql, connection)
        End Sub

        Public Sub New(ByVal selectCommand As SqlCeCommand)
            komut = selectCommand
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Using a As New SqliteDataAdapter(komut.Sorgu)
                Return a.Fill(dataSet, srcTable)
            End Using
        End Function
    End Class

    Public Class SqlCeEngine
        Private ReadOnly dosya As String

        Public Sub New(ByVal connectionString As String)
            dosya = DosyaAdi(connectionString)
        End Sub

        Public Sub CreateDatabase()
            If File.Exists(dosya) Then Throw New SqliteException("The database file already exists. [ " & dosya & " ]")
            Using c As SqliteConnection = Ac(dosya)
                c.Open()
                Using k As New SqliteCommand("PRAGMA user_version = 1", c)
                    k.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        ' SQLite keeps no corrupted rows to recover: the file is checked and compacted.
        Public Sub Repair(ByVal connectionString As String, ByVal options As RepairOption)
            Using c As SqliteConnection = Ac(Var(dosya))
                c.Open()
                Using k As New SqliteCommand("PRAGMA integrity_check", c)
                    Dim r As String = Convert.ToString(k.ExecuteScalar())
                    If r <> "ok" Then Throw New SqliteException(r)
                End Using
                Using k As New SqliteCommand("VACUUM", c)
                    k.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class

End Namespace
