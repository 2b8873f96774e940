Imports System.Collections
Imports System.Web.UI.WebControls
Imports System.Data
Imports Microsoft.VisualBasic
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.General
Imports System.Text
Imports System.Web

''' <summary>
''' Edits one employee's login name, password and department access. The employee is chosen by the
''' EmployeeId query-string value; EmployeeName and EmployeeCode are only displayed.
''' </summary>
Public Class Manage_LoginAndDepartmentAccessDetails
    Inherits System.Web.UI.Page

    Protected WithEvents MyHeader As header
    Protected WithEvents lbl_EmployeeDetails As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txt_LoginName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Password As Global.System.Web.UI.WebControls.TextBox
    Protected Column10 As Global.Obout.Grid.Column
    Protected Column1 As Global.Obout.Grid.Column
    Protected Column2 As Global.Obout.Grid.Column
    Protected Column4 As Global.Obout.Grid.Column
    Protected WithEvents CheckTemplate As Global.Obout.Grid.GridTemplate
    Protected WithEvents CheckAllTemplate As Global.Obout.Grid.GridTemplate
    Protected WithEvents Dg_Department As Global.Obout.Grid.Grid
    Protected WithEvents hdn_CheckedBranches As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_EmployeePasword As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents lbl_Error As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btn_Update As Global.System.Web.UI.WebControls.Button
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm


    ''' <summary>
    ''' The checks run in this order: referrer, auth token, logged-in user. Only after all three
    ''' does the first request fill the label and the department grid.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Pages whose path contains "Default" skip this check. Any other request without a
        ' referrer leaves the name empty and is sent to LogOut.aspx.
        If Not Request.FilePath.Contains("Default") Then
            Dim UrlRefPageName As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                UrlRefPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If UrlRefPageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token and the AuthToken cookie must both exist and be equal. If either is
        ' missing, or they differ, the request is logged out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' With no logged-in user, a script moves the enclosing parent window to the login page
        ' instead of redirecting this page.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not IsPostBack Then
                ' Both query-string values are HTML-encoded before they are placed in the label
                ' text.
                lbl_EmployeeDetails.Text = "Employee Name:-" & HttpUtility.HtmlEncode(Request.QueryString("EmployeeName")) & ":" & HttpUtility.HtmlEncode(Request.QueryString("EmployeeCode"))
                ' The grid must be bound here, during Load, because LoadDetails runs later in
                ' LoadComplete and reads the bound rows.
                PopulateDatagrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the login name, the password and the departments ticked in the grid for the EmployeeId
    ''' in the query string. That value is converted implicitly to Integer, so a non-numeric id
    ''' raises an error.
    ''' </summary>
    Protected Sub btn_Update_Click(sender As Object, e As EventArgs) Handles btn_Update.Click
        Dim EmployeeId As Integer = Request.QueryString("EmployeeId")

        Dim employeeObj As New Data.Master.Employee
        employeeObj.EmployeeDepartmentList = New ArrayList
        Dim ErrObj As New Data.Common.ErrorObj
        employeeObj.EmployeeId = EmployeeId
        employeeObj.LoginName = txt_LoginName.Text
        ' A non-blank password is encrypted by the library before it is saved. A blank field keeps
        ' the current password: the stored employee is loaded and its LoginPassword is copied, so
        ' the update does not blank it. If loading fails, the method stops before any update.
        If txt_Password.Text <> "" Then
            employeeObj.LoginPassword = eTimeTrackLiteLibrary.Utilities.EncryptPassword.getEncryptedPassword(txt_Password.Text)
        Else
            Dim existingObj As New Data.Master.Employee
            Dim loadErrObj As New Data.Common.ErrorObj
            existingObj.EmployeeId = EmployeeId
            Manage.EmployeeManagement.GetEmployeeDetailsById(existingObj, loadErrObj)
            If loadErrObj.Message <> "" Then
                lbl_Error.Text = loadErrObj.Message
                Exit Sub
            End If
            employeeObj.LoginPassword = existingObj.LoginPassword
        End If

        ' Only the DepartmentId of each selected grid record is collected. With nothing selected,
        ' the list stays empty and is saved as empty.
        If Dg_Department.SelectedRecords IsNot Nothing Then
            For Each rec As Hashtable In Dg_Department.SelectedRecords
                employeeObj.EmployeeDepartmentList.Add(rec("DepartmentId"))
            Next
        End If

        ' An empty ErrObj.Message means success. Either way, the outcome is shown in lbl_Error.
        Manage.EmployeeManagement.UpdateEmployeeLoginDetailsByEmployeeId(employeeObj, ErrObj)
        If ErrObj.Message = "" Then
            lbl_Error.Text = "Employee Login And Department Access Details Updated Successfully. "
        Else
            lbl_Error.Text = ErrObj.Message
        End If
    End Sub

