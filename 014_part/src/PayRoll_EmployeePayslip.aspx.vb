Imports eTimeTrackLiteLibrary
Imports System.Data

Partial Public Class PayRoll_EmployeePayslip
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Outside the default page, a request must carry a referrer. The last segment of the
        ' referrer's path is taken, and an empty result (no referrer at all) sends the user to log
        ' out, so the page cannot be opened by typing its address.
        If Not Request.FilePath.Contains("Default") Then
            Dim ParentPage As String = ""

            ' Each failed check below redirects to the logout page. Response.Redirect with one
            ' argument ends the response, so later steps run only once every check has passed.
            If Request.UrlReferrer IsNot Nothing Then
                ParentPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If ParentPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The token in session must equal the AuthToken cookie value exactly. A missing session
        ' value, a missing cookie or any mismatch all end in logout.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' With no logged-in user the page writes a script that moves the parent window to the
        ' default page, so a containing frame navigates as a whole instead of showing the login
        ' inside itself.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()
            ' Filter lists are filled only on the first request. On postbacks the dropdowns keep
            ' their items and selections through view state, and GenerateFilterExpression reads
            ' those selections.
            If Not IsPostBack Then
                LoadLocation()
                LoadMonth()
                LoadYear()
                LoadCompany()
                LoadCategory()
                LoadEmployementType()
                LoadDesignation()
                LoadStatus()
            End If

            ' The grid is rebuilt on every request before control events run. The selection-change
            ' and button handlers below call PopulateDataGrid again, so the final binding reflects
            ' the newly chosen filter.
            PopulateDataGrid()
        End If
    End Sub

    ''' <summary>
    ''' Sends the user to the permissions page when the logged-in user's permission names lack
    ''' "PayrollManagement". It reads Session("LoginUser") without a null check, which Page_Load
    ''' performs before calling it.
    ''' </summary>
    Public Sub CheckPermission()
        Dim ObjUser As Data.Admin.User = Session("LoginUser")
        If Not ObjUser.PermissionNameList.Contains("PayrollManagement") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Loads the employees matching the current filters and merges each one's payslip figures for
    ''' the selected month into the same rows. It then binds the grid and stores the table in view
    ''' state for btn_recalculate_Click.
    ''' </summary>
    Public Sub PopulateDataGrid()
        Dim ObjErr As New Data.Common.ErrorObj
        Dim ObjDataView As New DataView
        Dim Filterexpression As String = ""
        Filterexpression = GenerateFilterExpression()
        ' The employee read is limited by the logged-in user's CompanyIdList and AccessInvisible,
        ' uses the same filter text as the payslip read, and sorts ascending.
        Manage.EmployeeManagement.GetEmployeeDetailsWithFilterExperession_Payroll(ObjDataView, DirectCast(Session("LoginUser"), Data.Admin.User).CompanyIdList, DirectCast(Session("LoginUser"), Data.Admin.User).AccessInvisible, Filterexpression, ObjErr, " asc")
        If ObjErr.Message <> "" Then
            ShowMessage(ObjErr.Message)
        Else
            ' LoadPayslipDetails adds columns to this same table and fills them in place. For
            ' employees with no payslip for the month, it also creates and saves one.
            LoadPayslipDetails(ObjDataView)
            ' The column is renamed after the merge so grid columns and the selected-record
            ' hashtables use the key "EmployeeId". The merge reads "EmployeeId" before the rename;
            ' this works because DataTable column lookup by name falls back to a case-insensitive
            ' match.
            ObjDataView.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
            dg_EmployeePayslip.DataSource = ObjDataView
            dg_EmployeePayslip.DataBind()

            If Me.ViewState("objdataview") IsNot Nothing Then
                Me.ViewState("objdataview") = Nothing
            End If
            ' The stored table holds the rows as bound on this request; btn_recalculate_Click
            ' reads it back on the next postback.
            Me.ViewState.Add("objdataview", ObjDataView.Table)

        End If
    End Sub

