' Builds a page for choosing employees and biometric devices and queuing a "delete user" command
' for every chosen employee on every chosen device. Page_Load checks the referrer, the auth token
' and the logged-in user. On first load it fills the status and location filters and checks for
' the DeviceManagement permission. On every request it rebinds both grids from those filters. The
' delete button walks the selections, and ExecuteDeviceCommands_DeleteUser picks the command
' format by device type. It queues that command through Manage.DeviceManagement and repeats it for
' the slave devices when the device is a master.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities

Partial Class Manage_DeleteUsersFromMultipleDevice
    Inherits System.Web.UI.Page

#Region "Page Load Event"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any page whose path lacks "Default" must be reached from another page. Segments(Length -
        ' 1) is the last part of the referring URL, so a referrer ".../Manage/Devices.aspx" gives
        ' "Devices.aspx"; a missing referrer leaves "" and logs out.
        If (Request.FilePath.Contains("Default") = False) Then
            Dim myreferrer As String = ""
            If (Not (Request.UrlReferrer) Is Nothing) Then
                myreferrer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If (myreferrer = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token and the cookie token must both exist and match exactly.
        ' Response.Redirect(url) ends the response, so a mismatch stops the rest of the load.
        If Not (Session("AuthToken") Is Nothing) AndAlso Not (Request.Cookies("AuthToken") Is Nothing) Then
            If Not (Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' The page can sit inside a frame, so the script moves the parent window to the login
            ' page rather than redirecting this frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not IsPostBack Then
                LoadStatus()
                ' This must run before PopulateDeviceDatagrid, which reads
                ' drp_FilterLocation.Text; on a first load the inserted "All" item gives no
                ' location filter.
                LoadFilterLocation()
                CheckPermission()
            End If

            ' Both grids are requeried on every request, postbacks included, so they always
            ' reflect the current filter values.
            PopulateDatagrid()
            PopulateDeviceDatagrid()
        End If
    End Sub

    Private Sub LoadStatus()
        Dim strStatus() As String = {"All", "Working", "Resigned"}
        drp_FilterStatus.DataSource = strStatus
        drp_FilterStatus.DataBind()
    End Sub

#End Region

#Region "User Defined Functions"
    Public Sub CheckPermission()
        ' Assumes Session("LoginUser") holds a User, which Page_Load has already checked for
        ' Nothing.
        Dim TempUser As eTimeTrackLiteLibrary.Data.Admin.User = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)
        Dim PermissionNameList As ArrayList = TempUser.PermissionNameList

        If Not PermissionNameList.Contains("DeviceManagement") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Builds a DataView filter and has EmployeeManagement fill the employee grid from the
    ''' companies and visibility rights of the logged-in user.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim objDataView As New DataView()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim bIsBioDetailReq As Boolean

        Dim strFilterExpression As String = ""

        strFilterExpression = ""
        strFilterExpression = " EmployeeId>0 "

        If drp_FilterStatus.SelectedItem.Text <> "All" Then
            ' Single quotes are doubled for the filter syntax. Choosing "Working" gives "
            ' EmployeeId>0  and Status='Working' ".
            strFilterExpression = strFilterExpression + " and Status='" + drp_FilterStatus.SelectedValue.Replace("'", "''") & "' "
        End If

        bIsBioDetailReq = False
        Manage.EmployeeManagement.GetEmployeeBioDetailsWithFilterExperession(objDataView, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, strFilterExpression, objError, bIsBioDetailReq, "All", " asc")

        ' These renames set the column names the grid binds to. A missing column makes the Columns
        ' indexer return Nothing, and the rename then throws.
        objDataView.Table.Columns("PALMCOUNT").ColumnName = "PalmCount"
        objDataView.Table.Columns("FACECOUNT").ColumnName = "FaceCount"
        objDataView.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
        objDataView.Table.Columns("DESIGNATION").ColumnName = "Designation"

        Dg_Employees.DataSource = objDataView
        Dg_Employees.DataBind()

    End Sub

    ''' <summary>
    ''' Filters devices by location, unless "All" is chosen, and always by FaceDeviceType. Location
    ''' "Gate 1" with type "X" gives " DeviceLocation='Gate 1' AND FaceDeviceType='X'".
    ''' </summary>
    Public Sub PopulateDeviceDatagrid()
        Dim objDataView As New DataView()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim strFilterExpression As String

        strFilterExpression = ""

        If drp_FilterLocation.Text <> "All" Then
            strFilterExpression = " DeviceLocation='" + drp_FilterLocation.Text.Replace("'", "''") + "'"
            strFilterExpression = strFilterExpression + " AND FaceDeviceType='" + drp_FilterDeviceType.Text.Replace("'", "''") + "'"
        Else
            strFilterExpression = " FaceDeviceType='" + drp_FilterDeviceType.Text.Replace("'", "''") + "'"
        End If

        Manage.DeviceManagement.GetDeviceDetails(objDataView, objError, "DeviceSName", strFilterExpression)

        ' A null Table means no data came back, so nothing is renamed or bound and the grid keeps
        ' its previous rows.
        If (objDataView.Table Is Nothing) Then
        Else
            objDataView.Table.Columns("LASTPING").ColumnName = "LastPing"
            objDataView.Table.Columns("DEVICEID").ColumnName = "DeviceId"

            ' The grid is bound only when the lookup reported no error message.
            If objError.Message = "" Then
                grid_Devices.DataSource = objDataView
                grid_Devices.DataBind()
            End If
        End If

    End Sub

    Public Sub LoadFilterLocation()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arlList As New ArrayList
        Dim myenumerator As IEnumerator
        Manage.DeviceManagement.GetLocationlist(arlList, objError)

        ' "All" goes first and the locations follow in list order; on an error the dropdown is
        ' left unchanged.
        If objError.Message = "" Then
            drp_FilterLocation.Items.Insert(0, "All")
            myenumerator = arlList.GetEnumerator()
            Dim strLocation As String

            While (myenumerator.MoveNext())
                strLocation = CType(myenumerator.Current, String)
                drp_FilterLocation.Items.Add(strLocation)
            End While
        End If

    End Sub

    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Requeries only the device grid with the current location and device type filters.
        PopulateDeviceDatagrid()
    End Sub

    Protected Sub btn_Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Delete.Click
        Dim intSuccess As Integer = 0
        Dim rowCounter As Integer = 0
        Dim EmpCode As String = ""

        If Dg_Employees.SelectedRecords IsNot Nothing Then
            Dim drCurrent As Hashtable

            ' Joins the selected EmployeeIds into a list: rows 3 and 7 give "3,7,", trimmed below
            ' to "3,7" and wrapped as " EmployeeId in (3,7)".
            For Each drCurrent In Dg_Employees.SelectedRecords
                EmpCode = EmpCode & drCurrent("EmployeeId").ToString & ","
                rowCounter = rowCounter + 1
            Next

            If EmpCode <> "" Then
                EmpCode = EmpCode.Remove(EmpCode.LastIndexOf(","))
                EmpCode = " EmployeeId in (" + EmpCode & ")"
            End If

            ' DeleteUsers reads the grid selections itself to find the employees and devices.
            DeleteUsers(EmpCode)
        End If
        ' rowCounter stays 0 when there are no selected records at all or the selection is empty,
        ' so either case shows the prompt.
        If rowCounter = 0 Then
            ShowMessage("Please select any employee to delete")
        End If
    End Sub

    Public Sub DeleteUsers(ByVal FilterExpression As String)
        Dim objDataView As New DataView
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' variable for employee loop 
        Dim CountForEmployeeLoop As Integer = 0

        ' variable for device loop
        Dim CountForDeviceLoop As Integer = 0


        ' variable for Fingerprint loop 
        Dim CountFingeprint As Integer = 0
        Dim CounterForDeviceWithFingerprint As Integer = 0
        Dim CountCard As Integer = 0
        Dim CounterForDeviceWithCard As Integer = 0

        Dim CounterForSelectedDevice As Integer = 0

        Dim EmployeeName As String
        Dim EmployeeCodeInDevice As String
        Dim EmployeeDeviceGroup As String
        Dim EmployeeDevicePassword As String
        Dim EmployeeCard As String
        Dim EmployeeId As Integer
        Dim DevicePassword As String


        ' Each selected employee is paired with each selected device, so 2 employees and 3 devices
        ' queue 6 commands and leave CounterForSelectedDevice at 6.
        If Dg_Employees.SelectedRecords IsNot Nothing Then
            Dim drCurrent_Employees As Hashtable
            'Get each employee
            For CountForEmployeeLoop = 0 To Dg_Employees.SelectedRecords.Count - 1
                drCurrent_Employees = CType(Dg_Employees.SelectedRecords(CountForEmployeeLoop), Hashtable)

                EmployeeName = ""
                EmployeeDeviceGroup = ""
                EmployeeCodeInDevice = ""
                EmployeeDevicePassword = ""
                EmployeeCard = ""
                DevicePassword = "0"

                ' Only EmployeeCodeInDevice reaches the delete command, trimmed of spaces. The
                ' other fields are read from the selected row but not sent.
                EmployeeCodeInDevice = CStr(drCurrent_Employees("EmployeeCodeInDevice"))
                EmployeeName = CStr(drCurrent_Employees("EmployeeName"))
                EmployeeDevicePassword = CStr(drCurrent_Employees("DevicePassword"))
                EmployeeDeviceGroup = CStr(drCurrent_Employees("EmployeeDeviceGroup"))
                EmployeeCard = CStr(drCurrent_Employees("EmployeeRFIDNumber"))
                EmployeeId = CInt(drCurrent_Employees("EmployeeId"))

                If grid_Devices.SelectedRecords IsNot Nothing Then
                    Dim drCurrent_Devices As Hashtable

                    'get each device from devices grid
                    Dim SerialNumber As String = ""
                    Dim MasterId As String = ""
                    Dim DeviceId As String = ""
                    Dim FaceDeviceType As String = ""

                    For Each drCurrent_Devices In grid_Devices.SelectedRecords
                        SerialNumber = drCurrent_Devices("SerialNumber").ToString
                        MasterId = drCurrent_Devices("MasterId").ToString
                        DeviceId = drCurrent_Devices("DeviceId").ToString
                        FaceDeviceType = drCurrent_Devices("FaceDeviceType").ToString

                        ''*****************************Delete User Code ***************
                        ExecuteDeviceCommands_DeleteUser(Trim(EmployeeCodeInDevice), SerialNumber, MasterId, DeviceId, FaceDeviceType)
                        CounterForSelectedDevice = CounterForSelectedDevice + 1
                    Next
                End If

            Next

            ' A zero count means no device was selected, or the device selection was missing, for
            ' every employee.
            If (CounterForSelectedDevice = 0) Then
                ShowMessage("Please select any device to delete")
            Else
                ShowMessage("Command Added Successfully.")
            End If
        End If
    End Sub

    Public Sub ShowMessage(ByVal Msg As String)
        Dim scriptstring As String
        ' JavaScriptStringEncode escapes quotes and line breaks so the message cannot end the
        ' alert string early.
        scriptstring = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        ' Startup scripts are keyed by name, and a second registration with "regJSval" in the same
        ' request is ignored. The first message queued in a request is therefore the only one
        ' shown, for example an AddDeviceCommand error ahead of "Command Added Successfully.".
        Page.RegisterStartupScript("regJSval", scriptstring)
    End Sub

    ''' <summary>
    ''' Builds a tab-separated "DATA USER" command line ending in a line feed and queues it for one
    ''' device serial number. Nothing is queued when SerialNumber is empty.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUser(ByVal UserPin As String, ByVal UserName As String, ByVal Privilege As String, ByVal Password As String, ByVal Card As String, ByVal UserGroup As String, ByVal SerialNumber As String)

        Dim clienttimestamp As String
        Dim servertimestamp As String
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DeviceCommandDetails As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim ConvertedCardToHexa As String = ""
        ' A non-empty card containing at least one ASCII letter or digit is sent unchanged. Any
        ' other non-empty value goes through CInt and CommonFunctions.ConvertToHex, and an empty
        ' card sends "Card=" with no value.
        If Card <> "" Then
            If (System.Text.RegularExpressions.Regex.IsMatch(Card, "[a-zA-Z0-9]")) Then
                ConvertedCardToHexa = Card
            Else
                CommonFunctions.ConvertToHex(CInt(Card), ConvertedCardToHexa)
            End If

        End If
        DeviceCommandDetails.DeviceCommand = "C:UniqueId:DATA USER PIN=" + UserPin + vbTab + "Name=" + UserName + vbTab + "Pri=" + Privilege + vbTab + "Passwd=" + Password + vbTab + "Card=" + ConvertedCardToHexa + vbTab + "Grp=" + UserGroup + vbLf
        DeviceCommandDetails.Type = "Add User"
        ' The server timestamp is a fixed "1900-01-01", and the client timestamp is the local time
        ' to the minute, such as "2024-03-05 14:07".
        servertimestamp = "1900-01-01"
        clienttimestamp = Now.ToString("yyyy-MM-dd HH:mm")
        If (SerialNumber <> "") Then
            DeviceCommandDetails.Title = DeviceCommandDetails.Type + " " + UserPin
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, DeviceCommandDetails, clienttimestamp, servertimestamp, objError, 0, "")
            If objError.Message <> "" Then
                ShowMessage(objError.Message)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Queues one fingerprint template for one finger of one user as a "DATA FP" line. The title
    ''' names both the PIN and the FID, so commands for different fingers stay apart.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserFingerPrint(ByVal UserPin As String, ByVal FID As String, ByVal FingerPrint As String, ByVal SerialNumber As String)
        Dim clienttimestamp As String
        Dim servertimestamp As String

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DeviceCommandDetails As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        DeviceCommandDetails.DeviceCommand = "C:UniqueId:DATA FP PIN=" + UserPin + vbTab + "FID=" + FID + vbTab + "TMP=" + FingerPrint + vbLf
        DeviceCommandDetails.Type = "Add User Fingerprint"
        servertimestamp = "1900-01-01"
        clienttimestamp = Now.ToString("yyyy-MM-dd HH:mm")
        If (SerialNumber <> "") Then
            DeviceCommandDetails.Title = "Add User " + UserPin + " Fingerprint " + FID
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, DeviceCommandDetails, clienttimestamp, servertimestamp, objError, 0, "")
            If objError.Message <> "" Then
                ShowMessage(objError.Message)
            End If
        End If
    End Sub

    Public Sub ExecuteDeviceCommands_DeleteUser(ByVal UserPin As String, ByVal SerialNumber As String, ByVal MasterId As String, DeviceId As String, FaceDeviceType As String)
        Dim clienttimestamp As String
        Dim servertimestamp As String


        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DeviceCommandDetails As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand

        ' "MUAI" devices get the PIN passed through CommonFunctions.Base64Encode plus ";", with
        ' type "DELUSER". Every other device type gets a "DATA DEL_USER PIN=..." line.
        If FaceDeviceType = "MUAI" Then
            DeviceCommandDetails.DeviceCommand = CommonFunctions.Base64Encode(UserPin) & ";"
            DeviceCommandDetails.Type = "DELUSER"
            DeviceCommandDetails.Title = "Delete User"
            DeviceCommandDetails.Title = DeviceCommandDetails.Title + " " + UserPin
        Else
            DeviceCommandDetails.DeviceCommand = "C:UniqueId:DATA DEL_USER PIN=" + UserPin + vbLf
            DeviceCommandDetails.Type = "Delete User"
            DeviceCommandDetails.Title = DeviceCommandDetails.Type + " " + UserPin
        End If


        servertimestamp = "1900-01-01"
        clienttimestamp = Now.ToString("yyyy-MM-dd HH:mm")
        ' An empty serial number queues nothing and also skips the slave lookup below.
        If (SerialNumber <> "") Then
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, DeviceCommandDetails, clienttimestamp, servertimestamp, objError, 0, "")
            If objError.Message <> "" Then
                ShowMessage(objError.Message)
            Else
                ' A MasterId of "1" sends the same command object to every slave device listed for
                ' this DeviceId. This happens only after the master's own command was queued
                ' without error.
                If (MasterId = "1") Then
                    Dim ObjSlaveDeviceList As New DataView
                    objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    Dim FilterExpression As String = ""
                    Manage.DeviceManagement.GetSlaveDeviceListByMaster(ObjSlaveDeviceList, DeviceId, objError)
                    Dim drvSlave As DataRowView
                    Dim CurrentSerialNumber As String
                    ' Errors from the slave commands are not shown to the user.
                    For Each drvSlave In ObjSlaveDeviceList
                        CurrentSerialNumber = CStr(drvSlave("SerialNumber"))
                        Manage.DeviceManagement.AddDeviceCommand(CurrentSerialNumber, DeviceCommandDetails, clienttimestamp, servertimestamp, objError, 0, "")
                    Next
                End If
            End If
        End If
    End Sub
#End Region

#Region "Other Events"

    Protected Sub drp_FilterStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FilterStatus.SelectedIndexChanged
        ' Rebinds the employee grid for the newly chosen status.
        PopulateDatagrid()
    End Sub
#End Region

End Class
