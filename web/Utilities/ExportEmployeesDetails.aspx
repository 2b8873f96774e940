<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_ExportEmployeesDetails, 007_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Export Employees</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="wnd_AddUpdate" runat="server" Title="Export Employee Details" VisibleOnLoad="true" Width="400">
            <p>
                <asp:RadioButton ID="rdo_Csv" runat="server" GroupName="ExportType" Text="CSV" Checked="true" />
                <asp:RadioButton ID="rdo_Excel" runat="server" GroupName="ExportType" Text="Excel (xlsx)" />
            </p>
            <p><asp:Button ID="btn_OK" runat="server" Text="Export" /></p>
            <p><asp:Label ID="lbl_Error" runat="server" CssClass="error" /></p>
        </obout:Window>
    </form>
</body>
</html>
