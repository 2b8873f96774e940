' Builds the logged-in employee's self-service dashboard. It shows their recent device swipes, an
' attendance summary and a per-day hours chart for a date range picked in day/month/year
' dropdowns, plus request and headcount figures for the departments they oversee. Page_Load first
' fills the To and From dropdowns, because the summary and chart read their selected values to
' build the range. Every routine takes the company, employee and department data from the Employee
' object kept in Session("LoginEmployee"). The five counters share one SQL-style filter built by
' GetFilterExpression, so the department dropdown must be filled before any of them run.
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Report
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Web.UI.DataVisualization.Charting
Imports System.Text
Imports System.Web.UI

''' <summary>
''' Code-behind for the worker dashboard; every handler reads the logged-in Employee from session
''' rather than keeping its own state between requests.
''' </summary>
Public Class Workerpage
    Inherits System.Web.UI.Page

    Protected WithEvents tdSwipes As Global.System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents lbl_ViewMore As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Drp_FromDateDD As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateMM As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateYYYY As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateDD As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateMM As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateYYYY As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents btn_Refresh As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lbl_Error As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbl_ProcessedDays As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbl_WorkingDays As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbl_Presents As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbl_Absents As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbl_WeeklyOff As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbl_Holiday As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbl_Leave As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbl_LateBy As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbl_EarlyBy As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' LoadGraph looks up the chart area "ChartArea1" and the series "Series1" by name, so both
    ''' must be defined on this chart in the page markup.
    ''' </summary>
    Protected WithEvents Chart1 As Global.System.Web.UI.DataVisualization.Charting.Chart
    Protected WithEvents Td1 As Global.System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents ddl_department As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents lbl_TotalEmployees As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lnk_Presents As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnk_Leave As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnk_OD As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnk_ManualEntry As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents td2 As Global.System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents Td3 As Global.System.Web.UI.HtmlControls.HtmlTableCell
    ''' <summary>
    ''' Hidden by Page_Load when the employee has no departments assigned, so the counter links
    ''' inside it are never filled in that case.
    ''' </summary>
    Protected WithEvents tblSubordinates As Global.System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

#Region "|Page Load Event|"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without a session the page writes a script that sends the whole parent frame back to
        ' Default.aspx and skips all loading.
        If Session("LoginEmployee") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='./Default.aspx'</script>")
            Exit Sub
        End If
        If Not IsPostBack Then
            'set property for popup navigation
            lbl_ViewMore.Attributes.Add("onclick", "LoadMainPageWithQueryString('MyEntries/EmployeePunchRecords.aspx')")

            ' The To dropdowns are loaded before the From dropdowns, because LoadDateInFromDateDrp
            ' reads the To selections.
            LoadDateInToDateDrp()
            LoadDateInFromDateDrp()
            LoadSwipes()
            LoadAttendanceSummary()
            LoadGraph()
            ' The department list and counters are built only for employees with at least one
            ' assigned department; GetFilterExpression depends on that list being non-empty when
            ' "All" is selected.
            If (CType(Session("LoginEmployee"), Employee)).EmployeeDepartmentList.Count > 0 Then
                ' Departments must be bound before the counters, since each counter's filter reads
                ' ddl_department.SelectedValue, which starts as the "All" item with value 0.
                LoadDepartments()
                GetEmployeesCount()
                GetPresentEmployeesCount()
                GetLeaveRequestsCount()
                GetODRequestsCount()
                GetManualEntryRequestsCount()
            Else
                'if no subordinate is assigned then hide subordinate table
                tblSubordinates.Style.Add("display", "none")
            End If
        End If
    End Sub
#End Region

#Region "|Functions|"

