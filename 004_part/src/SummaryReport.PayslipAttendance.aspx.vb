' Builds per-employee figures for the summary reports on this page. GetAttData walks each day of
' the month picked in the year and month drop-downs and totals attendance and overtime from the
' employee's rows. For the payslip-with-attendance report it also adds yearly leave sanctioned and
' consumed counts, and it writes every result onto the PaySlip passed in.
' Calculate_Bank_Transfer_Statement_report turns an employee's payslip row, plus extra earning and
' deduction lists, into one net-salary row, but only for bank-transfer employees.
' Generate_Employee_Shift_Scheduler fetches schedule data into the page's ObjSourceDataset, fills
' an AttendanceDetails dataset per employee, binds it to ReportViewer1 and ends with
' GeneratePDFReport.
Imports System.Data
Imports Microsoft.Reporting.WebForms
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports System.Web.UI.WebControls

Partial Public Class Reports_SummaryReport
    Inherits System.Web.UI.Page

#Region "Variable Declaration"
#End Region

#Region "Reports"


    ''' <summary>
    ''' Fills objPaySlip for one employee and the month chosen in the drop-downs. AttDataset is
    ''' changed in place, because every counted attendance row is removed from its first table, so
    ''' the caller's dataset shrinks with each call.
    ''' </summary>
    Public Sub GetAttData(ByVal AttDataset As DataSet, ByVal objLeaveTypeListView As System.Data.DataView, ByRef objPaySlip As eTimeTrackLiteLibrary.Data.Master.PaySlip, ByVal ObjEmployee As Employee)
        ' The month string is built as year-month-01 from the two drop-down values, and both dates
        ' below are derived from it.
        Dim SelectedMonthFirstDate As String = drp_SelectYrear.SelectedValue & "-" & drp_SelectMonth.SelectedValue & "-" & "01"
        ' The last day is one month forward, then one day back. For example, 2024-02-01 gives
        ' 2024-03-01 and then 2024-02-29, so leap years and 30-day months need no special case.
        Dim LastDate As DateTime = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, CDate(SelectedMonthFirstDate)))
        Dim SelectedMonthLastDate As String = LastDate.ToString("yyyy-MM-dd")
        Dim PresentCount As Double = 0.0
        Dim AbsentCount As Double = 0.0
        Dim LeaveDuration As Double = 0.0
        Dim WeeklyOff As Double = 0
        Dim Holiday As Double = 0
        Dim PaidLeaveCount As Double = 0.0
        Dim unPaidLeaveCount As Double = 0.0
        Dim PrivilegeLeaveCount As Double = 0.0
        Dim casualLeaveCount As Double = 0.0
        Dim SickLeaveCount As Double = 0.0
        Dim otherLeaveCount As Double = 0.0
        Dim LeaveDescription As String = ""
        ' OTDays counts days that have any overtime. OTHours sums the raw OverTime values, which
        ' are later passed to ConvertMinuteToProperFormat.
        Dim OTDays As Integer = 0
        Dim OTHours As Integer = 0

        Dim DateFormat As New eTimeTrackLiteLibrary.Utilities.DateFormat


        'get the number of present(payable days).
        Dim Datecounter As DateTime = CDate(SelectedMonthFirstDate)

        ' Visits every calendar day from the first to the last of the month, inclusive, one
        ' DataTable.Select per day.
        While Datecounter <= CDate(SelectedMonthLastDate)
            ' Matches on EmployeeId and the exact date, written as a #yyyy-MM-dd# literal in the
            ' filter syntax.
            Dim RowArray As DataRow() = AttDataset.Tables(0).Select("EmployeeId=" & ObjEmployee.EmployeeId & " and AttendanceDate=#" & Datecounter.ToString("yyyy-MM-dd") & "#")
            ' Only a day with exactly one row is counted. A day with no row, or with two or more,
            ' adds nothing to any total.
            If (RowArray.Length = 1) Then
                '--  for consolidated sheet
                'present count
                PresentCount += CDbl(RowArray(0)("Present"))
                ' absent count
                AbsentCount += CDbl(RowArray(0)("Absent"))
                'weeklyoff count
                WeeklyOff += CDbl(RowArray(0)("WeeklyOff"))
                ' Every counted day adds its LeaveDuration here, whatever the leave type. The same
                ' value is also added to one of the per-type counters below.
                LeaveDuration += CDbl(RowArray(0)("LeaveDuration"))
                ' holiday count
                Holiday += CDbl(RowArray(0)("Holiday"))
                'leave counts for printing


                If CStr(RowArray(0)("LeaveType")) = "PL" Then
                    PaidLeaveCount = PaidLeaveCount + CDbl(RowArray(0)("LeaveDuration"))
                ElseIf CStr(RowArray(0)("LeaveType")) = "CL" Then
                    casualLeaveCount = casualLeaveCount + CDbl(RowArray(0)("LeaveDuration"))
                ElseIf CStr(RowArray(0)("LeaveType")) = "SL" Then
                    SickLeaveCount = SickLeaveCount + CDbl(RowArray(0)("LeaveDuration"))
                Else
                    ' Any LeaveType other than PL, CL or SL lands here, so rows without leave
                    ' still add their LeaveDuration, which is zero when no leave was taken.
                    otherLeaveCount = otherLeaveCount + CDbl(RowArray(0)("LeaveDuration"))
                End If

                ' Example: days with OverTime 90 and 30 give OTDays 2 and OTHours 120, and days
                ' with 0 or less are skipped.
                If CInt(RowArray(0)("OverTime")) > 0 Then
                    OTDays = OTDays + 1
                    OTHours = OTHours + CInt(RowArray(0)("OverTime"))
                End If

                ' Removes the counted row from the caller's table. A second call for the same
                ' employee and month would find no rows and report zeros.
                AttDataset.Tables(0).Rows.Remove(RowArray(0))

            End If
            RowArray = Nothing
            Datecounter = DateAdd(DateInterval.Day, 1, Datecounter)
        End While
        ' Example text: "PL : 1.5  CL : 0  SL : 1  Other : 0", taken from the per-type
        ' LeaveDuration sums.
        LeaveDescription = "PL : " & PaidLeaveCount & "  CL : " & casualLeaveCount & "  SL : " & SickLeaveCount & "  Other : " & otherLeaveCount

        objPaySlip.OTDays = OTDays
        objPaySlip.LeaveRecords = LeaveDescription
        ' The summed OverTime total is formatted by the DateFormat helper before it is stored as
        ' text on the payslip.
        objPaySlip.OTHours = DateFormat.ConvertMinuteToProperFormat(OTHours)
        objPaySlip.DaysWorked = PresentCount
        objPaySlip.Holiday = Holiday
        objPaySlip.WeeklyOff = WeeklyOff


        'check the report type
        'Get the Summary Report of the employee
        If ReportName = "Generate Payslip With Attendance Details" Then
            Dim ObjLeaveSummaryView As New DataView
            Dim ObjErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim otherLeaveSanctionCount As Double
            Dim otherLeaveConsumedCount As Double
            Dim PLSanctionCount As Double
            Dim CLSanctionCount As Double
            Dim SLSanctionCount As Double
            Dim PLConsumedCount As Double
            Dim CLConsumedCount As Double
            Dim SLConsumedCount As Double

            otherLeaveSanctionCount = 0
            otherLeaveConsumedCount = 0
            ' The summary view read in the loop below comes from this call, made for the employee
            ' and the calendar year of the selected month.
            EmployeeLeaveManagement.GetEmployeeLeaveSummary(ObjEmployee.EmployeeId, CDate(SelectedMonthFirstDate).Year, ObjLeaveSummaryView, ObjErrorObj, "")

            'compare the ensanctionedCount,onsumptionCount for all the leaveTypes
            'for available leaveTYypes

            Dim i As Integer = 0
            ' For each leave type, the loop looks for a summary row with the same LeaveTypeId. A
            ' match supplies AllowedLeaves as the sanctioned count: PL, CL and SL overwrite their
            ' value, while other types add up.
            While objLeaveTypeListView.Count > i

                Dim counter2 As Integer = 0
                While Not ObjLeaveSummaryView.Count = counter2

                    If objLeaveTypeListView.Item(i)("LeaveTypeId") = ObjLeaveSummaryView.Item(counter2)("LeaveTypeId") Then
                        If objLeaveTypeListView.Item(i)("LeaveTypeSName") = "PL" Then
                            PLSanctionCount = CDbl(ObjLeaveSummaryView.Item(counter2)("AllowedLeaves"))
                        ElseIf objLeaveTypeListView.Item(i)("LeaveTypeSName") = "CL" Then
                            CLSanctionCount = CDbl(ObjLeaveSummaryView.Item(counter2)("AllowedLeaves"))
                        ElseIf objLeaveTypeListView.Item(i)("LeaveTypeSName") = "SL" Then
                            SLSanctionCount = CDbl(ObjLeaveSummaryView.Item(counter2)("AllowedLeaves"))
                        Else
                            otherLeaveSanctionCount += ObjLeaveSummaryView.Item(counter2)("AllowedLeaves")
                        End If
                        ' Exits only the inner loop, leaving counter2 below the summary count,
                        ' which is how the check after the loop tells a match from no match.
                        Exit While
                    End If
                    counter2 = counter2 + 1
                End While

                'for unavailable leaveTypes consuption;Value is 0 + sanction 
                If (counter2 = ObjLeaveSummaryView.Count) Then
                    ' With no summary row, the type's YearlyLimit is used when its Gender equals
                    ' the employee's or is "All". Otherwise PL, CL and SL are set to 0, and other
                    ' types add nothing.
                    If (ObjEmployee.Gender = objLeaveTypeListView.Item(i)("Gender") Or objLeaveTypeListView.Item(i)("Gender") = "All") Then
                        If objLeaveTypeListView.Item(i)("LeaveTypeSName") = "PL" Then
                            PLSanctionCount = CDbl(objLeaveTypeListView.Item(i)("YearlyLimit"))
                        ElseIf objLeaveTypeListView.Item(i)("LeaveTypeSName") = "CL" Then
                            CLSanctionCount = CDbl(objLeaveTypeListView.Item(i)("YearlyLimit"))
                        ElseIf objLeaveTypeListView.Item(i)("LeaveTypeSName") = "SL" Then
                            SLSanctionCount = CDbl(objLeaveTypeListView.Item(i)("YearlyLimit"))
                        Else
                            otherLeaveSanctionCount += CDbl(objLeaveTypeListView.Item(i)("YearlyLimit"))
                        End If
                    Else
                        If objLeaveTypeListView.Item(i)("LeaveTypeSName") = "PL" Then
                            PLSanctionCount = 0
                        ElseIf objLeaveTypeListView.Item(i)("LeaveTypeSName") = "CL" Then
                            CLSanctionCount = 0
                        ElseIf objLeaveTypeListView.Item(i)("LeaveTypeSName") = "SL" Then
                            SLSanctionCount = 0
                        End If

                    End If

                End If

                i = i + 1
            End While
            ' for both consumed and sancationed values
            Dim AppliedLeaveListView As New DataView

            ' FromDate is the first day of the selected month and decides which leave year the
            ' window below covers.
            Dim FromDate As Date = CDate(SelectedMonthFirstDate)
            Dim filterString As String = ""

            ' The window start uses the selected year with the start month and start day from the
            ' MasterSettings object held in Session.
            Dim YearEnd_Date As Date = CDate(CDate(SelectedMonthFirstDate).Year & "-" & CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartMonth & "-" & CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartDate)
            Dim YearStart_Date As String = ""
            ' This compares the selected month's first day with the year start. If it is earlier,
            ' the window moves back one year. Example: start month 4, day 1, selected month
            ' 2024-03 gives a window of 2023-04-01 to 2024-03-31.
            If (FromDate < YearEnd_Date) Then
                YearEnd_Date = CDate((CDate(SelectedMonthFirstDate).Year - 1) & "-" & CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartMonth & "-" & CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartDate)
            End If

            ' One year after the window start, minus a day, gives the inclusive last day. So
            ' YearEnd_Date holds the first day of the window and YearStart_Date the last.
            YearStart_Date = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Year, 1, YearEnd_Date)).ToString("yyyy-MM-dd")

            ' Keeps entries that overlap the window in any of three ways: they start inside it,
            ' end inside it, or start before and end after it. Only approved entries
            ' (IsApproved=-1) of this employee are kept.
            filterString = " ((FromDate >= #" + YearEnd_Date.ToString("yyyy-MM-dd") + "# and "
            filterString += " FromDate <= #" + CDate(YearStart_Date).ToString("yyyy-MM-dd") + "#) or "
            filterString += " (ToDate >= #" + YearEnd_Date.ToString("yyyy-MM-dd") + "# and "
            filterString += " ToDate <= #" + CDate(YearStart_Date).ToString("yyyy-MM-dd") + "# ) or "
            filterString += " (FromDate <= #" + YearEnd_Date.ToString("yyyy-MM-dd") + "# and "
            filterString += " ToDate >= #" + CDate(YearStart_Date).ToString("yyyy-MM-dd") + "# )) and "
            filterString += " IsApproved=-1 and EmployeeId=" & ObjEmployee.EmployeeId

            ' The company list and AccessInvisible flag of the logged-in user in Session are
            ' passed along with the filter, and the list is sorted with " asc".
            LeaveEntryManagement.GetLeaveEntryDetailsWithFilterExperession(AppliedLeaveListView, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, filterString, ObjErrorObj, " asc")

            Dim k As Integer = 0
            If (AppliedLeaveListView.Count > 0) Then
                ' For each leave type, all matching approved entries are totalled in days. An
                ' empty list takes the else branch, which leaves every consumed count at zero.
                While Not objLeaveTypeListView.Count = k

                    Dim j As Integer = 0
                    Dim TotalleaveCount As Double = 0

                    While Not AppliedLeaveListView.Count = j

                        If objLeaveTypeListView.Item(k)("LeaveTypeId") = AppliedLeaveListView.Item(j)("LeaveTypeId") Then
                            If AppliedLeaveListView.Item(j)("LeaveStatus") = "HalfDay" Then
                                ' Days are the absolute DateDiff plus one, so both ends count, and
                                ' the total is halved for HalfDay. Example: 2024-01-10 to
                                ' 2024-01-12 gives (2 + 1) / 2 = 1.5. Each entry counts its whole
                                ' From-To span, even the part outside the window.
                                TotalleaveCount = TotalleaveCount + (Math.Abs(DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(AppliedLeaveListView.Item(j)("FromDate")), CDate(AppliedLeaveListView.Item(j)("ToDate")))) + 1) / 2
                            ElseIf AppliedLeaveListView.Item(j)("LeaveStatus") = "QuarterDay" Then
                                ' QuarterDay takes a quarter of the span, so a single-day entry
                                ' adds 0.25.
                                TotalleaveCount = TotalleaveCount + (Math.Abs(DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(AppliedLeaveListView.Item(j)("FromDate")), CDate(AppliedLeaveListView.Item(j)("ToDate")))) + 1) / 4
                            ElseIf AppliedLeaveListView.Item(j)("LeaveStatus") = "3/4Day" Then
                                ' "3/4Day" takes three quarters of the span, so a two-day entry
                                ' adds 1.5. Any other LeaveStatus counts the full span.
                                TotalleaveCount = TotalleaveCount + (Math.Abs(DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(AppliedLeaveListView.Item(j)("FromDate")), CDate(AppliedLeaveListView.Item(j)("ToDate")))) + 1) * (0.75)
                            Else
                                TotalleaveCount = TotalleaveCount + (Math.Abs(DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(AppliedLeaveListView.Item(j)("FromDate")), CDate(AppliedLeaveListView.Item(j)("ToDate")))) + 1)
                            End If
                        End If
                        j = j + 1
                    End While


                    ' PL, CL and SL each take the total of their own type, with a later type of
                    ' the same short name replacing an earlier one. All other types add into one
                    ' shared count.
                    If objLeaveTypeListView.Item(k)("LeaveTypeSName") = "PL" Then
                        PLConsumedCount = TotalleaveCount

                    ElseIf objLeaveTypeListView.Item(k)("LeaveTypeSName") = "CL" Then
                        CLConsumedCount = TotalleaveCount
                    ElseIf objLeaveTypeListView.Item(k)("LeaveTypeSName") = "SL" Then
                        SLConsumedCount = TotalleaveCount
                    Else
                        otherLeaveConsumedCount += TotalleaveCount
                    End If

                    k = k + 1
                End While

            Else
                While Not objLeaveTypeListView.Count = k
                    If objLeaveTypeListView.Item(k)("LeaveTypeSName") = "PL" Then
                        PLConsumedCount = 0
                    ElseIf objLeaveTypeListView.Item(k)("LeaveTypeSName") = "CL" Then
                        CLConsumedCount = 0
                    ElseIf objLeaveTypeListView.Item(k)("LeaveTypeSName") = "SL" Then
                        SLConsumedCount = 0
                    Else
                        otherLeaveConsumedCount += 0
                    End If
                    k = k + 1
                End While

            End If
            ' All eight leave figures are written only on this report path, so other report paths
            ' leave these PaySlip fields as they were.
            objPaySlip.PLConsumedCount = PLConsumedCount
            objPaySlip.CLConsumedCount = CLConsumedCount
            objPaySlip.SLConsumedCount = SLConsumedCount
            objPaySlip.OtherLeaveConsumedCount = otherLeaveConsumedCount
            objPaySlip.PLSanctionCount = PLSanctionCount
            objPaySlip.CLSanctionCount = CLSanctionCount
            objPaySlip.SLSanctionCount = SLSanctionCount
            objPaySlip.OtherLeaveSanctionCount = otherLeaveSanctionCount

        End If

    End Sub

    ''' <summary>
    ''' Adds at most one PayslipDetails row per employee and uses only the first row that
    ''' SourceDataset holds for that employee. An employee with no row, or with a payment type other
    ''' than "Bank Transfer", adds nothing.
    ''' </summary>
    Public Sub Calculate_Bank_Transfer_Statement_report(ByVal SourceDataset As DataSet, ByRef TargetDataset As PayrollDetails, ByVal ObjEmployee As Employee)
        Dim DvSummaryDetails As DataView = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim DateFormat As New eTimeTrackLiteLibrary.Utilities.DateFormat
        Dim ObjErrorObj As New ErrorObj

        If DvSummaryDetails.Count > 0 Then
            Dim ObjEmployeePayDetails As New EmployeePayDetails
            ObjEmployeePayDetails.EmployeeId = ObjEmployee.EmployeeId
            ' The pay details are looked up by the EmployeeId set just before, and PaymentType,
            ' BankName and BankAccountNumber are read from them.
            EmployeeManagement.GetEmployeePayDetailsByEmployeeId(ObjEmployeePayDetails, ObjErrorObj)
            If ObjEmployeePayDetails.PaymentType = "Bank Transfer" Then

                ' Example: Basic 10000, HRA 4000, DA 1000, Conveyance 500 and TotalOT 0 start
                ' gross at 15500. One extra earning of 250 brings it to 15750.
                Dim GrossSalaryDouble As Double = CDbl(DvSummaryDetails(0)("Basic")) + CDbl(DvSummaryDetails(0)("HRA")) + CDbl(DvSummaryDetails(0)("DA")) + CDbl(DvSummaryDetails(0)("Conveyance")) + CDbl(DvSummaryDetails(0)("TotalOT"))
                ' Deductions start from TDS, PF, PT, ESIC and TotalLOP, and the extra deductions
                ' are added below. With 1200 here plus 300 extra, the example nets 15750 - 1500 =
                ' 14250.
                Dim TotalDeduction As Double = CDbl(DvSummaryDetails(0)("TDS")) + CDbl(DvSummaryDetails(0)("PF")) + CDbl(DvSummaryDetails(0)("PT")) + CDbl(DvSummaryDetails(0)("ESIC")) + CDbl(DvSummaryDetails(0)("TotalLOP"))

                Dim PaySlipRecordIdInteger As Integer = CInt(DvSummaryDetails(0)("PaySlipRecordId"))
                Dim PaySlipDeductableListView As New DataView
                Dim PaySlipEarningListView As New DataView
                Dim Counter As Integer
                Dim NetSalaryDouble As Double
                PayslipManagement.GetPaySlipDeductableListByPaySlipId(PaySlipDeductableListView, PaySlipRecordIdInteger, ObjErrorObj)
                PayslipManagement.GetPaySlipEarningListByPaySlipId(PaySlipEarningListView, PaySlipRecordIdInteger, ObjErrorObj)
                Counter = 0
                While Counter < PaySlipEarningListView.Count
                    ' Rounding to two decimals after each addition, not once at the end, keeps
                    ' every partial sum at cent precision.
                    GrossSalaryDouble = Math.Round(GrossSalaryDouble + CDbl(PaySlipEarningListView(Counter)("Amount")), 2)
                    Counter = Counter + 1
                End While

                Counter = 0
                While Counter < PaySlipDeductableListView.Count
                    TotalDeduction = Math.Round(TotalDeduction + CDbl(PaySlipDeductableListView(Counter)("Amount")), 2)
                    Counter = Counter + 1
                End While

                ' The net amount is rounded once more, so NetSalary always has at most two
                ' decimals.
                NetSalaryDouble = Math.Round(GrossSalaryDouble - TotalDeduction, 2)

                Dim ObjDataRow As DataRow
                ObjDataRow = TargetDataset.Tables("PayslipDetails").NewRow
                ObjDataRow.Item("EmployeeName") = ObjEmployee.EmployeeName
                ObjDataRow.Item("EmployeeCode") = ObjEmployee.EmployeeCode
                ObjDataRow.Item("Company") = ObjEmployee.CompanySName
                ObjDataRow.Item("Department") = ObjEmployee.DepartmentSName
                ObjDataRow.Item("BankName") = ObjEmployeePayDetails.BankName
                ObjDataRow.Item("BankAccountNumber") = ObjEmployeePayDetails.BankAccountNumber
                ObjDataRow.Item("NetSalary") = NetSalaryDouble

                'Binary Image
                Dim Bytes As Byte() = Nothing
                Try
                    ' A missing logo, or any exception while assigning it, stores an empty string,
                    ' so the row is still added.
                    If ObjEmployee.CompanyLogo Is Nothing Then
                        ObjDataRow.Item("CompanyLogo") = ""
                    Else
                        ObjDataRow.Item("CompanyLogo") = ObjEmployee.CompanyLogo
                    End If
                Catch ex As Exception
                    ObjDataRow.Item("CompanyLogo") = ""
                End Try
                TargetDataset.Tables("PayslipDetails").Rows.Add(ObjDataRow)
            End If

        End If

        ' Only the employee's filtered view is disposed. SourceDataset and the row added to
        ' TargetDataset stay with the caller.
        DvSummaryDetails.Dispose()
        DvSummaryDetails = Nothing

    End Sub

    'Generate Report in PDF format using Micorosift Reprot Viewer
    Public Sub Generate_Employee_Shift_Scheduler(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As System.Collections.ArrayList)
        ' The checkbox becomes the "Y" or "N" value of the ShowLogo report parameter set below.
        Dim ShowCompanyLogo As String = "N"
        If chk_ShowCompanyLogo.Checked = True Then
            ShowCompanyLogo = "Y"
        End If

        Dim ObjEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        Dim AttendanceList As New ArrayList
        Dim ObjAttendanceDetails As New AttendanceDetails
        Dim ReportTitle As String = ReportProtoType.Title
        Dim ObjErrorObj As New ErrorObj
        ' DateDiff counts day boundaries, not days, so 2024-01-01 to 2024-01-31 gives 30. That
        ' number is passed to CalculateEmployeeShiftSchedulerDetails together with FromDate.
        Dim DaysInBetween As Integer = DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate))
        ' Results are read from ObjSourceDataset, a page-level field shared with other report
        ' methods. The error message is checked before any table is read.
        ReportManagement.GetEmployeeShiftSchedulerDetails(FilterExpression, FromDate, ToDate, ObjErrorObj, ObjSourceDataset)

        ' When the fetch reports an error, nothing is rendered, the datasets are cleared and the
        ' message is shown.
        If ObjErrorObj.Message <> "" Then
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            ObjAttendanceDetails.Tables.Clear()
            ObjAttendanceDetails.Dispose()
            ObjAttendanceDetails = Nothing
            DisplayMessageBox(ObjErrorObj.Message)
        Else
            ' Each employee in the list is processed into ObjAttendanceDetails, and only then are
            ' the date and report-detail tables filled. That way all three tables are ready before
            ' they are bound.
            If ObjSourceDataset.Tables(0).Rows.Count > 0 Then
                Dim Count As Integer
                ' Count starts at 0 because an Integer with no initial value is 0 in Visual Basic.
                While Count < objEmployeeList.Count
                    CalculateEmployeeShiftSchedulerDetails(CType(objEmployeeList(Count), eTimeTrackLiteLibrary.Data.Master.Employee), CDate(FromDate), DaysInBetween, ObjSourceDataset, ObjAttendanceDetails)
                    Count = Count + 1
                End While
                getAttendanceDates(CDate(FromDate), CDate(ToDate), ObjAttendanceDetails)
                GetReportDetails(ObjAttendanceDetails, FromDate, ToDate, ReportTitle)
                Dim EmployeeAttendanceSource As New ReportDataSource
                ' Each source name pairs the AttendanceDetails dataset name with a table name, and
                ' these names are what the RDLC file refers to.
                EmployeeAttendanceSource.Name = "AttendanceDetails_EmployeeAttendance"
                EmployeeAttendanceSource.Value = ObjAttendanceDetails.Tables("EmployeeAttendance")
                Dim ReportDetailSource As New ReportDataSource
                ReportDetailSource.Name = "AttendanceDetails_ReportDetails"
                ReportDetailSource.Value = ObjAttendanceDetails.Tables("ReportDetails")
                Dim DateSource As New ReportDataSource
                DateSource.Name = "AttendanceDetails_Dates"
                DateSource.Value = ObjAttendanceDetails.Tables("Dates")

                ' Reset and Clear run before the new sources and report path are set, so nothing
                ' from an earlier report stays bound to the viewer.
                ReportViewer1.Reset()
                ReportViewer1.LocalReport.DataSources.Clear()
                ReportViewer1.LocalReport.DataSources.Add(EmployeeAttendanceSource)
                ReportViewer1.LocalReport.DataSources.Add(ReportDetailSource)
                ReportViewer1.LocalReport.DataSources.Add(DateSource)

                Dim ParamList As List(Of ReportParameter) = New List(Of ReportParameter)()
                Dim ShowLogoParam As ReportParameter = New ReportParameter("ShowLogo", ShowCompanyLogo)
                ParamList.Add(ShowLogoParam)
                ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyEmployeeScheduler.rdlc"
                ReportViewer1.LocalReport.SetParameters(ParamList)

                ' All three paths end by clearing and releasing both datasets and setting
                ' ObjSourceDataset to Nothing, so the field holds no dataset once this method
                ' returns.
                ObjSourceDataset.Tables.Clear()
                ObjSourceDataset.Dispose()
                ObjSourceDataset = Nothing
                ObjAttendanceDetails.Tables.Clear()
                ObjAttendanceDetails.Dispose()
                ObjAttendanceDetails = Nothing
                GeneratePDFReport()
            Else
                ObjSourceDataset.Tables.Clear()
                ObjSourceDataset.Dispose()
                ObjSourceDataset = Nothing
                ObjAttendanceDetails.Tables.Clear()
                ObjAttendanceDetails.Dispose()
                ObjAttendanceDetails = Nothing
                ' Reached when the fetch succeeded but returned no rows, so the user sees a
                ' message instead of an empty PDF.
                DisplayMessageBox("No AttendanceLog exists .")
            End If
        End If

    End Sub

#End Region


End Class
