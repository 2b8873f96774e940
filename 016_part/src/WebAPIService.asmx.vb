' Publishes SOAP web methods through which an outside system drives attendance devices and imports
' master data. Device methods encrypt the supplied password, check the user, and resolve the
' device by serial number. They then queue protocol text through
' Manage.DeviceManagement.AddDeviceCommand instead of contacting the device. The
' ExecuteDeviceCommands_* subs build that text and strip separators through ProtocolField; when
' the device lookup's OS type is "1" they copy each command to that master's slave devices,
' collecting ids into a comma-terminated string. The JSON import methods map, validate and save
' records one by one, gathering errors into ErrorStatus while still returning "success".
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports eTimeTrackLiteLibrary
Imports Newtonsoft.Json
Imports System.Globalization

''' <summary>
''' The class declares no fields, so web requests share no state through it; every method starts
''' from fresh locals and all persistence goes through the Manage.* library calls.
''' </summary>
<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<System.Web.Services.WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
Public Class WebAPIService
    Inherits System.Web.Services.WebService

#Region "Add Employee MM"

    ''' <summary>
    ''' Queues an add-user command for one employee on the device with SerialNumber. Returns
    ''' "success", "failure", "Device Not Exists", "Unathorised User" or the authorisation error
    ''' text, and CommandId receives the id of the command queued for the primary device or stays 0.
    ''' Unlike AddEmployeeByCompanyShortName it does not look up or create the employee in the
    ''' database, so name and card go to the device exactly as passed in.
    ''' </summary>
    <WebMethod()>
    Public Function AddEmployee(APIKey As String, EmployeeCode As String, EmployeeName As String, CardNumber As String, SerialNumber As String, UserName As String, UserPassword As String, ByRef CommandId As Integer) As String
        ' Resetting first means every early return, such as unauthorised or unknown device,
        ' reports 0 rather than whatever value the client sent in.
        CommandId = 0
        ' The plain password is encrypted before the check because CheckAuthorisedUser compares
        ' the encrypted form; EncryptedPassword below is just a second name for the same value.
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
        Dim isAuthorisedUser As Boolean = False
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EncryptedPassword As String = UserPassword
        ' Two separate outcomes come back. A non-empty objError.Message means the check itself
        ' failed and that text is returned verbatim; an empty message with isAuthorisedUser still
        ' False gives "Unathorised User".
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        ' Apostrophes are removed from the code before it becomes the device PIN; trimming happens
        ' later, and only on the MUAI path.
        EmployeeCode = EmployeeCode.Replace("'", "")
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' Verifiy Device Exists.
                objError = New Data.Common.ErrorObj
                Dim DeviceExists As Boolean = False
                Dim DeviceId As Integer = 0
                Dim SerialNumberBasedDeviceName As String = ""
                Dim DeviceFunKey As String = ""
                Dim DeviceOSType As String = "0"
                Dim DeviceOSTypes As String = "0"
                ' Fills DeviceId, DeviceOSType and DeviceOSTypes for the serial number. DeviceId
                ' staying 0 is the only sign of an unknown device used here, and this lookup's
                ' objError is not examined. DeviceOSType is later passed as the MasterId argument,
                ' where "1" triggers copying to slaves, while DeviceOSTypes chooses the command
                ' format.
                Manage.DeviceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceId, DeviceOSType, DeviceOSTypes, objError, SerialNumberBasedDeviceName)
                If DeviceId <> 0 Then
                    ' Add Employee Device Commands.

                    If DeviceOSTypes.Contains("MUAI") Then
                        ' An empty table means no face segment is appended, because
                        ' ExecuteDeviceCommands_AddUserToMAIDevice reads a face only when the
                        ' table has rows.
                        Dim objMAIFACEdatatable As New DataTable

                        objError = New Data.Common.ErrorObj

                        ' ExecuteDeviceCommands_AddUserToMAIDevice takes no error object, so on
                        ' this path objError keeps the fresh instance created above and the method
                        ' reports "success" whatever the insert did.
                        ExecuteDeviceCommands_AddUserToMAIDevice(Trim(EmployeeCode), Trim(EmployeeName), CardNumber, SerialNumber, DeviceId, DeviceOSType, CommandId, "", objMAIFACEdatatable)

                    Else
                        Dim PreviousDeviceExpiryRule As String = ""
                        Dim PreviousDeviceExpiryStartDate As String = ""
                        Dim PreviousDeviceExpiryEndDate As String = ""
                        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                        ' Assigning 0 to a String gives "0". With that rule,
                        ' ExecuteDeviceCommands_AddUser appends only "Expires=0", so the start and
                        ' end strings never reach the command text.
                        PreviousDeviceExpiryRule = 0
                        PreviousDeviceExpiryStartDate = "2000-01-01"
                        PreviousDeviceExpiryEndDate = "2025-01-01"

                        ' By position the helper receives privilege "0", an empty device password,
                        ' the card, group "1" and then the expiry values, with DeviceOSType as
                        ' MasterId. objError is passed ByRef, so its state after the call,
                        ' including any replacement during slave fan-out, decides the result
                        ' below.
                        ExecuteDeviceCommands_AddUser(EmployeeCode, EmployeeName, "0", "", CardNumber, "1", PreviousDeviceExpiryRule, PreviousDeviceExpiryStartDate, PreviousDeviceExpiryEndDate, SerialNumber, DeviceId, DeviceOSType, CommandId, "", objError)

                    End If

                    ' This tests the error object exactly as the helper left it; see
                    ' ExecuteDeviceCommands_AddUser for when that object is swapped during slave
                    ' fan-out.
                    If objError.Message = "" Then
                        Return "success"
                    Else
                        Return "failure"
                    End If
                Else
                    Return "Device Not Exists"
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If

    End Function

#End Region

#Region "Delete User MM"

    ''' <summary>
    ''' Queues a delete for one PIN on the device and, for a master device, on its slaves. CommandId
    ''' is a String here but goes to the helper's Integer ByRef parameter, so VB converts it in and
    ''' back out and the caller receives the primary command id as text.
    ''' </summary>
    <WebMethod()>
    Public Function DeleteUser(APIKey As String, EmployeeCode As String, SerialNumber As String, UserName As String, UserPassword As String, ByRef CommandId As String) As String
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
        CommandId = 0
        Dim isAuthorisedUser As Boolean = False
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EncryptedPassword As String = UserPassword
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' Verifiy Device Exists.
                objError = New Data.Common.ErrorObj
                Dim DeviceExists As Boolean = False
                Dim DeviceId As Integer = 0
                Dim SerialNumberBasedDeviceName As String = ""
                Dim DeviceFunKey As String = ""
                Dim DeviceOSType As String = "0"
                Dim DeviceOSTypes As String = "0"
                Manage.DeviceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceId, DeviceOSType, DeviceOSTypes, objError, SerialNumberBasedDeviceName)
                If DeviceId <> 0 Then
                    objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    ' DeviceOSTypes is passed as FaceDeviceType so the helper can switch to the
                    ' MUAI DELUSER format. The empty string starts the CommandIds accumulator,
                    ' which this method then discards.
                    ExecuteDeviceCommands_DeleteUser(EmployeeCode, SerialNumber, DeviceId, DeviceOSType, DeviceOSTypes, CommandId, "", objError)
                    If objError.Message = "" Then
                        Return "success"
                    Else
                        Return "failure"
                    End If
                Else
                    Return "Device Not Exists"
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
    End Function
#End Region

