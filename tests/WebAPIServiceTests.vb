Imports System.Xml.Linq
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The web API of third-party systems (WebAPIService.asmx, 016), called over SOAP as they call it,
''' by a user allowed the web API. The commands it queues for the test device are taken off the
''' queue again, so the device endpoints' tests find it as they left it.
''' </summary>
Public Class WebAPIServiceTests

    Private Shared ReadOnly strApiUser As New Lazy(Of String)(
        Function()
            Dim objUser As New User With {.Login = UniqueName("api"), .Password = EncryptPassword.getEncryptedPassword("api-pass"), .ISWebAPI = True}
            Dim objError As New ErrorObj
            UserManagement.AddUser(objUser, objError)
            Assert.Equal("", objError.Message)
            Return objUser.Login
        End Function)

    ''' <summary>Calls the method as the API user, with its arguments (name, value, ...).</summary>
    Private Shared Function CallApi(ByVal strMethod As String, ByVal ParamArray arrArguments As String()) As XElement
        Return CallService("WebAPIService", strMethod, arrArguments.Concat({"UserName", strApiUser.Value, "UserPassword", "api-pass"}).ToArray())
    End Function

    Private Shared Function Answer(ByVal xeResponse As XElement, ByVal strName As String) As String
        Return xeResponse.Element(ServiceNamespace + strName).Value
    End Function

    ''' <summary>The texts of the commands of these ids ("4,5," as the API gives them), taken off the queue.</summary>
    Private Shared Function Queued(ByVal strCommandIds As String) As List(Of String)
        Dim arrCommands As New List(Of String)
        For Each strId As String In strCommandIds.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim objCommand As New DeviceCommand With {.DeviceCommandId = CInt(strId)}
            Dim objError As New ErrorObj
            DeviceManagement.GetDeviceCommandById(objCommand, objError)
            Assert.Equal("", objError.Message)
            DeviceManagement.DeleteDeviceCommandById(objCommand.DeviceCommandId, objError)
            arrCommands.Add(objCommand.DeviceCommand)
        Next
        Return arrCommands
    End Function

    Private Shared Function AddUser(ByVal strCode As String) As XElement
        Return CallApi("AddEmployee", "EmployeeCode", strCode, "EmployeeName", "Name " & strCode, "CardNumber", "123", "SerialNumber", TestDevice().SerialNumber)
    End Function

    <Fact>
    Public Sub AddEmployee_QueuesTheUserForTheDevice()
        Dim strCode As String = UniqueName("api")
        Dim objResponse As XElement = AddUser(strCode)
        Assert.Equal("success", Answer(objResponse, "AddEmployeeResult"))
        Assert.Equal({"C:UniqueId:DATA USER PIN=" & strCode & vbTab & "Name=Name " & strCode & vbTab & "Pri=0" & vbTab & "Passwd=" & vbTab & "Card=123" & vbTab & "Grp=1" & vbTab & "Verify=" & vbTab & "Expires=0" & vbLf},
            Queued(Answer(objResponse, "CommandId")))
    End Sub

    ''' <summary>Every method checks the API user first, then the device's serial number.</summary>
    <Fact>
    Public Sub Methods_RefuseOtherUsers_AndUnknownDevices()
        Assert.Equal("Unathorised User", Answer(CallService("WebAPIService", "AddEmployee", "EmployeeCode", "1", "SerialNumber", TestDevice().SerialNumber, "UserName", "admin", "UserPassword", "admin"), "AddEmployeeResult"))
        Assert.Equal("Unathorised User", Answer(CallService("WebAPIService", "DeleteUser", "EmployeeCode", "1", "SerialNumber", TestDevice().SerialNumber, "UserName", strApiUser.Value, "UserPassword", "wrong"), "DeleteUserResult"))
        Assert.Equal("Device Not Exists", Answer(CallApi("AddEmployee", "EmployeeCode", "1", "SerialNumber", UniqueName("NOSUCH")), "AddEmployeeResult"))
    End Sub

    <Fact>
    Public Sub DeleteUser_QueuesTheDelete()
        Dim objResponse As XElement = CallApi("DeleteUser", "EmployeeCode", "4711", "SerialNumber", TestDevice().SerialNumber)
        Assert.Equal("success", Answer(objResponse, "DeleteUserResult"))
        Assert.Equal({"C:UniqueId:DATA DEL_USER PIN=4711" & vbLf}, Queued(Answer(objResponse, "CommandId")))
    End Sub

    ''' <summary>A blocked user goes into group 100, an unblocked one back into group 1.</summary>
    <Fact>
    Public Sub BlockUnblockUser_QueuesTheUsersGroup()
        For Each strBlock As String In {"true", "false"}
            Dim objResponse As XElement = CallApi("BlockUnblockUser", "EmployeeCode", "4712", "EmployeeName", "Blocked One", "SerialNumber", TestDevice().SerialNumber, "IsBlock", strBlock)
            Assert.Equal("success", Answer(objResponse, "BlockUnblockUserResult"))
            Assert.Equal({"C:UniqueId:DATA UPDATE USERINFO PIN=4712" & vbTab & "Name=Blocked One" & vbTab & "Grp=" & If(strBlock = "true", "100", "1") & vbLf}, Queued(Answer(objResponse, "CommandId")))
        Next
    End Sub

    <Fact>
    Public Sub GetCommandStatus_GivesTheQueuedCommandsStatus()
        Dim strCommandId As String = Answer(AddUser(UniqueName("api")), "CommandId")
        Try
            Assert.Equal("Pending", Answer(CallApi("GetCommandStatus", "CommandId", strCommandId), "GetCommandStatusResult"))
        Finally
            Queued(strCommandId)
        End Try
        Assert.Equal("Command Id Not Exists", Answer(CallApi("GetCommandStatus", "CommandId", strCommandId), "GetCommandStatusResult"))
    End Sub

    Private Shared Function TransactionsLog(ByVal strFrom As String, ByVal strTo As String) As XElement
        Return CallApi("GetTransactionsLog", "FromDateTime", strFrom, "ToDateTime", strTo, "SerialNumber", TestDevice().SerialNumber)
    End Function

    <Fact>
    Public Sub GetTransactionsLog_GivesTheDevicesPunchesOfTheRange()
        Dim strCode As String = UniqueName("api")
        Dim dtDay As Date = New Date(2031, 3, 4)
        Punch(strCode, dtDay.AddHours(9).AddSeconds(15), TestDevice().DeviceId)
        Punch(strCode, dtDay.AddHours(18), TestDevice().DeviceId)
        Punch(strCode, dtDay.AddHours(20), TestDevice().DeviceId)

        Dim objResponse As XElement = TransactionsLog("2031-03-04 08:00", "2031-03-04 18:00")
        Assert.Equal("Logs Count:2", Answer(objResponse, "GetTransactionsLogResult"))
        Assert.Equal({strCode & vbTab & "2031-03-04 09:00:15" & vbTab, strCode & vbTab & "2031-03-04 18:00:00" & vbTab},
            Answer(objResponse, "strDataList").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

    <Fact>
    Public Sub GetTransactionsLog_RefusesBadDates_AndAStartAfterTheEnd()
        Assert.Equal("FromDate (someday) is not valid date format(yyyy-MM-dd HH:mm).", Answer(TransactionsLog("someday", "2031-03-04 18:00"), "GetTransactionsLogResult"))
        Assert.Equal("ToDate (x) is not valid date format(yyyy-MM-dd HH:mm).", Answer(TransactionsLog("2031-03-04 18:00", "x"), "GetTransactionsLogResult"))
        Assert.Equal("FromDateTime (2031-03-05 00:00) should be less than ToDateTime(2031-03-04 18:00).", Answer(TransactionsLog("2031-03-05", "2031-03-04 18:00"), "GetTransactionsLogResult"))
    End Sub

    Private Shared Function MakeCompany() As Company
        Dim objCompany As New Company With {.CompanyFName = UniqueName("Company "), .CompanySName = UniqueName("C"), .IsVisible = True}
        Dim objError As New ErrorObj
        CompanyManagement.AddCompany(objCompany, 1, objError)
        Assert.Equal("", objError.Message)
        Return objCompany
    End Function

    ''' <summary>
    ''' A code no employee has becomes an employee of the company of the short name; the user goes to
    ''' the device in the group given, followed by the employee's fingerprints; a face device (MUAI)
    ''' gets the user with its face.
    ''' </summary>
    <Fact>
    Public Sub AddEmployeeByCompanyShortName_MakesTheEmployee_AndQueuesItWithItsFingerprints()
        Dim objCompany As Company = MakeCompany()
        Dim strCode As String = UniqueName("api")
        Dim arrArguments As String() = {"EmployeeCode", strCode, "EmployeeName", "Name " & strCode, "CardNumber", "", "GroupId", "3", "CompanyCode", objCompany.CompanySName, "SerialNumber", TestDevice().SerialNumber}
        Dim objResponse As XElement = CallApi("AddEmployeeByCompanyShortName", arrArguments)
        Assert.Equal("success", Answer(objResponse, "AddEmployeeByCompanyShortNameResult"))
        Assert.StartsWith("C:UniqueId:DATA USER PIN=" & strCode & vbTab & "Name=Name " & strCode & vbTab & "Pri=0" & vbTab & "Passwd=" & vbTab & "Card=" & vbTab & "Grp=3" & vbTab, Queued(Answer(objResponse, "CommandId")).Single())

        Dim objEmployee As New Employee With {.EmployeeCode = strCode}
        Dim objError As New ErrorObj
        EmployeeManagement.GetEmployeeDetailsByCode(objEmployee, objError)
        Assert.Equal(objCompany.CompanyId, objEmployee.CompanyId)
        DeviceManagement.SaveEmployeeBio(objEmployee.EmployeeId, "Fingerprint", 6, "TEMPLATE", "10.0", "")

        objResponse = CallApi("AddEmployeeByCompanyShortName", arrArguments)
        Dim intLast As Integer = CInt(Answer(objResponse, "CommandId"))
        Assert.Equal({"C:UniqueId:DATA FP PIN=" & strCode & vbTab & "FID=6" & vbTab & "Valid=1" & vbTab & "Size=8" & vbTab & "TMP=TEMPLATE" & vbLf}, Queued(intLast.ToString()))
        Assert.StartsWith("C:UniqueId:DATA USER PIN=" & strCode, Queued((intLast - 1).ToString()).Single())

        Dim objFaceDevice As New Device With {.DeviceSName = UniqueName("Face"), .DeviceFName = UniqueName("Face "), .SerialNumber = UniqueName("SN"), .FaceDeviceType = "MUAI"}
        DeviceManagement.AddDevice(objFaceDevice.DeviceId, objFaceDevice, objError)
        MakeFace(objEmployee.EmployeeId, 121, "FACEDATA")
        arrArguments(arrArguments.Length - 1) = objFaceDevice.SerialNumber
        Assert.Contains(";0;FACEDATA;", Queued(Answer(CallApi("AddEmployeeByCompanyShortName", arrArguments), "CommandId")).Single())
    End Sub

    ''' <summary>
    ''' A known employee goes to the device with its stored details, photo and faces; an unknown code is
    ''' added with the code as its name.
    ''' </summary>
    <Fact>
    Public Sub AddMultipleEmployees_QueuesEachEmployeeWithItsPhoto()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("api"), "pass")
        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET EmployeeEnrolledDevicePic=@Pic WHERE EmployeeId=@EmployeeId", "@Pic", New Byte() {1, 2, 3}, "@EmployeeId", objEmployee.EmployeeId)
        MakeFace(objEmployee.EmployeeId, 50, "FACEDATA")
        Dim strUnknown As String = UniqueName("api")

        Dim objResponse As XElement = CallApi("AddMultipleEmployees", "EmployeesDataInJsonFormat", "[{""EmployeeCode"":""" & objEmployee.EmployeeCode & """},{""EmployeeCode"":""" & strUnknown & """}]", "SerialNumber", TestDevice().SerialNumber)
        Assert.Equal("success", Answer(objResponse, "AddMultipleEmployeesResult"))
        Dim arrCommands As List(Of String) = Queued(Answer(objResponse, "CommandIds"))
        Assert.Equal(4, arrCommands.Count)
        Assert.StartsWith("C:UniqueId:DATA USER PIN=" & objEmployee.DeviceCode & vbTab & "Name=" & objEmployee.EmployeeName & vbTab, arrCommands(0))
        Assert.Equal("C:UniqueId:DATA UPDATE USERPIC PIN=" & objEmployee.DeviceCode & vbTab & "FileName=" & objEmployee.DeviceCode & ".jpg" & vbTab & "Type=9" & vbTab & "SIZE=4" & vbTab & "Size=4" & vbTab & "Content=AQID" & vbLf, arrCommands(1))
        Assert.Equal("C:UniqueId:DATA UPDATE FACE PIN=" & objEmployee.DeviceCode & vbTab & "FID=50" & vbTab & "SIZE=1648" & vbTab & "Valid=1" & vbTab & "TMP=FACEDATA" & vbLf, arrCommands(2))
        Assert.StartsWith("C:UniqueId:DATA USER PIN=" & strUnknown & vbTab & "Name=" & strUnknown & vbTab, arrCommands(3))
    End Sub

    ''' <summary>A master face device (MUAI) passes the user on to its slaves.</summary>
    <Fact>
    Public Sub AddMultipleEmployees_ToAMasterFaceDevice_QueuesTheUserOnItsSlavesToo()
        Dim objMaster As New Device With {.DeviceSName = UniqueName("Face"), .DeviceFName = UniqueName("Face "), .SerialNumber = UniqueName("SN"), .FaceDeviceType = "MUAI"}
        Dim objError As New ErrorObj
        DeviceManagement.AddDevice(objMaster.DeviceId, objMaster, objError)
        DeviceManagement.AddSlaveDevices(TestDevice().DeviceId.ToString(), objMaster.DeviceId.ToString(), objError)
        Try
            Dim objResponse As XElement = CallApi("AddMultipleEmployees", "EmployeesDataInJsonFormat", "[{""EmployeeCode"":""" & UniqueName("api") & """}]", "SerialNumber", objMaster.SerialNumber)
            Assert.Equal(2, Queued(Answer(objResponse, "CommandIds")).Count)
        Finally
            DeviceManagement.DeleteMasterDevice(objMaster.DeviceId.ToString(), objError)
        End Try
    End Sub

    <Fact>
    Public Sub DeleteMultipleEmployees_QueuesADeleteForEachCode()
        Dim objResponse As XElement = CallApi("DeleteMultipleEmployees", "EmployeesDataInJsonFormat", "[{""EmployeeCode"":""51""},{""EmployeeCode"":"" 52 ""}]", "SerialNumber", TestDevice().SerialNumber)
        Assert.Equal("success", Answer(objResponse, "DeleteMultipleEmployeesResult"))
        Assert.Equal({"C:UniqueId:DATA DEL_USER PIN=51" & vbLf, "C:UniqueId:DATA DEL_USER PIN=52" & vbLf}, Queued(Answer(objResponse, "CommandIds")))
    End Sub

    <Fact>
    Public Sub EnrollUserFP_QueuesTheFingersEnrolment()
        Dim objResponse As XElement = CallApi("EnrollUserFP", "EmployeeCode", "61", "FingerIndexNumber", "3", "isOverWrite", "true", "SerialNumber", TestDevice().SerialNumber)
        Assert.Equal("success", Answer(objResponse, "EnrollUserFPResult"))
        Assert.Equal({"C:UniqueId:ENROLL_FP PIN=61" & vbTab & "FID=3" & vbTab & "RETRY=2" & vbTab & "OVERWRITE=1" & vbLf}, Queued(Answer(objResponse, "CommandId")))
    End Sub

    <Fact>
    Public Sub EnrollUserFace_QueuesTheFacesEnrolment()
        Dim objResponse As XElement = CallApi("EnrollUserFace", "EmployeeCode", "62", "isOverWrite", "false", "SerialNumber", TestDevice().SerialNumber)
        Assert.Equal("success", Answer(objResponse, "EnrollUserFaceResult"))
        Assert.Equal({"C:UniqueId:ENROLL_FP PIN=62" & vbTab & "FID=111" & vbTab & "RETRY=1" & vbTab & "OVERWRITE=0" & vbLf}, Queued(Answer(objResponse, "CommandId")))
    End Sub

    <Fact>
    Public Sub EnrollUserFaceEx_QueuesTheBiometricEnrolment()
        Dim objResponse As XElement = CallApi("EnrollUserFaceEx", "EmployeeCode", "63", "isOverWrite", "false", "SerialNumber", TestDevice().SerialNumber)
        Assert.Equal("success", Answer(objResponse, "EnrollUserFaceExResult"))
        Assert.Equal({"C:UniqueId:ENROLL_BIO" & vbTab & "TYPE=9" & vbTab & "NO=0" & vbTab & "PIN=63" & vbTab & "RETRY=3" & vbTab & "OVERWRITE=1" & vbLf}, Queued(Answer(objResponse, "CommandId")))
    End Sub

    ''' <summary>An employee code the database has not had (numeric, as the master settings ask by default).</summary>
    Private Shared Function NumericCode() As String
        Return CStr(Now.Ticks Mod 100000000000L + New Random().Next(1000))
    End Function

    Private Shared Function EmployeeJson(ByVal strCode As String, ByVal strCompany As String, ByVal strDepartment As String) As String
        Return "{""EmployeeCode"":""" & strCode & """,""EmployeeName"":""Imported " & strCode & """,""CompanySName"":""" & strCompany & """,""DepartmentSName"":""" & strDepartment &
            """,""Designation"":""Clerk"",""Gender"":""female"",""DateOfJoin"":""2024-01-15"",""EmployeeStatus"":""Working""}"
    End Function

    Private Shared Function ImportEmployees(ByVal ParamArray arrJson As String()) As XElement
        Dim objResponse As XElement = CallApi("AddMultipleEmployeesToDB", "EmployeesDataInJsonFormat", "[" & String.Join(",", arrJson) & "]")
        Assert.Equal("success", Answer(objResponse, "AddMultipleEmployeesToDBResult"))
        Return objResponse
    End Function

    <Fact>
    Public Sub AddMultipleEmployeesToDB_ImportsTheEmployees()
        Dim objCompany As Company = MakeCompany()
        Dim strDepartment As String = UniqueName("D")
        Dim intDepartmentId As Integer = MakeDepartment(strDepartment)
        Dim strCode As String = NumericCode()

        Assert.Equal("", Answer(ImportEmployees(EmployeeJson(strCode, objCompany.CompanySName, strDepartment)), "ErrorStatus"))
        Dim objEmployee As New Employee With {.EmployeeCode = strCode}
        Dim objError As New ErrorObj
        EmployeeManagement.GetEmployeeDetailsByCode(objEmployee, objError)
        Assert.Equal({"Imported " & strCode, strCode, objCompany.CompanyId.ToString(), intDepartmentId.ToString(), "Clerk", "Female", "2024-01-15", "Working"},
            {objEmployee.EmployeeName, objEmployee.DeviceCode, objEmployee.CompanyId.ToString(), objEmployee.DepartmentId.ToString(), objEmployee.Designation, objEmployee.Gender, objEmployee.DOJ.ToString("yyyy-MM-dd"), objEmployee.Status})
    End Sub

    ''' <summary>Each refused record is listed by its number; the others are imported.</summary>
    <Fact>
    Public Sub AddMultipleEmployeesToDB_ListsTheRecordsItRefuses()
        Dim objCompany As Company = MakeCompany()
        Dim strDepartment As String = UniqueName("D")
        MakeDepartment(strDepartment)
        Dim strCodes As String() = {NumericCode(), NumericCode() & "1", "A" & NumericCode(), NumericCode() & "2"}
        Dim strUnknown As String = UniqueName("C")

        Dim objResponse As XElement = ImportEmployees(EmployeeJson(strCodes(0), "", strDepartment), EmployeeJson(strCodes(1), strUnknown, strDepartment),
            EmployeeJson(strCodes(2), objCompany.CompanySName, strDepartment), EmployeeJson(strCodes(3), objCompany.CompanySName, ""))
        Assert.Equal({"Error at record number: 1 EmployeeCode: " & strCodes(0) & " Company name cannot be empty.",
                      "Error at record number: 2 EmployeeCode: " & strCodes(1) & " Company " & strUnknown & " does not exist.",
                      "Error at record number: 3 EmployeeCode: " & strCodes(2) & " Employee Code Should be Numeric only.",
                      "Error at record number: 4 EmployeeCode: " & strCodes(3) & " Department name cannot be empty."},
            Answer(objResponse, "ErrorStatus").Split({vbLf}, StringSplitOptions.None))
    End Sub

    Private Shared Function MakeLeaveType(ByVal dblYearlyLimit As Double) As String
        Dim objLeaveType As New LeaveType With {.LeaveTypeSName = UniqueName("L"), .LeaveTypeFName = "Leave", .YearlyLimit = dblYearlyLimit, .Gender = "All"}
        Dim objError As New ErrorObj
        LeaveTypeManagement.AddLeaveType(objLeaveType, objError)
        Assert.Equal("", objError.Message)
        Return objLeaveType.LeaveTypeSName
    End Function

    Private Shared Function LeaveJson(ByVal strCode As String, ByVal strLeaveType As String, ByVal strFrom As String, ByVal strTo As String, ByVal strDuration As String, Optional ByVal strIsApproved As String = "True") As String
        Return "{""EmployeeCode"":""" & strCode & """,""LeaveFromDate"":""" & strFrom & """,""LeaveToDate"":""" & strTo & """,""LeaveDuration"":""" & strDuration &
            """,""LeaveTypeSName"":""" & strLeaveType & """,""IsApproved"":""" & strIsApproved & """,""Remarks"":""From the HR system""}"
    End Function

    Private Shared Function ImportLeaves(ByVal ParamArray arrJson As String()) As String
        Dim objResponse As XElement = CallApi("AddMultipleLeaveEntries", "LeaveEntryDataInJsonFormat", "[" & String.Join(",", arrJson) & "]")
        Assert.Equal("success", Answer(objResponse, "AddMultipleLeaveEntriesResult"))
        Return Answer(objResponse, "ErrorStatus")
    End Function

    ''' <summary>The leaves of the employee as the mobile app lists them (LeaveTypeSName, FromDate, ToDate, LeaveStatus, IsApproved).</summary>
    Private Shared Function Leaves(ByVal objEmployee As Employee) As List(Of String)
        Dim dsLeaves As New System.Data.DataSet, objError As New ErrorObj
        MobileServiceManagement.GetLeaveEntries("", "EmployeeId=" & objEmployee.EmployeeId, dsLeaves, objError)
        Assert.Equal("", objError.Message)
        Return dsLeaves.Tables(0).Rows.Cast(Of System.Data.DataRow)().Select(Function(drLeave) String.Join(" ", drLeave("LeaveTypeSName"), CDate(drLeave("FromDate")).ToString("yyyy-MM-dd"),
            CDate(drLeave("ToDate")).ToString("yyyy-MM-dd"), drLeave("LeaveStatus"), drLeave("IsApproved"))).ToList()
    End Function

    ''' <summary>A half day covers the from date only; a leave of the same days posted again is updated, not added twice.</summary>
    <Fact>
    Public Sub AddMultipleLeaveEntries_AddsTheLeaves()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("api"), "pass")
        Dim strLeaveType As String = MakeLeaveType(10)

        Assert.Equal("", ImportLeaves(LeaveJson(objEmployee.EmployeeCode, strLeaveType, "2031-05-05", "2031-05-06", "full day"), LeaveJson(objEmployee.EmployeeCode, strLeaveType, "2031-05-08", "2031-05-09", "half day")))
        Assert.Equal({strLeaveType & " 2031-05-08 2031-05-08 HalfDay -1", strLeaveType & " 2031-05-05 2031-05-06 FullDay -1"}, Leaves(objEmployee))

        Assert.Equal("", ImportLeaves(LeaveJson(objEmployee.EmployeeCode, strLeaveType, "2031-05-05", "2031-05-06", "full day", "false")))
        Assert.Equal({strLeaveType & " 2031-05-08 2031-05-08 HalfDay -1", strLeaveType & " 2031-05-05 2031-05-06 FullDay 0"}, Leaves(objEmployee))
    End Sub

    <Fact>
    Public Sub AddMultipleLeaveEntries_ListsUnknownEmployeesAndTypes_AndLeavesPastTheBalance()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("api"), "pass")
        Dim strLeaveType As String = MakeLeaveType(1)
        Dim strUnknown As String = UniqueName("none")

        Assert.Equal("Error at record number: 1 EmployeeCode: " & strUnknown & " Employee code not exists" & vbLf &
                     "Error at record number: 2 EmployeeCode: " & objEmployee.EmployeeCode & " Leave type code not exists" & vbLf &
                     "Error at record number: 4 EmployeeCode: " & objEmployee.EmployeeCode & " Leave Entry Having Negative Balance",
            ImportLeaves(LeaveJson(strUnknown, strLeaveType, "2031-06-02", "2031-06-02", "full day"), LeaveJson(objEmployee.EmployeeCode, UniqueName("none"), "2031-06-02", "2031-06-02", "full day"),
                LeaveJson(objEmployee.EmployeeCode, strLeaveType, "2031-06-02", "2031-06-02", "full day"), LeaveJson(objEmployee.EmployeeCode, strLeaveType, "2031-06-03", "2031-06-03", "full day")))
        Assert.Equal({strLeaveType & " 2031-06-02 2031-06-02 FullDay -1"}, Leaves(objEmployee))
    End Sub

    Private Shared Function Holidays(ByVal strOperation As String, ByVal strCompany As String, ByVal strName As String) As String
        Dim objResponse As XElement = CallApi("AddOrDeleteMultipleHolidays", "HolidaysDataInJsonFormat", "[{""HolidayName"":""" & strName & """,""HolidayDate"":""2031-12-24"",""CompanySName"":""" & strCompany & """,""Remarks"":""Eve""}]", "OperationType", strOperation)
        Assert.Equal("success", Answer(objResponse, "AddOrDeleteMultipleHolidaysResult"))
        Return Answer(objResponse, "ErrorStatus")
    End Function

    ''' <summary>
    ''' A holiday is added for the company of the short name; the same date again is refused until the
    ''' holiday is deleted.
    ''' </summary>
    <Fact>
    Public Sub AddOrDeleteMultipleHolidays_AddsAndDeletesTheCompanysHoliday()
        Dim strCompany As String = MakeCompany().CompanySName
        Assert.Equal("", Holidays("add", strCompany, "Christmas Eve"))
        Assert.Equal("Error at record number 1 HolidayName:  Christmas Eve A holiday already exists on 2031-12-24." & vbLf, Holidays("add", strCompany, "Christmas Eve"))
        Assert.Equal("", Holidays("delete", strCompany, "Christmas Eve"))
        Assert.Equal("", Holidays("add", strCompany, "Christmas Eve"))
        Assert.Equal("", Holidays("delete", strCompany, "Christmas Eve"))
    End Sub

    <Fact>
    Public Sub AddOrDeleteMultipleHolidays_ListsNamelessHolidays_AndUnknownCompanies()
        Assert.Equal("Error at record number 1 HolidayName:   Holiday Name cannot be empty" & vbLf, Holidays("add", "", ""))
        Assert.Equal("Error at record number 1 HolidayName:  Eve Company Name  not exists" & vbLf, Holidays("add", UniqueName("none"), "Eve"))
    End Sub

End Class
