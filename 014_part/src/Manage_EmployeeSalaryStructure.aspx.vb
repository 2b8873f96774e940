Imports eTimeTrackLiteLibrary
Imports System.Data
Imports System.Linq
Imports System.Web.UI
Imports System.Web.UI.WebControls
Partial Class Manage_EmployeeSalaryStructure
    Inherits System.Web.UI.Page
#Region "Page_Load"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Paths containing "Default" skip this referrer check. Any other page reached with no
        ' referrer, such as a typed or bookmarked URL, goes to the logout page. The last segment
        ' of the referring URL is only tested for being non-empty, never compared with a page
        ' name.
        If Not Request.FilePath.Contains("Default") Then
            Dim PageFrom As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                PageFrom = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PageFrom = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' Both the session token and the AuthToken cookie must exist and hold equal text, or the
        ' request goes to logout. Or evaluates both null tests, which is harmless here because
        ' neither side has side effects.
        If Not ((Session("AuthToken") Is Nothing) Or (Request.Cookies("AuthToken") Is Nothing)) Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        ' With no user object in session, the emitted script moves the parent window to
        ' Default.aspx, so a page shown inside a frame replaces its container. The handler then
        ' stops, so none of the loading or permission code below runs without a user.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If
        ' These two loads run on every request, postbacks included, so the earning and deduction
        ' type lists are written into their hidden fields on each response and not only on the
        ' first render.
        LoadEarningType()
        LoadDeductionType()
        ' The permission check runs before any salary data is read. It relies on the session user
        ' already having been found non-null just above.
        CheckPermission()
        ' A non-zero structure id taken from the query string must match a structure within the
        ' user's companies, or the request is sent to the permissions page. Id 0 stands for a new
        ' structure and skips this check.
        If Not Request.QueryString("SalaryStructureId") = 0 AndAlso Not SalaryStructureBelongsToUser(CInt(Request.QueryString("SalaryStructureId"))) Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
        ' First render only: fill the year and month lists, load the formula defaults, then choose
        ' one of three display modes from the query string.
        If Not IsPostBack Then
            LoadEffectiveDate()
            loadDefaults()
            ' In the "EmployeePayDetails" mode the employee is fixed by the query string and the
            ' picker is hidden. Stored values and the earnings/deductions table appear only when a
            ' non-zero structure id is given. Name and code come from the URL, so they are
            ' HTML-encoded before display.
            If Request.QueryString("Action") = "EmployeePayDetails" Then
                If Not Request.QueryString("SalaryStructureId") = 0 Then
                    tble_EarningAndDeduction.Visible = True
                    LoadDetails()
                    btn_Update.Text = "Update"
                End If

                lbl_EmpName.Text = "Employee Name:- " & Server.HtmlEncode(Request.QueryString("EmployeeName")) & ":" & Server.HtmlEncode(Request.QueryString("EmployeeCode"))
                drp_EmployeeCode.Visible = False
            ElseIf Not Request.QueryString("SalaryStructureId") = 0 Then
                lbl_EmpName.Text = "Employee Name:- " & Server.HtmlEncode(Request.QueryString("EmployeeName")) & ":" & Server.HtmlEncode(Request.QueryString("EmployeeCode"))
                LoadDetails()
                btn_Update.Text = "Update"
                drp_EmployeeCode.Visible = False
                tble_EarningAndDeduction.Visible = True
            Else
                lbl_EmpName.Text = "Select Employee"
                drp_EmployeeCode.Visible = True
                LoadEmployeeCode()
            End If
        End If
    End Sub
#End Region
#Region "CheckPermission"
    ''' <summary>
    ''' Casts the session user and redirects when its permission list lacks "PayrollManagement".
    ''' Callers must already have confirmed that the session user exists, as Page_Load does.
    ''' </summary>
    Public Sub CheckPermission()
        If Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("PayrollManagement") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Ownership test for a structure id. The library filters the user's company structures with an
    ''' expression such as " EmployeeId&gt;0 AND SalaryStructureId=15" for id 15. The result is true
    ''' only when the lookup reports no error and at least one row matches, so a failed lookup
    ''' counts as not owned.
    ''' </summary>
    Private Function SalaryStructureBelongsToUser(ByVal SalaryStructureId As Integer) As Boolean
        Dim LErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim dvOwnSalaryStructure As New DataView
        eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.GetSalaryStructureListwithFilterExpression(dvOwnSalaryStructure, " EmployeeId>0 AND SalaryStructureId=" & SalaryStructureId.ToString, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, LErr)
        Return LErr.Message = "" AndAlso dvOwnSalaryStructure.Count > 0
    End Function
