Imports System.Web.UI.WebControls
Imports System.Drawing
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports System.Drawing.Imaging

Public Class Manage_ViewEnrolledUserPic
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'in this example, for this page to be a target for an external link, the link would have to have been a permanent redirect (301) or temp redirect (302), 
        'so you wouldn't have to check the UrlReferrer for null or segments.length = 0
        'For now, if we know where the link came from, we can check that via the urlreferrer.  Then, simply checking for a value would confirm a link from an external source
        'mixing the two, allows us to check for a value, and if it is null, it came from a bad link
        'checking to see that the value isn't empty string is just a sanity check for a null value.  Though, it would be just as valid to set this string to null on the declaration, then the compare string would fail.
        'I just wanted it to be clear that we want null, so comparing to empty string is equivalent to null, better to compare to null
        If Not IsPostBack Then
            If Not Me.Request.FilePath.Contains("Default") Then
                Dim strReferer As String = ""
                If Request.UrlReferrer IsNot Nothing Then
                    strReferer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length() - 1)
                End If
                If strReferer = "" Then Response.Redirect("~/LogOut.aspx")
            End If
            If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
                If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
            If (Session("LoginUser") Is Nothing) Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Else
                Try
                    lbl_EmployeeName.Text = Server.HtmlEncode(Me.Request.QueryString("EmployeeCode").ToString + ":" + Me.Request.QueryString("EmployeeName").ToString)
                    EmployeeId.Value = Me.Request.QueryString("EmployeeId").ToString
                    LoadEmployeeDetails(EmployeeId.Value)
                Catch ex As Exception
                    lblError.Text = "Unable to load employee details."
                End Try
            End If
        End If
    End Sub


    Private Sub LoadEmployeeDetails(ByVal EmployeeId As String)
        If EmployeeId = 0 Then Return
        Dim errObj As New Common.ErrorObj
        Dim emp As New Master.Employee
        emp.EmployeeId = EmployeeId
        Manage.EmployeeManagement.GetEmployeeDetailsById(emp, errObj)
        If emp.EmployeeEnrolledDevicePic IsNot Nothing Then
            Dim pic As Byte()
            pic = emp.EmployeeEnrolledDevicePic
            If pic.Length = 0 Then Return
            EmployeePhoto.ImageUrl = "data:image/" + "jpg" + ";base64," + Convert.ToBase64String(pic)
        End If
    End Sub


End Class
