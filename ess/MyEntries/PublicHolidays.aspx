<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_PublicHolidays, 002_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Holidays</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Holidays</h3>
        <obout:Grid ID="Dg_Holiday" runat="server" AllowRecordSelection="false">
            <Columns>
                <obout:Column DataField="HolidayId" Visible="false" />
                <obout:Column DataField="HolidayName" HeaderText="Holiday" />
                <obout:Column DataField="HolidayDate" HeaderText="Date" TemplateId="TP_HolidayDateFormat" />
                <obout:Column DataField="Description" HeaderText="Description" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_HolidayDateFormat" runat="server"><Template><%# Eval("HolidayDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
