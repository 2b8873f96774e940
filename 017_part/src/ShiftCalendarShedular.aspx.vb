' Renders a month grid for one employee picked from a dropdown, showing each day's shift, weekly
' offs, holidays and leave, and saves a one-day shift assignment chosen on the client. Page_Load
' checks that the session AuthToken equals the AuthToken cookie, then on first load fills the
' month, year and date dropdowns, writes the shift and shift-calendar lists into hidden fields,
' binds the employee list and draws the grid. LoadShiftCalenderDetails labels each day in a fixed
' order: employee assignment, else department shift, then weekly-off and holiday wrappers, and
' finally leave, which replaces the label. The grid is rebuilt from scratch by the OK button, by
' changing the employee and after a save, and each rebuild reads the selected employee, month and
' year dropdowns.
Imports System.Data
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities

Partial Class MyEntries_ShiftCalendarShedular
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared fields hold one value for the whole application, seen by every user's request, not
    ''' one value per page instance.
    ''' </summary>
    Public Shared ShiftCalenderId As Integer
    Public Shared ShiftCalenderSName As String
    Public Shared ShiftCalenderFName As String

    ''' <summary>
    ''' Response.Redirect(url) ends the response, so a missing session token, a missing cookie or a
    ''' mismatch between them stops the request here. The load order matters: the dropdowns must be
    ''' filled before LoadShiftCalenderDetails reads the year and month, and the employee list must
    ''' be bound before it reads the selected employee.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Session("AuthToken") Is Nothing Then
            If Not Request.Cookies("AuthToken") Is Nothing Then
                If Not (Session("AuthToken").ToString()).Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginEmployee") Is Nothing Then
            ' Navigates the parent window rather than this page, so the redirect works when this
            ' page is shown inside a frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not Page.IsPostBack Then
                LoadValueInDropDown()
                LoadShift()
                LoadEmployees()
                LoadShiftCalenderDetails()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds four hidden fields as comma-terminated lists, such as ids "3,5," and names
    ''' "Day,Night,", where position n in the id list matches position n in the name list. Values
    ''' are appended to what the fields already hold, and Page_Load calls this only on the first
    ''' request.
    ''' </summary>
    Private Sub LoadShift()
        Dim arrShift As New ArrayList
        Dim arrShiftCalendar As New ArrayList
        Dim objError As New Data.Common.ErrorObj
        Dim objRecordList As Data.Common.RecordList
        Dim objrec As Data.Common.RecordList

        ' The error object is not checked, so a failed lookup just leaves the hidden lists
        ' shorter.
        Manage.ShiftManagement.GetShiftNamesListByShiftType("Shift", arrShift, objError)
        For Each objRecordList In arrShift
            hdn_ShifttsIds.Value = hdn_ShifttsIds.Value & objRecordList.Id & ","
            hdn_Shiftts.Value = hdn_Shiftts.Value & objRecordList.Name & ","
        Next
        Manage.ShiftManagement.GetShiftNamesListByShiftType("ShiftCalendar", arrShiftCalendar, objError)

        For Each objrec In arrShiftCalendar
            hdn_ShifttCalendarIds.Value = hdn_ShifttCalendarIds.Value & objrec.Id & ","
            hdn_ShifttCalendar.Value = hdn_ShifttCalendar.Value & objrec.Name & ","
        Next

    End Sub


    ''' <summary>
    ''' Binds the dropdown only when there is no error and at least one employee was returned. If it
    ''' stays empty, LoadShiftCalenderDetails exits on the empty selection and draws no grid.
    ''' </summary>
    Public Sub LoadEmployees()
        Dim arrDirectReportingEmployeeList As ArrayList
        Dim objErr As New Data.Common.ErrorObj
        Dim shiftype As String = "Shift"
        arrDirectReportingEmployeeList = New ArrayList
        Dim strFilterExpression As String = GetFilterExpression()
        Manage.EmployeeManagement.GetEmployeeNamesListByFilterExpression(arrDirectReportingEmployeeList, strFilterExpression, objErr)
        If objErr.Message <> "" Then
            lbl_Msg.Text = objErr.Message
        Else
            If arrDirectReportingEmployeeList.Count > 0 Then
                drp_Employees.DataSource = arrDirectReportingEmployeeList
                drp_Employees.DataValueField = "Id"
                drp_Employees.DataTextField = "Name"
                drp_Employees.DataBind()
            End If

        End If
    End Sub


    ''' <summary>
    ''' Builds a row filter from the logged-in employee. For example, company 2, departments 4 and 7
    ''' and employee 15 give " CompanyId=2 and  DepartmentId in(4,7) and EmployeeId&lt;&gt;15".
    ''' </summary>
    Public Function GetFilterExpression() As String
        Dim strfilter As String = " CompanyId=" & DirectCast(Session("LoginEmployee"), Data.Master.Employee).CompanyId & " and "
        Dim arrDepartmentList As New ArrayList
        arrDepartmentList = (DirectCast(Session("LoginEmployee"), Data.Master.Employee).EmployeeDepartmentList)
        strfilter = strfilter & " DepartmentId in("
        Dim intDepartmentId As Integer
        ' Each element of EmployeeDepartmentList is converted to Integer by the For Each, so every
        ' entry must be a whole number.
        For Each intDepartmentId In arrDepartmentList
            strfilter = strfilter & intDepartmentId & ","
        Next
        ' With no departments, NULL stands in so the list matches nothing.
        If arrDepartmentList.Count = 0 Then
            strfilter = strfilter & "NULL,"
        End If
        ' Cuts the trailing comma of the department list.
        strfilter = strfilter.Remove(strfilter.LastIndexOf(",")) & ") and "

        ' Leaves the logged-in employee out of the list, so only other employees can be picked.
        strfilter = strfilter & "EmployeeId<>" & DirectCast(Session("LoginEmployee"), Data.Master.Employee).EmployeeId
        Return strfilter
    End Function

    ''' <summary>
    ''' Draws the calendar into plchld_shiftCalender for the selected employee, month and year. Each
    ''' day is labelled in stages that either wrap or replace the text built so far, so the order of
    ''' the blocks below sets which label wins.
    ''' </summary>
    Public Sub LoadShiftCalenderDetails()
        Dim strDayName As String
        Dim intCount As Integer = 0
        Dim aryDayName() As String
        ' -1 marks "no weekly off", because DayOfWeek values run from 0 to 6 and never equal -1.
        Dim strweeklyoff1 As Integer = -1
        Dim strweeklyoff2 As Integer = -1
        Dim strWhichSaturday As String = ""
        Dim HolidayDate As String = ""
        Dim HolidayName As String = ""
        Dim i As Integer = 0
        Dim dvEmployeeLeaveEntry As New DataView
        ' Clearing first means each call replaces the earlier grid instead of adding a second one.
        plchld_shiftCalender.Controls.Clear()
        If drp_Employees.SelectedValue = "" Then
            Exit Sub
        End If
        Dim strEmployeeId As Integer = CInt(drp_Employees.SelectedValue)


        'Retreive Category
        Dim objEmployee As New Data.Master.Employee
        objEmployee.EmployeeId = strEmployeeId
        Dim objError As New Data.Common.ErrorObj
        Manage.EmployeeManagement.GetEmployeeDetailsById(objEmployee, objError)
        ' Category weekly offs, holidays and leave entries are loaded only when the employee
        ' lookup reports no error. Otherwise the weekly-off days stay -1 and the holiday strings
        ' stay empty.
        If objError.Message = "" Then
            'Category
            Dim objCategory As New Data.Master.Category
            objCategory.CategoryId = objEmployee.CategoryId
            objError = New Data.Common.ErrorObj
            Manage.CategoryManagement.GetCategoryDetailsById(objCategory, objError)
            ' The day number in WeeklyOff1 is used only when SundayWeeklyOff is true. The day in
            ' WeeklyOff2 and the WhichSaturday list are used only when SaturdayWeeklyOff is true.
            If CBool(objCategory.SundayWeeklyOff) Then
                strweeklyoff1 = CInt(objCategory.WeeklyOff1)
            End If
            If CBool(objCategory.SaturdayWeeklyOff) Then
                strweeklyoff2 = CInt(objCategory.WeeklyOff2)
                strWhichSaturday = objCategory.WhichSaturday
            End If

            'Holiday
            Dim dvHoliday As New DataView
            Dim strHolidayCompanyId, strFilterExpression As String
            Dim i1 As Integer
            strHolidayCompanyId = CStr(DirectCast(Session("LoginEmployee"), Data.Master.Employee).CompanyId)
            objError = New Data.Common.ErrorObj
            strFilterExpression = GenerateFilterExpression(CInt(drp_Employees.SelectedValue))
            Manage.HolidayManagement.GetHolidayDetailsWithFilterExperession(dvHoliday, True, strHolidayCompanyId, strFilterExpression, objError)
            ' Holiday names and dates are packed into two comma-terminated strings, and the same
            ' index in each refers to the same holiday.
            For i1 = 0 To dvHoliday.Table.Rows.Count - 1
                HolidayName = HolidayName + dvHoliday.Table.Rows(i1)("HolidayName").ToString & ","
                HolidayDate = HolidayDate + dvHoliday.Table.Rows(i1)("HolidayDate").ToString & ","
            Next 'leave entry
            objError = New Data.Common.ErrorObj
            Manage.LeaveEntryManagement.GetLeaveEntryDetailsByEmployee(dvEmployeeLeaveEntry, strEmployeeId, objError)

        End If
        Dim Shif_Table As New Table
        Shif_Table.Style.Add("font-family", "Verdana")
        Shif_Table.Style.Add("font-size", "12px")
        Shif_Table.Style.Add("color", "#0c416f")
        Shif_Table.ID = "Shif_Table"
        Shif_Table.CellSpacing = 0
        Shif_Table.CellPadding = 0
        Dim tr As New TableRow
        Dim tc As TableCell

        'Order the day headers so that the first column is the first day of the month
        Dim dtMonthStart As DateTime = CDate(drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue & "-01")
        ' The header is rotated so that column 0 is the weekday of the 1st. For example, if the
        ' 1st is a Wednesday (3), the columns run Wednesday to Tuesday. Day n then sits in column
        ' (n-1) mod 7 and always falls under its own weekday.
        strDayName = CStr(CInt(dtMonthStart.DayOfWeek))
        Select Case strDayName
            Case "0"
                aryDayName = New String() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thrusday", "Friday", "Saturday"}
            Case "1"
                aryDayName = New String() {"Monday", "Tuesday", "Wednesday", "Thrusday", "Friday", "Saturday", "Sunday"}
            Case "2"
                aryDayName = New String() {"Tuesday", "Wednesday", "Thrusday", "Friday", "Saturday", "Sunday", "Monday"}
            Case "3"
                aryDayName = New String() {"Wednesday", "Thrusday", "Friday", "Saturday", "Sunday", "Monday", "Tuesday"}
            Case "4"
                aryDayName = New String() {"Thrusday", "Friday", "Saturday", "Sunday", "Monday", "Tuesday", "Wednesday"}
            Case "5"
                aryDayName = New String() {"Friday", "Saturday", "Sunday", "Monday", "Tuesday", "Wednesday", "Thrusday"}
            Case "6"
                aryDayName = New String() {"Saturday", "Sunday", "Monday", "Tuesday", "Wednesday", "Thrusday", "Friday"}
        End Select

        For intCount = 0 To 6
            tc = New TableCell
            tc.Width = 125
            tc.Height = 26
            tc.Style.Add("background-image", "url(../styles/grid/styles/premiere_blue/header.gif)")
            tc.Style.Add("color", "white")
            tc.Style.Add("border-right", "graytext 1px solid")
            tc.Style.Add("border-left", "graytext 1px solid")
            tc.Style.Add("border-top", "graytext 1px solid")
            tc.Style.Add("border-bottom", "graytext 1px solid")
            tc.Style.Add("vertical-align", "middle")
            tc.Style.Add("text-align", "center")
            tc.Text = aryDayName(intCount)
            tr.Cells.Add(tc)
        Next
        Shif_Table.Rows.Add(tr)

        Dim strShiftId As String = ""
        Dim days_In_Month As Integer
        ' Sets how many day cells are drawn. For example, February 2024 gives 29 cells, laid out
        ' as four full rows and one row holding a single cell.
        days_In_Month = Date.DaysInMonth(CInt(drp_Year.SelectedValue), CInt(drp_Month.SelectedValue))
        intCount = 1
        Dim tr1 As New TableRow

        For intCount = 1 To days_In_Month
            ' Each day is a nested two-row table: tc4 shows the month text and day number, and tc8
            ' holds the shift, weekly-off, holiday or leave label.
            Dim td As New TableCell
            Dim Shif_Table1 As New Table
            Shif_Table1.CellSpacing = 0
            Shif_Table1.CellPadding = 0

            Dim tr5, tr6 As New TableRow
            Dim tc4, tc8 As New TableCell

            tc4.Style.Add("vertical-align", "middle")
            tc4.Style.Add("text-align", "center")
            tc8.Style.Add("vertical-align", "middle")
            tc8.Style.Add("text-align", "center")
            tc4.Style.Add("WORD-BREAK", "BREAK-ALL")
            tc8.Style.Add("WORD-BREAK", "BREAK-ALL")

            tc8.Height = 40
            tc8.Width = 125
            tc4.Height = 20
            tc4.Width = 125

            tc4.Style.Add("background-image", "url(../styles/grid/styles/premiere_blue/header.gif)")
            tc4.Text = drp_Month.SelectedItem.Text & " " & intCount
            tc8.Text = ""
            tc8.Style.Add("cursor", "pointer")
            Dim strDateLeave As String = drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount
            ' Passes the date unpadded to the client handler, built from the year text, the month
            ' value and the day, for example "2024-3-5". btn_ShiftOk_onserverclick later splits a
            ' date in this form on "-".
            tc8.Attributes.Add("onClick", "MonthCell_OnClick(this,'" & strDateLeave & "')")
            Dim dvEmpShift As New DataView
            objError = New Data.Common.ErrorObj
            Dim strCompanyId1 As String = CStr(DirectCast(Session("LoginEmployee"), Data.Master.Employee).CompanyId)
            Dim strFilterExpressionShift As String = " EmployeeId=" & strEmployeeId
            ' The employee's shift assignments are fetched again for every day of the month with
            ' the same filter, sorted by " ASC".
            Manage.EmployeeShiftManagement.GetEmployeeShiftDetailsWithFilterExperession(dvEmpShift, strCompanyId1, True, strFilterExpressionShift, objError, " ASC")

            Dim j1 As Integer = 0
            ' Takes the first assignment whose FromDate to ToDate range contains the day and then
            ' stops. Both sides are reduced to yyyy-MM-dd first, so the time of day does not
            ' affect the comparison.
            While (j1 < dvEmpShift.Table.Rows.Count)
                Dim currDate1 As DateTime = CDate(drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount)
                If CDate(currDate1.ToString("yyyy-MM-dd")) >= CDate(CDate(dvEmpShift.Table.Rows(j1)("Fromdate")).ToString("yyyy-MM-dd")) _
                    And CDate(currDate1.ToString("yyyy-MM-dd")) <= CDate(CDate(dvEmpShift.Table.Rows(j1)("Todate")).ToString("yyyy-MM-dd")) Then
                    Dim intShiftId As Integer = 0
                    ' For a ShiftCalendar row, ShiftId is a calendar id, so the shift for this
                    ' exact date is looked up in that calendar. A result of 0 means the calendar
                    ' has no shift for the date, and the cell is left blank.
                    If dvEmpShift.Table.Rows(j1)("ShiftType") = "ShiftCalendar" Then
                        Dim intShiftCalendarShiftId As Integer = dvEmpShift.Table.Rows(j1)("ShiftId")
                        Dim strFilterExpressionShift2 As String = " ShiftCalendarId=" & intShiftCalendarShiftId & " and ShiftDate='" & CDate(drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount).ToString("yyyy-MM-dd") & "'"
                        objError = New Data.Common.ErrorObj
                        Manage.ShiftCalendarManagement.GetShiftCalendarshiftsWithFilterExpression(intShiftId, strFilterExpressionShift2, objError)
                        objError = New Data.Common.ErrorObj
                        Dim objShift1 As New Data.Master.Shift
                        objShift1.ShiftId = intShiftId
                        If intShiftId <> 0 Then
                            Manage.ShiftManagement.GetShiftDetailsById(objShift1, objError)
                            tc8.ToolTip = "            Begin Time:-" & objShift1.ShiftBeginTime & _
                                            vbTab & "            End Time:-" & objShift1.ShiftEndTime & vbNewLine & _
                                            "Break1 Begin Time:-" & objShift1.Break1BeginTime & _
                                            vbTab & "Break1 End Time:-" & objShift1.Break1EndTime & vbNewLine & _
                                            "Break2 Begin Time:-" & objShift1.Break2BeginTime & _
                                            vbTab & "Break2 End Time:-" & objShift1.Break2EndTime
                            tc8.Text = objShift1.ShiftShortName
                            ' The cell ID encodes the shift id and the date, for example
                            ' "3_2024-3-5".
                            tc8.ID = objShift1.ShiftId & "_" & drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount
                            ' Besides the existing "Weekly Off" note, shift id 1 also turns the
                            ' day table blue and replaces the time tooltip.
                            If intShiftId = 1 Then ' Weekly Off
                                Shif_Table1.BackColor = System.Drawing.ColorTranslator.FromHtml("#6699FF")
                                tc8.ToolTip = "Weekly Off"
                            End If
                        End If
                    Else
                        ' For a plain shift row, the short name and id come straight from the
                        ' assignment row, and the full shift record is read only to build the
                        ' tooltip.
                        tc8.Text = dvEmpShift.Table.Rows(j1)("ShiftSName")
                        tc8.ID = dvEmpShift.Table.Rows(j1)("ShiftId") & "_" & drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount
                        intShiftId = dvEmpShift.Table.Rows(j1)("ShiftId")
                        objError = New Data.Common.ErrorObj
                        Dim objShift1 As New Data.Master.Shift
                        objShift1.ShiftId = intShiftId
                        Manage.ShiftManagement.GetShiftDetailsById(objShift1, objError)
                        tc8.ToolTip = "            Begin Time:-" & objShift1.ShiftBeginTime & _
                                        vbTab & "            End Time:-" & objShift1.ShiftEndTime & vbNewLine & _
                                       "Break1 Begin Time:-" & objShift1.Break1BeginTime & _
                                       vbTab & "Break1 End Time:-" & objShift1.Break1EndTime & vbNewLine & _
                                       "Break2 Begin Time:-" & objShift1.Break2BeginTime & _
                                       vbTab & "Break2 End Time:-" & objShift1.Break2EndTime
                        If intShiftId = 1 Then ' Weekly Off
                            Shif_Table1.BackColor = System.Drawing.ColorTranslator.FromHtml("#6699FF")
                            tc8.ToolTip = "Weekly Off"
                        End If
                    End If

                    Exit While
                End If
                j1 = j1 + 1

            End While

            Dim dvcompanyShift As New DataView
            objError = New Data.Common.ErrorObj
            Dim strFilterExpressionShiftemp As String = " DepartmentId=" & objEmployee.DepartmentId
            Dim strCompanyId As String = CStr(DirectCast(Session("LoginEmployee"), Data.Master.Employee).CompanyId)
            ' Falls back to the department's shift assignments for the day, using the same
            ' first-matching-range rule. They are applied only when the employee assignment left
            ' the label empty.
            Manage.CompanyDepartmentShiftManagement.GetDepartmentDetailsWithFilterExperession(dvcompanyShift, strCompanyId, strFilterExpressionShiftemp, objError)
            Dim j2 As Integer = 0

            While (j2 < dvcompanyShift.Table.Rows.Count)
                Dim currDate2 As DateTime = CDate(drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount)
                If CDate(currDate2.ToString("yyyy-MM-dd")) >= CDate(CDate(dvcompanyShift.Table.Rows(j2)("Fromdate")).ToString("yyyy-MM-dd")) _
                    And CDate(currDate2.ToString("yyyy-MM-dd")) <= CDate(CDate(dvcompanyShift.Table.Rows(j2)("Todate")).ToString("yyyy-MM-dd")) Then
                    ' A matching department row ends the search even when the cell already has a
                    ' label, so no later department row is tried.
                    If tc8.Text = "" Then
                        Dim intShiftId As Integer = 0
                        If dvcompanyShift.Table.Rows(j2)("ShiftType") = "ShiftCalendar" Then
                            Dim intShiftCalendarShiftId As Integer = dvcompanyShift.Table.Rows(j2)("ShiftId")
                            Dim strFilterExpressionShift2 As String = " ShiftCalendarId=" & intShiftCalendarShiftId & " and ShiftDate='" & CDate(drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount).ToString("yyyy-MM-dd") & "'"
                            objError = New Data.Common.ErrorObj
                            Manage.ShiftCalendarManagement.GetShiftCalendarshiftsWithFilterExpression(intShiftId, strFilterExpressionShift2, objError)
                            objError = New Data.Common.ErrorObj
                            Dim objShift1 As New Data.Master.Shift
                            objShift1.ShiftId = intShiftId
                            If intShiftId <> 0 Then
                                Manage.ShiftManagement.GetShiftDetailsById(objShift1, objError)
                                tc8.ToolTip = "            Begin Time:-" & objShift1.ShiftBeginTime & _
                                                vbTab & "            End Time:-" & objShift1.ShiftEndTime & vbNewLine & _
                                                "Break1 Begin Time:-" & objShift1.Break1BeginTime & _
                                                vbTab & "Break1 End Time:-" & objShift1.Break1EndTime & vbNewLine & _
                                                "Break2 Begin Time:-" & objShift1.Break2BeginTime & _
                                                vbTab & "Break2 End Time:-" & objShift1.Break2EndTime
                                tc8.Text = objShift1.ShiftShortName
                                tc8.ID = objShift1.ShiftId & "_" & drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount
                                If intShiftId = 1 Then ' Weekly Off
                                    Shif_Table1.BackColor = System.Drawing.ColorTranslator.FromHtml("#6699FF")
                                    tc8.ToolTip = "Weekly Off"
                                End If
                            End If
                        Else
                            tc8.Text = dvcompanyShift.Table.Rows(j2)("ShiftSName")
                            tc8.ID = dvcompanyShift.Table.Rows(j2)("ShiftId") & "_" & drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount
                            intShiftId = dvcompanyShift.Table.Rows(j2)("ShiftId")
                            objError = New Data.Common.ErrorObj
                            Dim objShift1 As New Data.Master.Shift
                            objShift1.ShiftId = intShiftId
                            Manage.ShiftManagement.GetShiftDetailsById(objShift1, objError)
                            tc8.ToolTip = "            Begin Time:-" & objShift1.ShiftBeginTime & _
                                            vbTab & "            End Time:-" & objShift1.ShiftEndTime & vbNewLine & _
                                            "Break1 Begin Time:-" & objShift1.Break1BeginTime & _
                                            vbTab & "Break1 End Time:-" & objShift1.Break1EndTime & vbNewLine & _
                                            "Break2 Begin Time:-" & objShift1.Break2BeginTime & _
                                            vbTab & "Break2 End Time:-" & objShift1.Break2EndTime
                            If intShiftId = 1 Then ' Weekly Off
                                Shif_Table1.BackColor = System.Drawing.ColorTranslator.FromHtml("#6699FF")
                                tc8.ToolTip = "Weekly Off"
                            End If
                        End If

                    End If
                    Exit While
                End If

                j2 = j2 + 1
            End While

            'Display Weekly Off if Curr. date is WeekOff
            Dim currDat3 As DateTime = CDate(drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount)
            ' The first weekly off wraps any label already set, so a day showing "D" becomes
            ' "WO(D)". The tooltip is left as it was.
            If CInt(currDat3.DayOfWeek) = strweeklyoff1 Then
                If tc8.Text <> "" Then
                    tc8.Text = "WO(" & tc8.Text & ")"
                Else
                    tc8.Text = "WO"
                End If
                Shif_Table1.BackColor = System.Drawing.ColorTranslator.FromHtml("#6699FF")
            End If

            'Display Weekly Off if Curr. date is WeekOff
            Dim currDat1 As DateTime = CDate(drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount)
            If CInt(currDat1.DayOfWeek) = strweeklyoff2 Then
                ' The second weekly off applies only in the weeks listed in WhichSaturday, which
                ' is matched as a comma-terminated list. For example, "2,4," marks the day in
                ' weeks 2 and 4.
                Dim strDay As String = CommonFunctions.CalculateWeekNumberForAtt(CDate(drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount))
                If strWhichSaturday.Contains(strDay & ",") Then
                    If tc8.Text <> "" Then
                        tc8.Text = "WO(" & tc8.Text & ")"
                    Else
                        tc8.Text = "WO"
                        ' The tooltip is replaced only when the cell had no label before the
                        ' weekly off.
                        tc8.ToolTip = "Weekly Off"
                    End If
                    Shif_Table1.BackColor = System.Drawing.ColorTranslator.FromHtml("#6699FF")
                End If
            End If

            Dim i5 As Integer = 0
            ' Each packed string ends with a comma, so Split returns one extra empty element. For
            ' example, "A,B," splits into three parts, and the loop checks only the first two.
            While (i5 < HolidayName.Split(",").Length - 1)
                Dim holName As String = HolidayName.Split(",")(i5)
                Dim holidate As String = HolidayDate.Split(",")(i5)
                ' The date string from the holiday row is converted for the comparison. A match
                ' wraps the current label, for example "Holiday1(WO)", and the lighter blue
                ' replaces any earlier colour.
                If CDate(drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount) = holidate Then
                    If tc8.Text <> "" Then
                        tc8.Text = holName & "(" & tc8.Text & ")"
                    Else
                        tc8.Text = holName
                        tc8.ToolTip = "Holiday"
                    End If
                    Shif_Table1.BackColor = System.Drawing.ColorTranslator.FromHtml("#66CCFF")
                    Exit While
                End If
                i5 = i5 + 1
            End While

            Dim iLE As Integer = 0
            ' DataTable.Select needs #-delimited date literals in MM/dd/yyyy form. The filter
            ' finds leave whose range covers the day.
            Dim s As String = "FromDate <= #" & Convert.ToDateTime(drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount).ToString("MM/dd/yyyy") & "# AND ToDate >= #" & Convert.ToDateTime(drp_Year.SelectedItem.Text & "-" & drp_Month.SelectedValue.ToString() & "-" & intCount).ToString("MM/dd/yyyy") & "#"
            Dim foundRows() As DataRow
            ' Select leave entry of employee
            foundRows = dvEmployeeLeaveEntry.Table.Select(s)
            ' Only the first matching leave row is used. It replaces the label entirely, prefixed
            ' with 1/2, 1/4 or 3/4 for partial days, and the green colour overrides any shift or
            ' holiday colour.
            If foundRows.Length > 0 Then
                tc8.ToolTip = foundRows(0)("LeaveStatus").ToString & " " & foundRows(0)("LeaveTypeSName").ToString
                If foundRows(0)("LeaveStatus").ToString = "HalfDay" Then
                    tc8.Text = "1/2" & foundRows(0)("LeaveTypeSName").ToString
                ElseIf foundRows(0)("LeaveStatus").ToString = "QuarterDay" Then
                    tc8.Text = "1/4" & foundRows(0)("LeaveTypeSName").ToString

                ElseIf foundRows(0)("LeaveStatus").ToString = "3/4Day" Then
                    tc8.Text = "3/4" & foundRows(0)("LeaveTypeSName").ToString

                Else
                    tc8.Text = foundRows(0)("LeaveTypeSName").ToString
                End If
                Shif_Table1.BackColor = System.Drawing.ColorTranslator.FromHtml("#32CD32")
            End If

            tr5.Cells.Add(tc4)
            tr6.Cells.Add(tc8)
            Shif_Table1.Rows.Add(tr5)
            Shif_Table1.Rows.Add(tr6)
            td.Controls.Add(Shif_Table1)
            td.Style.Add("border-right", "graytext 1px solid")
            td.Style.Add("border-left", "graytext 1px solid")
            td.Style.Add("border-top", "graytext 1px solid")
            td.Style.Add("border-bottom", "graytext 1px solid")
            tr1.Cells.Add(td)
            ' The week row is closed after every seventh day. For a 28-day month, both this branch
            ' and the last-day branch run on day 28, so an empty row is added after the fourth
            ' week.
            If intCount Mod 7 = 0 Then
                Shif_Table.Rows.Add(tr1)
                tr1 = New TableRow
            End If
            ' Adds the last, possibly partial, week row, because the modulo check closes only full
            ' rows.
            If intCount = days_In_Month Then
                Shif_Table.Rows.Add(tr1)
            End If
        Next
        plchld_shiftCalender.Controls.Add(Shif_Table)
    End Sub

    ''' <summary>
    ''' Builds the holiday filter from the employee's HolidayGroup, which CDbl requires to be
    ''' numeric. A value of -1 keeps only ungrouped holidays. Any other value, for example 3, also
    ''' keeps holidays whose HolidayGroups text contains "3". Both cases keep holidays of the
    ''' employee's company and of company 0.
    ''' </summary>
    Public Function GenerateFilterExpression(ByVal EmployeeId As Integer) As String
        Dim strFilterExpression As String = ""
        Dim strNextAccrualDate As String = ""
        'Retrieve Employee Detail
        Dim objEmployee As New Data.Master.Employee
        objEmployee.EmployeeId = EmployeeId
        Dim objError As New Data.Common.ErrorObj
        Manage.EmployeeManagement.GetEmployeeDetailsById(objEmployee, objError)
        'Generate Filter Expression For group
        strNextAccrualDate = objEmployee.HolidayGroup


        If CDbl(strNextAccrualDate) = -1 Then
            strFilterExpression = strFilterExpression & " (Holidays.CompanyId = " & objEmployee.CompanyId & " or Holidays.CompanyId=0) and HolidayGroups='' and "
        Else
            strFilterExpression = strFilterExpression & " (Holidays.CompanyId = " & objEmployee.CompanyId & " or Holidays.CompanyId=0) and ( HolidayGroups='' or  HolidayGroups Like '%" & strNextAccrualDate & "%') and "
        End If
        strFilterExpression = strFilterExpression & " HolidayId >0 "

        Return strFilterExpression
    End Function

    ''' <summary>
    ''' Must run before the first LoadShiftCalenderDetails call, because the grid reads drp_Month
    ''' and drp_Year. The month defaults to the current month, and drp_ShiftYear, drp_Shiftmonth and
    ''' drp_Shiftday are filled so that a save can select a date in them.
    ''' </summary>
    Sub LoadValueInDropDown()
        Dim cobMonth As DropDownList
        cobMonth = drp_Month
        CommonFunctions.LoadMonthsDropDown(cobMonth)
        drp_Month = cobMonth
        CommonFunctions.LoadYearsDropDown(drp_Year)
        CommonFunctions.LoadCalender(drp_ShiftYear, drp_Shiftmonth, drp_Shiftday)
        drp_Month.SelectedValue = Now.Month
    End Sub

    ''' <summary>
    ''' Redraws the grid for the employee, month and year currently selected.
    ''' </summary>
    Protected Sub btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        LoadShiftCalenderDetails()
    End Sub

    ''' <summary>
    ''' Saves the shift chosen on the client (shift id in Hdn_ShiftId, date in Hdn_ShiftDate) as an
    ''' assignment for the selected employee. FromDate and ToDate are set to the same day, so the
    ''' assignment covers exactly one date.
    ''' </summary>
    Protected Sub btn_ShiftOk_onserverclick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objErr As New Data.Common.ErrorObj
        Dim strEmployeeId As Integer = CInt(drp_Employees.SelectedValue)
        Dim objEmployeeShift As New Data.Master.EmployeeShift
        objEmployeeShift.ShiftId = CInt(Hdn_ShiftId.Value)
        objEmployeeShift.ShiftType = rbtnlst_ShiftType.SelectedValue
        objEmployeeShift.EmployeeId = strEmployeeId
        Dim arrEmployeeList As New ArrayList
        arrEmployeeList.Add(strEmployeeId)
        objEmployeeShift.EmployeeList = arrEmployeeList
        ' Hdn_ShiftDate must be in year-month-day form with "-" separators, as built in the day
        ' cells' onClick handler, and each part must exist in the matching dropdown filled by
        ' LoadValueInDropDown.
        drp_ShiftYear.SelectedValue = Hdn_ShiftDate.Value.Split("-")(0)
        drp_Shiftmonth.SelectedValue = Hdn_ShiftDate.Value.Split("-")(1)
        drp_Shiftday.SelectedValue = Hdn_ShiftDate.Value.Split("-")(2)
        objEmployeeShift.FromDate = CDate(drp_ShiftYear.SelectedValue & "-" & drp_Shiftmonth.SelectedValue & "-" & drp_Shiftday.SelectedValue).ToString("yyyy-MM-dd")
        objEmployeeShift.ToDate = CDate(drp_ShiftYear.SelectedValue & "-" & drp_Shiftmonth.SelectedValue & "-" & drp_Shiftday.SelectedValue).ToString("yyyy-MM-dd")
        objEmployeeShift.LastModifiedBy = DirectCast(Session("LoginEmployee"), Data.Master.Employee).EmployeeName
        Manage.EmployeeShiftManagement.AddEmployeeShift(objEmployeeShift, objErr)
        If objErr.Message <> "" Then
            lbl_Msg.Text = objErr.Message
        Else
            lbl_Msg.Text = "Employee Shift Added Successfully."
        End If
        ' Redraws the grid whether or not the save succeeded, so the new assignment shows up,
        ' while lbl_Msg reports the outcome.
        LoadShiftCalenderDetails()
    End Sub

    Public Sub ShowMessage(ByVal Msg As String, ByVal Caption As String)
        If Caption = "Error" Then
        End If

        Me.Focus()
    End Sub

    ''' <summary>
    ''' Redraws the grid whenever a different employee is chosen.
    ''' </summary>
    Protected Sub drp_Employees_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_Employees.SelectedIndexChanged
        LoadShiftCalenderDetails()
    End Sub
End Class
