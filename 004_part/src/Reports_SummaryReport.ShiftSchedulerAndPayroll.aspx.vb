' Builds report rows from source tables in three forms: a per-employee shift grid of day columns
' marked with shift short names and weekly-off or holiday tags, a payslip laid out as rows that
' each pair one earning with one deduction, and a single-row payroll breakdown. Each method takes
' one employee and appends rows to a named table of the target DataSet, so callers invoke them
' once per employee and the target accumulates all employees. The payslip path computes totals
' first and stores them on a PaySlip object. It then hands that object to CreateRowsForPayslip, so
' every row repeats the same totals and header fields. The payslip month and year come from the
' page's two drop-down lists, which must hold a selection when it runs.
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities


Partial Public Class Reports_SummaryReport
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shift type reports
    ''' </summary>
    Private Sub CalculateEmployeeShiftSchedulerDetails(ByVal objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal FromDate As Date, ByVal Days As Integer, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)

        ' Fills one EmployeeAttendance row for the employee over Days+1 consecutive dates starting
        ' at FromDate, with one column per day named by the day's 1-based position followed by d6,
        ' so Days=30 gives columns 1d6 through 31d6.
        Dim i As Integer
        Dim dvDepartmentShift, dvShiftCalendarShift As DataView
        Dim iCount As Integer
        Dim dvAttendance As DataView
        Dim currentDate As Date = FromDate
        Dim NewRow As DataRow
        ' iCount is the 0-based day offset, and the column for offset iCount is named
        ' (iCount+1)d6, so iCount and currentDate must always advance together.
        iCount = 0 'Initilaising the column for the datarow.
        NewRow = dsTarget.Tables("EmployeeAttendance").NewRow
        NewRow("EmployeeId") = objEmployee.EmployeeId
        NewRow("EmployeeCode") = objEmployee.EmployeeCode
        NewRow("EmployeeName") = objEmployee.EmployeeName
        NewRow("Department") = objEmployee.DepartmentSName
        NewRow("Company") = objEmployee.CompanySName

        NewRow("CompanyLogo") = objEmployee.CompanyLogo
        Dim dvEmpshift As DataView
        ' These three views narrow the source tables once, before the loop, to this employee's
        ' shift ranges, the department's shift ranges and the employee's per-date schedule; the
        ' loop then filters them by date for each day.
        dvEmpshift = New DataView(dsSource.Tables("EmployeeShift"), "EmployeeId=" & objEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim dvDepartment As DataView
        dvDepartment = New DataView(dsSource.Tables("Departmentshift"), "DepartmentId=" & objEmployee.DepartmentId, "", DataViewRowState.CurrentRows)
        Dim dvEmpShiftScheduleer As DataView
        dvEmpShiftScheduleer = New DataView(dsSource.Tables("EmployeeShiftSchedule"), "EmployeeId=" & objEmployee.EmployeeId, "", DataViewRowState.CurrentRows)

        ' The comparison is inclusive, so Days=0 still processes FromDate itself.
        While iCount <= Days
            ' Only days strictly before DOR are filled; on DOR and after it, neither is the column
            ' created nor the cell set for this row.
            If DateTime.Compare((objEmployee.DOR.ToString("yyyy-MM-dd")), CDate(currentDate.ToString("yyyy-MM-dd"))) > 0 Then
                Dim temp As Integer = 0
                ' Columns are created on first need and shared with later employees' rows, so a
                ' day column exists once any employee had that day before DOR.
                If dsTarget.Tables("EmployeeAttendance").Columns(CStr(iCount + 1) & "d6") Is Nothing Then
                    dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(iCount + 1) & "d6")


                End If
                ' The cell starts empty so the weekly-off and holiday steps below can tell whether
                ' a shift name is already there.
                NewRow(CStr(iCount + 1) & "d6") = ""


                ' Shift resolution runs in priority order: an employee range covering the date,
                ' then a department range, then a shift-calendar substitution, then a per-date
                ' schedule override, and temp stays 0 when none applies.
                dvAttendance = New DataView(dvEmpshift.ToTable, "FromDate<=" & "#" & currentDate.ToString("yyyy-MM-dd") & "# and ToDate>=" & "#" & currentDate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)

                ' Two or more overlapping employee ranges count as no match and fall through to
                ' the department ranges.
                If dvAttendance.Count = 1 Then
                    temp = CInt(CStr(dvAttendance.Item(0)("ShiftId")))

                Else
                    dvDepartmentShift = New DataView(dvDepartment.ToTable, "FromDate<=" & "#" & currentDate.ToString("yyyy-MM-dd") & "# and ToDate>=" & "#" & currentDate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)

                    If dvDepartmentShift.Count = 1 Then
                        temp = CInt(CStr(dvDepartmentShift.Item(0)("ShiftId")))

                    End If
                End If

                If (temp <> 0) Then


                    Dim dvshiftcalender As DataView
                    ' When the resolved id names a shift calendar rather than a shift, the actual
                    ' shift for the date is read from ShiftCalendershift rows whose
                    ' ShiftCalendarId is that id.
                    dvshiftcalender = New DataView(dsSource.Tables("ShiftDetails"), "ShiftId = " & temp & " and ShiftType='ShiftCalendar'", "", DataViewRowState.CurrentRows)
                    If (dvshiftcalender.Count > 0) Then

                        dvShiftCalendarShift = New DataView(dsSource.Tables("ShiftCalendershift"), "ShiftDate = " & "#" & currentDate.ToString("yyyy-MM-dd") & "# and ShiftCalendarId=" & temp, "", DataViewRowState.CurrentRows)
                        If (dvShiftCalendarShift.Count = 1) Then

                            temp = CInt(dvShiftCalendarShift.Item(0)("ShiftId"))

                        Else
                            ' A calendar with no entry, or several entries, for the date yields no
                            ' shift, though the per-date schedule below can still supply one.
                            temp = 0
                        End If
                    End If
                End If

                If (dvEmpShiftScheduleer.Count > 0) Then
                    Dim dvShiftschedulerPerdate As DataView

                    ' A single per-date schedule entry overrides every earlier choice, including a
                    ' 0 left by the calendar step.
                    dvShiftschedulerPerdate = New DataView(dvEmpShiftScheduleer.ToTable, "ShiftDate = " & "#" & currentDate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)
                    If (dvShiftschedulerPerdate.Count = 1) Then
                        temp = CInt(dvShiftschedulerPerdate.Item(0)("ShiftId"))
                    End If
                End If

                If (temp <> 0) Then

                    Dim dvGetCurrentshift As DataView
                    ' The final id is looked up only among plain shifts (ShiftType='Shift') to get
                    ' the short name shown in the cell.
                    dvGetCurrentshift = New DataView(dsSource.Tables("ShiftDetails"), "ShiftId = " & temp & " and ShiftType='Shift'", "", DataViewRowState.CurrentRows)
                    NewRow(CStr(iCount + 1) & "d6") = (CStr(dvGetCurrentshift(0)("ShiftSName")))
                End If

                ' Weekly-off and holiday tagging is skipped only when the resolved shift id is
                ' exactly 1; a 0, meaning no shift, is still tagged.
                If temp <> 1 Then

                    Dim dvcategorydetials As DataView

                    ' Only the first category row is read; its WeeklyOff1 and WeeklyOff2 values
                    ' are compared with DayOfWeek, which runs from Sunday as 0 to Saturday as 6.
                    dvcategorydetials = New DataView(dsSource.Tables("Employee&CategoryDetails"), "EmployeeId=" & objEmployee.EmployeeId, "", DataViewRowState.CurrentRows)

                    ' A tag goes in parentheses after an existing shift name, so GS becomes
                    ' GS(WO); on an empty cell the tag stands alone as WO.
                    If currentDate.DayOfWeek = dvcategorydetials(0)("WeeklyOff1") Then
                        Dim SundayWeeklyOffType As Boolean
                        SundayWeeklyOffType = CBool(dvcategorydetials(0)("SundayWeeklyOff"))

                        ' Even when this flag is false the day still matched WeeklyOff1, so the
                        ' holiday branch below is never reached for it.
                        If SundayWeeklyOffType = True Then

                            If (NewRow(CStr(iCount + 1) & "d6") <> "") Then
                                NewRow(CStr(iCount + 1) & "d6") = NewRow(CStr(iCount + 1) & "d6") & "(WO)"
                            Else
                                NewRow(CStr(iCount + 1) & "d6") = "WO"
                            End If
                        End If

                    ElseIf currentDate.DayOfWeek = dvcategorydetials(0)("WeeklyOff2") Then

                        Dim SatudayWeeklyOfftype As Boolean
                        SatudayWeeklyOfftype = CBool(dvcategorydetials(0)("SaturdayWeeklyOff"))

                        If SatudayWeeklyOfftype = True Then 'start of SatudayWeeklyOfftype='True'
                            Dim Whichsaturday As String
                            Whichsaturday = CStr(dvcategorydetials(0)("whichSaturday"))
                            Dim WeekNumberstring As String
                            ' The week-number result is compared with ordinal strings such as 1st
                            ' to 5th, matching the whichSaturday setting Every, a single ordinal,
                            ' Alt(2,4) or Alt(1,3,5).
                            WeekNumberstring = CommonFunctions.CalculateWeekNumber(currentDate)
                            ' Every tags each matching day; otherwise the setting must equal the
                            ' day's ordinal, so a setting of 3rd tags only the third occurrence.
                            If Whichsaturday = "Every" Or Whichsaturday = WeekNumberstring Then
                                If (NewRow(CStr(iCount + 1) & "d6") <> "") Then
                                    NewRow(CStr(iCount + 1) & "d6") = NewRow(CStr(iCount + 1) & "d6") & "(WO)"
                                Else
                                    NewRow(CStr(iCount + 1) & "d6") = "WO"
                                End If

                            ElseIf Whichsaturday = "Alt(2,4)" Then
                                If WeekNumberstring = "2nd" Or WeekNumberstring = "4th" Then
                                    If (NewRow(CStr(iCount + 1) & "d6") <> "") Then
                                        NewRow(CStr(iCount + 1) & "d6") = NewRow(CStr(iCount + 1) & "d6") & "(WO)"
                                    Else
                                        NewRow(CStr(iCount + 1) & "d6") = "WO"
                                    End If

                                End If
                            ElseIf Whichsaturday = "Alt(1,3,5)" Then
                                If WeekNumberstring = "1st" Or WeekNumberstring = "3rd" Or WeekNumberstring = "5th" Then
                                    If (NewRow(CStr(iCount + 1) & "d6") <> "") Then
                                        NewRow(CStr(iCount + 1) & "d6") = NewRow(CStr(iCount + 1) & "d6") & "(WO)"
                                    Else
                                        NewRow(CStr(iCount + 1) & "d6") = "WO"
                                    End If
                                End If
                            End If
                        End If
                    Else

                        Dim dvholidaydetails As DataView
                        ' Holiday rows with CompanyId 0 match every employee, and other rows match
                        ' only the employee's own company.
                        dvholidaydetails = New DataView(dsSource.Tables("HolidayDetails"), " (CompanyId = 0 or CompanyId=" & objEmployee.CompanyId & " ) and HolidayDate=" & "#" & currentDate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)
                        ' Any number of matching holiday rows gives a single H tag.
                        If dvholidaydetails.Count > 0 Then
                            If (NewRow(CStr(iCount + 1) & "d6") <> "") Then
                                NewRow(CStr(iCount + 1) & "d6") = NewRow(CStr(iCount + 1) & "d6") & "(H)"

                            Else
                                NewRow(CStr(iCount + 1) & "d6") = "H"

                            End If
                        End If
                    End If
                End If

            End If


            iCount += 1
            currentDate = DateAdd(DateInterval.Day, 1, currentDate)
        End While
        Dim strTodate As String
        ' strTodate is the last date the loop processed, FromDate plus Days.
        strTodate = DateAdd(DateInterval.Day, Days, FromDate)
        ' When Days is not negative, the condition holds exactly when DOR is on or after FromDate,
        ' so employees whose DOR falls before the range get no row at all.
        If (FromDate <= objEmployee.DOR.ToString("yyyy-MM-dd") And CDate(strTodate) >= objEmployee.DOR.ToString("yyyy-MM-dd")) Or (CDate(strTodate) <= objEmployee.DOR.ToString("yyyy-MM-dd")) Then


            dsTarget.Tables("EmployeeAttendance").Rows.Add(NewRow)
        End If

    End Sub

    ''' <summary>
    ''' Builds the payslip for one employee from that employee's first row in the first source
    ''' table, and adds nothing when there is no such row.
    ''' </summary>
    Public Sub Calculate_Payslip_report(ByVal SourceDataset As DataSet, ByRef TargetDataset As PayrollDetails, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)

        Dim dvPaySlipdetils As DataView
        dvPaySlipdetils = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim DateFormat As eTimeTrackLiteLibrary.Utilities.DateFormat = New eTimeTrackLiteLibrary.Utilities.DateFormat
        ' to take the Datw format
        Dim objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        If dvPaySlipdetils.Count > 0 Then


            ''F4-Core start
            Dim objEmployeePayDetails As eTimeTrackLiteLibrary.Data.Master.EmployeePayDetails = New eTimeTrackLiteLibrary.Data.Master.EmployeePayDetails
            objEmployeePayDetails.EmployeeId = ObjEmployee.EmployeeId ' get employee id to get the bank details perticular to the employee
            ' These pay details supply the bank, PF, ESIC and PAN fields repeated on every payslip
            ' row.
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeePayDetailsByEmployeeId(objEmployeePayDetails, objError)
            ''F4-Core End
            Dim dblTotalEarnings As Double = CDbl(dvPaySlipdetils(0)("Basic")) + CDbl(dvPaySlipdetils(0)("HRA")) + CDbl(dvPaySlipdetils(0)("DA")) + CDbl(dvPaySlipdetils(0)("Conveyance")) + CDbl(dvPaySlipdetils(0)("TotalOT"))
            Dim dblTotalDeductions As Double = CDbl(dvPaySlipdetils(0)("TDS")) + CDbl(dvPaySlipdetils(0)("PF")) + CDbl(dvPaySlipdetils(0)("PT")) + CDbl(dvPaySlipdetils(0)("ESIC")) + CDbl(dvPaySlipdetils(0)("TotalLOP"))
            Dim intPayslipRecordId As Integer = CInt(dvPaySlipdetils(0)("PaySlipRecordId"))
            ' LOP days are absent days plus leave-without-pay days; for example, 2 and 1.5 give
            ' 3.5.
            Dim dblLOPDays As Double = CDbl(dvPaySlipdetils(0)("Absentdays")) + CDbl(dvPaySlipdetils(0)("LWOPDays"))
            Dim dvEmployeePayslipEarning As New DataView
            Dim dvEmployeePayslipDeduction As New DataView

            ' The extra deduction and earning lists are keyed by PaySlipRecordId and loaded into
            ' the views passed in.
            eTimeTrackLiteLibrary.Manage.PayslipManagement.GetPaySlipDeductableListByPaySlipId(dvEmployeePayslipDeduction, intPayslipRecordId, objError)
            eTimeTrackLiteLibrary.Manage.PayslipManagement.GetPaySlipEarningListByPaySlipId(dvEmployeePayslipEarning, intPayslipRecordId, objError)
            Dim i As Integer = 0
            While dvEmployeePayslipEarning.Count > i
                ' Rounding after every addition can drop small amounts: from 100, three extra
                ' earnings of 0.004 each round back to 100.00 each time, whereas summing them
                ' first would give 0.012 and round to 0.01.
                dblTotalEarnings = Math.Round(dblTotalEarnings + CDbl(dvEmployeePayslipEarning(i)("Amount")), 2)
                i += 1
            End While
            i = 0
            While dvEmployeePayslipDeduction.Count > i
                dblTotalDeductions = Math.Round(dblTotalDeductions + CDbl(dvEmployeePayslipDeduction(i)("Amount")), 2)
                i += 1
            End While

            Dim dblNetsalary As Double = Math.Round(dblTotalEarnings - dblTotalDeductions, 2)
            Dim NetSalaryInwords As String

            ' A negative net such as -1000.5 is written as Negative followed by the words for
            ' 1000.5, because the conversion receives only the absolute value.
            If dblNetsalary >= 0 Then
                NetSalaryInwords = CommonFunctions.ConvertNumberInWords(dblNetsalary)

            Else
                NetSalaryInwords = "Negative " + CommonFunctions.ConvertNumberInWords(Math.Abs(dblNetsalary))

            End If
            Dim objPayslip As eTimeTrackLiteLibrary.Data.Master.PaySlip = New eTimeTrackLiteLibrary.Data.Master.PaySlip
            ' Only these five PaySlip fields are set here; the other PaySlip fields that
            ' CreateRowsForPayslip reads are written as the new object holds them.
            objPayslip.LOPDays = CStr(dblLOPDays)
            objPayslip.TotalDeductions = CStr(dblTotalDeductions)
            objPayslip.TotalEarnings = CStr(dblTotalEarnings)
            objPayslip.NetSalary = CStr(dblNetsalary)
            objPayslip.NetsalaryinWords = NetSalaryInwords
            ' Five fixed rows pair each standard earning with a deduction on the same line:
            ' Basic/TDS, HRA/PF, DA/ESIC, Conveyance/PT and OT/LOP.
            CreateRowsForPayslip(TargetDataset, ObjEmployee, objEmployeePayDetails, objPayslip, "Basic", CDbl(dvPaySlipdetils(0)("Basic")).ToString, "TDS", CDbl(dvPaySlipdetils(0)("TDS")).ToString)
            CreateRowsForPayslip(TargetDataset, ObjEmployee, objEmployeePayDetails, objPayslip, "HRA", CDbl(dvPaySlipdetils(0)("HRA")).ToString, "PF", CDbl(dvPaySlipdetils(0)("PF")).ToString)
            CreateRowsForPayslip(TargetDataset, ObjEmployee, objEmployeePayDetails, objPayslip, "DA", CDbl(dvPaySlipdetils(0)("DA")).ToString, "ESIC", CDbl(dvPaySlipdetils(0)("ESIC")).ToString)
            CreateRowsForPayslip(TargetDataset, ObjEmployee, objEmployeePayDetails, objPayslip, "Conveyance", CDbl(dvPaySlipdetils(0)("Conveyance")).ToString, "PT", CDbl(dvPaySlipdetils(0)("PT")).ToString)
            CreateRowsForPayslip(TargetDataset, ObjEmployee, objEmployeePayDetails, objPayslip, "OT", CDbl(dvPaySlipdetils(0)("TotalOT")).ToString, "LOP", CDbl(dvPaySlipdetils(0)("TotalLOP")).ToString)
            i = 0
            ' Extra earnings and deductions share rows by index while both lists still have an
            ' item; for example, 3 earnings and 1 deduction give one paired row here, then two
            ' earning-only rows below, 8 rows with the fixed five.
            While dvEmployeePayslipDeduction.Count > i And dvEmployeePayslipEarning.Count > i
                CreateRowsForPayslip(TargetDataset, ObjEmployee, objEmployeePayDetails, objPayslip, dvEmployeePayslipEarning(i)("EarningType"), CDbl(dvEmployeePayslipEarning(i)("Amount")).ToString, dvEmployeePayslipDeduction(i)("DeductionType"), CDbl(dvEmployeePayslipDeduction(i)("Amount")).ToString)
                i += 1
            End While
            ' With equal counts the Else loop starts with i already equal to the count and adds
            ' nothing.
            If dvEmployeePayslipDeduction.Count > dvEmployeePayslipEarning.Count Then
                While dvEmployeePayslipDeduction.Count > i
                    CreateRowsForPayslip(TargetDataset, ObjEmployee, objEmployeePayDetails, objPayslip, "", "", dvEmployeePayslipDeduction(i)("DeductionType"), CDbl(dvEmployeePayslipDeduction(i)("Amount")).ToString)
                    i += 1
                End While
            Else
                While dvEmployeePayslipEarning.Count > i
                    CreateRowsForPayslip(TargetDataset, ObjEmployee, objEmployeePayDetails, objPayslip, dvEmployeePayslipEarning(i)("EarningType"), CDbl(dvEmployeePayslipEarning(i)("Amount")).ToString, "", "")
                    i += 1
                End While
            End If
        End If
        dvPaySlipdetils.Dispose()
        dvPaySlipdetils = Nothing

    End Sub



    ''' <summary>
    ''' Appends one PayslipDetails row; every row for an employee repeats the same employee, bank,
    ''' month and totals values and differs only in its earning and deduction columns.
    ''' </summary>
    Private Sub CreateRowsForPayslip(ByRef TargetDataset As DataSet, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal objEmployeePayDetails As eTimeTrackLiteLibrary.Data.Master.EmployeePayDetails, ByVal objPayslip As eTimeTrackLiteLibrary.Data.Master.PaySlip, ByVal EarningType As String, ByVal EarningAmount As String, ByVal DeductionType As String, ByVal DeductionAmount As String)
        Dim NewRow As DataRow = TargetDataset.Tables("PayslipDetails").NewRow
        Dim strSelectedDate As String
        ' The day is fixed at 01, so CDate yields the first of the selected month, which is then
        ' shown as the full month name and the year.
        strSelectedDate = drp_SelectYrear.SelectedValue + "-" + drp_SelectMonth.SelectedValue + "-" + "01"
        NewRow("EmployeeName") = ObjEmployee.EmployeeName
        NewRow("EmployeeCode") = ObjEmployee.EmployeeCode
        NewRow("Company") = ObjEmployee.CompanySName
        NewRow("Department") = ObjEmployee.DepartmentSName
        NewRow("EmployementType") = ObjEmployee.EmployementType
        NewRow("Location") = ObjEmployee.Location
        NewRow("Designation") = ObjEmployee.Designation
        NewRow("CompanyAddress") = ObjEmployee.CompanyAddress
        NewRow("PayslipMonthYear") = CDate(strSelectedDate).ToString("MMMM yyyy")
        NewRow("LOPDays") = objPayslip.LOPDays
        NewRow("BankName") = objEmployeePayDetails.BankName
        NewRow("BankAccountNumber") = objEmployeePayDetails.BankAccountNumber
        NewRow("ESICNumber") = objEmployeePayDetails.ESICNumber
        NewRow("PFNumber") = objEmployeePayDetails.PFNumber
        NewRow("PANNumber") = objEmployeePayDetails.PANCardNumber
        NewRow("EarningType") = EarningType
        NewRow("EarningAmount") = EarningAmount
        NewRow("DeductionType") = DeductionType
        NewRow("DeductionAmount") = DeductionAmount
        NewRow("TotalDeductions") = objPayslip.TotalDeductions
        NewRow("TotalEarnings") = objPayslip.TotalEarnings
        NewRow("NetSalary") = objPayslip.NetSalary
        NewRow("NetSalaryInWords") = objPayslip.NetsalaryinWords
        NewRow("DaysWorked") = objPayslip.DaysWorked
        NewRow("Holidays") = objPayslip.Holiday
        NewRow("WeeklyOff") = objPayslip.WeeklyOff
        NewRow("LeaveRecords") = objPayslip.LeaveRecords
        NewRow("OTDays") = objPayslip.OTDays
        NewRow("OTHours") = objPayslip.OTHours
        NewRow("PLSanctionCount") = objPayslip.PLSanctionCount
        NewRow("PLConsumedCount") = objPayslip.PLConsumedCount
        NewRow("CLConsumedCount") = objPayslip.CLConsumedCount
        NewRow("CLSanctionCount") = objPayslip.CLSanctionCount
        NewRow("SLConsumedCount") = objPayslip.SLConsumedCount
        NewRow("SLSanctionCount") = objPayslip.SLSanctionCount
        NewRow("OtherLeaveConsumedCount") = objPayslip.OtherLeaveConsumedCount
        NewRow("OtherLeaveSanctionCount") = objPayslip.OtherLeaveSanctionCount
        NewRow("LoanBalance") = objPayslip.LoanBalance
        NewRow("AdvanceBalance") = objPayslip.AdvanceBalance
        NewRow("CompanyLogo") = "file:///" + Server.MapPath("~") + "\Images\CompanyLogo.gif"
        Dim photo() As Byte = Nothing

        ' The logo stored in the row is the employee's own, or an empty string when it is Nothing
        ' or reading it throws.
        Try
            If ObjEmployee.CompanyLogo Is Nothing Then
                NewRow("CompanyLogo") = ""
            Else
                NewRow("CompanyLogo") = ObjEmployee.CompanyLogo
            End If
        Catch ex As Exception
            NewRow("CompanyLogo") = ""
        End Try
        TargetDataset.Tables("PayslipDetails").Rows.Add(NewRow)
    End Sub
    ''' <summary>
    ''' Adds one PayslipDetails row holding the raw salary components, employer contributions,
    ''' overtime and loss-of-pay figures from the employee's first source row; no row is added when
    ''' the employee has none.
    ''' </summary>
    Public Sub Calculate_Payroll_Details__report(ByVal SourceDataset As DataSet, ByRef TargetDataset As PayrollDetails, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)
        Dim dvPaySlipdetils As DataView
        dvPaySlipdetils = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim DateFormat As eTimeTrackLiteLibrary.Utilities.DateFormat = New eTimeTrackLiteLibrary.Utilities.DateFormat
        ' to take the Datw format
        Dim objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj


        If dvPaySlipdetils.Count > 0 Then
            Dim NewRow As DataRow = TargetDataset.Tables("PayslipDetails").NewRow

            NewRow("EmployeeName") = ObjEmployee.EmployeeName
            NewRow("EmployeeCode") = ObjEmployee.EmployeeCode
            NewRow("Company") = ObjEmployee.CompanySName
            NewRow("Department") = ObjEmployee.DepartmentSName
            NewRow("EmployementType") = ObjEmployee.EmployementType
            NewRow("Location") = ObjEmployee.Location
            NewRow("Designation") = ObjEmployee.Designation
            NewRow("CompanyAddress") = ObjEmployee.CompanyAddress
            ' These amounts go through CDbl, so a DBNull in any of these columns throws; OTHours
            ' is the only value copied without conversion.
            NewRow("Basic") = CDbl(dvPaySlipdetils(0)("Basic"))
            NewRow("HRA") = CDbl(dvPaySlipdetils(0)("HRA"))
            NewRow("DA") = CDbl(dvPaySlipdetils(0)("DA"))
            NewRow("Conveyance") = CDbl(dvPaySlipdetils(0)("Conveyance"))
            NewRow("TDS") = CDbl(dvPaySlipdetils(0)("TDS"))
            NewRow("PT") = CDbl(dvPaySlipdetils(0)("PT"))
            NewRow("PF") = CDbl(dvPaySlipdetils(0)("PF"))
            NewRow("ESIC") = CDbl(dvPaySlipdetils(0)("ESIC"))
            NewRow("PFEmployerContribution") = CDbl(dvPaySlipdetils(0)("PFEmployerContribution"))
            NewRow("ESICEmployerContribution") = CDbl(dvPaySlipdetils(0)("ESICEmployerContribution"))
            NewRow("OTHours") = dvPaySlipdetils(0)("OTHours")
            NewRow("OTPerHour") = CDbl(dvPaySlipdetils(0)("OTPerHour"))
            NewRow("TotalOT") = CDbl(dvPaySlipdetils(0)("TotalOT"))
            NewRow("LOPPerDay") = CDbl(dvPaySlipdetils(0)("LOPPerDay"))
            NewRow("AbsentDays") = CDbl(dvPaySlipdetils(0)("AbsentDays"))
            NewRow("LWOPDays") = CDbl(dvPaySlipdetils(0)("LWOPDays"))
            NewRow("TotalLOP") = CDbl(dvPaySlipdetils(0)("TotalLOP"))

            Dim photo() As Byte = Nothing

            ' As in CreateRowsForPayslip, a missing logo or an exception while reading it leaves
            ' an empty string rather than stopping the row.
            Try
                If ObjEmployee.CompanyLogo Is Nothing Then
                    NewRow("CompanyLogo") = ""
                Else
                    NewRow("CompanyLogo") = ObjEmployee.CompanyLogo
                End If
            Catch ex As Exception
                NewRow("CompanyLogo") = ""
            End Try
            TargetDataset.Tables("PayslipDetails").Rows.Add(NewRow)
        End If
        dvPaySlipdetils.Dispose()
        dvPaySlipdetils = Nothing

    End Sub

End Class
