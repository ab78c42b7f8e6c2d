Imports System.Data.Common

''' <summary>
''' Database calls of the screens. dsnCompType picks the client: "MSSQL" System.Data.SqlClient,
''' "PGSQL" Npgsql. The SQL text is passed through as it is; values given after it are bound
''' as @p0, @p1 ... Between BeginTrans and EndTrans every call runs on one connection, in one
''' transaction.
''' </summary>
Public Module DBFunctions

    Public dsnCompType As String
    Public dsnCompStr As String

    Private trnConn As DbConnection
    Private trn As DbTransaction

    Private Function NewCommand(ByVal compType As String, ByVal compStr As String, ByVal sql As String, ByVal args() As Object) As DbCommand
        Dim factory As DbProviderFactory
        Dim cmd As DbCommand
        Dim prm As DbParameter
        Dim i As Integer

        If compType = "MSSQL" Then
            factory = System.Data.SqlClient.SqlClientFactory.Instance
        Else
            factory = Npgsql.NpgsqlFactory.Instance
        End If
        cmd = factory.CreateCommand()
        If trn Is Nothing Then
            cmd.Connection = factory.CreateConnection()
            cmd.Connection.ConnectionString = compStr
        Else
            cmd.Connection = trnConn
            cmd.Transaction = trn
        End If
        cmd.CommandText = sql
        For i = 0 To args.Length - 1
            prm = cmd.CreateParameter()
            prm.ParameterName = "@p" & i
            prm.Value = args(i)
            cmd.Parameters.Add(prm)
        Next i
        Return cmd
    End Function

    ''' <summary>Opens the command's own connection for the caller to close; Nothing in a
    ''' transaction, whose connection EndTrans closes.</summary>
    Private Function OwnConnection(ByVal cmd As DbCommand) As DbConnection
        If cmd.Transaction IsNot Nothing Then Return Nothing
        cmd.Connection.Open()
        Return cmd.Connection
    End Function

    Public Sub BeginTrans(ByVal compType As String, ByVal compStr As String)
        trnConn = NewCommand(compType, compStr, "", {}).Connection
        trnConn.Open()
        trn = trnConn.BeginTransaction()
    End Sub

    ''' <summary>Commits the transaction, or rolls it back, and closes its connection.</summary>
    Public Sub EndTrans(ByVal commit As Boolean)
        Try
            If commit Then trn.Commit() Else trn.Rollback()
        Finally
            trnConn.Dispose()
            trn = Nothing
        End Try
    End Sub

    Public Function getdata(ByVal compType As String, ByVal compStr As String, ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
        Dim dt As New DataTable
        Using cmd As DbCommand = NewCommand(compType, compStr, sql, args)
            Using cn As DbConnection = OwnConnection(cmd)
                Using rd As DbDataReader = cmd.ExecuteReader()
                    dt.Load(rd)
                End Using
            End Using
        End Using
        Return dt
    End Function

    Public Function getitem(ByVal compType As String, ByVal compStr As String, ByVal sql As String, ByVal ParamArray args() As Object) As String
        Dim dt As DataTable = getdata(compType, compStr, sql, args)
        If dt.Rows.Count <= 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return ""
        Return dt.Rows(0)(0).ToString
    End Function

    ''' <summary>Runs a statement; returns "" or the error's message.</summary>
    Public Function exec_sql(ByVal compType As String, ByVal compStr As String, ByVal sql As String, ByVal ParamArray args() As Object) As String
        Try
            Using cmd As DbCommand = NewCommand(compType, compStr, sql, args)
                Using cn As DbConnection = OwnConnection(cmd)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return ""
        Catch ex As DbException
            Return ex.Message
        End Try
    End Function

    Public Function check_tranexist(ByVal compType As String, ByVal compStr As String, ByVal table As String, ByVal cond As String) As Boolean
        Return getdata(compType, compStr, "select 1 from " & table & " where " & cond).Rows.Count > 0
    End Function

    ''' <summary>This branch's highest running number for the voucher type and prefix, plus 1.</summary>
    Public Function GLGetNextDocNo(ByVal vochtype As String, ByVal table As String, ByVal pref As String) As Double
        Return Val(getitem(dsnCompType, dsnCompStr, "select max(vochsuff) from " & table & " where brancode=@p0 and vochtype=@p1 and vochpref=@p2", CInt(sBranCode), vochtype, pref)) + 1
    End Function

    Public Function calcDiv(ByVal a As Double, ByVal b As Double) As Double
        If b = 0 Then Return 0
        Return a / b
    End Function

End Module
