<%@ Page Language="C#" AutoEventWireup="false" Inherits="ASP.Companies.CompanyOtherDetails, 018_ASPCompanies" %>
<%@ Register TagPrefix="uc" TagName="Department" Src="~/Companies/Department.ascx" %>
<%@ Register TagPrefix="uc" TagName="Titles" Src="~/Companies/Titles.ascx" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Company Other Details</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <uc:header ID="MyHeader" runat="server" />
    <h3><asp:Label ID="lblHeaderTitle" runat="server" Text="Company Other Details" /></h3>
    <form id="form1" runat="server">
        <obout:TabStrip ID="tabControlTop" runat="server">
            <obout:Tab ID="CompanyEMPInfoTab" runat="server">Company Employee Info</obout:Tab>
            <obout:TabView ID="tabControlTopView" runat="server">
                <obout:TabStrip ID="tabControlBott" runat="server">
                    <obout:Tab ID="DepartmentsTab" runat="server">Departments</obout:Tab>
                    <obout:Tab ID="TitlesTab" runat="server">Titles</obout:Tab>
                    <obout:Tab ID="UserDefinedInfoTab" runat="server">User Defined Info</obout:Tab>
                    <obout:TabView runat="server">
                        <uc:Department ID="Departments" runat="server" />
                    </obout:TabView>
                    <obout:TabView ID="TitlesTabView" runat="server">
                        <uc:Titles ID="Titles" runat="server" />
                    </obout:TabView>
                    <obout:TabView ID="UserDefinedInfoTabView" runat="server" />
                </obout:TabStrip>
            </obout:TabView>
        </obout:TabStrip>
    </form>
</body>
</html>