#Region "For Loading Filteration"

    ''' <summary>
    ''' "All" goes first so it is the default selection and matches the "All" test in
    ''' GenerateFilterExpression. Locations from the employee data are appended after it.
    ''' </summary>
    Private Sub LoadLocation()
        Dim ObjErr As New Data.Common.ErrorObj
        Dim LocationList As New ArrayList
        LocationList.Add("All")
        Manage.EmployeeManagement.GetLocationFromEmployee(LocationList, ObjErr)
        If ObjErr.Message <> "" Then
            ShowMessage(ObjErr.Message)
        Else
            drp_Location.DataSource = LocationList
            drp_Location.DataBind()
        End If
    End Sub

    Public Sub LoadMonth()
        Utilities.CommonFunctions.LoadMonthsDropDown(drp_Month)
        ' The current month is selected by default. The month items' values are month numbers,
        ' both for this assignment and for the "year month 1" date strings built elsewhere on the
        ' page.
        drp_Month.SelectedValue = Now.Date.Month
    End Sub

    Public Sub LoadYear()
        Utilities.CommonFunctions.LoadYearsDropDown(drp_Year)
    End Sub

    ''' <summary>
    ''' An "All" record with Id 0 goes first; GenerateFilterExpression treats a selected value of 0
    ''' as no company filter. The company names are limited by the user's AccessInvisible and
    ''' CompanyIdList.
    ''' </summary>
    Private Sub LoadCompany()
        Dim ObjErr As New Data.Common.ErrorObj
        Dim ObjRecordList As New ArrayList
        Dim ObjAllRecord As New Data.Common.RecordList
        ObjAllRecord.Id = 0
        ObjAllRecord.Name = "All"
        ObjRecordList.Add(ObjAllRecord)
        Manage.CompanyManagement.GetCompanyNamesList(ObjRecordList, DirectCast(Session("LoginUser"), Data.Admin.User).AccessInvisible, DirectCast(Session("LoginUser"), Data.Admin.User).CompanyIdList, ObjErr)
        If ObjErr.Message <> "" Then
            ShowMessage(ObjErr.Message)
        Else
            If ObjRecordList.Count > 0 Then
                drp_Company.DataSource = ObjRecordList
                drp_Company.DataValueField = "Id"
                drp_Company.DataTextField = "Name"
                drp_Company.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' As with companies, the "All" record with Id 0 means no category clause is added to the
    ''' filter.
    ''' </summary>
    Private Sub LoadCategory()
        Dim ObjErr As New Data.Common.ErrorObj
        Dim ObjRecordList As New ArrayList
        Dim ObjAllRecord As New Data.Common.RecordList
        ObjAllRecord.Id = 0
        ObjAllRecord.Name = "All"
        ObjRecordList.Add(ObjAllRecord)
        Manage.CategoryManagement.GetCategoryNamesList(ObjRecordList, ObjErr)
        If ObjErr.Message <> "" Then
            ShowMessage(ObjErr.Message)
        Else
            If ObjRecordList.Count > 0 Then
                drp_Category.DataSource = ObjRecordList
                drp_Category.DataValueField = "Id"
                drp_Category.DataTextField = "Name"
                drp_Category.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The text "All" is placed first and compared as text in GenerateFilterExpression; any other
    ''' selected text becomes an EmployementType clause.
    ''' </summary>
    Private Sub LoadEmployementType()
        Dim ObjErr As New Data.Common.ErrorObj
        Dim EmpTypelist As New ArrayList
        EmpTypelist.Add("All")
        Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(EmpTypelist, ObjErr)
        If ObjErr.Message <> "" Then
            ShowMessage(ObjErr.Message)
        Else
            drp_EmploymentType.DataSource = EmpTypelist
            drp_EmploymentType.DataBind()
        End If
    End Sub

    ''' <summary>
    ''' The text "All" is placed first; any other selected designation text becomes a Designation
    ''' clause in the filter.
    ''' </summary>
    Private Sub LoadDesignation()
        Dim ObjErr As New Data.Common.ErrorObj
        Dim ObjDesignationlist As New ArrayList
        ObjDesignationlist.Add("All")
        Manage.EmployeeManagement.GetDesignationFromEmployee(ObjDesignationlist, ObjErr)
        If ObjErr.Message <> "" Then
            ShowMessage(ObjErr.Message)
        Else
            drp_Designation.DataSource = ObjDesignationlist
            drp_Designation.DataBind()
        End If
    End Sub

    ''' <summary>
    ''' The two fixed values are bound as text, and the selected text goes into the EmployeesStatus
    ''' clause of the filter.
    ''' </summary>
    Private Sub LoadStatus()
        Dim StatusList() As String = {"Working", "Resigned"}
        drp_Status.DataSource = StatusList
        drp_Status.DataBind()
    End Sub

    ''' <summary>
    ''' It has no Handles clause. Whatever event it is attached to simply rebuilds the grid with the
    ''' current filters.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As EventArgs)
        PopulateDataGrid()
    End Sub

