' Queues network-setting commands for the devices picked in the device grid, and handles the save,
' filter and clear-selection events of the device list page. Each Change* method reads the value
' typed in txt_ChangeIpAddress and strips control characters from it with ToOptionValue. It then
' builds one "C:UniqueId:SET OPTION name=value" line per device and passes it to
' DeviceManagement.AddDeviceCommand under that device's serial number. The *New variants skip
' devices whose DeviceSName is "Mobile", report back through their ByRef strError and checkedCount
' arguments, and can work from either the grid selection or every row of dtTempDevices.
' btn_SaveChange_Click picks the variant from hdn_DeviceComm and turns those results into the
' message shown to the user.
Imports eTimeTrackLiteLibrary
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Obout.Grid

Partial Public Class Manage_DeviceList
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Returns the input with every control character removed, keeping all other characters in
    ''' order. Each command ends with Chr(10), so this keeps a typed value on one line. For example,
    ''' "80" &amp; vbCrLf &amp; "81" becomes "8081".
    ''' </summary>
    Private Shared Function ToOptionValue(ByVal value As String) As String
        ' Nothing comes back as Nothing, and an empty string comes back empty.
        If value Is Nothing Then Return value
        Dim sb As New System.Text.StringBuilder(value.Length)
        For Each c As Char In value
            If Not Char.IsControl(c) Then sb.Append(c)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Queues a WebServerPort option change for each record in grid_Devices.SelectedRecords. It
    ''' reports only a blank input, through objErrorObj.Message. Any other outcome is whatever
    ''' AddDeviceCommand leaves in objErrorObj.
    ''' </summary>
    Public Sub ChangeWebServerPort(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        Dim DeviceId As Integer
        Dim strDate As String
        Dim strNextDate As String
        Dim NewWebServerPort As String
        Dim ht As Hashtable
        Dim SerialNumber As String
        For Each ht In grid_Devices.SelectedRecords
            ' The text box does not change between iterations, so a blank value exits on the first
            ' record before any command is queued. With no selected records, the loop body never
            ' runs and no message is set.
            If Trim(txt_ChangeIpAddress.Text) = "" Then
                objErrorObj.Message = "Please Enter New WebServerPort. "
                Exit Sub
            Else
                NewWebServerPort = ToOptionValue(txt_ChangeIpAddress.Text)
            End If
            Dim oDeviceCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
            ' The queue time is the current local time at minute precision in yyyy-MM-dd HH:mm
            ' form. The next-date argument is always the fixed string assigned on the following
            ' line.
            strDate = Now.ToString("yyyy-MM-dd HH:mm")
            strNextDate = "1900-01-01"
            SerialNumber = CStr(ht("SerialNumber"))
            ' CInt throws if the DeviceId cell is empty or not numeric, so each selected record
            ' must carry a DeviceId.
            DeviceId = CInt(ht("DeviceId"))
            oDeviceCommand.Title = "Change WebServerPort"
            ' With an input of 8080, the command is "C:UniqueId:SET OPTION WebServerPort=8080"
            ' followed by a line feed. Title and Type carry the same label.
            oDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION WebServerPort=" & NewWebServerPort & Chr(10)
            oDeviceCommand.Type = "Change WebServerPort"
            ' The same objErrorObj goes to every call, so whatever the library writes there is all
            ' the caller sees after the loop.
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, oDeviceCommand, strDate, strNextDate, objErrorObj, 0, "")
        Next
    End Sub

    ''' <summary>
    ''' Queues an IclockSvrPort option change for each non-Mobile device. strSelectAll "0" means
    ''' only the grid's SelectedRecords are used. Any other value walks every row index of
    ''' grid_Devices and reads dtTempDevices at that index. Serials whose call leaves a non-empty
    ''' objErrorObj.Message are collected in strError. In the selection branch, checkedCount is set
    ''' to "1" once any non-Mobile device is found. This method does not check for blank input.
    ''' </summary>
    Public Sub ChangeWebServerPortNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        Dim DeviceId As Integer
        Dim strDate As String
        Dim strNextDate As String
        Dim NewWebServerPort As String
        Dim ht As Hashtable
        Dim SerialNumber As String
        Dim DeviceSName As String = ""
        If strSelectAll = "0" Then 'IF Select All is 0 then its checkbox is checked
            ' A cleared selection is Nothing, in which case nothing is queued and checkedCount
            ' keeps the caller's value.
            If grid_Devices.SelectedRecords IsNot Nothing Then
                For Each ht In grid_Devices.SelectedRecords
                    DeviceSName = ""
                    DeviceSName = CStr(ht("DeviceSName"))
                    ' Devices named exactly "Mobile" get no command and do not count toward
                    ' checkedCount.
                    If DeviceSName <> "Mobile" Then
                        ' The caller starts this at "0" and treats it as still "0" to mean no
                        ' usable device was selected.
                        checkedCount = "1"
                        NewWebServerPort = ToOptionValue(txt_ChangeIpAddress.Text)
                        Dim oDeviceCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                        strDate = Now.ToString("yyyy-MM-dd HH:mm")
                        strNextDate = "1900-01-01"
                        SerialNumber = CStr(ht("SerialNumber"))
                        ' DataRowCollection.Find needs dtTempDevices to have a primary key of the
                        ' serial-number type. It returns Nothing when no row matches, so every
                        ' selected serial must be present in dtTempDevices.
                        Dim r As DataRow = dtTempDevices.Rows.Find(SerialNumber)
                        DeviceId = CInt(r("DeviceId"))
                        oDeviceCommand.Title = "Change WebServerPort"
                        ' With an input of 8080, the command is "C:UniqueId:SET OPTION
                        ' IclockSvrPort=8080" followed by a line feed.
                        oDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION IclockSvrPort=" & NewWebServerPort & Chr(10)
                        oDeviceCommand.Type = "Change WebServerPort"
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, oDeviceCommand, strDate, strNextDate, objErrorObj, 0, "")
                        ' A serial goes into strError with a trailing comma whenever Message is
                        ' non-empty after its call. Because the caller clears Message first, only
                        ' library-set text triggers this.
                        If objErrorObj.Message <> "" Then
                            strError = strError + SerialNumber + ","
                        End If
                    End If
                Next
            End If
        Else
            'Selecting All records in multiple page.
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                ' This branch indexes dtTempDevices with the grid's row positions, so the table
                ' needs at least as many rows as the grid, in the same order. It does not touch
                ' checkedCount.
                DeviceSName = ""
                DeviceSName = dtTempDevices.Rows(i)("DeviceSName").ToString
                If DeviceSName <> "Mobile" Then
                    NewWebServerPort = ToOptionValue(txt_ChangeIpAddress.Text)
                    Dim oDeviceCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                    strDate = Now.ToString("yyyy-MM-dd HH:mm")
                    strNextDate = "1900-01-01"
                    ' The serial is read with ToString, so a DBNull cell becomes an empty string.
                    ' That empty string is then both the Find key and the target serial.
                    SerialNumber = dtTempDevices.Rows(i)("SerialNumber").ToString
                    Dim r As DataRow = dtTempDevices.Rows.Find(SerialNumber)
                    DeviceId = CInt(r("DeviceId"))
                    oDeviceCommand.Title = "Change WebServerPort"
                    oDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION IclockSvrPort=" & NewWebServerPort & Chr(10)
                    oDeviceCommand.Type = "Change WebServerPort"
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, oDeviceCommand, strDate, strNextDate, objErrorObj, 0, "")
                    If objErrorObj.Message <> "" Then
                        strError = strError + SerialNumber + ","
                    End If
                End If
            Next
        End If

        ' Turns the collected list into a sentence. For example, "A1,B2," becomes "A1,B2 Error
        ' occured to add command for these serialnumber ". An empty strError is left empty, which
        ' the caller shows as no error.
        If strError <> "" Then
            strError = strError.TrimEnd(","c)
            strError += " Error occured to add command for these serialnumber "
        End If
    End Sub

    ''' <summary>
    ''' Queues a GATEIPAddress option change for each selected record. It follows the same flow as
    ''' ChangeWebServerPort, including the blank-input exit before any command is queued. This
    ''' method never reads DeviceId.
    ''' </summary>
    Public Sub ChangeGateWay(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        Dim strDate As String
        Dim strNextDate As String
        Dim NewGateWay As String
        Dim ht As Hashtable
        Dim SerialNumber As String
        For Each ht In grid_Devices.SelectedRecords
            If Trim(txt_ChangeIpAddress.Text) = "" Then
                objErrorObj.Message = "Please Enter GateWay. "
                Exit Sub
            Else
                NewGateWay = ToOptionValue(txt_ChangeIpAddress.Text)
            End If
            Dim oDeviceCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
            strDate = Now.ToString("yyyy-MM-dd HH:mm")
            strNextDate = "1900-01-01"
            SerialNumber = CStr(ht("SerialNumber"))
            oDeviceCommand.Title = "Change GateWay"
            oDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION GATEIPAddress=" & NewGateWay & Chr(10)
            oDeviceCommand.Type = "Change GateWay"
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, oDeviceCommand, strDate, strNextDate, objErrorObj, 0, "")
        Next
    End Sub

    ''' <summary>
    ''' Works like ChangeWebServerPortNew but sets GATEIPAddress. It never looks up dtTempDevices by
    ''' serial, so no primary key is needed. In the select-all branch it still reads dtTempDevices
    ''' by grid row index.
    ''' </summary>
    Public Sub ChangeGateWayNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        Dim strDate As String
        Dim strNextDate As String
        Dim NewGateWay As String
        Dim ht As Hashtable
        Dim SerialNumber As String
        Dim DeviceSName As String = ""
        ' "0" selects the grid-selection path. Any other string, including "1" from the save
        ' handler, walks every row.
        If strSelectAll = "0" Then 'IF Select All is 0 then its checkbox is checked
            If grid_Devices.SelectedRecords IsNot Nothing Then
                For Each ht In grid_Devices.SelectedRecords
                    DeviceSName = ""
                    DeviceSName = CStr(ht("DeviceSName"))
                    If DeviceSName <> "Mobile" Then
                        checkedCount = "1"
                        NewGateWay = ToOptionValue(txt_ChangeIpAddress.Text)
                        Dim oDeviceCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                        strDate = Now.ToString("yyyy-MM-dd HH:mm")
                        strNextDate = "1900-01-01"
                        SerialNumber = CStr(ht("SerialNumber"))
                        oDeviceCommand.Title = "Change GateWay"
                        ' The value is cleaned again on every iteration. The result is the same
                        ' each time because the text box does not change during the loop.
                        oDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION GATEIPAddress=" & NewGateWay & Chr(10)
                        oDeviceCommand.Type = "Change GateWay"
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, oDeviceCommand, strDate, strNextDate, objErrorObj, 0, "")
                        If objErrorObj.Message <> "" Then
                            strError = strError + SerialNumber + ","
                        End If

                    End If
                Next
            End If
        Else
            'Selecting All records in multiple page.
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                DeviceSName = ""
                ' DeviceSName comes from dtTempDevices rather than the grid, so filtering out
                ' "Mobile" depends on that table's column.
                DeviceSName = dtTempDevices.Rows(i)("DeviceSName").ToString
                If DeviceSName <> "Mobile" Then
                    NewGateWay = ToOptionValue(txt_ChangeIpAddress.Text)
                    Dim oDeviceCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                    strDate = Now.ToString("yyyy-MM-dd HH:mm")
                    strNextDate = "1900-01-01"
                    SerialNumber = dtTempDevices.Rows(i)("SerialNumber").ToString
                    oDeviceCommand.Title = "Change GateWay"
                    oDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION GATEIPAddress=" & NewGateWay & Chr(10)
                    oDeviceCommand.Type = "Change GateWay"
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, oDeviceCommand, strDate, strNextDate, objErrorObj, 0, "")
                    If objErrorObj.Message <> "" Then
                        strError = strError + SerialNumber + ","
                    End If
                End If
            Next
        End If
        ' Produces the same trimmed, suffixed message format as the other *New methods.
        If strError <> "" Then
            strError = strError.TrimEnd(","c)
            strError += " Error occured to add command for these serialnumber "
        End If
    End Sub

    ''' <summary>
    ''' Queues a NetMask option change for each selected record. A blank input stops it before
    ''' anything is queued, with "Please Enter SubNetMask. " as the message.
    ''' </summary>
    Public Sub ChangeSubNetMask(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj)
        Dim strDate As String
        Dim strNextDate As String
        Dim NewSubNetMask As String
        Dim ht As Hashtable
        Dim SerialNumber As String
        For Each ht In grid_Devices.SelectedRecords
            If Trim(txt_ChangeIpAddress.Text) = "" Then
                objErrorObj.Message = "Please Enter SubNetMask. "
                Exit Sub
            Else
                NewSubNetMask = ToOptionValue(txt_ChangeIpAddress.Text)
            End If
            Dim oDeviceCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
            strDate = Now.ToString("yyyy-MM-dd HH:mm")
            strNextDate = "1900-01-01"
            SerialNumber = CStr(ht("SerialNumber"))
            oDeviceCommand.Title = "Change SubNetMask"
            oDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION NetMask=" & NewSubNetMask & Chr(10)
            oDeviceCommand.Type = "Change SubNetMask"
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, oDeviceCommand, strDate, strNextDate, objErrorObj, 0, "")
        Next
    End Sub

    ''' <summary>
    ''' The NetMask counterpart of ChangeGateWayNew. It has the same branches, the same "Mobile"
    ''' skip, and the same strError and checkedCount outputs.
    ''' </summary>
    Public Sub ChangeSubNetMaskNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        Dim strDate As String
        Dim strNextDate As String
        Dim NewSubNetMask As String
        Dim ht As Hashtable
        Dim SerialNumber As String
        Dim DeviceSName As String = ""
        If strSelectAll = "0" Then 'IF Select All is 0 then its checkbox is checked
            If grid_Devices.SelectedRecords IsNot Nothing Then
                For Each ht In grid_Devices.SelectedRecords
                    DeviceSName = ""
                    DeviceSName = CStr(ht("DeviceSName"))
                    If DeviceSName <> "Mobile" Then
                        ' This is set only in the selection branch, so the save handler's "select
                        ' at least one device" check applies only to that path.
                        checkedCount = "1"
                        NewSubNetMask = ToOptionValue(txt_ChangeIpAddress.Text)
                        Dim oDeviceCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                        strDate = Now.ToString("yyyy-MM-dd HH:mm")
                        strNextDate = "1900-01-01"
                        SerialNumber = CStr(ht("SerialNumber"))
                        oDeviceCommand.Title = "Change SubNetMask"
                        oDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION NetMask=" & NewSubNetMask & Chr(10)
                        oDeviceCommand.Type = "Change SubNetMask"
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, oDeviceCommand, strDate, strNextDate, objErrorObj, 0, "")
                        If objErrorObj.Message <> "" Then
                            strError = strError + SerialNumber + ","
                        End If
                    End If
                Next
            End If
        Else
            'Selecting All records in multiple page.
            For i As Integer = 0 To grid_Devices.Rows.Count - 1
                DeviceSName = ""
                ' In select-all mode every non-Mobile row of dtTempDevices up to the grid's row
                ' count gets a command, not just the visible page.
                DeviceSName = dtTempDevices.Rows(i)("DeviceSName").ToString
                If DeviceSName <> "Mobile" Then
                    NewSubNetMask = ToOptionValue(txt_ChangeIpAddress.Text)
                    Dim oDeviceCommand As eTimeTrackLiteLibrary.Data.Master.DeviceCommand = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                    strDate = Now.ToString("yyyy-MM-dd HH:mm")
                    strNextDate = "1900-01-01"
                    SerialNumber = dtTempDevices.Rows(i)("SerialNumber").ToString
                    oDeviceCommand.Title = "Change SubNetMask"
                    oDeviceCommand.DeviceCommand = "C:UniqueId:SET OPTION NetMask=" & NewSubNetMask & Chr(10)
                    oDeviceCommand.Type = "Change SubNetMask"
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, oDeviceCommand, strDate, strNextDate, objErrorObj, 0, "")
                    If objErrorObj.Message <> "" Then
                        strError = strError + SerialNumber + ","
                    End If
                End If
            Next
        End If
        ' The trailing comma is removed before the fixed sentence is appended.
        If strError <> "" Then
            strError = strError.TrimEnd(","c)
            strError += " Error occured to add command for these serialnumber "
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on hdn_DeviceComm.Value to one of six *New methods, each run with the same steps.
    ''' The first checkbox means "selected devices" and the second means "all devices". The outcome
    ''' is put into a fresh ErrorObj and shown with ShowMessage. If the value matches none of the
    ''' six names, nothing is queued or shown, but the input box is still cleared.
    ''' </summary>
    Protected Sub btn_SaveChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SaveChange.Click
        Dim strError As String = ""
        ' Each branch also sets lbl_ChangeName to the same text it matched on.
        If hdn_DeviceComm.Value = "Ip Address" Then
            lbl_ChangeName.Text = "Ip Address"
            Dim IsError As String
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            ' This message survives only when neither checkbox is ticked, because both checkbox
            ' paths overwrite it.
            objErrorObj.Message = "Checkbox not selected"
            ' IsError is handed to the *New method as checkedCount, which sets it to "1" once a
            ' non-Mobile device is processed.
            IsError = "0"
            ' The selected-devices checkbox is tested first, so if both boxes are ticked the
            ' selection path wins.
            If chkSelected1.Checked = True Then
                ' Message is cleared before the call so the *New method's per-device check sees
                ' only text the library sets.
                objErrorObj.Message = ""
                ChangeIpAddressNew(objErrorObj, strError, "0", IsError)
                ' After the call, the shown message is the assembled strError. An empty string
                ' means every command was queued without a reported error.
                objErrorObj.Message = strError
                ' Still "0" means no selected record passed the Mobile filter, or the selection
                ' was Nothing. That replaces any error list with a prompt.
                If IsError = "0" Then
                    strError = "Please select atleast one device."
                    objErrorObj.Message = strError
                End If
            ElseIf chkAll1.Checked = True Then
                objErrorObj.Message = ""
                ' On the all-devices path, checkedCount is never set by the called methods, so no
                ' empty-selection prompt is possible here.
                ChangeIpAddressNew(objErrorObj, strError, "1", IsError)
                objErrorObj.Message = strError
            End If
            ' Both checkboxes are reset after each save so the next save needs a fresh choice.
            chkSelected1.Checked = False
            chkAll1.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hdn_DeviceComm.Value = "SubnetMask" Then
            ' Same flow as the Ip Address branch, routed to ChangeSubNetMaskNew.
            lbl_ChangeName.Text = "SubnetMask"
            Dim IsError As String
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            IsError = "0"
            If chkSelected1.Checked = True Then
                objErrorObj.Message = ""
                ChangeSubNetMaskNew(objErrorObj, strError, "0", IsError)
                objErrorObj.Message = strError
                If IsError = "0" Then
                    strError = "Please select atleast one device."
                    objErrorObj.Message = strError
                End If
            ElseIf chkAll1.Checked = True Then
                objErrorObj.Message = ""
                ChangeSubNetMaskNew(objErrorObj, strError, "1", IsError)
                objErrorObj.Message = strError
            End If
            chkSelected1.Checked = False
            chkAll1.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hdn_DeviceComm.Value = "Card Key" Then
            ' Same flow, routed to ChangeCardKeyNew.
            lbl_ChangeName.Text = "Card Key"
            Dim IsError As String
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            IsError = "0"
            If chkSelected1.Checked = True Then
                objErrorObj.Message = ""
                ChangeCardKeyNew(objErrorObj, strError, "0", IsError)
                objErrorObj.Message = strError
                If IsError = "0" Then
                    strError = "Please select atleast one device."
                    objErrorObj.Message = strError
                End If
            ElseIf chkAll1.Checked = True Then
                objErrorObj.Message = ""
                ChangeCardKeyNew(objErrorObj, strError, "1", IsError)
                objErrorObj.Message = strError
            End If
            chkSelected1.Checked = False
            chkAll1.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hdn_DeviceComm.Value = "GateWay" Then
            ' Same flow, routed to ChangeGateWayNew.
            lbl_ChangeName.Text = "GateWay"
            Dim IsError As String
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            IsError = "0"
            If chkSelected1.Checked = True Then
                objErrorObj.Message = ""
                ChangeGateWayNew(objErrorObj, strError, "0", IsError)
                objErrorObj.Message = strError
                If IsError = "0" Then
                    strError = "Please select atleast one device."
                    objErrorObj.Message = strError
                End If
            ElseIf chkAll1.Checked = True Then
                objErrorObj.Message = ""
                ChangeGateWayNew(objErrorObj, strError, "1", IsError)
                objErrorObj.Message = strError
            End If
            chkSelected1.Checked = False
            chkAll1.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hdn_DeviceComm.Value = "WebServerIP" Then
            ' Same flow, routed to ChangeWebServerIPNew.
            lbl_ChangeName.Text = "WebServerIP"
            Dim IsError As String
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            IsError = "0"
            If chkSelected1.Checked = True Then
                objErrorObj.Message = ""
                ChangeWebServerIPNew(objErrorObj, strError, "0", IsError)
                objErrorObj.Message = strError
                If IsError = "0" Then
                    strError = "Please select atleast one device."
                    objErrorObj.Message = strError
                End If
            ElseIf chkAll1.Checked = True Then
                objErrorObj.Message = ""
                ChangeWebServerIPNew(objErrorObj, strError, "1", IsError)
                objErrorObj.Message = strError
            End If
            chkSelected1.Checked = False
            chkAll1.Checked = False
            ShowMessage(objErrorObj)
        ElseIf hdn_DeviceComm.Value = "WebServerPort" Then
            ' Same flow, routed to ChangeWebServerPortNew, which writes the IclockSvrPort option
            ' rather than WebServerPort.
            lbl_ChangeName.Text = "WebServerPort"
            Dim IsError As String
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objErrorObj.Message = "Checkbox not selected"
            IsError = "0"
            If chkSelected1.Checked = True Then
                objErrorObj.Message = ""
                ChangeWebServerPortNew(objErrorObj, strError, "0", IsError)
                objErrorObj.Message = strError
                If IsError = "0" Then
                    strError = "Please select atleast one device."
                    objErrorObj.Message = strError
                End If
            ElseIf chkAll1.Checked = True Then
                objErrorObj.Message = ""
                ChangeWebServerPortNew(objErrorObj, strError, "1", IsError)
                objErrorObj.Message = strError
            End If
            chkSelected1.Checked = False
            chkAll1.Checked = False
            ShowMessage(objErrorObj)
        End If
        ' The input box is cleared for every hdn_DeviceComm value, including unmatched ones, so a
        ' value has to be typed again before the next save.
        txt_ChangeIpAddress.Text = ""
    End Sub

    ''' <summary>
    ''' Changing the location filter rebuilds the grid through PopulateDataGrid.
    ''' </summary>
    Protected Sub drp_FilterLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FilterLocation.SelectedIndexChanged
        PopulateDataGrid()
    End Sub

    ''' <summary>
    ''' Drops the grid selection and hides the one command window named in
    ''' HiddenSelectedCommandWindow. An unrecognised name hides nothing, but the selection is still
    ''' cleared.
    ''' </summary>
    Protected Sub btnClearGridSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearGridSelection.Click
        ' Setting SelectedRecords to Nothing gives the *New methods' IsNot Nothing check its empty
        ' case, so a later selection-mode save shows the select-a-device prompt.
        grid_Devices.SelectedRecords = Nothing
        ' Setting VisibleOnLoad to False affects how the matched window is rendered when the page
        ' loads after this postback.
        If (HiddenSelectedCommandWindow.Value = "WndClearLogs") Then
            WndClearLogs.VisibleOnLoad = False
        ElseIf (HiddenSelectedCommandWindow.Value = "WndEnrollUser") Then
            WndEnrollUser.VisibleOnLoad = False
        ElseIf (HiddenSelectedCommandWindow.Value = "Wnd_ChangeDeviceDetails") Then
            Wnd_ChangeDeviceDetails.VisibleOnLoad = False
        ElseIf (HiddenSelectedCommandWindow.Value = "WndResetLog") Then
            WndResetLog.VisibleOnLoad = False
        ElseIf (HiddenSelectedCommandWindow.Value = "WndEnrollUserFace") Then
            WndEnrollUserFace.VisibleOnLoad = False
        ElseIf (HiddenSelectedCommandWindow.Value = "WndGetAttLogByDatetime") Then
            WndGetAttLogByDatetime.VisibleOnLoad = False
        End If
    End Sub
End Class
