' Shows, for a chosen year, one grid row per employee and one column per leave type, filled in one
' of three ways picked by a radio list: days taken, current balance or balance at the start of the
' year. Page_Load checks the referrer and the auth token, then on first load fills the year list
' and builds the grid. PopulateDatagrid loads employees, adds a zeroed column for each leave type,
' loads leave type details into a shared field, and hands the view to one loader. The radio, year
' and export handlers each rebuild the grid, and export then streams its rows as comma-separated
' text.
Imports System.Data
Imports eTimeTrackLiteLibrary

Public Class Manage_EmployeesLeaveSummary
    Inherits System.Web.UI.Page

    Protected WithEvents MyHeader As header
    Protected WithEvents rbtn_Leaves As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents btn_Export As System.Web.UI.WebControls.Button
    Protected WithEvents drp_year As System.Web.UI.WebControls.DropDownList
    Protected Column2 As Obout.Grid.Column
    Protected Column4 As Obout.Grid.Column
    Protected Column3 As Obout.Grid.Column
    Protected Column5 As Obout.Grid.Column
    Protected WithEvents tplEditBtn As Obout.Grid.GridTemplate
    Protected WithEvents Dg_LeaveSummary As Obout.Grid.Grid
    Protected WithEvents txt_ActualLeave As System.Web.UI.WebControls.TextBox
    Protected WithEvents Lbl_InvalidError As System.Web.UI.WebControls.Label
    Protected WithEvents Hdn_EmployeeId As System.Web.UI.WebControls.HiddenField
    Protected WithEvents Flyout_UpdateLeaveStartYear As OboutInc.Flyout2.Flyout
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    '''This variable is used for Showing List of leaves accroding to leavestatus
    Dim objLeaveTypeList As New ArrayList
    ''' <summary>
    ''' Set in PopulateDatagrid before either balance loader runs, since both loaders iterate it for
    ''' limits, ids and gender.
    ''' </summary>
    Dim objLeaveTypeListView As DataView
    Dim SelectcellsrowIndex As New ArrayList
    Dim SelectcellsColumnIndex As New ArrayList

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Outside pages whose path contains "Default", a request with no referrer leaves the
        ' segment empty and is sent to logout.
        If Not Request.FilePath.Contains("Default") Then
            Dim referrer As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                referrer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If referrer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token and cookie token must both exist and match, otherwise the user is
        ' logged out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        ElseIf Not IsPostBack Then
            LoadYear()
            PopulateDatagrid()
        End If
    End Sub
    Sub PopulateDatagrid()
        Dim objEmpList As New DataView
        Dim objError As New Data.Common.ErrorObj
        ' Employees are limited to the user's companies and visibility access, with positive ids,
        ' sorted ascending.
        Manage.EmployeeManagement.GetEmployeeDetailsWithFilterExperession(objEmpList, CType(Session("LoginUser"), Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), Data.Admin.User).AccessInvisible, " EmployeeId >0 ", objError, " asc")

        ' On failure the grid is left unbound.
        If Not objError.Message = "" Then
            Exit Sub
        End If

        'Showing Leave Short Description In Datagrid Columns
        Dim d As Integer = 0
        Dim j As Integer = 0

        Manage.LeaveTypeManagement.GetLeaveTypeNamesList(objLeaveTypeList, objError)
        ' For each leave type, every employee row starts at 0 so loaders can add to or subtract
        ' from it; e.g. 3 types and 10 employees add 3 columns and zero 30 cells.
        Do While (d <> objLeaveTypeList.Count)
            objEmpList.Table.Columns.Add(CType(objLeaveTypeList.Item(d), Data.Common.RecordList).Name)
            Dg_LeaveSummary.Columns.Add(New Obout.Grid.Column With {.DataField = CType(objLeaveTypeList.Item(d), Data.Common.RecordList).Name, .HeaderText = .DataField})
            j = 0
            Do While (objEmpList.Count <> j)
                objEmpList.Item(j).Item(objEmpList.Table.Columns.IndexOf(CType(objLeaveTypeList.Item(d), Data.Common.RecordList).Name)) = 0
                j = j + 1
            Loop
            d = d + 1
        Loop

        ' A fresh error object means only a failure of the details call stops the build here.
        objError = New Data.Common.ErrorObj
        Manage.LeaveTypeManagement.GetLeaveTypeDetails(objLeaveTypeListView, objError)
        If Not objError.Message = "" Then
            Exit Sub
        End If

        ' Only the first selected option runs; with none selected the leave columns stay at zero.
        If rbtn_Leaves.Items(0).Selected = True Then
            LoadLeavesTaken(objEmpList, " EmployeeId >0 ")
        ElseIf rbtn_Leaves.Items(1).Selected = True Then
            LoadLeaveCurrentBalance(objEmpList)
        ElseIf rbtn_Leaves.Items(2).Selected = True Then
            LoadLeaveBalanceAtStartYear(objEmpList)
        End If
        Dg_LeaveSummary.DataSource = objEmpList
        Dg_LeaveSummary.DataBind()
    End Sub

    ''' <summary>
    ''' This fucntion is used for loading the leaves taken for the company and year selected by the user
    ''' </summary>
    ''' <param name="objdataview">Represents data view containing employee data</param>
    ''' <param name="FilterExpression">Represents filter for employee Id</param>
    ''' <remarks></remarks>
    Private Sub LoadLeavesTaken(ByRef objDataView As DataView, ByVal FilterExpression As String)
        Dim i As Integer
        Dim j As Integer
        Dim ColumnIndex As Integer

        Dim objError As New Data.Common.ErrorObj
        Dim Rowindex As Integer = -1
        i = 0
        j = 0

        Dim objLeaveEntryListView As New DataView

        ' Entries come from the selected year and the user's companies and access.
        Manage.LeaveEntryManagement.GetLeaveSummary(drp_year.SelectedValue, objLeaveEntryListView, CType(Session("LoginUser"), Data.Admin.User).CompanyIdList, " EmployeeId >0 ", CType(Session("LoginUser"), Data.Admin.User).AccessInvisible, objError)

        If Not objError.Message = "" Then
            Exit Sub
        End If


        ' Each entry is matched to its employee row by a linear scan, then added to that row's
        ' column for the entry's leave type short name.
        Do While (objLeaveEntryListView.Count <> i)

            Dim EmployeeId As Integer = CType(objLeaveEntryListView.Item(i).Item("EmployeeId"), Integer)
            j = 0
            Do While (objDataView.Count <> j)
                If (EmployeeId = CType(objDataView.Item(j).Item("EmployeeId"), Integer)) Then
                    Rowindex = j
                    Exit Do
                End If
                j = j + 1
            Loop
            ColumnIndex = objDataView.Table.Columns.IndexOf(objLeaveEntryListView.Item(i).Item("LeaveTypeSName"))
            ' Days are counted inclusively: from the 3rd to the 5th gives DateDiff 2, plus 1, so 3
            ' days.
            Dim Days As Double = (DateDiff(DateInterval.Day, CType(objLeaveEntryListView.Item(i).Item("FromDate"), Date), CType(objLeaveEntryListView.Item(i).Item("ToDate"), Date)) + 1)

            ' Partial-day statuses scale the span: 3 days of HalfDay give 1.5, QuarterDay 0.75,
            ' 3/4Day 2.25; any other status counts whole days.
            If objLeaveEntryListView.Item(i).Item("LeaveStatus") = "HalfDay" Then
                Days = Days / 2
            ElseIf objLeaveEntryListView.Item(i).Item("LeaveStatus") = "QuarterDay" Then
                Days = Days / 4
            ElseIf objLeaveEntryListView.Item(i).Item("LeaveStatus") = "3/4Day" Then
                Days = Days * 0.75
            End If
            ' Adding rather than assigning lets several entries of one type accumulate in the same
            ' cell.
            objDataView.Item(Rowindex).Item(ColumnIndex) = CType(objDataView.Item(Rowindex).Item(ColumnIndex), Double) + Days
            i = i + 1
        Loop
    End Sub

    ''' <summary>
    ''' For each employee, fetches that employee's leave allocations for the selected year and
    ''' writes allowance minus the cell's current value into each leave type column.
    ''' </summary>
    Private Sub LoadLeaveCurrentBalance(ByRef objdataview As DataView)
        Dim i As Integer
        Dim j As Integer
        Dim objError As New Data.Common.ErrorObj

        For i = 0 To objdataview.Count - 1
            Dim Gender As String = objdataview.Item(i).Item("Gender")

            Dim objLeaveBalance As New DataView
            Manage.EmployeeLeaveManagement.GetEmployeeLeaveSummary(objdataview.Item(i).Item("EmployeeId"), drp_year.SelectedValue.ToString(), objLeaveBalance, objError, "")

            For j = 0 To objLeaveTypeListView.Count - 1
                Dim ColumnIndex As Integer = objdataview.Table.Columns.IndexOf(objLeaveTypeListView.Item(j)("LeaveTypeSName"))

                If objLeaveBalance.Count > 0 Then
                    Dim k As Integer
                    ' Looks for an allocation row with the same LeaveTypeId; the first match wins,
                    ' e.g. allowance 12 with cell 3 gives 9.
                    For k = 0 To objLeaveBalance.Count - 1
                        If objLeaveTypeListView.Item(j)("LeaveTypeId") = objLeaveBalance.Item(k).Item("LeaveTypeId") Then
                            objdataview.Item(i).Item(ColumnIndex) = CType(objLeaveBalance.Item(k)("AllowedLeaves"), Double) - CType(objdataview.Item(i).Item(ColumnIndex), Double)
                            Exit For
                        End If
                    Next
                    ' When the loop ends without Exit For, k equals Count, which marks that no
                    ' allocation matched, so the type's yearly limit is used instead.
                    If objLeaveBalance.Count = k Then
                        objdataview.Item(i).Item(ColumnIndex) = CType(objLeaveTypeListView.Item(j)("YearlyLimit"), Double) - CType(objdataview.Item(i).Item(ColumnIndex), Double)
                    End If
                Else
                    ' With no allocation rows at all, the yearly limit minus the cell is used.
                    objdataview.Item(i).Item(ColumnIndex) = CType(objLeaveTypeListView.Item(j)("YearlyLimit"), Double) - CType(objdataview.Item(i).Item(ColumnIndex), Double)
                    ' Only in this branch, a leave type whose gender is neither the employee's nor
                    ' "All" has its value negated; e.g. limit 10 with cell 0 becomes -10.
                    If Not (Gender = objLeaveTypeListView.Item(j)("Gender") Or objLeaveTypeListView.Item(j)("Gender") = "All") Then
                        objdataview.Item(i).Item(ColumnIndex) = 0 - CType(objdataview.Item(i).Item(ColumnIndex), Double)
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' This funtion load leave balance of company and year which is selected by user at the start of year
    ''' </summary>
    ''' <param name="objdataview">Represent dataview which conatins Leaves Summary data</param>
    ''' <remarks></remarks>
    Private Sub LoadLeaveBalanceAtStartYear(ByRef objdataview As DataView)
        Dim i As Integer
        Dim j As Integer
        Dim objError As New Data.Common.ErrorObj

        ' Same lookup as the current balance, but the allowance or yearly limit is assigned
        ' directly instead of having the cell subtracted from it.
        For i = 0 To objdataview.Count - 1
            Dim Gender As String = objdataview.Item(i).Item("Gender")

            Dim objLeaveBalance As New DataView
            Manage.EmployeeLeaveManagement.GetEmployeeLeaveSummary(objdataview.Item(i).Item("EmployeeId"), drp_year.SelectedValue.ToString(), objLeaveBalance, objError, "")

            For j = 0 To objLeaveTypeListView.Count - 1
                Dim ColumnIndex As Integer = objdataview.Table.Columns.IndexOf(objLeaveTypeListView.Item(j)("LeaveTypeSName"))

                If objLeaveBalance.Count > 0 Then
                    Dim k As Integer
                    For k = 0 To objLeaveBalance.Count - 1
                        If objLeaveTypeListView.Item(j)("LeaveTypeId") = objLeaveBalance.Item(k).Item("LeaveTypeId") Then
                            objdataview.Item(i).Item(ColumnIndex) = objLeaveBalance.Item(k)("AllowedLeaves")
                            Exit For
                        End If
                    Next
                    If objLeaveBalance.Count = k Then
                        objdataview.Item(i).Item(ColumnIndex) = objLeaveTypeListView.Item(j)("YearlyLimit")
                    End If
                Else
                    objdataview.Item(i).Item(ColumnIndex) = objLeaveTypeListView.Item(j)("YearlyLimit")
                    ' A gender mismatch on the yearly limit path shows 0, and is checked only when
                    ' the employee has no allocation rows.
                    If Not (Gender = objLeaveTypeListView.Item(j)("Gender") Or objLeaveTypeListView.Item(j)("Gender") = "All") Then
                        objdataview.Item(i).Item(ColumnIndex) = 0
                    End If
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' This funtion load  years in dropdown list
    ''' </summary>
    ''' <remarks></remarks>
    Sub LoadYear()
        Utilities.CommonFunctions.LoadYearsDropDown(drp_year)
    End Sub

    Protected Sub rbtn_Leaves_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtn_Leaves.SelectedIndexChanged
        ' The old source is cleared before rebuilding for the newly selected mode.
        Dg_LeaveSummary.DataSource = Nothing
        PopulateDatagrid()
    End Sub

    Protected Sub drp_year_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_year.SelectedIndexChanged
        PopulateDatagrid()
    End Sub
    Protected Sub btn_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Export.Click
        ' The grid is rebuilt first so the exported rows match the current year and mode.
        PopulateDatagrid()
        ExportToExcelSheet()
    End Sub

    Sub ExportToExcelSheet()

        Dim sw As String = ""

        Dim sTemp As String
        sTemp = ","

        Dim i As Integer
        Dim j As Integer = 0

        ' Column 0 is skipped in both the header and the data rows; each value is followed by a
        ' comma.
        For i = 1 To Dg_LeaveSummary.Columns.Count - 1

            sw = sw & Dg_LeaveSummary.Columns(i).HeaderText & sTemp
        Next
        ' The trailing comma is cut off before the line break; this needs at least one exported
        ' column, or LastIndexOf returns -1 and Remove fails.
        sw = sw.Remove(sw.LastIndexOf(",")) & vbCrLf
        If Not Dg_LeaveSummary.Rows Is Nothing Then
            Do While j < Dg_LeaveSummary.Rows.Count
                For i = 1 To Dg_LeaveSummary.Columns.Count - 1
                    ' Each grid row is read as a TableRow and its cell text copied as is, without
                    ' quoting, so commas inside values would split fields.
                    sw = sw & CType(Dg_LeaveSummary.Rows(j), System.Web.UI.WebControls.TableRow).Cells(i).Text & sTemp
                Next
                sw = sw.Remove(sw.LastIndexOf(",")) & vbCrLf
                j = j + 1
            Loop
        End If
        ' The year in the file name tells exports of different years apart.
        Dim ReportName As String = "LeaveSummary_" + drp_year.SelectedValue.ToString + ".csv"
        Response.AddHeader("Content-Disposition", "attachment; filename=" & ReportName)
        Response.ContentType = "application/vnd.ms-excel"
        Response.Write(sw)
        Response.Flush()
        ' Ending the response stops the page markup from being written after the CSV text.
        Response.End()
    End Sub
End Class
