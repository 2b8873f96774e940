' Lets a logged-in user list the employees of their own departments in a grid and save one
' employee's personal details (parents, nominees, addresses, birth date, contact, remarks).
' Page_Load checks that the session token matches the cookie, then fills the birth-date dropdowns
' and binds the grid on the first request only. The grid's insert event writes the form fields
' back through EmployeeManagement. The department list of the session's Employee is shared state:
' GetFilterExpression turns it into a filter used both to fill the grid and, through
' IsEmployeeInDepartments, to reject updates for employees outside those departments.
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports System.Web.UI
Imports eTimeTrackLiteLibrary.Utilities

Partial Class EmployeesProfile
    Inherits System.Web.UI.Page


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The session value and the cookie must both be present and equal; any other case sends
        ' the user to the logout page.
        If (Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing) Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginEmployee") Is Nothing Then
            ' Script sets the parent window's location, so when the page runs inside a frame the
            ' whole window goes to Default.aspx, not only the frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='./Default.aspx'</script>")
        Else


            Dim obj As Employee = CType(Session("LoginEmployee"), Employee)
            ' With no departments the filter would be only " EmployeeId>0 ", matching every
            ' employee, so such users are sent to EmployeeOtherDetails.aspx instead.
            If obj.EmployeeDepartmentList.Count = 0 Then
                Response.Redirect("EmployeeOtherDetails.aspx")
            End If
            If Not Page.IsPostBack Then
                LoadValueInDOJandDORAndDOC()
                PopulateDatagrid()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Every outcome, success included, goes back to the grid through the record's "Error" field;
    ''' the employee id is read from the hidden field, not from the grid record.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim objEmployee As New Employee
        Dim objError As New ErrorObj()
        Dim dob As String
        objEmployee.EmployeeId = CInt(Hdn_EmployeeId.Value)
        ' Applies the same department filter as the grid, so an id outside the user's departments
        ' is rejected before any form field is read.
        If Not IsEmployeeInDepartments(objEmployee.EmployeeId) Then
            e.Record("Error") = "'Please select a valid employee'"
            Exit Sub
        End If
        objEmployee.FatherName = txt_fatherName.Text

        objEmployee.MotherName = txt_MotherName.Text
        objEmployee.Nomenee1 = txt_nominee1.Text
        objEmployee.Nomenee2 = txt_nominee2.Text
        objEmployee.PermanentAddress = txt_PermanentAddress.Text
        objEmployee.PlaceOfBirth = txt_placeofBirth.Text
        objEmployee.ResidentialAddress = txt_ResidentailAddress.Text
        objEmployee.BloodGroup = txt_BloodGroup.Text
        dob = ""
        ' Builds the date as year-month-day, e.g. "1990-5-7", and validates it before CDate
        ' converts it, so a bad date returns a message and nothing is saved.
        dob = drp_DOBYear.Value + "-" + drp_DOBMonth.Value + "-" + drp_DOBDay.Value
        If CommonFunctions.ValidateTime(dob) = False Then
            e.Record("Error") = "'Please enter valid Date of birth'"
            Exit Sub
        End If
        objEmployee.DOB = CDate(drp_DOBYear.Value + "-" + drp_DOBMonth.Value + "-" + drp_DOBDay.Value)
        objEmployee.ContactNo = txt_ContactNo.Text
        objEmployee.Email = txt_EmailId.Text
        objEmployee.Remarks = txt_Remarks.Text
        EmployeeManagement.UpdateEmployeeotherDetailsById(objEmployee, objError)
        If objError.Message <> "" Then
            e.Record("Error") = objError.Message

        Else
            e.Record("Error") = "Employee Other Details Updated successfully."
        End If

    End Sub
    Private Sub PopulateDatagrid()
        Dim objError As New ErrorObj
        Dim dvEmployeeDetails As New DataView

        Dim strWhereClause As String = GetFilterExpression()
        EmployeeManagement.GetEmployeeDetailsWithFilterExperession(dvEmployeeDetails, CStr(CType(Session("LoginEmployee"), Employee).CompanyId), True, strWhereClause, objError, " asc")
        ' On a lookup error the grid is not rebound and the message is shown in an alert.
        If objError.Message <> "" Then
            Page.ClientScript.RegisterStartupScript(Me.GetType(), "EmployeeDetailsError", "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(objError.Message) & "');", True)
            Exit Sub
        End If
        Dg_Employee.DataSource = dvEmployeeDetails
        Dg_Employee.DataBind()


    End Sub
    ''' <summary>
    ''' Example: departments 3 and 7 give " DepartmentId in(3,7) and  EmployeeId&gt;0 "; an empty
    ''' list gives just " EmployeeId&gt;0 ".
    ''' </summary>
    Public Function GetFilterExpression() As String

        Dim strWhereClause As String = ""
        Dim arDept As New ArrayList
        arDept = CType(Session("LoginEmployee"), Employee).EmployeeDepartmentList
        If CType(Session("LoginEmployee"), Employee).EmployeeDepartmentList.Count > 0 Then
            strWhereClause = " DepartmentId in("
            For Each dept As Integer In arDept
                strWhereClause += dept.ToString() & ","

            Next
            ' Cuts the trailing comma after the last id, then closes the list and appends "and"
            ' for the id condition.
            strWhereClause = strWhereClause.Remove(strWhereClause.LastIndexOf(",")) & ") and "

        End If
        strWhereClause &= " EmployeeId>0 "
        Return strWhereClause
    End Function

    Private Function IsEmployeeInDepartments(ByVal employeeId As Integer) As Boolean
        Dim objError As New ErrorObj
        Dim dvEmployee As New DataView
        ' Adds an exact id match to the department filter; the result is true only when the lookup
        ' reports no error and returns at least one row.
        Dim strWhereClause As String = GetFilterExpression() & " and EmployeeId=" & employeeId.ToString()
        EmployeeManagement.GetEmployeeDetailsWithFilterExperession(dvEmployee, CStr(CType(Session("LoginEmployee"), Employee).CompanyId), True, strWhereClause, objError, " asc")
        Return objError.Message = "" AndAlso dvEmployee.Count > 0
    End Function

    Public Sub LoadValueInDOJandDORAndDOC()
        ' Fills the year, month and day dropdowns that InsertRecord later reads to build the birth
        ' date.
        CommonFunctions.LoadCalender(drp_DOBYear, drp_DOBMonth, drp_DOBDay)

    End Sub
    ''' <summary>
    ''' Rebinds the grid from a fresh lookup using the same department filter.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub

End Class
