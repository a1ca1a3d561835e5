Namespace Cylaza.Mediware.CAS.Core.Data
    ''' <summary>
    ''' Runs parameterised SQL against the CAS database named by the "CASConnection" connection
    ''' string of web.config. One instance holds one connection, opened on first use; with
    ''' BeginTransaction every later statement of the instance joins that transaction until
    ''' CommitTransaction. Dispose closes the connection and rolls back what was not committed.
    ''' </summary>
    Public Class ClassDbFunctions
        Implements IDisposable

        Private objConnection As Npgsql.NpgsqlConnection
        Private objTransaction As Npgsql.NpgsqlTransaction

        Private Function Connection() As Npgsql.NpgsqlConnection
            If objConnection Is Nothing Then
                objConnection = New Npgsql.NpgsqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("CASConnection").ConnectionString)
                objConnection.Open()
            End If
            Return objConnection
        End Function

        Private Function NewCommand(ByVal strSql As String, ByVal arrParams() As Npgsql.NpgsqlParameter) As Npgsql.NpgsqlCommand
            Dim objCommand As New Npgsql.NpgsqlCommand(strSql, Connection(), objTransaction)
            objCommand.Parameters.AddRange(arrParams)
            Return objCommand
        End Function

        ''' <summary>A parameter for the SQL text's @strName; Nothing is sent as NULL.</summary>
        Public Shared Function Param(ByVal strName As String, ByVal objValue As Object) As Npgsql.NpgsqlParameter
            Return New Npgsql.NpgsqlParameter(strName, If(objValue, DBNull.Value))
        End Function

        Public Function GetDataTable(ByVal strSql As String, ByVal ParamArray arrParams() As Npgsql.NpgsqlParameter) As DataTable
            Dim dtResult As New DataTable()
            Using objAdapter As New Npgsql.NpgsqlDataAdapter(NewCommand(strSql, arrParams))
                objAdapter.Fill(dtResult)
            End Using
            Return dtResult
        End Function

        Public Function ExecuteNonQuery(ByVal strSql As String, ByVal ParamArray arrParams() As Npgsql.NpgsqlParameter) As Integer
            Using objCommand As Npgsql.NpgsqlCommand = NewCommand(strSql, arrParams)
                Return objCommand.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar(ByVal strSql As String, ByVal ParamArray arrParams() As Npgsql.NpgsqlParameter) As Object
            Using objCommand As Npgsql.NpgsqlCommand = NewCommand(strSql, arrParams)
                Return objCommand.ExecuteScalar()
            End Using
        End Function

        Public Sub BeginTransaction()
            objTransaction = Connection().BeginTransaction()
        End Sub

        Public Sub CommitTransaction()
            objTransaction.Commit()
            objTransaction = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If objTransaction IsNot Nothing Then
                objTransaction.Rollback()
                objTransaction = Nothing
            End If
            If objConnection IsNot Nothing Then
                objConnection.Dispose()
                objConnection = Nothing
            End If
        End Sub
    End Class
End Namespace
