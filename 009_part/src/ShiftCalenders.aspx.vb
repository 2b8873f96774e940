Option Strict On
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage
Imports System.Drawing

''' <summary>
''' Lists shift calendars in an Obout grid and handles the grid's add, update and delete callbacks,
''' passing each result message back to the client in the record's "Error" field.
''' </summary>
Public Class Admin_ShiftCalenders
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents MyHeader As header
    Protected Column2 As Obout.Grid.Column
    Protected Column1 As Obout.Grid.Column
    Protected Column7 As Obout.Grid.Column
    Protected WithEvents tplEditBtn As Obout.Grid.GridTemplate
    Protected WithEvents tplAddBtn As Obout.Grid.GridTemplate
    Protected WithEvents tplScheduleBtn As Obout.Grid.GridTemplate
    Protected WithEvents Dg_ShiftCalendar As Obout.Grid.Grid
    Protected WithEvents txt_ShiftCalendarFullName As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_ShiftCalendarShortName As System.Web.UI.WebControls.TextBox
    Protected WithEvents Lbl_InvalidError As System.Web.UI.WebControls.Label
    Protected WithEvents Hdn_ShiftCalenderId As System.Web.UI.WebControls.HiddenField
    Protected WithEvents Flyout1 As OboutInc.Flyout2.Flyout
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

#Region "Event handlers"

    ''' <summary>
    ''' Order matters: the referrer check and the session token check each redirect to logout before
    ''' the login user and permissions are looked at, and the grid is bound only at the end.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Check for authority to access page
        If Not Request.FilePath.Contains("Default") Then
            Dim pageName As String = ""

            If Not Request.UrlReferrer Is Nothing Then
                ' Takes the last URL segment of the referrer, so a referrer of
                ' ".../Admin/Home.aspx" gives "Home.aspx"; with no referrer pageName stays empty
                ' and the user is logged out.
                pageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If pageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        'Check if user already logged in from another session
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            ' If either token is missing, or the two values differ, the request goes to the logout
            ' page.
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' Sets the location of the parent window, so a page shown inside a frame sends the
            ' whole window to the login page; Return skips the permission check and data binding.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Return
        Else
            'Check for page access permission
            CheckPermission()

            'Populate contents to page fields
            If Not Me.Page.IsPostBack Then
                ' Binding happens only on the first request; later refreshes go through
                ' RebindGrid.
                PopulateDatagrid()
            End If

        End If
    End Sub

#Region "Check Page Access Permission"
    ''' <summary>
    ''' A user without ViewShiftCalendars is sent away. Without DeleteShiftCalendars, delete is
    ''' switched off on the grid column headed "Delete". That header test must run before the second
    ''' loop, which blanks the header text.
    ''' </summary>
    Public Sub CheckPermission()

        If Not DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("ViewShiftCalendars") Then
            Response.Redirect("~/UserPermissions.aspx")
        Else
            If Not DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("DeleteShiftCalendars") Then
                Dim i As Integer = 0
                ' Only the first column headed "Delete" is changed, because of Exit For.
                For i = 0 To Dg_ShiftCalendar.Columns.Count - 1
                    If Dg_ShiftCalendar.Columns(i).HeaderText = "Delete" Then
                        Dg_ShiftCalendar.Columns(i).HeaderText = ""
                        Dg_ShiftCalendar.Columns(i).AllowDelete = False
                        Exit For
                    End If
                Next
            End If
            Dim j As Integer = 0
            ' Runs for every permitted user and clears the visible titles of the Delete, Edit and
            ' Schedule columns.
            For j = 0 To Dg_ShiftCalendar.Columns.Count - 1
                If Dg_ShiftCalendar.Columns(j).HeaderText = "Delete" Or Dg_ShiftCalendar.Columns(j).HeaderText = "Edit" Or Dg_ShiftCalendar.Columns(j).HeaderText = "Schedule" Then
                    Dg_ShiftCalendar.Columns(j).HeaderText = ""
                End If
            Next
        End If

    End Sub
