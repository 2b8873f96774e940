Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Obout.Grid
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data
Imports System.Web.UI.HtmlControls

Partial Public Class PayRoll_Reimbrusment
    Inherits System.Web.UI.Page


#Region "Page Load"

    ''' <summary>
    ''' Manages payroll reimbursement records on a grid page. On first load it fills the date,
    ''' employee and reason combo boxes, then binds the grid to reimbursements limited to the login
    ''' user's company list. The insert and delete grid events read the record id from a hidden
    ''' field and confirm through ReimbursementBelongsToUser that the id appears in that
    ''' company-scoped list. They then call the management layer and report every outcome through
    ''' the record's "Error" field. Page_Load sends the user to logout when the referrer is missing
    ''' or the session and cookie auth tokens differ, and later steps assume Session "LoginUser"
    ''' holds the user object.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Any page other than Default must be reached from another page; a request with no
        ' referrer, such as a typed URL, leaves PrevPageUrl empty and is sent to logout.
        If Request.FilePath.Contains("Default") = False Then
            Dim PrevPageUrl As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ' Takes the last path segment of the referrer, e.g. "Home.aspx" for a referrer
                ' ending in "/app/Home.aspx"; only whether it is empty matters.
                PrevPageUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PrevPageUrl = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token must equal the AuthToken cookie value; if either is absent or the two
        ' differ, the user is logged out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' Writes a script that reloads the parent window, so a page shown inside a frame sends
            ' the whole shell back to Default.aspx.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Runs on every request, postbacks and grid callbacks included, so each action needs
            ' the permission.
            CheckPermission()
            ' The lists and grid are filled only on the first request; postbacks skip this block.
            If Not IsPostBack Then

                LoadValueInDropDownForDate()
                LoadEmployeeCode()
                LoadReimbursementReasons()
                PopulateDatagrid()
            End If
        End If
    End Sub

#End Region

#Region "CheckPermission"

    Sub CheckPermission()
        ' permissions
        Dim curUser As eTimeTrackLiteLibrary.Data.Admin.User
        curUser = Session("LoginUser")
        ' Users whose permission names lack "PayrollManagement" are redirected to
        ' UserPermissions.aspx.
        If Not curUser.PermissionNameList.Contains("PayrollManagement") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

#End Region

#Region "LoadEmployeeCode"

    Private Sub LoadEmployeeCode()
        Dim errObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EmployeeCodeList As New ArrayList

        ' The library fills the list passed in with employees from the user's company list,
        ' honouring AccessInvisible, and reports failure through errObj.Message rather than an
        ' exception.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeCodeList(EmployeeCodeList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, errObj)

        If Not errObj.Message = "" Then
            ShowMessage(errObj.Message)
        Else
            If EmployeeCodeList.Count > 0 Then
                For Each mRecord As RecordList In EmployeeCodeList

                    ' Each option shows the record Name and carries its Id as the value.
                    Dim dropdownitem As New OboutInc.Combobox.Option()
                    dropdownitem.Text = mRecord.Name
                    dropdownitem.Value = mRecord.Id
                    drp_EmployeeCode.Options.Add(dropdownitem)
                Next


            End If
        End If

    End Sub

#End Region

#Region "LoadReimbursementReasons"

    Private Sub LoadReimbursementReasons()

        Dim errObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ReimbursementReasonList As New ArrayList
        eTimeTrackLiteLibrary.Manage.ReimbursementManagement.GetReimbursementReasonList(ReimbursementReasonList, errObj)

        If Not errObj.Message = "" Then
            ShowMessage(errObj.Message)
        Else
            If ReimbursementReasonList.Count > 0 Then
                ' Reasons arrive as plain strings, so each option uses the same text for display
                ' and value.
                For Each mRecord As String In ReimbursementReasonList

                    Dim dropdownitem As New OboutInc.Combobox.Option()
                    dropdownitem.Text = mRecord
                    dropdownitem.Value = mRecord
                    drp_Reason.Options.Add(dropdownitem)
                Next


            End If
        End If
    End Sub

#End Region

#Region "LoadValueInDropDownForDate Function"


    'LoadCalender function
    Public Sub LoadValueInDropDownForDate()

        ' Fills the year, month and day combos that InsertRecord later joins into the
        ' reimbursement date.
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_DOLYear, drp_DOLmonth, drp_DOLday)
        Dim ddl_ReimbursementFromDay As New DropDownList()
        Dim ddl_ReimbursementFromMonth As New DropDownList()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_DOLYear, drp_DOLmonth, drp_DOLday)
    End Sub

#End Region

#Region "Insert Record"

    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim errObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        ' Only the text before the first colon is used as the code, e.g. "E101:Ann" gives "E101";
        ' a value with no colon is used whole.
        objEmployee.EmployeeCode = e.Record("EmployeeCode").ToString.Split(":")(0)
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeIdbyEmployeeCode(objEmployee, errObj)
        If Not errObj.Message = "" Then
            e.Record("Error") = errObj.Message
            Exit Sub
        End If

        ' A fresh ErrorObj keeps the lookup step's message from being read as a save failure.
        errObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objReimbursement As New eTimeTrackLiteLibrary.Data.Master.Reimbursement
        objReimbursement.EmployeeId = objEmployee.EmployeeId
        ' Approval, amount, date and remarks come from the form controls, while the employee and
        ' reason come from e.Record.
        objReimbursement.IsApproved = chk_IsApproved.Checked
        objReimbursement.ReimbursementAmount = txt_Amount.Text
        Dim strDOL As String = ""
        ' Joins the three combo values with hyphens; CDate then reformats the result as
        ' yyyy-MM-dd, so a month value of 4 becomes "04".
        strDOL = drp_DOLYear.Value + "-" + drp_DOLmonth.Value + "-" + drp_DOLday.Value
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(strDOL) = False Then
            e.Record("Error") = "'Please enter valid Reimbursement Date'"
            Exit Sub
        Else
            objReimbursement.ReimbursementDate = CDate(strDOL).ToString("yyyy-MM-dd")
        End If
        objReimbursement.ReimbursementReason = CStr(e.Record("ReimbursementReason"))
        objReimbursement.Remarks = txt_Remarks.Text

        ' A value of 0 means a new record; any other value is the id of the record being edited.
        objReimbursement.ReimbursementId = CInt(Hdn_ReimbursementId.Value)

        If objReimbursement.ReimbursementId <> 0 Then
            ' An update proceeds only if the id is found within the user's companies.
            If Not ReimbursementBelongsToUser(objReimbursement.ReimbursementId) Then
                e.Record("Error") = "Reimbursement not found."
                Exit Sub
            End If
            eTimeTrackLiteLibrary.Manage.ReimbursementManagement.UpdateReimbursement(objReimbursement, errObj)
            If errObj.Message = "" Then
                ' Success text also goes into "Error", the one field that carries every outcome
                ' message back to the grid.
                e.Record("Error") = "Reimbursement Updated Successfully."
            Else
                e.Record("Error") = errObj.Message
                Exit Sub
            End If
        Else
            eTimeTrackLiteLibrary.Manage.ReimbursementManagement.AddReimbursement(objReimbursement, errObj)
            If errObj.Message = "" Then
                e.Record("Error") = "Reimbursement Added Successfully."
            Else
                e.Record("Error") = errObj.Message
                Exit Sub
            End If
        End If
    End Sub

#End Region

#Region "Delete Record"

    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim errobj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim Reimbursementid As Integer
        ' The id comes from the hidden field, not from the grid record.
        Reimbursementid = CType(Hdn_ReimbursementId.Value, Integer)
        If Not ReimbursementBelongsToUser(Reimbursementid) Then
            e.Record("Error") = "Reimbursement not found."
            Exit Sub
        End If
        eTimeTrackLiteLibrary.Manage.ReimbursementManagement.DeleteReimbursement(Reimbursementid, errobj)
        If Not errobj.Message = "" Then
            e.Record("Error") = errobj.Message
        Else
            e.Record("Error") = "Reimbursement Deleted Successfully. "
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the lookup reports no error and at least one row matches, so a failed
    ''' query counts as not owned. The filter is built from an Integer and therefore holds only
    ''' digits.
    ''' </summary>
    Private Function ReimbursementBelongsToUser(ByVal Reimbursementid As Integer) As Boolean
        Dim errobj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim dvOwned As New System.Data.DataView
        ' Uses the same list call as PopulateDatagrid, narrowed to one id and the user's
        ' CompanyIdList.
        eTimeTrackLiteLibrary.Manage.ReimbursementManagement.GetReimbursementList(dvOwned, " ReimbursementId=" & Reimbursementid.ToString() & " ", CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, errobj)
        Return errobj.Message = "" AndAlso dvOwned.Count > 0
    End Function

