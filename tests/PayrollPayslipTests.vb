Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The payslips (014): the month's list (PayRoll/EmployeePayslip.aspx), which makes the payslips an
''' employee lacks from the salary structure, the attendance, the loan repayments and the
''' reimbursements, and recalculates, freezes, unfreezes and deletes them; and a payslip's form
''' (PayRoll/AddOrUpdateEmployeePaySlip.aspx) with its earning and deduction lines. Each test filters
''' the list by its employee's designation and takes a month of 2025 of its own.
''' </summary>
Public Class PayrollPayslipTests

    ''' <summary>An employee with a structure from 2025 on: Basic 10000, HRA 4000, TDS 300.</summary>
    Private Shared ReadOnly objEmployee As New Lazy(Of Employee)(
        Function()
            Dim objNew As Employee = MakePayrollEmployee()
            AddStructure(New SalaryStructure With {.EmployeeId = objNew.EmployeeId, .EffectiveDate = New Date(2025, 1, 1), .Basic = 10000, .HRA = 4000, .TDS = 300, .TDSApplicable = True})
            Return objNew
        End Function)

#Region "The month's list"

    <Fact>
    Public Sub List_ShowsTheMonthsPayslipsOfTheEmployeesTheFiltersChoose()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 1)

        Assert.Equal({objEmployee.Value.EmployeeCode, objEmployee.Value.EmployeeName}, PayslipCells(objClient).Take(2).ToArray())
        Assert.Equal({"10000", "4000", "0", "0", "0", "14000", "300", "0", "0", "0", "0", "300", "13700", "False"}, PayslipCells(objClient).Skip(5).ToArray())
        Assert.Equal(1, Regex.Matches(objClient.Html, "name=""dg_EmployeePayslip\$sel""").Count)
    End Sub

    ''' <summary>
    ''' A missing payslip is made from the latest structure in force (its lines too), the month's
    ''' absences (the floating PF is prorated) and overtime, the month's auto-deducted loan
    ''' repayments and approved reimbursements.
    ''' </summary>
    <Fact>
    Public Sub List_MakesTheMissingPayslipFromStructureAttendanceLoansAndReimbursements()
        Dim objNew As Employee = MakePayrollEmployee()
        AddStructure(New SalaryStructure With {.EmployeeId = objNew.EmployeeId, .EffectiveDate = New Date(2024, 1, 1), .Basic = 1})
        Dim intStructureId As Integer = AddStructure(New SalaryStructure With {.EmployeeId = objNew.EmployeeId, .EffectiveDate = New Date(2025, 2, 1), .Basic = 20000, .HRA = 8000, .DA = 2000,
            .Conveyance = 1000, .PF = 1800, .PFEmployerContribution = 1800, .PFApplicable = True, .IsPFFloating = True, .PT = 200, .PTApplicable = True, .TDS = 500, .TDSApplicable = True,
            .OTPerHour = 120, .OTApplicable = True, .LOPPerHour = 600, .LOPApplicable = True})
        AddStructure(New SalaryStructure With {.EmployeeId = objNew.EmployeeId, .EffectiveDate = New Date(2025, 4, 1), .Basic = 2})
        SalaryStructureManagement.AddSalaryEarning(New EarningDetails With {.SalaryStructureId = intStructureId, .EarningType = "Bonus", .Amount = 1000}, New ErrorObj)
        SalaryStructureManagement.AddSalaryDeductable(New DeductableDetails With {.SalaryStructureId = intStructureId, .DeductionType = "Canteen", .Amount = 300}, New ErrorObj)
        For Each dtAbsent As Date In {New Date(2025, 3, 4), New Date(2025, 3, 5)}
            DatabaseConnection.ExecuteNonQuery("INSERT INTO AttendanceLogs (AttendanceDate, EmployeeId, Absent, Status) VALUES (@Date, @EmployeeId, 1, 'Absent')", "@Date", dtAbsent, "@EmployeeId", objNew.EmployeeId)
        Next
        DatabaseConnection.ExecuteNonQuery("INSERT INTO AttendanceLogs (AttendanceDate, EmployeeId, Present, OverTime, Status) VALUES (@Date, @EmployeeId, 1, 90, 'Present')", "@Date", New Date(2025, 3, 6), "@EmployeeId", objNew.EmployeeId)
        Dim objLoan As New Loan With {.EmployeeId = objNew.EmployeeId, .LoanType = "Vehicle", .LoanDate = New Date(2025, 1, 10), .LoanAmount = 10000, .TotalAmount = 10000}
        LoanManagement.AddLoan(objLoan, New ErrorObj)
        LoanRepaymentManagement.AddLoanRepayment(New LoanRepayment With {.LoanId = objLoan.LoanId, .RepaymentMonth = 3, .RepaymentYear = 2025, .TotalAmount = 2500, .IsAutoDeduct = True}, New ErrorObj)
        LoanRepaymentManagement.AddLoanRepayment(New LoanRepayment With {.LoanId = objLoan.LoanId, .RepaymentMonth = 3, .RepaymentYear = 2025, .TotalAmount = 700}, New ErrorObj)
        For Each objReimbursement As Reimbursement In {New Reimbursement With {.ReimbursementDate = New Date(2025, 3, 15), .ReimbursementAmount = 450, .ReimbursementReason = "Fuel", .IsApproved = True},
                New Reimbursement With {.ReimbursementDate = New Date(2025, 3, 16), .ReimbursementAmount = 999, .ReimbursementReason = "Hotel"},
                New Reimbursement With {.ReimbursementDate = New Date(2025, 4, 1), .ReimbursementAmount = 111, .ReimbursementReason = "Meal", .IsApproved = True}}
            objReimbursement.EmployeeId = objNew.EmployeeId
            ReimbursementManagement.AddReimbursement(objReimbursement, New ErrorObj)
        Next

        Dim objClient As SiteClient = OpenMonth(objNew, 3)

        ' Earnings 20000+8000+2000+1000, OT 90 min at 120 an hour, Bonus 1000, Fuel 450; deductions TDS
        ' 500, PF 1800*29/31, PT 200, LOP 2 days at 600, Canteen 300, the loan's 2500.
        Assert.Equal({"20000", "8000", "2000", "1000", "180", "32630", "500", "1683.87", "200", "0", "1200", "6383.87", "26246.13", "False"}, PayslipCells(objClient).Skip(5).ToArray())
        Dim objPaySlip As PaySlip = LoadPaySlip(PaySlipId(objClient))
        Assert.Equal({2, 0, 600, 1683.87}, {objPaySlip.AbsentDays, objPaySlip.LWOPDays, objPaySlip.LOPPerDay, objPaySlip.PFEmployerContribution})
        Assert.Equal("1:30", objPaySlip.OTHours)
        OpenPaySlip(objClient)
        Assert.Equal({"Bonus|1000", "Fuel|450"}, Lines(objClient, "Dg_Earnings"))
        Assert.Equal({"Canteen|300", "Vehicle|2500"}, Lines(objClient, "Dg_Deductions"))
    End Sub

    ''' <summary>The part of a day on leave of a type marked Absent is leave without pay, lost as an absent day is; a paid leave is not.</summary>
    <Fact>
    Public Sub List_CountsLeaveMarkedAbsentAsLossOfPay()
        Dim objNew As Employee = MakePayrollEmployee()
        AddStructure(New SalaryStructure With {.EmployeeId = objNew.EmployeeId, .EffectiveDate = New Date(2025, 1, 1), .Basic = 12000, .LOPPerHour = 400, .LOPApplicable = True})
        Dim arrLeaveTypes As New List(Of Integer)
        For Each strMarkedAs As String In {"Absent", "Present"}
            Dim objLeaveType As New LeaveType With {.LeaveTypeSName = UniqueName("L").Substring(0, 6), .LeaveTypeFName = UniqueName("Leave "), .MarkedAs = strMarkedAs}
            LeaveTypeManagement.AddLeaveType(objLeaveType, New ErrorObj)
            arrLeaveTypes.Add(objLeaveType.LeaveTypeId)
        Next
        For Each objLeave As Object() In {New Object() {2, arrLeaveTypes(0), 1}, New Object() {3, arrLeaveTypes(0), 0.5}, New Object() {4, arrLeaveTypes(1), 1}}
            DatabaseConnection.ExecuteNonQuery("INSERT INTO AttendanceLogs (AttendanceDate, EmployeeId, IsOnLeave, LeaveTypeId, LeaveDuration, Status) VALUES (@Date, @EmployeeId, -1, @LeaveTypeId, @LeaveDuration, 'Leave')",
                "@Date", New Date(2025, 6, CInt(objLeave(0))), "@EmployeeId", objNew.EmployeeId, "@LeaveTypeId", objLeave(1), "@LeaveDuration", objLeave(2))
        Next

        Dim objClient As SiteClient = OpenMonth(objNew, 6)

        Assert.Equal({"600", "600", "11400"}, PayslipCells(objClient).Skip(15).Take(3).ToArray())
        Assert.Equal({0, 1.5}, {LoadPaySlip(PaySlipId(objClient)).AbsentDays, LoadPaySlip(PaySlipId(objClient)).LWOPDays})
    End Sub

    ''' <summary>Recalculating makes the selected payslip again from the structure as it is now.</summary>
    <Fact>
    Public Sub Recalculate_MakesTheSelectedPayslipAgain()
        Dim objNew As Employee = MakePayrollEmployee()
        Dim intStructureId As Integer = AddStructure(New SalaryStructure With {.EmployeeId = objNew.EmployeeId, .EffectiveDate = New Date(2025, 1, 1), .Basic = 9000})
        Dim objClient As SiteClient = OpenMonth(objNew, 2)
        Dim objStructure As New SalaryStructure With {.SalaryStructureId = intStructureId, .EmployeeId = objNew.EmployeeId, .EffectiveDate = New Date(2025, 1, 1), .Basic = 9500}
        SalaryStructureManagement.UpdateSalaryStructure(objStructure, New ErrorObj)

        PostSelected(objClient, "btn_recalculate")

        Assert.Contains("alert('Payslip Recalculated Successfully.')", objClient.Html)
        Assert.Equal("9500", PayslipCells(objClient)(5))
    End Sub

    <Fact>
    Public Sub Freeze_MarksTheSelectedPayslipsFrozen()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 3)

        PostSelected(objClient, "btn_Freeze")

        Assert.True(LoadPaySlip(PaySlipId(objClient)).IsFreezed)
        Assert.Equal("True", PayslipCells(objClient).Last())
        Assert.StartsWith("<tr style=""color:Red;", PayslipRow(objClient))
    End Sub

    <Fact>
    Public Sub Unfreeze_MarksTheSelectedPayslipsOpen()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 4)
        PostSelected(objClient, "btn_Freeze")

        PostSelected(objClient, "btn_UnFreeze")

        Assert.False(LoadPaySlip(PaySlipId(objClient)).IsFreezed)
        Assert.Equal("False", PayslipCells(objClient).Last())
    End Sub

    ''' <summary>The list makes the deleted payslip again from the structure, without the lines added to it.</summary>
    <Fact>
    Public Sub Delete_RemovesThePayslip()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 5)
        Dim intPaySlipId As Integer = PaySlipId(objClient)
        PayslipManagement.AddPaySlipEarning(New EarningDetails With {.PaySlipRecordId = intPaySlipId, .EarningType = "Arrears", .Amount = 5000}, New ErrorObj)

        objClient.PostBack("dg_EmployeePayslip", "__EVENTARGUMENT", "Delete:0")

        Assert.Equal("PaySlip Record Deleted Successfully.", GridMessage(objClient).Trim())
        Dim objError As New ErrorObj
        PayslipManagement.GetPayslipDetailsById(New PaySlip With {.PaySlipRecordId = intPaySlipId}, objError)
        Assert.NotEqual("", objError.Message)
        Assert.NotEqual(intPaySlipId, PaySlipId(objClient))
        Assert.Equal("14000", PayslipCells(objClient)(10))
    End Sub

