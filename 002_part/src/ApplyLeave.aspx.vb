Imports System.Collections
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports System.Web

Partial Public Class ApplyLeave
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Both the session token and the browser cookie must exist and match. A missing value or a
        ' mismatch sends the user to LogOut.aspx, and Response.Redirect with a single argument
        ' ends the response, so nothing below it runs.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then

            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        ' Every later step casts Session("LoginEmployee") to Employee and reads its properties, so
        ' the method stops here when no employee is logged in.
        If Session("LoginEmployee") Is Nothing Then
            ' The script sets the location of window.parent, so when this page is shown inside a
            ' frame the whole hosting page moves to Default.aspx, not only the frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        ' These controls keep their values across postbacks, so they are filled only on the first
        ' request. PopulateDatagrid below runs on every request.
        If Not Page.IsPostBack Then
            hdn_EmployeeName.Value = DirectCast(Session("LoginEmployee"), Employee).EmployeeName
            ' An employee counts as a department head when their EmployeeDepartmentList has at
            ' least one entry. The hidden fields then carry "true" and the employee's own id;
            ' otherwise they carry "false" and "0".
            If DirectCast(Session("LoginEmployee"), Employee).EmployeeDepartmentList.Count > 0 Then
                hdn_IsDepartmentHead.Value = "true"
                hdn_DepartmentHeadId.Value = DirectCast(Session("LoginEmployee"), Employee).EmployeeId
            Else
                hdn_IsDepartmentHead.Value = "false"
                hdn_DepartmentHeadId.Value = "0"
            End If

            ' The day, month and year dropdowns are filled first, so the values for today's date
            ' assigned next can match existing items.
            LoadValueInFromAndToDate()
            drp_FromDateday.Value = Now.Day
            drp_FromDatemonth.Value = Now.Month
            drp_FromDateYear.Value = Now.Year
            drp_ToDateday.Value = Now.Day
            drp_ToDatemonth.Value = Now.Month
            drp_ToDateYear.Value = Now.Year
            ' Leave types must be bound before PopulateDatagrid runs, because it reads
            ' drp_LeaveType.SelectedValue to choose which balance goes into lblBalance.
            LoadLeaveType()

            LoadDepartmentHeads()

            ' The employee box shows code and name joined by a colon, for example "E01:Name". The
            ' same text is reused in the mail subject and body.
            txt_EmployeeName.Text = CType(Session("LoginEmployee"), Employee).EmployeeCode + ":" + CType(Session("LoginEmployee"), Employee).EmployeeName
        End If
        ' Runs on postbacks too, so the grid and lblBalance follow the leave type currently
        ' selected in drp_LeaveType.
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Builds one row per leave type holding the allowed days for the current year (ActualLeaves),
    ''' the days already taken (LeaveTaken) and their difference (LeaveBalance). It binds that table
    ''' to gvrLeaves and copies the selected type's balance into lblBalance.
    ''' LoadEmployeeLeaveSummary repeats the same allowance and taken-days steps for the mail body.
    ''' </summary>
    Private Sub PopulateDatagrid()


        Dim EmployeeId As Integer = 0
        Dim strEmployee As String
        Dim strEmployeeId As String = ""
        ' Despite its name, strEmployeeId holds the employee's Gender. It is compared with each
        ' leave type's Gender column below.
        strEmployeeId = CType(Session("LoginEmployee"), Employee).Gender
        EmployeeId = CType(Session("LoginEmployee"), Employee).EmployeeId


        strEmployee = "EmployeeId=" + EmployeeId.ToString()

        Dim intCount As Integer
        Dim objLeaveType As New DataView
        Dim objLeaveDetailsView As DataView
        Dim objLeaveSummary As DataView
        Dim objLeaveSummaryView As DataView
        Dim objError As New ErrorObj

        ' All leave types are loaded into a DataView. The four columns added next belong to its
        ' underlying table and are filled row by row below.
        LeaveTypeManagement.GetLeaveTypeDetails(objLeaveType, objError)

        ' DataColumnCollection.Add with only a name creates String columns, so the numbers stored
        ' here are held as text and converted with CDbl when the balance is computed.
        objLeaveType.Table.Columns.Add("ActualLeaves")
        objLeaveType.Table.Columns.Add("Year")
        objLeaveType.Table.Columns.Add("LeaveTaken")
        objLeaveType.Table.Columns.Add("LeaveBalance")

        objLeaveDetailsView = New DataView

        ' This returns the employee's own allowance rows for the year. Here the last argument is
        ' empty, while DisplayLeaveBalance passes the selected leave type id in that position.
        EmployeeLeaveManagement.GetEmployeeLeaveSummary(EmployeeId, Now.Year.ToString(), objLeaveDetailsView, objError, "")

        If objLeaveDetailsView.Count > 0 Then
            For intCount = 0 To objLeaveType.Count - 1
                Dim intLeaveCount As Integer = 0
                ' A linear search for an allowance row with the same LeaveTypeId. On a match
                ' AllowedLeaves is copied and the loop exits early; with no match intLeaveCount
                ' ends equal to the row count, which the check below detects.
                Do Until objLeaveDetailsView.Count = intLeaveCount
                    If objLeaveType(intCount).Item("LeaveTypeId") = objLeaveDetailsView(intLeaveCount).Item("LeaveTypeId") Then
                        objLeaveType(intCount).Item("ActualLeaves") = objLeaveDetailsView(intLeaveCount).Item("AllowedLeaves")
                        objLeaveType(intCount).Item("Year") = Now.Year.ToString()
                        Exit Do
                    End If
                    intLeaveCount = intLeaveCount + 1
                Loop
                If objLeaveDetailsView.Count = intLeaveCount Then
                    ' This fallback is used when the employee has no allowance row for this type.
                    ' The type's YearlyLimit applies when its Gender equals the employee's or is
                    ' "All"; otherwise the allowance is 0. For example, a type marked "Female"
                    ' gives a "Male" employee 0 days.
                    If strEmployeeId = objLeaveType(intCount).Item("Gender") Or objLeaveType(intCount).Item("Gender") = "All" Then

                        objLeaveType(intCount).Item("ActualLeaves") = objLeaveType(intCount).Item("YearlyLimit")
                        objLeaveType(intCount).Item("Year") = Now.Year.ToString()
                    Else
                        objLeaveType(intCount).Item("ActualLeaves") = 0
                        objLeaveType(intCount).Item("Year") = Now.Year.ToString()
                    End If
                End If
            Next
        Else

            ' When the employee has no allowance rows at all, every leave type follows the same
            ' gender rule used in the fallback above.
            For intCount = 0 To objLeaveType.Count - 1

                If strEmployeeId = objLeaveType(intCount).Item("Gender") Or objLeaveType(intCount).Item("Gender") = "All" Then

                    objLeaveType(intCount).Item("ActualLeaves") = objLeaveType(intCount).Item("YearlyLimit")
                    objLeaveType(intCount).Item("Year") = Now.Year.ToString()
                Else
                    objLeaveType(intCount).Item("ActualLeaves") = 0
                    objLeaveType(intCount).Item("Year") = Now.Year.ToString()
                End If
            Next
        End If

        objLeaveSummaryView = New DataView

        ' Loads the employee's leave entries for the year. Each entry carries LeaveTypeId,
        ' LeaveStatus, FromDate and ToDate, which are turned into day counts below.
        EmployeeLeaveManagement.GetLeaveSummary(EmployeeId, Now.Year.ToString(), objLeaveSummaryView, objError)

        intCount = 0

        If objLeaveSummaryView.Count > 0 Then

            ' For each leave type, every matching entry adds its inclusive day count weighted by
            ' status: HalfDay counts 1/2, QuarterDay 1/4, 3/4Day 0.75 and any other status the
            ' whole count.
            Do Until objLeaveType.Count = intCount
                Dim intInnerCount As Integer = 0
                Dim dbAllLeaves As Double = 0
                Do Until objLeaveSummaryView.Count = intInnerCount
                    If objLeaveType(intCount).Item("LeaveTypeId") = objLeaveSummaryView(intInnerCount).Item("LeaveTypeId") Then
                        If objLeaveSummaryView(intInnerCount).Item("LeaveStatus") = "HalfDay" Then
                            ' DateDiff counts day boundaries, so 1 is added to include both ends.
                            ' A HalfDay entry from the 10th to the 10th gives (0 + 1) / 2 = 0.5.
                            ' Math.Abs makes an entry whose ToDate precedes FromDate count the
                            ' same number of days.
                            dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intInnerCount).Item("FromDate"), objLeaveSummaryView(intInnerCount).Item("ToDate"))) + 1) / 2
                        ElseIf objLeaveSummaryView(intInnerCount).Item("LeaveStatus") = "QuarterDay" Then
                            dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intInnerCount).Item("FromDate"), objLeaveSummaryView(intInnerCount).Item("ToDate"))) + 1) / 4
                        ElseIf objLeaveSummaryView(intInnerCount).Item("LeaveStatus") = "3/4Day" Then
                            dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intInnerCount).Item("FromDate"), objLeaveSummaryView(intInnerCount).Item("ToDate"))) + 1) * 0.75
                        Else

                            ' Every other status, including the "FullDay" saved by btn_Save_Click,
                            ' counts whole days. For example, the 10th to the 12th gives 2 + 1 =
                            ' 3.
                            dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intInnerCount).Item("FromDate"), objLeaveSummaryView(intInnerCount).Item("ToDate"))) + 1)
                        End If
                    End If
                    intInnerCount = intInnerCount + 1
                Loop

                ' The total is stored even when it is 0, so every row has a LeaveTaken value
                ' before the balance step.
                objLeaveType(intCount).Item("LeaveTaken") = dbAllLeaves
                intCount = intCount + 1
            Loop
        Else
            ' When the employee has no entries for the year, every leave type gets 0 days taken.
            Do Until objLeaveType.Count = intCount
                objLeaveType(intCount).Item("LeaveTaken") = 0
                intCount = intCount + 1
            Loop
        End If

        For intCount = 0 To objLeaveType.Count - 1

            ' Balance is allowance minus days taken, stored back as text. For example, "12" minus
            ' 3.5 gives "8.5".
            objLeaveType(intCount).Item("LeaveBalance") = CStr(CDbl(objLeaveType(intCount).Item("ActualLeaves")) - CDbl(objLeaveType(intCount).Item("LeaveTaken")))

        Next

        ' All the library calls above share objError, so a message from any of them leaves the
        ' grid unbound.
        If objError.Message <> "" Then
            gvrLeaves.DataSource = Nothing
        Else
            gvrLeaves.DataSource = objLeaveType
            gvrLeaves.DataBind()
        End If
        Dim gvrRow As GridViewRow
        ' Relies on the grid's column layout: the first cell must show the leave type id that is
        ' compared with the dropdown value, and the third cell must show the text copied into
        ' lblBalance.
        For Each gvrRow In gvrLeaves.Rows
            If (gvrRow.Cells(0).Text = drp_LeaveType.SelectedValue) Then
                lblBalance.Text = gvrRow.Cells(2).Text

            End If
        Next
    End Sub
    ''' <summary>
    ''' Computes the balance of the selected leave type alone and writes it to lblBalance. It uses
    ''' the employee's allowance row for that type, or the type's YearlyLimit when there is none,
    ''' minus the weighted days of that type's entries.
    ''' </summary>
    Private Sub DisplayLeaveBalance()


        Dim EmployeeId As Integer
        Dim strEmployee As String
        Dim strLeaveBalance As String
        Dim objLeaveSummaryView As DataView
        Dim strAllowedLeaves As String
        Dim objError As New ErrorObj
        Dim objLeave As New LeaveType
        Dim objLeaveType As DataView

        objLeaveType = New DataView

        objLeave.LeaveTypeId = drp_LeaveType.SelectedValue
        LeaveTypeManagement.GetLeaveTypeDetailsById(objLeave, objError)
        EmployeeId = 0
        EmployeeId = CType(Session("LoginEmployee"), Employee).EmployeeId

        ' The filtered summary is placed in objLeaveType, so at most the rows for the selected
        ' type are read here.
        EmployeeLeaveManagement.GetEmployeeLeaveSummary(EmployeeId, System.DateTime.Now.Year.ToString(), objLeaveType, objError, drp_LeaveType.SelectedValue)
        strLeaveBalance = objLeave.LeaveTypeId
        strAllowedLeaves = ""

        ' Only the first returned row's AllowedLeaves is used.
        If objLeaveType.Count > 0 Then
            strAllowedLeaves = objLeaveType(0).Item("AllowedLeaves")
        Else
            strAllowedLeaves = objLeave.YearlyLimit
        End If

        objLeaveSummaryView = New DataView

        ' All of the year's entries are fetched, and the loop below keeps only those whose
        ' LeaveTypeId matches the selected type.
        EmployeeLeaveManagement.GetLeaveSummary(EmployeeId, Now.Year.ToString(), objLeaveSummaryView, objError)
        ' From here strLeaveBalance holds the total days taken, not a balance.
        strLeaveBalance = 0
        If objLeaveSummaryView.Count > 0 Then
            Dim intCount As Integer = 0
            Dim dbAllLeaves As Double = 0
            Do Until objLeaveSummaryView.Count = intCount

                If objLeave.LeaveTypeId = objLeaveSummaryView(intCount).Item("LeaveTypeId") Then
                    If objLeaveSummaryView(intCount).Item("LeaveStatus") = "HalfDay" Then
                        dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intCount).Item("FromDate"), objLeaveSummaryView(intCount).Item("ToDate"))) + 1) / 2
                    ElseIf objLeaveSummaryView(intCount).Item("LeaveStatus") = "QuarterDay" Then
                        dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intCount).Item("FromDate"), objLeaveSummaryView(intCount).Item("ToDate"))) + 1) / 4
                    ElseIf objLeaveSummaryView(intCount).Item("LeaveStatus") = "3/4Day" Then
                        dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intCount).Item("FromDate"), objLeaveSummaryView(intCount).Item("ToDate"))) + 1) * 0.75
                    Else

                        dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intCount).Item("FromDate"), objLeaveSummaryView(intCount).Item("ToDate"))) + 1)
                    End If
                End If
                intCount = intCount + 1
            Loop

            strLeaveBalance = dbAllLeaves.ToString()
        Else
            strLeaveBalance = 0

        End If

        ' For example, 10 allowed days minus one single-day HalfDay entry (0.5) and one FullDay
        ' entry from the 3rd to the 4th (2) gives 7.5.
        lblBalance.Text = CDbl(strAllowedLeaves) - CDbl(strLeaveBalance)
    End Sub
    ''' <summary>
    ''' Fills drp_Departments with the heads of the logged-in employee's company and department who
    ''' have notifications enabled. SendMailToDepartmentHead later sends the leave mail to each
    ''' selected item.
    ''' </summary>
    Private Sub LoadDepartmentHeads()
        Dim objError As New ErrorObj

        Dim objListOfEmployee As ArrayList
        objListOfEmployee = New ArrayList
        Dim companyId As Integer = 0
        Dim companyName As String
        Dim DepartmentId As Integer
        Dim Condition As String


        ' Builds a filter text such as " CompanyId=1 and DepartmentId=4" from the session
        ' employee. The library receives this text as its condition.
        Condition = " CompanyId=" + CStr((CType(Session("LoginEmployee"), Employee).CompanyId)) + " and DepartmentId=" + CStr((CType(Session("LoginEmployee"), Employee).DepartmentId))


        EmployeeManagement.GetDepartmentHeadListByDepartmentId(objListOfEmployee, Condition, objError)
        ' A failure to load the list stops the method, so the dropdown stays empty and no mail can
        ' be sent.
        If objError.Message <> "" Then
            Lbl_InvalidError.Text = objError.Message
            Exit Sub
        End If


        ' Each RecordList gives an Id and a Name. The full employee record is loaded for each so
        ' its notification flag can be checked.
        For Each objRecordList As RecordList In objListOfEmployee
            Dim comp As New Employee
            Dim error1 As New ErrorObj
            comp.EmployeeId = objRecordList.Id

            EmployeeManagement.GetEmployeeDetailsById(comp, error1)
            ' An error for one head only shows the message; the loop continues with the remaining
            ' heads.
            If error1.Message <> "" Then
                Lbl_InvalidError.Text = error1.Message
            ElseIf comp.IsRecieveNotification = "-1" Then
                Dim objListItem As New ListItem
                objListItem.Value = objRecordList.Id
                objListItem.Text = objRecordList.Name
                ' Each added head starts out selected, so unless the user changes the selection
                ' every listed head receives the mail.
                objListItem.Selected = True
                drp_Departments.Items.Add(objListItem)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Binds the leave type names to drp_LeaveType, using Id as the value and Name as the text. On
    ''' an error or an empty list the dropdown stays empty.
    ''' </summary>
    Private Sub LoadLeaveType()
        Dim offrow As DataRow = Nothing
        Dim objError As New ErrorObj
        Dim objListOfLeaveType As New ArrayList


        LeaveTypeManagement.GetLeaveTypeNamesList(objListOfLeaveType, objError)
        If objError.Message <> "" Then
            Exit Sub
        ElseIf objListOfLeaveType.Count > 0 Then
            drp_LeaveType.DataSource = objListOfLeaveType
            drp_LeaveType.DataValueField = "Id"
            drp_LeaveType.DataTextField = "Name"
            drp_LeaveType.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Sends the application mail to every selected item in drp_Departments. It returns an empty
    ''' string when no failure was reported, and otherwise the last send error or an exception
    ''' message.
    ''' </summary>
    Public Function SendMailToDepartmentHead(objLeaveEntry As LeaveEntry) As String
        Dim DepartmentHeadNames As String
        Dim StrBody As String
        Dim StrEmployeeName As String
        Dim objEmployee As Employee

        Dim objError As ErrorObj
        Dim strFromEmail As String
        Dim strEmailBody As String
        Dim strEmailCount As String

        Dim Returnstr As String = ""
        Dim strMailBody As String = ""
        Dim FromDate As String
        Dim ToDate As String
        Dim Subject As String
        Dim liDepartment As ListItem
        Dim etimeTracklitelink As String
        Dim sendResult As String
        ' The subject dates use the month item's display text, not its value. They are joined as
        ' day-month-year with hyphens.
        FromDate = drp_FromDateday.Value() + "-" + drp_FromDatemonth.Items(drp_FromDatemonth.SelectedIndex).Text + "-" + drp_FromDateYear.Value()

        ToDate = drp_ToDateday.Value() + "-" + drp_ToDatemonth.Items(drp_ToDatemonth.SelectedIndex).Text + "-" + drp_ToDateYear.Value()
        Subject = drp_LeaveType.Items(drp_LeaveType.SelectedIndex).Text + " Leave Applied By Employee '" + txt_EmployeeName.Text + "' from " + FromDate + " To " + ToDate


        ' The body is the HTML table from GenerateMailBodyContent followed by an approval prompt
        ' naming the employee. The link is added per recipient below.
        strMailBody = GenerateMailBodyContent(objLeaveEntry)
        StrEmployeeName = CType(Session("LoginEmployee"), Employee).EmployeeName
        strMailBody = strMailBody + "<br />To Approve the Leave of <b>" + StrEmployeeName + "</b> , follow the link below:<br />"
        etimeTracklitelink = ""
        Returnstr = ""
        ' When nothing is selected no mail is sent and an empty string is returned, which
        ' btn_Save_Click reports as success.
        If drp_Departments.SelectedItem IsNot Nothing Then

            Try
            For Each liDepartment In drp_Departments.Items
                If liDepartment.Selected = True Then
                    ' Rebuilt from strMailBody on each pass, so every mail ends with exactly one
                    ' link.
                    etimeTracklitelink = ""
                    etimeTracklitelink = strMailBody

                    ' The link is the SiteURL app setting, then the application-relative
                    ' Default.aspx, then a Page query value naming the department leave records
                    ' page.
                    etimeTracklitelink = etimeTracklitelink + System.Configuration.ConfigurationManager.AppSettings("SiteURL") + ResolveUrl("~/Default.aspx") + "?Page=DepartmentEntries/LeaveRecords.aspx"
                    objEmployee = New Employee()
                    objError = New ErrorObj()
                    objEmployee.EmployeeId = liDepartment.Value
                    ' The recipient's email comes from the employee record. Recipients whose
                    ' lookup fails or whose email is empty are skipped without a message.
                    EmployeeManagement.GetEmployeeotherDetailsById(objEmployee, objError)
                    If objError.Message = "" And objEmployee.Email <> "" Then

                        sendResult = MailManagement.Sendmail(objEmployee.Email, Subject, etimeTracklitelink, True, False)
                        ' Only the latest non-empty send result is kept. A later successful send
                        ' does not clear an earlier failure.
                        If sendResult <> "" Then Returnstr = sendResult
                    End If
                End If

            Next

            Catch ex As Exception
                ' An exception ends the loop, so the remaining selected heads receive no mail. Its
                ' message is returned instead.
                Returnstr = ex.Message
            End Try
        End If
        Return Returnstr
    End Function
    ''' <summary>
    ''' Fills the year, month and day dropdowns for both the start and end dates through
    ''' CommonFunctions.LoadCalender.
    ''' </summary>
    Public Sub LoadValueInFromAndToDate()
        CommonFunctions.LoadCalender(drp_FromDateYear, drp_FromDatemonth, drp_FromDateday)
        CommonFunctions.LoadCalender(drp_ToDateYear, drp_ToDatemonth, drp_ToDateday)
    End Sub
    ''' <summary>
    ''' Reads the form into a new LeaveEntry for the logged-in employee and saves it through
    ''' LeaveEntryManagement. Unless the save reports an error or a shortfall, it mails the
    ''' department heads. Messages go to Lbl_InvalidError.
    ''' </summary>
    Protected Sub btn_Save_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        Dim objErr As New ErrorObj
        Dim objLeaveEntry As New LeaveEntry
        Dim listOfEmployee As ArrayList
        Dim EmployeeId As Integer
        Dim elligible As Boolean = True
        Dim blankArrayList As New ArrayList
        Dim fromDate As String
        Dim ToDate As String
        Dim Returnmsg As String
        objLeaveEntry.LeaveEntryId = 0
        ' Dates are built as year-month-day from the dropdown values, for example "2024-3-5". Each
        ' is checked with ValidateTime before CDate parses it.
        fromDate = drp_FromDateYear.Value + "-" + drp_FromDatemonth.Value + "-" + drp_FromDateday.Value
        ToDate = drp_ToDateYear.Value + "-" + drp_ToDatemonth.Value + "-" + drp_ToDateday.Value
        If Not CommonFunctions.ValidateTime(fromDate) Then
            Lbl_InvalidError.Text = "Please enter valid from date"
            Exit Sub
        End If
        If Not CommonFunctions.ValidateTime(ToDate) Then
            Lbl_InvalidError.Text = "Please enter valid to date"
            Exit Sub
        End If
        objLeaveEntry.FromDate = CDate(fromDate)
        objLeaveEntry.ToDate = CDate(ToDate)
        objLeaveEntry.Remarks = txt_Remarks.Text
        objLeaveEntry.IsApproved = 0
        objLeaveEntry.LeaveTypeId = drp_LeaveType.SelectedValue
        objLeaveEntry.ApprovedBy = ""

        ' The radio list order fixes the status. Item 0 is FullDay and keeps the chosen end date.
        ' Items 1 to 3 are 3/4Day, HalfDay and QuarterDay, and set ToDate to FromDate, so such an
        ' entry covers one day and counts as 0.75, 0.5 or 0.25 in the balance loops. With nothing
        ' selected, no status is assigned here.
        If rbtn_LeaveDays.Items(0).Selected Then
            objLeaveEntry.LeaveStatus = "FullDay"
            objLeaveEntry.ToDate = CDate(drp_ToDateYear.Value + "-" + drp_ToDatemonth.Value + "-" + drp_ToDateday.Value)
        ElseIf rbtn_LeaveDays.Items(1).Selected Then
            objLeaveEntry.LeaveStatus = "3/4Day"
            objLeaveEntry.ToDate = CDate(drp_FromDateYear.Value + "-" + drp_FromDatemonth.Value + "-" + drp_FromDateday.Value)
        ElseIf rbtn_LeaveDays.Items(2).Selected Then
            objLeaveEntry.LeaveStatus = "HalfDay"
            objLeaveEntry.ToDate = CDate(drp_FromDateYear.Value + "-" + drp_FromDatemonth.Value + "-" + drp_FromDateday.Value)
        ElseIf rbtn_LeaveDays.Items(3).Selected Then
            objLeaveEntry.LeaveStatus = "QuarterDay"
            objLeaveEntry.ToDate = CDate(drp_FromDateYear.Value + "-" + drp_FromDatemonth.Value + "-" + drp_FromDateday.Value)
        End If

        listOfEmployee = New ArrayList
        EmployeeId = 0
        EmployeeId = CType(Session("LoginEmployee"), Employee).EmployeeId
        ' AddLeaveEntry takes a list of employee ids; here it holds only the logged-in employee.
        listOfEmployee.Add(EmployeeId)

        objLeaveEntry.EmployeeList = listOfEmployee
        objLeaveEntry.LastModifiedBy = CType(Session("LoginEmployee"), Employee).EmployeeName
        ' LeaveEntryId was set to 0 at the start of the method, so this branch runs on every save.
        If objLeaveEntry.LeaveEntryId = 0 Then
            ' The library fills blankArrayList. A non-empty list is reported as insufficient
            ' balance, and then no mail is sent.
            LeaveEntryManagement.AddLeaveEntry(objLeaveEntry, blankArrayList, objErr, False)
            If objErr.Message <> "" Then
                Lbl_InvalidError.Text = objErr.Message
                Exit Sub
            Else
                If blankArrayList.Count > 0 Then

                    Lbl_InvalidError.Text = "No sufficient balance to apply leave."

                Else
                    ' Mail goes out only after the entry has been added. If sending fails, the
                    ' error text replaces the success message, but the saved entry stays.
                    Returnmsg = SendMailToDepartmentHead(objLeaveEntry)
                    If Returnmsg = "" Then
                        Lbl_InvalidError.Text = "Leave Request Submitted Successfully. "
                    Else

                        Lbl_InvalidError.Text = Returnmsg
                    End If

                    Exit Sub
                End If
            End If

        End If
    End Sub


    ''' <summary>
    ''' Returns an HTML table for the mail body. It shows the applicant, the leave type's full and
    ''' short names with the status, both dates, the remarks and a nested summary of allowed and
    ''' taken days per leave type.
    ''' </summary>
    Function GenerateMailBodyContent(objLeaveEntry As LeaveEntry) As String
        Dim StrContent As String
        Dim intLeaveTypeId As Integer
        Dim objLeavedt As DataTable
        Dim intCount As Integer
        StrContent = ""
        StrContent = StrContent & "<table cellpadding='0' cellspacing='0' style='border-right: #CCCCCC thin solid; border-top: #CCCCCC thin solid; border-left: #CCCCCC thin solid; border-bottom: #CCCCCC thin solid;font-family:Verdana; font-size: 13px;'>"
        StrContent = StrContent & "<tr>"
        StrContent = StrContent & "<td colspan='2' align='center'  style=' border-bottom: #CCCCCC thin solid; font-family:Verdana; font-size: 15px;background-color: #365167;color: White;'>&nbsp;<b>Leave Application </b>"
        StrContent = StrContent & "</td>"
        StrContent = StrContent & " </tr>"
        StrContent = StrContent & " <tr>"
        StrContent = StrContent & " <td align='right' style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' ><b>&nbsp;&nbsp;From:&nbsp;&nbsp;</b>"
        StrContent = StrContent & " </td>"
        StrContent = StrContent & " <td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        StrContent = StrContent & "&nbsp;&nbsp;" + Me.txt_EmployeeName.Text
        StrContent = StrContent & "</td></tr>"
        StrContent = StrContent & "<tr>"
        StrContent = StrContent & " <td align='right'  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' >"
        StrContent = StrContent & "<b>&nbsp;&nbsp; Leave Applied:&nbsp;&nbsp;</b> "
        StrContent = StrContent & " </td>"
        StrContent = StrContent & "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        ' The leave type is looked up again from the dropdown. btn_Save_Click set
        ' objLeaveEntry.LeaveTypeId from the same value.
        intLeaveTypeId = Me.drp_LeaveType.SelectedValue
        Dim objError As New ErrorObj
        Dim objLeave As New LeaveType
        objLeave.LeaveTypeId = intLeaveTypeId
        LeaveTypeManagement.GetLeaveTypeDetailsById(objLeave, objError)

        StrContent = StrContent + " &nbsp;&nbsp;" + objLeave.LeaveTypeFName + "(" + objLeave.LeaveTypeSName + ")&nbsp;" + objLeaveEntry.LeaveStatus
        StrContent = StrContent & "</td> </tr>"
        StrContent = StrContent & "<tr>"
        StrContent = StrContent & "<td align='right'  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' ><b>&nbsp;&nbsp;From Date:&nbsp;&nbsp;</b>"
        StrContent = StrContent & " </td>"
        StrContent = StrContent & "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"

        ' Dates use the "dd-MMM-yyyy" format, for example "05-Mar-2024", with the month
        ' abbreviation from the current culture. For a partial-day entry ToDate equals FromDate,
        ' so both rows show the same date.
        StrContent = StrContent & "&nbsp;&nbsp;" + objLeaveEntry.FromDate.ToString("dd-MMM-yyyy")
        StrContent = StrContent & " </td></tr>"
        StrContent = StrContent & " <tr>"
        StrContent = StrContent & "<td align='right'  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' ><b>&nbsp;&nbsp;To Date:&nbsp;&nbsp;</b>"
        StrContent = StrContent & "   </td>"
        StrContent = StrContent & "   <td style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"

        StrContent = StrContent + " &nbsp;&nbsp;" + objLeaveEntry.ToDate.ToString("dd-MMM-yyyy")
        StrContent = StrContent & "   </td>"
        StrContent = StrContent & "  </tr>"
        StrContent = StrContent & " <tr>"
        StrContent = StrContent & "<td align='right'  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' > <b>&nbsp;&nbsp;Remarks:&nbsp;&nbsp;</b>"
        StrContent = StrContent & "   </td>"
        StrContent = StrContent & "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"

        StrContent = StrContent + " &nbsp;&nbsp;" + Me.txt_Remarks.Text
        StrContent = StrContent & "   </td>"
        StrContent = StrContent & "  </tr>"
        StrContent = StrContent & " <tr>"
        StrContent = StrContent & "<td colspan='2' align='center'  style=' border-top: #CCCCCC thin solid; border-bottom: #CCCCCC thin solid; background-color: #365167; font-family:Verdana; font-size: 15px;color: White;'> &nbsp;<strong>Leave Summary </strong>"
        StrContent = StrContent & "   </td>"
        StrContent = StrContent & " </tr>"
        StrContent = StrContent & " <tr>"
        StrContent = StrContent & "<td colspan='2'  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;' >"
        StrContent = StrContent & "  <table  cellpadding='0' cellspacing='0' >"
        StrContent = StrContent & " <tr>"
        StrContent = StrContent & "<th   style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4;' ' >&nbsp;&nbsp;&nbsp;Leave Type&nbsp;&nbsp;&nbsp;</th>"
        StrContent = StrContent & "<th style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;background-color: #cbe0f4; ' >&nbsp;&nbsp;&nbsp;Allowed Leave&nbsp;&nbsp;&nbsp;</th>"
        StrContent = StrContent & "<th style='  border-bottom: #CCCCCC 1px solid;width:360px;background-color: #cbe0f4;' >&nbsp;&nbsp;&nbsp;Leave Taken</th>"
        StrContent = StrContent & "</tr>"
        ' The summary lists each type's short name, ActualLeaves and LeaveTaken; no balance column
        ' is included.
        objLeavedt = LoadEmployeeLeaveSummary()
        For intCount = 0 To objLeavedt.Rows.Count - 1
            StrContent = StrContent & " <tr>"
            StrContent = StrContent & "<td style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid;' >&nbsp;&nbsp;" + objLeavedt.Rows(intCount)("LeaveTypeSName").ToString() + "&nbsp;&nbsp;</td>"
            StrContent = StrContent & "<td   style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; ' >&nbsp;&nbsp;" + objLeavedt.Rows(intCount)("ActualLeaves").ToString() + "&nbsp;&nbsp;</td>"
            StrContent = StrContent & "<td   style='  border-bottom: #CCCCCC 1px solid;width:360px' >&nbsp;&nbsp;" + objLeavedt.Rows(intCount)("LeaveTaken").ToString() + "&nbsp;&nbsp;</td>"
            StrContent = StrContent & "</tr>"
        Next
        StrContent = StrContent & "</table>"
        StrContent = StrContent & " </td>"
        StrContent = StrContent & " </tr>"
        StrContent = StrContent & "</table>"
        GenerateMailBodyContent = StrContent
    End Function
    ''' <summary>
    ''' Recomputes the per-type allowance and days taken for the current year, as PopulateDatagrid
    ''' does, and returns the underlying DataTable for GenerateMailBodyContent. It adds no
    ''' LeaveBalance column and binds nothing.
    ''' </summary>
    Private Function LoadEmployeeLeaveSummary() As DataTable
        Dim strEmployee As String
        strEmployee = "EmployeeId=" + CStr((CType(Session("LoginEmployee"), Employee).EmployeeId))

        Dim intCount As Integer
        Dim objLeaveType As New DataView
        Dim objLeaveDetailsView As DataView
        Dim objLeaveSummary As DataView
        Dim objLeaveSummaryView As DataView
        Dim objError As New ErrorObj
        ' The return value stays Nothing until the table is assigned at the end.
        LoadEmployeeLeaveSummary = Nothing
        LeaveTypeManagement.GetLeaveTypeDetails(objLeaveType, objError)

        objLeaveType.Table.Columns.Add("ActualLeaves")
        objLeaveType.Table.Columns.Add("Year")
        objLeaveType.Table.Columns.Add("LeaveTaken")


        objLeaveDetailsView = New DataView

        EmployeeLeaveManagement.GetEmployeeLeaveSummary(CType(Session("LoginEmployee"), Employee).EmployeeId, CStr(Now.Year), objLeaveDetailsView, objError, "")

        If objLeaveDetailsView.Count > 0 Then
            For intCount = 0 To objLeaveType.Count - 1
                Dim intLeaveCount As Integer = 0
                Do Until objLeaveDetailsView.Count = intLeaveCount
                    If objLeaveType(intCount).Item("LeaveTypeId") = objLeaveDetailsView(intLeaveCount).Item("LeaveTypeId") Then
                        objLeaveType(intCount).Item("ActualLeaves") = objLeaveDetailsView(intLeaveCount).Item("AllowedLeaves")
                        objLeaveType(intCount).Item("Year") = CStr(Now.Year)
                        Exit Do
                    End If
                    intLeaveCount = intLeaveCount + 1
                Loop
                If objLeaveDetailsView.Count = intLeaveCount Then
                    ' Uses the same gender rule as PopulateDatagrid, reading Gender directly from
                    ' the session employee: YearlyLimit when the type's Gender matches or is
                    ' "All", otherwise 0.
                    If CType(Session("LoginEmployee"), Employee).Gender = objLeaveType(intCount).Item("Gender") Or objLeaveType(intCount).Item("Gender") = "All" Then

                        objLeaveType(intCount).Item("ActualLeaves") = objLeaveType(intCount).Item("YearlyLimit")
                        objLeaveType(intCount).Item("Year") = CStr(Now.Year)
                    Else
                        objLeaveType(intCount).Item("ActualLeaves") = 0
                        objLeaveType(intCount).Item("Year") = CStr(Now.Year)
                    End If
                End If
            Next
        Else

            For intCount = 0 To objLeaveType.Count - 1

                If CType(Session("LoginEmployee"), Employee).Gender = objLeaveType(intCount).Item("Gender") Or objLeaveType(intCount).Item("Gender") = "All" Then

                    objLeaveType(intCount).Item("ActualLeaves") = objLeaveType(intCount).Item("YearlyLimit")
                    objLeaveType(intCount).Item("Year") = CStr(Now.Year)
                Else
                    objLeaveType(intCount).Item("ActualLeaves") = 0
                    objLeaveType(intCount).Item("Year") = CStr(Now.Year)
                End If
            Next
        End If

        objLeaveSummaryView = New DataView

        EmployeeLeaveManagement.GetLeaveSummary(CType(Session("LoginEmployee"), Employee).EmployeeId, CStr(Now.Year), objLeaveSummaryView, objError)

        intCount = 0

        If objLeaveSummaryView.Count > 0 Then

            ' Each leave type sums its matching entries with the same weights: HalfDay 1/2,
            ' QuarterDay 1/4, 3/4Day 0.75 and others whole days. For example, a FullDay entry from
            ' the 1st to the 5th adds 5.
            Do Until objLeaveType.Count = intCount
                Dim intInnerCount As Integer = 0
                Dim dbAllLeaves As Double = 0
                Do Until objLeaveSummaryView.Count = intInnerCount
                    If objLeaveType(intCount).Item("LeaveTypeId") = objLeaveSummaryView(intInnerCount).Item("LeaveTypeId") Then
                        If objLeaveSummaryView(intInnerCount).Item("LeaveStatus") = "HalfDay" Then
                            dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intInnerCount).Item("FromDate"), objLeaveSummaryView(intInnerCount).Item("ToDate"))) + 1) / 2
                        ElseIf objLeaveSummaryView(intInnerCount).Item("LeaveStatus") = "QuarterDay" Then
                            dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intInnerCount).Item("FromDate"), objLeaveSummaryView(intInnerCount).Item("ToDate"))) + 1) / 4
                        ElseIf objLeaveSummaryView(intInnerCount).Item("LeaveStatus") = "3/4Day" Then
                            dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intInnerCount).Item("FromDate"), objLeaveSummaryView(intInnerCount).Item("ToDate"))) + 1) * 0.75
                        Else

                            dbAllLeaves = dbAllLeaves + (Math.Abs(DateDiff(DateInterval.Day, objLeaveSummaryView(intInnerCount).Item("FromDate"), objLeaveSummaryView(intInnerCount).Item("ToDate"))) + 1)
                        End If
                    End If
                    intInnerCount = intInnerCount + 1
                Loop

                objLeaveType(intCount).Item("LeaveTaken") = dbAllLeaves
                intCount = intCount + 1
            Loop
        Else
            Do Until objLeaveType.Count = intCount
                objLeaveType(intCount).Item("LeaveTaken") = 0
                intCount = intCount + 1
            Loop
        End If
        ' Returns the table behind the view, so its rows carry the ActualLeaves, Year and
        ' LeaveTaken values filled in above.
        LoadEmployeeLeaveSummary = objLeaveType.Table

    End Function

End Class