#End Region
#Region "loadDefaults"
    ''' <summary>
    ''' Reads every payroll formula and copies each known formula's text into its hidden field,
    ''' where UpdateSalaryComponentUsingFormula picks it up. For OT, PT, TDS, PF, ESIC and LOP the
    ''' matching text box is also disabled, because that value is meant to come from the formula.
    ''' HRA, DA and Conveyance boxes stay enabled. Names are trimmed and compared with exact case.
    ''' Unknown names are ignored, and if a name repeats, the later row overwrites the earlier one.
    ''' On a lookup error the message is shown and no field changes.
    ''' </summary>
    Private Sub loadDefaults()
        Dim LErr As eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim LFormulaView As DataView = New DataView
        Dim LCount As Integer

        LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.GetPayrollFormulaList(LFormulaView, LErr)
        If Not LErr.Message = "" Then
            ShowMessage(LErr.Message)
            Exit Sub
        End If
        For LCount = 0 To LFormulaView.Count - 1
            If Trim(LFormulaView(LCount).Item("FormulaName")) = "HRA" Then
                hdn_HRA.Value = LFormulaView(LCount).Item("FormulaValue")
            ElseIf Trim(LFormulaView(LCount).Item("FormulaName")) = "DA" Then
                hdn_DA.Value = LFormulaView(LCount).Item("FormulaValue")
            ElseIf Trim(LFormulaView(LCount).Item("FormulaName")) = "Conveyance" Then
                hdn_Conveyance.Value = LFormulaView(LCount).Item("FormulaValue")
            ElseIf Trim(LFormulaView(LCount).Item("FormulaName")) = "OTPerHour" Then
                hdn_OT.Value = LFormulaView(LCount).Item("FormulaValue")
                txt_OTperHour.Enabled = False
            ElseIf Trim(LFormulaView(LCount).Item("FormulaName")) = "PT" Then
                hdn_PT.Value = LFormulaView(LCount).Item("FormulaValue")
                txt_PT.Enabled = False
            ElseIf Trim(LFormulaView(LCount).Item("FormulaName")) = "TDS" Then
                hdn_TDS.Value = LFormulaView(LCount).Item("FormulaValue")
                txt_TDS.Enabled = False
            ElseIf Trim(LFormulaView(LCount).Item("FormulaName")) = "PFEmployee" Then
                hdn_EmployeePF.Value = LFormulaView(LCount).Item("FormulaValue")
                txt_PF.Enabled = False
            ElseIf Trim(LFormulaView(LCount).Item("FormulaName")) = "PFEmployer" Then
                hdn_EmployerPF.Value = LFormulaView(LCount).Item("FormulaValue")
                txt_EmployerPFContribution.Enabled = False
            ElseIf Trim(LFormulaView(LCount).Item("FormulaName")) = "ESICEmployee" Then
                hdn_EmployeeESIC.Value = LFormulaView(LCount).Item("FormulaValue")
                txt_ESIC.Enabled = False
            ElseIf Trim(LFormulaView(LCount).Item("FormulaName")) = "ESICEmployer" Then
                hdn_EmployerESIC.Value = LFormulaView(LCount).Item("FormulaValue")
                txt_EmployerESICContribution.Enabled = False
            ElseIf Trim(LFormulaView(LCount).Item("FormulaName")) = "LOPPerDay" Then
                hdn_LOP.Value = LFormulaView(LCount).Item("FormulaValue")
                txt_LOP.Enabled = False
            End If
        Next LCount
    End Sub
