Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Runs a query on the database named by the "BillView" connection string in web.config.
    ''' </summary>
    Friend Module DataAccess

        Friend Function FillTable(ByVal sSql As String, ByVal ParamArray parameters As NpgsqlParameter()) As DataTable
            Dim dt As New DataTable
            Using con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("BillView").ConnectionString)
                Using cmd As New NpgsqlCommand(sSql, con)
                    cmd.Parameters.AddRange(parameters)
                    Using da As New NpgsqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                End Using
            End Using
            Return dt
        End Function

    End Module

End Namespace
