Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core.Data
    ''' <summary>
    ''' Runs parameterised SQL against the CAS database named by the "CASConnection" connection
    ''' string of web.config. One instance holds one connection, opened on first use; with
    ''' BeginTransaction every later statement of the instance joins that transaction until
    ''' CommitTransaction. Dispose closes the connection and rolls back what was not committed.
    ''' </summary>
    Public Class ClassDbFunctions
        Implements IDisposable

        Private objConnection As NpgsqlConnection
        Private objTransaction As NpgsqlTransaction

        Private Function Connection() As NpgsqlConnection
            If objConnection Is Nothing Then
                objConnection = New NpgsqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("CASConnection").ConnectionString)
                objConnection.Open()
            End If
            Return objConnection
        End Function

        Private Function NewCommand(ByVal strSql As String, ByVal arrParams() As NpgsqlParameter) As NpgsqlCommand
            Dim objCommand As New NpgsqlCommand(strSql, Connection(), objTransaction)
            objCommand.Parameters.AddRange(arrParams)
            Return objCommand
        End Function

        ''' <summary>A parameter for the SQL text's @strName; Nothing is sent as NULL.</summary>
        Public Shared Function Param(ByVal strName As String, ByVal objValue As Object) As NpgsqlParameter
            Return New NpgsqlParameter(strName, If(objValue, DBNull.Value))
        End Function

        Public Function GetDataTable(ByVal strSql As String, ByVal ParamArray arrParams() As NpgsqlParameter) As DataTable
            Dim dtResult As New DataTable()
            Using objAdapter As New NpgsqlDataAdapter(NewCommand(strSql, arrParams))
                objAdapter.Fill(dtResult)
            End Using
            Return dtResult
        End Function

        Public Function ExecuteNonQuery(ByVal strSql As String, ByVal ParamArray arrParams() As NpgsqlParameter) As Integer
            Using objCommand As NpgsqlCommand = NewCommand(strSql, arrParams)
                Return objCommand.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar(ByVal strSql As String, ByVal ParamArray arrParams() As NpgsqlParameter) As Object
            Using objCommand As NpgsqlCommand = NewCommand(strSql, arrParams)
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
