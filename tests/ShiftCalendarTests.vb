Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The shift calendars (005 Admin/ShiftCalenders.aspx: list, add, edit, delete) and a calendar's
''' schedule (005 Admin/ShiftCalendarShedular.aspx, opened from a calendar's Schedule link): the
''' month's days with their shifts, where shifts, the weekly off or nothing are set on chosen days.
''' </summary>
Public Class ShiftCalendarTests

    Private Const PagePath As String = "/Admin/ShiftCalenders.aspx"

#Region "Shift calendars"

    <Fact>
    Public Sub List_ShowsTheShiftCalendars()
        Dim objCalendar As ShiftCalendar = MakeShiftCalendar()
        Dim objClient As SiteClient = AdminPage(PagePath)

        Assert.Equal({objCalendar.ShiftCalendarFullName, objCalendar.ShiftCalendarShortName}, Row(objClient, objCalendar.ShiftCalendarShortName).Take(2))
    End Sub

    <Fact>
    Public Sub Add_SavesTheFormAsANewShiftCalendar()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strShortName As String = UniqueName("R")

        Save(objClient, "0", "Rotating " & strShortName, strShortName)

        Assert.Equal("Shift Calendar Added Successfully. ", GridMessage(objClient))
        Assert.Equal("Rotating " & strShortName, Row(objClient, strShortName)(0))
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheShiftCalendarItNames()
        Dim objCalendar As ShiftCalendar = MakeShiftCalendar()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strShortName As String = UniqueName("E")

        Save(objClient, objCalendar.ShiftCalendarId.ToString(), "Edited " & strShortName, strShortName)

        Assert.Equal("Shift Calendar Updated Successfully. ", GridMessage(objClient))
        Assert.Null(Row(objClient, objCalendar.ShiftCalendarShortName))
        Assert.Equal("Edited " & strShortName, Row(objClient, strShortName)(0))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheShiftCalendarOfTheRow()
        Dim objCalendar As ShiftCalendar = MakeShiftCalendar()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim nRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells(1) = objCalendar.ShiftCalendarShortName)

        objClient.PostBack("Dg_ShiftCalendar", "__EVENTARGUMENT", "Delete:" & nRow, "Hdn_ShiftCalenderId", objCalendar.ShiftCalendarId.ToString())

        Assert.Equal("Shift Calendar Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(Row(objClient, objCalendar.ShiftCalendarShortName))
    End Sub

    <Fact>
    Public Sub Page_NeedsTheViewPermission_AndShowsDeleteOnlyWithTheDeletePermission()
        Dim objClient As SiteClient = UserMain(28)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        MakeShiftCalendar()
        objClient = UserMain(29)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Assert.DoesNotContain("'Delete:", objClient.Html)

        objClient = UserMain(29, 32)
        objClient.Get(PagePath)
        Assert.Contains("'Delete:", objClient.Html)
    End Sub

#End Region

#Region "Schedule"

    <Fact>
    Public Sub Schedule_ShowsTheMonthsDaysWithTheirShifts()
        Dim objCalendar As ShiftCalendar = MakeShiftCalendar()
        Dim objShift As Shift = MakeShift()
        SetDays(objCalendar, objShift.ShiftId, Today.ToString("yyyy-M-") & "2")
        Dim objLastMonth As Date = Today.AddMonths(-1)
        SetDays(objCalendar, objShift.ShiftId, objLastMonth.ToString("yyyy-M-") & "3")

        Dim objClient As SiteClient = OpenSchedule(objCalendar)
        Assert.Equal(objCalendar.ShiftCalendarShortName, objClient.Text("lbl_shiftCalendarName"))
        Assert.Equal(Date.DaysInMonth(Today.Year, Today.Month), Regex.Matches(objClient.Html, "MonthCell_OnMouseDown\(this,").Count)
        Assert.Equal(New Dictionary(Of String, String) From {{Today.ToString("yyyy-M-") & "2", objShift.ShiftShortName}}, DayShifts(objClient))

        objClient.PostBack("", "drp_Month", objLastMonth.Month.ToString(), "drp_Year", objLastMonth.Year.ToString(), "btn_OK", "Show")
        Assert.Equal(New Dictionary(Of String, String) From {{objLastMonth.ToString("yyyy-M-") & "3", objShift.ShiftShortName}}, DayShifts(objClient))
    End Sub

    <Fact>
    Public Sub Schedule_AssignsTheShiftToTheChosenDays()
        Dim objCalendar As ShiftCalendar = MakeShiftCalendar()
        Dim objShift As Shift = MakeShift()
        Dim objClient As SiteClient = OpenSchedule(objCalendar)
        Dim strMonth As String = Today.ToString("yyyy-M-")

        Update(objClient, objShift.ShiftId, strMonth & "4", strMonth & "6")

        Assert.Contains("alert('Shift Calendar shift Added successfully.')", objClient.Html)
        Assert.Equal(New Dictionary(Of String, String) From {{strMonth & "4", objShift.ShiftShortName}, {strMonth & "6", objShift.ShiftShortName}}, DayShifts(objClient))
    End Sub

    <Fact>
    Public Sub Schedule_SetsTheWeeklyOffOnTheChosenDays()
        Dim objCalendar As ShiftCalendar = MakeShiftCalendar()
        Dim objClient As SiteClient = OpenSchedule(objCalendar)
        Dim strMonth As String = Today.ToString("yyyy-M-")

        Update(objClient, 1, strMonth & "7")

        Assert.Contains("alert('Weekly off set successfully.')", objClient.Html)
        Assert.Equal(New Dictionary(Of String, String) From {{strMonth & "7", "WO"}}, DayShifts(objClient))
    End Sub

    <Fact>
    Public Sub Schedule_ClearsTheChosenDays()
        Dim objCalendar As ShiftCalendar = MakeShiftCalendar()
        Dim objShift As Shift = MakeShift()
        Dim strMonth As String = Today.ToString("yyyy-M-")
        SetDays(objCalendar, objShift.ShiftId, strMonth & "8", strMonth & "9")
        Dim objClient As SiteClient = OpenSchedule(objCalendar)

        Update(objClient, 0, strMonth & "8")

        Assert.Contains("alert('Shift Calendar shift deleted successfully.')", objClient.Html)
        Assert.Equal(New Dictionary(Of String, String) From {{strMonth & "9", objShift.ShiftShortName}}, DayShifts(objClient))
    End Sub

    ''' <summary>Two users with two calendars open: each update goes to the user's own calendar.</summary>
    <Fact>
    Public Sub Schedule_UpdatesTheCalendarItWasOpenedFor_WhileAnotherIsOpen()
        Dim objCalendar As ShiftCalendar = MakeShiftCalendar()
        Dim objOther As ShiftCalendar = MakeShiftCalendar()
        Dim objShift As Shift = MakeShift()
        Dim objClient As SiteClient = OpenSchedule(objCalendar)
        OpenSchedule(objOther)
        Dim strMonth As String = Today.ToString("yyyy-M-")

        Update(objClient, objShift.ShiftId, strMonth & "5")

        Assert.Equal(New Dictionary(Of String, String) From {{strMonth & "5", objShift.ShiftShortName}}, DayShifts(OpenSchedule(objCalendar)))
        Assert.Empty(DayShifts(OpenSchedule(objOther)))
    End Sub

