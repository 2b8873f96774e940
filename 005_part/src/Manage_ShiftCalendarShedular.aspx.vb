Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Utilities.CommonFunctions
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class Manage_ShiftCalendarShedular
    Inherits System.Web.UI.Page

    Public Shared ShiftCalenderId As Integer
    Public Shared ShiftCalenderSName As String
    Public Shared ShiftCalenderFName As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Request.FilePath.Contains("Default") = False Then
            Dim prevPage As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                prevPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If prevPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not Page.IsPostBack Then
                LoadValueInDropDown()
                LoadShift()
                lbl_shiftCalendarName.Text = Server.HtmlEncode(Request.QueryString("EmployeeName"))
                LoadEmployeeSchedular()
            End If
        End If
    End Sub

    Public Sub LoadValueInDropDown()
        Call LoadMonthsDropDown(drp_Month)
        drp_Month.SelectedValue = Now.Date.Month
        Call LoadYearsDropDown(drp_Year)
    End Sub

    Public Sub LoadShift()
        Dim EmpShiftList As New ArrayList
        Dim Err As New ErrorObj
        Dim ShiftType As String
        ShiftType = "Shift"
        ShiftManagement.GetShiftNamesListByShiftTypewithoutWeeklyOff(ShiftType, EmpShiftList, Err)
        If Err.Message <> "" Then
            ShowMessage(Err.Message)
            Exit Sub
        End If
        If EmpShiftList.Count > 0 Then
            drp_Shift.DataSource = EmpShiftList
            drp_Shift.DataValueField = "Id"
            drp_Shift.DataTextField = "Name"
            drp_Shift.DataBind()
        End If

    End Sub


    Public Sub LoadEmployeeSchedular()
        Dim DayNumber As String

        Dim NoOfDays As Integer
        Dim weekDaysArray() As String
        Dim row_no As Integer = 0
        Dim ButtonHTML As String = ""

        Dim ShiftShortName As String
        Dim ShiftFullName As String = ""
        Dim Backcolor As String = ""
        Dim ShiftExceptionId As Integer
        Dim i As Integer
        Dim EmpId As Integer

        plchld_shiftCalender.Controls.Clear()

        EmpId = CType(Request.QueryString("EmployeeId"), Integer)


        Dim Employee As New Employee
        Employee.EmployeeId = EmpId
        Dim Err As New ErrorObj

        EmployeeManagement.GetEmployeeDetailsById(Employee, Err)

        Dim Shif_Table As New Table
        Shif_Table.Style.Add("font-family", "Verdana")
        Shif_Table.Style.Add("font-size", "12px")
        Shif_Table.Style.Add("color", "#0c416f")
        Shif_Table.ID = "Shif_Table"
        Shif_Table.CellSpacing = 0
        Shif_Table.CellPadding = 0

        Dim trWeek As New TableRow()
        Dim tdDay As TableCell
        Dim DayValue As Date = CType(drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue + "-01", Date)
        DayNumber = CType(DayValue.DayOfWeek, String)
        Select Case DayNumber
            Case "0"
                weekDaysArray = New String(6) {"Sunday", "Monday", "Tuesday", _
                  "Wednesday", "Thursday", "Friday", "Saturday"}
            Case "1"
                weekDaysArray = New String(6) {"Monday", "Tuesday", "Wednesday", _
                  "Thursday", "Friday", "Saturday", _
                  "Sunday"}
            Case "2"
                weekDaysArray = New String(6) {"Tuesday", "Wednesday", "Thursday", _
                  "Friday", "Saturday", "Sunday", _
                  "Monday"}
            Case "3"
                weekDaysArray = New String(6) {"Wednesday", "Thursday", "Friday", _
                  "Saturday", "Sunday", "Monday", _
                  "Tuesday"}
            Case "4"
                weekDaysArray = New String(6) {"Thursday", "Friday", "Saturday", _
                  "Sunday", "Monday", "Tuesday", _
                  "Wednesday"}
            Case "5"
                weekDaysArray = New String(6) {"Friday", "Saturday", "Sunday", _
                  "Monday", "Tuesday", "Wednesday", _
                  "Thursday"}
            Case "6"
                weekDaysArray = New String(6) {"Saturday", "Sunday", "Monday", _
                  "Tuesday", "Wednesday", "Thursday", _
                  "Friday"}
        End Select
        For i = 0 To 6
            tdDay = New TableCell()
            tdDay.Width = 125
            tdDay.Height = 26
            tdDay.Style.Add("background-image", "url(../styles/grid/styles/premiere_blue/header.gif)")
            tdDay.Style.Add("color", "white")
            tdDay.Style.Add("border-right", "graytext 1px solid")
            tdDay.Style.Add("border-left", "graytext 1px solid")
            tdDay.Style.Add("border-top", "graytext 1px solid")
            tdDay.Style.Add("border-bottom", "graytext 1px solid")
            tdDay.Style.Add("vertical-align", "middle")
            tdDay.Style.Add("text-align", "center")
            tdDay.Text = weekDaysArray(i)
            trWeek.Cells.Add(tdDay)
        Next
        Shif_Table.Rows.Add(trWeek)
        Dim ShiftName As String = ""
        Dim Lable_Text As String = ""
        NoOfDays = System.DateTime.DaysInMonth(CType(drp_Year.SelectedValue, Integer), CType(drp_Month.SelectedValue, Integer))
        i = 1

        Dim tr As New TableRow()
        While (i <= NoOfDays)

            Dim td As New TableCell


            Dim Shift_Table As New Table
            Shift_Table.CellSpacing = 0
            Shift_Table.CellPadding = 0



            Dim trShift_Month As TableRow = New TableRow()
            Dim trShift_Date As TableRow = New TableRow()


            Dim td_Month As New TableCell()
            Dim td_Date As New TableCell
            td_Month.Style.Add("vertical-align", "middle")
            td_Month.Style.Add("text-align", "center")
            td_Month.Style.Add("WORD-BREAK", "BREAK-ALL")


            td_Date.Style.Add("WORD-BREAK", "BREAK-ALL")
            td_Date.Style.Add("vertical-align", "middle")
            Dim CellId As String = (drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString) + "-" + CType(i, String)
            td_Date.Attributes.Add("onmousedown", "MonthCell_OnMouseDown(this,'" & CellId & "')")



            td_Date.Style.Add("text-align", "center")
            td_Date.Height = 40
            td_Date.Width = 125
            td_Month.Height = 20
            td_Month.Width = 125
            td_Month.Style.Add("background-image", "url(../styles/grid/styles/premiere_blue/header.gif)")
            td_Month.Text = drp_Month.SelectedItem.Text + " " + CType(i, String)
            td_Date.Text = ""
            td_Date.Style.Add("cursor", "pointer")
            td_Date.Style.Add("background-color", "#FFFFFF")

            Dim ShiftAssignDV As New DataView
            Dim ShiftAssignErr As New ErrorObj
            Dim CompanyId As String = Request.QueryString("CompanyId")
            Dim FilterExpression As String = " EmployeeId=" + CType(EmpId, String)
            EmployeeShiftManagement.GetEmployeeShiftDetailsWithFilterExperession(ShiftAssignDV, CompanyId, True, FilterExpression, ShiftAssignErr, " ASC")

            Dim Count As Integer = 0


            If ShiftAssignDV.Table IsNot Nothing Then
                Do While (Count < ShiftAssignDV.Table.Rows.Count)

                    If (CType(CType((drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString) + "-" + CType(i, String), Date).ToString("yyyy-MM-dd"), Date) >= CType(CType(ShiftAssignDV.Table.Rows(Count)("Fromdate"), Date).ToString("yyyy-MM-dd"), Date)) And (CType(CType((drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString) + "-" + CType(i, String), Date).ToString("yyyy-MM-dd"), Date) <= CType(CType(ShiftAssignDV.Table.Rows(Count)("Todate"), Date).ToString("yyyy-MM-dd"), Date)) Then
                        Dim ShiftId As Integer = 0
                        If ShiftAssignDV.Table.Rows(Count)("ShiftType") = "ShiftCalendar" Then
                            Dim _ShiftCalendarId As Integer = CType(ShiftAssignDV.Table.Rows(Count)("ShiftId"), Integer)
                            Dim ShiftCalendarFilterExpression As String = " ShiftCalendarId=" + CType(_ShiftCalendarId, String) + " and ShiftDate='" + (CType((drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString) + "-" + CType(i, String), Date)).ToString("yyyy-MM-dd") + "'"
                            Dim Errobj As New ErrorObj

                            ShiftCalendarManagement.GetShiftCalendarshiftsWithFilterExpression(ShiftId, ShiftCalendarFilterExpression, Errobj)
                            If Errobj.Message <> "" Then
                                ShowMessage(Errobj.Message)
                            End If

                            Errobj = New ErrorObj
                            Dim _Shift As New Shift
                            _Shift.ShiftId = ShiftId
                            ShiftManagement.GetShiftDetailsById(_Shift, Errobj)

                            td_Date.Text = _Shift.ShiftShortName
                            td_Date.ID = CType(_Shift.ShiftId, String) + "_" + (drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString) + "-" + CType(i, String)
                            td_Date.ToolTip = td_Date.ID
                        Else

                            td_Date.Text = CType(ShiftAssignDV.Table.Rows(Count)("ShiftSName"), String)
                            td_Date.ID = CType(ShiftAssignDV.Table.Rows(Count)("ShiftId"), String) + "_" + (drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString) + "-" + CType(i, String)


                            ShiftId = CType(ShiftAssignDV.Table.Rows(Count)("ShiftId"), Integer)
                            td_Date.ToolTip = td_Date.ID
                        End If
                        Exit Do
                    End If
                    Count = Count + 1
                Loop
            End If

            Dim DepartmentShiftDV As New DataView
            Dim Dep_Err As New ErrorObj
            Dim DepartmentId As Integer = 0
            Integer.TryParse(Request.QueryString("DepartmentId"), DepartmentId)
            FilterExpression = " DepartmentId=" + CType(DepartmentId, String)
            CompanyDepartmentShiftManagement.GetDepartmentDetailsWithFilterExperession(DepartmentShiftDV, Request.QueryString("CompanyId"), FilterExpression, Dep_Err)
            Count = 0
            If DepartmentShiftDV.Table IsNot Nothing Then
                Do While (Count < DepartmentShiftDV.Table.Rows.Count)


                    If ((CType(CType((drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString) + "-" + CType(i, String), Date).ToString("yyyy-MM-dd"), Date) >= CType(CType(DepartmentShiftDV.Table.Rows(Count)("Fromdate"), Date).ToString("yyyy-MM-dd"), Date) And (CType(CType((drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString) + "-" + CType(i, String), Date).ToString("yyyy-MM-dd"), Date) <= CType(CType(DepartmentShiftDV.Table.Rows(Count)("Todate"), Date).ToString("yyyy-MM-dd"), Date)))) Then

                        If td_Date.Text = "" Then
                            Dim ShiftId As Integer = 0
                            If DepartmentShiftDV.Table.Rows(Count)("ShiftType") = "ShiftCalendar" Then
                                Dim _ShiftCalendarId As Integer = CType(DepartmentShiftDV.Table.Rows(Count)("ShiftId"), Integer)
                                Dim ShiftCalendarFilterExpression As String = " ShiftCalendarId=" + CType(_ShiftCalendarId, String) + " and ShiftDate='" + (CType((drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString) + "-" + CType(i, String), Date)).ToString("yyyy-MM-dd") + "'"
                                Dim Errobj As New ErrorObj


                                ShiftCalendarManagement.GetShiftCalendarshiftsWithFilterExpression(ShiftId, ShiftCalendarFilterExpression, Errobj)

                                Errobj = New ErrorObj
                                Dim _Shift As New Shift
                                _Shift.ShiftId = ShiftId
                                ShiftManagement.GetShiftDetailsById(_Shift, Errobj)

                                td_Date.Text = _Shift.ShiftShortName
                                td_Date.ID = CType(_Shift.ShiftId, String) + "_" + (drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString) + "-" + CType(i, String)
                                td_Date.ToolTip = td_Date.ID
                            Else

                                td_Date.Text = CType(DepartmentShiftDV.Table.Rows(Count)("ShiftSName"), String)
                                td_Date.ID = CType(DepartmentShiftDV.Table.Rows(Count)("ShiftId"), String) + "_" + (drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString) + "-" + CType(i, String)


                                ShiftId = CType(DepartmentShiftDV.Table.Rows(Count)("ShiftId"), Integer)
                                td_Date.ToolTip = td_Date.ID
                            End If

                        End If


                        Exit Do
                    End If
                    Count = Count + 1
                Loop
            End If

            trShift_Month.Cells.Add(td_Month)
            trShift_Date.Cells.Add(td_Date)
            Shift_Table.Rows.Add(trShift_Month)
            Shift_Table.Rows.Add(trShift_Date)
            td.Controls.Add(Shift_Table)
            td.Style.Add("border-right", "graytext 1px solid")
            td.Style.Add("border-left", "graytext 1px solid")
            td.Style.Add("border-top", "graytext 1px solid")
            td.Style.Add("border-bottom", "graytext 1px solid")
            tr.Cells.Add(td)

            If (i Mod 7 = 0) Then
                Shif_Table.Rows.Add(tr)
                tr = New TableRow()
            End If
            If (i = NoOfDays) Then
                Shif_Table.Rows.Add(tr)
            End If
            i += 1
        End While
        plchld_shiftCalender.Controls.Add(Shif_Table)

    End Sub

    Public Function GenerateFilterExpression() As String
        Dim FilterExpression As String = ""
        Dim sHolidayGroup As String = ""
        sHolidayGroup = CType(CType(Session("LoginEmployee"), Employee).HolidayGroup, String)

        If CType(sHolidayGroup, Double) = -1 Then
            FilterExpression = FilterExpression + " (Holidays.CompanyId = " + CType(CType(Session("LoginEmployee"), Employee).CompanyId, String) + " or Holidays.CompanyId=0) and HolidayGroups='' and "
        Else
            FilterExpression = FilterExpression + " (Holidays.CompanyId = " + CType(CType(Session("LoginEmployee"), Employee).CompanyId, String) + " or Holidays.CompanyId=0) and ( HolidayGroups='' or  HolidayGroups Like '%" + sHolidayGroup + "%') and "
        End If
        FilterExpression = FilterExpression + " HolidayId >0 "
        Return FilterExpression

    End Function

    Protected Sub btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OK.Click

        LoadEmployeeSchedular()
    End Sub


    Protected Sub btn_Update_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Update.Click

        UpdateEmployeeShiftCalenderDetails()
        LoadEmployeeSchedular()

    End Sub

    Public Sub UpdateEmployeeShiftCalenderDetails()
        Dim ShiftList As String = Hdn_ShiftIds.Value
        If ShiftList.LastIndexOf(",") < 0 OrElse Hdn_ShiftIdWithDate.Value.LastIndexOf(",") < 0 Then
            Exit Sub
        End If
        Dim ShiftList_New As String = ShiftList.Remove(ShiftList.LastIndexOf(","))
        Dim ShiftDateWithId_New As String = Hdn_ShiftIdWithDate.Value
        Dim ShiftDateWithId As String = ShiftDateWithId_New.Remove(ShiftDateWithId_New.LastIndexOf(","))
        Dim ShiftArr() As String = ShiftList_New.Split(",")
        Dim selectedshiftArr() As String
        Dim NewShiftArr As New ArrayList
        Dim DateSelectedString As String = ""
        Dim ShiftId As Integer = 0
        For Each ShiftItem As String In ShiftArr
            ShiftId = CType(ShiftItem, Integer)
            If NewShiftArr.IndexOf(ShiftId) < 0 Then
                NewShiftArr.Add(ShiftId)
            End If

        Next
        Dim SelectedDateString As String = ""
        Dim i As Integer = 0
        'To get the list of selcetd date for all for each shift
        Dim Shiftdate As String
        Dim Daws() As String
        Dim Daw As String

        While i < NewShiftArr.Count
            SelectedDateString = ""
            For Each ShiftWithDate As String In ShiftDateWithId.Split(",")
                If NewShiftArr(i).ToString = ShiftWithDate.Split("_")(0) Then
                    SelectedDateString = SelectedDateString + ShiftWithDate.Split("_")(1) + ","
                End If

            Next
            SelectedDateString = SelectedDateString.Remove(SelectedDateString.LastIndexOf(","))
            selectedshiftArr = SelectedDateString.Split(",")
            Dim j As Integer
            Dim k As Integer
            If NewShiftArr(i) = 0 Then
                For Each SelectedDate As String In selectedshiftArr
                    DeleteEmployeeShiftCalendarShift(SelectedDate)
                Next
            Else
                Shiftdate = selectedshiftArr(0)
                For k = 1 To selectedshiftArr.Length - 1
                    If DateDiff(DateInterval.Day, CType(selectedshiftArr(k - 1), Date), CType(selectedshiftArr(k), Date)) > 1 Then
                        Daw = selectedshiftArr(k - 1)
                        AddEmployeeShift(Shiftdate, Daw, CType(NewShiftArr(i), Integer))
                        Shiftdate = selectedshiftArr(k)
                        Daw = ""
                    End If
                Next
                Daw = selectedshiftArr(selectedshiftArr.Length - 1)
                AddEmployeeShift(Shiftdate, Daw, CType(NewShiftArr(i), Integer))
            End If
            i = i + 1
        End While

    End Sub

    Public Sub AddEmployeeShift(ByVal FromDate As String, ByVal ToDate As String, ByVal ShiftId As Integer)
        Dim Err As New ErrorObj
        Dim EmployeeList As New ArrayList
        Dim EmpShift As New EmployeeShift
        EmpShift.EmployeeId = CType(Request.QueryString("EmployeeId"), Integer)
        EmployeeList.Add(Request.QueryString("EmployeeId"))
        EmpShift.EmployeeList = EmployeeList
        EmpShift.FromDate = CType(FromDate, Date)
        EmpShift.ToDate = CType(ToDate, Date)
        EmpShift.ShiftId = ShiftId
        EmpShift.ShiftType = "Shift"
        EmployeeShiftManagement.AddEmployeeShift(EmpShift, Err)
        If Err.Message <> "" Then
            ShowMessage(Err.Message)
            Exit Sub
        Else
            ShowMessage("Employee shift Added successfully.")
            Exit Sub

        End If

    End Sub

    Public Sub DeleteEmployeeShiftCalendarShift(ByVal ShiftDate As String)
        Dim Error_obj As New ErrorObj
        Dim EmployeeId As Integer
        EmployeeId = CType(Request.QueryString("EmployeeId"), Integer)
        EmployeeShiftManagement.DeleteEmployeeShiftByEmployeeIdandDate(EmployeeId, CType(ShiftDate, Date), Error_obj)
        If Error_obj.Message <> "" Then
            ShowMessage(Error_obj.Message)

        Else
            ShowMessage("Shift Calendar shift deleted successfully.")
            Exit Sub
        End If

    End Sub

    Public Sub SetWeeklyOff(ByVal ShiftDate As String)

        Dim ShftCalendar As New ShiftCalendar
        Dim EErr As New ErrorObj
        ShftCalendar.ShiftCalendarId = ShiftCalenderId
        ShftCalendar.Shiftdatelist = ShiftDate + ","
        ShftCalendar.ShiftId = 1
        ShiftCalendarManagement.AddShiftCalendarShifts(ShftCalendar, EErr)
        If EErr.Message <> "" Then
            ShowMessage(EErr.Message)
            Exit Sub
        Else
            ShowMessage("Weekly off set successfully.")
            Exit Sub
        End If
    End Sub

    Public Sub ShowMessage(ByVal Msg As String)
        Dim MsgJsString As String = "<script language=JavaScript> alert('" + System.Web.HttpUtility.JavaScriptStringEncode(Msg) + "'); </script>"
        Page.RegisterStartupScript("regJSval" + Msg, MsgJsString)
    End Sub

End Class
