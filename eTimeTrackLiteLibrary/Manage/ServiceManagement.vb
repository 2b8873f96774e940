Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Admin
Imports MySqlConnector

Namespace Manage

    ''' <summary>What the background service loop and the device endpoints read and write; each call names the settings file (or source) and the request URL it runs for.</summary>
    Public Class ServiceManagement

        #Region " Settings "

        ''' <summary>The URL of the request that started the background loop.</summary>
        Public Shared Property CurrentPageURL As String = ""

        Public Shared Sub GetMasterSettingsDetails(ByRef objMasterSettings As MasterSettings, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal blnIsWebRequest As Boolean)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetMasterSettingsDetails1(ByRef objMasterSettings As MasterSettings, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal blnIsWebRequest As Boolean)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetParallelDatabaseDetailsForWeb(ByRef objParallelDatabaseDetails As ParallelDatabaseDetails, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetFTPRecordsFormatGlobalPage(ByRef objError As ErrorObj, ByRef objFormatSettings As FormatSettings, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateFTPUploadSettings(ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetSMSDetails(ByRef objError As ErrorObj, ByRef objSMSDetails As SMSDetails, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetVerificationMode(ByRef dictVerifyMode As Dictionary(Of String, String), ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Devices "

        ''' <summary>The device of the serial number, whether it is a master, its face-device type and its stored activation code.</summary>
        Public Shared Sub GetDeviceIdBySerialNumber(ByVal strSerialNumber As String, ByRef intDeviceId As Integer, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByRef intMasterId As Integer, ByRef strFaceDeviceType As String, ByRef strDeviceActivationCode As String)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>The activation code that belongs to the serial number.</summary>
        Public Shared Sub GetActualDeviceActivationCode(ByVal strSerialNumber As String, ByRef strActivationCode As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceActivationCodeBySerialNumber(ByVal intDeviceId As Integer, ByVal strDeviceActivationCode As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceValidActivationStaus(ByVal strSerialNumber As String, ByVal strActivationStatus As String, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceTransactionStampBySerialNumber(ByVal strSerialNumber As String, ByVal strTransactionStamp As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceOpStampBySerialNumber(ByVal strSerialNumber As String, ByVal strOpStamp As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDevicePhotoStampBySerialNumber(ByVal strSerialNumber As String, ByVal strPhotoStamp As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetSlaveDeviceListByMaster(ByRef dvSlaveDevices As DataView, ByVal intMasterDeviceId As Integer, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetMobileDeviceId(ByRef strDeviceId As String, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddDeviceCommand(ByVal strSerialNumber As String, ByVal objDeviceCommand As DeviceCommand, ByVal strCreationDate As String, ByVal strExecutionDate As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByRef intDeviceCommandId As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddDeviceOperationLogs(ByVal intLogType As Integer, ByVal strLogDateTime As String, ByVal strSerialNumber As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Queues "

        Public Shared Sub GetDeviceTransactionDump(ByRef dsDeviceTransactions As DataSet, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetMUAIDeviceTransactionDump(ByRef dsDeviceTransactions As DataSet, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteTransaction(ByVal intDeviceTransactionId As Integer, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceUserDump(ByRef dsDeviceUsers As DataSet, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetMUAIDeviceUserDump(ByRef dsDeviceUsers As DataSet, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteUser(ByVal intDeviceUserId As Integer, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddUsersToDB(ByVal strName As String, ByVal strData As String, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal strDeviceType As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetAttendancePhotoDump(ByRef dsAttendancePhotos As DataSet, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteAttendancePhoto(ByVal intAttendancePhotoId As Integer, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddAttendancePhotoToDB(ByVal strName As String, ByVal bytPhoto As Byte(), ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Logs "

        ''' <summary>Writes the punches of a transaction payload into the monthly log tables; blnIsDirty tells whether any was written.</summary>
        Public Shared Sub AddDeviceLogsForWebMonthwise(ByVal intDeviceId As Integer, ByVal strData As String, ByRef blnIsDirty As Boolean, ByRef objError As ErrorObj, ByVal objParallelDatabaseDetails As ParallelDatabaseDetails, ByVal strSettingsFilePath As String, ByVal strSerialNumber As String, ByVal strRequestURL As String, ByVal intMasterId As Integer, ByVal dictVerifyMode As Dictionary(Of String, String))
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateAttendancePhoto(ByVal objDeviceLogs As DeviceLogs, ByVal bytPhoto As Byte(), ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal objParallelDatabaseDetails As ParallelDatabaseDetails, ByVal dictVerifyMode As Dictionary(Of String, String))
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddBlacklistedLogs(ByVal objDeviceLogs As DeviceLogs, ByVal bytPhoto As Byte(), ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>The direction ("in"/"out") of the employee's last punch before dtPunchDateTime.</summary>
        Public Shared Function GetLastDirection(ByVal dtPunchDateTime As Date, ByVal strEmployeeCodeInDevice As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Sub GetEmployeeLogsForCustomExport(ByRef dvDeviceLogs As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceLogListForParallelDB(ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByRef dsDeviceLogs As DataSet, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Marks the log as sent to the parallel database.</summary>
        Public Shared Sub UpdateDeviceLogC6(ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal strDeviceLogId As String, ByVal strTableName As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Employees "

        ''' <summary>The employee of the device code (added when none has it); intPrivilege comes back as stored for the employee.</summary>
        Public Shared Sub getEmployeeIdbyDeviceCodeForWeb(ByVal strSource As String, ByVal strDeviceCode As String, ByVal intCompanyId As Integer, ByRef intEmployeeId As Integer, ByRef objError As ErrorObj, ByRef intPrivilege As Integer, ByVal strRequestURL As String, ByVal intDeviceId As Integer, ByVal intMasterId As Integer, ByVal strEmployeeName As String, ByVal intEmployeeDeviceId As Integer)
            Try
                Using objConnection As MySqlConnection = DatabaseConnection.GetConnection(strSource)
                    Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT EmployeeId, Privilege FROM Employees WHERE EmployeeCodeInDevice=@Code AND RecordStatus=1 ORDER BY EmployeeId LIMIT 1", "@Code", strDeviceCode)
                    If dtEmployees.Rows.Count = 0 Then
                        DatabaseConnection.ExecuteNonQuery(objConnection, "INSERT INTO Employees (EmployeeName, EmployeeCode, EmployeeCodeInDevice, CompanyId, Privilege) VALUES (@Name, @Code, @Code, @CompanyId, @Privilege)",
                            "@Name", If(strEmployeeName = "", strDeviceCode, strEmployeeName), "@Code", strDeviceCode, "@CompanyId", intCompanyId, "@Privilege", intPrivilege.ToString())
                        intEmployeeId = CInt(DatabaseConnection.GetDataTable(objConnection, "SELECT LAST_INSERT_ID()").Rows(0)(0))
                    Else
                        intEmployeeId = CInt(dtEmployees.Rows(0)("EmployeeId"))
                        Integer.TryParse(dtEmployees.Rows(0)("Privilege").ToString(), intPrivilege)
                    End If
                End Using
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Records that the employee is a user of the device, in the device's verification group.</summary>
        Public Shared Sub InsertToDeviceUsers(ByVal strSource As String, ByVal intDeviceId As Integer, ByVal intEmployeeId As Integer, ByVal strGroup As String, ByRef objError As ErrorObj, ByVal strRequestURL As String)
            Try
                Using objConnection As MySqlConnection = DatabaseConnection.GetConnection(strSource)
                    DatabaseConnection.ExecuteNonQuery(objConnection, "INSERT INTO DeviceUsers (DeviceId, EmployeeId, VerifyGroup) VALUES (@DeviceId, @EmployeeId, @VerifyGroup) ON DUPLICATE KEY UPDATE VerifyGroup=@VerifyGroup",
                        "@DeviceId", intDeviceId, "@EmployeeId", intEmployeeId, "@VerifyGroup", strGroup)
                End Using
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Saves what a device keeps of its user: for a user line (an expiry rule other than "-1") the
        ''' device password, card, group and expiry, and the name when the employee has only its device
        ''' code for one; then the fingerprint templates, numbered from intFingerIndex.
        ''' </summary>
        Public Shared Sub SaveEmployeeBioForWeb(ByVal strSource As String, ByVal intEmployeeId As Integer, ByVal strEmployeeName As String, ByVal strPassword As String, ByVal strCard As String, ByVal intGroup As Integer, ByVal alTemplates As ArrayList, ByVal strTemplate As String, ByVal strVersion As String, ByRef objError As ErrorObj, ByVal strRequestURL As String, ByVal dvSlaveDevices As DataView, ByVal strDeviceCode As String, ByVal strDeviceExpiryRule As String, ByVal strDeviceExpiryStartDate As String, ByVal strDeviceExpiryEndDate As String, ByVal intFingerIndex As Integer)
            Try
                Using objConnection As MySqlConnection = DatabaseConnection.GetConnection(strSource)
                    If strDeviceExpiryRule <> "-1" Then
                        DatabaseConnection.ExecuteNonQuery(objConnection, "UPDATE Employees SET EmployeeName=IF(@Name<>'' AND EmployeeName=EmployeeCodeInDevice, @Name, EmployeeName), EmployeeDevicePassword=@Password, EmployeeRFIDNumber=@Card, EmployeeDeviceGroup=@Group, " &
                            "DeviceExpiryRule=@Rule, DeviceExpiryStartDate=@Start, DeviceExpiryEndDate=@End WHERE EmployeeId=@EmployeeId",
                            "@Name", strEmployeeName, "@Password", strPassword, "@Card", strCard, "@Group", intGroup.ToString(), "@Rule", CInt(Val(strDeviceExpiryRule)),
                            "@Start", strDeviceExpiryStartDate, "@End", strDeviceExpiryEndDate, "@EmployeeId", intEmployeeId)
                    End If
                    For nIndex As Integer = 0 To alTemplates.Count - 1
                        SaveEmployeeBio(objConnection, intEmployeeId, "Fingerprint", intFingerIndex + nIndex, alTemplates(nIndex).ToString(), strVersion)
                    Next
                End Using
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub SaveEmployeeFace(ByVal strSource As String, ByVal intEmployeeId As Integer, ByVal lstTemplates As List(Of BioDataBioTemplate), ByRef objError As ErrorObj, ByVal strRequestURL As String, ByVal dvSlaveDevices As DataView, ByVal strDeviceCode As String)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Saves the face photos of an Android device's user (each template as the device sends it).</summary>
        Public Shared Sub SaveEmployeeAndroidFace(ByVal strSource As String, ByVal intEmployeeId As Integer, ByVal lstTemplates As List(Of BioDataBioTemplate), ByRef objError As ErrorObj, ByVal strRequestURL As String, ByVal dvSlaveDevices As DataView, ByVal strDeviceCode As String)
            Try
                Using objConnection As MySqlConnection = DatabaseConnection.GetConnection(strSource)
                    For Each objTemplate As BioDataBioTemplate In lstTemplates
                        SaveEmployeeBio(objConnection, intEmployeeId, objTemplate.Biotype, objTemplate.BiodataIndex, objTemplate.BiodataTemplate, objTemplate.Version)
                    Next
                End Using
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Keeps one template of an employee (EmployeesBio), replacing the one of the same type and index.</summary>
        Private Shared Sub SaveEmployeeBio(ByVal objConnection As MySqlConnection, ByVal intEmployeeId As Integer, ByVal strBioType As String, ByVal intBioId As Integer, ByVal strBio As String, ByVal strBioVersion As String)
            DatabaseConnection.ExecuteNonQuery(objConnection, "INSERT INTO EmployeesBio (EmployeeId, BioType, BioId, Bio, BioVersion) VALUES (@EmployeeId, @BioType, @BioId, @Bio, @BioVersion) ON DUPLICATE KEY UPDATE Bio=@Bio, BioVersion=@BioVersion",
                "@EmployeeId", intEmployeeId, "@BioType", strBioType, "@BioId", intBioId, "@Bio", strBio, "@BioVersion", strBioVersion)
        End Sub

        Public Shared Sub SaveEmployeeBioData(ByVal strSource As String, ByVal intEmployeeId As Integer, ByVal lstTemplates As List(Of BioDataBioTemplate), ByRef objError As ErrorObj, ByVal strRequestURL As String, ByVal dvSlaveDevices As DataView, ByVal strDeviceCode As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub SaveEmployeeBioPic(ByVal strSource As String, ByVal intEmployeeId As Integer, ByVal strPhotoData As String, ByRef objError As ErrorObj, ByVal strRequestURL As String, ByVal dvSlaveDevices As DataView, ByVal strDeviceCode As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub SaveEmployeePrivilege(ByVal intEmployeeId As Integer, ByVal strPrivilege As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub ImportEmployee(ByVal objEmployee As Employee, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Attendance "

        Public Shared Sub CalculateAttendanceProcess(ByVal dtFromDate As Date, ByVal dtToDate As Date, ByVal strFilterExpression As String, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub SendAbsenteeSMS(ByRef objError As ErrorObj, ByVal objSMSDetails As SMSDetails, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal strFromDate As String, ByVal strToDate As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
