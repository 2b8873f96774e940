Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The manual entry logs (010, Manage/EmployeeManualEntryLogs.aspx): the punches entered by hand in a
''' month, by device and approval; the flyout edits one (the grid's Insert), the grid's Delete removes
''' one, and the window approves the selected ones.
''' </summary>
Public Class ManualEntryTests

    Private Const PagePath As String = "/Manage/EmployeeManualEntryLogs.aspx"
    Private Const Grid As String = "Dg_EmployeeLogRecords"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheMonthsManualEntries_ByApproval()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("me"), "pass")
        Dim dtPunch As Date = AddEntry(objEmployee, False)
        Dim objClient As SiteClient = OpenPage()

        Dim arrRow As String() = Row(objClient, objEmployee)
        Assert.Equal({objEmployee.EmployeeName, dtPunch.ToString("yyyy-MM-dd HH:mm"), "in", RootPagesDevice().DeviceSName, "Pending", "Not Approved"},
            {arrRow(2), arrRow(3), arrRow(4), arrRow(5), arrRow(7), arrRow(11)})

        objClient.PostBack("drp_ApprovedStatus", "drp_ApprovedStatus", "Approved")
        Assert.Null(Row(objClient, objEmployee))
        objClient.PostBack("drp_ApprovedStatus", "drp_ApprovedStatus", "NotApproved")
        Assert.NotNull(Row(objClient, objEmployee))
        ' With no device the list holds its All, and the page opens.
        Assert.Equal("0", SelectedOption(WithoutDevices(Function() OpenPage()), "drp_FilterDevice"))
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheEntry()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("me"), "pass")
        Dim dtPunch As Date = AddEntry(objEmployee, False)
        Dim objClient As SiteClient = OpenPage()

        Save(objClient, objEmployee, dtPunch.Date.AddHours(18).AddMinutes(5), "Checked", True)

        Assert.Equal("Manual Entry Updated Successfully.", GridMessage(objClient.Html))
        Dim arrRow As String() = Row(objClient, objEmployee)
        Assert.Equal({dtPunch.Date.AddHours(18).AddMinutes(5).ToString("yyyy-MM-dd HH:mm"), "out", "Checked", "Approved(boss)"}, {arrRow(3), arrRow(4), arrRow(7), arrRow(11)})
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheEntryOfTheRow()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("me"), "pass")
        AddEntry(objEmployee, True)
        Dim objClient As SiteClient = OpenPage()
        Dim nRow As Integer = RowIndex(objClient, objEmployee)

        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & nRow, "hdn_EmployeeManulEntryId", Hidden(objClient, nRow, "id"), "hdn_LogTableName", Hidden(objClient, nRow, "table"))

        Assert.Equal("Device Log Deleted Successfully. ", GridMessage(objClient.Html))
        Assert.Null(Row(objClient, objEmployee))
    End Sub

    <Fact>
    Public Sub BulkApproval_ApprovesTheSelectedEntries_WithTheRemarks()
        Dim objFirst As Employee = MakeEmployee(UniqueName("me"), "pass")
        Dim objSecond As Employee = MakeEmployee(UniqueName("me"), "pass")
        AddEntry(objFirst, False)
        AddEntry(objSecond, False)
        Dim objClient As SiteClient = OpenPage()

        ' The window's Save copies the remarks typed into its box and the approver into the hidden fields it posts.
        objClient.PostBack("", Grid & "$sel", RowIndex(objClient, objFirst).ToString(), "chk_IsApproved_Bulk", "on",
            "hdn_Remarks", objClient.FormFields()("txt_Remarks_Bulk") & "Seen at the gate", "hdn_ApprovedBy", "Manager", "btn_UpdateSave1", "Save")

        Assert.Contains("alert('1 Employees Manual Entry Status Updated Successfully')", objClient.Html)
        Dim nRow As Integer = RowIndex(objClient, objFirst)
        Assert.Equal("Seen at the gate", DatabaseConnection.ExecuteScalar("SELECT Remarks FROM " & Hidden(objClient, nRow, "table") & " WHERE DeviceLogId=@Id", "@Id", Hidden(objClient, nRow, "id")))
        Assert.Equal("Approved(Manager)", Row(objClient, objFirst)(11))
        Assert.Equal("Not Approved", Row(objClient, objSecond)(11))
    End Sub

#End Region

#Region "Rules"

    ''' <summary>An edit names a table the grid lists and a real date; else it is refused and the entry stays.</summary>
    <Fact>
    Public Sub EditOfAnUnlistedTable_OrAnInvalidDate_IsRefused()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("me"), "pass")
        Dim dtPunch As Date = AddEntry(objEmployee, False)
        Dim objClient As SiteClient = OpenPage()

        Save(objClient, objEmployee, dtPunch.AddHours(1), "x", True, "Employees")
        Assert.Equal("Invalid log table", GridMessage(objClient.Html))
        Save(objClient, objEmployee, dtPunch.AddHours(1), "x", True, strDay:="31", strMonth:="02")
        Assert.Equal("Please enter valid DateTime", GridMessage(objClient.Html))
        Assert.Equal({dtPunch.ToString("yyyy-MM-dd HH:mm"), "Not Approved"}, {Row(objClient, objEmployee)(3), Row(objClient, objEmployee)(11)})
    End Sub

    <Fact>
    Public Sub Page_NeedsViewLogRecords_AndDeleteNeedsDeleteLogRecords()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("me"), "pass")
        AddEntry(objEmployee, False)
        Dim objClient As SiteClient = UserMain(72)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(69)
        objClient.Get(PagePath)
        Assert.Equal("", Row(objClient, objEmployee)(15))
        ' The grid's Delete posted without DeleteLogRecords deletes nothing.
        Dim nRow As Integer = RowIndex(objClient, objEmployee)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & nRow, "hdn_EmployeeManulEntryId", Hidden(objClient, nRow, "id"), "hdn_LogTableName", Hidden(objClient, nRow, "table"))
        objClient.Get(PagePath)
        Assert.NotNull(Row(objClient, objEmployee))
        objClient = UserMain(69, 72)
        objClient.Get(PagePath)
        Assert.Equal("Delete", Row(objClient, objEmployee)(15))
    End Sub

