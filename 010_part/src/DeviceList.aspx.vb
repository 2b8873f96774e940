' Backs a device management page whose grid lets an operator queue commands to devices, delete a
' device, or open the user-upload page for the selected devices. The button handlers and the *New
' helpers read either the grid's SelectedRecords or, when a select-all flag is not "0", the rows
' of dtTempDevices. For each device they build a DeviceCommand with a title, type and command
' text, and pass it to AddDeviceCommand keyed by serial number. Results come back through a shared
' ErrorObj passed ByRef and, in the *New helpers, through a comma-joined list of failing serial
' numbers in strError. ShowMessage turns the final ErrorObj into a browser alert, while
' DeleteRecord reports through the grid record's Error field and writes an audit entry on both
' success and failure.
Partial Public Class Manage_DeviceList
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Grid whose SelectedRecords (Hashtables keyed by column name) and Rows drive every method
    ''' below; it is declared WithEvents so its events can be handled by members of this page.
    ''' </summary>
    Protected WithEvents grid_Devices As Global.Obout.Grid.Grid


    ''' <summary>
    ''' Collects the DeviceId, SerialNumber, DeviceSName and MasterId of every selected row into
    ''' four comma-terminated lists and redirects to UploadUsersToDevice.aspx with them as query
    ''' values; nothing happens when there is no selection collection.
    ''' </summary>
    Public Sub btn_UploadUsersToDevice_onserverclick(ByVal sender As Object, ByVal e As EventArgs)
        Dim SelectedDevices As String = ""
        Dim SelectedSerailNumber As String = ""
        Dim SelectedName As String = ""
        Dim SelectedMasterId As String = ""
        Dim strParams As String

        If (grid_Devices.SelectedRecords IsNot Nothing) Then
            For Each deviceRecord As Hashtable In grid_Devices.SelectedRecords
                ' Each list keeps its trailing comma, e.g. selecting devices 3 and 7 yields
                ' "3,7,", so the target page receives one entry per device in the same order
                ' across all four lists.
                SelectedDevices += deviceRecord("DeviceId") + ","
                SelectedSerailNumber += deviceRecord("SerialNumber") + ","
                SelectedName += deviceRecord("DeviceSName") + ","
                SelectedMasterId += deviceRecord("MasterId") + ","
            Next

            strParams = "UploadUsersToDevice.aspx?DeviceId=" + SelectedDevices + "&SerialNumber=" + SelectedSerailNumber + "&DeviceName=" + SelectedName + "&MasterId=" + SelectedMasterId

            ' Response.Redirect ends the current response, so nothing after it runs for this
            ' request.
            Response.Redirect(strParams)

        End If
    End Sub

    ''' <summary>
    ''' Queues a REBOOT command for each selected device and then alerts the outcome; the same
    ''' ErrorObj is handed to every AddDeviceCommand call, so the alert shows whatever message it
    ''' holds after the last device.
    ''' </summary>
    Public Sub btn_RestartDevice_onserverclick(ByVal sender As Object, ByVal e As EventArgs)

        If grid_Devices.SelectedRecords Is Nothing = False Then

            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

            RestartDevice(objErrorObj)

            ShowMessage(objErrorObj)

        End If

    End Sub

    ''' <summary>
    ''' Follows the same flow as the restart button but goes through ResetOpStamp, which can swap in
    ''' a new ErrorObj after a successful command, so the alert reflects the last stamp update or
    ''' the last failed command.
    ''' </summary>
    Public Sub btn_ResetOpStamp_onserverclick(ByVal sender As Object, ByVal e As EventArgs)

        If grid_Devices.SelectedRecords Is Nothing = False Then

            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

            ResetOpStamp(objErrorObj)

            ShowMessage(objErrorObj)

        End If

    End Sub

    ''' <summary>
    ''' An empty Message is taken as success, so the success text appears whenever no step wrote a
    ''' message.
    ''' </summary>
    Public Sub ShowMessage(ByVal objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        Dim strmsg As String

        If objErrorObj.Message = "" Then
            strmsg = "Command Added Succesfully."
        Else
            strmsg = objErrorObj.Message
        End If

        ' JavaScriptStringEncode escapes quotes and line breaks so the message can sit inside the
        ' single-quoted alert literal.
        Dim cscript_script As String = "<script language=JavaScript> alert('" + System.Web.HttpUtility.JavaScriptStringEncode(strmsg) + "'); </script>"
        ' The script is registered under the fixed key "regJSval"; a second registration with the
        ' same key in one request is ignored, so only the first message per postback is shown.
        Me.Page.RegisterStartupScript("regJSval", cscript_script)
    End Sub

    ''' <summary>
    ''' Grid delete handler. It deletes the device whose id sits in the hidden field Hdn_DeviceId
    ''' rather than one read from the event record, audits the attempt, and writes a status text
    ''' back into the record's Error field.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objAuditLogs As New eTimeTrackLiteLibrary.Data.Master.AuditLogs
        objAuditLogs.AuditLogType = "AdminAuditLogs"
        ' CInt throws if the hidden field is empty or not numeric, which happens before any
        ' deletion or audit.
        Dim DeviceId As Integer = CInt(Hdn_DeviceId.Value)

        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.DeviceManagement.DeleteDeviceById(DeviceId, objErrorObj)

        ' update the row entity
        If objErrorObj.Message <> "" Then
            ' Needs a logged-in User object in Session("LoginUser"); if that entry is missing, the
            ' cast yields Nothing and reading Login throws.
            objAuditLogs.UserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
            objAuditLogs.OperationType = "Delete Device " + Hdn_DeviceName.Value
            objAuditLogs.Description = "Failure."
            ' GenerateAuditLog runs on the filled-in entry before AddAuditLogDetails stores it.
            ' Both branches do this, so failures and successes are audited alike and differ only
            ' in Description.
            GenerateAuditLog(objAuditLogs)
            eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLogs)

            ' The library's error text goes back to the grid so the client sees why the delete
            ' failed.
            e.Record("Error") = objErrorObj.Message

        Else
            objAuditLogs.UserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
            objAuditLogs.OperationType = "Delete Device " + Hdn_DeviceName.Value
            objAuditLogs.Description = "Success."
            GenerateAuditLog(objAuditLogs)
            eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLogs)

            e.Record("Error") = "Device deleted successfully."
        End If

    End Sub

    ''' <summary>
    ''' Event target that reloads the grid's data through PopulateDataGrid.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As EventArgs)
        PopulateDataGrid()
    End Sub


    ''' <summary>
    ''' Queues a Clear Admin Privilege command with empty command text for the first selected device
    ''' only; it indexes SelectedRecords(0) directly, so at least one row must be selected.
    ''' </summary>
    Public Sub ClearAdminPrivilege(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj)

        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        ' The created time is formatted to the minute as text and the executed value is a fixed
        ' string; together with 0 and "", these fill AddDeviceCommand's other parameters the same
        ' way in every command method here.
        Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
        Dim dateExecuted As String = "1900-01-01"
        Dim SerialNumber As String = CType(grid_Devices.SelectedRecords(0), Hashtable)("SerialNumber")

        objDeviceCommand.Title = "Clear Admin Privilege"
        objDeviceCommand.DeviceCommand = ""
        objDeviceCommand.Type = "Clear Admin Privilege"
        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

    End Sub

    ''' <summary>
    ''' Queues a CLEAR LOG command for every selected row. It iterates SelectedRecords directly, so
    ''' the selection must exist; it skips no rows and leaves strError untouched.
    ''' </summary>
    Public Sub ClearLogs(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String)
        For Each deviceRecord As Hashtable In grid_Devices.SelectedRecords


            Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
            Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
            Dim dateExecuted As String = "1900-01-01"
            Dim SerialNumber As String = deviceRecord("SerialNumber")

            objDeviceCommand.Title = "Clear Logs"
            ' The command text ends with a line feed, as every non-empty command text in this
            ' class does.
            objDeviceCommand.DeviceCommand = "C:UniqueId:CLEAR LOG" + vbLf
            objDeviceCommand.Type = "Clear Logs"
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

        Next

    End Sub

    ''' <summary>
    ''' Runs in two modes. When strSelectAll is "0" it uses only the checked grid rows; any other
    ''' value walks dtTempDevices by index for every grid row. In both modes, rows whose DeviceSName
    ''' is "Mobile" are skipped and each failing serial is appended to strError. checkedCount
    ''' becomes "1" once a non-Mobile selected row is found; the select-all path never sets it.
    ''' </summary>
    Public Sub ClearLogsNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        Dim strDeviceSName As String = ""
        If strSelectAll = "0" Then
            If grid_Devices.SelectedRecords Is Nothing = False Then
                For Each deviceRecord As Hashtable In grid_Devices.SelectedRecords
                    strDeviceSName = ""
                    strDeviceSName = deviceRecord("DeviceSName")
                    ' The comparison is exact and case-sensitive, so only a DeviceSName of exactly
                    ' "Mobile" is skipped.
                    If (strDeviceSName <> "Mobile") Then
                        checkedCount = "1"
                        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                        Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
                        Dim dateExecuted As String = "1900-01-01"
                        Dim SerialNumber As String = deviceRecord("SerialNumber")

                        objDeviceCommand.Title = "Clear Logs"
                        objDeviceCommand.DeviceCommand = "C:UniqueId:CLEAR LOG" + vbLf
                        objDeviceCommand.Type = "Clear Logs"
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

                        ' The ErrorObj is shared across iterations and checked right after each
                        ' call, so a serial is listed whenever Message is non-empty at that point.
                        If objErrorObj.Message <> "" Then
                            strError += SerialNumber + ","
                        End If

                    End If


                Next

            End If
        Else

            ' Indexes dtTempDevices by the grid's row count, so the table must hold at least that
            ' many rows.
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim DeviceSerialNumber As String = ""

                strDeviceSName = ""
                strDeviceSName = dtTempDevices.Rows(i)("DeviceSName").ToString

                If (strDeviceSName <> "Mobile") Then
                    Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                    Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
                    Dim dateExecuted As String = "1900-01-01"

                    DeviceSerialNumber = dtTempDevices.Rows(i)("SerialNumber").ToString

                    objDeviceCommand.Title = "Clear Logs"
                    objDeviceCommand.DeviceCommand = "C:UniqueId:CLEAR LOG" + vbLf
                    objDeviceCommand.Type = "Clear Logs"
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

                    If objErrorObj.Message <> "" Then
                        strError += DeviceSerialNumber + ","
                    End If
                End If
            Next

        End If

        ' Example: failures on A1 and B2 leave "A1,B2,"; the trim gives "A1,B2" and the
        ' explanatory suffix is then appended.
        If strError <> "" Then
            strError = strError.TrimEnd(","c)
            strError += " Error occured to add command for these serialnumber."
        End If

    End Sub

    ''' <summary>
    ''' Queues REBOOT for each selected row with no Mobile filter and no strError. SelectedRecords
    ''' must not be Nothing, which btn_RestartDevice_onserverclick checks before calling.
    ''' </summary>
    Public Sub RestartDevice(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        For Each deviceRecord As Hashtable In grid_Devices.SelectedRecords


            Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
            Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
            Dim dateExecuted As String = "1900-01-01"
            Dim SerialNumber As String = deviceRecord("SerialNumber")

            objDeviceCommand.Title = "REBOOT"
            objDeviceCommand.DeviceCommand = "C:UniqueId:REBOOT" + vbLf
            objDeviceCommand.Type = "REBOOT"
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

        Next

    End Sub

    ''' <summary>
    ''' Uses the same two modes, Mobile filter, checkedCount and strError rules as ClearLogsNew, but
    ''' queues REBOOT.
    ''' </summary>
    Public Sub RestartDeviceNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        Dim strDeviceSName As String = ""
        If strSelectAll = "0" Then
            If grid_Devices.SelectedRecords Is Nothing = False Then
                For Each deviceRecord As Hashtable In grid_Devices.SelectedRecords
                    strDeviceSName = ""
                    strDeviceSName = deviceRecord("DeviceSName")
                    If (strDeviceSName <> "Mobile") Then
                        checkedCount = "1"
                        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                        Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
                        Dim dateExecuted As String = "1900-01-01"
                        Dim SerialNumber As String = deviceRecord("SerialNumber")

                        objDeviceCommand.Title = "REBOOT"
                        objDeviceCommand.DeviceCommand = "C:UniqueId:REBOOT" + vbLf
                        objDeviceCommand.Type = "REBOOT"
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

                        If objErrorObj.Message <> "" Then
                            strError += SerialNumber + ","
                        End If

                    End If


                Next

            End If
        Else
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim DeviceSerialNumber As String = ""

                strDeviceSName = ""
                strDeviceSName = dtTempDevices.Rows(i)("DeviceSName").ToString

                If (strDeviceSName <> "Mobile") Then
                    Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                    Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
                    Dim dateExecuted As String = "1900-01-01"
                    DeviceSerialNumber = dtTempDevices.Rows(i)("SerialNumber").ToString

                    objDeviceCommand.Title = "REBOOT"
                    objDeviceCommand.DeviceCommand = "C:UniqueId:REBOOT" + vbLf
                    objDeviceCommand.Type = "REBOOT"
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

                    If objErrorObj.Message <> "" Then
                        strError += DeviceSerialNumber + ","
                    End If
                End If
            Next
        End If

        ' The trailing comma is trimmed before the suffix is added, so the list reads as
        ' comma-separated serials only.
        If strError <> "" Then
            strError = strError.TrimEnd(","c)
            strError += " Error occured to add command for these serialnumber "
        End If

    End Sub

    ''' <summary>
    ''' Follows the same pattern as RestartDeviceNew, but queues an AC_UNLOCK command titled Unlock
    ''' Door.
    ''' </summary>
    Public Sub UnlockDeviceDoorNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        Dim strDeviceSName As String = ""
        If strSelectAll = "0" Then
            If grid_Devices.SelectedRecords Is Nothing = False Then
                For Each deviceRecord As Hashtable In grid_Devices.SelectedRecords
                    strDeviceSName = ""
                    strDeviceSName = deviceRecord("DeviceSName")
                    If (strDeviceSName <> "Mobile") Then
                        checkedCount = "1"
                        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                        Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
                        Dim dateExecuted As String = "1900-01-01"
                        Dim SerialNumber As String = deviceRecord("SerialNumber")

                        objDeviceCommand.Title = "Unlock Door"
                        objDeviceCommand.DeviceCommand = "C:UniqueId:AC_UNLOCK" + vbLf
                        objDeviceCommand.Type = "Unlock Door"
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

                        If objErrorObj.Message <> "" Then
                            strError += SerialNumber + ","
                        End If

                    End If


                Next

            End If
        Else
            ' Uses the same row-count-indexed walk of dtTempDevices as the other select-all
            ' branches, with the same row-count requirement.
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim DeviceSerialNumber As String = ""

                strDeviceSName = ""
                strDeviceSName = dtTempDevices.Rows(i)("DeviceSName").ToString

                If (strDeviceSName <> "Mobile") Then
                    Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                    Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
                    Dim dateExecuted As String = "1900-01-01"
                    DeviceSerialNumber = dtTempDevices.Rows(i)("SerialNumber").ToString

                    objDeviceCommand.Title = "Unlock Door"
                    objDeviceCommand.DeviceCommand = "C:UniqueId:AC_UNLOCK" + vbLf
                    objDeviceCommand.Type = "Unlock Door"
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

                    If objErrorObj.Message <> "" Then
                        strError += DeviceSerialNumber + ","
                    End If

                End If
            Next
        End If

        If strError <> "" Then
            strError = strError.TrimEnd(","c)
            strError += " Error occured to add command for these serialnumber "
        End If

    End Sub

    ''' <summary>
    ''' For each selected row, queues a CHECK command titled Reset OpStamp and, only if that call
    ''' left no message, sets the device's stored OpStamp to "0" by serial number.
    ''' </summary>
    Public Sub ResetOpStamp(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj)

        For Each deviceRecord As Hashtable In grid_Devices.SelectedRecords


            Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
            Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
            Dim dateExecuted As String = "1900-01-01"
            Dim SerialNumber As String = deviceRecord("SerialNumber")

            objDeviceCommand.Title = "Reset OpStamp"
            objDeviceCommand.DeviceCommand = "C:UniqueId:CHECK" + vbLf
            objDeviceCommand.Type = "Reset OpStamp"
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

            If objErrorObj.Message = "" Then
                Dim strOpStamp As String = "0"
                ' A fresh ErrorObj is assigned before the update so the update's result is not
                ' mixed with the command step's. Because the parameter is ByRef, the caller's
                ' variable now points at this new object.
                objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceOpStampBySerialNumber(SerialNumber, strOpStamp, objErrorObj)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Mode handling, the Mobile filter and checkedCount follow ClearLogsNew; a serial is listed in
    ''' strError when either the CHECK command or the OpStamp update reported a message.
    ''' </summary>
    Public Sub ResetOpStampNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)

        Dim strDeviceSName As String = ""
        If strSelectAll = "0" Then
            If grid_Devices.SelectedRecords Is Nothing = False Then

                For Each deviceRecord As Hashtable In grid_Devices.SelectedRecords
                    strDeviceSName = ""
                    strDeviceSName = deviceRecord("DeviceSName")
                    If (strDeviceSName <> "Mobile") Then
                        checkedCount = "1"

                        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                        Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
                        Dim dateExecuted As String = "1900-01-01"
                        Dim SerialNumber As String = deviceRecord("SerialNumber")
                        ' Rows.Find looks up dtTempDevices by its primary key, so the table needs
                        ' a key that matches serial numbers; if no row matches, dr is Nothing and
                        ' the next line throws.
                        Dim dr As DataRow = dtTempDevices.Rows.Find(SerialNumber)

                        Dim strDeviceId As String = dr("DeviceId") & ","
                        Dim strMasterId As String = dr("MasterId") & ","

                        objDeviceCommand.Title = "Reset OpStamp"
                        objDeviceCommand.DeviceCommand = "C:UniqueId:CHECK" + vbLf
                        objDeviceCommand.Type = "Reset OpStamp"
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

                        If objErrorObj.Message = "" Then
                            Dim strOpStamp As String = "0"
                            objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceOpStampBySerialNumber(SerialNumber, strOpStamp, objErrorObj)

                        End If

                        ' Checked after the optional update, so it sees the update's error when
                        ' the command succeeded and the command's error otherwise.
                        If objErrorObj.Message <> "" Then
                            strError += SerialNumber + ","
                        End If

                    End If

                Next

            End If
        Else
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim dr As System.Data.DataRow
                Dim strDeviceId As String = ""
                Dim strMasterId As String = ""

                strDeviceSName = ""
                strDeviceSName = dtTempDevices.Rows(i)("DeviceSName").ToString

                If (strDeviceSName <> "Mobile") Then
                    Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                    Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
                    Dim dateExecuted As String = "1900-01-01"

                    Dim SerialNumber As String = dtTempDevices.Rows(i)("SerialNumber").ToString

                    ' Each row is fetched again by its own serial through Rows.Find, which carries
                    ' the same primary-key requirement as the selected-rows branch.
                    dr = dtTempDevices.Rows.Find(SerialNumber)

                    strDeviceId = dr("DeviceId") & ","
                    strMasterId = dr("MasterId") & ","

                    objDeviceCommand.Title = "Reset OpStamp"
                    objDeviceCommand.DeviceCommand = "C:UniqueId:CHECK" + vbLf
                    objDeviceCommand.Type = "Reset OpStamp"
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

                    If objErrorObj.Message = "" Then
                        Dim strOpStamp As String = "0"
                        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceOpStampBySerialNumber(SerialNumber, strOpStamp, objErrorObj)

                    End If

                    ' Follows the same command-then-update rule as the selected-rows branch, so
                    ' either step's message marks this serial as failed.
                    If objErrorObj.Message <> "" Then
                        strError += SerialNumber + ","
                    End If

                End If

            Next

        End If

        If strError <> "" Then
            strError = strError.TrimEnd(","c)
            strError += " Error occured to add command for these serialnumber "
        End If

    End Sub

    ''' <summary>
    ''' Uses the same two-step flow and the same CHECK command text as ResetOpStamp, but is titled
    ''' Reset Transaction Stamp and zeroes the stored transaction stamp instead of the OpStamp.
    ''' There is no Mobile filter and no strError.
    ''' </summary>
    Public Sub ResetTranSactionStamp(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        For Each deviceRecord As Hashtable In grid_Devices.SelectedRecords


            Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
            Dim dateCreated As String = Now.ToString("yyyy-MM-dd HH:mm")
            Dim dateExecuted As String = "1900-01-01"
            Dim SerialNumber As String = deviceRecord("SerialNumber")

            objDeviceCommand.Title = "Reset Transaction Stamp"
            objDeviceCommand.DeviceCommand = "C:UniqueId:CHECK" + vbLf
            objDeviceCommand.Type = "Reset Transaction Stamp"
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, dateCreated, dateExecuted, objErrorObj, 0, "")

            If objErrorObj.Message = "" Then
                Dim strTransactionStamp As String = "0"
                ' As in ResetOpStamp, the caller receives this new ErrorObj, so after the loop it
                ' reflects the last update or the last failed command.
                objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceTransactionStampBySerialNumber(SerialNumber, strTransactionStamp, objErrorObj)

            End If
        Next

    End Sub

End Class
