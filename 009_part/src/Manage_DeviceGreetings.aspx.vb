' Manages greeting messages that are sent to attendance devices. On the first, non-postback load,
' the page checks the referrer, the auth token and the logged-in user, then fills the date and
' time pickers, the device list and the greetings grid. Grid events add, update or delete a
' greeting using the id held in the hidden field, and report every outcome, success included,
' through the record's "Error" field. The upload button passes the first selected personal
' greeting to the employee assignment page in the query string.
Imports eTimeTrackLiteLibrary.Data.Master
Imports System.Drawing

Partial Class Manage_DeviceGreetings
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Outside the default page, a request with no referrer is sent to logout. The referrer's
        ' last URL segment serves only as a presence check.
        If Not Request.FilePath.Contains("Default") Then
            Dim PrevPage As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                PrevPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If PrevPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token must equal the cookie token. If either one is missing or they differ,
        ' the user is logged out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Without a logged-in user, the script moves the parent window to the login page, so this
        ' page is expected to run inside a frame.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Loading only on the first request keeps the user's dropdown choices across
            ' postbacks.
            If Not IsPostBack Then
                LoadTimings()
                LoadDevice()
                PopulateDatagrid()
            End If
        End If
    End Sub

#Region "Populate"

    Private Sub LoadDevice()

        Dim arrDevices As ArrayList
        Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        arrDevices = New ArrayList
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceNamesList(arrDevices, err)
        ' If the lookup fails or returns no devices, the dropdown stays unbound and no message is
        ' shown.
        If Not err.Message = "" Then
        Else
            If arrDevices.Count > 0 Then
                drp_Device.DataSource = arrDevices
                ' Each list item must expose Id and Name properties for this binding to work.
                drp_Device.DataValueField = "Id"
                drp_Device.DataTextField = "Name"
                drp_Device.DataBind()
            End If
        End If

    End Sub

    Sub LoadTimings()

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_ToDateYear, drp_ToDatemonth, drp_ToDateday)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(msktxt_HHBeginTime, msktxt_mmBeginTime)

    End Sub

    Private Sub PopulateDatagrid()

        Dim dv As New DataView
        Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim Search As String
        ' The filter is passed as text to the library and selects every greeting with a positive
        ' id.
        Search = " DeviceGreetingId>0 "

        eTimeTrackLiteLibrary.Manage.DeviceGreetingManagement.GetDeviceGreetingDetails(dv, Search, err)
        If Not err.Message = "" Then
            ShowMessage(err.Message)
        Else
            Dg_DeviceGreeting.DataSource = dv
            Dg_DeviceGreeting.DataBind()
        End If

    End Sub

#End Region