#Region "|General Controls |"
    ''' <summary>
    ''' Sets the To date to today, after CommonFunctions.LoadCalender fills the year, month and day
    ''' lists.
    ''' </summary>
    Private Sub LoadDateInToDateDrp()
        Call CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
        Drp_ToDateDD.SelectedValue = Now.Date.Day
        Drp_ToDateMM.SelectedValue = Now.Date.Month
        Drp_ToDateYYYY.SelectedValue = Now.Date.Year
    End Sub

    ''' <summary>
    ''' Sets the From date to one month before today; DateAdd clamps to the end of a shorter month,
    ''' so the 31st following a 30-day month gives the 30th. Any failure, such as a value missing
    ''' from the lists, is swallowed and leaves the dropdowns at their loaded defaults.
    ''' </summary>
    Private Sub LoadDateInFromDateDrp()
        Dim FromDate As String
        Dim ToDate As String

        Call CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
        Try
            ToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value
            ' Today's date is round-tripped through a "yyyy-MM-dd" string to drop the time part
            ' before subtracting a month.
            FromDate = DateAdd(DateInterval.Month, -1, CDate(Now.ToString("yyyy-MM-dd"))).ToString("yyyy-MM-dd")
            ' CInt strips leading zeros, so "03" selects the list item whose value is 3.
            Drp_FromDateMM.SelectedValue = CInt(CDate(FromDate).ToString("MM"))
            Drp_FromDateDD.SelectedValue = CInt(CDate(FromDate).ToString("dd"))
            Drp_FromDateYYYY.SelectedValue = CInt(CDate(FromDate).ToString("yyyy"))

        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the number of employees matching the shared department filter; when ErrObj comes back
    ''' with a message the label keeps its previous text. The four counters below follow the same
    ''' pattern, each with its own library call and target control.
    ''' </summary>
    Private Sub GetEmployeesCount()
        Dim ErrObj As New ErrorObj, TotalCount As String = "0"
        Dim Filterexp As String = GetFilterExpression()
        Call EmployeeManagement.GetEmployeesCountForESS(TotalCount, CType(Session("LoginEmployee"), Employee).CompanyId, Filterexp, ErrObj)
        If ErrObj.Message <> "" Then
        Else
            lbl_TotalEmployees.Text = TotalCount
        End If
    End Sub

    ''' <summary>
    ''' Count of present employees under the same filter, shown as the text of lnk_Presents.
    ''' </summary>
    Private Sub GetPresentEmployeesCount()
        Dim ErrObj As New ErrorObj, TotalCount As String = "0"
        Dim Filterexp As String = GetFilterExpression()
        Call EmployeeManagement.GetPresentEmployeeCountForESS(TotalCount, CType(Session("LoginEmployee"), Employee).CompanyId, Filterexp, ErrObj)
        If ErrObj.Message <> "" Then
        Else
            lnk_Presents.Text = TotalCount
        End If
    End Sub

    ''' <summary>
    ''' Count of leave requests under the same filter, shown on lnk_Leave.
    ''' </summary>
    Private Sub GetLeaveRequestsCount()
        Dim ErrObj As New ErrorObj, TotalCount As String = "0"
        Dim Filterexp As String = GetFilterExpression()
        Call EmployeeManagement.GetLeaveRequestsCountForESS(TotalCount, CType(Session("LoginEmployee"), Employee).CompanyId, Filterexp, ErrObj)
        If ErrObj.Message <> "" Then
        Else
            lnk_Leave.Text = TotalCount
        End If
    End Sub


    ''' <summary>
    ''' Count of OD requests under the same filter, shown on lnk_OD.
    ''' </summary>
    Private Sub GetODRequestsCount()
        Dim ErrObj As New ErrorObj, TotalCount As String = "0"
        Dim Filterexp As String = GetFilterExpression()
        Call EmployeeManagement.GetODRequestsCountForESS(TotalCount, CType(Session("LoginEmployee"), Employee).CompanyId, Filterexp, ErrObj)
        If ErrObj.Message <> "" Then

        Else
            lnk_OD.Text = TotalCount
        End If
    End Sub

    ''' <summary>
    ''' Count of manual entry requests under the same filter, shown on lnk_ManualEntry.
    ''' </summary>
    Private Sub GetManualEntryRequestsCount()
        Dim ErrObj As New ErrorObj, TotalCount As String = "0"
        Dim Filterexp As String = GetFilterExpression()

        Call EmployeeManagement.GetManualRequestsCountForESS(TotalCount, CType(Session("LoginEmployee"), Employee).CompanyId, Filterexp, ErrObj)
        If ErrObj.Message <> "" Then

        Else
            lnk_ManualEntry.Text = TotalCount
        End If
    End Sub

    ''' <summary>
    ''' Fills the department dropdown with the departments the logged-in employee oversees, using
    ''' DepartmentId as the value and DepartmentSName as the text.
    ''' </summary>
    Private Sub LoadDepartments()
        Dim Employee_Id As String = CType(Session("LoginEmployee"), Employee).EmployeeId
        Dim ds As New DataSet
        Dim ErrObj As New Common.ErrorObj

        Call EmployeeManagement.GetEmployeeDepartmentsListForESS(ds, Employee_Id, ErrObj)

        Try
            ' The "All" item is inserted after the department rows, or alone when none come back.
            If ds.Tables(0).Rows.Count > 0 Then
                Me.ddl_department.DataSource = ds
                Me.ddl_department.DataValueField = "DepartmentId"
                Me.ddl_department.DataTextField = "DepartmentSName"
                Me.ddl_department.DataBind()
                ' Insert at index 0 places "All" ahead of the bound departments, so it is the
                ' default selection and gives value 0 to GetFilterExpression.
                Me.ddl_department.Items.Insert(0, New System.Web.UI.WebControls.ListItem("All", "0"))
            Else

            End If
        Catch expx As Exception
        End Try
        ' When the call returned no rows or no table (the exception is swallowed), the list is
        ' empty and "All" becomes its only item.
        If Me.ddl_department.Items.Count = 0 Then
            Me.ddl_department.Items.Insert(0, New System.Web.UI.WebControls.ListItem("All", "0"))
        End If
    End Sub

    ''' <summary>
    ''' Lists the swipe times returned for the employee's device code, one per line, and shows the
    ''' "view more" link only when at least one log row exists.
    ''' </summary>
    Private Sub LoadSwipes()

        'Finger Swipe 

        Dim DeviceCode As String = CType(Session("LoginEmployee"), Employee).DeviceCode
        Dim ds As New DataSet
        Dim ErrObj As New Common.ErrorObj
        Call DeviceManagement.GetDeviceLogListForESS(ds, DeviceCode, ErrObj)

        Dim logdate As StringBuilder = New StringBuilder
        lbl_ViewMore.Visible = False
        Try
            Dim i As Integer
            i = 0
            While (i < ds.Tables(0).Rows.Count)
                ' Each LogDate is parsed and rewritten as "yyyy-MM-dd HH:mm:ss"; an unparsable
                ' value stops the loop and keeps the lines written so far.
                logdate.Append(CDate(ds.Tables(0).Rows(i)("LogDate").ToString()).ToString("yyyy-MM-dd HH:mm:ss"))
                logdate.Append("<br />")
                i += 1
                lbl_ViewMore.Visible = True
            End While
        Catch exp As Exception
        End Try
        tdSwipes.InnerHtml = logdate.ToString()
        ' InnerText is empty only when no log line was appended, and the cell then shows ten "---"
        ' placeholder lines instead.
        If (tdSwipes.InnerText = "") Then
            logdate.Append("---")
            logdate.Append("<br />")
            logdate.Append("---")
            logdate.Append("<br />")
            logdate.Append("---")
            logdate.Append("<br />")
            logdate.Append("---")
            logdate.Append("<br />")
            logdate.Append("---")
            logdate.Append("<br />")
            logdate.Append("---")
            logdate.Append("<br />")
            logdate.Append("---")
            logdate.Append("<br />")
            logdate.Append("---")
            logdate.Append("<br />")
            logdate.Append("---")
            logdate.Append("<br />")
            logdate.Append("---")
            tdSwipes.InnerHtml = logdate.ToString()
        End If

    End Sub

    ''' <summary>
    ''' Builds the filter text used by all five counters: company, then department, then exclusion
    ''' of the logged-in employee. For CompanyId 5, departments 3 and 7 under "All", and EmployeeId
    ''' 12, it yields " CompanyId=5 and  DepartmentId in(3,7) and  EmployeeId&lt;&gt;12 ".
    ''' </summary>
    Public Function GetFilterExpression() As String
        Dim filterExp As String
        filterExp = " CompanyId=" & CType(Session("LoginEmployee"), Employee).CompanyId & " and "
        ' Value 0 is the "All" item, which expands to every department in the employee's list
        ' rather than a single id.
        If CDbl(ddl_department.SelectedValue) = 0 Then
            Dim deptarr As New ArrayList
            Dim deptId As Integer
            deptarr = CType(Session("LoginEmployee"), Employee).EmployeeDepartmentList
            filterExp = filterExp & " DepartmentId in("
            For Each deptId In deptarr
                filterExp = filterExp & deptId & ","
            Next
            ' Cuts the string at the last comma to drop the trailing separator; a comma is present
            ' only because this runs when the department list has entries.
            filterExp = filterExp.Remove(filterExp.LastIndexOf(",")) & ") and "
        Else
            filterExp = filterExp & " DepartmentId in(" & ddl_department.SelectedValue.ToString() & ") and "
        End If
        'To Exclude Sub admin 
        filterExp = filterExp & " EmployeeId<>" & CType(Session("LoginEmployee"), Employee).EmployeeId & " "
        Return filterExp
    End Function

    ''' <summary>
    ''' Re-runs all five counters so they reflect the newly selected department; the attendance
    ''' summary and chart are not touched.
    ''' </summary>
    Protected Sub ddl_department_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddl_department.SelectedIndexChanged
        GetEmployeesCount()
        GetPresentEmployeesCount()
        GetLeaveRequestsCount()
        GetODRequestsCount()
        GetManualEntryRequestsCount()
    End Sub
#End Region


#Region "|Attendance Summary Controls |"

    ''' <summary>
    ''' Fetches the employee's attendance rows for the selected range and totals them into the
    ''' summary labels. Only rows with AttendanceLogId above 0 are included, and TotalDays counts
    ''' those rows rather than calendar days.
    ''' </summary>
    Private Sub LoadAttendanceSummary()
        Dim ErrObj As New ErrorObj
        Dim dvEmployeeAttendanceDetails As New DataView()
        Dim filterExportCriteria As String = "EmployeeId=" & CType(Session("LoginEmployee"), Employee).EmployeeId & " and " _
                                                        & "  AttendanceLogId >0 "
        Dim fromDate As String = ""
        fromDate = Drp_FromDateYYYY.SelectedValue & "-" & Drp_FromDateMM.SelectedValue & "-" & Drp_FromDateDD.SelectedValue
        Dim ToDate As String = ""
        ToDate = Drp_ToDateYYYY.SelectedValue & "-" & Drp_ToDateMM.SelectedValue & "-" & Drp_ToDateDD.SelectedValue

        Call AttendenceManagement.GetEmployeeAttendenceDetails(CDate(fromDate), CDate(ToDate), dvEmployeeAttendanceDetails, CType(Session("LoginEmployee"), Employee).CompanyId, _
                                                               filterExportCriteria, True, ErrObj)

        Dim dtempAttData As New DataTable

        dtempAttData = dvEmployeeAttendanceDetails.ToTable()

        Dim totalDays, presents, absents, Leaves, weeklyoff, Holiday, LateBy, EarlyBy As Double
        Dim intPresent, intAbsent, intweekly, intHoliday, intEarlyBy, intLateBy As Integer
        Dim drTemp() As DataRow
        totalDays = 0 : Holiday = 0 : presents = 0 : absents = 0 : LateBy = 0 : EarlyBy = 0 : Leaves = 0 : weeklyoff = 0
        ' Each total below sums the column over rows where it is positive, so fractional values
        ' such as 0.5 for a half day are added as they are.
        totalDays = dtempAttData.Rows.Count
        intPresent = 0

        drTemp = dtempAttData.Select("Present > 0 ")
        While (intPresent < drTemp.Length)
            presents = presents + CDbl(drTemp(intPresent)("Present"))
            intPresent = intPresent + 1
        End While
        drTemp = Nothing

        intAbsent = 0
        drTemp = dtempAttData.Select("Absent > 0 ")
        While (intAbsent < drTemp.Length)
            absents = absents + CDbl(drTemp(intAbsent)("Absent"))
            intAbsent = intAbsent + 1
        End While

        drTemp = Nothing
        intHoliday = 0
        drTemp = dtempAttData.Select("Holiday > 0 ")
        While (intHoliday < drTemp.Length)
            Holiday = Holiday + CDbl(drTemp(intHoliday)("Holiday"))
            intHoliday = intHoliday + 1
        End While

        drTemp = Nothing
        intweekly = 0
        drTemp = dtempAttData.Select("WeeklyOff > 0 ")
        While (intweekly < drTemp.Length)
            weeklyoff = weeklyoff + CDbl(drTemp(intweekly)("WeeklyOff"))
            intweekly = intweekly + 1
        End While

        drTemp = Nothing
        ' Leave is counted per row flagged -1 rather than summed, so a day on leave adds exactly
        ' 1.
        drTemp = dtempAttData.Select("IsOnLeave = -1 ")
        Leaves = drTemp.Length

        drTemp = Nothing
        intEarlyBy = 0
        drTemp = dtempAttData.Select("EarlyBy > 0 ")
        While (intEarlyBy < drTemp.Length)
            EarlyBy = EarlyBy + CDbl(drTemp(intEarlyBy)("EarlyBy"))
            intEarlyBy = intEarlyBy + 1
        End While

        drTemp = Nothing
        intLateBy = 0
        drTemp = dtempAttData.Select("LateBy > 0 ")
        While (intLateBy < drTemp.Length)
            LateBy = LateBy + CDbl(drTemp(intLateBy)("LateBy"))
            intLateBy = intLateBy + 1
        End While


        lbl_ProcessedDays.Text = dvEmployeeAttendanceDetails.Count
        ' Working days are the rows left after holidays and weekly offs; for 31 rows with 4 weekly
        ' offs and 1 holiday this shows 26.
        lbl_WorkingDays.Text = totalDays - (Holiday + weeklyoff)
        lbl_Presents.Text = presents
        lbl_Absents.Text = absents
        lbl_WeeklyOff.Text = weeklyoff
        lbl_Holiday.Text = Holiday
        lbl_Leave.Text = Leaves
        ' LateBy and EarlyBy are summed minutes, so 135 late minutes show as "2:15 hr:mn".
        lbl_LateBy.Text = convertMinutesToHourMinutes(CInt(LateBy)) & " hr:mn"
        lbl_EarlyBy.Text = convertMinutesToHourMinutes(CInt(EarlyBy)) & " hr:mn"
    End Sub
    ''' <summary>
    ''' Validates the chosen range before reloading; the checks run in order and only the first
    ''' failure is shown.
    ''' </summary>
    Protected Sub btn_Refresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Refresh.Click

        Dim fromDate As String = "", ToDate As String = ""
        lbl_Error.Text = ""
        fromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
        ToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value

        If (Not CommonFunctions.ValidateTime(fromDate)) Then
            DisplayMessageBox("Invalid From Date.")
        ElseIf (Not CommonFunctions.ValidateTime(ToDate)) Then
            DisplayMessageBox("Invalid To Date.")
        ElseIf (CDate(fromDate) > CDate(ToDate)) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
        ElseIf (DateAndTime.DateDiff(DateInterval.Day, CDate(fromDate), CDate(ToDate)) > 31) Then
            DisplayMessageBox("This details Can be fetch only for a max of 31 days.")
        Else
            ' The summary and chart both read the dropdowns directly, so they pick up the
            ' validated range without taking parameters.
            LoadAttendanceSummary()
            LoadGraph()
        End If

    End Sub


    ''' <summary>
    ''' A non-empty message gets a bold "Error:" prefix; an empty message clears the label.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)
        If message <> "" Then
            lbl_Error.Text = "<b>Error:</b>" & message
        Else
            lbl_Error.Text = message.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Formats minutes as hours and two-digit minutes, for example 135 gives "2:15" and 60 gives
    ''' "1:00"; zero or negative input returns "0".
    ''' </summary>
    Public Function convertMinutesToHourMinutes(ByVal intMinutes As Integer) As String

        Dim returnValue As String
        If intMinutes > 0 Then
            Dim hours, minutes As Integer
            Dim str As String
            Dim time_minutes As Integer = intMinutes

            hours = CInt(Math.Floor(time_minutes / 60))
            minutes = time_minutes Mod 60
            str = hours.ToString & ":" & minutes.ToString("00")
            returnValue = str

        Else
            returnValue = "0"
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Draws one column per calendar day from the From date to the To date inclusive, labelled with
    ''' the day of the month. Each column's height is the day's Duration in hours, and its label
    ''' text is the day's StatusCode.
    ''' </summary>
    Private Sub LoadGraph()

        Dim intcolDataMapSize As Integer
        Dim dt_endDate As DateTime
        Dim dt_startDate As DateTime

        ' An interval of 1 forces every day to get its own axis label instead of letting the chart
        ' skip some.
        Chart1.ChartAreas("ChartArea1").AxisX.Interval = 1

        Dim ErrObj As New ErrorObj, filterExp As String
        Dim StartDate As String = ""
        Dim EndDate As String = ""
        Dim dvEmployeeAttendanceDetails As New DataView

        filterExp = "EmployeeId=" & CType(Session("LoginEmployee"), Employee).EmployeeId & " and " _
                                       & "  AttendanceLogId >0 "
        StartDate = Drp_FromDateYYYY.SelectedValue & "-" & Drp_FromDateMM.SelectedValue & "-" & Drp_FromDateDD.SelectedValue
        EndDate = Drp_ToDateYYYY.SelectedValue & "-" & Drp_ToDateMM.SelectedValue & "-" & Drp_ToDateDD.SelectedValue

        Call AttendenceManagement.GetEmployeeAttendenceDetails(CDate(StartDate), CDate(EndDate), dvEmployeeAttendanceDetails, CType(Session("LoginEmployee"), Employee).CompanyId, filterExp, True, ErrObj)

        dvEmployeeAttendanceDetails.Sort = "AttendanceDate Asc"

        Dim dtempAttData As New DataTable
        dtempAttData = dvEmployeeAttendanceDetails.ToTable()


        Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
        Chart1.ChartAreas(0).AxisX.Title = "Days"
        Chart1.ChartAreas(0).AxisY.Title = "Hours"

        Chart1.ChartAreas(0).AxisX.TitleFont = New System.Drawing.Font("Georgia, serif", 10)
        Chart1.ChartAreas(0).AxisX.TitleForeColor = Drawing.Color.DarkBlue

        Chart1.ChartAreas(0).AxisY.TitleFont = New System.Drawing.Font("Georgia, serif", 10)
        Chart1.ChartAreas(0).AxisY.TitleForeColor = Drawing.Color.DarkBlue
        Chart1.Series("Series1").LabelAngle = -90
        Chart1.Series("Series1").Color = Drawing.Color.CornflowerBlue
        Chart1.Series("Series1").IsValueShownAsLabel = True
        Chart1.Series("Series1").SmartLabelStyle.Enabled = False

        Chart1.ChartAreas(0).AxisX.LineColor = Drawing.Color.DarkSlateGray
        Chart1.ChartAreas(0).AxisY.LineColor = Drawing.Color.DarkSlateGray
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Drawing.Color.Silver
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = Drawing.Color.Silver
        Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = Drawing.Color.Silver
        Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = Drawing.Color.Silver
        dt_startDate = CDate(StartDate)
        dt_endDate = CDate(EndDate)
        intcolDataMapSize = 0
        While (dt_startDate <= CDate(EndDate))

            ' A zero point is added first, and later statements address it by intcolDataMapSize,
            ' which stays equal to its index because points are appended one per loop pass.
            Chart1.Series("Series1").Points.Add(New Double() {0, 0})

            Chart1.Series("Series1").Points(intcolDataMapSize).LabelForeColor = Drawing.Color.Blue

            Chart1.Series("Series1").Points(intcolDataMapSize).Font = New System.Drawing.Font("Cambria,Georgia,serif", 9, Drawing.FontStyle.Bold)
            Chart1.Series("Series1").Points(intcolDataMapSize).AxisLabel = dt_startDate.ToString("dd")

            Dim drTemp() As DataRow
            ' The row is matched by AttendanceDate as a "yyyy-MM-dd" literal, and only the first
            ' matching row is charted.
            drTemp = dtempAttData.Select("AttendanceDate='" & dt_startDate.ToString("yyyy-MM-dd") & "'")

            If drTemp.Length > 0 Then
                Chart1.Series("Series1").Points(intcolDataMapSize).SetValueY(CDbl(ConvertMinutesToHour(drTemp(0)("Duration").ToString())))
                Chart1.Series("Series1").Points(intcolDataMapSize).Label = drTemp(0)("StatusCode").ToString()
                ' Status precedence is absent, then present, then weekly off, then holiday, then
                ' leave; the first matching branch sets the colours.
                If Trim(drTemp(0)("Absent").ToString()) = "1" Then
                    Chart1.Series("Series1").Points(intcolDataMapSize).LabelForeColor = Drawing.Color.Red
                ElseIf CDbl(Trim(drTemp(0)("Present").ToString())) > 0 Then
                    Chart1.Series("Series1").Points(intcolDataMapSize).LabelForeColor = Drawing.Color.White
                    ' A full present day (1) is drawn MediumAquamarine, and a partial one such as
                    ' 0.5 is drawn MediumTurquoise.
                    If CDbl(Trim(drTemp(0)("Present").ToString())) = 1 Then
                        Chart1.Series("Series1").Points(intcolDataMapSize).Color = Drawing.Color.MediumAquamarine
                    Else
                        Chart1.Series("Series1").Points(intcolDataMapSize).Color = Drawing.Color.MediumTurquoise
                    End If
                    ' A present day with no duration but positive overtime is drawn at the
                    ' overtime hours in olive, so it does not appear as an empty column.
                    If CDbl(ConvertMinutesToHour(drTemp(0)("Duration").ToString())) <= 0 Then

                        If CDbl(ConvertMinutesToHour(drTemp(0)("Overtime").ToString())) > 0 Then
                            Chart1.Series("Series1").Points(intcolDataMapSize).SetValueY(CDbl(ConvertMinutesToHour(drTemp(0)("Overtime").ToString())))
                            Chart1.Series("Series1").Points(intcolDataMapSize).Color = Drawing.Color.Olive

                        End If
                    End If
                ElseIf CDbl(Trim(drTemp(0)("WeeklyOff").ToString())) > 0 Then
                    Chart1.Series("Series1").Points(intcolDataMapSize).LabelForeColor = Drawing.Color.DarkViolet
                    ' A full weekly off keeps the series colour; a fractional value switches the
                    ' column to MediumTurquoise.
                    If CDbl(Trim(drTemp(0)("WeeklyOff").ToString())) = 1 Then

                    Else
                        Chart1.Series("Series1").Points(intcolDataMapSize).Color = Drawing.Color.MediumTurquoise
                    End If
                ElseIf Trim(drTemp(0)("Holiday").ToString()) = "1" Then
                    Chart1.Series("Series1").Points(intcolDataMapSize).LabelForeColor = Drawing.Color.DarkViolet
                ElseIf Trim(drTemp(0)("IsOnLeave").ToString()) = "-1" Then
                    Chart1.Series("Series1").Points(intcolDataMapSize).LabelForeColor = Drawing.Color.Black
                End If
            Else
                ' Days with no attendance row keep the zero value, and the single space label
                ' stops any value label from being shown.
                Chart1.Series("Series1").Points(intcolDataMapSize).Label = " "

            End If

            dt_startDate = DateAdd(DateInterval.Day, 1, dt_startDate)
            intcolDataMapSize = intcolDataMapSize + 1
        End While
    End Sub

    ''' <summary>
    ''' Converts a minute count to decimal hours with one or two decimals, for example 90 gives
    ''' "1.5" and 75 gives "1.25".
    ''' </summary>
    Public Function ConvertMinutesToHour(ByVal DurationInMinutes As String) As String
        Dim str As TimeSpan
        str = New TimeSpan(0, CInt(DurationInMinutes), 0)
        ' TimeSpan.Hours drops whole days, so 24 a day is added back once the duration reaches a day.
        ' For example, 1500 minutes gives 1 day 1 hour, which is written as "25.0".
        If CDbl(DurationInMinutes) >= 1440 Then
            Return (str.Days * 24 + str.Hours + str.Minutes / 60.0).ToString("0.0#")
        Else
            Return (str.Hours + str.Minutes / 60.0).ToString("0.0#")
        End If
    End Function


#End Region

#End Region


End Class
