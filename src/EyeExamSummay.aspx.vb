' Renders an eye exam visit summary page for one patient on its first, non-postback request.
' Page_Load checks the session, then calls LoadPreviousVisits. That method reads the patient's
' visit dates for the requested doctor and fills the header spans from the first row. It also
' writes an HTML table of all visits into divViewVisitDates and sets two hidden date fields.
' Page_Load then uses the Callfrom query value to decide whether the close button and patient
' details panel show. The OPIP value and the number of hospitals returned decide whether hospital
' text and columns appear.
Imports System.Data
Imports System.Web.UI
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain


Public Partial Class EMR_EyeExamSummay
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents btnDialogClose As System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents DivRightCloseButton As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents spnDate As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents spnDocCaption As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents spnDoctor As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents SpnHospitalHead As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents SpnHospital As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnVisitList As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btNext As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divViewVisitDates As System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' LoadPreviousVisits fills these two hidden inputs with the first and second visit dates in
    ''' dd/MM/yyyy text; they stay empty when there are no visits.
    ''' </summary>
    Protected WithEvents hidTreatmentFDate As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidTreatmentTDate As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidOpnKey As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidDoCode As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidVisitNo As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidEyecode As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents topbar As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divPeriod As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divpatdetails As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm


    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' All work happens only on the initial request; a postback leaves the page to its posted
        ' state.
        If Not (IsPostBack) Then

            Dim genFun As New GenFunction
            ' The session check runs before any patient data is read.
            genFun.CheckSession()

            LoadPreviousVisits()


            Dim dt As DataTable
            Dim ObjPatBll As New PatientBLL

            ' Only a Callfrom of "PS" shows the right close button and the patient details panel;
            ' any other value, including none, hides both.
            If Request("Callfrom") = "PS" Then
                DivRightCloseButton.Visible = True
                ' The patient is looked up by pt_no alone, with the other four filters passed as
                ' empty strings.
                dt = ObjPatBll.GetPatientById(Request("pt_no"), "", "", "", "")
                divpatdetails.Visible = True
            Else
                DivRightCloseButton.Visible = False
                divpatdetails.Visible = False
            End If


        End If

    End Sub
    ''' <summary>
    ''' Builds the visit list and header from query values pt_no, DoCode and OPIP; any exception is
    ''' logged and the page keeps whatever was set before the failure.
    ''' </summary>
    Private Sub LoadPreviousVisits()
        Dim objCDF As New ClassDbFunctions
        Dim Objoptic As New SpectacleBLL
        Dim DtVisitDates As DataTable
        Dim strSplVisitDates As String = ""
        Dim Objhospbll As New HospitalBLL
        Dim DtHospital As DataTable
        Dim SetDto As DoctorSettingsDto
        Dim SetBll As New SettingsBLL
        Try
            DtVisitDates = Objoptic.GetVisitDates(Request("pt_no"), Request("DoCode"), "")
            DtHospital = Objhospbll.RetrieveAsDt()
            ' With no visits the method returns before touching the header, table or hidden dates,
            ' so they keep their markup defaults.
            If DtVisitDates.Rows.Count = 0 Then Exit Sub
            ' Row 0 is treated as the current visit: it feeds the header date, doctor and
            ' hospital, and below it gets the ClsSelectedDate row class.
            spnDate.InnerText = objCDF.GetDateString(CDate(DtVisitDates.Rows(0).Item("VISITDATE")), "dd/MM/yyyy")

            SetDto = SetBll.GetDoctorSettings(Request("DoCode"))
            ' An empty doctor label falls back to "Dr:".
            If SetDto.DefaultDocLabel.Length > 0 Then
                spnDocCaption.InnerText = SetDto.DefaultDocLabel
            Else
                spnDocCaption.InnerText = "Dr:"
            End If

            spnDoctor.InnerText = DtVisitDates.Rows(0).Item("SalutAlias") & " " & DtVisitDates.Rows(0).Item("DOC_NAME")
            If Request("OPIP") = "IP" Then
                ' With one hospital or fewer, inpatient views hide both hospital spans while
                ' outpatient views force them visible; with several, a null hospital description
                ' hides only the heading.
                If DtHospital.Rows.Count > 1 Then
                    If Not IsDBNull(DtVisitDates.Rows(0).Item("MHC_DESC")) Then
                        SpnHospital.InnerText = DtVisitDates.Rows(0).Item("MHC_DESC")
                    Else
                        SpnHospitalHead.Visible = False
                    End If
                Else
                    SpnHospitalHead.Visible = False
                    SpnHospital.Visible = False
                End If
            Else
                If DtHospital.Rows.Count > 1 Then
                    If Not IsDBNull(DtVisitDates.Rows(0).Item("MHC_DESC")) Then
                        SpnHospital.InnerText = DtVisitDates.Rows(0).Item("MHC_DESC")
                    Else
                        SpnHospitalHead.Visible = False
                    End If

                Else
                    SpnHospitalHead.Visible = True
                    SpnHospital.Visible = True
                End If
            End If

            strSplVisitDates = "<table style='width:100%; border:none;' cellspacing='0' cellpadding='5'>"
            strSplVisitDates += "<tr style='background: rgb(88, 88, 88);color: White;' class='DatelistHead'>"
            strSplVisitDates += "<td style='border-bottom: 1px solid white;'>Date</td>"
            strSplVisitDates += "<td style='border-bottom: 1px solid white;'>Doctor Name</td>"
            ' The Hospital/Clinic header column appears for inpatients only when there are several
            ' hospitals, and always for outpatients.
            If Request("OPIP") = "IP" Then
                If DtHospital.Rows.Count > 1 Then
                    strSplVisitDates += "<td style='border-bottom: 1px solid white;'>Hospital/Clinic</td>"
                End If

            Else
                strSplVisitDates += "<td style='border-bottom: 1px solid white;'>Hospital/Clinic</td>"
            End If

            strSplVisitDates += "</tr>"
            For i As Integer = 0 To DtVisitDates.Rows.Count - 1

                If i = 0 Then
                    strSplVisitDates += "<tr class='ClsSelectedDate'>"
                Else
                    strSplVisitDates += "<tr>"
                End If
                ' Each row carries hidden inputs with its visit key, date, eye code, doctor code
                ' and hospital code; database values pass through HtmlText so null becomes empty
                ' text and markup characters are encoded.
                strSplVisitDates += "<td>" + (objCDF.GetDateString(CDate(DtVisitDates.Rows(i).Item("VISITDATE")), "dd/MM/yyyy")) + " <input type='hidden' id='hdnVisitKey' value='" + HtmlText(DtVisitDates.Rows(i).Item("Slno")) + "'/><input type='hidden' id='hdnVisitDate' value='" + (objCDF.GetDateString(CDate(DtVisitDates.Rows(i).Item("VISITDATE")), "dd/MM/yyyy")) + "'/> <input type='hidden' id='hdnEyecode' value='" + HtmlText(DtVisitDates.Rows(i).Item("EYE_CODE")) + "'/> </td>"
                strSplVisitDates &= "<td>" & HtmlText(DtVisitDates.Rows(i).Item("SalutAlias")) & " " & HtmlText(DtVisitDates.Rows(i).Item("DOC_NAME")) & "<input type='hidden' id='hdnDocCode' value='" & HtmlText(DtVisitDates.Rows(i).Item("Do_code")) & "' > </td>"
                If Request("OPIP") = "IP" Then
                    If DtHospital.Rows.Count > 1 Then
                        ' A row whose hospital description is null gets no hospital cell at all.
                        If Not IsDBNull(DtVisitDates.Rows(i).Item("MHC_DESC")) Then
                            strSplVisitDates &= "<td title='Hospital/Clinic'>" & HtmlText(DtVisitDates.Rows(i).Item("MHC_DESC")) & " <input type='hidden' id='hdnHoCode' value='" & HtmlText(DtVisitDates.Rows(i).Item("EYC_MHCODE")) & "'/> </td>"
                        End If
                    End If
                Else
                    If Not IsDBNull(DtVisitDates.Rows(i).Item("MHC_DESC")) Then
                        strSplVisitDates &= "<td title='Hospital/Clinic'>" & HtmlText(DtVisitDates.Rows(i).Item("MHC_DESC")) & " <input type='hidden' id='hdnHoCode' value='" & HtmlText(DtVisitDates.Rows(i).Item("EYC_MHCODE")) & "'/> </td>"
                    End If
                End If


                strSplVisitDates += "</tr>"
            Next
            ' Row 0 gives the to-date and row 1, when present, the from-date; for visits
            ' 15/03/2023 then 02/01/2023 the range is 02/01/2023 to 15/03/2023, and a single visit
            ' uses its own date for both.
            If DtVisitDates.Rows.Count > 0 Then
                hidTreatmentTDate.Value = objCDF.GetDateString(CDate(DtVisitDates.Rows(0).Item("VISITDATE")), "dd/MM/yyyy")

                If DtVisitDates.Rows.Count > 1 Then
                    hidTreatmentFDate.Value = objCDF.GetDateString(CDate(DtVisitDates.Rows(1).Item("VISITDATE")), "dd/MM/yyyy")
                Else
                    hidTreatmentFDate.Value = objCDF.GetDateString(CDate(DtVisitDates.Rows(0).Item("VISITDATE")), "dd/MM/yyyy")
                End If
            End If

            strSplVisitDates += "</table>"
            divViewVisitDates.InnerHtml = strSplVisitDates

        Catch ex As Exception
            Dim genFun As New GenFunction
            ' The log entry records the method name, exception message and raw request URL along
            ' with the exception itself.
            genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Convert.ToString turns Nothing and DBNull into an empty string before encoding, so null
    ''' columns render as blank.
    ''' </summary>
    Private Function HtmlText(ByVal value As Object) As String
        Return System.Web.HttpUtility.HtmlEncode(Convert.ToString(value))
    End Function
    ''' <summary>
    ''' With addScriptTag the script is wrapped in a jQuery document-ready handler. The key combines
    ''' the current time to the second with a random number, so blocks registered within the same
    ''' second still get distinct keys. Passing True makes ScriptManager add the script tags itself.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then Script = "$(document).ready(function() {   " + Script + "});"
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)), Script, True)
    End Sub
End Class
