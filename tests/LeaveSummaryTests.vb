Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The leave summary (010, Manage/EmployeesLeaveSummary.aspx): a column a leave type (its short
''' name) for each employee, holding the days taken in the year, the current balance or the
''' balance at the start of the year, and its CSV export.
''' </summary>
Public Class LeaveSummaryTests

    Private Const PagePath As String = "/Manage/EmployeesLeaveSummary.aspx"

    ''' <summary>A leave type for everyone (10 a year) and one for women (5 a year).</summary>
    Private Shared ReadOnly objTypes As New Lazy(Of LeaveType())(Function() {MakeLeaveType("All", 10), MakeLeaveType("Female", 5)})

#Region "Jobs"

    ''' <summary>The approved leaves from dates in the year, a half day counting half: 3 full days and 2 half days make 4.</summary>
    <Fact>
    Public Sub LeavesTaken_AddUpTheApprovedDaysOfTheYear()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("lv"), "pass")
        Dim intYear As Integer = Today.Year
        AddLeave(objEmployee, objTypes.Value(0), New Date(intYear, 1, 10), New Date(intYear, 1, 12), "FullDay", True)
        AddLeave(objEmployee, objTypes.Value(0), New Date(intYear, 2, 3), New Date(intYear, 2, 4), "HalfDay", True)
        AddLeave(objEmployee, objTypes.Value(0), New Date(intYear, 3, 3), New Date(intYear, 3, 3), "FullDay", False)
        AddLeave(objEmployee, objTypes.Value(0), New Date(intYear - 1, 3, 3), New Date(intYear - 1, 3, 3), "FullDay", True)

        Dim objClient As SiteClient = OpenPage()

        Assert.Equal("4", Cell(objClient, objEmployee, objTypes.Value(0)))
        Assert.Equal("0", Cell(objClient, objEmployee, objTypes.Value(1)))
    End Sub

    ''' <summary>
    ''' The current balance is the employee's allowance for the type where one is set, else the
    ''' type's yearly limit, negated for a type of the other gender when the employee has no allowance.
    ''' </summary>
    <Fact>
    Public Sub CurrentBalance_IsTheAllowanceOrTheTypesLimit()
        Dim objPlain As Employee = MakeEmployee(UniqueName("lv"), "pass")
        Dim objAllowed As Employee = MakeEmployee(UniqueName("lv"), "pass")
        Allow(objAllowed, objTypes.Value(0), 12)

        Dim objClient As SiteClient = OpenPage()
        objClient.PostBack("rbtn_Leaves$1", "rbtn_Leaves", "Balance")

        Assert.Equal({"10", "-5"}, objTypes.Value.Select(Function(objType) Cell(objClient, objPlain, objType)).ToArray())
        Assert.Equal({"12", "5"}, objTypes.Value.Select(Function(objType) Cell(objClient, objAllowed, objType)).ToArray())
    End Sub

    <Fact>
    Public Sub BalanceAtTheStartOfTheYear_IsTheAllowanceOrTheTypesLimit_NoneForTheOtherGender()
        Dim objPlain As Employee = MakeEmployee(UniqueName("lv"), "pass")
        Dim objAllowed As Employee = MakeEmployee(UniqueName("lv"), "pass")
        Allow(objAllowed, objTypes.Value(1), 2.5)

        Dim objClient As SiteClient = OpenPage()
        objClient.PostBack("rbtn_Leaves$2", "rbtn_Leaves", "StartOfYear")

        Assert.Equal({"10", "0"}, objTypes.Value.Select(Function(objType) Cell(objClient, objPlain, objType)).ToArray())
        Assert.Equal({"10", "2.5"}, objTypes.Value.Select(Function(objType) Cell(objClient, objAllowed, objType)).ToArray())
    End Sub

    ''' <summary>The export writes the grid's headings (the employee id's column left out), then a line a grid row with its cells under their headings.</summary>
    <Fact>
    Public Sub Export_WritesTheSummaryOfTheYearAsCsv()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("lv"), "pass")
        AddLeave(objEmployee, objTypes.Value(1), New Date(Today.Year, 5, 1), New Date(Today.Year, 5, 2), "QuarterDay", True)
        Dim objClient As SiteClient = OpenPage()

        objClient.PostBack("", "btn_Export", "Export")

        Assert.Equal("application/vnd.ms-excel", objClient.ContentType)
        Dim arrLines As String() = objClient.Html.Split({vbCrLf}, StringSplitOptions.None)
        Dim arrHeadings As String() = arrLines(0).Split(","c)
        Assert.Equal({"Employee Code", "Employee Name", "Department"}, arrHeadings.Take(3).ToArray())
        Dim arrCells As String() = arrLines.Single(Function(strLine) strLine.StartsWith(objEmployee.EmployeeCode & ",")).Split(","c)
        Assert.Equal("0.5", arrCells(Array.IndexOf(arrHeadings, objTypes.Value(1).LeaveTypeSName)))
    End Sub

#End Region

#Region "Helpers"

    Private Shared Function MakeLeaveType(ByVal strGender As String, ByVal dblYearlyLimit As Double) As LeaveType
        Dim objType As New LeaveType With {.LeaveTypeSName = UniqueName("L").Substring(0, 7), .LeaveTypeFName = "Leave", .Gender = strGender, .YearlyLimit = dblYearlyLimit}
        Dim objError As New ErrorObj
        LeaveTypeManagement.AddLeaveType(objType, objError)
        Assert.Equal("", objError.Message)
        Return objType
    End Function

    ''' <summary>A leave entry as the leave pages store one.</summary>
    Private Shared Sub AddLeave(ByVal objEmployee As Employee, ByVal objType As LeaveType, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal strStatus As String, ByVal blnApproved As Boolean)
        DatabaseConnection.ExecuteNonQuery("INSERT INTO LeaveEntries (EmployeeId, LeaveTypeId, FromDate, ToDate, LeaveStatus, IsApproved) VALUES (@EmployeeId, @LeaveTypeId, @FromDate, @ToDate, @LeaveStatus, @IsApproved)",
            "@EmployeeId", objEmployee.EmployeeId, "@LeaveTypeId", objType.LeaveTypeId, "@FromDate", dtFrom, "@ToDate", dtTo, "@LeaveStatus", strStatus, "@IsApproved", blnApproved)
    End Sub

    Private Shared Sub Allow(ByVal objEmployee As Employee, ByVal objType As LeaveType, ByVal dblLeaves As Double)
        Dim objError As New ErrorObj
        EmployeeLeaveManagement.UpdateActualLeavesByEmployeeIdAndYear(objEmployee.EmployeeId, objType.LeaveTypeId, Today.Year.ToString(), dblLeaves, objError)
        Assert.Equal("", objError.Message)
    End Sub

    Private Function OpenPage() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The grid's cell of the employee's row under the leave type's heading.</summary>
    Private Function Cell(ByVal objClient As SiteClient, ByVal objEmployee As Employee, ByVal objType As LeaveType) As String
        Dim arrHeadings As List(Of String) = Regex.Matches(objClient.Html, "<th[^>]*>(.*?)</th>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value).Trim()).ToList()
        Dim arrRow As String() = GridRows(objClient.Html, "Dg_LeaveSummary").Single(Function(arrCells) arrCells(0) = objEmployee.EmployeeCode)
        Return arrRow(arrHeadings.IndexOf(objType.LeaveTypeSName))
    End Function

#End Region

End Class