#Region "Populate Datagrid"
    ''' <summary>
    ''' If the department list fails to load, the error is shown and the update button is disabled,
    ''' so nothing can be saved without the list.
    ''' </summary>
    Private Sub PopulateDatagrid()

        Dim DtView As New DataView
        Dim objErrorObj As New Data.Common.ErrorObj
        Manage.DepartmentManagement.GetDepartmentList(DtView, objErrorObj)

        If objErrorObj.Message <> "" Then
            lbl_Error.Text = objErrorObj.Message
            btn_Update.Enabled = False
            Exit Sub
        End If
        Dg_Department.DataSource = DtView
        Dg_Department.DataBind()

    End Sub
#End Region

    ''' <summary>
    ''' Fills the login name and clears the hidden password field. It then builds a startup script
    ''' that ticks, on the client, every department the employee already has.
    ''' </summary>
    Sub LoadDetails()
        Dim employeeObj As New Data.Master.Employee
        Dim ErrObj As New Data.Common.ErrorObj
        employeeObj.EmployeeId = CInt(Request.QueryString("EmployeeId"))
        Manage.EmployeeManagement.GetEmployeeDetailsById(employeeObj, ErrObj)
        If ErrObj.Message <> "" Then
            lbl_Error.Text = ErrObj.Message
            btn_Update.Enabled = False
            Exit Sub
        End If
        txt_LoginName.Text = employeeObj.LoginName
        hdn_EmployeePasword.Value = String.Empty
        ' A fresh error object is used so that the earlier lookup's message does not carry into
        ' the department lookup.
        ErrObj = New Data.Common.ErrorObj
        Manage.EmployeeManagement.GetEmployeeDepartmentsList(employeeObj, ErrObj)
        Dim sScript As New StringBuilder
        sScript.Append("<script language='javascript'>")
        Dim value As Integer
        Dim i As Integer = 0
        For Each value In employeeObj.EmployeeDepartmentList
            i = 0
            While (i < Dg_Department.Rows.Count)
                ' Each stored department id is compared with the text in cell 1 of every grid row.
                ' For a match on id 7, the script targets form element "chk_grid_7", replaces its
                ' onclick with SelectDeselect plus stopEventPropagation, and then clicks it so the
                ' row becomes selected.
                If value = Dg_Department.Rows(i).Cells(1).Text Then
                    Dim sels As String = "chk_grid_" + value.ToString
                    sScript.Append("document.forms[0]['" + sels + "'].onclick = function(e) {SelectDeselect(this);stopEventPropagation(e);};")
                    sScript.Append("document.forms[0]['" + sels + "'].click();")
                End If
                i = i + 1
            End While
        Next
        sScript.Append("</script>")
        ' The script is registered under the key "FocusScript". A second registration with the
        ' same key in the same request would be ignored.
        Me.Page.RegisterStartupScript("FocusScript", sScript.ToString())
    End Sub

    ''' <summary>
    ''' LoadComplete fires after Load, so by the time LoadDetails runs the grid bound in Page_Load
    ''' already has rows to match against.
    ''' </summary>
    Protected Sub Page_LoadComplete(sender As Object, e As EventArgs) Handles Me.LoadComplete
        If Not IsPostBack Then
            LoadDetails()
        End If
    End Sub
End Class
