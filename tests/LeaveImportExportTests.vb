Imports System.Text
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The leave summary export (007 Utilities/ExportEmployeesLeaveSummary.aspx: allowed, taken and
''' balance of each leave type for each employee, as CSV) and the leave balance import
''' (Utilities/ImportLeave.aspx: a CSV adds to each employee's allowance of the year), with its template.
''' </summary>
Public Class LeaveImportExportTests

    ''' <summary>A leave type for everyone (10 a year) and one for women (5 a year).</summary>
    Private Shared ReadOnly objTypes As New Lazy(Of LeaveType())(Function() {MakeLeaveType("All", 10), MakeLeaveType("Female", 5)})

    ''' <summary>
    ''' Allowed is the employee's allowance of the year, else the type's limit, which an employee
    ''' without any allowance doesn't get for a type of the other gender; taken adds up the approved
    ''' days of the year (a half day half); the balance is what is left.
    ''' </summary>
    <Fact>
    Public Sub Export_WritesAllowedTakenAndBalanceOfEachType_ForEachEmployee()
        Dim objAllowed As Employee = MakeEmployee(UniqueName("la"), "leave-pass")
        Dim objPlain As Employee = MakeEmployee(UniqueName("lp"), "leave-pass")
        Allow(objAllowed, objTypes.Value(0), 12)
        AddLeave(objAllowed, objTypes.Value(0), New Date(Today.Year, 1, 10), New Date(Today.Year, 1, 12), "FullDay")
        AddLeave(objAllowed, objTypes.Value(0), New Date(Today.Year, 2, 3), New Date(Today.Year, 2, 4), "HalfDay")
        Dim objClient As SiteClient = OpenPage("/Utilities/ExportEmployeesLeaveSummary.aspx")

        objClient.PostBack("", "btn_OK", "Export")

        Dim arrLines As String() = objClient.Html.Split({vbCrLf}, StringSplitOptions.None)
        Assert.StartsWith("EmployeeCode,EmployeeName,", arrLines(0))
        Assert.Equal({"12", "4", "8", "5", "0", "5"}, Summary(arrLines, objAllowed))
        Assert.Equal({"10", "0", "10", "0", "0", "0"}, Summary(arrLines, objPlain))
    End Sub

    <Fact>
    Public Sub FileFormat_DownloadsTheTemplate()
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportLeave.aspx")
        objClient.PostBack("lnk_FileFormat")
        Assert.Equal("application/octet-stream", objClient.ContentType)
        Assert.Equal("EmployeeCode,EmployeeName,Company,Department,CL,SL", objClient.Html.TrimEnd())
    End Sub

    ''' <summary>Each value adds to the employee's allowance of the year, or to the type's limit where the employee has none.</summary>
    <Fact>
    Public Sub Import_AddsEachValueToTheEmployeesAllowanceOfTheYear()
        Dim objPlain As Employee = MakeEmployee(UniqueName("li"), "leave-pass")
        Dim objAllowed As Employee = MakeEmployee(UniqueName("li"), "leave-pass")
        Allow(objAllowed, objTypes.Value(0), 3)
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportLeave.aspx")

        Import(objClient, "EmployeeCode,EmployeeName," & objTypes.Value(0).LeaveTypeSName, objPlain.EmployeeCode & ",Plain,2", objAllowed.EmployeeCode & ",Allowed,1.5")

        Assert.Contains("alert('Total 2 Employee Leave Balance Imported Successfully.')", objClient.Html)
        Assert.Equal({12.0, 4.5}, {objPlain, objAllowed}.Select(Function(objEmployee) EmployeeLeaveManagement.GetEmployeeLeaveLimitByLeaveTypeID(objEmployee.EmployeeId, objTypes.Value(0).LeaveTypeId, CStr(Today.Year), New ErrorObj)).ToArray())
    End Sub

    ''' <summary>A blank cell adds nothing, and a blank line is no employee.</summary>
    <Fact>
    Public Sub Import_SkipsABlankCellAndABlankLine()
        Dim objPlain As Employee = MakeEmployee(UniqueName("li"), "leave-pass")
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportLeave.aspx")

        Import(objClient, "EmployeeCode,EmployeeName," & objTypes.Value(0).LeaveTypeSName & "," & objTypes.Value(1).LeaveTypeSName, objPlain.EmployeeCode & ",Plain,2,", "")

        Assert.Contains("alert('Total 1 Employee Leave Balance Imported Successfully.')", objClient.Html)
        Assert.Equal(12.0, EmployeeLeaveManagement.GetEmployeeLeaveLimitByLeaveTypeID(objPlain.EmployeeId, objTypes.Value(0).LeaveTypeId, CStr(Today.Year), New ErrorObj))
    End Sub

    ''' <summary>The file must start with the employee code, and its other columns be the employee's name, company, department or leave types.</summary>
    <Fact>
    Public Sub Import_RefusesAnotherHeader()
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportLeave.aspx")

        Import(objClient, "EmployeeName,EmployeeCode," & objTypes.Value(0).LeaveTypeSName)
        Assert.Contains("alert('File Header does not Valid.')", objClient.Html)
        Import(objClient, "EmployeeCode,Unknown")
        Assert.Contains("alert('File Header does not Valid.')", objClient.Html)
    End Sub

    ''' <summary>The allowed, taken and balance of the two types in the employee's line of the export.</summary>
    Private Function Summary(ByVal arrLines As String(), ByVal objEmployee As Employee) As String()
        Dim arrHeadings As String() = arrLines(0).Split(","c)
        Dim arrFields As String() = arrLines.First(Function(strLine) strLine.StartsWith(objEmployee.EmployeeCode & ",")).Split(","c)
        Return objTypes.Value.SelectMany(Function(objType)
                                             Dim nIndex As Integer = Array.IndexOf(arrHeadings, "Leave Allowed-" & objType.LeaveTypeSName)
                                             Return arrFields.Skip(nIndex).Take(3)
                                         End Function).ToArray()
    End Function

    Private Sub Import(ByVal objClient As SiteClient, ByVal ParamArray arrLines As String())
        objClient.PostBackFile("fleup_Employee", "leave.csv", Encoding.ASCII.GetBytes(String.Join(vbCrLf, arrLines) & vbCrLf), "", "btn_OK", "Import")
    End Sub

    Private Shared Function MakeLeaveType(ByVal strGender As String, ByVal dblYearlyLimit As Double) As LeaveType
        Dim objType As New LeaveType With {.LeaveTypeSName = UniqueName("L").Substring(0, 7), .LeaveTypeFName = "Leave", .Gender = strGender, .YearlyLimit = dblYearlyLimit}
        Dim objError As New ErrorObj
        LeaveTypeManagement.AddLeaveType(objType, objError)
        Assert.Equal("", objError.Message)
        Return objType
    End Function

    Private Shared Sub AddLeave(ByVal objEmployee As Employee, ByVal objType As LeaveType, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal strStatus As String)
        DatabaseConnection.ExecuteNonQuery("INSERT INTO LeaveEntries (EmployeeId, LeaveTypeId, FromDate, ToDate, LeaveStatus, IsApproved) VALUES (@EmployeeId, @LeaveTypeId, @FromDate, @ToDate, @LeaveStatus, -1)",
            "@EmployeeId", objEmployee.EmployeeId, "@LeaveTypeId", objType.LeaveTypeId, "@FromDate", dtFrom, "@ToDate", dtTo, "@LeaveStatus", strStatus)
    End Sub

    Private Shared Sub Allow(ByVal objEmployee As Employee, ByVal objType As LeaveType, ByVal dblLeaves As Double)
        Dim objError As New ErrorObj
        EmployeeLeaveManagement.UpdateActualLeavesByEmployeeIdAndYear(objEmployee.EmployeeId, objType.LeaveTypeId, Today.Year.ToString(), dblLeaves, objError)
        Assert.Equal("", objError.Message)
    End Sub

    Private Function OpenPage(ByVal strPath As String) As SiteClient
        Assert.Equal(2, objTypes.Value.Length)
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(strPath)
        Assert.Equal(strPath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

End Class
