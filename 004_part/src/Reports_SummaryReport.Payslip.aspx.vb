' Builds the selected month's payroll report and shows it through ReportViewer1.
' Generate_Payslip_Report loads that month's payslip records, and for two report titles also
' attendance rows and leave types. It then passes each employee to a title-specific method that
' appends rows to one shared PayrollDetails dataset. After that it binds those tables to the
' viewer as named data sources, picks an rdlc by title, sets the ShowLogo parameter and calls
' GeneratePDFReport. Calculate_Payslip_report_WithAttDetails totals one employee's earnings and
' deductions, works out net pay and lays out earning and deduction lines side by side through
' CreateRowsForPayslip.
Imports System
Imports System.Data
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data.SqlClient

Imports Microsoft.Reporting.WebForms

Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Manage

Partial Class Reports_SummaryReport
    Inherits System.Web.UI.Page

#Region "Variable Declaration"

#End Region

#Region "Page Generetion"

    ''' <summary>
    ''' FilterExpression is a DataColumn-expression filter that the caller has already built; the
    ''' month conditions are appended to it with " and ". Each item of objEmployeeList is passed on
    ''' as an Employee to the per-type methods.
    ''' </summary>
    Public Sub Generate_Payslip_Report(ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)

        Dim ShowLogo As String = "N"

        ' The report gets the checkbox state as a "Y"/"N" string parameter rather than a Boolean.
        If chk_ShowCompanyLogo.Checked = True Then

            ShowLogo = "Y"

        End If

        Dim Counter As Integer = 0

        Dim objeTimeTrackErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj


        Dim ObjectPayrollDetails As New PayrollDetails
        Dim ObjEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee

        ' Joins year and month into a first-of-month string, so CDate can parse it as the start of
        ' the pay period.
        Dim PayGenerationDate As String = drp_SelectYrear.SelectedValue + "-" + drp_SelectMonth.SelectedValue + "-01"


        Dim ReportType As String = ReportProtoType.Title

        Dim ObjAttdataSet As New DataSet
        Dim objLeavetypelistview As New DataView


        ' Adds one month to the first day and then subtracts one day, which gives the true last
        ' day for 28-, 29-, 30- and 31-day months alike.
        Dim ReportCurrentMonthLastDate As String = (DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, CDate(PayGenerationDate)))).ToString("yyyy-MM-dd")

        ' Only these two titles read attendance and leave data, so the other report types skip
        ' both lookups.
        If ReportType = "Generate Payslip With Attendance Details" Or ReportType = "Form 2A" Then

            ' The # delimiters are DataColumn-expression date literal syntax. Both bounds are
            ' inclusive and span the whole selected month.
            Dim FilterExp As String = FilterExpression & " and AttendanceDate >= #" & CDate(PayGenerationDate).ToString("yyyy-MM-dd") & "# and AttendanceDate <= #" & CDate(ReportCurrentMonthLastDate).ToString("yyyy-MM-dd") & "#"


            objeTimeTrackErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

            ReportManagement.LoadReportData(FilterExp, objeTimeTrackErrorObj, ObjAttdataSet)

            LeaveTypeManagement.GetLeaveTypeDetails(objLeavetypelistview, objeTimeTrackErrorObj)

            ' One check covers both loads, so an error from either one stops the report before any
            ' payslip query runs.
            If objeTimeTrackErrorObj.Message <> "" Then

                DisplayMessageBox(objeTimeTrackErrorObj.Message)

                Exit Sub

            End If


        End If

        ' Payslip rows are matched on a PaySlipDate equal to the first day of the month, the same
        ' string built above.
        FilterExpression = FilterExpression & " and PaySlipDate= #" & PayGenerationDate & "#"

        ' Fills ObjSourceDataset, which this page reuses and which is released at the end of the
        ' method; " Asc" is passed as the sort direction.
        eTimeTrackLiteLibrary.Manage.ReportManagement.GetEmployeePaySlipRecordInDatasset(ObjSourceDataset, FilterExpression, objeTimeTrackErrorObj, " Asc")

        If objeTimeTrackErrorObj.Message <> "" Then

            DisplayMessageBox(objeTimeTrackErrorObj.Message)

            Exit Sub

        End If

        ' With no payslip rows, nothing is appended, so the PayslipDetails check below finds no
        ' rows and reports that no records exist.
        If ObjSourceDataset.Tables(0).Rows.Count > 0 Then

            ' Every employee adds rows to the same ObjectPayrollDetails, so a single rendered
            ' report covers the whole list.
            While Counter < objEmployeeList.Count

                ' Titles not matched here, such as "Generate Payslip" or "Monthly PF Report", fall
                ' through to Calculate_Payroll_Details__report.
                If ReportType = "Generate Pay Slip" Then

                    Calculate_Payslip_report(ObjSourceDataset, ObjectPayrollDetails, objEmployeeList.Item(Counter))


                ElseIf ReportType = "Bank Transfer Statement" Then

                    Calculate_Bank_Transfer_Statement_report(ObjSourceDataset, ObjectPayrollDetails, objEmployeeList.Item(Counter))

                ElseIf ReportType = "Generate Payslip With Attendance Details" Then

                    Calculate_Payslip_report_WithAttDetails(ObjSourceDataset, ObjAttdataSet, objLeavetypelistview, ObjectPayrollDetails, objEmployeeList.Item(Counter))

                ElseIf ReportType = "Form 2A" Then

                    Calculate_Form2_report_Details(ObjSourceDataset, ObjAttdataSet, objLeavetypelistview, ObjectPayrollDetails, objEmployeeList.Item(Counter))

                Else

                    Calculate_Payroll_Details__report(ObjSourceDataset, ObjectPayrollDetails, objEmployeeList.Item(Counter))

                End If

                Counter = Counter + 1

            End While

            ' Runs once after the employee loop, so the report-level table is filled one time and
            ' not once for each employee.
            GetReportDetails(ObjectPayrollDetails)

            Dim RptdatasourcePayslipDetails As New ReportDataSource()
            ' Each data source name must match a dataset name declared in the rdlc; otherwise that
            ' report region gets no data.
            RptdatasourcePayslipDetails.Name = "PayrollDetails_PayslipDetails"
            RptdatasourcePayslipDetails.Value = ObjectPayrollDetails.Tables("PayslipDetails")

            Dim RptdatasourcePayslipDeductions As New ReportDataSource()
            RptdatasourcePayslipDeductions.Name = "PayrollDetails_PayslipDeductions"
            RptdatasourcePayslipDeductions.Value = ObjectPayrollDetails.Tables("PayslipDeductions")

            Dim RptdatasourcePayslipEarnings As New ReportDataSource()
            RptdatasourcePayslipEarnings.Name = "PayrollDetails_PayslipEarnings"
            RptdatasourcePayslipEarnings.Value = ObjectPayrollDetails.Tables("PayslipEarnings")

            ' Reset clears the previous report definition, so the new ReportPath and parameters
            ' take effect when the page generates again.
            ReportViewer1.Reset()

            Dim RptdatasourceReportDetails As New ReportDataSource()
            RptdatasourceReportDetails.Name = "PayrollDetails_ReportDetails"
            RptdatasourceReportDetails.Value = ObjectPayrollDetails.Tables("ReportDetails")

            ' Lets the report load images from an external path, which an image such as the logo
            ' may need.
            ReportViewer1.LocalReport.EnableExternalImages = True

            ' Clearing first keeps data sources from an earlier run from piling up beside the new
            ' ones.
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(RptdatasourcePayslipDetails)

            ReportViewer1.LocalReport.DataSources.Add(RptdatasourceReportDetails)

            ReportViewer1.LocalReport.DataSources.Add(RptdatasourcePayslipEarnings)
            ReportViewer1.LocalReport.DataSources.Add(RptdatasourcePayslipDeductions)

            Dim parameters As New List(Of ReportParameter)

            Dim LogoParam As New ReportParameter("ShowLogo", ShowLogo)

            parameters.Add(LogoParam)

            ' The title alone selects the rdlc. SetParameters comes after ReportPath in each
            ' branch because the parameter is checked against the loaded definition. A title with
            ' no branch leaves the path unset.
            If ReportType = "Generate Payslip" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/EmployeePaySlip.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)

            ElseIf ReportType = "Generate Payslip With Attendance Details" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/EmployeePayslipWithAttDetails.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)

            ElseIf ReportType = "Monthly PT Report" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyPTStatement.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)


            ElseIf ReportType = "Monthly TDS Report" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyTDSStatement.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)


            ElseIf ReportType = "Monthly ESIC Report" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyESICStatement.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)


            ElseIf ReportType = "Monthly PF Report" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyPFStatement.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)

            ElseIf ReportType = "Monthly OT Details Report" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyOTDetails.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)

            ElseIf ReportType = "Monthly LOP Report" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyLOPDetails.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)


            ElseIf ReportType = "Generate Pay Slip" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/EmployeePaySlip.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)


            ElseIf ReportType = "Bank Transfer Statement" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyBankSummary.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)


            ElseIf ReportType = "Loan Report" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/LoanDetailedReport.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)

            ElseIf ReportType = "Reimbursement Report" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/ReimbursementDetailedReport.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)

            ElseIf ReportType = "Generate Payslip With Attendance Details" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/EmployeePayslipWithAttDetails.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)

            ElseIf ReportType = "Form 2A" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/Form2A.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)
            End If

        End If

        ' Both outcomes clear and dispose the source and target datasets and set them to Nothing;
        ' only a non-empty PayslipDetails table leads on to PDF generation.
        If ObjectPayrollDetails.Tables("PayslipDetails").Rows.Count > 0 Then

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing

            ObjectPayrollDetails.Tables.Clear()
            ObjectPayrollDetails.Dispose()
            ObjectPayrollDetails = Nothing


            GeneratePDFReport()
        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing

            ObjectPayrollDetails.Tables.Clear()
            ObjectPayrollDetails.Dispose()
            ObjectPayrollDetails = Nothing

            ' Reached when no payslip rows exist for the month or when none of the listed
            ' employees produced a row.
            DisplayMessageBox("No LogRecords exists .")

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Appends one employee's payslip lines to TargetDataset, together with totals, attendance
    ''' figures and loan and advance balances. It rereads the month from the dropdowns and adds
    ''' nothing when the employee has no payslip row.
    ''' </summary>
    Sub Calculate_Payslip_report_WithAttDetails(ByVal SourceDataset As DataSet, ByVal AttDataSet As DataSet, ByVal objLeaveTypeListView As DataView, ByRef TargetDataset As PayrollDetails, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)

        Dim PayGenerationDate As String = drp_SelectYrear.SelectedValue & "-" & drp_SelectMonth.SelectedValue & "-01"

        Dim CurrentMonthLastDate As String = (DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, CDate(PayGenerationDate)))).ToString("yyyy-MM-dd")

        ' Filters with a numeric comparison such as "EmployeeId=42". Only the first matching row
        ' is read below.
        Dim SourceEmployeePayDetailview As New DataView(SourceDataset.Tables(0), "EmployeeId" & "=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)

        Dim objDateFormatInfo As New Utilities.DateFormat

        Dim ObjPayslipDeductablelistview As New DataView
        Dim ObjPayslipEarninglistview As New DataView
        Dim objeTimeTrackErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj


        ' Without a payslip row for this employee, the method only disposes the view.
        If SourceEmployeePayDetailview.Count > 0 Then


            Dim ObjEmployeePayDetailRow As eTimeTrackLiteLibrary.Data.Master.EmployeePayDetails

            ObjEmployeePayDetailRow = New eTimeTrackLiteLibrary.Data.Master.EmployeePayDetails

            ObjEmployeePayDetailRow.EmployeeId = ObjEmployee.EmployeeId
            ' Loads the employee's pay settings into the object by EmployeeId; this object is
            ' passed to every row created below.
            EmployeeManagement.GetEmployeePayDetailsByEmployeeId(ObjEmployeePayDetailRow, objeTimeTrackErrorObj)

            If objeTimeTrackErrorObj.Message <> "" Then

                DisplayMessageBox(objeTimeTrackErrorObj.Message)

                Exit Sub

            End If

            ' Fixed earnings are Basic + HRA + DA + Conveyance + TotalOT, e.g. 10000 + 4000 + 2000
            ' + 1600 + 400.5 = 18000.5, rounded to 2 places.
            Dim Monthlytotalearning As Double = Math.Round(CDbl(SourceEmployeePayDetailview.Item(0)("Basic")) + CDbl(SourceEmployeePayDetailview.Item(0)("HRA")) + CDbl(SourceEmployeePayDetailview.Item(0)("DA")) + CDbl(SourceEmployeePayDetailview.Item(0)("Conveyance")) + CDbl(SourceEmployeePayDetailview.Item(0)("TotalOT")), 2)

            ' Fixed deductions mirror the earnings: TDS + PF + PT + ESIC + TotalLOP, rounded to 2
            ' places.
            Dim Monthlytotaldeduction As Double = Math.Round(CDbl(SourceEmployeePayDetailview.Item(0)("TDS")) + CDbl(SourceEmployeePayDetailview.Item(0)("PF")) + CDbl(SourceEmployeePayDetailview.Item(0)("PT")) + CDbl(SourceEmployeePayDetailview.Item(0)("ESIC")) + CDbl(SourceEmployeePayDetailview.Item(0)("TotalLOP")), 2)

            Dim PayslipRecordId As Integer = CInt(SourceEmployeePayDetailview.Item(0)("PaySlipRecordId"))

            ' Loss-of-pay days add absent days and leave-without-pay days, e.g. 1.5 + 2 = 3.5.
            Dim LOPdays As Double = Math.Round(CDbl(SourceEmployeePayDetailview.Item(0)("Absentdays")) + CDbl(SourceEmployeePayDetailview.Item(0)("LWOPDays")), 2)

            Dim counter As Integer = 0

            Dim NetSalary As Double


            ObjPayslipEarninglistview = New DataView
            ObjPayslipDeductablelistview = New DataView

            ' Extra deductions and earnings are looked up by PaySlipRecordId; an error in either
            ' one ends processing for this employee.
            Manage.PayslipManagement.GetPaySlipDeductableListByPaySlipId(ObjPayslipDeductablelistview, PayslipRecordId, objeTimeTrackErrorObj)

            If objeTimeTrackErrorObj.Message <> "" Then

                DisplayMessageBox(objeTimeTrackErrorObj.Message)

                Exit Sub

            End If


            Manage.PayslipManagement.GetPaySlipEarningListByPaySlipId(ObjPayslipEarninglistview, PayslipRecordId, objeTimeTrackErrorObj)

            If objeTimeTrackErrorObj.Message <> "" Then

                DisplayMessageBox(objeTimeTrackErrorObj.Message)

                Exit Sub

            End If

            counter = 0

            ' Adds each extra earning amount to the fixed total and rounds at every step. For
            ' example, one extra 500 takes 18000.5 to 18500.5.
            While ObjPayslipEarninglistview.Count > counter

                Monthlytotalearning = Math.Round(Monthlytotalearning + CDbl(ObjPayslipEarninglistview(counter)("Amount")), 2)

                counter = counter + 1

            End While

            counter = 0

            'Deductable Row
            While ObjPayslipDeductablelistview.Count > counter

                Monthlytotaldeduction = Math.Round(Monthlytotaldeduction + CDbl(ObjPayslipDeductablelistview(counter)("Amount")), 2)

                counter = counter + 1

            End While

            ' Net pay is total earnings minus total deductions, e.g. 18500.5 − 2300 = 16200.5; it
            ' can come out negative.
            NetSalary = Math.Round(Monthlytotalearning - Monthlytotaldeduction, 2)

            Dim NetSalaryinWords As String

            ' A negative net is written as "Negative " followed by the words for its absolute
            ' value, so the conversion only ever receives a non-negative amount.
            If NetSalary >= 0 Then

                NetSalaryinWords = Utilities.CommonFunctions.ConvertNumberInWords(NetSalary)

            Else

                NetSalaryinWords = "Negative " & eTimeTrackLiteLibrary.Utilities.CommonFunctions.ConvertNumberInWords(Math.Abs(NetSalary))

            End If


            Dim ObjPaySlip As New eTimeTrackLiteLibrary.Data.Master.PaySlip

            ObjPaySlip.LOPDays = LOPdays
            ObjPaySlip.TotalDeductions = Monthlytotaldeduction
            ObjPaySlip.TotalEarnings = Monthlytotalearning
            ObjPaySlip.NetSalary = NetSalary
            ObjPaySlip.NetsalaryinWords = NetSalaryinWords


            ' Attendance figures and loan and advance balances are filled into ObjPaySlip before
            ' any row is created, so they are set when it is passed to CreateRowsForPayslip.
            GetAttData(AttDataSet, objLeaveTypeListView, ObjPaySlip, ObjEmployee)

            GetLoanBalanceAndAdvanceBalance(ObjPaySlip, ObjEmployee)

            ObjPaySlip.OTHours = CStr(SourceEmployeePayDetailview.Item(0)("OTHours"))

            ' The five fixed lines each pair one earning with one deduction: Basic/TDS, HRA/PF,
            ' DA/ESIC, Conveyance/PT and OT/LOP. CStr(CDbl(...)) turns each value into a plain
            ' numeric string.
            CreateRowsForPayslip(TargetDataset, ObjEmployee, ObjEmployeePayDetailRow, ObjPaySlip, "Basic", CStr(CDbl(SourceEmployeePayDetailview.Item(0)("Basic"))), "TDS", CStr(CDbl(SourceEmployeePayDetailview.Item(0)("TDS"))))

            CreateRowsForPayslip(TargetDataset, ObjEmployee, ObjEmployeePayDetailRow, ObjPaySlip, "HRA", CStr(CDbl(SourceEmployeePayDetailview.Item(0)("HRA"))), "PF", CStr(CDbl(SourceEmployeePayDetailview.Item(0)("PF"))))

            CreateRowsForPayslip(TargetDataset, ObjEmployee, ObjEmployeePayDetailRow, ObjPaySlip, "DA", CStr(CDbl(SourceEmployeePayDetailview.Item(0)("DA"))), "ESIC", CStr(CDbl(SourceEmployeePayDetailview.Item(0)("ESIC"))))

            CreateRowsForPayslip(TargetDataset, ObjEmployee, ObjEmployeePayDetailRow, ObjPaySlip, "Conveyance", CStr(CDbl(SourceEmployeePayDetailview.Item(0)("Conveyance"))), "PT", CStr(CDbl(SourceEmployeePayDetailview.Item(0)("PT"))))

            CreateRowsForPayslip(TargetDataset, ObjEmployee, ObjEmployeePayDetailRow, ObjPaySlip, "OT", CStr(CDbl(SourceEmployeePayDetailview.Item(0)("TotalOT"))), "LOP", CStr(CDbl(SourceEmployeePayDetailview.Item(0)("TotalLOP"))))

            counter = 0

            ' Pairs extra earnings with extra deductions while both lists still have items, so
            ' counter ends at the shorter list's count.
            While ObjPayslipDeductablelistview.Count > counter And ObjPayslipEarninglistview.Count > counter

                CreateRowsForPayslip(TargetDataset, ObjEmployee, ObjEmployeePayDetailRow, ObjPaySlip, CStr(ObjPayslipEarninglistview(counter)("EarningType")), CStr(CDbl(ObjPayslipEarninglistview(counter)("Amount"))), CStr(ObjPayslipDeductablelistview(counter)("DeductionType")), CStr(CDbl(ObjPayslipDeductablelistview(counter)("Amount"))))

                counter = counter + 1

            End While

            ' The longer list's leftover items get their own rows with blank strings on the other
            ' side. For example, 3 earnings and 1 deduction give one paired row and then two
            ' earning-only rows. When the counts are equal, neither loop runs.
            If ObjPayslipDeductablelistview.Count > ObjPayslipEarninglistview.Count Then

                While ObjPayslipDeductablelistview.Count > counter

                    CreateRowsForPayslip(TargetDataset, ObjEmployee, ObjEmployeePayDetailRow, ObjPaySlip, "", "", CStr(ObjPayslipDeductablelistview(counter)("DeductionType")), CStr(CDbl(ObjPayslipDeductablelistview(counter)("Amount"))))

                    counter = counter + 1

                End While


            Else

                While ObjPayslipEarninglistview.Count > counter

                    CreateRowsForPayslip(TargetDataset, ObjEmployee, ObjEmployeePayDetailRow, ObjPaySlip, CStr(ObjPayslipEarninglistview(counter)("EarningType")), CStr(CDbl(ObjPayslipEarninglistview(counter)("Amount"))), "", "")

                    counter = counter + 1

                End While

            End If

        End If


        ' Releases the per-employee filtered view once its values have been copied into the target
        ' rows.
        SourceEmployeePayDetailview.Dispose()
        SourceEmployeePayDetailview = Nothing

    End Sub

#End Region

End Class
