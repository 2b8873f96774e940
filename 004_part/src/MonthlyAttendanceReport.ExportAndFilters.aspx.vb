' Produces a per-employee monthly attendance summary as a CSV download and supports the report
' page's filters and default dates. The export walks each employee across every day from FromDate
' to ToDate and picks out that day's row from the attendance table. It adds the row's values into
' day counts, minute totals and per-leave-type totals, then writes one CSV line per employee who
' had any rows. GetFilterExpressionForEmployeeArrayList and
' DatewiseFilterExpressionwithFromDateAndTodate build DataTable-style filter strings from the page
' controls. The Load methods fill those controls, including the "All" and "0" entries the filter
' code treats as "no filter". Both date helpers read AttendanceYearStartDate from
' Session("MasterSettings"), so that session value must be set first.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary
Imports obout_ASPNET_CS
Imports Microsoft.Reporting.WebForms

Partial Class Reports_MonthlyAttendanceReport
    Inherits System.Web.UI.Page

#Region "Export To Excel"

    ''' <summary>
    ''' EmployeeList is only used for its Count, while objEmployeeList, indexed the same way,
    ''' supplies the Employee objects, so it needs at least as many items. Rows matched in
    ''' EmployeeDataTable are removed from the caller's table. Response.End finishes the request, so
    ''' nothing after this call in the caller runs.
    ''' </summary>
    Public Sub ExportToExcelMonthlySummaryDetails(ByVal EmployeeDataTable As DataTable, ByVal EmployeeList As ArrayList, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)

        Dim ExcelString As String = ""
        ' The header's column order must match the order in which values are appended to each
        ' employee line further down.
        ExcelString = "Employee Code ,Employee Name,Division,Department,Designation,Location,Present Days,Absent Days ,Normal Working Hours, OT Hours , OT Days ,"
        Dim LeaveList As New ArrayList
        Dim objError As New Data.Common.ErrorObj
        Dim icount As Integer = 0
        ' The leave type list does two jobs: it supplies one header column per leave type here,
        ' and its Valuename fields then act as per-employee accumulators. If it comes back empty,
        ' there are simply no leave-type columns.
        Manage.LeaveTypeManagement.GetLeaveTypeNamesList(LeaveList, objError)
        While (LeaveList.Count > icount)
            ExcelString = ExcelString + DirectCast(LeaveList(icount), Data.Common.RecordList).Name.ToString + ","
            icount = icount + 1
        End While
        ExcelString = ExcelString + "Total Leave,Late Coming Days,Late Coming Hours, Early Going Days , Early Going Hours ,Weekly Off , Weekly Off Present ,Holiday,Holiday Present" + vbCrLf
        Dim objdateFormat As New Utilities.DateFormat
        Dim iEmployee As Integer = 0
        While (iEmployee < EmployeeList.Count)
            ' Resets every leave type's total to "0" so that one employee's leave does not carry
            ' into the next employee's line.
            icount = 0
            While (LeaveList.Count > icount)
                DirectCast(LeaveList(icount), Data.Common.RecordList).Valuename = CStr(0)
                icount = icount + 1
            End While
            Dim PresentDays As Double = 0
            Dim AbsentDays As Double = 0
            Dim LeaveDays As Double = 0
            ' FromDate and ToDate arrive as strings and are parsed with CDate, so they must be in
            ' a form the current culture accepts.
            Dim PresentDate As DateTime = CDate(FromDate)
            Dim LateArrivalDays As Integer = 0
            Dim EarlyDepartureDays As Integer = 0
            Dim LateArrivalHours As Integer = 0
            Dim EarlyDepartureHours As Integer = 0
            Dim HolidayDays As Double = 0
            Dim WeeklyOffDays As Double = 0
            Dim TotalLeave As Double = 0
            Dim LateArrivalDaysWO As Double = 0
            Dim EarlyDepartureDaysHO As Double = 0
            Dim NormalWorkingHours As Integer = 0
            Dim OTDays As Integer = 0
            Dim OTHours As Integer = 0
            Dim isData As Boolean = False
            Dim DateWiseFilterStatus() As DataRow
            ' Only the date part of PresentDate is compared and ToDate is inclusive, so a range
            ' from the 1st to the 30th runs the loop 30 times.
            While (CDate(PresentDate.ToString("yyyy-MM-dd")) <= CDate(ToDate))

                ' The filter uses the #yyyy-MM-dd# date literal of DataTable expressions. A day
                ' counts only when exactly one row matches; a day with zero or duplicate rows adds
                ' nothing.
                DateWiseFilterStatus = EmployeeDataTable.Select("EmployeeId=" & DirectCast(objEmployeeList(iEmployee), Data.Master.Employee).EmployeeId & " and AttendanceDate=#" & PresentDate.ToString("yyyy-MM-dd") & "#")
                If (DateWiseFilterStatus.Length = 1) Then
                    isData = True
                    PresentDays = PresentDays + CDbl(DateWiseFilterStatus(0)("Present"))
                    AbsentDays = AbsentDays + CDbl(DateWiseFilterStatus(0)("Absent"))
                    WeeklyOffDays = WeeklyOffDays + CDbl(DateWiseFilterStatus(0)("WeeklyOff"))
                    LeaveDays = LeaveDays + CDbl(DateWiseFilterStatus(0)("LeaveDuration"))
                    HolidayDays = HolidayDays + CDbl(DateWiseFilterStatus(0)("Holiday"))
                    ' When an employee is present on a weekly-off day, the Present value is added
                    ' to LateArrivalDaysWO, which fills the "Weekly Off Present" column. The next
                    ' check fills "Holiday Present" the same way through EarlyDepartureDaysHO.
                    ' With And rather than AndAlso, both conversions always run.
                    If (CDbl(DateWiseFilterStatus(0)("Present")) > 0 And CInt(DateWiseFilterStatus(0)("WeeklyOff")) > 0) Then
                        LateArrivalDaysWO = LateArrivalDaysWO + CDbl(DateWiseFilterStatus(0)("Present"))
                    End If
                    If (CDbl(DateWiseFilterStatus(0)("Present")) > 0 And CInt(DateWiseFilterStatus(0)("Holiday")) > 0) Then
                        EarlyDepartureDaysHO = EarlyDepartureDaysHO + CDbl(DateWiseFilterStatus(0)("Present"))
                    End If
                    ' On a leave day, LeaveDuration is added to the leave type whose Id equals
                    ' LeaveTypeId. The running total is kept as a string and converted back with
                    ' CDbl each time. If no type matches, only TotalLeave grows.
                    If (CBool(DateWiseFilterStatus(0)("IsOnLeave"))) Then
                        icount = 0
                        While (LeaveList.Count > icount)
                            If (DirectCast(LeaveList(icount), Data.Common.RecordList).Id = CInt(DateWiseFilterStatus(0)("LeaveTypeId"))) Then
                                DirectCast(LeaveList(icount), Data.Common.RecordList).Valuename = CStr(CDbl(DirectCast(LeaveList(icount), Data.Common.RecordList).Valuename) + CDbl(DateWiseFilterStatus(0)("LeaveDuration")))
                                Exit While
                            End If
                            icount = icount + 1
                        End While
                        TotalLeave = TotalLeave + CDbl(DateWiseFilterStatus(0)("LeaveDuration"))
                    End If
                    ' LateBy, EarlyBy and OverTime each count a day once when positive, and their
                    ' raw values are summed. Those sums are later formatted with
                    ' ConvertMinuteToProperFormat, as is the Duration total.
                    If (CInt(DateWiseFilterStatus(0)("LateBy")) > 0) Then
                        LateArrivalDays = LateArrivalDays + 1
                        LateArrivalHours = LateArrivalHours + CInt(DateWiseFilterStatus(0)("LateBy"))
                    End If
                    If (CInt(DateWiseFilterStatus(0)("EarlyBy")) > 0) Then
                        EarlyDepartureDays = EarlyDepartureDays + 1
                        EarlyDepartureHours = EarlyDepartureHours + CInt(DateWiseFilterStatus(0)("EarlyBy"))
                    End If
                    If (CInt(DateWiseFilterStatus(0)("OverTime")) > 0) Then
                        OTHours = OTHours + CInt(DateWiseFilterStatus(0)("OverTime"))
                        OTDays = OTDays + 1
                    End If
                    If (CInt(DateWiseFilterStatus(0)("Duration")) > 0) Then
                        NormalWorkingHours = NormalWorkingHours + CInt(DateWiseFilterStatus(0)("Duration"))
                    End If
                    ' Removing the matched row shrinks the table, so later Select calls scan fewer
                    ' rows.
                    EmployeeDataTable.Rows.Remove(DateWiseFilterStatus(0))
                End If
                PresentDate = DateAdd(DateInterval.Day, 1, PresentDate)
            End While
            ' An employee with no matching rows in the whole range gets no CSV line at all.
            If (isData = True) Then
                ' Fields are written without quotes, so commas are replaced by spaces; a comma
                ' left in a name would shift every later column.
                Dim EmployeeCode As String = DirectCast(objEmployeeList(iEmployee), Data.Master.Employee).EmployeeCode.ToString.Replace(",", " ")
                Dim EmployeeName As String = DirectCast(objEmployeeList(iEmployee), Data.Master.Employee).EmployeeName.ToString.Replace(",", " ")
                Dim DepartmentSName As String = DirectCast(objEmployeeList(iEmployee), Data.Master.Employee).DepartmentSName.ToString.Replace(",", " ")
                Dim Designation As String = DirectCast(objEmployeeList(iEmployee), Data.Master.Employee).Designation.ToString.Replace(",", " ")
                Dim Division As String = DirectCast(objEmployeeList(iEmployee), Data.Master.Employee).Division.ToString.Replace(",", " ")
                Dim Location As String = DirectCast(objEmployeeList(iEmployee), Data.Master.Employee).Location.ToString.Replace(",", " ")
                ' When zero prefixing is on, EmployeeCode is passed to PrefixZeroInString with the
                ' digit count chosen in drp_NoofDigit, which LoadNoOfDigit fills with 0 to 15.
                If (chk_prefixZero.Checked = True) Then
                    Utilities.CommonFunctions.PrefixZeroInString(EmployeeCode, CInt(drp_NoofDigit.Text))
                End If
                ExcelString = ExcelString + EmployeeCode & ","
                ExcelString = ExcelString + EmployeeName & ","
                ExcelString = ExcelString + Division & ","
                ExcelString = ExcelString + DepartmentSName & ","
                ExcelString = ExcelString + Designation & ","
                ExcelString = ExcelString + Location & ","
                ExcelString = ExcelString + PresentDays.ToString.Replace(",", " ") + ","
                ExcelString = ExcelString + AbsentDays.ToString.Replace(",", " ") + ","
                ' The colon in the formatted value becomes " Hours " and " Mins" is appended, so a
                ' value like "8:30" is written as "8 Hours 30 Mins".
                ExcelString = ExcelString + objdateFormat.ConvertMinuteToProperFormat(NormalWorkingHours).Replace(":", " Hours ") + " Mins,"
                ExcelString = ExcelString + objdateFormat.ConvertMinuteToProperFormat(OTHours).Replace(":", " Hours ") + " Mins,"
                ExcelString = ExcelString & OTDays & ","

                icount = 0
                ' Leave totals are written by walking LeaveList by index, which is the same order
                ' the header loop used, so each value lands under its own leave-type column.
                While (LeaveList.Count > icount)
                    ExcelString = ExcelString + DirectCast(LeaveList(icount), Data.Common.RecordList).Valuename + ","
                    icount = icount + 1
                End While

                ExcelString = ExcelString & TotalLeave & ","
                ExcelString = ExcelString & LateArrivalDays & ","
                ExcelString = ExcelString + objdateFormat.ConvertMinuteToProperFormat(LateArrivalHours).Replace(":", " Hours ") + " Mins,"
                ExcelString = ExcelString & EarlyDepartureDays & ","
                ExcelString = ExcelString + objdateFormat.ConvertMinuteToProperFormat(EarlyDepartureHours).Replace(":", " Hours ") + " Mins,"
                ExcelString = ExcelString & WeeklyOffDays & ","
                ExcelString = ExcelString & LateArrivalDaysWO & ","
                ExcelString = ExcelString & HolidayDays & ","
                ExcelString = ExcelString & EarlyDepartureDaysHO & "," & vbCrLf

                ' ExcelString always holds at least the header, so this branch always runs.
                ' LastIndexOf finds the trailing comma just before the vbCrLf, Remove drops that
                ' comma and the line break, and a fresh vbCrLf is appended.
                If (ExcelString <> "") Then
                    ExcelString = ExcelString.Remove(ExcelString.LastIndexOf(",")) + vbCrLf
                End If
            End If

            iEmployee = iEmployee + 1
        End While
        ' The CSV goes out as an attachment with an Excel content type. The ExcelDownloadFlag
        ' cookie, which expires after one day, is added to the same response before the body is
        ' written.
        Response.AddHeader("Content-Disposition", "attachment; filename=MonthlySummaryDetails.csv")
        Response.ContentType = "application/vnd.ms-excel"
        Dim cok As New HttpCookie("ExcelDownloadFlag")
        cok.Value = "Flag"
        cok.Expires = DateTime.Now.AddDays(1)
        Response.AppendCookie(cok)
        Response.Write(ExcelString)
        Response.Flush()
        Response.End()
    End Sub

