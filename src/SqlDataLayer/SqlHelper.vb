Imports System.Configuration
Imports System.Data.Common

Namespace Cylaza.Mediware.CAS.SqlDataLayer
    ''' <summary>ADO.NET access shared by the business classes: the provider and connection string come from the
    ''' connection string named EMRConnection in Web.config, and values go in as parameters @p0, @p1, ...</summary>
    Public Class SqlHelper
        ''' <summary>
        ''' Looked up in ConfigurationManager.ConnectionStrings; with no entry of this name the
        ''' setting is Nothing and OpenConnection fails on setting.ProviderName.
        ''' </summary>
        Public Const ConnectionName As String = "EMRConnection"

        Public Function OpenConnection() As DbConnection
            Dim setting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings(ConnectionName)
            ' The factory is chosen by the entry's providerName, so the provider is set in
            ' configuration, not in this code.
            Dim connection As DbConnection = DbProviderFactories.GetFactory(setting.ProviderName).CreateConnection()
            connection.ConnectionString = setting.ConnectionString
            ' Returned already open; the caller owns it and must dispose it, as GetDataTable,
            ' ExecuteScalar and SaveLeadCommunication do with Using.
            connection.Open()
            Return connection
        End Function

        Public Function CreateCommand(ByVal connection As DbConnection, ByVal transaction As DbTransaction, ByVal sql As String, ByVal ParamArray values() As Object) As DbCommand
            Dim command As DbCommand = connection.CreateCommand()
            command.Transaction = transaction
            command.CommandText = sql
            For i As Integer = 0 To values.Length - 1
                Dim parameter As DbParameter = command.CreateParameter()
                parameter.ParameterName = "@p" & i
                parameter.Value = If(values(i), DBNull.Value)
                command.Parameters.Add(parameter)
            Next
            Return command
        End Function

        ''' <summary>
        ''' DataTable.Load reads every row before the reader and connection are disposed, so the
        ''' table stays usable afterwards.
        ''' </summary>
        Public Function GetDataTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim table As New DataTable
            Using connection As DbConnection = OpenConnection()
                Using reader As DbDataReader = CreateCommand(connection, Nothing, sql, values).ExecuteReader()
                    table.Load(reader)
                End Using
            End Using
            Return table
        End Function

        ''' <summary>
        ''' Returning inside Using still disposes the connection after ExecuteScalar; the result is
        ''' the first column of the first row, or Nothing when there is no row.
        ''' </summary>
        Public Function ExecuteScalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using connection As DbConnection = OpenConnection()
                Return CreateCommand(connection, Nothing, sql, values).ExecuteScalar()
            End Using
        End Function
    End Class
End Namespace
