#359

    
#7407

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
       if ('
#4044
';

   var PTREC_Type = ""; 
            PTREC_Type = '
#300
';

            if (PTREC_Type == "Old") {
                Type = 'Old';
                EyeExamSummayData("../AjaxRequest.aspx?ReqType=EMR-OldEyeExamSummary&pt_no=" + '
#1190
');
            }
            else {
        a=1;
        RequestUrl = '../AjaxRequest.aspx?ReqType=EYEEXAMSUM&pt_no=' + pt_no + '&DoCode=' + '
#589
';   
            GetDropDate(RequestUrl,a);
            }
    
     var PTREC_Type = "";
       if ('
#3837
';

          var PTREC_Type = ""; 
            PTREC_Type = '
#290
';

            if (PTREC_Type == "Old") {
                Type = 'Old';
                EyeExamSummayData("../AjaxRequest.aspx?ReqType=EMR-OldEyeExamSummary&pt_no=" + '
#1660
');
            }

</script>

#348

            
#343

            Last Visit Summary
