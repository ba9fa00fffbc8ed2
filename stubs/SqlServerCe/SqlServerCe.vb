' Stand-in for SQL Server Compact (System.Data.SqlServerCe), whose native engine runs on Windows
' only. It holds just the members the forms call and hands every statement on to SQLite through
' Mono.Data.Sqlite; an .sdf file is an SQLite database. SQL CE lets the forms leave readers open,
' run a command again while its last reader is open and write through one connection while others
' read the same file; SQLite locks there, so ExecuteReader reads all rows at once and frees the file.
Imports System.Collections.Generic
Imports System.Data
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.SqlServerCe

    Public Class SqlCeEngine
        Private ReadOnly mVerbindung As String

        Public Sub New(ByVal connectionString As String)
            mVerbindung = connectionString
        End Sub

        ''' <summary>Creates the empty database file; like SQL CE it refuses an existing file.</summary>
        Public Sub CreateDatabase()
            Dim datei As String = New SqliteConnectionStringBuilder(mVerbindung).DataSource
            If IO.File.Exists(datei) Then Throw New InvalidOperationException("Die Datenbank " & datei & " existiert bereits.")
            SqliteConnection.CreateFile(datei)
        End Sub
    End Class

    Public Class SqlCeConnection
        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            ' Like SQL CE, Open refuses a missing file instead of creating it.
            Sqlite = New SqliteConnection(connectionString & ";FailIfMissing=True;Default Timeout=30")
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Function CreateCommand() As SqlCeCommand
            Return New SqlCeCommand(Me)
        End Function

        Public Function BeginTransaction() As SqlCeTransaction
            Return New SqlCeTransaction(Sqlite.BeginTransaction())
        End Function
    End Class

    Public Class SqlCeTransaction
        Friend ReadOnly Sqlite As SqliteTransaction

        Friend Sub New(ByVal transaktion As SqliteTransaction)
            Sqlite = transaktion
        End Sub

        Public Sub Commit()
            Sqlite.Commit()
        End Sub

        Public Sub Rollback()
            Sqlite.Rollback()
        End Sub
    End Class

    Public Class SqlCeParameterCollection
        Friend ReadOnly Werte As New List(Of KeyValuePair(Of String, Object))

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Werte.Add(New KeyValuePair(Of String, Object)(parameterName, value))
        End Sub

        Public Sub Clear()
            Werte.Clear()
        End Sub
    End Class

    Public Class SqlCeCommand
        Private ReadOnly mVerbindung As SqlCeConnection
        ' T-SQL allows "Delete Tabelle where ..." without FROM; SQLite needs it.
        Private Shared ReadOnly DeleteOhneFrom As New Regex("^\s*delete\s+(?!from\s)", RegexOptions.IgnoreCase)

        Public Property CommandText As String
        Public Property Transaction As SqlCeTransaction
        Public ReadOnly Property Parameters As New SqlCeParameterCollection

        Friend Sub New(ByVal verbindung As SqlCeConnection)
            mVerbindung = verbindung
        End Sub

        Private Function Befehl() As SqliteCommand
            Dim cmd As SqliteCommand = mVerbindung.Sqlite.CreateCommand()
            cmd.CommandText = DeleteOhneFrom.Replace(CommandText, "Delete from ")
            If Transaction IsNot Nothing Then cmd.Transaction = Transaction.Sqlite
            For Each p In Parameters.Werte
                cmd.Parameters.AddWithValue(p.Key, p.Value)
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Befehl()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Dim zeilen As New List(Of Object())
            Using cmd As SqliteCommand = Befehl(), rdr As SqliteDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    Dim zeile(rdr.FieldCount - 1) As Object
                    rdr.GetValues(zeile)
                    zeilen.Add(zeile)
                End While
            End Using
            Return New SqlCeDataReader(zeilen)
        End Function
    End Class

    Public Class SqlCeDataReader
        Private ReadOnly mZeilen As List(Of Object())
        Private mPos As Integer = -1

        Friend Sub New(ByVal zeilen As List(Of Object()))
            mZeilen = zeilen
        End Sub

        Public Function Read() As Boolean
            mPos += 1
            Return mPos < mZeilen.Count
        End Function

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Return mZeilen(mPos)(ordinal)
        End Function

        ''' <summary>Releases the rows; like SQL CE, the reader gives no values after it.</summary>
        Public Sub Close()
            mZeilen.Clear()
        End Sub
    End Class

End Namespace
