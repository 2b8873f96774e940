Partial Class Manage_EmployeesShifts
    Inherits System.Web.UI.Page



    ''' <summary>
    ''' Runs three checks in order before any page work: a referrer check, a match between the
    ''' session and cookie auth tokens, and a session-user check. Only when all three pass does it
    ''' apply permissions and, on the first request, fill the date pickers, shift lists and grid.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Not Request.FilePath.Contains("Default")) Then
            Dim route As String = ""
            ' Takes the last path segment of the referring URL. A request with no referrer leaves
            ' route empty and is sent to the logout page, unless the requested path contains
            ' "Default".
            If Nothing IsNot Request.UrlReferrer Then
                route = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If route = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The token stored in session must equal the AuthToken cookie value. If either is missing
        ' or the two differ, the user is logged out.
        If (Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing) Then
            If Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) = False Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If (Session("LoginUser") Is Nothing) Then
            ' With no logged-in user, this script moves the parent window to the default page
            ' instead of redirecting only this response.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else


            CheckPermission()
            ' Loading only on the first request stops postbacks from rebuilding the grid,
            ' dropdowns and hidden fields and losing their posted values.
            If (Not Page.IsPostBack) Then
                LoadFromAndToDate()
                LoadShift()
                PopulateDatagrid()
            End If


        End If
    End Sub

    ''' <summary>
    ''' Users without ViewEmployeeShifts are sent to the permissions page. For users without
    ''' DeleteEmployeeShifts, deletion is turned off on the first column headed "Delete". Every
    ''' "Delete" or "Edit" header is then blanked. The delete loop must run first because it finds
    ''' the column by the header text that the second loop erases.
    ''' </summary>
    Public Sub CheckPermission()
        Dim LoginUser As eTimeTrackLiteLibrary.Data.Admin.User = Session("LoginUser")
        If LoginUser.PermissionNameList.Contains("ViewEmployeeShifts") = False Then
            Response.Redirect("~/UserPermissions.aspx")
        Else

            Dim iCount As Integer
            If LoginUser.PermissionNameList.Contains("DeleteEmployeeShifts") = False Then
                iCount = 0
                Do While iCount < Dg_EmployeeShifts.Columns.Count
                    If Dg_EmployeeShifts.Columns(iCount).HeaderText = "Delete" Then
                        Dg_EmployeeShifts.Columns(iCount).HeaderText = ""
                        Dg_EmployeeShifts.Columns(iCount).AllowDelete = False
                        Exit Do
                    End If
                    iCount = iCount + 1
                Loop
            End If

            iCount = 0
            Do While iCount < Dg_EmployeeShifts.Columns.Count
                If Dg_EmployeeShifts.Columns(iCount).HeaderText = "Delete" Or Dg_EmployeeShifts.Columns(iCount).HeaderText = "Edit" Then
                    Dg_EmployeeShifts.Columns(iCount).HeaderText = ""
                End If
                iCount = iCount + 1
            Loop

        End If
    End Sub

    ''' <summary>
    ''' Although it handles the insert event, it saves through UpdateEmployeeShiftById, with the
    ''' shift id and employee id taken from hidden fields. Both failure and success are reported
    ''' back through the record's "Error" field.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)


        Dim LastModifiedBy As String
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj


        Dim EmpShift As New eTimeTrackLiteLibrary.Data.Master.EmployeeShift
        EmpShift.EmployeeShiftId = hdn_EmployeeShiftId.Value

        Dim FromDate As String
        Dim ToDate As String

        ' Joins the three dropdown values as year-month-day, so 2020, 3 and 7 give "2020-3-7".
        ' ValidateTime must accept the result before it is stored, or the save stops with a
        ' message.
        FromDate = drp_FromDateYear.Value & "-" & drp_FromDatemonth.Value & "-" & drp_FromDateday.Value


        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(FromDate) = False Then
            e.Record("Error") = "Please enter valid from date."
            Exit Sub
        Else
            EmpShift.FromDate = FromDate
        End If

        ToDate = drp_ToDateYear.Value & "-" & drp_ToDatemonth.Value & "-" & drp_ToDateday.Value
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(ToDate) = False Then
            e.Record("Error") = "Please enter valid to date."
            Exit Sub
        Else
            EmpShift.ToDate = ToDate
        End If

        EmpShift.ShiftType = e.Record("ShiftType")
        EmpShift.ShiftId = e.Record("ShiftId")
        EmpShift.EmployeeId = hdn_EmployeeId.Value

        LastModifiedBy = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login

        EmpShift.LastModifiedBy = LastModifiedBy
        eTimeTrackLiteLibrary.Manage.EmployeeShiftManagement.UpdateEmployeeShiftById(EmpShift, ErrorObj)

        If ErrorObj.Message <> "" Then
            e.Record("Error") = ErrorObj.Message
        Else
            e.Record("Error") = "EmployeeShift Updated Successfully. "
        End If
    End Sub

    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
        Return
    End Sub
    ''' <summary>
    ''' Checks the delete permission again on the server, because CheckPermission only changes the
    ''' grid columns. The id comes from a hidden field and is wrapped in a list because the delete
    ''' call takes a list of ids.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim LoginUser As eTimeTrackLiteLibrary.Data.Admin.User = Session("LoginUser")
        If LoginUser Is Nothing OrElse LoginUser.PermissionNameList.Contains("DeleteEmployeeShifts") = False Then
            e.Record("Error") = "You do not have permission to delete employee shifts."
            Exit Sub
        End If
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arrayId As New ArrayList
        Dim Id As Integer
        Id = hdn_EmployeeShiftId.Value
        arrayId.Add(Id)
        eTimeTrackLiteLibrary.Manage.EmployeeShiftManagement.DeleteEmployeeShiftById(arrayId, ErrorObj)

        If ErrorObj.Message <> "" Then
            e.Record("Error") = ErrorObj.Message
        Else
            e.Record("Error") = "Employee Shift Deleted Successfully. "
        End If

    End Sub

    ''' <summary>
    ''' Fetches shifts with an id greater than zero, limited by the session user's company list and
    ''' AccessInvisible setting and sorted ascending. On an error it shows an alert and leaves the
    ''' grid unbound.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DataView1 As New DataView
        eTimeTrackLiteLibrary.Manage.EmployeeShiftManagement.GetEmployeeShiftDetailsWithFilterExperession(DataView1, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, " EmployeeShiftId>0", ErrorObj, " ASC")

        If ErrorObj.Message <> "" Then
            ShowError(ErrorObj.Message)
            Return
        End If

        ' Renames the uppercase columns so the grid sees them as FromDate and ToDate.
        DataView1.Table.Columns("FROMDATE").ColumnName = "FromDate"
        DataView1.Table.Columns("TODATE").ColumnName = "ToDate"
        Dg_EmployeeShifts.DataSource = DataView1
        Dg_EmployeeShifts.DataBind()
    End Sub

    Sub LoadFromAndToDate()

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_FromDateYear, drp_FromDatemonth, drp_FromDateday)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_ToDateYear, drp_ToDatemonth, drp_ToDateday)

    End Sub

    ''' <summary>
    ''' Builds two pairs of comma-separated hidden values for the page, one for regular shifts and
    ''' one for shift calendars, each holding names and their matching ids.
    ''' </summary>
    Private Sub LoadShift()
        Dim ArrayShift As New ArrayList
        Dim ArrayShiftCalendar As New ArrayList
        hdn_Shiftts.Value = ""
        hdn_ShifttCalendar.Value = ""

        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        eTimeTrackLiteLibrary.Manage.ShiftManagement.GetShiftNamesListByShiftType("Shift", ArrayShift, ErrorObj)
        ' An error here only shows an alert, and the loop still runs over whatever the list holds.
        If ErrorObj.Message <> "" Then
            ShowError(ErrorObj.Message)
        End If
        For Each ShiftRecord As eTimeTrackLiteLibrary.Data.Common.RecordList In ArrayShift

            hdn_ShifttsIds.Value += ShiftRecord.Id & ","
            hdn_Shiftts.Value += ShiftRecord.Name & ","

        Next

        eTimeTrackLiteLibrary.Manage.ShiftManagement.GetShiftNamesListByShiftType("ShiftCalendar", ArrayShiftCalendar, ErrorObj)
        If ErrorObj.Message <> "" Then
            ShowError(ErrorObj.Message)
        End If

        For Each CalendarRecord As eTimeTrackLiteLibrary.Data.Common.RecordList In ArrayShiftCalendar


            hdn_ShifttCalendarIds.Value += CalendarRecord.Id & ","
            hdn_ShifttCalendar.Value += CalendarRecord.Name & ","

        Next

        ' Each loop leaves a trailing comma, and removing from the last comma onward trims it, so
        ' "A,B," becomes "A,B". This runs only when names exist, because LastIndexOf gives -1 on
        ' an empty string and Remove would throw.
        If hdn_Shiftts.Value <> "" Then

            hdn_ShifttsIds.Value = hdn_ShifttsIds.Value.Remove(hdn_ShifttsIds.Value.LastIndexOf(","))
            hdn_Shiftts.Value = hdn_Shiftts.Value.Remove(hdn_Shiftts.Value.LastIndexOf(","))
        End If

        If hdn_ShifttCalendar.Value <> "" Then
            hdn_ShifttCalendarIds.Value = hdn_ShifttCalendarIds.Value.Remove(hdn_ShifttCalendarIds.Value.LastIndexOf(","))
            hdn_ShifttCalendar.Value = hdn_ShifttCalendar.Value.Remove(hdn_ShifttCalendar.Value.LastIndexOf(","))
        End If

    End Sub

    ''' <summary>
    ''' The message is JavaScript-encoded so quotes in it cannot break the alert string. Because the
    ''' key "LoadError" is fixed, only the first such script in a request is registered and later
    ''' calls are dropped.
    ''' </summary>
    Private Sub ShowError(ByVal Message As String)
        ClientScript.RegisterStartupScript(Me.GetType(), "LoadError", "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Message) & "');", True)
    End Sub

End Class
