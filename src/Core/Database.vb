Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Parameterised queries on the PostgreSQL database named by the "CAS" connection string.
    ''' </summary>
    Friend Module Database

        ''' <summary>
        ''' Each call opens a fresh connection that the caller owns and must dispose, as Query and
        ''' Scalar do with Using.
        ''' </summary>
        Function Open() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            connection.Open()
            Return connection
        End Function

        ''' <summary>
        ''' Only binds the parameters to a new command on the given connection; callers choose how
        ''' to execute it.
        ''' </summary>
        Function Command(connection As NpgsqlConnection, sql As String, ParamArray parameters() As NpgsqlParameter) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, connection)
            cmd.Parameters.AddRange(parameters)
            Return cmd
        End Function

        ''' <summary>A parameter whose Nothing value is sent as NULL.</summary>
        Function Param(name As String, value As Object) As NpgsqlParameter
            ' Only Nothing becomes NULL: a boxed Date.MinValue is not Nothing, which is why dates
            ' are mapped through DateOrNull first.
            Return New NpgsqlParameter(name, If(value, DBNull.Value))
        End Function

        Function Query(sql As String, ParamArray parameters() As NpgsqlParameter) As DataTable
            Dim table As New DataTable()
            ' Load reads every row before the reader and connection close, so the returned table
            ' stays usable.
            Using connection As NpgsqlConnection = Open(), reader As NpgsqlDataReader = Command(connection, sql, parameters).ExecuteReader()
                table.Load(reader)
            End Using
            Return table
        End Function

        Function Scalar(sql As String, ParamArray parameters() As NpgsqlParameter) As Object
            Using connection As NpgsqlConnection = Open()
                ' Returning inside Using still closes the connection; no row yields Nothing.
                Return Command(connection, sql, parameters).ExecuteScalar()
            End Using
        End Function

    End Module
End Namespace
