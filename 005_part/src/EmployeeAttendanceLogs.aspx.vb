Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Manage
Imports eTimeTrackLiteLibrary.Data.Master

Partial Class Manage_EmployeeAttendanceLogs
    Inherits System.Web.UI.Page

    'declare error object
    Dim objError As New Common.ErrorObj
    ''' <summary>
    ''' Built in PopulateDataGrid and passed to the library as the row filter, so the attendance
    ''' view holds only rows with a positive log id that belong to the signed-in employee.
    ''' </summary>
    Dim FilterExpression As String = ""

    ''' <summary>
    ''' Each request must first have a referring URL (unless the path contains "Default") and a
    ''' session token that matches the AuthToken cookie, or it goes to LogOut.aspx. Only then, with
    ''' an employee in session, does the first load fill the date dropdowns and the grid.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Request.FilePath.Contains("Default") Then
            Dim PrevPage As String = ""
            Dim urlReferrer As Uri = Request.UrlReferrer
            If (urlReferrer IsNot Nothing) Then
                ' The last path segment of the referrer is taken as the previous page, and an
                ' absent referrer leaves it empty, which triggers the logout redirect.
                PrevPage = urlReferrer.Segments(urlReferrer.Segments.Length - 1)
            End If
            If PrevPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' Both the session value and the cookie must exist and be equal as strings; if either is
        ' missing, that also counts as failure.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginEmployee") Is Nothing Then
            ' The script sets the parent window's location, so the login page replaces any
            ' enclosing frame instead of loading inside it.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../EmployeeLogin.aspx'</script>")
        Else

            If (Not Page.IsPostBack) Then
                Dim currentDate As String = Now.Date.ToString("yyyy-MM-dd")
                ' Only month and day are compared, so a DOB of 1990-03-15 matches on 15 March of
                ' every year.
                If (CDate(currentDate).ToString("MM-dd") = CType(Session("LoginEmployee"), Employee).DOB.ToString("MM-dd")) Then
                    lbl_EmpBirthMessage.Text = "Happy Birthday dear " + CType(Session("LoginEmployee"), Employee).EmployeeName
                End If

                ' The dropdowns must be loaded first, because PopulateDataGrid reads their
                ' selected values to build the date range.
                LoadFromAndTodate()
                PopulateDataGrid()

            End If
        End If
    End Sub
    Public Sub PopulateDataGrid()
        Dim objError As New Common.ErrorObj()

        Dim EmployeeAttendanceLogs As New DataView
        ' For employee id 42 the filter becomes " AttendanceLogId >0 and EmployeeId=42".
        FilterExpression = " AttendanceLogId >0 and EmployeeId=" & CStr(CType(Session("LoginEmployee"), Employee).EmployeeId)


        Dim fromDate As String = ""
        Dim toDate As String = ""
        ' The three selections are joined with hyphens and later parsed by CDate. That call runs
        ' here without CheckFromDateAndToDate, so an impossible day such as 31 in a 30-day month
        ' throws.
        fromDate = drp_FromYYYYDate.SelectedValue & "-" & drp_FromMMDate.SelectedValue & "-" & drp_FromddDate.SelectedValue
        toDate = drp_ToYYYYDate.SelectedValue & "-" & drp_ToMMDate.SelectedValue & "-" & drp_ToddDate.SelectedValue

        ' The library fills the DataView in place and reports problems through objError, which is
        ' checked only after the loop below.
        eTimeTrackLiteLibrary.Manage.AttendenceManagement.GetEmployeeAttendenceDetails(CDate(fromDate), CDate(toDate), EmployeeAttendanceLogs, CStr(CType(Session("LoginEmployee"), Employee).CompanyId), FilterExpression, True, objError)
        For iCnt As Integer = 0 To EmployeeAttendanceLogs.Count - 1

            ' Times whose date part is 1900-01-01 are blanked, and the rest are cut to 24-hour
            ' "HH:mm", so 2024-03-05 09:07 shows as "09:07". The column values in the view's rows
            ' are overwritten, so the grid binds strings, not dates.
            If CDate(EmployeeAttendanceLogs(iCnt)("Intime")).ToString("yyyy-MM-dd") = "1900-01-01" Then
                EmployeeAttendanceLogs(iCnt)("Intime") = ""
            Else
                EmployeeAttendanceLogs(iCnt)("Intime") = CDate(EmployeeAttendanceLogs(iCnt)("Intime")).ToString("HH:mm")
            End If
            If CDate(EmployeeAttendanceLogs(iCnt)("OutTime")).ToString("yyyy-MM-dd") = "1900-01-01" Then
                EmployeeAttendanceLogs(iCnt)("OutTime") = ""
            Else
                EmployeeAttendanceLogs(iCnt)("OutTime") = CDate(EmployeeAttendanceLogs(iCnt)("OutTime")).ToString("HH:mm")
            End If

        Next
        ' When the library reports an error the grid is not rebound and an alert is shown instead.
        If objError.Message <> "" Then
            ShowMessage(objError.Message)
        Else
            dg_EmployeeAttendeanceLogs.DataSource = EmployeeAttendanceLogs
            dg_EmployeeAttendeanceLogs.DataBind()
        End If
    End Sub


    Public Sub LoadFromAndTodate()
        ' Both pickers are filled by the same helper, and only the day is then set to today,
        ' leaving month and year at whatever the helper selected.
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_FromYYYYDate, drp_FromMMDate, drp_FromddDate)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_ToYYYYDate, drp_ToMMDate, drp_ToddDate)
        drp_FromddDate.SelectedValue = CStr(Now.Day)
        drp_ToddDate.SelectedValue = CStr(Now.Day)
    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure, so one change shows at most one alert.
    ''' The result is True only when both strings pass ValidateTime and the from date is not later
    ''' than the to date.
    ''' </summary>
    Public Function CheckFromDateAndToDate() As Boolean
        Dim fromDate As String = ""
        Dim toDate As String = ""
        fromDate = drp_FromYYYYDate.SelectedValue & "-" & drp_FromMMDate.SelectedValue & "-" & drp_FromddDate.SelectedValue
        toDate = drp_ToYYYYDate.SelectedValue & "-" & drp_ToMMDate.SelectedValue & "-" & drp_ToddDate.SelectedValue

        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(fromDate) = False Then
            ShowMessage("Please enter valid FromDate.")
            Return False
        ElseIf eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(toDate) = False Then
            ShowMessage("Please enter valid ToDate.")
            Return False
        ElseIf CDate(fromDate) > CDate(toDate) Then
            ShowMessage("From Date should be greater than to date.")
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Before updating overtime, the hidden log id is looked up across the full date range,
    ''' filtered to the signed-in employee, so the update proceeds only for a log that belongs to
    ''' that employee.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objError As New Common.ErrorObj()
        Dim OverTime As Boolean = chk_PreservedOverTime.Checked
        Dim AttendanceLogList As New ArrayList
        Dim LogId As Integer
        ' An empty or non-numeric hidden value leaves LogId at 0, which the check below rejects.
        Integer.TryParse(hdn_AttendanceLogId.Value, LogId)
        Dim OwnLogs As New DataView
        Dim objLookupError As New Common.ErrorObj()
        If LogId > 0 Then
            eTimeTrackLiteLibrary.Manage.AttendenceManagement.GetEmployeeAttendenceDetails(#1/1/1900#, Date.MaxValue, OwnLogs, CStr(CType(Session("LoginEmployee"), Employee).CompanyId), " AttendanceLogId=" & CStr(LogId) & " and EmployeeId=" & CStr(CType(Session("LoginEmployee"), Employee).EmployeeId), True, objLookupError)
        End If
        ' objLookupError is never examined, so a failed lookup leaves the view empty and is
        ' reported as an invalid log.
        If LogId <= 0 OrElse OwnLogs.Count = 0 Then
            e.Record("Error") = "Invalid attendance log."
            Return
        End If
        ' The raw hidden-field text, not the parsed integer, is what goes to UpdateOverTime, as
        ' the list's single entry.
        AttendanceLogList.Add(hdn_AttendanceLogId.Value)
        eTimeTrackLiteLibrary.Manage.AttendenceManagement.UpdateOverTime(AttendanceLogList, txt_OverTime.Text, OverTime, objError)

        If (objError.Message <> "") Then
            ' Success and failure both reach the grid through the record's Error field.
            e.Record("Error") = objError.Message
        Else
            e.Record("Error") = "OverTime Updated Successfully. "
        End If
    End Sub
    ''' <summary>
    ''' Reloads from the current dropdown selections without running CheckFromDateAndToDate.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDataGrid()
    End Sub
    Public Sub ShowMessage(ByVal Msg As String)
        ' JavaScriptStringEncode escapes quotes and backslashes, so the message stays inside the
        ' alert's single-quoted string.
        Dim str As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        ' Because the key "regJSval" is fixed, only the first alert registered during a request is
        ' emitted; later calls with the same key are ignored.
        Page.RegisterStartupScript("regJSval", str)
    End Sub
    ''' <summary>
    ''' Each of the six dropdown handlers revalidates the whole range and reloads only when it is
    ''' valid, so an invalid combination leaves the previous grid showing.
    ''' </summary>
    Protected Sub drp_FromddDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FromddDate.SelectedIndexChanged
        If CheckFromDateAndToDate() = True Then
            PopulateDataGrid()
        End If
    End Sub

    Protected Sub drp_FromMMDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FromMMDate.SelectedIndexChanged
        If CheckFromDateAndToDate() = True Then
            PopulateDataGrid()
        End If
    End Sub

    Protected Sub drp_FromYYYYDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FromYYYYDate.SelectedIndexChanged
        If CheckFromDateAndToDate() = True Then
            PopulateDataGrid()
        End If
    End Sub
    ''' <summary>
    ''' The to-date handlers mirror the from-date ones, since a change on either side can make the
    ''' range invalid.
    ''' </summary>
    Protected Sub drp_ToddDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_ToddDate.SelectedIndexChanged
        If CheckFromDateAndToDate() = True Then
            PopulateDataGrid()
        End If
    End Sub

    Protected Sub drp_ToMMDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_ToMMDate.SelectedIndexChanged
        If CheckFromDateAndToDate() = True Then
            PopulateDataGrid()
        End If
    End Sub

    Protected Sub drp_ToYYYYDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_ToYYYYDate.SelectedIndexChanged
        If CheckFromDateAndToDate() = True Then
            PopulateDataGrid()
        End If
    End Sub
End Class
