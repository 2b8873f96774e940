Imports eTimeTrackLiteLibrary
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Collections

Partial Class Manage_CanteenTimings
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Requests whose path does not contain "Default" must carry a referrer. Otherwise the user
        ' is logged out. The last URL segment stands in for the previous page, so a referrer of
        ' "/app/Menu.aspx" gives "Menu.aspx".
        If Not Request.FilePath.Contains("Default") Then
            Dim sPrevPage As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                sPrevPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If sPrevPage = "" Then Response.Redirect("~/LogOut.aspx")
        End If

        ' The session token and the cookie token must both be present and must be equal. If either
        ' is missing or they differ, the request goes to LogOut.aspx before any data is loaded.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then Response.Redirect("~/LogOut.aspx")
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' Without a logged-in user, a script sends the parent window to Default.aspx.
            ' Processing continues, but nothing is loaded or bound.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()
            ' On the first request the item dropdown, the hour and minute dropdowns and the grid
            ' are filled here. Postbacks skip this block, and the grid is refreshed through
            ' RebindGrid instead.
            If Not Page.IsPostBack Then
                LoadItems()
                LoadTimings()
                PopulateDatagrid()
            End If
        End If
    End Sub

    'Desc: Loads Items drop down list
    'Date:06-10-09
    Private Sub LoadItems()
        ' Failure is reported through objError.Message, and any non-empty message counts as an
        ' error. Every data call in this page follows this pattern.
        Dim objError As New Data.Common.ErrorObj()
        Dim arrlstItemIds As New Arraylist

        '---getting the item names from items table
        Manage.CanteenItemManagement.GetCanteenItemNamesList(arrlstItemIds, objError)

        If objError.Message <> "" Then
            ClientScript.RegisterStartupScript(Me.GetType(), "LoadItemsError", "alert('Unable to load canteen items.');", True)
        ElseIf arrlstItemIds.Count > 0 Then
            ' Each list entry must expose Id and Name properties. These supply the option value
            ' and the option text.
            Me.drp_CanteenItem.DataSource = arrlstItemIds
            Me.drp_CanteenItem.DataValueField = "Id"
            Me.drp_CanteenItem.DataTextField = "Name"
            Me.drp_CanteenItem.DataBind()
        End If


    End Sub

    'Desc: Loads time values to dd lists
    'Date:06-10-09
    Public Sub LoadTimings()

        ' Begin and end times each use an hour/minute dropdown pair. InsertRecord joins each pair
        ' with a colon.
        Utilities.CommonFunctions.LoadTime(Me.drp_HHBeginTime, Me.drp_mmBeginTime)
        Utilities.CommonFunctions.LoadTime(Me.drp_HHEndTime, Me.drp_mmEndTime)

    End Sub

    'Desc: Check current user permissions to enable or disable add/modify/delete options.
    'Date: 22/09/09
    Public Sub CheckPermission()

    End Sub

    'Desc: Insert a new Canteen Timing or Update an existing one
    'Date: 14-09-09 (updated: 29-09-09)
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        '---audit log---
        Dim objAuditLogs As New Data.Master.AuditLogs()
        ' The log is built before the outcome is known. GenerateAuditLog adds the request details
        ' here, and OperationType and Description are filled in once the add or update has run.
        objAuditLogs.AuditLogType = "AdminAuditLogs"
        objAuditLogs.UserName = CType(Session("LoginUser"), Data.Admin.User).Login
        GenerateAuditLog(objAuditLogs)
        '--------

        Dim objCanteenTimings As Data.Master.CanteenTiming
        Dim objError As New Data.Common.ErrorObj()

        ' The id is read from a hidden field, not from the grid record. Its string value is
        ' converted implicitly to the numeric id, and zero selects the add branch below.
        objCanteenTimings = New Data.Master.CanteenTiming()

        '---take the id from a hidden field incase a modification is being done---
        objCanteenTimings.CanteenTimingId = Hdn_CanteenTimingId.Value
        objCanteenTimings.CanteenTimingName = txt_TimingFullName.Text
        objCanteenTimings.CanteenTimingCode = txt_TimingShortName.Text
        objCanteenTimings.DefaultItem = drp_CanteenItem.SelectedValue

        ' A selected hour of "8" and minute of "30" give "8:30". The padding depends entirely on
        ' the values LoadTime puts in the dropdowns.
        objCanteenTimings.BeginTime = drp_HHBeginTime.SelectedValue + ":" + drp_mmBeginTime.SelectedValue
        objCanteenTimings.EndTime = drp_HHEndTime.SelectedValue + ":" + drp_mmEndTime.SelectedValue

        '---if no id then its an addition---
        If objCanteenTimings.CanteenTimingId = 0 Then
            objAuditLogs.OperationType = "Add Canteen Timing " + objCanteenTimings.CanteenTimingName

            '---add the new canteen timing---
            Manage.CanteenTimingManagement.AddCanteenTiming(objCanteenTimings, objError)
            If objError.Message <> "" Then
                objAuditLogs.Description = "Failure."
                ' The grid record's "Error" field carries the message back for both outcomes, a
                ' failure text or a success text.
                e.Record("Error") = objError.Message
            Else
                objAuditLogs.Description = "Success."
                e.Record("Error") = "Canteen Timing Added Successfully. "
            End If
        Else
            objAuditLogs.OperationType = "Update Canteen Timing " + objCanteenTimings.CanteenTimingName

            '---update the selected canteen timing with the new information---
            Manage.CanteenTimingManagement.UpdateCanteenTiming(objCanteenTimings, objError)
            If objError.Message <> "" Then
                objAuditLogs.Description = "Failure."
                e.Record("Error") = objError.Message
            Else
                objAuditLogs.Description = "Success."
                e.Record("Error") = "Canteen Timing Updated Successfully. "
            End If
        End If
        ' The audit entry is saved after both add and update, whether they succeeded or failed.
        eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLogs)

    End Sub

    'Desc: Deletes an existing Canteen Timing
    'Date: 14-09-09 (updated: 29-09-09)
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        ' Deletion also takes its id from the hidden field. The hidden name field is used only for
        ' the audit text.
        Dim intCanteenTimingId As Integer
        Dim objAuditLogs As New Data.Master.AuditLogs()
        objAuditLogs.AuditLogType = "AdminAuditLogs"
        Dim objError As New Data.Common.ErrorObj()

        '----get the selected id from a hidden field
        intCanteenTimingId = Hdn_CanteenTimingId.Value
        Manage.CanteenTimingManagement.DeleteCanteenTiming(intCanteenTimingId, objError)
        If objError.Message <> "" Then
            objAuditLogs.UserName = CType(Session("LoginUser"), Data.Admin.User).Login
            objAuditLogs.OperationType = "Delete Canteen Timing " + Hdn_CanteenTimingName.Value
            objAuditLogs.Description = "Failure."
            e.Record("Error") = objError.Message
        Else
            objAuditLogs.UserName = CType(Session("LoginUser"), Data.Admin.User).Login
            objAuditLogs.OperationType = "Delete Canteen Timing " + Hdn_CanteenTimingName.Value
            objAuditLogs.Description = "Success."
            e.Record("Error") = "Canteen Timing Deleted Successfully. "
        End If
        ' The request details are added after the delete here, unlike in InsertRecord. This order
        ' is harmless because GenerateAuditLog only sets IP, time and URL.
        GenerateAuditLog(objAuditLogs)
        eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLogs)
    End Sub

    'Desc: Bind the datagrid, including its table definition
    'Date: 15-09-09 (updated: 07-10-09)
    Private Sub PopulateDatagrid()
        Dim dv As New DataView
        Dim objError As New Data.Common.ErrorObj()
        Manage.CanteenTimingManagement.GetCanteenTimingDetails(dv, objError)

        '----error handling
        If Not objError.Message = "" Then
            ClientScript.RegisterStartupScript(Me.GetType(), "LoadTimingsError", "alert('Unable to load canteen timings.');", True)
        Else
            ' The upper-case column names coming back from the data call are renamed to the names
            ' the grid binds to. Renaming happens on the underlying table, so every view of that
            ' table sees the new names. If any listed column is absent, the lookup returns Nothing
            ' and the rename throws.
            dv.Table.Columns("CANTEENTIMINGID").ColumnName = "CanteenTimingId"
            dv.Table.Columns("CANTEENTIMINGNAME").ColumnName = "CanteenTimingName"
            dv.Table.Columns("CANTEENTIMINGCODE").ColumnName = "CanteenTimingCode"
            dv.Table.Columns("BEGINTIME").ColumnName = "BeginTime"
            dv.Table.Columns("ENDTIME").ColumnName = "EndTime"
            dv.Table.Columns("DEFAULTITEM").ColumnName = "DefaultItem"

            '---Set as the grid's datasource the dataview containing the records---
            Dg_CanteenTimings.DataSource = dv
            Dg_CanteenTimings.DataBind()

        End If
    End Sub

    'Desc: For updating the grid when an new Canteen Timing is added/modified/deleted
    'Date: 25-09-09 (updated 07-10-09)
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As EventArgs)
        ' The grid is rebuilt from a fresh query after each add, update or delete, so it shows the
        ' stored state.
        PopulateDatagrid()
    End Sub

    'Desc:Generate audit log
    'Date: 23-09-09
    Private Sub GenerateAuditLog(ByRef objAuditLog As Data.Master.AuditLogs)
        ' The request's IP address, a 24-hour timestamp in the form "yyyy-MM-dd HH:mm:ss" (for
        ' example time "14:05:09"), and the full request URL are written onto the passed log
        ' object.
        Dim strIPAddress As String
        strIPAddress = Utilities.CommonFunctions.GetIpAddress
        objAuditLog.IPAddress = strIPAddress
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString
    End Sub
End Class