#End Region
    ''' <summary>
    ''' Recomputes formula-driven components. The variables B (basic), C (conveyance), D (DA) and H
    ''' (HRA) are captured once from the current box text, before any box is recomputed. So a DA
    ''' formula that uses H sees the HRA text from before this call, not the freshly evaluated HRA.
    ''' A component is recomputed only when its box is ReadOnly and, for deductions, OT and LOP,
    ''' when its checkbox is also ticked. A failed evaluation writes 0 into that box.
    ''' </summary>
    Private Sub UpdateSalaryComponentUsingFormula()
        Dim LvariableHashTable As Hashtable
        Dim LErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        LvariableHashTable = New Hashtable
        LvariableHashTable.Add("B", Trim(txt_Basic.Text))
        LvariableHashTable.Add("C", Trim(txt_Conveyance.Text))
        LvariableHashTable.Add("D", Trim(txt_DA.Text))
        LvariableHashTable.Add("H", Trim(txt_HRA.Text))

        If txt_HRA.ReadOnly Then
            LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            txt_HRA.Text = eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.EvaluateExpression(hdn_HRA.Value, LvariableHashTable, LErr)
            If Not LErr.Message = "" Then
                txt_HRA.Text = 0
            End If
        End If
        If txt_DA.ReadOnly Then
            LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            txt_DA.Text = eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.EvaluateExpression(hdn_DA.Value, LvariableHashTable, LErr)
            If Not LErr.Message = "" Then
                txt_DA.Text = 0
            End If
        End If
        If txt_Conveyance.ReadOnly Then
            LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            txt_Conveyance.Text = eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.EvaluateExpression(hdn_Conveyance.Value, LvariableHashTable, LErr)
            If Not LErr.Message = "" Then
                txt_Conveyance.Text = 0
            End If
        End If
        ' And evaluates both operands, which is harmless here because both are plain property
        ' reads. An unticked component keeps whatever text its box already holds.
        If txt_OTperHour.ReadOnly And chk_OTperHour.Checked Then
            LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            txt_OTperHour.Text = eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.EvaluateExpression(hdn_OT.Value, LvariableHashTable, LErr)
            If Not LErr.Message = "" Then
                txt_OTperHour.Text = 0
            End If
        End If
        If txt_PT.ReadOnly And chk_PT.Checked Then
            LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            txt_PT.Text = eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.EvaluateExpression(hdn_PT.Value, LvariableHashTable, LErr)
            If Not LErr.Message = "" Then
                txt_PT.Text = 0
            End If
        End If
        If txt_TDS.ReadOnly And chk_TDS.Checked Then
            LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            txt_TDS.Text = eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.EvaluateExpression(hdn_TDS.Value, LvariableHashTable, LErr)
            If Not LErr.Message = "" Then
                txt_TDS.Text = 0
            End If
        End If
        If txt_PF.ReadOnly And chk_PF.Checked Then
            LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            txt_PF.Text = eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.EvaluateExpression(hdn_EmployeePF.Value, LvariableHashTable, LErr)
            If Not LErr.Message = "" Then
                txt_PF.Text = 0
            End If
        End If
        ' The employer PF share is gated by the same chk_PF as the employee share, so both are
        ' recomputed together or neither is.
        If txt_EmployerPFContribution.ReadOnly And chk_PF.Checked Then
            LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            txt_EmployerPFContribution.Text = eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.EvaluateExpression(hdn_EmployerPF.Value, LvariableHashTable, LErr)
            If Not LErr.Message = "" Then
                txt_EmployerPFContribution.Text = 0
            End If
        End If
        If txt_ESIC.ReadOnly And chk_ESIC.Checked Then
            LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            txt_ESIC.Text = eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.EvaluateExpression(hdn_EmployeeESIC.Value, LvariableHashTable, LErr)
            If Not LErr.Message = "" Then
                txt_ESIC.Text = 0
            End If
        End If
        ' The employer ESIC share likewise follows chk_ESIC, the same checkbox as the employee
        ' ESIC share.
        If txt_EmployerESICContribution.ReadOnly And chk_ESIC.Checked Then
            LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            txt_EmployerESICContribution.Text = eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.EvaluateExpression(hdn_EmployerESIC.Value, LvariableHashTable, LErr)
            If Not LErr.Message = "" Then
                txt_EmployerESICContribution.Text = 0
            End If
        End If
        If txt_LOP.ReadOnly And chk_LOP.Checked Then
            LErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            txt_LOP.Text = eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.EvaluateExpression(hdn_LOP.Value, LvariableHashTable, LErr)
            If Not LErr.Message = "" Then
                txt_LOP.Text = 0
            End If
        End If

    End Sub
#Region "LoadEmployeeCode"
    ''' <summary>
    ''' Fills the employee combobox with employees from the user's companies, passing the user's
    ''' AccessInvisible flag to the library. Each option shows the record's Name and carries its Id
    ''' as the value that btn_Update_Click converts with CInt. On a lookup error the message is
    ''' shown and the list stays empty.
    ''' </summary>
    Private Sub LoadEmployeeCode()
        Dim LErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim CurrEmployeeList As New ArrayList
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeCodeList(CurrEmployeeList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, LErr)
        If Not LErr.Message = "" Then
            ShowMessage(LErr.Message)
            Exit Sub
        End If
        If CurrEmployeeList.Count > 0 Then
            Dim listItem As OboutInc.Combobox.Option
            For Each EmployeeList As eTimeTrackLiteLibrary.Data.Common.RecordList In CurrEmployeeList
                listItem = New OboutInc.Combobox.Option
                listItem.Text = EmployeeList.Name
                listItem.Value = EmployeeList.Id
                drp_EmployeeCode.Options.Add(listItem)
            Next
        End If

    End Sub
#End Region
    ''' <summary>
    ''' Loads the structure named by the query-string SalaryStructureId and EmployeeId into the
    ''' form. For each optional component, an applicable flag copies the stored amount and ticks the
    ''' box, while a cleared flag writes 0, unticks it and clears any floating option. Both grids
    ''' are bound only when the load succeeds.
    ''' </summary>
    Private Sub LoadDetails()
        Dim LErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim CurSalaryStructure As New eTimeTrackLiteLibrary.Data.Master.SalaryStructure
        CurSalaryStructure.SalaryStructureId = CInt(Request.QueryString("SalaryStructureId"))
        CurSalaryStructure.EmployeeId = CInt(Request.QueryString("EmployeeId"))
        eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.GetSalaryStructureDetailsById(CurSalaryStructure, LErr)
        If Not LErr.Message = "" Then
            ShowMessage(LErr.Message)
        Else
            txt_Basic.Text = CurSalaryStructure.Basic
            txt_HRA.Text = CurSalaryStructure.HRA
            txt_DA.Text = CurSalaryStructure.DA
            txt_Conveyance.Text = CurSalaryStructure.Conveyance
            Dim LstrEffectiveDate As String
            ' The date is normalised to yyyy-MM-dd so that splitting on "-" gives the year and
            ' month parts. CInt drops the leading zero, so a month part of "04" selects value 4,
            ' the same form Now.Month gives in LoadEffectiveDate.
            LstrEffectiveDate = CDate(CurSalaryStructure.EffectiveDate).ToString("yyyy-MM-dd")
            drp_Year.SelectedValue = CInt(LstrEffectiveDate.Split("-")(0))
            drp_Month.SelectedValue = CInt(LstrEffectiveDate.Split("-")(1))
            If CurSalaryStructure.ESICApplicable = True Then
                txt_ESIC.Text = CurSalaryStructure.ESIC
                txt_EmployerESICContribution.Text = CurSalaryStructure.ESICEmployerContribution
                chk_ESIC.Checked = True
                chk_FloatingESIC.Checked = CurSalaryStructure.IsESICFloating
            Else
                chk_ESIC.Checked = False
                txt_ESIC.Text = 0
                txt_EmployerESICContribution.Text = 0
                chk_FloatingESIC.Checked = False
            End If
            If CurSalaryStructure.LOPApplicable = True Then
                txt_LOP.Text = CurSalaryStructure.LOPPerHour
                chk_LOP.Checked = True
            Else
                txt_LOP.Text = 0
                chk_LOP.Checked = False
            End If
            If CurSalaryStructure.OTApplicable = True Then
                txt_OTperHour.Text = CurSalaryStructure.OTPerHour
                chk_OTperHour.Checked = True
            Else
                txt_OTperHour.Text = 0
                chk_OTperHour.Checked = False
            End If
            If CurSalaryStructure.PFApplicable = True Then
                txt_PF.Text = CurSalaryStructure.PF
                txt_EmployerPFContribution.Text = CurSalaryStructure.PFEmployerContribution
                chk_PF.Checked = True
                chk_FloatingPF.Checked = CurSalaryStructure.IsPFFloating
            Else
                txt_PF.Text = 0
                txt_EmployerPFContribution.Text = 0
                CurSalaryStructure.PFApplicable = False
                chk_FloatingPF.Checked = False
            End If
            If CurSalaryStructure.PTApplicable = True Then
                txt_PT.Text = CurSalaryStructure.PT
                chk_PT.Checked = True
                chk_FloatingPT.Checked = CurSalaryStructure.IsPTFloating
            Else
                txt_PT.Text = 0
                chk_PT.Checked = False
                chk_FloatingPT.Checked = False
            End If
            If CurSalaryStructure.TDSApplicable = True Then
                txt_TDS.Text = CurSalaryStructure.TDS
                chk_TDS.Checked = True
            Else
                txt_TDS.Text = 0
                chk_TDS.Checked = False
            End If
            ' Item 0 of the radio list means fixed LOP and item 1 means floating. btn_Update_Click
            ' reads item 0 the same way when saving.
            If CurSalaryStructure.IsLOPFixed = True Then
                rbtn_FixedOrFloatingLOP.Items(0).Selected = True
            Else
                rbtn_FixedOrFloatingLOP.Items(1).Selected = True
            End If
            PopulateDeductableDatagrid()
            PopulateEarningDatagrid()
        End If
    End Sub
#Region "Get insert call by Grid_OnRecordInsert Function"
    ''' <summary>
    ''' One insert handler serves both grids. It builds an earning object and a deduction object,
    ''' each from its own amount and remarks boxes and both with the grid record's TypeText.
    ''' Hdn_TypeName then picks which object is used, and Hdn_TypeId picks the action: 0 adds a
    ''' line, a non-zero id updates that line. The outcome goes back to the grid in the record's
    ''' "Status" ("S" or "F") and "Error" fields. Any other type name matches no branch, and nothing
    ''' is saved.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim LErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim LEarnings As New eTimeTrackLiteLibrary.Data.Master.EarningDetails
        Dim LDeductable As New eTimeTrackLiteLibrary.Data.Master.DeductableDetails
        LEarnings.Amount = Trim(txt_Amount.Text)
        LEarnings.Remarks = Trim(txt_Remarks.Text)
        LEarnings.EarningType = e.Record.Item("TypeText")
        ' A query id of "0" means the structure was created on this page, and btn_Update_Click
        ' stored its new id in ViewState. Any other value is parsed from the query string. The
        ' same choice recurs in every method below that needs the structure id.
        If Request.QueryString("SalaryStructureId") = "0" Then
            LEarnings.SalaryStructureId = Me.ViewState("SalaryStructureId")
        Else
            LEarnings.SalaryStructureId = CInt(Request.QueryString("SalaryStructureId"))
        End If

        LDeductable.Amount = Trim(txt_DeductionAmount.Text)
        LDeductable.Remarks = Trim(txt_DeductionRemarks.Text)
        LDeductable.DeductionType = e.Record.Item("TypeText")
        If Request.QueryString("SalaryStructureId") = "0" Then
            LDeductable.SalaryStructureId = Me.ViewState("SalaryStructureId")
        Else
            LDeductable.SalaryStructureId = CInt(Request.QueryString("SalaryStructureId"))
        End If

        Dim LEventType As String = Hdn_TypeName.Value
        Dim LEventTypeId As String = Hdn_TypeId.Value
        If LEventTypeId = 0 And LEventType = "Earning" Then
            eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.AddSalaryEarning(LEarnings, LErr)
            If Not LErr.Message = "" Then
                e.Record.Item("Error") = LErr.Message
                e.Record.Item("Status") = "F"
                Exit Sub
            Else
                e.Record.Item("Status") = "S"
                e.Record.Item("Error") = "Employee Earning Added  Successfully."
            End If
        ElseIf Not LEventTypeId = 0 And LEventType = "Earning" Then
            LEarnings.SalaryStructureEarningId = CInt(LEventTypeId)
            ' An update runs only for a line listed under this page's structure. An id that
            ' belongs elsewhere is reported as not found and left untouched.
            If Not LineBelongsToStructure(LEventType, LEarnings.SalaryStructureEarningId) Then
                e.Record.Item("Error") = "Earning not found."
                e.Record.Item("Status") = "F"
                Exit Sub
            End If
            eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.UpdateSalaryEarnings(LEarnings, LErr)
            If Not LErr.Message = "" Then
                e.Record.Item("Error") = LErr.Message
                e.Record.Item("Status") = "F"
                Exit Sub
            Else
                e.Record.Item("Status") = "S"
                e.Record.Item("Error") = "Employee Earning Updated Successfully."
            End If
        ElseIf LEventTypeId = 0 And LEventType = "Deduction" Then
            eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.AddSalaryDeductable(LDeductable, LErr)
            If Not LErr.Message = "" Then
                e.Record.Item("Error") = LErr.Message
                e.Record.Item("Status") = "F"
                Exit Sub
            Else
                e.Record.Item("Error") = "Employee Deduction Added  Successfully."
                e.Record.Item("Status") = "S"
            End If
        ElseIf Not LEventTypeId = 0 And LEventType = "Deduction" Then
            LDeductable.SalaryStructureDeductionId = CInt(LEventTypeId)
            ' The same ownership check guards deduction updates before the library call.
            If Not LineBelongsToStructure(LEventType, LDeductable.SalaryStructureDeductionId) Then
                e.Record.Item("Error") = "Deduction not found."
                e.Record.Item("Status") = "F"
                Exit Sub
            End If
            eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.UpdateSalaryDeductable(LDeductable, LErr)
            If Not LErr.Message = "" Then
                e.Record.Item("Error") = LErr.Message
                e.Record.Item("Status") = "F"
                Exit Sub
            Else
                e.Record.Item("Error") = "Employee Deduction Updated  Successfully."
                e.Record.Item("Status") = "S"
            End If
        End If

    End Sub
