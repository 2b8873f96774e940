Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web
Imports System.Web.Script.Services
Imports System.Data.SqlClient
Imports System.Web.Configuration
Imports System.Drawing
Imports System.Drawing.Bitmap
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.IO
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' Serves a mobile attendance app through ASMX web methods: sign-in check, photo punches with a
''' geofence test, JSON lists of attendance, punch, shift, leave and OD records, and creating,
''' updating and deleting leave and OD entries with HTML mail notices. Most methods first resolve
''' the caller from LoginName through GetEmployeesDetailsByLoginName, take EmployeeId and CompanyId
''' from the first row, and load the caller's department list. List methods turn that into a
''' DataTable filter string, either for the caller alone ("self") or for the caller's departments
''' minus the caller. CanAccessEmployee gates writes on other employees the same way, and most
''' failures become status strings or an empty JSON array.
''' </summary>
<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<System.Web.Services.WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class MobileAppService
    Inherits System.Web.Services.WebService
    ''' <summary>
    ''' Shared across all requests in the application domain. Only GetParallelDatabaseExportDetails
    ''' assigns it, and it replaces the whole object reference at once, so a reader sees either the
    ''' previous details or a fully loaded new set.
    ''' </summary>
    Private Shared oParallelDatabaseDetails As eTimeTrackLiteLibrary.Data.Master.ParallelDatabaseDetails
    ''' <summary>
    ''' Returns "&lt;recordexist&gt;:yes:Done" or "&lt;recordexist&gt;:no:Done" when the credentials
    ''' match, and "Invalid UserName/Password" otherwise. For example, if CheckExistingUser fills
    ''' recordexist with "A" and the user has two departments, the reply is "A:yes:Done". The yes/no
    ''' part tells the app whether the user heads or belongs to any department list and so may see
    ''' other employees' data.
    ''' </summary>
    <WebMethod()> _
    Public Function CheckAuthorisedUser(ByVal UserName As String, ByVal UserPassword As String) As String
        Dim ReturnMessage As String

        Dim objError As New ErrorObj
        Dim recordexist As String = ""
        Dim flag As Boolean = False

        Dim objEmployeeDetail As New Employee
        objEmployeeDetail.LoginName = UserName
        ' Sets MigrateToOtherCryptography on the employee object. That flag decides below which
        ' hashing path turns the plain password into the value compared against the stored one.
        EmployeeManagement.CheckForMigratedToOtherCryptography(objEmployeeDetail, objError)

        ' A value of 0 takes the remote-hash path: the remote service hashes the password and the
        ' local encryptor also fills LoginNewPassword. Any other value uses the local encryptor
        ' alone.
        If (objEmployeeDetail.MigrateToOtherCryptography = 0) Then
            Try
                Dim msg As String = ""
                Dim newPassWord As String = ""
                Dim oDeviceActivationCodeWebService As New DeviceActivationReference.DeviceActivationCodeWebService
                ' The timeout is in milliseconds, so 10000 means ten seconds. A timeout or any
                ' other failure of the remote call lands in the empty Catch, which leaves
                ' LoginPassword unset and makes the user check below fail.
                oDeviceActivationCodeWebService.Timeout = 10000
                newPassWord = oDeviceActivationCodeWebService.GetEncryptedMD5Password(UserPassword, msg)

                ' An empty reply from the remote hasher is treated like a failure: neither
                ' password field is filled.
                If (newPassWord <> "") Then
                    objEmployeeDetail.LoginPassword = newPassWord
                    objEmployeeDetail.LoginNewPassword = eTimeTrackLiteLibrary.Utilities.EncryptPassword.getEncryptedPassword(UserPassword)

                End If
            Catch ex As Exception
            End Try
        Else
            ' An empty password is not encrypted, so LoginPassword keeps whatever default the
            ' Employee object has when CheckExistingUser runs.
            If (UserPassword <> "") Then
                objEmployeeDetail.LoginPassword = eTimeTrackLiteLibrary.Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
            End If
        End If

        ' A new error object is created so that an error left by the migration lookup or hashing
        ' step does not carry into the user check.
        objError = New ErrorObj

        ' flag and recordexist are read back after this call, so the call is expected to fill
        ' them. Only flag decides success; recordexist becomes the leading part of the reply.
        MobileServiceManagement.CheckExistingUser(UserName, objEmployeeDetail.LoginPassword, flag, objError, recordexist, objEmployeeDetail)
        If flag Then

            objError = New ErrorObj
            ' Runs only for a valid user. The resulting EmployeeDepartmentList count is what the
            ' ":yes" or ":no" part of the reply reports.
            MobileServiceManagement.GetEmployeeDepartmentsList(objEmployeeDetail, objError)

            If objEmployeeDetail.EmployeeDepartmentList.Count > 0 Then
                recordexist = recordexist & ":" & "yes"
            Else
                recordexist = recordexist & ":" & "no"
            End If
            ' The ":Done" suffix marks a successful sign-in, and the app can split the reply on
            ' ':' to read the parts.
            ReturnMessage = recordexist & ":Done"
        Else
            ReturnMessage = "Invalid UserName/Password"
        End If
        Return ReturnMessage

    End Function

    ''' <summary>
    ''' Returns "&lt;EmployeeCode&gt;|||&lt;server local time as yyyy-MM-dd HH:mm:ss&gt;" for the
    ''' employee linked to LoginName. The app presumably turns this into a QR code. The triple bar
    ''' separates the code from the timestamp.
    ''' </summary>
    <WebMethod()> _
    Public Function GetEmployeeDetailForQRCode(ByVal LoginName As String) As String


        Dim objError As ErrorObj

        Dim ReturnMessage As String = ""
        objError = New ErrorObj
        Dim VarDataset As New DataSet
        ' Fills VarDataset with the employee row. Any problem shows up later as a missing table or
        ' row rather than as an error here.
        MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, VarDataset, objError)

        Dim outtime As String = ""
        Dim attlogid As Integer = 0
        Try

            ' If there is no table, no row or no EmployeeCode column, the exception is swallowed
            ' and the method returns the empty string set above. An empty reply therefore means
            ' "unknown login".
            ReturnMessage = VarDataset.Tables(0).Rows(0).Item("EmployeeCode").ToString & "|||" & Now.ToString("yyyy-MM-dd HH:mm:ss")

        Catch ex As Exception

        End Try

        Return ReturnMessage
    End Function
    ''' <summary>
    ''' Records one punch for the caller. The method decodes and shrinks the Base64 photo to at most
    ''' 400 pixels, resolves the caller's device code, tests the coordinates against the employee's
    ''' geofence circles if one is assigned, and works out the punch time from the mobile device's
    ''' time-zone offset. It then writes the log row. It returns "Success", "Invalid Geofence
    ''' Location.", "Log entry already exists.", "Error while adding log record.", "Logged in
    ''' employee not exists in DB." or "Fail.".
    ''' </summary>
    <WebMethod()> _
    Public Function MarkEmployeeAttendance(ByVal LoginName As String, ByVal Direction As String, ByVal fileName As String, ByVal Latitude As String, ByVal Longitude As String, ByVal PhotoBase64String As String, ByVal LocationAddress As String) As String

        Dim bytes As Byte() = Nothing

        ' The photo step never stops the punch. If the Base64 text is invalid, bytes stays
        ' Nothing. If decoding works but the image cannot be read, the outer Catch leaves bytes
        ' holding the raw decoded data.
        Try
            Dim converted As Byte() = Convert.FromBase64String(PhotoBase64String)
            bytes = converted
            Dim img As System.Drawing.Image = Nothing
            ' Image.FromStream reads the decoded bytes into a GDI+ image. The resize below works
            ' on that image, not on the byte array.
            Using ms As New MemoryStream(bytes)
                img = System.Drawing.Image.FromStream(ms)
            End Using
            ' Keeps the original reference so that both images can be disposed after ResizeImage,
            ' which receives img twice and may hand back a different image object.
            Dim imgDecoded As System.Drawing.Image = img
            Try


                Dim objError As New ErrorObj
                ' The target size is 400. If the resize or the conversion fails, the Catch below
                ' reverts to the unresized bytes, so the stored photo is either the shrunk version
                ' or the original.
                eTimeTrackLiteLibrary.Utilities.CommonFunctions.ResizeImage(img, img, 400, objError)
                ' ImageConverter.ConvertTo with Byte() saves the image into a byte array, which
                ' becomes the photo payload passed to AddDeviceLogsForWebMonthwise.
                Dim converter As New ImageConverter()
                bytes = DirectCast(converter.ConvertTo(img, GetType(Byte())), Byte())

            Catch ex As Exception
                bytes = converted
            End Try
            ' Disposes the resized image only when ResizeImage produced a new object. Otherwise
            ' the line below would dispose the same image a second time.
            If img IsNot imgDecoded Then img.Dispose()
            imgDecoded.Dispose()
        Catch exx As Exception

        End Try

        Try

        Catch ex As Exception
        End Try


        Try
            Dim IsSuccess As Boolean = False
            Dim objError As New ErrorObj

            Dim objdatsetEmployeeDetail As New DataSet

            ' Loads the caller's row. EmployeeCodeInDevice is the key that decides whether the
            ' punch can be recorded at all.
            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            Dim EmployeeCodeDevice As String = ""
            Dim EmployeeId As Integer = 0
            Dim GeofenceId As Integer = 0
            Dim EmployeeCode As String = ""
            ' Each read depends on the one before it. The first failing column leaves that
            ' variable and every later one at its default. For example, a GeofenceId that does not
            ' convert to Integer leaves GeofenceId at 0, which skips the geofence test.
            Try
                EmployeeCodeDevice = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeCodeInDevice").ToString


                EmployeeCode = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeCode").ToString

                ' Under implicit conversion the ToString text is turned back into an Integer.
                ' Non-numeric text throws into the empty Catch.
                EmployeeId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString

                GeofenceId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("GeofenceId").ToString


            Catch ex As Exception

            End Try

            Dim flag As Boolean = False
            ' An empty device code means the caller could not be matched to an employee row, so no
            ' log is written.
            If EmployeeCodeDevice <> "" Then
                Try
                    ' Only employees with a positive GeofenceId are tested. For everyone else flag
                    ' stays False, and that value is passed to the log writer as the geofence
                    ' result.
                    If GeofenceId > 0 Then
                        flag = False
                        Dim objGeofence As New Geofence
                        objGeofence.GeofenceId = GeofenceId
                        GeofenceManagement.GetGeofenceDetailsById(objGeofence, objError)
                        Dim strlocations As String = objGeofence.Locations
                        ' Locations holds circles as "lat,lon,radius" separated by ':'. For
                        ' example "12.50,77.10,200:12.60,77.20,150" gives two circles. The punch
                        ' passes if it lies within 200 m of the first centre or within 150 m of
                        ' the second.
                        Dim allLocations() As String = strlocations.Split(":")
                        Dim flaggeofence As String = "Invalid"
                        For i As Integer = 0 To allLocations.Length - 1


                            Dim singlelocation() As String = allLocations(i).Split(",")
                            Dim Lat As String = singlelocation(0).ToString
                            Dim Lon As String = singlelocation(1).ToString
                            ' The radius text is converted to Double implicitly. An entry with
                            ' fewer than three comma parts throws an index error, which the Catch
                            ' below reports as an invalid location.
                            Dim Distance As Double = singlelocation(2).ToString

                            Dim dist As Double = 0.0
                            ' The request's Latitude and Longitude strings are converted to Double
                            ' for GeoCoordinate. Text that is not numeric, or a latitude outside
                            ' -90 to 90, throws and is reported as an invalid location.
                            Dim coord1 As New System.Device.Location.GeoCoordinate(Latitude, Longitude)
                            Dim coord2 As New System.Device.Location.GeoCoordinate(Lat, Lon)
                            ' GeoCoordinate.GetDistanceTo returns the great-circle distance in
                            ' metres, so the radius in Locations is read in metres.
                            dist = coord1.GetDistanceTo(coord2)
                            ' The boundary is inclusive. The first circle that contains the point
                            ' ends the search and sets flag True for the log row.
                            If (dist <= Distance) Then
                                flag = True
                                flaggeofence = "Valid"
                                Exit For
                            End If


                        Next


                        ' The marker stays "Invalid" only when no circle matched, including when
                        ' Locations yields a single entry that fails the distance test.
                        If flaggeofence = "Invalid" Then
                            Return "Invalid Geofence Location."
                        End If

                    End If
                Catch ex As Exception
                    ' Any failure while loading or parsing the geofence rejects the punch rather
                    ' than recording it without a location check.
                    Return "Invalid Geofence Location."
                End Try

                objError = New ErrorObj
                Dim objDevice As New eTimeTrackLiteLibrary.Data.Master.Device
                ' DeviceId starts at 1, and that value is written to the log unless
                ' GetMobileDeviceId replaces it.
                objDevice.DeviceId = 1
                Dim PunchDateTime As Date = Now
                Try
                    MobileServiceManagement.GetMobileDeviceId(objDevice, objError)
                    ' The punch time is UTC shifted by the device's TimeZone in minutes. For
                    ' example, with TimeZone 330, 03:00 UTC is stored as 08:30. If the device
                    ' lookup throws, the server's local clock is used instead.
                    PunchDateTime = DateTime.UtcNow
                    PunchDateTime = PunchDateTime.AddMinutes(objDevice.TimeZone)

                Catch ex As Exception
                    PunchDateTime = Now
                End Try

                ' The default photo name uses the server's local clock, not PunchDateTime: 14
                ' digits of yyyyMMddHHmmss, a dash, the device code and ".jpg".
                If fileName = "" Then
                    fileName = System.DateTime.Now.ToString("yyyyMMddHHmmss") & "-" & EmployeeCodeDevice & ".jpg"
                End If

                ' Writes the punch together with the photo bytes, which may be resized, raw or
                ' Nothing, the coordinates, the address text and the geofence result. IsSuccess
                ' and objError are read afterwards to build the reply.
                MobileServiceManagement.AddDeviceLogsForWebMonthwise(objDevice.DeviceId, "", EmployeeCodeDevice, PunchDateTime, Direction, fileName, Latitude, Longitude, bytes, LocationAddress, IsSuccess, objError, EmployeeCode, EmployeeId, flag)

                If Not IsSuccess Then
                    ' A primary-key violation is reported as a duplicate punch. The check works by
                    ' matching the words "primary key" in the lower-cased error message text.
                    If (objError.Message.ToLower.Contains("primary key")) Then
                        Return "Log entry already exists."
                    End If
                    Return "Error while adding log record."
                End If


            Else
                Return "Logged in employee not exists in DB."
            End If

        Catch ex As Exception
            ' Any unexpected exception after the photo step ends in this generic reply. Whether a
            ' log row was already written depends on where it was thrown.
            Return "Fail."
        End Try

        Return "Success"

    End Function

    ''' <summary>
    ''' Returns True when the target is the caller and AllowSelf is set, or when the target belongs
    ''' to one of the caller's departments in the caller's company. Returns False when the caller is
    ''' unknown or has no departments. For example, a caller with departments 3 and 7 checking
    ''' target 42 runs the filter " DepartmentId in(3,7) and EmployeeId=42".
    ''' </summary>
    Private Function CanAccessEmployee(ByVal LoginName As String, ByVal TargetEmployeeId As String, ByVal AllowSelf As Boolean) As Boolean
        Dim dsCaller As New DataSet
        MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, dsCaller, New ErrorObj)
        If dsCaller.Tables.Count = 0 OrElse dsCaller.Tables(0).Rows.Count = 0 Then Return False
        ' CInt throws on non-numeric text. In the callers that wrap this check in a Try, that
        ' becomes their "Fail" reply.
        Dim TargetId As Integer = CInt(TargetEmployeeId)
        Dim CallerId As String = dsCaller.Tables(0).Rows(0).Item("EmployeeId").ToString
        ' Comparing after CInt normalises the target text. For example, a target of "042" becomes
        ' "42" and matches a caller whose EmployeeId reads "42". AllowSelf then decides: approvals
        ' pass False so that nobody approves their own request.
        If CallerId = TargetId.ToString Then Return AllowSelf
        Dim objCaller As New Employee
        objCaller.EmployeeId = CallerId
        objCaller.CompanyId = dsCaller.Tables(0).Rows(0).Item("CompanyId").ToString
        MobileServiceManagement.GetEmployeeDepartmentsList(objCaller, New ErrorObj)
        ' With no department list, the caller can reach only themself, and that case has already
        ' returned above.
        If objCaller.EmployeeDepartmentList Is Nothing OrElse objCaller.EmployeeDepartmentList.Count = 0 Then Return False
        Dim filterExp As String = " DepartmentId in("
        For Each strID As Integer In objCaller.EmployeeDepartmentList
            filterExp = filterExp & strID & ","
        Next
        ' Drops the trailing comma left by the loop. For example, " DepartmentId in(3,7," becomes
        ' " DepartmentId in(3,7" before ") and EmployeeId=42" is appended.
        filterExp = filterExp.Remove(filterExp.LastIndexOf(",")) & ") and EmployeeId=" & TargetId
        Dim dvTarget As New DataView
        MobileServiceManagement.GetEmployeeDetailsWithFilterExperession(dvTarget, objCaller.CompanyId, filterExp, New ErrorObj)
        ' Access is granted when at least one employee row matches both the department list and
        ' the target id.
        Return dvTarget IsNot Nothing AndAlso dvTarget.Count > 0
    End Function

    ''' <summary>
    ''' Loads the parallel-database settings into a temporary object and publishes it to the shared
    ''' field only if the load does not throw. A failed load keeps the previous details.
    ''' </summary>
    Sub GetParallelDatabaseExportDetails()

        Dim tmpParallelDatabaseDetails As eTimeTrackLiteLibrary.Data.Master.ParallelDatabaseDetails
        tmpParallelDatabaseDetails = New eTimeTrackLiteLibrary.Data.Master.ParallelDatabaseDetails

        Dim objError As New ErrorObj

        Try

            MobileServiceManagement.GetParallelDatabaseDetailsForWeb(tmpParallelDatabaseDetails, objError)

            oParallelDatabaseDetails = tmpParallelDatabaseDetails

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves the bitmap in its own RawFormat, so an image decoded from JPEG data comes back as JPEG
    ''' bytes rather than being re-encoded in another format.
    ''' </summary>
    Public Shared Function ConvertToByteArray(ByVal value As Bitmap) As Byte()

        Using ms As MemoryStream = New MemoryStream()
            value.Save(ms, value.RawFormat)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Returns a JSON array of daily attendance rows (date, code, name, status, in/out time,
    ''' duration, shift) for the caller ("self") or for the caller's departments. It returns "[]"
    ''' when the caller is unknown or anything throws, and "Maximum result length crossed." if the
    ''' final serialisation fails.
    ''' </summary>
    <WebMethod()> _
    <ScriptMethod(ResponseFormat:=ResponseFormat.Json)> _
    Public Function GetAttendanceLogs(ByVal LoginName As String, ByVal FromDate As String, ByVal ToDate As String, ByVal AccessType As String, ByVal EmployeeCode As String) As String
        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
        ' Raises the JSON length limit for the normal reply only. The early-return serialisers
        ' below keep the default limit, but they only ever serialise the empty or partly filled
        ' list.
        js.MaxJsonLength = Int32.MaxValue
        Dim records As New List(Of EmployeeObj)

        Try


            Dim flag As Boolean = False
            Dim EmployeeId As String = ""
            Dim objEmployee As New Employee()
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet

            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmployeeId = ""
            ' An unknown login leaves EmployeeId empty, which sends the method to the "[]" branch
            ' below. The department list is needed only for the non-self filter.
            Try
                EmployeeId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString


                objEmployee.EmployeeId = EmployeeId

                objEmployee.CompanyId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("CompanyId").ToString

                objError = New ErrorObj

                MobileServiceManagement.GetEmployeeDepartmentsList(objEmployee, objError)

            Catch ex As Exception

            End Try


            If EmployeeId <> "" Then

                Dim strFilterExpression As String
                objError = New ErrorObj

                ' In "self" mode the filter restricts rows to the caller. The extra
                ' "AttendanceLogId > 0" gives a complete clause so the date range can always be
                ' joined with " and" afterwards.
                If AccessType = "self" Then
                    strFilterExpression = " EmployeeId='" & EmployeeId & "' and   AttendanceLogId > 0 "
                Else

                    ' In any mode other than "self", the filter covers the caller's company and
                    ' departments and excludes the caller. For example: " CompanyId=5 and
                    ' DepartmentId in(3,7) and  EmployeeId<>42 ".
                    strFilterExpression = " CompanyId=" & objEmployee.CompanyId & " and "

                    Dim arrListMember As New ArrayList

                    arrListMember = objEmployee.EmployeeDepartmentList

                    strFilterExpression += " DepartmentId in("

                    For Each strID As Integer In arrListMember
                        strFilterExpression = strFilterExpression & strID & ","
                    Next

                    ' An empty department list leaves no comma, so LastIndexOf returns -1 and
                    ' Remove throws. The outer Catch then answers "[]".
                    strFilterExpression = strFilterExpression.Remove(strFilterExpression.LastIndexOf(",")) & ") and "

                    strFilterExpression = strFilterExpression & " EmployeeId<>" & EmployeeId & " "

                    If EmployeeCode <> "" AndAlso EmployeeCode <> "All" Then
                        ' Doubling single quotes keeps the code inside the filter string literal,
                        ' and the '%' wildcards make it a contains match. For example, "E1"
                        ' matches "E10" and "XE1". Passing "All" or an empty code skips this
                        ' clause.
                        strFilterExpression = strFilterExpression & " and  EmployeeCode Like '%" & EmployeeCode.Replace("'", "''") & "%' "
                    End If


                End If
                ' FromDate and ToDate are parsed with the current culture and written as
                ' #yyyy-MM-dd# literals, and both ends are inclusive. A date that cannot be parsed
                ' throws here and gives "[]".
                strFilterExpression &= " and ( AttendanceDate >=#" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "#  And  AttendanceDate <=#" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "# )"
                Dim varDatasetatt As New DataSet()
                ' The whole filter goes to the data layer with the login name. The result is
                ' expected as the first table of varDatasetatt.
                MobileServiceManagement.GetAttendanceDetails(LoginName, strFilterExpression, varDatasetatt, objError)
                Dim counter As Integer
                ' If GetAttendanceDetails leaves the DataSet without a table, Tables(0) throws and
                ' the outer Catch returns "[]".
                If varDatasetatt.Tables(0).Rows.Count > 0 Then
                    For counter = 0 To varDatasetatt.Tables(0).Rows.Count - 1

                        Dim objAttEmployee As New EmployeeObj()

                        objAttEmployee.AttendanceDate = Convert.ToDateTime(varDatasetatt.Tables(0).Rows(counter).Item("AttendanceDate").ToString).ToString("yyyy-MM-dd")
                        objAttEmployee.EmployeeCode = varDatasetatt.Tables(0).Rows(counter).Item("EmployeeCode").ToString

                        objAttEmployee.EmployeeName = varDatasetatt.Tables(0).Rows(counter).Item("EmployeeName").ToString

                        objAttEmployee.Status = varDatasetatt.Tables(0).Rows(counter).Item("StatusCode").ToString

                        ' A time whose date part equals the placeholder date compared here is
                        ' treated as "no punch" and shown as "-". Otherwise only the HH:mm part is
                        ' sent, because the attendance date already carries the day.
                        If Convert.ToDateTime(varDatasetatt.Tables(0).Rows(counter).Item("Intime")).ToString("yyyy-MM-dd") = "1900-01-01" Then
                            objAttEmployee.InTime = "-"
                        Else
                            objAttEmployee.InTime = Convert.ToDateTime(varDatasetatt.Tables(0).Rows(counter).Item("Intime")).ToString("HH:mm")
                        End If

                        If Convert.ToDateTime(varDatasetatt.Tables(0).Rows(counter).Item("OutTime")).ToString("yyyy-MM-dd") = "1900-01-01" Then
                            objAttEmployee.OutTime = "-"
                        Else
                            objAttEmployee.OutTime = Convert.ToDateTime(varDatasetatt.Tables(0).Rows(counter).Item("OutTime")).ToString("HH:mm")
                        End If

                        ' Duration and shift short name are passed through as the stored text,
                        ' with no formatting.
                        objAttEmployee.Duration = varDatasetatt.Tables(0).Rows(counter).Item("Duration").ToString
                        objAttEmployee.Shift = varDatasetatt.Tables(0).Rows(counter).Item("ShiftSName").ToString

                        records.Add(objAttEmployee)
                    Next
                End If
            Else
                ' Unknown caller: the reply is an empty JSON array, not an error message.
                Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
                Return js2.Serialize(records)

            End If

        Catch ex As Exception
            Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
            Return js2.Serialize(records)
        End Try


        Try

            ' Serialising with the raised limit. A failure here is the only way to get the
            ' "Maximum result length crossed." reply.
            Return js.Serialize(records)
        Catch ex As Exception
            Return "Maximum result length crossed."
        End Try


    End Function

    ''' <summary>
    ''' Returns a JSON array of raw punches (time, direction, code, name, approval status), newest
    ''' first, for the caller or the caller's departments. Optional filters cover the approval state
    ''' and part of the employee code. Error handling matches GetAttendanceLogs.
    ''' </summary>
    <WebMethod()> _
    <ScriptMethod(ResponseFormat:=ResponseFormat.Json)> _
    Public Function GetPunchLogs(ByVal LoginName As String, ByVal FromDate As String, ByVal ToDate As String, ByVal Status As String, ByVal AccessType As String, ByVal EmployeeCode As String) As String
        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
        js.MaxJsonLength = Int32.MaxValue
        Dim records As New List(Of EmployeeObj)
        Try
            Dim flag As Boolean = False
            Dim objEmployee As New Employee()
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmployeeId As String = ""

            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmployeeId = ""
            Try
                EmployeeId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString

                objEmployee.EmployeeId = EmployeeId

                objEmployee.CompanyId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("CompanyId").ToString
                ' The device code, not EmployeeId, identifies the caller's punches, because punch
                ' rows are keyed by UserId.
                objEmployee.DeviceCode = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeCodeInDevice").ToString


                objError = New ErrorObj
                MobileServiceManagement.GetEmployeeDepartmentsList(objEmployee, objError)

            Catch ex As Exception

            End Try


            If EmployeeId <> "" Then


                objError = New ErrorObj

                Dim strFilterExpression As String

                If AccessType = "self" Then
                    ' In "self" mode only the caller's UserId is selected. "DeviceLogId > 0"
                    ' completes the clause so that status filters can be appended with " and".
                    strFilterExpression = " UserId='" & objEmployee.DeviceCode & "' and "
                    strFilterExpression = strFilterExpression & "  DeviceLogId > 0 "
                Else
                    strFilterExpression = " CompanyId=" & objEmployee.CompanyId & " and "
                    Dim arrListMember As New ArrayList
                    arrListMember = objEmployee.EmployeeDepartmentList
                    strFilterExpression += " DepartmentId in("
                    For Each strID As Integer In arrListMember
                        strFilterExpression = strFilterExpression & strID & ","
                    Next
                    strFilterExpression = strFilterExpression.Remove(strFilterExpression.LastIndexOf(",")) & ") and "
                    ' Excludes the caller's own punches from the department view by device code.
                    ' The value is quoted because UserId is compared as text.
                    strFilterExpression = strFilterExpression & " UserId<>'" & objEmployee.DeviceCode & "' "

                    If EmployeeCode <> "" AndAlso EmployeeCode <> "All" Then
                        strFilterExpression = strFilterExpression & " and  EmployeeCode Like '%" & EmployeeCode.Replace("'", "''") & "%' "
                    End If
                End If


                ' "All" adds nothing. Any value other than "All", "Approved" or "NotApproved" also
                ' adds nothing, so unknown values behave like "All".
                If Status = "All" Then


                ElseIf Status = "Approved" Then
                    ' IsApproved is -1 for approved and 0 for pending, the same encoding the leave
                    ' and OD updates write.
                    strFilterExpression = strFilterExpression & " and IsApproved=-1 "

                ElseIf Status = "NotApproved" Then

                    strFilterExpression = strFilterExpression & " and IsApproved=0 "
                End If

                ' CDate uses the current culture. The date range goes to GetPunchLogs as separate
                ' Date arguments instead of being part of the filter string.
                Dim allfromdate As Date = CDate(FromDate)

                Dim alltodate As Date = CDate(ToDate)

                Dim varDatasetatt As New DataSet()
                MobileServiceManagement.GetPunchLogs(LoginName, strFilterExpression, allfromdate, alltodate, varDatasetatt, objError)

                If varDatasetatt.Tables(0).Rows.Count > 0 Then
                    Dim intAuditLogCount As Integer
                    Dim dt As DataTable
                    dt = (varDatasetatt.Tables(0))
                    ' Setting the view's Sort and then calling ToTable produces a new table sorted
                    ' by LogDate with the latest first. The loop below reads that copy, not the
                    ' original table.
                    dt.DefaultView.Sort = "LogDate desc"
                    dt = dt.DefaultView.ToTable()

                    For intAuditLogCount = 0 To dt.Rows.Count - 1

                        Dim objAttEmployee As New EmployeeObj()

                        objAttEmployee.LogDateTime = Convert.ToDateTime(dt.Rows(intAuditLogCount).Item("LogDate").ToString).ToString("yyyy-MM-dd HH:mm:ss")
                        objAttEmployee.Direction = dt.Rows(intAuditLogCount).Item("Direction").ToString
                        objAttEmployee.EmployeeCode = dt.Rows(intAuditLogCount).Item("EmployeeCode").ToString
                        objAttEmployee.EmployeeName = dt.Rows(intAuditLogCount).Item("EmployeeName").ToString

                        ' Only the exact text "0" counts as not approved. -1, an empty value or
                        ' anything else is shown as "Approved".
                        If dt.Rows(intAuditLogCount).Item("IsApproved").ToString = "0" Then
                            objAttEmployee.Status = "Not Approved"
                        Else
                            objAttEmployee.Status = "Approved"
                        End If


                        records.Add(objAttEmployee)

                    Next
                End If
            Else
                Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
                Return js2.Serialize(records)

            End If

        Catch ex As Exception
            Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
            Return js2.Serialize(records)
        End Try

        Try

            Return js.Serialize(records)
        Catch ex As Exception
            Return "Maximum result length crossed."
        End Try


    End Function

    ''' <summary>
    ''' Returns a JSON array of shift assignments (shift code and type, date span, employee) whose
    ''' date span overlaps the requested range, for the caller or the caller's departments. Error
    ''' handling matches GetAttendanceLogs.
    ''' </summary>
    <WebMethod()> _
    <ScriptMethod(ResponseFormat:=ResponseFormat.Json)> _
    Public Function GetShifts(ByVal LoginName As String, ByVal FromDate As String, ByVal ToDate As String, ByVal AccessType As String, ByVal EmployeeCode As String) As String
        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
        js.MaxJsonLength = Int32.MaxValue
        Dim records As New List(Of EmployeeObj)
        Try
            Dim flag As Boolean = False
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmployeeId As String = ""
            Dim objEmployee As New Employee
            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmployeeId = ""
            Try
                EmployeeId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString

                objEmployee.EmployeeId = EmployeeId

                objEmployee.CompanyId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("CompanyId").ToString

                objError = New ErrorObj
                MobileServiceManagement.GetEmployeeDepartmentsList(objEmployee, objError)


            Catch ex As Exception

            End Try
            Dim strfilterexp As String = ""
            If EmployeeId <> "" Then

                objError = New ErrorObj
                strfilterexp = ""
                ' The three OR branches select spans that start inside the range, end inside it,
                ' or cover it. For a request from day 10 to day 20: a span from 15 to 18 matches
                ' the first branch, 5 to 12 the second, and 1 to 30 the third. A span from 1 to 8
                ' matches none.
                strfilterexp = strfilterexp & " ((FromDate >= #" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "# and "
                strfilterexp = strfilterexp & " FromDate <= #" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "#) or "
                strfilterexp = strfilterexp & " (ToDate >= #" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "# and "
                strfilterexp = strfilterexp & " ToDate <= #" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "# ) or "
                strfilterexp = strfilterexp & " (FromDate <= #" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "# and "
                strfilterexp = strfilterexp & " ToDate >= #" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "# )) and "
                ' Restricts to rows that have a real assignment id. Each clause here ends in "
                ' and", and the "is Not Null" test at the end closes the chain.
                strfilterexp = strfilterexp & "   EmployeeShiftId > 0  and "
                If AccessType = "self" Then
                    strfilterexp = strfilterexp & " EmployeeId='" & EmployeeId & "' and "
                Else

                    strfilterexp = strfilterexp & " CompanyId=" & objEmployee.CompanyId & " and "

                    Dim arrListMember As New ArrayList

                    arrListMember = objEmployee.EmployeeDepartmentList

                    strfilterexp = strfilterexp & " DepartmentId in("

                    For Each strID As Integer In arrListMember
                        strfilterexp = strfilterexp & strID & ","
                    Next

                    ' As in the other list methods, this trims the last comma. An empty department
                    ' list makes Remove throw, which ends in "[]".
                    strfilterexp = strfilterexp.Remove(strfilterexp.LastIndexOf(",")) & ") and "

                    strfilterexp = strfilterexp & " EmployeeId<>" & EmployeeId & " and "

                    If EmployeeCode <> "" AndAlso EmployeeCode <> "All" Then
                        strfilterexp = strfilterexp & "  EmployeeCode Like '%" & EmployeeCode.Replace("'", "''") & "%' and  "
                    End If

                End If
                ' The final clause both closes the chain of trailing " and"s and drops rows
                ' without an employee code.
                strfilterexp = strfilterexp & "  EmployeeCode is Not Null "

                Dim varDatasetatt As New DataSet()
                MobileServiceManagement.GetShiftDetails(LoginName, strfilterexp, varDatasetatt, objError)

                Dim c As Integer
                If varDatasetatt.Tables(0).Rows.Count > 0 Then
                    For c = 0 To varDatasetatt.Tables(0).Rows.Count - 1

                        Dim objAttEmployee As New EmployeeObj()

                        objAttEmployee.ShiftCode = varDatasetatt.Tables(0).Rows(c).Item("ShiftSName").ToString
                        objAttEmployee.ShiftType = varDatasetatt.Tables(0).Rows(c).Item("ShiftType").ToString

                        objAttEmployee.FromDate = Convert.ToDateTime(varDatasetatt.Tables(0).Rows(c).Item("Fromdate")).ToString("yyyy-MM-dd")
                        objAttEmployee.ToDate = Convert.ToDateTime(varDatasetatt.Tables(0).Rows(c).Item("Todate")).ToString("yyyy-MM-dd")

                        ' The code and name are assigned as raw objects, not through ToString. The
                        ' not-null filter above guarantees a value for the code column.
                        objAttEmployee.EmployeeCode = varDatasetatt.Tables(0).Rows(c).Item("EmployeeCode")
                        objAttEmployee.EmployeeName = varDatasetatt.Tables(0).Rows(c).Item("EmployeeName")

                        records.Add(objAttEmployee)
                    Next
                End If


            Else
                Dim js22 As New System.Web.Script.Serialization.JavaScriptSerializer
                Return js22.Serialize(records)

            End If

        Catch ex As Exception
            Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
            Return js2.Serialize(records)
        End Try
        Try

            Return js.Serialize(records)
        Catch ex As Exception
            Return "Maximum result length crossed."
        End Try

    End Function

    ''' <summary>
    ''' Returns a JSON array of leave entries whose date span overlaps the requested range, for the
    ''' caller or the caller's departments. Each entry carries ids, type, status, approval, remarks,
    ''' approver and creation time. It uses the same overlap and department rules as GetShifts.
    ''' </summary>
    <WebMethod()> _
    <ScriptMethod(ResponseFormat:=ResponseFormat.Json)> _
    Public Function GetEmployeeLeaveEntries(ByVal LoginName As String, ByVal FromDate As String, ByVal ToDate As String, ByVal AccessType As String, ByVal LeaveStatus As String, ByVal EmployeeCode As String) As String
        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
        js.MaxJsonLength = Int32.MaxValue
        Dim records As New List(Of EmployeeObj)
        Try
            Dim flag As Boolean = False
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmployeeId As String = ""
            Dim objEmployee As New Employee


            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmployeeId = ""
            Try
                EmployeeId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString

                objEmployee.EmployeeId = EmployeeId

                objEmployee.CompanyId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("CompanyId").ToString

                objError = New ErrorObj
                MobileServiceManagement.GetEmployeeDepartmentsList(objEmployee, objError)


            Catch ex As Exception

            End Try
            Dim strfilterexp As String = ""
            If EmployeeId <> "" Then

                objError = New ErrorObj
                strfilterexp = ""
                strfilterexp = strfilterexp & " ((FromDate >= #" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "# and "
                strfilterexp = strfilterexp & " FromDate <= #" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "#) or "
                strfilterexp = strfilterexp & " (ToDate >= #" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "# and "
                strfilterexp = strfilterexp & " ToDate <= #" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "# ) or "
                strfilterexp = strfilterexp & " (FromDate <= #" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "# and "
                strfilterexp = strfilterexp & " ToDate >= #" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "# )) and "
                If AccessType = "self" Then
                    strfilterexp = strfilterexp & " EmployeeId='" & EmployeeId & "' and "
                Else

                    strfilterexp = strfilterexp & " CompanyId=" & objEmployee.CompanyId & " and "
                    Dim arrListMember As New ArrayList
                    arrListMember = objEmployee.EmployeeDepartmentList
                    strfilterexp = strfilterexp & " DepartmentId in("
                    For Each strID As Integer In arrListMember
                        strfilterexp = strfilterexp & strID & ","
                    Next

                    strfilterexp = strfilterexp.Remove(strfilterexp.LastIndexOf(",")) & ") and "
                    strfilterexp = strfilterexp & " EmployeeId<>" & EmployeeId & " and "
                    If EmployeeCode <> "" AndAlso EmployeeCode <> "All" Then
                        strfilterexp = strfilterexp & "  EmployeeCode Like '%" & EmployeeCode.Replace("'", "''") & "%' and  "
                    End If
                End If

                ' "All" adds nothing and "Approved" selects -1. Every other value selects 0, so
                ' unlike GetPunchLogs an unknown status returns only pending entries.
                If LeaveStatus <> "All" Then
                    If LeaveStatus = "Approved" Then
                        strfilterexp = strfilterexp & "  IsApproved= -1 and "
                    Else
                        strfilterexp = strfilterexp & "  IsApproved=0 and  "
                    End If
                End If

                ' Closes the chain of trailing " and"s with a clause every real entry satisfies.
                strfilterexp = strfilterexp & "  LeaveEntryId >0 "

                Dim varDatasetatt As New DataSet()
                MobileServiceManagement.GetLeaveEntries(LoginName, strfilterexp, varDatasetatt, objError)

                Dim c As Integer
                If varDatasetatt.Tables(0).Rows.Count > 0 Then
                    For c = 0 To varDatasetatt.Tables(0).Rows.Count - 1
                        Dim objAttEmployee As New EmployeeObj()


                        ' LeaveEntryId and EmployeeId are assigned without ToString. The app reads
                        ' these ids back to call DeleteLeaveEntry and UpdateEmployeeLeave.
                        objAttEmployee.LeaveEntryId = varDatasetatt.Tables(0).Rows(c).Item("LeaveEntryId")
                        objAttEmployee.EmployeeId = varDatasetatt.Tables(0).Rows(c).Item("EmployeeId")
                        objAttEmployee.EmployeeCode = varDatasetatt.Tables(0).Rows(c).Item("EmployeeCode").ToString
                        objAttEmployee.EmployeeName = varDatasetatt.Tables(0).Rows(c).Item("EmployeeName").ToString


                        objAttEmployee.FromDate = Convert.ToDateTime(varDatasetatt.Tables(0).Rows(c).Item("Fromdate")).ToString("yyyy-MM-dd")
                        objAttEmployee.ToDate = Convert.ToDateTime(varDatasetatt.Tables(0).Rows(c).Item("Todate")).ToString("yyyy-MM-dd")
                        objAttEmployee.LeaveTypeCode = varDatasetatt.Tables(0).Rows(c).Item("LeaveTypeSName").ToString
                        objAttEmployee.LeaveStatus = varDatasetatt.Tables(0).Rows(c).Item("LeaveStatus").ToString
                        ' IsApproved is sent as stored text, for example "-1" or "0". The app
                        ' passes it back as PreviousApproved when updating.
                        objAttEmployee.IsApproved = varDatasetatt.Tables(0).Rows(c).Item("IsApproved").ToString
                        objAttEmployee.Remarks = varDatasetatt.Tables(0).Rows(c).Item("Remarks").ToString
                        objAttEmployee.LeaveTypeId = varDatasetatt.Tables(0).Rows(c).Item("LeaveTypeId").ToString


                        objAttEmployee.ApprovedBy = varDatasetatt.Tables(0).Rows(c).Item("ApprovedBy").ToString

                        ' Creation time is sent with seconds. UpdateEmployeeLeave later reparses
                        ' this value as CreatedDate for the notice mail.
                        objAttEmployee.CreatedDate = Convert.ToDateTime(varDatasetatt.Tables(0).Rows(c).Item("CreatedDate")).ToString("yyyy-MM-dd HH:mm:ss")
                        records.Add(objAttEmployee)
                    Next

                End If


            Else
                Dim js22 As New System.Web.Script.Serialization.JavaScriptSerializer
                Return js22.Serialize(records)
            End If

        Catch ex As Exception
            Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
            Return js2.Serialize(records)
        End Try
        Try

            Return js.Serialize(records)
        Catch ex As Exception
            Return "Maximum result length crossed."
        End Try

    End Function

    ''' <summary>
    ''' Returns a JSON array of leave balances per leave type (allowed, taken, balance) for
    ''' EmployeeId in LeaveYear. It answers only when the caller exists and may see that employee,
    ''' which includes the caller themself. The figures come from GetLeaveTypeDetails.
    ''' </summary>
    <WebMethod()> _
    <ScriptMethod(ResponseFormat:=ResponseFormat.Json)> _
    Public Function GetEmployeeLeaveBalance(ByVal LoginName As String, ByVal EmployeeId As String, ByVal LeaveYear As String) As String
        Dim records As New List(Of EmployeeObj)

        Try
            Dim flag As Boolean = False
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmpId As String = ""
            Dim Gender As String = ""


            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmpId = ""
            Gender = ""
            Try
                EmpId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString
                Gender = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("Gender").ToString
            Catch ex As Exception

            End Try

            ' Either failure, an unknown caller or no access, gives an empty array rather than an
            ' error text.
            If EmpId <> "" AndAlso CanAccessEmployee(LoginName, EmployeeId, True) Then

                objError = New ErrorObj
                Dim varDatasetatt As New DataSet()
                ' The Gender passed on is read from the caller's own row. It decides which
                ' gender-limited leave types get their yearly limit when no stored summary exists.
                GetLeaveTypeDetails(EmployeeId, LeaveYear, Gender, varDatasetatt, objError)

                If varDatasetatt.Tables(0).Rows.Count > 0 Then
                    For blm As Integer = 0 To varDatasetatt.Tables(0).Rows.Count - 1
                        Dim objAttEmployee As New EmployeeObj()


                        objAttEmployee.LeaveTypeId = varDatasetatt.Tables(0).Rows(blm).Item("LeaveTypeId").ToString
                        objAttEmployee.LeaveTypeCode = varDatasetatt.Tables(0).Rows(blm).Item("LeaveTypeSName").ToString
                        objAttEmployee.LeaveYear = varDatasetatt.Tables(0).Rows(blm).Item("Year").ToString
                        objAttEmployee.ActualLeaves = varDatasetatt.Tables(0).Rows(blm).Item("ActualLeaves").ToString
                        objAttEmployee.LeaveTaken = varDatasetatt.Tables(0).Rows(blm).Item("LeaveTaken").ToString
                        objAttEmployee.LeaveBalance = varDatasetatt.Tables(0).Rows(blm).Item("LeaveBalance").ToString


                        records.Add(objAttEmployee)
                    Next

                End If


            Else
                Dim js22 As New System.Web.Script.Serialization.JavaScriptSerializer
                Return js22.Serialize(records)
            End If

        Catch ex As Exception
            Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
            Return js2.Serialize(records)
        End Try

        ' This reply uses a serializer with the default length limit. Leave types are few, so the
        ' list is small.
        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
        Return js.Serialize(records)
    End Function
    ''' <summary>
    ''' Returns a JSON array of every leave type's id and short name, for any caller that resolves
    ''' to an employee. The app uses these ids when applying for leave.
    ''' </summary>
    <WebMethod()> _
    <ScriptMethod(ResponseFormat:=ResponseFormat.Json)> _
    Public Function GetLeaveTypes(ByVal LoginName As String) As String
        Dim records As New List(Of EmployeeObj)

        Try
            Dim flag As Boolean = False
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmpId As String = ""
            Dim Gender As String = ""


            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmpId = ""
            Gender = ""
            Try
                EmpId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString
                Gender = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("Gender").ToString
            Catch ex As Exception

            End Try

            If EmpId <> "" Then

                Dim varDatasetatt As New System.Data.DataView()
                objError = New ErrorObj
                Dim varDatasetattt As New DataSet()
                ' GetLeaveTypes fills a DataView. ToTable copies the view's visible rows into a
                ' new table so they can be read by index like the other methods.
                MobileServiceManagement.GetLeaveTypes(varDatasetatt, objError)

                varDatasetattt.Tables.Add(varDatasetatt.ToTable())

                If varDatasetattt.Tables(0).Rows.Count > 0 Then
                    For blm As Integer = 0 To varDatasetattt.Tables(0).Rows.Count - 1
                        Dim objAttEmployee As New EmployeeObj()

                        objAttEmployee.LeaveTypeId = varDatasetattt.Tables(0).Rows(blm).Item("LeaveTypeId").ToString
                        objAttEmployee.LeaveTypeCode = varDatasetattt.Tables(0).Rows(blm).Item("LeaveTypeSName").ToString

                        records.Add(objAttEmployee)
                    Next

                End If


            Else
                Dim js22 As New System.Web.Script.Serialization.JavaScriptSerializer
                Return js22.Serialize(records)
            End If

        Catch ex As Exception
            Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
            Return js2.Serialize(records)
        End Try
        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
        Return js.Serialize(records)
    End Function
    ''' <summary>
    ''' Returns a JSON array of id, code and name for the employees in the caller's departments,
    ''' excluding the caller. If the caller has no departments, the array holds only the caller's
    ''' own record.
    ''' </summary>
    <WebMethod()> _
    <ScriptMethod(ResponseFormat:=ResponseFormat.Json)> _
    Public Function GetEmployeesDetails(ByVal LoginName As String) As String
        Dim records As New List(Of EmployeeObj)

        Try
            Dim flag As Boolean = False
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmpId As String = ""
            Dim Gender As String = ""
            Dim objEmployee As New Employee

            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmpId = ""
            Gender = ""
            Try
                EmpId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString
                Gender = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("Gender").ToString

                objEmployee.EmployeeId = EmpId

                objEmployee.CompanyId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("CompanyId").ToString

                objError = New ErrorObj
                MobileServiceManagement.GetEmployeeDepartmentsList(objEmployee, objError)


            Catch ex As Exception

            End Try

            If EmpId <> "" Then

                objError = New ErrorObj
                Dim filterExp As String = ""


                Dim depts As ArrayList
                depts = New ArrayList()

                depts = objEmployee.EmployeeDepartmentList
                ' With departments the filter reads, for example, " DepartmentId in(3,7) and
                ' EmployeeId<>42 and   EmployeeId>0 ". Without departments it becomes
                ' "EmployeeId=42 and   EmployeeId>0 ".
                If (depts.Count > 0) Then


                    filterExp = " DepartmentId in("

                    For Each strID As Integer In depts
                        filterExp = filterExp & strID & ","
                    Next
                    filterExp = filterExp.Remove(filterExp.LastIndexOf(",")) & ") and EmployeeId<>" & objEmployee.EmployeeId & " and "

                Else
                    filterExp = "EmployeeId=" & objEmployee.EmployeeId & " and "
                End If


                filterExp = filterExp & "  EmployeeId>0 "

                Dim varDatasetatt As New DataSet()
                Dim empdetails As New DataView

                ' The filter is applied within the caller's CompanyId, so the department ids never
                ' reach employees of another company.
                MobileServiceManagement.GetEmployeeDetailsWithFilterExperession(empdetails, objEmployee.CompanyId, filterExp, objError)

                varDatasetatt.Tables.Add(empdetails.ToTable())

                If varDatasetatt.Tables(0).Rows.Count > 0 Then
                    For blm As Integer = 0 To varDatasetatt.Tables(0).Rows.Count - 1
                        Dim objAttEmployee As New EmployeeObj()


                        objAttEmployee.EmployeeId = varDatasetatt.Tables(0).Rows(blm).Item("EmployeeId").ToString
                        objAttEmployee.EmployeeCode = varDatasetatt.Tables(0).Rows(blm).Item("EmployeeCode").ToString
                        objAttEmployee.EmployeeName = varDatasetatt.Tables(0).Rows(blm).Item("EmployeeName").ToString

                        records.Add(objAttEmployee)
                    Next

                End If


            Else
                Dim js22 As New System.Web.Script.Serialization.JavaScriptSerializer
                Return js22.Serialize(records)
            End If

        Catch ex As Exception
            Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
            Return js2.Serialize(records)
        End Try
        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
        Return js.Serialize(records)
    End Function
    ''' <summary>
    ''' Fills varDatasetatt with one row per leave type and adds ActualLeaves, Year, LeaveTaken and
    ''' LeaveBalance for EmployeeId in LeaveYear. The allowance comes from the stored summary when
    ''' one exists for that type, otherwise from the type's YearlyLimit filtered by gender. Leave
    ''' taken is summed from that year's entries, and the balance is allowance minus taken.
    ''' </summary>
    Private Sub GetLeaveTypeDetails(ByVal EmployeeId As String, ByVal LeaveYear As String, ByVal Gender As String, ByRef varDatasetatt As DataSet, ByRef objError As ErrorObj)

        Dim strFilterExpression = "EmployeeId=" & EmployeeId

        Dim dv As New DataView
        Dim i As Integer
        objError = New ErrorObj

        MobileServiceManagement.GetLeaveTypes(dv, objError)
        ' The four columns are added to the table behind the leave-type view with no type given,
        ' so they hold strings. The later CDbl calls convert them back to numbers for the
        ' subtraction.
        dv.Table.Columns.Add("ActualLeaves")
        dv.Table.Columns.Add("Year")
        dv.Table.Columns.Add("LeaveTaken")
        dv.Table.Columns.Add("LeaveBalance")

        Dim dvLeaveSummary As New DataView
        MobileServiceManagement.GetEmployeeLeaveSummary(EmployeeId, LeaveYear, dvLeaveSummary, objError, "")

        ' When the employee has a stored summary, each leave type looks for its LeaveTypeId there.
        ' A match copies AllowedLeaves; a type with no match falls back to the gender rule below.
        If dvLeaveSummary.Count > 0 Then
            i = 0
            While dv.Count <> i
                Dim j As Integer = 0
                While dvLeaveSummary.Count <> j
                    ' Row values are compared as late-bound objects. The inner loop stops at the
                    ' first summary row with the same type id.
                    If dv.Item(i)("LeaveTypeId") = dvLeaveSummary.Item(j)("LeaveTypeId") Then
                        dv.Item(i)("ActualLeaves") = dvLeaveSummary.Item(j)("AllowedLeaves")
                        dv.Item(i)("Year") = LeaveYear
                        Exit While
                    End If
                    j += 1
                End While

                ' j equal to the summary count means the inner loop finished without a match for
                ' this leave type.
                If dvLeaveSummary.Count = j Then
                    ' The type's YearlyLimit applies when its Gender equals the employee's or is
                    ' "All". Otherwise the allowance is 0, so for example a female-only type gives
                    ' a male employee 0 allowed days. Or evaluates both sides, unlike OrElse.
                    If Gender = dv.Item(i)("Gender") Or dv.Item(i)("Gender") = "All" Then
                        dv.Item(i)("ActualLeaves") = dv.Item(i)("YearlyLimit")
                        dv.Item(i)("Year") = LeaveYear
                    Else
                        dv.Item(i)("ActualLeaves") = 0
                        dv.Item(i)("Year") = LeaveYear
                    End If
                End If
                i += 1
            End While

        Else
            ' Without any stored summary, every leave type gets its allowance from the same gender
            ' rule.
            i = 0
            While dv.Count <> i
                If Gender = dv.Item(i)("Gender") Or dv.Item(i)("Gender") = "All" Then
                    dv.Item(i)("ActualLeaves") = dv.Item(i)("YearlyLimit")
                    dv.Item(i)("Year") = LeaveYear
                Else
                    dv.Item(i)("ActualLeaves") = 0
                    dv.Item(i)("Year") = LeaveYear
                End If
                i += 1
            End While
        End If


        Dim dvLeaveEntry As New DataView
        Dim lCount As Integer
        ' Loads the employee's leave entries for LeaveYear. These rows supply the dates and
        ' duration status summed into LeaveTaken.
        MobileServiceManagement.GetLeaveSummary(EmployeeId, LeaveYear, dvLeaveEntry, objError)


        lCount = 0
        If dvLeaveEntry.Count > 0 Then


            ' For each leave type, every entry of that type adds its inclusive day count scaled by
            ' status. For example, a FullDay entry over three days adds 3, a one-day HalfDay adds
            ' 0.5, a QuarterDay adds 0.25 and a 3/4Day adds 0.75.
            While dv.Count <> lCount
                Dim j As Integer
                j = 0
                Dim LeaveTaken As Double = 0
                While dvLeaveEntry.Count <> j
                    If dv.Item(lCount)("LeaveTypeId") = dvLeaveEntry.Item(j)("LeaveTypeId") Then


                        If dvLeaveEntry.Item(j)("LeaveStatus") = "HalfDay" Then
                            ' DateDiff counts whole days between the dates, Abs makes the order of
                            ' the dates irrelevant, and +1 makes the span inclusive. Half-day
                            ' entries then halve that count.
                            LeaveTaken = LeaveTaken + ((Math.Abs(DateDiff(DateInterval.Day, CDate(dvLeaveEntry.Item(j)("FromDate")), CDate(dvLeaveEntry.Item(j)("ToDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1) / 2)
                        ElseIf dvLeaveEntry.Item(j)("LeaveStatus") = "QuarterDay" Then
                            LeaveTaken = LeaveTaken + ((Math.Abs(DateDiff(DateInterval.Day, CDate(dvLeaveEntry.Item(j)("FromDate")), CDate(dvLeaveEntry.Item(j)("ToDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1) / 4)
                        ElseIf dvLeaveEntry.Item(j)("LeaveStatus") = "3/4Day" Then
                            LeaveTaken = LeaveTaken + ((Math.Abs(DateDiff(DateInterval.Day, CDate(dvLeaveEntry.Item(j)("FromDate")), CDate(dvLeaveEntry.Item(j)("ToDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1) * 0.75)
                        Else

                            ' Any status other than the three partial ones, including "FullDay",
                            ' counts every day of the span in full.
                            LeaveTaken = LeaveTaken + (Math.Abs(DateDiff(DateInterval.Day, CDate(dvLeaveEntry.Item(j)("FromDate")), CDate(dvLeaveEntry.Item(j)("ToDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1)
                        End If

                    End If
                    j += 1
                End While

                ' Stored even when 0, so every leave type row carries a LeaveTaken value for the
                ' balance step.
                dv.Item(lCount)("LeaveTaken") = LeaveTaken
                lCount += 1
            End While


        Else
            ' With no entries at all, every type gets LeaveTaken 0 and its balance equals its
            ' allowance.
            While dv.Count <> lCount
                dv.Item(lCount)("LeaveTaken") = 0
                lCount += 1
            End While
        End If

        Dim c As Integer

        c = 0
        While dv.Count <> c
            ' Balance is allowance minus taken, turned back into text. For example, 12 allowed and
            ' 3.5 taken gives "8.5", with the decimal separator of the current culture.
            dv.Item(c)("LeaveBalance") = CStr(CDbl(dv.Item(c)("ActualLeaves")) - CDbl(dv.Item(c)("LeaveTaken")))
            c += 1
        End While

        ' Adds a copy of the view's rows to the caller's DataSet. A fresh DataSet makes it
        ' Tables(0), which is the table the callers read.
        varDatasetatt.Tables.Add(dv.ToTable())


    End Sub

    ''' <summary>
    ''' Returns a JSON array of id and name for the heads of the caller's own department who accept
    ''' notifications. The app offers these as mail recipients when applying for leave or OD.
    ''' </summary>
    <WebMethod()> _
    Public Function GetDepartmentHeads(ByVal LoginName As String) As String
        Dim records As New List(Of EmployeeObj)

        Try
            Dim flag As Boolean = False
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmpId As String = ""
            Dim Gender As String = ""
            Dim objEmployee As New Employee

            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmpId = ""
            Gender = ""
            Try
                EmpId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString
                Gender = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("Gender").ToString

                objEmployee.EmployeeId = EmpId
                objEmployee.CompanyId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("CompanyId").ToString
                ' Uses the caller's single DepartmentId column, not the department list used
                ' elsewhere, so only heads of the caller's own department are returned.
                objEmployee.DepartmentId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("DepartmentId").ToString
            Catch ex As Exception

            End Try

            If EmpId <> "" Then

                Dim HeadEmployee As New ArrayList

                objError = New ErrorObj
                Dim filterExp As String = ""
                filterExp = ""
                ' Both company and department are part of the filter, because department ids alone
                ' may repeat across companies.
                filterExp = " CompanyId=" & objEmployee.CompanyId & " and DepartmentId=" & objEmployee.DepartmentId
                MobileServiceManagement.GetDepartmentHeadListByDepartmentId(HeadEmployee, filterExp, objError)

                For Each rlist As RecordList In HeadEmployee

                    Dim tmpEmployee As Employee
                    tmpEmployee = New Employee
                    objError = New ErrorObj
                    tmpEmployee.EmployeeId = rlist.Id
                    ' Loads each head's full record, since only that record carries the
                    ' notification setting.
                    EmployeeManagement.GetEmployeeDetailsById(tmpEmployee, objError)

                    ' Only heads whose setting reads "-1" are listed. Any other value leaves the
                    ' head out of the reply.
                    If tmpEmployee.IsRecieveNotification = "-1" Then
                        Dim objAttEmployee As New EmployeeObj()
                        objAttEmployee.EmployeeId = rlist.Id
                        objAttEmployee.EmployeeName = rlist.Name
                        records.Add(objAttEmployee)
                    End If

                Next

            Else
                Dim js22 As New System.Web.Script.Serialization.JavaScriptSerializer
                Return js22.Serialize(records)
            End If

        Catch ex As Exception
            Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
            Return js2.Serialize(records)
        End Try
        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
        Return js.Serialize(records)
    End Function
    ''' <summary>
    ''' Creates a pending leave entry for EmployeeId, which may be the caller or someone the
    ''' caller's departments cover, and optionally mails the chosen department heads. Replies are a
    ''' success text, an error message from the data layer, the insufficient-balance text, the mail
    ''' result, "Fail" when access is denied or anything throws, or the unknown-login text.
    ''' </summary>
    <WebMethod()> _
    Public Function ApplyEmployeeLeave(ByVal LoginName As String, ByVal EmployeeId As String, ByVal FromDate As String, ByVal ToDate As String, ByVal LeaveTypeId As String, ByVal LeaveDurationStatus As String, ByVal Remarks As String, ByVal LeaveTypeName As String, ByVal DepartmentHeads As String) As String

        Try
            Dim flag As Boolean = False
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmpId As String = ""
            Dim Gender As String = ""
            Dim objEmployee As New Employee

            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmpId = ""
            Gender = ""
            Try
                EmpId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString
                Gender = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("Gender").ToString

                objEmployee.EmployeeId = EmpId
                objEmployee.CompanyId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("CompanyId").ToString
                objEmployee.EmployeeName = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeName").ToString
                objEmployee.Gender = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("Gender").ToString
                objEmployee.EmployeeCode = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeCode").ToString

                objError = New ErrorObj
                MobileServiceManagement.GetEmployeeDepartmentsList(objEmployee, objError)

            Catch ex As Exception

            End Try
            If EmpId <> "" Then

                objError = New ErrorObj
                Dim objLeaveEntry As New LeaveEntry

                Dim leaveEmployeeList As New ArrayList
                objLeaveEntry.LeaveEntryId = 0
                Dim dtFromDate As String = ""
                Dim dtToDate As String = ""
                ' Formatting to yyyy-MM-dd and parsing again drops any time part from the incoming
                ' dates, so the entry covers whole days.
                dtFromDate = CDate(FromDate).ToString("yyyy-MM-dd")
                dtToDate = CDate(ToDate).ToString("yyyy-MM-dd")
                objLeaveEntry.FromDate = CDate(dtFromDate)
                objLeaveEntry.ToDate = CDate(dtToDate)
                ' Single quotes are doubled before storing. The unescaped Remarks are still used
                ' for the mail body further down.
                objLeaveEntry.Remarks = Remarks.Replace("'", "''")
                objLeaveEntry.IsApproved = 0
                objLeaveEntry.LeaveTypeId = LeaveTypeId
                objLeaveEntry.ApprovedBy = ""

                ' FullDay keeps the requested ToDate. Each partial-day status sets ToDate to
                ' FromDate, so a partial leave always covers one day. Any other value leaves
                ' LeaveStatus unset and ToDate as parsed.
                If LeaveDurationStatus = "FullDay" Then
                    objLeaveEntry.LeaveStatus = "FullDay"
                    objLeaveEntry.ToDate = dtToDate


                ElseIf LeaveDurationStatus = "3/4Day" Then
                    objLeaveEntry.LeaveStatus = "3/4Day"
                    objLeaveEntry.ToDate = dtFromDate
                ElseIf LeaveDurationStatus = "HalfDay" Then
                    objLeaveEntry.LeaveStatus = "HalfDay"
                    objLeaveEntry.ToDate = dtFromDate
                ElseIf LeaveDurationStatus = "QuarterDay" Then
                    objLeaveEntry.LeaveStatus = "QuarterDay"
                    objLeaveEntry.ToDate = dtFromDate
                End If
                Dim arr As New ArrayList
                ' The entry targets only the requested EmployeeId, so the access check below
                ' decides whether the caller may file it.
                arr.Add(EmployeeId)
                objLeaveEntry.EmployeeList = arr

                objLeaveEntry.LastModifiedBy = objEmployee.EmployeeName

                ' Runs after the entry is built but before anything is written. AllowSelf True
                ' lets employees file their own leave.
                If Not CanAccessEmployee(LoginName, EmployeeId, True) Then
                    Return "Fail"
                End If

                ' LeaveEntryId was set to 0 above and is not changed, so this method always adds a
                ' new entry here.
                If objLeaveEntry.LeaveEntryId = 0 Then


                    MobileServiceManagement.AddLeaveEntry(objLeaveEntry, leaveEmployeeList, objError)

                    ' A non-empty message from the data layer goes back to the app as the reply,
                    ' and no mail is sent.
                    If objError.Message <> "" Then
                        Return objError.Message
                    End If

                    ' AddLeaveEntry fills this list with the employees it could not book. Any
                    ' entry in it is reported as insufficient balance, and no mail is sent.
                    If leaveEmployeeList.Count > 0 Then
                        Return "No sufficient balance to apply leave."
                    End If
                    ' DepartmentHeads is a comma-separated list of "code:..." items. The entry is
                    ' already saved at this point, so a non-empty mail result is returned as the
                    ' reply even though the leave was recorded.
                    If DepartmentHeads <> "" Then
                        Dim retMessage As String
                        retMessage = SendLeaveMailToDepartmentHead(objLeaveEntry, FromDate, ToDate, LeaveTypeId, LeaveTypeName, objEmployee.EmployeeId, objEmployee.EmployeeCode, objEmployee.EmployeeName, objEmployee.Gender, Remarks, DepartmentHeads)
                        If retMessage = "" Then
                            Return "Leave Request Submitted Successfully. "
                        Else
                            Return retMessage
                        End If
                    Else
                        Return "Leave Request Submitted Successfully. "
                    End If

                End If

            Else
                Return "Logged in employee not exists in DB."
            End If

        Catch ex As Exception
            Return "Fail"
        End Try
        Return "Success"
    End Function
    ''' <summary>
    ''' Deletes one leave entry by id after checking that the caller may act on the entry's owner,
    ''' including their own entries. It returns the data layer's error message, "Fail" or a success
    ''' text.
    ''' </summary>
    <WebMethod()> _
    Public Function DeleteLeaveEntry(ByVal LoginName As String, ByVal LeaveEntryId As String) As String
        Dim objError As New ErrorObj


        Dim leaveEntryIdList As ArrayList
        leaveEntryIdList = New ArrayList()
        Dim leaveid As Integer
        ' The string id is converted to Integer implicitly. Non-numeric text throws here, before
        ' any lookup, and this method has no Try around it.
        leaveid = LeaveEntryId
        leaveEntryIdList.Add(leaveid)

        Dim dsLeave As New DataSet
        ' Loads the entry first so that its EmployeeId, not a value supplied by the app, is what
        ' the access check uses.
        MobileServiceManagement.GetLeaveEntries(LoginName, " LeaveEntryId=" & leaveid, dsLeave, New ErrorObj)
        ' An id that matches no entry also returns "Fail", so the app cannot tell a missing entry
        ' from a denied one.
        If dsLeave.Tables.Count = 0 OrElse dsLeave.Tables(0).Rows.Count = 0 OrElse Not CanAccessEmployee(LoginName, dsLeave.Tables(0).Rows(0).Item("EmployeeId").ToString, True) Then
            Return "Fail"
        End If


        MobileServiceManagement.DeleteLeaveEntryById(leaveEntryIdList, objError)

        If objError.Message <> "" Then
            Return objError.Message
        End If

        Return "Leave Entry Deleted Successfully. "
    End Function
    ''' <summary>
    ''' Updates an existing leave entry's dates, type, status, remarks and approval, then mails the
    ''' employee a notice. Approving requires department access to another employee, which means no
    ''' self-approval. Saving without approval needs no access check. The reply is the data layer's
    ''' message, "Fail", the unknown-login text, or "Leave Entry Updated Successfully. ".
    ''' </summary>
    <WebMethod()> _
    Public Function UpdateEmployeeLeave(ByVal LoginName As String, ByVal EmployeeId As String, ByVal FromDate As String, ByVal ToDate As String, ByVal LeaveTypeId As String, ByVal LeaveTypeName As String, ByVal LeaveDurationStatus As String, ByVal Remarks As String, ByVal IsApproved As Boolean, ByVal ApprovedBy As String, ByVal LeaveEntryId As String, ByVal PreviousApproved As Boolean, ByVal CreatedDate As String) As String


        Try
            Dim flag As Boolean = False
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmpId As String = ""
            Dim Gender As String = ""
            Dim objEmployee As New Employee
            Dim ApprovedNot As String = ""
            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmpId = ""
            Gender = ""
            Try
                EmpId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString
                Gender = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("Gender").ToString

                objEmployee.EmployeeId = EmpId
                objEmployee.CompanyId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("CompanyId").ToString
                objEmployee.EmployeeName = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeName").ToString


                objError = New ErrorObj
                MobileServiceManagement.GetEmployeeDepartmentsList(objEmployee, objError)


            Catch ex As Exception

            End Try

            If EmpId <> "" Then

                objError = New ErrorObj
                Dim objLeaveEntry As New LeaveEntry
                objLeaveEntry.LeaveEntryId = 0
                Dim dtFromDate As String = ""
                Dim dtToDate As String = ""
                dtFromDate = CDate(FromDate).ToString("yyyy-MM-dd")
                dtToDate = CDate(ToDate).ToString("yyyy-MM-dd")

                ' The string id is converted to Integer. A value of 0 or less skips the update
                ' block and falls through to the final "Success" reply without writing anything.
                objLeaveEntry.LeaveEntryId = LeaveEntryId
                objLeaveEntry.FromDate = CDate(dtFromDate)
                objLeaveEntry.ToDate = CDate(dtToDate)
                objLeaveEntry.Remarks = Remarks.Replace("'", "''")

                ' The check runs only for approvals, and AllowSelf False makes an approval of
                ' one's own leave return "Fail".
                If IsApproved AndAlso Not CanAccessEmployee(LoginName, EmployeeId, False) Then
                    Return "Fail"
                End If

                ' -1 marks approved and 0 pending, the same values the list methods filter on.
                If IsApproved Then
                    objLeaveEntry.IsApproved = -1
                Else
                    objLeaveEntry.IsApproved = 0
                End If


                objLeaveEntry.LeaveTypeId = LeaveTypeId

                objLeaveEntry.ApprovedBy = ""

                ' An approver name sent by the app is kept. Otherwise the caller's name is
                ' recorded. A non-approved entry always stores an empty ApprovedBy.
                If IsApproved Then
                    ApprovedNot = "Approved"
                    If ApprovedBy <> "" Then
                        objLeaveEntry.ApprovedBy = ApprovedBy
                    Else
                        objLeaveEntry.ApprovedBy = objEmployee.EmployeeName
                    End If

                Else

                    ApprovedNot = "Not Approved"
                    objLeaveEntry.ApprovedBy = ""
                End If
                ' Same duration handling as ApplyEmployeeLeave: partial-day statuses set ToDate to
                ' FromDate.
                If LeaveDurationStatus = "FullDay" Then
                    objLeaveEntry.LeaveStatus = "FullDay"
                    objLeaveEntry.ToDate = dtToDate


                ElseIf LeaveDurationStatus = "3/4Day" Then
                    objLeaveEntry.LeaveStatus = "3/4Day"
                    objLeaveEntry.ToDate = dtFromDate
                ElseIf LeaveDurationStatus = "HalfDay" Then
                    objLeaveEntry.LeaveStatus = "HalfDay"
                    objLeaveEntry.ToDate = dtFromDate
                ElseIf LeaveDurationStatus = "QuarterDay" Then
                    objLeaveEntry.LeaveStatus = "QuarterDay"
                    objLeaveEntry.ToDate = dtFromDate
                End If
                Dim arr As New ArrayList
                arr.Add(EmployeeId)
                objLeaveEntry.EmployeeList = arr

                objLeaveEntry.LastModifiedBy = objEmployee.EmployeeName

                objLeaveEntry.EmployeeId = EmployeeId

                If objLeaveEntry.LeaveEntryId > 0 Then

                    MobileServiceManagement.UpdateLeaveEntryById(objLeaveEntry, objError)

                    If objError.Message <> "" Then
                        Return objError.Message
                    End If


                    ' The creation time from the app is reformatted for the mail only. Text that
                    ' does not parse gives an empty "Date Applied" value instead of failing the
                    ' update.
                    Dim createddatestr As String = ""
                    Try
                        createddatestr = CDate(CreatedDate).ToString("yyyy-MM-dd HH:mm")
                    Catch ex As Exception
                        createddatestr = ""
                    End Try

                    ' This decides the mail's status word. Pending to approved gives "Approved",
                    ' approved to pending gives "cancel", pending to pending gives "Not Approved",
                    ' and approved to approved keeps the "Approved" set earlier.
                    If PreviousApproved <> IsApproved Then
                        ApprovedNot = "cancel"
                        If IsApproved Then
                            ApprovedNot = "Approved"
                        End If

                    ElseIf PreviousApproved = IsApproved And IsApproved = False Then
                        ApprovedNot = "Not Approved"
                    End If

                    ' Runs after the database update, so the entry keeps an empty ApprovedBy while
                    ' the mail names the caller under "Not Approved By" or "Cancelled By".
                    If objLeaveEntry.ApprovedBy = "" Then
                        objLeaveEntry.ApprovedBy = objEmployee.EmployeeName
                    End If

                    Dim objEmployeeDetail As New Employee
                    Dim objErrorEmp As New ErrorObj
                    objEmployeeDetail.EmployeeId = EmployeeId
                    ' Loads the employee's record so that the mail shows the employee's name
                    ' rather than the approver's.
                    EmployeeManagement.GetEmployeeDetailsById(objEmployeeDetail, objErrorEmp)

                    ' Inclusive day count from the raw request dates. For example, the 5th to the
                    ' 7th gives 3. This uses the requested ToDate even when a partial-day status
                    ' set the stored ToDate to FromDate.
                    Dim NoOfDays As Integer = DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1


                    Dim Template As String = GenerateLeaveTemplates(objEmployeeDetail.EmployeeName, LeaveTypeName, ApprovedNot, createddatestr, FromDate, NoOfDays, Remarks, objLeaveEntry.ApprovedBy, ToDate, objLeaveEntry.LeaveStatus)

                    ' EmployeeId is converted to Integer for the mail helper. The same approval
                    ' pair picks the subject word there.
                    SendLeaveMailToEmployee(EmployeeId, Template, IsApproved, PreviousApproved)

                    Return "Leave Entry Updated Successfully. "
                End If
            Else
                Return "Logged in employee not exists in DB."
            End If

        Catch ex As Exception
            Return "Fail"
        End Try
        Return "Success"

    End Function
    ''' <summary>
    ''' Builds one HTML body and subject for a leave request, then mails each listed department head
    ''' whose code resolves to an employee with an email address. The return value is the result of
    ''' the last send made, or "" if nothing was sent. ApplyEmployeeLeave treats "" as success.
    ''' </summary>
    Public Function SendLeaveMailToDepartmentHead(ByVal objLeaveEntry As LeaveEntry, ByVal FromDateVal As String, ByVal ToDateVal As String, ByVal LeaveTypeId As String, ByVal LeaveTypeName As String, ByVal EmployeeId As String, ByVal EmployeeCode As String, ByVal EmployeeName As String, ByVal Gender As String, ByVal Remarks As String, ByVal DepartmentHeads As String) As String

        Dim ReturnMessage As String = ""

        Dim FromDate As String = FromDateVal
        Dim ToDate As String = ToDateVal
        ' The subject uses the dates exactly as the app sent them. The OD subject, by contrast,
        ' reformats them as dd-MMM-yyyy.
        Dim MailSubject As String = LeaveTypeName & " Leave Applied By Employee '" & EmployeeCode & ":" & EmployeeName & "' from " & FromDate & " To " & ToDate
        Dim Template As String = GenerateMailBodyContentForLeave(objLeaveEntry, EmployeeId, EmployeeCode, Gender, EmployeeName, LeaveTypeId, Remarks)

        ' The body is built once. Every head receives the same text with this approval hint
        ' appended.
        Template = Template & "<br />To Approve the Leave of <b>" & EmployeeName & "</b> , use Attendance Portal Link/MobileApp.<br />"
        Dim MailBCC As String = ""
        Dim MailSent As String = ""

        ' For example, "E10:x,E11:y" gives two items, and only the part before each ':' is used as
        ' an employee code.
        Dim allhead() As String = DepartmentHeads.Split(",")
        Dim jjjj As Integer
        If (allhead.Length > 0) Then

            For jjjj = 0 To allhead.Length - 1
                Dim singlehead As String = allhead(jjjj).ToString
                Dim sinleheadarry() As String = singlehead.Split(":")
                MailBCC = ""
                ' Despite its name, MailBCC holds the HTML body here. The recipient is the head's
                ' own email address passed as the first argument.
                MailBCC = Template
                Dim AttendanceUrl As String = "Attendance URL address"
                Dim objError As ErrorObj
                MailBCC = MailBCC

                Dim objEmp As New Employee
                objError = New ErrorObj
                objEmp.EmployeeCode = sinleheadarry(0).ToString
                EmployeeManagement.GetEmployeeotherDetailsByCode(objEmp, objError)

                ' A head is skipped when the lookup reports an error or finds no email. And
                ' evaluates both sides either way.
                If objError.Message = "" And objEmp.Email <> "" Then
                    ' MailSent is overwritten on each send, so only the last head's result reaches
                    ' the caller.
                    MailSent = MailManagement.Sendmail(objEmp.Email, MailSubject, MailBCC, True, False)
                End If
            Next

        End If

        Return MailSent
    End Function
    ''' <summary>
    ''' Builds the HTML leave application sent to department heads: applicant, leave type with full
    ''' and short names plus the duration status, dates, remarks, and a nested summary table of
    ''' allowed and taken leave per type for the current calendar year.
    ''' </summary>
    Public Function GenerateMailBodyContentForLeave(ByVal objLeaveEntry As LeaveEntry, ByVal EmployeeId As String, ByVal EmployeeCode As String, ByVal Gender As String, ByVal EmployeeName As String, ByVal LeaveTypeId As String, ByVal Remarks As String) As String

        Dim dt As DataTable
        Dim MailBody As String = "<table cellpadding='0' cellspacing='0' style='border-right: #CCCCCC thin solid; border-top: #CCCCCC thin solid; border-left: #CCCCCC thin solid; border-bottom: #CCCCCC thin solid;font-family:Verdana; font-size: 13px;'>"
        MailBody = MailBody & "<tr>"
        MailBody = MailBody & "<td colspan='2' align='center'  style=' border-bottom: #CCCCCC thin solid; font-family:Verdana; font-size: 15px;background-color: #365167;color: White;'>&nbsp;<b>Leave Application </b>"
        MailBody = MailBody & "</td>"
        MailBody = MailBody & " </tr>"
        MailBody = MailBody & " <tr>"
        MailBody = MailBody & " <td align='right' style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' ><b>&nbsp;&nbsp;From:&nbsp;&nbsp;</b>"
        MailBody = MailBody & " </td>"
        MailBody = MailBody & " <td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        MailBody = MailBody & "&nbsp;&nbsp;" & EmployeeCode & ":" & EmployeeName
        MailBody = MailBody & "</td></tr>"
        MailBody = MailBody & "<tr>"
        MailBody = MailBody & " <td align='right'  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' >"
        MailBody = MailBody & "<b>&nbsp;&nbsp; Leave Applied:&nbsp;&nbsp;</b> "
        MailBody = MailBody & " </td>"
        MailBody = MailBody & "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        Dim objLeaveType As New LeaveType
        objLeaveType.LeaveTypeId = LeaveTypeId
        Dim objErrorLeaveType As New ErrorObj
        ' Loads the leave type by id so the mail can show both its full and short names.
        LeaveTypeManagement.GetLeaveTypeDetailsById(objLeaveType, objErrorLeaveType)
        MailBody = MailBody & " &nbsp;&nbsp;" & objLeaveType.LeaveTypeFName & "(" & objLeaveType.LeaveTypeSName & ")&nbsp;" & objLeaveEntry.LeaveStatus

        MailBody = MailBody & "</td> </tr>"
        MailBody = MailBody & "<tr>"
        MailBody = MailBody & "<td align='right'  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' ><b>&nbsp;&nbsp;From Date:&nbsp;&nbsp;</b>"
        MailBody = MailBody & " </td>"
        MailBody = MailBody & "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        MailBody = MailBody & "&nbsp;&nbsp;" & objLeaveEntry.FromDate.ToString("dd-MMM-yyyy")
        MailBody = MailBody & " </td></tr>"
        MailBody = MailBody & " <tr>"
        MailBody = MailBody & "<td align='right'  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' ><b>&nbsp;&nbsp;To Date:&nbsp;&nbsp;</b>"
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "   <td style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        MailBody = MailBody & " &nbsp;&nbsp;" & objLeaveEntry.ToDate.ToString("dd-MMM-yyyy")
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "  </tr>"
        MailBody = MailBody & " <tr>"
        MailBody = MailBody & "<td align='right'  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' > <b>&nbsp;&nbsp;Remarks:&nbsp;&nbsp;</b>"
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        MailBody = MailBody & " &nbsp;&nbsp;" & Remarks
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "  </tr>"
        MailBody = MailBody & " <tr>"
        MailBody = MailBody & "<td colspan='2' align='center'  style=' border-top: #CCCCCC thin solid; border-bottom: #CCCCCC thin solid; background-color: #365167; font-family:Verdana; font-size: 15px;color: White;'> &nbsp;<strong>Leave Summary </strong>"
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & " </tr>"
        MailBody = MailBody & " <tr>"
        MailBody = MailBody & "<td colspan='2'  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;' >"
        MailBody = MailBody & "  <table  cellpadding='0' cellspacing='0' >"
        MailBody = MailBody & " <tr>"
        MailBody = MailBody & "<th   style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' ' >&nbsp;&nbsp;&nbsp;Leave Type&nbsp;&nbsp;&nbsp;</th>"
        MailBody = MailBody & "<th style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4; ' >&nbsp;&nbsp;&nbsp;Allowed Leave&nbsp;&nbsp;&nbsp;</th>"
        MailBody = MailBody & "<th style='  border-bottom: #CCCCCC 1px solid;width:360px;background-color: #cbe0f4;' >&nbsp;&nbsp;&nbsp;Leave Taken</th>"
        MailBody = MailBody & "</tr>"

        Dim InInt As Integer

        Dim empDs As New DataSet
        Dim objError As ErrorObj

        objError = New ErrorObj

        ' The summary uses the current calendar year and the EmployeeId given, which
        ' ApplyEmployeeLeave supplies as the caller's id. The Gender passed applies the same
        ' allowance rule as the balance method.
        GetLeaveTypeDetails(EmployeeId, Now.Year.ToString(), Gender, empDs, objError)
        dt = empDs.Tables(0)
        ' One row per leave type from GetLeaveTypeDetails, showing its allowance and the leave
        ' taken so far.
        For InInt = 0 To dt.Rows.Count - 1
            MailBody = MailBody & " <tr>"
            MailBody = MailBody & "<td style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;' >&nbsp;&nbsp;" & dt.Rows(InInt).Item("LeaveTypeSName").ToString & "&nbsp;&nbsp;</td>"
            MailBody = MailBody & "<td   style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; ' >&nbsp;&nbsp;" & dt.Rows(InInt).Item("ActualLeaves").ToString & "&nbsp;&nbsp;</td>"
            MailBody = MailBody & "<td   style='  border-bottom: #CCCCCC 1px solid;width:360px' >&nbsp;&nbsp;" & dt.Rows(InInt).Item("LeaveTaken").ToString & "&nbsp;&nbsp;</td>"
            MailBody = MailBody & "</tr>"
        Next
        MailBody = MailBody & "</table>"
        MailBody = MailBody & " </td>"
        MailBody = MailBody & " </tr>"
        MailBody = MailBody & "</table>"
        Return MailBody
    End Function
    ''' <summary>
    ''' Builds the HTML notice mailed to an employee after a leave update. The employee's name heads
    ''' the table, followed by rows for type, status, date applied, dates, duration status, the
    ''' remarks and the approver line.
    ''' </summary>
    Public Function GenerateLeaveTemplates(ByVal EmpName As String, ByVal LeaveType As String, ByVal LeaveStatus As String, ByVal DateApplied As String, ByVal FromDate As String, ByVal Days As String, ByVal ApprovalRemarks As String, ByVal ApprovedBy As String, ByVal ToDate As String, ByVal LeaveAppliedFor As String) As String
        Dim SelfTable As String = ""
        SelfTable = SelfTable & "<table cellspacing='0' cellpadding='0' style='border-left: #999999 thin solid; border-right: #999999 thin solid; '>"
        SelfTable = SelfTable & "<tr style='background-color:#80C0FF;'>"
        SelfTable = SelfTable & "<td colspan='3' align='center' style='height: 26px'>"
        SelfTable = SelfTable & "&nbsp; <strong>" & EmpName & "</strong></td>"
        SelfTable = SelfTable & "</tr>"
        SelfTable = SelfTable & "<tr>"
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	 height: 26px;'><b>Leave Type:&nbsp;</b>" & LeaveType & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	 height: 26px;'><b>LeaveStatus:&nbsp;</b>" & LeaveStatus & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Date Applied:&nbsp;</b>" & DateApplied & "&nbsp;&nbsp;</td>"

        SelfTable = SelfTable & "</tr>"

        SelfTable = SelfTable & "<tr>"
        ' The request dates are reparsed and shown as dd-MMM-yyyy. The caller has already parsed
        ' the same strings successfully before reaching this point.
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>From Date:&nbsp;</b>" & CDate(FromDate).ToString("dd-MMM-yyyy") & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>To Date:&nbsp;</b>" & CDate(ToDate).ToString("dd-MMM-yyyy") & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Leave Applied:&nbsp;</b>" & LeaveAppliedFor & "</td>"
        SelfTable = SelfTable & "</tr>"

        SelfTable = SelfTable & "<tr>"
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Approval Remarks</b></td>"
        SelfTable = SelfTable & "<td colspan='2' style='width:350px;font-family: Verdana;font-size: 11px;color: #000000;'>" & ApprovalRemarks & "</td>"
        SelfTable = SelfTable & "</tr>"

        SelfTable = SelfTable & "<tr>"
        ' The label follows the status word from UpdateEmployeeLeave: "cancel" gives "Cancelled
        ' By", "Not Approved" gives "Not Approved By", and anything else gives "Approved by".
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>" & IIf(LeaveStatus = "cancel", "Cancelled By", IIf(LeaveStatus = "Not Approved", "Not Approved By", "Approved by")) & "</b></td>"
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'>" & ApprovedBy & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "</tr>"
        SelfTable = SelfTable & "<tr style='background-color:#80C0FF;'>"
        SelfTable = SelfTable & "<td colspan='3' align='center' style='height: 26px'>&nbsp; </td></tr>"
        SelfTable = SelfTable & "</table>"

        Return SelfTable
    End Function
    ''' <summary>
    ''' Mails the employee the prepared leave notice. The subject ends in "Not Approved" when the
    ''' entry stays pending, "Approved" when it is now approved, and "Cancelled" when it moved from
    ''' approved to pending. Errors from sending are swallowed, so the update reply does not depend
    ''' on the mail.
    ''' </summary>
    Public Sub SendLeaveMailToEmployee(ByVal EmployeeId As Integer, ByVal MailContent As String, ByVal IsApproved As Boolean, ByVal PreviousApproved As Boolean)
        Dim ApprovedStr As String = "Cancelled"
        If PreviousApproved = IsApproved And IsApproved = False Then
            ApprovedStr = "Not Approved"
        ElseIf (IsApproved) Then
            ApprovedStr = "Approved"
        End If
        Dim objEmployee As New Employee
        objEmployee.EmployeeId = EmployeeId

        Dim objError As New ErrorObj
        ' Loads the employee's contact details by id. The Email found here becomes the recipient.
        EmployeeManagement.GetEmployeeotherDetailsById(objEmployee, objError)
        Dim MailSubject As String = "Your leave request has been " & ApprovedStr

        Dim MailBCC As String = ""

        MailBCC = objEmployee.Email

        Try
            Dim MailSent As String = MailManagement.Sendmail(MailBCC, MailSubject, MailContent, True, False)
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Returns a JSON array of OD entries whose date span overlaps the requested range, for the
    ''' caller or the caller's departments. Each entry carries ids, type, dates, duration, two
    ''' begin/end time pairs, approval, remarks and creation time. It uses the same overlap,
    ''' department and status rules as GetEmployeeLeaveEntries.
    ''' </summary>
    <WebMethod()> _
    <ScriptMethod(ResponseFormat:=ResponseFormat.Json)> _
    Public Function GetEmployeeODEntries(ByVal LoginName As String, ByVal FromDate As String, ByVal ToDate As String, ByVal AccessType As String, ByVal ODStatus As String, ByVal EmployeeCode As String) As String
        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
        js.MaxJsonLength = Int32.MaxValue
        Dim records As New List(Of EmployeeObj)
        Try
            Dim flag As Boolean = False
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmployeeId As String = ""
            Dim objEmployee As New Employee

            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmployeeId = ""
            Try
                EmployeeId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString
                objEmployee.EmployeeId = EmployeeId
                objEmployee.CompanyId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("CompanyId").ToString
                objError = New ErrorObj
                MobileServiceManagement.GetEmployeeDepartmentsList(objEmployee, objError)
            Catch ex As Exception
            End Try
            Dim strfilterexp As String = ""

            If EmployeeId <> "" Then

                objError = New ErrorObj
                strfilterexp = ""
                strfilterexp = strfilterexp & " ((FromDate >= #" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "# and "
                strfilterexp = strfilterexp & " FromDate <= #" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "#) or "
                strfilterexp = strfilterexp & " (ToDate >= #" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "# and "
                strfilterexp = strfilterexp & " ToDate <= #" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "# ) or "
                strfilterexp = strfilterexp & " (FromDate <= #" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "# and "
                strfilterexp = strfilterexp & " ToDate >= #" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "# )) and "
                If AccessType = "self" Then
                    strfilterexp = strfilterexp & " EmployeeId='" & EmployeeId & "' and "
                Else

                    strfilterexp = strfilterexp & " CompanyId=" & objEmployee.CompanyId & " and "
                    Dim arrListMember As New ArrayList
                    arrListMember = objEmployee.EmployeeDepartmentList

                    strfilterexp = strfilterexp & " DepartmentId in("

                    For Each strID As Integer In arrListMember
                        strfilterexp = strfilterexp & strID & ","
                    Next

                    strfilterexp = strfilterexp.Remove(strfilterexp.LastIndexOf(",")) & ") and "

                    strfilterexp = strfilterexp & " EmployeeId<>" & EmployeeId & " and "

                    If EmployeeCode <> "" AndAlso EmployeeCode <> "All" Then
                        strfilterexp = strfilterexp & "  EmployeeCode Like '%" & EmployeeCode.Replace("'", "''") & "%' and  "
                    End If
                End If

                ' "All" adds nothing and "Approved" selects -1. Any other value selects pending
                ' (0) entries.
                If ODStatus <> "All" Then
                    If ODStatus = "Approved" Then
                        strfilterexp = strfilterexp & "  IsApproved= -1 and "
                    Else
                        strfilterexp = strfilterexp & "  IsApproved=0 and  "
                    End If
                End If

                ' Closes the chain of trailing " and"s with a clause every real OD entry
                ' satisfies.
                strfilterexp = strfilterexp & "  SpecialEntryId >0 "

                Dim varDatasetatt As New DataSet()
                MobileServiceManagement.GetODEntries(LoginName, strfilterexp, varDatasetatt, objError)
                Dim c As Integer
                If varDatasetatt.Tables(0).Rows.Count > 0 Then
                    For c = 0 To varDatasetatt.Tables(0).Rows.Count - 1

                        Dim objAttEmployee As New EmployeeObj()
                        objAttEmployee.EmployeeCode = varDatasetatt.Tables(0).Rows(c).Item("EmployeeCode").ToString
                        objAttEmployee.EmployeeName = varDatasetatt.Tables(0).Rows(c).Item("EmployeeName").ToString
                        objAttEmployee.SpecialEntryId = varDatasetatt.Tables(0).Rows(c).Item("SpecialEntryId").ToString
                        objAttEmployee.SpecialType = varDatasetatt.Tables(0).Rows(c).Item("SpecialType").ToString
                        objAttEmployee.EmployeeId = varDatasetatt.Tables(0).Rows(c).Item("EmployeeId").ToString
                        objAttEmployee.FromDate = Convert.ToDateTime(varDatasetatt.Tables(0).Rows(c).Item("Fromdate")).ToString("yyyy-MM-dd")
                        objAttEmployee.ToDate = Convert.ToDateTime(varDatasetatt.Tables(0).Rows(c).Item("Todate")).ToString("yyyy-MM-dd")
                        objAttEmployee.Duration = varDatasetatt.Tables(0).Rows(c).Item("Duration").ToString
                        ' Both time pairs are sent as stored text with no formatting. The app
                        ' sends BeginTime and EndTime back as text when updating.
                        objAttEmployee.BeginTime = varDatasetatt.Tables(0).Rows(c).Item("BeginTime").ToString
                        objAttEmployee.EndTime = varDatasetatt.Tables(0).Rows(c).Item("EndTime").ToString
                        objAttEmployee.BeginTime2 = varDatasetatt.Tables(0).Rows(c).Item("BeginTime2").ToString
                        objAttEmployee.EndTime2 = varDatasetatt.Tables(0).Rows(c).Item("EndTime2").ToString
                        objAttEmployee.IsApproved = varDatasetatt.Tables(0).Rows(c).Item("IsApproved").ToString
                        objAttEmployee.Remarks = varDatasetatt.Tables(0).Rows(c).Item("Remarks").ToString

                        objAttEmployee.CreatedDate = Convert.ToDateTime(varDatasetatt.Tables(0).Rows(c).Item("CreatedDate")).ToString("yyyy-MM-dd HH:mm:ss")

                        records.Add(objAttEmployee)
                    Next
                End If


            Else
                Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
                Return js2.Serialize(records)

            End If

        Catch ex As Exception
            Dim js2 As New System.Web.Script.Serialization.JavaScriptSerializer
            Return js2.Serialize(records)
        End Try
        Try

            Return js.Serialize(records)
        Catch ex As Exception
            Return "Maximum result length crossed."
        End Try

    End Function

    ''' <summary>
    ''' Creates a pending OD entry for EmployeeId with the given dates, times and duration, after
    ''' the same access check as leave, and optionally mails the chosen department heads. There is
    ''' no balance check. Data-layer errors come back with "::Error from Server" appended.
    ''' </summary>
    <WebMethod()> _
    Public Function ApplyEmployeeOD(ByVal LoginName As String, ByVal EmployeeId As String, ByVal FromDate As String, ByVal ToDate As String, ByVal BeginTime As String, ByVal EndTime As String, ByVal Duration As String, ByVal Remarks As String, ByVal DepartmentHeads As String) As String
        Try
            Dim flag As Boolean = False
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmpId As String = ""
            Dim Gender As String = ""
            Dim objEmployee As New Employee

            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmpId = ""
            Gender = ""
            Try
                EmpId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString
                Gender = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("Gender").ToString

                objEmployee.EmployeeId = EmpId
                objEmployee.CompanyId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("CompanyId").ToString
                objEmployee.EmployeeName = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeName").ToString
                objEmployee.Gender = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("Gender").ToString
                objEmployee.EmployeeCode = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeCode").ToString

                objError = New ErrorObj
                MobileServiceManagement.GetEmployeeDepartmentsList(objEmployee, objError)


            Catch ex As Exception

            End Try

            If EmpId <> "" Then

                objError = New ErrorObj
                Dim objSpecialLeaveEntry As New SpecialEntry
                Dim leaveEmployeeList As New ArrayList
                objSpecialLeaveEntry.SpecialEntryId = 0
                Dim dtFromDate As String = ""
                Dim dtToDate As String = ""
                ' As with leave, formatting and parsing again drops any time part, so the entry
                ' covers whole days. The time of day travels separately in BeginTime and EndTime.
                dtFromDate = CDate(FromDate).ToString("yyyy-MM-dd")
                dtToDate = CDate(ToDate).ToString("yyyy-MM-dd")
                objSpecialLeaveEntry.FromDate = CDate(dtFromDate)
                objSpecialLeaveEntry.ToDate = CDate(dtToDate)
                objSpecialLeaveEntry.Remarks = Remarks.Replace("'", "''")
                objSpecialLeaveEntry.IsApproved = 0
                objSpecialLeaveEntry.BeginTime = BeginTime
                objSpecialLeaveEntry.EndTime = EndTime
                objSpecialLeaveEntry.Duration = Duration
                ' The special type is fixed to "OD" for entries created by this method.
                objSpecialLeaveEntry.SpecialType = "OD"
                objSpecialLeaveEntry.EmployeeId = EmployeeId
                ' The employee list holds only the requested employee, matching the EmployeeId set
                ' on the entry.
                leaveEmployeeList.Add(objSpecialLeaveEntry.EmployeeId)
                objSpecialLeaveEntry.EmployeeList = leaveEmployeeList
                objSpecialLeaveEntry.LastModifiedBy = objEmployee.EmployeeName
                objSpecialLeaveEntry.ApprovedBy = ""
                ' AllowSelf True lets employees file their own OD. Another employee must be in one
                ' of the caller's departments.
                If Not CanAccessEmployee(LoginName, EmployeeId, True) Then
                    Return "Fail"
                End If
                ' SpecialEntryId was set to 0 above, so this method always adds a new entry here.
                If objSpecialLeaveEntry.SpecialEntryId = 0 Then
                    MobileServiceManagement.AddODEntry(objSpecialLeaveEntry, objError)

                    If objError.Message <> "" Then
                        Return objError.Message & "::Error from Server"
                    End If

                    If DepartmentHeads <> "" Then
                        Dim retMessage As String
                        ' The OD entry is already saved when this runs. A non-empty mail result
                        ' replaces the success text as the reply.
                        retMessage = SendODMailToDepartmentHead(FromDate, ToDate, BeginTime, EndTime, objEmployee.EmployeeId, objEmployee.EmployeeCode, objEmployee.EmployeeName, objEmployee.Gender, Remarks, DepartmentHeads)
                        If retMessage = "" Then
                            Return "OD Request Submitted Successfully. "
                        Else
                            Return retMessage
                        End If
                    Else
                        Return "OD Request Submitted Successfully. "
                    End If


                End If

            Else
                Return "Logged in employee not exists in DB."
            End If

        Catch ex As Exception
            Return "Fail"
        End Try
        Return "Success"

    End Function
    ''' <summary>
    ''' Deletes one OD entry by id after checking that the caller may act on the entry's owner,
    ''' including their own entries. It mirrors DeleteLeaveEntry.
    ''' </summary>
    <WebMethod()> _
    Public Function DeleteODEntry(ByVal LoginName As String, ByVal ODEntryId As String) As String
        Dim objError As New ErrorObj


        Dim leaveEntryIdList As ArrayList
        leaveEntryIdList = New ArrayList()
        Dim leaveid As Integer
        ' The string id is converted to Integer implicitly. Non-numeric text throws before the
        ' lookup.
        leaveid = ODEntryId
        leaveEntryIdList.Add(leaveid)

        Dim dsOD As New DataSet
        ' Loads the entry so that its stored EmployeeId, not one sent by the app, is used for the
        ' access check.
        MobileServiceManagement.GetODEntries(LoginName, " SpecialEntryId=" & leaveid, dsOD, New ErrorObj)
        If dsOD.Tables.Count = 0 OrElse dsOD.Tables(0).Rows.Count = 0 OrElse Not CanAccessEmployee(LoginName, dsOD.Tables(0).Rows(0).Item("EmployeeId").ToString, True) Then
            Return "Fail"
        End If


        MobileServiceManagement.DeleteODEntryById(leaveEntryIdList, objError)

        If objError.Message <> "" Then
            Return objError.Message
        End If

        Return "OD Entry Deleted Successfully. "
    End Function
    ''' <summary>
    ''' Updates an existing OD entry's dates, times, duration, remarks and approval, then mails the
    ''' employee a notice. It follows the same approval and access rules as UpdateEmployeeLeave,
    ''' including no self-approval.
    ''' </summary>
    <WebMethod()> _
    Public Function UpdateEmployeeOD(ByVal LoginName As String, ByVal EmployeeId As String, ByVal FromDate As String, ByVal ToDate As String, ByVal BeginTime As String, ByVal EndTime As String, ByVal Duration As String, ByVal Remarks As String, ByVal IsApproved As Boolean, ByVal ApprovedBy As String, ByVal ODEntryId As String, ByVal PreviousApproved As Boolean, ByVal CreatedDate As String) As String

        Try
            Dim flag As Boolean = False
            Dim objError As New ErrorObj
            Dim objdatsetEmployeeDetail As New DataSet
            Dim EmpId As String = ""
            Dim Gender As String = ""
            Dim objEmployee As New Employee

            MobileServiceManagement.GetEmployeesDetailsByLoginName(LoginName, objdatsetEmployeeDetail, objError)

            EmpId = ""
            Gender = ""
            Try
                EmpId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeId").ToString
                Gender = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("Gender").ToString

                objEmployee.EmployeeId = EmpId
                objEmployee.CompanyId = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("CompanyId").ToString
                objEmployee.EmployeeName = objdatsetEmployeeDetail.Tables(0).Rows(0).Item("EmployeeName").ToString

                objError = New ErrorObj
                MobileServiceManagement.GetEmployeeDepartmentsList(objEmployee, objError)


            Catch ex As Exception

            End Try
            Dim ApprovedNot As String = ""
            If EmpId <> "" Then

                objError = New ErrorObj
                Dim objSpecialLeaveEntry As New SpecialEntry
                objSpecialLeaveEntry.SpecialEntryId = 0
                Dim dtFromDate As String = ""
                Dim dtToDate As String = ""
                dtFromDate = CDate(FromDate).ToString("yyyy-MM-dd")
                dtToDate = CDate(ToDate).ToString("yyyy-MM-dd")
                ' The string id is converted to Integer. A value of 0 or less skips the update and
                ' ends in the final "Success" reply without writing.
                objSpecialLeaveEntry.SpecialEntryId = ODEntryId
                objSpecialLeaveEntry.FromDate = CDate(dtFromDate)
                objSpecialLeaveEntry.ToDate = CDate(dtToDate)
                objSpecialLeaveEntry.Remarks = Remarks.Replace("'", "''")

                ' Only approvals are checked, and AllowSelf False stops an approval of one's own
                ' OD.
                If IsApproved AndAlso Not CanAccessEmployee(LoginName, EmployeeId, False) Then
                    Return "Fail"
                End If

                If IsApproved Then
                    objSpecialLeaveEntry.IsApproved = -1
                Else
                    objSpecialLeaveEntry.IsApproved = 0
                End If
                objSpecialLeaveEntry.ApprovedBy = ""
                ' An approver name from the app is kept if given. Otherwise the caller's name is
                ' stored. Non-approved entries store an empty approver.
                If IsApproved Then
                    If ApprovedBy <> "" Then
                        objSpecialLeaveEntry.ApprovedBy = ApprovedBy
                    Else
                        objSpecialLeaveEntry.ApprovedBy = objEmployee.EmployeeName
                    End If
                Else

                    objSpecialLeaveEntry.ApprovedBy = ""
                End If

                objSpecialLeaveEntry.Duration = Duration
                objSpecialLeaveEntry.BeginTime = BeginTime
                objSpecialLeaveEntry.EndTime = EndTime
                objSpecialLeaveEntry.Duration = Duration
                objSpecialLeaveEntry.SpecialType = "OD"
                Dim arr As New ArrayList
                arr.Add(EmployeeId)
                objSpecialLeaveEntry.EmployeeList = arr
                objSpecialLeaveEntry.LastModifiedBy = objEmployee.EmployeeName
                objSpecialLeaveEntry.EmployeeId = EmployeeId

                ' Only a positive id reaches the update. The data layer's error message, if any,
                ' is returned as the reply.
                If objSpecialLeaveEntry.SpecialEntryId > 0 Then
                    MobileServiceManagement.UpdateODEntryById(objSpecialLeaveEntry, objError)

                    If objError.Message <> "" Then
                        Return objError.Message
                    End If


                    Dim createddatestr As String = ""
                    Try
                        createddatestr = CDate(CreatedDate).ToString("yyyy-MM-dd HH:mm")
                    Catch ex As Exception
                        createddatestr = ""
                    End Try

                    ' Same status-word rule as leave: pending to approved gives "Approved",
                    ' approved to pending gives "cancel", and pending to pending gives "Not
                    ' Approved".
                    If PreviousApproved <> IsApproved Then
                        ApprovedNot = "cancel"
                        If IsApproved Then
                            ApprovedNot = "Approved"
                        End If

                    ElseIf PreviousApproved = IsApproved And IsApproved = False Then
                        ApprovedNot = "Not Approved"
                    End If

                    ' Filled after the update, so the stored entry keeps an empty approver while
                    ' the mail names the caller.
                    If objSpecialLeaveEntry.ApprovedBy = "" Then
                        objSpecialLeaveEntry.ApprovedBy = objEmployee.EmployeeName
                    End If


                    Dim objEmployeeDetail As New Employee
                    Dim objErrorEmp As New ErrorObj
                    objEmployeeDetail.EmployeeId = EmployeeId
                    EmployeeManagement.GetEmployeeDetailsById(objEmployeeDetail, objErrorEmp)

                    Dim NoOfDays As Integer = DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1


                    ' The notice shows the employee's name from their own record, the request
                    ' dates, the stored begin and end times, and the approver.
                    Dim Template As String = GenerateODTemplates(objEmployeeDetail.EmployeeName, ApprovedNot, createddatestr, FromDate, objSpecialLeaveEntry.BeginTime, objSpecialLeaveEntry.EndTime, Remarks, objSpecialLeaveEntry.ApprovedBy, ToDate)

                    ' EmployeeId is converted to Integer. The approval pair picks the subject word
                    ' in the helper.
                    SendODMailToEmployee(EmployeeId, Template, IsApproved, PreviousApproved)
                    Return "OD Entry Updated Successfully. "
                End If
            Else
                Return "Logged in employee not exists in DB."
            End If

        Catch ex As Exception
            Return "Fail"
        End Try
        Return "Success"

    End Function
    ''' <summary>
    ''' Builds one subject and HTML body for an OD request and mails each listed head whose code
    ''' resolves to an employee with an email address. It returns the last send result, or "" when
    ''' nothing was sent, and ApplyEmployeeOD treats "" as success.
    ''' </summary>
    Public Function SendODMailToDepartmentHead(ByVal FromDateVal As String, ByVal ToDateVal As String, ByVal BeginTime As String, ByVal EndTime As String, ByVal EmployeeId As String, ByVal EmployeeCode As String, ByVal EmployeeName As String, ByVal Gender As String, ByVal Remarks As String, ByVal DepartmentHeads As String) As String

        Dim ReturnMessage As String = ""

        Dim FromDate As String = FromDateVal
        Dim ToDate As String = ToDateVal

        ' The subject reparses the request dates and shows them as dd-MMM-yyyy. Text that cannot
        ' be parsed throws, and ApplyEmployeeOD turns that into "Fail".
        Dim MailSubject As String = " OD Applied By Employee '" & EmployeeCode & ":" & EmployeeName & "' from " & CDate(FromDate).ToString("dd-MMM-yyyy") & " To " & CDate(ToDate).ToString("dd-MMM-yyyy")

        Dim Template As String = GenerateMailBodyContentForOD(FromDateVal, ToDateVal, BeginTime, EndTime, EmployeeId, EmployeeCode, Gender, EmployeeName, Remarks)


        Template = Template & "<br />To Approve the OD of <b>" & EmployeeName & "</b> , use Attendance Portal Link/MobileApp.<br />"
        Dim MailBCC As String = ""
        Dim MailSent As String = ""
        ' For example, "E10:x,E11:y" yields codes "E10" and "E11". Anything after ':' in an item
        ' is ignored.
        Dim allhead() As String = DepartmentHeads.Split(",")
        Dim jjjj As Integer
        If (allhead.Length > 0) Then

            For jjjj = 0 To allhead.Length - 1
                Dim singlehead As String = allhead(jjjj).ToString
                Dim sinleheadarry() As String = singlehead.Split(":")
                MailBCC = ""
                MailBCC = Template
                Dim AttendanceUrl As String = "Attendance URL address"
                Dim objError As ErrorObj
                MailBCC = MailBCC

                Dim objEmp As New Employee
                objError = New ErrorObj
                objEmp.EmployeeCode = sinleheadarry(0).ToString
                EmployeeManagement.GetEmployeeotherDetailsByCode(objEmp, objError)

                ' Heads whose lookup errors or who have no email address are skipped. MailSent
                ' keeps only the result of the last send made.
                If objError.Message = "" And objEmp.Email <> "" Then
                    MailSent = MailManagement.Sendmail(objEmp.Email, MailSubject, MailBCC, True, False)
                End If
            Next

        End If

        Return MailSent

    End Function

    ''' <summary>
    ''' Builds the HTML OD application sent to department heads: applicant, dates as dd-MMM-yyyy,
    ''' begin and end times, and remarks. Unlike the leave version it has no balance summary.
    ''' </summary>
    Public Function GenerateMailBodyContentForOD(ByVal FromDateVal As String, ByVal ToDateVal As String, ByVal BeginTime As String, ByVal EndTime As String, ByVal EmployeeId As String, ByVal EmployeeCode As String, ByVal Gender As String, ByVal EmployeeName As String, ByVal Remarks As String) As String

        Dim MailBody As String = "<table cellpadding='0' cellspacing='0' style='border-right: #CCCCCC thin solid; border-top: #CCCCCC thin solid; border-left: #CCCCCC thin solid; border-bottom: #CCCCCC thin solid;font-family:Verdana; font-size: 13px;'>"

        MailBody = MailBody & "<tr>"
        MailBody = MailBody & "<td colspan='2' align='center'  style=' border-bottom: #CCCCCC thin solid; background-color: #365167;color: White;'>&nbsp;<b>OD Application </b>"
        MailBody = MailBody & "</td>"
        MailBody = MailBody & " </tr>"
        MailBody = MailBody & " <tr>"
        MailBody = MailBody & " <td align='right' style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' ><b>&nbsp;&nbsp;From:&nbsp;&nbsp;</b>"
        MailBody = MailBody & " </td>"
        MailBody = MailBody & " <td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        MailBody = MailBody & "&nbsp;&nbsp;" & EmployeeCode & ":" & EmployeeName
        MailBody = MailBody & "</td></tr>"
        MailBody = MailBody & "<tr>"
        MailBody = MailBody & "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' ><b>&nbsp;&nbsp;From Date:&nbsp;&nbsp;</b>"
        MailBody = MailBody & " </td>"
        MailBody = MailBody & "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        MailBody = MailBody & "&nbsp;&nbsp;" & CDate(FromDateVal).ToString("dd-MMM-yyyy")
        MailBody = MailBody & " </td></tr>"
        MailBody = MailBody & " <tr>"
        MailBody = MailBody & "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' ><b>&nbsp;&nbsp;To Date:&nbsp;&nbsp;</b>"
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "   <td style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        MailBody = MailBody & " &nbsp;&nbsp;" & CDate(ToDateVal).ToString("dd-MMM-yyyy")
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "  </tr>"
        MailBody = MailBody & " <tr>"
        MailBody = MailBody & "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' > <b>&nbsp;&nbsp;Begin Time:&nbsp;&nbsp;</b>"
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        ' Times are shown on a 12-hour clock with AM/PM. For example, "14:30" appears as "02:30
        ' PM", while the employee notice uses the 24-hour form.
        MailBody = MailBody & " &nbsp;&nbsp;" & CDate(BeginTime).ToString("hh:mm tt")
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "  </tr>"
        MailBody = MailBody & " <tr>"
        MailBody = MailBody & "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' > <b>&nbsp;&nbsp;End Time:&nbsp;&nbsp;</b>"
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        MailBody = MailBody & " &nbsp;&nbsp;" & CDate(EndTime).ToString("hh:mm tt")
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "  </tr>"
        MailBody = MailBody & " <tr>"
        MailBody = MailBody & "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' > <b>&nbsp;&nbsp;Remarks:&nbsp;&nbsp;</b>"
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        MailBody = MailBody & " &nbsp;&nbsp;" & Remarks
        MailBody = MailBody & "   </td>"
        MailBody = MailBody & "  </tr>"
        MailBody = MailBody & "</table>"
        MailBody = MailBody & " </td>"
        MailBody = MailBody & " </tr>"
        MailBody = MailBody & "</table>"

        Return MailBody

    End Function

    ''' <summary>
    ''' Builds the HTML notice mailed to an employee after an OD update. The employee's name heads
    ''' the table, followed by the status word, date applied, dates, begin and end times in HH:mm,
    ''' remarks and the approver line.
    ''' </summary>
    Public Function GenerateODTemplates(ByVal EmpName As String, ByVal ODStatus As String, ByVal DateApplied As String, ByVal FromDate As String, ByVal BeginTime As String, ByVal EndTime As String, ByVal ApprovalRemarks As String, ByVal ApprovedBy As String, ByVal ToDate As String) As String
        Dim SelfTable As String = ""
        SelfTable = SelfTable & "<table cellspacing='0' cellpadding='0' style='border-left: #999999 thin solid; border-right: #999999 thin solid; '>"
        SelfTable = SelfTable & "<tr style='background-color:#80C0FF;'>"
        SelfTable = SelfTable & "<td colspan='3' align='center' style='height: 26px'>"
        SelfTable = SelfTable & "&nbsp; <strong>" & EmpName & "</strong></td>"
        SelfTable = SelfTable & "</tr>"
        SelfTable = SelfTable & "<tr>"
        SelfTable = SelfTable & "<td colspan='2' style='font-family: Verdana;font-size: 11px;color: #000000;	 height: 26px;'><b>OD Status:&nbsp;</b>" & ODStatus & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Date Applied:&nbsp;</b>" & DateApplied & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "</tr>"
        SelfTable = SelfTable & "<tr>"
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>From Date:&nbsp;</b>" & CDate(FromDate).ToString("dd-MMM-yyyy") & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "<td colspan='2' style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>To Date:&nbsp;</b>" & CDate(ToDate).ToString("dd-MMM-yyyy") & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "</tr>"
        SelfTable = SelfTable & "<tr>"
        ' 24-hour times here, for example "14:30". The heads' mail shows the same value as "02:30
        ' PM".
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Begin Time:&nbsp;</b>" & CDate(BeginTime).ToString("HH:mm") & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "<td colspan='2' style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>End Time:&nbsp;</b>" & CDate(EndTime).ToString("HH:mm") & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "</tr>"
        SelfTable = SelfTable & "<tr>"
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Approval Remarks</b></td>"
        SelfTable = SelfTable & "<td colspan='2' style='width:350px;font-family: Verdana;font-size: 11px;color: #000000;'>" & ApprovalRemarks & "</td>"
        SelfTable = SelfTable & "</tr>"
        SelfTable = SelfTable & "<tr>"
        ' The label follows the status word from UpdateEmployeeOD: "cancel" gives "Cancelled By",
        ' "Not Approved" gives "Not Approved By", and anything else gives "Approved by".
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>" & IIf(ODStatus = "cancel", "Cancelled By", IIf(ODStatus = "Not Approved", "Not Approved By", "Approved by")) & "</b></td>"
        SelfTable = SelfTable & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'>" & ApprovedBy & "&nbsp;&nbsp;</td>"
        SelfTable = SelfTable & "</tr>"
        SelfTable = SelfTable & "<tr style='background-color:#80C0FF;'>"
        SelfTable = SelfTable & "<td colspan='3' align='center' style='height: 26px'>&nbsp; </td></tr>"
        SelfTable = SelfTable & "</table>"

        Return SelfTable
    End Function
    ''' <summary>
    ''' Mails the employee the prepared OD notice. It picks the subject word the same way as
    ''' SendLeaveMailToEmployee and swallows send errors so the update reply stands.
    ''' </summary>
    Public Sub SendODMailToEmployee(ByVal EmployeeId As Integer, ByVal MailContent As String, ByVal IsApproved As Boolean, ByVal PreviousApproved As Boolean)
        Dim ApprovedStr As String = "Cancelled"
        If PreviousApproved = IsApproved And IsApproved = False Then
            ApprovedStr = "Not Approved"
        ElseIf (IsApproved) Then
            ApprovedStr = "Approved"
        End If
        Dim objEmployee As New Employee
        objEmployee.EmployeeId = EmployeeId

        Dim objError As New ErrorObj
        ' Loads the employee's contact details by id. Their Email becomes the recipient of the
        ' notice.
        EmployeeManagement.GetEmployeeotherDetailsById(objEmployee, objError)
        Dim MailSubject As String = "Your OD request has been " & ApprovedStr

        Dim MailBCC As String = ""

        MailBCC = objEmployee.Email

        Try
            Dim MailSent As String = MailManagement.Sendmail(MailBCC, MailSubject, MailContent, True, False)
        Catch ex As Exception

        End Try


    End Sub

End Class
