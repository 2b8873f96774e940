Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The audit logs page (006, Manage/AuditLogs.aspx): the administrators' log, or with Type=ESS the
''' self-service site's, of a month's day range.
''' </summary>
Public Class AuditLogsTests

    ''' <summary>The grid's row (its cells' text) whose operation is the one given; Nothing when absent.</summary>
    Private Shared Function LogRow(ByVal objClient As SiteClient, ByVal strOperation As String) As String()
        For Each objRow As Match In Regex.Matches(objClient.Html, "<tr>(.*?)</tr>", RegexOptions.Singleline)
            Dim arrCells As String() = Regex.Matches(objRow.Groups(1).Value, "<td>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) Net.WebUtility.HtmlDecode(m.Groups(1).Value)).ToArray()
            If arrCells.Contains(strOperation) Then
                Return arrCells
            End If
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub AdminLog_ShowsTheMonthsLines_OfTheDaysChosen()
        Dim strOperation As String = UniqueName("Update User ")
        AuditLogManagement.AddAuditLogDetails(New AuditLogs With {.AuditLogType = "AdminAuditLogs", .UserName = "admin", .OperationType = strOperation,
            .Description = "Success.", .IPAddress = "127.0.0.1", .LogDateTime = Now.ToString("yyyy-MM-dd HH:mm:ss")})
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Manage/AuditLogs.aspx")
        Assert.Equal(Now.Year.ToString(), objClient.InputValue("txtYear"))
        Dim arrRow As String() = LogRow(objClient, strOperation)
        Assert.Equal({"admin", "127.0.0.1", strOperation, "Success.", "AdminAuditLogs"}, arrRow.Skip(2))

        ' A day range without today leaves the line out.
        Dim strOtherDay As String = If(Now.Day = 1, "2", "1")
        objClient.PostBack("", "ddlFromDate", strOtherDay, "ddlToDate", strOtherDay, "btnGo", "Go")
        Assert.Null(LogRow(objClient, strOperation))
    End Sub

    <Fact>
    Public Sub EssLog_ShowsTheSelfServiceSignIns()
        Dim strLogin As String = UniqueName("nobody")
        EssLogin(New SiteClient, strLogin, "wrong-pass")
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Manage/AuditLogs.aspx?Type=ESS")
        Assert.Equal({strLogin, "Employee Log In", "Failure.", "ESSAuditLogs"}, LogRow(objClient, strLogin).Where(Function(s, i) i <> 0 AndAlso i <> 1 AndAlso i <> 3))

        objClient.Get("/Manage/AuditLogs.aspx")
        Assert.Null(LogRow(objClient, strLogin))
    End Sub

    <Fact>
    Public Sub AuditLogs_RefuseAShortYear_AndAUserWithoutThePermission()
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Manage/AuditLogs.aspx")
        objClient.PostBack("", "txtYear", "20", "btnGo", "Go")
        Assert.Equal("Please enter valid year", objClient.Text("lblError"))
        objClient.PostBack("", "txtYear", "abcd", "btnGo", "Go")
        Assert.Equal("Please enter valid year", objClient.Text("lblError"))

        Dim objUser As SiteClient = UserMain(2)
        objUser.Get("/Manage/AuditLogs.aspx")
        Assert.EndsWith("/UserPermissions.aspx", objUser.Url.AbsolutePath)
    End Sub

End Class
