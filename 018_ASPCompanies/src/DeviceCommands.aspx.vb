Imports System
Imports System.Data
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Admin

Partial Class Manage_DeviceCommands
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' After the same referrer and token checks, the permission check, device list and date
        ' dropdowns are set up on the first load only. PopulateDatagrid runs on every load, so
        ' postbacks query again with the current dropdown selections.
        If Request.FilePath.Contains("Default") = False Then
            Dim rUrl As String = ""
            If (Request.UrlReferrer IsNot Nothing) Then
                rUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If rUrl = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) = False Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            If Not IsPostBack Then
                ' The permission check runs first so a redirect happens before any loading, and
                ' the dropdowns must be filled before PopulateDatagrid reads their SelectedItem.
                CheckPermission()
                LoadDevice()
                LoadDateInToDateDrp()
                LoadDateInFromDateDrp()

            End If
            PopulateDatagrid()
        End If
    End Sub
    Sub CheckPermission()
        ' The user's PermissionNameList must contain "DeviceManagement"; otherwise the user is
        ' redirected.
        If (DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("DeviceManagement") = False) Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    'Deletes the record.
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        ' The id comes from the hidden field Hdn_DeviceCommandId, not from e.Record, and CType
        ' fails if that value is not an integer; the result is reported through the record's
        ' "Error" field.
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DeviceId As Integer
        DeviceId = CType(Hdn_DeviceCommandId.Value, Integer)
        eTimeTrackLiteLibrary.Manage.DeviceManagement.DeleteDeviceCommandById(DeviceId, ErrorObj)
        If ErrorObj.Message <> "" Then
            e.Record("Error") = ErrorObj.Message
        Else
            e.Record("Error") = "Device Command Deleted Successfully. "
        End If
    End Sub
    Private Sub LoadDateInToDateDrp()

        CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
        ' Selecting today needs the loaded items to hold matching values such as "5" for the
        ' fifth. Failures here are not caught, while the From-date version swallows them and keeps
        ' its default selection.
        Drp_ToDateDD.SelectedValue = Now.Date.Day
        Drp_ToDateMM.SelectedValue = Now.Date.Month
        Drp_ToDateYYYY.SelectedValue = Now.Date.Year

    End Sub

    Private Sub LoadDateInFromDateDrp()
        CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
        Try

            Drp_FromDateMM.SelectedValue = Now.Date.Month
            Drp_FromDateDD.SelectedValue = Now.Date.Day
            Drp_FromDateYYYY.SelectedValue = Now.Date.Year

        Catch ex As Exception

        End Try

    End Sub
    Private Sub PopulateDatagrid()
        Dim FromDate As String
        Dim ToDate As String
        Dim DataView As New DataView

        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' The date text joins the three selected values as year-month-day. An impossible day, such
        ' as 30 in month 2, makes the Date conversion below fail, and the method exits without
        ' querying.
        ToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value

        FromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
        Try

            ' If From is later than To, the method exits without querying.
            If CType(FromDate, Date) > CType(ToDate, Date) Then
                Exit Sub
            End If

        Catch ex As Exception
            Exit Sub
        End Try

        Dim wherecon As String = ""

        ' An empty value or the "All" entry (0) matches every device with DeviceId>0; any other
        ' value filters on that one id.
        If drp_Devices.SelectedValue = "" OrElse CType(drp_Devices.SelectedValue, Double) = 0 Then
            wherecon = " DeviceId>0"
        Else
            wherecon = (" DeviceId=" & drp_Devices.SelectedValue)

        End If
        ' The range covers whole days, from 00:00:00 on From to 23:59:59 on To, written as
        ' #-delimited date literals; From equal to To gives that single day.
        wherecon = wherecon & " and CreationDate>=#" & CType(FromDate, Date).ToString("yyyy-MM-dd 00:00:00") & "# And CreationDate<=#" & (CType(ToDate, Date).ToString("yyyy-MM-dd 23:59:59") & "# ")
        'Populating a DataTable from database.
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceCommands(DataView, wherecon, ErrorObj)

        'Assign DataTable as DataSource.
        If ErrorObj.Message <> "" Then
            ShowMessage(ErrorObj.Message)
        Else
            Dg_DeviceCommands.DataSource = DataView
            'Bind DataBind
            Dg_DeviceCommands.DataBind()
        End If
    End Sub
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Queries again with the current dropdown values.
        PopulateDatagrid()
    End Sub
    Private Sub LoadDevice()

        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim DeviceNamesList As New ArrayList()

        'Populating list from database.
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceNamesList(DeviceNamesList, ErrorObj)

        ' The "All" entry with Id 0 is added only when devices exist; with an empty list the
        ' dropdown stays unbound, its SelectedValue is "", and PopulateDatagrid treats that as all
        ' devices.
        If ErrorObj.Message <> "" Then
            ShowMessage(ErrorObj.Message)
        ElseIf (DeviceNamesList.Count > 0) Then
            Dim RecordList As New eTimeTrackLiteLibrary.Data.Common.RecordList
            RecordList.Id = 0
            RecordList.Name = ("All")
            DeviceNamesList.Insert(0, RecordList)
            drp_Devices.DataSource = DeviceNamesList
            drp_Devices.DataValueField = "Id"
            drp_Devices.DataTextField = "Name"
            drp_Devices.DataBind()

        End If
    End Sub

    Protected Sub btn_SelectedRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SelectedRecord.Click
        ' Each selected command is deleted on its own by DeviceCommandId. A failure does not stop
        ' the loop, and only the last error message is kept.
        If Not Dg_DeviceCommands.SelectedRecords Is Nothing Then
            Dim commandId As Integer
            Dim record As Hashtable
            Dim ErrMsg As String = ""
            For Each record In Dg_DeviceCommands.SelectedRecords
                commandId = Convert.ToInt32(record("DeviceCommandId"))
                Dim oError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                eTimeTrackLiteLibrary.Manage.DeviceManagement.DeleteDeviceCommandById(commandId, oError)
                If oError.Message <> "" Then
                    ErrMsg = oError.Message
                End If
            Next
            ' The selection is cleared so that deleted rows do not stay selected when the grid is
            ' queried again below.
            Dg_DeviceCommands.SelectedRecords.Clear()
            Dg_DeviceCommands.SelectedRecords = Nothing
            If ErrMsg <> "" Then
                ShowMessage(ErrMsg)
            Else
                ShowMessage("Device Command Deleted Successfully. ")
            End If
            PopulateDatagrid()
        Else
            ShowMessage("No Commands Selected. ")
        End If
    End Sub

    'Display Message to User.
    Sub ShowMessage(ByVal Msg As String)
        ' Because the registration key is fixed, only the first message registered in a request is
        ' emitted.
        Dim JavaScript As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        Page.RegisterStartupScript("regJSval", JavaScript)
    End Sub

End Class
