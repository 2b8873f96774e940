Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Utilities

Namespace Manage

    ''' <summary>
    ''' What the background service loop and the device endpoints read and write; each call names the
    ''' settings file (or source) and the request URL it runs for. On this site both name the site's
    ''' own Settings.txt, the one the library connects with.
    ''' </summary>
    Public Class ServiceManagement

        #Region " Settings "

        ''' <summary>The URL of the request that started the background loop.</summary>
        Public Shared Property CurrentPageURL As String = ""

        Public Shared Sub GetMasterSettingsDetails(ByRef objMasterSettings As MasterSettings, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal blnIsWebRequest As Boolean)
            MasterSettingsManagement.GetMasterSettingsDetails(objMasterSettings, objError, blnIsWebRequest)
        End Sub

        Public Shared Sub GetMasterSettingsDetails1(ByRef objMasterSettings As MasterSettings, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal blnIsWebRequest As Boolean)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetParallelDatabaseDetailsForWeb(ByRef objParallelDatabaseDetails As ParallelDatabaseDetails, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DeviceManagement.GetParallelDatabaseDetailsForWeb(objParallelDatabaseDetails, objError)
        End Sub

        ''' <summary>The scheduled export of the punches to an FTP or WebDav server (FTPFormatSettings, one row once saved).</summary>
        Public Shared Sub GetFTPRecordsFormatGlobalPage(ByRef objError As ErrorObj, ByRef objFormatSettings As FormatSettings, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Try
                Dim dtSettings As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM FTPFormatSettings WHERE FTPFormatSettingsId=1")
                If dtSettings.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtSettings.Rows(0), objFormatSettings, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The scheduled export ran now.</summary>
        Public Shared Sub UpdateFTPUploadSettings(ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE FTPFormatSettings SET LastRunTime=@LastRunTime WHERE FTPFormatSettingsId=1", "@LastRunTime", Now.ToString("yyyy-MM-dd HH:mm"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetSMSDetails(ByRef objError As ErrorObj, ByRef objSMSDetails As SMSDetails, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            SMSManagement.GetSMSDetails(objSMSDetails, objError)
        End Sub

        Public Shared Sub GetVerificationMode(ByRef dictVerifyMode As Dictionary(Of String, String), ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DeviceManagement.GetVerificationMode(dictVerifyMode, Nothing)
        End Sub

        #End Region

        #Region " Devices "

        ''' <summary>The device of the serial number, whether it is a master, its face-device type and its stored activation code.</summary>
        Public Shared Sub GetDeviceIdBySerialNumber(ByVal strSerialNumber As String, ByRef intDeviceId As Integer, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByRef intMasterId As Integer, ByRef strFaceDeviceType As String, ByRef strDeviceActivationCode As String)
            Dim strMasterId As String = "0"
            DeviceManagement.GetDeviceIdBySerialNumber(strSerialNumber, intDeviceId, strMasterId, strFaceDeviceType, objError, strDeviceActivationCode)
            intMasterId = CInt(strMasterId)
        End Sub

        ''' <summary>The activation code that belongs to the serial number.</summary>
        Public Shared Sub GetActualDeviceActivationCode(ByVal strSerialNumber As String, ByRef strActivationCode As String)
            ' Device activation codes are issued by the maker's activation service, which is not part
            ' of this library, so none belongs to a serial number here; a device whose stored code
            ' differs is checked with that service.
            strActivationCode = ""
        End Sub

        Public Shared Sub UpdateDeviceActivationCodeBySerialNumber(ByVal intDeviceId As Integer, ByVal strDeviceActivationCode As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DeviceManagement.UpdateDeviceActivationCodeByDeviceId(intDeviceId, strDeviceActivationCode, objError)
        End Sub

        ''' <summary>"Valid", or "W-Error" for a device that failed the activation check.</summary>
        Public Shared Sub UpdateDeviceValidActivationStaus(ByVal strSerialNumber As String, ByVal strActivationStatus As String, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DeviceManagement.UpdateDeviceBySerialNumber(strSerialNumber, "ValidActivationStatus", strActivationStatus, New ErrorObj)
        End Sub

        Public Shared Sub UpdateDeviceTransactionStampBySerialNumber(ByVal strSerialNumber As String, ByVal strTransactionStamp As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DeviceManagement.UpdateDeviceTransactionStampBySerialNumber(strSerialNumber, strTransactionStamp, objError)
        End Sub

        Public Shared Sub UpdateDeviceOpStampBySerialNumber(ByVal strSerialNumber As String, ByVal strOpStamp As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DeviceManagement.UpdateDeviceOpStampBySerialNumber(strSerialNumber, strOpStamp, objError)
        End Sub

        Public Shared Sub UpdateDevicePhotoStampBySerialNumber(ByVal strSerialNumber As String, ByVal strPhotoStamp As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DeviceManagement.UpdateDeviceAttPhotoStampBySerialNumber(strSerialNumber, strPhotoStamp, objError)
        End Sub

        Public Shared Sub GetSlaveDeviceListByMaster(ByRef dvSlaveDevices As DataView, ByVal intMasterDeviceId As Integer, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DeviceManagement.GetSlaveDeviceListByMaster(dvSlaveDevices, intMasterDeviceId.ToString(), objError)
        End Sub

        ''' <summary>The device that stands for the mobile app (short name "Mobile"); strDeviceId stays as it is without one.</summary>
        Public Shared Sub GetMobileDeviceId(ByRef strDeviceId As String, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Dim objDeviceId As Object = DatabaseConnection.ExecuteScalar("SELECT MIN(DeviceId) FROM Devices WHERE DeviceSName='Mobile' AND RecordStatus=1")
            If Not IsDBNull(objDeviceId) Then
                strDeviceId = objDeviceId.ToString()
            End If
        End Sub

        ''' <summary>Queues a command for the device, as DeviceManagement.AddDeviceCommand does (the loop's settings file is the site's own).</summary>
        Public Shared Sub AddDeviceCommand(ByVal strSerialNumber As String, ByVal objDeviceCommand As DeviceCommand, ByVal strCreationDate As String, ByVal strExecutionDate As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByRef intDeviceCommandId As Integer)
            DeviceManagement.AddDeviceCommand(strSerialNumber, objDeviceCommand, strCreationDate, strExecutionDate, objError, intDeviceCommandId, "")
        End Sub

        ''' <summary>An operation the device logged (OPLOG: its type and time).</summary>
        Public Shared Sub AddDeviceOperationLogs(ByVal intLogType As Integer, ByVal strLogDateTime As String, ByVal strSerialNumber As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO DeviceOperationLogs (DeviceId, SerialNumber, LogType, LogDateTime) VALUES ((SELECT COALESCE(MAX(DeviceId), 0) FROM Devices WHERE SerialNumber=@SerialNumber AND RecordStatus=1), @SerialNumber, @LogType, @LogDateTime)",
                    "@SerialNumber", strSerialNumber, "@LogType", intLogType, "@LogDateTime", CDate(strLogDateTime))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Queues "

        ' What the devices upload waits in these queues (push devices: DeviceType ""; face devices:
        ' "MUAI") until the loop imports it. Each row is named "<kind>_<stamp or serial>_..." by
        ' the page that queued it.

        ''' <summary>The push devices' queued attendance uploads (DeviceTransactionId, DeviceTransactionName, DeviceTransactionData).</summary>
        Public Shared Sub GetDeviceTransactionDump(ByRef dsDeviceTransactions As DataSet, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            dsDeviceTransactions.Tables.Add(DatabaseConnection.GetDataTable("SELECT DeviceTransactionId, DeviceTransactionName, DeviceTransactionData FROM DeviceTransactionDump WHERE DeviceType='' ORDER BY DeviceTransactionId"))
        End Sub

        ''' <summary>The face devices' queued attendance uploads (JSON).</summary>
        Public Shared Sub GetMUAIDeviceTransactionDump(ByRef dsDeviceTransactions As DataSet, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            dsDeviceTransactions.Tables.Add(DatabaseConnection.GetDataTable("SELECT DeviceTransactionId, DeviceTransactionName, DeviceTransactionData FROM DeviceTransactionDump WHERE DeviceType='MUAI' ORDER BY DeviceTransactionId"))
        End Sub

        Public Shared Sub DeleteTransaction(ByVal intDeviceTransactionId As Integer, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DatabaseConnection.ExecuteNonQuery("DELETE FROM DeviceTransactionDump WHERE DeviceTransactionId=@Id", "@Id", intDeviceTransactionId)
        End Sub

        ''' <summary>The push devices' queued user, biometric and operation-log uploads (DeviceUserId, DeviceUserName, DeviceUserData).</summary>
        Public Shared Sub GetDeviceUserDump(ByRef dsDeviceUsers As DataSet, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            dsDeviceUsers.Tables.Add(DatabaseConnection.GetDataTable("SELECT DeviceUserId, DeviceUserName, DeviceUserData FROM DeviceUserDump WHERE DeviceType='' ORDER BY DeviceUserId"))
        End Sub

        ''' <summary>The face devices' queued user lists (JSON).</summary>
        Public Shared Sub GetMUAIDeviceUserDump(ByRef dsDeviceUsers As DataSet, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            dsDeviceUsers.Tables.Add(DatabaseConnection.GetDataTable("SELECT DeviceUserId, DeviceUserName, DeviceUserData FROM DeviceUserDump WHERE DeviceType='MUAI' ORDER BY DeviceUserId"))
        End Sub

        Public Shared Sub DeleteUser(ByVal intDeviceUserId As Integer, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DatabaseConnection.ExecuteNonQuery("DELETE FROM DeviceUserDump WHERE DeviceUserId=@Id", "@Id", intDeviceUserId)
        End Sub

        Public Shared Sub AddUsersToDB(ByVal strName As String, ByVal strData As String, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal strDeviceType As String)
            DatabaseConnection.ExecuteNonQuery("INSERT INTO DeviceUserDump (DeviceUserName, DeviceUserData, DeviceType) VALUES (@Name, @Data, @DeviceType)", "@Name", strName, "@Data", strData, "@DeviceType", strDeviceType)
        End Sub

        ''' <summary>The queued attendance photos (AttendancePhotoId, AttendancePhotoName, AttendancePhotoData: the upload as sent).</summary>
        Public Shared Sub GetAttendancePhotoDump(ByRef dsAttendancePhotos As DataSet, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            dsAttendancePhotos.Tables.Add(DatabaseConnection.GetDataTable("SELECT AttendancePhotoId, AttendancePhotoName, AttendancePhotoData FROM AttendancePhotoDump ORDER BY AttendancePhotoId"))
        End Sub

        Public Shared Sub DeleteAttendancePhoto(ByVal intAttendancePhotoId As Integer, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DatabaseConnection.ExecuteNonQuery("DELETE FROM AttendancePhotoDump WHERE AttendancePhotoId=@Id", "@Id", intAttendancePhotoId)
        End Sub

        Public Shared Sub AddAttendancePhotoToDB(ByVal strName As String, ByVal bytPhoto As Byte(), ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            DatabaseConnection.ExecuteNonQuery("INSERT INTO AttendancePhotoDump (AttendancePhotoName, AttendancePhotoData) VALUES (@Name, @Data)", "@Name", strName, "@Data", bytPhoto)
        End Sub

        #End Region

        #Region " Logs "

        ''' <summary>
        ''' The punches of an attendance upload (ATTLOG lines "PIN, time, status, verify mode, work
        ''' code", tab separated). The device's direction ("in"/"out") holds for all its punches;
        ''' otherwise the status tells: 1, 2 and 5 (check-out, break-out, overtime-out) are out. A
        ''' punch already stored is left as it is; blnIsDirty tells whether any was written.
        ''' </summary>
        Public Shared Sub AddDeviceLogsForWebMonthwise(ByVal intDeviceId As Integer, ByVal strData As String, ByRef blnIsDirty As Boolean, ByRef objError As ErrorObj, ByVal objParallelDatabaseDetails As ParallelDatabaseDetails, ByVal strSettingsFilePath As String, ByVal strSerialNumber As String, ByVal strRequestURL As String, ByVal intMasterId As Integer, ByVal dictVerifyMode As Dictionary(Of String, String))
            Try
                Dim strDeviceDirection As String = DatabaseConnection.ExecuteScalar("SELECT DeviceDirection FROM Devices WHERE DeviceId=@DeviceId", "@DeviceId", intDeviceId).ToString().ToLower()
                For Each strLine As String In strData.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    Dim arrFields As String() = strLine.Split(CChar(vbTab))
                    If arrFields.Length < 2 OrElse arrFields(0).Trim() = "" Then
                        Continue For
                    End If
                    Dim intStatus As Integer = If(arrFields.Length > 2 AndAlso IsNumeric(arrFields(2)), CInt(arrFields(2)), 0)
                    Dim objLog As New DeviceLogs With {.DeviceId = intDeviceId, .DeviceEmpCode = arrFields(0).Trim(), .LogDateInString = CDate(arrFields(1)).ToString("yyyy-MM-dd HH:mm:ss"),
                        .PunchDirectionId = intStatus, .VerifyMode = If(arrFields.Length > 3 AndAlso IsNumeric(arrFields(3)), CInt(arrFields(3)), 0),
                        .WorkCode = If(arrFields.Length > 4, arrFields(4).Trim(), "0"), .DownloadDate = Now.ToString("yyyy-MM-dd HH:mm:ss")}
                    objLog.DeviceDirection = If(strDeviceDirection = "in" OrElse strDeviceDirection = "out", strDeviceDirection, If({1, 2, 5}.Contains(intStatus), "out", "in"))
                    Dim objLogError As New ErrorObj
                    DeviceManagement.AddDeviceLogs(objLog, objLogError)
                    If objLogError.Message = "" Then
                        blnIsDirty = True
                    ElseIf Not objLogError.Message.StartsWith("Duplicate entry") Then
                        objError.Message = objLogError.Message
                        Exit Sub
                    End If
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The photo a device took with a punch, kept with that punch (found by user and time). When
        ''' the parallel database takes photos, the punch goes to it again with its photo.
        ''' </summary>
        Public Shared Sub UpdateAttendancePhoto(ByVal objDeviceLogs As DeviceLogs, ByVal bytPhoto As Byte(), ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal objParallelDatabaseDetails As ParallelDatabaseDetails, ByVal dictVerifyMode As Dictionary(Of String, String))
            Try
                Dim dtLogDate As Date = CDate(objDeviceLogs.LogDateInString)
                Dim blnResend As Boolean = objParallelDatabaseDetails IsNot Nothing AndAlso objParallelDatabaseDetails.IsParallelDatabaseDowload <> 0 AndAlso objParallelDatabaseDetails.AttPhoto.Trim() <> ""
                DatabaseConnection.ExecuteNonQuery("UPDATE " & DeviceManagement.DeviceLogTable(dtLogDate) & " SET EmployeeImage=@Photo, FileName=@FileName, C6=IF(@Resend, '', C6) WHERE UserId=@UserId AND LogDate=@LogDate",
                    "@Photo", bytPhoto, "@FileName", objDeviceLogs.FileName, "@Resend", blnResend, "@UserId", objDeviceLogs.DeviceEmpCode, "@LogDate", dtLogDate)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>A photo of someone the device did not know: kept as a punch of user "0" of the device.</summary>
        Public Shared Sub AddBlacklistedLogs(ByVal objDeviceLogs As DeviceLogs, ByVal bytPhoto As Byte(), ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Try
                Dim dtLogDate As Date = CDate(objDeviceLogs.LogDateInString)
                DatabaseConnection.ExecuteNonQuery("INSERT INTO " & DeviceManagement.DeviceLogTable(dtLogDate) & " (DownloadDate, DeviceId, UserId, LogDate, FileName, EmployeeImage) VALUES (@DownloadDate, @DeviceId, @UserId, @LogDate, @FileName, @Photo)",
                    "@DownloadDate", CDate(objDeviceLogs.DownloadDate), "@DeviceId", objDeviceLogs.DeviceId, "@UserId", objDeviceLogs.DeviceEmpCode, "@LogDate", dtLogDate, "@FileName", objDeviceLogs.FileName, "@Photo", bytPhoto)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The direction ("in"/"out") of the employee's last punch before dtPunchDateTime.</summary>
        Public Shared Function GetLastDirection(ByVal dtPunchDateTime As Date, ByVal strEmployeeCodeInDevice As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String) As String
            Try
                Dim arrSelects As List(Of String) = DeviceManagement.DeviceLogTables(dtPunchDateTime.AddMonths(-1), dtPunchDateTime).Select(Function(strTable) "SELECT LogDate, Direction FROM " & strTable & " WHERE UserId=@UserId AND LogDate<@LogDate").ToList()
                If arrSelects.Count = 0 Then
                    Return ""
                End If
                Return If(DatabaseConnection.ExecuteScalar(String.Join(" UNION ALL ", arrSelects) & " ORDER BY LogDate DESC LIMIT 1", "@UserId", strEmployeeCodeInDevice, "@LogDate", dtPunchDateTime), "").ToString()
            Catch ex As Exception
                objError.Message = ex.Message
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' The punches of the days from strFromDate to strToDate that the condition selects (LogDate,
        ''' DeviceId...), with their device (SerialNumber, DeviceFName, DeviceSName) and employee code.
        ''' </summary>
        Public Shared Sub GetEmployeeLogsForCustomExport(ByRef dvDeviceLogs As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Try
                Dim strSql As String = String.Join(" UNION ALL ", DeviceManagement.DeviceLogTables(CDate(strFromDate), CDate(strToDate)).Select(Function(strTable)
                    Return "SELECT l.DeviceLogId, l.DeviceId, l.UserId, l.LogDate, l.Direction, COALESCE(d.SerialNumber, '') AS SerialNumber, COALESCE(d.DeviceFName, '') AS DeviceFName, COALESCE(d.DeviceSName, '') AS DeviceSName, " &
                        "COALESCE((SELECT MAX(e.EmployeeCode) FROM Employees e WHERE e.EmployeeCodeInDevice=l.UserId AND e.RecordStatus=1), '') AS EmployeeCode FROM " & strTable & " l LEFT JOIN Devices d ON d.DeviceId=l.DeviceId"
                End Function))
                If strSql = "" Then
                    strSql = "SELECT DeviceLogId, DeviceId, UserId, LogDate, Direction, '' AS SerialNumber, '' AS DeviceFName, '' AS DeviceSName, '' AS EmployeeCode FROM DeviceLogs"
                End If
                strSql = "SELECT * FROM (" & strSql & ") AS Logs"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvDeviceLogs = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY LogDate"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The punches of the range not yet copied to the parallel database (C6 not "1"), with the
        ''' columns the copy needs and the table each is in (TableName).
        ''' </summary>
        Public Shared Sub GetDeviceLogListForParallelDB(ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByRef dsDeviceLogs As DataSet, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = String.Join(" UNION ALL ", DeviceManagement.DeviceLogTables(dtFromDate, dtToDate).Select(Function(strTable)
                    Return "SELECT l.DeviceLogId, '" & strTable & "' AS TableName, l.DeviceId, COALESCE(d.DeviceSName, '') AS DeviceSName, COALESCE(d.SerialNumber, '') AS SerialNumber, l.DownloadDate, l.UserId, " &
                        "COALESCE((SELECT MAX(e.EmployeeCode) FROM Employees e WHERE e.EmployeeCodeInDevice=l.UserId AND e.RecordStatus=1), '') AS EmployeeCode, l.LogDate, l.WorkCode, l.Direction, l.C1, l.C4, l.C5, l.FileName " &
                        "FROM " & strTable & " l LEFT JOIN Devices d ON d.DeviceId=l.DeviceId WHERE l.LogDate BETWEEN @FromDate AND @ToDate AND l.C6<>'1'"
                End Function))
                If strSql <> "" Then
                    dsDeviceLogs.Tables.Add(DatabaseConnection.GetDataTable(strSql & " ORDER BY LogDate", "@FromDate", dtFromDate, "@ToDate", dtToDate))
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Marks the log as sent to the parallel database.</summary>
        Public Shared Sub UpdateDeviceLogC6(ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal strDeviceLogId As String, ByVal strTableName As String)
            DeviceManagement.UpdateDeviceLogC6(strDeviceLogId, strTableName)
        End Sub

        #End Region

        #Region " Employees "

        ''' <summary>The employee of the device code (added when none has it); intPrivilege comes back as stored for the employee.</summary>
        Public Shared Sub getEmployeeIdbyDeviceCodeForWeb(ByVal strSource As String, ByVal strDeviceCode As String, ByVal intCompanyId As Integer, ByRef intEmployeeId As Integer, ByRef objError As ErrorObj, ByRef intPrivilege As Integer, ByVal strRequestURL As String, ByVal intDeviceId As Integer, ByVal intMasterId As Integer, ByVal strEmployeeName As String, ByVal intEmployeeDeviceId As Integer)
            DeviceManagement.EmployeeOfDeviceCode(strDeviceCode, strEmployeeName, intCompanyId, intEmployeeId, intPrivilege, objError)
        End Sub

        Public Shared Sub InsertToDeviceUsers(ByVal strSource As String, ByVal intDeviceId As Integer, ByVal intEmployeeId As Integer, ByVal strGroup As String, ByRef objError As ErrorObj, ByVal strRequestURL As String)
            DeviceManagement.InsertIntoDeviceUsers(intDeviceId, intEmployeeId, strGroup, objError)
        End Sub

        ''' <summary>
        ''' A user a device sent: with intFingerIndex -1 its details (name for an employee who has none
        ''' yet, device password, card, group and, unless the rule is "-1", the expiry); otherwise its
        ''' fingerprint templates (alTemplates) of that finger, which also go to the slave devices.
        ''' </summary>
        Public Shared Sub SaveEmployeeBioForWeb(ByVal strSource As String, ByVal intEmployeeId As Integer, ByVal strEmployeeName As String, ByVal strPassword As String, ByVal strCard As String, ByVal intGroup As Integer, ByVal alTemplates As ArrayList, ByVal strTemplate As String, ByVal strVersion As String, ByRef objError As ErrorObj, ByVal strRequestURL As String, ByVal dvSlaveDevices As DataView, ByVal strDeviceCode As String, ByVal strDeviceExpiryRule As String, ByVal strDeviceExpiryStartDate As String, ByVal strDeviceExpiryEndDate As String, ByVal intFingerIndex As Integer)
            Try
                If intFingerIndex = -1 Then
                    DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET EmployeeName=IF(EmployeeName='', @Name, EmployeeName), EmployeeDevicePassword=@Password, EmployeeRFIDNumber=@Card, EmployeeDeviceGroup=@Group WHERE EmployeeId=@EmployeeId",
                        "@Name", strEmployeeName, "@Password", strPassword, "@Card", strCard, "@Group", intGroup.ToString(), "@EmployeeId", intEmployeeId)
                    If strDeviceExpiryRule <> "-1" Then
                        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET DeviceExpiryRule=@Rule, DeviceExpiryStartDate=@Start, DeviceExpiryEndDate=@End WHERE EmployeeId=@EmployeeId",
                            "@Rule", CInt(strDeviceExpiryRule), "@Start", strDeviceExpiryStartDate, "@End", strDeviceExpiryEndDate, "@EmployeeId", intEmployeeId)
                    End If
                    Exit Sub
                End If
                For Each strFinger As String In alTemplates
                    DeviceManagement.SaveEmployeeBio(intEmployeeId, "Fingerprint", intFingerIndex, strFinger, strVersion, "1")
                    QueueForSlaves(dvSlaveDevices, "Add User Fingerprint", "Add User " & strDeviceCode & " Fingerprint " & intFingerIndex,
                        "C:UniqueId:DATA FP PIN=" & strDeviceCode & vbTab & "FID=" & intFingerIndex & vbTab & "Valid=1" & vbTab & "Size=" & strFinger.Length & vbTab & "TMP=" & strFinger & vbLf)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Face templates (encrypted) a device sent; they also go to the slave devices.</summary>
        Public Shared Sub SaveEmployeeFace(ByVal strSource As String, ByVal intEmployeeId As Integer, ByVal lstTemplates As List(Of BioDataBioTemplate), ByRef objError As ErrorObj, ByVal strRequestURL As String, ByVal dvSlaveDevices As DataView, ByVal strDeviceCode As String)
            Try
                For Each objTemplate As BioDataBioTemplate In lstTemplates
                    DeviceManagement.SaveEmployeeBio(intEmployeeId, "Face", objTemplate.BiodataIndex, objTemplate.BiodataTemplate, objTemplate.Version, "")
                    Dim strFace As String = Encryption64.Decrypt(objTemplate.BiodataTemplate, FaceTemplateKey)
                    QueueForSlaves(dvSlaveDevices, "Add User Face", "Add User " & strDeviceCode & " Face " & objTemplate.BiodataIndex,
                        "C:UniqueId:DATA UPDATE FACE PIN=" & strDeviceCode & vbTab & "FID=" & objTemplate.BiodataIndex & vbTab & "SIZE=1648" & vbTab & "Valid=1" & vbTab & "TMP=" & strFace & vbLf)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The face photo (encrypted, index 121) an Android face device sent; it also goes to the slave devices.</summary>
        Public Shared Sub SaveEmployeeAndroidFace(ByVal strSource As String, ByVal intEmployeeId As Integer, ByVal lstTemplates As List(Of BioDataBioTemplate), ByRef objError As ErrorObj, ByVal strRequestURL As String, ByVal dvSlaveDevices As DataView, ByVal strDeviceCode As String)
            Try
                For Each objTemplate As BioDataBioTemplate In lstTemplates
                    DeviceManagement.SaveEmployeeBio(intEmployeeId, "Face", objTemplate.BiodataIndex, objTemplate.BiodataTemplate, objTemplate.Version, "")
                    Dim strFace As String = Encryption64.Decrypt(objTemplate.BiodataTemplate, FaceTemplateKey)
                    QueueForSlaves(dvSlaveDevices, "Add User Face", "Add User " & strDeviceCode & " Face " & objTemplate.BiodataIndex,
                        "C:UniqueId:DATA UPDATE BIOPHOTO PIN=" & strDeviceCode & vbTab & "FileName=" & strDeviceCode & ".jpg" & vbTab & "Type=9" & vbTab & "SIZE=" & strFace.Length & vbTab & "Size=" & strFace.Length & vbTab & "Content=" & strFace & vbLf)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Fingerprint (type 1) and palm (type 8) templates a device sent as BIODATA; they also go to the slave devices.</summary>
        Public Shared Sub SaveEmployeeBioData(ByVal strSource As String, ByVal intEmployeeId As Integer, ByVal lstTemplates As List(Of BioDataBioTemplate), ByRef objError As ErrorObj, ByVal strRequestURL As String, ByVal dvSlaveDevices As DataView, ByVal strDeviceCode As String)
            Try
                For Each objTemplate As BioDataBioTemplate In lstTemplates
                    DeviceManagement.SaveEmployeeBio(intEmployeeId, objTemplate.Biotype, objTemplate.BiodataIndex, objTemplate.BiodataTemplate, objTemplate.Version, objTemplate.BiodataType)
                    QueueForSlaves(dvSlaveDevices, "Add User " & objTemplate.Biotype, "Add User " & strDeviceCode & " " & objTemplate.Biotype & " " & objTemplate.BiodataIndex,
                        "C:UniqueId:DATA UPDATE BIODATA Pin=" & strDeviceCode & vbTab & "No=0" & vbTab & "Index=" & objTemplate.BiodataIndex & vbTab & "Valid=" & objTemplate.Valid & vbTab & "Duress=0" & vbTab & "Type=" & objTemplate.BiodataType &
                        vbTab & "MajorVer=" & objTemplate.Version.Replace(".0", "") & vbTab & "MinorVer=0" & vbTab & "Format=0" & vbTab & "Tmp=" & objTemplate.BiodataTemplate & vbLf)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The picture a device enrolled for the user (Base64), kept with the employee; it also goes to the slave devices.</summary>
        Public Shared Sub SaveEmployeeBioPic(ByVal strSource As String, ByVal intEmployeeId As Integer, ByVal strPhotoData As String, ByRef objError As ErrorObj, ByVal strRequestURL As String, ByVal dvSlaveDevices As DataView, ByVal strDeviceCode As String)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET EmployeeEnrolledDevicePic=@Pic WHERE EmployeeId=@EmployeeId", "@Pic", Convert.FromBase64String(strPhotoData), "@EmployeeId", intEmployeeId)
                QueueForSlaves(dvSlaveDevices, "Add User Pic", "Add User Pic " & strDeviceCode,
                    "C:UniqueId:DATA UPDATE USERPIC PIN=" & strDeviceCode & vbTab & "FileName=" & strDeviceCode & ".jpg" & vbTab & "Type=9" & vbTab & "SIZE=" & strPhotoData.Length & vbTab & "Size=" & strPhotoData.Length & vbTab & "Content=" & strPhotoData & vbLf)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub SaveEmployeePrivilege(ByVal intEmployeeId As Integer, ByVal strPrivilege As String, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET Privilege=@Privilege WHERE EmployeeId=@EmployeeId", "@Privilege", strPrivilege, "@EmployeeId", intEmployeeId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The key the loop encrypts the face templates it stores with.</summary>
        Private Const FaceTemplateKey As String = "YOUR_ENCRYPTION_KEY"

        ''' <summary>Queues a command for each slave device of a master (none when the view is empty).</summary>
        Private Shared Sub QueueForSlaves(ByVal dvSlaveDevices As DataView, ByVal strType As String, ByVal strTitle As String, ByVal strCommand As String)
            If dvSlaveDevices Is Nothing Then
                Exit Sub
            End If
            For Each drvSlave As DataRowView In dvSlaveDevices
                Dim objError As New ErrorObj
                DeviceManagement.AddDeviceCommand(drvSlave("SerialNumber").ToString(), New DeviceCommand With {.Type = strType, .Title = strTitle, .DeviceCommand = strCommand},
                    Now.ToString("yyyy-MM-dd HH:mm"), "1900-01-01", objError, 0, "")
            Next
        End Sub

        Public Shared Sub ImportEmployee(ByVal objEmployee As Employee, ByRef objError As ErrorObj, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Attendance "

        ''' <summary>Calculates the attendance of the range for each employee the condition selects.</summary>
        Public Shared Sub CalculateAttendanceProcess(ByVal dtFromDate As Date, ByVal dtToDate As Date, ByVal strFilterExpression As String, ByVal strSettingsFilePath As String, ByVal strRequestURL As String)
            Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable("SELECT EmployeeId FROM Employees WHERE RecordStatus=1 AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")")
            Dim cnAttendance As OleDb.OleDbConnection = CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection()
            Try
                For Each drEmployee As DataRow In dtEmployees.Rows
                    Dim dsAttendance As New DataSet
                    CalculateAttendenceManagement.CalculateEmployeeAttendance(CInt(drEmployee("EmployeeId")), dtFromDate, dtToDate, dsAttendance, "", cnAttendance)
                Next
            Finally
                CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(cnAttendance)
            End Try
        End Sub

        ''' <summary>
        ''' Texts each employee absent on a day of the range (with a contact number) through the SMS
        ''' gateway: the gateway URL with the number in place of 1717171717 and the absent text (its
        ''' &lt;&lt;&lt;EmployeeCode&gt;&gt;&gt;, &lt;&lt;&lt;EmployeeName&gt;&gt;&gt; and
        ''' &lt;&lt;&lt;LogDate&gt;&gt;&gt; filled in) in place of $$SMSTextMessage$$. The run's last
        ''' date is then kept, so the next run starts the day after.
        ''' </summary>
        Public Shared Sub SendAbsenteeSMS(ByRef objError As ErrorObj, ByVal objSMSDetails As SMSDetails, ByVal strSettingsFilePath As String, ByVal strRequestURL As String, ByVal strFromDate As String, ByVal strToDate As String)
            Try
                Dim dtAbsentees As DataTable = DatabaseConnection.GetDataTable("SELECT e.EmployeeCode, e.EmployeeName, e.ContactNo, a.AttendanceDate FROM AttendanceLogs a JOIN Employees e ON e.EmployeeId=a.EmployeeId " &
                    "WHERE a.AttendanceDate BETWEEN @FromDate AND @ToDate AND a.Absent>0 AND e.ContactNo<>'' AND e.RecordStatus=1 ORDER BY a.AttendanceDate, e.EmployeeCode", "@FromDate", CDate(strFromDate), "@ToDate", CDate(strToDate))
                For Each drAbsentee As DataRow In dtAbsentees.Rows
                    Dim strText As String = objSMSDetails.AbsentTextFormat.Replace("<<<EmployeeCode>>>", drAbsentee("EmployeeCode").ToString()).Replace("<<<EmployeeName>>>", drAbsentee("EmployeeName").ToString()).Replace("<<<LogDate>>>", CDate(drAbsentee("AttendanceDate")).ToString("yyyy-MM-dd"))
                    Dim strUrl As String = objSMSDetails.SMSURL.Replace("1717171717", drAbsentee("ContactNo").ToString()).Replace("$$SMSTextMessage$$", Uri.EscapeDataString(strText))
                    Using objResponse As Net.WebResponse = Net.WebRequest.Create(strUrl).GetResponse()
                    End Using
                Next
                DatabaseConnection.ExecuteNonQuery("UPDATE SMSSettings SET LastRunDate=@LastRunDate WHERE SMSSettingsId=1", "@LastRunDate", CDate(strToDate))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
