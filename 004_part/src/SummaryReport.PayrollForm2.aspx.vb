' Builds one employee's payslip row for a monthly payroll report and works out running loan and
' salary-advance balances for the month picked in the year and month dropdowns.
' Calculate_Form2_report_Details finds the employee's row in the payroll dataset and adds the
' payslip's extra earning and deduction lines to that row's fixed columns. It then writes the
' totals, multi-line text cells and the day counts read from objPaySlip after GetAttData into a
' new PayslipDetails row of the target dataset. GetLoanBalanceAndAdvanceBalance adds up loans
' dated up to the month's last day and subtracts their auto-deducted repayments up to that month.
Imports eTimeTrackLiteLibrary

Partial Public Class Reports_SummaryReport
    Inherits System.Web.UI.Page

#Region "Payroll form 2 report"
    Public Sub Calculate_Form2_report_Details(ByVal SourceDataset As DataSet, AttDataSet As DataSet, objLeaveTypeListView As DataView, ByRef TargetDataset As PayrollDetails, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)

        Dim strSearch As String
        Dim strDate As String = drp_SelectYrear.SelectedValue & "-" & drp_SelectMonth.SelectedValue & "-01"
        ' The month's last day is found by adding one month to the first and stepping back a day,
        ' so month 2 of a leap year gives day 29.
        Dim strPayslipDate = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, CDate(strDate))).ToString("yyyy-MM-dd")
        ' The employee id is joined into the filter with no quotes, so the row filter compares it
        ' as a number.
        strSearch = "EmployeeId=" & ObjEmployee.EmployeeId

        Dim EmpListView As DataView = New DataView(SourceDataset.Tables(0), strSearch, "", DataViewRowState.CurrentRows)
        Dim objDateFormat As New Utilities.DateFormat
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' With no payroll row for this employee, nothing is added to TargetDataset and only the
        ' view is disposed.
        If EmpListView.Count > 0 Then
            Dim days As Double
            Dim objEmployeePayDetails As New eTimeTrackLiteLibrary.Data.Master.EmployeePayDetails
            objEmployeePayDetails.EmployeeId = ObjEmployee.EmployeeId
            Manage.EmployeeManagement.GetEmployeePayDetailsByEmployeeId(objEmployeePayDetails, ErrorObj)
            ' Each fixed column must hold a number, since CDbl throws on DBNull, and the same
            ' holds for every CDbl on a payroll column below.
            Dim TotalEarning As Double = CDbl(EmpListView.Item(0).Item("Basic")) + CDbl(EmpListView.Item(0).Item("HRA")) + CDbl(EmpListView.Item(0).Item("DA")) + CDbl(EmpListView.Item(0).Item("Conveyance")) + CDbl(EmpListView.Item(0).Item("TotalOT"))
            Dim TotalDeduction As Double = CDbl(EmpListView.Item(0).Item("TDS")) + CDbl(EmpListView.Item(0).Item("PF")) + CDbl(EmpListView.Item(0).Item("PT")) + CDbl(EmpListView.Item(0).Item("ESIC")) + CDbl(EmpListView.Item(0)("TotalLOP"))
            Dim netsalary As Double
            Dim NetsalaryinWords As String
            Dim PaySlipRecordId As Integer = CInt(EmpListView.Item(0).Item("PaySlipRecordId"))
            ' Absent days plus leave-without-pay days become the LOP day count shown on the
            ' payslip.
            days = CDbl(EmpListView.Item(0).Item("Absentdays")) + CDbl(EmpListView.Item(0).Item("LWOPDays"))
            Dim objPaySlipEarningListView As New DataView
            Dim objPaySlipDeductableListView As New DataView
            Manage.PayslipManagement.GetPaySlipDeductableListByPaySlipId(objPaySlipDeductableListView, PaySlipRecordId, ErrorObj)
            Manage.PayslipManagement.GetPaySlipEarningListByPaySlipId(objPaySlipEarningListView, PaySlipRecordId, ErrorObj)
            Dim k As Integer = 0
            ' Rounding happens after every addition, using the default to-even rule: 1000 plus
            ' 250.125 gives 1250.12, not 1250.13.
            For k = 0 To objPaySlipEarningListView.Count - 1
                TotalEarning = Math.Round(TotalEarning + CDbl(objPaySlipEarningListView.Item(k).Item("Amount")), 2)
            Next
            For k = 0 To objPaySlipDeductableListView.Count - 1
                TotalDeduction = Math.Round(TotalDeduction + CDbl(objPaySlipDeductableListView.Item(k).Item("Amount")), 2)
            Next

            netsalary = Math.Round(TotalEarning - TotalDeduction, 2)
            ' Only a negative amount takes the "Negative " prefix, so zero takes the first
            ' branch. Abs passes the magnitude to the word conversion.
            If netsalary >= 0 Then
                NetsalaryinWords = Utilities.CommonFunctions.ConvertNumberInWords(netsalary)
            Else
                NetsalaryinWords = "Negative " & Utilities.CommonFunctions.ConvertNumberInWords(System.Math.Abs(netsalary))
            End If

            Dim objPaySlip As New eTimeTrackLiteLibrary.Data.Master.PaySlip

            ' CStr formats these with the current culture, so the decimal separator follows the
            ' server's settings.
            objPaySlip.LOPDays = CStr(days)
            objPaySlip.TotalDeductions = CStr(TotalDeduction)
            objPaySlip.TotalEarnings = CStr(TotalEarning)
            objPaySlip.NetSalary = CStr(netsalary)
            objPaySlip.NetsalaryinWords = NetsalaryinWords

            GetAttData(AttDataSet, objLeaveTypeListView, objPaySlip, ObjEmployee)
            ' Assigned after GetAttData, so the payroll row's OT hours are the value shown.
            objPaySlip.OTHours = CStr(EmpListView.Item(0).Item("OTHours"))
            Dim row As DataRow = TargetDataset.Tables("PayslipDetails").NewRow()

            ' One cell carries code, name, PAN, PF and ESIC numbers, each on its own line.
            row("EmployeeName") = ObjEmployee.EmployeeCode & vbNewLine & ObjEmployee.EmployeeName & vbNewLine & objEmployeePayDetails.PANCardNumber & vbNewLine & objEmployeePayDetails.PFNumber & vbNewLine & objEmployeePayDetails.ESICNumber
            row("Company") = ObjEmployee.CompanySName
            row("Department") = ObjEmployee.DepartmentSName
            row("EmployementType") = ObjEmployee.EmployementType
            row("Location") = ObjEmployee.Location
            row("Designation") = ObjEmployee.Designation
            row("CompanyAddress") = ObjEmployee.CompanyAddress
            row("PayslipMonthYear") = CDate(strDate).ToString("MMMM yyyy")

            row("LOPDays") = objPaySlip.LOPDays
            row("NetSalary") = objPaySlip.NetSalary
            ' This column receives the gross and total-deduction figures, and the words text stays
            ' only on objPaySlip.
            row("NetSalaryInWords") = "Gross Salary - " & vbNewLine & objPaySlip.TotalEarnings & vbNewLine & vbNewLine & "Total Deduction - " & vbNewLine & objPaySlip.TotalDeductions

            row("DaysWorked") = "Days Worked :" & objPaySlip.DaysWorked & vbNewLine & "Weekly Off :" & objPaySlip.WeeklyOff & vbNewLine & "Paid Holiday :" & objPaySlip.Holiday & vbNewLine & "OT Days:" & objPaySlip.OTDays & vbNewLine & "Ot Hours:" & objPaySlip.OTHours
            Dim abc() As Byte = Nothing
            Try
                ' A missing logo, or any error while reading or storing it, leaves an empty string
                ' in the cell.
                If ObjEmployee.CompanyLogo Is Nothing Then
                    row("CompanyLogo") = ""
                Else
                    row("CompanyLogo") = ObjEmployee.CompanyLogo
                End If
            Catch ex As Exception
                row("CompanyLogo") = ""
            End Try

            ' The row is added before its earning and deduction columns are filled, and the later
            ' assignments still reach it because the table holds this same DataRow.
            TargetDataset.Tables("PayslipDetails").Rows.Add(row)
            k = 0

            row("EarningType") = "Basic" & vbNewLine & "HRA" & vbNewLine & "DA" & vbNewLine & "Conveyance" & vbNewLine & "OT" & vbNewLine
            row("DeductionType") = "TDS" & vbNewLine & "PT" & vbNewLine & "PF" & vbNewLine & "ESIC" & vbNewLine & "LOP" & vbNewLine

            row("EarningAmount") = CDbl(EmpListView.Item(0).Item("Basic")) & vbNewLine & CDbl(EmpListView.Item(0).Item("HRA")) & vbNewLine & CDbl(EmpListView.Item(0).Item("DA")) & vbNewLine & CDbl(EmpListView.Item(0).Item("Conveyance")) & vbNewLine & CDbl(EmpListView.Item(0).Item("TotalOT")) & vbNewLine

            row("DeductionAmount") = CDbl(EmpListView.Item(0).Item("TDS")) & vbNewLine & CDbl(EmpListView.Item(0).Item("PT")) & vbNewLine & CDbl(EmpListView.Item(0).Item("PF")) & vbNewLine & CDbl(EmpListView.Item(0).Item("ESIC")) & vbNewLine & CDbl(EmpListView.Item(0).Item("TotalLOP")) & vbNewLine
            ' Earnings and deductions are appended in pairs while both lists still have an item at
            ' k, and the branch below finishes the longer list. With 3 earnings and 1 deduction,
            ' this loop runs once and the Else loop adds earnings 1 and 2.
            While objPaySlipDeductableListView.Count > k And objPaySlipEarningListView.Count > k

                row("EarningType") = row("EarningType") & objPaySlipEarningListView.Item(k).Item("EarningType") & vbNewLine
                row("EarningAmount") = row("EarningAmount") & CDbl(objPaySlipEarningListView.Item(k).Item("Amount")) & vbNewLine

                row("DeductionType") = row("DeductionType") & objPaySlipDeductableListView.Item(k).Item("DeductionType") & vbNewLine
                row("DeductionAmount") = row("DeductionAmount") & CDbl(objPaySlipDeductableListView.Item(k).Item("Amount")) & vbNewLine

                k = k + 1
            End While
            ' When both counts are equal, k already equals them, so the Else loop adds nothing.
            If objPaySlipDeductableListView.Count > objPaySlipEarningListView.Count Then

                While objPaySlipDeductableListView.Count > k
                    row("DeductionType") = row("DeductionType") & objPaySlipDeductableListView.Item(k).Item("DeductionType") & vbNewLine
                    row("DeductionAmount") = row("DeductionAmount") & CDbl(objPaySlipDeductableListView.Item(k).Item("Amount")) & vbNewLine

                    k = k + 1
                End While
            Else

                While objPaySlipEarningListView.Count > k
                    row("EarningType") = row("EarningType") & objPaySlipEarningListView.Item(k).Item("EarningType") & vbNewLine
                    row("EarningAmount") = row("EarningAmount") & CDbl(objPaySlipEarningListView.Item(k).Item("Amount")) & vbNewLine

                    k = k + 1
                End While
            End If

        End If

        EmpListView.Dispose()
        EmpListView = Nothing

    End Sub

    ''' <summary>
    ''' Amounts are added onto the balances already in objPaySlip, so a second call for the same
    ''' payslip counts each loan twice.
    ''' </summary>
    Private Sub GetLoanBalanceAndAdvanceBalance(ByRef objPaySlip As eTimeTrackLiteLibrary.Data.Master.PaySlip, ByVal objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)
        Dim strDate As String = drp_SelectYrear.SelectedValue & "-" & drp_SelectMonth.SelectedValue & "-01"
        ' Loans dated up to the month's last day are kept, with the date in # delimiters as the
        ' DataView filter syntax needs.
        Dim strFilterExpressionForLoan As String = "LoanDate <= #" & DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, CDate(strDate))).ToString("yyyy-MM-dd") & "# and EmployeeId= " & objEmployee.EmployeeId
        Dim objLoanListView As New DataView
        Dim errorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The company list comes from the logged-in user in session, and an empty session value
        ' makes this line throw.
        Manage.LoanManagement.GetLoanListwithFilterExpression(objLoanListView, strFilterExpressionForLoan, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, errorObj)
        If objLoanListView.Count > 0 Then
            Dim l As Integer

            For l = 0 To objLoanListView.Count - 1
                Dim LoanId As Integer = CInt(objLoanListView(l)("LoanId"))
                ' The IsSalaryAdvance flag decides whether a loan adds to the advance balance or
                ' the loan balance, and its repayments are subtracted from that same balance.
                If CBool(objLoanListView(l)("IsSalaryAdvance")) = True Then
                    objPaySlip.AdvanceBalance = objPaySlip.AdvanceBalance + CDbl(objLoanListView(l)("TotalAmount"))
                Else
                    objPaySlip.LoanBalance = objPaySlip.LoanBalance + CDbl(objLoanListView(l)("TotalAmount"))
                End If
                Dim i As Integer
                Dim objLoanRepaymentListView As New DataView
                Manage.LoanRepaymentManagement.GetLoanRepaymentsByLoanId(LoanId, objLoanRepaymentListView, errorObj)
                For i = 0 To objLoanRepaymentListView.Count - 1
                    ' Only auto-deducted repayments lower the balance.
                    If CBool(objLoanRepaymentListView(i)("IsAutoDeduct")) = True Then
                        ' A repayment counts if its year is earlier than the selected year, or if
                        ' it is in the same year and its month is not later. For month 3, a
                        ' repayment in month 3 counts and one in month 4 does not.
                        If objLoanRepaymentListView(i)("RepaymentYear") < CDate(strDate).Year Or (objLoanRepaymentListView(i)("RepaymentYear") = CDate(strDate).Year And objLoanRepaymentListView(i)("RepaymentMonth") <= CDate(strDate).Month) Then
                            If CBool(objLoanListView(l)("IsSalaryAdvance")) = True Then
                                objPaySlip.AdvanceBalance = objPaySlip.AdvanceBalance - CDbl(objLoanRepaymentListView(i)("TotalAmount"))
                            Else
                                objPaySlip.LoanBalance = objPaySlip.LoanBalance - CDbl(objLoanRepaymentListView(i)("TotalAmount"))
                            End If
                        End If


                    End If
                Next
            Next

        End If

    End Sub

#End Region

End Class
