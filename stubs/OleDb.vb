' Stand-in for System.Data.OleDb with the Jet provider, which Mono does not have (its OleDb
' throws NotImplementedException). Only the members AccessMdbClass calls; the work is handed to
' SQLite through Mono.Data.Sqlite. Compiled in only where the build is not on Windows.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String
        Friend Sqlite As SqliteConnection

        Public Sub Open()
            Sqlite = New SqliteConnection("Data Source=" & DataSourceOf(ConnectionString))
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Sqlite.BeginTransaction())
        End Function

        ' The file that "Data Source=" names, with Windows folder separators turned into '/'.
        Friend Shared Function DataSourceOf(ByVal cons As String) As String
            Return Regex.Match(cons, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Replace("\", "/")
        End Function
    End Class

    Public Class OleDbTransaction
        Friend Sqlite As SqliteTransaction

        Friend Sub New(ByVal trn As SqliteTransaction)
            Sqlite = trn
        End Sub

        Public Sub Commit()
            Sqlite.Commit()
        End Sub

        Public Sub Rollback()
            Sqlite.Rollback()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Friend Sqlite As SqliteCommand

        Public Sub New(ByVal sql As String, ByVal con As OleDbConnection, ByVal trn As OleDbTransaction)
            Sqlite = New SqliteCommand(ToSqlite(sql), con.Sqlite)
            If trn IsNot Nothing Then
                Sqlite.Transaction = trn.Sqlite
            End If
        End Sub

        Public Property CommandTimeout As Integer
            Get
                Return Sqlite.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                Sqlite.CommandTimeout = value
            End Set
        End Property

        Public ReadOnly Property Parameters As New OleDbParameterCollection(Me)

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub

        ' Only where Jet's SQL differs from SQLite's: TOP n, DELETE * FROM and MID(.
        Friend Shared Function ToSqlite(ByVal sql As String) As String
            sql = Regex.Replace(sql, "^\s*SELECT\s+TOP\s+(\d+)\s+(.*)$", "SELECT $2 LIMIT $1", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            sql = Regex.Replace(sql, "DELETE\s+\*\s+FROM", "DELETE FROM", RegexOptions.IgnoreCase)
            Return Regex.Replace(sql, "\bMID\(", "SUBSTR(", RegexOptions.IgnoreCase)
        End Function
    End Class

    ' Jet's parameters fill the ? placeholders by position, whatever their names.
    Public Class OleDbParameterCollection
        Private ReadOnly cmd As OleDbCommand

        Friend Sub New(ByVal cmd As OleDbCommand)
            Me.cmd = cmd
        End Sub

        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            cmd.Sqlite.Parameters.Add(New SqliteParameter With {.Value = value})
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Private adapter As SqliteDataAdapter

        Public Sub New(ByVal cmd As OleDbCommand)
            adapter = New SqliteDataAdapter(cmd.Sqlite)
        End Sub

        Public Function Fill(ByVal table As DataTable) As Integer
            Return adapter.Fill(table)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            adapter.Dispose()
        End Sub
    End Class

End Namespace