#End Region

#Region "Helpers"

    Private Shared Function MakeShiftCalendar() As ShiftCalendar
        Dim strShortName As String = UniqueName("SC")
        Dim objCalendar As New ShiftCalendar With {.ShiftCalendarFullName = "Calendar " & strShortName, .ShiftCalendarShortName = strShortName, .ShiftType = "ShiftCalendar"}
        Dim objError As New ErrorObj
        ShiftCalendarManagement.AddShiftCalendar(objCalendar, objError)
        Assert.Equal("", objError.Message)
        Return objCalendar
    End Function

    Private Shared Sub SetDays(ByVal objCalendar As ShiftCalendar, ByVal intShiftId As Integer, ByVal ParamArray arrDates As String())
        Dim objError As New ErrorObj
        ShiftCalendarManagement.AddShiftCalendarShifts(New ShiftCalendar With {.ShiftCalendarId = objCalendar.ShiftCalendarId, .ShiftId = intShiftId, .Shiftdatelist = String.Join(",", arrDates) & ","}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>Fills the form in the flyout and clicks Save (Hdn_ShiftCalenderId 0 for a new calendar).</summary>
    Private Shared Sub Save(ByVal objClient As SiteClient, ByVal strId As String, ByVal strFullName As String, ByVal strShortName As String)
        objClient.PostBack("Dg_ShiftCalendar", "__EVENTARGUMENT", "Insert", "Hdn_ShiftCalenderId", strId, "txt_ShiftCalendarFullName", strFullName, "txt_ShiftCalendarShortName", strShortName)
    End Sub

    Private Shared Function Row(ByVal objClient As SiteClient, ByVal strShortName As String) As String()
        Return GridRows(objClient).FirstOrDefault(Function(arrCells) arrCells(1) = strShortName)
    End Function

    ''' <summary>The calendar's schedule, opened as its Schedule link does (id, short name, full name).</summary>
    Private Shared Function OpenSchedule(ByVal objCalendar As ShiftCalendar) As SiteClient
        Dim objClient As SiteClient = AdminPage(PagePath)
        Assert.Contains("OpenSchedule(this)", objClient.Html)
        objClient.Get("/Admin/ShiftCalendarShedular.aspx?ShiftCalendarId=" & objCalendar.ShiftCalendarId & "&ShortName=" & Uri.EscapeDataString(objCalendar.ShiftCalendarShortName) &
            "&FullName=" & Uri.EscapeDataString(objCalendar.ShiftCalendarFullName))
        Return objClient
    End Function

    ''' <summary>Chooses the days and the shift (1 weekly off, 0 none), as the page's script posts them.</summary>
    Private Shared Sub Update(ByVal objClient As SiteClient, ByVal intShiftId As Integer, ByVal ParamArray arrDates As String())
        objClient.PostBack("", "Hdn_ShiftIds", String.Concat(arrDates.Select(Function(s) intShiftId & ",")), "Hdn_ShiftDates", String.Concat(arrDates.Select(Function(s) s & ",")), "btn_Update", "Update")
    End Sub

#End Region

End Class
