Imports System.Data.OleDb
Imports MySqlConnector
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Utilities

Namespace Manage
    ''' <summary>
    ''' Calculates the attendance of employees from their punches, one employee at a time over a
    ''' shared connection, into AttendanceLogs (a row an employee and day, up to today):
    ''' - The day's shift: the employee's shift of that date (shift schedule), else the shift or shift
    '''   calendar the employee works then, else that of the employee's department, else the General
    '''   shift (GS). Shift 1 is a weekly off; so is a weekly off of the employee's category (category 1
    '''   for an employee without one); else a holiday of the employee's company and holiday group.
    ''' - The day's punches (approved ones of the months' punch tables, manual entries among them): midnight
    '''   to midnight; from PunchBeginDuration minutes before the shift begins, when set; noon to noon for
    '''   a shift that ends past midnight. A punch within MasterSettings.MinDiffBetweenTwoPunch minutes of
    '''   the one before is a repeat. The others are in, out, in, out...: the first is InTime, the last
    '''   OutTime; an odd count misses the last out punch, unless the category neglects that last in
    '''   punch (ForMissedPunch, from three punches).
    ''' - Work: the minutes of the in-out pairs (or first to last punch, ConsiderFirstLastPunch), from the
    '''   shift's begin (ConsiderEarlyPunch) to its end (ConsiderLatePunch), less the breaks it spans
    '''   (DeductBreakHours). LateBy and EarlyBy count from the shift's times when beyond the grace time
    '''   (the shift's, else the category's). OverTime by the category's formula, none under MinOT, at most
    '''   MaxOT; on a weekly off or holiday all work is overtime. Duration is the work less the overtime.
    ''' - Present: none without punches; with them a whole day, an absent or half day under the category's
    '''   minutes (on a shift's partial day its own minutes), a half day for late coming or early going
    '''   beyond the category's minutes. An approved leave takes its part of the day (on a weekly off or
    '''   holiday only if its type counts them); an approved OD makes the rest of the day present.
    ''' A day already calculated is kept unless blnRecalculate is set; an overtime preserved by hand is
    ''' always kept. blnCalculateAll also writes each punch's in or out into its AttDirection.
    ''' </summary>
    Public Class CalculateAttendenceManagement

        ''' <summary>"start" while a recalculation runs, "stop" when a stop is asked for, "" when idle.</summary>
        Public Shared Property ThreadStatus As String = ""

        ' The database connection the calculations of this thread share between the open and the close.
        ' Mono has no OLE DB (its OleDbConnection can't even be made), so the pages get Nothing to hold.
        <ThreadStatic> Private Shared objThreadConnection As MySqlConnection

        ' A missing punch is stored as this time.
        Private Shared ReadOnly dtNoPunch As New Date(1900, 1, 1)

