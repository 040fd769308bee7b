Imports System.Text.RegularExpressions
Imports Xunit

' The rules that the page follows: which hospital parts it shows for the number of
' hospitals and the kind of page, and the doctor-code filter.
Public Class PageRulesTests
    ''' <summary>
    ''' Empties the hospital table so its row count is exactly the given number, adds a doctor and
    ''' two visits at the first hospital, and fetches the page with the extra query.
    ''' </summary>
    Private Shared Function VisitsPage(ByVal hospitals As Integer, ByVal query As String) As String
        Dim ptNo = NewCode(), doctor = NewCode(), hospital = NewCode()
        Sql("DELETE FROM hospital")
        For i As Integer = 1 To hospitals
            ' Only hospital 1 gets the code the visits point at; the rest just raise the count.
            Sql("INSERT INTO hospital VALUES (@p0, @p1)", If(i = 1, hospital, NewCode()), "Hospital " & i)
        Next
        Sql("INSERT INTO doctor VALUES (@p0, 'Dr.', 'Anna Rao')", doctor)
        AddVisit(1, ptNo, #1/5/2020#, doctor, hospital)
        AddVisit(2, ptNo, #3/12/2020#, doctor, hospital)
        Return Page("pt_no=" & ptNo & query)
    End Function

    <Fact>
    Public Sub InpatientPagesWithOneHospitalHideTheHospital()
        Dim html = VisitsPage(1, "&OPIP=IP")
        Assert.DoesNotContain("SpnHospital", html)
        Assert.DoesNotContain("Hospital/Clinic", html)
        ' A header row plus two visits, with no hospital column.
        Assert.Equal(3, Regex.Matches(html, "<tr").Count)
    End Sub

    <Fact>
    Public Sub OtherPagesWithOneHospitalShowTheHospitalColumn()
        Dim html = VisitsPage(1, "&OPIP=OP")
        Assert.Equal("Hospital/Clinic:", TextOf(html, "SpnHospitalHead"))
        ' With one hospital the top bar keeps its heading but leaves the hospital name empty.
        Assert.Equal("", TextOf(html, "SpnHospital"))
        Assert.Contains("<td style='border-bottom: 1px solid white;'>Hospital/Clinic</td></tr>", html)
        ' One hospital cell for each of the two visits.
        Assert.Equal(2, Regex.Matches(html, "<td title='Hospital/Clinic'>Hospital 1 ").Count)
    End Sub

    <Fact>
    Public Sub SeveralHospitalsShowEachVisitsHospitalOnEveryPage()
        ' With two hospitals the result is the same whether or not the page is inpatient.
        For Each query In {"&OPIP=IP", ""}
            Dim html = VisitsPage(2, query)
            Assert.Equal("Hospital/Clinic:", TextOf(html, "SpnHospitalHead"))
            ' The top bar names the latest visit's hospital.
            Assert.Equal("Hospital 1", TextOf(html, "SpnHospital"))
            Assert.Contains("<td style='border-bottom: 1px solid white;'>Hospital/Clinic</td></tr>", html)
            Assert.Equal(2, Regex.Matches(html, "<td title='Hospital/Clinic'>Hospital 1 ").Count)
        Next
    End Sub

    <Fact>
    Public Sub VisitWithoutAHospitalHasNoHospitalCell()
        For Each query In {"&OPIP=IP", ""}
            Dim ptNo = NewCode(), doctor = NewCode()
            ' Two hospitals exist, but the visit names none: no top-bar heading, an empty name, a
            ' header column kept and no hospital cell.
            Sql("INSERT INTO hospital VALUES (@p0, 'Lake Eye Hospital'), (@p1, 'Hill Clinic')", NewCode(), NewCode())
            AddVisit(1, ptNo, #3/12/2020#, doctor, DBNull.Value)
            Dim html = Page("pt_no=" & ptNo & query)
            Assert.DoesNotContain("SpnHospitalHead", html)
            Assert.Equal("", TextOf(html, "SpnHospital"))
            Assert.Contains("Hospital/Clinic</td></tr>", html)
            Assert.DoesNotContain("<td title='Hospital/Clinic'>", html)
        Next
    End Sub

    <Fact>
    Public Sub DoctorCodeKeepsOnlyThatDoctorsVisits()
        Dim ptNo = NewCode(), first = NewCode(), second = NewCode()
        ' Doctor second has the newest visit overall; filtered to first, the newest left is visit
        ' 3 on 2 February.
        AddVisit(1, ptNo, #1/5/2020#, first, DBNull.Value)
        AddVisit(2, ptNo, #3/12/2020#, second, DBNull.Value)
        AddVisit(3, ptNo, #2/2/2020#, first, DBNull.Value)
        Dim html = Page("pt_no=" & ptNo & "&DoCode=" & first)
        Assert.Equal(2, Regex.Matches(html, "id='hdnDocCode' value='" & first & "'").Count)
        Assert.DoesNotContain(second, html)
        Assert.Equal("02/02/2020", TextOf(html, "spnDate"))

        html = Page("pt_no=" & ptNo)
        ' Without DoCode every visit of the patient is listed.
        Assert.Equal(3, Regex.Matches(html, "id='hdnVisitKey'").Count)
    End Sub
End Class