#End Region

#Region "Helpers"

    Private Function OpenPage() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>A punch entered by hand this month on the shared device, as the manual entry page adds one.</summary>
    Private Function AddEntry(ByVal objEmployee As Employee, ByVal blnApproved As Boolean) As Date
        Dim dtPunch As Date = Today.AddDays(1 - Today.Day).AddHours(9).AddMinutes(New Random().Next(600))
        Dim objEntry As New ManualEntry With {.DeviceId = RootPagesDevice().DeviceId, .Direction = "in", .ManualEntryDate = dtPunch, .EntryStatus = "Pending", .IsApproved = If(blnApproved, -1, 0)}
        objEntry.EmployeeList.Add(objEmployee.DeviceCode)
        Dim objError As New ErrorObj
        ManualEntryManagement.AddManualEntry(objEntry, objError)
        Assert.Equal("", objError.Message)
        Return dtPunch
    End Function

    ''' <summary>The flyout's Save as its script posts it for the employee's row (its date lists enabled first).</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal objEmployee As Employee, ByVal dtPunch As Date, ByVal strStatus As String, ByVal blnApproved As Boolean,
                     Optional ByVal strTable As String = Nothing, Optional ByVal strDay As String = Nothing, Optional ByVal strMonth As String = Nothing)
        Dim nRow As Integer = RowIndex(objClient, objEmployee)
        Dim arrFields As New List(Of String) From {"__EVENTARGUMENT", "Insert", "hdn_EmployeeManulEntryId", Hidden(objClient, nRow, "id"),
            "hdn_LogTableName", If(strTable, Hidden(objClient, nRow, "table")), "hdn_UserId", objEmployee.DeviceCode,
            "txt_EmployeeCode", objEmployee.EmployeeCode, "txt_EmployeeName", objEmployee.EmployeeName,
            "drp_Year", dtPunch.Year.ToString(), "drp_Month", If(strMonth, dtPunch.ToString("MM")), "drp_Day", If(strDay, dtPunch.ToString("dd")),
            "drp_Hour", dtPunch.ToString("HH"), "drp_Minuts", dtPunch.ToString("mm"), "drp_Direcion", "out",
            "drp_DeviceName", RootPagesDevice().DeviceId.ToString(), "txtStatus", strStatus, "txtApprovedBy", "boss"}
        If blnApproved Then
            arrFields.AddRange({"chk_IsApproved", "on"})
        End If
        objClient.PostBack(Grid, arrFields.ToArray())
    End Sub

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal objEmployee As Employee) As Integer
        Return GridRows(objClient.Html, Grid).FindIndex(Function(arrCells) arrCells.Length > 1 AndAlso arrCells(1) = objEmployee.EmployeeCode)
    End Function

    ''' <summary>The visible cells of the employee's row (selection, code, name, date, direction, device, work code, status, remarks, ..., approval at 11, delete at 15).</summary>
    Private Function Row(ByVal objClient As SiteClient, ByVal objEmployee As Employee) As String()
        Dim nRow As Integer = RowIndex(objClient, objEmployee)
        Return If(nRow < 0, Nothing, GridRows(objClient.Html, Grid)(nRow))
    End Function

    ''' <summary>A value the row's Edit link carries for the form (data-id, data-table...).</summary>
    Private Function Hidden(ByVal objClient As SiteClient, ByVal nRow As Integer, ByVal strName As String) As String
        Dim strLink As String = Regex.Match(objClient.Html, "<a[^>]*id=""entry_" & nRow & """[^>]*>", RegexOptions.Singleline).Value
        Return Regex.Match(strLink, "data-" & strName & "=""([^""]*)""").Groups(1).Value
    End Function

#End Region

End Class
