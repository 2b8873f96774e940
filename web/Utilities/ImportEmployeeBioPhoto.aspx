<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_ImportEmployeeBioPhoto, 007_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Import Employee Bio Photos</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server" enctype="multipart/form-data">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="wnd_EmployeeBioPhoto" runat="server" Title="Import Employee Bio Photos" VisibleOnLoad="true" Width="450">
            <p>Photos (each named after its employee's code, e.g. 101.jpg; less than 1 MB)</p>
            <p><asp:FileUpload ID="fileup_Employee" runat="server" accept="image/*" /></p>
            <p>
                <asp:Button ID="btn_OK" runat="server" Text="Import" />
                <input type="button" id="btnDisplayError" runat="server" value="Display Error" style="display:none" onclick="Flyout1.Open();" />
            </p>
        </obout:Window>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="true" />
            <p><input type="button" value="Close" onclick="Flyout1.Close();" /></p>
        </obout:Flyout>
    </form>
</body>
</html>
