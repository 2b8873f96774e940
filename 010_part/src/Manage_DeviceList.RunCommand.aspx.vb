' Runs device commands from the device list page. btnOk_Click reads the command name from
' hidSelectedCommand and runs a matching helper over one of two scopes. The scope is either the
' grid's selected records (flag "0", when chkSelected is checked) or every device row (flag "1",
' when chkAll is checked). Afterwards it clears both checkboxes and either shows the resulting
' message or redirects to a follow-up page with comma-terminated device lists built from
' dtTempDevices. btnEnrollOk_Click queues a fingerprint enrol command for exactly one selected
' device not named Mobile, and RemoveControlChars cleans the typed PIN and finger id first.
' grid_Devices_RowDataBound underlines the third cell of rows whose text is Mobile.
Imports Obout.Grid
Imports System.Web.UI.WebControls

Partial Public Class Manage_DeviceList
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Every branch follows one pattern: the message starts as "Checkbox not selected", so that
    ''' text is shown unchanged when neither scope checkbox is checked. When a checkbox is checked,
    ''' the message is blanked and then replaced by whatever errMsg holds after the helper returns.
    ''' </summary>
    Protected Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Declared once for the whole handler; only one branch runs per click, so it starts empty
        ' for each branch's helper.
        Dim errMsg As String = ""
        ' Command names are matched as exact, case-sensitive text. A value matching no branch runs
        ' nothing except the grid reset at the end of the handler.
        If hidSelectedCommand.Value = "Clear Logs From Device" Then
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            ' String flag that stays "0" until a helper sets it to "1" on finding a usable
            ' selected device.
            Dim checkedCount As String = "0"

            ' chkSelected is tested before chkAll, so when both are checked only the selected
            ' records are used.
            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' "0" tells the helper to work from the grid's selected records rather than from
                ' every device.
                ClearLogsNew(objErrorObj, errMsg, "0", checkedCount)
                objErrorObj.Message = errMsg
                ' Still "0" after the helper means the selection held no usable device, and this
                ' prompt replaces any message the helper produced. The all-devices path below has
                ' no such check.
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                ' "1" selects the all-devices path; checkedCount is not tested afterwards on this
                ' path.
                ClearLogsNew(objErrorObj, errMsg, "1", checkedCount)
                objErrorObj.Message = errMsg
            End If
            ' Both checkboxes are cleared after every run, so the next postback needs a fresh
            ' choice of scope.
            chkSelected.Checked = False
            chkAll.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hidSelectedCommand.Value = "Reset Transaction Stamp" Then
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' Same scope flags and message handling as the clear-logs branch, with the reset
                ' helper in its place.
                ResetTranSactionStampNew(objErrorObj, errMsg, "0", checkedCount)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                ResetTranSactionStampNew(objErrorObj, errMsg, "1", checkedCount)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hidSelectedCommand.Value = "Reset OpStamp" Then
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' Same pattern again; only the helper called differs.
                ResetOpStampNew(objErrorObj, errMsg, "0", checkedCount)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                ResetOpStampNew(objErrorObj, errMsg, "1", checkedCount)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hidSelectedCommand.Value = "Restart Device" Then
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' Same pattern again, calling RestartDeviceNew.
                RestartDeviceNew(objErrorObj, errMsg, "0", checkedCount)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                RestartDeviceNew(objErrorObj, errMsg, "1", checkedCount)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hidSelectedCommand.Value = "Upload Users To Device" Then
            ' The five accumulators start empty and are filled ByRef by the helper, with each
            ' entry followed by a comma. For example, devices with ids 3 and 7 give "3,7,".
            Dim DeviceIds As String = ""
            Dim SerialNumbers As String = ""
            Dim Devices As String = ""
            Dim DeviceFaceTypes As String = ""
            Dim MasterIds As String = ""
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' The upload helper takes face types before master ids, and the variables are
                ' passed in that order.
                UploadUsersToDeviceNew(objErrorObj, errMsg, "0", checkedCount, DeviceIds, SerialNumbers, Devices, DeviceFaceTypes, MasterIds)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                UploadUsersToDeviceNew(objErrorObj, errMsg, "1", checkedCount, DeviceIds, SerialNumbers, Devices, DeviceFaceTypes, MasterIds)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            ' A non-empty message keeps the user on this page. An empty one means the helper ran
            ' and control leaves through the redirect, which under chkAll also happens when every
            ' row was skipped as Mobile and the lists are still empty.
            If objErrorObj.Message <> "" Then
                ShowMessage(objErrorObj)
            Else
                ' Each query parameter carries one of the comma-terminated lists, and all lists
                ' share the same device order.
                Dim strUrl As String = "UploadUsersToDevice.aspx?DeviceId=" & DeviceIds & "&SerialNumber=" & SerialNumbers & "&DeviceName=" & Devices & "&DeviceFaceType=" & DeviceFaceTypes & "&MasterId=" & MasterIds
                ' The one-argument Response.Redirect ends the current response, so the grid reset
                ' at the end of the handler is not reached on this path.
                Response.Redirect(strUrl)
            End If
        ElseIf hidSelectedCommand.Value = "Delete Users From Device" Then
            Dim DeviceIds As String = ""
            Dim SerialNumbers As String = ""
            Dim Devices As String = ""
            Dim DeviceFaceTypes As String = ""
            Dim MasterIds As String = ""
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' The delete helper takes master ids before face types, the reverse of the upload
                ' helper, and the named variables are passed in matching positions.
                DeleteUsersFromDeviceNew(objErrorObj, errMsg, "0", checkedCount, DeviceIds, SerialNumbers, Devices, MasterIds, DeviceFaceTypes)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                DeleteUsersFromDeviceNew(objErrorObj, errMsg, "1", checkedCount, DeviceIds, SerialNumbers, Devices, MasterIds, DeviceFaceTypes)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            If objErrorObj.Message <> "" Then
                ShowMessage(objErrorObj)
            Else
                ' The same lists as the upload URL, in a different parameter order, with
                ' DeviceFaceType last.
                Dim strUrl As String = "DeleteUsersFromDevice.aspx?DeviceId=" & DeviceIds & "&SerialNumber=" & SerialNumbers & "&DeviceName=" & Devices & "&MasterId=" & MasterIds & "&DeviceFaceType=" & DeviceFaceTypes
                Response.Redirect(strUrl)
            End If
        ElseIf hidSelectedCommand.Value = "Block Users From Device" Then
            Dim DeviceIds As String = ""
            Dim SerialNumbers As String = ""
            Dim Devices As String = ""
            Dim DeviceFaceTypes As String = ""
            Dim MasterIds As String = ""
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' Blocking gathers its device lists with the upload helper; the action itself
                ' travels to the next page in the CommandType parameter.
                UploadUsersToDeviceNew(objErrorObj, errMsg, "0", checkedCount, DeviceIds, SerialNumbers, Devices, DeviceFaceTypes, MasterIds)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                UploadUsersToDeviceNew(objErrorObj, errMsg, "1", checkedCount, DeviceIds, SerialNumbers, Devices, DeviceFaceTypes, MasterIds)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            If objErrorObj.Message <> "" Then
                ShowMessage(objErrorObj)
            Else
                Dim CommandType As String = "Block"
                ' CommandType carries "Block". The UnBlock branch builds the same URL apart from
                ' this value, so both actions share one target page.
                Dim strUrl As String = "BlockUnBlockUsersFromDevice.aspx?DeviceId=" & DeviceIds & "&SerialNumber=" & SerialNumbers & "&DeviceName=" & Devices & "&CommandType=" & CommandType & "&MasterId=" & MasterIds
                Response.Redirect(strUrl)
            End If
        ElseIf hidSelectedCommand.Value = "UnBlock Users From Device" Then
            Dim DeviceIds As String = ""
            Dim SerialNumbers As String = ""
            Dim Devices As String = ""
            Dim DeviceFaceTypes As String = ""
            Dim MasterIds As String = ""
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' UnBlock uses the same gathering helper and scope rules as Block.
                UploadUsersToDeviceNew(objErrorObj, errMsg, "0", checkedCount, DeviceIds, SerialNumbers, Devices, DeviceFaceTypes, MasterIds)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                UploadUsersToDeviceNew(objErrorObj, errMsg, "1", checkedCount, DeviceIds, SerialNumbers, Devices, DeviceFaceTypes, MasterIds)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            If objErrorObj.Message <> "" Then
                ShowMessage(objErrorObj)
            Else
                Dim CommandType As String = "UnBlock"
                ' Identical to the Block URL except that CommandType is "UnBlock".
                Dim strUrl As String = "BlockUnBlockUsersFromDevice.aspx?DeviceId=" & DeviceIds & "&SerialNumber=" & SerialNumbers & "&DeviceName=" & Devices & "&CommandType=" & CommandType & "&MasterId=" & MasterIds
                Response.Redirect(strUrl)
            End If
        ElseIf hidSelectedCommand.Value = "Unlock Door" Then
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' Door unlocking takes the same scope flags and message handling as the other
                ' direct commands.
                UnlockDeviceDoorNew(objErrorObj, errMsg, "0", checkedCount)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                UnlockDeviceDoorNew(objErrorObj, errMsg, "1", checkedCount)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hidSelectedCommand.Value = "Reset AttPhoto Stamp" Then
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' Same pattern again, calling ResetAttPhotoStampNew.
                ResetAttPhotoStampNew(objErrorObj, errMsg, "0", checkedCount)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                ResetAttPhotoStampNew(objErrorObj, errMsg, "1", checkedCount)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hidSelectedCommand.Value = "Get All Users" Then
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' Same pattern again, calling GetAllUsersNew.
                GetAllUsersNew(objErrorObj, errMsg, "0", checkedCount)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                GetAllUsersNew(objErrorObj, errMsg, "1", checkedCount)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hidSelectedCommand.Value = "Delete All Users" Then
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' Same pattern again, calling DeleteAllUsersNew.
                DeleteAllUsersNew(objErrorObj, errMsg, "0", checkedCount)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                DeleteAllUsersNew(objErrorObj, errMsg, "1", checkedCount)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hidSelectedCommand.Value = "Delete All Logs" Then
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            Dim checkedCount As String = "0"

            If (chkSelected.Checked = True) Then
                objErrorObj.Message = ""
                ' Same pattern again, calling DeleteAllLogsNew.
                DeleteAllLogsNew(objErrorObj, errMsg, "0", checkedCount)
                objErrorObj.Message = errMsg
                If checkedCount = "0" Then
                    errMsg = "Please select atleast one device."
                    objErrorObj.Message = errMsg
                End If
            ElseIf (chkAll.Checked = True) Then
                objErrorObj.Message = ""
                DeleteAllLogsNew(objErrorObj, errMsg, "1", checkedCount)
                objErrorObj.Message = errMsg
            End If
            chkSelected.Checked = False
            chkAll.Checked = False
            ShowMessage(objErrorObj)
        End If
        ' Clears the grid selection after every path that did not redirect, including an unmatched
        ' command name.
        grid_Devices.SelectedRecords = Nothing
    End Sub

    ''' <summary>
    ''' Builds five comma-terminated lists from device rows and appends to whatever the ByRef
    ''' arguments already hold. With strSelectAll "0" it walks the grid's selected records, skips
    ''' any whose DeviceSName is "Mobile", sets checkedCount to "1" for each other record, and pulls
    ''' the remaining fields from dtTempDevices by serial number. Any other value walks
    ''' dtTempDevices by index and leaves checkedCount unchanged. objErrorObj and strError are not
    ''' touched here.
    ''' </summary>
    Public Sub UploadUsersToDeviceNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, strSelectAll As String, ByRef checkedCount As String, ByRef strDeviceIds As String, ByRef strSerialNumbrs As String, ByRef strDevices As String, ByRef strDeviceFaceTypes As String, ByRef strMasterIds As String)
        Dim selectedDevice As String
        If strSelectAll = "0" Then
            ' With no selection, nothing is appended and checkedCount stays at the caller's "0".
            If grid_Devices.SelectedRecords IsNot Nothing Then
                For Each selectedRecord As Hashtable In grid_Devices.SelectedRecords
                    selectedDevice = ""
                    ' A Hashtable returns Nothing for a missing key. VB's = treats Nothing like
                    ' "", which does not equal "Mobile", so such a record is not skipped.
                    selectedDevice = selectedRecord("DeviceSName")
                    If selectedDevice = "Mobile" Then
                        Continue For
                    End If
                    checkedCount = "1"
                    Dim strSerialNumber As String = selectedRecord("SerialNumber")
                    Dim deviceRow As DataRow
                    ' DataRowCollection.Find searches the table's primary key, so dtTempDevices
                    ' must be keyed on the serial number and hold a row for each selected serial;
                    ' a Nothing result makes the indexing below throw.
                    deviceRow = dtTempDevices.Rows.Find(strSerialNumber)

                    ' Every value is followed by a comma, trailing one included. For example, ids
                    ' 5 then 9 give "5,9,".
                    strDeviceIds = strDeviceIds & deviceRow("DeviceId") & ","
                    strSerialNumbrs = strSerialNumbrs & strSerialNumber & ","
                    strDevices = strDevices & deviceRow("DeviceSName") & ","
                    strDeviceFaceTypes = strDeviceFaceTypes & deviceRow("FaceDeviceType") & ","
                    strMasterIds = strMasterIds & deviceRow("MasterId") & ","
                Next
            End If
        Else
            ' The loop bound comes from the grid's row count but indexes dtTempDevices, so the
            ' table needs at least as many rows as the grid shows.
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                selectedDevice = ""
                ' ToString turns a DBNull name into "", so a row with no name is kept rather than
                ' skipped as Mobile.
                selectedDevice = dtTempDevices.Rows(i)("DeviceSName").ToString()
                If selectedDevice = "Mobile" Then
                    Continue For
                End If
                Dim strSerialNumber As String = dtTempDevices.Rows(i)("SerialNumber").ToString()

                Dim deviceRow As DataRow
                ' The serial comes from row i of the same table, and a primary key forces serials
                ' to be unique, so Find returns row i itself.
                deviceRow = dtTempDevices.Rows.Find(strSerialNumber)

                strDeviceIds = strDeviceIds & deviceRow("DeviceId") & ","
                strSerialNumbrs = strSerialNumbrs & strSerialNumber & ","
                strDevices = strDevices & deviceRow("DeviceSName") & ","
                strDeviceFaceTypes = strDeviceFaceTypes & deviceRow("FaceDeviceType") & ","
                strMasterIds = strMasterIds & deviceRow("MasterId") & ","
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same gathering logic as UploadUsersToDeviceNew. The only difference is the parameter order,
    ''' with master ids before face types, so callers must pass their variables in these positions.
    ''' </summary>
    Public Sub DeleteUsersFromDeviceNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, strSelectAll As String, ByRef checkedCount As String, ByRef strDeviceIds As String, ByRef strSerialNumbrs As String, ByRef strDevices As String, ByRef strMasterIds As String, ByRef strDeviceFaceTypes As String)
        Dim selectedDevice As String
        If strSelectAll = "0" Then
            If grid_Devices.SelectedRecords IsNot Nothing Then
                For Each selectedRecord As Hashtable In grid_Devices.SelectedRecords
                    selectedDevice = ""
                    selectedDevice = selectedRecord("DeviceSName")
                    If selectedDevice = "Mobile" Then
                        Continue For
                    End If
                    ' Set only for records that pass the Mobile check, so a selection made up only
                    ' of Mobile devices leaves it at "0".
                    checkedCount = "1"
                    Dim strSerialNumber As String = selectedRecord("SerialNumber")
                    Dim deviceRow As DataRow
                    ' Same primary-key lookup rule as the upload helper: a selected serial with no
                    ' row in dtTempDevices makes the indexing below throw.
                    deviceRow = dtTempDevices.Rows.Find(strSerialNumber)

                    strDeviceIds = strDeviceIds & deviceRow("DeviceId") & ","
                    strSerialNumbrs = strSerialNumbrs & strSerialNumber & ","
                    strDevices = strDevices & deviceRow("DeviceSName") & ","
                    strDeviceFaceTypes = strDeviceFaceTypes & deviceRow("FaceDeviceType") & ","
                    strMasterIds = strMasterIds & deviceRow("MasterId") & ","
                Next
            End If
        Else
            ' Indexes dtTempDevices up to the grid's row count, as in the upload helper.
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                selectedDevice = ""
                selectedDevice = dtTempDevices.Rows(i)("DeviceSName").ToString()
                If selectedDevice = "Mobile" Then
                    Continue For
                End If
                Dim strSerialNumber As String = dtTempDevices.Rows(i)("SerialNumber").ToString()

                Dim deviceRow As DataRow
                deviceRow = dtTempDevices.Rows.Find(strSerialNumber)

                strDeviceIds = strDeviceIds & deviceRow("DeviceId") & ","
                strSerialNumbrs = strSerialNumbrs & strSerialNumber & ","
                strDevices = strDevices & deviceRow("DeviceSName") & ","
                strDeviceFaceTypes = strDeviceFaceTypes & deviceRow("FaceDeviceType") & ","
                strMasterIds = strMasterIds & deviceRow("MasterId") & ","
            Next
        End If
    End Sub

    ''' <summary>
    ''' Cells(2) is the third column, whose text is compared with "Mobile". Matching rows get an
    ''' underline; all other rows with text get an explicit "none".
    ''' </summary>
    Protected Sub grid_Devices_RowDataBound(sender As Object, e As GridRowEventArgs) Handles grid_Devices.RowDataBound
        ' Rows whose third cell text is empty or Nothing get no text-decoration style at all.
        If Not String.IsNullOrEmpty(e.Row.Cells(2).Text) Then
            ' Any exception raised while styling is caught and ignored, so one row cannot stop the
            ' grid from binding.
            Try
                If e.Row.Cells(2).Text = "Mobile" Then
                    e.Row.Cells(2).Style.Add("text-decoration", "underline")
                Else
                    e.Row.Cells(2).Style.Add("text-decoration", "none")
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the command is "Enroll User FP". It requires exactly one selected device
    ''' whose name is not Mobile, and on any rejection it shows a message and clears both input
    ''' boxes. Otherwise it queues one enrol command for that device's serial number.
    ''' </summary>
    Protected Sub btnEnrollOk_Click(sender As Object, e As EventArgs) Handles btnEnrollOk.Click

        Dim errMsg As String = ""
        If hidSelectedCommand.Value = "Enroll User FP" Then
            Dim numRows As Integer = 0
            Dim serialNumber As String = ""
            Dim deviceId As String = ""
            Dim deviceName As String = ""
            If grid_Devices.SelectedRecords IsNot Nothing Then
                ' Each pass overwrites the name, serial and id, so after the loop they describe
                ' the last selected record; that is the only record used once the count check
                ' below allows exactly one.
                For Each selectedRecord As Hashtable In grid_Devices.SelectedRecords
                    ' Mobile records are counted too, so one regular device plus one Mobile device
                    ' is rejected as more than one.
                    numRows = numRows + 1
                    deviceName = selectedRecord("DeviceSName")
                    serialNumber = selectedRecord("SerialNumber")
                    deviceId = selectedRecord("DeviceId")
                Next
            End If

            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = ""
            ' The count is checked before the name, so the Mobile message appears only when
            ' exactly one device is selected.
            If numRows = 0 Then
                objErrorObj.Message = "Please select one device."
                txtDeviceCode.Text = ""
                txtFingerId.Text = ""
                ShowMessage(objErrorObj)
            ElseIf numRows > 1 Then
                objErrorObj.Message = "Please select one device at a time."
                txtDeviceCode.Text = ""
                txtFingerId.Text = ""
                ShowMessage(objErrorObj)

            ElseIf deviceName = "Mobile" Then
                objErrorObj.Message = "Do not select device named Mobile"
                txtDeviceCode.Text = ""
                txtFingerId.Text = ""
                ShowMessage(objErrorObj)
            Else
                Dim intOverwrite As Integer = 0
                ' The checkbox maps to 0 or 1, which goes into the OVERWRITE field of the command.
                If chkOverwrite.Checked = True Then
                    intOverwrite = 1
                End If


                Dim objErrorObj1 As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                Dim clsRepDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                ' Start time is the current local time to the minute; the end value is the fixed
                ' literal "1900-01-01".
                Dim strStartDateTime As String = Now().ToString("yyyy-MM-dd HH:mm")
                Dim strEndDateTime As String = "1900-01-01"
                ' Removing control characters stops the typed text from adding its own tab or
                ' line-feed separators to the command built below. For example, "10<TAB>01"
                ' becomes "1001".
                Dim strPin As String = RemoveControlChars(txtDeviceCode.Text)
                Dim strFingerId As String = RemoveControlChars(txtFingerId.Text)
                clsRepDeviceCommand.Title = "Enroll User " & strPin
                ' Fields are separated by tabs and the command ends with a line feed, with RETRY
                ' fixed at 2. For example, PIN 1001, finger 6 and overwrite checked give
                ' "C:UniqueId:ENROLL_FP PIN=1001<TAB>FID=6<TAB>RETRY=2<TAB>OVERWRITE=1<LF>".
                clsRepDeviceCommand.DeviceCommand = "C:UniqueId:ENROLL_FP PIN=" & strPin & vbTab & "FID=" & strFingerId & vbTab & "RETRY=2" & vbTab & "OVERWRITE=" & intOverwrite.ToString() & vbLf
                clsRepDeviceCommand.Type = "Enroll User"
                ' Queues the command for the selected serial number with the start and end strings
                ' above; the call reports problems through objErrorObj1.
                eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(serialNumber, clsRepDeviceCommand, strStartDateTime, strEndDateTime, objErrorObj1, 0, "")
                ' A non-empty message from the queueing call adds the serial number followed by an
                ' HTML line break to errMsg.
                If objErrorObj1.Message <> "" Then
                    errMsg = errMsg & serialNumber & "<br />"
                End If
                ShowMessage(objErrorObj)
                ' Both inputs are cleared after a successful queueing as well as after each
                ' rejection, so every attempt starts with empty boxes.
                txtDeviceCode.Text = ""
                txtFingerId.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns "" for Nothing. Otherwise it copies, in order, every character for which
    ''' Char.IsControl is false, so "A&lt;TAB&gt;B&lt;LF&gt;" becomes "AB". The builder's capacity
    ''' is the input length because the result is never longer than the input.
    ''' </summary>
    Private Shared Function RemoveControlChars(value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Dim sb As New System.Text.StringBuilder(value.Length)
        For Each c As Char In value
            If Not Char.IsControl(c) Then
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function
End Class
