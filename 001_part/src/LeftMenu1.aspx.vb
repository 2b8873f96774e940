#Region "Include DLLs"

Imports System
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web.Security
Imports OboutInc.SlideMenu
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Admin

#End Region


Partial Public Class LeftMenu1
    Inherits OboutInc.oboutAJAXPage

    ''' <summary>
    ''' The menu is filled only on the first request, not on postbacks.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not IsPostBack Then

            ' AndAlso keeps the cast from running when no one is logged in, so only a logged-in
            ' employee with at least one entry in EmployeeDepartmentList gets the department menu,
            ' and anyone else gets an empty menu.
            If Session("LoginEmployee") IsNot Nothing AndAlso CType(Session("LoginEmployee"), Employee).EmployeeDepartmentList.Count > 0 Then

                ' Each child's label is raw HTML with an icon image, and its click script passes a
                ' site-relative page path to LoadMainPageWithQueryString.
                outlook.AddParent("Parent1", "Department Entries")
                outlook.AddChild("id1", "<img src='styles/tree2/icons/c_c.gif' class='SMChildImage'>Attendance Records", "", "LoadMainPageWithQueryString('DepartmentEntries/AttendanceRecords.aspx')")
                outlook.AddChild("id2", "<img src='styles/tree2/icons/leave.gif' class='SMChildImage'>Leave Records", "", "LoadMainPageWithQueryString('DepartmentEntries/LeaveRecords.aspx')")
                outlook.AddChild("id3", "<img src='styles/tree2/icons/leave.gif' class='SMChildImage'>Employee Leaves", "", "LoadMainPageWithQueryString('DepartmentEntries/EmployeeLeaves.aspx')")
                outlook.AddChild("id4", "<img src='styles/tree2/icons/b_f.gif' class='SMChildImage'>OD Records", "", "LoadMainPageWithQueryString('DepartmentEntries/OutDoorEntries.aspx')")
                outlook.AddChild("id5", "<img src='styles/tree2/icons/b_h.gif' class='SMChildImage'>Employee Shift", "", "LoadMainPageWithQueryString('DepartmentEntries/ShiftCalendarShedular.aspx')")
                outlook.AddChild("id6", "<img src='styles/tree2/icons/logs.gif' class='SMChildImage'>Punch Records", "", "LoadMainPageWithQueryString('DepartmentEntries/PunchRecords.aspx')")
                ' Session("MasterSettings") is cast without a null check, so it must be set
                ' whenever a department head reaches this page, and the OT register entry is added
                ' only when IsAllowOTUpdateToDepartmentHead is true.
                If CType(Session("MasterSettings"), MasterSettings).IsAllowOTUpdateToDepartmentHead Then
                    outlook.AddChild("id8", "<img src='styles/tree2/icons/leave.gif' class='SMChildImage'>Employee OT Register", "", "LoadMainPageWithQueryString('DepartmentEntries/EmployeeOTRegister.aspx')")
                End If
                ' The payslip page receives IsEmpLogin=false, which separates this department menu
                ' entry from the employee's own payslip access.
                outlook.AddChild("id7", "<img src='styles/tree2/icons/logs.gif' class='SMChildImage'>Generate Payslip", "", "LoadMainPageWithQueryString('EmployeePaySlip.aspx?IsEmpLogin=false')")

            End If

        End If

    End Sub

End Class
