Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Master

Partial Public Class PayRoll_LoanRepayment
    Inherits System.Web.UI.Page

#Region "Page Load"
    ''' <summary>
    ''' Lists, adds, updates and deletes repayment records for the loan whose id arrives in the
    ''' LoanId query string. Every request first goes through a referrer check, a
    ''' session-against-cookie token check and a login check, and then CheckPermission requires the
    ''' PayrollManagement permission. Only the first load fills the employee heading, the month and
    ''' year lists and the grid. InsertRecord and DeleteRecord are grid record handlers: they call
    ''' LoanRepaymentManagement and write the outcome text into the record's "Error" field, and
    ''' RebindGrid reloads rows through PopulateDatagrid.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The referrer check is skipped for any path containing "Default"; elsewhere, a request
        ' without a referrer leaves referrerIdent empty and is sent to log out.
        If Not Request.FilePath.Contains("Default") Then
            Dim referrerIdent As String = ""

            If (Request.UrlReferrer IsNot Nothing) Then
                referrerIdent = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If referrerIdent = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If

        End If

        ' The token stored in session must equal the AuthToken cookie value; if either one is
        ' missing, the user is logged out as well.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' Sets the location of the parent window rather than this page, so an enclosing frame
            ' returns to the login page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()
            If Not IsPostBack Then
                ' Both query values are HTML-encoded before they go into the label, so markup in a
                ' name is shown as text.
                lbl_LoanDetails.Text = "Employee Name:- " + System.Web.HttpUtility.HtmlEncode(Request.QueryString("EmployeeCode")) + ":" + System.Web.HttpUtility.HtmlEncode(Request.QueryString("EmployeeName"))
                LoadLoanMonthAndYear()
                PopulateDatagrid()
            End If
        End If
    End Sub
#End Region

#Region "Check Permission and Close Popup "
    Public Sub CheckPermission()
        'check for particular permission
        Dim ObjLoginUser As eTimeTrackLiteLibrary.Data.Admin.User
        ObjLoginUser = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)
        If ObjLoginUser.PermissionNameList.Contains("PayrollManagement") = False Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

#End Region

#Region " Load Repayment Month and Year "
    Public Sub LoadLoanMonthAndYear()
        ' This third list is only there to fill LoadCalender's third parameter and is never shown;
        ' only the year and month lists are used.
        Dim DefaultDDL As DropDownList = New DropDownList()
        CommonFunctions.LoadCalender(drp_RepaymentYear, drp_RepaymentMonth, DefaultDDL)
        ' Preselects the current period, for example year 2024 and month 3, which works only if
        ' LoadCalender put those values into the lists.
        drp_RepaymentYear.SelectedValue = Now.Year
        drp_RepaymentMonth.SelectedValue = Now.Month
    End Sub
#End Region

#Region "Add/Update Repayment Details"
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objErroObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objLoanRepayment As New LoanRepayment
        ' The hidden field holds the id of the repayment being edited, and zero means a new
        ' record, which picks the add branch below.
        objLoanRepayment.LoanRepaymentId = CInt(Hdn_LoanRepaymentId.Value)
        objLoanRepayment.TotalAmount = txt_Amount.Text
        objLoanRepayment.IsAutoDeduct = Chk_AutoDeduct.Checked
        objLoanRepayment.Remarks = txt_Remarks.Text
        objLoanRepayment.RepaymentMonth = drp_RepaymentMonth.SelectedValue
        objLoanRepayment.RepaymentYear = drp_RepaymentYear.SelectedValue
        ' CInt throws if LoanId is missing or not numeric, so the page depends on being opened
        ' with that query value.
        objLoanRepayment.LoanId = CInt(Request.QueryString("LoanId"))
        If Not objLoanRepayment.LoanRepaymentId = 0 Then
            LoanRepaymentManagement.UpdateLoanRepayment(objLoanRepayment, objErroObj)
            ' An empty error message is taken as success, and any other text is shown in place of
            ' the success message.
            If objErroObj.Message = "" Then

                e.Record("Error") = "Loan Repayment Updated Successfully."
            Else
                e.Record("Error") = objErroObj.Message
            End If
        Else
            LoanRepaymentManagement.AddLoanRepayment(objLoanRepayment, objErroObj)
            If objErroObj.Message = "" Then
                e.Record("Error") = "Loan Repayment Added Successfully."
            Else
                e.Record("Error") = objErroObj.Message
            End If
        End If
    End Sub
#End Region

#Region "Delete Loan Repayment"
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objErroObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The id to delete comes from the hidden field, not from the grid record passed in e.
        Dim inLoanRepaymentId As Integer = CInt(Hdn_LoanRepaymentId.Value)
        LoanRepaymentManagement.DeleteLoanRepayment(inLoanRepaymentId, objErroObj)
        If objErroObj.Message = "" Then
            e.Record("Error") = "Loan Repayment Deleted Successfully."
        Else
            e.Record("Error") = objErroObj.Message
        End If
    End Sub
#End Region

#Region "Populate datagrid "
    Private Sub PopulateDatagrid()
        Dim objErroObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDataView As New System.Data.DataView
        Dim inCurrentLoanId As Integer = CInt(Request.QueryString("LoanId"))
        ' A failed load shows an alert and leaves the grid unbound.
        LoanRepaymentManagement.GetLoanRepaymentsByLoanId(inCurrentLoanId, objDataView, objErroObj)
        If objErroObj.Message <> "" Then
            ShowMessage(objErroObj.Message)
        Else
            Dg_LoanRepayment.DataSource = objDataView
            Dg_LoanRepayment.DataBind()
        End If
    End Sub

#End Region

#Region "Rebind Grid "
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
#End Region

#Region "Show Message"
    'Show Message Using JavaScript
    Public Sub ShowMessage(ByVal Msg As String)
        ' JavaScriptStringEncode escapes quotes and line breaks, so the message stays inside the
        ' alert's string literal.
        Dim strScript As String = "<script language=JavaScript> alert('" + System.Web.HttpUtility.JavaScriptStringEncode(Msg) + "'); </script>"
        Page.RegisterStartupScript("regJSval", strScript)
    End Sub
#End Region
End Class
