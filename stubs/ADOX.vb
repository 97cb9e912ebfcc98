' Stand-in for ADOX (Microsoft ADO Ext. for DDL), a COM library that is not to be had here. Only
' what AccessMdbClass.MdbMake calls: the database file and its tables are made in SQLite through
' Mono.Data.Sqlite. Compiled in only where the build is not on Windows.
Imports System.Collections.Generic
Imports Mono.Data.Sqlite

Namespace Global.ADOX

    Public Enum DataTypeEnum
        adInteger = 3
        adVarWChar = 202
    End Enum

    Public Enum ColumnAttributesEnum
        adColFixed = 1
    End Enum

    Public Enum KeyTypeEnum
        adKeyPrimary = 1
    End Enum

    Public Class Catalog
        Public ReadOnly Property Tables As New Tables
        Public Property ActiveConnection As SqliteConnection

        ' Makes the empty database file that the connection string's Data Source names, and
        ' leaves a connection to it open.
        Public Sub Create(ByVal connection As String)
            Tables.DbPath = System.Data.OleDb.OleDbConnection.DataSourceOf(connection)
            SqliteConnection.CreateFile(Tables.DbPath)
            ActiveConnection = New SqliteConnection("Data Source=" & Tables.DbPath)
            ActiveConnection.Open()
        End Sub
    End Class

    Public Class Tables
        Friend DbPath As String

        ' Creates the table in the database file with its columns and primary key.
        Public Sub Append(ByVal tbl As Table)
            Dim defs As New List(Of String)
            For Each col As Column In tbl.Columns.Items
                defs.Add(String.Format("[{0}] {1}", col.Name, If(col.Type = DataTypeEnum.adInteger, "INT", "TEXT")))
            Next
            For Each key As String In tbl.Keys.Columns
                defs.Add(String.Format("PRIMARY KEY ([{0}])", key))
            Next
            Using con As New SqliteConnection("Data Source=" & DbPath)
                con.Open()
                Using cmd As New SqliteCommand(String.Format("CREATE TABLE [{0}] ({1})", tbl.Name, String.Join(", ", defs)), con)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class

    Public Class Table
        Public Property Name As String
        Public ReadOnly Property Columns As New Columns
        Public ReadOnly Property Keys As New Keys
    End Class

    Public Class Column
        Public Property Name As String
        Public Property Type As DataTypeEnum
        Public Property Attributes As ColumnAttributesEnum
    End Class

    Public Class Columns
        Friend ReadOnly Items As New List(Of Column)

        Public Sub Append(ByVal name As String, ByVal type As DataTypeEnum, ByVal size As Integer)
            Items.Add(New Column With {.Name = name, .Type = type})
        End Sub

        Public Function Item(ByVal name As String) As Column
            Return Items.Find(Function(c) c.Name = name)
        End Function
    End Class

    Public Class Keys
        Friend ReadOnly Columns As New List(Of String)

        Public Sub Append(ByVal name As String, ByVal type As KeyTypeEnum, ByVal column As String, ByVal relatedTable As String, ByVal relatedColumn As String)
            Columns.Add(column)
        End Sub
    End Class

End Namespace
