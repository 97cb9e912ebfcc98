' Wraps one OLE DB connection to a Jet database file, and creates that file with its two tables
' the first time Connect finds it missing. Callers run Connect first, then ExecuteSql as often as
' needed, and Disconnect at the end. The connection and the optional transaction sit in fields
' that ExecuteSql reads. A BeginTransaction before commands therefore groups them until
' CommitTransaction or RollbackTransaction clears it. Most methods rethrow failures wrapped with a
' short label, but ExecuteSql reports its errors itself and still returns a table.
Imports System.Data.OleDb
Imports System.IO
Imports ADOX


Public Class AccessMdbClass

    Private _con As OleDbConnection = Nothing
    ''' <summary>
    ''' Nothing outside a transaction. ExecuteSql passes it to every command, so commands join a
    ''' transaction only while this is set.
    ''' </summary>
    Private _trn As OleDbTransaction = Nothing

    ''' <summary>
    ''' The connection object is reused across calls, and only its connection string is rebuilt. A
    ''' tot of -1 keeps the provider's default timeout, while tot = 30 appends ";Connect
    ''' Timeout=30".
    ''' </summary>
    Public Sub Connect(Optional ByVal dsn As String = "", Optional ByVal tot As Integer = -1)
        Try
            If Me._con Is Nothing Then
                Me._con = New OleDbConnection
            End If

            ' The data source is always db1.mdb in the application's startup folder, whatever dsn
            ' holds.
            dsn = String.Format("{0}\db1.mdb", Application.StartupPath)

            Dim cons As String = ""
            cons += "Provider=Microsoft.Jet.OLEDB.4.0"
            cons += ";Data Source=" & dsn

            If tot > -1 Then
                cons += ";Connect Timeout=" & tot.ToString
            End If

            ' A missing file is created with its tables before Open, because Jet cannot open a
            ' file that does not exist.
            If Not File.Exists(dsn) Then
                Call MdbMake(dsn)
            End If

            Me._con.ConnectionString = cons
            Me._con.Open()

        Catch ex As Exception
            Throw New Exception("Connect Error", ex)
        End Try
    End Sub

    Public Sub Disconnect()
        Try
            Me._con.Close()
        Catch ex As Exception
            Throw New Exception("Disconnect Error", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs any statement through a data adapter, so a query returns its rows and other statements
    ''' return an empty table. On failure the message goes to ErrMsgClass with code E11, sqlrst is
    ''' set to -1, and whatever the table holds so far is returned. On success sqlrst is left as
    ''' passed.
    ''' </summary>
    Public Function ExecuteSql(ByVal sql As String, Optional ByVal tot As Integer = -1, Optional ByRef sqlrst As Integer = Nothing, Optional ByVal values() As Object = Nothing) As DataTable
        Dim rst As New DataTable
        Try
            Dim cmd As New OleDbCommand(sql, Me._con, Me._trn)
            If tot > -1 Then
                cmd.CommandTimeout = tot
            End If

            ' values fill the sql's ? placeholders in order.
            If Not values Is Nothing Then
                For Each value As Object In values
                    cmd.Parameters.AddWithValue("?", value)
                Next
            End If

            Dim oda As New OleDbDataAdapter(cmd)
            oda.Fill(rst)
            oda.Dispose()
            cmd.Dispose()

        Catch ex As Exception

            Dim Err As New ErrMsgClass

            Err.errMsg("E11", "ADD", ex.Message)
            sqlrst = -1

        End Try

        Return rst
    End Function

    ''' <summary>
    ''' Needs the connection already opened by Connect.
    ''' </summary>
    Public Sub BeginTransaction()
        Try
            Me._trn = Me._con.BeginTransaction
        Catch ex As Exception
            Throw New Exception("BeginTransaction Error", ex)
        End Try
    End Sub

    Public Sub CommitTransaction()
        Try
            If Not Me._trn Is Nothing Then
                Me._trn.Commit()
            End If
        Catch ex As Exception
            Throw New Exception("CommitTransaction Error", ex)
        Finally
            ' Cleared even when Commit throws, so later commands run without a transaction.
            Me._trn = Nothing
        End Try
    End Sub

    Public Sub RollbackTransaction()
        Try
            If Not Me._trn Is Nothing Then
                Me._trn.Rollback()
            End If
        Catch ex As Exception
            Throw New Exception("RollbackTransaction Error", ex)
        Finally
            ' Cleared even when Rollback throws, for the same reason as in CommitTransaction.
            Me._trn = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Builds a new file in Jet 4 format (Engine Type 5) and defines both tables on it. Returns
    ''' False after any error, once the file has been removed.
    ''' </summary>
    Private Function MdbMake(ByVal dbpath As String) As Boolean

        Dim rtn As Boolean = True

        Dim adoCat As Catalog = Nothing

        Try
            Dim strConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                          "Data Source=" & dbpath & ";Jet OLEDB:Engine Type=5;"

            adoCat = New Catalog

            adoCat.Create(strConnection)

            Dim adoTbl As New Table
            adoTbl.Name = "Balancetbl"

            adoTbl.Columns.Append("Hiduke", DataTypeEnum.adVarWChar, 10)
            adoTbl.Columns.Append("BeforeMoney", DataTypeEnum.adVarWChar, 10)
            adoTbl.Columns.Append("AfterMoney", DataTypeEnum.adVarWChar, 10)
            adoTbl.Columns.Append("BeforeBall1", DataTypeEnum.adVarWChar, 10)
            adoTbl.Columns.Append("AfterBall1", DataTypeEnum.adVarWChar, 10)
            adoTbl.Columns.Append("BeforeBall2", DataTypeEnum.adVarWChar, 10)
            adoTbl.Columns.Append("AfterBall2", DataTypeEnum.adVarWChar, 10)

            ' Hiduke is the primary key of Balancetbl and is stored at a fixed length.
            adoTbl.Columns.Item("Hiduke").Attributes = ADOX.ColumnAttributesEnum.adColFixed

            adoTbl.Keys.Append("PrimaryKey", ADOX.KeyTypeEnum.adKeyPrimary, "Hiduke", "", "")
            adoCat.Tables.Append(adoTbl)

            Dim adoTbl2 As New Table
            adoTbl2.Name = "Infohall"

            adoTbl2.Columns.Append("No", DataTypeEnum.adInteger, 10)
            adoTbl2.Columns.Append("Machine", DataTypeEnum.adVarWChar, 100)
            adoTbl2.Columns.Append("Maker", DataTypeEnum.adVarWChar, 50)
            adoTbl2.Columns.Append("syodama", DataTypeEnum.adVarWChar, 50)
            adoTbl2.Columns.Append("count", DataTypeEnum.adVarWChar, 50)
            adoTbl2.Columns.Append("probability", DataTypeEnum.adVarWChar, 50)
            adoTbl2.Columns.Append("jitannum", DataTypeEnum.adVarWChar, 250)
            adoTbl2.Columns.Append("keizokuritu", DataTypeEnum.adVarWChar, 50)


            ' No is the integer primary key of Infohall. The other columns hold text up to the
            ' given lengths.
            adoTbl2.Columns.Item("No").Attributes = ADOX.ColumnAttributesEnum.adColFixed

            adoTbl2.Keys.Append("PrimaryKey", ADOX.KeyTypeEnum.adKeyPrimary, "No", "", "")
            adoCat.Tables.Append(adoTbl2)

            ' Create leaves the catalog's connection open, and it holds the file.
            adoCat.ActiveConnection.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
            ' The partial file is deleted so that the next Connect tries to create it again. The
            ' catalog's connection is closed first, as an open file cannot be deleted.
            If Not adoCat Is Nothing AndAlso Not adoCat.ActiveConnection Is Nothing Then
                adoCat.ActiveConnection.Close()
            End If
            File.Delete(dbpath)
            rtn = False
        End Try

        ' Releases the catalog reference on both the success and the failure path.
        adoCat = Nothing

        Return rtn

    End Function

End Class
