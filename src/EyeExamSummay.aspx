<%@ Page Language="vb" AutoEventWireup="false" MaintainScrollPositionOnPostback="false"
    CodeFile="EyeExamSummay.aspx.vb" Inherits="EMR_EyeExamSummay" %>

<!DOCTYPE html>
<html xmlns="http://www.w3.org/1999/xhtml">
<head id="head" runat="server">
    <title>EYE EXAMINATION SUMMARY</title>

    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../css/EMRPatientRecord.css" rel="stylesheet" type="text/css" />
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />
    <style type="text/css">
        .ui-dialog-titlebar
        {
            display: none;
        }
    </style>
    <script>
    //================================================
    //CSS Change Function
    //================================================
    var PTREC_Type = "";
       if ('<%=HttpUtility.JavaScriptStringEncode(Request("Type"))%>' == "Old") {
                     Type = 'Old';
                  }
        //    $("#hidVisitNo").val('<%=HttpUtility.JavaScriptStringEncode(Request("visitno"))%>');
//            RequestUrl = "../AjaxRequest.aspx?ReqType=EMR-EyeExamSummary&pt_no=" + '<%=HttpUtility.JavaScriptStringEncode(Request("pt_no"))%>' + "&EntryDate=" + '<%=HttpUtility.JavaScriptStringEncode(Request("visitdate"))%>' + "&DoCode=" + '<%=HttpUtility.JavaScriptStringEncode(Request("docode"))%>' + "&VisitDate=" + '<%=HttpUtility.JavaScriptStringEncode(Request("visitdate"))%>' + "&VisitNo=" + '<%=HttpUtility.JavaScriptStringEncode(Request("visitno"))%>' + "&EntryFrom=" + '<%=HttpUtility.JavaScriptStringEncode(Request("EntryFrom"))%>';

   var PTREC_Type = ""; 
            PTREC_Type = '<%=HttpUtility.JavaScriptStringEncode(Request("Type"))%>';

            if (PTREC_Type == "Old") {
                Type = 'Old';
                EyeExamSummayData("../AjaxRequest.aspx?ReqType=EMR-OldEyeExamSummary&pt_no=" + '<%=HttpUtility.JavaScriptStringEncode(Request("pt_no"))%>' + "&EntryDate=" + visitdate + "&DoCode=" + DoCode + "&VisitDate=" + visitdate + "&VisitNo=" + VisitNo + "&EntryFrom=" + '<%=HttpUtility.JavaScriptStringEncode(Request("EntryFrom"))%>');
            }
            else {
        a=1;
        RequestUrl = '../AjaxRequest.aspx?ReqType=EYEEXAMSUM&pt_no=' + pt_no + '&DoCode=' + '<%=HttpUtility.JavaScriptStringEncode(Request("docode"))%>' + '&VisitNo=' + '<%=HttpUtility.JavaScriptStringEncode(Request("VisitNo"))%>' + '&VisitDate=' + '<%=HttpUtility.JavaScriptStringEncode(Request("VisitDate"))%>' + '&VisitStatus=' + '<%=HttpUtility.JavaScriptStringEncode(Request("VisitStatus"))%>';   
            GetDropDate(RequestUrl,a);
            }
    
     var PTREC_Type = "";
       if ('<%=HttpUtility.JavaScriptStringEncode(Request("Type"))%>' == "Old") {
                     Type = 'Old';
                  }
                
                var url='../EMR/PrintPreview.aspx?Page=EYEEXAMSUMMARY&EntryFrom=' + '<%=HttpUtility.JavaScriptStringEncode(Request("EntryFrom"))%>' + '&Pt_No=' + '<%=HttpUtility.JavaScriptStringEncode(Request("pt_no"))%>' + '&VisitNo=' + VisitNo + '&DoCode=' + '<%=HttpUtility.JavaScriptStringEncode(Request("DoCode"))%>';

          var PTREC_Type = ""; 
            PTREC_Type = '<%=HttpUtility.JavaScriptStringEncode(Request("Type"))%>';

            if (PTREC_Type == "Old") {
                Type = 'Old';
                EyeExamSummayData("../AjaxRequest.aspx?ReqType=EMR-OldEyeExamSummary&pt_no=" + '<%=HttpUtility.JavaScriptStringEncode(Request("pt_no"))%>' + "&EntryDate=" + EntryDate + "&DoCode=" + Docode + "&EntryFrom=" + '<%=HttpUtility.JavaScriptStringEncode(Request("EntryFrom"))%>');
            }

