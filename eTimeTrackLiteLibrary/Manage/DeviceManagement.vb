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

        ''' <summary>Saves the device's details (all that Device holds) over the device with its DeviceId.</summary>
        Public Shared Sub UpdateDeviceById(ByVal objDevice As Device, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("Devices", GetType(Device), Nothing).Where(Function(strColumn) strColumn <> "DeviceId").ToArray()
                DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET " & String.Join(", ", arrColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE DeviceId=@DeviceId",
                    DatabaseConnection.ObjectParameters(objDevice, arrColumns.Concat({"DeviceId"}).ToArray(), Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The device leaves the lists (and the trial's count) and any master/slave pairing; its punches stay.</summary>
        Public Shared Sub DeleteDeviceById(ByVal intDeviceId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET RecordStatus=0 WHERE DeviceId=@DeviceId", "@DeviceId", intDeviceId)
                DatabaseConnection.ExecuteNonQuery("DELETE FROM SlaveDevices WHERE MasterDeviceId=@DeviceId OR SlaveDeviceId=@DeviceId", "@DeviceId", intDeviceId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Makes the device a slave of the master, which becomes (or stays) a master device (MasterId 1).</summary>
        Public Shared Sub AddSlaveDevices(ByVal strSlaveDeviceId As String, ByVal strMasterDeviceId As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT IGNORE INTO SlaveDevices (MasterDeviceId, SlaveDeviceId) VALUES (@MasterDeviceId, @SlaveDeviceId)", "@MasterDeviceId", CInt(strMasterDeviceId), "@SlaveDeviceId", CInt(strSlaveDeviceId))
                DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET MasterId=1 WHERE DeviceId=@DeviceId", "@DeviceId", CInt(strMasterDeviceId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Deletes the master device; its slaves are devices of their own again.</summary>
        Public Shared Sub DeleteMasterDevice(ByVal strDeviceId As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM SlaveDevices WHERE MasterDeviceId=@DeviceId", "@DeviceId", CInt(strDeviceId))
                DatabaseConnection.ExecuteNonQuery("DELETE FROM Devices WHERE DeviceId=@DeviceId AND MasterId=1", "@DeviceId", CInt(strDeviceId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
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

        ''' <summary>The devices as GetDeviceDetails gives them, with DeviceStatus "Online" when the device pinged in the last five minutes, else "Offline".</summary>
        Public Shared Sub GetDashboardDeviceDetails(ByRef dvDevices As DataView, ByRef objError As ErrorObj, ByVal strSortBy As String, ByVal strFilterExpression As String)
            Try
                Dim strSql As String = "SELECT *, IF(LastPing>=@Since, 'Online', 'Offline') AS DeviceStatus FROM Devices WHERE RecordStatus=1"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")"
                End If
                If strSortBy.Trim() <> "" Then
                    strSql &= " ORDER BY " & strSortBy
                End If
                dvDevices = New DataView(DatabaseConnection.GetDataTable(strSql, "@Since", Now.AddMinutes(-5)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Fills the device (by its DeviceId) with what Devices holds of it.</summary>
        Public Shared Sub GetDeviceDetailsById(ByRef objDevice As Device, ByRef objError As ErrorObj)
            Try
                Dim dtDevices As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM Devices WHERE DeviceId=@DeviceId", "@DeviceId", objDevice.DeviceId)
                If dtDevices.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtDevices.Rows(0), objDevice, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The id of the device of the short name (the name punches and attendance keep); an error when there is none.</summary>
        Public Shared Sub GetDeviceIdByName(ByVal strDeviceName As String, ByRef intDeviceId As Integer, ByRef objError As ErrorObj)
            Try
                Dim objDeviceId As Object = DatabaseConnection.ExecuteScalar("SELECT DeviceId FROM Devices WHERE DeviceSName=@DeviceSName AND RecordStatus=1 ORDER BY DeviceId LIMIT 1", "@DeviceSName", strDeviceName)
                If objDeviceId Is Nothing Then
                    objError.Message = "The device " & strDeviceName & " does not exist."
                Else
                    intDeviceId = CInt(objDeviceId)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The device of the serial number (0 when none), whether it is a master ("1"), its face-device type and its stored activation code.</summary>
        Public Shared Sub GetDeviceIdBySerialNumber(ByVal strSerialNumber As String, ByRef intDeviceId As Integer, ByRef strMasterId As String, ByRef strFaceDeviceType As String, ByRef objError As ErrorObj, ByRef strDeviceActivationCode As String)
            Try
                Dim dtDevices As DataTable = DatabaseConnection.GetDataTable("SELECT DeviceId, MasterId, FaceDeviceType, DeviceActivationCode FROM Devices WHERE SerialNumber=@SerialNumber AND RecordStatus=1", "@SerialNumber", strSerialNumber)
                intDeviceId = 0
                If dtDevices.Rows.Count > 0 Then
                    intDeviceId = CInt(dtDevices.Rows(0)("DeviceId"))
                    strMasterId = dtDevices.Rows(0)("MasterId").ToString()
                    strFaceDeviceType = dtDevices.Rows(0)("FaceDeviceType").ToString()
                    strDeviceActivationCode = dtDevices.Rows(0)("DeviceActivationCode").ToString()
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The devices as RecordList items (Id, Name: the full name).</summary>
        Public Shared Sub GetDeviceNamesList(ByRef arrDevices As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drDevice As DataRow In DatabaseConnection.GetDataTable("SELECT DeviceId, DeviceFName FROM Devices WHERE RecordStatus=1 ORDER BY DeviceFName").Rows
                    arrDevices.Add(New RecordList With {.Id = CInt(drDevice("DeviceId")), .Name = drDevice("DeviceFName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The locations the devices are given, each once.</summary>
        Public Shared Sub GetLocationlist(ByRef arrLocations As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drLocation As DataRow In DatabaseConnection.GetDataTable("SELECT DISTINCT DeviceLocation FROM Devices WHERE RecordStatus=1 AND DeviceLocation<>'' ORDER BY DeviceLocation").Rows
                    arrLocations.Add(drLocation("DeviceLocation").ToString())
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The serial numbers of the devices, separated by commas.</summary>
        Public Shared Sub GetAllDeviceSerialNumbers(ByRef strSerialNumbers As String, ByRef objError As ErrorObj)
            Try
                strSerialNumbers = String.Join(",", DatabaseConnection.GetDataTable("SELECT SerialNumber FROM Devices WHERE RecordStatus=1 ORDER BY DeviceId").Rows.Cast(Of DataRow)().Select(Function(drDevice) drDevice("SerialNumber").ToString()))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The slave devices of a master device (SlaveDevices), with their serial numbers.</summary>
        Public Shared Sub GetSlaveDeviceListByMaster(ByRef dvSlaveDevices As DataView, ByVal strMasterDeviceId As String, ByRef objError As ErrorObj)
            Try
                dvSlaveDevices = New DataView(DatabaseConnection.GetDataTable("SELECT d.* FROM SlaveDevices s JOIN Devices d ON d.DeviceId=s.SlaveDeviceId WHERE s.MasterDeviceId=@MasterDeviceId AND d.RecordStatus=1 ORDER BY d.DeviceId", "@MasterDeviceId", CInt(strMasterDeviceId)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateDeviceIpAddressById(ByVal strIpAddress As String, ByVal intDeviceId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET IpAddress=@IpAddress WHERE DeviceId=@DeviceId", "@IpAddress", strIpAddress, "@DeviceId", intDeviceId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateDeviceLastPingBySerialNumber(ByVal strSerialNumber As String, ByVal strLastPing As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET LastPing=@LastPing WHERE SerialNumber=@SerialNumber", "@LastPing", CDate(strLastPing), "@SerialNumber", strSerialNumber)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateDeviceOpStampBySerialNumber(ByVal strSerialNumber As String, ByVal strOpStamp As String, ByRef objError As ErrorObj)
            UpdateDeviceBySerialNumber(strSerialNumber, "OPStamp", strOpStamp, objError)
        End Sub

        Public Shared Sub UpdateDeviceTransactionStampBySerialNumber(ByVal strSerialNumber As String, ByVal strTransactionStamp As String, ByRef objError As ErrorObj)
            UpdateDeviceBySerialNumber(strSerialNumber, "TransactionStamp", strTransactionStamp, objError)
        End Sub

        Public Shared Sub UpdateDeviceAttPhotoStampBySerialNumber(ByVal strSerialNumber As String, ByVal strAttPhotoStamp As String, ByRef objError As ErrorObj)
            UpdateDeviceBySerialNumber(strSerialNumber, "PhotoStamp", strAttPhotoStamp, objError)
        End Sub

        ''' <summary>Sets one column (a stamp or the activation status) of the device of the serial number.</summary>
        Friend Shared Sub UpdateDeviceBySerialNumber(ByVal strSerialNumber As String, ByVal strColumn As String, ByVal strValue As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET " & strColumn & "=@Value WHERE SerialNumber=@SerialNumber", "@Value", strValue, "@SerialNumber", strSerialNumber)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Keeps a device's going online or offline (strDeviceStatus), when, and who saw it (strSource).</summary>
        Public Shared Sub AddDeviceConnectivityStatus(ByVal strStatusDateTime As String, ByVal intDeviceId As Integer, ByVal strDeviceStatus As String, ByVal strSource As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO DeviceConnectivityLogs (StatusDateTime, DeviceId, DeviceStatus, Source) VALUES (@StatusDateTime, @DeviceId, @DeviceStatus, @Source)",
                    "@StatusDateTime", CDate(strStatusDateTime), "@DeviceId", intDeviceId, "@DeviceStatus", strDeviceStatus, "@Source", strSource)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The connectivity log, with each device's names, that the condition selects; newest first.</summary>
        Public Shared Sub GetDeviceConnectivityLogStatusWithFilterExpression(ByRef dvDeviceStatus As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT l.*, d.DeviceFName, d.DeviceSName, d.SerialNumber FROM DeviceConnectivityLogs l LEFT JOIN Devices d ON d.DeviceId=l.DeviceId) AS DeviceConnectivityLogs"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                Dim dtStatus As DataTable = DatabaseConnection.GetDataTable(strSql & " ORDER BY StatusDateTime DESC, DeviceConnectivityLogId DESC")
                ' The web service returns the table, which serializes only with a name.
                dtStatus.TableName = "DeviceConnectivityLogs"
                dvDeviceStatus = New DataView(dtStatus)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Keeps what went wrong with a device's request, and what it sent.</summary>
        Public Shared Sub AddDeviceErrorMessage(ByVal strSerialNumber As String, ByVal strErrorMessage As String, ByVal strContent As String, ByVal strErrorDateTime As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO DeviceErrorMessages (SerialNumber, ErrorMessage, Content, ErrorDateTime) VALUES (@SerialNumber, @ErrorMessage, @Content, @ErrorDateTime)",
                    "@SerialNumber", If(strSerialNumber, ""), "@ErrorMessage", strErrorMessage, "@Content", strContent, "@ErrorDateTime", CDate(strErrorDateTime))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The operation logs the devices sent (newest first) that the condition selects, with the device's names.</summary>
        Public Shared Sub GetDeviceOperationLogs(ByRef dvDeviceOperationLogs As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT o.*, d.DeviceFName, d.DeviceSName FROM DeviceOperationLogs o LEFT JOIN Devices d ON d.DeviceId=o.DeviceId) DeviceOperationLogs"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvDeviceOperationLogs = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY LogDateTime DESC, DeviceOperationLogId DESC"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Device Activation"
        ''' <summary>What the activation service is asked about: the device's serial number and the installation's licence.</summary>
        Public Shared Sub CreateMetaDatatableForDeviceActivationService(ByRef dtSource As DataTable, ByVal strSerialNumber As String, ByVal objMasterSettings As MasterSettings)
            For Each strColumn As String In {"SerialNumber", "LicenseKey", "ActivationCode", "ProductVersion"}
                dtSource.Columns.Add(strColumn, GetType(String))
            Next
            dtSource.Rows.Add(strSerialNumber, objMasterSettings.LiecenecKey, objMasterSettings.ActivationCode, objMasterSettings.Version)
        End Sub

        Public Shared Sub UpdateDeviceActivationCodeByDeviceId(ByVal intDeviceId As Integer, ByVal strDeviceActivationCode As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET DeviceActivationCode=@DeviceActivationCode WHERE DeviceId=@DeviceId", "@DeviceActivationCode", strDeviceActivationCode, "@DeviceId", intDeviceId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>"Valid", or "W-Error" for a device that failed the activation check.</summary>
        Public Shared Sub UpdateDeviceValidActivationStatus(ByVal intDeviceId As Integer, ByVal strActivationStatus As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET ValidActivationStatus=@ValidActivationStatus WHERE DeviceId=@DeviceId", "@ValidActivationStatus", strActivationStatus, "@DeviceId", intDeviceId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Device Commands"
        ''' <summary>
        ''' Queues a command ("Pending") for the device of the serial number; the device fetches it
        ''' (getrequest.aspx, DeviceCommandGet.aspx) and reports its result (devicecmd.aspx,
        ''' DeviceCommandPost.aspx). The new command's id comes back in intDeviceCommandId.
        ''' </summary>
        Public Shared Sub AddDeviceCommand(ByVal strSerialNumber As String, ByVal objDeviceCommand As DeviceCommand, ByVal strCreationDate As String, ByVal strExpiryDate As String, ByRef objError As ErrorObj, ByRef intDeviceCommandId As Integer, ByVal strFaceDeviceType As String)
            Try
                intDeviceCommandId = DatabaseConnection.ExecuteInsert("INSERT INTO DeviceCommands (DeviceId, SerialNumber, Title, Type, DeviceCommand, DeviceFaceBio, DeviceFaceBioId, FaceDeviceType, CreationDate, ExecutionDate) " &
                    "VALUES ((SELECT COALESCE(MAX(DeviceId), 0) FROM Devices WHERE SerialNumber=@SerialNumber AND RecordStatus=1), @SerialNumber, @Title, @Type, @DeviceCommand, @DeviceFaceBio, @DeviceFaceBioId, @FaceDeviceType, @CreationDate, @ExecutionDate)",
                    "@SerialNumber", strSerialNumber, "@Title", objDeviceCommand.Title, "@Type", objDeviceCommand.Type, "@DeviceCommand", objDeviceCommand.DeviceCommand,
                    "@DeviceFaceBio", objDeviceCommand.DeviceFaceBio, "@DeviceFaceBioId", objDeviceCommand.DeviceFaceBioId, "@FaceDeviceType", strFaceDeviceType,
                    "@CreationDate", CDate(strCreationDate), "@ExecutionDate", CDate(strExpiryDate))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteDeviceCommandById(ByVal intDeviceCommandId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM DeviceCommands WHERE DeviceCommandId=@DeviceCommandId", "@DeviceCommandId", intDeviceCommandId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The command of objDeviceCommand.DeviceCommandId.</summary>
        Public Shared Sub GetDeviceCommandById(ByRef objDeviceCommand As DeviceCommand, ByRef objError As ErrorObj)
            Try
                Dim dtCommands As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM DeviceCommands WHERE DeviceCommandId=@DeviceCommandId", "@DeviceCommandId", objDeviceCommand.DeviceCommandId)
                If dtCommands.Rows.Count = 0 Then
                    objError.Message = "The device command does not exist."
                    Exit Sub
                End If
                LoadDeviceCommand(dtCommands.Rows(0), objDeviceCommand)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The queued commands, with their device's names, that match the filter (DeviceId, CreationDate, Status...).</summary>
        Public Shared Sub GetDeviceCommands(ByRef dvDeviceCommands As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT c.DeviceCommandId, c.DeviceId, c.SerialNumber, c.Title, c.Type, c.DeviceCommand, c.Status, c.CreationDate, c.ExecutionDate, d.DeviceFName, d.DeviceSName FROM DeviceCommands c LEFT JOIN Devices d ON d.DeviceId=c.DeviceId) DeviceCommands"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvDeviceCommands = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY DeviceCommandId DESC"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The device's pending commands, oldest first, at most intMaxCommands of them.</summary>
        Public Shared Sub GetDeviceCommandsBySerialNumber(ByVal strSerialNumber As String, ByRef arrDeviceCommands As ArrayList, ByRef objError As ErrorObj, ByVal intMaxCommands As Integer)
            Try
                For Each drCommand As DataRow In DatabaseConnection.GetDataTable("SELECT * FROM DeviceCommands WHERE SerialNumber=@SerialNumber AND Status='Pending' ORDER BY DeviceCommandId LIMIT @MaxCommands",
                        "@SerialNumber", strSerialNumber, "@MaxCommands", intMaxCommands).Rows
                    Dim objDeviceCommand As New DeviceCommand
                    LoadDeviceCommand(drCommand, objDeviceCommand)
                    arrDeviceCommands.Add(objDeviceCommand)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The command's result ("Success", "Failure", "Time Expired"...) and when it came.</summary>
        Public Shared Sub UpdateDeviceCommandStatus(ByVal intDeviceCommandId As Integer, ByVal strStatus As String, ByVal strExecutionDate As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE DeviceCommands SET Status=@Status, ExecutionDate=@ExecutionDate WHERE DeviceCommandId=@DeviceCommandId",
                    "@Status", strStatus, "@ExecutionDate", CDate(strExecutionDate), "@DeviceCommandId", intDeviceCommandId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' A command row into a DeviceCommand. A face or photo kept apart from the command line
        ''' (DeviceFaceBio) comes back in DeviceCommandFace with the line's closing LF, for the
        ''' endpoints to append.
        ''' </summary>
        Private Shared Sub LoadDeviceCommand(ByVal drCommand As DataRow, ByVal objDeviceCommand As DeviceCommand)
            DatabaseConnection.LoadObject(drCommand, objDeviceCommand, Nothing)
            If objDeviceCommand.DeviceFaceBio <> "" Then
                objDeviceCommand.DeviceCommandFace = objDeviceCommand.DeviceFaceBio & vbLf
            End If
        End Sub
#End Region

#Region "Device Users and Bio"
        ''' <summary>The users the master device and its slave devices hold, each once, with their employee's details.</summary>
        Public Shared Sub GetDeviceUsersByMasterId(ByRef dvDeviceUsers As DataView, ByVal strMasterDeviceId As String, ByRef objError As ErrorObj)
            Try
                dvDeviceUsers = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM (" & DeviceUsersSql().Replace("SELECT du.DeviceId,", "SELECT DISTINCT") &
                    " AND (du.DeviceId=@MasterId OR du.DeviceId IN (SELECT SlaveDeviceId FROM SlaveDevices WHERE MasterDeviceId=@MasterId))) AS DeviceUsers ORDER BY EmployeeCode", "@MasterId", CInt(strMasterDeviceId)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The users the devices hold that the condition (on DeviceId or the employee's columns) selects, with
        ''' their employee's details (status as EmployeesStatus, device privilege as C7), by code.</summary>
        Public Shared Sub GetDeviceUsersListByDeviceIdNew(ByRef dsDeviceUsers As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Try
                Dim strSql As String = "SELECT * FROM (" & DeviceUsersSql() & ") AS DeviceUsers"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dsDeviceUsers = New DataSet
                dsDeviceUsers.Tables.Add(DatabaseConnection.GetDataTable(strSql & " ORDER BY EmployeeCode" & If(strSortOrder.Trim().ToLower() = "desc", " DESC", " ASC")))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The employees enrolled on the master device, with what a device keeps of them (C7 their privilege).</summary>
        Public Shared Sub GetEmployeesByMasterId(ByRef dvEmployees As DataView, ByVal strMasterDeviceId As String, ByRef objError As ErrorObj)
            Try
                dvEmployees = New DataView(DatabaseConnection.GetDataTable("SELECT e.EmployeeId, e.EmployeeName, e.EmployeeCode, e.EmployeeCodeInDevice, e.Privilege AS C7, e.EmployeeRFIDNumber, e.EmployeeDevicePassword, e.EmployeeDeviceGroup" &
                    " FROM DeviceUsers du INNER JOIN Employees e ON e.EmployeeId=du.EmployeeId WHERE du.DeviceId=@DeviceId AND e.RecordStatus=1 ORDER BY e.EmployeeCode", "@DeviceId", CInt(strMasterDeviceId)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The employee whose code in device is the device's user code; a user the device knows and
        ''' no employee has becomes a new employee (code and code in device alike, in the company given).
        ''' </summary>
        Public Shared Sub getEmployeeIdbyDeviceCodeForWeb(ByVal strEmployeeCodeInDevice As String, ByVal intUserId As Integer, ByRef intEmployeeId As Integer, ByRef objError As ErrorObj, ByVal intDeviceEmployeeId As Integer, ByVal strDeviceId As String, ByVal strMasterId As String, ByVal strEmployeeName As String, ByVal intCompanyId As Integer)
            Dim intPrivilege As Integer = intDeviceEmployeeId
            EmployeeOfDeviceCode(strEmployeeCodeInDevice, strEmployeeName, intCompanyId, intEmployeeId, intPrivilege, objError)
        End Sub

        ''' <summary>
        ''' The employee of the code in device, added (with the device's privilege) when there is
        ''' none; intPrivilege comes back as the employee has it.
        ''' </summary>
        Friend Shared Sub EmployeeOfDeviceCode(ByVal strEmployeeCodeInDevice As String, ByVal strEmployeeName As String, ByVal intCompanyId As Integer, ByRef intEmployeeId As Integer, ByRef intPrivilege As Integer, ByRef objError As ErrorObj)
            Try
                Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable("SELECT EmployeeId, Privilege FROM Employees WHERE EmployeeCodeInDevice=@Code AND RecordStatus=1", "@Code", strEmployeeCodeInDevice)
                If dtEmployees.Rows.Count > 0 Then
                    intEmployeeId = CInt(dtEmployees.Rows(0)("EmployeeId"))
                    If IsNumeric(dtEmployees.Rows(0)("Privilege")) Then
                        intPrivilege = CInt(dtEmployees.Rows(0)("Privilege"))
                    End If
                    Exit Sub
                End If
                Dim objEmployee As New Employee With {.EmployeeCode = strEmployeeCodeInDevice, .DeviceCode = strEmployeeCodeInDevice, .EmployeeName = strEmployeeName,
                    .CompanyId = intCompanyId, .Privilege = intPrivilege.ToString(), .Status = "Working"}
                EmployeeManagement.AddEmployee(objEmployee, objError)
                intEmployeeId = objEmployee.EmployeeId
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub InsertIntoDeviceUsers(ByVal intDeviceId As Integer, ByVal intEmployeeId As Integer, ByVal strVerifyGroup As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO DeviceUsers (DeviceId, EmployeeId, VerifyGroup) VALUES (@DeviceId, @EmployeeId, @VerifyGroup) ON DUPLICATE KEY UPDATE VerifyGroup=@VerifyGroup",
                    "@DeviceId", intDeviceId, "@EmployeeId", intEmployeeId, "@VerifyGroup", strVerifyGroup)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' After a face device carried out an ADDUSER command, the command's user (its first field,
        ''' the Base64 of the code in device) is one of the device's users.
        ''' </summary>
        Public Shared Sub InsertIntoDeviceUsersMUAIDevice(ByVal intDeviceCommandId As Integer, ByRef objError As ErrorObj)
            Try
                Dim objDeviceCommand As New DeviceCommand With {.DeviceCommandId = intDeviceCommandId}
                GetDeviceCommandById(objDeviceCommand, objError)
                If objError.Message <> "" OrElse objDeviceCommand.Type <> "ADDUSER" Then
                    Exit Sub
                End If
                Dim strCodeInDevice As String = Text.Encoding.UTF8.GetString(Convert.FromBase64String(objDeviceCommand.DeviceCommand.Split(";"c)(0)))
                DatabaseConnection.ExecuteNonQuery("INSERT IGNORE INTO DeviceUsers (DeviceId, EmployeeId) SELECT c.DeviceId, e.EmployeeId FROM DeviceCommands c JOIN Employees e ON e.EmployeeCodeInDevice=@EmployeeCodeInDevice AND e.RecordStatus=1 WHERE c.DeviceCommandId=@DeviceCommandId",
                    "@EmployeeCodeInDevice", strCodeInDevice, "@DeviceCommandId", intDeviceCommandId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetEmployeeBioWithFilterExperession(ByRef dvEmployeeBio As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            EmployeeManagement.GetEmployeeBioWithFilterExperession(dvEmployeeBio, strFilterExpression, objError)
        End Sub

        ''' <summary>The picture a device enrolled for the employee of the code in device, and the employee's code.</summary>
        Public Shared Sub GetEmployeeBioPicByEmployeeDeviceCode(ByVal strEmployeeCodeInDevice As String, ByRef strEmployeeCode As String, ByRef objError As ErrorObj, ByRef bytBioPic As Byte())
            Try
                Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable("SELECT EmployeeCode, EmployeeEnrolledDevicePic FROM Employees WHERE EmployeeCodeInDevice=@Code AND RecordStatus=1", "@Code", strEmployeeCodeInDevice)
                If dtEmployees.Rows.Count > 0 Then
                    strEmployeeCode = dtEmployees.Rows(0)("EmployeeCode").ToString()
                    If Not IsDBNull(dtEmployees.Rows(0)("EmployeeEnrolledDevicePic")) Then
                        bytBioPic = CType(dtEmployees.Rows(0)("EmployeeEnrolledDevicePic"), Byte())
                    End If
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' A face device's user: its name (for an employee who has none yet), card and face photo
        ''' (strTemplate, encrypted; kept as the face template of index strBioIndex).
        ''' </summary>
        Public Shared Sub SaveEmployeeBioForWebMUAIDevice(ByVal intEmployeeId As Integer, ByVal strEmployeeName As String, ByVal strCardNumber As String, ByVal strTemplate As String, ByVal strBioIndex As String, ByVal strBioVersion As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET EmployeeName=IF(EmployeeName='', @Name, EmployeeName), EmployeeRFIDNumber=@Card WHERE EmployeeId=@EmployeeId",
                    "@Name", strEmployeeName, "@Card", strCardNumber, "@EmployeeId", intEmployeeId)
                If strTemplate <> "" Then
                    SaveEmployeeBio(intEmployeeId, "Face", CInt(strBioIndex), strTemplate, strBioVersion, "")
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Keeps a template of the employee (EmployeesBio: BioType "Fingerprint", "Palm" or "Face", its
        ''' index BioId), replacing the one of the same type and index. A face is also kept in FaceBio1
        ''' (FaceBio1 and FaceBio2 together hold the face where the database splits it).
        ''' </summary>
        Friend Shared Sub SaveEmployeeBio(ByVal intEmployeeId As Integer, ByVal strBioType As String, ByVal intBioId As Integer, ByVal strBio As String, ByVal strBioVersion As String, ByVal strBiodataType As String)
            DatabaseConnection.ExecuteNonQuery("INSERT INTO EmployeesBio (EmployeeId, BioType, BioId, Bio, BioVersion, FaceBio1, BiodataType) VALUES (@EmployeeId, @BioType, @BioId, @Bio, @BioVersion, @FaceBio1, @BiodataType) " &
                "ON DUPLICATE KEY UPDATE Bio=@Bio, BioVersion=@BioVersion, FaceBio1=@FaceBio1, FaceBio2='', BiodataType=@BiodataType",
                "@EmployeeId", intEmployeeId, "@BioType", strBioType, "@BioId", intBioId, "@Bio", strBio, "@BioVersion", strBioVersion,
                "@FaceBio1", If(strBioType = "Face", strBio, ""), "@BiodataType", strBiodataType)
        End Sub

        ''' <summary>Keeps the fingerprint templates a browser's reader captured as the employee's finger intBioIndex.</summary>
        Public Shared Sub SaveEmployeeBioSensorFromWeb(ByVal intEmployeeId As Integer, ByVal strEmployeeName As String, ByVal strPassword As String, ByVal intPrivilege As Integer, ByVal arrTemplates As ArrayList, ByVal strCardNumber As String, ByVal strBioVersion As String, ByRef objError As ErrorObj, ByVal intBioIndex As Integer)
            Try
                For Each objTemplate As Object In arrTemplates
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO EmployeesBio (EmployeeId, BioType, BioId, Bio, BioVersion) VALUES (@EmployeeId, 'Fingerprint', @BioId, @Bio, @BioVersion) ON DUPLICATE KEY UPDATE Bio=@Bio, BioVersion=@BioVersion",
                        "@EmployeeId", intEmployeeId, "@BioId", intBioIndex, "@Bio", CStr(objTemplate), "@BioVersion", strBioVersion)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteEmployeeFingerBioFromWeb(ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM EmployeesBio WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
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

        ''' <summary>Adds the punch as AddDeviceLogs does; one the device already has (same user and time) is left as it is.</summary>
        Public Shared Sub AddDeviceLogsForWeb(ByVal objDeviceLogs As DeviceLogs, ByRef objError As ErrorObj)
            Dim objLogError As New ErrorObj
            AddDeviceLogs(objDeviceLogs, objLogError)
            If Not objLogError.Message.StartsWith("Duplicate entry") Then
                objError.Message = objLogError.Message
            End If
        End Sub

        ''' <summary>The names of the attendance states a punch carries (its C4), by code.</summary>
        Public Shared Sub GetAttendanceStates(ByRef dictAttendanceState As Dictionary(Of String, String))
            For Each drState As DataRow In DatabaseConnection.GetDataTable("SELECT AttendanceStateId, AttendanceStateName FROM AttendanceStates").Rows
                dictAttendanceState(drState(0).ToString()) = drState(1).ToString()
            Next
        End Sub

        ''' <summary>The verification modes (VerificationModes) by code, and as a list (Id, Name) when one is given.</summary>
        Public Shared Sub GetVerificationMode(ByRef dictVerifyMode As Dictionary(Of String, String), ByRef arrVerifyModes As ArrayList)
            For Each drMode As DataRow In DatabaseConnection.GetDataTable("SELECT VerifyMode, VerifyModeName FROM VerificationModes ORDER BY VerifyMode").Rows
                dictVerifyMode(drMode("VerifyMode").ToString()) = drMode("VerifyModeName").ToString()
                If arrVerifyModes IsNot Nothing Then
                    arrVerifyModes.Add(New RecordList With {.Id = CInt(drMode("VerifyMode")), .Name = drMode("VerifyModeName").ToString()})
                End If
            Next
        End Sub

        ''' <remarks>
        ''' The punches of the month's table (dl) on one device ("0": all) that the condition selects,
        ''' with their device (d) and employee (Employees), and the table's name (TableName).
        ''' </remarks>
        Public Shared Sub GetDeviceLogListForWeb(ByRef dvDeviceLogs As DataView, ByVal intMonth As Integer, ByVal strYear As String, ByVal strDeviceId As String, ByRef objError As ErrorObj, ByVal strFilterExpression As String, ByVal strSortBy As String, ByVal strSortOrder As String)
            Try
                Dim dtMonth As New Date(CInt(strYear), intMonth, 1)
                ' A month without punches has no table; the empty template then gives the columns.
                Dim arrTables As List(Of String) = DeviceLogTables(dtMonth, dtMonth)
                Dim strTable As String = If(arrTables.Count = 0, "DeviceLogs", arrTables(0))
                Dim strSql As String = "SELECT dl.*, 'DeviceLogs_" & intMonth & "_" & dtMonth.Year & "' AS TableName, d.DeviceFName, d.DeviceSName, d.SerialNumber, Employees.EmployeeName, Employees.EmployeeCode" &
                    " FROM " & strTable & " dl INNER JOIN Devices d ON d.DeviceId=dl.DeviceId LEFT JOIN Employees ON Employees.EmployeeCodeInDevice=dl.UserId AND Employees.RecordStatus=1" &
                    " WHERE (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")"
                If CInt(strDeviceId) <> 0 Then
                    strSql &= " AND dl.DeviceId=" & CInt(strDeviceId)
                End If
                If Text.RegularExpressions.Regex.IsMatch(strSortBy, "^\w+$") Then
                    strSql &= " ORDER BY " & strSortBy & If(strSortOrder.Trim().ToLower() = "desc", " DESC", " ASC")
                End If
                dvDeviceLogs = New DataView(DatabaseConnection.GetDataTable(strSql))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The blacklisted punches of the month's table (punches of faces the device did not know,
        ''' kept as user "0" with their photo) of the device (all for "0") that the condition selects
        ''' (it names the punch table dl), with the table's name and the device's names.
        ''' </summary>
        Public Shared Sub GetBlacklistedLogList(ByRef dvDeviceLogs As DataView, ByVal strMonth As String, ByVal strYear As String, ByVal strDeviceId As String, ByRef objError As ErrorObj, ByVal strFilterExpression As String, ByVal strSortBy As String, ByVal strSortOrder As String)
            Try
                Dim dtMonth As New Date(CInt(strYear), CInt(strMonth), 1)
                Dim arrTables As List(Of String) = DeviceLogTables(dtMonth, dtMonth)
                ' A month without punches has no table; the empty template then gives the columns.
                Dim strTable As String = If(arrTables.Count = 0, "DeviceLogs", arrTables(0))
                Dim strSql As String = "SELECT dl.DeviceLogId, '" & strTable & "' AS TableName, dl.FileName, dl.DownloadDate, dl.LogDate, dl.DeviceId, dl.UserId, d.DeviceFName, d.DeviceSName, d.SerialNumber" &
                    " FROM " & strTable & " dl LEFT JOIN Devices d ON d.DeviceId=dl.DeviceId WHERE dl.UserId='0'"
                If CInt(strDeviceId) <> 0 Then
                    strSql &= " AND dl.DeviceId=" & CInt(strDeviceId)
                End If
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")"
                End If
                If strSortBy.Trim() <> "" Then
                    strSql &= " ORDER BY " & strSortBy & If(strSortOrder.Trim().ToUpper() = "DESC", " DESC", " ASC")
                End If
                dvDeviceLogs = New DataView(DatabaseConnection.GetDataTable(strSql))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The punches of the month's table (strDeviceId "0" for every device) that the condition selects (aliases dl, d
        ''' and e), with the device, the employee, temperature and mask, sorted as the page asks.
        ''' </summary>
        Public Shared Sub GetCovid19DeviceLogListForWeb(ByRef dvDeviceLogs As DataView, ByVal strMonth As String, ByVal strYear As String, ByVal strDeviceId As String, ByRef objError As ErrorObj, ByVal strFilterExpression As String, ByVal strSortBy As String, ByVal strSortOrder As String)
            Try
                Dim strSql As String = DeviceLogListSql(CInt(strMonth), strYear, strDeviceId) & " AND " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                dvDeviceLogs = New DataView(DatabaseConnection.GetDataTable(strSql & OrderBy(strSortBy, strSortOrder)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' A page of the month's punches, latest first (strDeviceId "0" for every device): page intPageIndex (from 1) of
        ''' intPageSize punches, of which intRecordCount are taken (fewer on the last page).
        ''' </summary>
        Public Shared Sub GetDeviceLogList1(ByRef dvDeviceLogs As DataView, ByVal strMonth As String, ByVal strYear As String, ByVal strDeviceId As String, ByRef objError As ErrorObj, ByVal intPageIndex As Integer, ByVal intPageSize As Integer, ByVal intRecordCount As Integer)
            Try
                Dim strSql As String = DeviceLogListSql(CInt(strMonth), strYear, strDeviceId) & OrderBy("LogDate", "desc")
                dvDeviceLogs = New DataView(DatabaseConnection.GetDataTable(strSql & " LIMIT " & Math.Max(intRecordCount, 0) & " OFFSET " & Math.Max(intPageIndex - 1, 0) * intPageSize))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The punches of the month (in its table), of the device strDeviceId names (all when "" or "0").</summary>
        Public Shared Function GetDevicesCount(ByVal strMonth As String, ByVal strYear As String, ByVal strDeviceId As String) As Long
            Dim dtMonth As New Date(CInt(strYear), CInt(strMonth), 1)
            Dim arrTables As List(Of String) = DeviceLogTables(dtMonth, dtMonth)
            Return If(arrTables.Count = 0, 0, CLng(DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM " & arrTables(0) & " WHERE @DeviceId=0 OR DeviceId=@DeviceId", "@DeviceId", CInt(Val(strDeviceId)))))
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

        ''' <summary>The photo of a punch (Nothing when it has none) and, for a mobile punch, where it was made.</summary>
        Public Shared Sub GetDeviceLogPhotoById(ByRef bytPhoto As Byte(), ByVal strTableName As String, ByVal strDeviceLogId As String, ByRef objError As ErrorObj, ByRef strLongitude As String, ByRef strLatitude As String)
            Try
                Dim dtLogs As DataTable = DatabaseConnection.GetDataTable("SELECT EmployeeImage, Longitude, Latitude FROM " & LogTableName(strTableName) & " WHERE DeviceLogId=@DeviceLogId", "@DeviceLogId", CInt(strDeviceLogId))
                If dtLogs.Rows.Count > 0 Then
                    bytPhoto = If(IsDBNull(dtLogs.Rows(0)("EmployeeImage")), Nothing, CType(dtLogs.Rows(0)("EmployeeImage"), Byte()))
                    strLongitude = dtLogs.Rows(0)("Longitude").ToString()
                    strLatitude = dtLogs.Rows(0)("Latitude").ToString()
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The punches of the day on temperature devices (FaceTMP, ExternalTMP) at or below the normal
        ''' temperature, leaving out the users with an approved reading above it that day, as the Covid-19
        ''' log list shows them.
        ''' </summary>
        Public Shared Function GetDeviceLogsNormalTempCount(ByVal strLogDate As String, ByVal strNormalTemperature As String) As String
            Return CountTemperatureDeviceLogs(strLogDate, "dl.BodyTemperature<=@Temperature AND dl.UserId NOT IN (SELECT UserId FROM {0} WHERE BodyTemperature>@Temperature AND IsApproved=-1 AND LogDate>=@From AND LogDate<@To)", strNormalTemperature)
        End Function

        ''' <summary>The punches of the day on temperature devices above the normal temperature.</summary>
        Public Shared Function GetDeviceLogsHighTempCount(ByVal strLogDate As String, ByVal strNormalTemperature As String) As String
            Return CountTemperatureDeviceLogs(strLogDate, "dl.BodyTemperature>@Temperature", strNormalTemperature)
        End Function

        ''' <summary>The punches of the day on temperature devices without a mask.</summary>
        Public Shared Function GetDeviceLogsWithoutMaskCount(ByVal strLogDate As String) As String
            Return CountTemperatureDeviceLogs(strLogDate, "dl.IsMaskOn=0", "0")
        End Function

        Private Shared Function CountTemperatureDeviceLogs(ByVal strLogDate As String, ByVal strCondition As String, ByVal strTemperature As String) As String
            Dim dtFrom As Date = CDate(strLogDate).Date
            Dim arrTables As List(Of String) = DeviceLogTables(dtFrom, dtFrom)
            If arrTables.Count = 0 Then
                Return "0"
            End If
            Return DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM " & arrTables(0) & " dl INNER JOIN Devices d ON d.DeviceId=dl.DeviceId WHERE dl.LogDate>=@From AND dl.LogDate<@To AND d.FaceDeviceType IN ('FaceTMP', 'ExternalTMP') AND " & String.Format(strCondition, arrTables(0)),
                "@From", dtFrom, "@To", dtFrom.AddDays(1), "@Temperature", Double.Parse(strTemperature, Globalization.CultureInfo.InvariantCulture)).ToString()
        End Function

        ''' <summary>The direction ("in"/"out") of the employee's last punch before dtPunchDateTime.</summary>
        Public Shared Function GetLastDirection(ByVal dtPunchDateTime As Date, ByVal strEmployeeCodeInDevice As String, ByRef objError As ErrorObj) As String
            Return ServiceManagement.GetLastDirection(dtPunchDateTime, strEmployeeCodeInDevice, objError, "", "")
        End Function
#End Region

#Region "Format Settings"
        ''' <summary>
        ''' The layout the punch logs were last exported to text files in (LogRecordsFormatSettings, one
        ''' row once saved); blnSettingsExist tells whether one was, and every value is "" before.
        ''' </summary>
        Public Shared Sub GetLogRecordsFormatSettings(ByRef blnUploadlogToTxtFile As Boolean, ByRef strFileName As String, ByRef strPrefixFileName As String, ByRef strFileExtension As String, ByRef strFieldSeperator As String, ByRef strField1Name As String, ByRef strField2Name As String, ByRef strField3Name As String, ByRef strField4Name As String, ByRef strField5Name As String, ByRef strField6Name As String, ByRef strField7Name As String, ByRef strField8Name As String, ByRef strInDirLabelName As String, ByRef strField1Format As String, ByRef strField2Format As String, ByRef strField3Format As String, ByRef strField4Format As String, ByRef strField5Format As String, ByRef strField6Format As String, ByRef strField7Format As String, ByRef strField8Format As String, ByRef strOutDirLabelName As String, ByRef strOutDirTextBoxName As String, ByRef strInDirTextBoxName As String, ByRef strInDirValue As String, ByRef strOutDirValue As String, ByRef strBreakInValue As String, ByRef strBreakOutValue As String, ByRef blnTimeText As Boolean, ByRef blnGetSettings As Boolean, ByRef blnSettingsExist As Boolean, ByRef objError As ErrorObj)
            Try
                Dim dtSettings As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM LogRecordsFormatSettings WHERE FTPFormatSettingsId=1")
                blnSettingsExist = dtSettings.Rows.Count > 0
                blnGetSettings = blnSettingsExist
                If Not blnSettingsExist Then
                    Exit Sub
                End If
                Dim drSettings As DataRow = dtSettings.Rows(0)
                blnUploadlogToTxtFile = CInt(drSettings("UploadlogToTxtFile")) <> 0
                strFileName = drSettings("FileName").ToString()
                strPrefixFileName = drSettings("PrefixFileName").ToString()
                strFileExtension = drSettings("FileExtenstion").ToString()
                strFieldSeperator = drSettings("FieldSeperator").ToString()
                Dim arrNames As String() = Enumerable.Range(1, 8).Select(Function(i) drSettings("Field_" & i & "_Name").ToString()).ToArray()
                Dim arrFormats As String() = Enumerable.Range(1, 8).Select(Function(i) drSettings("Field_" & i & "_Format").ToString()).ToArray()
                strField1Name = arrNames(0) : strField2Name = arrNames(1) : strField3Name = arrNames(2) : strField4Name = arrNames(3)
                strField5Name = arrNames(4) : strField6Name = arrNames(5) : strField7Name = arrNames(6) : strField8Name = arrNames(7)
                strField1Format = arrFormats(0) : strField2Format = arrFormats(1) : strField3Format = arrFormats(2) : strField4Format = arrFormats(3)
                strField5Format = arrFormats(4) : strField6Format = arrFormats(5) : strField7Format = arrFormats(6) : strField8Format = arrFormats(7)
                strOutDirLabelName = drSettings("Out_Dir_lbl_Name").ToString()
                strOutDirTextBoxName = drSettings("Out_Dir_txtBox_name").ToString()
                strInDirValue = drSettings("In_Dir_txtbox_Value").ToString()
                strOutDirValue = drSettings("Out_Dir_txtbox_Value").ToString()
                strBreakInValue = drSettings("BreakIn_txtbx_value").ToString()
                strBreakOutValue = drSettings("BreakOut_txtbx_value").ToString()
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The export and upload settings (FTPFormatSettings), each in its argument and in objFormatSettings; without any the arguments keep their values.</summary>
        Public Shared Sub GetFTPRecordsFormatSettings(ByRef blnUploadlogToTxtFile As Boolean, ByRef strFileName As String, ByRef strPrefixFileName As String, ByRef strFileExtension As String, ByRef strFieldSeperator As String, ByRef strField1Name As String, ByRef strField2Name As String, ByRef strField3Name As String, ByRef strField4Name As String, ByRef strField5Name As String, ByRef strField6Name As String, ByRef strField7Name As String, ByRef strField8Name As String, ByRef strField9Name As String, ByRef strField1Format As String, ByRef strField2Format As String, ByRef strField3Format As String, ByRef strField4Format As String, ByRef strField5Format As String, ByRef strField6Format As String, ByRef strField7Format As String, ByRef strField8Format As String, ByRef strField9Format As String, ByRef strOutDirLabelName As String, ByRef strOutDirTextBoxName As String, ByRef strInDirValue As String, ByRef strOutDirValue As String, ByRef strBreakInValue As String, ByRef strBreakOutValue As String, ByRef blnSqlStatus As Boolean, ByRef blnOracleStatus As Boolean, ByRef blnMSAccessStatus As Boolean, ByRef strEnableFTPSettings As String, ByRef strSettingsType As String, ByRef strHostName As String, ByRef strUserName As String, ByRef strUserPassword As String, ByRef strPort As String, ByRef strDirectory As String, ByRef strEnableProxy As String, ByRef strProxyAddress As String, ByRef strProxyUserName As String, ByRef strProxyPassword As String, ByRef strDailyRunTime As String, ByRef strFTPReportType As String, ByRef strLastRunTime As String, ByRef objError As ErrorObj, ByRef objFormatSettings As FormatSettings)
            Try
                Dim dtSettings As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM FTPFormatSettings WHERE FTPFormatSettingsId=1")
                If dtSettings.Rows.Count = 0 Then
                    Exit Sub
                End If
                DatabaseConnection.LoadObject(dtSettings.Rows(0), objFormatSettings, Nothing)
                With objFormatSettings
                    blnUploadlogToTxtFile = True
                    strFileName = .FileName : strPrefixFileName = .PrefixFileName : strFileExtension = .FileExtenstion : strFieldSeperator = .FieldSeperator
                    strField1Name = .Field_1_Name : strField2Name = .Field_2_Name : strField3Name = .Field_3_Name : strField4Name = .Field_4_Name : strField5Name = .Field_5_Name
                    strField6Name = .Field_6_Name : strField7Name = .Field_7_Name : strField8Name = .Field_8_Name : strField9Name = .Field_9_Name
                    strField1Format = .Field_1_Format : strField2Format = .Field_2_Format : strField3Format = .Field_3_Format : strField4Format = .Field_4_Format : strField5Format = .Field_5_Format
                    strField6Format = .Field_6_Format : strField7Format = .Field_7_Format : strField8Format = .Field_8_Format : strField9Format = .Field_9_Format
                    strOutDirLabelName = .Out_Dir_lbl_Name : strOutDirTextBoxName = .Out_Dir_txtBox_name : strInDirValue = .In_Dir_txtbox_Value : strOutDirValue = .Out_Dir_txtbox_Value
                    strBreakInValue = .BreakIn_txtbx_value : strBreakOutValue = .BreakOut_txtbx_value
                    strEnableFTPSettings = .EnableFTPSettings : strSettingsType = .SettingsType : strHostName = .HostName : strUserName = .UserName : strUserPassword = .UserPassword
                    strPort = .Port : strDirectory = .Directory : strEnableProxy = .EnableProxy : strProxyAddress = .ProxyAddress : strProxyUserName = .ProxyUserName : strProxyPassword = .ProxyPassword
                    strDailyRunTime = .DailyRunTime : strFTPReportType = .FTPReportType : strLastRunTime = .LastRunTime
                End With
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the layout of the punch logs' text export (GetLogRecordsFormatSettings reads it back).</summary>
        Public Shared Sub SaveFormatSettings(ByVal objFormatSettings As FormatSettings, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As New List(Of String) From {"UploadlogToTxtFile", "FileName", "PrefixFileName", "FileExtenstion", "FieldSeperator", "In_Dir_txtbox_Value", "Out_Dir_txtbox_Value", "Out_Dir_lbl_Name", "Out_Dir_txtBox_name", "BreakIn_txtbx_value", "BreakOut_txtbx_value"}
                For i As Integer = 1 To 8
                    arrColumns.AddRange({"Field_" & i & "_Name", "Field_" & i & "_Format"})
                Next
                DatabaseConnection.ExecuteNonQuery("REPLACE INTO LogRecordsFormatSettings (FTPFormatSettingsId, " & String.Join(", ", arrColumns) & ") VALUES (1, @" & String.Join(", @", arrColumns) & ")",
                    DatabaseConnection.ObjectParameters(objFormatSettings, arrColumns.ToArray(), Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the settings as the one row of FTPFormatSettings, which the scheduled export reads.</summary>
        Public Shared Sub SaveFTPFormatSettings(ByVal objFormatSettings As FormatSettings, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("FTPFormatSettings", GetType(FormatSettings), Nothing)
                DatabaseConnection.ExecuteNonQuery("REPLACE INTO FTPFormatSettings (FTPFormatSettingsId, " & String.Join(", ", arrColumns) & ") VALUES (1, @" & String.Join(", @", arrColumns) & ")",
                    DatabaseConnection.ObjectParameters(objFormatSettings, arrColumns, Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Parallel Database"
        ''' <summary>Where the punches are copied (ParallelDatabaseDetails, one row); without it nothing is copied.</summary>
        Public Shared Sub GetParallelDatabaseDetailsForWeb(ByRef objParallelDatabaseDetails As ParallelDatabaseDetails, ByRef objError As ErrorObj)
            Try
                Dim dtDetails As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM ParallelDatabaseDetails WHERE ParallelDatabaseDetailsId=1")
                If dtDetails.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtDetails.Rows(0), objParallelDatabaseDetails, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Where the recalculated attendance is copied (ParallelAttLogExportDetails, one row); without it nothing is copied.</summary>
        Public Shared Sub GetAttendanceLogsParallelDatabaseDetails(ByRef objParallelAttLogExportDetails As ParallelAttLogExportDetails, ByRef objError As ErrorObj)
            Try
                Dim dtDetails As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM ParallelAttLogExportDetails WHERE ParallelAttLogExportDetailsId=1")
                If dtDetails.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtDetails.Rows(0), objParallelAttLogExportDetails, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The punches of the days dtFromDate to dtToDate (a table added to dsDeviceLogs, by time), copied
        ''' already or not, with their device, employee code and month table (TableName).
        ''' </summary>
        Public Shared Sub GetDeviceLogListForParallelDB(ByRef dsDeviceLogs As DataSet, ByVal strFromDate As String, ByVal strToDate As String, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef objError As ErrorObj)
            Try
                Dim arrSelects As List(Of String) = DeviceLogTables(dtFromDate, dtToDate).Select(Function(strTable) "SELECT l.DeviceLogId, '" & strTable & "' AS TableName, l.DeviceId, IFNULL(d.DeviceSName, '') AS DeviceSName, IFNULL(d.SerialNumber, '') AS SerialNumber, l.DownloadDate, l.UserId," &
                    " IFNULL((SELECT MAX(e.EmployeeCode) FROM Employees e WHERE e.EmployeeCodeInDevice=l.UserId AND e.RecordStatus=1), '') AS EmployeeCode, l.LogDate, l.WorkCode, l.Direction, l.C1, l.C4, l.C5, l.FileName" &
                    " FROM " & strTable & " l LEFT JOIN Devices d ON d.DeviceId=l.DeviceId WHERE l.LogDate>=@FromDate AND l.LogDate<@ToDate").ToList()
                ' With no month table in the range, the empty template gives the columns.
                dsDeviceLogs.Tables.Add(DatabaseConnection.GetDataTable(If(arrSelects.Count = 0, "SELECT * FROM DeviceLogs", String.Join(" UNION ALL ", arrSelects) & " ORDER BY LogDate"), "@FromDate", dtFromDate.Date, "@ToDate", dtToDate.Date.AddDays(1)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub AddDeviceLogsToParallelDatabase(ByVal strInsertQuery As String, ByVal strSelectQuery As String, ByVal strConnectionString As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddDeviceLogsToParallelMySqlDatabase(ByVal strInsertQuery As String, ByVal strSelectQuery As String, ByVal strConnectionString As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>
        ''' Puts a day's attendance into a parallel database reached through OLE DB (SQL Server, Oracle,
        ''' MS Access): a row the check query finds is deleted first, then the row is inserted.
        ''' </summary>
        Public Shared Sub AddAttendanceLogsToParallelDatabase(ByVal strInsertQuery As String, ByVal strCheckRecordExistsQuery As String, ByVal strDeleteQuery As String, ByVal strConnectionString As String, ByRef objError As ErrorObj)
            Try
                Using objConnection As New System.Data.OleDb.OleDbConnection(strConnectionString)
                    objConnection.Open()
                    Dim objCommand As New System.Data.OleDb.OleDbCommand(strCheckRecordExistsQuery, objConnection)
                    If objCommand.ExecuteScalar() IsNot Nothing Then
                        objCommand.CommandText = strDeleteQuery
                        objCommand.ExecuteNonQuery()
                    End If
                    objCommand.CommandText = strInsertQuery
                    objCommand.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' As AddAttendanceLogsToParallelDatabase, for a MySQL parallel database named by an ODBC
        ''' connection string (SERVER, Port, DATABASE, UID, PASSWORD; its DRIVER is not needed here).
        ''' </summary>
        Public Shared Sub AddAttendanceLogsToParallelMySqlDatabase(ByVal strInsertQuery As String, ByVal strCheckRecordExistsQuery As String, ByVal strDeleteQuery As String, ByVal strConnectionString As String, ByRef objError As ErrorObj)
            Try
                Dim objOdbcString As New System.Data.Common.DbConnectionStringBuilder With {.ConnectionString = strConnectionString}
                objOdbcString.Remove("DRIVER")
                Using objConnection As New MySqlConnector.MySqlConnection(New MySqlConnector.MySqlConnectionStringBuilder(objOdbcString.ConnectionString).ConnectionString)
                    objConnection.Open()
                    If DatabaseConnection.GetDataTable(objConnection, DatabaseConnection.ToSqlCondition(strCheckRecordExistsQuery)).Rows.Count > 0 Then
                        DatabaseConnection.ExecuteNonQuery(objConnection, DatabaseConnection.ToSqlCondition(strDeleteQuery))
                    End If
                    DatabaseConnection.ExecuteNonQuery(objConnection, strInsertQuery)
                End Using
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Copies a punch, with its photo when the AttPhoto column is named, into the parallel
        ''' database's table: into each column the details name (blank: not copied), in the formats
        ''' they give; Direction takes InValue or OutValue. A punch the table already has (same user
        ''' and time) only gets its photo. Only a MySQL parallel database ("My Sql") can be reached
        ''' from here; strErrorMessage tells what went wrong, "" when it is copied.
        ''' </summary>
        Public Shared Sub UploadAttPhotoToParallelDatabase(ByVal objDeviceLogs As DeviceLogs, ByVal bytPhoto As Byte(), ByVal objParallelDatabaseDetails As ParallelDatabaseDetails, ByRef strErrorMessage As String)
            Try
                With objParallelDatabaseDetails
                    If .DatabaseType <> "My Sql" Then
                        strErrorMessage = "No " & .DatabaseType & " client is installed; the parallel database can't be reached."
                        Exit Sub
                    End If
                    Dim dtLogDate As Date = CDate(objDeviceLogs.LogDateInString)
                    Dim dictValues As New Dictionary(Of String, Object)
                    Dim dictKey As New Dictionary(Of String, Object)
                    For Each objField As Object() In {
                            New Object() {.EmployeeCode, objDeviceLogs.EmployeeCode, True}, New Object() {.EmployeeCodeInDevice, objDeviceLogs.DeviceEmpCode, True},
                            New Object() {.LogDateTime, dtLogDate.ToString(.LogDateTimeFormat), True}, New Object() {.LogDate, dtLogDate.ToString(.LogDateFormat), True},
                            New Object() {.LogTime, dtLogDate.ToString(.LogTimeFormat), True}, New Object() {.LogDateTime2, dtLogDate.ToString(.LogDateTime2Format), True},
                            New Object() {.LogDate2, dtLogDate.ToString(.LogDate2Format), True}, New Object() {.LogTime2, dtLogDate.ToString(.LogTime2Format), True},
                            New Object() {.DownloadDate, If(objDeviceLogs.DownloadDate = "", "", CDate(objDeviceLogs.DownloadDate).ToString(.DownloadDateFormat)), False},
                            New Object() {.Direction, If(objDeviceLogs.PunchDirectionId = 0, .InValue, .OutValue), False}, New Object() {.WorkCode, objDeviceLogs.WorkCode, False},
                            New Object() {.SerialNumb, objDeviceLogs.DeviceSerialNumber, False}, New Object() {.DeviceShortName, objDeviceLogs.DeviceSName, False},
                            New Object() {.DeviceId, objDeviceLogs.DeviceId.ToString(), False}, New Object() {.VerifyMode, objDeviceLogs.VerifyModeName, False},
                            New Object() {If(.IsReservedField1 <> 0, .ReservedField1, ""), .ReservedField1Value, False}, New Object() {If(.IsReservedField2 <> 0, .ReservedField2, ""), .ReservedField2Value, False},
                            New Object() {.AttPhoto, bytPhoto, False}}
                        If CStr(objField(0)).Trim() <> "" Then
                            dictValues(CStr(objField(0)).Trim()) = objField(1)
                            If CBool(objField(2)) Then
                                dictKey(CStr(objField(0)).Trim()) = objField(1)
                            End If
                        End If
                    Next
                    Dim objBuilder As New MySqlConnector.MySqlConnectionStringBuilder With {.Server = objParallelDatabaseDetails.ServerName, .Database = objParallelDatabaseDetails.DatabaseName, .UserID = objParallelDatabaseDetails.DatabaseUserName,
                        .Password = If(objParallelDatabaseDetails.DatabasePassword = "", "", Utilities.Encryption64.Decrypt(objParallelDatabaseDetails.DatabasePassword, "ENCRYPTION_KEY"))}
                    If .Port <> "" Then
                        objBuilder.Port = CUInt(.Port)
                    End If
                    Using objConnection As New MySqlConnector.MySqlConnection(objBuilder.ConnectionString)
                        objConnection.Open()
                        Dim arrKeys As String() = dictKey.Keys.ToArray()
                        Dim dtExisting As DataTable = DatabaseConnection.GetDataTable(objConnection, "SELECT COUNT(*) FROM " & .TableName & If(arrKeys.Length = 0, "", " WHERE " & String.Join(" AND ", arrKeys.Select(Function(strColumn, nIndex) strColumn & "=@k" & nIndex))),
                            arrKeys.SelectMany(Function(strColumn, nIndex) New Object() {"@k" & nIndex, dictKey(strColumn)}).ToArray())
                        Dim arrParameters As New List(Of Object)
                        Dim strSql As String
                        If arrKeys.Length > 0 AndAlso CInt(dtExisting.Rows(0)(0)) > 0 Then
                            If .AttPhoto.Trim() = "" OrElse bytPhoto Is Nothing Then
                                Exit Sub
                            End If
                            strSql = "UPDATE " & .TableName & " SET " & .AttPhoto.Trim() & "=@Photo WHERE " & String.Join(" AND ", arrKeys.Select(Function(strColumn, nIndex) strColumn & "=@k" & nIndex))
                            arrParameters.AddRange({"@Photo", bytPhoto})
                            arrParameters.AddRange(arrKeys.SelectMany(Function(strColumn, nIndex) New Object() {"@k" & nIndex, dictKey(strColumn)}))
                        Else
                            Dim arrColumns As String() = dictValues.Keys.ToArray()
                            strSql = "INSERT INTO " & .TableName & " (" & String.Join(", ", arrColumns) & ") VALUES (" & String.Join(", ", arrColumns.Select(Function(strColumn, nIndex) "@v" & nIndex)) & ")"
                            arrParameters.AddRange(arrColumns.SelectMany(Function(strColumn, nIndex) New Object() {"@v" & nIndex, dictValues(strColumn)}))
                        End If
                        Using objCommand As New MySqlConnector.MySqlCommand(strSql, objConnection)
                            For nIndex As Integer = 0 To arrParameters.Count - 1 Step 2
                                objCommand.Parameters.AddWithValue(CStr(arrParameters(nIndex)), If(arrParameters(nIndex + 1), DBNull.Value))
                            Next
                            objCommand.ExecuteNonQuery()
                        End Using
                    End Using
                End With
            Catch ex As Exception
                strErrorMessage = ex.Message
            End Try
        End Sub

        ''' <summary>Marks the punch as copied to the parallel database.</summary>
        Public Shared Sub UpdateDeviceLogC6(ByVal strDeviceLogId As String, ByVal strTableName As String)
            DatabaseConnection.ExecuteNonQuery("UPDATE " & LogTableName(strTableName) & " SET C6='1' WHERE DeviceLogId=@DeviceLogId", "@DeviceLogId", CInt(strDeviceLogId))
        End Sub
#End Region

#Region "Device users"
        ''' <summary>The users the devices hold with their employee's details; an unclosed subquery ending in a WHERE clause.</summary>
        Private Shared Function DeviceUsersSql() As String
            Return "SELECT du.DeviceId, e.EmployeeId, e.EmployeeCode, e.EmployeeCodeInDevice, e.EmployeeName, e.CompanyId, c.CompanySName, e.DepartmentId, d.DepartmentSName," &
                " e.Location, cat.CategorySName, e.Status AS EmployeesStatus, e.EmployementType, e.Privilege AS C7, e.VerificationType" &
                " FROM DeviceUsers du INNER JOIN Employees e ON e.EmployeeId=du.EmployeeId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId" &
                " LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId WHERE e.RecordStatus=1"
        End Function
#End Region

#Region "Monthly log tables"
        ''' <summary>
        ''' The query of the punches of a month's table (the DeviceLogs template when the month has none) as dl, with
        ''' the device (d) and the employee (e) of each; strDeviceId "0" or "" for every device. Ends in a WHERE clause.
        ''' </summary>
        Friend Shared Function DeviceLogListSql(ByVal intMonth As Integer, ByVal strYear As String, ByVal strDeviceId As String) As String
            Dim dtMonth As New Date(CInt(strYear), intMonth, 1)
            Dim arrTables As List(Of String) = DeviceLogTables(dtMonth, dtMonth)
            Dim strTable As String = If(arrTables.Count = 0, "DeviceLogs", arrTables(0))
            Dim strSql As String = "SELECT dl.DeviceLogId, dl.DownloadDate, dl.DeviceId, d.DeviceFName, d.DeviceSName, d.FaceDeviceType, dl.UserId, e.EmployeeId, e.EmployeeCode, e.EmployeeName," &
                " dl.LogDate, dl.Direction, dl.AttDirection, dl.WorkCode, dl.C4, dl.C5, dl.BodyTemperature, dl.IsMaskOn, dl.IsApproved, dl.FileName, dl.Latitude, dl.Longitude, dl.LocationAddress, '" & strTable & "' AS TableName" &
                " FROM " & strTable & " dl LEFT JOIN Devices d ON d.DeviceId=dl.DeviceId LEFT JOIN Employees e ON e.EmployeeCodeInDevice=dl.UserId AND e.RecordStatus=1 WHERE 1=1"
            If strDeviceId <> "" AndAlso strDeviceId <> "0" Then
                strSql &= " AND dl.DeviceId=" & CInt(strDeviceId)
            End If
            Return strSql
        End Function

        ''' <summary>An ORDER BY of a column the page names (letters only) and asc or desc.</summary>
        Friend Shared Function OrderBy(ByVal strSortBy As String, ByVal strSortOrder As String) As String
            If Not Text.RegularExpressions.Regex.IsMatch(strSortBy, "^[A-Za-z]+$") Then
                Return ""
            End If
            Return " ORDER BY " & strSortBy & If(strSortOrder.Trim().ToLower() = "desc", " DESC", " ASC")
        End Function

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

        ''' <summary>A month's punch table named by a caller (DeviceLogs_M_YYYY); any other name is refused.</summary>
        Friend Shared Function LogTableName(ByVal strTableName As String) As String
            If Not Text.RegularExpressions.Regex.IsMatch(strTableName, "^DeviceLogs_\d{1,2}_\d{4}$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("There is no punch table " & strTableName & ".")
            End If
            Return strTableName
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
