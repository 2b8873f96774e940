Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Manage

Partial Public Class Manage_AssignEmployeeShift
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Lets a logged-in user assign a shift or shift calendar to selected employees over a date
    ''' range. Page_Load checks the referrer and the session/cookie auth token. On first load it
    ''' fills the shift list and date dropdowns, and it rebinds the employee grid on every request.
    ''' Changing the radio button reloads the shift list for the chosen type. The assign button
    ''' validates the inputs, then hands everything to EmployeeShiftManagement.AddEmployeeShift in
    ''' one call, under a lock shared by all requests.
    ''' </summary>
    Shared Lock As Object = New Object

    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        ' Paths without "Default" require a referrer; a directly typed request has no UrlReferrer,
        ' so the segment stays empty and the user is sent to LogOut.
        If Not Request.FilePath.Contains("Default") Then
            Dim lastelemtofurl As String = ""
            If (Not (Request.UrlReferrer) Is Nothing) Then
                lastelemtofurl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If (lastelemtofurl = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token must equal the AuthToken cookie; a missing value on either side, or a
        ' mismatch, logs the user out.
        If Session("AuthToken") IsNot Nothing _
           AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If (Session("LoginUser") Is Nothing) Then
            ' Written as script so the browser's parent window, not only this page, navigates to
            ' Default.aspx.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If (Not (Page.IsPostBack)) Then
                LoadShift(rbtn_ShiftOrShiftCalendar.SelectedValue)
                LoadFromAndToDate()
            End If
            ' Runs on every request, postbacks included, so the grid is refilled before postback
            ' event handlers such as the assign click run.
            PopulateDatagrid()
        End If

    End Sub

    Private Sub PopulateDatagrid()
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim dvEmployees As New DataView
        Manage.EmployeeManagement.GetEmployeeDetailsWithFilterExperession(dvEmployees _
                                                                          , CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList _
                                                                          , CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible _
                                                                          , " EmployeeId>0 " _
                                                                          , objErrorObj _
                                                                          , " asc")
        ' Renames the upper-case column so the "EmployeeId" key read from selected rows in
        ' btn_AssignShift_Click matches this exact casing.
        dvEmployees.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"

        ' On a library error the grid is left unbound and no message is shown.
        If objErrorObj.Message <> "" Then
            Exit Sub
        Else
            Dg_Employees.DataSource = dvEmployees
            Dg_Employees.DataBind()

        End If
    End Sub
    Public Sub LoadFromAndToDate()
        Utilities.CommonFunctions.LoadCalender(drp_FromYear, drp_Frommonth, drp_Fromday)
        Utilities.CommonFunctions.LoadCalender(drp_ToYear, drp_Tomonth, drp_Today)
        ' Both day dropdowns default to today's day of month; years and months keep whatever
        ' LoadCalender set.
        drp_Fromday.Value = Now.Day
        drp_Today.Value = Now.Day

    End Sub

    Private Sub LoadShift(ByVal ShiftType As String)

        drp_Shift.Items.Clear()
        Dim ObjErr As eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ArrList As New ArrayList
        Dim arrListId As ArrayList = New ArrayList
        ' The hidden shift fields are reset each time the shift list is rebuilt.
        hdn_Shiftts.Value = ""
        hdn_ShifttCalendar.Value = ""
        ObjErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' Fills ArrList with items exposing Id and Name, used as the dropdown value and text; on
        ' error the message is shown but the list is still bound, possibly empty.
        ShiftManagement.GetShiftNamesListByShiftType(ShiftType, ArrList, ObjErr)
        If ObjErr.Message <> "" Then
            lbl_Message.Text = ObjErr.Message
        End If

        drp_Shift.DataSource = ArrList
        drp_Shift.DataValueField = "Id"
        drp_Shift.DataTextField = "Name"
        drp_Shift.DataBind()

    End Sub

    Protected Sub btn_AssignShift_Click(sender As Object, e As EventArgs) Handles btn_AssignShift.Click

        ' The shared lock lets only one assignment run at a time across all users; each early Exit
        ' Sub inside releases it.
        SyncLock Lock
            Dim MyEmpShift As New eTimeTrackLiteLibrary.Data.Master.EmployeeShift
            If String.IsNullOrEmpty(drp_Shift.Value) Then
                lbl_Message.Text = "Please select a shift"
                Exit Sub
            End If
            MyEmpShift.ShiftId = CInt(drp_Shift.Value)
            Dim ObjErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim strStartTime As String = ""
            Dim strEndTime As String = ""
            ' Dates are joined as year-month-day text from the dropdowns, checked by ValidateTime
            ' before CDate parses them.
            strStartTime = drp_FromYear.Value & "-" & drp_Frommonth.Value & "-" & drp_Fromday.Value
            strEndTime = drp_ToYear.Value & "-" & drp_Tomonth.Value & "-" & drp_Today.Value

            If Utilities.CommonFunctions.ValidateTime(strStartTime) = False Then
                lbl_Message.Text = "Please enter valid from date"
                Exit Sub
            End If
            If Utilities.CommonFunctions.ValidateTime(strEndTime) = False Then
                lbl_Message.Text = "Please enter valid to date"
                Exit Sub
            End If

            MyEmpShift.FromDate = CDate(strStartTime)
            MyEmpShift.ToDate = CDate(strEndTime)
            MyEmpShift.ShiftType = rbtn_ShiftOrShiftCalendar.SelectedValue
            Dim ListEmployeeId As New ArrayList
            If (Not (Dg_Employees.SelectedRecords Is Nothing)) Then
                ' Each selected row is a Hashtable keyed by column name; only its EmployeeId is
                ' collected.
                For Each HashList As Hashtable In Dg_Employees.SelectedRecords
                    ListEmployeeId.Add(HashList.Item("EmployeeId"))
                Next
            End If

            If ListEmployeeId.Count = 0 Then
                lbl_Message.Text = "Please Select Atleast One Employee"
                Exit Sub
            End If
            MyEmpShift.EmployeeList = ListEmployeeId
            MyEmpShift.LastModifiedBy = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login

            ' Saving happens only when EmployeeShiftId is zero, and covers all listed employees in
            ' one call.
            If MyEmpShift.EmployeeShiftId = 0 Then
                EmployeeShiftManagement.AddEmployeeShift(MyEmpShift, ObjErr)
                If ObjErr.Message <> "" Then
                    lbl_Message.Text = ObjErr.Message
                Else
                    ' Success switches the label to blue; error text keeps the label's existing
                    ' color.
                    lbl_Message.ForeColor = Drawing.Color.Blue
                    lbl_Message.Text = "Employee Shift Added Successfully. "
                End If

            End If

        End SyncLock

        ' Validation failures exit before this line, so the grid selection is kept for correction
        ' and cleared only after an attempted save.
        Me.Dg_Employees.SelectedRecords = Nothing

    End Sub


    Protected Sub rbtn_ShiftOrShiftCalendar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles rbtn_ShiftOrShiftCalendar.SelectedIndexChanged
        ' Rebuilds only the shift list for the chosen type; dates and the grid selection are
        ' untouched.
        LoadShift(rbtn_ShiftOrShiftCalendar.SelectedValue)
    End Sub


End Class
