' Shows one day's attendance logs for the logged-in user's companies in a grid and lets the user
' act on the selected rows. Page_Load checks the referrer, the session/cookie token and the
' AttendanceLogs permission. On first load it seeds the date and status dropdowns from the query
' string and binds the grid through PopulateDataGrid. PopulateDataGrid builds a row filter through
' GenerateFilterExpression and DateWiseFilterExpression, which accumulate into the shared
' FilterExpression field. The button handlers collect ids from the grid's SelectedRecords to
' update remarks, recalculate attendance or open manual punch entry. The Show button round-trips
' through a query-string redirect so the first-load path rebinds.
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Manage
Imports System.Data
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Configuration
Imports eTimeTrackLiteLibrary.Configuration.AttributeDefinition


Public Class Manage_AttendenceLog
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Fields for the server controls in the page markup; WithEvents lets the Handles clauses below
    ''' attach to their events.
    ''' </summary>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents MyHeader As Global.header
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drp_FromddDate As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_FromMMDate As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_FromYYYYDate As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_AttStatus As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents btnUpdate As Global.System.Web.UI.WebControls.Button
    Protected WithEvents hidSourceID As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents btn_AddManualPunch As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btn_recalculate As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btn_UpdateRemarks As Global.System.Web.UI.WebControls.Button
    Protected Column17 As Global.Obout.Grid.Column
    Protected Column0 As Global.Obout.Grid.Column
    Protected Column1 As Global.Obout.Grid.Column
    Protected Column2 As Global.Obout.Grid.Column
    Protected Column3 As Global.Obout.Grid.Column
    Protected Column4 As Global.Obout.Grid.Column
    Protected Column5 As Global.Obout.Grid.Column
    Protected Column6 As Global.Obout.Grid.Column
    Protected Column7 As Global.Obout.Grid.Column
    Protected Column8 As Global.Obout.Grid.Column
    Protected Column9 As Global.Obout.Grid.Column
    Protected Column10 As Global.Obout.Grid.Column
    Protected Column11 As Global.Obout.Grid.Column
    Protected Column12 As Global.Obout.Grid.Column
    Protected Column13 As Global.Obout.Grid.Column
    Protected Column14 As Global.Obout.Grid.Column
    Protected Column15 As Global.Obout.Grid.Column
    Protected Column16 As Global.Obout.Grid.Column
    Protected WithEvents CheckTemplate As Global.Obout.Grid.GridTemplate
    Protected WithEvents CheckAllTemplate As Global.Obout.Grid.GridTemplate
    Protected WithEvents tplEditBtn As Global.Obout.Grid.GridTemplate
    Protected WithEvents dg_EmployeeAttendeanceLogs As Global.Obout.Grid.Grid
    Protected WithEvents txt_OverTime As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_PreservedOverTime As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents hdn_AttendanceLogId As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents Flyout1 As Global.OboutInc.Flyout2.Flyout
    Protected WithEvents txt_Remarks As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lbl_Error As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btn_RemarksSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents wnd_UpdateRemarks As Global.OboutInc.Window.Window
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Page-level error object; btn_RemarksSave_Click reports through it, while the other methods
    ''' declare their own locals.
    ''' </summary>
    Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
    ''' <summary>
    ''' Built up by appending, so it starts empty on each request's new page instance, and
    ''' PopulateDataGrid stores the finished string back into it.
    ''' </summary>
    Dim FilterExpression As String = ""
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The referrer check is skipped for any path containing "Default". Elsewhere, a missing
        ' referrer leaves Referrer empty, and an empty value forces logout.
        If Not Request.FilePath.Contains("Default") Then
            Dim Referrer As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                ' Only the last URL segment is kept, and only whether it is empty is tested, not
                ' which page it names.
                Dim PrevPageUrl As String() = Request.UrlReferrer().Segments
                Referrer = PrevPageUrl(PrevPageUrl.Length - 1)
            End If
            If Referrer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token and the AuthToken cookie must both exist and match exactly, otherwise
        ' the user is logged out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' Without a logged-in user, a script sends the top-level window to the login page, and
            ' the rest of the load is skipped.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("AttendanceLogs") Then
                Response.Redirect("~/UserPermissions.aspx")
            End If
            ' Any post carrying a non-empty hidSourceID ends the load here, after the referrer, token
            ' and permission checks and before any grid binding.
            If Request.Form(hidSourceID.UniqueID) <> "" Then
                Exit Sub
            End If
            If Me.Page.IsPostBack = False Then

                ' Only the current and previous years are offered, so a Year query value outside
                ' those two cannot be selected.
                drp_FromYYYYDate.Items.Add(New ListItem(Now.Year, Now.Year))
                drp_FromYYYYDate.Items.Add(New ListItem(Now.Year - 1, Now.Year - 1))

                drp_FromYYYYDate.SelectedValue = Now.Year.ToString()
                drp_FromMMDate.SelectedValue = Now.ToString("MM")
                drp_FromddDate.SelectedValue = Now.ToString("dd")

                ' These query values come from btnUpdate_Click's redirect and must match existing
                ' item values. ListControl.SelectedValue throws when no item has the value.
                If (Request.QueryString("Day") IsNot Nothing) Then
                    drp_FromddDate.SelectedValue = Request.QueryString("Day")
                End If

                If (Request.QueryString("Month") IsNot Nothing) Then
                    drp_FromMMDate.SelectedValue = Request.QueryString("Month")
                End If

                If (Request.QueryString("Year") IsNot Nothing) Then
                    drp_FromYYYYDate.SelectedValue = Request.QueryString("Year")
                End If
                If (Request.QueryString("Status") IsNot Nothing) Then
                    drp_AttStatus.SelectedValue = Request.QueryString("Status")
                End If

                ' Binding happens only on the first request; postbacks rely on the grid's own
                ' state or on RebindGrid.
                PopulateDataGrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the logs for the single selected day into a DataView and reformats the time columns
    ''' for display. Binding is skipped when the library reports an error, so the grid then keeps
    ''' whatever it showed before.
    ''' </summary>
    Public Sub PopulateDataGrid()


        Dim i As Integer
        Dim drDataReader As DataView
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        drDataReader = New DataView()

        Dim strDate As String
        Dim FilterString As String
        FilterExpression = GenerateFilterExpression()
        strDate = ""
        FilterString = ""

        ' Built as year-month-day from the dropdown values and passed as both start and end date,
        ' so exactly one day is requested.
        strDate = drp_FromYYYYDate.SelectedValue & "-" & drp_FromMMDate.SelectedValue & "-" & drp_FromddDate.SelectedValue


        ' The library fills drDataReader and objError. The filter string and the user's company
        ' list and AccessInvisible flag narrow the rows it returns.
        eTimeTrackLiteLibrary.Manage.AttendenceManagement.GetEmployeeAttendenceDetails(strDate, strDate, drDataReader, CType(Session("LoginUser"), User).CompanyIdList, FilterExpression, CType(Session("LoginUser"), User).AccessInvisible, objError)

        For i = 0 To drDataReader.Count - 1
            ' A time whose date part equals this placeholder value is shown as a blank cell. Any
            ' other time is cut down to 24-hour hours and minutes, e.g. a quarter past two in the
            ' afternoon becomes 14:15.
            If CDate(drDataReader(i)("Intime")).ToString("yyyy-MM-dd") = "1900-01-01" Then
                drDataReader(i)("Intime") = ""
            Else
                drDataReader(i)("Intime") = CDate(drDataReader(i)("Intime")).ToString("HH:mm")
            End If
            If CDate(drDataReader(i)("OutTime")).ToString("yyyy-MM-dd") = "1900-01-01" Then
                drDataReader(i)("OutTime") = ""
            Else
                drDataReader(i)("OutTime") = CDate(drDataReader(i)("OutTime")).ToString("HH:mm")
            End If
        Next


        ' Checked only after the reformat loop, so on error the loop has already run over whatever
        ' rows came back.
        If objError.Message <> "" Then
            Exit Sub
        End If

        dg_EmployeeAttendeanceLogs.DataSource = drDataReader
        dg_EmployeeAttendeanceLogs.DataBind()

    End Sub
    ''' <summary>
    ''' Produces a DataView-style row filter: the date range, then one status clause, then a closing
    ''' AttendanceLogId test. Every clause ends in "and", and the closing test completes the
    ''' expression. For "Present" the result is the two date clauses, then "Present &gt; 0 and",
    ''' then " AttendanceLogId &gt;0 ".
    ''' </summary>
    Public Function GenerateFilterExpression() As String


        DateWiseFilterExpression()

        ' Matching is on the displayed item text, not its value. Any text not listed here adds no
        ' status clause, the same as "All".
        If drp_AttStatus.SelectedItem.ToString() <> "All" Then
            If drp_AttStatus.SelectedItem.ToString() = "Present" Then
                FilterExpression = FilterExpression & "Present > 0 and "
            ElseIf drp_AttStatus.SelectedItem.ToString() = "Absent" Then
                FilterExpression = FilterExpression & "Absent > 0 and "
            ElseIf drp_AttStatus.SelectedItem.ToString() = "Late Coming" Then
                FilterExpression = FilterExpression & "LateBy > 0 and "
            ElseIf drp_AttStatus.SelectedItem.ToString() = "Early Going" Then
                FilterExpression = FilterExpression & "EarlyBy > 0 and "
            ElseIf drp_AttStatus.SelectedItem.ToString() = "On Leave" Then
                ' Flags are compared with -1, the value a true boolean stores in these columns.
                FilterExpression = FilterExpression & "IsOnLeave=-1 and "
            ElseIf drp_AttStatus.SelectedItem.ToString() = "On OutDoor Duty" Then
                FilterExpression = FilterExpression & "( IsOnSpecialOff=-1 and SpecialOffType='OD')  and "
            ElseIf drp_AttStatus.SelectedItem.ToString() = "Short Worked" Then
                ' Short worked needs some recorded duration, so days with zero duration are left
                ' to the Absent filter.
                FilterExpression = FilterExpression & "ShiftDuration > Duration  and Duration>0 and "
            ElseIf drp_AttStatus.SelectedItem.ToString() = "Extra Worked" Then
                ' No trailing space is needed here because the closing clause below starts with
                ' one.
                FilterExpression = FilterExpression & "(ShiftDuration < Duration or OverTime>0) and"
            ElseIf drp_AttStatus.SelectedItem.ToString() = "Missed Out Punch" Then
                FilterExpression = FilterExpression & "MissedOutPunch=-1 and "
            End If

        End If

        ' Every branch leaves a dangling "and", and this clause closes the expression. It also
        ' keeps only rows with a positive log id.
        FilterExpression = FilterExpression & " AttendanceLogId >0 "

        Return FilterExpression

    End Function

    ''' <summary>
    ''' Appends an inclusive range whose bounds are the same day, written in #yyyy-MM-dd#
    ''' date-literal form. CDate throws if the dropdowns form an impossible date.
    ''' </summary>
    Private Sub DateWiseFilterExpression()

        Dim strDate As String = ""
        strDate = drp_FromYYYYDate.SelectedValue & "-" & drp_FromMMDate.SelectedValue & "-" & drp_FromddDate.SelectedValue
        FilterExpression = FilterExpression & " AttendanceDate >= #" & CDate(strDate).ToString("yyyy-MM-dd") & "# and "
        FilterExpression = FilterExpression & " AttendanceDate <= #" & CDate(strDate).ToString("yyyy-MM-dd") & "# and "
    End Sub

    ''' <summary>
    ''' Grid insert handler that updates overtime for the one log held in hdn_AttendanceLogId, not
    ''' for the grid record itself. The outcome text goes back in the record's Error field for
    ''' display on the client.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' When checked, the entered overtime is flagged as preserved in the library call.
        Dim EmpPreservedOverTime As Boolean = chk_PreservedOverTime.Checked
        Dim arrLogs As New ArrayList

        arrLogs.Add(hdn_AttendanceLogId.Value)

        eTimeTrackLiteLibrary.Manage.AttendenceManagement.UpdateOverTime(arrLogs, txt_OverTime.Text, EmpPreservedOverTime, objErr)
        If (objErr.Message <> "") Then
            e.Record("Error") = objErr.Message
        Else
            e.Record("Error") = "OverTime Updated Successfully. "
        End If

    End Sub

    ''' <summary>
    ''' Grid-bound handler that reruns the full query, so the grid always reflects the current
    ''' dropdown selections.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDataGrid()
    End Sub

    ''' <summary>
    ''' Shows Msg in a browser alert, escaped so quotes and line breaks cannot break the script.
    ''' Every call registers under the same type and key, so only the first message of a request
    ''' reaches the page; later calls in that request are dropped.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As String)
        'Message box format statement
        Dim strScript As String = "<script language=JavaScript> alert('" + System.Web.HttpUtility.JavaScriptStringEncode(Msg) + "'); </script>"
        'register that javascript 
        ClientScript.RegisterClientScriptBlock(Me.GetType(), "regJSval", strScript)
    End Sub

    ''' <summary>
    ''' Only opens the remarks window; saving happens in btn_RemarksSave_Click.
    ''' </summary>
    Private Sub btn_UpdateRemarks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_UpdateRemarks.Click
        wnd_UpdateRemarks.Visible = True
        wnd_UpdateRemarks.VisibleOnLoad = True

    End Sub

    ''' <summary>
    ''' Applies the entered remark to every selected row, keyed by AttendanceLogId. With no
    ''' selection, an empty list is passed to the library.
    ''' </summary>
    Protected Sub btn_RemarksSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_RemarksSave.Click

        Dim Count As Integer = 0
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arrEmployees As New ArrayList

        Dim rec As Hashtable

        If dg_EmployeeAttendeanceLogs.SelectedRecords IsNot Nothing Then
            For Each rec In dg_EmployeeAttendeanceLogs.SelectedRecords
                arrEmployees.Add(rec("AttendanceLogId"))
            Next
        End If

        eTimeTrackLiteLibrary.Manage.AttendenceManagement.UpdateAttRemarks(arrEmployees, txt_Remarks.Text, objError)
        If (objError.Message <> "") Then
            ShowMessage(objError.Message)
        Else
            ShowMessage("Remarks updated successfully.")
        End If

    End Sub


    ''' <summary>
    ''' With an empty list, only a prompt is shown. Otherwise the selected employees' logs are deleted
    ''' first, then each employee is recalculated over one shared connection.
    ''' </summary>
    Private Sub calculateAttendance(ByVal FromDate As Date, ByVal Todate As Date, ByVal arrEmployees As ArrayList)
        ' With an empty list nothing is deleted or recalculated.
        If arrEmployees.Count > 0 Then
            Dim lCount As Integer
            Dim dsProcessedEmployeeList As DataSet = Nothing

            Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            ' Existing logs for the selected employees over the date range are deleted first. The
            ' ids are joined into an IN list, e.g. ids 7 and 9 give " EmployeeId in (7,9)".
            eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.DeleteAttendanceLogByFilter(CType(Session("LoginUser"), User).CompanyIdList, " EmployeeId in (" & String.Join(",", arrEmployees.ToArray()) & ")", FromDate, Todate, objErr)
            If objErr.Message <> "" Then
                ShowMessage("Error: " & objErr.Message)
            Else

                ' One connection is opened for the whole loop and closed after the last employee.
                Dim oleConnection As OleDb.OleDbConnection = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection

                For lCount = 0 To arrEmployees.Count - 1

                    Dim strError As String = ""
                    ' Each employee is recalculated separately over the shared range with a fixed
                    ' EmployeeId>0 filter. A non-empty string return means that employee failed.
                    strError = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CalculateEmployeeAttendance(arrEmployees(lCount), FromDate, Todate, dsProcessedEmployeeList, " EmployeeId>0 ", oleConnection, True, False)
                    ' An error is shown, and the employees after it are still recalculated.
                    If strError <> "" Then
                        ShowMessage("Error: " & strError)
                    End If

                Next
                eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(oleConnection)
                ' Clearing the selection before rebinding leaves no rows checked on the refreshed
                ' grid.
                arrEmployees.Clear()
                dg_EmployeeAttendeanceLogs.SelectedRecords = Nothing
                PopulateDataGrid()

            End If
        Else
            ShowMessage("Please select employees to calculate attendance.")
        End If

    End Sub
    ''' <summary>
    ''' Recalculates the selected employees for the chosen day. The date string is converted to Date
    ''' when passed to calculateAttendance.
    ''' </summary>
    Private Sub btn_recalculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_recalculate.Click

        Dim arrEmployee As New ArrayList
        Dim strDate As String

        Dim Count As Integer = 0
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim rec As Hashtable

        If dg_EmployeeAttendeanceLogs.SelectedRecords IsNot Nothing Then
            ' Rows are collected by EmployeeId, so selecting one employee more than once repeats
            ' that id in the list.
            For Each rec In dg_EmployeeAttendeanceLogs.SelectedRecords
                arrEmployee.Add(rec("EmployeeId"))
            Next
        End If
        strDate = ""
        strDate = drp_FromYYYYDate.SelectedValue & "-" & drp_FromMMDate.SelectedValue & "-" & drp_FromddDate.SelectedValue
        calculateAttendance(strDate, strDate, arrEmployee)
        ' Runs even when no employees were selected or errors occurred. Because ShowMessage keeps
        ' only the first registration, this text appears only when calculateAttendance registered
        ' no message of its own.
        ShowMessage("Attendance recalculated Successfully.")

    End Sub
    ''' <summary>
    ''' Sends the selected employees and the chosen day to the manual punch page instead of acting
    ''' here.
    ''' </summary>
    Private Sub btn_AddManualPunch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AddManualPunch.Click

        Dim arrEmployee As New ArrayList
        Dim EmployeesSelected As String = ""
        Dim strDate As String

        Dim Count As Integer = 0
        Dim rec As Hashtable

        If dg_EmployeeAttendeanceLogs.SelectedRecords IsNot Nothing Then
            For Each rec In dg_EmployeeAttendeanceLogs.SelectedRecords
                ' Each id is followed by a comma, so the list passed on ends with a trailing
                ' comma.
                EmployeesSelected = EmployeesSelected + rec("EmployeeId") + ","
            Next
        End If
        strDate = ""
        strDate = drp_FromYYYYDate.SelectedValue & "-" & drp_FromMMDate.SelectedValue & "-" & drp_FromddDate.SelectedValue
        Response.Redirect("AssignEmployeeDeviceLogs.aspx?EmployeesIds=" & EmployeesSelected & "&Date=" & strDate)

    End Sub
    ''' <summary>
    ''' Checks that the dropdowns form a real date, e.g. day 31 in a 30-day month fails the
    ''' conversion. It then reloads the page with the selections in the query string so Page_Load's
    ''' first-load path applies them and binds.
    ''' </summary>
    Protected Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        Dim FromDate As Date
        Try
            ' Only the conversion matters here; FromDate itself is not used afterwards.
            FromDate = drp_FromYYYYDate.SelectedValue & "-" & drp_FromMMDate.SelectedValue & "-" & drp_FromddDate.SelectedValue
        Catch ex As Exception
            lblError.Text = "Invalid Attendance Date"
            Exit Sub
        End Try
        ' Status is passed by value while GenerateFilterExpression reads item text, so the item
        ' with this value must carry the expected label.
        Response.Redirect("AttendenceLog.aspx?Day=" & drp_FromddDate.SelectedValue & "&Month=" & drp_FromMMDate.SelectedValue & "&Year=" & drp_FromYYYYDate.SelectedValue & "&Status=" & drp_AttStatus.SelectedValue)

    End Sub


End Class
