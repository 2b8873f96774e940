<%@ Page Language="C#" AutoEventWireup="false" Inherits="Covid19Dashboard, 013_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Covid-19 Dashboard</title>
    <link rel="stylesheet" href="styles/Site.css" />
    <script type="text/javascript">
        // A count opens the punches it counts, for the date and normal temperature it was counted with.
        function OpenCovidLogs(recordsType) {
            window.location.href = 'Manage/Covid19DeviceLogList.aspx?SelectedDate=' + document.getElementById('Hidden_Date').value +
                '&RecordsType=' + recordsType + '&MaxTemp=' + encodeURIComponent(document.getElementById('Hidden_Temp').value);
            return false;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Covid-19 Dashboard</h3>
        <table class="form">
            <tr>
                <td>Date</td>
                <td>
                    <asp:DropDownList ID="Drp_DateYYYY" runat="server" />
                    <asp:DropDownList ID="Drp_DateMM" runat="server" />
                    <asp:DropDownList ID="Drp_DateDD" runat="server" />
                </td>
                <td>Normal Temperature</td>
                <td><asp:TextBox ID="txt_NormalTemp" runat="server" Text="38" Width="50" /></td>
                <td><asp:Button ID="btn_Refresh" runat="server" Text="Refresh" /></td>
                <td><asp:Label ID="lblError" runat="server" CssClass="error" /></td>
            </tr>
        </table>
        <table class="form">
            <tr>
                <td>Normal Temperature</td>
                <td><a id="anchor_NormalTempCount" runat="server" href="#" onclick="return OpenCovidLogs('Normal');">0</a></td>
            </tr>
            <tr>
                <td>High Temperature</td>
                <td><a id="anchor_HighTempCount" runat="server" href="#" onclick="return OpenCovidLogs('High');">0</a></td>
            </tr>
            <tr>
                <td>Without Mask</td>
                <td><a id="anchor_WithoutMaskCount" runat="server" href="#" onclick="return OpenCovidLogs('Mask');">0</a></td>
            </tr>
        </table>
        <asp:HiddenField ID="Hidden_Date" runat="server" />
        <asp:HiddenField ID="Hidden_Temp" runat="server" />
    </form>
</body>
</html>