#Region "Block UnBlock User MM"

    ''' <summary>
    ''' Queues a USERINFO update that moves the user to group 100 when IsBlock is True, or to group
    ''' 1 otherwise. Only the primary device's command id comes back, because slave inserts are
    ''' given a literal 0.
    ''' </summary>
    <WebMethod()>
    Public Function BlockUnblockUser(APIKey As String, EmployeeCode As String, EmployeeName As String, SerialNumber As String, IsBlock As Boolean, UserName As String, UserPassword As String, ByRef CommandId As String) As String
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
        CommandId = 0
        Dim isAuthorisedUser As Boolean = False
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EncryptedPassword As String = UserPassword
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' Verifiy Device Exists.
                objError = New Data.Common.ErrorObj
                Dim DeviceExists As Boolean = False
                Dim DeviceId As Integer = 0
                Dim SerialNumberBasedDeviceName As String = ""
                Dim DeviceFunKey As String = ""
                Dim DeviceOSType As String = "0"
                Dim DeviceOSTypes As String = "0"
                Manage.DeviceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceId, DeviceOSType, DeviceOSTypes, objError, SerialNumberBasedDeviceName)
                If DeviceId <> 0 Then
                    objError = New Data.Common.ErrorObj
                    ExecuteDeviceCommands_BlockUnBlockUser(EmployeeCode, EmployeeName, SerialNumber, IsBlock, DeviceId, DeviceOSType, CommandId, objError)
                    If objError.Message = "" Then
                        Return "success"
                    Else
                        Return "failure"
                    End If
                Else
                    Return "Device Not Exists"
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
    End Function
#End Region

#Region "Get Command Status MM"

    ''' <summary>
    ''' Returns the stored status text for CommandId, or "failure" when the lookup reports an error.
    ''' No APIKey or serial number is involved; the user check is the only step before the lookup.
    ''' </summary>
    <WebMethod()>
    Public Function GetCommandStatus(ByRef CommandId As String, UserName As String, UserPassword As String) As String
        Dim isAuthorisedUser As Boolean
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim commandStatusString As String = ""
        isAuthorisedUser = False
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
        Dim EncryptedPassword As String = UserPassword
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                objError = New Data.Common.ErrorObj

                ' commandStatusString starts empty, so an id the lookup does not fill is reported
                ' as "Command Id Not Exists" rather than as a failure.
                Manage.WebAPIServiceManagement.GetDeviceCommandStatus(CommandId, commandStatusString, objError)
                If objError.Message = "" Then
                    If commandStatusString <> "" Then
                        Return commandStatusString
                    Else
                        Return "Command Id Not Exists"
                    End If
                Else
                    Return "failure"
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
    End Function
#End Region

#Region "Get Transaction Logs MM"

    ''' <summary>
    ''' Returns punch records for one device between two times as tab-separated lines in
    ''' strDataList, with a "Logs Count:N" summary as the return value. Dates are validated before
    ''' the user check, so a malformed date is reported even to a caller who would fail
    ''' authorisation.
    ''' </summary>
    <WebMethod()>
    Public Function GetTransactionsLog(FromDateTime As String, ToDateTime As String, SerialNumber As String, UserName As String, UserPassword As String, ByRef strDataList As String) As String
        Dim isAuthorisedUser As Boolean
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim CommandStatusString As String = ""
        isAuthorisedUser = False
        Try
            Dim DateString As Date
            ' CDate parses with the server's current culture. Reformatting to yyyy-MM-dd HH:mm
            ' drops seconds, so both bounds are compared and queried at minute precision.
            DateString = CDate(FromDateTime)
            FromDateTime = DateString.ToString("yyyy-MM-dd HH:mm")
        Catch ex As Exception
            Return "FromDate (" + FromDateTime + ") is not valid date format(yyyy-MM-dd HH:mm)."
        End Try
        Try
            Dim DateString As Date
            DateString = CDate(ToDateTime)
            ToDateTime = DateString.ToString("yyyy-MM-dd HH:mm")
        Catch ex As Exception
            Return "ToDate (" + ToDateTime + ") is not valid date format(yyyy-MM-dd HH:mm)."
        End Try
        Try
            ' Both strings are already normalised, so this compares whole minutes; a From later
            ' than To returns the message and equal values pass. The surrounding Try ignores any
            ' exception, letting the query run.
            If Convert.ToDateTime(FromDateTime) > Convert.ToDateTime(ToDateTime) Then
                Return "FromDateTime (" + FromDateTime + ") should be less than ToDateTime(" + ToDateTime + ")."
            End If
        Catch ex As Exception

        End Try
        ' Authorisation happens only after the date checks above, which is why those messages can
        ' precede "Unathorised User".
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
        Dim EncryptedPassword As String = UserPassword
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                objError = New Data.Common.ErrorObj
                ' GetPunchLogs fills this DataSet, and the code below reads its first table
                ' directly.
                Dim dsLog As New DataSet
                ' Apostrophes are stripped from the serial number before the query, and CDate
                ' turns the normalised strings back into dates for it.
                Manage.WebAPIServiceManagement.GetPunchLogs(SerialNumber.Replace("'", ""), CDate(FromDateTime), CDate(ToDateTime), dsLog, objError)
                ' With zero rows nothing is written to strDataList and CommandStatusString stays
                ' empty, so the caller gets an empty return value rather than "Logs Count:0".
                If dsLog.Tables(0).Rows.Count > 0 Then
                    Dim alStrings = New Text.StringBuilder
                    Dim dtTransaction As DataTable = dsLog.Tables(0)
                    ' ToTable copies the rows in the default view's order into a detached table,
                    ' which the loop then reads by index.
                    dtTransaction = dtTransaction.DefaultView.ToTable()
                    Dim TransactionString As String
                    For Index As Integer = 0 To dtTransaction.Rows.Count - 1
                        ' Each line is UserId, LogDate as yyyy-MM-dd HH:mm:ss and Direction joined
                        ' by tabs. LogDate goes through ToString and then CDate, so it is reparsed
                        ' with the current culture. Three rows give three lines and the return
                        ' value "Logs Count:3".
                        TransactionString = dtTransaction.Rows(Index).Item("UserId").ToString + vbTab + CDate(dtTransaction.Rows(Index).Item("LogDate").ToString()).ToString("yyyy-MM-dd HH:mm:ss") + vbTab + dtTransaction.Rows(Index).Item("Direction").ToString
                        alStrings.AppendLine(TransactionString)
                    Next
                    strDataList = alStrings.ToString()
                    CommandStatusString = "Logs Count:" + dtTransaction.Rows.Count.ToString()
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
        Return CommandStatusString

    End Function
#End Region

#Region "Web Service API Functions MM"

    ''' <summary>
    ''' Unlike AddEmployee, this first resolves or creates the employee record through
    ''' getEmployeeIdbyDeviceCodeForWebAPI from the code and company short name. It then queues the
    ''' add-user command and, on non-MUAI devices, one fingerprint command per stored template. The
    ''' resolved EmployeeId drives the biometric filters below.
    ''' </summary>
    <WebMethod()>
    Public Function AddEmployeeByCompanyShortName(APIKey As String, EmployeeCode As String, EmployeeName As String, CardNumber As String, GroupId As String, CompanyCode As String, SerialNumber As String, UserName As String, UserPassword As String, ByRef CommandId As Integer) As String
        CommandId = 0
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
        Dim EmployeeId As Integer, CompanyId As Integer, Privilege As Integer, UserId As Integer
        Dim isAuthorisedUser As Boolean = False
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        EmployeeId = 0
        CompanyId = 0
        Privilege = 0
        UserId = 0
        ' Here the UserId variable is passed instead of the literal 0 most methods use, and that
        ' same variable goes on to the employee lookup.
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, UserPassword, objError, UserId)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' GroupId becomes the privilege number. Empty gives "1", and a value CInt cannot
                ' convert also falls back to 1; for example "3" gives 3 and "abc" gives 1.
                If GroupId = "" Then
                    GroupId = "1"
                End If
                Try
                    Privilege = CInt(GroupId)
                Catch ex As Exception
                    Privilege = 1
                End Try
                ' Check Employee Exists or Not.
                ' Add Deafault Employee
                Manage.EmployeeManagement.getEmployeeIdbyDeviceCodeForWebAPI(EmployeeCode, CompanyCode, UserId, EmployeeId, objError, -1, Privilege, EmployeeName, CompanyId)
                ' Verifiy Device Exists.
                objError = New Data.Common.ErrorObj


                Dim DeviceExists As Boolean = False
                Dim DeviceId As Integer = 0
                Dim SerialNumberBasedDeviceName As String = ""
                Dim DeviceFunKey As String = ""
                Dim DeviceOSType As String = "0"
                Dim DeviceOSTypes As String = "0"
                Manage.DeviceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceId, DeviceOSType, DeviceOSTypes, objError, SerialNumberBasedDeviceName)
                If DeviceId <> 0 Then
                    ' Add Employee Device Commands.

                    If DeviceOSTypes.Contains("MUAI") Then
                        objError = New Data.Common.ErrorObj

                        Dim dtEmployeeBioDetails As New DataTable

                        Dim dv As New DataView

                        Try

                            objError = New Data.Common.ErrorObj

                            Dim filterExp As String = ""

                            ' Selects this employee's stored Face row with BioId 121. EmployeeId
                            ' is an Integer, so the IN list holds exactly one number.
                            filterExp = " EmployeeId in (" & EmployeeId.ToString & ")"

                            filterExp = filterExp & " and BioType = 'Face' and BioId=121 "

                            Manage.EmployeeManagement.GetEmployeeBioWithFilterExperession(dv, filterExp, objError)

                            ' Any exception while reading bio rows is swallowed.
                            ' dtEmployeeBioDetails then stays the empty table created above, which
                            ' yields an ADDUSER command without a face segment.
                            dtEmployeeBioDetails = dv.ToTable()

                        Catch ex As Exception

                        End Try

                        dtEmployeeBioDetails.Dispose()

                        ExecuteDeviceCommands_AddUserToMAIDevice(Trim(EmployeeCode), Trim(EmployeeName), CardNumber, SerialNumber, DeviceId, DeviceOSType, CommandId, "", dtEmployeeBioDetails)

                    Else
                        Dim PreviousDeviceExpiryRule As String = ""
                        Dim PreviousDeviceExpiryStartDate As String = ""
                        Dim PreviousDeviceExpiryEndDate As String = ""
                        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                        PreviousDeviceExpiryRule = 0
                        PreviousDeviceExpiryStartDate = "2000-01-01"
                        PreviousDeviceExpiryEndDate = "2025-01-01"

                        ' Here the privilege derived from GroupId goes into the sixth argument,
                        ' which becomes the group field Grp=, while Pri= gets "0".
                        ExecuteDeviceCommands_AddUser(EmployeeCode, EmployeeName, "0", "", CardNumber, Privilege.ToString, PreviousDeviceExpiryRule, PreviousDeviceExpiryStartDate, PreviousDeviceExpiryEndDate, SerialNumber, DeviceId, DeviceOSType, CommandId, "", objError)

                        ' Add Employee Finger Print Commnads.

                        If objError.Message = "" Then 'Exclude Fingerprints for MAI device.

                            ' Fingerprint commands are queued only when the add-user step left no
                            ' error message. Each template becomes a separate command whose id
                            ' overwrites CommandId, so the caller receives the last id queued, or
                            ' the add-user id when there are no templates.
                            Try

                                Dim dv As New DataView

                                objError = New Data.Common.ErrorObj

                                Dim filterExp As String = ""

                                filterExp = " EmployeeId in (" & EmployeeId.ToString & ")"

                                filterExp = filterExp & " and BioType = 'Fingerprint'"

                                Manage.EmployeeManagement.GetEmployeeBioWithFilterExperession(dv, filterExp, objError)

                                For Each dr As DataRowView In dv
                                    objError = New Data.Common.ErrorObj
                                    Dim FID As String = ""
                                    Dim FingerPrint As String = ""
                                    Dim FingerPrintversion As String
                                    ' BioId, Bio and BioVersion are read through implicit string
                                    ' conversion. A DBNull in any of them throws and leaves the
                                    ' loop through the outer Catch, so the remaining fingerprints
                                    ' are skipped.
                                    FID = dr("BioId")
                                    FingerPrint = dr("Bio")
                                    FingerPrintversion = dr("BioVersion")

                                    ExecuteDeviceCommands_AddUserFingerPrint(Trim(EmployeeCode), FID, FingerPrint, DeviceOSTypes, FingerPrintversion, SerialNumber, DeviceId, DeviceOSType, CommandId, "", objError)
                                Next
                            Catch ex As Exception

                            End Try

                        End If

                    End If

                    ' objError here comes from the last fingerprint command, or from the add-user
                    ' step when none ran.
                    If objError.Message = "" Then
                        Return "success"
                    Else
                        Return "failure"
                    End If
                Else
                    Return "Device Not Exists"
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
    End Function

    ''' <summary>
    ''' Takes a JSON array of EmployeesData, of which only EmployeeCode is read. For each entry it
    ''' queues the commands needed to recreate that employee on the device: user record, photo,
    ''' fingerprints, palms and faces from the database, or a minimal user when the code is unknown.
    ''' Every command id is appended to CommandIds; per-employee errors are not reported, and the
    ''' method returns "success" once the device exists.
    ''' </summary>
    <WebMethod()>
    Public Function AddMultipleEmployees(APIKey As String, EmployeesDataInJsonFormat As String, SerialNumber As String, UserName As String, UserPassword As String, ByRef CommandIds As String) As String
        CommandIds = ""
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
        Dim isAuthorisedUser As Boolean = False
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EncryptedPassword As String = UserPassword
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' Verifiy Device Exists.
                objError = New Data.Common.ErrorObj
                Dim DeviceExists As Boolean = False
                Dim DeviceId As Integer = 0
                Dim SerialNumberBasedDeviceName As String = ""
                Dim DeviceFunKey As String = ""
                Dim DeviceOSType As String = "0"
                Dim DeviceOSTypes As String = "0"
                Manage.DeviceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceId, DeviceOSType, DeviceOSTypes, objError, SerialNumberBasedDeviceName)
                If DeviceId <> 0 Then
                    ' Add Employees Device Commands.
                    Dim clsEmployeesDataInJson As New List(Of EmployeesData)
                    ' Entries are processed in array order; an empty array queues nothing and
                    ' still returns "success".
                    clsEmployeesDataInJson = JsonConvert.DeserializeObject(Of List(Of EmployeesData))(EmployeesDataInJsonFormat)
                    If clsEmployeesDataInJson.Count > 0 Then
                        For i As Integer = 0 To clsEmployeesDataInJson.Count - 1
                            Dim EmployeeCode As String

                            Dim EmployeeName As String, EmployeeDevicePassword As String

                            Dim EmployeeRFID As String, EmployeeEnrolledDevicePic As String, EmployeeDeviceGroup As String

                            Dim DeviceExpiryRule As String, EmployeeId As Integer, Privilege As String

                            Dim DeviceExpiryStartDate As String, DeviceExpiryEndDate As String

                            ' Trim removes surrounding spaces. The code is then looked up with
                            ' apostrophes removed, and when it is found, the device PIN switches
                            ' to the employee's stored DeviceCode.
                            EmployeeCode = clsEmployeesDataInJson(i).EmployeeCode.Trim()
                            ' Get Employee Details.
                            EmployeeName = ""
                            EmployeeDeviceGroup = ""
                            EmployeeRFID = ""
                            EmployeeDevicePassword = ""
                            Privilege = "0"
                            EmployeeEnrolledDevicePic = ""
                            DeviceExpiryRule = ""
                            DeviceExpiryStartDate = ""
                            DeviceExpiryEndDate = ""
                            Dim clsEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
                            objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            clsEmployee.EmployeeCode = EmployeeCode.Replace("'", "")
                            ' EmployeeId greater than 0 marks a known employee; otherwise the Else
                            ' branch queues a user whose name is the code itself.
                            Manage.EmployeeManagement.GetEmployeeDetailsByCode(clsEmployee, objError)
                            If clsEmployee.EmployeeId > 0 Then
                                ' Get Employee Bio Data by EmployeeId
                                objError = New Data.Common.ErrorObj
                                Dim dv As New DataView
                                Dim filterexp As String = ""

                                ' All bio rows for the employee are loaded once. Later branches
                                ' narrow them by changing dv.RowFilter instead of querying again.
                                filterexp = " EmployeeId in (" & clsEmployee.EmployeeId & ")"

                                Manage.EmployeeManagement.GetEmployeeBioWithFilterExperession(dv, filterexp, objError)

                                Dim dtEmployeeBioDetails As New DataTable

                                dtEmployeeBioDetails = dv.ToTable()

                                ' From here on, the PIN sent to the device is the stored
                                ' DeviceCode, which can differ from the EmployeeCode posted in the
                                ' JSON.
                                EmployeeCode = clsEmployee.DeviceCode
                                EmployeeName = clsEmployee.EmployeeName
                                EmployeeDevicePassword = clsEmployee.EmployeeDevicePassword
                                EmployeeDeviceGroup = clsEmployee.EmployeeDeviceGroup
                                EmployeeRFID = clsEmployee.EmployeeRFIDNumber
                                EmployeeId = clsEmployee.EmployeeId
                                DeviceExpiryRule = clsEmployee.DeviceExpiryRule
                                DeviceExpiryStartDate = clsEmployee.DeviceExpirySartDate
                                DeviceExpiryEndDate = clsEmployee.DeviceExpiryEndDate

                                If Not clsEmployee.EmployeeEnrolledDevicePic Is Nothing Then
                                    ' The stored picture bytes are sent as Base64 text. A Nothing
                                    ' picture leaves the string empty, so no picture command is
                                    ' queued.
                                    EmployeeEnrolledDevicePic = Convert.ToBase64String(clsEmployee.EmployeeEnrolledDevicePic)

                                End If

                                Privilege = clsEmployee.Privilege


                                '' Add Employee Device Commands.

                                If DeviceOSTypes.Contains("MUAI") Then

                                    Dim dtEmployeeBioDetails1 As New DataTable
                                    Dim dtMainDetails As New DataTable
                                    Try
                                        ' Select followed by CopyToDataTable throws when no row
                                        ' matches, and the empty Catch absorbs it. An employee
                                        ' without a BioId 121 face therefore gets an ADDUSER
                                        ' command with no face segment.
                                        If dv.Count > 0 Then
                                            dtMainDetails = dv.ToTable

                                            dtEmployeeBioDetails1 = dtMainDetails.Select("EmployeeId=" & EmployeeId & " and BioType='Face' and BioId=121 ").CopyToDataTable()
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    objError = New Data.Common.ErrorObj

                                    ' This path uses the employee's EmployeeCode and RFID number,
                                    ' not DeviceCode. The literal 0 for FirstCommandId discards
                                    ' the single id, leaving CommandIds as the only record of what
                                    ' was queued.
                                    ExecuteDeviceCommands_AddUserToMAIDevice(Trim(clsEmployee.EmployeeCode), Trim(clsEmployee.EmployeeName), clsEmployee.EmployeeRFIDNumber, SerialNumber, DeviceId, DeviceOSType, 0, CommandIds, dtEmployeeBioDetails1)


                                Else

                                    objError = New Data.Common.ErrorObj

                                    ' Everything here comes trimmed from the database record:
                                    ' privilege, device password, RFID card, device group, and the
                                    ' stored expiry rule and dates, which
                                    ' ExecuteDeviceCommands_AddUser formats when the rule is not
                                    ' "0".
                                    ExecuteDeviceCommands_AddUser(Trim(EmployeeCode), Trim(EmployeeName), Trim(Privilege), Trim(EmployeeDevicePassword), Trim(EmployeeRFID), Trim(EmployeeDeviceGroup), DeviceExpiryRule, DeviceExpiryStartDate, DeviceExpiryEndDate, SerialNumber, DeviceId, DeviceOSType, 0, CommandIds, objError)

                                    ' Add Employee Picture Commnads.
                                    If EmployeeEnrolledDevicePic <> "" Then
                                        objError = New Data.Common.ErrorObj
                                        ExecuteDeviceCommands_AddUserPic(Trim(EmployeeCode), EmployeeEnrolledDevicePic, SerialNumber, DeviceId, DeviceOSType, 0, CommandIds, objError)
                                    End If


                                    ' dv.Table is Nothing when the bio query attached no table; in
                                    ' that case no fingerprint, palm or face commands are queued.
                                    If Not dv.Table Is Nothing Then

                                        ' Add Employee Finger Print Commnads.
                                        dv.RowFilter = " EmployeeId=" & EmployeeId & " and BioType='Fingerprint' "
                                        ' RowFilter on the same view restricts enumeration to
                                        ' fingerprint rows, and one command is queued per row in
                                        ' view order.
                                        For Each dr As DataRowView In dv
                                            objError = New Data.Common.ErrorObj
                                            Dim FID As String = ""
                                            Dim FingerPrint As String = ""
                                            Dim FingerPrintversion As String = ""
                                            FID = dr("BioId")
                                            FingerPrint = dr("Bio")
                                            FingerPrintversion = dr("BioVersion")

                                            ExecuteDeviceCommands_AddUserFingerPrint(Trim(EmployeeCode), FID, FingerPrint, DeviceOSTypes, FingerPrintversion, SerialNumber, DeviceId, DeviceOSType, 0, CommandIds, objError)
                                        Next
                                        ' Add Employee Palm Commnads.
                                        dv.RowFilter = " EmployeeId=" & EmployeeId & " and BioType='Palm' "
                                        ' The palm loop reuses the view with a Palm filter; each
                                        ' row's BioId becomes the Index= field of a BIODATA
                                        ' command.
                                        For Each dr As DataRowView In dv
                                            objError = New Data.Common.ErrorObj
                                            Dim PID As String = ""
                                            Dim Palm As String = ""
                                            Dim Palmversion As String = ""
                                            PID = dr("BioId")
                                            Palm = dr("Bio")
                                            Palmversion = dr("BioVersion")

                                            ExecuteDeviceCommands_AddUserPalm(Trim(EmployeeCode), PID, Palm, Palmversion, SerialNumber, DeviceId, DeviceOSType, 0, CommandIds, objError)
                                        Next
                                        ' foundAIBioDataRows is never changed from False in this
                                        ' loop, so ExecuteDeviceCommands_AddUserFace never takes
                                        ' its FaceTMP skip for this caller.
                                        Dim foundAIBioDataRows As Boolean = False

                                        Dim Face As String

                                        ' Add Employee Face Commnads.
                                        dv.RowFilter = " EmployeeId=" & EmployeeId & " and BioType='Face' "
                                        ' Sorting by BioId fixes the order in which face commands
                                        ' are queued.
                                        dv.Sort = "BioId"
                                        For Each dr As DataRowView In dv
                                            ' Rows other than BioId "122" pass through
                                            ' Encryption64.Decrypt before sending, while BioId 122
                                            ' rows are forwarded as stored in Bio. When DBTypeCode
                                            ' is "123", the text is split across FaceBio1 and
                                            ' FaceBio2 and joined first; if reading either column
                                            ' throws, strEncrypt stays empty and that empty text
                                            ' is what gets decrypted.
                                            If dr("BioId").ToString() <> "122" Then
                                                Dim Bio1 As String = ""
                                                Dim Bio2 As String = ""
                                                Dim strEncrypt As String = ""
                                                Try
                                                    Bio1 = dr("FaceBio1")
                                                    Bio2 = dr("FaceBio2")
                                                    strEncrypt = Bio1 + Bio2
                                                Catch ex As Exception

                                                End Try
                                                If DatabaseConnection.DBTypeCode = "123" Then
                                                    Face = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(strEncrypt, "YOUR_ENCRYPTION_KEY")
                                                Else
                                                    Face = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(dr("Bio"), "YOUR_ENCRYPTION_KEY")
                                                End If
                                            Else
                                                Face = dr("Bio")
                                            End If
                                            objError = New Data.Common.ErrorObj
                                            Dim FaceBioId As String = ""
                                            Dim FaceBio As String = ""
                                            Dim FaceBioversion As String = ""
                                            FaceBioId = dr("BioId")
                                            FaceBioversion = dr("BioVersion")
                                            FaceBio = Face

                                            ' Each face row becomes at most one command per
                                            ' device; ExecuteDeviceCommands_AddUserFace decides by
                                            ' device type whether BioId 121 or the other ids are
                                            ' sent at all.
                                            ExecuteDeviceCommands_AddUserFace(Trim(EmployeeCode), FaceBioId, Face, foundAIBioDataRows, DeviceOSTypes, FaceBioversion, SerialNumber, DeviceId, DeviceOSType, 0, CommandIds, objError)
                                        Next
                                    End If


                                End If

                            Else
                                ' Unknown codes still get a device user: the trimmed code serves
                                ' as both PIN and name, with no card, privilege "0", group "1" and
                                ' expiry rule "0".
                                Dim PreviousDeviceExpiryRule As String = ""
                                Dim PreviousDeviceExpiryStartDate As String = ""
                                Dim PreviousDeviceExpiryEndDate As String = ""
                                objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                                PreviousDeviceExpiryRule = 0
                                PreviousDeviceExpiryStartDate = "2000-01-01"
                                PreviousDeviceExpiryEndDate = "2025-01-01"

                                If DeviceOSTypes.Contains("MUAI") Then
                                    Dim dtEmployeeBioDetails1 As New DataTable

                                    objError = New Data.Common.ErrorObj

                                    ' On MUAI devices the fallback sends the code as both PIN and
                                    ' name, with an empty card and an empty face table.
                                    ExecuteDeviceCommands_AddUserToMAIDevice(Trim(EmployeeCode), Trim(EmployeeCode), "", SerialNumber, DeviceId, DeviceOSType, 0, CommandIds, dtEmployeeBioDetails1)
                                Else
                                    ExecuteDeviceCommands_AddUser(Trim(EmployeeCode), Trim(EmployeeCode), "0", "", "", "1", PreviousDeviceExpiryRule, PreviousDeviceExpiryStartDate, PreviousDeviceExpiryEndDate, SerialNumber, DeviceId, DeviceOSType, 0, CommandIds, objError)

                                End If

                            End If
                        Next
                    End If
                Else
                    Return "Device Not Exists"
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
        ' This is reached after the loop whatever each helper reported, so per-command failures
        ' show only through CommandIds and GetCommandStatus.
        Return "success"
    End Function

    ''' <summary>
    ''' Queues one delete per EmployeeCode in the JSON array and appends every primary and slave
    ''' command id to CommandIds. Codes are trimmed but not looked up in the database, so each is
    ''' used directly as the device PIN.
    ''' </summary>
    <WebMethod()>
    Public Function DeleteMultipleEmployees(APIKey As String, EmployeesDataInJsonFormat As String, SerialNumber As String, UserName As String, UserPassword As String, ByRef CommandIds As String) As String
        CommandIds = ""
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
        Dim isAuthorisedUser As Boolean = False
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EncryptedPassword As String = UserPassword
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' Verifiy Device Exists.
                objError = New Data.Common.ErrorObj
                Dim DeviceExists As Boolean = False
                Dim DeviceId As Integer = 0
                Dim SerialNumberBasedDeviceName As String = ""
                Dim DeviceFunKey As String = ""
                Dim DeviceOSType As String = "0"
                Dim DeviceOSTypes As String = "0"
                Manage.DeviceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceId, DeviceOSType, DeviceOSTypes, objError, SerialNumberBasedDeviceName)
                If DeviceId <> 0 Then
                    Dim clsEmployeesDataInJson As New List(Of EmployeesData)
                    clsEmployeesDataInJson = JsonConvert.DeserializeObject(Of List(Of EmployeesData))(EmployeesDataInJsonFormat)
                    If clsEmployeesDataInJson.Count > 0 Then
                        For i As Integer = 0 To clsEmployeesDataInJson.Count - 1
                            Dim EmployeeCode As String
                            EmployeeCode = clsEmployeesDataInJson(i).EmployeeCode.Trim()
                            objError = New Data.Common.ErrorObj
                            ExecuteDeviceCommands_DeleteUser(EmployeeCode, SerialNumber, DeviceId, DeviceOSType, DeviceOSTypes, 0, CommandIds, objError)
                        Next
                    End If
                Else
                    Return "Device Not Exists"
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
        Return "success"
    End Function

    ''' <summary>
    ''' Queues a remote fingerprint-enrolment request for one finger, so the device prompts the user
    ''' instead of receiving a template. MUAI devices get no command; CommandId stays 0 and the
    ''' fresh error object remains empty, so the call still returns "success".
    ''' </summary>
    <WebMethod()>
    Public Function EnrollUserFP(APIKey As String, EmployeeCode As String, FingerIndexNumber As Integer, isOverWrite As Boolean, SerialNumber As String, UserName As String, UserPassword As String, ByRef CommandId As Integer) As String
        CommandId = 0
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
        Dim isAuthorisedUser As Boolean = False
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EncryptedPassword As String = UserPassword
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' Verifiy Device Exists.
                objError = New Data.Common.ErrorObj
                Dim DeviceExists As Boolean = False
                Dim DeviceId As Integer = 0
                Dim SerialNumberBasedDeviceName As String = ""
                Dim DeviceFunKey As String = ""
                Dim DeviceOSType As String = "0"
                Dim DeviceOSTypes As String = "0"
                Manage.DeviceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceId, DeviceOSType, DeviceOSTypes, objError, SerialNumberBasedDeviceName)
                If DeviceId <> 0 Then
                    ' Add Employee Device Commands.

                    If DeviceOSTypes.Contains("MUAI") Then

                    Else
                        Try
                            Dim EnrollUser As eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                            Dim Overwrite As Integer = 0
                            Dim DeviceCommandDate As String
                            Dim DeviceDispatchDate As String
                            If isOverWrite = True Then
                                Overwrite = 1
                            End If
                            objError = New Data.Common.ErrorObj
                            EnrollUser = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                            DeviceCommandDate = Now.ToString("yyyy-MM-dd HH:mm")
                            DeviceDispatchDate = "1900-01-01"
                            EnrollUser.Title = "Enroll User"
                            ' For example, code "1001", finger 6 and overwrite True give ENROLL_FP
                            ' PIN=1001, FID=6, RETRY=2, OVERWRITE=1, tab-separated and ending in a
                            ' line feed. The C:UniqueId: prefix is part of the text handed to
                            ' AddDeviceCommand.
                            EnrollUser.DeviceCommand = "C:UniqueId:ENROLL_FP PIN=" + ProtocolField(EmployeeCode) + vbTab + "FID=" + FingerIndexNumber.ToString + vbTab + "RETRY=2" + vbTab + "OVERWRITE=" + Overwrite.ToString() + vbLf
                            EnrollUser.Type = "Enroll User"
                            ' This overwrites the title set above, giving for example "Enroll User
                            ' 1001".
                            EnrollUser.Title = EnrollUser.Type + " " + EmployeeCode
                            ' Add Employee Device Command.
                            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, EnrollUser, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                        Catch ex As Exception
                            ' Any exception while building or queuing returns "Error". That is
                            ' distinct from "failure", which means the insert reported an error
                            ' message.
                            Return "Error"
                        End Try
                    End If


                    If objError.Message = "" Then
                        Return "success"
                    Else
                        Return "failure"
                    End If
                Else
                    Return "Device Not Exists"
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
    End Function

    ''' <summary>
    ''' Same flow as EnrollUserFP, but the ENROLL_FP command carries the fixed FID=111 and RETRY=1,
    ''' and the stored Type is "Enroll User Face".
    ''' </summary>
    <WebMethod()>
    Public Function EnrollUserFace(APIKey As String, EmployeeCode As String, isOverWrite As Boolean, SerialNumber As String, UserName As String, UserPassword As String, ByRef CommandId As Integer) As String
        CommandId = 0
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
        Dim isAuthorisedUser As Boolean = False
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EncryptedPassword As String = UserPassword
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' Verifiy Device Exists.
                objError = New Data.Common.ErrorObj
                Dim DeviceExists As Boolean = False
                Dim DeviceId As Integer = 0
                Dim SerialNumberBasedDeviceName As String = ""
                Dim DeviceFunKey As String = ""
                Dim DeviceOSType As String = "0"
                Dim DeviceOSTypes As String = "0"
                Manage.DeviceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceId, DeviceOSType, DeviceOSTypes, objError, SerialNumberBasedDeviceName)
                If DeviceId <> 0 Then
                    ' Add Employee Device Commands.

                    If DeviceOSTypes.Contains("MUAI") Then

                    Else
                        Try
                            Dim EnrollUser As eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                            Dim Overwrite As Integer = 0
                            Dim DeviceCommandDate As String
                            Dim DeviceDispatchDate As String
                            If isOverWrite = True Then
                                Overwrite = 1
                            End If
                            objError = New Data.Common.ErrorObj
                            EnrollUser = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                            DeviceCommandDate = Now.ToString("yyyy-MM-dd HH:mm")
                            DeviceDispatchDate = "1900-01-01"
                            EnrollUser.Title = "Enroll User"
                            EnrollUser.DeviceCommand = "C:UniqueId:ENROLL_FP PIN=" + ProtocolField(EmployeeCode) + vbTab + "FID=111" + vbTab + "RETRY=1" + vbTab + "OVERWRITE=" + Overwrite.ToString() + vbLf

                            EnrollUser.Type = "Enroll User Face"
                            EnrollUser.Title = EnrollUser.Type + " " + EmployeeCode
                            ' Add Employee Device Command.
                            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, EnrollUser, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                        Catch ex As Exception
                            Return "Error"
                        End Try
                    End If


                    If objError.Message = "" Then
                        Return "success"
                    Else
                        Return "failure"
                    End If
                Else
                    Return "Device Not Exists"
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
    End Function

    ''' <summary>
    ''' Same flow again, using an ENROLL_BIO command with TYPE=9, NO=0 and three retries instead of
    ''' ENROLL_FP.
    ''' </summary>
    <WebMethod()>
    Public Function EnrollUserFaceEx(APIKey As String, EmployeeCode As String, isOverWrite As Boolean, SerialNumber As String, UserName As String, UserPassword As String, ByRef CommandId As Integer) As String
        CommandId = 0
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)
        Dim isAuthorisedUser As Boolean = False
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EncryptedPassword As String = UserPassword
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' Verifiy Device Exists.
                objError = New Data.Common.ErrorObj
                Dim DeviceExists As Boolean = False
                Dim DeviceId As Integer = 0
                Dim SerialNumberBasedDeviceName As String = ""
                Dim DeviceFunKey As String = ""
                Dim DeviceOSType As String = "0"
                Dim DeviceOSTypes As String = "0"
                Manage.DeviceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceId, DeviceOSType, DeviceOSTypes, objError, SerialNumberBasedDeviceName)
                If DeviceId <> 0 Then
                    ' Add Employee Device Commands.

                    If DeviceOSTypes.Contains("MUAI") Then

                    Else
                        Try
                            Dim EnrollUser As eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                            Dim Overwrite As Integer = 0
                            Dim DeviceCommandDate As String
                            Dim DeviceDispatchDate As String
                            If isOverWrite = True Then
                                Overwrite = 1
                            End If
                            objError = New Data.Common.ErrorObj
                            EnrollUser = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                            DeviceCommandDate = Now.ToString("yyyy-MM-dd HH:mm")
                            DeviceDispatchDate = "1900-01-01"
                            EnrollUser.Title = "Enroll User Ex"
                            EnrollUser.DeviceCommand = "C:UniqueId:ENROLL_BIO" + vbTab + "TYPE=9" + vbTab + "NO=0" + vbTab + "PIN=" + ProtocolField(EmployeeCode) + vbTab + "RETRY=3" + vbTab + "OVERWRITE=1" + vbLf

                            EnrollUser.Type = "Enroll User Face"
                            EnrollUser.Title = EnrollUser.Type + " " + EmployeeCode
                            ' Add Employee Device Command.
                            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, EnrollUser, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                        Catch ex As Exception
                            Return "Error"
                        End Try
                    End If


                    If objError.Message = "" Then
                        Return "success"
                    Else
                        Return "failure"
                    End If
                Else
                    Return "Device Not Exists"
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
    End Function
