Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The leave types page (005 Manage/LeaveTypes.aspx): its grid lists the leave types, the form in
''' its flyout adds and edits one, the grid's Delete removes one; each is written to the audit log.
''' CL, SL and PL (ids 1 to 3) are kept.
''' </summary>
Public Class LeaveTypeTests

    Private Const PagePath As String = "/Manage/LeaveTypes.aspx"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheLeaveTypes_WithCLSLAndPL()
        Dim strShortName As String = MakeLeaveType()
        Dim objClient As SiteClient = AdminPage(PagePath)

        Dim arrShortNames As List(Of String) = GridRows(objClient).Select(Function(arrCells) arrCells(1)).ToList()
        Assert.Contains("CL", arrShortNames)
        Assert.Contains("SL", arrShortNames)
        Assert.Contains("PL", arrShortNames)
        Assert.Contains(strShortName, arrShortNames)
    End Sub

    <Fact>
    Public Sub Add_SavesTheFormAsANewLeaveType_AndAuditsIt()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strShortName As String = UniqueName("M")

        Save(objClient, "0", "Marriage leave", strShortName, "5", "Female", "Absent")

        Assert.Equal("LeaveType Added Successfully. ", GridMessage(objClient))
        Assert.Equal({"Marriage leave", strShortName, "5", "0", "Female", "Absent", "-1", "0", "0", "For the wedding"}, Row(objClient, strShortName).Take(10))
        Assert.Equal("Success.", AuditDescription("Add LeaveType " & strShortName))
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheLeaveTypeItNames()
        Dim strShortName As String = MakeLeaveType()
        Dim objClient As SiteClient = AdminPage(PagePath)

        Save(objClient, LeaveTypeId(strShortName).ToString(), "Study leave", strShortName, "8", "All", "Present")

        Assert.Equal("LeaveType Updated Successfully. ", GridMessage(objClient))
        Assert.Equal({"Study leave", strShortName, "8"}, Row(objClient, strShortName).Take(3))
        Assert.Equal("Success.", AuditDescription("Update LeaveType " & strShortName))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheLeaveTypeOfTheRow()
        Dim strShortName As String = MakeLeaveType()
        Dim objClient As SiteClient = AdminPage(PagePath)

        Delete(objClient, strShortName)

        Assert.Equal("Leave Type Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(Row(objClient, strShortName))
        Assert.Equal("Success.", AuditDescription("Delete LeaveType " & strShortName))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub CLSLAndPL_MayNotBeRenamedNorDeleted()
        Dim objClient As SiteClient = AdminPage(PagePath)

        Save(objClient, "1", "Casual Leave", "CL2", "12", "All", "Present")
        Assert.Equal("Cannot alter CL leave type   ", GridMessage(objClient))
        Save(objClient, "3", "Paid Leave", "PL", "15", "All", "Present")
        Assert.Equal("Cannot alter PL leave type   ", GridMessage(objClient))
        ' Their limits may change.
        Save(objClient, "2", "Sick Leave", "SL", "10", "All", "Present")
        Assert.Equal("LeaveType Updated Successfully. ", GridMessage(objClient))
        Assert.Equal({"Sick Leave", "SL", "10"}, Row(objClient, "SL").Take(3))
        Save(objClient, "2", "Sick Leave", "SL", "12", "All", "Present")

        Delete(objClient, "CL")
        Assert.Equal("Cannot delete this Leave Type.", GridMessage(objClient))
        Assert.NotNull(Row(objClient, "CL"))
    End Sub

    <Fact>
    Public Sub Page_NeedsTheViewPermission_AndShowsDeleteOnlyWithTheDeletePermission()
        Dim objClient As SiteClient = UserMain(43)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(44)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Assert.DoesNotContain("'Delete:", objClient.Html)

        objClient = UserMain(44, 47)
        objClient.Get(PagePath)
        Assert.Contains("'Delete:", objClient.Html)
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>A leave type made through the library; its short name.</summary>
    Private Shared Function MakeLeaveType() As String
        Dim objLeaveType As New LeaveType With {.LeaveTypeFName = "Leave", .LeaveTypeSName = UniqueName("L"), .YearlyLimit = 3, .Gender = "All", .MarkedAs = "Present"}
        Dim objError As New ErrorObj
        LeaveTypeManagement.AddLeaveType(objLeaveType, objError)
        Assert.Equal("", objError.Message)
        Return objLeaveType.LeaveTypeSName
    End Function

    ''' <summary>Fills the flyout's form and clicks Save, as its script does (the gender in the grid's record).</summary>
    Private Shared Sub Save(ByVal objClient As SiteClient, ByVal strLeaveTypeId As String, ByVal strName As String, ByVal strShortName As String,
                            ByVal strYearlyLimit As String, ByVal strGender As String, ByVal strMarkedAs As String)
        objClient.PostBack("Dg_Leave", "__EVENTARGUMENT", "Insert", "Hdn_LeaveTypeId", strLeaveTypeId, "txt_LeaveFName", strName, "txt_LeaveSName", strShortName,
            "txt_YearlyLimit", strYearlyLimit, "txt_CarryForwordLimit", "0", "rbtnlst_Gender", strGender, "Dg_Leave$Gender", strGender, "drp_markedAs", strMarkedAs,
            "Chk_considerWeeklyOff", "on", "txt_Description", "For the wedding")
    End Sub

    ''' <summary>The row's Delete link: its script puts the row's id and short name in the hidden fields.</summary>
    Private Shared Sub Delete(ByVal objClient As SiteClient, ByVal strShortName As String)
        Dim nRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells(1) = strShortName)
        objClient.PostBack("Dg_Leave", "__EVENTARGUMENT", "Delete:" & nRow, "Hdn_LeaveTypeId", LeaveTypeId(strShortName).ToString(), "Hdn_LeaveTypeName", strShortName)
    End Sub

    ''' <summary>The cells of the leave type's row, or Nothing.</summary>
    Private Shared Function Row(ByVal objClient As SiteClient, ByVal strShortName As String) As String()
        Return GridRows(objClient).FirstOrDefault(Function(arrCells) arrCells(1) = strShortName)
    End Function

    Private Shared Function LeaveTypeId(ByVal strShortName As String) As Integer
        Return CInt(DatabaseConnection.ExecuteScalar("SELECT LeaveTypeId FROM LeaveTypes WHERE LeaveTypeSName=@LeaveTypeSName", "@LeaveTypeSName", strShortName))
    End Function

    ''' <summary>The outcome the audit log records for the administrator's operation.</summary>
    Private Shared Function AuditDescription(ByVal strOperation As String) As String
        Return CStr(DatabaseConnection.ExecuteScalar("SELECT Description FROM AdminAuditLogs WHERE UserName='admin' AND OperationType=@OperationType ORDER BY AuditLogId DESC LIMIT 1", "@OperationType", strOperation))
    End Function

#End Region

End Class
