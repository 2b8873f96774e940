<%@ Control Language="C#" AutoEventWireup="false" Inherits="Companies_Titles, 018_ASPCompanies" %>
<asp:BulletedList ID="lstTitles" runat="server" />
