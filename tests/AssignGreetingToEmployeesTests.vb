Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' Assigning a device greeting to employees (018, Manage/AssignGreetingToEmployees.aspx, opened by
''' the device greetings page with the greeting and the device in its address).
''' </summary>
Public Class AssignGreetingToEmployeesTests

    <Fact>
    Public Sub List_ShowsTheEmployees()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("greet"), "pass")
        Dim objClient As SiteClient = OpenPage(UniqueName("SN"))
        Assert.Equal({objEmployee.EmployeeCode, objEmployee.EmployeeName, objEmployee.DeviceCode}, GridRow(objClient, objEmployee.EmployeeCode).Take(3).ToArray())
    End Sub

    ''' <summary>Assign queues the address's greeting on its device for each checked employee, its tabs and line breaks blanked.</summary>
    <Fact>
    Public Sub Assign_QueuesTheGreetingForTheCheckedEmployees()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("greet"), "pass")
        Dim strSerial As String = UniqueName("SN")
        Dim objClient As SiteClient = OpenPage(strSerial, "Happy" & vbTab & "birthday")
        Dim intRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells.Length > 0 AndAlso arrCells(0) = objEmployee.EmployeeCode)

        objClient.PostBack("", "Dg_Employees$sel", intRow.ToString(), "btn_Assign", "Assign Greeting")

        Assert.Contains("alert('Employee Greeting Added Successfully.')", objClient.Html)
        Assert.Equal({"Add User " & objEmployee.DeviceCode & " Greeting: C:UniqueId:SMS MSG=Happy birthday" & vbTab & "TAG=254" & vbTab & "UID=" & objEmployee.DeviceCode & vbTab & "MIN=30" & vbTab & "StartTime=2026-01-05 09:00" & vbLf},
            QueuedCommands(strSerial))
    End Sub

    Private Function OpenPage(ByVal strSerialNumber As String, Optional ByVal strContent As String = "Happy birthday") As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Manage/AssignGreetingToEmployees.aspx?Content=" & WebUtility.UrlEncode(strContent) & "&ValidMinutes=30&StartTime=" & WebUtility.UrlEncode("2026-01-05 09:00") & "&SerialNumber=" & strSerialNumber)
        Assert.EndsWith("/Manage/AssignGreetingToEmployees.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    Private Function GridRows(ByVal objClient As SiteClient) As List(Of String())
        Dim strTable As String = Regex.Match(objClient.Html, "<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Skip(1).Select(Function(objRow) Regex.Matches(objRow.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Skip(1).Select(Function(m) WebUtility.HtmlDecode(Regex.Replace(m.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()).ToList()
    End Function

    ''' <summary>The row of the employee: code, name, code in device, company, department, designation, location, status.</summary>
    Private Function GridRow(ByVal objClient As SiteClient, ByVal strCode As String) As String()
        Return GridRows(objClient).FirstOrDefault(Function(arrCells) arrCells.Length > 0 AndAlso arrCells(0) = strCode)
    End Function

End Class
