Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The leave entries (009 Manage/EmployeesLeaveEntries.aspx): the grid lists them by approval, Go opens
''' the page for the status chosen, the flyout edits one (the grid's Insert, with the leave days as the
''' record's LeaveStatus), the grid's Delete removes one, and the window approves the selected ones.
''' </summary>
Public Class EmployeesLeaveEntriesTests

    Private Const PagePath As String = "/Manage/EmployeesLeaveEntries.aspx"
    Private Const Grid As String = "Dg_EmployeeLeaveEntries"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheLeaveEntries()
        Dim objEntry As LeaveEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Assert.Equal({objEntry.EmployeeCode, "Employee " & objEntry.EmployeeCode, objEntry.LeaveTypeSName, "04/03/2024", "06/03/2024", "FullDay", "3", "Family", ""}, Cells(Row(objClient, objEntry)).Take(9))
        Assert.Contains("class=""approval0""", Row(objClient, objEntry))
    End Sub

    ''' <summary>Go opens the page for the status chosen: an entry not approved leaves the Approved list.</summary>
    <Fact>
    Public Sub Go_ListsTheEntriesOfTheStatusChosen()
        Dim objEntry As LeaveEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack("", "drp_ApprovedStatus", "Approved", "btnUpdate", "Go")
        Assert.Equal(PagePath & "?Status=Approved", objClient.Url.PathAndQuery)
        Assert.Equal("Approved", SelectedOption(objClient, "drp_ApprovedStatus"))
        Assert.Null(Row(objClient, objEntry))
        objClient.PostBack("", "drp_ApprovedStatus", "NotApproved", "btnUpdate", "Go")
        Assert.NotNull(Row(objClient, objEntry))
    End Sub

    ''' <summary>A part day ends on the day it begins.</summary>
    <Fact>
    Public Sub Edit_SavesTheFormOverTheEntry()
        Dim objEntry As LeaveEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, objEntry, "2024-3-5", "2024-3-9", "1/2 Day")
        Assert.Equal("Leave Entry Upadeted Successfully. ", GridMessage(objClient))
        Assert.Equal({"05/03/2024", "05/03/2024", "HalfDay", "0.5", "Doctor", "boss"}, Cells(Row(objClient, objEntry)).Skip(3).Take(6))
        Assert.Contains("class=""approval-1""", Row(objClient, objEntry))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheEntryOfTheRow()
        Dim objEntry As LeaveEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & RowIndex(objClient, objEntry), "hdn_EmployeeLeaveEntryId", objEntry.LeaveEntryId.ToString())
        Assert.Equal("Leave Entry Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(Row(objClient, objEntry))
    End Sub

    <Fact>
    Public Sub BulkApproval_ApprovesTheSelectedEntries_WithTheRemarks()
        Dim objFirst As LeaveEntry = MakeEntry()
        Dim objSecond As LeaveEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack("", Grid & "$sel", RowIndex(objClient, objFirst), "chk_IsApproved_Bulk", "on", "hdn_Remarks", "Granted", "hdn_ApprovedBy", "Manager", "btn_UpdateSave1", "Save")
        Assert.Contains("alert('1 Employees Leave Entry Status Updated Successfully')", objClient.Html)
        Assert.Equal({"Granted", "Manager"}, Cells(Row(objClient, objFirst)).Skip(7).Take(2))
        Assert.Contains("class=""approval-1""", Row(objClient, objFirst))
        Assert.Contains("class=""approval0""", Row(objClient, objSecond))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub EditOfAnInvalidDate_IsRefused()
        Dim objEntry As LeaveEntry = MakeEntry()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, objEntry, "2024-2-30", "2024-3-9", "Full Day")
        Assert.Equal("Please enter valid from date", GridMessage(objClient))
        Save(objClient, objEntry, "2024-3-1", "2024-4-31", "Full Day")
        Assert.Equal("Please enter valid to date", GridMessage(objClient))
        Assert.Equal({"04/03/2024", "06/03/2024"}, Cells(Row(objClient, objEntry)).Skip(3).Take(2))
    End Sub

    <Fact>
    Public Sub Page_NeedsViewLeaveEntries_AndDeleteNeedsDeleteLeaveEntries()
        Dim objEntry As LeaveEntry = MakeEntry()
        Dim objClient As SiteClient = UserMain(62)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(59)
        objClient.Get(PagePath)
        Assert.DoesNotContain(">Delete</a>", Row(objClient, objEntry))
        objClient = UserMain(59, 62)
        objClient.Get(PagePath)
        Assert.Contains(">Delete</a>", Row(objClient, objEntry))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>A full-day leave from 4 to 6 March 2024 of a new employee, of a new leave type, not approved.</summary>
    Private Function MakeEntry() As LeaveEntry
        Dim objEmployee As Employee = MakeEmployee(UniqueName("le"), "pass")
        Dim objType As New LeaveType With {.LeaveTypeSName = UniqueName("L").Substring(0, 7), .LeaveTypeFName = "Leave"}
        Dim objError As New ErrorObj
        LeaveTypeManagement.AddLeaveType(objType, objError)
        Dim objEntry As New LeaveEntry With {.EmployeeId = objEmployee.EmployeeId, .EmployeeCode = objEmployee.EmployeeCode, .LeaveTypeId = objType.LeaveTypeId, .LeaveTypeSName = objType.LeaveTypeSName,
            .FromDate = #3/4/2024#, .ToDate = #3/6/2024#, .LeaveStatus = "FullDay", .Remarks = "Family", .IsApproved = "0"}
        LeaveEntryManagement.AddLeaveEntry(objEntry, New ArrayList, objError, False)
        Assert.Equal("", objError.Message)
        Return objEntry
    End Function

    Private Function Row(ByVal objClient As SiteClient, ByVal objEntry As LeaveEntry) As String
        Return RowWith(objClient, "data-id=""" & objEntry.LeaveEntryId & """")
    End Function

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal objEntry As LeaveEntry) As String
        Return Regex.Match(Row(objClient, objEntry), "id=""leave_(\d+)""").Groups(1).Value
    End Function

    ''' <summary>The flyout's Save as its script posts it (the date lists enabled): approved by boss, with remarks.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal objEntry As LeaveEntry, ByVal strFrom As String, ByVal strTo As String, ByVal strLeaveDays As String)
        Dim arrFrom As String() = strFrom.Split("-"c).Select(Function(s) s.PadLeft(2, "0"c)).ToArray(), arrTo As String() = strTo.Split("-"c).Select(Function(s) s.PadLeft(2, "0"c)).ToArray()
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "hdn_EmployeeLeaveEntryId", objEntry.LeaveEntryId.ToString(), "hdn_EmployeeId", objEntry.EmployeeId.ToString(),
            "drp_FromDateYear", arrFrom(0), "drp_FromDatemonth", arrFrom(1), "drp_FromDateday", arrFrom(2), "drp_ToDateYear", arrTo(0), "drp_ToDatemonth", arrTo(1), "drp_ToDateday", arrTo(2),
            "drp_LeaveType", objEntry.LeaveTypeId.ToString(), "rbtn_LeaveDays", strLeaveDays, Grid & "$LeaveStatus", strLeaveDays, "txt_Remarks", "Doctor", "chk_IsApproved", "on", "txt_ApprovedBy", "boss")
    End Sub

#End Region

End Class
