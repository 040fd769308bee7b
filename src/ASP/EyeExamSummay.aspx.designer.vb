Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP

    <CompilerGlobalScope()>
    Public Class emr_eyeexamsummay_aspx
        Inherits Global.EMR_EyeExamSummay

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/EMR/EyeExamSummay.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/EMR/EyeExamSummay.aspx"
                dependencies(1) = "~/EMR/EyeExamSummay.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim title As New HtmlTitle()
            Dim parser As IParserAccessor = title
            parser.AddParsedSubObject(New LiteralControl("EYE EXAMINATION SUMMARY"))
            Return title
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim title As HtmlTitle = __BuildControl__control3()
            Dim styleLink As HtmlLink
            Dim recordLink As HtmlLink
            Dim jqueryLink As HtmlLink
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(title)
            styleLink = __BuildControl__control4()
            parser.AddParsedSubObject(styleLink)
            recordLink = __BuildControl__control5()
            parser.AddParsedSubObject(recordLink)
            jqueryLink = __BuildControl__control6()
            parser.AddParsedSubObject(jqueryLink)
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control2))
            Return head
        End Function

        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 359, True)
            parameterContainer.Controls(3).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 359, 7407, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Type")))
            __w.Write("' == ""Old"") {" & vbCrLf & "                     Type = 'Old';" & vbCrLf & "                  }" & vbCrLf & "        //    $(""#hidVisitNo"").val('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("visitno")))
            __w.Write("');" & vbCrLf & "//            RequestUrl = ""../AjaxRequest.aspx?ReqType=EMR-EyeExamSummary&pt_no="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            __w.Write("' + ""&EntryDate="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("visitdate")))
            __w.Write("' + ""&DoCode="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("docode")))
            __w.Write("' + ""&VisitDate="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("visitdate")))
            __w.Write("' + ""&VisitNo="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("visitno")))
            __w.Write("' + ""&EntryFrom="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("EntryFrom")))
            Me.WriteUTF8ResourceString(__w, 7766, 4044, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Type")))
            Me.WriteUTF8ResourceString(__w, 11810, 300, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            __w.Write("' + ""&EntryDate="" + visitdate + ""&DoCode="" + DoCode + ""&VisitDate="" + visitdate + ""&VisitNo="" + VisitNo + ""&EntryFrom="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("EntryFrom")))
            Me.WriteUTF8ResourceString(__w, 12110, 1190, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("docode")))
            __w.Write("' + '&VisitNo=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("VisitNo")))
            __w.Write("' + '&VisitDate=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("VisitDate")))
            __w.Write("' + '&VisitStatus=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("VisitStatus")))
            Me.WriteUTF8ResourceString(__w, 13300, 589, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Type")))
            __w.Write("' == ""Old"") {" & vbCrLf & "                     Type = 'Old';" & vbCrLf & "                  }" & vbCrLf & "                " & vbCrLf & "                var url='../EMR/PrintPreview.aspx?Page=EYEEXAMSUMMARY&EntryFrom=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("EntryFrom")))
            __w.Write("' + '&Pt_No=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            __w.Write("' + '&VisitNo=' + VisitNo + '&DoCode=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            Me.WriteUTF8ResourceString(__w, 13889, 3837, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Type")))
            Me.WriteUTF8ResourceString(__w, 17726, 290, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            __w.Write("' + ""&EntryDate="" + EntryDate + ""&DoCode="" + Docode + ""&EntryFrom="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("EntryFrom")))
            Me.WriteUTF8ResourceString(__w, 18016, 1660, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnDialogClose() As HtmlImage
            Dim image As New HtmlImage()
            btnDialogClose = image
            image.Src = "../Img/whiteclose.png"
            image.ID = "btnDialogClose"
            CType(image, IAttributeAccessor).SetAttribute("style", "margin-left: -3px;")
            CType(image, IAttributeAccessor).SetAttribute("title", "Close")
            Return image
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivRightCloseButton() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            DivRightCloseButton = div
            div.ID = "DivRightCloseButton"
            CType(div, IAttributeAccessor).SetAttribute("style", "position: absolute; top: 0px;" & vbCrLf & "            right: 4px; width: 15px; height: 20px; border-bottom-color: white; border-bottom-width: 1px;" & vbCrLf & "            background-color: rgb(211, 71, 27);")
            div.Visible = False
            Dim closeImage As HtmlImage
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            closeImage = __BuildControlbtnDialogClose()
            parser.AddParsedSubObject(closeImage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnDate() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            spnDate = span
            CType(span, IAttributeAccessor).SetAttribute("style", "padding-left: 5px;" & vbCrLf & "                    color: White;")
            span.ID = "spnDate"
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnDocCaption() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            spnDocCaption = span
            span.ID = "spnDocCaption"
            CType(span, IAttributeAccessor).SetAttribute("style", "color: #E0E0E0; font-weight: normal;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("Doctor :"))
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnDoctor() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            spnDoctor = span
            CType(span, IAttributeAccessor).SetAttribute("style", "padding-left: 5px;" & vbCrLf & "                            color: White;")
            span.ID = "spnDoctor"
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSpnHospitalHead() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            SpnHospitalHead = span
            span.ID = "SpnHospitalHead"
            CType(span, IAttributeAccessor).SetAttribute("style", "font-size: 12px; color: #E0E0E0; font-weight: normal;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("Hospital/Clinic:"))
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSpnHospital() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            SpnHospital = span
            CType(span, IAttributeAccessor).SetAttribute("style", "padding-left: 5px; color: White; font-size: 12px;")
            span.ID = "SpnHospital"
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnVisitList() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            btnVisitList = div
            div.ID = "btnVisitList"
            CType(div, IAttributeAccessor).SetAttribute("style", "float: left; cursor: pointer;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <img src=""../img/NewDownArrow.png"" title=""Select Date"" class=""NewButton"" style=""margin-left: 15px;" & vbCrLf & "                    top: 6px; padding: 2px; position: relative;"" />" & vbCrLf & "            "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtNext() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            btNext = div
            div.ID = "btNext"
            CType(div, IAttributeAccessor).SetAttribute("style", "float: left; cursor: pointer;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <img src=""../img/Right.png"" title=""Old Summary"" class=""NewButton"" style=""margin-left: 15px;" & vbCrLf & "                    top: 6px; padding: 2px; position: relative;"" />" & vbCrLf & "            "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivViewVisitDates() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            divViewVisitDates = div
            div.ID = "divViewVisitDates"
            CType(div, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
            CType(div, IAttributeAccessor).SetAttribute("style", "overflow-y: auto; position: absolute;" & vbCrLf & "                display: none;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidTreatmentFDate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidTreatmentFDate = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidTreatmentFDate"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidTreatmentTDate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidTreatmentTDate = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidTreatmentTDate"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidOpnKey() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidOpnKey = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidOpnKey"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDoCode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidDoCode = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidDoCode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidVisitNo() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidVisitNo = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidVisitNo"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidEyecode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidEyecode = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidEyecode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltopbar() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            topbar = div
            div.ID = "topbar"
            CType(div, IAttributeAccessor).SetAttribute("class", "LeftRedBox")
            CType(div, IAttributeAccessor).SetAttribute("style", "margin-top: -4px; position: relative;" & vbCrLf & "            background-color: rgb(88, 88, 88);")
            Dim dateSpan As HtmlGenericControl
            Dim treatmentTDate, opnKey, doCode, visitNo, eyeCode As HtmlInputHidden
            Dim docCaption, doctor, hospitalHead, hospital, visitList, nextButton, visitDates As HtmlGenericControl
            Dim treatmentFDate As HtmlInputHidden
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""divTopBarList"" style=""float: left; cursor: pointer; white-space: nowrap;"">" & vbCrLf & "                <span style=""color: #E0E0E0; font-weight: normal;"">Date :</span>"))
            dateSpan = __BuildControlspnDate()
            parser.AddParsedSubObject(dateSpan)
            parser.AddParsedSubObject(New LiteralControl(" "))
            docCaption = __BuildControlspnDocCaption()
            parser.AddParsedSubObject(docCaption)
            doctor = __BuildControlspnDoctor()
            parser.AddParsedSubObject(doctor)
            parser.AddParsedSubObject(New LiteralControl(" "))
            hospitalHead = __BuildControlSpnHospitalHead()
            parser.AddParsedSubObject(hospitalHead)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            hospital = __BuildControlSpnHospital()
            parser.AddParsedSubObject(hospital)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            "))
            visitList = __BuildControlbtnVisitList()
            parser.AddParsedSubObject(visitList)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19676, 348, True))
            nextButton = __BuildControlbtNext()
            parser.AddParsedSubObject(nextButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            visitDates = __BuildControldivViewVisitDates()
            parser.AddParsedSubObject(visitDates)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            treatmentFDate = __BuildControlhidTreatmentFDate()
            parser.AddParsedSubObject(treatmentFDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            treatmentTDate = __BuildControlhidTreatmentTDate()
            parser.AddParsedSubObject(treatmentTDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            opnKey = __BuildControlhidOpnKey()
            parser.AddParsedSubObject(opnKey)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            doCode = __BuildControlhidDoCode()
            parser.AddParsedSubObject(doCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            visitNo = __BuildControlhidVisitNo()
            parser.AddParsedSubObject(visitNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            eyeCode = __BuildControlhidEyecode()
            parser.AddParsedSubObject(eyeCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivPeriod() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            divPeriod = div
            div.ID = "divPeriod"
            CType(div, IAttributeAccessor).SetAttribute("style", "height: 30px; box-shadow: 1px 1px 1px 0px #d6d2d2;" & vbCrLf & "            padding: 7px; font-size: 15px; box-sizing: border-box;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20024, 343, True))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivpatdetails() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            divpatdetails = div
            div.ID = "divpatdetails"
            CType(div, IAttributeAccessor).SetAttribute("style", "margin-top: 37px;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim closeButton, topBarDiv, periodDiv, patDetailsDiv As HtmlGenericControl
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""SummaryDiv"" style=""border: none; padding: 4px; width: 100%; box-sizing: border-box;"">" & vbCrLf & "        <div id=""divAllergy"">" & vbCrLf & "        </div>" & vbCrLf & "        <div class=""TitleDisplay"">" & vbCrLf & "            Eye Examination Summary" & vbCrLf & "        </div>" & vbCrLf & "        "))
            closeButton = __BuildControlDivRightCloseButton()
            parser.AddParsedSubObject(closeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            topBarDiv = __BuildControltopbar()
            parser.AddParsedSubObject(topBarDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            periodDiv = __BuildControldivPeriod()
            parser.AddParsedSubObject(periodDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            patDetailsDiv = __BuildControldivpatdetails()
            parser.AddParsedSubObject(patDetailsDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""divContent"" style=""margin-top: 2px; overflow-y: auto;"">" & vbCrLf & "            <div id=""divDashboard"">" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    <!-- End Dashboard -->" & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As emr_eyeexamsummay_aspx)
            Me.InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body style=""overflow: hidden;"">" & vbCrLf & "    "))
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -701390947
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