#End Region
#Region "Get delete call by Grid_OnRecordDelete Function"
    ''' <summary>
    ''' Deletes the earning line whose id is in Hdn_TypeId, not one read from the grid record, after
    ''' confirming that the line belongs to this structure. Only the record's "Error" field reports
    ''' the outcome; unlike InsertRecord, no "Status" is set. CInt throws if the hidden field is
    ''' empty or not numeric.
    ''' </summary>
    Public Sub DeleteEarningRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim LTypeId As Integer = CInt(Hdn_TypeId.Value)
        Dim LErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        If Not LineBelongsToStructure("Earning", LTypeId) Then
            e.Record.Item("Error") = "Earning not found."
            Exit Sub
        End If
        eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.DeleteSalaryEarning(LTypeId, LErr)
        If Not LErr.Message = "" Then
            e.Record.Item("Error") = LErr.Message
            Exit Sub
        End If
        e.Record.Item("Error") = "Earning Deleted Successfully. "
    End Sub
    ''' <summary>
    ''' Deletes a deduction line the same way as DeleteEarningRecord, again taking the id from
    ''' Hdn_TypeId.
    ''' </summary>
    Public Sub DeleteDeductionRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim LTypeId As Integer = CInt(Hdn_TypeId.Value)
        Dim LErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        If Not LineBelongsToStructure("Deduction", LTypeId) Then
            e.Record.Item("Error") = "Deduction not found."
            Exit Sub
        End If
        eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.DeleteSalaryDeductable(LTypeId, LErr)
        If Not LErr.Message = "" Then
            e.Record.Item("Error") = LErr.Message
            Exit Sub
        End If
        e.Record.Item("Error") = "Deduction Deleted Successfully. "
    End Sub

    ''' <summary>True when the earning or deduction line is one of the form's structure.</summary>
    Private Function LineBelongsToStructure(ByVal LTypeName As String, ByVal LTypeId As Integer) As Boolean
        Dim dvLines As New DataView
        Dim lErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim LSalaryStructureId As Integer
        ' The structure id is resolved the same way as in InsertRecord, so the check uses the
        ' structure the page is currently editing.
        If Request.QueryString("SalaryStructureId") = "0" Then
            LSalaryStructureId = Me.ViewState("SalaryStructureId")
        Else
            LSalaryStructureId = CInt(Request.QueryString("SalaryStructureId"))
        End If
        ' "Earning" reads earning lines, and every other type name reads deduction lines.
        If LTypeName = "Earning" Then
            eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.GetSalaryEarningListBySalaryStructureId(dvLines, LSalaryStructureId, lErr)
        Else
            eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.GetSalaryDeductableListBySalaryStructureId(dvLines, LSalaryStructureId, lErr)
        End If
        ' A failed lookup returns false, so the calling handlers report "not found" instead of
        ' changing anything.
        If Not lErr.Message = "" Then
            Return False
        End If
        ' The id column name is built from the type name. For example, "Earning" with id 7 filters
        ' on "SalaryStructureEarningId=7", and "Deduction" with id 7 filters on
        ' "SalaryStructureDeductionId=7".
        dvLines.RowFilter = "SalaryStructure" & LTypeName & "Id=" & LTypeId
        Return dvLines.Count > 0
    End Function
#End Region
    ''' <summary>
    ''' Binds the current structure's deduction lines to Dg_Deductions. On a lookup error a message
    ''' is shown and the grid keeps its earlier contents.
    ''' </summary>
    Private Sub PopulateDeductableDatagrid()

        Dim dvDeductableTypeDetails As New DataView
        Dim lErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim LSalaryStructureId As Integer
        If Request.QueryString("SalaryStructureId") = "0" Then
            LSalaryStructureId = Me.ViewState("SalaryStructureId")
        Else
            LSalaryStructureId = CInt(Request.QueryString("SalaryStructureId"))
        End If
        eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.GetSalaryDeductableListBySalaryStructureId(dvDeductableTypeDetails, LSalaryStructureId, lErr)

        If Not lErr.Message = "" Then
            ShowMessage(lErr.Message)

        Else

            Dg_Deductions.DataSource = dvDeductableTypeDetails
            Dg_Deductions.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Binds the current structure's earning lines to Dg_Earnings, with the same error handling as
    ''' the deduction grid.
    ''' </summary>
    Private Sub PopulateEarningDatagrid()
        Dim dvEarningTypeDetails As New DataView
        Dim lErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim LSalaryStructureId As Integer
        If Request.QueryString("SalaryStructureId") = "0" Then
            LSalaryStructureId = Me.ViewState("SalaryStructureId")
        Else
            LSalaryStructureId = CInt(Request.QueryString("SalaryStructureId"))
        End If
        eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.GetSalaryEarningListBySalaryStructureId(dvEarningTypeDetails, LSalaryStructureId, lErr)
        If Not lErr.Message = "" Then
            ShowMessage(lErr.Message)
        Else
            Dg_Earnings.DataSource = dvEarningTypeDetails
            Dg_Earnings.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Refreshes only the grid of the type last handled, according to Hdn_TypeName. Any value other
    ''' than "Earning" refreshes the deductions grid.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        If Hdn_TypeName.Value = "Earning" Then
            PopulateEarningDatagrid()
        Else
            PopulateDeductableDatagrid()
        End If
    End Sub
