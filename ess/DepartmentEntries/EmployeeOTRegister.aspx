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
                    <ItemTemplate><%# Eval("OT1") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_1" runat="server" Text='<%# Eval("OT1") %>' Width="30" /><asp:CheckBox ID="chk_1" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="2">
                    <ItemTemplate><%# Eval("OT2") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_2" runat="server" Text='<%# Eval("OT2") %>' Width="30" /><asp:CheckBox ID="chk_2" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="3">
                    <ItemTemplate><%# Eval("OT3") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_3" runat="server" Text='<%# Eval("OT3") %>' Width="30" /><asp:CheckBox ID="chk_3" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="4">
                    <ItemTemplate><%# Eval("OT4") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_4" runat="server" Text='<%# Eval("OT4") %>' Width="30" /><asp:CheckBox ID="chk_4" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="5">
                    <ItemTemplate><%# Eval("OT5") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_5" runat="server" Text='<%# Eval("OT5") %>' Width="30" /><asp:CheckBox ID="chk_5" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="6">
                    <ItemTemplate><%# Eval("OT6") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_6" runat="server" Text='<%# Eval("OT6") %>' Width="30" /><asp:CheckBox ID="chk_6" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="7">
                    <ItemTemplate><%# Eval("OT7") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_7" runat="server" Text='<%# Eval("OT7") %>' Width="30" /><asp:CheckBox ID="chk_7" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="8">
                    <ItemTemplate><%# Eval("OT8") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_8" runat="server" Text='<%# Eval("OT8") %>' Width="30" /><asp:CheckBox ID="chk_8" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="9">
                    <ItemTemplate><%# Eval("OT9") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_9" runat="server" Text='<%# Eval("OT9") %>' Width="30" /><asp:CheckBox ID="chk_9" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="10">
                    <ItemTemplate><%# Eval("OT10") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_10" runat="server" Text='<%# Eval("OT10") %>' Width="30" /><asp:CheckBox ID="chk_10" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="11">
                    <ItemTemplate><%# Eval("OT11") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_11" runat="server" Text='<%# Eval("OT11") %>' Width="30" /><asp:CheckBox ID="chk_11" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="12">
                    <ItemTemplate><%# Eval("OT12") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_12" runat="server" Text='<%# Eval("OT12") %>' Width="30" /><asp:CheckBox ID="chk_12" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="13">
                    <ItemTemplate><%# Eval("OT13") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_13" runat="server" Text='<%# Eval("OT13") %>' Width="30" /><asp:CheckBox ID="chk_13" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="14">
                    <ItemTemplate><%# Eval("OT14") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_14" runat="server" Text='<%# Eval("OT14") %>' Width="30" /><asp:CheckBox ID="chk_14" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="15">
                    <ItemTemplate><%# Eval("OT15") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_15" runat="server" Text='<%# Eval("OT15") %>' Width="30" /><asp:CheckBox ID="chk_15" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="16">
                    <ItemTemplate><%# Eval("OT16") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_16" runat="server" Text='<%# Eval("OT16") %>' Width="30" /><asp:CheckBox ID="chk_16" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="17">
                    <ItemTemplate><%# Eval("OT17") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_17" runat="server" Text='<%# Eval("OT17") %>' Width="30" /><asp:CheckBox ID="chk_17" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="18">
                    <ItemTemplate><%# Eval("OT18") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_18" runat="server" Text='<%# Eval("OT18") %>' Width="30" /><asp:CheckBox ID="chk_18" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="19">
                    <ItemTemplate><%# Eval("OT19") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_19" runat="server" Text='<%# Eval("OT19") %>' Width="30" /><asp:CheckBox ID="chk_19" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="20">
                    <ItemTemplate><%# Eval("OT20") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_20" runat="server" Text='<%# Eval("OT20") %>' Width="30" /><asp:CheckBox ID="chk_20" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="21">
                    <ItemTemplate><%# Eval("OT21") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_21" runat="server" Text='<%# Eval("OT21") %>' Width="30" /><asp:CheckBox ID="chk_21" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="22">
                    <ItemTemplate><%# Eval("OT22") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_22" runat="server" Text='<%# Eval("OT22") %>' Width="30" /><asp:CheckBox ID="chk_22" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="23">
                    <ItemTemplate><%# Eval("OT23") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_23" runat="server" Text='<%# Eval("OT23") %>' Width="30" /><asp:CheckBox ID="chk_23" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="24">
                    <ItemTemplate><%# Eval("OT24") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_24" runat="server" Text='<%# Eval("OT24") %>' Width="30" /><asp:CheckBox ID="chk_24" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="25">
                    <ItemTemplate><%# Eval("OT25") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_25" runat="server" Text='<%# Eval("OT25") %>' Width="30" /><asp:CheckBox ID="chk_25" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="26">
                    <ItemTemplate><%# Eval("OT26") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_26" runat="server" Text='<%# Eval("OT26") %>' Width="30" /><asp:CheckBox ID="chk_26" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="27">
                    <ItemTemplate><%# Eval("OT27") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_27" runat="server" Text='<%# Eval("OT27") %>' Width="30" /><asp:CheckBox ID="chk_27" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="28">
                    <ItemTemplate><%# Eval("OT28") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_28" runat="server" Text='<%# Eval("OT28") %>' Width="30" /><asp:CheckBox ID="chk_28" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="29">
                    <ItemTemplate><%# Eval("OT29") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_29" runat="server" Text='<%# Eval("OT29") %>' Width="30" /><asp:CheckBox ID="chk_29" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="30">
                    <ItemTemplate><%# Eval("OT30") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_30" runat="server" Text='<%# Eval("OT30") %>' Width="30" /><asp:CheckBox ID="chk_30" runat="server" /></EditItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="31">
                    <ItemTemplate><%# Eval("OT31") %></ItemTemplate>
                    <EditItemTemplate><asp:TextBox ID="txt_31" runat="server" Text='<%# Eval("OT31") %>' Width="30" /><asp:CheckBox ID="chk_31" runat="server" /></EditItemTemplate>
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
