Imports System.Text
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The shifts of employees (005): the shift periods list (Manage/EmployeesShifts.aspx: edit, delete)
''' and the monthly shift schedule (Manage/EmployeeShiftSchedule.aspx: a row an employee, a shift a
''' day, edited day by day, exported, and the way to its import page).
''' </summary>
Public Class EmployeeShiftTests

    Private Const PeriodsPage As String = "/Manage/EmployeesShifts.aspx"
    Private Const SchedulePage As String = "/Manage/EmployeeShiftSchedule.aspx"

#Region "Shift periods"

    <Fact>
    Public Sub Periods_ListTheEmployeesShiftPeriods()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("per"), "p")
        Dim objShift As Shift = MakeShift()
        AssignShift(objEmployee, objShift, #2031-03-01#, #2031-03-31#)

        Dim objClient As SiteClient = AdminPage(PeriodsPage)

        Assert.Equal({objEmployee.EmployeeName, "Shift", objShift.ShiftShortName, "01/03/2031", "31/03/2031"}, PeriodRow(objClient, objEmployee).Skip(1).Take(5))
    End Sub

    <Fact>
    Public Sub Periods_EditSavesTheFormOverThePeriod()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ped"), "p")
        AssignShift(objEmployee, MakeShift(), #2031-04-01#, #2031-04-30#)
        Dim objOther As Shift = MakeShift()
        Dim objClient As SiteClient = AdminPage(PeriodsPage)

        objClient.PostBack("Dg_EmployeeShifts", "__EVENTARGUMENT", "Insert", "hdn_EmployeeShiftId", PeriodId(objEmployee).ToString(), "hdn_EmployeeId", objEmployee.EmployeeId.ToString(),
            "drp_FromDateYear", "2031", "drp_FromDatemonth", "04", "drp_FromDateday", "05", "drp_ToDateYear", "2031", "drp_ToDatemonth", "05", "drp_ToDateday", "10",
            "Dg_EmployeeShifts$ShiftType", "Shift", "Dg_EmployeeShifts$ShiftId", objOther.ShiftId.ToString())

        Assert.Equal("EmployeeShift Updated Successfully. ", GridMessage(objClient))
        Assert.Equal({objOther.ShiftShortName, "05/04/2031", "10/05/2031"}, PeriodRow(objClient, objEmployee).Skip(3).Take(3))
    End Sub

    <Fact>
    Public Sub Periods_DeleteRemovesThePeriodOfTheRow()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("pde"), "p")
        AssignShift(objEmployee, MakeShift(), #2031-05-01#, #2031-05-31#)
        Dim objClient As SiteClient = AdminPage(PeriodsPage)
        Dim nRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells(0) = objEmployee.EmployeeCode)

        objClient.PostBack("Dg_EmployeeShifts", "__EVENTARGUMENT", "Delete:" & nRow, "hdn_EmployeeShiftId", PeriodId(objEmployee).ToString())

        Assert.Equal("Employee Shift Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(PeriodRow(objClient, objEmployee))
    End Sub

    <Fact>
    Public Sub Periods_EditWithADateThatDoesNotExist_IsRefused()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("pin"), "p")
        Dim objShift As Shift = MakeShift()
        AssignShift(objEmployee, objShift, #2031-06-01#, #2031-06-30#)
        Dim objClient As SiteClient = AdminPage(PeriodsPage)

        objClient.PostBack("Dg_EmployeeShifts", "__EVENTARGUMENT", "Insert", "hdn_EmployeeShiftId", PeriodId(objEmployee).ToString(), "drp_FromDateYear", "2031",
            "drp_FromDatemonth", "06", "drp_FromDateday", "31", "Dg_EmployeeShifts$ShiftType", "Shift", "Dg_EmployeeShifts$ShiftId", objShift.ShiftId.ToString())
        Assert.Equal("Please enter valid from date.", GridMessage(objClient))
        Assert.Equal("01/06/2031", PeriodRow(objClient, objEmployee)(4))
    End Sub

    <Fact>
    Public Sub Periods_NeedTheViewPermission_AndShowDeleteOnlyWithTheDeletePermission()
        AssignShift(MakeEmployee(UniqueName("ppe"), "p"), MakeShift(), #2031-07-01#, #2031-07-31#)
        Dim objClient As SiteClient = UserMain(53)
        objClient.Get(PeriodsPage)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(54)
        objClient.Get(PeriodsPage)
        Assert.EndsWith(PeriodsPage, objClient.Url.AbsolutePath)
        Assert.DoesNotContain("'Delete:", objClient.Html)

        objClient = UserMain(54, 57)
        objClient.Get(PeriodsPage)
        Assert.Contains("'Delete:", objClient.Html)
    End Sub

#End Region

#Region "Shift schedule"

    <Fact>
    Public Sub Schedule_ListsTheEmployeesShiftOfEachDay_ForTheFilter()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("sch"), "p")
        Dim objShift As Shift = MakeShift()
        EmployeeShiftManagement.UpdateEmployeeShiftScheduleShifts(objEmployee.EmployeeId, New ArrayList From {objShift.ShiftId & "'2031-02-03"})

        Dim objClient As SiteClient = OpenSchedule(objEmployee, "02", "2031")

        Assert.Equal("Company=0&Department=0&Month=02&Year=2031&Code=" & objEmployee.EmployeeCode & "&Name=&Designation=All&Status=Working&Type=All", objClient.Url.Query.TrimStart("?"c))
        Dim arrRow As String() = GridRows(objClient).Single()
        ' Code, name, the 28 days of February 2031 and the Edit link.
        Assert.Equal(31, arrRow.Length)
        Assert.Equal({objEmployee.EmployeeCode, objEmployee.EmployeeName, "-", "-", objShift.ShiftShortName, "-"}, arrRow.Take(6))
    End Sub

    <Fact>
    Public Sub Schedule_EditSetsTheEmployeesShiftDayByDay()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("sed"), "p")
        Dim objShift As Shift = MakeShift()
        EmployeeShiftManagement.UpdateEmployeeShiftScheduleShifts(objEmployee.EmployeeId, New ArrayList From {objShift.ShiftId & "'2031-04-01"})
        Dim objClient As SiteClient = OpenSchedule(objEmployee, "04", "2031")

        Dim arrFields As New List(Of String) From {"ipEditId", objEmployee.EmployeeId.ToString(), "UpdateShift", "Update"}
        For intDay As Integer = 1 To 30
            arrFields.AddRange({"DropDownList" & intDay, If(intDay = 2 OrElse intDay = 3, objShift.ShiftShortName, If(intDay = 4, "WO", "-"))})
        Next
        objClient.PostBack("", arrFields.ToArray())

        Assert.Equal({"-", objShift.ShiftShortName, objShift.ShiftShortName, "WO", "-"}, GridRows(objClient).Single().Skip(2).Take(5))
    End Sub

    <Fact>
    Public Sub Schedule_EditTakesAShiftWhoseShortNameHasAnApostrophe()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("sap"), "p")
        Dim objShift As New Shift With {.ShiftFullName = UniqueName("Night "), .ShiftShortName = UniqueName("O'"), .ShiftType = "Shift", .ShiftBeginTime = "21:00", .ShiftEndTime = "23:00"}
        Dim objError As New ErrorObj
        ShiftManagement.AddShift(objShift, objError)
        Assert.Equal("", objError.Message)
        Dim objClient As SiteClient = OpenSchedule(objEmployee, "06", "2031")

        Dim arrFields As New List(Of String) From {"ipEditId", objEmployee.EmployeeId.ToString(), "UpdateShift", "Update"}
        For intDay As Integer = 1 To 30
            arrFields.AddRange({"DropDownList" & intDay, If(intDay = 2, objShift.ShiftShortName, "-")})
        Next
        objClient.PostBack("", arrFields.ToArray())

        Assert.Equal({"-", objShift.ShiftShortName, "-"}, GridRows(objClient).Single().Skip(2).Take(3))
    End Sub

    <Fact>
    Public Sub Schedule_ImportOpensTheImportPageForTheMonth()
        Dim objClient As SiteClient = OpenSchedule(MakeEmployee(UniqueName("sim"), "p"), "03", "2031")

        objClient.PostBack("", "btnImport", "Import")

        Assert.Equal("/Utilities/ImportEmployeeShiftSchedule.aspx?Month=03&Year=2031", objClient.Url.PathAndQuery)
    End Sub

    <Fact>
    Public Sub Schedule_ExportGivesTheMonthAsATabSeparatedSheet()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("sex"), "p")
        Dim objShift As Shift = MakeShift()
        EmployeeShiftManagement.UpdateEmployeeShiftScheduleShifts(objEmployee.EmployeeId, New ArrayList From {objShift.ShiftId & "'2031-02-02"})
        Dim objClient As SiteClient = OpenSchedule(objEmployee, "02", "2031")

        objClient.PostBack("", "btnExport", "Export")

        Assert.Equal("application/excel", objClient.ContentType)
        Dim arrLines As String() = Encoding.UTF8.GetString(objClient.Content).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.StartsWith("EmployeeCode" & vbTab & "EmployeeName" & vbTab & "Day1" & vbTab & "Day2", arrLines(0))
        Assert.Equal(objEmployee.EmployeeCode & vbTab & objEmployee.EmployeeName & vbTab & vbTab & objShift.ShiftShortName & StrDup(26, vbTab), arrLines(1))
    End Sub

    <Fact>
    Public Sub Schedule_NeedsTheViewPermission_AndImportsOnlyWithTheAddPermission()
        Dim objClient As SiteClient = UserMain(53)
        objClient.Get(SchedulePage)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(54)
        objClient.Get(SchedulePage)
        Assert.EndsWith(SchedulePage, objClient.Url.AbsolutePath)
        Assert.Null(objClient.InputValue("btnImport"))

        objClient = UserMain(54, 55)
        objClient.Get(SchedulePage)
        Assert.Equal("Import", objClient.InputValue("btnImport"))
    End Sub

#End Region

#Region "Employee shift calendar"

    <Fact>
    Public Sub Calendar_ShowsTheEmployeesShiftOfEachDayOfTheMonth()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("cal"), "p")
        Dim objShift As Shift = MakeShift()
        Dim dtFirst As New Date(Today.Year, Today.Month, 1)
        AssignShift(objEmployee, objShift, dtFirst.AddDays(1), dtFirst.AddDays(2))

        Dim objClient As SiteClient = OpenCalendar(objEmployee)

        Assert.Equal(objEmployee.EmployeeName, objClient.Text("lbl_shiftCalendarName"))
        Assert.Equal(New Dictionary(Of String, String) From {{dtFirst.ToString("yyyy-M-") & "2", objShift.ShiftShortName}, {dtFirst.ToString("yyyy-M-") & "3", objShift.ShiftShortName}}, DayShifts(objClient))
    End Sub

    ''' <summary>The chosen days go in as periods of consecutive days.</summary>
    <Fact>
    Public Sub Calendar_AssignsTheShiftToTheChosenDays()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("cas"), "p")
        Dim objShift As Shift = MakeShift()
        Dim objClient As SiteClient = OpenCalendar(objEmployee)
        Dim strMonth As String = Today.ToString("yyyy-M-")

        UpdateCalendar(objClient, objShift.ShiftId, strMonth & "3", strMonth & "4", strMonth & "6")

        Assert.Contains("alert('Employee shift Added successfully.')", objClient.Html)
        Assert.Equal({strMonth & "3", strMonth & "4", strMonth & "6"}, DayShifts(objClient).Keys)
        Assert.Equal(2, PeriodCount(objEmployee))
    End Sub

    <Fact>
    Public Sub Calendar_RemovesTheShiftOfTheChosenDays()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("crm"), "p")
        Dim objShift As Shift = MakeShift()
        Dim dtFirst As New Date(Today.Year, Today.Month, 1)
        AssignShift(objEmployee, objShift, dtFirst.AddDays(9), dtFirst.AddDays(11))
        Dim objClient As SiteClient = OpenCalendar(objEmployee)

        UpdateCalendar(objClient, 0, dtFirst.ToString("yyyy-M-") & "11")

        Assert.Contains("alert('Shift Calendar shift deleted successfully.')", objClient.Html)
        Assert.Equal({dtFirst.ToString("yyyy-M-") & "10", dtFirst.ToString("yyyy-M-") & "12"}, DayShifts(objClient).Keys)
    End Sub

