#Region "References..."
Imports System.Data
Imports System.Collections.Generic
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Manage
#End Region

Partial Class Manage_BlockUnBlockUsersFromDevice
    Inherits System.Web.UI.Page

#Region "Page_Load Function."
    ''' <summary>
    ''' Handlers run after Load, so the gate checks must pass first, and PopulateDatagrid runs on
    ''' every request, postbacks included, which rebinds Dg_Employees before btn_BlockUnblock_Click
    ''' reads SelectedRecords.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' Paths containing "Default" skip this check; any other request with no referrer, or an
        ' empty last referrer segment, goes to LogOut.aspx. A referrer ending in "/Employees.aspx"
        ' yields "Employees.aspx" and passes.
        If Not Me.Request.FilePath.Contains("Default") Then
            Dim currentpage As String
            currentpage = ""
            If Request.UrlReferrer IsNot Nothing Then
                currentpage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If currentpage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token must equal the AuthToken cookie value by case-sensitive String.Equals;
        ' a missing session entry or a missing cookie is handled the same as a mismatch.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If



        ' With no LoginUser, a script sends the parent window to Default.aspx and Return skips the
        ' rest of the load.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Return
        End If


        ' The same page serves both actions: the CommandType query value becomes the button
        ' caption here and is read again in ExecuteDeviceCommands_BlockUnBlockUser to choose the
        ' command. The status list is bound only on first load, so the posted selection survives
        ' later postbacks.
        If Not IsPostBack Then
            Dim CommandType As String = ""
            CommandType = Request.QueryString("CommandType").ToString()
            Me.btn_BlockUnblock.Text = CommandType + ""
            LoadStatus()
        End If
        PopulateDatagrid()

    End Sub
#End Region

#Region "LoadStatus Function"
    ''' <summary>
    ''' This Function is used to Load Status In Dropdown.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadStatus()
        ' Bound as plain strings, so each item's text and value are equal, and "Working" or
        ' "Resigned" is the exact value later placed in the Status filter.
        Dim str_Array As String()
        str_Array = {"All", "Working", "Resigned"}
        drp_FilterStatus.DataSource = str_Array
        drp_FilterStatus.DataBind()
    End Sub
#End Region

#Region "PopulateDatagrid Function..."


    ''' <summary>
    ''' PopulateDatagrid Function used to Populate Datagrid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateDatagrid()

        Dim FilterExpression As String
        Dim IsResigned As Boolean

        Dim DvEmp As New DataView
        Dim objError As New ErrorObj
        FilterExpression = ""

        ' Every filter starts with EmployeeId>0, and a Status clause is appended only when the
        ' choice is not "All". For example, choosing "Resigned" gives " EmployeeId>0  and
        ' Status='Resigned' ".
        FilterExpression = " EmployeeId>0 "

        If Not drp_FilterStatus.SelectedItem.Text = "All" Then
            FilterExpression = FilterExpression & " and Status='" + drp_FilterStatus.SelectedValue + "' "
        End If

        IsResigned = False

        ' The filter, the logged-in user's CompanyIdList and AccessInvisible, and the fixed False,
        ' "All" and " asc" arguments go to the library, and DvEmp is then bound to the grid.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeBioDetailsWithFilterExperession(DvEmp, CType(Session("LoginUser"), User).CompanyIdList, CType(Session("LoginUser"), User).AccessInvisible, FilterExpression, objError, IsResigned, "All", " asc")
        Dg_Employees.DataSource = DvEmp
        Dg_Employees.DataBind()


    End Sub
#End Region

