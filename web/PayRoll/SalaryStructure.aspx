<%@ Page Language="C#" AutoEventWireup="false" Inherits="PayRoll_SalaryStructure, 014_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Salary Structure</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <%-- A leftover page: its code binds nothing to the grid, so it always shows no records. --%>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Salary Structure</h3>
        <obout:Grid ID="Dg_EmployeesSalaryStructure" runat="server" AllowRecordSelection="false">
            <Columns>
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="EffectiveDate" HeaderText="Effective Date" />
                <obout:Column DataField="Basic" HeaderText="Basic" />
                <obout:Column DataField="HRA" HeaderText="HRA" />
                <obout:Column DataField="DA" HeaderText="DA" />
                <obout:Column DataField="Conveyance" HeaderText="Conveyance" />
                <obout:Column DataField="TDS" HeaderText="TDS" />
                <obout:Column DataField="PF" HeaderText="PF" />
                <obout:Column DataField="PFEmployerContribution" HeaderText="PF (Employer)" />
                <obout:Column DataField="ESIC" HeaderText="ESIC" />
                <obout:Column DataField="ESICEmployerContribution" HeaderText="ESIC (Employer)" />
                <obout:Column DataField="PT" HeaderText="PT" />
                <obout:Column DataField="OTPerHour" HeaderText="OT Per Hour" />
                <obout:Column DataField="LOP" HeaderText="LOP Per Day" />
            </Columns>
        </obout:Grid>
    </form>
</body>
</html>
