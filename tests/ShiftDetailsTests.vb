Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The shifts (009 Manage/ShiftDetails.aspx): the grid lists them, the flyout adds and edits one with
''' its breaks, punch window, grace time and partial day (the grid's Insert), the grid's Delete removes one.
''' </summary>
Public Class ShiftDetailsTests

    Private Const PagePath As String = "/Manage/ShiftDetails.aspx"
    Private Const Grid As String = "Dg_Shift"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheShifts()
        Dim objShift As Shift = MakeShift()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Assert.Equal({objShift.ShiftFullName, "Mor", "06:00", "14:00", "30", "0", "60", "0", "10", ""}, Cells(RowWith(objClient, objShift.ShiftFullName)).Take(10))
        Assert.NotNull(RowWith(objClient, "data-id=""2"""))
    End Sub

    ''' <summary>A checked break, grace time and partial day are saved with their times; an unchecked punch window as 0.</summary>
    <Fact>
    Public Sub Add_SavesTheFormsShift()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strName As String = UniqueName("Night")
        Save(objClient, "0", strName, "chk_Break1", "on", "drp_HHBreak1BeginTime", "01", "drp_mmBreak1BeginTime", "00", "drp_HHBreak1EndTime", "01", "drp_mmBreak1EndTime", "45",
            "chk_GraceTime", "on", "txtGraceTime", "15", "txt_punchbeginDuration", "90", "chk_PartialDayOn", "on", "drp_PartialDayOn", "6",
            "drp_PartialDayBeginTimeHH", "22", "drp_PartialDayBeginTimeMM", "00", "drp_PartialDayEndTimeHH", "02", "drp_PartialDayEndTimeMM", "00")
        Assert.Equal("Shift Added Successfully. ", GridMessage(objClient))
        Assert.Equal({strName, "Nt", "22:00", "06:00", "45", "0", "0", "0", "15", "6"}, Cells(RowWith(objClient, strName)).Take(10))
        Dim objShift As New Shift With {.ShiftId = CInt(DataOf(objClient, Regex.Match(RowWith(objClient, strName), "id=""(shift_\d+)""").Groups(1).Value, "id"))}
        ShiftManagement.GetShiftDetailsById(objShift, New ErrorObj)
        Assert.Equal({"Shift", "22:00", "02:00"}, {objShift.ShiftType, objShift.PartialDayBeginTime, objShift.PartialDayEndTime})
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheShift()
        Dim objShift As Shift = MakeShift()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strName As String = UniqueName("Evening")
        Save(objClient, objShift.ShiftId.ToString(), strName, "chk_PunchBeginDuartion", "on", "txt_punchbeginDuration", "120")
        Assert.Equal("Shift Updated Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objShift.ShiftFullName))
        Assert.Equal({strName, "Nt", "22:00", "06:00", "0", "0", "120", "0", "", ""}, Cells(RowWith(objClient, strName)).Take(10))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheShiftOfTheRow()
        Dim objShift As Shift = MakeShift()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strRow As String = Regex.Match(RowWith(objClient, objShift.ShiftFullName), "id=""shift_(\d+)""").Groups(1).Value
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & strRow, "Hdn_ShiftId", objShift.ShiftId.ToString())
        Assert.Equal("Shift Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objShift.ShiftFullName))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub TheGeneralShift_KeepsItsNames()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, "2", "General2", "msktxt_HHBeginTime", "09", "msktxt_HHEndTime", "18")
        Assert.Equal("Cannot alter General shift   ", GridMessage(objClient))
        Assert.Equal({"General", "GS", "09:00", "18:00"}, Cells(RowWith(objClient, "data-id=""2""")).Take(4))
    End Sub

    <Fact>
    Public Sub Page_NeedsViewShifts_AndDeleteNeedsDeleteShifts()
        Dim objShift As Shift = MakeShift()
        Dim objClient As SiteClient = UserMain(27)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(24)
        objClient.Get(PagePath)
        Assert.DoesNotContain(">Delete</a>", RowWith(objClient, objShift.ShiftFullName))
        objClient = UserMain(24, 27)
        objClient.Get(PagePath)
        Assert.Contains(">Delete</a>", RowWith(objClient, objShift.ShiftFullName))
    End Sub

    ''' <summary>With ViewShifts alone, the flyout's Save of a new or edited shift changes nothing.</summary>
    <Fact>
    Public Sub AddNeedsAddShifts_AndEditNeedsEditShifts()
        Dim objShift As Shift = MakeShift()
        Dim objClient As SiteClient = UserMain(24)
        objClient.Get(PagePath)
        Dim strName As String = UniqueName("Evening")
        Save(objClient, "0", strName)
        Assert.Equal("You do not have permission to add shifts. ", GridMessage(objClient))
        Save(objClient, objShift.ShiftId.ToString(), strName)
        Assert.Equal("You do not have permission to edit shifts. ", GridMessage(objClient))
        objClient.Get(PagePath)
        Assert.Null(RowWith(objClient, strName))
        Assert.NotNull(RowWith(objClient, objShift.ShiftFullName))
    End Sub

#End Region

#Region "Helpers"

    Private Function MakeShift() As Shift
        Dim objShift As New Shift With {.ShiftFullName = UniqueName("Morning"), .ShiftShortName = "Mor", .ShiftBeginTime = "06:00", .ShiftEndTime = "14:00", .Break1 = True,
            .Break1BeginTime = "10:00", .Break1EndTime = "10:30", .PunchBeginDuration = 60, .IsGraceTimeApplicable = True, .GraceTime = "10", .ShiftType = "Shift"}
        Dim objError As New ErrorObj
        ShiftManagement.AddShift(objShift, objError)
        Assert.Equal("", objError.Message)
        Return objShift
    End Function

    ''' <summary>The flyout's Save: a 22:00 to 06:00 shift, and the fields given.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strId As String, ByVal strName As String, ByVal ParamArray arrFields As String())
        Dim arrPosted As New List(Of String) From {"__EVENTARGUMENT", "Insert", "Hdn_ShiftId", strId, "txt_ShiftFullName", strName, "txt_ShiftShortName", "Nt",
            "msktxt_HHBeginTime", "22", "msktxt_mmBeginTime", "00", "msktxt_HHEndTime", "06", "msktxt_mmEndTime", "00"}
        arrPosted.AddRange(arrFields)
        objClient.PostBack(Grid, arrPosted.ToArray())
    End Sub

#End Region

End Class
