Imports System.Data.Common

''' <summary>
''' Database access for the module. Every provider goes through DbProviderFactories: dsnCompType is
''' the provider's invariant name and dsnCompStr its connection string, both from the pass string.
''' Values after the query fill its parameters @p0, @p1, ... in order.
''' </summary>
Public Module DBFunctions
    Public dsnCompType As String
    Public dsnCompStr As String

    Private Function NewCommand(ByVal providerName As String, ByVal connectionString As String, ByVal query As String, ByVal values() As Object) As DbCommand
        Dim factory As DbProviderFactory = DbProviderFactories.GetFactory(providerName)
        Dim conn As DbConnection = factory.CreateConnection()
        conn.ConnectionString = connectionString
        conn.Open()
        Dim cmd As DbCommand = conn.CreateCommand()
        cmd.CommandText = query
        For i As Integer = 0 To values.Length - 1
            Dim param As DbParameter = cmd.CreateParameter()
            param.ParameterName = "p" & i
            param.Value = values(i)
            cmd.Parameters.Add(param)
        Next
        Return cmd
    End Function

    Public Function getdata(ByVal providerName As String, ByVal connectionString As String, ByVal query As String, ByVal ParamArray values() As Object) As DataTable
        Dim table As New DataTable
        Using cmd As DbCommand = NewCommand(providerName, connectionString, query, values), conn As DbConnection = cmd.Connection
            table.Load(cmd.ExecuteReader())
        End Using
        Return table
    End Function

    ''' <summary>The first column of the first row, or "" when there is no row or it is null.</summary>
    Public Function getitem(ByVal providerName As String, ByVal connectionString As String, ByVal query As String, ByVal ParamArray values() As Object) As String
        Using cmd As DbCommand = NewCommand(providerName, connectionString, query, values), conn As DbConnection = cmd.Connection
            Return cmd.ExecuteScalar() & ""
        End Using
    End Function

    ''' <summary>"" when the statement ran, else the error's text.</summary>
    Public Function exec_sql(ByVal providerName As String, ByVal connectionString As String, ByVal query As String, ByVal ParamArray values() As Object) As String
        Try
            Using cmd As DbCommand = NewCommand(providerName, connectionString, query, values), conn As DbConnection = cmd.Connection
                cmd.ExecuteNonQuery()
            End Using
            Return ""
        Catch ex As DbException
            Return ex.Message
        End Try
    End Function

    Public Function check_tranexist(ByVal providerName As String, ByVal connectionString As String, ByVal table As String, ByVal condition As String) As Boolean
        Return Val(getitem(providerName, connectionString, "select count(*) from " & table & " where " & condition)) > 0
    End Function

    ''' <summary>The next vochsuff of this branch, document type and prefix; 1 for the first.</summary>
    Public Function GLGetNextDocNo(ByVal vochtype As String, ByVal table As String, ByVal prefix As String) As Double
        Return Val(getitem(dsnCompType, dsnCompStr, "select max(vochsuff) from " & table & " where brancode=@p0 and vochtype=@p1 and vochpref=@p2", sBranCode, vochtype, prefix)) + 1
    End Function

    Public Function calcDiv(ByVal a As Double, ByVal b As Double) As Double
        If b = 0 Then Return 0
        Return a / b
    End Function
End Module
