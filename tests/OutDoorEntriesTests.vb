Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The out-door entries (009 Manage/EmployeeOutDoorEntries.aspx): the grid lists them by approval (the
''' page writes each row's approval), Go opens the page for the status chosen, the flyout edits one
''' (the grid's Insert), the grid's Delete removes one, and the window approves the selected ones.
''' </summary>
Public Class OutDoorEntriesTests

    Private Const PagePath As String = "/Manage/EmployeeOutDoorEntries.aspx"
    Private Const Grid As String = "Dg_EmployeeOutDoorEntries"

#Region "Jobs"

    ''' <summary>The list follows the status list's choice.</summary>
    <Fact>
    Public Sub List_ShowsTheEntries_ByStatus()
        Dim objEntry As SpecialEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Assert.Equal({objEntry.Remarks, "Employee " & objEntry.Remarks, "04/03/2024", "04/03/2024", "10:00", "13:00", "", "", "180", "Client visit"}, Cells(Row(objClient, objEntry)).Take(10))
        Assert.Equal("Not Approved", Cells(Row(objClient, objEntry)).Last())
        objClient.PostBack("drp_ApprovedStatus", "drp_ApprovedStatus", "Approved")
        Assert.Null(Row(objClient, objEntry))
        objClient.PostBack("drp_ApprovedStatus", "drp_ApprovedStatus", "NotApproved")
        Assert.NotNull(Row(objClient, objEntry))
    End Sub

    <Fact>
    Public Sub Go_OpensThePageForTheStatusChosen()
        Dim objEntry As SpecialEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack("", "drp_ApprovedStatus", "Approved", "btnUpdate", "Go")
        Assert.Equal(PagePath & "?Status=Approved", objClient.Url.PathAndQuery)
        Assert.Equal("Approved", SelectedOption(objClient, "drp_ApprovedStatus"))
        Assert.Null(Row(objClient, objEntry))
    End Sub

    ''' <summary>A time window of 00:00 is saved as none.</summary>
    <Fact>
    Public Sub Edit_SavesTheFormOverTheEntry()
        Dim objEntry As SpecialEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, objEntry, "2024-3-5", "2024-3-6")
        Assert.Equal("Out Door Entry Updated Successfully. ", GridMessage(objClient))
        Assert.Equal({"05/03/2024", "06/03/2024", "", "", "14:00", "15:30", "90", "Bank"}, Cells(Row(objClient, objEntry)).Skip(2).Take(8))
        Assert.Equal("Approved(boss)", Cells(Row(objClient, objEntry)).Last())
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheEntryOfTheRow()
        Dim objEntry As SpecialEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & RowIndex(objClient, objEntry), "hdn_EmployeeOutDoorEntryId", objEntry.SpecialEntryId.ToString())
        Assert.Equal("Employee Out Door Entry Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(Row(objClient, objEntry))
    End Sub

    <Fact>
    Public Sub BulkApproval_ApprovesTheSelectedEntries_WithTheRemarks()
        Dim objFirst As SpecialEntry = MakeEntry()
        Dim objSecond As SpecialEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack("", Grid & "$sel", RowIndex(objClient, objFirst), "chk_IsApproved_Bulk", "on", "hdn_Remarks", "Seen", "hdn_ApprovedBy", "Manager", "btn_UpdateSave1", "Save")
        Assert.Contains("alert('1 Employees Out Door Entry Status Updated Successfully')", objClient.Html)
        Assert.Equal({"Seen", "Approved(Manager)"}, {Cells(Row(objClient, objFirst))(9), Cells(Row(objClient, objFirst)).Last()})
        Assert.Equal("Not Approved", Cells(Row(objClient, objSecond)).Last())
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub EditOfAnInvalidDate_IsRefused()
        Dim objEntry As SpecialEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, objEntry, "2024-2-31", "2024-3-6")
        Assert.Equal("Please enter valid From Date", GridMessage(objClient))
        Save(objClient, objEntry, "2024-3-5", "2024-6-31")
        Assert.Equal("Please enter valid To Date", GridMessage(objClient))
        Assert.Equal("04/03/2024", Cells(Row(objClient, objEntry))(2))
    End Sub

    <Fact>
    Public Sub Page_NeedsViewOutDoorEntries_AndDeleteNeedsDeleteOutDoorEntries()
        Dim objEntry As SpecialEntry = MakeEntry()
        Dim objClient As SiteClient = UserMain(67)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(64)
        objClient.Get(PagePath)
        Assert.DoesNotContain(">Delete</a>", Row(objClient, objEntry))
        objClient = UserMain(64, 67)
        objClient.Get(PagePath)
        Assert.Contains(">Delete</a>", Row(objClient, objEntry))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>An out-door entry of a new employee on 4 March 2024 from 10:00 to 13:00, not approved; its Remarks hold the employee's code.</summary>
    Private Function MakeEntry() As SpecialEntry
        Dim objEmployee As Employee = MakeEmployee(UniqueName("od"), "pass")
        Dim objEntry As New SpecialEntry With {.EmployeeId = objEmployee.EmployeeId, .FromDate = #3/4/2024#, .ToDate = #3/4/2024#, .BeginTime = "10:00", .EndTime = "13:00", .Duration = 180,
            .Remarks = "Client visit", .SpecialType = "OD"}
        Dim objError As New ErrorObj
        SpecialEntryManagement.AddSpecialEntry(objEntry, objError)
        Assert.Equal("", objError.Message)
        objEntry.Remarks = objEmployee.EmployeeCode
        Return objEntry
    End Function

    Private Function Row(ByVal objClient As SiteClient, ByVal objEntry As SpecialEntry) As String
        Return RowWith(objClient, "data-id=""" & objEntry.SpecialEntryId & """")
    End Function

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal objEntry As SpecialEntry) As String
        Return Regex.Match(Row(objClient, objEntry), "id=""od_(\d+)""").Groups(1).Value
    End Function

    ''' <summary>The flyout's Save: no first window, 14:00 to 15:30 as the second, approved by boss.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal objEntry As SpecialEntry, ByVal strFrom As String, ByVal strTo As String)
        Dim arrFrom As String() = strFrom.Split("-"c).Select(Function(s) s.PadLeft(2, "0"c)).ToArray(), arrTo As String() = strTo.Split("-"c).Select(Function(s) s.PadLeft(2, "0"c)).ToArray()
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "hdn_EmployeeOutDoorEntryId", objEntry.SpecialEntryId.ToString(), "hdn_EmployeeId", objEntry.EmployeeId.ToString(),
            "drp_yyyyFromDate", arrFrom(0), "drp_mmFromDate", arrFrom(1), "drp_ddFromDate", arrFrom(2), "drp_yyyyToDate", arrTo(0), "drp_mmToDate", arrTo(1), "drp_ddToDate", arrTo(2),
            "drp_HHBeginTime", "00", "drp_mmBeginTime", "00", "drp_HHEndTime", "00", "drp_mmEndTime", "00", "drp_HHBeginTime2", "14", "drp_mmBeginTime2", "00", "drp_HHEndTime2", "15", "drp_mmEndTime2", "30",
            "txt_Duration", "90", "txt_Remarks", "Bank", "chk_IsApproved", "on", "txt_ApprovedBy", "boss")
    End Sub

#End Region

End Class
