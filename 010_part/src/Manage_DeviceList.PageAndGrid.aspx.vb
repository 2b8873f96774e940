' Serves a device management page that checks access, lists devices in a filterable grid, saves
' device records and queues device commands. Each load first requires a referrer (except on paths
' containing "Default"), a matching session and cookie AuthToken, a logged-in user and the
' DeviceManagement permission, in that order. On first load, the filter lists are filled and then
' set from the query string, the command list is chosen by device type, and PopulateDataGrid binds
' the grid. Grid record events and button handlers save devices or dispatch named commands through
' shared helpers, reporting each outcome through an ErrorObj whose empty Message means success.
Imports System.Data
Imports System.Data.SqlClient
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data
Imports System.Net.Mail
Imports System.Net
Imports eTimeTrackLiteLibrary
Imports System.Xml

Partial Public Class Manage_DeviceList
    Inherits System.Web.UI.Page

#Region " Controls "

#End Region

#Region " Page Events "

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The hidden field is read before any checks but only acted on after CheckPermission has
        ' run.
        Dim sID As String = Request.Form(hidSourceID.UniqueID)
        ' The referrer's last path segment is used, so "/app/Home.aspx" gives "Home.aspx". With no
        ' referrer the value stays "" and the request goes to the logout page.
        If Not Request.FilePath.Contains("Default") Then
            Dim refUrl As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                refUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If refUrl = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' Both tokens must exist and match exactly; a missing session or cookie token is treated
        ' the same as a mismatch.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' With no logged-in user, a script sends the parent frame to Default.aspx and nothing
            ' else is loaded for this request.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()
            ' A non-empty hidSourceID in the posted form ends the load here, after the session
            ' checks and before the list reloads and the grid binding below.
            If sID <> "" Then Exit Sub

            ' The combobox is cleared and refilled on every request, postbacks included, so its
            ' options never accumulate.
            LoadLocation()
            If Not IsPostBack Then
                ' The filter list must be filled before the query-string Location is applied,
                ' because FindByValue only matches items already in the list.
                LoadFilterLocation()
                If Request.QueryString("Location") IsNot Nothing AndAlso drp_FilterLocation.Items.FindByValue(Request.QueryString("Location")) IsNot Nothing Then
                    drp_FilterLocation.SelectedValue = Request.QueryString("Location")
                End If
                If Request.QueryString("Type") IsNot Nothing Then
                    drp_FilterDeviceType.SelectedValue = Request.QueryString("Type")
                End If

                If Request.QueryString("SortBy") IsNot Nothing Then
                    ddlSortBy.SelectedValue = Request.QueryString("SortBy")
                End If
                Dim PageSize As Integer
                ' A non-numeric PageSize fails the Integer conversion and the exception is
                ' swallowed, so "abc" leaves txtPageSize unchanged while "25" sets it to "25".
                If Request.QueryString("PageSize") IsNot Nothing Then
                    Try
                        PageSize = Request.QueryString("PageSize")
                        txtPageSize.Text = PageSize
                    Catch ex As Exception

                    End Try

                End If

                Dim AraCommands() As String
                ' MUAI devices get a seven-entry command list (bound 6); any other type gets the
                ' twenty-one-entry list (bound 20). Both lists start with "--Select--".
                If drp_FilterDeviceType.Text = "MUAI" Then
                    AraCommands = New String(6) {"--Select--", "Reset Log", "Upload Users To Device", "Delete Users From Device", "Get All Users", "Delete All Users", "Delete All Logs"}
                    ddlCommand.DataSource = AraCommands
                    ddlCommand.DataBind()
                Else
                    AraCommands = New String(20) {"--Select--", "Clear Logs From Device", "Change Ip Address", "Reset Transaction Stamp", "Reset OpStamp", "Upload Users To Device", "Change Card Key", "Restart Device", "Change SubnetMask", "Change GateWay", "Change WebServerIP", "Change WebServerPort", "Delete Users From Device", "Block Users From Device", "UnBlock Users From Device", "Enroll User FP", "Unlock Door", "Reset AttPhoto Stamp", "Enroll User Face", "Enroll User Face Ex", "Get ATTLOG By Datetime"}
                    ddlCommand.DataSource = AraCommands
                    ddlCommand.DataBind()
                End If
                ' Binding happens last so the first grid view already reflects the query-string
                ' filter, sort and page size.
                PopulateDataGrid()

            End If
        End If
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Holds the last bound device list in view state so it survives postbacks. The getter stores
    ''' an empty table on first access, so callers get a table even before the first bind.
    ''' </summary>
    Private Property dtTempDevices() As DataTable
        Get
            If Me.ViewState("dtTempDevices") Is Nothing Then
                Me.ViewState("dtTempDevices") = New DataTable()
            End If
            Return TryCast(Me.ViewState("dtTempDevices"), DataTable)
        End Get
        Set(ByVal value As DataTable)
            Me.ViewState("dtTempDevices") = value
        End Set
    End Property
