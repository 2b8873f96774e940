Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The payroll reports of 004: loans, reimbursements and the yearly summary
''' (Reports/LoanOrReimbrusment.aspx?Id=1..3), the pay slip form (Reports/GeneratePaySlip.aspx) and
''' the month's statements and pay slips of Reports/SummaryReport.aspx (Id 6 to 16). They read what
''' the payroll pages store; each test makes its employee and its data through the library, in 2023.
''' </summary>
Public Class PayrollReportTests

#Region "Loans and reimbursements"

    <Fact>
    Public Sub Open_SetsEachReportsTitleAndDefaultRange()
        Dim objClient As SiteClient = OpenReport("/Reports/LoanOrReimbrusment.aspx?Id=1")
        Dim dtEnd As Date = New Date(Today.Year, Today.Month, 1).AddMonths(1).AddDays(-1)
        Assert.Contains("Loan Details Report", objClient.Html)
        Assert.Equal({"1", CStr(Today.Month), CStr(dtEnd.Day)}, {SelectedOption(objClient, "Drp_FromDateDD"), SelectedOption(objClient, "Drp_FromDateMM"), SelectedOption(objClient, "Drp_ToDateDD")})

        objClient = OpenReport("/Reports/LoanOrReimbrusment.aspx?Id=3")
        Assert.Contains("Payroll Yearly Summary Report", objClient.Html)
        Assert.Equal({"1", "1", CStr(Today.Year - 1), "31", "12", CStr(Today.Year - 1)}, {"Drp_FromDateDD", "Drp_FromDateMM", "Drp_FromDateYYYY", "Drp_ToDateDD", "Drp_ToDateMM", "Drp_ToDateYYYY"}.Select(Function(strId) SelectedOption(objClient, strId)).ToArray())
    End Sub

    ''' <summary>The amount paid counts the auto-deducted repayments up to the To month only.</summary>
    <Fact>
    Public Sub LoanDetailsReport_ListsTheLoansOfTheRangeWithWhatIsPaidByTheToMonth()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ln"), "pass")
        Dim objLoan As New Loan With {.EmployeeId = objEmployee.EmployeeId, .LoanType = "Vehicle", .LoanDate = #2/10/2023#, .LoanAmount = 10000, .InterestRate = 10, .TotalAmount = 11000}
        LoanManagement.AddLoan(objLoan, New ErrorObj)
        For Each objRepayment As LoanRepayment In {New LoanRepayment With {.RepaymentMonth = 3, .RepaymentYear = 2023, .TotalAmount = 1000, .IsAutoDeduct = True},
                New LoanRepayment With {.RepaymentMonth = 3, .RepaymentYear = 2023, .TotalAmount = 500}, New LoanRepayment With {.RepaymentMonth = 5, .RepaymentYear = 2023, .TotalAmount = 2000, .IsAutoDeduct = True}}
            objRepayment.LoanId = objLoan.LoanId
            LoanRepaymentManagement.AddLoanRepayment(objRepayment, New ErrorObj)
        Next
        Dim objClient As SiteClient = OpenReport("/Reports/LoanOrReimbrusment.aspx?Id=1")

        objClient.PostBack("", Fields(#2/1/2023#, #4/30/2023#, objEmployee.EmployeeCode))

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "PayrollDetails_LoanDetails").Single()
        Assert.Equal({"Vehicle", "10 Feb 2023", "10000", "10% (P.a.)", "11000", "1000", "10000"}, {"LoanType", "LoanDate", "LoanAmount", "InterestRate", "PrincipalAmount", "AmountPaid", "BalanceAmount"}.Select(Function(k) drRow(k)).ToArray())
        Assert.Contains("<h3>Loan Detailed Report</h3>", objClient.Html)
    End Sub

    <Fact>
    Public Sub ReimbursementDetailsReport_ListsTheReimbursementsOfTheRange()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("rb"), "pass")
        For Each objReimbursement As Reimbursement In {New Reimbursement With {.ReimbursementDate = #3/15/2023#, .ReimbursementAmount = 450.5, .ReimbursementReason = "Fuel", .IsApproved = True, .Remarks = "trip"},
                New Reimbursement With {.ReimbursementDate = #5/15/2023#, .ReimbursementAmount = 99, .ReimbursementReason = "Hotel"}}
            objReimbursement.EmployeeId = objEmployee.EmployeeId
            ReimbursementManagement.AddReimbursement(objReimbursement, New ErrorObj)
        Next
        Dim objClient As SiteClient = OpenReport("/Reports/LoanOrReimbrusment.aspx?Id=2")

        objClient.PostBack("", Fields(#3/1/2023#, #3/31/2023#, objEmployee.EmployeeCode))

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "PayrollDetails_ReimbursementDetails").Single()
        Assert.Equal({"Fuel", "15 Mar 2023", "True", "trip", "450.5"}, {"ReimbursementReason", "ReimbursementDate", "IsApproved", "Remarks", "ReimbursementAmount"}.Select(Function(k) drRow(k)).ToArray())
        Assert.Equal("Reimbursement Details Report", ReportRows(objClient.Html, "PayrollDetails_ReportDetails").Single()("ReportName"))
    End Sub

    ''' <summary>A month's earnings and deductions, with the extra lines paired beside each other and the net in words.</summary>
    <Fact>
    Public Sub PayrollYearlySummary_GivesEachPayslipOfTheRangeWithItsLines()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ys"), "pass")
        Dim intPaySlipId As Integer = MakePaySlip(objEmployee, #6/1/2023#)
        Dim objClient As SiteClient = OpenReport("/Reports/LoanOrReimbrusment.aspx?Id=3")

        objClient.PostBack("", Fields(#1/1/2023#, #12/31/2023#, objEmployee.EmployeeCode))

        Dim arrRows As List(Of Dictionary(Of String, String)) = ReportRows(objClient.Html, "PayrollDetails_PayslipDetails")
        Assert.Equal({"01-Jun-2023", "10000", "13500", "1300", "12200", "Bonus", "500", "Canteen", "100", "1"}, {"PayslipMonthYear", "Basic", "TotalEarnings", "TotalDeductions", "NetSalary", "EarningType", "EarningAmount", "DeductionType", "DeductionAmount", "LOPDays"}.Select(Function(k) arrRows(0)(k)).ToArray())
        Assert.Equal({"Twelve Thousand Two Hundred Only", "SBI"}, {arrRows(0)("NetSalaryInWords"), arrRows(0)("BankName")})
        Assert.Equal("200", arrRows(0)("TDS"))
        ' With as many extra earnings as deductions, the code adds a row without lines after them.
        Assert.Equal({"", ""}, {arrRows(1)("EarningType"), arrRows(1)("DeductionType")})
    End Sub

    <Fact>
    Public Sub Generate_WithBadDates_OrNoEntries_SaysWhatIsWrong()
        Dim objClient As SiteClient = OpenReport("/Reports/LoanOrReimbrusment.aspx?Id=1")

        objClient.PostBack("", Fields(#3/5/2023#, #3/4/2023#, ""))
        Assert.Equal("Error:To Date  must be Greater than From Date.", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(#3/4/2023#, #3/4/2023#, UniqueName("nobody")))
        Assert.Equal("Error:No Record Found", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(#1/1/2022#, #1/2/2022#, MakeEmployee(UniqueName("none"), "pass").EmployeeCode))
        Assert.Equal("Error:No Loan Entries exists.", objClient.Text("lblStatus"))
    End Sub

#End Region

#Region "Pay slip form"

    ''' <summary>The form loads its month and filters; its Generate button does nothing (its handler is empty).</summary>
    <Fact>
    Public Sub GeneratePaySlip_OpensWithTheMonth_AndGenerateDoesNothing()
        Dim objClient As SiteClient = OpenReport("/Reports/GeneratePaySlip.aspx")
        Assert.Equal({CStr(Today.Month), CStr(Today.Year)}, {SelectedOption(objClient, "drp_Month"), SelectedOption(objClient, "drp_Year")})

        objClient.PostBack("", "btn_GenerateReport", "Generate Report")

        Assert.DoesNotContain("tblReport", objClient.Html)
        Assert.Equal("", objClient.Text("lblStatus"))
    End Sub

#End Region

#Region "The month's statements and pay slips"

    ''' <summary>The six statements give each employee's payslip components of the month, each in its own layout.</summary>
    <Fact>
    Public Sub MonthlyStatements_GiveThePayslipsComponents()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ms"), "pass")
        MakePaySlip(objEmployee, #6/1/2023#)
        For Each kvReport As KeyValuePair(Of Integer, String) In New Dictionary(Of Integer, String) From {{6, "Monthly PT Statement"}, {7, "Monthly ESIC Statement"}, {8, "Monthly TDS Statement"}, {9, "Monthly PF Statement"}, {10, "Monthly OT Details"}, {11, "Monthly LOP Details"}}
            Dim objClient As SiteClient = OpenReport("/Reports/SummaryReport.aspx?Id=" & kvReport.Key)

            objClient.PostBack("", Month(#6/1/2023#, objEmployee.EmployeeCode))

            Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "PayrollDetails_PayslipDetails").Single()
            Assert.Equal({objEmployee.EmployeeCode, "10000", "2000", "200", "1000", "5:30", "1000", "1"}, {"EmployeeCode", "Basic", "HRA", "TDS", "PF", "OTHours", "TotalOT", "AbsentDays"}.Select(Function(k) drRow(k)).ToArray())
            Assert.Contains("<h3>" & kvReport.Value & "</h3>", objClient.Html)
        Next
    End Sub

    ''' <summary>The five fixed pairs of earnings and deductions, then the payslip's own lines, with the totals on each row.</summary>
    <Fact>
    Public Sub GeneratePaySlipReport_PairsTheEarningsAndDeductions()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("gp"), "pass")
        MakePaySlip(objEmployee, #6/1/2023#)
        Dim objClient As SiteClient = OpenReport("/Reports/SummaryReport.aspx?Id=12")

        objClient.PostBack("", Month(#6/1/2023#, objEmployee.EmployeeCode))

        Dim arrRows As List(Of Dictionary(Of String, String)) = ReportRows(objClient.Html, "PayrollDetails_PayslipDetails")
        Assert.Equal({"Basic:10000|TDS:200", "HRA:2000|PF:1000", "DA:0|ESIC:0", "Conveyance:0|PT:0", "OT:1000|LOP:0", "Bonus:500|Canteen:100"}, arrRows.Select(Function(r) r("EarningType") & ":" & r("EarningAmount") & "|" & r("DeductionType") & ":" & r("DeductionAmount")).ToArray())
        Assert.Equal({"13500", "1300", "12200", "Twelve Thousand Two Hundred Only", "June 2023", "SBI", "PAN1"}, {"TotalEarnings", "TotalDeductions", "NetSalary", "NetSalaryInWords", "PayslipMonthYear", "BankName", "PANNumber"}.Select(Function(k) arrRows(0)(k)).ToArray())
        Assert.Contains("<h3>Employee Pay Slip</h3>", objClient.Html)
    End Sub

    <Fact>
    Public Sub BankTransferStatement_ListsOnlyThosePaidByBankTransfer()
        Dim strPrefix As String = UniqueName("bt")
        Dim objBank As Employee = MakeEmployee(strPrefix & "a", "pass")
        MakePaySlip(objBank, #6/1/2023#)
        Dim objCash As Employee = MakeEmployee(strPrefix & "b", "pass")
        MakePaySlip(objCash, #6/1/2023#)
        EmployeeManagement.UpdateEmployeePayDetailsByEmployeeId(New EmployeePayDetails With {.EmployeeId = objCash.EmployeeId, .PaymentType = "Cash"}, New ErrorObj)
        Dim objClient As SiteClient = OpenReport("/Reports/SummaryReport.aspx?Id=13")

        objClient.PostBack("", Month(#6/1/2023#, strPrefix))

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "PayrollDetails_PayslipDetails").Single()
        Assert.Equal({objBank.EmployeeCode, "SBI", "12345", "12200"}, {"EmployeeCode", "BankName", "BankAccountNumber", "NetSalary"}.Select(Function(k) drRow(k)).ToArray())
        Assert.Contains("<h3>Monthly Bank Summary</h3>", objClient.Html)
    End Sub

    ''' <summary>
    ''' The menu's Loan Report (Id 14) has no branch of its own in the generate button's dispatch, so it
    ''' falls to the employee details report, whose report details take the period's dates, which only
    ''' the other reports set: the conversion of the unset date fails.
    ''' </summary>
    <Fact>
    Public Sub LoanReport_FallsToTheEmployeeDetailsReport_WhichHasNoDates()
        Dim objClient As SiteClient = OpenReport("/Reports/SummaryReport.aspx?Id=14")
        Assert.Contains("Loan Report", objClient.Html)

        objClient.PostBack("", Month(#6/1/2023#, MakeEmployee(UniqueName("lr"), "pass").EmployeeCode))

        Assert.Contains("InvalidCastException", objClient.Html)
        Assert.Contains("GetReportDetails", objClient.Html)
    End Sub

    ''' <summary>
    ''' The Reimbursement Report has an Id (19) of its own, apart from the Loan Report's 14, and opens
    ''' with the month's fields.
    ''' </summary>
    <Fact>
    Public Sub ReimbursementReport_OpensUnderItsOwnTitle()
        Dim objClient As SiteClient = OpenReport("/Reports/SummaryReport.aspx?Id=19")

        Assert.Contains("Reimbursement Report", objClient.Html)
        Assert.Contains("drp_SelectMonth", objClient.Html)
        Assert.DoesNotContain("drp_YearlyFromYear", objClient.Html)
    End Sub

    ''' <summary>
    ''' With the month's attendance (a day worked with 2 hours of overtime) and the loan and salary
    ''' advance left after the month's auto-deducted repayments; the payslip's overtime hours win.
    ''' </summary>
    <Fact>
    Public Sub PayslipWithAttendanceDetails_AddsTheMonthsAttendanceAndBalances()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("pa"), "pass")
        MakePaySlip(objEmployee, #6/1/2023#)
        MakeAttendanceLog(objEmployee.EmployeeId, #6/5/2023#, "09:00", "18:00")
        For Each objLoan As Loan In {New Loan With {.LoanType = "Vehicle", .LoanDate = #5/10/2023#, .TotalAmount = 5000}, New Loan With {.LoanType = "Advance", .LoanDate = #6/2/2023#, .TotalAmount = 2000, .IsSalaryAdvance = True}}
            objLoan.EmployeeId = objEmployee.EmployeeId
            LoanManagement.AddLoan(objLoan, New ErrorObj)
            LoanRepaymentManagement.AddLoanRepayment(New LoanRepayment With {.LoanId = objLoan.LoanId, .RepaymentMonth = 6, .RepaymentYear = 2023, .TotalAmount = 1000, .IsAutoDeduct = True}, New ErrorObj)
        Next
        Dim objClient As SiteClient = OpenReport("/Reports/SummaryReport.aspx?Id=15")

        objClient.PostBack("", Month(#6/1/2023#, objEmployee.EmployeeCode))

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "PayrollDetails_PayslipDetails")(0)
        Assert.Equal({"1", "0", "5:30", "PL : 0  CL : 0  SL : 0  Other : 0", "4000", "1000", "12200"}, {"DaysWorked", "WeeklyOff", "OTHours", "LeaveRecords", "LoanBalance", "AdvanceBalance", "NetSalary"}.Select(Function(k) drRow(k)).ToArray())
        Assert.Contains("<h3>Employee Payslip with Attendance Details</h3>", objClient.Html)
    End Sub

    ''' <summary>
    ''' The leave taken counts over the attendance year of the payslip's month, whatever today is: with
    ''' the year starting on 1 April, a day of CL in February 2023 counts on the payslip of March 2023.
    ''' </summary>
    <Fact>
    Public Sub PayslipWithAttendanceDetails_CountsTheLeaveTakenInTheMonthsAttendanceYear()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("py"), "pass")
        MakePaySlip(objEmployee, #3/1/2023#)
        Dim objError As New ErrorObj
        LeaveEntryManagement.AddLeaveEntry(New LeaveEntry With {.EmployeeId = objEmployee.EmployeeId, .LeaveTypeId = 1, .FromDate = #2/10/2023#, .ToDate = #2/10/2023#, .LeaveStatus = "FullDay", .IsApproved = "-1"}, Nothing, objError, False)
        Assert.Equal("", objError.Message)
        Dim strStartMonth As String = DatabaseConnection.ExecuteScalar("SELECT AttendanceYearStartMonth FROM MasterSettings").ToString()
        DatabaseConnection.ExecuteNonQuery("UPDATE MasterSettings SET AttendanceYearStartMonth='4'")
        Try
            Dim objClient As SiteClient = OpenReport("/Reports/SummaryReport.aspx?Id=15")

            objClient.PostBack("", Month(#3/1/2023#, objEmployee.EmployeeCode))

            Assert.Equal("1", ReportRows(objClient.Html, "PayrollDetails_PayslipDetails")(0)("CLConsumedCount"))
        Finally
            DatabaseConnection.ExecuteNonQuery("UPDATE MasterSettings SET AttendanceYearStartMonth=@Month", "@Month", strStartMonth)
        End Try
    End Sub

    ''' <summary>Form 2A writes each employee's details, components and days as lines of one row.</summary>
    <Fact>
    Public Sub Form2A_WritesTheDetailsAsLinesOfOneRow()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("f2"), "pass")
        MakePaySlip(objEmployee, #6/1/2023#)
        MakeAttendanceLog(objEmployee.EmployeeId, #6/5/2023#, "09:00", "18:00")
        Dim objClient As SiteClient = OpenReport("/Reports/SummaryReport.aspx?Id=16")

        objClient.PostBack("", Month(#6/1/2023#, objEmployee.EmployeeCode))

        Assert.Contains(String.Join(vbNewLine, {objEmployee.EmployeeCode, objEmployee.EmployeeName, "PAN1"}), objClient.Html)
        Assert.Contains(String.Join(vbNewLine, {"Basic", "HRA", "DA", "Conveyance", "OT", "Bonus", ""}), objClient.Html)
        Assert.Contains("Days Worked :1" & vbNewLine & "Weekly Off :0", objClient.Html)
        Assert.Contains("<h3>Form 2A</h3>", objClient.Html)
    End Sub

    <Fact>
    Public Sub Statements_WithoutAPayslipOfTheMonth_SayNoneExists()
        Dim objClient As SiteClient = OpenReport("/Reports/SummaryReport.aspx?Id=6")

        objClient.PostBack("", Month(#6/1/2022#, MakeEmployee(UniqueName("np"), "pass").EmployeeCode))

        Assert.Equal("Error:No LogRecords exists .", objClient.Text("lblStatus"))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>The administrator opens the page from the main frame's menu.</summary>
    Private Shared Function OpenReport(ByVal strPath As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(strPath)
        Assert.EndsWith(strPath.Split("?"c)(0), objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The range's fields, the employees whose code contains strCode, the button, then the other fields given.</summary>
    Private Shared Function Fields(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal strCode As String, ByVal ParamArray arrFields As String()) As String()
        Return {"Drp_FromDateDD", CStr(dtFrom.Day), "Drp_FromDateMM", CStr(dtFrom.Month), "Drp_FromDateYYYY", CStr(dtFrom.Year),
                "Drp_ToDateDD", CStr(dtTo.Day), "Drp_ToDateMM", CStr(dtTo.Month), "Drp_ToDateYYYY", CStr(dtTo.Year),
                "chk_FilterEmployee", If(strCode = "", "", "on"), "txt_EmployeeCode", strCode, "btn_GenerateReport", "Generate Report"}.Concat(arrFields).ToArray()
    End Function

    ''' <summary>The summary report's month, the employees whose code contains strCode and the button.</summary>
    Private Shared Function Month(ByVal dtMonth As Date, ByVal strCode As String) As String()
        Return {"drp_SelectMonth", CStr(dtMonth.Month), "drp_SelectYrear", CStr(dtMonth.Year), "chk_FilterEmployee", "on", "txt_EmployeeCode", strCode, "btn_GenerateReport", "Generate Report"}
    End Function

    ''' <summary>
    ''' A payslip of the month (Basic 10000, HRA 2000, TotalOT 1000, TDS 200, PF 1000, an absent day)
    ''' with a Bonus of 500 and a Canteen deduction of 100, the employee paid by bank transfer to SBI.
    ''' </summary>
    Private Shared Function MakePaySlip(ByVal objEmployee As Employee, ByVal dtMonth As Date) As Integer
        Dim objError As New ErrorObj
        Dim objPaySlip As New PaySlip With {.EmployeeId = objEmployee.EmployeeId, .PaySlipDate = dtMonth.ToString("yyyy-MM-dd"), .Basic = 10000, .HRA = 2000, .TotalOT = 1000, .OTHours = "5:30", .TDS = 200, .PF = 1000, .AbsentDays = 1}
        PayslipManagement.AddPayslip(objPaySlip, objError)
        PayslipManagement.AddPaySlipEarning(New EarningDetails With {.PaySlipRecordId = objPaySlip.PaySlipRecordId, .EarningType = "Bonus", .Amount = 500}, objError)
        PayslipManagement.AddPaySlipDeductable(New DeductableDetails With {.PaySlipRecordId = objPaySlip.PaySlipRecordId, .DeductionType = "Canteen", .Amount = 100}, objError)
        EmployeeManagement.AddEmployeePayDetails(New EmployeePayDetails With {.EmployeeId = objEmployee.EmployeeId, .BankName = "SBI", .BankAccountNumber = "12345", .PaymentType = "Bank Transfer", .PANCardNumber = "PAN1"}, objError)
        Assert.Equal("", objError.Message)
        Return objPaySlip.PaySlipRecordId
    End Function

#End Region

End Class
