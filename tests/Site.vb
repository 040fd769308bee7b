Imports System.Net
Imports System.Text.RegularExpressions
Imports Npgsql
Imports Xunit

' The tests change the hospital list, which every page reads, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The site that "./run.sh test" starts, and its database.
Module Site
    ' A code that no other test uses, for the rows that a test makes.
    Function NewCode() As String
        Return "T" & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    Sub Sql(ByVal sql As String, ParamArray values() As Object)
        Using con As New NpgsqlConnection(Environment.GetEnvironmentVariable("EYEEXAM_DB"))
            con.Open()
            Using cmd As New NpgsqlCommand(sql, con)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Sub AddVisit(ByVal slno As Integer, ByVal ptNo As String, ByVal visitDate As Object, ByVal doCode As String, ByVal hospitalCode As Object)
        Sql("INSERT INTO eye_examination VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", slno, ptNo, visitDate, "EYE" & slno, doCode, hospitalCode)
    End Sub

    Function Page(ByVal query As String) As String
        Using client As New WebClient()
            Return client.DownloadString(Environment.GetEnvironmentVariable("EYEEXAM_URL") & "?" & query)
        End Using
    End Function

    ' The text inside the element with this id, or Nothing when the page does not render it.
    Function TextOf(ByVal html As String, ByVal id As String) As String
        Dim found As Match = Regex.Match(html, "id=""" & id & """[^>]*>([^<]*)<")
        Return If(found.Success, found.Groups(1).Value.Trim(), Nothing)
    End Function

    Function ValueOf(ByVal html As String, ByVal id As String) As String
        Dim found As Match = Regex.Match(html, "id=""" & id & """[^>]*?(?: value=""([^""]*)"")? />")
        Return found.Groups(1).Value
    End Function
End Module
