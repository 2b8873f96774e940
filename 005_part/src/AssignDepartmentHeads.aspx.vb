Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Resources.Constants

Public Class Manage_AssignDepartmentHeads
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared by every request and instance of this page, so the SyncLock on it runs head
    ''' assignments from all users one at a time within the application domain.
    ''' </summary>
    Private Shared Lock As New Object

    ''' <summary>
    ''' Runs three checks in order: a referrer check (skipped when the path contains "Default"), a
    ''' match between the session and cookie AuthToken values, and a LoginUser presence check. Any
    ''' Response.Redirect here ends the request before the grid is bound.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Request.FilePath.Contains("Default") Then
            Dim PrevReffer As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ' Takes the last URL segment of the referrer, e.g. "Departments.aspx" for
                ' ".../Manage/Departments.aspx". Only emptiness is tested, so it does not matter
                ' which page referred.
                PrevReffer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PrevReffer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' Sends the parent window to the login page with script instead of redirecting only
            ' this frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not Page.IsPostBack Then
                ' The name is shown HTML-encoded and kept raw in a hidden field. The department id
                ' from the query string is what AssignLeave later passes on.
                lbl_DepartmentName.Text = Server.HtmlEncode(Request.QueryString.Item("DeptName").ToString)
                hdn_DepartmentName.Value = Request.QueryString.Item("DeptName").ToString
                hdn_DepartmentId.Value = Request.QueryString.Item("DeptId").ToString
                hdn_LoginEmpName.Value = CType(CType(Session("LoginUser"), User).Login, String)
            End If
            ' Rebinds on every request, including postbacks, before the click handler reads the
            ' grid's selected records.
            PopulateDatagrid()
        End If

    End Sub
    Private Sub PopulateDatagrid()
        Dim Err As New ErrorObj, Ds As DataView = New DataView
        ' Fills Ds with employees filtered by the login user's company list and invisible-access
        ' flag, limited to EmployeeId>0 and sorted ascending. Errors come back through Err rather
        ' than as exceptions.
        EmployeeManagement.GetEmployeeDetailsWithFilterExperession(Ds, CType(Session("LoginUser"), User).CompanyIdList, CType(Session("LoginUser"), User).AccessInvisible, " EmployeeId>0 ", Err, " asc")
        If Err.Message <> "" Then
            ' On error the grid stays unbound and no message is shown.
            Exit Sub
        Else
            ' Renames the upper-case column so that the grid rows and the "EmployeeId" lookup in
            ' AssignLeave use the same key.
            Ds.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
            Dg_Employees.DataSource = Ds
            Dg_Employees.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Collects EmployeeId from each selected grid row and makes each one a head of the department
    ''' stored in hdn_DepartmentId.
    ''' </summary>
    Public Sub AssignLeave()
        Dim Err As New ErrorObj, EmployeeList As New ArrayList, i As Integer

        If Not Dg_Employees.SelectedRecords Is Nothing Then
            For Each record As Hashtable In Dg_Employees.SelectedRecords
                EmployeeList.Add(record.Item("EmployeeId"))
            Next
        End If
        If EmployeeList.Count = 0 Then
            lbl_Message.Text = "Please Select Atleast One Employee. "
        Else
            For i = 0 To EmployeeList.Count - 1
                ' The same Err object goes to every call and is checked only once after the loop,
                ' which keeps going past any failure.
                DepartmentManagement.AddEditDepartmentHeads(hdn_DepartmentId.Value, CInt(EmployeeList(i)), Err)
            Next

            If Err.Message <> "" Then
                lnk_DisplayError.Enabled = True
                lbl_DisplayError.Text = Err.Message
                lbl_Message.Text = "Error while assigning department head.You can see by click on Display Error"
            Else
                lnk_DisplayError.Enabled = False
                lbl_Message.ForeColor = Drawing.Color.Blue
                lbl_Message.Text = "Department head assigned successfully. "
            End If
            ' Clears the grid selection after every attempt, whether it succeeded or failed.
            Dg_Employees.SelectedRecords = Nothing
        End If
    End Sub

    Protected Sub btn_AssignHead_Click(sender As Object, e As EventArgs) Handles btn_AssignHead.Click
        ' Runs assignments one at a time across all concurrent requests by locking the shared
        ' object.
        SyncLock Lock
            AssignLeave()
        End SyncLock
    End Sub
End Class
