' Handles command buttons and exports on a device list page by turning user input into
' Data.Master.DeviceCommand objects and queuing one per target device through
' Manage.DeviceManagement.AddDeviceCommand, keyed by serial number. Target devices come from
' grid_Devices.SelectedRecords in selected mode, or from dtTempDevices rows in all-devices mode,
' and devices whose DeviceSName is "Mobile" are skipped or rejected. The worker subs share one
' contract: they collect failed serial numbers in a ByRef string and raise checkedCount to "1"
' when a selected device qualifies. The button handlers read both values and pass the result to
' ShowMessage.
#Region "Imports"
Imports System
Imports System.Web
Imports System.Data
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities
#End Region

Partial Public Class Manage_DeviceList
    Inherits System.Web.UI.Page
#Region "Declarations"

#End Region
#Region "Events"
    ''' <summary>
    ''' Queues one face-enrolment command for exactly one selected device, using the user code in
    ''' txtEnrollFaceDeviceCode as the PIN field.
    ''' </summary>
    Protected Sub btnEnrollUserFaceOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnrollUserFaceOK.Click
        Dim strMessage As String = ""
        ' Both menu choices share this handler, and hidSelectedCommand picks which command text is
        ' built further down.
        If hidSelectedCommand.Value = "Enroll User Face" Or hidSelectedCommand.Value = "Enroll User Face Ex" Then
            Dim selectedCount As Integer = 0
            Dim strSerialNumber As String = ""
            Dim strDeviceId As String = ""
            Dim strDeviceSName As String = ""

            ' The loop counts the selected rows and keeps the fields of the last one, so the
            ' values are meaningful only when the count turns out to be exactly 1.
            If Not grid_Devices.SelectedRecords Is Nothing Then
                For Each details As Hashtable In grid_Devices.SelectedRecords
                    selectedCount = selectedCount + 1

                    strDeviceSName = details("DeviceSName")
                    strSerialNumber = details("SerialNumber")
                    strDeviceId = details("DeviceId")
                Next
            End If
            ' Checks run in order and each one exits early after clearing the shared input boxes:
            ' no selection, more than one selection, a Mobile device, then an invalid user code.
            Dim objErrorObj As New Data.Common.ErrorObj
            objErrorObj.Message = ""
            If selectedCount = 0 Then
                objErrorObj.Message = "Please select one device."
                txtDeviceCode.Text = ""
                txtFingerId.Text = ""
                ShowMessage(objErrorObj)
                Exit Sub
            ElseIf selectedCount > 1 Then
                objErrorObj.Message = "Please select one device at a time."
                txtDeviceCode.Text = ""
                txtFingerId.Text = ""
                ShowMessage(objErrorObj)
                Exit Sub
            ElseIf (strDeviceSName = "Mobile") Then
                objErrorObj.Message = "Do not select device named Mobile"
                txtDeviceCode.Text = ""
                txtFingerId.Text = ""
                ShowMessage(objErrorObj)
                Exit Sub
            ElseIf ContainsControlChars(txtEnrollFaceDeviceCode.Text) Then
                objErrorObj.Message = "Invalid user code."
                txtDeviceCode.Text = ""
                txtFingerId.Text = ""
                ShowMessage(objErrorObj)
                Exit Sub
            End If
            ' Converts the overwrite checkbox into the 0/1 flag written as OVERWRITE= in the
            ' ENROLL_FP form. The Ex form always sends OVERWRITE=1.
            Dim strOverwrite As Integer = 0
            If chkEnrollFaceOverwrite.Checked = True Then
                strOverwrite = 1
            End If

            Dim objFinalErrorObj As New Data.Common.ErrorObj
            Dim objCommand As New Data.Master.DeviceCommand()
            ' Every queued command is stamped with the current time to the minute, and a fixed
            ' placeholder value is used as its modified date.
            Dim strOrgAddedDate As String = Now.ToString("yyyy-MM-dd HH:mm")
            Dim strOrgModifiedDate As String = "1900-01-01"
            objCommand.Type = "Enroll User Face"
            ' Type stays "Enroll User Face" for both variants, and only Title and DeviceCommand
            ' differ between them.
            If hidSelectedCommand.Value = "Enroll User Face" Then
                objCommand.Title = "Enroll User " & txtDeviceCode.Text
                ' Tab-separated key=value pairs ending in a line feed. For example, a PIN of 42
                ' with overwrite checked gives ENROLL_FP PIN=42, FID=111, RETRY=1, OVERWRITE=1.
                objCommand.DeviceCommand = "C:UniqueId:ENROLL_FP PIN=" & txtEnrollFaceDeviceCode.Text & vbTab & "FID=111" & vbTab & "RETRY=1" & vbTab & "OVERWRITE=" & strOverwrite.ToString & vbLf
            Else
                objCommand.Title = "Enroll User Ex " & txtDeviceCode.Text
                ' The Ex variant uses the ENROLL_BIO verb with fixed TYPE, NO and RETRY fields and
                ' the same PIN.
                objCommand.DeviceCommand = "C:UniqueId:ENROLL_BIO" & vbTab & "TYPE=9" & vbTab & "NO=0" & vbTab & "PIN=" & txtEnrollFaceDeviceCode.Text & vbTab & "RETRY=3" & vbTab & "OVERWRITE=1" & vbLf
            End If
            ' The single selected device's serial number routes the command. A non-empty message
            ' on objFinalErrorObj marks the add as failed.
            Manage.DeviceManagement.AddDeviceCommand(strSerialNumber, objCommand, strOrgAddedDate, strOrgModifiedDate, objFinalErrorObj, 0, "")
            If objFinalErrorObj.Message <> "" Then
                strMessage = strMessage & strSerialNumber & ","
            End If
            ShowMessage(objErrorObj)

            txtDeviceCode.Text = ""
            txtFingerId.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Queues an attendance-log query covering the From/To range, either for the selected devices
    ''' or for every listed device, depending on which checkbox is ticked.
    ''' </summary>
    Protected Sub btn_GetAttLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_GetAttLog.Click
        Dim objErrorObj As Data.Common.ErrorObj
        objErrorObj = New Data.Common.ErrorObj
        Dim strMessage As String = ""

        ' Parsing both boxes here catches bad text before the CDate calls below, which would
        ' otherwise throw. The variable is reused only as a parse target.
        Try
            Dim dtFromDate As Date = CDate(txt_FromDateTime.Text)
            dtFromDate = CDate(txt_ToDateTime.Text)
        Catch ex As Exception
            objErrorObj.Message = "Invalid FromDate or ToDate"
        End Try

        ' AndAlso keeps the comparison from running, and from throwing, when parsing already
        ' failed.
        If objErrorObj.Message = "" AndAlso CDate(txt_FromDateTime.Text) > CDate(txt_ToDateTime.Text) Then
            objErrorObj.Message = "From Date cannot be greater than To Date"
        End If

        If objErrorObj.Message = "" Then

            ' This default message survives only when neither checkbox is ticked. Each branch
            ' below clears it before doing any work.
            objErrorObj.Message = "Checkbox not selected"
            Dim strCheckedCount As String = "0"

            If chkAttLogSelected.Checked Then
                objErrorObj.Message = ""
                ' "0" selects grid-selection mode. Afterwards the message becomes the
                ' failed-serial summary, or empty when every add succeeded.
                GetAttLogByDateNew(objErrorObj, strMessage, "0", strCheckedCount)
                objErrorObj.Message = strMessage

                ' The count is still "0" when nothing was selected or when every selected row was
                ' a Mobile device.
                If strCheckedCount = "0" Then
                    strMessage = "Please select atleast one device."
                    objErrorObj.Message = strMessage
                End If

            ElseIf chkAttLogAll.Checked Then
                objErrorObj.Message = ""
                GetAttLogByDateNew(objErrorObj, strMessage, "1", strCheckedCount)
                objErrorObj.Message = strMessage

            End If
            ' Both checkboxes are unticked after any attempt, so the next postback starts with no
            ' scope chosen.
            chkAttLogSelected.Checked = False
            chkAttLogAll.Checked = False
        End If

        ShowMessage(objErrorObj)
    End Sub
    ''' <summary>
    ''' Adds a DATA QUERY ATTLOG command for each qualifying device. strSelectAll "0" means grid
    ''' selection, and any other value means every row.
    ''' </summary>
    Public Sub GetAttLogByDateNew(ByRef objErrorObj As Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        ' In selected mode, checkedCount is raised to "1" for each non-Mobile record. It is never
        ' reset, so a caller must pass in "0".
        If strSelectAll = "0" Then
            If Not grid_Devices.SelectedRecords Is Nothing Then
                For Each details As Hashtable In grid_Devices.SelectedRecords
                    Dim strMessage As String = ""
                    strMessage = details("DeviceSName")
                    If strMessage = "Mobile" Then
                    Else
                        checkedCount = "1"
                        Dim objCommand As New Data.Master.DeviceCommand()
                        Dim strOrgAddedDate As String = Now.ToString("yyyy-MM-dd HH:mm")
                        Dim strOrgModifiedDate As String = "1900-01-01"
                        Dim strSerialNumber As String = details("SerialNumber")

                        ' Rows.Find needs dtTempDevices to have a primary key on the serial number
                        ' column, otherwise it throws.
                        Dim rowSelected As DataRow = dtTempDevices.Rows.Find(strSerialNumber)
                        Dim strDeviceId As String = rowSelected("DeviceId") & ","
                        Dim strMasterId As String = rowSelected("MasterId") & ","
                        objCommand.Title = "Get AttLog By Datetime"
                        ' Both ends of the range are reformatted as yyyy-MM-dd HH:mm:ss regardless
                        ' of how the user typed them, and the two fields are separated by a tab.
                        objCommand.DeviceCommand = "C:UniqueId:DATA QUERY ATTLOG StartTime=" & CDate(Me.txt_FromDateTime.Text).ToString("yyyy-MM-dd HH:mm:ss") & vbTab & "EndTime=" & CDate(Me.txt_ToDateTime.Text).ToString("yyyy-MM-dd HH:mm:ss") & vbLf
                        objCommand.Type = "Get AttLog By Datetime"
                        Manage.DeviceManagement.AddDeviceCommand(strSerialNumber, objCommand, strOrgAddedDate, strOrgModifiedDate, objErrorObj, 0, "")
                        ' The same objErrorObj is passed to every AddDeviceCommand call, and each
                        ' failure appends the serial number plus a comma to strError.
                        If objErrorObj.Message <> "" Then
                            strError = strError & strSerialNumber & ","
                        End If
                    End If
                Next
            End If
        Else
            ' The loop is bounded by the grid's row count but reads dtTempDevices by position.
            ' That requires the table to hold at least as many rows as the grid, in the same
            ' order.
            For d As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim strMessage As String = ""
                strMessage = dtTempDevices.Rows(d).Item("DeviceSName").ToString()
                If strMessage = "Mobile" Then
                Else
                    Dim objCommand As New Data.Master.DeviceCommand()
                    Dim strOrgAddedDate As String = Now.ToString("yyyy-MM-dd HH:mm")
                    Dim strOrgModifiedDate As String = "1900-01-01"
                    Dim strSerialNumber As String = dtTempDevices.Rows(d).Item("SerialNumber").ToString()

                    Dim rowSelected As DataRow = dtTempDevices.Rows.Find(strSerialNumber)
                    Dim strDeviceId As String = rowSelected("DeviceId") & ","
                    Dim strMasterId As String = rowSelected("MasterId") & ","
                    objCommand.Title = "Get AttLog By Datetime"
                    objCommand.DeviceCommand = "C:UniqueId:DATA QUERY ATTLOG StartTime=" & CDate(Me.txt_FromDateTime.Text).ToString("yyyy-MM-dd HH:mm:ss") & vbTab & "EndTime=" & CDate(Me.txt_ToDateTime.Text).ToString("yyyy-MM-dd HH:mm:ss") & vbLf
                    objCommand.Type = "Get AttLog By Datetime"
                    Manage.DeviceManagement.AddDeviceCommand(strSerialNumber, objCommand, strOrgAddedDate, strOrgModifiedDate, objErrorObj, 0, "")
                    If objErrorObj.Message <> "" Then
                        strError = strError & strSerialNumber & ","
                    End If
                End If
            Next
        End If

        ' Turns the list into a message. For example, failures on A1 then B2 give "A1,B2," which
        ' is trimmed to "A1,B2" before the fixed suffix is added.
        If strError <> "" Then
            strError = strError.TrimEnd(",")
            strError = strError & " Error occured to add command for these serialnumber "
        End If
    End Sub
    ''' <summary>
    ''' Returns True when any character is a control character, such as tab, CR or LF. Nothing and
    ''' an empty string both return False.
    ''' </summary>
    Private Shared Function ContainsControlChars(ByVal strValue As String) As Boolean
        If strValue Is Nothing Then Return False
        For Each c As Char In strValue
            If Char.IsControl(c) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Fills in the client IP, the current time to the second, and the full request URL on the
    ''' caller's audit object, which is passed ByRef and changed in place.
    ''' </summary>
    Private Sub GenerateAuditLog(ByRef objAuditLog As Data.Master.AuditLogs)
        Dim strIpAddress As String = CommonFunctions.GetIpAddress()
        objAuditLog.IPAddress = strIpAddress
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString()
    End Sub

    ''' <summary>
    ''' Streams the device table as tab-separated text under an .xls file name, with the most recent
    ''' LastPing first. It does nothing when dtResult has no rows.
    ''' </summary>
    Protected Sub btnExportToExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        If dtResult.Rows.Count > 0 Then
            ' Clearing the buffered content first keeps page markup out of the downloaded file.
            Response.ClearContent()

            Response.Buffer = True
            Response.AddHeader("content-disposition", String.Format("attachment; filename={0}", "DeviceList.xls"))
            Response.ContentType = "application/excel"

            Dim dvResult As DataView = dtResult.DefaultView
            ' Sorting a DataView and copying it with ToTable leaves dtResult itself unsorted.
            dvResult.Sort = "LastPing Desc"
            Dim dtExport As DataTable = dvResult.ToTable
            Dim sep As String = String.Empty
            ' Status is appended as the last column, so in each row its value is derived from the
            ' column just before it rather than read from stored data.
            dtExport.Columns.Add("Status", GetType(System.String))
            For Each dc As DataColumn In dtExport.Columns
                Response.Write(sep + dc.ColumnName)
                sep = vbTab
            Next
            Response.Write(vbLf)
            ' This is the cut-off moment five minutes before now. A device counts as online when
            ' its last time is at or after this moment.
            Dim dtNow As Date = Date.Now.AddMinutes(-5).ToString
            Dim i As Integer
            For Each dr As DataRow In dtExport.Rows
                sep = [String].Empty
                For i = 0 To dtExport.Columns.Count - 1
                    ' DateTime columns are written in one fixed format so that the spreadsheet
                    ' sees consistent values.
                    If dtExport.Columns(i).DataType.Name.ToLower = "datetime" Then
                        Response.Write(sep + CDate(Convert.ToString(dr(i))).ToString("yyyy-MM-dd HH:mm:ss"))
                    ElseIf dtExport.Columns(i).ColumnName = "Status" Then
                        Dim astatus As Date = CDate(Convert.ToString(dr(i - 1)))
                        If astatus.ToString("yyyy-MM-dd HH:mm:ss") >= (dtNow) Then
                            Response.Write(sep + "online")
                        Else
                            Response.Write(sep + "offline")
                        End If
                    Else
                        ' Carriage returns and line feeds are replaced with spaces because a line
                        ' feed ends a row in this format.
                        Response.Write(sep + Convert.ToString(dr(i)).TrimEnd("\\").Replace(vbCr, " ").Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " "))
                    End If
                    sep = vbTab
                Next
                Response.Write(vbLf)
            Next
            ' Ends the response so that nothing else from the page is appended after the exported
            ' rows.
            Response.[End]()
        End If
    End Sub

    ''' <summary>
    ''' Reloads Devices.aspx with the location, type, sort and page size carried in the query
    ''' string, so the list is rebuilt from those values.
    ''' </summary>
    Protected Sub drp_FilterDeviceType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FilterDeviceType.SelectedIndexChanged
        Response.Redirect("Devices.aspx?Location=" + drp_FilterLocation.SelectedValue + "&Type=" + drp_FilterDeviceType.SelectedValue + "&SortBy=" + ddlSortBy.SelectedValue + "&PageSize=" + txtPageSize.Text)
    End Sub

    'Reset Log
    Protected Sub btnResetLogOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnResetLogOK.Click
        ' Follows the same scope rules as btn_GetAttLog_Click, but queues RESETLOGSTAMP commands
        ' built from txt_Date, with chkSelected2 and chkAll2 choosing the scope.
        Dim objErrorObj As Data.Common.ErrorObj
        Dim strMessage As String = ""
        objErrorObj = New Data.Common.ErrorObj

        ' The message stays "Checkbox not selected" only if neither scope checkbox is ticked.
        objErrorObj.Message = "Checkbox not selected"
        Dim strCheckedCount As String = "0"

        If chkSelected2.Checked Then
            objErrorObj.Message = ""
            ResetLogNew(objErrorObj, strMessage, "0", strCheckedCount)
            objErrorObj.Message = strMessage

            ' This check catches a selection that contains only Mobile devices, or no selection at
            ' all.
            If strCheckedCount = "0" Then
                strMessage = "Please select atleast one device."
                objErrorObj.Message = strMessage
            End If
        ElseIf chkAll2.Checked Then
            objErrorObj.Message = ""
            ResetLogNew(objErrorObj, strMessage, "1", strCheckedCount)
            objErrorObj.Message = strMessage
        End If
        ' Both scope checkboxes are cleared before the message is shown, whatever the outcome.
        chkSelected2.Checked = False
        chkAll2.Checked = False
        ShowMessage(objErrorObj)
    End Sub

    ''' <summary>
    ''' Queues a RESETLOGSTAMP command for each qualifying device, with the chosen date as its
    ''' payload. Failures are collected the same way as in GetAttLogByDateNew.
    ''' </summary>
    Public Sub ResetLogNew(ByRef objErrorObj As Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        If strSelectAll = "0" Then
            If Not grid_Devices.SelectedRecords Is Nothing Then
                For Each details As Hashtable In grid_Devices.SelectedRecords
                    Dim strMessage As String = ""
                    strMessage = details("DeviceSName")
                    If strMessage = "Mobile" Then
                    Else
                        checkedCount = "1"
                        Dim objCommand As New Data.Master.DeviceCommand()
                        Dim strOrgAddedDate As String = Now.ToString("yyyy-MM-dd HH:mm")
                        Dim strOrgModifiedDate As String = "1900-01-01"
                        Dim strSerialNumber As String = details("SerialNumber")
                        objCommand.Title = "Reset Log"
                        ' The date is parsed again for each device. The payload is the date as
                        ' yyyy-MM-dd followed by a semicolon.
                        Try
                            objCommand.DeviceCommand = Convert.ToDateTime(txt_Date.Text).ToString("yyyy-MM-dd") + ";"
                        Catch ex As Exception
                            ' On a bad date, strError is replaced with "Invalid date!" and the sub
                            ' returns at once. Commands already queued for earlier devices stay
                            ' queued, and the summary suffix is not added.
                            strError = "Invalid date!"
                            Exit Sub
                        End Try

                        objCommand.Type = "RESETLOGSTAMP"
                        Manage.DeviceManagement.AddDeviceCommand(strSerialNumber, objCommand, strOrgAddedDate, strOrgModifiedDate, objErrorObj, 0, "")
                        If objErrorObj.Message <> "" Then
                            strError = strError & strSerialNumber & ","
                        End If
                    End If
                Next
            End If
        Else
            ' As in the other all-devices loops, the grid's row count indexes dtTempDevices by
            ' position.
            For d As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim strDeviceSname As String = ""
                strDeviceSname = dtTempDevices.Rows(d).Item("DeviceSName").ToString()
                If strDeviceSname = "Mobile" Then
                Else
                    Dim objCommand As New Data.Master.DeviceCommand()
                    Dim strOrgAddedDate As String = Now.ToString("yyyy-MM-dd HH:mm")
                    Dim strOrgModifiedDate As String = "1900-01-01"
                    Dim strSerialNumber As String = dtTempDevices.Rows(d).Item("SerialNumber").ToString()
                    objCommand.Title = "Reset Log"
                    Try
                        objCommand.DeviceCommand = Convert.ToDateTime(txt_Date.Text).ToString("yyyy-MM-dd") + ";"
                    Catch ex As Exception
                        strError = "Invalid date!"
                        Exit Sub
                    End Try

                    objCommand.Type = "RESETLOGSTAMP"
                    Manage.DeviceManagement.AddDeviceCommand(strSerialNumber, objCommand, strOrgAddedDate, strOrgModifiedDate, objErrorObj, 0, "")
                    If objErrorObj.Message <> "" Then
                        strError = strError & strSerialNumber & ","
                    End If
                End If
            Next
        End If

        ' Reached only if every date parse succeeded. It formats any failed serial numbers exactly
        ' as the other workers do.
        If strError <> "" Then
            strError = strError.TrimEnd(",")
            strError = strError & " Error occured to add command for these serialnumber "
        End If
    End Sub

    'CHANGE START FOR GETALLUSERS AND DELETEALLUSERS FUNCTIONALITY
    Public Sub GetAllUsersNew(ByRef objErrorObj As Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)

        ' Queues a GETALLUSERS command per qualifying device, using the same selected/all scope
        ' and error contract as the other workers.
        If strSelectAll = "0" Then
            If Not grid_Devices.SelectedRecords Is Nothing Then
                For Each details As Hashtable In grid_Devices.SelectedRecords
                    Dim strMessage As String = ""
                    strMessage = details("DeviceSName")
                    If strMessage = "Mobile" Then
                    Else
                        checkedCount = "1"
                        Dim objCommand As New Data.Master.DeviceCommand()
                        Dim strOrgAddedDate As String = Now.ToString("yyyy-MM-dd HH:mm")
                        Dim strOrgModifiedDate As String = "1900-01-01"
                        Dim strSerialNumber As String = details("SerialNumber")

                        objCommand.Title = "Get All Users"
                        ' The payload is left empty, so the Type value alone carries the request
                        ' to AddDeviceCommand.
                        objCommand.DeviceCommand = ""
                        objCommand.Type = "GETALLUSERS"
                        Manage.DeviceManagement.AddDeviceCommand(strSerialNumber, objCommand, strOrgAddedDate, strOrgModifiedDate, objErrorObj, 0, "")
                        If objErrorObj.Message <> "" Then
                            strError = strError & strSerialNumber & ","
                        End If
                    End If
                Next
            End If
        Else
            For d As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim strMessage As String = ""
                strMessage = dtTempDevices.Rows(d).Item("DeviceSName").ToString()
                If strMessage = "Mobile" Then
                Else
                    Dim objCommand As New Data.Master.DeviceCommand()
                    Dim strOrgAddedDate As String = Now.ToString("yyyy-MM-dd HH:mm")
                    Dim strOrgModifiedDate As String = "1900-01-01"
                    Dim strSerialNumber As String = dtTempDevices.Rows(d).Item("SerialNumber").ToString()

                    objCommand.Title = "Get All Users"
                    objCommand.DeviceCommand = ""
                    objCommand.Type = "GETALLUSERS"
                    Manage.DeviceManagement.AddDeviceCommand(strSerialNumber, objCommand, strOrgAddedDate, strOrgModifiedDate, objErrorObj, 0, "")
                    If objErrorObj.Message <> "" Then
                        strError = strError & strSerialNumber & ","
                    End If
                End If
            Next
        End If

        If strError <> "" Then
            strError = strError.TrimEnd(",")
            strError = strError & " Error occured to add command for these serialnumber "
        End If
    End Sub
    ''' <summary>
    ''' Mirrors GetAllUsersNew but queues DELETEALLUSERS. In all-devices mode it targets every
    ''' non-Mobile row in dtTempDevices.
    ''' </summary>
    Public Sub DeleteAllUsersNew(ByRef objErrorObj As Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)
        If strSelectAll = "0" Then
            If Not grid_Devices.SelectedRecords Is Nothing Then
                For Each details As Hashtable In grid_Devices.SelectedRecords
                    Dim strMessage As String = ""
                    strMessage = details("DeviceSName")
                    If strMessage = "Mobile" Then
                    Else
                        checkedCount = "1"
                        Dim objCommand As New Data.Master.DeviceCommand()
                        Dim strOrgAddedDate As String = Now.ToString("yyyy-MM-dd HH:mm")
                        Dim strOrgModifiedDate As String = "1900-01-01"
                        Dim strSerialNumber As String = details("SerialNumber")

                        objCommand.Title = "Delete All Users"
                        ' As with GETALLUSERS, the command text is empty and the Type field
                        ' identifies the action.
                        objCommand.DeviceCommand = ""
                        objCommand.Type = "DELETEALLUSERS"
                        Manage.DeviceManagement.AddDeviceCommand(strSerialNumber, objCommand, strOrgAddedDate, strOrgModifiedDate, objErrorObj, 0, "")
                        If objErrorObj.Message <> "" Then
                            strError = strError & strSerialNumber & ","
                        End If
                    End If
                Next
            End If
        Else
            ' Each non-Mobile row in this mode receives the delete command, with no per-row
            ' selection check.
            For d As Integer = 0 To grid_Devices.Rows.Count - 1
                Dim strMessage As String = ""
                strMessage = dtTempDevices.Rows(d).Item("DeviceSName").ToString()
                If strMessage = "Mobile" Then
                Else
                    Dim objCommand As New Data.Master.DeviceCommand()
                    Dim strOrgAddedDate As String = Now.ToString("yyyy-MM-dd HH:mm")
                    Dim strOrgModifiedDate As String = "1900-01-01"
                    Dim strSerialNumber As String = dtTempDevices.Rows(d).Item("SerialNumber").ToString()

                    objCommand.Title = "Delete All Users"
                    objCommand.DeviceCommand = ""
                    objCommand.Type = "DELETEALLUSERS"
                    Manage.DeviceManagement.AddDeviceCommand(strSerialNumber, objCommand, strOrgAddedDate, strOrgModifiedDate, objErrorObj, 0, "")
                    If objErrorObj.Message <> "" Then
                        strError = strError & strSerialNumber & ","
                    End If
                End If
            Next
        End If

        If strError <> "" Then
            strError = strError.TrimEnd(",")
            strError = strError & " Error occured to add command for these serialnumber "
        End If
    End Sub
    'CHANGE END
#End Region

End Class