#End Region

#Region "A payslip's form"

    <Fact>
    Public Sub View_ShowsThePayslipWithItsLinesAndNetPay()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 6)
        Dim objPaySlip As PaySlip = LoadPaySlip(PaySlipId(objClient))
        objPaySlip.OTHours = "02:45"
        objPaySlip.TotalOT = 250.5
        PayslipManagement.UpdatePayslip(objPaySlip, New ErrorObj)
        PayslipManagement.AddPaySlipEarning(New EarningDetails With {.PaySlipRecordId = objPaySlip.PaySlipRecordId, .EarningType = "Arrears", .Amount = 700}, New ErrorObj)

        OpenPaySlip(objClient)

        Assert.Equal(objEmployee.Value.EmployeeCode & ":" & objEmployee.Value.EmployeeName, objClient.Text("lbl_EmployeeCode"))
        Assert.Equal({"6", "2025", "02", "45"}, {SelectedOption(objClient, "drp_EffectiveDateMonth"), SelectedOption(objClient, "drp_EffectiveDateYear"), SelectedOption(objClient, "drp_Hour"), SelectedOption(objClient, "drp_Minuts")})
        Assert.Equal({"10000", "4000", "300"}, {objClient.InputValue("txt_Basic"), objClient.InputValue("txt_HRA"), objClient.InputValue("txt_TDS")})
        Assert.Equal({"Arrears|700"}, Lines(objClient, "Dg_Earnings"))
        ' The page sums 10000+4000+250.5+700 and 300, keeping the fraction.
        Assert.Equal({"14950.5", "300", "14650.5"}, {objClient.InputValue("txt_TotalEarning"), objClient.InputValue("txt_TotalDeductions"), objClient.InputValue("txt_NetPay")})
    End Sub

    <Fact>
    Public Sub Update_SavesTheFormOverThePayslip()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 7)
        OpenPaySlip(objClient)

        objClient.PostBack("", "txt_Basic", "11000", "txt_PF", "900", "drp_Hour", "03", "drp_Minuts", "15", "txt_AbsentDays", "1", "txt_TotalLOP", "350",
            "chk_IsFreezed", "on", "btn_Update", "Update")

        Assert.Contains("alert('PaySlip Updated Successfully.')", objClient.Html)
        Dim objPaySlip As PaySlip = LoadPaySlip(PaySlipIdOf(objClient))
        Assert.Equal({11000, 900, 1, 350}, {objPaySlip.Basic, objPaySlip.PF, objPaySlip.AbsentDays, objPaySlip.TotalLOP})
        Assert.Equal({"03:15", "2025-07-01"}, {objPaySlip.OTHours, objPaySlip.PaySlipDate})
        Assert.True(objPaySlip.IsFreezed)
        Assert.Equal("13450", objClient.InputValue("txt_NetPay"))
    End Sub

    <Fact>
    Public Sub AddEarning_ListsItOnThePayslip()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 8)
        OpenPaySlip(objClient)
        Dim strType As String = UniqueName("Arrears")

        SaveLine(objClient, "Earning", "0", strType, "800")

        Assert.Equal("Employee Earning Added  Successfully.", GridMessage(objClient))
        Assert.Equal({strType & "|800"}, Lines(objClient, "Dg_Earnings"))
    End Sub

    <Fact>
    Public Sub EditEarning_SavesTheFormOverIt()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 9)
        PayslipManagement.AddPaySlipEarning(New EarningDetails With {.PaySlipRecordId = PaySlipId(objClient), .EarningType = "Arrears", .Amount = 700}, New ErrorObj)
        OpenPaySlip(objClient)

        SaveLine(objClient, "Earning", LineId(objClient, "Arrears"), "Incentive", "950")

        Assert.Equal("Employee Earning Updated Successfully.", GridMessage(objClient))
        Assert.Equal({"Incentive|950"}, Lines(objClient, "Dg_Earnings"))
    End Sub

    <Fact>
    Public Sub AddDeduction_ListsItOnThePayslip()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 10)
        OpenPaySlip(objClient)
        Dim strType As String = UniqueName("Advance")

        SaveLine(objClient, "Deduction", "0", strType, "1200")

        Assert.Equal("Employee Deduction Added  Successfully.", GridMessage(objClient))
        Assert.Equal({strType & "|1200"}, Lines(objClient, "Dg_Deductions"))
    End Sub

    <Fact>
    Public Sub EditDeduction_SavesTheFormOverIt()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 11)
        PayslipManagement.AddPaySlipDeductable(New DeductableDetails With {.PaySlipRecordId = PaySlipId(objClient), .DeductionType = "Canteen", .Amount = 300}, New ErrorObj)
        OpenPaySlip(objClient)

        SaveLine(objClient, "Deduction", LineId(objClient, "Canteen"), "Transport", "250")

        Assert.Equal("Employee Deduction Updated  Successfully.", GridMessage(objClient))
        Assert.Equal({"Transport|250"}, Lines(objClient, "Dg_Deductions"))
    End Sub

    <Fact>
    Public Sub DeleteEarning_RemovesItFromThePayslip()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 12)
        PayslipManagement.AddPaySlipEarning(New EarningDetails With {.PaySlipRecordId = PaySlipId(objClient), .EarningType = "Arrears", .Amount = 700}, New ErrorObj)
        OpenPaySlip(objClient)

        objClient.PostBack("Dg_Earnings", "Hdn_TypeName", "Earning", "Hdn_TypeId", LineId(objClient, "Arrears"), "__EVENTARGUMENT", "Delete:0")

        Assert.Equal("Earning Deleted Successfully.", GridMessage(objClient).Trim())
        Assert.Empty(Lines(objClient, "Dg_Earnings"))
    End Sub

    <Fact>
    Public Sub DeleteDeduction_RemovesItFromThePayslip()
        Dim objClient As SiteClient = OpenMonth(objEmployee.Value, 2)
        PayslipManagement.AddPaySlipDeductable(New DeductableDetails With {.PaySlipRecordId = PaySlipId(objClient), .DeductionType = "Canteen", .Amount = 300}, New ErrorObj)
        OpenPaySlip(objClient)

        objClient.PostBack("Dg_Deductions", "Hdn_TypeName", "Deduction", "Hdn_TypeId", LineId(objClient, "Canteen"), "__EVENTARGUMENT", "Delete:0")

        Assert.Equal("Deduction Deleted Successfully.", GridMessage(objClient).Trim())
        Assert.Empty(Lines(objClient, "Dg_Deductions"))
    End Sub

