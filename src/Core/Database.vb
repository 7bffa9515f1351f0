Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>Runs parameterised SQL against the lab database named LabDb in web.config.</summary>
    Friend Module Database
        ''' <summary>
        ''' The caller owns the returned open connection and must dispose it, as Query does with its
        ''' Using block.
        ''' </summary>
        Public Function Connect() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("LabDb").ConnectionString)
            connection.Open()
            Return connection
        End Function

        ''' <summary>A parameter whose Nothing goes to the database as NULL.</summary>
        Public Function Param(name As String, value As Object) As NpgsqlParameter
            Return New NpgsqlParameter(name, If(value, DBNull.Value))
        End Function

        Public Function Query(sql As String, ParamArray parameters As NpgsqlParameter()) As DataTable
            ' Each call opens and closes its own connection, so separate queries share no
            ' transaction.
            Using connection As NpgsqlConnection = Connect(), command As New NpgsqlCommand(sql, connection)
                command.Parameters.AddRange(parameters)
                Dim table As New DataTable
                Using reader As NpgsqlDataReader = command.ExecuteReader()
                    ' The reader's rows are all loaded into the DataTable before the connection is
                    ' disposed, so the returned table stays usable after the connection closes.
                    table.Load(reader)
                End Using
                Return table
            End Using
        End Function
    End Module
End Namespace