#End Region

#Region "Methods"
    Sub CheckPermission()
        ' Users without DeviceManagement are redirected; everyone else reaches the column handling
        ' below.
        If CType(Session("LoginUser"), User).PermissionNameList.Contains("DeviceManagement") = False Then

            Response.Redirect("~/UserPermissions.aspx")
        Else

            If CType(Session("LoginUser"), User).PermissionNameList.Contains("DeviceManagement") = False Then
                Dim columnCount As Integer = 0
                While columnCount < grid_Devices.Columns.Count
                    If grid_Devices.Columns(columnCount).HeaderText = "Edit" Then
                        grid_Devices.Columns(columnCount).HeaderText = ""
                        grid_Devices.Columns(columnCount).Visible = False
                        Exit While
                    End If
                    columnCount += 1
                End While
            End If
            If CType(Session("LoginUser"), User).PermissionNameList.Contains("DeviceManagement") = False Then
                Dim columnCount As Integer = 0
                While columnCount < grid_Devices.Columns.Count
                    If grid_Devices.Columns(columnCount).HeaderText = "Delete" Then
                        grid_Devices.Columns(columnCount).HeaderText = ""
                        grid_Devices.Columns(columnCount).Visible = False
                        Exit While
                    End If
                    columnCount += 1
                End While
            End If
            ' Blanks the Edit and Delete header texts while leaving those columns visible.
            Dim counter As Integer = 0
            While counter < grid_Devices.Columns.Count
                If grid_Devices.Columns(counter).HeaderText = "Delete" Or grid_Devices.Columns(counter).HeaderText = "Edit" Then
                    grid_Devices.Columns(counter).HeaderText = ""
                End If
                counter += 1
            End While
        End If
    End Sub

    ''' <summary>
    ''' Fills the edit-form location combobox with one option per location name. If the lookup
    ''' reports an error, the list is left empty.
    ''' </summary>
    Public Sub LoadLocation()
        drp_Location.Options.Clear()
        Dim currentErr As New ErrorObj()
        Dim LocationNameList As New ArrayList
        Manage.DeviceManagement.GetLocationlist(LocationNameList, currentErr)
        If currentErr.Message = "" Then
            For Each LocationName As String In LocationNameList
                Dim s As New OboutInc.Combobox.Option
                s.Text = LocationName
                drp_Location.Options.Add(s)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Puts "All" at index 0 ahead of the location names. The list is not cleared first, so calling
    ''' this again would duplicate every entry; on a lookup error not even "All" is added.
    ''' </summary>
    Public Sub LoadFilterLocation()
        Dim currentErr As New ErrorObj()
        Dim LocationNameList As New ArrayList
        Manage.DeviceManagement.GetLocationlist(LocationNameList, currentErr)
        If currentErr.Message = "" Then
            drp_FilterLocation.Items.Insert(0, "All")
            For Each LocationName As String In LocationNameList
                drp_FilterLocation.Items.Add(LocationName)
            Next
        End If
    End Sub

    Public Sub PopulateDataGrid()
        Dim dv As New DataView()
        Dim currentErr As New ErrorObj()
        Dim cond As String = ""
        ' Builds the filter as a SQL fragment with single quotes doubled. For example, location
        ' O'Hare and type MUAI give " DeviceLocation='O''Hare' AND FaceDeviceType='MUAI'". "All"
        ' drops the location clause.
        If drp_FilterLocation.Text <> "All" Then
            cond = " DeviceLocation='" + drp_FilterLocation.Text.Replace("'", "''") + "'"
            cond = cond + " AND FaceDeviceType='" + drp_FilterDeviceType.Text.Replace("'", "''") + "'"
        Else
            cond = " FaceDeviceType='" + drp_FilterDeviceType.Text.Replace("'", "''") + "'"
        End If
        Manage.DeviceManagement.GetDeviceDetails(dv, currentErr, ddlSortBy.SelectedValue.ToString(), cond)
        ' dtResult is reset before the fetch, so it is an empty table whenever the lookup returns
        ' no table or an error.
        dtResult = New DataTable
        If Not dv.Table Is Nothing Then
            ' Column lookup by name falls back to a case-insensitive match. That is why the later
            ' renames of DEVICEID and LASTPING still find the columns already renamed here.
            dv.Table.Columns("LASTPING").ColumnName = "LastPing"
            dv.Table.Columns("DEVICEID").ColumnName = "DeviceId"
            If currentErr.Message = "" Then
                Try
                    ' A non-numeric page size text throws and is ignored, leaving the grid's
                    ' previous page size.
                    grid_Devices.PageSize = txtPageSize.Text
                Catch ex As Exception
                End Try
                ' Names of the eight columns that dtResult keeps after the renames below.
                Dim lstcolns As String() = {"DEVICESNAME", "SerialNumber", "DeviceDirection", "TransactionStamp", "OPStamp", "TimeZone", "DeviceLocation", "LastPing"}

                dv.Table.Columns("DEVICEID").ColumnName = "DeviceId"
                dv.Table.Columns("DEVICESNAME").ColumnName = "DeviceSName"
                dv.Table.Columns("SERIALNUMBER").ColumnName = "SerialNumber"
                dv.Table.Columns("LASTPING").ColumnName = "LastPing"
                dv.Table.Columns("TIMEOUT").ColumnName = "TimeOut"
                dv.Table.Columns("FACEDEVICETYPE").ColumnName = "FaceDeviceType"
                dv.Table.Columns("MASTERID").ColumnName = "MasterId"
                dv.Table.Columns("DEVICEACTIVATIONCODE").ColumnName = "DeviceActivationCode"

                grid_Devices.DataSource = dv
                grid_Devices.DataBind()

                ' Keeps a copy keyed by SerialNumber for lookups on later postbacks. Duplicate or
                ' null serial numbers make the key assignment throw; that is swallowed, and the
                ' copy is kept without a key.
                dtTempDevices = dv.ToTable()
                Try
                    dtTempDevices.PrimaryKey = New DataColumn() {dtTempDevices.Columns("SerialNumber")}
                Catch ex As Exception
                End Try
                ' dtResult is a projection of the same rows onto the eight listed columns, with
                ' duplicates kept.
                dtResult = dv.ToTable(False, lstcolns)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a Device from the edit form controls plus the grid record's Location, ShiftType and
    ''' DeviceActivationCode fields. The hidden DeviceId then decides whether the device is updated
    ''' or added, and the result goes into the record's Error field.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim isNew As Integer
        Dim currentErr As New ErrorObj()
        Dim newDevice As New Device()
        Dim message As String = ""
        newDevice.ConnectionType = drp_ConnectionType.Value
        ' Maps the direction display text to a stored code. Any other text leaves DeviceDirection
        ' unset.
        If drp_DeviceDiretion.Value = "In Device" Then
            newDevice.DeviceDirection = "in"
        ElseIf drp_DeviceDiretion.Value = "Out Device" Then
            newDevice.DeviceDirection = "out"
        ElseIf drp_DeviceDiretion.Value = "Alternate In/Out Device" Then
            newDevice.DeviceDirection = "altinout"
        ElseIf drp_DeviceDiretion.Value = "System Direction(In/Out) Device" Then
            newDevice.DeviceDirection = "inout"
        End If
        newDevice.DeviceFName = Trim(txt_DeviceFName.Text)
        newDevice.DeviceSName = Trim(txt_DeviceShortName.Text)
        ' For the short name "Mobile", the time zone is the dropdown value followed directly by
        ' the text box value, trimmed as one string.
        If newDevice.DeviceSName = "Mobile" Then
            newDevice.TimeZone = Trim(drp_MobileTimeZone.Value & txt_MobileTimeZone.Text)
        Else
            newDevice.TimeZone = Trim(txt_TimeZone.Text)
        End If
        newDevice.TimeOut = Trim(txt_TimeOut.Text)
        newDevice.C5 = txtCenterId.Text
        newDevice.C6 = txtUserName.Text
        newDevice.C7 = txtPassword.Text
        newDevice.DeviceLocation = CType(e.Record.Item("Location"), String)
        ' Only "Tcp/IP" keeps an IP address. Baud rate and COM port are stored blank for every
        ' connection type.
        If newDevice.ConnectionType = "Tcp/IP" Then
            newDevice.IpAddress = Trim(txt_IpAddress.Text)

            newDevice.BaudRate = ""
            newDevice.ComPort = ""
        Else
            newDevice.IpAddress = ""
            newDevice.BaudRate = ""
            newDevice.ComPort = ""
        End If
        newDevice.SerialNumber = Trim(txt_SerialNo.Text)

        newDevice.DeviceType = CType(e.Record.Item("ShiftType"), String)
        newDevice.DeviceId = Hdn_DeviceId.Value
        newDevice.CommKey = "0"
        newDevice.FaceDeviceType = drp_FaceDeviceType.Value
        newDevice.DeviceActivationCode = CType(e.Record.Item("DeviceActivationCode"), String)
        ' The hidden DeviceId converts to Integer: a nonzero value such as "12" means update, and
        ' "0" means add. A non-numeric value makes the conversion throw.
        isNew = newDevice.DeviceId

        Dim NewAuditLog As New AuditLogs()
        NewAuditLog.AuditLogType = "AdminAuditLogs"
        NewAuditLog.UserName = CType(Session("LoginUser"), User).Login
        ' The log is prepared here, while its operation and outcome are filled in below. It is
        ' written after the save on both success and failure.
        GenerateAuditLog(NewAuditLog)
        If isNew Then
            NewAuditLog.OperationType = "Update Device " & newDevice.DeviceSName
            Manage.DeviceManagement.UpdateDeviceById(newDevice, currentErr)
            message = "Updated"
        Else
            NewAuditLog.OperationType = "Add Device " & newDevice.DeviceSName
            Manage.DeviceManagement.AddDevice(isNew, newDevice, currentErr)
            message = "Added"
        End If
        If currentErr.Message = "" Then
            NewAuditLog.Description = "Success."
            e.Record.Item("Error") = "Device " & message & " Successfully"
        Else
            NewAuditLog.Description = "Failure."
            e.Record.Item("Error") = currentErr.Message
        End If
        Manage.AuditLogManagement.AddAuditLogDetails(NewAuditLog)
    End Sub

    ''' <summary>
    ''' Compares the record's Action against fixed names, runs the matching helper and writes either
    ''' a success text or the helper's error into the record. It returns True for a recognised
    ''' action; any other action returns False and leaves the record unchanged.
    ''' </summary>
    Public Function AddDeviceCommand(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs) As Boolean
        Dim UserId As String = ""
        Dim currentErr As New ErrorObj()
        If e.Record.Item("Action") = "ClearAdminPrivilege" Then
            ClearAdminPrivilege(currentErr)
            If currentErr.Message = "" Then
                e.Record.Item("Error") = "Command Added Successfully "
            Else
                e.Record.Item("Error") = currentErr.Message
            End If
            Return True
        ElseIf e.Record.Item("Action") = "ClearLogs" Then
            ' UserId is always empty on this path.
            ClearLogs(currentErr, UserId)
            If currentErr.Message = "" Then
                e.Record.Item("Error") = "Command Added Successfully "
            Else
                e.Record.Item("Error") = currentErr.Message
            End If
            Return True
        ElseIf e.Record.Item("Action") = "ResetTransactionStamp" Then
            ResetTranSactionStamp(currentErr)
            If currentErr.Message = "" Then
                e.Record.Item("Error") = "Command Added Successfully "
            Else
                e.Record.Item("Error") = currentErr.Message
            End If
            Return True
        ElseIf e.Record.Item("Action") = "ResetOpStamp" Then
            ResetOpStamp(currentErr)
            If currentErr.Message = "" Then
                e.Record.Item("Error") = "Command Added Successfully "
            Else
                e.Record.Item("Error") = currentErr.Message
            End If
            Return True
        ElseIf e.Record.Item("Action") = "Ip Address" Then
            ChangeIpAddress(currentErr)
            If currentErr.Message = "" Then
                e.Record.Item("Error") = "Command Added Successfully "
            Else
                e.Record.Item("Error") = currentErr.Message
            End If
            Return True
        ElseIf e.Record.Item("Action") = "WebServerPort" Then
            ChangeWebServerPort(currentErr)
            If currentErr.Message = "" Then
                e.Record.Item("Error") = "Command Added Successfully "
            Else
                e.Record.Item("Error") = currentErr.Message
            End If
            Return True
        ElseIf e.Record.Item("Action") = "WebServerIP" Then
            ChangeWebServerIP(currentErr)
            If currentErr.Message = "" Then
                e.Record.Item("Error") = "Command Added Successfully "
            Else
                e.Record.Item("Error") = currentErr.Message
            End If
            Return True
        ElseIf e.Record.Item("Action") = "Card Key" Then
            ChangeCardKey(currentErr)
            If currentErr.Message = "" Then
                e.Record.Item("Error") = "Command Added Successfully "
            Else
                e.Record.Item("Error") = currentErr.Message
            End If
            Return True
        ElseIf e.Record.Item("Action") = "SubNetMask" Then
            ChangeSubNetMask(currentErr)
            If currentErr.Message = "" Then
                e.Record.Item("Error") = "Command Added Successfully "
            Else
                e.Record.Item("Error") = currentErr.Message
            End If
            Return True
        ElseIf e.Record.Item("Action") = "GateWay" Then
            ChangeGateWay(currentErr)
            If currentErr.Message = "" Then
                e.Record.Item("Error") = "Command Added Successfully "
            Else
                e.Record.Item("Error") = currentErr.Message
            End If
            Return True
        ElseIf e.Record.Item("Action") = "RestartDevice" Then
            RestartDevice(currentErr)
            If currentErr.Message = "" Then
                e.Record.Item("Error") = "Command Added Successfully "
            Else
                e.Record.Item("Error") = currentErr.Message
            End If
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Acts only when the grid has a SelectedRecords collection; the helper's outcome is then shown
    ''' through ShowMessage.
    ''' </summary>
    Public Sub btn_ClearAdminPrivilege_onserverclick(ByVal sender As Object, ByVal e As System.EventArgs)
        If grid_Devices.SelectedRecords Is Nothing = False Then
            Dim currentErr As New ErrorObj()
            ClearAdminPrivilege(currentErr)
            ShowMessage(currentErr)
        End If
    End Sub

    ''' <summary>
    ''' Passes an empty user id to ClearLogs, the same as the grid-command path.
    ''' </summary>
    Public Sub btn_ClearLogsFromDevice_onserverclick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Userid As String = ""
        If grid_Devices.SelectedRecords Is Nothing = False Then
            Dim currentErr As New ErrorObj()
            ClearLogs(currentErr, Userid)
            ShowMessage(currentErr)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same selected-records guard and message reporting as the other command buttons.
    ''' </summary>
    Public Sub btn_ResetTransactionStamp_onserverclick(ByVal sender As Object, ByVal e As System.EventArgs)
        If grid_Devices.SelectedRecords Is Nothing = False Then
            Dim currentErr As New ErrorObj()
            ResetTranSactionStamp(currentErr)
            ShowMessage(currentErr)
        End If
    End Sub

#End Region

End Class
