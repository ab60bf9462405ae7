<%@ Page Language="VB" AutoEventWireup="false" CodeFile="TheatreCalendarView.aspx.vb" Inherits="Theatre_TheatreCalendarView" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head id="head" runat="server">
    <title></title>
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../css/EMRPatientRecord.css" rel="stylesheet" type="text/css" />
    <link href="../css/NSStyle.css" rel="stylesheet" type="text/css" />
    <link href="css/TheatreStyle.css" rel="stylesheet" type="text/css" />
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" type="text/css" />
    <link href="../CSS/jquery.datetimepicker.css" rel="stylesheet" type="text/css" /> 
    <link href="../CSS/jquery-DT-pagination.css" rel="stylesheet" type="text/css" /> 
    <style type="text/css">
        .modalBackground {
            background-color: Black;
            filter: alpha(opacity=60);
            opacity: 0.8;
            width:100%;
        }

        .modaloutspan {
           position:absolute;
           display:none;
        }


        .modalPopup {
            background-color: lavender;
            border-width: 1px;
            border-color: #435ECE;
            padding: 0px;
        }

        .pending.row-new.even, .completed.row-new.even {
    background-color: #435ECE !important;
}
    </style>

    <script src="../js/jquerylatest.js" type="text/javascript"></script>
    <script src="../jqueryui/js/jquery-ui-1.10.0.custom.min.js" type="text/javascript"></script>
    <script src="../js/EMRScript.js" type="text/javascript"></script>
    <script src="js/jquery.dataTables.js" type="text/javascript"></script>
     <script language="javascript" type="text/javascript">
         var mywindow;
         function PrintElemForBilling() {

             mywindow = window.open('', 'PRINT', 'height=700,width=1100');

             mywindow.document.write('<html><head><title></title><link rel="stylesheet" href= "../css/bootstrap.min.css" type="text/css" media="print"/><link  href=\"../css/EMRStyle.css\" type=\"text/css\" rel=\"stylesheet\" >');
             mywindow.document.write('<link href=\"../css/EMRPatientRecord.css\" type=\"text/css\" rel=\"stylesheet\" >');
             mywindow.document.write('<link href=\"../css/NSStyle.css\" type=\"text/css\" rel=\"stylesheet\" >');
             mywindow.document.write('<link href=\"css/TheatreStyle.css\" type=\"text/css\" rel=\"stylesheet\" >');

             mywindow.document.write('<link rel="stylesheet" href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" type="text/css" />');
             
             mywindow.document.write('<link href=\"../CSS/jquery.datetimepicker.css\" type=\"text/css\" rel=\"stylesheet\" >');
             mywindow.document.write('<link href=\"../CSS/jquery-DT-pagination.css\" type=\"text/css\" rel=\"stylesheet\" >');

            mywindow.document.write('<link rel="stylesheet" href="../css/EMRStyle.css" type="text/css" />');
            mywindow.document.write('<link rel="stylesheet" href="../css/EMRPatientRecord.css" type="text/css" />');
            mywindow.document.write('<link rel="stylesheet" href="../css/NSStyle.css" type="text/css" />');
            mywindow.document.write('<link rel="stylesheet" href="css/TheatreStyle.css" type="text/css" />');
            // mywindow.document.write('<link rel="stylesheet" href="../css/NSStyle.css" type="text/css" />');

             mywindow.document.write('</head><body>');

             mywindow.document.write($('#lnkDownloadCLicknow').get(0).outerHTML);

             $("#lnkPrint").hide();

             $("#lnkDownloadCLicknow").hide();

             jQuery('#lnkPrint').removeAttr('href')

             mywindow.document.write('</body></html>');


}

         function setModalMaxHeight(element) {
             this.$element = $(element);
             var dialogMargin = $(window).width() > 767 ? 30 : 20;
             var contentHeight = $(window).height() - (dialogMargin * 2);

             var headerHeight = this.$element.find(".modal-header").outerHeight() || 0;
             var footerHeight = this.$element.find(".modal-footer").outerHeight() || 0;
             var maxHeight = contentHeight - (headerHeight + footerHeight);
             this.$element.find(".modal-content").css({
                 "overflow": "hidden"
             });
             this.$element
               .find(".modal-body").css({
                   "max-height": maxHeight,
                   "margin": "30px",
                   "overflow-y": "auto"
               });
         }

         function CallPageMethod(method, data, done) {
             $.ajax({
                 type: "POST",
                 url: "TheatreCalendarView.aspx/" + method,
                 data: JSON.stringify(data),
                 contentType: "application/json; charset=utf-8",
                 dataType: "json",
                 success: function (result) { done(result.d); }
             });
         }

         function ChangeTables(ddl) {
             CallPageMethod("LoadCalendarView", { Param: { TheatreCode: $(ddl).val(), CurrentDate: $("#hidCurDate").val()} }, function (grid) {
                 $("#divCalendar").html(grid);
             });
         }

         function ChangeWeek(method) {
             CallPageMethod(method, { Data: $("#hidCurDate").val() }, function (date) {
                 $("#hidCurDate").val(date);
                 ChangeTables($("#ddlTheatreList"));
             });
         }
    </script>
</head>
<body>
    <form id="form1" runat="server">
    <asp:ScriptManager ID="script1" runat="server">
    </asp:ScriptManager>
    <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="updMessage">
        <ProgressTemplate>
            <div style="width: 61%; margin-top: -3%;" class="divNormalMessage">
                Processing.. Please Wait...</div>
        </ProgressTemplate>
    </asp:UpdateProgress>
    <asp:UpdatePanel ID="updMessage" runat="server">
        <ContentTemplate>
            <input type="hidden" id="hidCurDate" runat="server" />
            <asp:DropDownList ID="ddlTheatreList" Style="width: 30%;" onchange="ChangeTables(this);" runat="server">
                <asp:ListItem Text="--Select--"></asp:ListItem>
            </asp:DropDownList>
            <input type="button" id="btnPrevWeek" value="Previous week" onclick="ChangeWeek('SetPrevDate');" />
            <input type="button" id="btnNextWeek" value="Next week" onclick="ChangeWeek('SetNextDate');" />
            <a id="lnkPrint" href="javascript:PrintElemForBilling();">Print</a>

            <div id="lnkDownloadCLicknow">
            <h1 id="headerhosname" runat="server" style="font-size: 20px; padding: 0; line-height: 0px; margin-bottom: 10px;">
                                    </h1>
                                <span id="hosDetails" runat="server" style="font-size: 14px;"></span>
            <div id="divCalendar"></div>
            </div>

        </ContentTemplate>
    </asp:UpdatePanel>
    </form>
</body>
</html>
