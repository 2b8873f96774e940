<%@ Control Language="C#" AutoEventWireup="false" Inherits="Companies_Department, 018_ASPCompanies" %>
<asp:BulletedList ID="lstDepartments" runat="server" DataValueField="Id" DataTextField="Name" />
