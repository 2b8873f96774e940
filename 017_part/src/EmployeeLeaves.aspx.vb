' Shows, for one employee and one year, each leave type's entitlement, days taken and remaining
' balance in a grid. Page_Load first requires the session and cookie auth tokens to match, then on
' the first request fills the employee and year dropdowns and builds the grid. The year and
' employee change handlers and RebindGrid all rebuild the grid through PopulateDatagrid.
' PopulateDatagrid reads the selected values of both dropdowns, so they must be bound before it
' runs.
#Region "NameSpaces"

Imports System.Data
Imports log4net
Imports eTimeTrackLiteLibrary
Imports System.Data.SqlClient
Imports System.Drawing
Imports iTextSharp.text
Imports iTextSharp.text.pdf

#End Region

Partial Class Manage_EmployeeLeaves
    Inherits System.Web.UI.Page


#Region "Global Memebers"

    Public Shared EmployeeId As Integer
    Public Shared EmployeeCode As String
    Public Shared EmployeeName As String
    Public Shared Gender As String

#End Region

    ''' <summary>
    ''' Both tokens must exist and be equal, or the user is sent to LogOut. Response.Redirect(url)
    ''' ends the response, so a mismatched request goes no further.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Check Session Active or not
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not (Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' With no logged-in employee, a script navigates the parent window, not just this page, to
        ' Default.aspx.
        If Session("LoginEmployee") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='./Default.aspx'</script>")
        Else

            ' Only on the first request. On postback the dropdowns keep their selections, and the
            ' change handlers rebuild the grid. LoadYear must come before PopulateDatagrid, which
            ' reads drp_Year.
            If Not Page.IsPostBack Then

                LoadEmployees()
                LoadYear()

                PopulateDatagrid()

            End If
        End If


    End Sub


    ''' <summary>
    ''' Binds both dropdowns to the same view of the company's employees, restricted by
    ''' GetFilterExpression and sorted " asc". On error the encoded message goes to the label and
    ''' both lists stay empty.
    ''' </summary>
    Private Sub LoadEmployees()
        Dim errObj As New Data.Common.ErrorObj
        Dim dv As New DataView
        Dim strFilter As String = GetFilterExpression()
        Manage.EmployeeManagement.GetEmployeeDetailsWithFilterExperession(dv, CType(Session("LoginEmployee"), Data.Master.Employee).CompanyId, True, strFilter, errObj, " asc")
        If errObj.Message <> "" Then
            lbl_EmpName.Text = Server.HtmlEncode(errObj.Message)
        Else
            ' The column is renamed so that DataValueField "EmployeeId" finds it. ddlEmployee
            ' carries ids and ddl_EmployeeCode carries codes, both under the same names.
            dv.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
            ddlEmployee.DataSource = dv
            ddlEmployee.DataTextField = "EmployeeName"
            ddlEmployee.DataValueField = "EmployeeId"
            ddlEmployee.DataBind()
            ddl_EmployeeCode.DataSource = dv
            ddl_EmployeeCode.DataTextField = "EmployeeName"
            ddl_EmployeeCode.DataValueField = "EmployeeCode"
            ddl_EmployeeCode.DataBind()

            ' After DataBind the first employee is selected; an empty list leaves SelectedValue
            ' empty, so the lookup is skipped.
            If ddlEmployee.Items.Count > 0 Then
                Dim employee As New Data.Master.Employee
                employee.EmployeeId = CInt(ddlEmployee.SelectedValue.ToString())
                Dim eobj As New Data.Common.ErrorObj
                ' Only needed to fill EmployeeCode for the label; eobj is not checked.
                Manage.EmployeeManagement.GetEmployeeotherDetailsById(employee, eobj)
                lbl_EmpName.Text = employee.EmployeeCode & ":" & ddlEmployee.SelectedItem.Text
            End If

        End If


    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter. For departments 3 and 7 and login id 12 it gives " DepartmentId
    ''' in(3,7) and EmployeeId&lt;&gt;12 and   EmployeeId&gt;0 ". With no departments it gives
    ''' "EmployeeId=12 and   EmployeeId&gt;0 ", so users see only themselves.
    ''' </summary>
    Public Function GetFilterExpression() As String
        Dim strFilter As String = ""
        Dim DepArr As New ArrayList
        Dim DepId As Integer
        DepArr = New ArrayList
        DepArr = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeDepartmentList


        If CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeDepartmentList.Count > 0 Then
            strFilter = " DepartmentId in("
            For Each DepId In DepArr
                strFilter = strFilter & DepId & ","
            Next
            ' Cuts the comma after the last department id before closing the list.
            strFilter = strFilter.Remove(strFilter.LastIndexOf(",")) & ") and EmployeeId<>" & CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeId & " and "
        Else
            strFilter = "EmployeeId=" & CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeId & " and "
        End If

        strFilter = strFilter & "  EmployeeId>0 "

        GetFilterExpression = strFilter
    End Function

    Public Sub ShowMessage(ByVal Msg As String, ByVal Caption As String)
        If Caption = "Error" Then
        Else
        End If
        Me.Focus()
    End Sub


    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

    End Sub
    ''' <summary>
    ''' Rebuilds the grid from the current dropdown selections; its signature matches a standard
    ''' event handler.
    ''' </summary>
    Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)

        PopulateDatagrid()

    End Sub
    Private Sub PopulateDatagrid()

        ' With no employees in the list there is nothing to select, and the grid is left as it
        ' was.
        If ddlEmployee.Items.Count = 0 Then
            Return
        End If

        Dim employee As New Data.Master.Employee
        employee.EmployeeId = CInt(ddlEmployee.SelectedValue.ToString())
        Dim eobj As New Data.Common.ErrorObj
        ' Loads the code and gender of the selected employee. Gender decides the default
        ' entitlement below.
        Manage.EmployeeManagement.GetEmployeeotherDetailsById(employee, eobj)
        Dim selectedEmployeeId As Integer = employee.EmployeeId
        Dim selectedEmployeeCode As String = employee.EmployeeCode
        Dim selectedEmployeeName As String = ddlEmployee.SelectedItem.Text
        Dim selectedGender As String = employee.Gender


        lbl_EmpName.Text = selectedEmployeeCode & ":" & selectedEmployeeName


        hdn_EmployeeCode.Value = selectedEmployeeCode
        hdn_EmployeeName.Value = selectedEmployeeName

        Dim strFilter As String = "EmployeeId=" & selectedEmployeeId

        Dim LeaveTypedv As New DataView
        Dim eobj1 As New Data.Common.ErrorObj
        Manage.LeaveTypeManagement.GetLeaveTypeDetails(LeaveTypedv, eobj1)
        ' These columns are added without a type, so they hold strings; the balance step converts
        ' them with CDbl.
        LeaveTypedv.Table.Columns.Add("ActualLeaves")
        LeaveTypedv.Table.Columns.Add("Year")
        LeaveTypedv.Table.Columns.Add("LeaveTaken")
        LeaveTypedv.Table.Columns.Add("LeaveBalance")


        Dim dvAllowed As New DataView()
        ' Gives the allowed leaves per leave type for this employee and year, if any have been
        ' set.
        Manage.EmployeeLeaveManagement.GetEmployeeLeaveSummary(selectedEmployeeId, drp_Year.SelectedValue.ToString(), dvAllowed, eobj1, "")
        If dvAllowed.Count > 0 Then
            Dim TypeCount As Integer = 0
            ' For each leave type, the allowed rows are scanned linearly. The first row with the
            ' same LeaveTypeId supplies ActualLeaves, and the scan stops.
            While LeaveTypedv.Count <> TypeCount
                Dim leaveCount As Integer = 0
                While dvAllowed.Count <> leaveCount
                    If LeaveTypedv.Item(TypeCount)("LeaveTypeId") = dvAllowed.Item(leaveCount)("LeaveTypeId") Then
                        LeaveTypedv.Item(TypeCount)("ActualLeaves") = dvAllowed.Item(leaveCount)("AllowedLeaves")
                        LeaveTypedv.Item(TypeCount)("Year") = drp_Year.Text.ToString
                        Exit While
                    End If
                    leaveCount = leaveCount + 1
                End While

                ' The scan ran to the end, so there was no match. A type whose Gender equals the
                ' employee's or is "All" gets its YearlyLimit; any other gets 0. For example, a
                ' "Female" type with a limit of 90 gives a male employee 0.
                If dvAllowed.Count = leaveCount Then
                    If selectedGender = LeaveTypedv.Item(TypeCount)("Gender") Or LeaveTypedv.Item(TypeCount)("Gender") = "All" Then
                        LeaveTypedv.Item(TypeCount)("ActualLeaves") = LeaveTypedv.Item(TypeCount)("YearlyLimit")
                        LeaveTypedv.Item(TypeCount)("Year") = drp_Year.Text.ToString
                    Else
                        LeaveTypedv.Item(TypeCount)("ActualLeaves") = 0
                        LeaveTypedv.Item(TypeCount)("Year") = drp_Year.Text.ToString
                    End If

                End If

                TypeCount = TypeCount + 1
            End While

        Else

            ' No allowed rows at all, so the same gender fallback is applied to every leave type.
            Dim in1 As Integer = 0
            While LeaveTypedv.Count <> in1
                If selectedGender = LeaveTypedv.Item(in1)("Gender") Or LeaveTypedv.Item(in1)("Gender") = "All" Then
                    LeaveTypedv.Item(in1)("ActualLeaves") = LeaveTypedv.Item(in1)("YearlyLimit")
                    LeaveTypedv.Item(in1)("Year") = drp_Year.Text.ToString
                Else
                    LeaveTypedv.Item(in1)("ActualLeaves") = 0
                    LeaveTypedv.Item(in1)("Year") = drp_Year.Text.ToString
                End If
                in1 = in1 + 1
            End While
        End If


        ' Each leave record counts its inclusive day span, weighted by LeaveStatus. HalfDay counts
        ' /2, QuarterDay /4, 3/4Day ×0.75, and anything else counts full days. A HalfDay record
        ' from the 10th to the 12th adds (2+1)/2 = 1.5. Math.Abs makes reversed dates count the
        ' same.
        Dim dvLeaves As New DataView()
        Manage.EmployeeLeaveManagement.GetLeaveSummary(selectedEmployeeId, drp_Year.Text.ToString(), dvLeaves, eobj1)
        Dim MainCount As Integer = 0
        If dvLeaves.Count > 0 Then
            While LeaveTypedv.Count <> MainCount
                Dim counti As Integer = 0
                Dim TotalLeaves As Double = 0
                While dvLeaves.Count <> counti
                    If LeaveTypedv.Item(MainCount)("LeaveTypeId") = dvLeaves.Item(counti)("LeaveTypeId") Then
                        If dvLeaves.Item(counti)("LeaveStatus") = "HalfDay" Then
                            TotalLeaves = TotalLeaves + (Math.Abs(DateDiff(DateInterval.Day, CDate(dvLeaves.Item(counti)("FromDate")), CDate(dvLeaves.Item(counti)("ToDate")))) + 1) / 2
                        ElseIf dvLeaves.Item(counti)("LeaveStatus") = "QuarterDay" Then
                            TotalLeaves = TotalLeaves + (Math.Abs(DateDiff(DateInterval.Day, CDate(dvLeaves.Item(counti)("FromDate")), CDate(dvLeaves.Item(counti)("ToDate")))) + 1) / 4
                        ElseIf dvLeaves.Item(counti)("LeaveStatus") = "3/4Day" Then
                            TotalLeaves = TotalLeaves + (Math.Abs(DateDiff(DateInterval.Day, CDate(dvLeaves.Item(counti)("FromDate")), CDate(dvLeaves.Item(counti)("ToDate")))) + 1) * 0.75
                        Else
                            TotalLeaves = TotalLeaves + (Math.Abs(DateDiff(DateInterval.Day, CDate(dvLeaves.Item(counti)("FromDate")), CDate(dvLeaves.Item(counti)("ToDate")))) + 1)
                        End If
                    End If
                    counti = counti + 1
                End While
                LeaveTypedv.Item(MainCount)("LeaveTaken") = TotalLeaves
                MainCount = MainCount + 1
            End While
        Else
            ' No leave records, so every type has taken 0.
            While LeaveTypedv.Count <> MainCount
                LeaveTypedv.Item(MainCount)("LeaveTaken") = 0
                MainCount = MainCount + 1
            End While
        End If

        Dim i As Integer
        i = 0
        ' The balance is entitlement minus taken, stored as a string. For example, 12 − 1.5 gives
        ' "10.5"; it goes negative if more was taken than allowed.
        While LeaveTypedv.Count <> i
            LeaveTypedv.Item(i)("LeaveBalance") = CStr((CDbl(LeaveTypedv.Item(i)("ActualLeaves")) - CDbl(LeaveTypedv.Item(i)("LeaveTaken"))))

            i = i + 1
        End While
        ' eobj1 is passed to all three lookups. If it carries a message afterwards, the grid is
        ' cleared and the message is shown.
        If eobj1.Message <> "" Then
            lbl_EmpName.Text = lbl_EmpName.Text & " " & Server.HtmlEncode(eobj1.Message)
            ' Clone copies only the schema, so the grid shows its columns with no rows.
            Dg_EmployeeLeaves.DataSource = LeaveTypedv.Table.Clone().DefaultView
            Dg_EmployeeLeaves.DataBind()
        Else

            Dg_EmployeeLeaves.DataSource = LeaveTypedv
            Dg_EmployeeLeaves.DataBind()


        End If




    End Sub

    ''' <summary>
    ''' A new year changes both the entitlements and the leave records, so the grid is rebuilt.
    ''' </summary>
    Protected Sub drp_Year_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_Year.SelectedIndexChanged
        PopulateDatagrid()
    End Sub


    ''' <summary>
    ''' Fills drp_Year through the shared library helper; the grid's year filter uses its selected
    ''' value.
    ''' </summary>
    Public Sub LoadYear()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadYearsDropDown(drp_Year)


    End Sub

    ''' <summary>
    ''' Rebuilds the grid and label for the newly selected employee.
    ''' </summary>
    Protected Sub ddlEmployee_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlEmployee.SelectedIndexChanged
        PopulateDatagrid()
    End Sub
End Class
