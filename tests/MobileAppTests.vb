Imports System.Data
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The mobile app's web service (MobileAppService.asmx, 016), called as the app calls it: SOAP 1.1.
''' Its sign-in (CheckAuthorisedUser) and its attendance punch (MarkEmployeeAttendance) with the
''' geofence check.
''' </summary>
Public Class MobileAppTests

    ' A geofence of two places; the second one is 500 m round a point in Bengaluru.
    Private Const Locations As String = "28.6139,77.2090,300:12.9716,77.5946,500"

    ''' <summary>Calls a method of the service with its arguments (name, value, ...) and returns its answer.</summary>
    Private Shared Function CallService(ByVal strMethod As String, ByVal ParamArray arrArguments As String()) As String
        Return TestSite.CallService("MobileAppService", strMethod, arrArguments).Element(ServiceNamespace + (strMethod & "Result")).Value
    End Function

    ''' <summary>An employee with a mobile login (password "pass"), inside the given geofence (0: none).</summary>
    Private Shared Function MakeMobileEmployee(ByVal intGeofenceId As Integer) As Employee
        Dim strLogin As String = UniqueName("mob")
        Dim objEmployee As New Employee With {.EmployeeName = "Employee " & strLogin, .EmployeeCode = strLogin, .DeviceCode = strLogin, .Status = "Working",
            .LoginName = strLogin, .LoginPassword = EncryptPassword.getEncryptedPassword("pass"), .MigrateToOtherCryptography = 1, .GeofenceId = intGeofenceId}
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(objEmployee, objError)
        Assert.Equal("", objError.Message)
        Return objEmployee
    End Function

    Private Shared Function MakeGeofence() As Integer
        Dim objGeofence As New Geofence With {.GeofenceName = UniqueName("G"), .Locations = Locations}
        Dim objError As New ErrorObj
        GeofenceManagement.AddGeofence(objGeofence, objError)
        Assert.Equal("", objError.Message)
        Return objGeofence.GeofenceId
    End Function

    ''' <summary>A selfie as the app sends it: a JPEG larger than the 400 pixels the service keeps, in base 64.</summary>
    Private Shared Function Photo() As String
        Using bmpPhoto As New Bitmap(800, 600)
            Using objGraphics As Graphics = Graphics.FromImage(bmpPhoto)
                objGraphics.Clear(Color.SteelBlue)
            End Using
            Using msPhoto As New MemoryStream
                bmpPhoto.Save(msPhoto, ImageFormat.Jpeg)
                Return Convert.ToBase64String(msPhoto.ToArray())
            End Using
        End Using
    End Function

    Private Shared Function Punch(ByVal strLoginName As String, ByVal strLatitude As String, ByVal strLongitude As String) As String
        Return CallService("MarkEmployeeAttendance", "LoginName", strLoginName, "Direction", "in", "fileName", "", "Latitude", strLatitude, "Longitude", strLongitude,
            "PhotoBase64String", Photo(), "LocationAddress", "MG Road, Bengaluru")
    End Function

    ''' <summary>The times of the employee's latest punches, as the self-service home page lists them.</summary>
    Private Shared Function LatestPunches(ByVal objEmployee As Employee) As List(Of Date)
        Dim dsDeviceLogs As New DataSet
        Dim objError As New ErrorObj
        DeviceManagement.GetDeviceLogListForESS(dsDeviceLogs, objEmployee.DeviceCode, objError)
        Assert.Equal("", objError.Message)
        Return dsDeviceLogs.Tables(0).Rows.Cast(Of DataRow)().Select(Function(drLog) CDate(drLog("LogDate"))).ToList()
    End Function

    <Fact>
    Public Sub Punch_InsideTheGeofence_IsStored_AndShownOnTheSelfServiceHomePage()
        Dim objEmployee As Employee = MakeMobileEmployee(MakeGeofence())
        Dim dtBefore As Date = Now.AddSeconds(-1)

        ' About 110 m north of the second place's centre.
        Assert.Equal("Success", Punch(objEmployee.LoginName, "12.9726", "77.5946"))

        Dim objClient As New SiteClient
        EssLogin(objClient, objEmployee.LoginName, "pass")
        objClient.Get("/ESS/Workerpage.aspx")
        Dim dtShown As Date = Date.ParseExact(objClient.Text("tdSwipes"), "yyyy-MM-dd HH:mm:ss", Nothing)
        Assert.InRange(dtShown, dtBefore, Now)
    End Sub

    <Fact>
    Public Sub Punch_OutsideTheGeofence_IsRefused_AndNotStored()
        Dim objEmployee As Employee = MakeMobileEmployee(MakeGeofence())

        ' About 2 km from the nearest place, whose radius is 500 m.
        Assert.Equal("Invalid Geofence Location.", Punch(objEmployee.LoginName, "12.9896", "77.5946"))
        Assert.Empty(LatestPunches(objEmployee))
    End Sub

    ''' <summary>
    ''' An employee with no geofence may punch anywhere; a second punch in the same second is the
    ''' same punch, refused as already stored.
    ''' </summary>
    <Fact>
    Public Sub Punch_WithoutAGeofence_IsStoredAnywhere_AndARepeatInTheSameSecondIsRefused()
        Dim objEmployee As Employee = MakeMobileEmployee(0)

        Assert.Equal("Success", Punch(objEmployee.LoginName, "-33.8688", "151.2093"))
        ' Punches follow one another until two fall in the same second.
        Dim strAnswer As String = "Success"
        For nTry As Integer = 1 To 5
            strAnswer = Punch(objEmployee.LoginName, "-33.8688", "151.2093")
            If strAnswer <> "Success" Then
                Exit For
            End If
        Next
        Assert.Equal("Log entry already exists.", strAnswer)
    End Sub

    ''' <summary>The device named Mobile gives the phones' time zone in minutes from UTC (here the server's own); the punch is stamped in it.</summary>
    <Fact>
    Public Sub Punch_IsStampedInTheMobileDevicesTimeZone()
        Dim objEmployee As Employee = MakeMobileEmployee(0)
        Dim objDevice As New Device With {.DeviceSName = "Mobile", .DeviceFName = UniqueName("Mobile "), .SerialNumber = UniqueName("SN"), .TimeZone = CInt(TimeZoneInfo.Local.GetUtcOffset(Now).TotalMinutes).ToString("+0;-0")}
        Dim objError As New ErrorObj
        DeviceManagement.AddDevice(objDevice.DeviceId, objDevice, objError)
        Try
            Dim dtBefore As Date = Now.AddSeconds(-1)
            Assert.Equal("Success", Punch(objEmployee.LoginName, "12.9726", "77.5946"))
            Assert.InRange(LatestPunches(objEmployee).Single(), dtBefore, Now)
        Finally
            DeviceManagement.DeleteDeviceById(objDevice.DeviceId, objError)
        End Try
    End Sub

    <Fact>
    Public Sub Punch_OfAnUnknownLogin_IsRefused()
        Assert.Equal("Logged in employee not exists in DB.", Punch(UniqueName("nobody"), "12.9726", "77.5946"))
    End Sub

    ''' <summary>The app's sign-in answers with the employee's name and whether the employee heads departments.</summary>
    <Fact>
    Public Sub SignIn_TellsDepartmentHeads_AndRefusesAWrongPassword()
        Dim objStaff As Employee = MakeMobileEmployee(0)
        Dim strHead As String = UniqueName("head")
        Dim objHead As Employee = MakeEmployee(strHead, "pass", MakeDepartment(UniqueName("D")))

        Assert.Equal(objStaff.EmployeeName & ":no:Done", CallService("CheckAuthorisedUser", "UserName", objStaff.LoginName, "UserPassword", "pass"))
        Assert.Equal(objHead.EmployeeName & ":yes:Done", CallService("CheckAuthorisedUser", "UserName", strHead, "UserPassword", "pass"))
        Assert.Equal("Invalid UserName/Password", CallService("CheckAuthorisedUser", "UserName", objStaff.LoginName, "UserPassword", "wrong"))
    End Sub

    ''' <summary>
    ''' A login not yet moved to the new password form is checked through the activation service,
    ''' which refuses here as an unreachable service does, so the sign-in is refused.
    ''' </summary>
    <Fact>
    Public Sub SignIn_NotYetMigrated_IsRefusedWhenTheActivationServiceIsUnreachable()
        Dim strLogin As String = UniqueName("old")
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(New Employee With {.EmployeeName = "Old", .EmployeeCode = strLogin, .LoginName = strLogin,
            .LoginPassword = EncryptPassword.getEncryptedPassword("pass"), .MigrateToOtherCryptography = 0}, objError)
        Assert.Equal("", objError.Message)

        Assert.Equal("Invalid UserName/Password", CallService("CheckAuthorisedUser", "UserName", strLogin, "UserPassword", "pass"))
    End Sub

#Region "The app's lists, leave and out-door entries"

    ''' <summary>The records of a list the service gives as JSON.</summary>
    Private Shared Function Records(ByVal strMethod As String, ByVal ParamArray arrArguments As String()) As List(Of Dictionary(Of String, Object))
        Return New Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of List(Of Dictionary(Of String, Object)))(CallService(strMethod, arrArguments))
    End Function

    ''' <summary>The values of a field of the records.</summary>
    Private Shared Function Values(ByVal arrRecords As List(Of Dictionary(Of String, Object)), ByVal strField As String) As List(Of String)
        Return arrRecords.Select(Function(dictRecord) CStr(dictRecord(strField))).ToList()
    End Function

    ''' <summary>A department's head and one of its employees.</summary>
    Private Shared Function MakeTeam() As Employee()
        Dim intDepartmentId As Integer = MakeDepartment(UniqueName("D"))
        Return {MakeStaff(0, intDepartmentId, intDepartmentId), MakeStaff(0, intDepartmentId)}
    End Function

    <Fact>
    Public Sub GetEmployeeDetailForQRCode_GivesTheEmployeeCodeAndTheTime()
        Dim objEmployee As Employee = MakeMobileEmployee(0)
        Assert.Matches("^" & objEmployee.EmployeeCode & "\|\|\|\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$", CallService("GetEmployeeDetailForQRCode", "LoginName", objEmployee.LoginName))
        Assert.Equal("", CallService("GetEmployeeDetailForQRCode", "LoginName", UniqueName("nobody")))
    End Sub

    <Fact>
    Public Sub GetAttendanceLogs_ListsTheEmployeesDays()
        Dim objEmployee As Employee = MakeMobileEmployee(0)
        MakeAttendanceLog(objEmployee.EmployeeId, #2024-04-03#, "09:00", "18:00")

        Dim dictDay As Dictionary(Of String, Object) = Records("GetAttendanceLogs", "LoginName", objEmployee.LoginName, "FromDate", "2024-04-01", "ToDate", "2024-04-30", "AccessType", "self", "EmployeeCode", "").Single()
        Assert.Equal({"2024-04-03", objEmployee.EmployeeCode, "09:00", "18:00", "GS"}, {"AttendanceDate", "EmployeeCode", "InTime", "OutTime", "Shift"}.Select(Function(strField) CStr(dictDay(strField))))
    End Sub

    ''' <summary>
    ''' With team access a department head sees the entries of the department's other employees (of
    ''' the code asked for); an employee who heads no department sees none.
    ''' </summary>
    <Fact>
    Public Sub Lists_WithTeamAccess_ShowTheHeadsDepartment()
        Dim arrTeam As Employee() = MakeTeam()
        MakeAttendanceLog(arrTeam(1).EmployeeId, #2024-04-04#, "09:00", "")
        MakeAttendanceLog(arrTeam(0).EmployeeId, #2024-04-04#, "09:30", "")
        For Each strMethod As String In {"GetAttendanceLogs", "GetPunchLogs"}
            Dim arrArguments As New List(Of String) From {"FromDate", "2024-04-04", "ToDate", "2024-04-04", "AccessType", "team", "EmployeeCode", arrTeam(1).EmployeeCode}
            If strMethod = "GetPunchLogs" Then
                arrArguments.AddRange({"Status", "All"})
            End If
            Assert.Equal({arrTeam(1).EmployeeCode}, Values(Records(strMethod, arrArguments.Concat({"LoginName", arrTeam(0).LoginName}).ToArray()), "EmployeeCode"))
            Assert.Empty(Records(strMethod, arrArguments.Concat({"LoginName", arrTeam(1).LoginName}).ToArray()))
        Next
    End Sub

    ''' <summary>The punches come newest first; the device's punches are approved.</summary>
    <Fact>
    Public Sub GetPunchLogs_ListsThePunchesByApproval()
        Dim objEmployee As Employee = MakeMobileEmployee(0)
        TestSite.Punch(objEmployee.DeviceCode, #2031-04-09 08:55:00#)
        TestSite.Punch(objEmployee.DeviceCode, #2031-04-09 17:10:00#)
        Dim arrArguments As String() = {"LoginName", objEmployee.LoginName, "FromDate", "2031-04-09", "ToDate", "2031-04-09", "AccessType", "self", "EmployeeCode", ""}

        Dim arrPunches As List(Of Dictionary(Of String, Object)) = Records("GetPunchLogs", arrArguments.Concat({"Status", "Approved"}).ToArray())
        Assert.Equal({"2031-04-09 17:10:00", "2031-04-09 08:55:00"}, Values(arrPunches, "LogDateTime"))
        Assert.Equal({"Approved", "Approved"}, Values(arrPunches, "Status"))
        Assert.Empty(Records("GetPunchLogs", arrArguments.Concat({"Status", "NotApproved"}).ToArray()))
    End Sub

    <Fact>
    Public Sub GetShifts_ListsTheShiftsOverlappingTheDates()
        Dim objEmployee As Employee = MakeMobileEmployee(0)
        Dim objError As New ErrorObj
        EmployeeShiftManagement.AddEmployeeShift(New EmployeeShift With {.EmployeeId = objEmployee.EmployeeId, .ShiftId = 2, .FromDate = #2031-04-01#, .ToDate = #2031-04-15#}, objError)
        Assert.Equal("", objError.Message)

        Dim dictShift As Dictionary(Of String, Object) = Records("GetShifts", "LoginName", objEmployee.LoginName, "FromDate", "2031-04-10", "ToDate", "2031-04-20", "AccessType", "self", "EmployeeCode", "").Single()
        Assert.Equal({"GS", "Shift", "2031-04-01", "2031-04-15"}, {"ShiftCode", "ShiftType", "FromDate", "ToDate"}.Select(Function(strField) CStr(dictShift(strField))))
        Assert.Empty(Records("GetShifts", "LoginName", objEmployee.LoginName, "FromDate", "2031-04-16", "ToDate", "2031-04-20", "AccessType", "self", "EmployeeCode", ""))
    End Sub

    <Fact>
    Public Sub GetEmployeeLeaveEntries_ListsTheLeavesByApproval()
        Dim objEmployee As Employee = MakeMobileEmployee(0)
        Dim intLeaveType As Integer = MakeLeaveType(12)
        Dim intLeaveEntryId As Integer = MakeLeave(objEmployee.EmployeeId, intLeaveType, #2031-04-14#, #2031-04-15#, "FullDay", -1)
        Dim arrArguments As String() = {"LoginName", objEmployee.LoginName, "FromDate", "2031-04-01", "ToDate", "2031-04-30", "AccessType", "self", "EmployeeCode", ""}

        Dim dictLeave As Dictionary(Of String, Object) = Records("GetEmployeeLeaveEntries", arrArguments.Concat({"LeaveStatus", "Approved"}).ToArray()).Single()
        Assert.Equal({intLeaveEntryId.ToString(), "LT" & intLeaveType, "2031-04-14", "2031-04-15", "FullDay", "-1"},
            {"LeaveEntryId", "LeaveTypeCode", "FromDate", "ToDate", "LeaveStatus", "IsApproved"}.Select(Function(strField) CStr(dictLeave(strField))))
        Assert.Empty(Records("GetEmployeeLeaveEntries", arrArguments.Concat({"LeaveStatus", "NotApproved"}).ToArray()))
    End Sub

    <Fact>
    Public Sub GetLeaveTypes_ListsTheLeaveTypes()
        Dim intLeaveType As Integer = MakeLeaveType(12)
        Assert.Contains("LT" & intLeaveType, Values(Records("GetLeaveTypes", "LoginName", MakeMobileEmployee(0).LoginName), "LeaveTypeCode"))
        Assert.Empty(Records("GetLeaveTypes", "LoginName", UniqueName("nobody")))
    End Sub

    ''' <summary>A department head may act for the department's other employees, an employee for itself.</summary>
    <Fact>
    Public Sub GetEmployeesDetails_ListsTheHeadsDepartment_OrTheEmployeeItself()
        Dim arrTeam As Employee() = MakeTeam()
        Assert.Equal({arrTeam(1).EmployeeCode}, Values(Records("GetEmployeesDetails", "LoginName", arrTeam(0).LoginName), "EmployeeCode"))
        Assert.Equal({arrTeam(1).EmployeeCode}, Values(Records("GetEmployeesDetails", "LoginName", arrTeam(1).LoginName), "EmployeeCode"))
    End Sub

    Private Shared Function ODEntries(ByVal objEmployee As Employee, ByVal strStatus As String) As List(Of Dictionary(Of String, Object))
        Return Records("GetEmployeeODEntries", "LoginName", objEmployee.LoginName, "FromDate", "2031-04-01", "ToDate", "2031-04-30", "AccessType", "self", "ODStatus", strStatus, "EmployeeCode", "")
    End Function

    <Fact>
    Public Sub GetEmployeeODEntries_ListsTheOutDoorEntriesByApproval()
        Dim objEmployee As Employee = MakeMobileEmployee(0)
        Dim objEntry As New SpecialEntry With {.EmployeeId = objEmployee.EmployeeId, .FromDate = #2031-04-16#, .ToDate = #2031-04-16#, .BeginTime = "10:00", .EndTime = "13:00", .Duration = 180, .IsApproved = -1}
        Dim objError As New ErrorObj
        SpecialEntryManagement.AddSpecialEntry(objEntry, objError)

        Dim dictEntry As Dictionary(Of String, Object) = ODEntries(objEmployee, "Approved").Single()
        Assert.Equal({objEntry.SpecialEntryId.ToString(), "OD", "2031-04-16", "10:00", "13:00", "180", "-1"},
            {"SpecialEntryId", "SpecialType", "FromDate", "BeginTime", "EndTime", "Duration", "IsApproved"}.Select(Function(strField) CStr(dictEntry(strField))))
        Assert.Empty(ODEntries(objEmployee, "NotApproved"))
    End Sub

    ''' <summary>The out-door entry waits for approval; the heads named get the application by mail.</summary>
    <Fact>
    Public Sub ApplyEmployeeOD_StoresTheEntry_AndMailsTheHeads()
        Dim arrTeam As Employee() = MakeTeam()
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Assert.Equal("OD Request Submitted Successfully. ", CallService("ApplyEmployeeOD", "LoginName", arrTeam(1).LoginName, "EmployeeId", arrTeam(1).EmployeeId.ToString(), "FromDate", "2031-04-17", "ToDate", "2031-04-18",
                "BeginTime", "10:00", "EndTime", "12:30", "Duration", "150", "Remarks", "Client visit", "DepartmentHeads", arrTeam(0).EmployeeCode & ":" & arrTeam(0).EmployeeName))

            Dim strMail As String = objSmtp.WaitFor().Single()
            Assert.StartsWith("To: " & arrTeam(0).Email & vbLf & "Subject: OD Applied By Employee '" & arrTeam(1).EmployeeCode & ":" & arrTeam(1).EmployeeName & "' from 17-Apr-2031 To 18-Apr-2031" & vbLf, strMail)
            Assert.Contains("Client visit", strMail)
        End Using
        Assert.Equal({"2031-04-17 2031-04-18 10:00 12:30 150"}, ODEntries(arrTeam(1), "NotApproved").Select(Function(d) String.Join(" ", d("FromDate"), d("ToDate"), d("BeginTime"), d("EndTime"), d("Duration"))))
    End Sub

    ''' <summary>
    ''' The balance of a type is what the employee is allowed (the type's yearly limit, or the
    ''' employee's own allowance for the year) less the approved leaves of the year, a half day
    ''' counting half.
    ''' </summary>
    <Fact>
    Public Sub GetEmployeeLeaveBalance_IsTheAllowanceLessTheApprovedLeaves()
        Dim objEmployee As Employee = MakeMobileEmployee(0)
        Dim intLimited As Integer = MakeLeaveType(12), intAllowed As Integer = MakeLeaveType(12)
        MakeLeave(objEmployee.EmployeeId, intLimited, #2030-02-04#, #2030-02-05#, "FullDay", -1)
        MakeLeave(objEmployee.EmployeeId, intLimited, #2030-02-06#, #2030-02-06#, "HalfDay", -1)
        MakeLeave(objEmployee.EmployeeId, intLimited, #2030-02-07#, #2030-02-07#, "FullDay", 0)
        Dim objError As New ErrorObj
        EmployeeLeaveManagement.UpdateActualLeavesByEmployeeIdAndYear(objEmployee.EmployeeId, intAllowed, "2030", 5, objError)
        Assert.Equal("", objError.Message)

        Dim arrBalances As List(Of Dictionary(Of String, Object)) = Records("GetEmployeeLeaveBalance", "LoginName", objEmployee.LoginName, "EmployeeId", objEmployee.EmployeeId.ToString(), "LeaveYear", "2030")
        For Each arrExpected As String() In {New String() {intLimited.ToString(), "12", "2.5", "9.5"}, New String() {intAllowed.ToString(), "5", "0", "5"}}
            Dim dictBalance As Dictionary(Of String, Object) = arrBalances.Single(Function(d) CStr(d("LeaveTypeId")) = arrExpected(0))
            Assert.Equal(arrExpected, {"LeaveTypeId", "ActualLeaves", "LeaveTaken", "LeaveBalance"}.Select(Function(strField) CStr(dictBalance(strField))))
        Next
    End Sub

    ''' <summary>The heads of the employee's department who receive notifications, as "code:name".</summary>
    <Fact>
    Public Sub GetDepartmentHeads_ListsTheHeadsWhoAreNotified()
        Dim arrTeam As Employee() = MakeTeam()
        MakeEmployee(UniqueName("quiet"), "pass", arrTeam(1).DepartmentId)
        Assert.Equal({arrTeam(0).EmployeeCode & ":" & arrTeam(0).EmployeeName}, Values(Records("GetDepartmentHeads", "LoginName", arrTeam(1).LoginName), "EmployeeName"))
    End Sub

    Private Shared Function ApplyLeave(ByVal objEmployee As Employee, ByVal intLeaveTypeId As Integer, ByVal strFrom As String, ByVal strTo As String, ByVal strDuration As String, ByVal strHeads As String) As String
        Return CallService("ApplyEmployeeLeave", "LoginName", objEmployee.LoginName, "EmployeeId", objEmployee.EmployeeId.ToString(), "FromDate", strFrom, "ToDate", strTo, "LeaveTypeId", intLeaveTypeId.ToString(),
            "LeaveDurationStatus", strDuration, "Remarks", "Dentist", "LeaveTypeName", "LT" & intLeaveTypeId, "DepartmentHeads", strHeads)
    End Function

    ''' <summary>The leave waits for approval; the heads named get the application with the employee's leave summary.</summary>
    <Fact>
    Public Sub ApplyEmployeeLeave_StoresTheLeave_AndMailsTheHeads()
        Dim arrTeam As Employee() = MakeTeam()
        Dim intLeaveType As Integer = MakeLeaveType(12)
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Assert.Equal("Leave Request Submitted Successfully. ", ApplyLeave(arrTeam(1), intLeaveType, "2030-03-04", "2030-03-06", "HalfDay", arrTeam(0).EmployeeCode & ":" & arrTeam(0).EmployeeName))

            Dim strMail As String = objSmtp.WaitFor().Single()
            Assert.StartsWith("To: " & arrTeam(0).Email & vbLf & "Subject: LT" & intLeaveType & " Leave Applied By Employee '" & arrTeam(1).EmployeeCode & ":" & arrTeam(1).EmployeeName & "' from 2030-03-04 To 2030-03-06" & vbLf, strMail)
            Assert.Contains("Leave Summary", strMail)
        End Using
        Assert.Equal({"2030-03-04 2030-03-04 HalfDay 0"}, LeaveEntries(arrTeam(1)))
    End Sub

    <Fact>
    Public Sub ApplyEmployeeLeave_RefusesLeavePastTheBalance_AndUnknownLogins()
        Dim objEmployee As Employee = MakeMobileEmployee(0)
        Dim intLeaveType As Integer = MakeLeaveType(1)
        Assert.Equal("No sufficient balance to apply leave.", ApplyLeave(objEmployee, intLeaveType, "2030-03-04", "2030-03-05", "FullDay", ""))
        Assert.Empty(LeaveEntries(objEmployee))
        Assert.Equal("Logged in employee not exists in DB.", ApplyLeave(New Employee With {.LoginName = UniqueName("nobody")}, intLeaveType, "2030-03-04", "2030-03-04", "FullDay", ""))
    End Sub

    ''' <summary>The employee's leave entries of March 2030 as "from to status approval".</summary>
    Private Shared Function LeaveEntries(ByVal objEmployee As Employee) As List(Of String)
        Return Records("GetEmployeeLeaveEntries", "LoginName", objEmployee.LoginName, "FromDate", "2030-03-01", "ToDate", "2030-03-31", "AccessType", "self", "LeaveStatus", "All", "EmployeeCode", "").Select(
            Function(d) String.Join(" ", d("FromDate"), d("ToDate"), d("LeaveStatus"), d("IsApproved"))).ToList()
    End Function

    <Fact>
    Public Sub DeleteLeaveEntry_DeletesTheLeave()
        Dim objEmployee As Employee = MakeMobileEmployee(0)
        Dim intLeaveEntryId As Integer = MakeLeave(objEmployee.EmployeeId, MakeLeaveType(12), #2030-03-11#, #2030-03-11#, "FullDay", 0)
        Assert.Equal("Leave Entry Deleted Successfully. ", CallService("DeleteLeaveEntry", "LoginName", objEmployee.LoginName, "LeaveEntryId", intLeaveEntryId.ToString()))
        Assert.Empty(LeaveEntries(objEmployee))
    End Sub

    Private Shared Function UpdateLeave(ByVal objHead As Employee, ByVal objEmployee As Employee, ByVal intLeaveTypeId As Integer, ByVal intLeaveEntryId As Integer, ByVal blnApproved As Boolean, ByVal blnPreviouslyApproved As Boolean) As String
        Return CallService("UpdateEmployeeLeave", "LoginName", objHead.LoginName, "EmployeeId", objEmployee.EmployeeId.ToString(), "FromDate", "2030-03-12", "ToDate", "2030-03-13", "LeaveTypeId", intLeaveTypeId.ToString(),
            "LeaveTypeName", "LT" & intLeaveTypeId, "LeaveDurationStatus", "FullDay", "Remarks", "Enjoy", "IsApproved", blnApproved.ToString().ToLower(), "ApprovedBy", "", "LeaveEntryId", intLeaveEntryId.ToString(),
            "PreviousApproved", blnPreviouslyApproved.ToString().ToLower(), "CreatedDate", "2030-03-01 10:00")
    End Function

    ''' <summary>A head approves a leave of the department; the employee gets the answer by mail.</summary>
    <Fact>
    Public Sub UpdateEmployeeLeave_ApprovesTheLeave_AndMailsTheEmployee()
        Dim arrTeam As Employee() = MakeTeam()
        Dim intLeaveType As Integer = MakeLeaveType(12)
        Dim intLeaveEntryId As Integer = MakeLeave(arrTeam(1).EmployeeId, intLeaveType, #2030-03-12#, #2030-03-12#, "HalfDay", 0)
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Assert.Equal("Leave Entry Updated Successfully. ", UpdateLeave(arrTeam(0), arrTeam(1), intLeaveType, intLeaveEntryId, True, False))
            Dim strMail As String = objSmtp.WaitFor().Single()
            Assert.StartsWith("To: " & arrTeam(1).Email & vbLf & "Subject: Your leave request has been Approved" & vbLf, strMail)
            Assert.Contains(arrTeam(0).EmployeeName, strMail)
        End Using
        Assert.Equal({"2030-03-12 2030-03-13 FullDay -1"}, LeaveEntries(arrTeam(1)))
    End Sub

    ''' <summary>A leave refused tells the employee it is not approved; one approved before and now refused, that it is cancelled.</summary>
    <Fact>
    Public Sub UpdateEmployeeLeave_TellsRefusedAndCancelledLeaves()
        Dim arrTeam As Employee() = MakeTeam()
        Dim intLeaveType As Integer = MakeLeaveType(12)
        Dim intLeaveEntryId As Integer = MakeLeave(arrTeam(1).EmployeeId, intLeaveType, #2030-03-12#, #2030-03-13#, "FullDay", 0)
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            UpdateLeave(arrTeam(0), arrTeam(1), intLeaveType, intLeaveEntryId, False, False)
            UpdateLeave(arrTeam(0), arrTeam(1), intLeaveType, intLeaveEntryId, False, True)
            Assert.Equal({"Not Approved", "Cancelled"}, objSmtp.WaitFor(2).Select(Function(strMail) Regex.Match(strMail, "Subject: Your leave request has been (.*)\n").Groups(1).Value))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteODEntry_DeletesTheEntry()
        Dim objEmployee As Employee = MakeMobileEmployee(0)
        Dim objEntry As New SpecialEntry With {.EmployeeId = objEmployee.EmployeeId, .FromDate = #2031-04-21#, .ToDate = #2031-04-21#, .BeginTime = "10:00", .EndTime = "11:00", .Duration = 60}
        Dim objError As New ErrorObj
        SpecialEntryManagement.AddSpecialEntry(objEntry, objError)
        Assert.Equal("OD Entry Deleted Successfully. ", CallService("DeleteODEntry", "LoginName", objEmployee.LoginName, "ODEntryId", objEntry.SpecialEntryId.ToString()))
        Assert.Empty(ODEntries(objEmployee, "All"))
    End Sub

    ''' <summary>A head approves an out-door entry of the department; the employee gets the answer by mail.</summary>
    <Fact>
    Public Sub UpdateEmployeeOD_ApprovesTheEntry_AndMailsTheEmployee()
        Dim arrTeam As Employee() = MakeTeam()
        Dim objEntry As New SpecialEntry With {.EmployeeId = arrTeam(1).EmployeeId, .FromDate = #2031-04-22#, .ToDate = #2031-04-22#, .BeginTime = "10:00", .EndTime = "11:00", .Duration = 60}
        Dim objError As New ErrorObj
        SpecialEntryManagement.AddSpecialEntry(objEntry, objError)
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Assert.Equal("OD Entry Updated Successfully. ", CallService("UpdateEmployeeOD", "LoginName", arrTeam(0).LoginName, "EmployeeId", arrTeam(1).EmployeeId.ToString(), "FromDate", "2031-04-22", "ToDate", "2031-04-22",
                "BeginTime", "09:00", "EndTime", "11:00", "Duration", "120", "Remarks", "Fine", "IsApproved", "true", "ApprovedBy", "", "ODEntryId", objEntry.SpecialEntryId.ToString(), "PreviousApproved", "false", "CreatedDate", "2031-04-20 10:00"))
            Assert.StartsWith("To: " & arrTeam(1).Email & vbLf & "Subject: Your OD request has been Approved" & vbLf, objSmtp.WaitFor().Single())
        End Using
        Dim dictEntry As Dictionary(Of String, Object) = ODEntries(arrTeam(1), "Approved").Single()
        Assert.Equal({"09:00", "11:00", "120"}, {"BeginTime", "EndTime", "Duration"}.Select(Function(strField) CStr(dictEntry(strField))))
    End Sub

#End Region

End Class
