Imports System.Configuration
Imports System.Data
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Runs the Core classes' SQL on the database of the "PF" connection string in web.config.
    ''' </summary>
    Friend Module DataAccess

        ''' <summary>
        ''' Each call opens a new connection from the PF connection string, and the caller's Using
        ''' block closes it.
        ''' </summary>
        Private Function OpenConnection() As NpgsqlConnection
            Dim con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("PF").ConnectionString)
            con.Open()
            Return con
        End Function

        ''' <summary>
        ''' Loads the whole reader into a new table before the Using block closes the connection, so
        ''' the returned table stays readable afterwards. With no rows, it comes back empty rather
        ''' than Nothing.
        ''' </summary>
        Public Function GetDataTable(ByVal sSql As String, ByVal ParamArray params() As NpgsqlParameter) As DataTable
            Dim dt As New DataTable
            Using con As NpgsqlConnection = OpenConnection(), cmd As New NpgsqlCommand(sSql, con)
                cmd.Parameters.AddRange(params)
                dt.Load(cmd.ExecuteReader())
            End Using
            Return dt
        End Function

        ''' <summary>
        ''' This has the same connection lifetime as GetDataTable, but nothing is read back.
        ''' </summary>
        Public Sub ExecuteNonQuery(ByVal sSql As String, ByVal ParamArray params() As NpgsqlParameter)
            Using con As NpgsqlConnection = OpenConnection(), cmd As New NpgsqlCommand(sSql, con)
                cmd.Parameters.AddRange(params)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

    End Module

End Namespace