#End Region

    ''' <summary>
    ''' Reads the month's payslips using the employee filter plus the payslip date. For each
    ''' employee row, it copies the first matching payslip's amounts and computes totals; if no
    ''' payslip matches, it creates one.
    ''' </summary>
    Private Sub LoadPayslipDetails(ByRef ObjDataView As DataView)
        Dim ObjErr As New Data.Common.ErrorObj
        Dim index As Integer = 0
        Dim PayslipDataView As New DataView
        ' The implicit String-to-Date conversion of a "year month 1" string always gives the first
        ' day of the selected month. It is written as yyyy-MM-dd between # signs, the date literal
        ' form used in filter expressions.
        Dim selectedmonthyear As Date = drp_Year.SelectedValue & " " & drp_Month.SelectedValue & " 1"
        Dim Filterexpression As String = ""
        Filterexpression = GenerateFilterExpression() & " and PayslipDate = #" & selectedmonthyear.ToString("yyyy-MM-dd") & "# "
        Manage.PayslipManagement.GetPayslipListwithFilterExpression(PayslipDataView, Filterexpression, CType(Session("LoginUser"), Data.Admin.User).CompanyIdList, ObjErr)
        If ObjErr.Message <> "" Then
            ShowMessage(ObjErr.Message)
        Else
            ' Columns.Add with only a name creates String columns, so amounts are stored as text.
            ' Each sum below converts them back with CDbl.
            ObjDataView.Table.Columns.Add("Basic")
            ObjDataView.Table.Columns.Add("HRA")
            ObjDataView.Table.Columns.Add("DA")
            ObjDataView.Table.Columns.Add("Conveyance")
            ObjDataView.Table.Columns.Add("TDS")
            ObjDataView.Table.Columns.Add("PF")
            ObjDataView.Table.Columns.Add("PT")
            ObjDataView.Table.Columns.Add("ESIC")
            ObjDataView.Table.Columns.Add("IsFreezed")
            ObjDataView.Table.Columns.Add("PaySlipRecordId")
            ObjDataView.Table.Columns.Add("TotalEarning")
            ObjDataView.Table.Columns.Add("TotalDeduction")
            ObjDataView.Table.Columns.Add("TotalOT")
            ObjDataView.Table.Columns.Add("TotalLOP")
            ObjDataView.Table.Columns.Add("NetSalary")

            ' Rows are walked by position. The count stays fixed during the loop because only
            ' values of existing rows are set; no rows are added or removed.
            While ObjDataView.Count <> index
                Dim Employeeid As Integer = ObjDataView(index)("EmployeeId")
                ' A fresh filtered view over a copy of the payslip table is built for each
                ' employee. If several payslips match, only the first row is used.
                Dim EmployeeTempDataView As DataView = New DataView(PayslipDataView.ToTable, "EmployeeId=" & Employeeid, "", DataViewRowState.CurrentRows)
                If EmployeeTempDataView.Count > 0 Then
                    ObjDataView(index)("Basic") = EmployeeTempDataView(0)("Basic")
                    ObjDataView(index)("HRA") = EmployeeTempDataView(0)("HRA")
                    ObjDataView(index)("DA") = EmployeeTempDataView(0)("DA")
                    ObjDataView(index)("Conveyance") = EmployeeTempDataView(0)("Conveyance")
                    ObjDataView(index)("TDS") = EmployeeTempDataView(0)("TDS")
                    ObjDataView(index)("PF") = EmployeeTempDataView(0)("PF")
                    ObjDataView(index)("PT") = EmployeeTempDataView(0)("PT")
                    ObjDataView(index)("ESIC") = EmployeeTempDataView(0)("ESIC")
                    ObjDataView(index)("PaySlipRecordId") = EmployeeTempDataView(0)("PaySlipRecordId")
                    ' The Boolean lands in a String column as "True" or "False".
                    ' btn_recalculate_Click and the grid row check compare it in that text form.
                    ObjDataView(index)("IsFreezed") = CBool(EmployeeTempDataView(0)("IsFreezed"))
                    ObjDataView(index)("TotalOT") = EmployeeTempDataView(0)("TotalOT")
                    ObjDataView(index)("TotalLOP") = EmployeeTempDataView(0)("TotalLOP")
                    ' Example: Basic 10000, HRA 4000, DA 1000, Conveyance 800 and TotalOT 200 give
                    ' 16000. The deduction line below works the same way, e.g. TDS 500, PF 1200,
                    ' PT 200, ESIC 0 and TotalLOP 300 give 2200.
                    ObjDataView(index)("TotalEarning") = CDbl(ObjDataView(index)("Basic")) + CDbl(ObjDataView(index)("HRA")) + CDbl(ObjDataView(index)("DA")) + CDbl(ObjDataView(index)("Conveyance")) + CDbl(EmployeeTempDataView(0)("TotalOT"))
                    ObjDataView(index)("TotalDeduction") = CDbl(ObjDataView(index)("TDS")) + CDbl(ObjDataView(index)("PF")) + CDbl(ObjDataView(index)("PT")) + CDbl(ObjDataView(index)("ESIC")) + CDbl(EmployeeTempDataView(0)("TotalLOP"))

                    ' The payslip id is used to load the extra earning and deduction lines stored
                    ' with that payslip. Their amounts are added on top of the base totals.
                    Dim Payslipid As Integer = EmployeeTempDataView(0)("PaySlipRecordId")
                    Dim PayslipEarning As New DataView
                    Dim PayslipDeductable As New DataView
                    ' Both reads share ObjErr, so a failure in either is shown once. The loops
                    ' still run over whatever rows the views hold.
                    Manage.PayslipManagement.GetPaySlipDeductableListByPaySlipId(PayslipDeductable, Payslipid, ObjErr)
                    Manage.PayslipManagement.GetPaySlipEarningListByPaySlipId(PayslipEarning, Payslipid, ObjErr)
                    If ObjErr.Message <> "" Then
                        ShowMessage(ObjErr.Message)
                    End If
                    Dim EarningIndex As Integer = 0
                    While PayslipEarning.Count > EarningIndex
                        ObjDataView(index)("TotalEarning") = CDbl(ObjDataView(index)("TotalEarning")) + CDbl(PayslipEarning(EarningIndex)("Amount"))
                        EarningIndex = EarningIndex + 1
                    End While
                    Dim DeductionIndex As Integer = 0
                    While PayslipDeductable.Count > DeductionIndex
                        ObjDataView(index)("TotalDeduction") = CDbl(ObjDataView(index)("TotalDeduction")) + CDbl(PayslipDeductable(DeductionIndex)("Amount"))
                        DeductionIndex = DeductionIndex + 1
                    End While
                    ' Subtracting two String-column values relies on Visual Basic's late-bound
                    ' conversion to numbers. With one 500 earning line added to the example above,
                    ' 16500 - 2200 gives 14300.
                    ObjDataView(index)("NetSalary") = ObjDataView(index)("TotalEarning") - ObjDataView(index)("TotalDeduction")
                Else
                    ' With no payslip for this month, one is computed from the salary structure
                    ' and attendance, saved, and its figures are written into this row.
                    CreatePayslipRecord(ObjDataView, Employeeid, index)
                End If
                index = index + 1
            End While
        End If
    End Sub

    ''' <summary>
    ''' Builds one employee's payslip for the selected month from the latest effective salary
    ''' structure, attendance, auto-deduct loan repayments and approved reimbursements. It saves the
    ''' payslip with its detail lines and writes the figures into row RowIndex of ObjDataView.
    ''' </summary>
    Private Sub CreatePayslipRecord(ByRef ObjDataView As DataView, ByVal EmployeeId As Integer, ByVal RowIndex As Integer)
        Dim Absentdays As Double = 0
        Dim OTDuration As Integer = 0
        Dim LWOPDays As Double = 0

        Dim ObjErr As New Data.Common.ErrorObj
        Dim selectedmonthyear As Date = drp_Year.SelectedValue & " " & drp_Month.SelectedValue & " 1"
        ' Only structures effective on or before the first of the month qualify. Sorting by
        ' EffectiveDate descending below puts the most recent one in row 0.
        Dim filterexpresion As String = " EmployeeId=" & EmployeeId & " and EffectiveDate <= #" & selectedmonthyear.ToString("yyyy-MM-dd") & "# "
        Dim SalaryStructureDataView As New DataView
        Manage.SalaryStructureManagement.GetSalaryStructureListwithFilterExpression(SalaryStructureDataView, filterexpresion, CType(Session("LoginUser"), Data.Admin.User).CompanyIdList, ObjErr)
        If ObjErr.Message <> "" Then
            ShowMessage(ObjErr.Message)
        Else
            Dim SalaryStructureTempDataView As DataView = New DataView(SalaryStructureDataView.ToTable, "", "Effectivedate desc", DataViewRowState.CurrentRows)
            Dim ObjAddPaySlip As New Data.Master.PaySlip
            Dim SalaryStructureId As Integer = 0
            ' With no structure, the base amounts are zero and SalaryStructureId stays 0. The
            ' payslip is still saved, but no detail, loan or reimbursement lines are added.
            If SalaryStructureTempDataView.Count > 0 Then
                SalaryStructureId = SalaryStructureTempDataView(0)("SalaryStructureId")

                ObjAddPaySlip.Basic = Math.Round(CDbl(SalaryStructureTempDataView(0)("Basic")), 2)
                ObjAddPaySlip.HRA = Math.Round(CDbl(SalaryStructureTempDataView(0)("HRA")), 2)
                ObjAddPaySlip.DA = Math.Round(CDbl(SalaryStructureTempDataView(0)("DA")), 2)
                ObjAddPaySlip.Conveyance = Math.Round(CDbl(SalaryStructureTempDataView(0)("Conveyance")), 2)
                ObjAddPaySlip.ESIC = Math.Round(CDbl(SalaryStructureTempDataView(0)("ESIC")), 2)
                ObjAddPaySlip.ESICEmployerContribution = Math.Round(CDbl(SalaryStructureTempDataView(0)("ESICEmployerContribution")), 2)
                ObjAddPaySlip.TDS = Math.Round(CDbl(SalaryStructureTempDataView(0)("TDS")), 2)
                ObjAddPaySlip.PF = Math.Round(CDbl(SalaryStructureTempDataView(0)("PF")), 2)
                ObjAddPaySlip.PFEmployerContribution = Math.Round(CDbl(SalaryStructureTempDataView(0)("PFEmployerContribution")), 2)
                ObjAddPaySlip.PT = Math.Round(CDbl(SalaryStructureTempDataView(0)("PT")), 2)
                ObjAddPaySlip.OTPerHour = Math.Round(CDbl(SalaryStructureTempDataView(0)("OTPerHour")), 2)
                ObjAddPaySlip.LOPPerDay = Math.Round(CDbl(SalaryStructureTempDataView(0)("LOP")), 2)
                ' A fixed LOP is scaled by 31 over the days in the month. For example, LOP 1000 in
                ' a 28-day month gives 1000*31/28 = 1107.14 per day; in a 31-day month it is
                ' unchanged.
                If CBool(SalaryStructureTempDataView(0)("ISLOPFIXED")) Then
                    ObjAddPaySlip.LOPPerDay = Math.Round(CDbl((SalaryStructureTempDataView(0)("LOP") * 31) / (Date.DaysInMonth(selectedmonthyear.Year, selectedmonthyear.Month))), 2)
                End If
            Else
                ObjAddPaySlip.Basic = 0
                ObjAddPaySlip.HRA = 0
                ObjAddPaySlip.DA = 0
                ObjAddPaySlip.Conveyance = 0
                ObjAddPaySlip.ESIC = 0
                ObjAddPaySlip.TDS = 0
                ObjAddPaySlip.PF = 0
                ObjAddPaySlip.PT = 0
                ObjAddPaySlip.OTPerHour = 0
                ObjAddPaySlip.AbsentDays = 0.0
                ObjAddPaySlip.LOPPerDay = 0
            End If
            ' An attendance error exits before anything is saved, so that employee gets no payslip
            ' and the row's added columns stay empty.
            getAttendancedata(EmployeeId, Absentdays, OTDuration, LWOPDays, ObjErr)
            If ObjErr.Message <> "" Then
                ShowMessage(ObjErr.Message)
                Exit Sub
            End If
            If SalaryStructureTempDataView.Count > 0 Then
                ' Absent and LWOP days are summed. Each floating component is scaled by the share
                ' of the month not covered by those days; with none, nothing is scaled.
                Dim totalpaiddays As Double = Absentdays + LWOPDays
                If totalpaiddays > 0 Then
                    Dim noofdaysinmonth As String = Date.DaysInMonth(selectedmonthyear.Year, selectedmonthyear.Month)
                    If CBool(SalaryStructureTempDataView(0)("IsPFFloating")) Then
                        ' noofdaysinmonth is a String converted during the arithmetic. Example: PF
                        ' 1800 in a 30-day month with 3 absent and 2 LWOP days gives 1800*25/30 =
                        ' 1500.
                        ObjAddPaySlip.PF = Math.Round(ObjAddPaySlip.PF * ((noofdaysinmonth - totalpaiddays) / noofdaysinmonth), 2)
                        ObjAddPaySlip.PFEmployerContribution = Math.Round(ObjAddPaySlip.PFEmployerContribution * ((noofdaysinmonth - totalpaiddays) / noofdaysinmonth), 2)
                    End If
                    If CBool(SalaryStructureTempDataView(0)("IsESICFloating")) Then
                        ObjAddPaySlip.ESIC = Math.Round(ObjAddPaySlip.ESIC * ((noofdaysinmonth - totalpaiddays) / noofdaysinmonth), 2)
                        ObjAddPaySlip.ESICEmployerContribution = Math.Round(ObjAddPaySlip.ESICEmployerContribution * ((noofdaysinmonth - totalpaiddays) / noofdaysinmonth), 2)
                    End If
                    If CBool(SalaryStructureTempDataView(0)("IsPTFloating")) Then
                        ObjAddPaySlip.PT = Math.Round(ObjAddPaySlip.PT * ((noofdaysinmonth - totalpaiddays) / noofdaysinmonth), 2)
                    End If
                End If
            End If

            Dim datef As New Utilities.DateFormat
            ' OTDuration is handled as minutes, consistent with the division by 60 below.
            ObjAddPaySlip.OTHours = datef.ConvertMinuteToProperFormat(OTDuration)
            ObjAddPaySlip.IsFreezed = False
            ObjAddPaySlip.AbsentDays = Absentdays
            ObjAddPaySlip.LWOPDays = LWOPDays
            ' Example: 90 minutes at 120 per hour gives 90*(120/60) = 180.
            Dim totalOT As Double = OTDuration * (ObjAddPaySlip.OTPerHour / 60)
            ObjAddPaySlip.TotalOT = Math.Round(totalOT, 2)
            ' Example: 5 unpaid days at 1107.14 per day give a TotalLOP of 5535.70.
            Dim totalLOP As Double = (Absentdays + LWOPDays) * ObjAddPaySlip.LOPPerDay
            ObjAddPaySlip.TotalLOP = Math.Round(totalLOP, 2)

            ' The row totals are set before saving so that each detail line saved below can add to
            ' them. Until then they hold only the base amounts, OT and LOP.
            ObjDataView(RowIndex)("TotalOT") = Math.Round(CDbl(ObjAddPaySlip.TotalOT), 2)
            ObjDataView(RowIndex)("TotalLOP") = Math.Round(CDbl(ObjAddPaySlip.TotalLOP), 2)
            ObjDataView(RowIndex)("TotalEarning") = CDbl(ObjAddPaySlip.Basic) + CDbl(ObjAddPaySlip.HRA) + CDbl(ObjAddPaySlip.DA) + CDbl(ObjAddPaySlip.Conveyance) + CDbl(ObjAddPaySlip.TotalOT)
            ObjDataView(RowIndex)("TotalDeduction") = CDbl(ObjAddPaySlip.TDS) + CDbl(ObjAddPaySlip.PF) + CDbl(ObjAddPaySlip.PT) + CDbl(ObjAddPaySlip.ESIC) + CDbl(ObjAddPaySlip.TotalLOP)

            ' The payslip date is the first of the month, the same date LoadPayslipDetails filters
            ' on. The next load therefore finds this payslip instead of creating another.
            ObjAddPaySlip.PaySlipDate = selectedmonthyear.ToString("yyyy-MM-dd")
            ObjAddPaySlip.EmployeeId = EmployeeId
            Manage.PayslipManagement.AddPayslip(ObjAddPaySlip, ObjErr)
            If ObjErr.Message = "" Then
                Dim SalaryStructureEarning As New DataView
                Dim SalaryStructureDeductable As New DataView

                If SalaryStructureId <> 0 Then
                    ' Structure lines are copied onto the new payslip using PaySlipRecordId, read
                    ' from ObjAddPaySlip after AddPayslip returns.
                    Manage.SalaryStructureManagement.GetSalaryEarningListBySalaryStructureId(SalaryStructureEarning, SalaryStructureId, ObjErr)
                    Manage.SalaryStructureManagement.GetSalaryDeductableListBySalaryStructureId(SalaryStructureDeductable, SalaryStructureId, ObjErr)
                    Dim EarningIndex As Integer = 0
                    While SalaryStructureEarning.Count > EarningIndex
                        Dim ObjEarningdetail As New Data.Master.EarningDetails
                        ObjEarningdetail.PaySlipRecordId = ObjAddPaySlip.PaySlipRecordId
                        ObjEarningdetail.Amount = SalaryStructureEarning(EarningIndex)("Amount")
                        ObjEarningdetail.Remarks = SalaryStructureEarning(EarningIndex)("Remarks")
                        ObjEarningdetail.EarningType = SalaryStructureEarning(EarningIndex)("EarningType")

                        ' Each line uses its own LineErr, so one failed insert is reported without
                        ' stopping later lines. Only lines that saved count toward the row total.
                        Dim LineErr As New Data.Common.ErrorObj
                        Manage.PayslipManagement.AddPaySlipEarning(ObjEarningdetail, LineErr)
                        If LineErr.Message <> "" Then
                            ShowMessage(LineErr.Message)
                        Else
                            ObjDataView(RowIndex)("TotalEarning") = CDbl(ObjDataView(RowIndex)("TotalEarning")) + CDbl(SalaryStructureEarning(EarningIndex)("Amount"))
                        End If
                        EarningIndex = EarningIndex + 1
                    End While
                    Dim DeductionIndex As Integer = 0
                    While SalaryStructureDeductable.Count > DeductionIndex
                        Dim ObjDeductabledetail As New Data.Master.DeductableDetails
                        ObjDeductabledetail.PaySlipRecordId = ObjAddPaySlip.PaySlipRecordId
                        ObjDeductabledetail.Amount = SalaryStructureDeductable(DeductionIndex)("Amount")
                        ObjDeductabledetail.Remarks = SalaryStructureDeductable(DeductionIndex)("Remarks")
                        ObjDeductabledetail.DeductionType = SalaryStructureDeductable(DeductionIndex)("DeductionType")

                        Dim LineErr As New Data.Common.ErrorObj
                        Manage.PayslipManagement.AddPaySlipDeductable(ObjDeductabledetail, LineErr)
                        If LineErr.Message <> "" Then
                            ShowMessage(LineErr.Message)
                        Else
                            ObjDataView(RowIndex)("TotalDeduction") = CDbl(ObjDataView(RowIndex)("TotalDeduction")) + CDbl(SalaryStructureDeductable(DeductionIndex)("Amount"))
                        End If
                        DeductionIndex = DeductionIndex + 1
                    End While
                    Dim LoanDataView As New DataView
                    ' Month and year are compared as quoted text, so month 3 yields
                    ' RepaymentMonth='3'.
                    Dim LoanFiltertring As String = "EmployeeId=" & EmployeeId & " and RepaymentMonth='" & selectedmonthyear.Month & "' and RepaymentYear= '" & selectedmonthyear.Year & "'"
                    Manage.LoanRepaymentManagement.GetLoanRepaymentsWithFilterExpression(LoanDataView, LoanFiltertring, ObjErr)
                    If LoanDataView.Count > 0 Then
                        Dim LoanIndex As Integer = 0
                        While LoanDataView.Count > LoanIndex
                            Dim ObjDeductabledetail As New Data.Master.DeductableDetails
                            ObjDeductabledetail.PaySlipRecordId = ObjAddPaySlip.PaySlipRecordId
                            ObjDeductabledetail.Amount = LoanDataView(LoanIndex)("TotalAmount")
                            ObjDeductabledetail.Remarks = LoanDataView(LoanIndex)("Remarks")
                            ObjDeductabledetail.DeductionType = LoanDataView(LoanIndex)("LoanType")
                            ' Only auto-deduct repayments become deduction lines. TotalAmount is
                            ' the amount and LoanType the deduction type.
                            Dim IsAutoDeduct As Boolean = LoanDataView(LoanIndex)("IsAutoDeduct")
                            If IsAutoDeduct = True Then
                                Dim LineErr As New Data.Common.ErrorObj
                                Manage.PayslipManagement.AddPaySlipDeductable(ObjDeductabledetail, LineErr)
                                If LineErr.Message <> "" Then
                                    ShowMessage(LineErr.Message)
                                Else
                                    ObjDataView(RowIndex)("TotalDeduction") = CDbl(ObjDataView(RowIndex)("TotalDeduction")) + CDbl(LoanDataView(LoanIndex)("TotalAmount"))
                                End If
                            End If
                            LoanIndex = LoanIndex + 1
                        End While
                    End If

                    Dim ReimberserDataView As New DataView
                    ' The half-open range runs from the first of the selected month up to, but not
                    ' including, the first of the next month. Every day of the month is included
                    ' and none of the next.
                    Dim ReimberserFiltertring As String = "EmployeeId=" & EmployeeId & " and ReimbursementDate>= #" & selectedmonthyear.ToString("yyyy-MM-dd") & "# and ReimbursementDate < #" & DateAdd(DateInterval.Month, 1, selectedmonthyear).ToString("yyyy-MM-dd") & "#"

                    Manage.ReimbursementManagement.GetReimbursementList(ReimberserDataView, ReimberserFiltertring, CType(Session("LoginUser"), Data.Admin.User).CompanyIdList, ObjErr)
                    If ReimberserDataView.Count > 0 Then
                        Dim ReimbersmentIndex As Integer = 0
                        While ReimberserDataView.Count > ReimbersmentIndex
                            ' Only approved reimbursements become earning lines.
                            ' ReimbursementReason is used as the earning type.
                            If CBool(ReimberserDataView(ReimbersmentIndex)("IsApproved")) Then
                                Dim ObjEarningdetail As New Data.Master.EarningDetails
                                ObjEarningdetail.PaySlipRecordId = ObjAddPaySlip.PaySlipRecordId
                                ObjEarningdetail.Amount = ReimberserDataView(ReimbersmentIndex)("ReimbursementAmount")
                                ObjEarningdetail.Remarks = ReimberserDataView(ReimbersmentIndex)("Remarks")
                                ObjEarningdetail.EarningType = ReimberserDataView(ReimbersmentIndex)("ReimbursementReason")
                                Dim LineErr As New Data.Common.ErrorObj
                                Manage.PayslipManagement.AddPaySlipEarning(ObjEarningdetail, LineErr)
                                If LineErr.Message <> "" Then
                                    ShowMessage(LineErr.Message)
                                Else
                                    ObjDataView(RowIndex)("TotalEarning") = CDbl(ObjDataView(RowIndex)("TotalEarning")) + CDbl(ReimberserDataView(ReimbersmentIndex)("ReimbursementAmount"))
                                End If
                            End If
                            ReimbersmentIndex = ReimbersmentIndex + 1
                        End While
                    End If
                End If
                ' Base amounts come from the payslip object, including any pro-rated PF, ESIC and
                ' PT. NetSalary uses the totals after all saved lines.
                ObjDataView(RowIndex)("Basic") = ObjAddPaySlip.Basic
                ObjDataView(RowIndex)("HRA") = ObjAddPaySlip.HRA
                ObjDataView(RowIndex)("DA") = ObjAddPaySlip.DA
                ObjDataView(RowIndex)("Conveyance") = ObjAddPaySlip.Conveyance
                ObjDataView(RowIndex)("TDS") = ObjAddPaySlip.TDS
                ObjDataView(RowIndex)("PF") = ObjAddPaySlip.PF
                ObjDataView(RowIndex)("PT") = ObjAddPaySlip.PT
                ObjDataView(RowIndex)("ESIC") = ObjAddPaySlip.ESIC
                ObjDataView(RowIndex)("PaySlipRecordId") = ObjAddPaySlip.PaySlipRecordId
                ObjDataView(RowIndex)("NetSalary") = ObjDataView(RowIndex)("TotalEarning") - ObjDataView(RowIndex)("TotalDeduction")
                ' A new payslip starts unfrozen, so btn_recalculate_Click can replace it.
                ObjDataView(RowIndex)("IsFreezed") = False
            Else
                ShowMessage(ObjErr.Message)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sums the selected month's attendance for one employee. The ByRef outputs are reset to zero
    ''' first, so values passed in never carry over.
    ''' </summary>
    Private Sub getAttendancedata(ByVal EmployeeId As Integer, ByRef Absentdays As Double, ByRef OTDuration As Integer, ByRef LWoPDays As Double, ByRef objerr As Data.Common.ErrorObj)
        Dim index As Integer = 0
        Absentdays = 0
        OTDuration = 0
        LWoPDays = 0
        Dim StartDate As Date = drp_Year.SelectedValue & " " & drp_Month.SelectedValue & " 1"
        ' One month ahead, minus one day, gives the last day of the month, e.g. the 30th in a
        ' 30-day month.
        Dim Enddate As Date = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, StartDate))
        Dim AttendenceDataView As New DataView
        Dim filterexpression As String = ""
        filterexpression = "EmployeeId=" & EmployeeId

        Manage.AttendenceManagement.GetEmployeeAttendenceDetails(StartDate, Enddate, AttendenceDataView, CType(Session("LoginUser"), Data.Admin.User).CompanyIdList, filterexpression, CType(Session("LoginUser"), Data.Admin.User).AccessInvisible, objerr)
        While AttendenceDataView.Count <> index
            ' Leave counts toward LWOP only when its leave type's MarkedAs is "Absent";
            ' LeaveDuration is added as a Double. The leave type is looked up once for each leave
            ' row.
            If CBool(AttendenceDataView(index)("IsonLeave")) Then
                Dim ObjLeaveType As New Data.Master.LeaveType
                ObjLeaveType.LeaveTypeId = CInt(AttendenceDataView(index)("LeaveTypeId"))
                Manage.LeaveTypeManagement.GetLeaveTypeDetailsById(ObjLeaveType, objerr)
                If ObjLeaveType.MarkedAs = "Absent" Then
                    LWoPDays = LWoPDays + CDbl(AttendenceDataView(index)("LeaveDuration"))
                End If
            End If
            ' Absent and overtime values are added for every row, whether or not it is a leave
            ' row.
            Absentdays = Absentdays + CDbl(AttendenceDataView(index)("Absent"))
            OTDuration = OTDuration + CInt(AttendenceDataView(index)("overTime"))
            index = index + 1
        End While


    End Sub

    ''' <summary>
    ''' Builds the filter text shared by the employee and payslip reads. Every optional clause ends
    ''' with "and", and the fixed "EmployeeId &gt;0" closes the chain, so the text is well formed
    ''' even with no optional clause.
    ''' </summary>
    Public Function GenerateFilterExpression() As String
        Dim Filterexpression As String = ""
        ' 0 is the Id of the "All" record placed first in the company and category lists.
        If drp_Company.SelectedValue <> 0 Then
            Filterexpression = Filterexpression & " CompanyId=" & drp_Company.SelectedValue & " and "
        End If
        If drp_Category.SelectedValue <> 0 Then
            Filterexpression = Filterexpression & "  CategoryId= " & drp_Category.SelectedValue & " and "
        End If
        If drp_Status.Text <> "All" Then
            ' Single quotes are doubled so a value containing a quote stays inside its filter
            ' literal.
            Filterexpression = Filterexpression & " EmployeesStatus = '" + drp_Status.Text.Replace("'", "''") + "' And "
        End If
        If drp_EmploymentType.Text <> "All" Then
            Filterexpression = Filterexpression & " EmployementType = '" + drp_EmploymentType.Text.Replace("'", "''") + "' And "
        End If
        If drp_Designation.Text <> "All" Then
            Filterexpression = Filterexpression & " Designation = '" + drp_Designation.Text.Replace("'", "''") + "' And "
        End If
        If drp_Location.Text <> "All" Then
            Filterexpression = Filterexpression & " Location = '" + drp_Location.Text.Replace("'", "''") + "' And "
        End If

        Dim SelectedMonthAndYear As Date = drp_Year.SelectedValue & " " & drp_Month.SelectedValue & " 1"
        ' Employees must have joined on or before the first of the month, with DOR on or after it.
        ' Example result: "CompanyId=2 and EmployeesStatus = 'Working' And DOJ <= #yyyy-MM-dd# and
        ' DOR >= #yyyy-MM-dd# and EmployeeId >0".
        Filterexpression = Filterexpression & "DOJ <= #" & SelectedMonthAndYear.ToString("yyyy-MM-dd") & "# and DOR >= #" & SelectedMonthAndYear.ToString("yyyy-MM-dd") & "# and "
        Filterexpression = Filterexpression & " EmployeeId >0 "
        Return Filterexpression

    End Function

    Private Sub drp_category_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_Category.SelectedIndexChanged
        PopulateDataGrid()
    End Sub

    Private Sub drp_status_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_Status.SelectedIndexChanged
        PopulateDataGrid()
    End Sub

    Private Sub drp_designation_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_Designation.SelectedIndexChanged
        PopulateDataGrid()
    End Sub

    Private Sub drp_Company_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_Company.SelectedIndexChanged
        PopulateDataGrid()
    End Sub

    Private Sub drp_EmploymentType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_EmploymentType.SelectedIndexChanged
        PopulateDataGrid()
    End Sub

    Private Sub drp_Location_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_Location.SelectedIndexChanged
        PopulateDataGrid()
    End Sub

    Private Sub btn_Go_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Go.Click
        PopulateDataGrid()
    End Sub

    ''' <summary>
    ''' Recalculates each selected payslip that is not frozen by deleting it and creating it again
    ''' from current data, then reloads the grid.
    ''' </summary>
    Public Sub btn_recalculate_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' This is the table PopulateDataGrid stored on the previous request. CreatePayslipRecord
        ' writes into its rows, but the grid is later rebound from a fresh read.
        Dim ObjDataView As DataView = DirectCast(Me.ViewState("objdataview"), DataTable).DefaultView
        Dim ObjErr As New Data.Common.ErrorObj
        If dg_EmployeePayslip.SelectedRecords IsNot Nothing Then
            Dim Rowindex As Integer = 0
            While dg_EmployeePayslip.SelectedRecords.Count > Rowindex
                Dim selectedpayslip As Hashtable = dg_EmployeePayslip.SelectedRecords(Rowindex)
                Dim payslipid As Integer = selectedpayslip("PaySlipRecordId")
                Dim Employeeid As Integer = selectedpayslip("EmployeeId")
                ' Selected-record values arrive as text, and only the exact text "False"
                ' qualifies. Frozen rows are skipped without a message.
                Dim Isfreez As String = selectedpayslip("IsFreezed")
                If Isfreez = "False" Then
                    Manage.PayslipManagement.DeletePayslip(payslipid, ObjErr)
                    ' The first failed delete stops the loop. Payslips handled before it stay
                    ' recalculated, and the error is shown after the reload.
                    If ObjErr.Message <> "" Then
                        Exit While
                    End If
                    CreatePayslipRecord(ObjDataView, Employeeid, Rowindex)
                End If
                Rowindex = Rowindex + 1
            End While
            ' Rebinding replaces the working table, so the figures shown come from the saved
            ' payslips.
            PopulateDataGrid()
            If ObjErr.Message <> "" Then
                ShowMessage(ObjErr.Message)
            Else
                ShowMessage("Payslip Recalculated Successfully.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' JavaScriptStringEncode escapes quotes and backslashes so the message fits inside
    ''' alert('...'). All calls use the key "regJSval", and a startup script is not registered again
    ''' under a key already used, so only the first message in a request appears.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As String)
        Dim sScript As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        Page.RegisterStartupScript("regJSval", sScript)
    End Sub

    Protected Sub drp_Month_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_Month.SelectedIndexChanged
        PopulateDataGrid()
    End Sub

    Protected Sub drp_Year_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_Year.SelectedIndexChanged
        PopulateDataGrid()
    End Sub

    ''' <summary>
    ''' Freezes the selected payslips, then reloads so the grid shows their new state.
    ''' </summary>
    Public Sub btn_Freeze_Click(ByVal sender As Object, ByVal e As EventArgs)
        UpdatepaySlipFreezedStatus(True)
        PopulateDataGrid()
    End Sub

    Public Sub btn_UnFreeze_Click(ByVal sender As Object, ByVal e As EventArgs)
        UpdatepaySlipFreezedStatus(False)
        PopulateDataGrid()
    End Sub

    ''' <summary>
    ''' Deletes the payslip behind the grid record. The outcome is reported through the record's
    ''' "Error" field rather than an alert.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim ObjErr As New Data.Common.ErrorObj
        Dim payslipid As Integer = e.Record("PaySlipRecordId")
        Manage.PayslipManagement.DeletePayslip(payslipid, ObjErr)
        If ObjErr.Message <> "" Then
            e.Record("Error") = ObjErr.Message
        Else
            e.Record("Error") = "PaySlip Record Deleted Successfully. "
        End If
    End Sub

    ''' <summary>
    ''' Joins the selected PaySlipRecordId values into a comma list such as "12,15,20" and sets the
    ''' status of all of them in one call. With no selection, an empty string is still passed.
    ''' </summary>
    Private Sub UpdatepaySlipFreezedStatus(ByRef Status As Boolean)
        Dim IDs As String = ""
        Dim ObjErr As New Data.Common.ErrorObj
        If dg_EmployeePayslip.SelectedRecords IsNot Nothing Then
            For Each rs As Hashtable In dg_EmployeePayslip.SelectedRecords
                If IDs = "" Then
                    IDs = rs("PaySlipRecordId")
                Else
                    IDs = IDs & "," & rs("PaySlipRecordId")
                End If
            Next
        End If
        Manage.PayslipManagement.UpdatePayslipStatus(Status, IDs, ObjErr)
        If ObjErr.Message <> "" Then
            ShowMessage(ObjErr.Message)
        End If
    End Sub

    ''' <summary>
    ''' Cells are addressed by position in the grid's column order, so adding or reordering grid
    ''' columns shifts these positions. A row whose cell 20 reads "True" turns red with cells 21 and
    ''' 22 disabled; any other row is reset to black with those cells enabled.
    ''' </summary>
    Protected Sub dg_EmployeePayslip_RowDataBound(ByVal sender As Object, ByVal e As Obout.Grid.GridRowEventArgs) Handles dg_EmployeePayslip.RowDataBound
        If e.Row.RowType = Obout.Grid.GridRowType.DataRow Then
            If e.Row.Cells(20).Text = "True" Then
                e.Row.ForeColor = Drawing.Color.Red
                e.Row.Cells(21).Enabled = False
                e.Row.Cells(22).Enabled = False
            Else
                e.Row.ForeColor = Drawing.Color.Black
                e.Row.Cells(21).Enabled = True
                e.Row.Cells(22).Enabled = True
            End If
        End If

    End Sub
End Class
