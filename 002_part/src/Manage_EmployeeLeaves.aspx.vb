' Shows the signed-in employee's leave entitlement, days taken and balance for each leave type in
' the year picked from a dropdown. Page_Load compares the session auth token with the cookie and
' sends the user to LogOut.aspx if either is missing or they differ. On the first load it fills
' the year list and the name label, then builds the grid. PopulateDatagrid finds each type's
' allowance from the employee's yearly summary or from the type's yearly limit. It then adds up
' the days taken from leave records, weighted by leave status, and binds allowance minus taken as
' the balance. Changing the year or calling RebindGrid rebuilds the grid.
#Region "Using"

Imports Obout.Grid

Imports System.Data

Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Data.Transaction
Imports eTimeTrackLiteLibrary.Manage

#End Region

Partial Class Manage_EmployeeLeaves
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared fields, so one copy exists per application domain and not per page; they are
    ''' refreshed from the session on each first (non-postback) load.
    ''' </summary>
    Public Shared EmployeeId As Integer
    Public Shared EmployeeCode As String
    Public Shared EmployeeName As String
    Public Shared Gender As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Added for Cross verification of Cookie and Session Value

        If ((Not Session("AuthToken") Is Nothing) AndAlso (Not Request.Cookies("AuthToken") Is Nothing)) Then
            ' String.Equals is an exact, case-sensitive comparison, so any difference between
            ' session and cookie token ends the session.
            If (Not Session("AuthToken").ToString().Equals((Request.Cookies("AuthToken").Value.ToString()))) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        '---------------------------------------------
        If (Session("LoginEmployee") Is Nothing) Then
            ' Uses a client script rather than a server redirect, so it is the parent window that
            ' is moved to Default.aspx.
            Response.Write("<script type='text/javascript'>window.parent.location.href='./Default.aspx'</script>")
        Else
            If (Not Page.IsPostBack) Then
                EmployeeId = DirectCast(Session("LoginEmployee"), Employee).EmployeeId
                EmployeeCode = DirectCast(Session("LoginEmployee"), Employee).EmployeeCode
                EmployeeName = DirectCast(Session("LoginEmployee"), Employee).EmployeeName
                Gender = DirectCast(Session("LoginEmployee"), Employee).Gender
                ' LoadYear must run before PopulateDatagrid, because the grid reads drp_Year's
                ' selection.
                LoadYear()
                lbl_EmpName.Text = DirectCast(Session("LoginEmployee"), Employee).EmployeeCode & ":" & DirectCast(Session("LoginEmployee"), Employee).EmployeeName
                PopulateDatagrid()
            End If
        End If
    End Sub

    Public Sub ShowMessage(ByVal Msg As String, ByVal Caption As String)
        If (Caption = "Error") Then
        Else
        End If

        Me.Focus()
    End Sub

    Public Sub InsertRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)

    End Sub

    ''' <summary>
    ''' Has an event-handler signature so it can be attached to a control event; it only rebuilds
    ''' the grid.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)

        PopulateDatagrid()

    End Sub

    ''' <summary>
    ''' Reads everything from the session employee and exits quietly if there is none.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim loginEmployee As Employee = DirectCast(Session("LoginEmployee"), Employee)
        If loginEmployee Is Nothing Then
            Exit Sub
        End If
        Dim currentEmployeeId As Integer = loginEmployee.EmployeeId
        Dim currentGender As String = loginEmployee.Gender
        Dim condition As String = "EmployeeId=" & currentEmployeeId
        Dim leaveType As New DataView
        Dim leaveTakenOfSelectedEmployee As DataView
        Dim employeeLeaveSummary As DataView

        Dim objError As New ErrorObj
        LeaveTypeManagement.GetLeaveTypeDetails(leaveType, objError)

        ''''' add a column ActaulLeaves for actual leavee and create new column
        leaveType.Table.Columns.Add("ActualLeaves")
        ' Columns.Add with only a name creates String columns, so the numbers stored below become
        ' text and are converted back with CDbl for the balance.
        leaveType.Table.Columns.Add("Year")
        leaveType.Table.Columns.Add("LeaveTaken")
        leaveType.Table.Columns.Add("LeaveBalance")

        employeeLeaveSummary = New DataView
        ' Returns the employee's per-type AllowedLeaves for the selected year, if any were
        ' assigned.
        EmployeeLeaveManagement.GetEmployeeLeaveSummary(currentEmployeeId, drp_Year.SelectedValue.ToString, employeeLeaveSummary, objError, "")

        If employeeLeaveSummary.Count > 0 Then

            ' For each leave type, searches the summary rows linearly and copies AllowedLeaves
            ' from the first row with the same LeaveTypeId.
            For typeIndex As Integer = 0 To leaveType.Count - 1 Step 1
                Dim LeavesCounter As Integer = 0
                While (employeeLeaveSummary.Count <> LeavesCounter)
                    If leaveType(typeIndex).Item("LeaveTypeId") = employeeLeaveSummary(LeavesCounter).Item("LeaveTypeId") Then
                        leaveType(typeIndex).Item("ActualLeaves") = employeeLeaveSummary(LeavesCounter).Item("AllowedLeaves")
                        leaveType(typeIndex).Item("Year") = drp_Year.Text.ToString
                        Exit While
                    End If
                    LeavesCounter += 1
                End While
                ' The counter reaching Count means no summary row matched. The type then falls
                ' back to YearlyLimit if its Gender equals the employee's or is "All", otherwise
                ' to 0. Example: a "Male" type for a female employee gets 0.
                If employeeLeaveSummary.Count = LeavesCounter Then
                    If (currentGender = leaveType(typeIndex).Item("Gender")) Or leaveType(typeIndex).Item("Gender") = "All" Then
                        leaveType(typeIndex).Item("ActualLeaves") = leaveType(typeIndex).Item("YearlyLimit")
                        leaveType(typeIndex).Item("Year") = drp_Year.Text.ToString
                    Else
                        leaveType(typeIndex).Item("ActualLeaves") = 0
                        leaveType(typeIndex).Item("Year") = drp_Year.Text.ToString
                    End If
                End If
            Next
        Else
            ' With no summary rows at all, every type uses the same gender fallback.
            For typeIndex As Integer = 0 To leaveType.Count - 1 Step 1
                If (currentGender = leaveType(typeIndex).Item("Gender")) Or leaveType(typeIndex).Item("Gender") = "All" Then
                    leaveType(typeIndex).Item("ActualLeaves") = leaveType(typeIndex).Item("YearlyLimit")
                    leaveType(typeIndex).Item("Year") = drp_Year.Text.ToString
                Else
                    leaveType(typeIndex).Item("ActualLeaves") = 0
                    leaveType(typeIndex).Item("Year") = drp_Year.Text.ToString
                End If
            Next

        End If
        leaveTakenOfSelectedEmployee = New DataView
        EmployeeLeaveManagement.GetLeaveSummary(currentEmployeeId, drp_Year.Text.ToString, leaveTakenOfSelectedEmployee, objError)
        Dim counter As Integer
        counter = 0
        If leaveTakenOfSelectedEmployee.Count > 0 Then
            ' For each leave type, sums the days over all matching leave records. Days are counted
            ' inclusively as |ToDate - FromDate| + 1, then weighted by status: HalfDay /2,
            ' QuarterDay /4, 3/4Day ×0.75, anything else ×1. Example: a HalfDay leave from the 3rd
            ' to the 5th adds (2 + 1) / 2 = 1.5.
            While leaveType.Count <> counter
                Dim leaveTakencounter As Integer = 0
                Dim countAllLeavesForAParticularLeaveType As Double = 0
                While leaveTakenOfSelectedEmployee.Count <> leaveTakencounter
                    If leaveType(counter).Item("LeaveTypeId") = leaveTakenOfSelectedEmployee(leaveTakencounter).Item("LeaveTypeId") Then
                        If leaveTakenOfSelectedEmployee(leaveTakencounter).Item("LeaveStatus") = "HalfDay" Then
                            countAllLeavesForAParticularLeaveType += (Math.Abs(DateDiff(DateInterval.Day, leaveTakenOfSelectedEmployee(leaveTakencounter).Item("FromDate"), leaveTakenOfSelectedEmployee(leaveTakencounter).Item("ToDate"))) + 1) / 2
                        ElseIf leaveTakenOfSelectedEmployee(leaveTakencounter).Item("LeaveStatus") = "QuarterDay" Then
                            countAllLeavesForAParticularLeaveType += (Math.Abs(DateDiff(DateInterval.Day, leaveTakenOfSelectedEmployee(leaveTakencounter).Item("FromDate"), leaveTakenOfSelectedEmployee(leaveTakencounter).Item("ToDate"))) + 1) / 4
                        ElseIf leaveTakenOfSelectedEmployee(leaveTakencounter).Item("LeaveStatus") = "3/4Day" Then
                            countAllLeavesForAParticularLeaveType += (Math.Abs(DateDiff(DateInterval.Day, leaveTakenOfSelectedEmployee(leaveTakencounter).Item("FromDate"), leaveTakenOfSelectedEmployee(leaveTakencounter).Item("ToDate"))) + 1) * 0.75
                        Else
                            countAllLeavesForAParticularLeaveType += Math.Abs(DateDiff(DateInterval.Day, leaveTakenOfSelectedEmployee(leaveTakencounter).Item("FromDate"), leaveTakenOfSelectedEmployee(leaveTakencounter).Item("ToDate"))) + 1
                        End If
                    End If
                    leaveTakencounter += 1
                End While
                ' A Double is stored into a String column, so 1.5 is kept as text.
                leaveType(counter).Item("LeaveTaken") = countAllLeavesForAParticularLeaveType
                counter += 1
            End While
        Else
            ' With no leave records, every type shows 0 taken.
            While leaveType.Count <> counter
                leaveType(counter).Item("LeaveTaken") = 0
                counter += 1
            End While
        End If

        For i = 0 To leaveType.Count - 1
            ' Example: ActualLeaves 12 and LeaveTaken 1.5 give "10.5"; taking more than allowed
            ' gives a negative balance.
            leaveType(i).Item("LeaveBalance") = CStr((CDbl(leaveType(i).Item("ActualLeaves")) - CDbl(leaveType(i).Item("LeaveTaken"))))
        Next
        ' The grid is bound only when no error message was set; otherwise it is not rebound.
        If objError.Message <> "" Then
        Else

            Dg_EmployeeLeaves.DataSource = leaveType
            Me.Dg_EmployeeLeaves.DataBind()

        End If
    End Sub

    Protected Sub drp_Year_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_Year.SelectedIndexChanged
        PopulateDatagrid()
    End Sub

    Public Sub LoadYear()
        CommonFunctions.LoadYearsDropDown(drp_Year)
    End Sub
End Class
