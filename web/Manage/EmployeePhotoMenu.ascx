<%@ Control Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeePhotoMenu, 010_part" %>
<%-- The employee's document pages; each link keeps the employee the page was opened for (its query). --%>
<div class="ob_menu">
    <a href="UpdateEmployeeProfilePhoto.aspx" onclick="this.search = location.search;">Photo</a> |
    <a href="UpdateEmployeeAadhaar.aspx" onclick="this.search = location.search;">Aadhaar</a> |
    <a href="UpdateEmployeeID.aspx" onclick="this.search = location.search;">ID Card</a> |
    <a href="ViewEnrolledUserPic.aspx" onclick="this.search = location.search;">Enrolled Picture</a> |
    <a href="UpdateEmployeeBioPhoto.aspx" onclick="this.search = location.search;">Bio Photo</a> |
    <a href="UpdateEmployeeRegDetails.aspx" onclick="this.search = location.search;">Registration Details</a>
</div>