#End Region

    ''' <summary>
    ''' Device commands are tab-separated key=value fields ending in a line feed, so every tab,
    ''' carriage return and line feed is deleted from a value before insertion; for example Ann,
    ''' tab, Lee becomes "AnnLee". Nothing becomes an empty string, so the concatenations that
    ''' follow never receive a null value from here.
    ''' </summary>
    Private Shared Function ProtocolField(ByVal Value As String) As String
        If Value Is Nothing Then Return ""
        Return Value.Replace(vbTab, "").Replace(vbCr, "").Replace(vbLf, "")
    End Function

    ''' <summary>
    ''' Builds a DATA USER command from the user fields and queues it for SerialNumber and, when
    ''' MasterId is "1", for each slave listed under DeviceId. FirstCommandId receives the primary
    ''' command id, and CommandIds gains every positive id followed by a comma. Nothing is queued
    ''' when SerialNumber is empty, and FirstCommandId and CommandIds are then left as they were.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUser(ByVal UserPin As String, ByVal UserName As String, ByVal Privilege As String, ByVal Password As String, ByVal Card As String, ByVal UserGroup As String, ByVal DeviceExpiryRule As String, ByVal DeviceExpiryStartDate As String, ByVal DeviceExpiryEndDate As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String, ByRef FirstCommandId As Integer, ByRef CommandIds As String, ByRef objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        Dim CommandId As Integer
        Dim DeviceCommandDate As String
        Dim DeviceDispatchDate As String
        Dim EmployeeAddCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        EmployeeAddCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand

        ' All text fields are stripped of field and line separators. The expiry date strings are
        ' not, because they are reparsed through CDate below.
        UserPin = ProtocolField(UserPin)
        UserName = ProtocolField(UserName)
        Privilege = ProtocolField(Privilege)
        Password = ProtocolField(Password)
        Card = ProtocolField(Card)
        UserGroup = ProtocolField(UserGroup)
        DeviceExpiryRule = ProtocolField(DeviceExpiryRule)

        Dim CardString As String = ""
        ' An empty card leaves Card= blank. IsMatch succeeds if any ASCII letter or digit appears
        ' anywhere, so values such as "12345" or "A1B2" are sent as typed.
        If Card <> "" Then
            If System.Text.RegularExpressions.Regex.IsMatch(Card, "[a-zA-Z0-9]") Then
                CardString = Card
            Else
                eTimeTrackLiteLibrary.Utilities.CommonFunctions.ConvertToHex(CInt(Card), CardString)
            End If
        End If
        Dim VerificationType As String
        ' The verification mode is read from the employee data keyed by the PIN rather than passed
        ' in, so it reflects whatever is stored for that code.
        VerificationType = eTimeTrackLiteLibrary.Manage.EmployeeManagement.getVerificationTypebyEmployeeCode(UserPin)
        EmployeeAddCommand.DeviceCommand = "C:UniqueId:DATA USER PIN=" + UserPin + vbTab + "Name=" + UserName + vbTab + "Pri=" + Privilege + vbTab + "Passwd=" + Password + vbTab + "Card=" + CardString + vbTab + "Grp=" + UserGroup + vbTab + "Verify=" + VerificationType
        Try
            ' Rule "0" sends Expires=0 alone. Any other rule adds StartDatetime and EndDatetime in
            ' yyyy-MM-dd form; if either date fails CDate, the exception fires before the
            ' assignment, and the empty Catch leaves the command with no Expires field at all.
            If DeviceExpiryRule <> "0" Then
                EmployeeAddCommand.DeviceCommand = EmployeeAddCommand.DeviceCommand + vbTab + "Expires=" + DeviceExpiryRule + vbTab + "StartDatetime=" + CDate(DeviceExpiryStartDate).ToString("yyyy-MM-dd") + vbTab + "EndDatetime=" + CDate(DeviceExpiryEndDate).ToString("yyyy-MM-dd")
            Else
                EmployeeAddCommand.DeviceCommand = EmployeeAddCommand.DeviceCommand + vbTab + "Expires=" + DeviceExpiryRule
            End If
        Catch ex As Exception

        End Try
        ' The final line feed ends the command record; ProtocolField has already kept line feeds
        ' out of the individual fields.
        EmployeeAddCommand.DeviceCommand += vbLf

        EmployeeAddCommand.Type = "Add User"
        DeviceDispatchDate = "1900-01-01"
        DeviceCommandDate = Now.ToString("yyyy-MM-dd HH:mm")
        CommandId = 0
        If SerialNumber <> "" Then
            EmployeeAddCommand.Title = EmployeeAddCommand.Type + " " + UserPin
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
            If CommandId > 0 Then
                CommandIds = CommandIds + CommandId.ToString() + ","
            End If
            ' FirstCommandId is set even when the insert returned 0, so callers see 0 for a
            ' primary insert that produced no id.
            FirstCommandId = CommandId
            ' objError is replaced before the slave lookup, so the error the caller checks
            ' afterwards comes from the slave lookup and slave inserts, and a primary insert error
            ' is no longer visible. Each slave gets the same command object and its id is
            ' appended; for example primary 40 with slaves 41 and 42 gives "40,41,42,".
            If MasterId = "1" Then
                ' Add Command to Slaves Based on Master
                Dim dvDevicelist As New DataView
                objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                Dim DeviceSerialNumber As String = ""
                Manage.DeviceManagement.GetSlaveDeviceListByMaster(dvDevicelist, DeviceId, objError)
                For Each drDevice As DataRowView In dvDevicelist
                    DeviceSerialNumber = drDevice("SerialNumber")
                    CommandId = 0
                    Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                    If CommandId > 0 Then
                        CommandIds = CommandIds + CommandId.ToString() + ","
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds a delete command in one of two formats: for MUAI types, the Base64 of the PIN
    ''' followed by ";" with type DELUSER; otherwise DATA DEL_USER PIN=... with type "Delete User".
    ''' Queuing, id collection and slave fan-out follow the same pattern as
    ''' ExecuteDeviceCommands_AddUser.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_DeleteUser(ByVal UserPin As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String, ByVal FaceDeviceType As String, ByRef FirstCommandId As Integer, ByRef CommandIds As String, ByRef objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        Dim DeleteEmployeeCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim DeviceCommandDate As String
        Dim DeviceDispatchDate As String
        DeleteEmployeeCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        DeviceDispatchDate = "1900-01-01"
        DeviceCommandDate = Now.ToString("yyyy-MM-dd HH:mm")
        Dim CommandId As Integer = 0

        If FaceDeviceType.Contains("MUAI") Then
            ' Unlike ExecuteDeviceCommands_AddUserToMAIDevice, the insert below passes "" rather
            ' than "MUAI" as its last argument, even for this format.
            DeleteEmployeeCommand.DeviceCommand = eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode(UserPin) + ";"
            DeleteEmployeeCommand.Type = "DELUSER"
            DeleteEmployeeCommand.Title = "Delete User"
            DeleteEmployeeCommand.Title = DeleteEmployeeCommand.Title + " " + UserPin
        Else
            DeleteEmployeeCommand.DeviceCommand = "C:UniqueId:" + "DATA" + " DEL_USER" + " PIN=" + ProtocolField(UserPin) + vbLf
            DeleteEmployeeCommand.Type = "Delete User"
            DeleteEmployeeCommand.Title = DeleteEmployeeCommand.Type + " " + UserPin
        End If

        If SerialNumber <> "" Then
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, DeleteEmployeeCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
            If CommandId > 0 Then
                CommandIds = CommandIds + CommandId.ToString() + ","
            End If
            FirstCommandId = CommandId
            If MasterId = "1" Then
                ' Add Command to Slaves Based on Master
                Dim dvDevicelist As New DataView
                objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                Dim DeviceSerialNumber As String = ""
                Manage.DeviceManagement.GetSlaveDeviceListByMaster(dvDevicelist, DeviceId, objError)
                For Each drDevice As DataRowView In dvDevicelist
                    DeviceSerialNumber = drDevice("SerialNumber")
                    CommandId = 0
                    Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, DeleteEmployeeCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                    If CommandId > 0 Then
                        CommandIds = CommandIds + CommandId.ToString() + ","
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Block and unblock are both a USERINFO update that rewrites the user's name and group:
    ''' Grp=100 when blocking and Grp=1 when unblocking, so unblocking also resets any earlier group
    ''' to 1. The primary insert writes CommandId directly; slave inserts receive a literal 0, so
    ''' their ids are not collected.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_BlockUnBlockUser(ByVal UserPin As String, ByVal UserName As String, ByVal SerialNumber As String, ByVal isBlock As Boolean, ByVal DeviceId As String, ByVal MasterId As String, ByRef CommandId As Integer, ByRef objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        Dim BlockUnBlockUser As eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        BlockUnBlockUser = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        If isBlock = True Then
            BlockUnBlockUser.Type = "Block User"
            BlockUnBlockUser.DeviceCommand = "C:UniqueId:DATA UPDATE USERINFO PIN=" + ProtocolField(UserPin) + vbTab + "Name=" + ProtocolField(UserName) + vbTab + "Grp=100" + vbLf
        Else
            BlockUnBlockUser.Type = "Un Block User"
            BlockUnBlockUser.DeviceCommand = "C:UniqueId:DATA UPDATE USERINFO PIN=" + ProtocolField(UserPin) + vbTab + "Name=" + ProtocolField(UserName) + vbTab + "Grp=1" + vbLf
        End If

        Dim DeviceCommandDate As String
        Dim DeviceDispatchDate As String
        DeviceDispatchDate = "1900-01-01"
        DeviceCommandDate = Now.ToString("yyyy-MM-dd HH:mm")
        ' An empty serial number queues nothing and leaves CommandId and objError as passed.
        If SerialNumber <> "" Then
            BlockUnBlockUser.Title = BlockUnBlockUser.Type + " " + UserPin
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, BlockUnBlockUser, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
            If MasterId = "1" Then
                ' Add Command to Slaves Based on Master
                Dim dvDevicelist As New DataView
                objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                Dim DeviceSerialNumber As String = ""
                Manage.DeviceManagement.GetSlaveDeviceListByMaster(dvDevicelist, DeviceId, objError)
                For Each drDevice As DataRowView In dvDevicelist
                    DeviceSerialNumber = drDevice("SerialNumber")
                    Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, BlockUnBlockUser, DeviceCommandDate, DeviceDispatchDate, objError, 0, "")
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares two encodings of the same template: a DATA FP record whose Size= is the template's
    ''' character count, and a DATA UPDATE BIODATA record with Type=1. Devices whose FaceDeviceType
    ''' equals "Android" get the BIODATA form and all others get the FP form. Each slave gets the
    ''' same choice, made from that slave's own FaceDeviceType.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserFingerPrint(ByVal UserPin As String, ByVal FID As String, ByVal FingerPrint As String, ByVal FaceDeviceType As String, ByVal Version As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String, ByRef FirstCommandId As Integer, ByRef CommandIds As String, ByRef objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        UserPin = ProtocolField(UserPin)
        FID = ProtocolField(FID)
        FingerPrint = ProtocolField(FingerPrint)
        Version = ProtocolField(Version)
        ' Size counts characters of the template after separator stripping; for example a
        ' 1,024-character template gives Size=1024.
        Dim data7Len As Integer = FingerPrint.Length
        ' MajorVer is the version with every ".0" removed, so "10.0" becomes "10"; the replacement
        ' is not limited to a trailing occurrence.
        Dim data7 As String = "C:UniqueId:DATA UPDATE BIODATA Pin=" + UserPin + vbTab + "No=" + FID + vbTab + "Index=0" + vbTab + "Valid=1" + vbTab + "Duress=0" + vbTab + "Type=1" + vbTab + "MajorVer=" + Version.Replace(".0", "") + vbTab + "MinorVer=0" + vbTab + "Format=0" + vbTab + "Tmp=" + FingerPrint + vbLf

        Dim data As String = "C:UniqueId:DATA FP PIN=" + UserPin + vbTab + "FID=" + FID + vbTab + "Valid=1" + vbTab + "Size=" + data7Len.ToString() + vbTab + "TMP=" + FingerPrint + vbLf

        Dim EmployeeAddCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        EmployeeAddCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        EmployeeAddCommand.DeviceCommand = data
        EmployeeAddCommand.Type = "Add User Fingerprint"

        Dim DeviceCommandDate As String
        Dim DeviceDispatchDate As String
        DeviceDispatchDate = "1900-01-01"
        DeviceCommandDate = Now.ToString("yyyy-MM-dd HH:mm")
        Dim CommandId As Integer = 0
        If SerialNumber <> "" Then
            ' The title, for example "Add User 1001 Fingerprint 6", names both the PIN and the
            ' finger id.
            EmployeeAddCommand.Title = "Add User " + UserPin + " Fingerprint " + FID
            ' The comparison is exact, so a type string that merely contains "Android" still gets
            ' the FP form here.
            If FaceDeviceType = "Android" Then
                EmployeeAddCommand.DeviceCommand = data7
            End If
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
            If CommandId > 0 Then
                CommandIds = CommandIds + CommandId.ToString() + ","
            End If
            FirstCommandId = CommandId
            If MasterId = "1" Then
                ' Add Command to Slaves Based on Master
                Dim dvDevicelist As New DataView
                objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                Dim DeviceSerialNumber As String = ""
                Manage.DeviceManagement.GetSlaveDeviceListByMaster(dvDevicelist, DeviceId, objError)
                For Each drDevice As DataRowView In dvDevicelist
                    ' The text is reset to the FP form before each slave because the shared
                    ' command object may still hold the BIODATA text from the primary or a
                    ' previous slave.
                    EmployeeAddCommand.DeviceCommand = data
                    DeviceSerialNumber = drDevice("SerialNumber")
                    If drDevice("FaceDeviceType") = "Android" Then
                        EmployeeAddCommand.DeviceCommand = data7
                    End If
                    CommandId = 0
                    Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                    If CommandId > 0 Then
                        CommandIds = CommandIds + CommandId.ToString() + ","
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Queues a USERPIC update carrying the photo as Base64 text, with FileName PIN.jpg and both
    ''' SIZE= and Size= set to the text length. When DBTypeCode is "123", the content is left out of
    ''' the command text, which then also ends without a line feed, and the photo goes into
    ''' DeviceFaceBio with DeviceFaceBioId "121" instead.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserPic(ByVal UserPin As String, ByVal BioPhotoContent As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String, ByRef FirstCommandId As Integer, ByRef CommandIds As String, ByRef objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        UserPin = ProtocolField(UserPin)
        BioPhotoContent = ProtocolField(BioPhotoContent)
        Dim EmployeeAddCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        EmployeeAddCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        If DatabaseConnection.DBTypeCode = "123" Then
            EmployeeAddCommand.DeviceCommand = "C:UniqueId:DATA UPDATE USERPIC PIN=" + UserPin + vbTab + "FileName=" + UserPin + ".jpg" + vbTab + "Type=9" + vbTab + "SIZE=" + BioPhotoContent.Length.ToString() + vbTab + "Size=" + BioPhotoContent.Length.ToString() + vbTab + "Content="
            EmployeeAddCommand.DeviceFaceBio = BioPhotoContent
            EmployeeAddCommand.DeviceFaceBioId = "121"
        Else
            EmployeeAddCommand.DeviceCommand = "C:UniqueId:DATA UPDATE USERPIC PIN=" + UserPin + vbTab + "FileName=" + UserPin + ".jpg" + vbTab + "Type=9" + vbTab + "SIZE=" + BioPhotoContent.Length.ToString() + vbTab + "Size=" + BioPhotoContent.Length.ToString() + vbTab + "Content=" + BioPhotoContent + vbLf
        End If
        EmployeeAddCommand.Type = "Add User Pic"
        Dim DeviceCommandDate As String
        Dim DeviceDispatchDate As String
        DeviceDispatchDate = "1900-01-01"
        DeviceCommandDate = Now.ToString("yyyy-MM-dd HH:mm")
        Dim CommandId As Integer = 0
        If SerialNumber <> "" Then
            EmployeeAddCommand.Title = EmployeeAddCommand.Type + " " + UserPin
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
            If CommandId > 0 Then
                CommandIds = CommandIds + CommandId.ToString() + ","
            End If
            FirstCommandId = CommandId
            If MasterId = "1" Then
                ' Add Command to Slaves Based on Master
                Dim dvDevicelist As New DataView
                objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                Dim DeviceSerialNumber As String = ""
                Manage.DeviceManagement.GetSlaveDeviceListByMaster(dvDevicelist, DeviceId, objError)
                For Each drDevice As DataRowView In dvDevicelist
                    DeviceSerialNumber = drDevice("SerialNumber")
                    CommandId = 0
                    Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                    If CommandId > 0 Then
                        CommandIds = CommandIds + CommandId.ToString() + ","
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Palm templates use the BIODATA record with Type=8, No=0 and the palm's BioId as Index=, the
    ''' reverse of the fingerprint form, which puts the id in No= and 0 in Index=. There is no
    ''' device-type switch, so the primary and every slave get the same text.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserPalm(ByVal UserPin As String, ByVal PalmID As String, ByVal Palm As String, ByVal Version As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String, ByRef FirstCommandId As Integer, ByRef CommandIds As String, ByRef objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        UserPin = ProtocolField(UserPin)
        PalmID = ProtocolField(PalmID)
        Palm = ProtocolField(Palm)
        Version = ProtocolField(Version)
        Dim EmployeeAddCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        EmployeeAddCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        EmployeeAddCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIODATA Pin=" + UserPin + vbTab + "No=0" + vbTab + "Index=" + PalmID + vbTab + "Valid=1" + vbTab + "Duress=0" + vbTab + "Type=8" + vbTab + "MajorVer=" + Version.Replace(".0", "") + vbTab + "MinorVer=0" + vbTab + "Format=0" + vbTab + "Tmp=" + Palm + vbLf
        EmployeeAddCommand.Type = "Add User Palm"
        Dim DeviceCommandDate As String
        Dim DeviceDispatchDate As String
        DeviceDispatchDate = "1900-01-01"
        DeviceCommandDate = Now.ToString("yyyy-MM-dd HH:mm")
        Dim CommandId As Integer = 0
        If SerialNumber <> "" Then
            EmployeeAddCommand.Title = "Add User " + UserPin + " Palm " + PalmID
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
            If CommandId > 0 Then
                CommandIds = CommandIds + CommandId.ToString() + ","
            End If
            FirstCommandId = CommandId
            If MasterId = "1" Then
                ' Add Command to Slaves Based on Master
                Dim dvDevicelist As New DataView
                objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                Dim DeviceSerialNumber As String = ""
                Manage.DeviceManagement.GetSlaveDeviceListByMaster(dvDevicelist, DeviceId, objError)
                For Each drDevice As DataRowView In dvDevicelist
                    DeviceSerialNumber = drDevice("SerialNumber")
                    CommandId = 0
                    Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                    If CommandId > 0 Then
                        CommandIds = CommandIds + CommandId.ToString() + ","
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Routes one face row by its id. FID "121" becomes a BIOPHOTO command sent only to devices
    ''' typed "Android" or "FaceTMP", while any other FID becomes a FACE template command sent only
    ''' to devices whose type contains neither word. A device that fails its branch's test gets
    ''' nothing for that row, and the primary device's test also decides whether the slave loop runs
    ''' at all.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserFace(ByVal UserPin As String, ByVal FID As String, ByVal Face As String, ByVal foundAIBioDataRows As Boolean, ByVal FaceDeviceType As String, ByVal Version As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String, ByRef FirstCommandId As Integer, ByRef CommandIds As String, ByRef objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        UserPin = ProtocolField(UserPin)
        FID = ProtocolField(FID)
        Face = ProtocolField(Face)
        Dim EmployeeAddCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        EmployeeAddCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        ' DeviceFaceBioId starts at "0"; only the 121 path for Android or FaceTMP devices sets it
        ' to "121" and fills DeviceFaceBio.
        EmployeeAddCommand.DeviceFaceBioId = "0"
        ' The FACE template command declares SIZE=1648 whatever the template length, and the whole
        ' text is replaced when FID is "121".
        EmployeeAddCommand.DeviceCommand = "C:UniqueId:DATA UPDATE FACE PIN=" + UserPin + vbTab + "FID=" + FID + vbTab + "SIZE=1648" + vbTab + "Valid=1" + vbTab + "TMP=" + Face + vbLf
        EmployeeAddCommand.Type = "Add User Face"
        Dim DeviceCommandDate As String
        Dim DeviceDispatchDate As String
        DeviceDispatchDate = "1900-01-01"
        DeviceCommandDate = Now.ToString("yyyy-MM-dd HH:mm")
        Dim CommandId As Integer = 0
        If SerialNumber <> "" Then
            ' FID has already been through ProtocolField, so it must equal "121" exactly, with no
            ' padding.
            If FID = "121" Then
                If DatabaseConnection.DBTypeCode = "123" Then
                    ' When DBTypeCode is "123", the photo is not in the command text, which ends
                    ' at Content= with a fixed size; the photo travels in DeviceFaceBio, set
                    ' below. Otherwise the Base64 text is inlined, and both size fields hold its
                    ' length.
                    EmployeeAddCommand.DeviceCommand = "C:UniqueId:" + "DATA" + " UPDATE BIOPHOTO PIN=" + UserPin + vbTab + "FileName=" + UserPin + ".jpg" + vbTab + "Type=9" + vbTab + "SIZE=309520" + vbTab + "Size=309520" + vbTab + "Content="
                Else
                    EmployeeAddCommand.DeviceCommand = "C:UniqueId:" + "DATA" + " UPDATE BIOPHOTO PIN=" + UserPin + vbTab + "FileName=" + UserPin + ".jpg" + vbTab + "Type=9" + vbTab + "SIZE=" + Face.Length.ToString() + vbTab + "Size=" + Face.Length.ToString() + vbTab + "Content=" + Face + vbLf
                End If
                If FaceDeviceType = "Android" Or FaceDeviceType = "FaceTMP" Then
                    EmployeeAddCommand.Title = "Add User " + UserPin + " Face " + FID
                    EmployeeAddCommand.DeviceFaceBio = Face
                    EmployeeAddCommand.DeviceFaceBioId = "121"
                    ' With FaceTMP and foundAIBioDataRows True, the primary insert is skipped and
                    ' FirstCommandId keeps its incoming value; slaves are still considered below.
                    If FaceDeviceType = "FaceTMP" And foundAIBioDataRows = True Then

                    Else
                        Manage.DeviceManagement.AddDeviceCommand(SerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                        If CommandId > 0 Then
                            CommandIds = CommandIds + CommandId.ToString() + ","
                        End If
                        FirstCommandId = CommandId
                    End If
                    If MasterId = "1" Then
                        ' Add Command to Slaves Based on Master
                        Dim dvDevicelist As New DataView
                        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                        Dim DeviceSerialNumber As String = ""
                        Manage.DeviceManagement.GetSlaveDeviceListByMaster(dvDevicelist, DeviceId, objError)
                        For Each drDevice As DataRowView In dvDevicelist
                            DeviceSerialNumber = drDevice("SerialNumber")
                            ' Each slave goes through the same type test as the primary, using its
                            ' own FaceDeviceType column.
                            If drDevice("FaceDeviceType") = "Android" Or drDevice("FaceDeviceType") = "FaceTMP" Then
                                If drDevice("FaceDeviceType") = "FaceTMP" And foundAIBioDataRows Then

                                Else
                                    CommandId = 0
                                    Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                                    If CommandId > 0 Then
                                        CommandIds = CommandIds + CommandId.ToString() + ","
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            ElseIf Not FaceDeviceType.Contains("Android") AndAlso Not FaceDeviceType.Contains("FaceTMP") Then
                ' This branch uses Contains, so a type such as "Android2" is excluded here, while
                ' the 121 branch above uses exact equality.
                EmployeeAddCommand.Title = "Add User " + UserPin + " Face " + FID
                Manage.DeviceManagement.AddDeviceCommand(SerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                If CommandId > 0 Then
                    CommandIds = CommandIds + CommandId.ToString() + ","
                End If
                FirstCommandId = CommandId
                If MasterId = "1" Then
                    ' Add Command to Slaves Based on Master
                    Dim dvDevicelist As New DataView
                    objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    Dim DeviceSerialNumber As String = ""
                    Manage.DeviceManagement.GetSlaveDeviceListByMaster(dvDevicelist, DeviceId, objError)
                    For Each drDevice As DataRowView In dvDevicelist
                        DeviceSerialNumber = drDevice("SerialNumber")
                        If Not drDevice("FaceDeviceType").Contains("Android") AndAlso Not drDevice("FaceDeviceType").Contains("FaceTMP") Then
                            CommandId = 0
                            Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, EmployeeAddCommand, DeviceCommandDate, DeviceDispatchDate, objError, CommandId, "")
                            If CommandId > 0 Then
                                CommandIds = CommandIds + CommandId.ToString() + ","
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds the semicolon-separated ADDUSER text for MUAI devices: Base64 PIN; Base64 name; card
    ''' as given; the literal 0; then, when objMAIFACEdatatable has rows and the decrypted face is
    ''' non-empty, that face followed by ";". Only the table's first row is read. Slaves are
    ''' attempted only when the primary insert left no error message.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserToMAIDevice(ByVal UserPin As String, ByVal UserName As String, ByVal Card As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String, ByRef FirstCommandId As Integer, ByRef CommandIds As String, ByVal objMAIFACEdatatable As DataTable)

        Dim TempCommandId As Integer

        Dim DeviceCommandDate As String
        Dim DeviceDispatchDate As String

        ' The error object is local, so insert failures reach callers only as a 0 FirstCommandId
        ' or a missing id in CommandIds.
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim deviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand

        ' Unlike ExecuteDeviceCommands_AddUser, the card is neither hex-converted nor stripped of
        ' separators; an empty card gives an empty field between semicolons.
        Dim CardString As String = ""
        If Card <> "" Then
            CardString = Card
        End If
        deviceCommand.Title = "Add User"

        deviceCommand.Type = "ADDUSER"

        DeviceDispatchDate = "1900-01-01"
        DeviceCommandDate = Now.ToString("yyyy-MM-dd HH:mm")
        If SerialNumber <> "" Then
            deviceCommand.Title = deviceCommand.Title + " " + UserPin
            ' PIN and name go through CommonFunctions.Base64Encode before joining, while the card
            ' and the literal 0 are added as plain text.
            deviceCommand.DeviceCommand = eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode(UserPin) + ";"
            deviceCommand.DeviceCommand = deviceCommand.DeviceCommand + eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode(UserName) + ";"
            deviceCommand.DeviceCommand = deviceCommand.DeviceCommand + CardString + ";"
            deviceCommand.DeviceCommand = deviceCommand.DeviceCommand + "0;"
            Try

                ' If reading the table or decrypting throws, the outer Catch keeps the four fields
                ' already built, so the user is still queued, just without a face.
                If objMAIFACEdatatable.Rows.Count > 0 Then

                    Dim strencryptMAIFACE As String = ""

                    Dim strDecryptMAIFACE1 As String = ""

                    Dim strDecryptMAIFACE2 As String = ""

                    Dim strEncryptFace As String = ""

                    Try

                        strDecryptMAIFACE1 = objMAIFACEdatatable.Rows(0)("FaceBio1")

                        strDecryptMAIFACE2 = objMAIFACEdatatable.Rows(0)("FaceBio2")

                        strEncryptFace = strDecryptMAIFACE1 + strDecryptMAIFACE2

                    Catch ex As Exception

                    End Try


                    ' With DBTypeCode "123" the encrypted face is split across FaceBio1 and
                    ' FaceBio2 and joined before decryption; otherwise the Bio column holds it
                    ' whole.
                    If DatabaseConnection.DBTypeCode = "123" Then

                        strencryptMAIFACE = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(strEncryptFace, "YOUR_ENCRYPTION_KEY")

                    Else

                        strencryptMAIFACE = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(objMAIFACEdatatable.Rows(0)("Bio"), "YOUR_ENCRYPTION_KEY")

                    End If

                    Dim MAIFACE As String = strencryptMAIFACE

                    ' An empty decryption result adds nothing, so the command keeps four fields
                    ' ending in a semicolon.
                    If MAIFACE <> "" Then

                        deviceCommand.DeviceCommand = deviceCommand.DeviceCommand + MAIFACE + ";"

                    End If

                End If

            Catch ex As Exception

            End Try

            TempCommandId = 0

            ' This is the only insert in the class that passes "MUAI" as the last argument; every
            ' other call passes an empty string.
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, deviceCommand, DeviceCommandDate, DeviceDispatchDate, objError, TempCommandId, "MUAI")

            If TempCommandId > 0 Then
                CommandIds = CommandIds + TempCommandId.ToString() + ","
            End If
            FirstCommandId = TempCommandId
            ' Slave fan-out here depends on the primary insert's error message, unlike the other
            ' helpers, which fan out whenever MasterId is "1".
            If objError.Message = "" Then
                If MasterId = "1" Then
                    ' Add Command to Slaves Based on Master
                    Dim dvDevicelist As New DataView
                    objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    Dim DeviceSerialNumber As String = ""
                    Manage.DeviceManagement.GetSlaveDeviceListByMaster(dvDevicelist, DeviceId, objError)
                    For Each drDevice As DataRowView In dvDevicelist
                        DeviceSerialNumber = drDevice("SerialNumber")
                        TempCommandId = 0
                        Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, deviceCommand, DeviceCommandDate, DeviceDispatchDate, objError, TempCommandId, "MUAI")
                        If TempCommandId > 0 Then
                            CommandIds = CommandIds + TempCommandId.ToString() + ","
                        End If
                    Next
                End If

            End If
        End If
    End Sub

