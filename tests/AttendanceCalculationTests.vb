Imports System.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The attendance calculation (CalculateAttendenceManagement) as the report pages call it: a day's
''' record from the punches, shift, category rules, weekly offs, holidays, leave, OD and manual entries.
''' May 2023: the 1st is a Monday, the 7th a Sunday.
''' </summary>
Public Class AttendanceCalculationTests

    <Fact>
    Public Sub Punches_GivePresence_LateComing_EarlyGoing_AndOvertime_ByTheShiftAndCategory()
        Dim intCategoryId As Integer = MakeCategory(New Category With {.GraceTime = 10, .EarlyGoingGraceTime = 5, .OvertimeFormula = "Out Punch - Shift End Time", .MinOT = 30})
        Dim objEmployee As Employee = MakeEmployee(intCategoryId)
        Punch(objEmployee.DeviceCode, #5/1/2023 9:20:40 AM#)
        Punch(objEmployee.DeviceCode, #5/1/2023 6:45:00 PM#)
        Punch(objEmployee.DeviceCode, #5/2/2023 9:08:00 AM#)
        Punch(objEmployee.DeviceCode, #5/2/2023 6:20:00 PM#)
        Punch(objEmployee.DeviceCode, #5/3/2023 8:50:00 AM#)
        Punch(objEmployee.DeviceCode, #5/3/2023 5:52:00 PM#)

        Dim dtDays As DataTable = Calculate(objEmployee, #5/1/2023#, #5/3/2023#)

        Dim drLate As DataRow = dtDays.Rows(0)
        Assert.Equal({"Present", "P", "1", "0"}, {drLate("Status"), drLate("StatusCode"), drLate("Present").ToString(), drLate("Absent").ToString()})
        Assert.Equal(#5/1/2023 9:20:00 AM#, CDate(drLate("InTime")))
        Assert.Equal(#5/1/2023 6:45:00 PM#, CDate(drLate("OutTime")))
        Assert.Equal({20, 0, 45, 565 - 45, 540}, {CInt(drLate("LateBy")), CInt(drLate("EarlyBy")), CInt(drLate("OverTime")), CInt(drLate("Duration")), CInt(drLate("ShiftDuration"))})
        Assert.Equal("09:20:in(0),18:45:out(0),", drLate("PunchRecords"))
        ' Within the grace times, and overtime under the minimum.
        Assert.Equal({0, 0, 0}, {CInt(dtDays.Rows(1)("LateBy")), CInt(dtDays.Rows(1)("EarlyBy")), CInt(dtDays.Rows(1)("OverTime"))})
        Assert.Equal(8, CInt(dtDays.Rows(2)("EarlyBy")))
    End Sub

    <Fact>
    Public Sub DaysWithoutPunches_AreAbsent_ButSundaysAreWeeklyOffs_AndHolidaysOfTheEmployeesGroupHolidays()
        Dim objEmployee As Employee = MakeEmployee(0, 7001)
        MakeHoliday(#5/2/2023#, "7001")
        MakeHoliday(#5/3/2023#, "7002")

        Dim dtDays As DataTable = Calculate(objEmployee, #5/1/2023#, #5/7/2023#)

        Assert.Equal({"A", "H", "A", "A", "A", "A", "WO"}, dtDays.Rows.Cast(Of DataRow)().Select(Function(dr) dr("StatusCode").ToString()).ToArray())
        Assert.Equal({"1", "0", "1", "0"}, {dtDays.Rows(1)("Holiday").ToString(), dtDays.Rows(1)("Absent").ToString(), dtDays.Rows(6)("WeeklyOff").ToString(), dtDays.Rows(6)("Absent").ToString()})
        Assert.Equal(New Date(1900, 1, 1), CDate(dtDays.Rows(0)("InTime")))
    End Sub

    <Fact>
    Public Sub WorkUnderTheCategorysMinutes_IsAHalfOrAbsentDay_AndALoneInPunchMissesTheOutPunch()
        Dim objEmployee As Employee = MakeEmployee(MakeCategory(New Category With {.CalculateHalfDay = -1, .HalfDayMins = 300, .CalculateAbsentDay = -1, .AbsentDayMins = 120}))
        Punch(objEmployee.DeviceCode, #5/1/2023 9:00:00 AM#)
        Punch(objEmployee.DeviceCode, #5/1/2023 1:00:00 PM#)
        Punch(objEmployee.DeviceCode, #5/2/2023 9:00:00 AM#)
        Punch(objEmployee.DeviceCode, #5/2/2023 10:00:00 AM#)
        Punch(objEmployee.DeviceCode, #5/3/2023 9:00:00 AM#)

        Dim dtDays As DataTable = Calculate(objEmployee, #5/1/2023#, #5/3/2023#)

        Assert.Equal({"½Present ½Absent", "0.5", "0.5"}, {dtDays.Rows(0)("Status"), dtDays.Rows(0)("Present").ToString(), dtDays.Rows(0)("Absent").ToString()})
        Assert.Equal("Absent", dtDays.Rows(1)("Status"))
        Assert.Equal({"Present", "-1"}, {dtDays.Rows(2)("Status"), dtDays.Rows(2)("MissedOutPunch").ToString()})
        Assert.Equal(New Date(1900, 1, 1), CDate(dtDays.Rows(2)("OutTime")))
    End Sub

    <Fact>
    Public Sub ApprovedLeave_TakesItsPartOfTheDay_AndApprovedOD_MakesTheRestPresent()
        Dim objEmployee As Employee = MakeEmployee()
        Dim objLeaveType As New LeaveType With {.LeaveTypeFName = "Casual", .LeaveTypeSName = UniqueName("CL")}
        Dim objError As New ErrorObj
        LeaveTypeManagement.AddLeaveType(objLeaveType, objError)
        MakeLeave(objEmployee, objLeaveType, #5/1/2023#, #5/1/2023#, "FullDay", "-1")
        MakeLeave(objEmployee, objLeaveType, #5/2/2023#, #5/2/2023#, "HalfDay", "-1")
        MakeLeave(objEmployee, objLeaveType, #5/3/2023#, #5/3/2023#, "FullDay", "0")
        SpecialEntryManagement.AddSpecialEntry(New SpecialEntry With {.EmployeeId = objEmployee.EmployeeId, .FromDate = #5/4/2023#, .ToDate = #5/4/2023#, .Duration = 240, .IsApproved = -1, .SpecialType = "OD"}, objError)
        Assert.Equal("", objError.Message)
        Punch(objEmployee.DeviceCode, #5/2/2023 1:00:00 PM#)
        Punch(objEmployee.DeviceCode, #5/2/2023 6:00:00 PM#)

        Dim dtDays As DataTable = Calculate(objEmployee, #5/1/2023#, #5/4/2023#)

        Dim strType As String = objLeaveType.LeaveTypeSName
        Assert.Equal({strType, "-1", "1", "0", "0"}, {dtDays.Rows(0)("Status"), dtDays.Rows(0)("IsOnLeave").ToString(), dtDays.Rows(0)("LeaveDuration").ToString(), dtDays.Rows(0)("Present").ToString(), dtDays.Rows(0)("Absent").ToString()})
        Assert.Equal({"½" & strType & " ½Present", "0.5", "0"}, {dtDays.Rows(1)("Status"), dtDays.Rows(1)("Present").ToString(), dtDays.Rows(1)("Absent").ToString()})
        Assert.Equal({"Absent", "0"}, {dtDays.Rows(2)("Status"), dtDays.Rows(2)("IsOnLeave").ToString()})
        Assert.Equal({"OD", "-1", "OD", "240", "1"}, {dtDays.Rows(3)("Status"), dtDays.Rows(3)("IsonSpecialOff").ToString(), dtDays.Rows(3)("SpecialOffType"), dtDays.Rows(3)("SpecialOffDuration").ToString(), dtDays.Rows(3)("Present").ToString()})
    End Sub

    <Fact>
    Public Sub ANightShiftsDay_RunsPastMidnight_AndApprovedManualEntriesArePunches()
        Dim objEmployee As Employee = MakeEmployee()
        Dim objShift As New Shift With {.ShiftFullName = "Night", .ShiftShortName = UniqueName("N"), .ShiftBeginTime = "22:00", .ShiftEndTime = "06:00"}
        Dim objError As New ErrorObj
        ShiftManagement.AddShift(objShift, objError)
        EmployeeShiftManagement.AddEmployeeShift(New EmployeeShift With {.EmployeeId = objEmployee.EmployeeId, .ShiftId = objShift.ShiftId, .ShiftType = "Shift", .FromDate = #5/1/2023#, .ToDate = #5/2/2023#}, objError)
        Assert.Equal("", objError.Message)
        Punch(objEmployee.DeviceCode, #5/1/2023 9:55:00 PM#)
        Punch(objEmployee.DeviceCode, #5/2/2023 6:00:00 AM#)
        For Each blnApproved As Boolean In {True, False}
            ManualEntryManagement.AddManualEntry(New ManualEntry With {.EmployeeList = New ArrayList From {objEmployee.DeviceCode}, .ManualEntryDate = If(blnApproved, #5/2/2023 10:10:00 PM#, #5/3/2023 6:30:00 AM#), .IsApproved = If(blnApproved, -1, 0)}, objError)
        Next
        Assert.Equal("", objError.Message)

        Dim dtDays As DataTable = Calculate(objEmployee, #5/1/2023#, #5/2/2023#)

        Assert.Equal({"Present", objShift.ShiftId.ToString(), "0", "480"}, {dtDays.Rows(0)("Status"), dtDays.Rows(0)("ShiftId").ToString(), dtDays.Rows(0)("LateBy").ToString(), dtDays.Rows(0)("ShiftDuration").ToString()})
        Assert.Equal(#5/2/2023 6:00:00 AM#, CDate(dtDays.Rows(0)("OutTime")))
        Assert.Equal({"10", "-1"}, {dtDays.Rows(1)("LateBy").ToString(), dtDays.Rows(1)("MissedOutPunch").ToString()})
    End Sub

    <Fact>
    Public Sub ACalculatedDay_IsKeptUnlessRecalculated_AndAnOvertimeSetByHandIsAlwaysKept()
        Dim objEmployee As Employee = MakeEmployee()
        Calculate(objEmployee, #5/1/2023#, #5/2/2023#)
        Punch(objEmployee.DeviceCode, #5/1/2023 9:00:00 AM#)
        Punch(objEmployee.DeviceCode, #5/2/2023 9:00:00 AM#)

        Assert.Equal("Absent", Calculate(objEmployee, #5/1/2023#, #5/1/2023#, False).Rows(0)("Status"))
        Dim dtDays As DataTable = Calculate(objEmployee, #5/1/2023#, #5/2/2023#)
        Assert.Equal("Present", dtDays.Rows(0)("Status"))
        Dim objError As New ErrorObj
        AttendenceManagement.UpdateOverTime(New ArrayList From {dtDays.Rows(1)("AttendanceLogId")}, "75", True, objError)

        CalculateAttendenceManagement.DeleteAttendanceLogByFilter("0", "EmployeeId=" & objEmployee.EmployeeId, #5/1/2023#, #5/2/2023#, objError)
        Assert.Equal("", objError.Message)
        dtDays = Calculate(objEmployee, #5/1/2023#, #5/2/2023#)
        Assert.Equal({"Present", "Present"}, {dtDays.Rows(0)("Status"), dtDays.Rows(1)("Status")})
        Assert.Equal(75, CInt(dtDays.Rows(1)("OverTime")))
    End Sub

    <Fact>
    Public Sub CalculatingAll_WritesEachPunchsDirection_AlternatelyInAndOut()
        Dim objEmployee As Employee = MakeEmployee()
        For Each dtPunch As Date In {#5/1/2023 9:00:00 AM#, #5/1/2023 1:00:00 PM#, #5/1/2023 2:00:00 PM#}
            Punch(objEmployee.DeviceCode, dtPunch)
        Next

        Calculate(objEmployee, #5/1/2023#, #5/1/2023#, True, True)

        Dim objError As New ErrorObj
        Dim dsPunches As New DataSet
        ReportManagement.GetEmployeeLogDetailsByDatasset(dsPunches, "UserId='" & objEmployee.DeviceCode & "'", objError, "2023-05-01", "2023-05-01", " Asc")
        Assert.Equal({"in", "out", "in"}, dsPunches.Tables(0).Rows.Cast(Of DataRow)().Select(Function(dr) dr("AttDirection").ToString()).ToArray())
    End Sub

#Region "Helpers"

    ''' <summary>The days of the range as the report pages calculate them (with " EmployeeId>0 " as AttendenceLog does).</summary>
    Private Shared Function Calculate(ByVal objEmployee As Employee, ByVal dtFrom As Date, ByVal dtTo As Date, Optional ByVal blnRecalculate As Boolean = True, Optional ByVal blnCalculateAll As Boolean = False) As DataTable
        Dim cnAttendance As OleDb.OleDbConnection = CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection()
        Dim dsAttendance As DataSet = Nothing
        Assert.Equal("", CalculateAttendenceManagement.CalculateEmployeeAttendance(objEmployee.EmployeeId, dtFrom, dtTo, dsAttendance, " EmployeeId>0 ", cnAttendance, blnRecalculate, blnCalculateAll))
        CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(cnAttendance)
        Return dsAttendance.Tables(0)
    End Function

    Private Shared Function MakeCategory(ByVal objCategory As Category) As Integer
        Dim objError As New ErrorObj
        objCategory.CategoryFName = UniqueName("Rules")
        objCategory.CategorySName = objCategory.CategoryFName
        CategoryManagement.AddCategory(objCategory, objError)
        Assert.Equal("", objError.Message)
        Return objCategory.CategoryId
    End Function

    ''' <summary>An employee punching under his own code, of the category (the default one for 0) and holiday group.</summary>
    Private Shared Function MakeEmployee(Optional ByVal intCategoryId As Integer = 0, Optional ByVal intHolidayGroup As Integer = 0) As Employee
        Dim strCode As String = UniqueName("calc")
        Dim objEmployee As New Employee With {.EmployeeName = "Employee " & strCode, .EmployeeCode = strCode, .DeviceCode = strCode, .Status = "Working", .CategoryId = intCategoryId, .HolidayGroup = intHolidayGroup}
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(objEmployee, objError)
        Assert.Equal("", objError.Message)
        Return objEmployee
    End Function

    Private Shared Sub MakeHoliday(ByVal dtDate As Date, ByVal strHolidayGroups As String)
        Dim objError As New ErrorObj
        HolidayManagement.AddHoliday(New Holiday With {.HolidayName = UniqueName("Holiday"), .HolidayDate = dtDate.ToString("yyyy-MM-dd"), .HolidayGroups = strHolidayGroups}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    Private Shared Sub MakeLeave(ByVal objEmployee As Employee, ByVal objLeaveType As LeaveType, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal strLeaveStatus As String, ByVal strIsApproved As String)
        Dim objError As New ErrorObj
        LeaveEntryManagement.AddLeaveEntry(New LeaveEntry With {.EmployeeId = objEmployee.EmployeeId, .LeaveTypeId = objLeaveType.LeaveTypeId, .FromDate = dtFrom, .ToDate = dtTo, .LeaveStatus = strLeaveStatus, .IsApproved = strIsApproved}, Nothing, objError, False)
        Assert.Equal("", objError.Message)
    End Sub

#End Region

End Class
