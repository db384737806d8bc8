Imports MySql.Data.MySqlClient

''' <summary>
''' Database access of the screen. Every call goes to MySQL (or MariaDB) through MySql.Data.
''' </summary>
Public Module DBFunctions
    Public dsnCompType As String = "MYSQL"
    Public dsnCompStr As String = ""
    ''' <summary>The format of a date literal in SQL.</summary>
    Public sDtQuery As String = "yyyy-MM-dd"

    ''' <summary>Binds args in order to @p0, @p1, ...</summary>
    Private Sub BindArgs(ByVal cmd As MySqlCommand, ByVal args() As Object)
        For i As Integer = 0 To args.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, args(i))
        Next
    End Sub

    ''' <summary>Runs a query; args are bound in order to @p0, @p1, ...</summary>
    Public Function getdata(ByVal sType As String, ByVal sDsn As String, ByVal sQuery As String, ByVal ParamArray args() As Object) As DataTable
        Dim dt As New DataTable
        Using cn As New MySqlConnection(sDsn), cmd As New MySqlCommand(sQuery, cn)
            BindArgs(cmd, args)
            Using da As New MySqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>The transaction that BeginTrans opened, or Nothing.</summary>
    Private tran As MySqlTransaction

    ''' <summary>
    ''' Runs one or more ;-separated statements; args are bound in order to @p0, @p1, ... Returns
    ''' "" on success, else the error text. Inside BeginTrans it runs in that transaction, and a
    ''' failure rolls the whole transaction back.
    ''' </summary>
    Public Function exec_sql(ByVal sType As String, ByVal sDsn As String, ByVal sQuery As String, ByVal ParamArray args() As Object) As String
        Dim cn As MySqlConnection = If(tran Is Nothing, New MySqlConnection(sDsn), tran.Connection)
        Try
            Using cmd As New MySqlCommand(sQuery, cn, tran)
                BindArgs(cmd, args)
                If tran Is Nothing Then cn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Return ""
        Catch ex As Exception
            If tran IsNot Nothing Then
                tran.Rollback()
                tran = Nothing
            End If
            Return ex.Message
        Finally
            If tran Is Nothing Then cn.Dispose()
        End Try
    End Function

    ''' <summary>Opens a transaction that the following exec_sql calls share until CommitTrans.</summary>
    Public Sub BeginTrans(ByVal sType As String, ByVal sDsn As String)
        Dim cn As New MySqlConnection(sDsn)
        cn.Open()
        tran = cn.BeginTransaction()
    End Sub

    ''' <summary>Commits the open transaction, unless a failed exec_sql has rolled it back.</summary>
    Public Sub CommitTrans()
        If tran Is Nothing Then Exit Sub
        Dim cn As MySqlConnection = tran.Connection
        tran.Commit()
        tran = Nothing
        cn.Dispose()
    End Sub

    ''' <summary>The first column of the first row as text, "" when there is none.</summary>
    Public Function getitem(ByVal sType As String, ByVal sDsn As String, ByVal sQuery As String, ByVal ParamArray args() As Object) As String
        Dim dt As DataTable = getdata(sType, sDsn, sQuery, args)
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return ""
        Return Convert.ToString(dt.Rows(0)(0), Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function check_tranexist(ByVal sType As String, ByVal sDsn As String, ByVal sTable As String, ByVal sWhere As String) As Boolean
        Return Val(getitem(sType, sDsn, "select count(*) from " & sTable & " where " & sWhere)) > 0
    End Function
End Module