#Region "Add Multiple Employees To DB"

    ''' <summary>
    ''' Imports employee master records from a JSON array of EmployeeDetails. Each entry is mapped
    ''' and validated by GetEmployeevalueFromJson, saved by ImportEmployee, then given roster
    ''' shifts. Failures do not stop the loop: each is appended to ErrorStatus with its 1-based
    ''' record number, and the return value is "success" even if every record failed.
    ''' </summary>
    <WebMethod()>
    Public Function AddMultipleEmployeesToDB(EmployeesDataInJsonFormat As String, UserName As String, UserPassword As String, ByRef ErrorStatus As String) As String

        ErrorStatus = ""
        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)

        Dim isAuthorisedUser As Boolean = False
        Dim UserId As Integer = 0
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The same UserId variable passed to the check is later handed to ImportEmployee.
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, UserPassword, objError, UserId)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' Add Employees 
                ' Verifiy fields and values.
                Dim clsEmployeesDataInJson As New List(Of EmployeeDetails)
                clsEmployeesDataInJson = JsonConvert.DeserializeObject(Of List(Of EmployeeDetails))(EmployeesDataInJsonFormat)
                If clsEmployeesDataInJson.Count > 0 Then
                    Dim objMasterSettings As New eTimeTrackLiteLibrary.Data.Admin.MasterSettings
                    ' Master settings are read once per batch; they decide whether codes must be
                    ' numeric and whether the device code copies the employee code. The error
                    ' object from this read is discarded on the next line.
                    eTimeTrackLiteLibrary.Manage.MasterSettingsManagement.GetMasterSettingsDetails(objMasterSettings, objError, True)
                    objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    Dim i As Integer = 0
                    ErrorStatus = ""
                    For i = 0 To clsEmployeesDataInJson.Count - 1
                        Dim objemployee As New eTimeTrackLiteLibrary.Data.Master.Employee
                        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                        GetEmployeevalueFromJson(clsEmployeesDataInJson(i), objemployee, objError, objMasterSettings)

                        If objError.Message = "" Then
                            objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            ' ImportEmployee reports failure by returning message text rather than
                            ' through an error object, and roster shifts are added only when that
                            ' text is empty.
                            objError.Message = Manage.EmployeeManagement.ImportEmployee(objemployee, UserId, True, False)
                            If objError.Message = "" Then
                                Manage.ShiftRotationMasterManagement.AddEmployeeShiftFromRosters(objemployee, objError)
                            End If
                        End If

                        ' For example, if records 2 and 5 fail, ErrorStatus holds the line "Error
                        ' at record number: 2 EmployeeCode: ..." then CRLF and the line for 5. The
                        ' separator goes before every entry after the first, so there is no
                        ' trailing line break.
                        If objError.Message <> "" Then
                            If ErrorStatus <> "" Then
                                ErrorStatus += vbCrLf + "Error at record number: " + (i + 1).ToString + " EmployeeCode: " + objemployee.EmployeeCode + " " + objError.Message.ToString
                            Else
                                ErrorStatus += "Error at record number: " + (i + 1).ToString + " EmployeeCode: " + objemployee.EmployeeCode + " " + objError.Message.ToString
                            End If
                        End If

                    Next
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
        Return "success"

    End Function

    ''' <summary>
    ''' Copies the posted fields onto objemployee, trimmed and with apostrophes removed, and fills
    ''' defaults. It reports at most one validation message through ObjError, and the message set
    ''' last wins. Dates are rewritten in the server's short date pattern, with fixed fallbacks when
    ''' the input does not parse.
    ''' </summary>
    Public Sub GetEmployeevalueFromJson(postedEmployeeData As EmployeeDetails, ByRef objemployee As Data.Master.Employee, ByRef ObjError As Data.Common.ErrorObj, ByVal ObjMasterSettings As Data.Admin.MasterSettings)
        objemployee.EmployeeCode = Trim(postedEmployeeData.EmployeeCode).Replace("'", "")
        objemployee.EmployeeName = Trim(postedEmployeeData.EmployeeName).Replace("'", "")
        ' DeviceCode starts as the employee code; the later settings and empty checks can only set
        ' it back to that same value.
        objemployee.DeviceCode = Trim(postedEmployeeData.EmployeeCode).Replace("'", "")
        objemployee.CompanySName = Trim(postedEmployeeData.CompanySName).Replace("'", "")
        objemployee.DepartmentSName = Trim(postedEmployeeData.DepartmentSName).Replace("'", "")
        objemployee.Location = Trim(postedEmployeeData.Location).Replace("'", "")
        objemployee.Designation = Trim(postedEmployeeData.Designation).Replace("'", "")
        objemployee.Grade = Trim(postedEmployeeData.Grade).Replace("'", "")
        objemployee.Team = ""
        objemployee.SubDepartment = Trim(postedEmployeeData.SubDepartment).Replace("'", "")
        objemployee.Division = Trim(postedEmployeeData.Division).Replace("'", "")
        objemployee.CategorySName = "Default"
        objemployee.EmployementType = Trim(postedEmployeeData.EmployementType).Replace("'", "")
        objemployee.HolidayGroup = -1
        Dim shortDatePattern As String = ""
        ' Every stored date uses the current culture's short date pattern, so the strings written
        ' depend on the server's culture settings.
        shortDatePattern = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern

        objemployee.ShiftRosterMasterName = ""

        objemployee.Gender = Trim(postedEmployeeData.Gender)

        Try
            ' A DateTime.Parse failure and an AdjustValue rejection both end in the fallback join
            ' date. A Nothing DateOfJoin makes VB Trim return an empty string, which Parse
            ' rejects.
            Dim datestring As String = DateTime.Parse(Trim(postedEmployeeData.DateOfJoin)).ToString(shortDatePattern)
            objemployee.DOJ = AdjustValue(datestring, "1900-01-01", "Date")
        Catch ex As Exception
            objemployee.DOJ = "1900-01-01"
        End Try

        Try
            Dim datestring As String = DateTime.Parse(Trim(postedEmployeeData.DateOfConfirm)).ToString(shortDatePattern)
            objemployee.DOC = AdjustValue(datestring, "1900-01-01", "Date")
        Catch ex As Exception
            objemployee.DOC = "1900-01-01"
        End Try

        objemployee.EmployeeRFIDNumber = ""

        If objemployee.DOJ.ToString <> "" Then objemployee.DOJ = objemployee.DOJ.ToString(shortDatePattern)
        If objemployee.DOC.ToString <> "" Then objemployee.DOC = objemployee.DOC.ToString(shortDatePattern)

        ' Only an exact lowercase "permanent" and the empty value are normalised; other spellings
        ' such as "PERMANENT" are kept as sent.
        If objemployee.EmployementType = "" Then
            objemployee.EmployementType = "Permanent"
        ElseIf objemployee.EmployementType = "permanent" Then
            objemployee.EmployementType = "Permanent"
        End If

        ' Gender is normalised only for exact "male" and "female"; an empty value defaults to
        ' "Male", and any other text is kept unchanged.
        If objemployee.Gender = "male" Then
            objemployee.Gender = "Male"
        ElseIf objemployee.Gender = "female" Then
            objemployee.Gender = "Female"
        ElseIf objemployee.Gender = "" Then
            objemployee.Gender = "Male"
        End If

        objemployee.Status = "Working"

        ' The posted status replaces the "Working" default whenever reading it does not throw, so
        ' an empty posted status is stored as empty text.
        Try
            objemployee.Status = Trim(postedEmployeeData.EmployeeStatus)
        Catch ex As Exception
            objemployee.Status = "Working"
        End Try

        Try
            ' AdjustValue returns the posted resign value itself when CDate accepts it, and the
            ' fallback otherwise; unlike the join and confirm dates, this value is not put through
            ' DateTime.Parse first.
            objemployee.DOR = AdjustValue(postedEmployeeData.DateOfResign, "3000-01-01", "Date")
        Catch ex As Exception
            objemployee.DOR = "3000-01-01"
        End Try

        If objemployee.DOR.ToString <> "" Then objemployee.DOR = objemployee.DOR.ToString(shortDatePattern)

        ' When the settings say both codes are the same, DeviceCode is forced back to
        ' EmployeeCode; the empty check below does the same for a blank device code.
        If ObjMasterSettings.IsEmpCodeAndEmpCodeInDeviceIsSame Then
            objemployee.DeviceCode = objemployee.EmployeeCode
        End If

        If objemployee.DeviceCode = "" Then
            objemployee.DeviceCode = objemployee.EmployeeCode
        End If


        If objemployee.EmployeeCode <> "" Then

            ' With numeric-only codes configured, a non-numeric code sets the message; for example
            ' "A12" gives "Employee Code Should be Numeric only.". The chain below can overwrite
            ' it: if the company name is also empty, only the company message survives.
            If Not ObjMasterSettings.IsAlphaNumericEmployeeCode Then

                If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateNumeric(objemployee.EmployeeCode) = False Then

                    ObjError.Message = "Employee Code Should be Numeric only."

                End If

            End If

        End If

        ' Required fields are checked in the order code, company, department, and only the first
        ' empty one is reported. When all three are present, fixed device expiry defaults are set,
        ' with rule 0 and constant start and end strings.
        If objemployee.EmployeeCode = "" Then

            ObjError.Message = "Employee Code cannot be empty."

        ElseIf objemployee.CompanySName = "" Then

            ObjError.Message = "Company name cannot be empty."

        ElseIf objemployee.DepartmentSName = "" Then

            ObjError.Message = "Department name cannot be empty."

        Else

            objemployee.DeviceExpiryRule = 0
            objemployee.DeviceExpirySartDate = "2000-01-01"
            objemployee.DeviceExpiryEndDate = "2025-01-01"

        End If

    End Sub

    ''' <summary>
    ''' Returns InValue as a String when DataType is "Date", the value is not DBNull, and CDate
    ''' accepts it; in every other case it returns DefaultValue. The value is only validated, never
    ''' reformatted, and any DataType other than "Date" yields DefaultValue because OutValue stays
    ''' empty. For example, AdjustValue("abc", d, "Date") returns d.
    ''' </summary>
    Public Function AdjustValue(InValue As Object, DefaultValue As String, DataType As String) As String

        Dim OutValue As String = ""

        Select Case DataType

            Case "Date"

                Try

                    If IsDBNull(InValue) = True Then

                        OutValue = DefaultValue

                    Else

                        ' tempdate is discarded; the CDate call is the validity test, and text it
                        ' cannot convert throws into the Catch.
                        Dim tempdate As Date = CDate(InValue)

                        OutValue = InValue

                    End If

                Catch ex As Exception

                    OutValue = DefaultValue

                End Try

        End Select

        ' An empty or whitespace-only result becomes DefaultValue here, so callers never receive
        ' blank text.
        If Trim(OutValue) = "" Then

            OutValue = DefaultValue

        End If

        Return OutValue

    End Function