#End Region

    'Fill the grid on page load
    Private Sub PopulateDatagrid()
        Dim strClause As String
        Dim errObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' This clause admits every row with a positive id; the company restriction comes from the
        ' CompanyIdList argument.
        strClause = " ReimbursementId>0 "
        Dim dt As New System.Data.DataView
        eTimeTrackLiteLibrary.Manage.ReimbursementManagement.GetReimbursementList(dt, strClause, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, errObj)

        If Not errObj.Message = "" Then
            ShowMessage(errObj.Message)
        Else
            Dg_Reimbrusment.DataSource = dt
            Dg_Reimbrusment.DataBind() 'Fill the grid
        End If

    End Sub

#Region "rebind Grid"

    ''' <summary>
    ''' Reloads the grid from the library so it shows adds, updates and deletes made by the other
    ''' handlers.
    ''' </summary>
    Sub RebindGrid(sender As Object, e As EventArgs)
        PopulateDatagrid()
    End Sub

#End Region

#Region "Shows the Msg"

    Sub ShowMessage(Msg As String)

        ' JavaScriptStringEncode escapes quotes and backslashes so the message cannot end the
        ' alert's string literal early.
        Dim myScript As String = "<script language=JavaScript> alert('" & HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        ' Because the key "regJSval" is fixed, only the first message registered in a request is
        ' shown; later calls with the same key are ignored.
        Page.RegisterStartupScript("regJSval", myScript)
    End Sub

#End Region

End Class
