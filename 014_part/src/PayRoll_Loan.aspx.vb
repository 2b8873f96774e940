Imports System.Web.UI.WebControls

Partial Class PayRoll_Loan
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' Only pages whose path lacks "Default" require a referrer; a request with no UrlReferrer,
        ' such as a typed-in URL, leaves PageUrl empty and is sent to the logout page.
        If Not Request.FilePath.Contains("Default") Then
            Dim PageUrl As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                PageUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PageUrl = "" Then
                ' Response.Redirect with a single argument ends the response, so none of the
                ' checks below run for a request without a referrer.
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token and the AuthToken cookie must both exist and hold equal values; a
        ' missing value or a mismatch ends at the logout page.
        If Not (Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing) Then
            Response.Redirect("~/LogOut.aspx")
        Else
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' With no LoginUser in session, the script sends the parent window to the login page,
        ' which covers this page being shown inside a frame; the Else branch then skips all data
        ' loading.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()
            ' The drop-downs and the grid are filled only on the first GET; postbacks keep their
            ' options through view state instead of loading them again.
            If IsPostBack = False Then
                LoadValueInDropDownForDate()
                LoadEmployeeCode()
                LoadLoanType()
                PopulateDatagrid()
            End If
        End If
    End Sub
    Sub CheckPermission()
        Dim objUser As eTimeTrackLiteLibrary.Data.Admin.User
        objUser = Session("LoginUser")
        ' Users whose permission list lacks "PayrollManagement" are sent to the permissions page
        ' before any payroll data is loaded.
        If Not objUser.PermissionNameList.Contains("PayrollManagement") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    Private Sub LoadEmployeeCode()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim AL_EmployeeList As New ArrayList

        ' The employee list is limited to the logged-in user's company IDs and AccessInvisible
        ' setting, so the combo box offers only employees that user may see.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeCodeList(AL_EmployeeList, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, objError)

        If objError.Message <> "" Then
            ShowMessage(objError.Message)
            Exit Sub
        Else
            If AL_EmployeeList.Count > 0 Then
                ' Each record's Name becomes the visible text and its Id becomes the option value.
                For Each objCommonRecord As eTimeTrackLiteLibrary.Data.Common.RecordList In AL_EmployeeList
                    Dim objDropDownElement As New OboutInc.Combobox.Option()
                    objDropDownElement.Text = objCommonRecord.Name
                    objDropDownElement.Value = CStr(objCommonRecord.Id)
                    drp_EmployeeCode.Options.Add(objDropDownElement)

                Next

            End If
        End If
    End Sub
    Private Sub LoadLoanType()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim AL_LoanTypeList As New ArrayList
        eTimeTrackLiteLibrary.Manage.LoanManagement.GetLoanTypeList(AL_LoanTypeList, objError)
        If objError.Message <> "" Then
            ShowMessage(objError.Message)
            Exit Sub
        Else
            If AL_LoanTypeList.Count > 0 Then
                ' Loan types are plain strings, so each one serves as both the display text and
                ' the value.
                For Each objLoan As String In AL_LoanTypeList
                    Dim objDropDownElement As New OboutInc.Combobox.Option()
                    objDropDownElement.Text = objLoan
                    objDropDownElement.Value = objLoan
                    drp_LoanType.Options.Add(objDropDownElement)
                Next

            End If
        End If
    End Sub
    Sub LoadValueInDropDownForDate()
        Call eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_DOLYear, drp_DOLmonth, drp_DOLday)
        ' LoadCalender also expects a day list, but repayments are scheduled by month only, so
        ' these throwaway lists take the day values and are never shown.
        Dim drp_BeginDay As New DropDownList
        Dim drp_EndDay As New DropDownList
        Call eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_BeginYear, drp_BeginMonth, drp_BeginDay)
        Call eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_EndYear, drp_EndMonth, drp_EndDay)
    End Sub
    ' ''Grid Row

    Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim errorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjLoan As New eTimeTrackLiteLibrary.Data.Master.Loan
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        ' Only the text before the first colon is used as the employee code, so a grid value of
        ' "A12:John" looks up "A12".
        objEmployee.EmployeeCode = e.Record("EmployeeCode").ToString().Split(":"c)(0)
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeIdbyEmployeeCode(objEmployee, errorObj)
        If errorObj.Message <> "" Then
            e.Record("Error") = errorObj.Message
            Exit Sub
        End If
        ObjLoan.EmployeeId = objEmployee.EmployeeId

        ' A fresh error object makes sure a message left by the employee lookup cannot be mistaken
        ' for a failure of the save below.
        errorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ObjLoan.LoanAmount = txt_LoanAmount.Text
        Dim dt As String = ""
        dt = drp_DOLYear.Value + "-" + drp_DOLmonth.Value + "-" + drp_DOLday.Value
        If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(dt) Then
            e.Record("Error") = "'Please enter valid Loan Date'"
            Exit Sub
        Else
            ObjLoan.LoanDate = CDate(dt).ToString("yyyy-MM-dd")
            ObjLoan.IsSalaryAdvance = chk_IsSalaryAdvance.Checked
            ' A salary advance ignores the loan type chosen in the grid and always stores the
            ' fixed type "Salary Advance".
            If ObjLoan.IsSalaryAdvance Then
                ObjLoan.LoanType = "Salary Advance"
            Else
                ObjLoan.LoanType = e.Record("LoanType")
            End If
            ObjLoan.InterestRate = txt_InterestRate.Text
            ObjLoan.TotalAmount = e.Record("TotalAmount")
            ObjLoan.Remarks = txt_Remarks.Text
            ObjLoan.LoanId = Hdn_LoanId.Value
            Me.ViewState("LoanId") = ObjLoan.LoanId
            ' A hidden LoanId of 0 means a new loan. Any other value is an edit, allowed only
            ' after LoanBelongsToUser confirms the loan is within the user's companies.
            If ObjLoan.LoanId = 0 Then
                eTimeTrackLiteLibrary.Manage.LoanManagement.AddLoan(ObjLoan, errorObj)
                If errorObj.Message <> "" Then
                    e.Record("Error") = errorObj.Message
                Else
                    e.Record("Error") = "Loan added Successfully."
                    ' Whatever LoanId the Loan object holds after AddLoan is written back to the
                    ' page, so the client side can refer to the loan just created.
                    Hdn_AddedLoanId.Value = ObjLoan.LoanId
                End If
            Else
                If Not LoanBelongsToUser(ObjLoan.LoanId) Then
                    e.Record("Error") = "Loan not found."
                    Exit Sub
                End If
                eTimeTrackLiteLibrary.Manage.LoanManagement.UpdateLoan(ObjLoan, errorObj)
                If errorObj.Message <> "" Then
                    e.Record("Error") = errorObj.Message
                Else
                    e.Record("Error") = "Loan Updated Successfully."
                End If
            End If

        End If

    End Sub

    ' 'Delete the record from datasource(table)
    Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim errorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim LoanId As Integer
        ' The loan to delete comes from the hidden field, not from the grid record, and passes the
        ' same company ownership check as an update.
        LoanId = CInt(Hdn_LoanId.Value)
        If Not LoanBelongsToUser(LoanId) Then
            e.Record("Error") = "Loan not found."
            Exit Sub
        End If
        eTimeTrackLiteLibrary.Manage.LoanManagement.DeleteLoan(LoanId, errorObj)
        If errorObj.Message <> "" Then
            e.Record("Error") = errorObj.Message
        Else
            e.Record("Error") = "Loan Deleted Successfully. "
        End If

    End Sub

    Private Function LoanBelongsToUser(ByVal LoanId As Integer) As Boolean
        Dim errorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim dv_data As New DataView
        ' The filter matches one loan ID within the user's company IDs, so LoanId 42 becomes
        ' "LoanId=42". The result is True only when the lookup reports no error and returns at
        ' least one row.
        eTimeTrackLiteLibrary.Manage.LoanManagement.GetLoanListwithFilterExpression(dv_data, "LoanId=" & LoanId, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, errorObj)
        Return errorObj.Message = "" AndAlso dv_data.Count > 0
    End Function

    Private Sub PopulateDatagrid()
        Dim errorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim dv_data As New DataView
        Dim StrExpression As String
        ' "LoanId>0" selects every loan in the user's companies.
        StrExpression = "LoanId>0"
        eTimeTrackLiteLibrary.Manage.LoanManagement.GetLoanListwithFilterExpression(dv_data, StrExpression, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, errorObj)
        If errorObj.Message <> "" Then
            ShowMessage(errorObj.Message)
            Exit Sub
        End If
        ' The two computed columns are added to the underlying table before the loop fills them
        ' for each row.
        dv_data.Table.Columns.Add("LoanRepaymentCount")
        dv_data.Table.Columns.Add("BalanceAmount")
        For Each obj As DataRow In dv_data.Table.Rows
            errorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim dv_RepaymentData As New DataView
            Dim LoanId As Integer = obj("LoanId")

            eTimeTrackLiteLibrary.Manage.LoanRepaymentManagement.GetLoanRepaymentsByLoanId(LoanId, dv_RepaymentData, errorObj)
            If errorObj.Message <> "" Then
                ' A repayment lookup failure stops the loop and keeps its message in errorObj, so
                ' the check after the loop shows the message and the grid is not bound.
                Exit For
            End If
            obj("LoanRepaymentCount") = dv_RepaymentData.Count
            Dim RunningAmount As Double = 0
            Dim TotalAmount As Double = CDbl(obj("TotalAmount"))
            RunningAmount = TotalAmount
            For Each objRepayment As DataRow In dv_RepaymentData.Table.Rows
                ' Only repayments dated before the current month are subtracted, so the current
                ' and future months still count as owed. For example, with a total of 1200 and
                ' three past monthly repayments of 100 plus one in the current month, the balance
                ' is 900.
                If objRepayment("RepaymentYear") < Now.Year Or (objRepayment("RepaymentYear") = Now.Year And objRepayment("RepaymentMonth") < Now.Month) Then
                    RunningAmount = RunningAmount - CDbl(objRepayment("TotalAmount"))
                End If
            Next
            obj("BalanceAmount") = Math.Round(RunningAmount, 2)
        Next
        If errorObj.Message <> "" Then
            ShowMessage(errorObj.Message)
        Else
            ' The column is renamed so its name matches the LoanDate field the grid binds to.
            dv_data.Table.Columns("LOANDATE").ColumnName = "LoanDate"
            Dg_Loan.DataSource = dv_data
            Dg_Loan.DataBind()
        End If

    End Sub

    ' 'Rebind grid control
    Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
    Sub ShowMessage(ByVal Msg As String)
        Dim msgstr As String
        ' JavaScriptStringEncode escapes quotes and control characters, so the message cannot end
        ' the single-quoted alert string early.
        msgstr = "<script language=JavaScript> alert('" + System.Web.HttpUtility.JavaScriptStringEncode(Msg) + "'); </script>"

        ' Startup scripts are keyed, so when several messages are shown in one request under
        ' "regJSval", only the first one registered appears.
        Page.RegisterStartupScript("regJSval", msgstr)
    End Sub

    Protected Sub btn_AddAutoRepayment_Click(sender As Object, e As EventArgs) Handles btn_AddAutoRepayment.Click
        Dim errorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim RepaymentDate As String = ""
        Dim ToRepaymentDate As String = ""

        ' The day is fixed at 01 because repayments are recorded per month; only the begin year
        ' and month take part in validation and in the month count.
        RepaymentDate = drp_BeginYear.SelectedValue + "-" + drp_BeginMonth.SelectedValue + "-01"
        If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(RepaymentDate) Then
            lbl_RepaymentError.Text = "'Please enter valid Loan Begin Date'"
            Exit Sub
        End If
        If Not LoanBelongsToUser(CInt(Hdn_LoanId.Value)) Then
            lbl_RepaymentError.Text = "Loan not found."
            Exit Sub
        End If
        ToRepaymentDate = drp_EndYear.SelectedValue + "-" + drp_EndMonth.SelectedValue + "-01"
        If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(ToRepaymentDate) Then
            lbl_RepaymentError.Text = "'Please enter valid Loan End Date'"
            Exit Sub
        End If

        Dim fromdate As Date = CDate(RepaymentDate)
        Dim todate As Date = CDate(ToRepaymentDate)

        Dim repaymentdatediff As Integer
        ' Adding 1 counts both end months. January to June of the same year gives DateDiff 5, so 6
        ' repayments; an end month before the begin month gives a count below 1, which is
        ' rejected.
        repaymentdatediff = DateDiff(DateInterval.Month, fromdate, todate) + 1
        If repaymentdatediff < 1 Then
            lbl_RepaymentError.Text = "'Loan End Date must not be before Loan Begin Date'"
            Exit Sub
        End If
        ' The total is divided evenly across the months without rounding, so 1000 over 3 months
        ' gives 333.333… per repayment.
        Dim repaymentamount As Double = CDbl(txt_TotalRepaymentAmount.Text) / repaymentdatediff
        Dim objloanrepayment As New eTimeTrackLiteLibrary.Data.Master.LoanRepayment
        objloanrepayment.TotalAmount = repaymentamount
        objloanrepayment.IsAutoDeduct = True
        objloanrepayment.Remarks = ""
        objloanrepayment.LoanId = CInt(Hdn_LoanId.Value)
        Dim dt As Date = fromdate
        ' One LoanRepayment object is reused for every month, with only its month and year changed
        ' before each AddLoanRepayment call, and the date moves forward one month each time.
        Do Until repaymentdatediff = 0
            objloanrepayment.RepaymentMonth = dt.Month
            objloanrepayment.RepaymentYear = dt.Year
            eTimeTrackLiteLibrary.Manage.LoanRepaymentManagement.AddLoanRepayment(objloanrepayment, errorObj)
            repaymentdatediff = repaymentdatediff - 1
            dt = DateAdd(DateInterval.Month, 1, dt)
        Loop
        ' errorObj is shared by every AddLoanRepayment call and checked only once, after all
        ' months have been processed.
        If errorObj.Message = "" Then
            lbl_RepaymentError.Text = "Loan Repayment Added Successfully."
        Else
            lbl_RepaymentError.Text = errorObj.Message
        End If


    End Sub

End Class
