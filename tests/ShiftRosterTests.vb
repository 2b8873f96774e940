Imports System.Data
Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The shift rosters (010, Admin/ShiftRoster.aspx): the grid lists them; Add and a row's Edit open the
''' roster window, whose Save stores the roster and the shift of every day of its range (daily
''' 7-day cycle, weekly or monthly pattern, weekly offs as shift 1); the grid's Delete removes one.
''' </summary>
Public Class ShiftRosterTests

    Private Const PagePath As String = "/Admin/ShiftRoster.aspx"
    Private Const Grid As String = "Dg_ShiftRotationMasters"

    ''' <summary>Two shifts of the tests' own.</summary>
    Private Shared ReadOnly objShifts As New Lazy(Of Shift())(Function() {MakeShift(), MakeShift()})

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheRosters()
        Dim objRoster As New ShiftRotationMaster With {.ShiftRotationMasterName = UniqueName("Roster "), .ShiftRotationMasterType = "Weekly", .BeginDay = #2024-01-01#, .EndDay = #2024-06-30#}
        Dim objError As New ErrorObj
        ShiftRotationMasterManagement.AddShiftRotation(objRoster, objError)
        Assert.Equal("", objError.Message)

        Dim objClient As SiteClient = OpenPage()

        Assert.Equal({objRoster.ShiftRotationMasterName, "Weekly", "2024-01-01", "2024-06-30", "Edit"}, Row(objClient, objRoster.ShiftRotationMasterName).Skip(1).Take(5).ToArray())
    End Sub

    ''' <summary>A weekly roster gives each day its weekday's shift; the weekly off (Saturday here) gives shift 1.</summary>
    <Fact>
    Public Sub Add_SavesTheRosterAndTheShiftOfEachDay()
        Dim objClient As SiteClient = OpenPage()
        Dim strName As String = UniqueName("Weekly ")

        objClient.PostBack(LinkTarget(objClient, "lnk_Add", 0))
        Assert.Contains("Weekly off", objClient.Html)
        Assert.Equal("", objClient.InputValue("txt_RotationMasterName"))
        Save(objClient, strName, #2024-03-04#, #2024-03-10#, "Rbtn_Weekly", "drp_MondayShift", Id(0), "drp_TuesDayShift", Id(1), "drp_WednesDayShift", Id(0),
            "drp_ThursDayShift", Id(0), "drp_FriDayShift", Id(0), "drp_SaturdayShift", Id(0), "drp_SundayShift", Id(1),
            "chk_WeeklyOff1", "on", "drp_WeeklyOff1", "6")

        Assert.Equal("Shift Roster Saved Successfully.", objClient.Text("Lbl_InvalidError"))
        Assert.Equal({strName, "Weekly", "2024-03-04", "2024-03-10"}, Row(objClient, strName).Skip(1).Take(4).ToArray())
        Assert.Equal({Id(0), Id(1), Id(0), Id(0), Id(0), "1", Id(1)}, DayShifts(strName))
    End Sub

    <Fact>
    Public Sub Edit_LoadsTheRosterIntoTheWindow_AndSaveReplacesIt()
        Dim objClient As SiteClient = OpenPage()
        Dim strName As String = UniqueName("Daily ")
        objClient.PostBack(LinkTarget(objClient, "lnk_Add", 0))
        Save(objClient, strName, #2024-05-01#, #2024-05-03#, "Rbtn_Daily", "chk_DailyShift1", "on", "drp_1stDayShift", Id(0))

        Dim nRow As Integer = RowIndex(objClient, strName)
        objClient.PostBack(LinkTarget(objClient, "lnk_Edit", nRow), Grid & "$sel", nRow.ToString(), "Hdn_ShiftRotationMasterId", RosterId(strName).ToString())
        Assert.Equal(strName, objClient.InputValue("txt_RotationMasterName"))
        Assert.Matches("<input[^>]*id=""Rbtn_Daily""[^>]*checked", objClient.Html)
        Assert.Matches("<input[^>]*id=""chk_DailyShift1""[^>]*checked", objClient.Html)

        Dim strNewName As String = UniqueName("Monthly ")
        Save(objClient, strNewName, #2024-05-01#, #2024-05-03#, "Rbtn_Monthly", "Hdn_SelectedShiftIds", "02-" & objShifts.Value(1).ShiftShortName)

        Assert.Equal("Shift Roster Saved Successfully.", objClient.Text("Lbl_InvalidError"))
        Assert.Null(Row(objClient, strName))
        Assert.Equal("Monthly", Row(objClient, strNewName)(2))
        Assert.Equal({"0", Id(1), "0"}, DayShifts(strNewName))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheRosterOfTheRow()
        Dim objClient As SiteClient = OpenPage()
        Dim strName As String = UniqueName("Gone ")
        objClient.PostBack(LinkTarget(objClient, "lnk_Add", 0))
        Save(objClient, strName, #2024-05-01#, #2024-05-02#, "Rbtn_Weekly")
        Dim intId As Integer = RosterId(strName)

        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & RowIndex(objClient, strName), "Hdn_ShiftRotationMasterId", intId.ToString())

        Assert.Equal("Shift Roster Deleted Successfully. ", GridMessage(objClient.Html))
        Assert.Null(Row(objClient, strName))
        Assert.Equal(0L, CLng(DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM ShiftRotationMasterShifts WHERE ShiftRotationMasterId=@Id", "@Id", intId)))
    End Sub

#End Region

#Region "Rules"

    ''' <summary>
    ''' The daily cycle counts from the begin date (day 1 the begin date, the 8th day, the 15th..., on across
    ''' the month's end; an unticked day has no shift); the second weekly off Alt(2,4) gives shift 1 on that weekday of the 2nd and
    ''' 4th weeks of the month only.
    ''' </summary>
    <Fact>
    Public Sub DailyCycle_AndAlternateWeeklyOff()
        Dim objClient As SiteClient = OpenPage()
        Dim strName As String = UniqueName("Cycle ")
        objClient.PostBack(LinkTarget(objClient, "lnk_Add", 0))
        ' March 2024: the 3rd, 10th, 17th and 24th are Sundays.
        Save(objClient, strName, #2024-03-01#, #2024-03-17#, "Rbtn_Daily", "chk_DailyShift1", "on", "drp_1stDayShift", Id(0), "chk_DailyShift3", "on", "drp_3rdDayShift", Id(1),
            "chk_WeeklyOff2", "on", "drp_WeeklyOff2", "0", "drp_WeeklyOff2Type", "Alt(2,4)")

        Dim arrShifts As String() = DayShifts(strName)
        Assert.Equal({Id(0), "0", Id(1), "0", "0", "0", "0", Id(0), "0", "1", "0", "0", "0", "0", Id(0), "0", Id(1)}, arrShifts)

        ' From 29 January: 4 February is day 7 and 5 February day 1 again.
        Dim strAcross As String = UniqueName("Across ")
        objClient.PostBack(LinkTarget(objClient, "lnk_Add", 0))
        Save(objClient, strAcross, #2024-01-29#, #2024-02-05#, "Rbtn_Daily", "chk_DailyShift1", "on", "drp_1stDayShift", Id(0), "chk_DailyShift3", "on", "drp_3rdDayShift", Id(1))
        Assert.Equal({Id(0), "0", Id(1), "0", "0", "0", "0", Id(0)}, DayShifts(strAcross))
    End Sub

    <Fact>
    Public Sub Save_RefusesAnInvalidDate_AndAnEndBeforeTheStart()
        Dim objClient As SiteClient = OpenPage()
        Dim strName As String = UniqueName("Bad ")
        objClient.PostBack(LinkTarget(objClient, "lnk_Add", 0))

        Save(objClient, strName, #2024-02-01#, #2024-03-01#, "Rbtn_Weekly", "drp_FromDateday", "30")
        Assert.Equal("Please enter valid from date.", objClient.Text("Lbl_InvalidError"))
        Save(objClient, strName, #2024-02-01#, #2024-03-01#, "Rbtn_Weekly", "drp_ToDateday", "31", "drp_ToDatemonth", "04")
        Assert.Equal("Please enter valid to date.", objClient.Text("Lbl_InvalidError"))
        Save(objClient, strName, #2024-03-01#, #2024-02-01#, "Rbtn_Weekly")
        Assert.Equal("To date should be greater than from date.", objClient.Text("Lbl_InvalidError"))
        Assert.Null(Row(objClient, strName))
    End Sub

    <Fact>
    Public Sub Page_NeedsViewShifts()
        Dim objClient As SiteClient = UserMain(25)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(24)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
    End Sub

    ''' <summary>With ViewShifts alone the grid's Delete, a new roster's Save and an edited one's Save change nothing.</summary>
    <Fact>
    Public Sub DeleteAndSave_NeedTheDeleteAddAndEditShiftsPermissions()
        Dim strName As String = UniqueName("Kept ")
        Dim objAdmin As SiteClient = OpenPage()
        objAdmin.PostBack(LinkTarget(objAdmin, "lnk_Add", 0))
        Save(objAdmin, strName, #2024-05-01#, #2024-05-02#, "Rbtn_Weekly")
        Dim intId As Integer = RosterId(strName)
        Dim objClient As SiteClient = UserMain(24)
        objClient.Get(PagePath)

        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & RowIndex(objClient, strName), "Hdn_ShiftRotationMasterId", intId.ToString())
        Assert.Equal("You do not have permission to delete shift rosters. ", GridMessage(objClient.Html))
        Assert.NotNull(Row(objClient, strName))

        objClient.PostBack(LinkTarget(objClient, "lnk_Add", 0))
        Save(objClient, strName & " new", #2024-05-01#, #2024-05-02#, "Rbtn_Weekly")
        Assert.Equal("You do not have permission to add shift rosters.", objClient.Text("Lbl_InvalidError"))
        Save(objClient, strName & " edited", #2024-05-01#, #2024-05-02#, "Rbtn_Weekly", "Hdn_ShiftRotationMasterId", intId.ToString())
        Assert.Equal("You do not have permission to edit shift rosters.", objClient.Text("Lbl_InvalidError"))
        Assert.Equal(strName, DatabaseConnection.ExecuteScalar("SELECT ShiftRotationMasterName FROM ShiftRotationMasters WHERE ShiftRotationMasterId=@Id", "@Id", intId).ToString())
        Assert.Equal(0L, CLng(DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM ShiftRotationMasters WHERE ShiftRotationMasterName=@Name", "@Name", strName & " new")))
    End Sub

#End Region

#Region "Helpers"

    Private Shared Function MakeShift() As Shift
        Dim objShift As New Shift With {.ShiftShortName = UniqueName("S").Substring(0, 8), .ShiftFullName = "Test shift", .ShiftType = "Shift", .ShiftBeginTime = "09:00", .ShiftEndTime = "17:00"}
        Dim objError As New ErrorObj
        ShiftManagement.AddShift(objShift, objError)
        Assert.Equal("", objError.Message)
        Return objShift
    End Function

    Private Function Id(ByVal nShift As Integer) As String
        Return objShifts.Value(nShift).ShiftId.ToString()
    End Function

    ''' <summary>The page, whose shift lists then hold the tests' shifts.</summary>
    Private Function OpenPage() As SiteClient
        Assert.Equal(2, objShifts.Value.Length)
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The roster window's Save: its name, dates, pattern (the radio button's id) and other fields.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strName As String, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal strPattern As String, ByVal ParamArray arrFields As String())
        Dim arrPost As New List(Of String) From {"txt_RotationMasterName", strName, "RosterType", strPattern,
            "drp_FromDateYear", dtFrom.Year.ToString(), "drp_FromDatemonth", dtFrom.ToString("MM"), "drp_FromDateday", dtFrom.ToString("dd"),
            "drp_ToDateYear", dtTo.Year.ToString(), "drp_ToDatemonth", dtTo.ToString("MM"), "drp_ToDateday", dtTo.ToString("dd"), "btn_Save", "Save"}
        arrPost.AddRange(arrFields)
        objClient.PostBack("", arrPost.ToArray())
    End Sub

    ''' <summary>The control a LinkButton posts back (the n-th of that id on the page).</summary>
    Private Function LinkTarget(ByVal objClient As SiteClient, ByVal strId As String, ByVal nIndex As Integer) As String
        Return Regex.Matches(WebUtility.HtmlDecode(objClient.Html), "__doPostBack\('([^']*\$" & strId & ")'").Cast(Of Match)().ElementAt(nIndex).Groups(1).Value
    End Function

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal strName As String) As Integer
        Return GridRows(objClient.Html, Grid).FindIndex(Function(arrCells) arrCells.Length > 1 AndAlso arrCells(1) = strName)
    End Function

    ''' <summary>The visible cells of the roster's row: selection, name, type, from, to, edit, delete.</summary>
    Private Function Row(ByVal objClient As SiteClient, ByVal strName As String) As String()
        Dim nRow As Integer = RowIndex(objClient, strName)
        Return If(nRow < 0, Nothing, GridRows(objClient.Html, Grid)(nRow))
    End Function

    Private Function RosterId(ByVal strName As String) As Integer
        Return CInt(DatabaseConnection.ExecuteScalar("SELECT ShiftRotationMasterId FROM ShiftRotationMasters WHERE ShiftRotationMasterName=@Name", "@Name", strName))
    End Function

    ''' <summary>The shift ids the roster gives its days, in date order.</summary>
    Private Function DayShifts(ByVal strName As String) As String()
        Return DatabaseConnection.GetDataTable("SELECT ShiftId FROM ShiftRotationMasterShifts WHERE ShiftRotationMasterId=@Id ORDER BY ShiftDay", "@Id", RosterId(strName)).Rows.Cast(Of DataRow)().Select(Function(drDay) drDay(0).ToString()).ToArray()
    End Function

#End Region

End Class
