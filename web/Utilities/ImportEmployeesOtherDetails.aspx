<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_ImportEmployeesOtherDetails, 007_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Import Employees</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server" enctype="multipart/form-data">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="wnd_AddUpdate" runat="server" Title="Import Employee Details" VisibleOnLoad="true" Width="500">
            <table class="form">
                <tr><td colspan="2"><asp:LinkButton ID="lnk_FileFormat" runat="server" Text="Download the file format" /></td></tr>
                <tr><td>Excel file (.xls, .xlsx)</td><td><asp:FileUpload ID="fleup_Employee" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_ValidateCompanyDepartment" runat="server" Text="Validate company and department (they must exist)" /></td></tr>
                <tr><td colspan="2">
                    <asp:Button ID="btn_OK" runat="server" Text="Import" />
                    <input type="button" id="btnDisplayError" runat="server" value="Display Error" style="display:none" onclick="Flyout1.Open();" />
                </td></tr>
                <tr><td colspan="2"><asp:Label ID="lbl_Error" runat="server" CssClass="error" /></td></tr>
            </table>
        </obout:Window>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <asp:TextBox ID="lbl_DisplayError" runat="server" TextMode="MultiLine" Rows="10" Columns="60" ReadOnly="true" />
            <p><input type="button" value="Close" onclick="Flyout1.Close();" /></p>
        </obout:Flyout>
    </form>
</body>
</html>