#Region "Connection"
        ''' <summary>Opens the connection the calculations of this request share until it is closed.</summary>
        Public Shared Function OpenCalculateEmployeeAttendanceConnection() As OleDbConnection
            CloseCalculateEmployeeAttendanceConnection(Nothing)
            Try
                objThreadConnection = DatabaseConnection.GetConnection()
            Catch ex As Exception
                ' Each calculation then opens its own connection and returns why that fails.
            End Try
            Return Nothing
        End Function

        Public Shared Sub CloseCalculateEmployeeAttendanceConnection(ByVal cnAttendance As OleDbConnection)
            If objThreadConnection IsNot Nothing Then
                objThreadConnection.Dispose()
                objThreadConnection = Nothing
            End If
        End Sub
#End Region

#Region "Calculate"
        ''' <summary>
        ''' Returns "" when the employee's attendance is calculated (or the employee is not one the
        ''' condition selects), otherwise the error; dsAttendance gets the employee's days of the range.
        ''' </summary>
        Public Shared Function CalculateEmployeeAttendance(ByVal intEmployeeId As Integer, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef dsAttendance As DataSet, ByVal strFilterExpression As String, ByVal cnAttendance As OleDbConnection, Optional ByVal blnRecalculate As Boolean = True, Optional ByVal blnCalculateAll As Boolean = False) As String
            Dim objConnection As MySqlConnection = objThreadConnection
            Dim blnOwnConnection As Boolean = objConnection Is Nothing
            Try
                If blnOwnConnection Then
                    objConnection = DatabaseConnection.GetConnection()
                End If
                Dim dtFrom As Date = dtFromDate.Date
                Dim dtTo As Date = If(dtToDate.Date > Today, Today, dtToDate.Date)
                Dim strSql As String = "SELECT * FROM (SELECT e.*, c.CompanySName, d.DepartmentSName, cat.CategorySName, e.Status AS EmployeesStatus FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId" &
                    " LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId WHERE e.EmployeeId=@EmployeeId) AS Employees"
                If strFilterExpression IsNot Nothing AndAlso strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                Dim dtEmployee As DataTable = DatabaseConnection.GetDataTable(objConnection, strSql, "@EmployeeId", intEmployeeId)
                If dtEmployee.Rows.Count > 0 AndAlso dtFrom <= dtTo Then
                    CalculateDays(objConnection, dtEmployee.Rows(0), dtFrom, dtTo, blnRecalculate, blnCalculateAll)
                End If
                dsAttendance = New DataSet
                dsAttendance.Tables.Add(DatabaseConnection.GetDataTable(objConnection, "SELECT * FROM AttendanceLogs WHERE EmployeeId=@EmployeeId AND AttendanceDate BETWEEN @FromDate AND @ToDate ORDER BY AttendanceDate",
                    "@EmployeeId", intEmployeeId, "@FromDate", dtFrom, "@ToDate", dtTo))
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                If blnOwnConnection AndAlso objConnection IsNot Nothing Then
                    objConnection.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Deletes the calculated days of the range of the employees of the given companies that the
        ''' condition selects, but not those whose overtime was preserved by hand.
        ''' </summary>
        Public Shared Sub DeleteAttendanceLogByFilter(ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM AttendanceLogs WHERE PreserveOverTime=0 AND AttendanceDate BETWEEN @FromDate AND @ToDate AND EmployeeId IN (SELECT EmployeeId FROM (" & EmployeeManagement.EmployeeIdsSql(strCompanyIdList, strFilterExpression) & ") AS Ids)",
                    "@FromDate", dtFromDate.Date, "@ToDate", dtToDate.Date)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Days"
        Private Shared Sub CalculateDays(ByVal objConnection As MySqlConnection, ByVal drEmployee As DataRow, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal blnRecalculate As Boolean, ByVal blnCalculateAll As Boolean)
            Dim intEmployeeId As Integer = CInt(drEmployee("EmployeeId"))
            Dim arrRange As Object() = {"@EmployeeId", intEmployeeId, "@FromDate", dtFrom, "@ToDate", dtTo}
            Dim dtCategory As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT * FROM Categories WHERE CategoryId IN (@CategoryId, 1) ORDER BY CategoryId=1", "@CategoryId", CInt(drEmployee("CategoryId")))
            Dim drCategory As DataRow = If(dtCategory.Rows.Count > 0, dtCategory.Rows(0), dtCategory.NewRow())
            Dim dtSettings As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT MinDiffBetweenTwoPunch FROM MasterSettings ORDER BY MasterSettingsId LIMIT 1")
            Dim intMinDiff As Integer = If(dtSettings.Rows.Count > 0, CInt(dtSettings.Rows(0)(0)), 0)
            Dim dtShifts As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT * FROM Shifts")
            Dim dtSchedules As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT ShiftDate AS FromDate, ShiftDate AS ToDate, ShiftId FROM EmployeeShiftSchedules WHERE EmployeeId=@EmployeeId AND ShiftDate BETWEEN @FromDate AND @ToDate", arrRange)
            Dim dtEmployeeShifts As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT FromDate, ToDate, ShiftId FROM EmployeeShifts WHERE EmployeeId=@EmployeeId AND DATE(FromDate)<=@ToDate AND DATE(ToDate)>=@FromDate ORDER BY FromDate DESC, EmployeeShiftId DESC", arrRange)
            Dim dtDepartmentShifts As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT FromDate, ToDate, ShiftId FROM CompanyDepartmentShifts WHERE CompanyId=@CompanyId AND DepartmentId=@DepartmentId AND DATE(FromDate)<=@ToDate AND DATE(ToDate)>=@FromDate ORDER BY FromDate DESC, CompanyDepartmentShiftId DESC",
                "@CompanyId", drEmployee("CompanyId"), "@DepartmentId", drEmployee("DepartmentId"), "@FromDate", dtFrom, "@ToDate", dtTo)
            Dim dtCalendarShifts As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT ShiftDate AS FromDate, ShiftDate AS ToDate, ShiftId, ShiftCalendarId FROM ShiftCalendarShifts WHERE ShiftDate BETWEEN @FromDate AND @ToDate", arrRange)
            Dim dtHolidays As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT HolidayDate AS FromDate, HolidayDate AS ToDate FROM Holidays WHERE DATE(HolidayDate) BETWEEN @FromDate AND @ToDate AND (CompanyId=0 OR CompanyId=@CompanyId)" &
                " AND (HolidayGroups='' OR (@HolidayGroup<>-1 AND CONCAT(',', REPLACE(HolidayGroups, ' ', ''), ',') LIKE CONCAT('%,', @HolidayGroup, ',%')))",
                "@CompanyId", drEmployee("CompanyId"), "@HolidayGroup", drEmployee("HolidayGroup"), "@FromDate", dtFrom, "@ToDate", dtTo)
            Dim dtLeaves As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT l.FromDate, l.ToDate, l.LeaveStatus, l.LeaveTypeId, COALESCE(t.LeaveTypeSName, '') AS LeaveTypeSName, COALESCE(t.ConsiderWeeklyOff, 0) AS ConsiderWeeklyOff, COALESCE(t.ConsiderHoliday, 0) AS ConsiderHoliday" &
                " FROM LeaveEntries l LEFT JOIN LeaveTypes t ON t.LeaveTypeId=l.LeaveTypeId WHERE l.EmployeeId=@EmployeeId AND l.IsApproved<>0 AND DATE(l.FromDate)<=@ToDate AND DATE(l.ToDate)>=@FromDate ORDER BY l.LeaveEntryId", arrRange)
            Dim dtSpecialEntries As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT FromDate, ToDate, SpecialType, Duration FROM SpecialEntries WHERE EmployeeId=@EmployeeId AND IsApproved<>0 AND DATE(FromDate)<=@ToDate AND DATE(ToDate)>=@FromDate ORDER BY SpecialEntryId", arrRange)
            Dim dtExisting As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT AttendanceDate AS FromDate, AttendanceDate AS ToDate, AttendanceLogId, OverTime, PreserveOverTime FROM AttendanceLogs WHERE EmployeeId=@EmployeeId AND AttendanceDate BETWEEN @FromDate AND @ToDate", arrRange)
            Dim dtPunches As DataTable = GetPunches(objConnection, drEmployee("EmployeeCodeInDevice").ToString(), dtFrom.AddDays(-1), dtTo.AddDays(2))

            Dim dtDay As Date = dtFrom
            While dtDay <= dtTo
                Dim drExisting As DataRow = RowOfDay(dtExisting, dtDay)
                If drExisting Is Nothing OrElse blnRecalculate Then
                    CalculateDay(objConnection, drEmployee, drCategory, dtDay, ShiftOfDay(dtDay, dtShifts, dtSchedules, dtEmployeeShifts, dtDepartmentShifts, dtCalendarShifts),
                        RowOfDay(dtHolidays, dtDay) IsNot Nothing, dtLeaves, RowOfDay(dtSpecialEntries, dtDay), dtPunches, intMinDiff, drExisting, blnCalculateAll)
                End If
                dtDay = dtDay.AddDays(1)
            End While
        End Sub

        ''' <summary>The approved punches of the employee from dtFrom to before dtTo, in time order, with their table and device's short name.</summary>
        Private Shared Function GetPunches(ByVal objConnection As MySqlConnection, ByVal strCodeInDevice As String, ByVal dtFrom As Date, ByVal dtTo As Date) As DataTable
            Dim arrSelects As New List(Of String)
            For Each strTable As String In DeviceManagement.DeviceLogTables(dtFrom, dtTo)
                arrSelects.Add("SELECT '" & strTable & "' AS TableName, dl.DeviceId, dl.UserId, dl.LogDate, COALESCE(dev.DeviceSName, CAST(dl.DeviceId AS CHAR)) AS DeviceName FROM " & strTable &
                    " dl LEFT JOIN Devices dev ON dev.DeviceId=dl.DeviceId WHERE dl.UserId=@UserId AND dl.UserId<>'' AND dl.IsApproved<>0 AND dl.LogDate>=@FromDate AND dl.LogDate<@ToDate")
            Next
            If arrSelects.Count = 0 Then
                arrSelects.Add("SELECT '' AS TableName, DeviceId, UserId, LogDate, '' AS DeviceName FROM DeviceLogs WHERE 1=0")
            End If
            Return DatabaseConnection.GetDataTable(objConnection, String.Join(" UNION ALL ", arrSelects) & " ORDER BY LogDate", "@UserId", strCodeInDevice, "@FromDate", dtFrom, "@ToDate", dtTo)
        End Function

        ''' <summary>The first row whose FromDate to ToDate covers the day.</summary>
        Private Shared Function RowOfDay(ByVal dtRows As DataTable, ByVal dtDay As Date) As DataRow
            For Each drRow As DataRow In dtRows.Rows
                If CDate(drRow("FromDate")).Date <= dtDay AndAlso CDate(drRow("ToDate")).Date >= dtDay Then
                    Return drRow
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>The shift the employee works on the day, or Nothing when there is neither one nor the General shift.</summary>
        Private Shared Function ShiftOfDay(ByVal dtDay As Date, ByVal dtShifts As DataTable, ByVal dtSchedules As DataTable, ByVal dtEmployeeShifts As DataTable, ByVal dtDepartmentShifts As DataTable, ByVal dtCalendarShifts As DataTable) As DataRow
            Dim drAssigned As DataRow = RowOfDay(dtSchedules, dtDay)
            If drAssigned Is Nothing Then
                drAssigned = RowOfDay(dtEmployeeShifts, dtDay)
            End If
            If drAssigned Is Nothing Then
                drAssigned = RowOfDay(dtDepartmentShifts, dtDay)
            End If
            Dim drShift As DataRow = Nothing
            If drAssigned IsNot Nothing Then
                Dim arrShifts As DataRow() = dtShifts.Select("ShiftId=" & CInt(drAssigned("ShiftId")))
                If arrShifts.Length > 0 AndAlso arrShifts(0)("ShiftType").ToString() = "ShiftCalendar" Then
                    ' A shift calendar gives the shift of its date.
                    arrShifts = {}
                    For Each drCalendarShift As DataRow In dtCalendarShifts.Rows
                        If CInt(drCalendarShift("ShiftCalendarId")) = CInt(drAssigned("ShiftId")) AndAlso CDate(drCalendarShift("ShiftDate")).Date = dtDay Then
                            arrShifts = dtShifts.Select("ShiftId=" & CInt(drCalendarShift("ShiftId")) & " AND ShiftType='Shift'")
                        End If
                    Next
                End If
                If arrShifts.Length > 0 Then
                    drShift = arrShifts(0)
                End If
            End If
            If drShift Is Nothing Then
                Dim arrGeneral As DataRow() = dtShifts.Select("ShiftSName='GS' AND ShiftType='Shift'", "ShiftId")
                If arrGeneral.Length > 0 Then
                    drShift = arrGeneral(0)
                End If
            End If
            Return drShift
        End Function

        ''' <summary>Whether the category gives the day off: its first weekly off, or its second in the weeks of the month it names.</summary>
        Private Shared Function IsWeeklyOff(ByVal drCategory As DataRow, ByVal dtDay As Date) As Boolean
            If IsDBNull(drCategory("CategoryId")) Then
                Return False
            End If
            Dim intDayOfWeek As Integer = CInt(dtDay.DayOfWeek)
            If Flag(drCategory("SundayWeeklyOff")) AndAlso intDayOfWeek = CInt(drCategory("WeeklyOff1")) Then
                Return True
            End If
            If Flag(drCategory("SaturdayWeeklyOff")) AndAlso intDayOfWeek = CInt(drCategory("WeeklyOff2")) Then
                Dim strWeeks As String = drCategory("WhichSaturday").ToString().Trim()
                Dim intWeek As Integer = CommonFunctions.GetWeekNumber(dtDay)
                Select Case strWeeks
                    Case "Every"
                        Return True
                    Case "Alt(2,4)"
                        Return intWeek = 2 OrElse intWeek = 4
                    Case "Alt(1,3,5)"
                        Return intWeek Mod 2 = 1
                    Case Else
                        Return strWeeks = CommonFunctions.CalculateWeekNumber(dtDay) OrElse ("," & strWeeks & ",").Contains("," & intWeek & ",")
                End Select
            End If
            Return False
        End Function

        Private Shared Sub CalculateDay(ByVal objConnection As MySqlConnection, ByVal drEmployee As DataRow, ByVal drCategory As DataRow, ByVal dtDay As Date, ByVal drShift As DataRow, ByVal blnHoliday As Boolean, ByVal dtLeaves As DataTable,
                                        ByVal drSpecialEntry As DataRow, ByVal dtPunches As DataTable, ByVal intMinDiff As Integer, ByVal drExisting As DataRow, ByVal blnCalculateAll As Boolean)
            ' The shift's times on the day (a partial day's own times on its day of the week).
            Dim blnWeeklyOff As Boolean = (drShift IsNot Nothing AndAlso CInt(drShift("ShiftId")) = 1) OrElse IsWeeklyOff(drCategory, dtDay)
            blnHoliday = blnHoliday AndAlso Not blnWeeklyOff
            Dim tsBegin As TimeSpan = TimeSpan.Zero
            Dim tsEnd As TimeSpan = TimeSpan.Zero
            Dim blnPartialDay As Boolean = False
            Dim intShiftDuration As Integer = 0
            Dim intPunchBegin As Integer = 0
            If drShift IsNot Nothing Then
                blnPartialDay = Flag(drShift("IsPartialDayApplicable")) AndAlso drShift("PartialDay").ToString() = CInt(dtDay.DayOfWeek).ToString()
                tsBegin = TimeOfDay(drShift(If(blnPartialDay, "PartialDayBeginTime", "BeginTime")))
                tsEnd = TimeOfDay(drShift(If(blnPartialDay, "PartialDayEndTime", "EndTime")))
                intPunchBegin = CInt(drShift("PunchBeginDuration"))
            End If
            Dim dtShiftBegin As Date = dtDay.Add(tsBegin)
            Dim dtShiftEnd As Date = dtDay.Add(tsEnd)
            If tsEnd <= tsBegin Then
                dtShiftEnd = dtShiftEnd.AddDays(1)
            End If
            Dim blnWorkingShift As Boolean = drShift IsNot Nothing AndAlso CInt(drShift("ShiftId")) <> 1
            Dim lstBreaks As New List(Of Date())
            If blnWorkingShift Then
                For Each strBreak As String In {"Break1", "Break2"}
                    If Flag(drShift(strBreak)) Then
                        Dim dtBreakBegin As Date = dtDay.Add(TimeOfDay(drShift(strBreak & "BeginTime")))
                        If dtBreakBegin < dtShiftBegin Then
                            dtBreakBegin = dtBreakBegin.AddDays(1)
                        End If
                        lstBreaks.Add({dtBreakBegin, dtBreakBegin.AddMinutes(CInt(drShift(strBreak & "Duration")))})
                    End If
                Next
                intShiftDuration = Minutes(dtShiftBegin, dtShiftEnd) - CInt(drShift("Break1Duration")) - CInt(drShift("Break2Duration"))
            End If

            ' The day's punches: repeats take the direction of the punch they repeat.
            Dim dtStart As Date = dtDay
            If intPunchBegin > 0 Then
                dtStart = dtShiftBegin.AddMinutes(-intPunchBegin)
            ElseIf tsEnd < tsBegin Then
                dtStart = dtDay.AddHours(12)
            End If
            Dim lstPunches As New List(Of DataRow)
            Dim lstKept As New List(Of DataRow)
            Dim dictDirection As New Dictionary(Of DataRow, String)
            For Each drPunch As DataRow In dtPunches.Rows
                Dim dtPunch As Date = PunchTime(drPunch)
                If dtPunch >= dtStart AndAlso dtPunch < dtStart.AddDays(1) Then
                    lstPunches.Add(drPunch)
                    If lstKept.Count > 0 AndAlso Minutes(PunchTime(lstKept(lstKept.Count - 1)), dtPunch) < intMinDiff Then
                        dictDirection(drPunch) = dictDirection(lstKept(lstKept.Count - 1))
                    Else
                        dictDirection(drPunch) = If(lstKept.Count Mod 2 = 0, "in", "out")
                        lstKept.Add(drPunch)
                    End If
                End If
            Next
            If Flag(drCategory("ForMissedPunch")) AndAlso lstKept.Count >= 3 AndAlso lstKept.Count Mod 2 = 1 Then
                lstKept.RemoveAt(lstKept.Count - 1)
            End If
            Dim intCount As Integer = lstKept.Count
            Dim blnMissedOutPunch As Boolean = intCount Mod 2 = 1
            Dim dtIn As Date = If(intCount > 0, PunchTime(lstKept(0)), dtNoPunch)
            Dim dtOut As Date = If(intCount > 1, PunchTime(lstKept(intCount - 1)), dtNoPunch)
            Dim blnHasOut As Boolean = intCount > 1 AndAlso Not blnMissedOutPunch

            ' Work, late coming, early going and overtime.
            Dim lstPairs As New List(Of Date())
            If Flag(drCategory("ConsiderFirstLastPunch")) AndAlso intCount > 1 Then
                lstPairs.Add({dtIn, dtOut})
            Else
                For intIndex As Integer = 0 To intCount - 2 Step 2
                    lstPairs.Add({PunchTime(lstKept(intIndex)), PunchTime(lstKept(intIndex + 1))})
                Next
            End If
            Dim intWork As Integer = 0
            For Each arrPair As Date() In lstPairs
                Dim dtPairBegin As Date = arrPair(0)
                Dim dtPairEnd As Date = arrPair(1)
                If blnWorkingShift AndAlso Flag(drCategory("ConsiderEarlyPunch")) AndAlso dtPairBegin < dtShiftBegin Then
                    dtPairBegin = dtShiftBegin
                End If
                If blnWorkingShift AndAlso Flag(drCategory("ConsiderLatePunch")) AndAlso dtPairEnd > dtShiftEnd Then
                    dtPairEnd = dtShiftEnd
                End If
                intWork += Math.Max(0, Minutes(dtPairBegin, dtPairEnd))
                If Flag(drCategory("DeductBreakHours")) Then
                    For Each arrBreak As Date() In lstBreaks
                        intWork -= Math.Max(0, Minutes(If(arrBreak(0) > dtPairBegin, arrBreak(0), dtPairBegin), If(arrBreak(1) < dtPairEnd, arrBreak(1), dtPairEnd)))
                    Next
                End If
            Next
            Dim blnOffDay As Boolean = blnWeeklyOff OrElse blnHoliday
            Dim intLateBy As Integer = 0
            Dim intEarlyBy As Integer = 0
            If blnWorkingShift AndAlso Not blnOffDay AndAlso intCount > 0 Then
                Dim intGrace As Integer = If(Flag(drShift("IsGraceTimeApplicable")), CInt(Val(drShift("GraceTime").ToString())), Number(drCategory("GraceTime")))
                intLateBy = Minutes(dtShiftBegin, dtIn)
                If intLateBy <= intGrace Then
                    intLateBy = 0
                End If
                If blnHasOut Then
                    intEarlyBy = Minutes(dtOut, dtShiftEnd)
                    If intEarlyBy <= Number(drCategory("EarlyGoingGraceTime")) Then
                        intEarlyBy = 0
                    End If
                End If
            End If
            Dim strFormula As String = If(IsDBNull(drCategory("OvertimeFormula")), "", drCategory("OvertimeFormula").ToString())
            Dim intOverTime As Integer = 0
            If strFormula <> "" AndAlso strFormula <> "OT Not Applicable" AndAlso intCount > 1 Then
                If blnOffDay Then
                    intOverTime = intWork
                ElseIf strFormula = "Out Punch - Shift End Time" AndAlso blnHasOut Then
                    intOverTime = Minutes(dtShiftEnd, dtOut)
                ElseIf strFormula = "Total Duration - Shift Hours" Then
                    intOverTime = intWork - intShiftDuration
                ElseIf strFormula = "Early Coming + Late Going" Then
                    intOverTime = Math.Max(0, Minutes(dtIn, dtShiftBegin)) + If(blnHasOut, Math.Max(0, Minutes(dtShiftEnd, dtOut)), 0)
                End If
                If intOverTime < Math.Max(1, Number(drCategory("MinOT"))) Then
                    intOverTime = 0
                ElseIf Number(drCategory("MaxOT")) > 0 AndAlso intOverTime > Number(drCategory("MaxOT")) Then
                    intOverTime = Number(drCategory("MaxOT"))
                End If
            End If
            If drExisting IsNot Nothing AndAlso Flag(drExisting("PreserveOverTime")) Then
                intOverTime = CInt(drExisting("OverTime"))
            End If

            ' The part of the day worked, on leave and on OD.
            Dim dblWorked As Double = 0
            If intCount > 0 Then
                dblWorked = 1
                Dim strPrefix As String = If(blnPartialDay, "P", "")
                If Not blnMissedOutPunch Then
                    If Flag(drCategory(strPrefix & "CalculateAbsentDay")) AndAlso intWork < Number(drCategory(strPrefix & "AbsentDayMins")) Then
                        dblWorked = 0
                    ElseIf Flag(drCategory(strPrefix & "CalculateHalfDay")) AndAlso intWork < Number(drCategory(strPrefix & "HalfDayMins")) Then
                        dblWorked = 0.5
                    End If
                End If
                If dblWorked = 1 AndAlso ((Flag(drCategory("ChkMarkHalfDayLate")) AndAlso intLateBy > Number(drCategory("MarkHalfDayLateMins"))) OrElse (Flag(drCategory("ChkMarkEarlyGoing")) AndAlso intEarlyBy > Number(drCategory("MarkHalfDayEarlyGoingMins")))) Then
                    dblWorked = 0.5
                End If
            End If
            Dim drLeave As DataRow = Nothing
            For Each drLeaveEntry As DataRow In dtLeaves.Rows
                If CDate(drLeaveEntry("FromDate")).Date <= dtDay AndAlso CDate(drLeaveEntry("ToDate")).Date >= dtDay AndAlso (Not blnWeeklyOff OrElse Flag(drLeaveEntry("ConsiderWeeklyOff"))) AndAlso (Not blnHoliday OrElse Flag(drLeaveEntry("ConsiderHoliday"))) Then
                    drLeave = drLeaveEntry
                    Exit For
                End If
            Next
            Dim dblLeave As Double = 0
            If drLeave IsNot Nothing Then
                Select Case drLeave("LeaveStatus").ToString()
                    Case "3/4Day"
                        dblLeave = 0.75
                    Case "HalfDay"
                        dblLeave = 0.5
                    Case "QuarterDay"
                        dblLeave = 0.25
                    Case Else
                        dblLeave = 1
                End Select
                ' The leave takes the weekly off or holiday its type counts.
                blnWeeklyOff = False
                blnHoliday = False
            End If
            Dim dblPresent As Double
            Dim dblAbsent As Double = 0
            Dim strStatus As String
            Dim strStatusCode As String
            If blnWeeklyOff OrElse blnHoliday Then
                dblPresent = dblWorked
                strStatus = If(blnWeeklyOff, "WeeklyOff", "Holiday")
                strStatusCode = If(blnWeeklyOff, "WO", "H")
                If dblWorked > 0 Then
                    strStatus &= " " & Fraction(dblWorked) & "Present"
                    strStatusCode &= Fraction(dblWorked) & "P"
                End If
            Else
                dblPresent = Math.Min(dblWorked, 1 - dblLeave)
                If drSpecialEntry IsNot Nothing Then
                    dblPresent = 1 - dblLeave
                End If
                dblAbsent = 1 - dblLeave - dblPresent
                Dim lstStatus As New List(Of String)
                Dim lstStatusCode As New List(Of String)
                If dblLeave > 0 Then
                    lstStatus.Add(Fraction(dblLeave) & drLeave("LeaveTypeSName").ToString())
                    lstStatusCode.Add(Fraction(dblLeave) & drLeave("LeaveTypeSName").ToString())
                End If
                If dblPresent > 0 Then
                    lstStatus.Add(Fraction(dblPresent) & If(drSpecialEntry IsNot Nothing, drSpecialEntry("SpecialType").ToString(), "Present"))
                    lstStatusCode.Add(Fraction(dblPresent) & If(drSpecialEntry IsNot Nothing, drSpecialEntry("SpecialType").ToString(), "P"))
                End If
                If dblAbsent > 0 Then
                    lstStatus.Add(Fraction(dblAbsent) & "Absent")
                    lstStatusCode.Add(Fraction(dblAbsent) & "A")
                End If
                strStatus = String.Join(" ", lstStatus)
                strStatusCode = String.Join("", lstStatusCode)
            End If

            ' The punches as "HH:mm:in(device),".
            Dim strPunchRecords As String = ""
            For Each drPunch As DataRow In lstPunches
                strPunchRecords &= PunchTime(drPunch).ToString("HH:mm") & ":" & dictDirection(drPunch) & "(" & drPunch("DeviceName").ToString() & "),"
                If blnCalculateAll Then
                    DatabaseConnection.ExecuteNonQuery(objConnection, "UPDATE " & drPunch("TableName").ToString() & " SET AttDirection=@AttDirection WHERE DeviceId=@DeviceId AND UserId=@UserId AND LogDate=@LogDate",
                        "@AttDirection", dictDirection(drPunch), "@DeviceId", drPunch("DeviceId"), "@UserId", drPunch("UserId"), "@LogDate", drPunch("LogDate"))
                End If
            Next

            Dim arrValues As Object() = {"@AttendanceDate", dtDay, "@EmployeeId", drEmployee("EmployeeId"), "@InTime", dtIn, "@InDeviceId", If(intCount > 0, lstKept(0)("DeviceName").ToString(), ""),
                "@OutTime", dtOut, "@OutDeviceId", If(intCount > 1, lstKept(intCount - 1)("DeviceName").ToString(), ""), "@ShiftId", If(drShift Is Nothing, 0, drShift("ShiftId")),
                "@Duration", Math.Max(0, intWork - intOverTime), "@LateBy", intLateBy, "@EarlyBy", intEarlyBy, "@OverTime", intOverTime,
                "@IsOnLeave", drLeave IsNot Nothing, "@LeaveType", If(drLeave Is Nothing, "", drLeave("LeaveTypeSName")), "@LeaveTypeId", If(drLeave Is Nothing, 0, drLeave("LeaveTypeId")), "@LeaveDuration", dblLeave,
                "@IsonSpecialOff", drSpecialEntry IsNot Nothing, "@SpecialOffType", If(drSpecialEntry Is Nothing, "", drSpecialEntry("SpecialType")), "@SpecialOffDuration", If(drSpecialEntry Is Nothing, 0, drSpecialEntry("Duration")),
                "@ShiftDuration", intShiftDuration, "@MissedOutPunch", blnMissedOutPunch, "@Present", dblPresent, "@Absent", dblAbsent,
                "@WeeklyOff", If(blnWeeklyOff, 1, 0), "@Holiday", If(blnHoliday, 1, 0), "@Status", strStatus, "@StatusCode", strStatusCode, "@PunchRecords", strPunchRecords,
                "@AttendanceLogId", If(drExisting Is Nothing, 0, drExisting("AttendanceLogId"))}
            Dim arrColumns As String() = {"AttendanceDate", "EmployeeId", "InTime", "InDeviceId", "OutTime", "OutDeviceId", "ShiftId", "Duration", "LateBy", "EarlyBy", "OverTime", "IsOnLeave", "LeaveType", "LeaveTypeId", "LeaveDuration",
                "IsonSpecialOff", "SpecialOffType", "SpecialOffDuration", "ShiftDuration", "MissedOutPunch", "Present", "Absent", "WeeklyOff", "Holiday", "Status", "StatusCode", "PunchRecords"}
            If drExisting Is Nothing Then
                DatabaseConnection.ExecuteNonQuery(objConnection, "INSERT INTO AttendanceLogs (" & String.Join(", ", arrColumns) & ") VALUES (@" & String.Join(", @", arrColumns) & ")", arrValues)
            Else
                DatabaseConnection.ExecuteNonQuery(objConnection, "UPDATE AttendanceLogs SET " & String.Join(", ", arrColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE AttendanceLogId=@AttendanceLogId", arrValues)
            End If
        End Sub
#End Region

#Region "Helpers"
        Private Shared Function Flag(ByVal objValue As Object) As Boolean
            Return Not IsDBNull(objValue) AndAlso CInt(objValue) <> 0
        End Function

        Private Shared Function Number(ByVal objValue As Object) As Integer
            Return If(IsDBNull(objValue), 0, CInt(objValue))
        End Function

        ''' <summary>An "HH:mm" time of day; "" is midnight.</summary>
        Private Shared Function TimeOfDay(ByVal objTime As Object) As TimeSpan
            Dim tsTime As TimeSpan
            If TimeSpan.TryParse(objTime.ToString(), tsTime) Then
                Return tsTime
            End If
            Return TimeSpan.Zero
        End Function

        ''' <summary>A punch's time to the minute.</summary>
        Private Shared Function PunchTime(ByVal drPunch As DataRow) As Date
            Dim dtLogDate As Date = CDate(drPunch("LogDate"))
            Return dtLogDate.Date.AddMinutes(Math.Floor(dtLogDate.TimeOfDay.TotalMinutes))
        End Function

        Private Shared Function Minutes(ByVal dtFrom As Date, ByVal dtTo As Date) As Integer
            Return CInt(Math.Floor((dtTo - dtFrom).TotalMinutes))
        End Function

        ''' <summary>The sign of a part of the day in a status: "" for a whole day, "½", "¼" or "¾".</summary>
        Private Shared Function Fraction(ByVal dblPart As Double) As String
            Select Case dblPart
                Case 0.5
                    Return "½"
                Case 0.25
                    Return "¼"
                Case 0.75
                    Return "¾"
                Case Else
                    Return ""
            End Select
        End Function
#End Region

    End Class
End Namespace