#End Region


#End Region

#Region "Helper functions"

    ''' <summary>
    ''' ShiftCalendarManagement fills the DataView and reports problems through oErr. A non-empty
    ''' message ends the method before the grid is bound.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim dtsShift As New DataView
        Dim oErr As New Common.ErrorObj
        Call ShiftCalendarManagement.GetShiftCalendarDetails(dtsShift, oErr)
        If oErr.Message <> "" Then
            ShowMessage(oErr.Message, "Error")
            Return
        End If
        Dg_ShiftCalendar.DataSource = dtsShift
        Dg_ShiftCalendar.DataBind()
        ' Set after binding, on the table behind the bound view, so string comparisons on that
        ' table ignore case.
        CType(Dg_ShiftCalendar.DataSource, DataView).Table.CaseSensitive = False

    End Sub

    Sub ShowMessage(ByVal Msg As String, ByVal Caption As String)
        If Caption = "Error" Then

        End If
        Me.Focus()
    End Sub

#End Region


    ''' <summary>
    ''' The same handler both adds and updates, chosen by the hidden id. A value of "0" calls
    ''' AddShiftCalendar, while "12" calls UpdateShiftCalendar for id 12. The hidden field must hold
    ''' an integer string, or CInt throws.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim shiftcalendar As New eTimeTrackLiteLibrary.Data.Master.ShiftCalendar

        shiftcalendar.ShiftCalendarFullName = Trim(txt_ShiftCalendarFullName.Text)
        shiftcalendar.ShiftCalendarShortName = Trim(txt_ShiftCalendarShortName.Text)
        shiftcalendar.ShiftCalendarId = CInt(Hdn_ShiftCalenderId.Value)
        ' Every record saved from this page gets the type "ShiftCalendar".
        shiftcalendar.ShiftType = "ShiftCalendar"

        If (shiftcalendar.ShiftCalendarId = 0) Then
            Call ShiftCalendarManagement.AddShiftCalendar(shiftcalendar, objError)
            If objError.Message <> "" Then
                ' The "Error" field carries both the failure text and the success text back to the
                ' grid.
                e.Record("Error") = objError.Message
            Else
                e.Record("Error") = "Shift Calendar Added Successfully. "
            End If
        Else
            Call ShiftCalendarManagement.UpdateShiftCalendar(shiftcalendar, objError)

            If objError.Message <> "" Then
                e.Record("Error") = objError.Message
            Else
                e.Record("Error") = "Shift Calendar Updated Successfully. "
            End If
        End If
    End Sub


    ''' <summary>
    ''' Reloads the grid from the data layer so that it shows the result of the add, update or
    ''' delete that just ran.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As EventArgs)
        PopulateDatagrid()
    End Sub

    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        ' This check is repeated on the server because CheckPermission only changes the grid's
        ' columns. A missing login user is refused here as well.
        If Session("LoginUser") Is Nothing OrElse Not DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("DeleteShiftCalendars") Then
            e.Record("Error") = "You do not have permission to delete Shift Calendar. "
            Exit Sub
        End If

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The id comes from the hidden field, not from the grid record passed in e.
        Dim ShiftCalendarId As Integer = CInt(Me.Hdn_ShiftCalenderId.Value)
        Call ShiftCalendarManagement.DeleteShiftCalendarbyId(ShiftCalendarId, objError)

        If objError.Message <> "" Then
            e.Record("Error") = objError.Message
        Else
            e.Record("Error") = "Shift Calendar Deleted Successfully. "
        End If
    End Sub

    Protected Sub Dg_ShiftCalendar_RowDataBound(ByVal sender As Object, ByVal e As Obout.Grid.GridRowEventArgs) Handles Dg_ShiftCalendar.RowDataBound

    End Sub
End Class