#Region "btn_BlockUnblock_Click Function..."
    Protected Sub btn_BlockUnblock_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_BlockUnblock.Click


        Dim I As Integer = 0
        Dim TotalBlockUnblockCount As Integer = 0
        Dim FilterExpression As String
        FilterExpression = ""

        ' Selected EmployeeIds are joined with commas and the last comma is removed. For example,
        ' ids 5 and 9 give "5,9," then "5,9" then " EmployeeId in (5,9)". With no rows selected
        ' the string stays empty. UploadUsers then receives it.
        If Dg_Employees.SelectedRecords IsNot Nothing Then

            For Each items As Hashtable In Dg_Employees.SelectedRecords
                FilterExpression = FilterExpression & items("EmployeeId").ToString & ","
                TotalBlockUnblockCount += 1
            Next
            If FilterExpression <> "" Then
                FilterExpression = FilterExpression.Remove(FilterExpression.LastIndexOf(","))
                FilterExpression = " EmployeeId in (" + FilterExpression + ")"
            End If

            'BlockUnblock 
            UploadUsers(FilterExpression)
        End If
    End Sub

    Public Sub UploadUsers(ByVal FilterExpression As String)

        Dim DvEmp As New DataView
        Dim objError As New ErrorObj
        Dim I As Integer = 0
        Dim SelectedRowCount As Integer = 0
        Dim SuccessRowCount As Integer = 0
        Dim ErrorRowCount As Integer = 0
        Dim ExistRowCount As Integer = 0
        Dim InvalidDataRowCount As Integer = 0

        ' Each selected record is a Hashtable keyed by grid column name. Its EmployeeCodeInDevice
        ' and EmployeeName values are trimmed and sent as the device PIN and name, one user at a
        ' time.
        If Dg_Employees.SelectedRecords IsNot Nothing Then
            While (I < Dg_Employees.SelectedRecords.Count)

                Dim hstbl As Hashtable = CType(Dg_Employees.SelectedRecords(I), Hashtable)
                Dim UserPin As String = ""
                Dim EmpName As String = ""
                Dim EmpCode As String = ""
                Dim Branch As String = ""
                Dim Password As String = ""
                Dim DeviceManagement As String = "0"
                UserPin = CType(hstbl("EmployeeCodeInDevice"), String)
                EmpName = CType(hstbl("EmployeeName"), String)
                Dim indx As Integer = CType(hstbl("EmployeeId"), Integer)

                '.Trim removes Initial and trailing spaces.
                ExecuteDeviceCommands_BlockUnBlockUser(Trim(UserPin), Trim(EmpName))

                I = I + 1
            End While

            ' Shown once after all users are processed. ShowMessage uses a single script key, so a
            ' device error registered earlier in this request takes precedence.
            ShowMessage("Command Added Successfully.")

        End If

    End Sub


    Public Sub ExecuteDeviceCommands_BlockUnBlockUser(ByVal UserPin As String, ByVal UserName As String)

        Dim DeviceCommandTime As String
        Dim DeviceExpiryTime As String
        Dim ObjError As New ErrorObj

        Dim ObjDeviceCommand As New DeviceCommand()

        ' Tab, CR and LF delimit fields and commands in the text built below, so they become
        ' spaces. For example, a name "A<tab>B" becomes "A B" and cannot create an extra field.
        UserPin = ToDeviceField(UserPin)
        UserName = ToDeviceField(UserName)

        ' "Block" sets Grp=100, and any other CommandType value sets Grp=1. Fields are
        ' tab-separated and the text ends with a line feed.
        If Request.QueryString("CommandType").ToString = "Block" Then
            ObjDeviceCommand.Type = "Block User"
            ObjDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE USERINFO PIN=" + (UserPin) + vbTab + "Name=" + (UserName) + vbTab + "Grp=100" + vbLf
        Else
            ObjDeviceCommand.Type = "Un Block User"
            ObjDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE USERINFO PIN=" + (UserPin) + vbTab + "Name=" + (UserName) + vbTab + "Grp=1" + vbLf
        End If

        DeviceExpiryTime = "1900-01-01"
        ' Both times are passed as strings: a fixed expiry string and the current time in
        ' "yyyy-MM-dd HH:mm" form.
        DeviceCommandTime = Now.ToString("yyyy-MM-dd HH:mm")

        ' One copy of the command is queued for each serial number in the comma-separated
        ' SerialNumber query value. Empty entries, as in "SN1,,SN2" or a trailing comma, are
        ' skipped.
        For Each DeviceSNo As String In Request.QueryString("SerialNumber").Split(","c)

            If DeviceSNo <> "" Then
                ' The title combines type and PIN, for example "Block User 1001".
                ObjDeviceCommand.Title = ObjDeviceCommand.Type + " " + UserPin
                eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSNo, ObjDeviceCommand, DeviceCommandTime, DeviceExpiryTime, ObjError, 0, "")
                ' The first error stops queueing for the remaining devices of this user only. The
                ' next user in UploadUsers starts again with a new ErrorObj.
                If ObjError.Message <> "" Then
                    ShowMessage(ObjError.Message)
                    Exit For
                End If
            End If


        Next
    End Sub

    Private Function ToDeviceField(ByVal Value As String) As String
        ' A missing field becomes an empty string, so the concatenation above never receives
        ' Nothing.
        If Value Is Nothing Then
            Return ""
        End If
        Return Value.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

#End Region
#Region "ShowMessage Function."
    ''' <summary>
    ''' This function is used to show message through javascript alerts.
    ''' </summary>
    ''' <param name="Msg"></param>
    ''' <remarks></remarks>
    Public Sub ShowMessage(ByVal Msg As String)

        Dim jsString As String
        ' JavaScriptStringEncode escapes quotes and line breaks, so the message stays inside the
        ' alert string literal.
        jsString = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        ' Scripts are keyed by "regJSval", and only the first script registered under a key is
        ' emitted per request.
        Page.RegisterStartupScript("regJSval", jsString)

    End Sub
#End Region

#Region "drp_FilterStatus_SelectedIndexChanged Function..."
    Protected Sub drp_FilterStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drp_FilterStatus.SelectedIndexChanged
        ' Rebinds the grid with the newly selected status filter.
        PopulateDatagrid()
    End Sub

#End Region
End Class
