Imports System.Data
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The pages that give something to the employees chosen in their list (005): a shift or shift
''' calendar for a period (Manage/AssignEmployeeShift.aspx), an out-door entry
''' (Manage/AssignEmployeeOutDoor.aspx) and a leave (Manage/AssignEmployeesLeaveEntries.aspx).
''' </summary>
Public Class EmployeeAssignmentTests

    Private Const ShiftPage As String = "/Manage/AssignEmployeeShift.aspx"
    Private Const OutDoorPage As String = "/Manage/AssignEmployeeOutDoor.aspx"
    Private Const LeavePage As String = "/Manage/AssignEmployeesLeaveEntries.aspx"

#Region "Shifts"

    <Fact>
    Public Sub Shift_ListsTheEmployees_AndTheShiftsOrShiftCalendars()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("as"), "p")
        Dim objShift As Shift = MakeShift()
        Dim objCalendar As New ShiftCalendar With {.ShiftCalendarFullName = UniqueName("Cal "), .ShiftCalendarShortName = UniqueName("SC")}
        Dim objError As New ErrorObj
        ShiftCalendarManagement.AddShiftCalendar(objCalendar, objError)

        Dim objClient As SiteClient = AdminPage(ShiftPage)
        Assert.True(EmployeeRow(objClient, objEmployee) >= 0)
        Assert.Contains(">" & objShift.ShiftShortName & "<", objClient.Html)
        Assert.DoesNotContain(">" & objCalendar.ShiftCalendarShortName & "<", objClient.Html)

        objClient.PostBack("rbtn_ShiftOrShiftCalendar$1", "rbtn_ShiftOrShiftCalendar", "ShiftCalendar")
        Assert.Contains(">" & objCalendar.ShiftCalendarShortName & "<", objClient.Html)
        Assert.DoesNotContain(">" & objShift.ShiftShortName & "<", objClient.Html)
    End Sub

    ''' <summary>The period is taken out of the one the employee had: a day has one shift.</summary>
    <Fact>
    Public Sub Shift_AssignsTheShiftForThePeriod_ToTheChosenEmployees()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("as"), "p")
        Dim objBefore As Shift = MakeShift()
        Dim objShift As Shift = MakeShift()
        EmployeeShiftManagement.AddEmployeeShift(New EmployeeShift With {.EmployeeId = objEmployee.EmployeeId, .ShiftId = objBefore.ShiftId, .ShiftType = "Shift", .FromDate = #2031-08-01#, .ToDate = #2031-08-31#}, New ErrorObj)
        Dim objClient As SiteClient = AdminPage(ShiftPage)

        objClient.PostBack("", "drp_FromYear", "2031", "drp_Frommonth", "08", "drp_Fromday", "10", "drp_ToYear", "2031", "drp_Tomonth", "08", "drp_Today", "12",
            "drp_Shift", objShift.ShiftId.ToString(), "Dg_Employees$sel", EmployeeRow(objClient, objEmployee).ToString(), "btn_AssignShift", "Assign")

        Assert.Equal("Employee Shift Added Successfully.", objClient.Text("lbl_Message"))
        Assert.Equal({"2031-08-01 2031-08-09 " & objBefore.ShiftId, "2031-08-10 2031-08-12 " & objShift.ShiftId, "2031-08-13 2031-08-31 " & objBefore.ShiftId}, Periods(objEmployee))
    End Sub

    <Fact>
    Public Sub Shift_RefusesADateThatDoesNotExist_AndNoEmployeeChosen()
        Dim objShift As Shift = MakeShift()
        Dim objClient As SiteClient = AdminPage(ShiftPage)

        objClient.PostBack("", "drp_Frommonth", "02", "drp_Fromday", "30", "drp_Shift", objShift.ShiftId.ToString(), "btn_AssignShift", "Assign")
        Assert.Equal("Please enter valid from date", objClient.Text("lbl_Message"))
        objClient.PostBack("", "drp_Frommonth", "02", "drp_Fromday", "01", "drp_Tomonth", "02", "drp_Today", "31", "btn_AssignShift", "Assign")
        Assert.Equal("Please enter valid to date", objClient.Text("lbl_Message"))
        objClient.PostBack("", "drp_Tomonth", "02", "drp_Today", "02", "btn_AssignShift", "Assign")
        Assert.Equal("Please Select Atleast One Employee", objClient.Text("lbl_Message"))
    End Sub

#End Region

#Region "Out-door entries"

    <Fact>
    Public Sub OutDoor_ListsTheEmployees_WithTheDatesAndTimesToChoose()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("od"), "p")
        Dim objClient As SiteClient = AdminPage(OutDoorPage)

        Assert.True(EmployeeRow(objClient, objEmployee) >= 0)
        Assert.Equal(Today.Day.ToString("00"), objClient.FormFields()("drp_ddFromDate"))
        Assert.Equal("admin", objClient.InputValue("hdn_LoginEmpName"))
    End Sub

    ''' <summary>A time slot is kept only when neither of its ends is 00:00.</summary>
    <Fact>
    Public Sub OutDoor_AddsTheEntry_ForTheChosenEmployees()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("od"), "p")
        Dim objClient As SiteClient = AdminPage(OutDoorPage)

        objClient.PostBack("", "drp_yyyyFromDate", "2031", "drp_mmFromDate", "09", "drp_ddFromDate", "01", "drp_yyyyToDate", "2031", "drp_mmToDate", "09", "drp_ddToDate", "02",
            "drp_hhBeginTime", "10", "drp_mmBeginTime", "00", "drp_hhEndTime", "12", "drp_mmEndTime", "30", "drp_hhBeginTime2", "14", "drp_hhEndTime2", "00",
            "hdn_Duration", "150", "txt_Remarks", "Client visit", "chk_IsApproved", "on", "Dg_Employees$sel", EmployeeRow(objClient, objEmployee).ToString(), "btn_AssignLeave", "Assign")

        Assert.Equal("Out Door Entry Added Successfully.", objClient.Text("lbl_Error"))
        Dim drEntry As DataRow = DatabaseConnection.GetDataTable("SELECT * FROM SpecialEntries WHERE EmployeeId=@EmployeeId", "@EmployeeId", objEmployee.EmployeeId).Rows(0)
        Assert.Equal({"2031-09-01", "2031-09-02", "OD", "10:00", "12:30", "", "", "150", "Client visit", "-1", "admin"},
            {CDate(drEntry("FromDate")).ToString("yyyy-MM-dd"), CDate(drEntry("ToDate")).ToString("yyyy-MM-dd"), drEntry("SpecialType"), drEntry("BeginTime"), drEntry("EndTime"),
             drEntry("BeginTime2"), drEntry("EndTime2"), drEntry("Duration").ToString(), drEntry("Remarks"), drEntry("IsApproved").ToString(), drEntry("ApprovedBy")})
    End Sub

    <Fact>
    Public Sub OutDoor_RefusesADateThatDoesNotExist_AndNoEmployeeChosen()
        Dim objClient As SiteClient = AdminPage(OutDoorPage)

        objClient.PostBack("", "drp_mmFromDate", "02", "drp_ddFromDate", "30", "btn_AssignLeave", "Assign")
        Assert.Equal("Please enter valid From Date", objClient.Text("lbl_Error"))
        objClient.PostBack("", "drp_mmFromDate", "02", "drp_ddFromDate", "01", "drp_mmToDate", "04", "drp_ddToDate", "31", "btn_AssignLeave", "Assign")
        Assert.Equal("Please enter valid To Date", objClient.Text("lbl_Error"))
        objClient.PostBack("", "drp_mmToDate", "04", "drp_ddToDate", "01", "btn_AssignLeave", "Assign")
        Assert.Equal("Please Select Atleast One Employee", objClient.Text("lbl_Error"))
    End Sub

#End Region

#Region "Leave entries"

    <Fact>
    Public Sub Leave_ListsTheEmployees_AndTheLeaveTypes()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("lv"), "p")
        Dim objLeaveType As LeaveType = MakeLeaveType(10)
        Dim objClient As SiteClient = AdminPage(LeavePage)

        Assert.True(EmployeeRow(objClient, objEmployee) >= 0)
        Assert.Contains("<option value=""" & objLeaveType.LeaveTypeId & """>" & objLeaveType.LeaveTypeSName & "</option>", objClient.Html)
        Assert.Equal("admin", objClient.InputValue("txt_ApprovedBy"))
    End Sub

    <Fact>
    Public Sub Leave_AddsTheLeave_ForTheChosenEmployees()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("lv"), "p")
        Dim objLeaveType As LeaveType = MakeLeaveType(10)
        Dim objClient As SiteClient = AdminPage(LeavePage)

        AssignLeave(objClient, objLeaveType, objEmployee, "03", "05", "FullDay")

        Assert.Equal("LeaveEntry Added Successfully.", objClient.Text("lbl_Message"))
        Assert.Equal({"2031-10-03 2031-10-05 3 FullDay -1 admin"}, Leaves(objEmployee))
    End Sub

    ''' <summary>
    ''' A part of a day takes its one day; a leave past the type's yearly limit is not added and the
    ''' employee is named.
    ''' </summary>
    <Fact>
    Public Sub Leave_PartOfADay_AndALeavePastTheYearlyLimit()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("lv"), "p")
        Dim objLeaveType As LeaveType = MakeLeaveType(2)
        Dim objClient As SiteClient = AdminPage(LeavePage)

        AssignLeave(objClient, objLeaveType, objEmployee, "06", "09", "HalfDay")
        Assert.Equal({"2031-10-06 2031-10-06 0.5 HalfDay -1 admin"}, Leaves(objEmployee))

        AssignLeave(objClient, objLeaveType, objEmployee, "07", "08", "FullDay")
        Assert.Equal("For some employees leave balance is excedding the given limit. You can see by click on Display Error", objClient.Text("lbl_Message"))
        Assert.Contains(objEmployee.EmployeeCode & " : " & objEmployee.EmployeeName, objClient.Text("lbl_DisplayError"))
        Assert.Single(Leaves(objEmployee))
    End Sub

    <Fact>
    Public Sub Leave_RefusesNoEmployeeChosen()
        Dim objClient As SiteClient = AdminPage(LeavePage)
        objClient.PostBack("", "btn_AssignLeave", "Assign")
        Assert.Equal("Please Select Atleast One Employee.", objClient.Text("lbl_Message"))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>The employee's row in the page's employee list (the value its selection box posts).</summary>
    Private Shared Function EmployeeRow(ByVal objClient As SiteClient, ByVal objEmployee As Employee) As Integer
        Return GridRows(objClient).FindIndex(Function(arrCells) arrCells(2) = objEmployee.EmployeeCode)
    End Function

    Private Shared Function Periods(ByVal objEmployee As Employee) As String()
        Return DatabaseConnection.GetDataTable("SELECT FromDate, ToDate, ShiftId FROM EmployeeShifts WHERE EmployeeId=@EmployeeId ORDER BY FromDate", "@EmployeeId", objEmployee.EmployeeId).Rows.Cast(Of DataRow)().
            Select(Function(dr) CDate(dr("FromDate")).ToString("yyyy-MM-dd") & " " & CDate(dr("ToDate")).ToString("yyyy-MM-dd") & " " & dr("ShiftId").ToString()).ToArray()
    End Function

    Private Shared Function MakeLeaveType(ByVal dblYearlyLimit As Double) As LeaveType
        Dim objLeaveType As New LeaveType With {.LeaveTypeFName = UniqueName("Leave "), .LeaveTypeSName = UniqueName("L"), .YearlyLimit = dblYearlyLimit, .MarkedAs = "Present"}
        Dim objError As New ErrorObj
        LeaveTypeManagement.AddLeaveType(objLeaveType, objError)
        Assert.Equal("", objError.Message)
        Return objLeaveType
    End Function

    ''' <summary>Leave of October 2031 from the day to the day, approved, for the employee chosen.</summary>
    Private Shared Sub AssignLeave(ByVal objClient As SiteClient, ByVal objLeaveType As LeaveType, ByVal objEmployee As Employee, ByVal strFromDay As String, ByVal strToDay As String, ByVal strDays As String)
        objClient.PostBack("", "drp_LeaveType", objLeaveType.LeaveTypeId.ToString(), "drp_FromYear", "2031", "drp_Frommonth", "10", "drp_Fromday", strFromDay,
            "drp_ToYear", "2031", "drp_Tomonth", "10", "drp_Today", strToDay, "rbtn_LeaveDays", strDays, "chk_IsApproved", "on", "txt_Remarks", "Family",
            "Dg_Employees$sel", EmployeeRow(objClient, objEmployee).ToString(), "btn_AssignLeave", "Assign")
    End Sub

    Private Shared Function Leaves(ByVal objEmployee As Employee) As String()
        Return DatabaseConnection.GetDataTable("SELECT * FROM LeaveEntries WHERE EmployeeId=@EmployeeId ORDER BY FromDate", "@EmployeeId", objEmployee.EmployeeId).Rows.Cast(Of DataRow)().
            Select(Function(dr) String.Join(" ", CDate(dr("FromDate")).ToString("yyyy-MM-dd"), CDate(dr("ToDate")).ToString("yyyy-MM-dd"), dr("LeaveDuration"), dr("LeaveStatus"), dr("IsApproved"), dr("ApprovedBy"))).ToArray()
    End Function

#End Region

End Class
