Imports eTimeTrackLiteLibrary

Partial Public Class Manage_ShiftDetails
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The referrer check runs for every page whose path lacks "Default"; a request with no
        ' referrer leaves RefUrl empty and is sent to the logout page.
        If Not Request.FilePath.Contains("Default") Then
            Dim RefUrl As String = ""

            If Request.UrlReferrer IsNot Nothing Then
                RefUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If RefUrl = "" Then 'Request not from Default.aspx
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The token stored in session must match the AuthToken cookie exactly, and both must
        ' exist. Response.Redirect ends the response by default, so a mismatch or a missing token
        ' stops the rest of Page_Load.
        If IsNothing(Session("AuthToken")) = False AndAlso IsNothing(Request.Cookies("AuthToken")) = False Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' The page runs inside a frame, so the script sends the parent window, not just this
            ' frame, back to the login page when the session has no user.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Permissions are applied on every request, postbacks included, before the grid is
            ' bound on the first load.
            CheckPermission()
            If Not Page.IsPostBack Then
                'Bind datagrid.
                PopulateDatagrid()
                LoadTimings()
            End If
        End If

    End Sub

    ''' <summary>
    ''' checks the permission of logged in user
    ''' </summary>
    ''' <remarks></remarks>
    Sub CheckPermission()
        Dim i As Integer
        ' A user without ViewShifts is sent away, so the rest of this method only runs for users
        ' who may see shifts.
        If CType(Session("LoginUser"), Data.Admin.User).PermissionNameList.Contains("ViewShifts") Then

            If Not CType(Session("LoginUser"), Data.Admin.User).PermissionNameList.Contains("DeleteShifts") Then
                ' Only the first column titled "Delete" is changed; its header is cleared and its
                ' delete button is turned off for users without DeleteShifts.
                For i = 0 To Dg_Shift.Columns.Count - 1
                    If (Dg_Shift.Columns(i).HeaderText = "Delete") Then
                        Dg_Shift.Columns(i).HeaderText = ""
                        Dg_Shift.Columns(i).AllowDelete = False 'To Hide Button
                        Exit For
                    End If
                Next
            End If
            ' This second pass clears any "Delete" or "Edit" header that is still set, so those
            ' headers end up blank for every user who reaches this point.
            For i = 0 To Dg_Shift.Columns.Count - 1
                If (Dg_Shift.Columns(i).HeaderText = "Delete" Or Dg_Shift.Columns(i).HeaderText = "Edit") Then
                    Dg_Shift.Columns(i).HeaderText = ""
                End If
            Next
        Else
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Loads different shift timings in respective drop down lists.
    ''' </summary>
    ''' <remarks></remarks>
    Sub LoadTimings()
        ' Each call fills an hour and minute drop-down pair. InsertRecord later joins each pair as
        ' "HH:mm", so these pairs must stay loaded before any save.
        Utilities.CommonFunctions.LoadTime(drp_HHBreak1BeginTime, drp_mmBreak1BeginTime)
        Utilities.CommonFunctions.LoadTime(drp_HHBreak2BeginTime, drp_mmBreak2BeginTime)
        Utilities.CommonFunctions.LoadTime(drp_PartialDayBeginTimeHH, drp_PartialDayBeginTimeMM)
        Utilities.CommonFunctions.LoadTime(drp_PartialDayEndTimeHH, drp_PartialDayEndTimeMM)
        Utilities.CommonFunctions.LoadTime(msktxt_HHBeginTime, msktxt_mmBeginTime)
        Utilities.CommonFunctions.LoadTime(drp_HHBreak1EndTime, drp_mmBreak1EndTime)
        Utilities.CommonFunctions.LoadTime(drp_HHBreak2EndTime, drp_mmBreak2EndTime)
        Utilities.CommonFunctions.LoadTime(msktxt_HHEndTime, msktxt_mmEndTime)

        Utilities.CommonFunctions.LoadDayofWeekDropDown(drp_PartialDayOn)
        ' Saturday is preselected as the default partial day for a new shift.
        drp_PartialDayOn.SelectedValue = DayOfWeek.Saturday
    End Sub

    ''' <summary>
    ''' Inserts new shift record.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objErr As New Data.Common.ErrorObj
        Dim objShift As New Data.Master.Shift
        ' The hidden shift id decides the mode: 0 means a new shift is added, and any other value
        ' updates that shift.
        objShift.ShiftId = Hdn_ShiftId.Value
        ' Adding needs AddShifts and editing needs EditShifts. The refusal is returned in the
        ' record's Error field and nothing is saved.
        If objShift.ShiftId = 0 AndAlso Not CType(Session("LoginUser"), Data.Admin.User).PermissionNameList.Contains("AddShifts") Then
            e.Record("Error") = "You do not have permission to add shifts. "
            Exit Sub
        ElseIf objShift.ShiftId <> 0 AndAlso Not CType(Session("LoginUser"), Data.Admin.User).PermissionNameList.Contains("EditShifts") Then
            e.Record("Error") = "You do not have permission to edit shifts. "
            Exit Sub
        End If
        objShift.ShiftFullName = Trim(txt_ShiftFullName.Text)
        objShift.ShiftShortName = Trim(txt_ShiftShortName.Text)
        ' Times are stored as text built from the two lists; for example, hour "09" and minute
        ' "30" give "09:30".
        objShift.ShiftBeginTime = msktxt_HHBeginTime.SelectedValue & ":" & msktxt_mmBeginTime.SelectedValue
        objShift.ShiftEndTime = msktxt_HHEndTime.SelectedValue & ":" & msktxt_mmEndTime.SelectedValue

        objShift.Break1BeginTime = drp_HHBreak1BeginTime.SelectedValue & ":" & drp_mmBreak1BeginTime.SelectedValue
        objShift.Break2BeginTime = drp_HHBreak2BeginTime.SelectedValue & ":" & drp_mmBreak2BeginTime.SelectedValue
        objShift.Break1EndTime = drp_HHBreak1EndTime.SelectedValue & ":" & drp_mmBreak1EndTime.SelectedValue
        objShift.Break2EndTime = drp_HHBreak2EndTime.SelectedValue & ":" & drp_mmBreak2EndTime.SelectedValue

        objShift.Break1 = chk_Break1.Checked
        objShift.Break2 = chk_Break2.Checked
        objShift.ShiftType = "Shift"
        ' sets the punchbegin duration and punchend duration
        If chk_PunchBeginDuartion.Checked = True Then
            ' The duration text is copied only when its checkbox is ticked; otherwise the duration
            ' is saved as 0.
            objShift.PunchBeginDuration = txt_punchbeginDuration.Text
        Else
            objShift.PunchBeginDuration = 0
        End If
        If chk_PunchEndDuartion.Checked = True Then
            objShift.punchEndDuration = txt_punchEndDuration.Text
        Else
            objShift.punchEndDuration = 0
        End If
        'sets the gracetime priority
        objShift.IsGraceTimeApplicable = chk_GraceTime.Checked
        If objShift.IsGraceTimeApplicable Then
            objShift.GraceTime = txtGraceTime.Text
        Else
            ' If grace time is off, its value is saved as an empty string rather than keeping the
            ' text box contents.
            objShift.GraceTime = ""
        End If
        'sets the partialday values
        objShift.IsPartialDayApplicable = chk_PartialDayOn.Checked
        If objShift.IsPartialDayApplicable Then
            objShift.PartialDay = drp_PartialDayOn.SelectedValue
            objShift.PartialDayBeginTime = drp_PartialDayBeginTimeHH.SelectedValue & ":" & drp_PartialDayBeginTimeMM.SelectedValue
            objShift.PartialDayEndTime = drp_PartialDayEndTimeHH.SelectedValue & ":" & drp_PartialDayEndTimeMM.SelectedValue
        Else
            ' If partial day is off, the day and both times are cleared so stale values are not
            ' saved.
            objShift.PartialDay = ""
            objShift.PartialDayBeginTime = ""
            objShift.PartialDayEndTime = ""
        End If
        ' sets flexishift
        If chk_FlexyShift.Checked = True Then
            objShift.FlexibleShift = 1
        Else
            objShift.FlexibleShift = 0
        End If
        If objShift.ShiftId = 0 Then

            ' Both success and failure messages go back through the record's Error field, which
            ' the grid shows to the user.
            Manage.ShiftManagement.AddShift(objShift, objErr)

            If objErr.Message <> "" Then
                e.Record("Error") = objErr.Message
            Else
                e.Record("Error") = "Shift Added Successfully. "
            End If

        Else
            Dim objShiftBefore As New Data.Master.Shift
            objShiftBefore.ShiftId = objShift.ShiftId
            ' The stored shift is loaded first, so the check below uses the saved names and not
            ' the ones being submitted.
            Manage.ShiftManagement.GetShiftDetailsById(objShiftBefore, objErr)
            If objErr.Message <> "" Then
                e.Record("Error") = objErr.Message
            ElseIf (objShiftBefore.ShiftFullName = "General" And objShiftBefore.ShiftShortName = "GS") AndAlso (objShift.ShiftFullName.ToLower().Trim <> "general" Or objShift.ShiftShortName.ToLower().Trim <> "gs") Then
                e.Record("Error") = "Cannot alter General shift   "
            Else
                ' A fresh error object is used so that UpdateShift's result is judged by itself.
                objErr = New Data.Common.ErrorObj
                Manage.ShiftManagement.UpdateShift(objShift, objErr)
                If objErr.Message <> "" Then
                    e.Record("Error") = objErr.Message
                Else
                    e.Record("Error") = "Shift Updated Successfully. "
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Populates datagrid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateDatagrid()
        Dim dv As New System.Data.DataView
        Dim objErr As New Data.Common.ErrorObj
        ' GetShiftDetails fills the view and reports any problem through objErr. On failure the
        ' user gets an alert, and the grid is not rebound.
        Manage.ShiftManagement.GetShiftDetails(dv, objErr)
        If objErr.Message <> "" Then
            ClientScript.RegisterStartupScript(Me.GetType(), "ShiftLoadError", "alert('Unable to load shift details.');", True)
        Else
            Me.Dg_Shift.DataSource = dv
            Dg_Shift.DataBind()
        End If

    End Sub

    ''' <summary>
    ''' Rebinds gird after insert,update or delete.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        'Rebind datagrid.
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Deletes shift record.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objErr As New Data.Common.ErrorObj
        Dim objUser As Data.Admin.User = CType(Session("LoginUser"), Data.Admin.User)
        ' Unlike InsertRecord, this handler also checks for a missing session user before reading
        ' that user's permissions.
        If objUser Is Nothing OrElse Not objUser.PermissionNameList.Contains("DeleteShifts") Then
            e.Record("Error") = "You do not have permission to delete shifts. "
            Exit Sub
        End If
        ' The shift to delete is taken from the hidden id field and not from the grid record.
        Dim id As Integer = Hdn_ShiftId.Value
        Manage.ShiftManagement.DeleteShift(id, objErr)
        If objErr.Message <> "" Then
            e.Record("Error") = objErr.Message
        Else
            e.Record("Error") = "Shift Deleted Successfully. "
        End If
    End Sub

    ''' <summary>
    ''' The handler is empty, so the Break 1 checkbox only matters when InsertRecord reads it at
    ''' save time.
    ''' </summary>
    Protected Sub chk_Break1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk_Break1.CheckedChanged

    End Sub
End Class
