Imports System.Web.UI
Imports eTimeTrackLiteLibrary

Imports eTimeTrackLiteLibrary.Data
Imports Obout.Grid

Partial Class Admin_ShiftCalenders
    Inherits System.Web.UI.Page

#Region " Page Events "
    ''' <summary>
    ''' Checks run in this order: a referrer is required outside "Default" paths, then the session
    ''' and cookie AuthToken must both exist and be equal, then a LoginUser must be in session. Only
    ''' after that are permissions checked and, on first load, the grid filled.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Request.FilePath.Contains("Default") Then
            Dim strUrlReferer As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                Dim arrSegments() As String = Request.UrlReferrer.Segments()
                strUrlReferer = arrSegments(arrSegments.Length - 1)
            End If
            If strUrlReferer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' A missing session token, a missing cookie, or a mismatch each lead to logout.
        If Not Session("AuthToken") Is Nothing Then
            If Not IsNothing(Request.Cookies("AuthToken")) Then
                If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            Call CheckPermission()
            If Not Me.Page.IsPostBack Then
                Call PopulateDatagrid()
            End If
        End If

    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' Users without ViewShiftCalendars are sent to the permissions page. Users who stay but lack
    ''' DeleteShiftCalendars also lose delete on the grid.
    ''' </summary>
    Public Sub CheckPermission()
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   This function will check the permission of user
        '   For viewing this page
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If Not CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("ViewShiftCalendars") Then
            Response.Redirect("~/UserPermissions.aspx")
        Else
            If Not CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("DeleteShiftCalendars") Then
                Dim c As Integer = 0
                ' Only the first column headed "Delete" is changed. Exit While ends the scan
                ' there.
                While c < Dg_ShiftCalendar.Columns.Count

                    If Dg_ShiftCalendar.Columns(c).HeaderText = "Delete" Then
                        Dg_ShiftCalendar.Columns(c).HeaderText = ""
                        Dg_ShiftCalendar.Columns(c).AllowDelete = False
                        Exit While
                    End If
                    c = c + 1
                End While
            End If

            Dim i As Integer = 0
            ' For every user who may view, the Delete, Edit and Schedule headers are blanked. This
            ' must run after the delete check, because that check finds its column by the "Delete"
            ' header text, which this loop erases.
            While i < Dg_ShiftCalendar.Columns.Count

                If Dg_ShiftCalendar.Columns(i).HeaderText = "Delete" Or Dg_ShiftCalendar.Columns(i).HeaderText = "Edit" Or Dg_ShiftCalendar.Columns(i).HeaderText = "Schedule" Then
                    Dg_ShiftCalendar.Columns(i).HeaderText = ""
                End If
                i = i + 1
            End While
        End If
    End Sub
    ''' <summary>
    ''' Loads all shift calendars into a DataView and binds it to the grid. On an error the method
    ''' returns before binding, so the grid keeps its earlier contents.
    ''' </summary>
    Private Sub PopulateDatagrid()
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   This function will populate the Datagrid 
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim dv As New DataView
        Dim objErrorObj As New Common.ErrorObj
        Manage.ShiftCalendarManagement.GetShiftCalendarDetails(dv, objErrorObj)
        If Not objErrorObj.Message = "" Then
            ShowMessage(objErrorObj.Message, "Error")
            Exit Sub
        End If

        Dg_ShiftCalendar.DataSource = dv
        Dg_ShiftCalendar.DataBind()
        ' CaseSensitive is set on the underlying table after binding, so later string compares in
        ' that table's sorts and filters ignore case.
        DirectCast(Dg_ShiftCalendar.DataSource, DataView).Table.CaseSensitive = False
    End Sub
    Public Sub ShowMessage(ByVal Msg As String, ByVal Caption As String)
        Me.Focus()
    End Sub

    ''' <summary>
    ''' One handler both adds and updates. If Hdn_ShiftCalenderId holds 0, a new calendar is added,
    ''' and any other id updates that calendar. The field must hold an integer string, because CInt
    ''' is applied to it directly.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objError As New Common.ErrorObj
        Dim objShiftCalendar As New Data.Master.ShiftCalendar
        objShiftCalendar.ShiftCalendarFullName = Trim(txt_ShiftCalendarFullName.Text)
        objShiftCalendar.ShiftCalendarShortName = Trim(txt_ShiftCalendarShortName.Text)
        objShiftCalendar.ShiftCalendarId = CInt(Hdn_ShiftCalenderId.Value)
        objShiftCalendar.ShiftType = "ShiftCalendar"
        If (objShiftCalendar.ShiftCalendarId = 0) Then
            Manage.ShiftCalendarManagement.AddShiftCalendar(objShiftCalendar, objError)
            If Not objError.Message = "" Then
                ' The record's "Error" field carries the outcome text in both cases, failure or
                ' success.
                e.Record("Error") = objError.Message
            Else
                e.Record("Error") = "Shift Calendar Added Successfully. "
            End If
        Else
            Manage.ShiftCalendarManagement.UpdateShiftCalendar(objShiftCalendar, objError)
            If Not objError.Message = "" Then
                e.Record("Error") = objError.Message
            Else
                e.Record("Error") = "Shift Calendar Updated Successfully. "
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebinding reads again from the database, so after an insert, update or delete the grid shows
    ''' what is stored.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   This function will rebind Grid
        '   When any kind of modification done in Grid
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Call PopulateDatagrid()
    End Sub
    ''' <summary>
    ''' Permission is checked here as well as by hiding the column. A delete from a user without
    ''' DeleteShiftCalendars, or with no session user, returns a message and deletes nothing.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        If Session("LoginUser") Is Nothing OrElse Not CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("DeleteShiftCalendars") Then
            e.Record("Error") = "You do not have permission to delete Shift Calendar. "
            Exit Sub
        End If
        Dim objError As New Common.ErrorObj
        Dim ShiftCalendarId As Integer
        ' The id to delete is read from the hidden field, not from e.Record.
        ShiftCalendarId = CInt(Hdn_ShiftCalenderId.Value)

        Manage.ShiftCalendarManagement.DeleteShiftCalendarbyId(ShiftCalendarId, objError)

        If Not objError.Message = "" Then
            e.Record("Error") = objError.Message
        Else
            e.Record("Error") = "Shift Calendar Deleted Successfully. "
        End If
    End Sub
#End Region

#Region " Grid Events "
    Protected Sub Dg_ShiftCalendar_RowDataBound(sender As Object, e As Obout.Grid.GridRowEventArgs) Handles Dg_ShiftCalendar.RowDataBound

    End Sub
#End Region
End Class
