Imports System.Threading
Imports eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Admin
Imports System.Math
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.OleDb
Imports eTimeTrackLiteLibrary.Data.Common
Imports System.Web

Partial Class Reports_Recalculate
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' Page-level error holder filled by LoadDepartment and LoadCompany. CheckLicenseKeyLimit and
    ''' CalculateProcess each declare a local of the same name, so neither reads or writes this
    ''' field.
    ''' </summary>
    Dim objError As New ErrorObj
    ''' <summary>
    ''' Collects one line per failed export query during the parallel-database upload.
    ''' CalculateProcess copies it into Session("ProcessAttendanceThreadErrors"), and
    ''' ProcessTimer_Tick reads it back from the session on a later request to show the error
    ''' details.
    ''' </summary>
    Dim msgstr As String = ""
    ''' <summary>
    ''' Runs three gates on every request in order: the referrer check, then the auth token match,
    ''' then the login session. After those, the first load only checks the license and the
    ''' permission, caches the export settings in ViewState, fills the date dropdowns, and loads the
    ''' company and department lists.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Paths containing "Default" skip the referrer check. For any other path, a request with
        ' no referrer, such as a typed URL, leaves ReferreName empty and is sent to the logout
        ' page. The last URL segment of a referrer ending in ".../Reports/Menu.aspx" would be
        ' "Menu.aspx".
        If Not Request.FilePath.Contains("Default") Then
            Dim ReferreName As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ReferreName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If ReferreName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session copy and the cookie copy of the token must both exist and match. If either
        ' one is missing, or the two differ, the user is logged out.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        ' Assigns window.parent.location, so the page is expected to be shown inside a frame. Exit
        ' Sub skips all the initial loading below.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        If Not Page.IsPostBack Then
            CheckLicenseKeyLimit()
            CheckPermission()
            GetParallelAttendanceLogDetails()
            ' The To dropdowns are filled and selected first because LoadDateInFromDateDrp reads
            ' their selected items.
            LoadDateInToDateDrp()
            LoadDateInFromDateDrp()

            LoadCompany()
            LoadDepartment()
        End If
    End Sub
    ''' <summary>
    ''' Has three license cases. An invalid non-trial license is rejected when its expiry day has
    ''' passed or the counts exceed 5 devices or 200 employees. A trial license is rejected on those
    ''' counts alone. A valid license is compared against the licensed device and employee limits
    ''' from MasterSettings.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()

        Dim Employees As Integer = 0
        Dim Devices As Integer = 0
        Dim objError As New ErrorObj
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(Employees, Devices, objError)
        If CType(Session("MasterSettings"), MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), MasterSettings).IsTrialLicense = False Then
            Dim ExpiryDate As DateTime = CDate(CType(Session("MasterSettings"), MasterSettings).ExpiryDate)
            ' Both sides are zero-padded year-month-day strings, so comparing them as text gives
            ' the same order as comparing the dates. An expiry equal to today still passes.
            If ExpiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or Devices > 5 Or Employees > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
                Exit Sub
            End If
        ElseIf CType(Session("MasterSettings"), MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), MasterSettings).IsTrialLicense = True Then
            If Devices > 5 Or Employees > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
                Exit Sub
            End If
        Else
            ' Once the device count reaches 990 or more, this branch no longer checks the licensed
            ' device and employee limits.
            If Devices < 990 AndAlso (Devices > CType(Session("MasterSettings"), MasterSettings).LDevices Or Employees > CType(Session("MasterSettings"), MasterSettings).LEmployees) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only users whose permission list contains "GenerateReports" may stay on this page. Everyone
    ''' else is redirected to the permissions page.
    ''' </summary>
    Public Sub CheckPermission()
        If Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("GenerateReports") Then
            Response.Redirect("~/UserPermissions.aspx")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Loads the parallel-database export settings once and keeps them in ViewState. They then
    ''' travel with the page to the postback where CalculateProcess reads them to decide whether to
    ''' export. Since they are stored in ViewState, the settings object must be serializable.
    ''' ErrorMessage is also reset to "" here.
    ''' </summary>
    Public Sub GetParallelAttendanceLogDetails()
        ViewState("ErrorMessage") = ""
        Dim oParallelAttLogExportDetails As New ParallelAttLogExportDetails
        Dim objErr As New ErrorObj
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetAttendanceLogsParallelDatabaseDetails(oParallelAttLogExportDetails, objErr)
        ViewState("oParallelAttLogExportDetails") = oParallelAttLogExportDetails
        oParallelAttLogExportDetails = Nothing
    End Sub
#Region "LoadCalender"
    ''' <summary>
    ''' Fills the To-date dropdowns and selects today. Each integer becomes unpadded text, so day 5
    ''' is matched as "5".
    ''' </summary>
    Private Sub LoadDateInToDateDrp()
        eTimeTrackLiteLibrary.Utilities.commonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
        Drp_ToDateDD.SelectedValue = Now.Date.Day
        Drp_ToDateMM.SelectedValue = Now.Date.Month
        Drp_ToDateYYYY.SelectedValue = Now.Date.Year

    End Sub
    ''' <summary>
    ''' Fills the From-date dropdowns and selects the date one month before today. DateAdd by month
    ''' clamps to the last valid day, so the 31st of a 30-day month's successor maps back to the
    ''' 30th. Any exception is swallowed, which leaves whatever selection LoadCalender made.
    ''' </summary>
    Private Sub LoadDateInFromDateDrp()
        eTimeTrackLiteLibrary.Utilities.commonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
        Dim Fromdate As String
        Dim ToDate As String
        Try
            ToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value
            Fromdate = DateAdd(DateInterval.Month, -1, CDate(Now.ToString("yyyy-MM-dd"))).ToString("yyyy-MM-dd")

            ' CInt drops the leading zero, turning "03" into 3. The result then matches the same
            ' unpadded values used for the To dropdowns.
            Drp_FromDateMM.SelectedValue = CInt(CDate(Fromdate).ToString("MM"))
            Drp_FromDateDD.SelectedValue = CInt(CDate(Fromdate).ToString("dd"))
            Drp_FromDateYYYY.SelectedValue = CInt(CDate(Fromdate).ToString("yyyy"))

        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Binds every department name and id, then selects each item. If the library reports an error,
    ''' the list is simply left unbound and no message is shown.
    ''' </summary>
    Private Sub LoadDepartment()

        Dim arrlist As New ArrayList
        DepartmentManagement.GetDepartmentNamesList(arrlist, objError)
        If Not objError.Message = "" Then
        ElseIf arrlist.Count > 0 Then
            Lst_Department.DataSource = arrlist
            Lst_Department.DataValueField = "Id"
            Lst_Department.DataTextField = "Name"
            Lst_Department.DataBind()
            For Each Item As ListItem In Lst_Department.Items
                Item.Selected = True
            Next
        End If

        ' DataBind has already copied the entries into ListItems, so clearing the source list does
        ' not empty the control.
        arrlist.Clear()
        arrlist = Nothing
    End Sub
    ''' <summary>
    ''' Restricts the company list using the logged-in user's AccessInvisible flag and
    ''' CompanyIdList. All returned companies start selected.
    ''' </summary>
    Private Sub LoadCompany()
        Dim arrlist As New ArrayList
        CompanyManagement.GetCompanyNamesList(arrlist, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, objError)
        If Not objError.Message = "" Then
        ElseIf arrlist.Count > 0 Then
            Lst_Company.DataSource = arrlist
            Lst_Company.DataValueField = "Id"
            Lst_Company.DataTextField = "Name"
            Lst_Company.DataBind()

            For Each Item As ListItem In Lst_Company.Items
                Item.Selected = True
            Next
        End If

        arrlist.Clear()
        arrlist = Nothing
    End Sub
    ''' <summary>
    ''' Builds a filter from the department and company selections and returns False, after showing
    ''' a message, if either list cannot supply one. Example trace: departments 3 and 7 selected,
    ''' department select-all off, company select-all on. The department text becomes "3,7," and
    ''' then "3,7", the expression becomes " DepartmentId In(3,7) and ", and the trailing "and " is
    ''' then stripped.
    ''' </summary>
    Private Function GenerateFilterExpression(ByRef FilterExpression As String) As Boolean
        Dim DepartmentId As String
        FilterExpression = ""

        ' Rows is the list box's visible-row setting, not its item count. The
        ' select-all-or-nothing checks below look at the items.
        If Not Lst_Department.Rows = 0 Then
            DepartmentId = ""
            For Each Item As ListItem In Lst_Department.Items
                Dim Id As Long
                ' Only selected items whose value parses as a Long are added, so non-numeric
                ' values never reach the In(...) clause.
                If Item.Selected = True AndAlso Long.TryParse(Item.Value, Id) Then
                    DepartmentId += Id.ToString() + ","
                End If

            Next
            ' With the select-all radio checked, no department clause is added at all, and the
            ' filter does not restrict departments.
            If Not rdo_SelectAllDepartment.Checked() Then
                If Not DepartmentId = "" Then
                    DepartmentId = DepartmentId.Substring(0, DepartmentId.Length - 1)
                    FilterExpression += " DepartmentId In(" & DepartmentId & ") and "
                Else
                    DisplayMessageBox("Please select Atleast One Department.")
                    Return False
                End If
            End If
        Else
            DisplayMessageBox("Please select Atleast One Department.")
            Return False
        End If
        ' The company list follows the same rules as the department list. When the company clause
        ' is written, it carries no trailing "and".
        If Not Lst_Company.Rows = 0 Then
            Dim CompanyId As String
            Dim i As Integer

            CompanyId = ""
            i = 0
            For Each Item As ListItem In Lst_Company.Items
                Dim Id As Long
                If Item.Selected = True AndAlso Long.TryParse(Item.Value, Id) Then
                    CompanyId += Id.ToString() + ","
                End If
            Next
            If Not rdo_SelectAllCompany.Checked() Then
                If Not CompanyId = "" Then
                    CompanyId = CompanyId.Substring(0, CompanyId.Length - 1)
                    FilterExpression += " CompanyId In(" & CompanyId & ") "
                    ' The hidden field is updated only when a company clause is built. With
                    ' company select-all checked, it keeps its previous value.
                    hdn_SelectedCompany.Value = CompanyId
                Else
                    DisplayMessageBox("Please select Atleast One Company.")
                    Return False
                End If
            End If
        Else
            DisplayMessageBox("Please select Atleast One Company.")
            Return False
        End If

        ' Drops a dangling "and " that remains when a department clause exists but the company
        ' clause was skipped.
        If Not FilterExpression = "" Then
            Dim Temp As String = FilterExpression.Substring(FilterExpression.Length - 4, 4)
            If Temp = "and " Then
                FilterExpression = FilterExpression.Remove(FilterExpression.Length - 4, 4)
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Routes all status text to lblStatus. The exact success text is shown in blue. Any other
    ''' non-empty text is shown in red with a bold "Error:" prefix. An empty string clears the
    ''' label.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)
        If message = "Attendance Calculated Successfully" Then
            lblStatus.ForeColor = Drawing.Color.Blue
            lblStatus.Text = message.ToString()
        Else
            If Not message = "" Then
                lblStatus.ForeColor = Drawing.Color.Red
                lblStatus.Text = ("<b>Error:</b>") + message
            Else
                lblStatus.Text = message.ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the dates and filter on the request thread, then starts CalculateProcess on a
    ''' background thread and lets ProcessTimer poll for progress. ThreadStatus is shared with the
    ''' worker: "start" while it runs, "stop" to ask it to quit, and "" once it has finished.
    ''' </summary>
    Protected Sub btn_Calculate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Calculate.Click
        Dim FilterExpression As String = ""
        Dim objErr As New ErrorObj
        Dim sFromDate As String
        Dim sToDate As String
        sFromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
        sToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value

        If Not CommonFunctions.ValidateTime(sFromDate) Then
            DisplayMessageBox("Invalid From Date.")
            Exit Sub
        End If
        If Not CommonFunctions.ValidateTime(sToDate) Then
            DisplayMessageBox("Invalid To Date.")
            Exit Sub
        End If
        ' Only a From date later than the To date is rejected. Equal dates give a one-day range.
        If CDate(sFromDate) > CDate(sToDate) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
            Exit Sub
        End If
        ' The filter built here only checks the selections. CalculateProcess builds its own copy
        ' from the same controls.
        If GenerateFilterExpression(FilterExpression) = True Then
            ProcessTimer.Enabled = True
            ' An earlier worker still in the session is asked to stop. The loop then sleeps in
            ' one-second steps until that worker clears ThreadStatus, and only then is the worker
            ' aborted and removed.
            If Not Session("ProcessAttendanceThread") Is Nothing Then
                Dim runningThread As Thread = CType(Session("ProcessAttendanceThread"), Thread)
                If ThreadStatus <> "" Then
                    ThreadStatus = "stop"
                End If
                While ThreadStatus <> ""
                    Thread.Sleep(1000)
                End While
                runningThread.Abort()
                Session("ProcessAttendanceThread") = Nothing
            End If
            Session("ProcessAttendanceThreadMessage") = Nothing
            Session("ProcessAttendanceThreadErrors") = Nothing
            ' The worker runs CalculateProcess against this page instance after the response has
            ' gone out. Its progress and results come back only through the
            ' ProcessAttendanceThread* session keys.
            Dim sThread As New System.Threading.Thread(AddressOf CalculateProcess)
            sThread.Start()
            Session("ProcessAttendanceThread") = sThread
            ' ProcessTimer_Tick shows this text until the worker replaces it with a percentage or
            ' with "End".
            Session("ProcessAttendanceThreadStatus") = "Process started.."
            btn_Calculate.Enabled = False
        End If

    End Sub
    Private Sub Process()
        For i As Integer = 0 To 10
            Thread.Sleep(1000)
            Session("ProcessAttendanceThreadStatus") = i
        Next
    End Sub

    ''' <summary>
    ''' Recalculates attendance for every employee matching the filter across the whole date range.
    ''' It deletes existing log rows for the range, calculates each employee over a single shared
    ''' connection, and checks ThreadStatus after the delete and after each employee. It may then
    ''' export rows to the parallel database. Its exit paths after the date checks set the status to
    ''' "End".
    ''' </summary>
    Public Sub CalculateProcess()
        ' Tells btn_Calculate_Click that a worker is active, so a second click will wait for this
        ' one.
        ThreadStatus = "start"
        Dim FilterExpression As String = ""
        Dim fromDate As String
        Dim objErr As New ErrorObj
        Dim toDate As String
        Dim sFromDate As String
        Dim sToDate As String
        sFromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
        sToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value
        If Not CommonFunctions.ValidateTime(sFromDate) Then
            DisplayMessageBox("Invalid From Date.")
            Exit Sub
        End If
        If Not CommonFunctions.ValidateTime(sToDate) Then
            DisplayMessageBox("Invalid To Date.")
            Exit Sub
        End If
        If CDate(sFromDate) > CDate(sToDate) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
            Exit Sub
        End If
        ' The range covers whole days, from midnight on the From day to 23:59:59 on the To day.
        ' Each bound is wrapped in # characters before CDate is applied where the bounds are used.
        fromDate = CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd")
        fromDate = fromDate + " 00:00:00"
        toDate = CDate(Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd")
        toDate = toDate + " 23:59:59"
        fromDate = "#" + fromDate + "#"
        toDate = "#" + toDate + "#"

        If GenerateFilterExpression(FilterExpression) = True Then
            Dim arrEmployeeList As New ArrayList
            EmployeeManagement.GetEmployeeIdList(arrEmployeeList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, " asc")
            Dim index As Integer = 0
            Dim ds As DataSet = Nothing
            Dim objError As New ErrorObj
            'Delete records between selected fromDate and toDate.
            DeleteAttendanceLogByFilter(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, CDate(fromDate), CDate(toDate), objError)

            ' Honors a stop request that arrived during the delete. Clearing ThreadStatus releases
            ' the click handler's wait loop, and "End" tells the timer to stop polling.
            If ThreadStatus = "stop" Then
                ThreadStatus = ""
                If Not ds Is Nothing Then ds.Dispose()
                ds = Nothing
                Session("ProcessAttendanceThreadStatus") = "End"
                Exit Sub
            End If
            ' A delete error stops the run before any calculation. The message is passed through
            ' the session so the timer can display it.
            If Not objError.Message = "" Then
                DisplayMessageBox(objError.Message)
                Session("ProcessAttendanceThreadMessage") = objError.Message
                ThreadStatus = ""
                If Not ds Is Nothing Then ds.Dispose()
                ds = Nothing
                Session("ProcessAttendanceThreadStatus") = "End"
                Exit Sub
            End If
            ' One connection is opened for the whole loop and passed to each per-employee
            ' calculation. It is closed on the stop path and after the loop.
            Dim oleDbcn As OleDb.OleDbConnection = OpenCalculateEmployeeAttendanceConnection()
            Dim tempstr As String
            Dim Msg As String
            While index < arrEmployeeList.Count
                Msg = ""
                Msg += vbCrLf + "CalculateAttendenceManagement Begin: " + Now.ToString("HH:mm:ss.fff")
                tempstr = ""
                ' A non-empty return string is treated as a message for this employee.
                tempstr = CalculateEmployeeAttendance(CInt(arrEmployeeList(index)), CDate(fromDate), CDate(toDate), ds, FilterExpression, oleDbcn, True, False)
                ' A stop is checked only between employees, so the employee in progress always
                ' finishes first.
                If ThreadStatus = "stop" Then
                    ThreadStatus = ""
                    ds.Dispose()
                    ds = Nothing
                    Session("ProcessAttendanceThreadStatus") = "End"
                    CloseCalculateEmployeeAttendanceConnection(oleDbcn)
                    Exit Sub
                End If
                ' Each non-empty result overwrites the session message, so only the last one
                ' reaches the timer.
                If Not tempstr = "" Then
                    DisplayMessageBox(tempstr)
                    Session("ProcessAttendanceThreadMessage") = tempstr
                End If
                Msg += vbCrLf + "CalculateAttendenceManagement End: " + Now.ToString("HH:mm:ss.fff")
                ' Computed before index is incremented, so with 4 employees the status reads 0%,
                ' 25%, 50% and 75%, and 100% is never shown before "End". CInt rounds to even, so
                ' with 8 employees, 1/8 of 100 is 12.5 and shows as 12%.
                Dim Percentage As Integer = CInt((index / arrEmployeeList.Count) * 100)
                Session("ProcessAttendanceThreadStatus") = "Calculating attendance " + CStr(Percentage) + "%"
                index = index + 1
            End While

            CloseCalculateEmployeeAttendanceConnection(oleDbcn)
            Try
                ds.Dispose()
            Catch ex As Exception
            End Try
            ds = Nothing
            arrEmployeeList.Clear()
            arrEmployeeList = Nothing
            ' Reads the settings cached in ViewState at first load. IsParallelDatabaseDowload must
            ' be non-zero for rows to be exported.
            Dim objParallelAttLogExportDetails As ParallelAttLogExportDetails = CType(Me.ViewState("oParallelAttLogExportDetails"), ParallelAttLogExportDetails)
            If Not objParallelAttLogExportDetails.IsParallelDatabaseDowload = 0 Then
                UploadAttendanceLogsToParallelDatabase(objParallelAttLogExportDetails)
                ' ErrorMessage is non-empty only when a row upload threw an exception. Query
                ' failures reported through ErrorObj go to msgstr instead.
                If Me.ViewState("ErrorMessage") = "" Then
                    DisplayMessageBox("Attendance Calculated Successfully")
                Else
                    Session("ProcessAttendanceThreadMessage") = CStr(Me.ViewState("ErrorMessage"))
                End If
            Else
                DisplayMessageBox("Attendance Calculated Successfully")
            End If
            ThreadStatus = ""
            ' Hands the collected export failures to the timer through the session. The timer then
            ' shows them behind the error-details button.
            Session("ProcessAttendanceThreadErrors") = msgstr
            Session("ProcessAttendanceThreadStatus") = "End"
            objParallelAttLogExportDetails = Nothing

            Try
                MyBase.Dispose()
            Catch ex As Exception
            End Try

        Else
            ' The filter failed on this thread, so no work was done. "End" is still set so the
            ' timer stops polling and re-enables the button.
            ThreadStatus = ""
            Session("ProcessAttendanceThreadStatus") = "End"
        End If
    End Sub
    ''' <summary>
    ''' Walks each day from the From date to the To date inclusive, loads that day's attendance log
    ''' rows and exports them one at a time. An exception recorded in ViewState("ErrorMessage")
    ''' stops both the row loop and the day loop. A three-day range makes three passes.
    ''' </summary>
    Public Sub UploadAttendanceLogsToParallelDatabase(ByVal objParallelAttLogExportDetails As ParallelAttLogExportDetails)
        ' Assigning the formatted string to a Date converts it back, giving midnight of the chosen
        ' day.
        Dim AttDate As Date = (CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd"))
        Dim ToDate As Date = CDate(Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd")
        While AttDate <= ToDate
            If Me.ViewState("ErrorMessage") = "" Then
                Dim arrEmployeeList As New ArrayList
                Dim objErr As New ErrorObj
                eTimeTrackLiteLibrary.Manage.AttendenceManagement.GetAttendanceLogDetailsByAttDate(CStr(AttDate), arrEmployeeList, objErr)
                Dim objAttendenceLogs As AttendenceLogs
                For Each objAttendenceLogs In arrEmployeeList
                    If Me.ViewState("ErrorMessage") = "" Then
                        UploadAttendanceLogsToParallelDatabase(objAttendenceLogs, objParallelAttLogExportDetails)
                    Else
                        Exit For
                    End If
                Next
                ' Advances one day at a time. The loop ends once AttDate passes the To date, which
                ' is also midnight.
                AttDate = DateAdd(DateInterval.Day, 1, AttDate)
            Else
                Exit While
            End If
        End While
        ' Only export query failures gathered in msgstr make the error-details button visible.
        If msgstr = "" Then
            Exit Sub
        Else
            lbl_DisplayError.Text = msgstr
            btnDisplayError.Style.Add("display", "inline")
        End If
    End Sub
    ''' <summary>
    ''' Exports one attendance row to the external table. It builds an INSERT, a SELECT 1 existence
    ''' check and a DELETE, adding only the columns whose mapped name in the settings is non-empty,
    ''' then builds a connection string for the configured database type. All three queries go to
    ''' DeviceManagement, and query failures are appended to msgstr.
    ''' </summary>
    Public Sub UploadAttendanceLogsToParallelDatabase(ByVal objAttendenceLogs As AttendenceLogs, ByVal objParallelAttLogExportDetails As ParallelAttLogExportDetails)
        Me.ViewState("ErrorMessage") = ""
        Dim Emp_Code As String = ""
        Dim Emp_Name As String = ""
        Dim Company As String = ""
        Dim Department As String = ""
        ' Category is never filled in, so a mapped category column receives an empty string.
        Dim Category As String = ""
        Dim Designation As String = ""
        Dim EmployementType As String = ""
        Dim objEmployee As New Employee
        Dim objErr As New ErrorObj
        objEmployee.EmployeeId = objAttendenceLogs.EmployeeId
        EmployeeManagement.GetEmployeeDetailsById(objEmployee, objErr)
        ' Doubling single quotes lets the value sit inside a quoted SQL literal, so ab'c is
        ' written as 'ab''c'.
        Emp_Code = Replace(objEmployee.EmployeeCode, "'", "''")
        Emp_Name = Replace(objEmployee.EmployeeName, "'", "''")
        Designation = Replace(objEmployee.Designation, "'", "''")
        EmployementType = Replace(objEmployee.EmployementType, "'", "''")
        Dim objCompany As New Company
        objCompany.CompanyId = objEmployee.CompanyId
        CompanyManagement.GetCompanyDetailsById(objCompany, objErr)
        Company = Replace(objCompany.CompanySName, "'", "''")
        Dim objDepartment As New Department
        objDepartment.DepartmentId = objEmployee.DepartmentId
        DepartmentManagement.GetDepartmentDetailsById(objDepartment, objErr)
        Department = Replace(objDepartment.DepartmentShortName, "'", "''")

        Try
            Dim DBPassword As String
            Dim InsertQuery As String
            Dim DeleteQuery As String
            Dim CheckRecordExitsQuery As String
            Dim ValueString As String
            Dim DbConnectionString As String
            Dim SQLProvider As String
            InsertQuery = "Insert Into " & objParallelAttLogExportDetails.TableName & "("
            DeleteQuery = "Delete FROM " & objParallelAttLogExportDetails.TableName & " "
            ValueString = ""
            CheckRecordExitsQuery = "Select 1 from " & objParallelAttLogExportDetails.TableName
            objErr = New ErrorObj

            ' The employee code starts the WHERE clause of both the check and the delete. Later
            ' date criteria are appended with " and ", building on it.
            If Trim(objParallelAttLogExportDetails.EmployeeCode) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.EmployeeCode & ","
                ValueString = ValueString & "'" & Emp_Code & "',"
                CheckRecordExitsQuery = CheckRecordExitsQuery & " where " & objParallelAttLogExportDetails.EmployeeCode & "='" & Emp_Code & "'"
                DeleteQuery = DeleteQuery & " where " & objParallelAttLogExportDetails.EmployeeCode & "='" & Emp_Code & "'"
            End If
            ' A Nothing column name makes ToString throw. The empty Catch then leaves the employee
            ' name out of the INSERT.
            Try
                If Trim(objParallelAttLogExportDetails.EmployeeName.ToString) <> "" Then
                    InsertQuery = InsertQuery & objParallelAttLogExportDetails.EmployeeName & ","
                    ValueString = ValueString & "'" & Emp_Name & "',"
                End If
            Catch ex As Exception
            End Try
            If Trim(objParallelAttLogExportDetails.AttendanceDate) <> "" Then
                ' A blank format falls back to yyyy-MM-dd. The same formatted date text is used
                ' for the inserted value and for the check and delete criteria.
                Dim AttendanceDateFormat As String = IIf(objParallelAttLogExportDetails.AttendanceDateFormat = "", "yyyy-MM-dd", objParallelAttLogExportDetails.AttendanceDateFormat)
                If objParallelAttLogExportDetails.DatabaseType = "Oracle" Then
                    ValueString = ValueString & "'" & CDate(objAttendenceLogs.AttendanceDate.ToString()).ToString(AttendanceDateFormat) & "',"
                    CheckRecordExitsQuery = CheckRecordExitsQuery & " and " & objParallelAttLogExportDetails.AttendanceDate & "='" & CDate(objAttendenceLogs.AttendanceDate.ToString()).ToString(AttendanceDateFormat) & "'"
                    DeleteQuery = DeleteQuery & " and " & objParallelAttLogExportDetails.AttendanceDate & "='" & CDate(objAttendenceLogs.AttendanceDate.ToString()).ToString(AttendanceDateFormat) & "'"
                Else
                    ValueString = ValueString & "'" & objAttendenceLogs.AttendanceDate.ToString(AttendanceDateFormat) & "',"
                    CheckRecordExitsQuery = CheckRecordExitsQuery & " and " & objParallelAttLogExportDetails.AttendanceDate & "='" & objAttendenceLogs.AttendanceDate.ToString(AttendanceDateFormat) & "'"
                    DeleteQuery = DeleteQuery & " and " & objParallelAttLogExportDetails.AttendanceDate & "='" & objAttendenceLogs.AttendanceDate.ToString(AttendanceDateFormat) & "'"
                End If
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.AttendanceDate & ","
            End If
            If Trim(objParallelAttLogExportDetails.Company) <> "" Then
                ValueString = ValueString & "'" & Company & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.Company & ","
            End If

            If Trim(objParallelAttLogExportDetails.Category) <> "" Then
                ValueString = ValueString & "'" & Category & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.Category & ","
            End If
            If Trim(objParallelAttLogExportDetails.Department) <> "" Then
                ValueString = ValueString & "'" & Department & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.Department & ","
            End If
            If Trim(objParallelAttLogExportDetails.Designation) <> "" Then
                ValueString = ValueString & "'" & Designation & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.Designation & ","
            End If
            If Trim(objParallelAttLogExportDetails.EmployementType) <> "" Then
                ValueString = ValueString & "'" & EmployementType & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.EmployementType & ","
            End If

            If Trim(objParallelAttLogExportDetails.InDate) <> "" Then
                Dim InDateFormat As String = IIf(objParallelAttLogExportDetails.InDateFormat = "", "yyyy-MM-dd", objParallelAttLogExportDetails.InDateFormat)

                ' An InTime of 1900-01-01 00:00:00 is treated as "no in punch", and the attendance
                ' date is formatted instead. On non-Oracle targets the check compares against a
                ' #...# literal, while the inserted value is quoted.
                If objAttendenceLogs.InTime <> CDate("1900-01-01 00:00:00") Then
                    If objParallelAttLogExportDetails.DatabaseType = "Oracle" Then
                        ValueString = ValueString & "'" & CDate(objAttendenceLogs.InTime.ToString()).ToString(InDateFormat) & "',"
                        CheckRecordExitsQuery = CheckRecordExitsQuery & " and " & objParallelAttLogExportDetails.InDate & "='" & CDate(objAttendenceLogs.InTime.ToString()).ToString(InDateFormat) & "'"
                    Else
                        ValueString = ValueString & "'" & objAttendenceLogs.InTime.ToString(InDateFormat) & "',"
                        CheckRecordExitsQuery = CheckRecordExitsQuery & " and " & objParallelAttLogExportDetails.InDate & "=#" & objAttendenceLogs.InTime.ToString(InDateFormat) & "#"
                    End If
                Else
                    If objParallelAttLogExportDetails.DatabaseType = "Oracle" Then
                        ValueString = ValueString & "'" & CDate(objAttendenceLogs.AttendanceDate.ToString()).ToString(InDateFormat) & "',"
                        CheckRecordExitsQuery = CheckRecordExitsQuery & " and " & objParallelAttLogExportDetails.InDate & "='" & CDate(objAttendenceLogs.AttendanceDate.ToString()).ToString(InDateFormat) & "'"
                    Else
                        ValueString = ValueString & "'" & objAttendenceLogs.AttendanceDate.ToString(InDateFormat) & "',"
                        CheckRecordExitsQuery = CheckRecordExitsQuery & " and " & objParallelAttLogExportDetails.InDate & "=#" & objAttendenceLogs.AttendanceDate.ToString(InDateFormat) & "#"
                    End If
                End If
                ' Unlike AttendanceDate, the in-date criterion is added only to the existence
                ' check and not to the DELETE.
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.InDate & ","
            End If

            If Trim(objParallelAttLogExportDetails.InTime) <> "" Then
                ' Uses the same 1900-01-01 fallback as InDate but adds no criterion. A blank
                ' format defaults to HH:mm:ss.
                Dim InTimeFormat As String = IIf(objParallelAttLogExportDetails.InTimeFormat = "", "HH:mm:ss", objParallelAttLogExportDetails.InTimeFormat)
                If objAttendenceLogs.InTime <> CDate("1900-01-01 00:00:00") Then
                    If objParallelAttLogExportDetails.DatabaseType = "Oracle" Then
                        ValueString = ValueString & "'" & CDate(objAttendenceLogs.InTime.ToString()).ToString(InTimeFormat) & "',"
                    Else
                        ValueString = ValueString & "'" & objAttendenceLogs.InTime.ToString(InTimeFormat) & "',"
                    End If
                Else
                    If objParallelAttLogExportDetails.DatabaseType = "Oracle" Then
                        ValueString = ValueString & "'" & CDate(objAttendenceLogs.AttendanceDate.ToString()).ToString(InTimeFormat) & "',"
                    Else
                        ValueString = ValueString & "'" & objAttendenceLogs.AttendanceDate.ToString(InTimeFormat) & "',"
                    End If
                End If
                ' For MS Access the in-time column name is placed in square brackets.
                If objParallelAttLogExportDetails.DatabaseType = "MS Access" Then
                    InsertQuery = InsertQuery & "[" & objParallelAttLogExportDetails.InTime & "],"
                Else
                    InsertQuery = InsertQuery & objParallelAttLogExportDetails.InTime & ","
                End If
            End If

            ' The out date mirrors the in-date logic, using OutTime and its own format.
            If Trim(objParallelAttLogExportDetails.outDate) <> "" Then
                Dim outDateFormat As String = IIf(objParallelAttLogExportDetails.outDateFormat = "", "yyyy-MM-dd", objParallelAttLogExportDetails.outDateFormat)
                If objAttendenceLogs.OutTime <> CDate("1900-01-01 00:00:00") Then
                    If objParallelAttLogExportDetails.DatabaseType = "Oracle" Then
                        ValueString = ValueString & "'" & CDate(objAttendenceLogs.OutTime.ToString()).ToString(outDateFormat) & "',"
                        CheckRecordExitsQuery = CheckRecordExitsQuery & " and " & objParallelAttLogExportDetails.outDate & "='" & CDate(objAttendenceLogs.OutTime.ToString()).ToString(outDateFormat) & "'"
                    Else
                        ValueString = ValueString & "'" & objAttendenceLogs.OutTime.ToString(outDateFormat) & "',"
                        CheckRecordExitsQuery = CheckRecordExitsQuery & " and " & objParallelAttLogExportDetails.outDate & "=#" & objAttendenceLogs.OutTime.ToString(outDateFormat) & "#"
                    End If
                Else
                    If objParallelAttLogExportDetails.DatabaseType = "Oracle" Then
                        ValueString = ValueString & "'" & CDate(objAttendenceLogs.AttendanceDate.ToString()).ToString(outDateFormat) & "',"
                        CheckRecordExitsQuery = CheckRecordExitsQuery & " and " & objParallelAttLogExportDetails.outDate & "='" & CDate(objAttendenceLogs.AttendanceDate.ToString()).ToString(outDateFormat) & "'"
                    Else
                        ValueString = ValueString & "'" & objAttendenceLogs.AttendanceDate.ToString(outDateFormat) & "',"
                        CheckRecordExitsQuery = CheckRecordExitsQuery & " and " & objParallelAttLogExportDetails.outDate & "=#" & objAttendenceLogs.AttendanceDate.ToString(outDateFormat) & "#"
                    End If
                End If
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.outDate & ","
            End If
            If Trim(objParallelAttLogExportDetails.outTime) <> "" Then
                Dim outTimeFormat As String = IIf(objParallelAttLogExportDetails.outTimeFormat = "", "HH:mm:ss", objParallelAttLogExportDetails.outTimeFormat)
                If objAttendenceLogs.OutTime <> CDate("1900-01-01 00:00:00") Then
                    If objParallelAttLogExportDetails.DatabaseType = "Oracle" Then
                        ValueString = ValueString & "'" & CDate(objAttendenceLogs.OutTime.ToString()).ToString(outTimeFormat) & "',"
                    Else
                        ValueString = ValueString & "'" & objAttendenceLogs.OutTime.ToString(outTimeFormat) & "',"
                    End If
                Else
                    If objParallelAttLogExportDetails.DatabaseType = "Oracle" Then
                        ValueString = ValueString & "'" & CDate(objAttendenceLogs.AttendanceDate.ToString()).ToString(outTimeFormat) & "',"
                    Else
                        ValueString = ValueString & "'" & objAttendenceLogs.AttendanceDate.ToString(outTimeFormat) & "',"
                    End If
                End If
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.outTime & ","
            End If
            ' Status, durations and leave fields are all written as quoted text, whatever the
            ' target column type.
            If Trim(objParallelAttLogExportDetails.Status) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.Status & ","
                ValueString = ValueString & "'" & objAttendenceLogs.Status & "',"
            End If
            If Trim(objParallelAttLogExportDetails.StatusCode) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.StatusCode & ","
                ValueString = ValueString & "'" & objAttendenceLogs.StatusCode & "',"
            End If
            If Trim(objParallelAttLogExportDetails.Duration) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.Duration & ","
                ValueString = ValueString & "'" & objAttendenceLogs.Duration & "',"
            End If
            If Trim(objParallelAttLogExportDetails.LateBy) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.LateBy & ","
                ValueString = ValueString & "'" & objAttendenceLogs.LateBy & "',"
            End If
            If Trim(objParallelAttLogExportDetails.EarlyBy) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.EarlyBy & ","
                ValueString = ValueString & "'" & objAttendenceLogs.EarlyBy & "',"
            End If
            If Trim(objParallelAttLogExportDetails.OverTime) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.OverTime & ","
                ValueString = ValueString & "'" & objAttendenceLogs.OverTime & "',"

            End If
            If Trim(objParallelAttLogExportDetails.IsOnLeave) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.IsOnLeave & ","
                ValueString = ValueString & "'" & objAttendenceLogs.IsOnLeave & "',"
            End If
            If Trim(objParallelAttLogExportDetails.LeaveType) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.LeaveType & ","
                ValueString = ValueString & "'" & objAttendenceLogs.LeaveType & "',"
            End If
            ' The IsOnOD column takes IsonSpecialOff, and ODDuration takes SpecialOffDuration.
            If Trim(objParallelAttLogExportDetails.IsOnOD) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.IsOnOD & ","
                ValueString = ValueString & "'" & objAttendenceLogs.IsonSpecialOff & "',"

            End If
            If Trim(objParallelAttLogExportDetails.ODDuration) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.ODDuration & ","
                ValueString = ValueString & "'" & objAttendenceLogs.SpecialOffDuration & "',"
            End If
            If Trim(objParallelAttLogExportDetails.PunchRecords) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.PunchRecords & ","
                ValueString = ValueString & "'" & objAttendenceLogs.PunchRecords & "',"
            End If
            ' Looks up the shift details for each row to write the shift's short name.
            If Trim(objParallelAttLogExportDetails.ShiftName) <> "" Then
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.ShiftName & ","
                Dim objShift As New Shift
                objShift.ShiftId = objAttendenceLogs.ShiftId
                ShiftManagement.GetShiftDetailsById(objShift, objErr)
                ValueString = ValueString & "'" & objShift.ShiftShortName & "',"
            End If


            ' The device is resolved from its name to an id and then to its details. If the row
            ' has no in-device name, the empty Device object is used, and mapped device columns
            ' get its unset values.
            Dim objIndevice As New Device
            If Trim(objAttendenceLogs.InDeviceId) <> "" Then
                DeviceManagement.GetDeviceIdByName(objAttendenceLogs.InDeviceId, objIndevice.DeviceId, objErr)
                objErr = New ErrorObj
                DeviceManagement.GetDeviceDetailsById(objIndevice, objErr)
            End If

            If Trim(objParallelAttLogExportDetails.InDevice) <> "" Then
                ValueString = ValueString & "'" & objIndevice.DeviceSName & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.InDevice & ","
            End If
            If Trim(objParallelAttLogExportDetails.InLocation) <> "" Then
                ValueString = ValueString & "'" & objIndevice.DeviceLocation & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.InLocation & ","
            End If
            ' The out device is resolved the same way as the in device, starting from a fresh
            ' ErrorObj for each lookup.
            Dim objOutdevice As New Device
            If Trim(objAttendenceLogs.OutDeviceId) <> "" Then
                objErr = New ErrorObj
                DeviceManagement.GetDeviceIdByName(objAttendenceLogs.OutDeviceId, objOutdevice.DeviceId, objErr)
                objErr = New ErrorObj
                DeviceManagement.GetDeviceDetailsById(objOutdevice, objErr)
            End If

            If Trim(objParallelAttLogExportDetails.outDevice) <> "" Then
                ValueString = ValueString & "'" & objOutdevice.DeviceSName & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.outDevice & ","
            End If
            If Trim(objParallelAttLogExportDetails.outLocation) <> "" Then
                ValueString = ValueString & "'" & objOutdevice.DeviceLocation & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.outLocation & ","
            End If
            ' Reserved fields write constant values taken from the settings. Each is added only
            ' when its flag is on and its column name is non-empty.
            If objParallelAttLogExportDetails.IsReservedField1 AndAlso Not objParallelAttLogExportDetails.ReservedField1 = "" Then
                ValueString = ValueString & "'" & objParallelAttLogExportDetails.ReservedField1Value & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.ReservedField1 & ","
            End If

            If objParallelAttLogExportDetails.IsReservedField2 AndAlso Not objParallelAttLogExportDetails.ReservedField2 = "" Then
                ValueString = ValueString & "'" & objParallelAttLogExportDetails.ReservedField2Value & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.ReservedField2 & ","
            End If
            If objParallelAttLogExportDetails.IsReservedField3 AndAlso Not objParallelAttLogExportDetails.ReservedField3 = "" Then
                ValueString = ValueString & "'" & objParallelAttLogExportDetails.ReservedField3Value & "',"
                InsertQuery = InsertQuery & objParallelAttLogExportDetails.ReservedField3 & ","
            End If
            ' Every appended column and value ended with a comma, so removing the last comma
            ' closes the lists, turning "Insert Into T(A,B," into "Insert Into T(A,B)
            ' Values('x','y') ". If no column was mapped there is no comma, Remove(-1) throws, and
            ' the outer Catch records the error.
            InsertQuery = InsertQuery.Remove(InsertQuery.LastIndexOf(","))
            InsertQuery += ") "
            InsertQuery += "Values("
            ValueString = ValueString.Remove(ValueString.LastIndexOf(","))
            ValueString += ") "
            InsertQuery += ValueString
            DbConnectionString = ""
            SQLProvider = ""
            ' The stored password is decrypted here so it can be placed into the connection string
            ' below.
            DBPassword = Encryption64.Decrypt(objParallelAttLogExportDetails.DatabasePassword, "ENCRYPTION_KEY")

            ' Chooses the connection string by DatabaseType. Oracle gets a descriptor built from
            ' the server, port and service name. SQL Server uses integrated security when the user
            ' name is blank. "My Sql" uses an ODBC driver string, and "MS Access" uses Jet with
            ' the file path. Any other type leaves the string empty.
            If objParallelAttLogExportDetails.DatabaseType = "Oracle" Then
                SQLProvider = "OraOLEDB.Oracle"
                Dim DataSource As String = "(DESCRIPTION=(ADDRESS_LIST=(ADDRESS=(PROTOCOL=TCP)(HOST=" & objParallelAttLogExportDetails.ServerName & ")(PORT=" & objParallelAttLogExportDetails.Port & ")))(CONNECT_DATA=(SERVICE_NAME=" & objParallelAttLogExportDetails.Service & ")))"
                DbConnectionString = "Provider=" & SQLProvider & ";User ID= " & Trim(objParallelAttLogExportDetails.DatabaseUserName) & ";password= " & DBPassword & ";Data Source= " & DataSource
            ElseIf objParallelAttLogExportDetails.DatabaseType = "MS SQL Server" Then
                Dim SQLServerAuthentication As String = IIf(objParallelAttLogExportDetails.DatabaseUserName = "", "Windows Authentication", "SQL Server Authentication")
                Dim SQLProviderType As String = "sqloledb"
                ' Starts from "sqloledb" and lets GetSQLProviderType supply the provider name used
                ' below.
                CommonFunctions.GetSQLProviderType(SQLProviderType)
                Dim ConnectionProviderType As String = SQLProviderType
                If Not SQLServerAuthentication = "Windows Authentication" Then
                    SQLProvider = ConnectionProviderType
                    DbConnectionString = "Provider=" & SQLProvider & ";Server=" & objParallelAttLogExportDetails.ServerName & ";database=" & objParallelAttLogExportDetails.DatabaseName & ";uid=" & objParallelAttLogExportDetails.DatabaseUserName & ";password=" & DBPassword
                Else
                    SQLProvider = ConnectionProviderType
                    DbConnectionString = "Provider=" & SQLProvider & ";Server=" & objParallelAttLogExportDetails.ServerName & ";database=" & objParallelAttLogExportDetails.DatabaseName & ";Integrated Security  = true;Integrated Security  = sspi"
                End If
            ElseIf objParallelAttLogExportDetails.DatabaseType = "My Sql" Then
                DbConnectionString = "DRIVER={MySQL ODBC 5.1 Driver};SERVER=" & objParallelAttLogExportDetails.ServerName & ";Port=" & objParallelAttLogExportDetails.Port & ";DATABASE=" & objParallelAttLogExportDetails.DatabaseName & ";UID=" & objParallelAttLogExportDetails.DatabaseUserName & ";PASSWORD=" & DBPassword & ";"

            ElseIf objParallelAttLogExportDetails.DatabaseType = "MS Access" Then
                DbConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & objParallelAttLogExportDetails.DBPath
            End If
            objErr.Message = ""
            ' "My Sql" connects through ODBC rather than OLE DB, so it goes to a separate
            ' DeviceManagement method.
            If objParallelAttLogExportDetails.DatabaseType = "My Sql" Then
                Call DeviceManagement.AddAttendanceLogsToParallelMySqlDatabase(InsertQuery, CheckRecordExitsQuery, DeleteQuery, DbConnectionString, objErr)
            Else
                Call DeviceManagement.AddAttendanceLogsToParallelDatabase(InsertQuery, CheckRecordExitsQuery, DeleteQuery, DbConnectionString, objErr)
            End If
            ' Cleared after every row, so a failed query does not halt the day loop. Only an
            ' exception sets ErrorMessage, and that ends the export.
            Me.ViewState("ErrorMessage") = ""
            If Not objErr.Message = "" Then
                msgstr += "Error occured at Query " + InsertQuery + " ------" + objErr.Message + vbCrLf
            End If

        Catch ex As Exception
            DisplayMessageBox(ex.Message)
            Me.ViewState("ErrorMessage") = ex.Message
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Polls the worker's progress. The interval is set to 3 seconds on every tick. On "End" it
    ''' aborts the stored thread, clears the session keys, re-enables the button, and shows either
    ''' the worker's message or the success text. If the status key is missing, it stops the timer.
    ''' </summary>
    Protected Sub ProcessTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ProcessTimer.Tick
        ProcessTimer.Interval = 3000
        If Not Session("ProcessAttendanceThreadStatus") Is Nothing Then
            lblStatus.ForeColor = Drawing.Color.Blue
            lblStatus.Text = CStr(Session("ProcessAttendanceThreadStatus"))
            If Session("ProcessAttendanceThreadStatus") = "End" Then
                Dim runningThread As Thread = CType(Session("ProcessAttendanceThread"), Thread)
                runningThread.Abort()
                Session("ProcessAttendanceThread") = Nothing
                Session("ProcessAttendanceThreadStatus") = Nothing
                ProcessTimer.Enabled = False
                btn_Calculate.Enabled = True
                Dim ThreadMessage As String = CStr(Session("ProcessAttendanceThreadMessage"))
                ' Restores this page's msgstr from the session, because the worker filled the copy
                ' belonging to an earlier page instance.
                msgstr = CStr(Session("ProcessAttendanceThreadErrors"))
                Session("ProcessAttendanceThreadMessage") = Nothing
                Session("ProcessAttendanceThreadErrors") = Nothing
                If ThreadMessage = "" Then
                    DisplayMessageBox("Attendance Calculated Successfully")
                Else
                    DisplayMessageBox(ThreadMessage)
                End If
                ' Export query failures show the error-details button with the accumulated text.
                If msgstr = "" Then
                    Exit Sub
                Else
                    lbl_DisplayError.Text = msgstr
                    btnDisplayError.Style.Add("display", "inline")
                End If
            End If
        Else
            ProcessTimer.Enabled = False
            btn_Calculate.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Calls Dispose twice on unload. Any exception it raises is ignored.
    ''' </summary>
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        Try
            MyBase.Dispose()
            MyBase.Dispose()
        Catch ex As Exception

        End Try
    End Sub

End Class