#End Region

#Region "Add Multiple Leave entries To DB"

    ''' <summary>
    ''' Imports leave entries from a JSON array of LeaveEntryDetails, recorded as approved and last
    ''' modified by the calling user name. Each entry is mapped by GetEmployeeLeaveEntriesFromJson;
    ''' one that matches an existing record is updated by id, otherwise it is added. Errors are
    ''' collected per record in ErrorStatus, and the method still returns "success".
    ''' </summary>
    <WebMethod()>
    Public Function AddMultipleLeaveEntries(LeaveEntryDataInJsonFormat As String, UserName As String, UserPassword As String, ByRef ErrorStatus As String) As String

        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)

        Dim isAuthorisedUser As Boolean = False
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EncryptedPassword As String = UserPassword
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' Add Leave Entries.
                ' Verifiy fields and values.
                Dim clsLeaveEntryDataInJson As New List(Of LeaveEntryDetails)
                ' ErrorStatus is cleared only inside the Count check, so with an empty array it
                ' keeps whatever value the caller sent.
                clsLeaveEntryDataInJson = JsonConvert.DeserializeObject(Of List(Of LeaveEntryDetails))(LeaveEntryDataInJsonFormat)
                If clsLeaveEntryDataInJson.Count > 0 Then
                    Dim i As Integer = 0
                    ErrorStatus = ""
                    For i = 0 To clsLeaveEntryDataInJson.Count - 1
                        Dim objLeaveEntry As New eTimeTrackLiteLibrary.Data.Master.LeaveEntry
                        objLeaveEntry.ApprovedBy = UserName
                        objLeaveEntry.LastModifiedBy = UserName
                        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                        GetEmployeeLeaveEntriesFromJson(clsLeaveEntryDataInJson(i), objLeaveEntry, objError)

                        If objError.Message = "" Then
                            objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                            ' A positive LeaveEntryId means the mapper found a matching existing
                            ' entry, so that row is updated in place.
                            If objLeaveEntry.LeaveEntryId > 0 Then

                                Manage.LeaveEntryManagement.UpdateLeaveEntryById(objLeaveEntry, objError)
                            Else
                                Dim alLeaveEntries As New ArrayList
                                ' A non-empty alLeaveEntries after a clean add is reported as a
                                ' negative balance for this record; the list's contents are not
                                ' inspected.
                                Manage.LeaveEntryManagement.AddLeaveEntry(objLeaveEntry, alLeaveEntries, objError, True)
                                If objError.Message = "" Then
                                    If alLeaveEntries.Count > 0 Then
                                        ' Negative Balance
                                        Dim Message As String
                                        Message = "Leave Entry Having Negative Balance"
                                        objError.Message = Message
                                    End If
                                End If
                            End If


                        End If

                        If objError.Message <> "" Then
                            If ErrorStatus <> "" Then
                                ErrorStatus += vbCrLf + "Error at record number: " + (i + 1).ToString + " EmployeeCode: " + objLeaveEntry.EmployeeCode + " " + objError.Message.ToString
                            Else
                                ErrorStatus += "Error at record number: " + (i + 1).ToString + " EmployeeCode: " + objLeaveEntry.EmployeeCode + " " + objError.Message.ToString
                            End If
                        End If

                    Next
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
        Return "success"

    End Function

    ''' <summary>
    ''' Fills objLeaveEntry from one posted entry and stops at the first problem, leaving
    ''' ObjError.Message set and later fields unfilled. Checks run in the order dates, employee
    ''' code, leave type. It ends by looking for an existing matching entry so the caller can update
    ''' it rather than add a duplicate.
    ''' </summary>
    Public Sub GetEmployeeLeaveEntriesFromJson(postedLeaveEntryData As LeaveEntryDetails, ByRef objLeaveEntry As Data.Master.LeaveEntry, ByRef ObjError As Data.Common.ErrorObj)
        objLeaveEntry.LeaveEntryId = 0
        objLeaveEntry.CreatedDate = Now.ToString("yyyy-MM-dd HH:mm:ss")
        objLeaveEntry.EmployeeCode = postedLeaveEntryData.EmployeeCode.ToString().Trim()
        objLeaveEntry.LeaveTypeSName = postedLeaveEntryData.LeaveTypeSName.ToString().Trim()
        ' Leading and trailing NUL characters are removed from the duration, which is then matched
        ' case-insensitively below.
        objLeaveEntry.LeaveDuration = postedLeaveEntryData.LeaveDuration.ToString().TrimStart(Chr(0)).TrimEnd(Chr(0))
        Try

            ' The from date is kept in the form it was posted, since AdjustValue only checks that
            ' CDate accepts it. An unparseable value yields the fallback, and the fallback itself
            ' is treated as an error, so that value cannot be entered on purpose.
            objLeaveEntry.FromDate = AdjustValue(postedLeaveEntryData.LeaveFromDate, "1900-01-01", "Date")

            If objLeaveEntry.FromDate = "1900-01-01" Then
                ObjError.Message = "From Date Error."
                Return
            End If

        Catch ex As Exception
            objLeaveEntry.FromDate = "1900-01-01"
            ObjError.Message = "From Date Error."
            Return
        End Try

        Try

            objLeaveEntry.ToDate = AdjustValue(postedLeaveEntryData.LeaveToDate, "1900-01-01", "Date")

            If objLeaveEntry.ToDate = "1900-01-01" Then
                ObjError.Message = "To Date Error."
                Return
            End If

        Catch ex As Exception
            objLeaveEntry.ToDate = "1900-01-01"
            ObjError.Message = "To Date Error."
            Return
        End Try
        ' IsApproved is read as text. "true" in any letter case becomes "-1", and every other
        ' value, including "1" or "yes", becomes "0".
        objLeaveEntry.IsApproved = postedLeaveEntryData.IsApproved.ToString().Trim()
        objLeaveEntry.Remarks = postedLeaveEntryData.Remarks.ToString()

        If objLeaveEntry.IsApproved.ToLower = "true" Then
            objLeaveEntry.IsApproved = "-1"
        Else

            objLeaveEntry.IsApproved = "0"

        End If
        ' Full day keeps the posted end date. Half, quarter and three-fourth day force the end
        ' date to the start date, so the entry covers one day. An unrecognised duration sets no
        ' LeaveStatus and leaves ToDate as posted.
        If objLeaveEntry.LeaveDuration.ToLower = "full day" Then
            objLeaveEntry.LeaveStatus = "FullDay"
            objLeaveEntry.ToDate = objLeaveEntry.ToDate.ToString("yyyy-MM-dd")
        ElseIf objLeaveEntry.LeaveDuration.ToLower = "half day" Then
            objLeaveEntry.LeaveStatus = "HalfDay"
            objLeaveEntry.ToDate = objLeaveEntry.FromDate.ToString("yyyy-MM-dd")
        ElseIf objLeaveEntry.LeaveDuration.ToLower = "quarter day" Then
            objLeaveEntry.LeaveStatus = "QuarterDay"
            objLeaveEntry.ToDate = objLeaveEntry.FromDate.ToString("yyyy-MM-dd")
        ElseIf objLeaveEntry.LeaveDuration.ToLower = "three fourth day" Then
            objLeaveEntry.LeaveStatus = "3/4Day"
            objLeaveEntry.ToDate = objLeaveEntry.FromDate.ToString("yyyy-MM-dd")
        End If
        objLeaveEntry.EmployeeId = 0

        ' The dates were validated before this point, so a record with both a bad date and an
        ' empty code reports the date error.
        If objLeaveEntry.EmployeeCode = "" Then
            ObjError.Message = "Employee code cannot be empty"
            Return
        Else
            Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
            Dim objLookupError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objEmployee.EmployeeCode = objLeaveEntry.EmployeeCode
            ' Lookup errors go to a separate object and are ignored; only an EmployeeId above 0
            ' decides whether the code exists.
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeIdbyEmployeeCode(objEmployee, objLookupError)
            Dim alEmployees = New ArrayList
            If objEmployee.EmployeeId > 0 Then
                objLeaveEntry.EmployeeId = objEmployee.EmployeeId
                alEmployees.Add(objLeaveEntry.EmployeeId)
            Else
                ObjError.Message = "Employee code not exists"
                Return
            End If
            objLeaveEntry.LeaveTypeId = 0
            Dim objLeaveType As New eTimeTrackLiteLibrary.Data.Master.LeaveType
            objLookupError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objLeaveType.LeaveTypeSName = objLeaveEntry.LeaveTypeSName
            eTimeTrackLiteLibrary.Manage.LeaveTypeManagement.getLeaveTypeIdbyLeaveTypeSName(objLeaveType, objLookupError)
            If objLeaveType.LeaveTypeId > 0 Then
                objLeaveEntry.LeaveTypeId = objLeaveType.LeaveTypeId
            Else
                ObjError.Message = "Leave type code not exists"
                Return
            End If
            ' The employee list and the filled entry are handed to GetLeaveEntryIfExists. When it
            ' returns "" and at least one row, the first row's LeaveEntryId and CreatedDate are
            ' copied, so the caller updates that entry and keeps its original creation time.
            objLeaveEntry.EmployeeList = alEmployees
            Dim dtLE As New DataTable
            Dim RecordExists As String
            RecordExists = eTimeTrackLiteLibrary.Manage.LeaveEntryManagement.GetLeaveEntryIfExists(objLeaveEntry, dtLE)
            If RecordExists = "" Then
                If dtLE.Rows.Count > 0 Then
                    objLeaveEntry.LeaveEntryId = CInt(dtLE.Rows(0)("LeaveEntryId").ToString())
                    objLeaveEntry.CreatedDate = CDate(dtLE.Rows(0)("CreatedDate").ToString())
                End If
            End If
        End If
    End Sub


