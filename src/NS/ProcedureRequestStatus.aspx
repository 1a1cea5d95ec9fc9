<%@ Page Language="vb" AutoEventWireup="false" Inherits="NS_ProcedureRequestStatus" CodeFile="ProcedureRequestStatus.aspx.vb" %>

<!DOCTYPE html>
<html>
<head>
    <script src="../Script/jquery.js" type="text/javascript"></script>
    <script src="../Script/moment.js" type="text/javascript"></script>
    <script src="../Script/JsVariables.js" type="text/javascript"></script>
    <script src="../Script/chosen.jquery.min.js" type="text/javascript"></script>
    <script src="../Script/jquery.multiselect.js" type="text/javascript"></script>
    <script src="../Script/jquery.easyui.min.js" type="text/javascript"></script>
    <script src="../Script/Searchhelp.js" type="text/javascript"></script>
    <script src="../Script/jquery.dataTables.js" type="text/javascript"></script>
    <script src="../Script/datatables.colReorderWithResize.min.js" type="text/javascript"></script>
    <script src="../Script/datatables.colVis.min.js" type="text/javascript"></script>
    <script src="../Script/dataTables.fixedColumns.min.js" type="text/javascript"></script>
    <script src="../POC/JS/Notification.js" type="text/javascript"></script>
    <script src="../NS/JS/specimentcollection.js" type="text/javascript"></script>

    <link href="../css/VitalSheetDynamic.css" rel="stylesheet" type="text/css" />
    <link href="../Theme/Emr.css" rel="stylesheet" type="text/css" />
    <script language="javascript" type="text/javascript">
        $(document).ready(function () {
            document.body.style.overflow = 'hidden';
            if ('<%=HttpUtility.JavaScriptStringEncode(Request("Callfrom"))%>' != "NSTab") {
                $('#optRejectStatus').css('display', 'none');
            }
            if ('<%=HttpUtility.JavaScriptStringEncode(Request("from"))%>' != "NSAB") {
                $('#DivRightCloseButton').css('display', 'block');
            }
            if ('<%=HttpUtility.JavaScriptStringEncode(Request("Callfrom"))%>' == "NSTab") {
                $('#DivinvHead').html('SAMPLE REJECTED STATUS');
                $('#cmbStatus').hide();
                $('.clsAlign').css('padding-left', '100px');
            }
            if ('<%=HttpUtility.JavaScriptStringEncode(Request("Module"))%>' == "NS") {
                $('#DivRightCloseButton').hide();
            }
            if ('<%=HttpUtility.JavaScriptStringEncode(Request("From"))%>' == "NS" || '<%=HttpUtility.JavaScriptStringEncode(Request("From"))%>' == "NSAB") {
                $('#txtDateFrom').val(moment().subtract(1, 'days').format('DD/MM/YYYY'));
                $('#txtDateTo').val(moment().format('DD/MM/YYYY'));
            }
            else {
                $('#txtDateFrom').val('<%=DateTime.Today.ToString("dd/MM/yyyy")%>');
            //$('#txtDateTo').val('<%=DateTime.Today.ToString("dd/MM/yyyy")%>');

            if ('<%=HttpUtility.JavaScriptStringEncode(Request("Callfrom"))%>' == "NSTab") {
                $(".TitleDisplay").css('display', 'block');
                $("#DivRightCloseButton").css('display', 'block');
                $("#DivContainer").css('margin-top', '30px');
            }

            if ('<%=HttpUtility.JavaScriptStringEncode(Request("Callfrom"))%>' == "NSTab") {
                if ('<%=HttpUtility.JavaScriptStringEncode(Request("From"))%>' == "NSTab") {
                    $("#txtDateFrom").val('<%=DateTime.Today.AddDays(-90).ToString("dd/MM/yyyy")%>');
                    $("#txtDateTo").val('<%=DateTime.Today.ToString("dd/MM/yyyy")%>');
                } else {
                    $("#txtDateFrom").val('<%=DateTime.Today.AddDays(-1).ToString("dd/MM/yyyy")%>');
                    $("#txtDateTo").val('<%=DateTime.Today.ToString("dd/MM/yyyy")%>');
                }
                $("#txtUser").val("");
                $("#txtNursingStation").val("");
                $("#hdnNursingStation").val("");
                $("#hdnUser").val("");
                if ('<%=HttpUtility.JavaScriptStringEncode(Request("Callfrom"))%>' == "NSTab") {
                    $("#hdnId").val(0);
                }
                if ('<%=HttpUtility.JavaScriptStringEncode(Request("Callfrom"))%>' == "NSTab") {
                    $("#cmbStatus").val("7");
                }
                var CallFrom = '<%=HttpUtility.JavaScriptStringEncode(Request("Callfrom"))%>';
                if ('<%=HttpUtility.JavaScriptStringEncode(Request("From"))%>' == "RPT") {
                    var url = 'IPConsult.aspx?pt_no=' + '<%=HttpUtility.JavaScriptStringEncode(Request("pt_no"))%>' + "&Ipno=" + '<%=HttpUtility.JavaScriptStringEncode(Request("Ipno"))%>' + "&DoCode=" + '<%=HttpUtility.JavaScriptStringEncode(Request("DoCode"))%>' + "&AdmitDate=" + '<%=HttpUtility.JavaScriptStringEncode(Request("AdmitDate"))%>' + "&CvSlno=" + '<%=HttpUtility.JavaScriptStringEncode(Request("CvSlno"))%>' + "&TrSlno=" + '<%=HttpUtility.JavaScriptStringEncode(Request("TrSlno"))%>';
                    AssignToModuleName("RPT");
                } else {
                    AssignToModuleName("NS");
                    //url = "../AjaxRequest.aspx?ReqType=GetItemsAssignedToNursingStation&fromDate=" + $("#txtDateFrom").val() + "&ToDate=" + $("#txtDateTo").val() + "&Type=" + $("#cmbStatus").val() + "&from=" + '<%=HttpUtility.JavaScriptStringEncode(Request("Callfrom"))%>';
                }
            } else {
                AssignToModuleName("NS");
                var url = "../AjaxRequest.aspx?ReqType=EMR_GetFavouriteProcResult&ptno=" + '<%=HttpUtility.JavaScriptStringEncode(Request("pt_no"))%>' + "&DoCode=" + '<%=HttpUtility.JavaScriptStringEncode(Request("DoCode"))%>';
                ////                url = "../AjaxRequest.aspx?ReqType=EMR_GetFavouriteProcResult&ptno=" + '<%=HttpUtility.JavaScriptStringEncode(Request("pt_no"))%>' + "&DoCode=" + '<%=HttpUtility.JavaScriptStringEncode(Request("DoCode"))%>';
            }
            }
        });
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <div>
            <table>
                <tr>
                    <td>
                        <input type="hidden" id="hdnBillSerial" runat="server" value="" />
                        <input type="hidden" id="hdnBmcCount" runat="server" value="" />
                        <input type="hidden" id="hdnProcCode" runat="server" value="" />
                        <input type="hidden" id="hdnProcCodeSub" runat="server" value="" />
                        <input type="hidden" id="hdnScanNog" runat="server" value="" />
                        <input type="hidden" id="hdnType" runat="server" value="" />
                        <input type="hidden" id="hdnId" />
                        <input type="hidden" id="hdnItemType" />
                    </td>
                </tr>
            </table>
        </div>
        <asp:ScriptManager ID="ScriptManager1" runat="server">
        </asp:ScriptManager>
         <div id="LoadingImage" style="display: none;z-index:100">
    <img src="../Img/PageLoader.gif" alt="Loading..."  />
     </div>
        <asp:UpdateProgress ID="updateProgress1" runat="server">
            <ProgressTemplate>
                <div class="divLoadStatus" style="top: 40px">
                    Working...Please Wait...
                </div>
            </ProgressTemplate>
        </asp:UpdateProgress>
        <div id="DivContainer" class="WdFixed" style="float: left; width: 1068px; padding: 0px; box-sizing: border-box; margin-top: 0px">
            <div class="LGBorder" style="float: left; width: 100%; margin-bottom: 5px; height: 100%">
                <table id="tblCustomizeHeader" style="float: left; width: 100%; height: 100%">
                    <tr style="">
                        <td style="width: 100%;">
                            <div id="AppSearch" runat="server" class="LGBorder" style="display: block;box-sizing:border-box">
                                <table class="clsAlign">
                                    <tr style="vertical-align: top; height: 35px; width: 45%;">
                                        <td align="left" nowrap="nowrap" class="style1">
                                            <label id="lblFortxtPatientID" runat="server" for="txtPatientID">
                                                Patient ID
                                            </label>
                                        </td>
                                        <td>
                                            <input name="txtPatientID" type="text" id="txtPatientID" runat="server" maxlength="10"
                                                style="width: 80%" placeholder="Patient ID" />
                                        </td>
                                        <td colspan="2" style=" " nowrap="nowrap" class="style1">
                                            <input name="txtPatientName" type="text" id="txtPatientName" runat="server" style="width:96%"
                                                maxlength="60" placeholder="Patient Name" />
                                        </td>
                                        <td width=" "  nowrap="nowrap" class="style1">
                                            <label id="lblNursingStation" runat="server" for="txtNursingStation">
                                                Nursing Station
                                            </label>
                                        </td>
                                        <td align="left" nowrap="nowrap" class="style1" style=" ">
                                            <input name="txtNursingStation" id="txtNursingStation" runat="server"
                                                style="width:92%" placeholder="Nursing Station" />
                                            <input type="hidden" id="hdnNursingStation" runat="server" />
                                        </td>


                                        <td  align="left" nowrap="nowrap" colspan="1" class="style1">
                                            <label id="lblUser" runat="server" for="txtUser">
                                                User
                                            </label>
                                        </td>
                                        <td  colspan="1" align="left" nowrap="nowrap" class="style1">
                                            <input name="txtUser" id="txtUser" runat="server" type="text" style="width:100px"
                                                placeholder="User" />
                                            <input type="hidden" id="hdnUser" runat="server" />
                                        </td>


                                        <td rowspan="2"  style="white-space:initial;width:18% ">
                                            <button type="submit" id="btnSearch" runat="server" accesskey="R" class="NewButton" style="width: 105px;height:30px; margin-left: 5px; font-size: 12px; margin-bottom: 10px;">
                                                Search [Alt+R]</button>
                                            <button type="button" id="btnClear" runat="server" accesskey="c" class="NewButton" style="width: 105px;height:30px; margin-left: 5px; font-size: 12px;">
                                                Clear [Alt+C]</button>
                                        </td>
                                    </tr>
                                    <tr style="vertical-align: top;e height: 20px;">
                                        <td colspan="5" style="">
                                            <asp:RadioButtonList ID="rdoSearchType" runat="server" RepeatDirection="Horizontal">
                                                <asp:ListItem Text="Billed Date" Value="Billed" Selected="True"></asp:ListItem>
                                                <asp:ListItem Text="Prescribed Date" Value="Prescribed"></asp:ListItem>
                                            </asp:RadioButtonList>
                                        </td>
                                        <td nowrap="nowrap" style="" class="style2 clsAlign">From&nbsp&nbsp &nbsp;<input type="text" name="txtDateFrom" id="txtDateFrom" runat="server"
                                            placeholder="DD/MM/YYYY" style="width: 70px;" />
                                        </td>
                                        <td nowrap="nowrap" style="">To&nbsp&nbsp &nbsp;<input type="text" name="txtDateTo" id="txtDateTo" runat="server"
                                            placeholder="DD/MM/YYYY" style="width: 70px;" />
                                        </td>
                                        <td style="width:1% " align="left">
                                            <select name="cmbStatus" id="cmbStatus" runat="server" style="width:84%">
                                                <option value="0">All Results</option>
                                                <option value="1">Result Pending</option>
                                                <option value="2">Result Completed</option>
                                                <option value="3">Result Viewed</option>
                                                <option value="4">Result Informed</option>
                                                <option value="5">Pending Abnormal Result</option>
                                                <option value="6">Pending Panic Result</option>
                                                <option value="7" id="optRejectStatus">Sample Rejected</option>
                                            </select>
                                        </td>
                                        <td style="width: 12% ">
                                            <asp:CheckBox ID="chkAll" runat="server" Text=" Include direct bills" />
                                        </td>
                                    </tr>
                                </table>

                                
                            </div>
                        </td>
                    </tr>
                    <tr>
                        <td style="width: 100%;">
                            <asp:UpdatePanel ID="updPanel1" runat="server">
                                <ContentTemplate>
                                    <input type="hidden" id="hdnPageCallFrom" runat="server" />
                                    <div id="divItemSelection" runat="server" class="LGBorder" style="margin-top: 0px; height: 200px;box-sizing:border-box; width: 100%;">
                                        <asp:GridView ID="grdResults" CssClass="CommonTable dataTable" runat="server" AutoGenerateColumns="False"
                                            BorderStyle="None" CellSpacing="0" CellPadding="4" AllowPaging="true" PageSize="100"
                                            GridLines="None" Width="100%">
                                            <AlternatingRowStyle CssClass="even" />
                                            <RowStyle CssClass="odd" />
                                            <HeaderStyle CssClass="" />
                                            <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                                PreviousPageText="Prev." LastPageText="Last" Position="TopAndBottom" />
                                            <PagerStyle CssClass="pgr" />
                                            <Columns>
                                                <asp:TemplateField HeaderText="Sl#">
                                                    <ItemTemplate>
                                                        <asp:Label ID="lblSlno" runat="server" Text='<%#Convert.ToString(Container.DataItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)%>'></asp:Label>
                                                        <input type="hidden" id="hdnBillSerial" runat="server" value='<%#Convert.ToString(Eval("BMC_SLNO"), System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                        <input type="hidden" id="hdnBmcCount" runat="server" value='<%#Convert.ToString(Eval("BMC_CNT"), System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                        <input type="hidden" id="hdnProcCode" runat="server" value='<%#Convert.ToString(Eval("pd_code"), System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                        <input type="hidden" id="hdnProcCodeSub" runat="server" value='<%#Convert.ToString(Eval("tsc_pdcodesub"), System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                        <input type="hidden" id="hdnScanNo" runat="server" value='<%#Convert.ToString(Eval("SCAN_NO"), System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                        <input type="hidden" id="hdnType" runat="server" value='<%#Convert.ToString(Eval("TYPE"), System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                    </ItemTemplate>
                                                </asp:TemplateField>
                                                <asp:BoundField DataField="pt_no" HeaderText="Patient ID" />
                                                <asp:BoundField DataField="ptc_ptname" HeaderText="Patient Name" />
                                                <asp:BoundField DataField="SUBPDC_DESC" HeaderText="Procedure" />
                                                <asp:BoundField DataField="result" HeaderText="Status" />
                                                <asp:BoundField DataField="prd_date" HeaderText="Prescribed Date" DataFormatString="{0:dd/MM/yyyy hh:mm tt}" />
                                                <asp:BoundField DataField="BMD_DATE" HeaderText="Billed Date" DataFormatString="{0:dd/MM/yyyy hh:mm tt}" />
                                                <asp:BoundField DataField="tsd_checkdate" HeaderText="Completed Date" DataFormatString="{0:dd/MM/yyyy hh:mm tt}" />
                                                <asp:TemplateField HeaderText="Viewed">
                                                    <ItemStyle HorizontalAlign="Center" />
                                                    <HeaderStyle HorizontalAlign="Center" />
                                                </asp:TemplateField>
                                                <asp:TemplateField HeaderText="Informed">
                                                    <ItemStyle HorizontalAlign="Center" />
                                                    <HeaderStyle HorizontalAlign="Center" />
                                                </asp:TemplateField>
                                                <asp:BoundField DataField="Status" HeaderText="Status" ItemStyle-HorizontalAlign="Center"
                                                    HeaderStyle-HorizontalAlign="Center" />
                                            </Columns>
                                        </asp:GridView>
                                    </div>
                                    
                                    <div id="divPendingItemList" runat="server" style="overflow-y: auto; height: 80%;">
                                    </div>
                                </ContentTemplate>
                                <Triggers>
                                    <asp:AsyncPostBackTrigger ControlID="btnSearch" EventName="ServerClick" />
                                </Triggers>
                            </asp:UpdatePanel>
                            <div>
                                <div id="Divinv" runat="server" class="TitleHeader">
                                  Sample Rejection Reason</div>
                                <div id="DivRejectHeader" runat="server" style="margin-top:55px;margin-left:20px;">
                                Reason for Sample Rejection:
                                <label id="lblRejectReason" runat="server" style="margin-top:25px;font-weight:bold;"></label></div>
                            </div>

                        </td>
                    </tr>
                </table>
            </div>
        </div>
    </form>
</body>
</html>
