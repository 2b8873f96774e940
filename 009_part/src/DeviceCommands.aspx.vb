Imports System.Data
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Manage.DeviceManagement
Imports eTimeTrackLiteLibrary.Data.Common

Partial Class Manage_DeviceCommands
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Lists device commands filtered by device and date range and lets a permitted user delete
    ''' them one at a time or in bulk. Each request first passes guards. A path without "Default"
    ''' needs a referring URL, the session and cookie "AuthToken" values must match, and a
    ''' "LoginUser" must be in session; otherwise the user is sent to logout or the parent window
    ''' goes to the default page. On first load the page checks the "DeviceManagement" permission,
    ''' fills the device list and sets both date dropdowns to today. That has to happen before
    ''' PopulateDatagrid, which reads their selected items and runs on every request. Deletions call
    ''' DeleteDeviceCommandById, and results are shown as a browser alert through ShowMessage.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Request.FilePath.Contains("Default") Then
            Dim UrlofPreviousPage As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                UrlofPreviousPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If UrlofPreviousPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If

        End If


        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub

        End If
        If Not Page.IsPostBack Then
            CheckPermission()
            LoadDevice()

            LoadDateInToDateDrp()
            LoadDateInFromDateDrp()
        End If

        PopulateDatagrid()
    End Sub
    ''' <summary>
    ''' Redirects away unless the session user's permission list contains "DeviceManagement". Runs
    ''' only on the first load.
    ''' </summary>
    Sub CheckPermission()
        Dim User As User = Session("LoginUser")
        Dim FlagPermission As Boolean = User.PermissionNameList.Contains("DeviceManagement")
        If FlagPermission = False Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Grid delete handler. The id comes from the hidden field Hdn_DeviceCommandId, not from the
    ''' event record. The outcome text is written to the record's "Error" field rather than shown as
    ''' an alert.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim DK_ObjErr As New ErrorObj

        Dim DK_DeviceCommandId As Integer
        DK_DeviceCommandId = Me.Hdn_DeviceCommandId.Value

        DeleteDeviceCommandById(DK_DeviceCommandId, DK_ObjErr)
        If Not DK_ObjErr.Message = "" Then
            e.Record("Error") = DK_ObjErr.Message

        Else
            e.Record("Error") = "Device Command Deleted Successfully. "

        End If
    End Sub
    Private Sub LoadDateInToDateDrp()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Me.Drp_ToDateYYYY, Me.Drp_ToDateMM, Me.Drp_ToDateDD)
        ' Day, month and year are each selected as their numeric value, which must match an item
        ' LoadCalender added, such as "7" for the seventh day.
        Me.Drp_ToDateDD.SelectedValue = Now.Date.Day
        Me.Drp_ToDateMM.SelectedValue = Now.Date.Month
        Me.Drp_ToDateYYYY.SelectedValue = Now.Date.Year
    End Sub

    Private Sub LoadDateInFromDateDrp()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Me.Drp_FromDateYYYY, Me.Drp_FromDateMM, Me.Drp_FromDateDD)
        ' Any failure to select today's values is swallowed, so the From dropdowns keep
        ' LoadCalender's defaults.
        Try


            Me.Drp_FromDateMM.SelectedValue = Now.Date.Month
            Me.Drp_FromDateDD.SelectedValue = Now.Date.Day
            Me.Drp_FromDateYYYY.SelectedValue = Now.Date.Year
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PopulateDatagrid()

        Dim WhereClause As String = ""
        Dim DK_DataView As New DataView
        Dim DK_ObjErr As New ErrorObj
        ' Despite its name, this is the end of the range and is built from the To dropdowns as
        ' year-month-day text.
        Dim FromDateFromControl As String = Me.Drp_ToDateYYYY.SelectedItem.Value & "-" & Me.Drp_ToDateMM.SelectedItem.Value & "-" & Me.Drp_ToDateDD.SelectedItem.Value
        Dim FromDate As String = Me.Drp_FromDateYYYY.SelectedItem.Value & "-" & Me.Drp_FromDateMM.SelectedItem.Value & "-" & Me.Drp_FromDateDD.SelectedItem.Value
        Try
            ' A start date later than the end date returns without rebinding, so the grid keeps
            ' whatever it last showed. Text that CDate cannot parse lands in the Catch instead.
            If CDate(FromDate) > CDate(FromDateFromControl) Then


                Exit Sub
            End If
        Catch ex As Exception
            ShowMessage("Invalid Date. ")
            Exit Sub
        End Try

        WhereClause = ""

        ' The "All" entry has id 0 and becomes "DeviceId>0", which matches every device.
        If Me.drp_Devices.SelectedValue <> "" AndAlso CType(Me.drp_Devices.SelectedValue, Double) = 0 Then
            WhereClause = " DeviceId>0"
        Else
            Dim DeviceIdText As String = "0"
            If Me.drp_Devices.SelectedValue <> "" Then
                ' Going through Double then CLng with the invariant culture turns a selected "5"
                ' into "DeviceId=5", so the clause always gets a plain whole number.
                DeviceIdText = CLng(CType(Me.drp_Devices.SelectedValue, Double)).ToString(System.Globalization.CultureInfo.InvariantCulture)
            End If
            WhereClause = " DeviceId=" & DeviceIdText


        End If
        ' The dates are wrapped in # literals and cover the start day from midnight to the end day
        ' at 23:59:59, so both end days are included.
        WhereClause = WhereClause & " and CreationDate>=#" & CDate(FromDate).ToString("yyyy-MM-dd 00:00:00") & "# And CreationDate<=#" & CDate(FromDateFromControl).ToString("yyyy-MM-dd 23:59:59") & "# "
        GetDeviceCommands(DK_DataView, WhereClause, DK_ObjErr)

        If Not DK_ObjErr.Message = "" Then
            ShowMessage(DK_ObjErr.Message)
        Else
            Me.Dg_DeviceCommands.DataSource = DK_DataView
            Me.Dg_DeviceCommands.DataBind()


        End If
    End Sub

    Public Sub RebindGrid(sender As Object, e As EventArgs)

        PopulateDatagrid()

    End Sub
    ''' <summary>
    ''' Adds an "All" entry with id 0 ahead of the device names, but only when at least one device
    ''' is returned. On error or an empty list the dropdown is left unbound, and PopulateDatagrid
    ''' then falls back to "DeviceId=0".
    ''' </summary>
    Private Sub LoadDevice()

        Dim DK_ObjErr As New ErrorObj
        Dim DK_ArrayList As New ArrayList

        GetDeviceNamesList(DK_ArrayList, DK_ObjErr)

        If Not DK_ObjErr.Message = "" Then
            'do nothing 
        Else
            If (DK_ArrayList.Count > 0) Then
                Dim RL As New RecordList
                RL.Id = 0
                RL.Name = "All"
                DK_ArrayList.Insert(0, RL)
                Me.drp_Devices.DataSource = DK_ArrayList
                Me.drp_Devices.DataValueField = "Id"
                Me.drp_Devices.DataTextField = "Name"
                Me.drp_Devices.DataBind()

            End If

        End If

    End Sub

    Protected Sub btn_SelectedRecord_Click(sender As Object, e As EventArgs) Handles btn_SelectedRecord.Click

        If Not Me.Dg_DeviceCommands.SelectedRecords Is Nothing Then
            Dim DeleteErrMsg As String = ""
            ' Each selected record is deleted separately with its own error object. Only the last
            ' failing message is kept for the alert.
            For Each SelectedRecord As Hashtable In Me.Dg_DeviceCommands.SelectedRecords
                Dim DeviceCmdId As Integer = SelectedRecord("DeviceCommandId")
                Dim DK_ObjErr As ErrorObj = New ErrorObj()
                DeleteDeviceCommandById(DeviceCmdId, DK_ObjErr)
                If Not DK_ObjErr.Message = "" Then
                    DeleteErrMsg = DK_ObjErr.Message
                End If
            Next
            Me.Dg_DeviceCommands.SelectedRecords.Clear()
            ' The selection is cleared before the grid is rebuilt, so deleted rows are not left
            ' selected.
            Me.Dg_DeviceCommands.SelectedRecords = Nothing

            If DeleteErrMsg = "" Then
                ShowMessage("Device Command Deleted Successfully. ")
            Else
                ShowMessage(DeleteErrMsg)
            End If
            PopulateDatagrid()
        Else

            ShowMessage("No Commands Selected. ")
        End If


    End Sub
    Public Sub ShowMessage(ByVal Msg As String)
        ' The message is JavaScript-string-encoded so quotes or line breaks in library error text
        ' cannot break the alert call.
        Dim JSalert = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        ' The fixed key "regJSval" means that only the first message registered in a request is
        ' emitted.
        Me.Page.RegisterStartupScript("regJSval", JSalert)

    End Sub
End Class