#End Region

#Region "Other Functions"
    ''' <summary>
    ''' Builds the filter into the ByRef FilterExpression and returns False after showing a message
    ''' when a department or company selection is required but missing. Every clause ends in " and
    ''' ", and " EmployeeId&gt;0" is always appended last, so the expression stays well formed. With
    ''' no filters at all it is just " EmployeeId&gt;0".
    ''' </summary>
    Private Function GetFilterExpressionForEmployeeArrayList(ByRef FilterExpression As String) As Boolean

        FilterExpression = ""

        If (chk_FilterEmployee.Checked) Then

            ' Exact mode compares with "=". Otherwise the text is wrapped as Like '%text%'. Single
            ' quotes are doubled so the text stays inside its string literal.
            If (chk_Exact.Checked = True) Then
                If (txt_EmployeeCode.Text <> "") Then
                    FilterExpression = FilterExpression & " EmployeeCode='" & txt_EmployeeCode.Text.Replace("'", "''") & "' and "
                End If

                If (txt_EmployeeName.Text <> "") Then
                    FilterExpression = FilterExpression & " EmployeeName='" & txt_EmployeeName.Text.Replace("'", "''") & "' and "
                End If
            Else
                If (txt_EmployeeCode.Text <> "") Then
                    FilterExpression = FilterExpression & " EmployeeCode Like '%" & txt_EmployeeCode.Text.Replace("'", "''") & "%' and "
                End If

                If (txt_EmployeeName.Text <> "") Then
                    FilterExpression = FilterExpression & " EmployeeName Like '%" & txt_EmployeeName.Text.Replace("'", "''") & "%' and "
                End If
            End If

            ' "All" is the entry the Load methods put first in these dropdowns, and choosing it
            ' adds no clause. For these lists Text equals the selected value, because the items
            ' were added as plain strings.
            If (drp_EmployeeDesignation.SelectedValue <> "All") Then
                FilterExpression = FilterExpression & " Designation Like '%" & drp_EmployeeDesignation.Text.Replace("'", "''") & "%' and "
            End If

            If (drp_EmployeeLocation.SelectedValue <> "All") Then
                FilterExpression = FilterExpression & " Location Like '%" & drp_EmployeeLocation.Text.Replace("'", "''") & "%' and "
            End If

            If (drp_EmployeeType.SelectedValue <> "All") Then
                FilterExpression = FilterExpression & " EmployementType Like '%" & drp_EmployeeType.Text.Replace("'", "''") & "%' and "
            End If

            ' "0" is the Id of the "All" entry LoadCategory adds. Any other category Id is added
            ' as an unquoted number.
            If (drp_EmployeeCategory.SelectedValue <> "0") Then
                FilterExpression = FilterExpression & " CategoryId=" & drp_EmployeeCategory.SelectedValue & " and "
            End If

            ' Sub-department and division also skip an empty value, which is what a dropdown with
            ' no items returns.
            If (drp_EmployeeSubDepartment.SelectedValue <> "All" And drp_EmployeeSubDepartment.SelectedValue <> "") Then
                FilterExpression = FilterExpression & " SubDepartment Like '%" & drp_EmployeeSubDepartment.Text.Replace("'", "''") & "%' and "
            End If

            If (drp_EmployeeDivision.SelectedValue <> "All" And drp_EmployeeDivision.SelectedValue <> "") Then
                FilterExpression = FilterExpression & " Division Like '%" & drp_EmployeeDivision.Text.Replace("'", "''") & "%' and "
            End If

        End If

        ' Selected department Ids are joined with commas and the trailing comma is cut, so Ids 3
        ' and 7 give " DepartmentId In(3,7) and ". When rdo_SelectAllDepartment is checked, no
        ' clause is added.
        If (chk_FilterDepartment.Checked = True) Then

            If (Lst_FilterDepartment.Rows <> 0) Then
                Dim selected As String = ""

                For Each item As ListItem In Lst_FilterDepartment.Items
                    If (item.Selected) Then
                        selected = selected & item.Value & ","
                    End If
                Next

                If (rdo_SelectAllDepartment.Checked = False) Then
                    If (selected <> "") Then
                        selected = selected.Substring(0, selected.Length - 1)
                        FilterExpression = FilterExpression & " DepartmentId In(" & selected & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Department.")
                        Return False
                    End If
                End If
            End If
        End If

        ' The company block works like the department block, except that a list box whose Rows is
        ' zero also fails with the message here instead of being skipped.
        If (chk_FilterCompany.Checked = True) Then
            If (Lst_FilterCompany.Rows <> 0) Then
                Dim selected As String = ""
                Dim iCount As Integer = 0
                For Each item As ListItem In Lst_FilterCompany.Items
                    If (item.Selected) Then
                        selected = selected & item.Value & ","
                    End If
                Next
                If (rdo_SelectAllCompany.Checked = False) Then
                    If (selected <> "") Then
                        selected = selected.Substring(0, selected.Length - 1)
                        FilterExpression = FilterExpression & " CompanyId In(" & selected & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Company.")
                        Return False
                    End If
                End If
            Else
                DisplayMessageBox("Please select Atleast One Company.")
                Return False
            End If
        End If

        FilterExpression = FilterExpression & " EmployeeId>0"

        Return True
    End Function

    ''' <summary>
    ''' Appends " and (...)", so FilterExpression must already hold a condition. The three
    ''' alternatives match a record that starts inside the range, ends inside it, or spans it. For a
    ''' range from the 1st to the 30th, a record running from the previous month's 25th to the 5th
    ''' matches the second alternative.
    ''' </summary>
    Public Function DatewiseFilterExpressionwithFromDateAndTodate(ByVal FilterExpression As String, ByVal FromDate As DateTime, ByVal ToDate As DateTime) As String

        ' yyyy-MM-dd strings sort the same way as the dates they stand for. A reversed range only
        ' shows the message; the expression is still built and returned.
        If (FromDate.ToString("yyyy-MM-dd") > ToDate.ToString("yyyy-MM-dd")) Then
            DisplayMessageBox("FromDate should Be less than ToDate")
        End If
        FilterExpression = FilterExpression & " and ((FromDate >= #" & FromDate.ToString("yyyy-MM-dd") & "# and "
        FilterExpression = FilterExpression & " FromDate <= #" & ToDate.ToString("yyyy-MM-dd") & "#) or "
        FilterExpression = FilterExpression & " (ToDate >= #" & FromDate.ToString("yyyy-MM-dd") & "# and "
        FilterExpression = FilterExpression & " ToDate <= #" & ToDate.ToString("yyyy-MM-dd") & "# ) or "
        FilterExpression = FilterExpression & " (FromDate <= #" & FromDate.ToString("yyyy-MM-dd") & "# and "
        FilterExpression = FilterExpression & " ToDate >= #" & ToDate.ToString("yyyy-MM-dd") & "# ))"

        Return FilterExpression
    End Function

    Public Sub LoadNoOfDigit()
        Dim iCount As Integer = 0
        ' These are the digit counts offered for zero-prefixing employee codes in the CSV export.
        Dim Digit() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"}
        While iCount < Digit.Length
            drp_NoofDigit.Items.Add(Digit(iCount))
            iCount = iCount + 1
        End While
    End Sub

    ''' <summary>
    ''' Sets the default range to start on day AttendanceYearStartDate of the current month and end
    ''' one month later minus one day. A start day of 21 gives the 21st to the 20th of next month,
    ''' and 1 gives a full calendar month. A start day that does not exist in the current month
    ''' makes CDate throw, and nothing here catches it.
    ''' </summary>
    Public Sub SetDateForMonthlyAttendanceReport()

        Dim AttendanceYearStartDate As String = DirectCast(Session("MasterSettings"), Data.Admin.MasterSettings).AttendanceYearStartDate
        Dim str As String
        Dim SelectedMonth As String = Now.Month
        Dim SelectedYear As String = Now.Year
        ' The string is built as year-month-day without zero padding, so the month dropdown values
        ' must be unpadded as well.
        str = SelectedYear + "-" + SelectedMonth + "-" + AttendanceYearStartDate
        Dim StartDate As DateTime = DateAdd(DateInterval.Month, 1, CDate(str))
        StartDate = DateAdd(DateInterval.Day, -1, StartDate)

        ' Setting SelectedValue relies on the dropdowns already holding these values, for example
        ' from LoadCalender.
        Drp_FromDateDD.SelectedValue = (AttendanceYearStartDate)
        Drp_FromDateMM.SelectedValue = (SelectedMonth)
        Drp_FromDateYYYY.SelectedValue = (SelectedYear)

        Dim Dd As String = StartDate.Day
        Dim Mm As String = StartDate.Month
        Dim Yy As String = StartDate.Year

        Drp_ToDateDD.SelectedValue = (Dd)
        Drp_ToDateMM.SelectedValue = (Mm)
        Drp_ToDateYYYY.SelectedValue = (Yy)

    End Sub

    Private Sub LoadMothlyStatusFromAndToDate(ByRef FromDate As DateTime, ByRef Todate As DateTime)
        ' If a dropdown value does not parse, an error message is shown. FromDate and Todate then
        ' keep whatever the caller passed in.
        Try
            ' The day comes from the master settings rather than Drp_FromDateDD. The concatenated
            ' string is converted implicitly to a DateTime, and Todate is one month later minus
            ' one day, as in SetDateForMonthlyAttendanceReport.
            FromDate = Drp_FromDateYYYY.SelectedValue + "-" + Drp_FromDateMM.SelectedValue + "-" + DirectCast(Session("MasterSettings"), Data.Admin.MasterSettings).AttendanceYearStartDate
            Todate = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, FromDate))
        Catch ex As Exception
            DisplayMessageBox("Invalid date selected: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A non-empty message gets a bold "Error:" markup prefix in lblStatus, and an empty one clears
    ''' the label.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)
        If (message <> "") Then
            lblStatus.Text = "<b>Error:</b>" & message
        Else
            lblStatus.Text = message.ToString
        End If

    End Sub

    ''' <summary>
    ''' Shows the report table and viewer, and sets ReportProtoType not to be visible on load.
    ''' </summary>
    Private Sub GeneratePDFReport()

        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True
    End Sub
    ''' <summary>
    ''' Fills the year, month and day dropdowns of the To date through the shared calendar helper.
    ''' </summary>
    Private Sub LoadDateInToDateDrp()
        Utilities.CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
    End Sub

    ''' <summary>
    ''' The choices depend on the ReportName query value. "Monthly CSV Export" gets "Custom CSV
    ''' Export" plus Form13, "Form13 Report" gets "CSV Export" plus Form13, and any other name gets
    ''' "CSV Export" without Form13. A missing ReportName throws on ToString and falls into the
    ''' Catch, which uses the list without Form13.
    ''' </summary>
    Private Sub LoadReportType(ByVal objDrp As DropDownList)
        Dim strArray() As String
        Try
            If (Request.QueryString("ReportName").ToString = "Monthly CSV Export") Then
                strArray = New String() {"Basic Report", "Summary Report", "Basic Work Duration", "Detailed Work Duration", "Periodwise Report", "OT Summary", "Custom CSV Export", "Custom Monthly Status Report", "Monthly Late Arrival Early Departure Report", "Monthly Hour Wise Summary", "Monthly Sheet Designation", "Monthly First In Report", "Late+Early Muster Detail", "Form13 Report", "Detailed Work Duration(Four Punch)"}
            Else
                If (Request.QueryString("ReportName").ToString <> "Form13 Report") Then
                    strArray = New String() {"Basic Report", "Summary Report", "Basic Work Duration", "Detailed Work Duration", "Periodwise Report", "OT Summary", "CSV Export", "Custom Monthly Status Report", "Monthly Late Arrival Early Departure Report", "Monthly Hour Wise Summary", "Monthly Sheet Designation", "Monthly First In Report", "Late+Early Muster Detail", "Detailed Work Duration(Four Punch)"}
                Else
                    strArray = New String() {"Basic Report", "Summary Report", "Basic Work Duration", "Detailed Work Duration", "Periodwise Report", "OT Summary", "CSV Export", "Custom Monthly Status Report", "Monthly Late Arrival Early Departure Report", "Monthly Hour Wise Summary", "Monthly Sheet Designation", "Monthly First In Report", "Late+Early Muster Detail", "Form13 Report", "Detailed Work Duration(Four Punch)"}
                End If
            End If
        Catch ex As Exception
            strArray = New String() {"Basic Report", "Summary Report", "Basic Work Duration", "Detailed Work Duration", "Periodwise Report", "OT Summary", "CSV Export", "Custom Monthly Status Report", "Monthly Late Arrival Early Departure Report", "Monthly Hour Wise Summary", "Monthly Sheet Designation", "Monthly First In Report", "Late+Early Muster Detail", "Detailed Work Duration(Four Punch)"}
        End Try

        objDrp.DataSource = strArray
        objDrp.DataBind()
    End Sub

    ''' <summary>
    ''' Uses the page-level objError. On an error message the list box is left unbound, and its Id
    ''' values are what the DepartmentId In(...) clause uses.
    ''' </summary>
    Private Sub LoadDepartment()
        Dim DepartmentList As New ArrayList()
        Manage.DepartmentManagement.GetDepartmentNamesList(DepartmentList, objError)
        If (objError.Message <> "") Then
            Exit Sub
        Else
            If (DepartmentList.Count > 0) Then
                Lst_FilterDepartment.DataSource = DepartmentList
                Lst_FilterDepartment.DataValueField = "Id"
                Lst_FilterDepartment.DataTextField = "Name"
                Lst_FilterDepartment.DataBind()
            End If
        End If
    End Sub

    Private Sub LoadCompany()
        Dim CompanyList As New ArrayList()
        Dim CompanyInfo As New Data.Common.RecordList
        ' The company list is limited by the logged-in user's AccessInvisible and CompanyIdList
        ' taken from Session("LoginUser"), so that session value must be set.
        Manage.CompanyManagement.GetCompanyNamesList(CompanyList, DirectCast(Session("LoginUser"), Data.Admin.User).AccessInvisible, DirectCast(Session("LoginUser"), Data.Admin.User).CompanyIdList, objError)

        If (objError.Message <> "") Then
            Exit Sub
        Else
            If (CompanyList.Count > 0) Then
                Lst_FilterCompany.DataSource = CompanyList
                Lst_FilterCompany.DataValueField = "Id"
                Lst_FilterCompany.DataTextField = "Name"
                Lst_FilterCompany.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Items are added by hand: "All" first, then each designation string, so item text and value
    ''' are the same. "All" is added only when at least one designation came back.
    ''' </summary>
    Private Sub LoadDesignation()
        Dim objError As New Data.Common.ErrorObj
        Dim arDesignation As New ArrayList
        Manage.EmployeeManagement.GetDesignationFromEmployee(arDesignation, objError)
        If objError.Message = "" Then
            If arDesignation.Count > 0 Then
                drp_EmployeeDesignation.DataSource = arDesignation
                drp_EmployeeDesignation.Items.Add("All")
                For Each strItem As String In arDesignation
                    drp_EmployeeDesignation.Items.Add(strItem)
                Next

            End If
        End If
        ' The list is cleared and released once its strings have been copied into the dropdown.
        arDesignation.Clear()
        arDesignation = Nothing
    End Sub

    ''' <summary>
    ''' Works like LoadDesignation, feeding the SubDepartment clause of the employee filter.
    ''' </summary>
    Private Sub LoadSubDepartment()
        Dim objError As New Data.Common.ErrorObj
        Dim SbDepartment As New ArrayList
        Manage.EmployeeManagement.GetSubDepartmentFromEmployee(SbDepartment, objError)
        If objError.Message = "" Then
            If SbDepartment.Count > 0 Then
                drp_EmployeeSubDepartment.DataSource = SbDepartment
                drp_EmployeeSubDepartment.Items.Add("All")
                For Each strItem As String In SbDepartment
                    drp_EmployeeSubDepartment.Items.Add(strItem)
                Next
            End If
        End If
        SbDepartment.Clear()
        SbDepartment = Nothing
    End Sub

    ''' <summary>
    ''' Works like LoadDesignation, feeding the Division clause of the employee filter.
    ''' </summary>
    Private Sub LoadDivision()
        Dim objError As New Data.Common.ErrorObj
        Dim Div As New ArrayList
        Manage.EmployeeManagement.GetDivisionFromEmployee(Div, objError)
        If objError.Message = "" Then
            If Div.Count > 0 Then
                drp_EmployeeDivision.DataSource = Div
                drp_EmployeeDivision.Items.Add("All")
                For Each strItem As String In Div
                    drp_EmployeeDivision.Items.Add(strItem)
                Next

            End If
        End If
        Div.Clear()
        Div = Nothing
    End Sub

    Private Sub LoadLocation()
        ' Unlike the designation, sub-department and division loaders, this one resets the
        ' page-level objError instead of using a local one.
        objError = New Data.Common.ErrorObj
        Dim arlocation As New ArrayList
        Manage.EmployeeManagement.GetLocationFromEmployee(arlocation, objError)
        If objError.Message = "" Then
            If arlocation.Count > 0 Then
                drp_EmployeeLocation.DataSource = arlocation
                drp_EmployeeLocation.Items.Add("All")
                For Each strItem As String In arlocation
                    drp_EmployeeLocation.Items.Add(strItem)
                Next
            End If
        End If
        arlocation.Clear()
        arlocation = Nothing
    End Sub

    Private Sub LoadCategory()
        objError = New Data.Common.ErrorObj
        Dim arCategory As New ArrayList
        ' An "All" entry with Id 0 is put in the list before GetCategoryNamesList is called,
        ' giving the "0" value that the category filter treats as no filter.
        Dim objcategory As New Data.Common.RecordList
        objcategory.Id = 0
        objcategory.Name = "All"
        arCategory.Add(objcategory)
        Manage.CategoryManagement.GetCategoryNamesList(arCategory, objError)
        If objError.Message = "" Then
            If arCategory.Count > 0 Then
                ' Binds with Id as the value and Name as the text, so the selected value is the
                ' numeric CategoryId used in the filter.
                drp_EmployeeCategory.DataSource = arCategory
                drp_EmployeeCategory.DataValueField = "Id"
                drp_EmployeeCategory.DataTextField = "Name"
                drp_EmployeeCategory.DataBind()
            End If
        End If
        arCategory.Clear()
        arCategory = Nothing
        objcategory = Nothing
    End Sub

#End Region


End Class
