Namespace Global.AC01

    ''' <summary>
    ''' SQL Server access through System.Data.SqlClient. The connection string and server name are
    ''' shared by every instance, so the values Main sets on its own instance reach the global DAL.
    ''' Values go in as SqlParameter; the given SQL passes text alone.
    ''' </summary>
    Public Class DataAccessLayer
        Private Shared connectionString As String
        Private Shared serverName As String

        Public Sub SetConnectionString(ByVal value As String)
            connectionString = value
        End Sub

        Public Sub SetServerName(ByVal value As String)
            serverName = value
        End Sub

        ''' <summary>
        ''' The query's rows, or Nothing when the query fails.
        ''' </summary>
        Public Function GetDataTable(ByVal sql As String, ByVal ParamArray parameters() As SqlClient.SqlParameter) As DataTable
            Try
                Using connection As New SqlClient.SqlConnection(connectionString), command As New SqlClient.SqlCommand(sql, connection), adapter As New SqlClient.SqlDataAdapter(command)
                    command.Parameters.AddRange(parameters)
                    Dim table As New DataTable
                    adapter.Fill(table)
                    Return table
                End Using
            Catch ex As SqlClient.SqlException
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' An open reader; disposing it also closes its connection.
        ''' </summary>
        Public Function getDataReader(ByVal sql As String, ByVal ParamArray parameters() As SqlClient.SqlParameter) As SqlClient.SqlDataReader
            Dim connection As New SqlClient.SqlConnection(connectionString)
            Dim command As New SqlClient.SqlCommand(sql, connection)
            command.Parameters.AddRange(parameters)
            connection.Open()
            Return command.ExecuteReader(CommandBehavior.CloseConnection)
        End Function

        ''' <summary>
        ''' Runs a statement and returns the number of rows it changed.
        ''' </summary>
        Public Function runExecuteQuery(ByVal sql As String, ByVal ParamArray parameters() As SqlClient.SqlParameter) As Integer
            Using connection As New SqlClient.SqlConnection(connectionString), command As New SqlClient.SqlCommand(sql, connection)
                command.Parameters.AddRange(parameters)
                connection.Open()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' A parameter for new SQL; Nothing goes in as NULL.
        ''' </summary>
        Public Shared Function Param(ByVal name As String, ByVal value As Object) As SqlClient.SqlParameter
            Return New SqlClient.SqlParameter(name, If(value, DBNull.Value))
        End Function
    End Class

End Namespace