#Region "LoadEarningType and LoadDeductionType"
    ''' <summary>
    ''' Builds a "value:text;" list in which each type name serves as both value and text. For
    ''' example, types Bonus and Arrears give "Bonus:Bonus;Arrears:Arrears;", with a trailing
    ''' semicolon. The field is cleared first so reloads on postback do not append twice. On error
    ''' the field keeps its earlier value.
    ''' </summary>
    Private Sub LoadEarningType()
        Dim currTypeList As New ArrayList
        Dim lErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.GetEarningType(currTypeList, lErr)
        If Not lErr.Message = "" Then
            ShowMessage(lErr.Message)
        Else
            Hdn_EarningType.Value = ""
            For Each Item As String In currTypeList
                Hdn_EarningType.Value = Hdn_EarningType.Value + Item + ":" + Item + ";"
            Next
        End If

    End Sub

    ''' <summary>
    ''' Builds the deduction type list in the same "value:text;" form, also reset before each
    ''' rebuild.
    ''' </summary>
    Private Sub LoadDeductionType()
        Dim currTypeList As New ArrayList
        Dim lErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.GetDeductionType(currTypeList, lErr)
        If Not lErr.Message = "" Then
            ShowMessage(lErr.Message)
        Else
            Hdn_DeductionType.Value = ""
            For Each Item As String In currTypeList
                Hdn_DeductionType.Value = Hdn_DeductionType.Value + Item + ":" + Item + ";"
            Next
        End If

    End Sub
