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
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateManualEntryById(ByVal objManualEntry As ManualEntry, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateManualEntryByIdESS(ByVal objManualEntry As ManualEntry, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteManualEntryById(ByVal intManualEntryId As Integer, ByRef objError As ErrorObj, ByVal strLogTableName As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetManualLogDetailsWithFilterExperession(ByRef dvManualLogs As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal intMonth As Integer, ByVal strYear As String)
            Throw New NotImplementedException()
        End Sub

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

        ''' <summary>The devices manual entries can be made on; strMode is "Add" or "".</summary>
        Public Shared Sub GetManualEntriersDeviceList(ByRef alDevices As ArrayList, ByRef objError As ErrorObj, ByVal strMode As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Device Logs "

        Public Shared Sub GetDeviceLogEntryDetailsByFromAndTodate(ByRef dvDeviceLogs As DataView, ByVal strFromDate As String, ByVal strToDate As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeLogDetailsWithFilterExperession(ByRef dvDeviceLogs As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strMonth As String, ByVal strYear As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetESSEmployeeLogDetailsWithFilterExperession(ByRef dvDeviceLogs As DataView, ByVal strCompanyId As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strMonth As String, ByVal strYear As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeLogsForCustomExport(ByRef dvDeviceLogs As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
