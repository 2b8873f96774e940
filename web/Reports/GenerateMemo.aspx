<%@ Page Language="C#" AutoEventWireup="false" Inherits="Reports_GenerateMemo, 004_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Generate Memo</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <table width="100%">
            <tr id="trHeader" runat="server"><td><uc:header ID="MyHeader" runat="server" /></td></tr>
        </table>
        <h3>Generate Memo</h3>
        <table class="form">
            <tr>
                <td>Memo For</td>
                <td><asp:DropDownList ID="drp_Status" runat="server" AutoPostBack="true" /></td>
                <td>Date</td>
                <td><asp:DropDownList ID="Drp_DateDD" runat="server" /><asp:DropDownList ID="Drp_DateMM" runat="server" /><asp:DropDownList ID="Drp_DateYYYY" runat="server" /></td>
            </tr>
            <tr>
                <td>Company</td>
                <td><asp:DropDownList ID="drp_Company" runat="server" /></td>
                <td>Department</td>
                <td><asp:DropDownList ID="drp_Department" runat="server" /> <asp:Button ID="btn_ListEmployees" runat="server" Text="List Employees" /></td>
            </tr>
            <tr>
                <td>Subject</td>
                <td colspan="3"><asp:TextBox ID="txt_Subject" runat="server" Width="500" /></td>
            </tr>
            <tr>
                <td>Memo Text</td>
                <td colspan="3"><asp:TextBox ID="txt_MemoText" runat="server" TextMode="MultiLine" Rows="5" Width="500" /></td>
            </tr>
            <tr>
                <td>Signature</td>
                <td colspan="3"><asp:TextBox ID="txt_Signature" runat="server" TextMode="MultiLine" Rows="3" Width="500" /></td>
            </tr>
        </table>
        <obout:Grid ID="Dg_Employees" runat="server" AllowRecordSelection="true" AllowAddingRecords="false">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" Width="100" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" Width="180" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" Width="120" />
                <obout:Column DataField="CompanySName" HeaderText="Company" Width="120" />
                <obout:Column DataField="InTime" HeaderText="In Time" Width="140" />
                <obout:Column DataField="OutTime" HeaderText="Out Time" Width="140" />
                <obout:Column DataField="Status" HeaderText="Status" Width="140" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="CheckTemplate" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <table class="form">
            <tr>
                <td>
                    <asp:RadioButtonList ID="rbtn_FileFormat" runat="server" RepeatDirection="Horizontal">
                        <asp:ListItem Selected="True">Individual</asp:ListItem>
                        <asp:ListItem>Summary</asp:ListItem>
                    </asp:RadioButtonList>
                </td>
                <td>
                    <asp:Button ID="btn_GenerateReport" runat="server" Text="Generate Report" />
                    <asp:Button ID="btn_SendMail" runat="server" Text="Send Individual Memo" />
                    <input type="button" value="Send Summary Memo" onclick="document.getElementById('SummaryMemo').style.display='block';" />
                    <asp:LinkButton ID="lnk_DisplayError" runat="server" Text="Display Error" Enabled="false" OnClientClick="Flyout1.Open();return false;" />
                </td>
            </tr>
            <tr><td colspan="2"><asp:Label ID="lblStatus" runat="server" CssClass="error" /></td></tr>
        </table>
        <obout:Flyout ID="Flyout1" runat="server" AttachTo="lnk_DisplayError">
            <asp:TextBox ID="lbl_DisplayError" runat="server" TextMode="MultiLine" Rows="6" Width="400" ReadOnly="true" />
        </obout:Flyout>
        <obout:Window ID="SummaryMemo" runat="server" Title="Send Summary Memo" Width="400">
            <asp:Label ID="Label1" runat="server" Text="eMail Address" />
            <asp:TextBox ID="txt_email" runat="server" Width="250" />
            <input type="submit" id="btn_Send" runat="server" value="Send" />
            <input type="button" id="btn_SummaryClose" runat="server" value="Close" onclick="document.getElementById('SummaryMemo').style.display='none';" />
            <br /><asp:Label ID="lbl_Msg" runat="server" CssClass="error" />
        </obout:Window>
        <obout:Window ID="ConfirmWindow" runat="server" Title="Confirm" Width="300">
            <asp:Label ID="lbl_Confirm" runat="server" />
            <input type="button" id="Btn_DeleteYes" runat="server" value="Yes" />
            <input type="button" id="Btn_DeleteNo" runat="server" value="No" />
        </obout:Window>
        <table id="tblReport" runat="server" width="100%">
            <tr><td><rsweb:ReportViewer ID="ReportViewer1" runat="server" Width="100%" /></td></tr>
        </table>
    </form>
</body>
</html>
