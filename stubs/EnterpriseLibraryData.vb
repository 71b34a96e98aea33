' Stand-in for Enterprise Library's data block (Microsoft.Practices.EnterpriseLibrary.Data), which is not
' served here, over MariaDB, which stands in for SQL Server: only the members that DordeRex.Windows calls,
' handed on to MySqlConnector.
Imports MySqlConnector

Namespace Microsoft.Practices.EnterpriseLibrary.Data

    Public MustInherit Class Database
        Private ReadOnly _connectionString As String

        Protected Sub New(ByVal connectionString As String)
            _connectionString = connectionString
        End Sub

        ''' <summary>
        ''' Runs the stored procedure, its parameters given the values by position.
        ''' </summary>
        Public Function ExecuteDataSet(ByVal storedProcedureName As String, ByVal ParamArray parameterValues() As Object) As DataSet
            Dim names = Enumerable.Range(0, parameterValues.Length).Select(Function(i) "@p" & i).ToArray()
            Using command As New MySqlCommand(String.Format("CALL {0}({1})", storedProcedureName, String.Join(", ", names)))
                For i = 0 To names.Length - 1
                    command.Parameters.AddWithValue(names(i), parameterValues(i))
                Next
                Return Fill(command)
            End Using
        End Function

        Public Function ExecuteDataSet(ByVal commandType As CommandType, ByVal commandText As String) As DataSet
            Using command As New MySqlCommand(commandText)
                command.CommandType = commandType
                Return Fill(command)
            End Using
        End Function

        Private Function Fill(ByVal command As MySqlCommand) As DataSet
            Using connection As New MySqlConnection(_connectionString)
                connection.Open()
                ' As in SQL Server, a backslash in a literal is only a backslash.
                Using mode As New MySqlCommand("SET sql_mode = CONCAT(@@sql_mode, ',NO_BACKSLASH_ESCAPES')", connection)
                    mode.ExecuteNonQuery()
                End Using
                command.Connection = connection
                Dim ds As New DataSet
                Using adapter As New MySqlDataAdapter(command)
                    adapter.Fill(ds)
                End Using
                Return ds
            End Using
        End Function
    End Class

End Namespace

Namespace Microsoft.Practices.EnterpriseLibrary.Data.Sql

    Public Class SqlDatabase
        Inherits Database

        Public Sub New(ByVal connectionString As String)
            MyBase.New(connectionString)
        End Sub
    End Class

End Namespace
