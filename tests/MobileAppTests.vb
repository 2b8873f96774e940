Imports System.Data
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports System.Xml.Linq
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

End Class
