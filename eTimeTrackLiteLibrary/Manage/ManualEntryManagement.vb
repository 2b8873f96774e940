Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The punches entered by hand (manual entries) and the device lists and log views around them.</summary>
    Public Class ManualEntryManagement

        #Region " Manual Entries "

        ''' <summary>
        ''' Adds the punch for each device code of EmployeeList to its month's punch table, marked
        ''' "Manual" in C7, with who entered it (EntryBy) in C2 and EntryStatus in C3.
        ''' </summary>
        Public Shared Sub AddManualEntry(ByVal objManualEntry As ManualEntry, ByRef objError As ErrorObj)
            Try
                For Each objCode As Object In objManualEntry.EmployeeList
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO " & DeviceManagement.DeviceLogTable(objManualEntry.ManualEntryDate) & " (DownloadDate, DeviceId, UserId, LogDate, Direction, AttDirection, WorkCode, C1, C2, C3, C7, IsApproved)" &
                        " VALUES (@DownloadDate, @DeviceId, @UserId, @LogDate, @Direction, @Direction, @WorkCode, @Direction, @C2, @C3, 'Manual', @IsApproved)",
                        "@DownloadDate", Now, "@DeviceId", objManualEntry.DeviceId, "@UserId", objCode.ToString(), "@LogDate", objManualEntry.ManualEntryDate, "@Direction", objManualEntry.Direction,
                        "@WorkCode", objManualEntry.WorkCode, "@C2", objManualEntry.EntryBy, "@C3", objManualEntry.EntryStatus, "@IsApproved", objManualEntry.IsApproved)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>A manual entry an employee applies for from the self-service site.</summary>
        Public Shared Sub AddManualEntryESS(ByVal objManualEntry As ManualEntry, ByRef objError As ErrorObj)
            ' A punch of each employee of EmployeeList (their codes in the devices) in the month's table,
            ' marked "Manual" in C7 as AddManualEntry marks it, waiting for approval (IsApproved 0) or
            ' approved as the entry says; C2 keeps who approved it, C3 the remarks.
            Try
                For Each objUserId As Object In objManualEntry.EmployeeList
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO " & DeviceManagement.DeviceLogTable(objManualEntry.ManualEntryDate) & " (DownloadDate, DeviceId, UserId, LogDate, Direction, AttDirection, WorkCode, C1, C2, C3, C7, IsApproved) VALUES (@Now, @DeviceId, @UserId, @LogDate, @Direction, @Direction, @WorkCode, @Direction, @EntryBy, @EntryStatus, 'Manual', @IsApproved)",
                        "@Now", Now, "@DeviceId", objManualEntry.DeviceId, "@UserId", CStr(objUserId), "@LogDate", objManualEntry.ManualEntryDate, "@Direction", objManualEntry.Direction,
                        "@WorkCode", objManualEntry.WorkCode, "@EntryBy", objManualEntry.EntryBy, "@EntryStatus", objManualEntry.EntryStatus, "@IsApproved", objManualEntry.IsApproved)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Saves a punch (ManualEntryId: its DeviceLogId in the month table EntryTableName) as edited: the employee
        ''' (EmpDeviceId, else UserId), date, direction, device, work code, who approved it (C2), status (C3) and approval.
        ''' </summary>
        Public Shared Sub UpdateManualEntryById(ByVal objManualEntry As ManualEntry, ByRef objError As ErrorObj)
            Try
                Dim strTable As String = LogTableName(objManualEntry.EntryTableName)
                Dim strUserId As String = If(objManualEntry.EmpDeviceId <> "", objManualEntry.EmpDeviceId, objManualEntry.UserId)
                Dim strNewTable As String = DeviceManagement.DeviceLogTable(objManualEntry.ManualEntryDate)
                Dim intDeviceLogId As Integer = objManualEntry.ManualEntryId
                If Not String.Equals(strNewTable, strTable, StringComparison.OrdinalIgnoreCase) Then
                    ' A punch moved to another month goes to that month's table.
                    Dim strColumns As String = String.Join(", ", DatabaseConnection.GetDataTable("SELECT * FROM " & strTable & " LIMIT 0").Columns.Cast(Of DataColumn)().Select(Function(dcColumn) dcColumn.ColumnName).Where(Function(strColumn) strColumn <> "DeviceLogId"))
                    intDeviceLogId = DatabaseConnection.ExecuteInsert("INSERT INTO " & strNewTable & " (" & strColumns & ") SELECT " & strColumns & " FROM " & strTable & " WHERE DeviceLogId=@DeviceLogId", "@DeviceLogId", objManualEntry.ManualEntryId)
                    DatabaseConnection.ExecuteNonQuery("DELETE FROM " & strTable & " WHERE DeviceLogId=@DeviceLogId", "@DeviceLogId", objManualEntry.ManualEntryId)
                End If
                DatabaseConnection.ExecuteNonQuery("UPDATE " & strNewTable & " SET UserId=@UserId, LogDate=@LogDate, Direction=@Direction, AttDirection=@Direction, C1=@Direction, DeviceId=@DeviceId, WorkCode=@WorkCode, C2=@EntryBy, C3=@EntryStatus, IsApproved=@IsApproved, LastModifiedDate=@Now WHERE DeviceLogId=@DeviceLogId",
                    "@UserId", strUserId, "@LogDate", objManualEntry.ManualEntryDate, "@Direction", objManualEntry.Direction, "@DeviceId", objManualEntry.DeviceId, "@WorkCode", objManualEntry.WorkCode,
                    "@EntryBy", objManualEntry.EntryBy, "@EntryStatus", objManualEntry.EntryStatus, "@IsApproved", objManualEntry.IsApproved, "@Now", Now, "@DeviceLogId", intDeviceLogId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateManualEntryByIdESS(ByVal objManualEntry As ManualEntry, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE " & DeviceManagement.LogTableName(objManualEntry.EntryTableName) & " SET LogDate=@LogDate, Direction=@Direction, AttDirection=@Direction, C1=@Direction, DeviceId=@DeviceId, WorkCode=@WorkCode, C2=@EntryBy, C3=@EntryStatus, IsApproved=@IsApproved WHERE DeviceLogId=@DeviceLogId",
                    "@LogDate", objManualEntry.ManualEntryDate, "@Direction", objManualEntry.Direction, "@DeviceId", objManualEntry.DeviceId, "@WorkCode", objManualEntry.WorkCode,
                    "@EntryBy", objManualEntry.EntryBy, "@EntryStatus", objManualEntry.EntryStatus, "@IsApproved", objManualEntry.IsApproved, "@DeviceLogId", objManualEntry.ManualEntryId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Deletes the punch with this DeviceLogId from its month table.</summary>
        Public Shared Sub DeleteManualEntryById(ByVal intManualEntryId As Integer, ByRef objError As ErrorObj, ByVal strLogTableName As String)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM " & LogTableName(strLogTableName) & " WHERE DeviceLogId=@DeviceLogId", "@DeviceLogId", intManualEntryId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The punches entered by hand (C7 "Manual") in the month (its table's name in TableName) of the employees of the given
        ''' companies that the condition selects, with the device's and the employee's names.
        ''' </summary>
        Public Shared Sub GetManualLogDetailsWithFilterExperession(ByRef dvManualLogs As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal intMonth As Integer, ByVal strYear As String)
            Try
                Dim dtMonth As New Date(CInt(strYear), intMonth, 1)
                Dim arrTables As List(Of String) = DeviceManagement.DeviceLogTables(dtMonth, dtMonth)
                Dim strTable As String = If(arrTables.Count = 0, "DeviceLogs", arrTables(0))
                Dim strSql As String = "SELECT * FROM (SELECT dl.DeviceLogId, dl.LogDate, dl.DeviceId, d.DeviceSName, d.DeviceFName, dl.UserId, e.EmployeeId, e.EmployeeCode, e.EmployeeName," &
                    " dl.Direction, dl.WorkCode, dl.IsApproved, dl.C2 AS EntryBy, dl.C3 AS EntryStatus, dl.Remarks, dl.CreatedDate, dl.LastModifiedDate, dl.FileName, dl.Longitude, dl.Latitude, dl.LocationAddress, '" & strTable & "' AS TableName" &
                    " FROM " & strTable & " dl INNER JOIN Employees e ON e.EmployeeCodeInDevice=dl.UserId AND e.RecordStatus=1 LEFT JOIN Devices d ON d.DeviceId=dl.DeviceId" &
                    " WHERE dl.C7='Manual' AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")) AS dl"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvManualLogs = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY LogDate, EmployeeCode"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>A month's punch table name as the pages hand it in (DeviceLogs_M_YYYY); anything else is refused.</summary>
        Friend Shared Function LogTableName(ByVal strTableName As String) As String
            If Not Text.RegularExpressions.Regex.IsMatch(strTableName, "^DeviceLogs_\d{1,2}_\d{4}$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid log table")
            End If
            Return strTableName
        End Function

        #End Region

        #Region " Devices "

        ''' <summary>strCondition is a where clause the page builds, or "".</summary>
        Public Shared Sub GetDeviceList(ByRef alDevices As ArrayList, ByRef objError As ErrorObj, ByVal strCondition As String)
            ' The devices as RecordList items (Id, Name: the full name).
            Try
                For Each drDevice As DataRow In DatabaseConnection.GetDataTable("SELECT DeviceId, DeviceFName FROM (SELECT * FROM Devices WHERE RecordStatus=1) AS Devices " & strCondition & " ORDER BY DeviceFName").Rows
                    alDevices.Add(New RecordList With {.Id = CInt(drDevice("DeviceId")), .Name = drDevice("DeviceFName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The devices a punch may be entered by hand on (all but the mobile app's), for adding (strMode "Add") or
        ''' listing ("") manual entries.</summary>
        Public Shared Sub GetManualEntriersDeviceList(ByRef alDevices As ArrayList, ByRef objError As ErrorObj, ByVal strMode As String)
            Try
                For Each drDevice As DataRow In DatabaseConnection.GetDataTable("SELECT DeviceId, DeviceFName FROM Devices WHERE RecordStatus=1 AND DeviceSName<>'Mobile' ORDER BY DeviceFName").Rows
                    alDevices.Add(New RecordList With {.Id = CInt(drDevice("DeviceId")), .Name = drDevice("DeviceFName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Device Logs "

        ''' <summary>The punches of the days strFromDate to strToDate (yyyy-MM-dd): UserId, LogDate, Direction, by time.</summary>
        Public Shared Sub GetDeviceLogEntryDetailsByFromAndTodate(ByRef dvDeviceLogs As DataView, ByVal strFromDate As String, ByVal strToDate As String, ByRef objError As ErrorObj)
            Try
                Dim arrSelects As List(Of String) = DeviceManagement.DeviceLogTables(CDate(strFromDate), CDate(strToDate)).Select(Function(strTable) "SELECT UserId, LogDate, Direction FROM " & strTable & " WHERE LogDate>=@FromDate AND LogDate<@ToDate").ToList()
                dvDeviceLogs = New DataView(DatabaseConnection.GetDataTable(If(arrSelects.Count = 0, "SELECT UserId, LogDate, Direction FROM DeviceLogs", String.Join(" UNION ALL ", arrSelects) & " ORDER BY LogDate"),
                    "@FromDate", CDate(strFromDate), "@ToDate", CDate(strToDate).AddDays(1)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Every punch of the month (its table's name in TableName) of the employees of the given companies that the
        ''' condition selects, with the device's and the employee's names, its state (C4), verification (C5) and kind (C7).
        ''' </summary>
        Public Shared Sub GetEmployeeLogDetailsWithFilterExperession(ByRef dvDeviceLogs As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strMonth As String, ByVal strYear As String)
            Try
                Dim dtMonth As New Date(CInt(strYear), CInt(strMonth), 1)
                Dim arrTables As List(Of String) = DeviceManagement.DeviceLogTables(dtMonth, dtMonth)
                Dim strTable As String = If(arrTables.Count = 0, "DeviceLogs", arrTables(0))
                Dim strSql As String = "SELECT * FROM (SELECT dl.DeviceLogId, dl.LogDate, dl.DeviceId, d.DeviceSName, d.DeviceFName, dl.UserId, e.EmployeeId, e.EmployeeCode, e.EmployeeName," &
                    " dl.Direction, dl.WorkCode, dl.IsApproved, dl.C2 AS EntryBy, dl.C3 AS EntryStatus, dl.C4, dl.C5, dl.C7, dl.Remarks, dl.CreatedDate, dl.LastModifiedDate, dl.Longitude, dl.Latitude, '" & strTable & "' AS TableName" &
                    " FROM " & strTable & " dl INNER JOIN Employees e ON e.EmployeeCodeInDevice=dl.UserId AND e.RecordStatus=1 LEFT JOIN Devices d ON d.DeviceId=dl.DeviceId" &
                    " WHERE e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")) AS dl"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvDeviceLogs = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY LogDate, EmployeeCode"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetESSEmployeeLogDetailsWithFilterExperession(ByRef dvDeviceLogs As DataView, ByVal strCompanyId As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strMonth As String, ByVal strYear As String)
            ' The punches of the month (those entered by hand too) of the company's employees that the
            ' condition selects, latest first, with the device, the employee and the table they are in.
            Try
                Dim dtMonth As New Date(CInt(strYear), CInt(strMonth), 1)
                Dim arrTables As List(Of String) = DeviceManagement.DeviceLogTables(dtMonth, dtMonth)
                Dim strTable As String = If(arrTables.Count = 0, "DeviceLogs", arrTables(0))
                Dim strSql As String = "SELECT * FROM (SELECT dl.DeviceLogId, dl.DeviceId, dl.UserId, dl.LogDate, dl.Direction, dl.WorkCode, dl.IsApproved, dl.FileName, dl.Latitude, dl.Longitude, dl.C2 AS ApprovedBy, dl.C3 AS Remarks, dl.DownloadDate AS CreatedDate," &
                    " 'DeviceLogs_" & dtMonth.Month & "_" & dtMonth.Year & "' AS TableName, d.DeviceFName, d.DeviceSName, e.EmployeeId, e.EmployeeCode, e.EmployeeName, e.EmployeeCodeInDevice, e.CompanyId, e.DepartmentId" &
                    " FROM " & strTable & " dl INNER JOIN Employees e ON e.EmployeeCodeInDevice=dl.UserId AND e.RecordStatus=1 LEFT JOIN Devices d ON d.DeviceId=dl.DeviceId WHERE e.CompanyId=@CompanyId) AS DeviceLogs"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvDeviceLogs = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY LogDate DESC", "@CompanyId", CInt(strCompanyId)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The punches of the months from strFromDate to strToDate of the employees of the given
        ''' companies that the condition selects (LogDate, Direction, AttDirection, IsApproved...), with
        ''' their device's names and employee's code, by LogDate.
        ''' </summary>
        Public Shared Sub GetEmployeeLogsForCustomExport(ByRef dvDeviceLogs As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String)
            Try
                dvDeviceLogs = New DataView(ReportManagement.LogsTable(CDate(strFromDate), CDate(strToDate), ", e.EmployeeCodeInDevice", "",
                    "CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ") AND (" & strFilterExpression & ")", " Asc"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Log Tables "

        ''' <summary>Every month's punch table there is.</summary>
        Friend Shared Function AllLogTables() As List(Of String)
            Return DatabaseConnection.GetDataTable("SELECT TABLE_NAME FROM information_schema.TABLES WHERE TABLE_SCHEMA=DATABASE() AND TABLE_NAME LIKE 'devicelogs\\_%\\_%'").Rows.Cast(Of DataRow)().Select(Function(dr) dr(0).ToString()).ToList()
        End Function

        #End Region

    End Class

End Namespace
