Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Punch devices: the devices, their commands, users, logs, export formats and parallel databases.</summary>
    Public Class DeviceManagement

        ''' <summary>"start" while a manual export runs, "stop" when a stop is asked for, "" when idle.</summary>
        Public Shared Property ThreadStatus As String = ""

#Region "Devices"
        Public Shared Sub AddDevice(ByRef intDeviceId As Integer, ByVal objDevice As Device, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("Devices", GetType(Device), Nothing).Where(Function(strColumn) strColumn <> "DeviceId").ToArray()
                intDeviceId = DatabaseConnection.ExecuteInsert("INSERT INTO Devices (" & String.Join(", ", arrColumns) & ") VALUES (@" & String.Join(", @", arrColumns) & ")", DatabaseConnection.ObjectParameters(objDevice, arrColumns, Nothing))
                objDevice.DeviceId = intDeviceId
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateDeviceById(ByVal objDevice As Device, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteDeviceById(ByVal intDeviceId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddSlaveDevices(ByVal strSlaveDeviceId As String, ByVal strMasterDeviceId As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteMasterDevice(ByVal strDeviceId As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceDetails(ByRef dvDevices As DataView, ByRef objError As ErrorObj, ByVal strSortBy As String, ByVal strFilterExpression As String)
            Try
                Dim strSql As String = "SELECT * FROM Devices WHERE RecordStatus=1"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")"
                End If
                If strSortBy.Trim() <> "" Then
                    strSql &= " ORDER BY " & strSortBy
                End If
                dvDevices = New DataView(DatabaseConnection.GetDataTable(strSql))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetDashboardDeviceDetails(ByRef dvDevices As DataView, ByRef objError As ErrorObj, ByVal strSortBy As String, ByVal strFilterExpression As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceDetailsById(ByRef objDevice As Device, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceIdByName(ByVal strDeviceName As String, ByRef intDeviceId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceIdBySerialNumber(ByVal strSerialNumber As String, ByRef intDeviceId As Integer, ByRef strMasterId As String, ByRef strFaceDeviceType As String, ByRef objError As ErrorObj, ByRef strDeviceActivationCode As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceNamesList(ByRef arrDevices As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetLocationlist(ByRef arrLocations As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetAllDeviceSerialNumbers(ByRef strSerialNumbers As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetSlaveDeviceListByMaster(ByRef dvSlaveDevices As DataView, ByVal strMasterDeviceId As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceIpAddressById(ByVal strIpAddress As String, ByVal intDeviceId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceLastPingBySerialNumber(ByVal strSerialNumber As String, ByVal strLastPing As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET LastPing=@LastPing WHERE SerialNumber=@SerialNumber", "@LastPing", CDate(strLastPing), "@SerialNumber", strSerialNumber)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateDeviceOpStampBySerialNumber(ByVal strSerialNumber As String, ByVal strOpStamp As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceTransactionStampBySerialNumber(ByVal strSerialNumber As String, ByVal strTransactionStamp As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceAttPhotoStampBySerialNumber(ByVal strSerialNumber As String, ByVal strAttPhotoStamp As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddDeviceConnectivityStatus(ByVal strStatusDateTime As String, ByVal intDeviceId As Integer, ByVal strDeviceStatus As String, ByVal strSource As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceConnectivityLogStatusWithFilterExpression(ByRef dvDeviceStatus As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddDeviceErrorMessage(ByVal strSerialNumber As String, ByVal strErrorMessage As String, ByVal strContent As String, ByVal strErrorDateTime As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceOperationLogs(ByRef dvDeviceOperationLogs As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub
#End Region

#Region "Device Activation"
        Public Shared Sub CreateMetaDatatableForDeviceActivationService(ByRef dtSource As DataTable, ByVal strSerialNumber As String, ByVal objMasterSettings As MasterSettings)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceActivationCodeByDeviceId(ByVal intDeviceId As Integer, ByVal strDeviceActivationCode As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceValidActivationStatus(ByVal intDeviceId As Integer, ByVal strActivationStatus As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub
#End Region

#Region "Device Commands"
        Public Shared Sub AddDeviceCommand(ByVal strSerialNumber As String, ByVal objDeviceCommand As DeviceCommand, ByVal strCreationDate As String, ByVal strExpiryDate As String, ByRef objError As ErrorObj, ByRef intDeviceCommandId As Integer, ByVal strFaceDeviceType As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteDeviceCommandById(ByVal intDeviceCommandId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceCommandById(ByRef objDeviceCommand As DeviceCommand, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceCommands(ByRef dvDeviceCommands As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceCommandsBySerialNumber(ByVal strSerialNumber As String, ByRef arrDeviceCommands As ArrayList, ByRef objError As ErrorObj, ByVal intMaxCommands As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceCommandStatus(ByVal intDeviceCommandId As Integer, ByVal strStatus As String, ByVal strExecutionDate As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub
#End Region

#Region "Device Users and Bio"
        Public Shared Sub GetDeviceUsersByMasterId(ByRef dvDeviceUsers As DataView, ByVal strMasterDeviceId As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceUsersListByDeviceIdNew(ByRef dsDeviceUsers As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeesByMasterId(ByRef dvEmployees As DataView, ByVal strMasterDeviceId As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub getEmployeeIdbyDeviceCodeForWeb(ByVal strEmployeeCodeInDevice As String, ByVal intUserId As Integer, ByRef intEmployeeId As Integer, ByRef objError As ErrorObj, ByVal intDeviceEmployeeId As Integer, ByVal strDeviceId As String, ByVal strMasterId As String, ByVal strEmployeeName As String, ByVal intCompanyId As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub InsertIntoDeviceUsers(ByVal intDeviceId As Integer, ByVal intEmployeeId As Integer, ByVal strVerifyGroup As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub InsertIntoDeviceUsersMUAIDevice(ByVal intDeviceCommandId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeBioWithFilterExperession(ByRef dvEmployeeBio As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeBioPicByEmployeeDeviceCode(ByVal strEmployeeCodeInDevice As String, ByRef strEmployeeCode As String, ByRef objError As ErrorObj, ByRef bytBioPic As Byte())
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub SaveEmployeeBioForWebMUAIDevice(ByVal intEmployeeId As Integer, ByVal strEmployeeName As String, ByVal strCardNumber As String, ByVal strTemplate As String, ByVal strBioIndex As String, ByVal strBioVersion As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub SaveEmployeeBioSensorFromWeb(ByVal intEmployeeId As Integer, ByVal strEmployeeName As String, ByVal strPassword As String, ByVal intPrivilege As Integer, ByVal arrTemplates As ArrayList, ByVal strCardNumber As String, ByVal strBioVersion As String, ByRef objError As ErrorObj, ByVal intBioIndex As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteEmployeeFingerBioFromWeb(ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub
#End Region

#Region "Device Logs"
        ''' <summary>
        ''' Stores a punch in its month's table (made from the DeviceLogs table by the month's first
        ''' punch). The device's direction is kept in Direction, AttDirection and C1, the punch
        ''' direction id in C4 and the verification mode in C5, where the log lists read them.
        ''' </summary>
        Public Shared Sub AddDeviceLogs(ByVal objDeviceLogs As DeviceLogs, ByRef objError As ErrorObj)
            Try
                Dim dtLogDate As Date = objDeviceLogs.LogDate
                If objDeviceLogs.LogDateInString <> "" Then
                    dtLogDate = CDate(objDeviceLogs.LogDateInString)
                End If
                Dim dtDownloadDate As Date = Now
                If objDeviceLogs.DownloadDate <> "" Then
                    dtDownloadDate = CDate(objDeviceLogs.DownloadDate)
                End If
                DatabaseConnection.ExecuteNonQuery("INSERT INTO " & DeviceLogTable(dtLogDate) & " (DownloadDate, DeviceId, UserId, LogDate, Direction, AttDirection, WorkCode, C1, C4, C5) VALUES (@DownloadDate, @DeviceId, @UserId, @LogDate, @Direction, @Direction, @WorkCode, @Direction, @C4, @C5)",
                    "@DownloadDate", dtDownloadDate, "@DeviceId", objDeviceLogs.DeviceId, "@UserId", objDeviceLogs.DeviceEmpCode, "@LogDate", dtLogDate,
                    "@Direction", objDeviceLogs.DeviceDirection, "@WorkCode", objDeviceLogs.WorkCode, "@C4", objDeviceLogs.PunchDirectionId.ToString(), "@C5", objDeviceLogs.VerifyMode.ToString())
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub AddDeviceLogsForWeb(ByVal objDeviceLogs As DeviceLogs, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetAttendanceStates(ByRef dictAttendanceState As Dictionary(Of String, String))
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetVerificationMode(ByRef dictVerifyMode As Dictionary(Of String, String), ByRef arrVerifyModes As ArrayList)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceLogListForWeb(ByRef dvDeviceLogs As DataView, ByVal intMonth As Integer, ByVal strYear As String, ByVal strDeviceId As String, ByRef objError As ErrorObj, ByVal strFilterExpression As String, ByVal strSortBy As String, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetBlacklistedLogList(ByRef dvDeviceLogs As DataView, ByVal strMonth As String, ByVal strYear As String, ByVal strDeviceId As String, ByRef objError As ErrorObj, ByVal strFilterExpression As String, ByVal strSortBy As String, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetCovid19DeviceLogListForWeb(ByRef dvDeviceLogs As DataView, ByVal strMonth As String, ByVal strYear As String, ByVal strDeviceId As String, ByRef objError As ErrorObj, ByVal strFilterExpression As String, ByVal strSortBy As String, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceLogList1(ByRef dvDeviceLogs As DataView, ByVal strMonth As String, ByVal strYear As String, ByVal strDeviceId As String, ByRef objError As ErrorObj, ByVal intPageIndex As Integer, ByVal intPageSize As Integer, ByVal intRecordCount As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function GetDevicesCount(ByVal strMonth As String, ByVal strYear As String) As Long
            Throw New NotImplementedException()
        End Function

        Public Shared Sub GetDeviceLogListForESS(ByRef dsDeviceLogs As DataSet, ByVal strEmployeeCodeInDevice As String, ByRef objError As ErrorObj)
            ' The home page's latest punches: the last ten of this month and the month before.
            Try
                Dim arrSelects As New List(Of String)
                For Each strTable As String In DeviceLogTables(Today.AddMonths(-1), Today)
                    arrSelects.Add("SELECT LogDate, Direction FROM " & strTable & " WHERE UserId=@UserId")
                Next
                dsDeviceLogs = New DataSet
                If arrSelects.Count = 0 Then
                    dsDeviceLogs.Tables.Add(New DataTable)
                    dsDeviceLogs.Tables(0).Columns.Add("LogDate", GetType(Date))
                    dsDeviceLogs.Tables(0).Columns.Add("Direction", GetType(String))
                Else
                    dsDeviceLogs.Tables.Add(DatabaseConnection.GetDataTable(String.Join(" UNION ALL ", arrSelects) & " ORDER BY LogDate DESC LIMIT 10", "@UserId", strEmployeeCodeInDevice))
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetDeviceLogPhotoById(ByRef bytPhoto As Byte(), ByVal strTableName As String, ByVal strDeviceLogId As String, ByRef objError As ErrorObj, ByRef strLongitude As String, ByRef strLatitude As String)
            ' The photo and place of a punch (a mobile punch's), from its month's table.
            Try
                Dim dtLogs As DataTable = DatabaseConnection.GetDataTable("SELECT EmployeeImage, Longitude, Latitude FROM " & ManualEntryManagement.LogTableName(strTableName) & " WHERE DeviceLogId=@DeviceLogId", "@DeviceLogId", CInt(strDeviceLogId))
                If dtLogs.Rows.Count > 0 Then
                    If Not IsDBNull(dtLogs.Rows(0)("EmployeeImage")) Then bytPhoto = CType(dtLogs.Rows(0)("EmployeeImage"), Byte())
                    strLongitude = Convert.ToString(dtLogs.Rows(0)("Longitude"))
                    strLatitude = Convert.ToString(dtLogs.Rows(0)("Latitude"))
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Function GetDeviceLogsNormalTempCount(ByVal strLogDate As String, ByVal strNormalTemperature As String) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetDeviceLogsHighTempCount(ByVal strLogDate As String, ByVal strNormalTemperature As String) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetDeviceLogsWithoutMaskCount(ByVal strLogDate As String) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetLastDirection(ByVal dtPunchDateTime As Date, ByVal strEmployeeCodeInDevice As String, ByRef objError As ErrorObj) As String
            Throw New NotImplementedException()
        End Function
#End Region

#Region "Format Settings"
        Public Shared Sub GetLogRecordsFormatSettings(ByRef blnUploadlogToTxtFile As Boolean, ByRef strFileName As String, ByRef strPrefixFileName As String, ByRef strFileExtension As String, ByRef strFieldSeperator As String, ByRef strField1Name As String, ByRef strField2Name As String, ByRef strField3Name As String, ByRef strField4Name As String, ByRef strField5Name As String, ByRef strField6Name As String, ByRef strField7Name As String, ByRef strField8Name As String, ByRef strInDirLabelName As String, ByRef strField1Format As String, ByRef strField2Format As String, ByRef strField3Format As String, ByRef strField4Format As String, ByRef strField5Format As String, ByRef strField6Format As String, ByRef strField7Format As String, ByRef strField8Format As String, ByRef strOutDirLabelName As String, ByRef strOutDirTextBoxName As String, ByRef strInDirTextBoxName As String, ByRef strInDirValue As String, ByRef strOutDirValue As String, ByRef strBreakInValue As String, ByRef strBreakOutValue As String, ByRef blnTimeText As Boolean, ByRef blnGetSettings As Boolean, ByRef blnSettingsExist As Boolean, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetFTPRecordsFormatSettings(ByRef blnUploadlogToTxtFile As Boolean, ByRef strFileName As String, ByRef strPrefixFileName As String, ByRef strFileExtension As String, ByRef strFieldSeperator As String, ByRef strField1Name As String, ByRef strField2Name As String, ByRef strField3Name As String, ByRef strField4Name As String, ByRef strField5Name As String, ByRef strField6Name As String, ByRef strField7Name As String, ByRef strField8Name As String, ByRef strField9Name As String, ByRef strField1Format As String, ByRef strField2Format As String, ByRef strField3Format As String, ByRef strField4Format As String, ByRef strField5Format As String, ByRef strField6Format As String, ByRef strField7Format As String, ByRef strField8Format As String, ByRef strField9Format As String, ByRef strOutDirLabelName As String, ByRef strOutDirTextBoxName As String, ByRef strInDirValue As String, ByRef strOutDirValue As String, ByRef strBreakInValue As String, ByRef strBreakOutValue As String, ByRef blnSqlStatus As Boolean, ByRef blnOracleStatus As Boolean, ByRef blnMSAccessStatus As Boolean, ByRef strEnableFTPSettings As String, ByRef strSettingsType As String, ByRef strHostName As String, ByRef strUserName As String, ByRef strUserPassword As String, ByRef strPort As String, ByRef strDirectory As String, ByRef strEnableProxy As String, ByRef strProxyAddress As String, ByRef strProxyUserName As String, ByRef strProxyPassword As String, ByRef strDailyRunTime As String, ByRef strFTPReportType As String, ByRef strLastRunTime As String, ByRef objError As ErrorObj, ByRef objFormatSettings As FormatSettings)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub SaveFormatSettings(ByVal objFormatSettings As FormatSettings, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub SaveFTPFormatSettings(ByVal objFormatSettings As FormatSettings, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub
#End Region

#Region "Parallel Database"
        Public Shared Sub GetParallelDatabaseDetailsForWeb(ByRef objParallelDatabaseDetails As ParallelDatabaseDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetAttendanceLogsParallelDatabaseDetails(ByRef objParallelAttLogExportDetails As ParallelAttLogExportDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceLogListForParallelDB(ByRef dsDeviceLogs As DataSet, ByVal strFromDate As String, ByVal strToDate As String, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddDeviceLogsToParallelDatabase(ByVal strInsertQuery As String, ByVal strSelectQuery As String, ByVal strConnectionString As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddDeviceLogsToParallelMySqlDatabase(ByVal strInsertQuery As String, ByVal strSelectQuery As String, ByVal strConnectionString As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddAttendanceLogsToParallelDatabase(ByVal strInsertQuery As String, ByVal strCheckRecordExistsQuery As String, ByVal strDeleteQuery As String, ByVal strConnectionString As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddAttendanceLogsToParallelMySqlDatabase(ByVal strInsertQuery As String, ByVal strCheckRecordExistsQuery As String, ByVal strDeleteQuery As String, ByVal strConnectionString As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UploadAttPhotoToParallelDatabase(ByVal objDeviceLogs As DeviceLogs, ByVal bytPhoto As Byte(), ByVal objParallelDatabaseDetails As ParallelDatabaseDetails, ByRef strErrorMessage As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceLogC6(ByVal strDeviceLogId As String, ByVal strTableName As String)
            Throw New NotImplementedException()
        End Sub
#End Region

#Region "Monthly log tables"
        ''' <summary>
        ''' The monthly punch tables (DeviceLogs_M_YYYY) that exist for the months from dtFromDate to
        ''' dtToDate; a month without punches has no table.
        ''' </summary>
        Friend Shared Function DeviceLogTables(ByVal dtFromDate As Date, ByVal dtToDate As Date) As List(Of String)
            Dim arrTables As New List(Of String)
            Dim dtExisting As DataTable = DatabaseConnection.GetDataTable("SELECT TABLE_NAME FROM information_schema.TABLES WHERE TABLE_SCHEMA=DATABASE() AND TABLE_NAME LIKE 'devicelogs\_%'")
            Dim dtMonth As New Date(dtFromDate.Year, dtFromDate.Month, 1)
            While dtMonth <= dtToDate
                Dim strTable As String = "DeviceLogs_" & dtMonth.Month & "_" & dtMonth.Year
                If dtExisting.Select("TABLE_NAME='" & strTable.ToLower() & "'").Length > 0 Then
                    arrTables.Add(strTable)
                End If
                dtMonth = dtMonth.AddMonths(1)
            End While
            Return arrTables
        End Function

        ''' <summary>The punch table of dtLogDate's month, made from the DeviceLogs template if it is not there yet.</summary>
        Friend Shared Function DeviceLogTable(ByVal dtLogDate As Date) As String
            Dim strTable As String = "DeviceLogs_" & dtLogDate.Month & "_" & dtLogDate.Year
            DatabaseConnection.ExecuteNonQuery("CREATE TABLE IF NOT EXISTS " & strTable & " LIKE DeviceLogs")
            Return strTable
        End Function
#End Region

    End Class
End Namespace