#End Region

#Region "Add or Delete Multiple Holidays MM"

    ''' <summary>
    ''' Adds or deletes holidays listed in a JSON array of HolidayDetails. OperationType must be
    ''' exactly "delete", in lowercase, to delete; any other value, including "Delete", adds. Each
    ''' failing record appends a line ending in CRLF to ErrorStatus, and the method returns
    ''' "success" after the loop.
    ''' </summary>
    <WebMethod()>
    Public Function AddOrDeleteMultipleHolidays(HolidaysDataInJsonFormat As String, UserName As String, UserPassword As String, OperationType As String, ByRef ErrorStatus As String) As String

        UserPassword = Utilities.EncryptPassword.getEncryptedPassword(UserPassword)

        Dim isAuthorisedUser As Boolean = False
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EncryptedPassword As String = UserPassword
        Manage.WebAPIServiceManagement.CheckAuthorisedUser(isAuthorisedUser, UserName, EncryptedPassword, objError, 0)
        If objError.Message = "" Then
            If isAuthorisedUser Then
                ' Add Holidays 
                ' Verifiy fields and values.
                Dim clsHolidaysDataInJson As New List(Of HolidayDetails)
                clsHolidaysDataInJson = JsonConvert.DeserializeObject(Of List(Of HolidayDetails))(HolidaysDataInJsonFormat)
                If clsHolidaysDataInJson.Count > 0 Then
                    Dim i As Integer = 0
                    ErrorStatus = ""
                    For i = 0 To clsHolidaysDataInJson.Count - 1
                        Dim objHoliday As New eTimeTrackLiteLibrary.Data.Master.Holiday
                        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                        GetHolidaysDataFromJson(clsHolidaysDataInJson(i), objHoliday, OperationType, objError)

                        If objError.Message = "" Then
                            objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                            If OperationType = "delete" Then
                                ' Deletion matches by date and company id, so for a delete the
                                ' name only has to be non-empty to pass mapping.
                                Manage.HolidayManagement.DeleteHolidayByDateAndCompanyId(objHoliday, objError)
                            Else
                                eTimeTrackLiteLibrary.Manage.HolidayManagement.AddHoliday(objHoliday, objError)
                            End If

                        End If

                        If objError.Message <> "" Then

                            ' For example, a second record named Annual with a bad date adds
                            ' "Error at record number 2 HolidayName:  Annual Holiday Date Error."
                            ' followed by CRLF, so every entry, including the last, ends with a
                            ' line break.
                            ErrorStatus += "Error at record number " + (i + 1).ToString + " HolidayName:  " + objHoliday.HolidayName + " " + objError.Message.ToString + vbCrLf

                        End If

                    Next
                End If
            Else
                Return "Unathorised User"
            End If
        Else
            Return objError.Message
        End If
        Return "success"

    End Function

    ''' <summary>
    ''' Maps one posted holiday and stops at the first problem, checking in order an empty name, a
    ''' date AdjustValue rejects, and an unknown company short name. ValidateHoliday runs only for
    ''' additions, and its returned text becomes the error message.
    ''' </summary>
    Public Sub GetHolidaysDataFromJson(postedHolidaysData As HolidayDetails, ByRef objHoliday As Data.Master.Holiday, OperationType As String, ByRef ObjError As Data.Common.ErrorObj)
        objHoliday.HolidayId = 0
        objHoliday.HolidayName = postedHolidaysData.HolidayName.ToString().Trim()
        If objHoliday.HolidayName = "" Then
            ObjError.Message = "Holiday Name cannot be empty"
            Return
        End If
        Try
            objHoliday.HolidayDate = AdjustValue(postedHolidaysData.HolidayDate, "1900-01-01", "Date")

            If objHoliday.HolidayDate = "1900-01-01" Then
                ObjError.Message = "Holiday Date Error."
                Return
            End If

            ' Unlike the leave mapper, this rewrites the accepted date as yyyy-MM-dd, so storage
            ' and the delete match use one text format however the date was posted.
            objHoliday.HolidayDate = CDate(objHoliday.HolidayDate).ToString("yyyy-MM-dd")
        Catch ex As Exception
            objHoliday.HolidayDate = "1900-01-01"
            ObjError.Message = "Holiday Date Error."
            Return
        End Try
        ' The company short name is optional and blank gives CompanyId 0; a non-blank name that
        ' does not resolve is an error, not a fallback to 0.
        If postedHolidaysData.CompanySName.ToString().Trim() <> "" Then
            Dim objCompany As New eTimeTrackLiteLibrary.Data.Master.Company
            Dim objLookupError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objCompany.CompanySName = postedHolidaysData.CompanySName.ToString().Trim()
            eTimeTrackLiteLibrary.Manage.CompanyManagement.getCompanyIdbyCompanySName(objCompany, objLookupError)
            If objCompany.CompanyId > 0 Then
                objHoliday.CompanyId = objCompany.CompanyId
            Else
                ObjError.Message = "Company Name  not exists"
                Return
            End If
        Else
            objHoliday.CompanyId = 0
        End If
        objHoliday.HolidayGroups = ""

        objHoliday.Description = postedHolidaysData.Remarks.ToString().Trim()
        ' The message is always empty when this line is reached, because every earlier error
        ' returns. Validation is skipped for deletes, so removing a holiday does not depend on
        ' passing the add rules.
        If ObjError.Message = "" Then
            If OperationType <> "delete" Then
                ObjError.Message = Manage.HolidayManagement.ValidateHoliday(objHoliday)
            End If
        End If
    End Sub


#End Region



End Class