#Region "Insert"
    ''' <summary>
    ''' Handles both add and update. A hidden id of zero creates a new greeting, and any other id
    ''' updates that record.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim Greeting As New DeviceGreeting
        ' A non-numeric hidden value throws here, before any of the validations below run.
        Greeting.DeviceGreetingId = CInt(Hdn_DeviceGreetingId.Value)
        Greeting.DeviceId = CInt(drp_Device.SelectedValue)
        Greeting.Content = txt_Content.Text
        ' Stores the visible text of the type. The upload button later compares that stored text
        ' with "Public".
        Greeting.GreetingType = drp_GreetingType.SelectedItem.Text

        Try
            ' The string is year-month-day, which every culture reads alike. Day 5, month 3 at
            ' 09:30 becomes "...-03-05 09:30". Impossible dates such as 31-2 throw and fall into the catch.
            Greeting.StartTime = CType(drp_ToDateYear.SelectedValue & "-" & drp_ToDatemonth.SelectedValue & "-" & drp_ToDateday.SelectedValue & " " & msktxt_HHBeginTime.SelectedValue & ":" & msktxt_mmBeginTime.SelectedValue, Date).ToString("yyyy-MM-dd HH:mm")
        Catch ex As Exception
            e.Record("Error") = "Please enter valid Start Time."
            Exit Sub
        End Try

        Try
            ' CInt rounds fractional input: "2.5" gives 2 and "3.5" gives 4. Non-numeric text
            ' throws and ends the insert with a message.
            Greeting.ValidMinutes = CInt(txt_ValidMins.Text)
        Catch ex As Exception
            e.Record("Error") = "Please enter Valid Minutes as a numeric value."
            Exit Sub
        End Try

        If Greeting.DeviceGreetingId = "0" Then
            eTimeTrackLiteLibrary.Manage.DeviceGreetingManagement.AddDeviceGreeting(Greeting, err)
            If Not err.Message = "" Then
                e.Record("Error") = err.Message
            Else
                ' Blue marks success; the text itself is returned through the grid record.
                Lbl_InvalidError.ForeColor = Drawing.Color.Blue
                e.Record("Error") = "Device Greeting Added Successfully. "
            End If
        Else
            eTimeTrackLiteLibrary.Manage.DeviceGreetingManagement.UpdateDeviceGreeting(Greeting, err)
            If Not err.Message = "" Then
                e.Record("Error") = err.Message
            Else
                Lbl_InvalidError.ForeColor = Drawing.Color.Blue
                e.Record("Error") = "Device Greeting Updated Successfully. "
            End If
        End If

    End Sub

#End Region

#Region "Rebind And Delete"

    ''' <summary>
    ''' Rebinds the grid from the database so its rows reflect the latest adds, updates and deletes.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub

    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' The id to delete comes from the hidden field, not from the grid record passed in.
        Dim DeviceGreetingId As Integer = CInt(Hdn_DeviceGreetingId.Value)
        eTimeTrackLiteLibrary.Manage.DeviceGreetingManagement.DeleteDeviceGreeting(DeviceGreetingId, err)

        If Not err.Message = "" Then
            e.Record("Error") = err.Message
        Else
            e.Record("Error") = "Device Greeting Deleted Successfully. "
        End If
    End Sub

#End Region

    Public Sub btn_UploadGreetingToEmployees_onserverclick(ByVal sender As Object, ByVal e As EventArgs)
        ' Only the first selected record is used, even when several rows are selected.
        If Not Dg_DeviceGreeting.SelectedRecords Is Nothing AndAlso Dg_DeviceGreeting.SelectedRecords.Count > 0 Then
            If (CType(Dg_DeviceGreeting.SelectedRecords(0), Hashtable).Item("GreetingType").ToString = "Public") Then
                ShowMessage("Only personal message can be assign to employees.")
            Else
                ' Content is URL-encoded because it is free text that may contain & or =. The
                ' other values are appended as they are.
                Dim Content As String = CType(Dg_DeviceGreeting.SelectedRecords(0), Hashtable).Item("Content")
                Dim ValidMinutes As String = CType(Dg_DeviceGreeting.SelectedRecords(0), Hashtable).Item("ValidMinutes")
                Dim StartTime As String = CType(Dg_DeviceGreeting.SelectedRecords(0), Hashtable).Item("StartTime")
                Dim DeviceId As Integer = CType(Dg_DeviceGreeting.SelectedRecords(0), Hashtable).Item("DeviceId")
                Dim ObjDevice As New eTimeTrackLiteLibrary.Data.Master.Device()
                ObjDevice.DeviceId = DeviceId
                Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                ' The device id is exchanged for its serial number, which is what the assignment
                ' page receives.
                eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceDetailsById(ObjDevice, err)
                Dim MessageUrl As String = "AssignGreetingToEmployees.aspx?Content=" + Server.UrlEncode(Content) + "&SerialNumber=" + ObjDevice.SerialNumber + "&ValidMinutes=" + ValidMinutes + "&StartTime=" + StartTime

                Response.Redirect(MessageUrl)
            End If
        End If
    End Sub
    Public Sub ShowMessage(ByVal Msg As String)
        ' Apostrophes are removed before encoding. The alert runs on page load, and the fixed key
        ' "regJSval" allows only one such alert per response.
        Msg = Msg.Replace("'", "")
        Dim ScriptStr As String
        ScriptStr = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        MyBase.Page.RegisterStartupScript("regJSval", ScriptStr)
    End Sub

End Class
