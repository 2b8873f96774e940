Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports eTimeTrackLiteLibrary

<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<System.Web.Services.WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class WebService
    Inherits System.Web.Services.WebService

    ''' <summary>
    ''' Result codes: -1 when master settings fail to load, 0 for a failed lookup, unknown user or
    ''' user without companies, 2 for a valid user lacking the OnlineDownloader permission, and 1
    ''' for full success. The other web methods below that authenticate call this first and map
    ''' these codes to their own.
    ''' </summary>
    <WebMethod(EnableSession:=True)> _
    Public Function UserLogin(ByVal LoginName As String, ByVal Password As String) As Integer

        Dim objErrorObj As Data.Common.ErrorObj
        Dim objUser As Data.Admin.User
        Dim objMaster As New eTimeTrackLiteLibrary.Data.Admin.MasterSettings

        objErrorObj = New Data.Common.ErrorObj
        objUser = New Data.Admin.User

        ' Master settings are loaded before any credential check, so a failure here returns -1
        ' without the user being looked up.
        eTimeTrackLiteLibrary.Manage.MasterSettingsManagement.GetMasterSettingsDetails(objMaster, objErrorObj, True)

        If objErrorObj.Message = "" Then

            Dim LPass = True
            If LPass = True Then
                objUser.Login = LoginName
                ' Both the plain and the encrypted password go to GetLoginDetails, together with
                ' the migration flag.
                objUser.MigrateToOtherCryptography = 1
                objUser.APassword = Password
                objUser.Password = eTimeTrackLiteLibrary.Utilities.EncryptPassword.getEncryptedPassword(Password)

                ' UserId is reset to 0 so that a lookup which finds no matching user leaves it at
                ' 0, which the check below reads as a failed login.
                objUser.UserId = 0

                Manage.UserManagement.GetLoginDetails(objUser, objErrorObj)

                If objErrorObj.Message <> "" Then
                    Return 0
                End If

                If objUser.UserId = 0 Then
                    Return 0
                Else
                    ' A user with an empty company list counts as a failed login (0), not as a
                    ' permission problem.
                    If objUser.CompanyIdList = "" Then
                        Return 0
                    End If

                    If objUser.PermissionNameList.Contains("OnlineDownloader") = False Then
                        Return 2
                    End If
                End If
            Else
                Return 0
            End If
            Return 1
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Returns 1 with the ByRef outputs filled from the named device, or 3 when login or either
    ''' device lookup fails; on 3 the outputs keep the caller's values.
    ''' </summary>
    <WebMethod()> _
    Public Function GetDoorControllerDetails(ByVal UserName As String, ByVal Password As String, ByVal CompanyId As Integer, ByVal DoorControllerName As String, ByRef ConnectionType As String, ByRef DeviceNo As String, ByRef BaudRate As String, ByRef IPAddress As String) As Integer

        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DoorControllerDeviceId As Integer
        Dim RemoteServerConnect As Integer = 0
        Dim objDevice As Data.Master.Device
        Dim objError As Data.Common.ErrorObj

        objDevice = New eTimeTrackLiteLibrary.Data.Master.Device
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' Any login code other than 1, including 2 for a missing permission, is collapsed into 3.
        If UserLogin(UserName, Password) <> 1 Then
            Return 3
        End If

        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceIdByName(DoorControllerName, DoorControllerDeviceId, objError)

        If objError.Message = "" Then
            objDevice.DeviceId = DoorControllerDeviceId
            eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceDetailsById(objDevice, objError)
            If objError.Message = "" Then
                ConnectionType = objDevice.ConnectionType
                DeviceNo = objDevice.DeviceId
                BaudRate = objDevice.BaudRate
                IPAddress = objDevice.IpAddress
            Else
                Return 3
            End If
        Else
            Return 3
        End If

        Return 1
    End Function


    ''' <summary>
    ''' Result codes: 5 bad login, 6 missing permission, 3 server error or failed employee mapping,
    ''' 4 unknown device, 2 log insert failed, 1 stored with employee details filled in.
    ''' </summary>
    <WebMethod()> _
    Public Function AppenedLogs(ByVal LoginName As String, ByVal Password As String, ByVal EmpCodeInDevice As String, ByVal LogDate As String, ByVal PunchDirection As String, ByVal WorkCode As String, ByVal DeviceName As String, ByRef EmployeeCode As String, ByRef EmployeeName As String, ByRef Department As String) As Integer
        Dim DeviceId As Integer
        Dim UserResult As Integer = UserLogin(LoginName, Password)
        If UserResult = -1 Then
            Return 3 'Server Error
        ElseIf UserResult = 0 Then

            Return 5
        ElseIf UserResult = 2 Then
            Return 6

        End If
        DeviceId = 0
        Dim Error1 As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The outputs are preset only after the login checks, so the early returns above leave the
        ' caller's values, while later returns report "No data".
        EmployeeCode = "No data"
        EmployeeName = "No data"
        Department = "No data"
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceIdByName(DeviceName, DeviceId, Error1)
        ' DeviceId is tested as well as the message because a name that is not found can leave the
        ' id at 0.
        If Error1.Message = "" And DeviceId <> 0 Then
            Dim objAttendenceLogs As New eTimeTrackLiteLibrary.Data.Master.DeviceLogs
            objAttendenceLogs.DeviceEmpCode = EmpCodeInDevice
            ' Line feeds are stripped from the device code, so "1001" followed by a newline is
            ' stored as "1001".
            objAttendenceLogs.DeviceEmpCode = objAttendenceLogs.DeviceEmpCode.Replace(vbLf, "")
            ' CType parses LogDate with the server culture and throws on unparsable text instead
            ' of returning a status code; the result is normalised to yyyy-MM-dd HH:mm:ss.
            objAttendenceLogs.LogDateInString = CType(LogDate, DateTime).ToString("yyyy-MM-dd HH:mm:ss")
            objAttendenceLogs.PunchDirectionId = CInt(PunchDirection)
            ' Only "0" means in; every other value, such as "1" or "2", is stored as out. CInt on
            ' the line above throws for non-numeric input.
            If PunchDirection = "0" Then objAttendenceLogs.DeviceDirection = "in" Else objAttendenceLogs.DeviceDirection = "out"
            objAttendenceLogs.DeviceId = DeviceId
            ' The download time is the server's local clock at minute precision.
            objAttendenceLogs.DownloadDate = Now.ToString("yyyy-MM-dd HH:mm")
            objAttendenceLogs.WorkCode = WorkCode
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceLogsForWeb(objAttendenceLogs, Error1)
            If Error1.Message = "" Then
                ' A fresh ErrorObj is created before each later stage so the next check reads only
                ' that stage's result.
                Error1 = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                Dim EmployeeId As Integer

                Dim User As New eTimeTrackLiteLibrary.Data.Admin.User
                User.Login = LoginName
                User.APassword = Password
                User.Password = eTimeTrackLiteLibrary.Utilities.EncryptPassword.getEncryptedPassword(Password)
                User.UserId = 0

                ' The login is looked up again only to obtain the UserId that the
                ' device-code-to-employee mapping needs.
                eTimeTrackLiteLibrary.Manage.UserManagement.GetLoginDetails(User, Error1)
                eTimeTrackLiteLibrary.Manage.DeviceManagement.getEmployeeIdbyDeviceCodeForWeb(EmpCodeInDevice, User.UserId, EmployeeId, Error1, 0, "", "0", "", 0)

                If Error1.Message = "" Then
                    Dim obj = New Data.Master.Employee
                    obj.EmployeeId = EmployeeId
                    eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsById(obj, Error1)
                    EmployeeCode = obj.EmployeeCode
                    EmployeeName = obj.EmployeeName
                    ' Reset again so the department lookup's result is read on its own.
                    Error1 = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    Dim objDepartment = New eTimeTrackLiteLibrary.Data.Master.Department
                    objDepartment.DepartmentId = obj.DepartmentId
                    eTimeTrackLiteLibrary.Manage.DepartmentManagement.GetDepartmentDetailsById(objDepartment, Error1)
                    Department = objDepartment.DepartmentShortName
                Else
                    Return 3
                End If
            Else
                Return 2
            End If
        Else
            Return 4
        End If
        Return 1
    End Function


    ''' <summary>
    ''' The filter expression goes to the library unchanged; the view's underlying DataTable is what
    ''' gets serialised, and the error object is never inspected.
    ''' </summary>
    <WebMethod()> _
    Public Function GetDeviceStatusLogs(ByVal FilterExpression As String) As System.Data.DataTable
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DView1 As New System.Data.DataView
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceConnectivityLogStatusWithFilterExpression(DView1, FilterExpression, objErr)
        Return DView1.Table
    End Function

    <WebMethod()> _
    Public Sub AddDeviceConnectivityStatus(ByVal DeviceSName As String, ByVal DeviceStatus As String)
        Dim obj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The timestamp is taken at call time in server local time, before the device lookup.
        Dim DateTime1 As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
        Dim DeviceId As Integer = 0
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceIdByName(DeviceSName, DeviceId, obj)
        ' An unknown device name, or a lookup error, ends the call silently because the method has
        ' no return value.
        If obj.Message <> "" Or DeviceId = 0 Then
            Exit Sub
        End If
        obj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' Every status row written here is tagged with the source "Downloader exe".
        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceConnectivityStatus(DateTime1, DeviceId, DeviceStatus, "Downloader exe", obj)
    End Sub

    ''' <summary>
    ''' Reads the stored mail settings into the ByRef outputs; the SMTP password is held encrypted
    ''' and is decrypted with Encryption64 before being returned.
    ''' </summary>
    <WebMethod()> _
    Public Sub GetMailDetails(ByRef email As String, ByRef EnableSSL As Boolean, ByRef Port As Integer, ByRef SMTPHost As String, ByRef SMTPPassword As String, ByRef SMTPUserName As String)
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objMail As New eTimeTrackLiteLibrary.Data.Master.MailDetails
        eTimeTrackLiteLibrary.Manage.MailManagement.GetMailDetails(objMail, objErr)
        email = objMail.email
        EnableSSL = objMail.EnableSSL
        Port = objMail.Port
        SMTPHost = objMail.SMTPHost
        SMTPPassword = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(objMail.SMTPPassword, "ENCRYPTION_KEY_PLACEHOLDER")
        SMTPUserName = objMail.SMTPUserName

    End Sub
End Class
