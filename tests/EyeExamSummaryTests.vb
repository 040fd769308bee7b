Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

' What a user of the eye examination summary sees. "./run.sh test" serves the
' page under the de-DE culture, which writes 12.03.2020, so each dd/MM/yyyy below also checks
' that the page's dates keep "/" whatever the server's culture.
Public Class EyeExamSummaryTests
    <Fact>
    Public Sub PatientWithVisitsShowsTheLatestVisitInTheTopBar()
        ' Fresh codes keep this test's rows apart from rows that other tests leave in the shared
        ' database.
        Dim ptNo = NewCode(), labelled = NewCode(), plain = NewCode(), hospital = NewCode()
        Sql("INSERT INTO hospital VALUES (@p0, 'Lake Eye Hospital'), (@p1, 'Hill Clinic')", hospital, NewCode())
        Sql("INSERT INTO doctor VALUES (@p0, 'Dr.', 'Anna Rao'), (@p1, 'Prof.', 'Ben Das')", labelled, plain)
        Sql("INSERT INTO doctor_settings VALUES (@p0, 'Ophthalmologist:')", labelled)
        ' The VB literals are month/day: #1/5/2020# is 5 January and #3/12/2020# is 12 March, so
        ' visit 2 is the later one.
        AddVisit(1, ptNo, #1/5/2020#, plain, hospital)
        AddVisit(2, ptNo, #3/12/2020#, labelled, hospital)

        ' Filtered to the labelled doctor, the latest visit is visit 2, and that doctor's
        ' doctor_settings label replaces the caption.
        Dim html = Page("pt_no=" & ptNo & "&DoCode=" & labelled)
        Assert.Equal("12/03/2020", TextOf(html, "spnDate"))
        Assert.Equal("Ophthalmologist:", TextOf(html, "spnDocCaption"))
        Assert.Equal("Dr. Anna Rao", TextOf(html, "spnDoctor"))
        ' SpnHospital gets the visit's hospital name, looked up through eyc_mhcode.
        Assert.Equal("Lake Eye Hospital", TextOf(html, "SpnHospital"))
        ' A doctor with no label of his own is captioned "Dr:".
        html = Page("pt_no=" & ptNo & "&DoCode=" & plain)
        ' Only visit 1 belongs to the plain doctor, so its 5 January date shows.
        Assert.Equal("05/01/2020", TextOf(html, "spnDate"))
        Assert.Equal("Dr:", TextOf(html, "spnDocCaption"))
        Assert.Equal("Prof. Ben Das", TextOf(html, "spnDoctor"))
    End Sub

    <Fact>
    Public Sub VisitDateTableListsTheVisitsNewestFirst()
        Dim ptNo = NewCode(), doctor = NewCode(), hospital = NewCode()
        ' Names hold &, <, > and an apostrophe, so the cells below check HTML encoding.
        Sql("INSERT INTO hospital VALUES (@p0, 'Eye & Ear <Centre>'), (@p1, 'Hill Clinic')", hospital, NewCode())
        Sql("INSERT INTO doctor VALUES (@p0, 'Dr.', 'O''Neil <Jr>')", doctor)
        AddVisit(7, ptNo, #1/5/2020#, doctor, hospital)
        AddVisit(8, ptNo, #3/12/2020#, doctor, hospital)
        ' The visits are inserted out of date order; the query sorts by visitdate descending,
        ' giving slno 8, 7, then 6.
        AddVisit(6, ptNo, #11/20/2019#, doctor, hospital)

        Dim html = Page("pt_no=" & ptNo)
        Dim rows = Regex.Matches(html, "<tr[^>]*>.*?</tr>")
        ' One header row plus the three visits.
        Assert.Equal(4, rows.Count)
        ' Only the newest row has the ClsSelectedDate class; its text is HTML-encoded, and hidden
        ' inputs carry slno, eye_code, doctor and hospital codes.
        Assert.Equal("<tr class='ClsSelectedDate'><td>12/03/2020 <input type='hidden' id='hdnVisitKey' value='8'/>" &
            "<input type='hidden' id='hdnVisitDate' value='12/03/2020'/> <input type='hidden' id='hdnEyecode' value='EYE8'/> </td>" &
            "<td>Dr. O&#39;Neil &lt;Jr&gt;<input type='hidden' id='hdnDocCode' value='" & doctor & "' > </td>" &
            "<td title='Hospital/Clinic'>Eye &amp; Ear &lt;Centre&gt; <input type='hidden' id='hdnHoCode' value='" & hospital & "'/> </td></tr>",
            rows(1).Value)
        Assert.StartsWith("<tr><td>05/01/2020 <input type='hidden' id='hdnVisitKey' value='7'/>", rows(2).Value)
        Assert.StartsWith("<tr><td>20/11/2019 <input type='hidden' id='hdnVisitKey' value='6'/>", rows(3).Value)
        ' The To date is the newest visit and the From date the next newest, not the oldest; a
        ' single visit fills both with its date, as checked below.
        Assert.Equal("12/03/2020", ValueOf(html, "hidTreatmentTDate"))
        Assert.Equal("05/01/2020", ValueOf(html, "hidTreatmentFDate"))

        Dim oneVisit = NewCode()
        AddVisit(1, oneVisit, #6/7/2021#, doctor, hospital)
        html = Page("pt_no=" & oneVisit)
        Assert.Equal("07/06/2021", ValueOf(html, "hidTreatmentTDate"))
        Assert.Equal("07/06/2021", ValueOf(html, "hidTreatmentFDate"))
    End Sub

    <Fact>
    Public Sub PatientWithoutVisitsKeepsTheMarkupDefaults()
        ' Codes that match no rows, so nothing overwrites the markup's captions and empty fields.
        Dim html = Page("pt_no=" & NewCode() & "&DoCode=" & NewCode())
        Assert.Equal("", TextOf(html, "spnDate"))
        Assert.Equal("Doctor :", TextOf(html, "spnDocCaption"))
        Assert.Equal("", TextOf(html, "spnDoctor"))
        Assert.Equal("Hospital/Clinic:", TextOf(html, "SpnHospitalHead"))
        Assert.Equal("", TextOf(html, "divViewVisitDates"))
        Assert.Equal("", ValueOf(html, "hidTreatmentTDate"))
        Assert.Equal("", ValueOf(html, "hidTreatmentFDate"))
        Assert.Contains("Last Visit Summary</div>", html)
    End Sub

    <Fact>
    Public Sub CallsFromPSGetTheCloseButtonAndThePatientPanel()
        Dim ptNo = NewCode()
        Sql("INSERT INTO patient VALUES (@p0, 'Carl Mendes')", ptNo)
        Dim html = Page("pt_no=" & ptNo & "&Callfrom=PS")
        Assert.Contains("<div id=""DivRightCloseButton""", html)
        Assert.Contains("<img src=""../Img/whiteclose.png"" id=""btnDialogClose""", html)
        Assert.Contains("<div id=""divpatdetails""", html)

        html = Page("pt_no=" & ptNo)
        Assert.DoesNotContain("DivRightCloseButton", html)
        Assert.DoesNotContain("divpatdetails", html)
    End Sub

    <Fact>
    Public Sub FailureWhileTheVisitsLoadIsLoggedAndThePageStillRenders()
        Dim ptNo = NewCode()
        ' A null visit date and hospital make loading fail; the test expects an
        ' InvalidCastException logged under LoadPreviousVisits with the request path, while the
        ' page renders without visit data.
        AddVisit(1, ptNo, DBNull.Value, NewCode(), DBNull.Value)
        Dim html = Page("pt_no=" & ptNo)
        Assert.Contains("Last Visit Summary</div>", html)
        Assert.Equal("", TextOf(html, "spnDate"))
        Dim log = File.ReadAllText(Environment.GetEnvironmentVariable("EYEEXAM_LOG"))
        ' The trailing \s ensures the logged path ends right after this patient code.
        Assert.Matches("Method : LoadPreviousVisits , Exception: .* Exception Path : /EMR/EyeExamSummay.aspx\?pt_no=" & ptNo & "\s", log)
        Assert.Contains("System.InvalidCastException", log)
    End Sub

    <Fact>
    Public Sub RequestValuesReachTheScriptJavaScriptEncoded()
        ' An apostrophe and a double quote in request values must not break the page's JavaScript
        ' string literals.
        Dim html = Page("pt_no=O'Hara&Type=Old&EntryFrom=a""b")
        Assert.Contains("PTREC_Type = 'Old';", html)
        Assert.Contains("&pt_no="" + 'O\u0027Hara' + ""&EntryDate="" + visitdate", html)
        Assert.Contains("&EntryFrom="" + 'a\""b');", html)
        Assert.Contains("'&Pt_No=' + 'O\u0027Hara' + '&VisitNo='", html)
    End Sub
End Class
