<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_RegisterEmployeeFinger, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Register Fingerprints</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Fingerprints of <asp:Label ID="lbl_EmpName" runat="server" /></h3>
        <p>Registered fingers: <span id="registeredFingers"></span></p>
        <p>Place a finger on the reader to capture it; Save keeps the fingers captured, replacing the
            registered ones (none captured clears them).</p>
        <%-- The reader's script writes the captured templates and finger numbers as "[a,b]". --%>
        <input type="hidden" id="fingerTemplate10" runat="server" />
        <input type="hidden" id="fingerId" runat="server" />
        <%-- The registered ones, "a,b", for the reader's script. --%>
        <input type="hidden" id="fingerTemplate10DB" runat="server" />
        <input type="hidden" id="fingerIdDB" runat="server" />
        <asp:Button ID="btn_Save" runat="server" Text="Save" />
        <asp:Label ID="lblResult" runat="server" CssClass="error" />
        <script type="text/javascript">
            document.getElementById('registeredFingers').textContent = document.getElementById('fingerIdDB').value || 'none';
        </script>
    </form>
</body>
</html>