#End Region

#Region "Helpers"

    Private Shared Function PeriodCount(ByVal objEmployee As Employee) As Integer
        Return CInt(DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM EmployeeShifts WHERE EmployeeId=@EmployeeId", "@EmployeeId", objEmployee.EmployeeId))
    End Function

    ''' <summary>The employee's shift calendar, as the employees list opens it.</summary>
    Private Shared Function OpenCalendar(ByVal objEmployee As Employee) As SiteClient
        Return AdminPage("/Manage/ShiftCalendarShedular.aspx?EmployeeName=" & Uri.EscapeDataString(objEmployee.EmployeeName) & "&EmployeeId=" & objEmployee.EmployeeId & "&CompanyId=0&DepartmentId=0")
    End Function

    ''' <summary>Chooses the days and the shift (0 none), as the page's script posts them.</summary>
    Private Shared Sub UpdateCalendar(ByVal objClient As SiteClient, ByVal intShiftId As Integer, ByVal ParamArray arrDates As String())
        objClient.PostBack("", "Hdn_ShiftIds", String.Concat(arrDates.Select(Function(s) intShiftId & ",")), "Hdn_ShiftDates", String.Concat(arrDates.Select(Function(s) s & ",")),
            "Hdn_ShiftIdWithDate", String.Concat(arrDates.Select(Function(s) intShiftId & "_" & s & ",")), "btn_Update", "Update")
    End Sub

    Private Shared Sub AssignShift(ByVal objEmployee As Employee, ByVal objShift As Shift, ByVal dtFrom As Date, ByVal dtTo As Date)
        Dim objError As New ErrorObj
        EmployeeShiftManagement.AddEmployeeShift(New EmployeeShift With {.EmployeeList = New ArrayList From {objEmployee.EmployeeId}, .ShiftId = objShift.ShiftId, .ShiftType = "Shift", .FromDate = dtFrom, .ToDate = dtTo}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>The employee's (first) period row: code, name, type, shift, from, to; or Nothing.</summary>
    Private Shared Function PeriodRow(ByVal objClient As SiteClient, ByVal objEmployee As Employee) As String()
        Return GridRows(objClient).FirstOrDefault(Function(arrCells) arrCells(0) = objEmployee.EmployeeCode)
    End Function

    Private Shared Function PeriodId(ByVal objEmployee As Employee) As Integer
        Return CInt(DatabaseConnection.ExecuteScalar("SELECT EmployeeShiftId FROM EmployeeShifts WHERE EmployeeId=@EmployeeId", "@EmployeeId", objEmployee.EmployeeId))
    End Function

    ''' <summary>The schedule from Main, then its filter shown (Show) for the employee's code, all departments and the month.</summary>
    Private Shared Function OpenSchedule(ByVal objEmployee As Employee, ByVal strMonth As String, ByVal strYear As String) As SiteClient
        Dim objClient As SiteClient = AdminPage(SchedulePage)
        objClient.PostBack("", "txtCode", objEmployee.EmployeeCode, "drpDepartment", "0", "drpMonth", strMonth, "drpYear", strYear, "btnUpdate", "Show")
        Return objClient
    End Function

#End Region

End Class
