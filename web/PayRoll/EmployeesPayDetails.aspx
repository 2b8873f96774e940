<%@ Page Language="C#" AutoEventWireup="false" Inherits="PayRoll_EmployeesPayDetails, 014_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Employee Pay Details</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server" enctype="multipart/form-data">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Employee Pay Details</h3>
        <p>
            <asp:Button ID="btn_Import" runat="server" Text="Import" OnClientClick="wnd_ImportSalaryStructure.Open(); return false;" />
            <asp:Button ID="btn_Export" runat="server" Text="Export" />
        </p>
        <obout:Grid ID="dg_EmployeeSalary" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="SalaryStructureId" Visible="false" />
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="EffectiveDate" HeaderText="Effective From" TemplateId="TP_EffectiveDateFormat" />
                <obout:Column DataField="Basic" HeaderText="Basic" />
                <obout:Column DataField="HRA" HeaderText="HRA" />
                <obout:Column DataField="DA" HeaderText="DA" />
                <obout:Column DataField="Conveyance" HeaderText="Conveyance" />
                <obout:Column DataField="PF" HeaderText="PF" />
                <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_EffectiveDateFormat" runat="server">
                    <Template><%# Eval("EffectiveDate", "{0:MMM yyyy}") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server">
                    <Template><a href="../Manage/EmployeeSalaryStructure.aspx?SalaryStructureId=0">Add Salary Structure</a></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server">
                    <Template>
                        <a href="../Manage/EmployeeSalaryStructure.aspx?EmployeeId=<%# Eval("EmployeeId") %>&amp;EmployeeCode=<%# HttpUtility.UrlEncode(Convert.ToString(Eval("EmployeeCode"))) %>&amp;EmployeeName=<%# HttpUtility.UrlEncode(Convert.ToString(Eval("EmployeeName"))) %>&amp;SalaryStructureId=<%# Eval("SalaryStructureId") %>">Edit</a>
                        <a href="#" onclick="if (confirm('Delete this salary structure?')) { document.getElementById('Hdn_SalaryStructureId').value = '<%# Eval("SalaryStructureId") %>'; __doPostBack('<%# Container.Grid.UniqueID %>', 'Delete:<%# Container.RowIndex %>'); } return false;">Delete</a>
                    </Template>
                </obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <asp:HiddenField ID="Hdn_SalaryStructureId" runat="server" Value="0" />

        <obout:Window ID="wnd_ImportSalaryStructure" runat="server" Title="Import Salary Structures" Width="450">
            <p><asp:LinkButton ID="lnk_FileFormat" runat="server" Text="Download the file format (SalaryStructure.csv)" /></p>
            <p><asp:FileUpload ID="fleup_EmployeeSalaryStructure" runat="server" /></p>
            <p><asp:Button ID="btn_OK" runat="server" Text="Import" /></p>
            <p><asp:Label ID="lbl_Error" runat="server" CssClass="error" /></p>
            <p><asp:LinkButton ID="lnk_DisplayError" runat="server" Text="Display Error" Enabled="false" OnClientClick="Flyout1.Open(); return false;" /></p>
        </obout:Window>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <asp:TextBox ID="lbl_DisplayError" runat="server" TextMode="MultiLine" Rows="10" Columns="60" ReadOnly="true" />
            <p><input type="button" value="Close" onclick="Flyout1.Close();" /></p>
        </obout:Flyout>
        <script type="text/javascript">
            if (document.getElementById('lbl_Error').innerHTML != '') { wnd_ImportSalaryStructure.Open(); }
        </script>
    </form>
</body>
</html>
