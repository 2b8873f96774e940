Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage
Imports Obout.Grid
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary

Partial Public Class PayRoll_AddOrUpdateEmployeePaySlip
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Shows one pay slip for editing and totals it: the fixed salary, overtime and loss-of-pay
    ''' fields sit in text boxes and dropdowns, and extra earnings and deductions sit in two Obout
    ''' grids. Each request is guarded in order by a referrer check, a session/cookie token match, a
    ''' logged-in user check and the PayrollManagement permission. On the first request the
    ''' dropdowns, grids and type lists are filled before LoadDetails, because LoadDetails selects
    ''' dropdown items and its CalculateNetPay sums the grid rows. The pay slip id comes from the
    ''' query string, or from ViewState when the query value is "0". Grid callbacks report results
    ''' through the record's "Error" field, while the update button saves the slip header and
    ''' recomputes the totals.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The referrer check is skipped when the path contains "Default"; otherwise a request with
        ' no referrer, such as a typed URL, gets an empty last segment and is sent to logout.
        If Not Request.FilePath.Contains("Default") Then
            Dim PreviousPage As String = ""

            If Not (Request.UrlReferrer Is Nothing) Then
                PreviousPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If PreviousPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        'Check for authentication Cookie and Session 
        If Session("AuthToken") IsNot Nothing Then
            ' The token held in session must equal the value of the AuthToken cookie; a missing
            ' cookie or a mismatch logs the user out.
            If Request.Cookies("AuthToken") IsNot Nothing Then
                If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        ' A script is written instead of a redirect so the parent window's location is replaced,
        ' and Exit Sub stops the rest of the load from running.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        ' Runs on postbacks too, so grid callbacks and the update button are also gated by the
        ' permission.
        CheckPermission()
        If Not IsPostBack Then
            ' Both query values are HTML-encoded because they are placed into the label's markup.
            lbl_EmployeeCode.Text = System.Web.HttpUtility.HtmlEncode(Request.QueryString("EmployeeCode")) & ":" & System.Web.HttpUtility.HtmlEncode(Request.QueryString("EmployeeName"))
            Call LoadOtHours()
            Call LoadEffectiveDate()
            Call PopulateDeductableDatagrid()
            Call PopulateEarningDatagrid()
            Call LoadEarningType()
            Call LoadDeductionType()
            Call LoadDetails()
        End If
    End Sub
    ''' <summary>
    ''' Method is used to check Permission of user
    ''' </summary>
    ''' <remarks></remarks>
    Sub CheckPermission()
        'Retrieve Permission List from Session
        Dim PermissionList As ArrayList = (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)).PermissionNameList

        'Redirect to Permission Denied Page if user does not have permission
        If Not PermissionList.Contains("PayrollManagement") Then
            ' A one-argument Response.Redirect ends the response, so nothing after this point runs
            ' for a user without the permission.
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Handles both insert and update for both grids, because both objects are filled from the
    ''' shared edit controls. Hdn_TypeName chooses Earning or Deduction, and Hdn_TypeId chooses the
    ''' action: "0" adds a row and any other value is the id of the row to update. If the name is
    ''' neither value, nothing is saved but both grids are still rebound.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)
        Dim ErrorObj As New Common.ErrorObj
        Dim objEarning As New Master.EarningDetails
        Dim objDeductable As New Master.DeductableDetails

        objEarning.Amount = Trim(txt_Amount.Text)
        objEarning.Remarks = Trim(txt_Remarks.Text)
        objEarning.EarningType = e.Record("TypeText")
        ' In VB, CInt(True) is -1 and CInt(False) is 0, so a checked box stores -1.
        objEarning.IsTaxable = CInt(chk_EarningIsTaxable.Checked)
        ' A query value of "0" means the slip id is taken from ViewState; any other value is
        ' parsed as the id itself.
        If Request.QueryString("PaySlipRecordId") = "0" Then
            objEarning.PaySlipRecordId = CInt(ViewState("PaySlipRecordId"))
        Else
            objEarning.PaySlipRecordId = CInt(Request.QueryString("PaySlipRecordId"))
        End If


        objDeductable.Amount = Trim(txt_DeductionAmount.Text)
        objDeductable.Remarks = Trim(txt_DeductionRemarks.Text)
        objDeductable.DeductionType = e.Record("TypeText")
        objDeductable.IsTaxable = CInt(chk_DeductionIsTaxable.Checked)
        If Request.QueryString("PaySlipRecordId") = "0" Then
            objDeductable.PaySlipRecordId = CInt(ViewState("PaySlipRecordId"))
        Else
            objDeductable.PaySlipRecordId = CInt(Request.QueryString("PaySlipRecordId"))
        End If


        Dim _HdnTypeId As String
        Dim typeName As String

        typeName = Hdn_TypeName.Value
        _HdnTypeId = Hdn_TypeId.Value
        ' The string is compared with the number 0, so VB converts it numerically: "0" adds a new
        ' row, and a non-numeric value throws.
        If _HdnTypeId = 0 And typeName = "Earning" Then
            PayslipManagement.AddPaySlipEarning(objEarning, ErrorObj)
            ' On failure the message goes back in the record's Error field and the method exits
            ' early, so the grids are not rebound.
            If ErrorObj.Message <> "" Then
                e.Record("Error") = ErrorObj.Message
                Exit Sub
            End If
            e.Record("Error") = "Employee Earning Added  Successfully."
        ElseIf _HdnTypeId <> 0 And typeName = "Earning" Then
            objEarning.PaySlipEarningId = _HdnTypeId
            PayslipManagement.UpdatePaySlipEarnings(objEarning, ErrorObj)
            If ErrorObj.Message <> "" Then
                e.Record("Error") = ErrorObj.Message
                Exit Sub
            End If
            e.Record("Error") = "Employee Earning Updated Successfully."
        ElseIf _HdnTypeId = 0 And typeName = "Deduction" Then
            PayslipManagement.AddPaySlipDeductable(objDeductable, ErrorObj)
            If ErrorObj.Message <> "" Then
                e.Record("Error") = ErrorObj.Message
                Exit Sub
            End If
            e.Record("Error") = "Employee Deduction Added  Successfully."
        ElseIf _HdnTypeId <> 0 And typeName = "Deduction" Then
            objDeductable.PaySlipDeductionId = _HdnTypeId
            PayslipManagement.UpdatePaySlipDeductable(objDeductable, ErrorObj)
            If ErrorObj.Message <> "" Then
                e.Record("Error") = ErrorObj.Message
                Exit Sub
            End If
            e.Record("Error") = "Employee Deduction Updated  Successfully."
        End If

        ' Both grids are rebound so the saved row appears with its stored values.
        Call PopulateEarningDatagrid()
        Call PopulateDeductableDatagrid()
    End Sub
    ''' <summary>
    ''' The id comes from Hdn_TypeId rather than from the grid record, so the hidden field must hold
    ''' the row's id when the delete fires. This handler does not rebind the grid; RebindGrid does
    ''' that.
    ''' </summary>
    Public Sub DeleteEarningRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)
        Dim EarningId As Integer = CInt(Hdn_TypeId.Value)
        Dim ErrorObj As New Common.ErrorObj

        PayslipManagement.DeletePaySlipEarning(EarningId, ErrorObj)

        If ErrorObj.Message <> "" Then
            e.Record("Error") = ErrorObj.Message
        Else
            e.Record("Error") = "Earning Deleted Successfully. "
        End If

    End Sub
    Public Sub DeleteDeductionRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)
        Dim DeductionId As Integer = CInt(Hdn_TypeId.Value)
        Dim ErrorObj As New Common.ErrorObj

        PayslipManagement.DeletePaySlipDeductable(DeductionId, ErrorObj)

        If ErrorObj.Message <> "" Then
            e.Record("Error") = ErrorObj.Message
        Else
            e.Record("Error") = "Deduction Deleted Successfully. "
        End If

    End Sub
    ''' <summary>
    ''' On error an alert is shown and the grid is left unbound. Uses the same query-or-ViewState
    ''' rule as InsertRecord for the slip id.
    ''' </summary>
    Private Sub PopulateDeductableDatagrid()
        Dim dv As New DataView
        Dim ErrorObj As New Common.ErrorObj
        Dim PaySlipId As Integer

        If Request.QueryString("PaySlipRecordId") = "0" Then
            PaySlipId = CInt(ViewState("PaySlipRecordId"))
        Else
            PaySlipId = CInt(Request.QueryString("PaySlipRecordId"))

        End If
        PayslipManagement.GetPaySlipDeductableListByPaySlipId(dv, PaySlipId, ErrorObj)

        If ErrorObj.Message <> "" Then
            ShowMessage(ErrorObj.Message)
        Else
            Dg_Deductions.DataSource = dv
            Dg_Deductions.DataBind()
        End If

    End Sub
    Private Sub PopulateEarningDatagrid()
        Dim dv As New DataView
        Dim ErrorObj As New Common.ErrorObj
        Dim PaySlipId As Integer

        If Request.QueryString("PaySlipRecordId") = "0" Then
            PaySlipId = CInt(ViewState("PaySlipRecordId"))
        Else
            PaySlipId = CInt(Request.QueryString("PaySlipRecordId"))

        End If

        PayslipManagement.GetPaySlipEarningListByPaySlipId(dv, PaySlipId, ErrorObj)

        If ErrorObj.Message <> "" Then
            ShowMessage(ErrorObj.Message)
        Else
            Dg_Earnings.DataSource = dv
            Dg_Earnings.DataBind()
        End If

    End Sub
    ''' <summary>
    ''' Any value other than "Earning", including an empty one, rebinds the deductions grid.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As EventArgs)
        If Hdn_TypeName.Value = "Earning" Then
            Call PopulateEarningDatagrid()
        Else
            Call PopulateDeductableDatagrid()
        End If
    End Sub
    Private Sub LoadEarningType()
        Dim items As New ArrayList
        Dim errorObj As New Common.ErrorObj

        SalaryStructureManagement.GetEarningType(items, errorObj)
        If errorObj.Message <> "" Then
            ShowMessage(errorObj.Message)
            Exit Sub
        End If

        ' Builds value:text pairs separated by semicolons; for example, types Bonus and Arrears
        ' give "Bonus:Bonus;Arrears:Arrears;". Text is appended, so this only runs on the first
        ' load.
        For Each earningtype As String In items
            Hdn_EarningType.Value = Hdn_EarningType.Value & earningtype & ":" & earningtype & ";"
        Next
    End Sub
    Private Sub LoadDeductionType()
        Dim items As New ArrayList
        Dim errorObj As New Common.ErrorObj

        SalaryStructureManagement.GetDeductionType(items, errorObj)
        If errorObj.Message <> "" Then
            ShowMessage(errorObj.Message)
            Exit Sub
        End If

        For Each deductiontype As String In items
            Hdn_DeductionType.Value = Hdn_DeductionType.Value & deductiontype & ":" & deductiontype & ";"
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the whole slip header from the form controls and sends it to UpdatePayslip; the id
    ''' and employee come from the query string.
    ''' </summary>
    Protected Sub btn_Update_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Update.Click

        Dim objPaySlip As New Master.PaySlip
        Dim PaySlipDate As String
        Dim PaySlipId As Integer


        PaySlipId = CInt(Request.QueryString("PaySlipRecordId"))
        objPaySlip.PaySlipRecordId = PaySlipId
        objPaySlip.EmployeeId = CInt(Request.QueryString("EmployeeId"))

        PaySlipDate = ""

        ' The date is always the first of the chosen month, and it is checked with ValidateTime
        ' before being reformatted as yyyy-MM-dd.
        PaySlipDate = drp_EffectiveDateYear.SelectedValue & "-" & drp_EffectiveDateMonth.SelectedValue & "-01"
        If Not CommonFunctions.ValidateTime(PaySlipDate) Then
            ShowMessage("'Please enter valid Loan Date'")
            Exit Sub
        Else
            objPaySlip.PaySlipDate = CDate(PaySlipDate).ToString("yyyy-MM-dd")
        End If

        objPaySlip.IsFreezed = chk_IsFreezed.Checked
        objPaySlip.Basic = txt_Basic.Text
        objPaySlip.HRA = txt_HRA.Text
        objPaySlip.DA = txt_DA.Text
        objPaySlip.Conveyance = txt_Conveyance.Text
        objPaySlip.ESIC = txt_ESIC.Text
        objPaySlip.TDS = txt_TDS.Text
        objPaySlip.PF = txt_PF.Text
        objPaySlip.PT = txt_PT.Text
        Dim otHour As String

        ' Overtime is stored as "hours:minutes" text built from the two dropdowns.
        otHour = drp_Hour.SelectedValue & ":" & drp_Minuts.SelectedValue
        objPaySlip.OTHours = otHour
        objPaySlip.OTPerHour = txt_OTPerHour.Text
        objPaySlip.TotalOT = txt_totalOT.Text
        objPaySlip.AbsentDays = txt_AbsentDays.Text
        objPaySlip.LWOPDays = txt_LWOP.Text
        objPaySlip.LOPPerDay = txt_LOPPerday.Text
        objPaySlip.TotalLOP = txt_TotalLOP.Text

        Dim errorObj As New Common.ErrorObj
        PayslipManagement.UpdatePayslip(objPaySlip, errorObj)
        ' Totals are recomputed from the current boxes even if the update failed, and the success
        ' or error alert is shown afterwards.
        Call CalculateNetPay()


        If errorObj.Message = "" Then
            ShowMessage("PaySlip Updated Successfully.")
        Else
            ShowMessage(errorObj.Message)

        End If

    End Sub
    Sub LoadDetails()
        ' Unlike the grid loaders, this reads the id straight from the query string with no
        ' ViewState fallback.
        Dim PaySlipId As Integer = CInt(Request.QueryString("PaySlipRecordId"))
        Dim objPaySlip As New Master.PaySlip
        Dim errorObj As New Common.ErrorObj
        Dim OtHours As String

        objPaySlip.PaySlipRecordId = PaySlipId

        PayslipManagement.GetPayslipDetailsById(objPaySlip, errorObj)
        If errorObj.Message <> "" Then
            ShowMessage(errorObj.Message)
            Exit Sub
        End If

        lbl_EmployeeId.Text = objPaySlip.EmployeeId

        ' Formatting as "M-yyyy" and splitting on "-" gives the month without a leading zero, so
        ' month 4 selects "4".
        Dim DateString As String = CDate(objPaySlip.PaySlipDate).ToString("M-yyyy")
        Me.drp_EffectiveDateMonth.SelectedValue = DateString.Split("-")(0)
        Me.drp_EffectiveDateYear.SelectedValue = DateString.Split("-")(1)

        txt_Basic.Text = objPaySlip.Basic
        txt_HRA.Text = objPaySlip.HRA
        txt_DA.Text = objPaySlip.DA
        txt_Conveyance.Text = objPaySlip.Conveyance
        txt_ESIC.Text = objPaySlip.ESIC
        txt_TDS.Text = objPaySlip.TDS
        txt_PF.Text = objPaySlip.PF
        txt_PT.Text = objPaySlip.PT

        ' A stored "0" or empty value is treated as "00:00" so the split below always finds two
        ' parts.
        If objPaySlip.OTHours = "0" Or objPaySlip.OTHours = "" Then
            OtHours = "00:00"
        Else
            OtHours = objPaySlip.OTHours
        End If

        ' Hours are padded to two digits, so "5:30" selects "05"; minutes are selected exactly as
        ' stored.
        drp_Hour.SelectedValue = Format(CInt(OtHours.Split(":")(0)), "00")
        drp_Minuts.SelectedValue = OtHours.Split(":")(1)
        txt_OTPerHour.Text = objPaySlip.OTPerHour
        txt_totalOT.Text = objPaySlip.TotalOT
        txt_AbsentDays.Text = objPaySlip.AbsentDays
        txt_LWOP.Text = objPaySlip.LWOPDays
        txt_LOPPerday.Text = objPaySlip.LOPPerDay
        txt_TotalLOP.Text = objPaySlip.TotalLOP
        chk_IsFreezed.Checked = objPaySlip.IsFreezed
        Call CalculateNetPay()
    End Sub
    ''' <summary>
    ''' Deductions are TDS+ESIC+PF+PT+TotalLOP plus the third cell of each deduction row, and
    ''' earnings are Basic+HRA+DA+Conveyance+totalOT plus the third cell of each earning row. For
    ''' example, Basic 1000, HRA 200 and one earning row of 50 give 1250; TDS 100 and one deduction
    ''' row of 30 give 130; net pay is 1120. CDbl throws on any empty or non-numeric box or cell.
    ''' </summary>
    Sub CalculateNetPay()

        Dim totalDeduction As Double = 0


        totalDeduction = CDbl(txt_TDS.Text) + CDbl(txt_ESIC.Text) + CDbl(txt_PF.Text) + CDbl(txt_PT.Text) + CDbl(txt_TotalLOP.Text)

        For Each deductionRow As GridRow In Dg_Deductions.Rows
            totalDeduction = totalDeduction + CDbl(deductionRow.Cells(2).Text)
        Next
        txt_TotalDeductions.Text = totalDeduction

        Dim totalEarning As Double = 0

        totalEarning = CDbl(txt_Basic.Text) + CDbl(txt_HRA.Text) + CDbl(txt_DA.Text) + CDbl(txt_Conveyance.Text) + CDbl(txt_totalOT.Text)
        For Each earningRow As GridRow In Dg_Earnings.Rows
            totalEarning = totalEarning + CDbl(earningRow.Cells(2).Text)
        Next
        txt_TotalEarning.Text = totalEarning

        txt_NetPay.Text = totalEarning - totalDeduction


    End Sub
    ''' <summary>
    ''' JavaScriptStringEncode escapes quotes so the message cannot end the alert string. Because
    ''' the key "regJSval" is fixed, only the first message registered during a response is shown.
    ''' </summary>
    Sub ShowMessage(ByVal Msg As String)
        Dim JsChars As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        Page.RegisterStartupScript("regJSval", JsChars)
    End Sub
    ''' <summary>
    ''' The dropdowns must be filled before LoadDetails selects the stored hours and minutes.
    ''' </summary>
    Sub LoadOtHours()
        'Fill numbers to the dropdowns
        CommonFunctions.LoadNumbers(drp_Hour, 0, 250)
        CommonFunctions.LoadNumbers(drp_Minuts, 0, 59)
    End Sub
    ''' <summary>
    ''' Must run before LoadDetails, which selects the stored month and year in these dropdowns.
    ''' </summary>
    Sub LoadEffectiveDate()

        CommonFunctions.LoadMonthsDropDown(drp_EffectiveDateMonth)

        'Fill Years  to the dropdowns
        CommonFunctions.LoadYearsDropDown(drp_EffectiveDateYear)
    End Sub
End Class
