Imports System.Configuration
Imports System.Globalization
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    Public Class ClassDbFunctions
        ' The date in the given format. Formatting with the invariant culture keeps "/" as "/"
        ' whatever the server's culture.
        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ' Runs a query on the ClinicDb connection. Its values are passed as @p0, @p1 and so on;
        ' a value that is Nothing (an absent request value) is passed as an empty string.
        Friend Shared Function GetDataTable(ByVal sql As String, ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("ClinicDb").ConnectionString)
                Using cmd As New NpgsqlCommand(sql, con)
                    For i As Integer = 0 To values.Length - 1
                        cmd.Parameters.AddWithValue("p" & i, If(values(i), ""))
                    Next
                    Using da As New NpgsqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                End Using
            End Using
            Return dt
        End Function
    End Class
End Namespace
