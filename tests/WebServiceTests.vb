Imports System.Xml.Linq
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The web service of the desktop log downloader and door controllers (WebService.asmx, 016),
''' called over SOAP as those programs call it.
''' </summary>
Public Class WebServiceTests

    Private Shared Function Answer(ByVal xeResponse As XElement, ByVal strName As String) As String
        Return xeResponse.Element(ServiceNamespace + strName).Value
    End Function

    ''' <summary>A user of the administrator site (password "pass") with these permissions, seeing every company or none.</summary>
    Private Shared Function MakeUser(ByVal blnAllCompanies As Boolean, ByVal ParamArray arrPermissionIds As Integer()) As String
        Dim objUser As New User With {.Login = UniqueName("dl"), .Password = EncryptPassword.getEncryptedPassword("pass"), .AccessInvisible = blnAllCompanies}
        objUser.PermissionList.AddRange(arrPermissionIds)
        Dim objError As New ErrorObj
        UserManagement.AddUser(objUser, objError)
        Assert.Equal("", objError.Message)
        Return objUser.Login
    End Function

    Private Shared Function UserLogin(ByVal strLogin As String, ByVal strPassword As String) As String
        Return Answer(CallService("WebService", "UserLogin", "LoginName", strLogin, "Password", strPassword), "UserLoginResult")
    End Function

    ''' <summary>The downloader's sign-in: 1 for a user who may download (the administrator holds every permission).</summary>
    <Fact>
    Public Sub UserLogin_OfTheAdministrator_IsAllowed()
        Assert.Equal("1", UserLogin("admin", "admin"))
    End Sub

    ''' <summary>The service takes HTTP POST too (the form fields as arguments), as Mono serves it.</summary>
    <Fact>
    Public Sub UserLogin_OverHttpPost_AnswersAsOverSoap()
        Using objHttp As New Net.Http.HttpClient
            Dim objForm As New Net.Http.FormUrlEncodedContent(New Dictionary(Of String, String) From {{"LoginName", "admin"}, {"Password", "admin"}})
            Dim strResponse As String = objHttp.PostAsync(SiteClient.BaseUrl & "/WebService.asmx/UserLogin", objForm).Result.Content.ReadAsStringAsync().Result
            Assert.Equal("1", XDocument.Parse(strResponse).Root.Value)
        End Using
    End Sub

    ''' <summary>0 for a wrong password or a user with no company, 2 for one without the OnlineDownloader permission (83).</summary>
    <Fact>
    Public Sub UserLogin_RefusesWrongPasswords_UsersWithoutCompanies_AndWithoutThePermission()
        Assert.Equal("0", UserLogin("admin", "wrong"))
        Assert.Equal("0", UserLogin(MakeUser(False, 83), "pass"))
        Assert.Equal("2", UserLogin(MakeUser(True, 1), "pass"))
        Assert.Equal("1", UserLogin(MakeUser(True, 83), "pass"))
    End Sub

    ''' <summary>The device of the name for a user who may download; 3 for an unknown name or a wrong password.</summary>
    <Fact>
    Public Sub GetDoorControllerDetails_GivesTheDeviceOfTheName_Or3()
        Dim objResponse As XElement = CallService("WebService", "GetDoorControllerDetails", "UserName", "admin", "Password", "admin", "DoorControllerName", TestDevice().DeviceSName)
        Assert.Equal("1", Answer(objResponse, "GetDoorControllerDetailsResult"))
        Assert.Equal(TestDevice().DeviceId.ToString(), Answer(objResponse, "DeviceNo"))

        Assert.Equal("3", Answer(CallService("WebService", "GetDoorControllerDetails", "UserName", "admin", "Password", "admin", "DoorControllerName", UniqueName("none")), "GetDoorControllerDetailsResult"))
        Assert.Equal("3", Answer(CallService("WebService", "GetDoorControllerDetails", "UserName", "admin", "Password", "wrong", "DoorControllerName", TestDevice().DeviceSName), "GetDoorControllerDetailsResult"))
    End Sub

    Private Shared Function AppendLog(ByVal strLogin As String, ByVal strCode As String, ByVal dtWhen As Date, ByVal strDeviceName As String) As XElement
        Return CallService("WebService", "AppenedLogs", "LoginName", strLogin, "Password", "admin", "EmpCodeInDevice", strCode, "LogDate", dtWhen.ToString("yyyy-MM-dd HH:mm:ss"),
            "PunchDirection", "0", "WorkCode", "0", "DeviceName", strDeviceName)
    End Function

    ''' <summary>A punch the downloader appends is stored, and the answer names its employee and department.</summary>
    <Fact>
    Public Sub AppenedLogs_StoresThePunch_AndNamesItsEmployee()
        Dim strDepartment As String = UniqueName("D"), strCode As String = UniqueName("dl")
        Dim objEmployee As New Employee With {.EmployeeName = "Employee " & strCode, .EmployeeCode = strCode, .DeviceCode = strCode, .DepartmentId = MakeDepartment(strDepartment)}
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(objEmployee, objError)
        Dim dtWhen As Date = Now.Date.AddHours(9).AddMinutes(5)

        Dim objResponse As XElement = AppendLog("admin", objEmployee.DeviceCode, dtWhen, TestDevice().DeviceSName)
        Assert.Equal("1", Answer(objResponse, "AppenedLogsResult"))
        Assert.Equal(objEmployee.EmployeeCode, Answer(objResponse, "EmployeeCode"))
        Assert.Equal(objEmployee.EmployeeName, Answer(objResponse, "EmployeeName"))
        Assert.Equal(strDepartment, Answer(objResponse, "Department"))

        Dim dsLogs As New Data.DataSet
        DeviceManagement.GetDeviceLogListForESS(dsLogs, objEmployee.DeviceCode, objError)
        Assert.Equal(dtWhen, CDate(dsLogs.Tables(0).Rows(0)("LogDate")))
    End Sub

    ''' <summary>5 for a wrong login, 4 for an unknown device; a punch stored already is taken as stored.</summary>
    <Fact>
    Public Sub AppenedLogs_RefusesWrongLogins_AndUnknownDevices()
        Dim strCode As String = UniqueName("dl")
        Dim dtWhen As Date = Now.Date.AddHours(10)
        Assert.Equal("5", Answer(CallService("WebService", "AppenedLogs", "LoginName", "admin", "Password", "wrong", "EmpCodeInDevice", strCode, "LogDate", dtWhen.ToString("yyyy-MM-dd HH:mm:ss"),
            "PunchDirection", "0", "WorkCode", "0", "DeviceName", TestDevice().DeviceSName), "AppenedLogsResult"))
        Assert.Equal("4", Answer(AppendLog("admin", strCode, dtWhen, UniqueName("none")), "AppenedLogsResult"))
        Assert.Equal("1", Answer(AppendLog("admin", strCode, dtWhen, TestDevice().DeviceSName), "AppenedLogsResult"))
        Assert.Equal("1", Answer(AppendLog("admin", strCode, dtWhen, TestDevice().DeviceSName), "AppenedLogsResult"))
    End Sub

    ''' <summary>The downloader reports a device offline; the status is kept with the device, its time and the downloader as source, but not for an unknown device.</summary>
    <Fact>
    Public Sub AddDeviceConnectivityStatus_KeepsTheStatusOfTheDevice()
        Dim dtBefore As Date = Now.AddSeconds(-1)
        CallService("WebService", "AddDeviceConnectivityStatus", "DeviceSName", TestDevice().DeviceSName, "DeviceStatus", "Offline")

        Dim dvStatus As New Data.DataView, objError As New ErrorObj
        DeviceManagement.GetDeviceConnectivityLogStatusWithFilterExpression(dvStatus, "DeviceId=" & TestDevice().DeviceId, objError)
        Assert.Equal("", objError.Message)
        Assert.Equal("Offline", dvStatus(0)("DeviceStatus"))
        Assert.Equal("Downloader exe", dvStatus(0)("Source"))
        Assert.InRange(CDate(dvStatus(0)("StatusDateTime")), dtBefore, Now)

        Dim strStatus As String = UniqueName("Status")
        CallService("WebService", "AddDeviceConnectivityStatus", "DeviceSName", UniqueName("none"), "DeviceStatus", strStatus)
        DeviceManagement.GetDeviceConnectivityLogStatusWithFilterExpression(dvStatus, "DeviceStatus='" & strStatus & "'", objError)
        Assert.Equal(0, dvStatus.Count)
    End Sub

    ''' <summary>The connectivity log comes back as a table of the rows the caller's filter selects.</summary>
    <Fact>
    Public Sub GetDeviceStatusLogs_GivesTheRowsOfTheFilter()
        Dim strStatus As String = UniqueName("Status")
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceConnectivityStatus(Now.ToString("yyyy-MM-dd HH:mm:ss"), TestDevice().DeviceId, strStatus, "Downloader exe", objError)
        Assert.Equal("", objError.Message)

        Dim arrRows As List(Of XElement) = CallService("WebService", "GetDeviceStatusLogs", "FilterExpression", "DeviceStatus='" & strStatus & "'").Descendants("DeviceConnectivityLogs").ToList()
        Assert.Single(arrRows)
        Assert.Equal(TestDevice().DeviceSName, arrRows(0).Element("DeviceSName").Value)
    End Sub

    ''' <summary>The downloader reads the mail settings with the password in plain text.</summary>
    <Fact>
    Public Sub GetMailDetails_GivesTheSettingsWithThePasswordDecrypted()
        Dim objError As New ErrorObj
        MailManagement.UpdateMailDetails(New MailDetails With {.email = "attendance@example.com", .SMTPHost = "127.0.0.1", .Port = 2525, .EnableSSL = True, .SMTPUserName = "mailer",
            .SMTPPassword = Encryption64.Encrypt("secret", "ENCRYPTION_KEY_PLACEHOLDER")}, objError)
        Assert.Equal("", objError.Message)

        Dim objResponse As XElement = CallService("WebService", "GetMailDetails")
        Assert.Equal({"attendance@example.com", "true", "2525", "127.0.0.1", "secret", "mailer"},
            {"email", "EnableSSL", "Port", "SMTPHost", "SMTPPassword", "SMTPUserName"}.Select(Function(strName) Answer(objResponse, strName)).ToArray())
    End Sub

End Class
