<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.Manage_EmployeeOTRegister, 017_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>OT Register</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>OT Register</h3>
        <table class="form">
            <tr><td><asp:Label ID="Label2" runat="server" Text="Department" /></td><td><asp:DropDownList ID="drpDepartment" runat="server" /></td>
                <td><asp:Label ID="Label8" runat="server" Text="Month" /></td><td><asp:DropDownList ID="drpMonth" runat="server" /></td>
                <td><asp:Label ID="Label9" runat="server" Text="Year" /></td><td><asp:DropDownList ID="drpYear" runat="server" /></td></tr>
            <tr><td><asp:Label ID="Label3" runat="server" Text="Code" /></td><td><asp:TextBox ID="txtCode" runat="server" /></td>
                <td><asp:Label ID="Label4" runat="server" Text="Name" /></td><td><asp:TextBox ID="txtName" runat="server" /></td>
                <td><asp:Label ID="Label5" runat="server" Text="Designation" /></td><td><asp:DropDownList ID="drpDesignation" runat="server" /></td></tr>
            <tr><td><asp:Label ID="Label7" runat="server" Text="Status" /></td><td><asp:DropDownList ID="drpStatus" runat="server" /></td>
                <td><asp:Label ID="Label6" runat="server" Text="Employment" /></td><td><asp:DropDownList ID="drpEmployment" runat="server" /></td>
                <td></td><td><asp:Button ID="btnGo" runat="server" Text="Go" /></td></tr>
        </table>
        <asp:Label ID="lblMonth" runat="server" style="display:none" /><asp:Label ID="lblYear" runat="server" style="display:none" />
        <asp:Label ID="lbl_Note" runat="server" Text="Enter the overtime in minutes (- for none); tick a day for night duty." />
        <asp:CheckBox ID="chk_Note" runat="server" Text="Night duty" Enabled="false" Checked="true" />
        <asp:Label ID="lbl_Data" runat="server" Text="No records found." CssClass="error" />
        <asp:GridView ID="dg_AttendanceLogsForOT" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
            <Columns>
                <asp:BoundField DataField="EmployeeId" HeaderText="Id" ReadOnly="true" />
                <asp:BoundField DataField="EmployeeCode" HeaderText="Code" ReadOnly="true" />
                <asp:BoundField DataField="EmployeeName" HeaderText="Name" ReadOnly="true" />
                <asp:TemplateField HeaderText="1">
                    <ItemTemplate><%# Eval("1") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_1" runat="server" Text='<%# Eval("1") %>' Width="30" /><asp:CheckBox ID="chk_1" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="2">
                    <ItemTemplate><%# Eval("2") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_2" runat="server" Text='<%# Eval("2") %>' Width="30" /><asp:CheckBox ID="chk_2" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="3">
                    <ItemTemplate><%# Eval("3") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_3" runat="server" Text='<%# Eval("3") %>' Width="30" /><asp:CheckBox ID="chk_3" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="4">
                    <ItemTemplate><%# Eval("4") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_4" runat="server" Text='<%# Eval("4") %>' Width="30" /><asp:CheckBox ID="chk_4" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="5">
                    <ItemTemplate><%# Eval("5") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_5" runat="server" Text='<%# Eval("5") %>' Width="30" /><asp:CheckBox ID="chk_5" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="6">
                    <ItemTemplate><%# Eval("6") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_6" runat="server" Text='<%# Eval("6") %>' Width="30" /><asp:CheckBox ID="chk_6" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="7">
                    <ItemTemplate><%# Eval("7") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_7" runat="server" Text='<%# Eval("7") %>' Width="30" /><asp:CheckBox ID="chk_7" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="8">
                    <ItemTemplate><%# Eval("8") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_8" runat="server" Text='<%# Eval("8") %>' Width="30" /><asp:CheckBox ID="chk_8" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="9">
                    <ItemTemplate><%# Eval("9") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_9" runat="server" Text='<%# Eval("9") %>' Width="30" /><asp:CheckBox ID="chk_9" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="10">
                    <ItemTemplate><%# Eval("10") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_10" runat="server" Text='<%# Eval("10") %>' Width="30" /><asp:CheckBox ID="chk_10" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="11">
                    <ItemTemplate><%# Eval("11") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_11" runat="server" Text='<%# Eval("11") %>' Width="30" /><asp:CheckBox ID="chk_11" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="12">
                    <ItemTemplate><%# Eval("12") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_12" runat="server" Text='<%# Eval("12") %>' Width="30" /><asp:CheckBox ID="chk_12" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="13">
                    <ItemTemplate><%# Eval("13") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_13" runat="server" Text='<%# Eval("13") %>' Width="30" /><asp:CheckBox ID="chk_13" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="14">
                    <ItemTemplate><%# Eval("14") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_14" runat="server" Text='<%# Eval("14") %>' Width="30" /><asp:CheckBox ID="chk_14" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="15">
                    <ItemTemplate><%# Eval("15") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_15" runat="server" Text='<%# Eval("15") %>' Width="30" /><asp:CheckBox ID="chk_15" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="16">
                    <ItemTemplate><%# Eval("16") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_16" runat="server" Text='<%# Eval("16") %>' Width="30" /><asp:CheckBox ID="chk_16" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="17">
                    <ItemTemplate><%# Eval("17") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_17" runat="server" Text='<%# Eval("17") %>' Width="30" /><asp:CheckBox ID="chk_17" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="18">
                    <ItemTemplate><%# Eval("18") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_18" runat="server" Text='<%# Eval("18") %>' Width="30" /><asp:CheckBox ID="chk_18" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="19">
                    <ItemTemplate><%# Eval("19") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_19" runat="server" Text='<%# Eval("19") %>' Width="30" /><asp:CheckBox ID="chk_19" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="20">
                    <ItemTemplate><%# Eval("20") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_20" runat="server" Text='<%# Eval("20") %>' Width="30" /><asp:CheckBox ID="chk_20" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="21">
                    <ItemTemplate><%# Eval("21") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_21" runat="server" Text='<%# Eval("21") %>' Width="30" /><asp:CheckBox ID="chk_21" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="22">
                    <ItemTemplate><%# Eval("22") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_22" runat="server" Text='<%# Eval("22") %>' Width="30" /><asp:CheckBox ID="chk_22" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="23">
                    <ItemTemplate><%# Eval("23") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_23" runat="server" Text='<%# Eval("23") %>' Width="30" /><asp:CheckBox ID="chk_23" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="24">
                    <ItemTemplate><%# Eval("24") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_24" runat="server" Text='<%# Eval("24") %>' Width="30" /><asp:CheckBox ID="chk_24" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="25">
                    <ItemTemplate><%# Eval("25") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_25" runat="server" Text='<%# Eval("25") %>' Width="30" /><asp:CheckBox ID="chk_25" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="26">
                    <ItemTemplate><%# Eval("26") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_26" runat="server" Text='<%# Eval("26") %>' Width="30" /><asp:CheckBox ID="chk_26" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="27">
                    <ItemTemplate><%# Eval("27") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_27" runat="server" Text='<%# Eval("27") %>' Width="30" /><asp:CheckBox ID="chk_27" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="28">
                    <ItemTemplate><%# Eval("28") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_28" runat="server" Text='<%# Eval("28") %>' Width="30" /><asp:CheckBox ID="chk_28" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="29">
                    <ItemTemplate><%# Eval("29") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_29" runat="server" Text='<%# Eval("29") %>' Width="30" /><asp:CheckBox ID="chk_29" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="30">
                    <ItemTemplate><%# Eval("30") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_30" runat="server" Text='<%# Eval("30") %>' Width="30" /><asp:CheckBox ID="chk_30" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="31">
                    <ItemTemplate><%# Eval("31") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_31" runat="server" Text='<%# Eval("31") %>' Width="30" /><asp:CheckBox ID="chk_31" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:CommandField ShowEditButton="true" />
            </Columns>
        </asp:GridView>
        <asp:HiddenField ID="hdn_EmployeeId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeName" runat="server" />
        <asp:HiddenField ID="hdn_IsDepartmentHead" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadId" runat="server" />
        <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
    </form>
</body>
</html>