</script>
</head>
<body style="overflow: hidden;">
    <form id="form1" runat="server">
    <div id="SummaryDiv" style="border: none; padding: 4px; width: 100%; box-sizing: border-box;">
        <div id="divAllergy">
        </div>
        <div class="TitleDisplay">
            Eye Examination Summary
        </div>
        <div id="DivRightCloseButton" runat="server" style="position: absolute; top: 0px;
            right: 4px; width: 15px; height: 20px; border-bottom-color: white; border-bottom-width: 1px;
            background-color: rgb(211, 71, 27);" visible="false">
            <img src="../Img/whiteclose.png" id="btnDialogClose" runat="server" style="margin-left: -3px;"
                title="Close" />
        </div>
        <div id="topbar" runat="server" class="LeftRedBox" style="margin-top: -4px; position: relative;
            background-color: rgb(88, 88, 88);">
            <div id="divTopBarList" style="float: left; cursor: pointer; white-space: nowrap;">
                <span style="color: #E0E0E0; font-weight: normal;">Date :</span><span style="padding-left: 5px;
                    color: White;" id="spnDate" runat="server"></span> <span id="spnDocCaption" runat="server" style="color: #E0E0E0; font-weight: normal;">Doctor :</span><span style="padding-left: 5px;
                            color: White;" id="spnDoctor" runat="server"></span> <span id="SpnHospitalHead" runat="server" style="font-size: 12px; color: #E0E0E0; font-weight: normal;">Hospital/Clinic:</span>
                <span style="padding-left: 5px; color: White; font-size: 12px;" id="SpnHospital" runat="server"></span>
            </div>
            <div id="btnVisitList" runat="server" style="float: left; cursor: pointer;">
                <img src="../img/NewDownArrow.png" title="Select Date" class="NewButton" style="margin-left: 15px;
                    top: 6px; padding: 2px; position: relative;" />
            </div>
            <div id="btNext" runat="server" style="float: left; cursor: pointer;">
                <img src="../img/Right.png" title="Old Summary" class="NewButton" style="margin-left: 15px;
                    top: 6px; padding: 2px; position: relative;" />
            </div>
            <div id="divViewVisitDates" runat="server" class="LGShadow LGBorder" style="overflow-y: auto; position: absolute;
                display: none;">
            </div>
            <input type="hidden" id="hidTreatmentFDate" runat="server" />
            <input type="hidden" id="hidTreatmentTDate" runat="server" />
            <input type="hidden" id="hidOpnKey" runat="server" />
            <input type="hidden" id="hidDoCode" runat="server" />
            <input type="hidden" id="hidVisitNo" runat="server" />
            <input type="hidden" id="hidEyecode" runat="server" />
        </div>
        <div id="divPeriod" runat="server" style="height: 30px; box-shadow: 1px 1px 1px 0px #d6d2d2;
            padding: 7px; font-size: 15px; box-sizing: border-box;">
            Last Visit Summary</div>
        <div id="divpatdetails" runat="server" style="margin-top: 37px;">
        </div>
        <div id="divContent" style="margin-top: 2px; overflow-y: auto;">
            <div id="divDashboard">
            </div>
        </div>
    </div>
    <!-- End Dashboard -->
    </form>
</body>
</html>