#End Region

#Region "Rules"

    ''' <summary>A frozen payslip is left as it is by a recalculation, and its row's Edit and Delete are disabled.</summary>
    <Fact>
    Public Sub Recalculate_LeavesAFrozenPayslipAsItIs()
        Dim objNew As Employee = MakePayrollEmployee()
        Dim intStructureId As Integer = AddStructure(New SalaryStructure With {.EmployeeId = objNew.EmployeeId, .EffectiveDate = New Date(2025, 1, 1), .Basic = 9000})
        Dim objClient As SiteClient = OpenMonth(objNew, 2)
        Dim intPaySlipId As Integer = PaySlipId(objClient)
        PostSelected(objClient, "btn_Freeze")
        SalaryStructureManagement.UpdateSalaryStructure(New SalaryStructure With {.SalaryStructureId = intStructureId, .EmployeeId = objNew.EmployeeId, .EffectiveDate = New Date(2025, 1, 1), .Basic = 9500}, New ErrorObj)

        PostSelected(objClient, "btn_recalculate")

        Assert.Equal({intPaySlipId, 9000}, {PaySlipId(objClient), LoadPaySlip(intPaySlipId).Basic})
        Assert.Equal(2, Regex.Matches(PayslipRow(objClient), "<td disabled=""disabled"">").Count)
    End Sub

    ''' <summary>An employee with no structure in force gets a payslip of nothing; one who resigned before the month is not listed.</summary>
    <Fact>
    Public Sub List_OfEmployeesWithoutStructureOrResigned()
        Dim objNew As Employee = MakePayrollEmployee()
        AddStructure(New SalaryStructure With {.EmployeeId = objNew.EmployeeId, .EffectiveDate = New Date(2025, 6, 1), .Basic = 9000})

        Dim objResigned As Employee = MakePayrollEmployee(New Date(2025, 4, 30))

        Dim objClient As SiteClient = OpenMonth(objNew, 5)
        Assert.Equal({"0", "0", "0", "0", "0", "0", "0", "0", "0", "0", "0", "0", "0", "False"}, PayslipCells(objClient).Skip(5).ToArray())

        objClient.PostBack("", "drp_Designation", objResigned.Designation, "drp_Status", "Resigned")
        Assert.Null(PayslipRow(objClient))
    End Sub

    <Fact>
    Public Sub PayrollPages_WithoutPayrollManagement_AreRefused()
        Dim objClient As SiteClient = UserMain(39)
        For Each strPage As String In {"/PayRoll/EmployeePayslip.aspx", "/PayRoll/AddOrUpdateEmployeePaySlip.aspx?PaySlipRecordId=1", "/PayRoll/EmployeesPayDetails.aspx",
                "/Manage/EmployeePayDetails.aspx?EmployeeId=1", "/Manage/EmployeeSalaryStructure.aspx?SalaryStructureId=0", "/PayRoll/PayRollFormulaSettings.aspx",
                "/PayRoll/LoanRepayment.aspx?LoanId=1", "/PayRoll/Reimbrusment.aspx"}
            objClient.Get("/Main.aspx")
            objClient.Get(strPage)
            Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        Next
        ' The leftover salary structure page has no gate and binds nothing.
        objClient.Get("/PayRoll/SalaryStructure.aspx")
        Assert.Contains("No records to display.", objClient.Html)
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>A working employee with a designation of its own, made through the library (resigned on dtResigned when given).</summary>
    Private Shared Function MakePayrollEmployee(Optional ByVal dtResigned As Date = Nothing) As Employee
        Dim strCode As String = UniqueName("P")
        Dim objNew As New Employee With {.EmployeeName = "Employee " & strCode, .EmployeeCode = strCode, .DeviceCode = strCode, .Designation = UniqueName("Designation"),
            .Status = If(dtResigned = Nothing, "Working", "Resigned"), .DOJ = New Date(2020, 1, 1), .DOR = dtResigned}
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(objNew, objError)
        Assert.Equal("", objError.Message)
        Return objNew
    End Function

    Private Shared Function AddStructure(ByVal objStructure As SalaryStructure) As Integer
        Dim objError As New ErrorObj
        SalaryStructureManagement.AddSalaryStructure(objStructure, objError)
        Assert.Equal("", objError.Message)
        Return objStructure.SalaryStructureId
    End Function

    ''' <summary>The payslips of the month of 2025, opened from the menu, listing the employee's designation.</summary>
    Private Function OpenMonth(ByVal objOf As Employee, ByVal intMonth As Integer) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/PayRoll/EmployeePayslip.aspx")
        Assert.EndsWith("/PayRoll/EmployeePayslip.aspx", objClient.Url.AbsolutePath)
        objClient.PostBack("", "drp_Month", CStr(intMonth), "drp_Year", "2025", "drp_Designation", objOf.Designation, "btn_Go", "Go")
        Return objClient
    End Function

    Private Function PayslipRow(ByVal objClient As SiteClient) As String
        Return RowWith(objClient, "dg_EmployeePayslip$sel")
    End Function

    ''' <summary>The row's cells: code, name, company, department, designation, then Basic to Net Salary and Freezed.</summary>
    Private Function PayslipCells(ByVal objClient As SiteClient) As String()
        Return Cells(PayslipRow(objClient)).Take(19).ToArray()
    End Function

    Private Function PaySlipId(ByVal objClient As SiteClient) As Integer
        Return CInt(Regex.Match(PayslipRow(objClient), "PaySlipRecordId=(\d+)").Groups(1).Value)
    End Function

    ''' <summary>Checks the row's box and clicks the menu's link (a server anchor).</summary>
    Private Sub PostSelected(ByVal objClient As SiteClient, ByVal strAnchor As String)
        objClient.PostBack(strAnchor, "dg_EmployeePayslip$sel", "0")
    End Sub

    Private Function LoadPaySlip(ByVal intId As Integer) As PaySlip
        Dim objPaySlip As New PaySlip With {.PaySlipRecordId = intId}
        Dim objError As New ErrorObj
        PayslipManagement.GetPayslipDetailsById(objPaySlip, objError)
        Assert.Equal("", objError.Message)
        Return objPaySlip
    End Function

    ''' <summary>Follows the row's Edit link to the payslip's form.</summary>
    Private Sub OpenPaySlip(ByVal objClient As SiteClient)
        objClient.Get("/PayRoll/" & WebUtility.HtmlDecode(Regex.Match(PayslipRow(objClient), "href=""(AddOrUpdateEmployeePaySlip[^""]*)""").Groups(1).Value))
        Assert.EndsWith("/PayRoll/AddOrUpdateEmployeePaySlip.aspx", objClient.Url.AbsolutePath)
    End Sub

    Private Function PaySlipIdOf(ByVal objClient As SiteClient) As Integer
        Return CInt(Regex.Match(objClient.Url.Query, "PaySlipRecordId=(\d+)").Groups(1).Value)
    End Function

    ''' <summary>The lines of a payslip grid: type|amount.</summary>
    Private Function Lines(ByVal objClient As SiteClient, ByVal strGrid As String) As String()
        Dim strTable As String = Regex.Match(objClient.Html.Substring(objClient.Html.IndexOf("id=""" & strGrid & """")), "<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr>(?:(?!</tr>).)*data-id=(?:(?!</tr>).)*</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) String.Join("|", Cells(m.Value).Take(2))).ToArray()
    End Function

    Private Function LineId(ByVal objClient As SiteClient, ByVal strType As String) As String
        Return Regex.Match(RowWith(objClient, "data-type=""" & strType & """"), "data-id=""(\d+)""").Groups(1).Value
    End Function

    ''' <summary>
    ''' Fills an earning's or a deduction's form and presses Save: its script copies the type box's
    ''' text into the grid's record (TypeText) and posts that grid's Insert; strId "0" adds a line.
    ''' </summary>
    Private Sub SaveLine(ByVal objClient As SiteClient, ByVal strTypeName As String, ByVal strId As String, ByVal strType As String, ByVal strAmount As String)
        Dim strPrefix As String = If(strTypeName = "Earning", "", "Deduction")
        Dim strGrid As String = If(strTypeName = "Earning", "Dg_Earnings", "Dg_Deductions")
        objClient.PostBack(strGrid, "Hdn_TypeName", strTypeName, "Hdn_TypeId", strId, "drp_" & strTypeName & "Type", strType, "txt_" & strPrefix & "Amount", strAmount,
            strGrid & "$TypeText", strType, "__EVENTARGUMENT", "Insert")
    End Sub

#End Region

End Class