#End Region
#Region "LoadEffectiveDate year and month"
    ''' <summary>
    ''' Fills the year and month lists and preselects the current month and year. For existing
    ''' structures LoadDetails runs after this and replaces the selection with the stored effective
    ''' date.
    ''' </summary>
    Public Sub LoadEffectiveDate()
        Dim dropFY As New DropDownList
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadYearsDropDown(drp_Year)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadMonthsDropDown(drp_Month)
        drp_Month.SelectedValue = Now.Month()
        drp_Year.SelectedValue = Now.Year()
    End Sub
#End Region
    ''' <summary>
    ''' JavaScriptStringEncode escapes quotes and control characters so the message fits inside the
    ''' single-quoted alert. The script is registered under the fixed key "regJSval", and a key that
    ''' is already registered is not added again, so only the first message of a request is shown.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As String)
        Dim popupScript As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        Page.RegisterStartupScript("regJSval", popupScript)
    End Sub
#Region "button code"

    ''' <summary>
    ''' Saves the form as a salary structure. It updates when a structure id is known and adds a new
    ''' one otherwise. After a successful add the new id goes into ViewState, so later saves and
    ''' grid edits on this page target the same structure instead of adding another. The employee
    ''' comes from the picker when the query string has no EmployeeId.
    ''' </summary>
    Protected Sub btn_Update_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Update.Click
        Dim lSalaryStructure As New eTimeTrackLiteLibrary.Data.Master.SalaryStructure
        Dim LErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        lSalaryStructure.Basic = txt_Basic.Text
        lSalaryStructure.HRA = txt_HRA.Text
        lSalaryStructure.DA = txt_DA.Text
        lSalaryStructure.Conveyance = txt_Conveyance.Text
        If Request.QueryString("EmployeeId") = "" Then
            lSalaryStructure.EmployeeId = CInt(drp_EmployeeCode.Value)
        Else
            lSalaryStructure.EmployeeId = CInt(Request.QueryString("EmployeeId"))
        End If
        Dim lstrEffectiveDate As String = ""
        ' The effective date is the first day of the chosen month. For example, month 3 gives
        ' "<year>-3-1", which ValidateTime checks before CDate reformats it to yyyy-MM-dd.
        lstrEffectiveDate = drp_Year.SelectedValue() & "-" & drp_Month.SelectedValue() & "-1"
        If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(lstrEffectiveDate) Then
            lbl_Error.Text = "'Please enter valid Date of Effective Date'"
            Exit Sub
        Else
            lSalaryStructure.EffectiveDate = CDate(lstrEffectiveDate).ToString("yyyy-MM-dd")
        End If
        ' A ticked component converts its box with CDbl and rounds to 2 places; for example,
        ' 123.456 becomes 123.46. Math.Round by default rounds halves to even, so 0.125 becomes
        ' 0.12. An unticked component saves 0 with its flag cleared, whatever its box holds. CDbl
        ' throws on text that is not numeric.
        If chk_ESIC.Checked Then
            lSalaryStructure.ESIC = Math.Round(CDbl(txt_ESIC.Text), 2)
            lSalaryStructure.ESICEmployerContribution = Math.Round(CDbl(txt_EmployerESICContribution.Text), 2)
            lSalaryStructure.ESICApplicable = True
        Else
            lSalaryStructure.ESIC = 0
            lSalaryStructure.ESICEmployerContribution = 0
            lSalaryStructure.ESICApplicable = False
        End If
        If chk_LOP.Checked Then
            lSalaryStructure.LOPPerHour = Math.Round(CDbl(txt_LOP.Text), 2)
            lSalaryStructure.LOPApplicable = True
        Else
            lSalaryStructure.LOPPerHour = 0
            lSalaryStructure.LOPApplicable = False
        End If
        If chk_OTperHour.Checked Then
            lSalaryStructure.OTPerHour = Math.Round(CDbl(txt_OTperHour.Text), 2)
            lSalaryStructure.OTApplicable = True
        Else
            lSalaryStructure.OTPerHour = 0
            lSalaryStructure.OTApplicable = False
        End If
        If chk_PF.Checked Then
            lSalaryStructure.PF = Math.Round(CDbl(txt_PF.Text), 2)
            lSalaryStructure.PFEmployerContribution = Math.Round(CDbl(txt_EmployerPFContribution.Text), 2)
            lSalaryStructure.PFApplicable = True
        Else
            lSalaryStructure.PF = 0
            lSalaryStructure.PFEmployerContribution = 0
            lSalaryStructure.PFApplicable = False
        End If
        If chk_PT.Checked Then
            lSalaryStructure.PT = Math.Round(CDbl(txt_PT.Text), 2)
            lSalaryStructure.PTApplicable = True
        Else
            lSalaryStructure.PT = 0
            lSalaryStructure.PTApplicable = False
        End If
        If chk_TDS.Checked Then
            lSalaryStructure.TDS = Math.Round(CDbl(txt_TDS.Text), 2)
            lSalaryStructure.TDSApplicable = True
        Else
            lSalaryStructure.TDS = 0
            lSalaryStructure.TDSApplicable = False
        End If

        If rbtn_FixedOrFloatingLOP.Items(0).Selected Then
            lSalaryStructure.IsLOPFixed = True
        Else
            lSalaryStructure.IsLOPFixed = False
        End If
        ' The floating options are saved straight from their checkboxes, even when the component
        ' itself is unticked.
        lSalaryStructure.IsPFFloating = chk_FloatingPF.Checked
        lSalaryStructure.IsPTFloating = chk_FloatingPT.Checked
        lSalaryStructure.IsESICFloating = chk_FloatingESIC.Checked
        If Request.QueryString("SalaryStructureId") = "0" Then
            lSalaryStructure.SalaryStructureId = Me.ViewState("SalaryStructureId")
        Else
            lSalaryStructure.SalaryStructureId = CInt(Request.QueryString("SalaryStructureId"))
        End If
        ' Id 0 means no structure exists yet, so the add path below is taken.
        If Not lSalaryStructure.SalaryStructureId = 0 Then
            eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.UpdateSalaryStructure(lSalaryStructure, LErr)
            If Not LErr.Message = "" Then
                lbl_Error.Text = LErr.Message
                Exit Sub
            Else
                lbl_Error.Text = "Salary Sturcture Details Updated Successfully"
            End If
        Else
            ' If the add fails, the earnings/deductions table is hidden, because lines need a
            ' structure id to attach to.
            eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.AddSalaryStructure(lSalaryStructure, LErr)
            If Not LErr.Message = "" Then
                lbl_Error.Text = LErr.Message
                tble_EarningAndDeduction.Visible = False
            Else
                Me.ViewState("SalaryStructureId") = lSalaryStructure.SalaryStructureId
                tble_EarningAndDeduction.Visible = True
                If Request.QueryString("EmployeeId") = "" Then
                    ' The picker text is split on ":", with part 1 shown as the name and part 0 as
                    ' the code. This matches the "name:code" order of the label that Page_Load
                    ' builds from the query string.
                    lbl_EmpName.Text = "Employee Name:- " & Server.HtmlEncode(drp_EmployeeCode.Text.Split(":")(1)) & ":" & Server.HtmlEncode(drp_EmployeeCode.Text.Split(":")(0))
                End If
                btn_Update.Text = "Update"
                drp_EmployeeCode.Visible = False
                lbl_Error.Text = "Salary Sturcture Details Added Successfully"
            End If
        End If
    End Sub
#End Region
End Class
