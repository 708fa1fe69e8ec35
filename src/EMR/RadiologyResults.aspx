<%@ Page Language="vb" AutoEventWireup="false" CodeFile="RadiologyResults.aspx.vb"
    Inherits="EMR_ReadiologyResult" %>

<!DOCTYPE html>
<html>
<head>
    <title></title>
    <script type="text/javascript">
        sHeight = $(body).height();
        if ('<%=HttpUtility.JavaScriptStringEncode(Request("CallFrom"))%>' == "DIS" || '<%=HttpUtility.JavaScriptStringEncode(Request("CallFrom"))%>' == "DISCHARGE" || '<%=HttpUtility.JavaScriptStringEncode(Request("Page"))%>' == "Treatment" || '<%=HttpUtility.JavaScriptStringEncode(Request("CallFrom"))%>' == "PNS") {
                $(".RadTopBar,.RadToolHead").hide();
                if ('<%=HttpUtility.JavaScriptStringEncode(Request("InvgStatus"))%>' == "PR" || '<%=HttpUtility.JavaScriptStringEncode(Request("CallFrom"))%>' == "PR") {
                sHeight = $(window).height();
                $("#divLabResult").outerHeight(sHeight - 50);
            }
        }

        $(document).ready(function () {
            if ('<%=HttpUtility.JavaScriptStringEncode(Request("CallFrom"))%>' == "DIS" || '<%=HttpUtility.JavaScriptStringEncode(Request("CallFrom"))%>' == "DISCHARGE" || '<%=HttpUtility.JavaScriptStringEncode(Request("Page"))%>' == "Treatment" || '<%=HttpUtility.JavaScriptStringEncode(Request("CallFrom"))%>' == "PNS" || '<%=HttpUtility.JavaScriptStringEncode(Request("Page"))%>' == "Treatment") {
                $("#divLabResult").css("margin-top", "-19px");
            }

            if ('<%=HttpUtility.JavaScriptStringEncode(Request("Page"))%>' == "PRINT") {
                if ('<%=HttpUtility.JavaScriptStringEncode(Request("RadFormat"))%>' == "FormatI") {
                    window.parent.$("#divTreatmentprint").show();
                    window.parent.$("#divTreatmentprint").attr("src", "../EMR/PrintPreview.aspx?Page=RADIOLOGY&PT_NO=" + '<%=HttpUtility.JavaScriptStringEncode(Request("PT_NO"))%>' + "&DoCode=" + $("#hddocode").val() + '&VisitNo=' + '<%=HttpUtility.JavaScriptStringEncode(Request("VisitNo"))%>' + '&VisitDate=' + $("#hidTdte").val() + '&Tdate=' + $("#hidTdte").val() + '&Fdate=' + $("#hidFdte").val() + "&PdCode=" + $('#hdnPdCode').val() + '&RadFormat=' + '<%=HttpUtility.JavaScriptStringEncode(Request("RadFormat"))%>');

                } else {
                    $("#tdHDetail").css("border-bottom", "solid 1px #A0A0A0");
                }
                $("#divLabResult").find("[ID*=imgStudy]").removeAttr("onClick");
                $("#divLabResult").find("[ID*=imgStudy]").prop("disabled", true);
                $("#divLabResult").find("[ID*=imgStudy-A]").removeAttr('style');
                $("#divLabResult").find("[ID*=imgStudy-A]").attr('style', 'float:right !important;');
                $(".Rad").css("border-bottom", "tdHDetail");
            }
        });
    </script>
    <script type="text/javascript">
            if ('<%=HttpUtility.JavaScriptStringEncode(Request("Pt_No"))%>' == "") {
            $(".TodoList").removeClass("TodoListHeight");
            $(".TodoList").addClass("TodoListStylesEMR");

            }

            $("#divLabResult").find("td").removeAttr('style');

        Sys.WebForms.PageRequestManager.getInstance().add_endRequest(function () {

            $(".header-outer ,.ScrollInvnDet,.sum-invdet,.td-patient,.sub-td-trans,.COMMENTS").mCustomScrollbar({ axis: "x", theme: "dark-2" });

        });


    </script>
</head>
<body>
    <form id="form1" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server" />
    <div id="SummaryDiv" style="border: none;box-sizing:border-box;width: 100%;padding: 5px;">
        <div class="TitleDisplay" id="titleDisplay" runat="server">
            Radiology Results</div>
        <!-- DivContent -->
        <span id="spnDate" style="padding-left: 5px;
                        color: white;"></span><span id="spnDoctor" style="padding-left: 5px;
                        color: white;"></span>
        <div id="divViewVisitDatesRadiology" class="LGShadow LGBorder" style="
                position: absolute; display: none;">
            <!-- This Div Contains DatesList For a Particular Lab -->
        </div>
        <div id="divTopBar" runat="server" class="LeftRedBox RadTopBar" style="margin-top: -4px; position: relative;
            background-color: rgb(88, 88, 88);">
            <div id="divTools">
                <div id="divTopBarList" style="float: left; cursor: pointer; white-space: nowrap;">
                    <span style="color: #E0E0E0; font-weight: normal;">Date :</span><span style="padding-left: 5px;
                        color: white;" id="spnDate" runat="server"></span> <span style="color: #E0E0E0; font-weight: normal;">
                            Doctor :</span><span style="padding-left: 5px; color: white;" id="spnDoctor" runat="server"></span>
                </div>
            </div>
            <div id="divViewVisitDatesRadiology" runat="server" class="LGShadow LGBorder" style="
                position: absolute; display: none;">
            </div>
        </div>
        <div id="divToolHead" runat="server" class="RadToolHead" style="height: 22px; margin-top: 8px; box-shadow: 1px 1px 1px 0px #d6d2d2;">
            <div id="divTools">
            </div>
            <div id="divPacs" runat="server" style="float: right;">
            </div>
            <div id="divAttachedresult" runat="server" style="float: right;margin-right:5px;padding:3px;margin-top: -10px;">               
            </div>
        </div>
        <asp:UpdatePanel ID="UpdatePanel1" runat="server">
            <ContentTemplate>
                <div class="GroupClass">
                </div>
                <br>
                <div id="divImpLabResult" runat="server">
                </div>
                <div id="divLabResult" runat="server" class="clsfonsizerad" style="overflow-y: auto;margin-top:2px;">
                </div>
                <input type="hidden" id="hidFdte" runat="server" />
                <input type="hidden" id="hidTdte" runat="server" />
                <input type="hidden" id="hddocode" runat="server" />
                <input type="hidden" id="hdnPdCode" runat="server" />
                <input type="hidden" id="hdnbmcSlno" runat="server" />
                <input type="hidden" id="HdnBmcCnt" runat="server" />
                <input type="hidden" id="hidSortMode" runat="server" value="G" />
                <input id="btSort" type="button" runat="server" style="display: none" />
            </ContentTemplate>
            <Triggers>
                <asp:AsyncPostBackTrigger ControlID="btSort" EventName="ServerClick" />
            </Triggers>
        </asp:UpdatePanel>
        <div id="divFooterTools" runat="server" class="LGBorder LGShadow" style="position: fixed;
            bottom: -4px; left: 0px; background-color: #f1f1f1; width: 100%; padding: 10px;
            text-align: right;">
           

        </div>
        <!-- DivContent End -->
    </div>
    </form>
</body>
</html>
