Imports System.Data
Imports System.Threading

Partial Class Manage_AssignDepartmentHeads
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared by every request in the process, so the click handler runs only one head assignment
    ''' at a time across all sessions.
    ''' </summary>
    Private Shared [Lock] As New Object

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any page whose path lacks "Default" needs a referrer. The last segment of the referring
        ' URL is taken, and arriving with no referrer leads to logout.
        If Not Request.FilePath.Contains("Default") Then
            Dim CurrentPage = ""
            If Not Request.UrlReferrer Is Nothing Then
                CurrentPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If CurrentPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token and the cookie token must both exist and match, or the user is logged
        ' out.
        If (Not Session("AuthToken") Is Nothing) AndAlso (Not Request.Cookies("AuthToken") Is Nothing) Then
            If (Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' With no logged-in user, the script sends the parent window to the Default page.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        ' The query-string values are copied into hidden fields only on first load, so postbacks
        ' keep the department id. The label gets the HTML-encoded name, while the hidden field
        ' keeps it raw.
        If Not Page.IsPostBack Then
            lbl_DepartmentName.Text = Server.HtmlEncode(Request.QueryString("DeptName").ToString)
            Me.hdn_DepartmentName.Value = Request.QueryString("DeptName").ToString
            Me.hdn_DepartmentId.Value = Request.QueryString("DeptId").ToString
            Me.hdn_LoginEmpName.Value = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        End If

        ' The grid is rebound on every load, including postbacks.
        PopulateDatagrid()

    End Sub

    Private Sub PopulateDatagrid()
        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim MyView As New DataView
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsWithFilterExperession(MyView, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, " EmployeeId>0 ", Err, " asc")
        ' On error the grid stays unbound and no message is shown.
        If Err.Message <> "" Then
            Exit Sub
        End If
        ' Renaming the column makes each selected-record hashtable use the "EmployeeId" key that
        ' AssignLeave reads.
        MyView.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
        Dg_Employees.DataSource = MyView
        Dg_Employees.DataBind()
    End Sub

    Public Sub AssignLeave()
        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim SelectedEmployees As New ArrayList
        Dim Hash As Hashtable
        If Dg_Employees.SelectedRecords IsNot Nothing Then
            For Each Hash In Dg_Employees.SelectedRecords
                SelectedEmployees.Add(Hash("EmployeeId"))
            Next
        End If
        If SelectedEmployees.Count = 0 Then
            lbl_Message.Text = "Please Select Atleast One Employee. "
            Exit Sub
        End If
        ' Every call shares one Err object, which is checked only after the loop. The reported
        ' outcome is therefore whatever Err holds after the last call.
        For i As Integer = 0 To SelectedEmployees.Count - 1
            eTimeTrackLiteLibrary.Manage.DepartmentManagement.AddEditDepartmentHeads(hdn_DepartmentId.Value, CType(SelectedEmployees(i), Integer), Err)
        Next
        If Err.Message <> "" Then
            Me.lnk_DisplayError.Enabled = True
            Me.lbl_DisplayError.Text = Err.Message
            Me.lbl_Message.Text = "Error while assigning department head.You can see by click on Display Error"
        Else
            Me.lnk_DisplayError.Enabled = False
            Me.lbl_Message.ForeColor = Drawing.Color.Blue
            Me.lbl_Message.Text = "Department head assigned successfully. "
        End If
        ' Clears the selection whether the assignment succeeded or failed.
        Dg_Employees.SelectedRecords = Nothing
    End Sub

    Protected Sub btn_AssignHead_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_AssignHead.Click
        SyncLock [Lock]
            AssignLeave()
        End SyncLock
    End Sub
End Class
