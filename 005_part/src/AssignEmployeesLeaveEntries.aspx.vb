' Lets a logged-in user record one leave entry for several employees at once. Each request first
' checks the referring page and compares the session auth token with the auth cookie, sending the
' user to logout on any mismatch. It then fills the date and leave-type dropdowns on first load
' and rebinds the employee grid on every load. Clicking assign builds a LeaveEntry from the date
' dropdowns, the day-portion radio list and the grid's selected rows, and passes it to
' LeaveEntryManagement.AddLeaveEntry. The page then reports errors or lists employees whose
' balance would go negative, with the save and rebind run under one shared lock.
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeETrackWebLite.ApplicationSession
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Obout.Grid
Imports System.Threading

Partial Class Manage_AssignEmployeesLeaveEntries
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared by every request for this page in the application domain, so only one save-and-rebind
    ''' runs at a time per process.
    ''' </summary>
    Private Shared [Lock] As New Object

    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        'check the referring page and the session
        If Not Request.FilePath.Contains("Default") Then
            Dim strPreviousPage As String = ""
            If Not (Request.UrlReferrer Is Nothing) Then
                ' Takes the last URL segment, so "/Manage/Leave.aspx" yields "Leave.aspx"; any
                ' non-empty value passes.
                strPreviousPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strPreviousPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If


        ' Both the session token and the cookie must exist and match exactly, otherwise the user
        ' is logged out.
        If (Session.Item("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing) Then
            If Not Session.Item("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        ' A one-argument Response.Redirect ends the response, so this point is reached only after
        ' the checks above pass.
        If (Session("LoginUser") Is Nothing) Then
            ' The script sets the parent window's location, so the whole framed page leaves rather
            ' than just this frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not Page.IsPostBack Then
                LoadValueInFromAndToDate()
                LoadLeaveType()
                hdn_LoginEmpName.Value = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
                txt_ApprovedBy.Text = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login

            End If
            ' Rebinding on every request, postbacks included, is what gives btn_AssignLeave_Click
            ' a populated SelectedRecords.
            PopulateDatagrid()
        End If


    End Sub

    Private Sub PopulateDatagrid()
        Dim objErrorObj As New ErrorObj
        Dim objdata As New DataView
        ' Restricts rows to the user's company list and invisible-access setting, with ids above
        ' zero, in ascending order.
        EmployeeManagement.GetEmployeeDetailsWithFilterExperession(objdata, CType(Session("LoginUser"), User).CompanyIdList, CType(Session("LoginUser"), User).AccessInvisible, " EmployeeId>0 ", objErrorObj, " asc")
        ' On any error message the grid is left unbound for this request.
        If (Not objErrorObj.Message = "") Then
            Exit Sub
        End If
        ' Renamed so that AssignLeave can read the key "EmployeeId" from each selected record.
        objdata.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
        Dg_Employees.DataSource = objdata
        Dg_Employees.DataBind()
    End Sub

    Private Sub LoadLeaveType()
        Dim objErrorObj As New ErrorObj
        Dim arrType As New ArrayList()
        LeaveTypeManagement.GetLeaveTypeNamesList(arrType, objErrorObj)
        If (Not objErrorObj.Message = "") Then
            Exit Sub
        End If
        ' An empty list leaves the dropdown unbound.
        If arrType.Count > 0 Then
            drp_LeaveType.DataSource = arrType
            drp_LeaveType.DataValueField = "Id"
            drp_LeaveType.DataTextField = "Name"
            drp_LeaveType.DataBind()
        End If
    End Sub

    Public Sub AssignLeave()
        Dim objErrorObj As New ErrorObj
        Dim objHolidayList As New LeaveEntry
        objHolidayList.LeaveTypeId = drp_LeaveType.Value
        Dim FromDate As String = ""
        Dim ToDate As String = ""

        ' Joins the year, month and day values with hyphens, for example "Y-M-D".
        FromDate = drp_FromYear.Value + "-" + drp_Frommonth.Value + "-" + drp_Fromday.Value
        ToDate = drp_ToYear.Value + "-" + drp_Tomonth.Value + "-" + drp_Today.Value

        ' Both dates are validated before anything is saved; the first failure sets the message
        ' and stops.
        If Not CommonFunctions.ValidateTime(FromDate) Then
            lbl_Message.Text = "Please enter valid from date"
            Return
        End If
        If Not CommonFunctions.ValidateTime(ToDate) Then
            lbl_Message.Text = "Please enter valid to date"
            Return
        End If

        objHolidayList.FromDate = FromDate
        objHolidayList.ToDate = ToDate

        objHolidayList.Remarks = Trim(txt_Remarks.Text)
        ' In VB, CInt of a Boolean gives -1 for checked and 0 for unchecked.
        objHolidayList.IsApproved = CInt(chk_IsApproved.Checked)
        If chk_IsApproved.Checked Then
            objHolidayList.ApprovedBy = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        Else
            objHolidayList.ApprovedBy = ""
        End If
        ' The index mapping is 0 FullDay, 1 "3/4Day", 2 HalfDay and 3 QuarterDay. Partial-day
        ' choices replace ToDate with the from-date, so HalfDay from D1 to D5 is stored as D1 to
        ' D1. If no option is selected, LeaveStatus is left unset.
        If rbtn_LeaveDays.Items(0).Selected Then
            objHolidayList.LeaveStatus = "FullDay"

            objHolidayList.ToDate = drp_ToYear.Value + "-" + drp_Tomonth.Value + "-" + drp_Today.Value
        ElseIf rbtn_LeaveDays.Items(2).Selected Then
            objHolidayList.LeaveStatus = "HalfDay"

            objHolidayList.ToDate = drp_FromYear.Value + "-" + drp_Frommonth.Value + "-" + drp_Fromday.Value

        ElseIf rbtn_LeaveDays.Items(3).Selected Then
            objHolidayList.LeaveStatus = "QuarterDay"
            objHolidayList.ToDate = drp_FromYear.Value + "-" + drp_Frommonth.Value + "-" + drp_Fromday.Value
        ElseIf rbtn_LeaveDays.Items(1).Selected Then
            objHolidayList.LeaveStatus = "3/4Day"
            objHolidayList.ToDate = drp_FromYear.Value + "-" + drp_Frommonth.Value + "-" + drp_Fromday.Value
        End If
        Dim arrEmployeeId As New ArrayList()
        If (Not Dg_Employees.SelectedRecords Is Nothing) Then
            ' Each selected record is a Hashtable keyed by column name.
            For Each oRecord As Hashtable In Dg_Employees.SelectedRecords
                arrEmployeeId.Add(oRecord("EmployeeId"))
            Next
        End If

        If arrEmployeeId.Count = 0 Then
            lbl_Message.Text = "Please Select Atleast One Employee. "

            Return
        End If
        objHolidayList.EmployeeList = arrEmployeeId
        objHolidayList.LastModifiedBy = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        If objHolidayList.LeaveEntryId = 0 Then
            Dim _arrErrorLeaveEmp As New ArrayList
            ' Ids returned in _arrErrorLeaveEmp are reported below as employees whose leave
            ' balance goes negative.
            eTimeTrackLiteLibrary.Manage.LeaveEntryManagement.AddLeaveEntry(objHolidayList, _arrErrorLeaveEmp, objErrorObj, False)
            Dim _strErrorMsg As String = "Leave Entry Having Negative Balance for List of Employees:" + vbCrLf
            If (Not objErrorObj.Message = "") Then
                lbl_Message.Text = objErrorObj.Message
            ElseIf (_arrErrorLeaveEmp.Count > 0) Then

                ' Each id is looked up to append a "code : name" line to the text revealed by the
                ' Display Error link.
                For Each _intEmployeeId As Integer In _arrErrorLeaveEmp
                    objErrorObj = New ErrorObj()
                    Dim objEmployee As New Employee()
                    objEmployee.EmployeeId = _intEmployeeId

                    eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsById(objEmployee, objErrorObj)
                    _strErrorMsg = _strErrorMsg & vbCrLf & objEmployee.EmployeeCode & " : " & objEmployee.EmployeeName
                Next
                lnk_DisplayError.Enabled = True
                lbl_DisplayError.Text = _strErrorMsg
                lbl_Message.Text = "For some employees leave balance is excedding the given limit. You can see by click on Display Error"

            Else
                lnk_DisplayError.Enabled = False
                lbl_Message.ForeColor = Drawing.Color.Blue
                lbl_Message.Text = "LeaveEntry Added Successfully. "
            End If
        End If
        ' Clears the selection so the rebind that follows shows no rows checked.
        Dg_Employees.SelectedRecords = Nothing
    End Sub
    Protected Sub selectRecord(ByVal sender As Object, _
                                                         ByVal e As GridRecordEventArgs)


    End Sub
    Public Sub LoadValueInFromAndToDate()
        ' Year and month options come from LoadCalender; both day pickers then start at today's
        ' day number.
        CommonFunctions.LoadCalender(drp_FromYear, drp_Frommonth, drp_Fromday)
        CommonFunctions.LoadCalender(drp_ToYear, drp_Tomonth, drp_Today)
        drp_Fromday.Value = Now.Day
        drp_Today.Value = Now.Day
    End Sub

    Protected Sub btn_AssignLeave_Click(sender As Object, e As EventArgs) Handles btn_AssignLeave.Click
        ' The lock covers the save and the grid reload together.
        SyncLock [Lock]
            AssignLeave()
            PopulateDatagrid()
        End SyncLock
    End Sub
End Class
