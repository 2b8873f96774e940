' Shows the logged-in employee's attendance records for a date range picked from year, month and
' day dropdowns, and exports them as tab-separated text served as an .xls file or as a PDF.
' Page_Load checks the session token against the cookie and, on first load only, sets the
' dropdowns and fills the grid. PopulateDataGrid fetches the rows, turns in and out times into
' HH:mm text, binds the on-screen grid and keeps a copy with fewer columns in session through
' dtResult. Both export handlers read only that session copy, so they depend on PopulateDataGrid
' having run earlier. Each date dropdown change validates the range and then repopulates.
Imports System.Web.UI.WebControls
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.html.simpleparser
Imports System.IO
Imports System.Web.UI
Imports eTimeTrackLiteLibrary.Utilities

Partial Class Manage_AttendenceLog
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Kept in session so the last result survives postbacks and can be read by the export buttons;
    ''' it is replaced on every PopulateDataGrid call.
    ''' </summary>
    Private Property dtResult As DataTable
        Get
            Return CType(Session("AttendanceLogResult"), DataTable)
        End Get
        Set(ByVal value As DataTable)
            Session("AttendanceLogResult") = value
        End Set
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The session token and the cookie token must both exist and be equal; a missing value or
        ' a mismatch sends the user to the logout page.
        If Not Session.Item("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session.Item("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Without a logged-in employee, the script moves the parent window back to the start page,
        ' and the return keeps the code below from reading a missing employee.
        If Session("LoginEmployee") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Return
        End If

        'While postback don't execute below code

        If Not IsPostBack Then
            ' The dropdowns must be filled and set before PopulateDataGrid, because it builds its
            ' dates from their selected values.
            LoadFromAndTodate()
            PopulateDataGrid()
        End If

    End Sub

    ''' <summary>
    ''' Populates the Data grid.
    ''' </summary>
    Public Sub PopulateDataGrid()
        Dim intRowCount As Int32
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim dvEmployeeLeaves As DataView = New DataView
        Dim strFilter As String = ""
        Dim strFromDate As String
        Dim strToDate As String

        strFilter = GetFilterExpression()
        strFromDate = ""
        strToDate = ""

        ' Each date is built as year-month-day text from the three dropdowns and parsed with CDate
        ' in the call below.
        strFromDate = drp_FromYYYYDate.SelectedValue & "-" & drp_FromMMDate.SelectedValue & "-" & drp_FromddDate.SelectedValue
        strToDate = drp_ToYYYYDate.SelectedValue & "-" & drp_ToMMDate.SelectedValue & "-" & drp_ToddDate.SelectedValue
        Dim fields As String()

        ' Rows come back through dvEmployeeLeaves and failures through objError.Message, which
        ' decides below whether anything is bound.
        eTimeTrackLiteLibrary.Manage.AttendenceManagement.GetEmployeeAttendenceDetails(CDate(strFromDate), CDate(strToDate), _
                                                                 dvEmployeeLeaves, _
                                                                 CStr(CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).CompanyId), strFilter, True, objError)


        ' A time whose date part is 1900-01-01 is shown as an empty cell; any other value keeps
        ' only its hour and minute, such as "08:30".
        For intRowCount = 0 To dvEmployeeLeaves.Count() - 1
            Dim time As DateTime = CDate(dvEmployeeLeaves(intRowCount)("Intime"))
            If (time.ToString("yyyy-MM-dd") = "1900-01-01") Then
                dvEmployeeLeaves(intRowCount)("Intime") = ""
            Else
                dvEmployeeLeaves(intRowCount)("Intime") = time.ToString("HH:mm")
            End If


            time = CDate(dvEmployeeLeaves(intRowCount)("OutTime"))
            If (time.ToString("yyyy-MM-dd") = "1900-01-01") Then
                dvEmployeeLeaves(intRowCount)("OutTime") = ""
            Else
                dvEmployeeLeaves(intRowCount)("OutTime") = time.ToString("HH:mm")
            End If

        Next

        ' Selects and orders the columns kept for the exports; the names must match the renamed
        ' columns below, and GridView1_RowDataBound reads cells by their position in this list.
        fields = New String() {"AttendanceDate", "EmployeeCode", "EmployeeName", "InTime", "OutTime", "ShiftSName", "Duration", "OverTime", "LateBy", "EarlyBy", "StatusCode"}

        ' Reset first, so a failed fetch leaves an empty table and both exports do nothing.
        dtResult = New DataTable()

        If (objError.Message <> "") Then
        Else
            ' The upper-case column names are changed to the names used in the fields list and
            ' checked in btnExport_Click.
            dvEmployeeLeaves.Table.Columns.Item("DURATION").ColumnName = "Duration"
            dvEmployeeLeaves.Table.Columns.Item("OVERTIME").ColumnName = "OverTime"
            dvEmployeeLeaves.Table.Columns.Item("LATEBY").ColumnName = "LateBy"
            dvEmployeeLeaves.Table.Columns.Item("EARLYBY").ColumnName = "EarlyBy"

            dg_EmployeeAttendeanceLogs.DataSource = dvEmployeeLeaves
            dg_EmployeeAttendeanceLogs.DataBind()


            ' Passing False keeps duplicate rows; only the listed columns are copied, in the
            ' listed order.
            dtResult = dvEmployeeLeaves.ToTable(False, fields)
        End If
    End Sub

    ''' <summary>
    ''' Converts Minutes to Hour and Minutes format(12:10)
    ''' </summary>
    ''' <param name="DurationInMinutes"></param>
    ''' <returns></returns>
    Function ConvertMinutesToHour(ByVal DurationInMinutes As String) As String
        ' The text must hold a whole number of minutes; a day or more goes to the branch below so
        ' that hours are not wrapped at 24.
        Dim tspn As New TimeSpan(0, CInt(DurationInMinutes), 0)
        Dim formatedDuration As String
        If (CDbl(DurationInMinutes) >= 1440) Then
            ' TimeSpan.Hours wraps at 24, so the whole days are added back for long values. For
            ' example, 1500 minutes is 1 day 1 hour, giving Hours = 1 and the text "25:00".
            formatedDuration = String.Format("{0}:{1:00}", tspn.Days * 24 + tspn.Hours, tspn.Minutes)
            Return formatedDuration
        End If
        ' Under one day, for example 75 minutes gives 1 hour 15 minutes, written as "1:15".
        formatedDuration = String.Format("{0}:{1:00}", tspn.Hours, tspn.Minutes)
        Return formatedDuration
    End Function

    ''' <summary>
    ''' Get Filter Expression
    ''' </summary>
    ''' <returns></returns>
    Function GetFilterExpression() As String
        Dim strFilter As String
        ' Limits rows to the logged-in employee and to records with a positive AttendanceLogId.
        strFilter = "EmployeeId=" & CStr(CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeId) & " and   AttendanceLogId >0 "
        Return strFilter
    End Function

    ''' <summary>
    '''   Load from and to date
    ''' </summary>
    Public Sub LoadFromAndTodate()
        ' Both date groups get the same lists; day and month are then set to today, and the year
        ' is left as LoadCalender set it.
        CommonFunctions.LoadCalender(drp_FromYYYYDate, drp_FromMMDate, drp_FromddDate)
        CommonFunctions.LoadCalender(drp_ToYYYYDate, drp_ToMMDate, drp_ToddDate)

        drp_FromddDate.SelectedValue = CStr(Now.Day)
        drp_ToddDate.SelectedValue = CStr(Now.Day)
        drp_FromMMDate.SelectedValue = CStr(Now.Date.Month)
        drp_ToMMDate.SelectedValue = CStr(Now.Date.Month)
    End Sub

    ''' <summary>
    '''  Changes in From and To date shd be validate
    ''' </summary>
    ''' <returns></returns>
    Function CheckFromDateAndToDate() As Boolean
        Dim strFromDate As String = ""
        Dim strToDate As String = ""
        strFromDate = drp_FromYYYYDate.SelectedValue & "-" & drp_FromMMDate.SelectedValue & "-" & drp_FromddDate.SelectedValue
        strToDate = drp_ToYYYYDate.SelectedValue & "-" & drp_ToMMDate.SelectedValue & "-" & drp_ToddDate.SelectedValue
        ' Both dates are checked before the CDate comparison below, so that comparison only sees
        ' text that passed ValidateTime.
        If Not CommonFunctions.ValidateTime(strFromDate) Then
            ShowMessage("Please enter valid FromDate.")
            Return False
        End If

        If Not CommonFunctions.ValidateTime(strToDate) Then
            ShowMessage("Please enter valid ToDate.")
            Return False
        End If

        If CDate(strFromDate) > CDate(strToDate) Then
            ShowMessage("From Date should be greater than to date.")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Rebinds the grid after validating the dates.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same path as the dropdown handlers: if the range fails validation, a message is shown
        ' and the grid keeps its last rows.
        If CheckFromDateAndToDate() Then
            PopulateDataGrid()
        End If
    End Sub

    ''' <summary>
    ''' Display error message
    ''' </summary>
    ''' <param name="Msg"></param>
    Sub ShowMessage(ByVal Msg As String)
        Dim msgs As String
        ' The message goes between single quotes in the script, so callers pass fixed text.
        msgs = "<script language=JavaScript> alert('" & Msg & "'); </script>"

        ' The fixed key means only the first message registered in a request is shown.
        Page.RegisterStartupScript("regJSval", msgs)
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Sub drp_FromddDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FromddDate.SelectedIndexChanged
        ' Every date dropdown handler repeats this check-then-reload step, so any one changed part
        ' of either date refreshes the grid.
        If CheckFromDateAndToDate() Then
            PopulateDataGrid()
        End If
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Sub drp_FromMMDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FromMMDate.SelectedIndexChanged
        If CheckFromDateAndToDate() Then
            PopulateDataGrid()
        End If
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Sub drp_FromYYYYDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FromYYYYDate.SelectedIndexChanged
        If CheckFromDateAndToDate() Then
            PopulateDataGrid()
        End If
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Sub drp_ToddDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_ToddDate.SelectedIndexChanged
        If CheckFromDateAndToDate() Then
            PopulateDataGrid()
        End If
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Sub drp_ToMMDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_ToMMDate.SelectedIndexChanged
        If CheckFromDateAndToDate() Then
            PopulateDataGrid()
        End If
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Sub drp_ToYYYYDate_ServerChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_ToYYYYDate.SelectedIndexChanged
        If CheckFromDateAndToDate() Then
            PopulateDataGrid()
        End If
    End Sub

    ''' <summary>
    ''' Export to Excel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click

        ' With no rows the click does nothing and the page renders as usual.
        If dtResult.Rows.Count > 0 Then
            Response.ClearContent()
            Response.Buffer = True

            Response.AddHeader("content-disposition", String.Format("attachment; filename={0}", "AttendanceRecords.xls"))

            Response.ContentType = "application/excel"

            Dim SortedView As DataView = dtResult.DefaultView
            ' The value of DropDownList1 is added after the column name as the sort direction, and
            ' ToTable copies the rows in that order.
            SortedView.Sort = "AttendanceDate " & DropDownList1.SelectedValue.ToString()
            Dim dt As DataTable = SortedView.ToTable()

            Dim sb As String = String.Empty

            ' The header line is tab-separated; sb is empty for the first column so the line does
            ' not start with a tab.
            For Each column As DataColumn In dt.Columns                                         'Add blank space and line feed after every column
                Response.Write(sb + column.ColumnName)
                sb = vbTab
            Next
            Response.Write(vbLf)

            For Each row As DataRow In dt.Rows                                          'Add blank space and line feed after every row
                sb = ""
                For j As Integer = 0 To dt.Columns.Count - 1
                    If (dt.Columns(j).DataType.Name.ToLower() = "datetime") Then
                        ' Date columns are written as dd/MM/yyyy, and the four minute columns go
                        ' through ConvertMinutesToHour, so 90 becomes "1:30".
                        Response.Write(sb & CDate(Convert.ToString(row(j))).ToString("dd/MM/yyyy"))
                    ElseIf (dt.Columns(j).ColumnName = "Duration" Or dt.Columns(j).ColumnName = "OverTime" Or dt.Columns(j).ColumnName = "LateBy" Or dt.Columns(j).ColumnName = "EarlyBy") Then
                        Response.Write(sb & ConvertMinutesToHour(Convert.ToString(row(j))))
                    Else
                        ' Trailing backslashes are trimmed and line breaks become spaces, so one
                        ' value cannot split a row across lines.
                        Response.Write(sb & Convert.ToString(row(j)).TrimEnd("\\").Replace(vbCr, " ").Replace(vbCrLf, " ").Replace(Chr(13), " ").Replace(Chr(10), " "))
                    End If
                    sb = vbTab
                Next
                Response.Write(vbLf)
            Next

            ' Ends the response so the page markup is not added after the exported text.
            Response.End()
        End If
    End Sub

    ''' <summary>
    ''' Binding event for Grid View
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Sub GridView1_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles GridView1.RowDataBound
        ' Only data rows are changed; cells 0 and 6 to 9 line up with AttendanceDate, Duration,
        ' OverTime, LateBy and EarlyBy in the fields list.
        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim AttendanceDate As TableCell = e.Row.Cells(0)
            AttendanceDate.Text = Convert.ToDateTime(AttendanceDate.Text).ToString("dd/MM/yyyy")

            Dim Duration As TableCell = e.Row.Cells(6)
            Duration.Text = ConvertMinutesToHour(Duration.Text)

            Dim OverTime As TableCell = e.Row.Cells(7)
            OverTime.Text = ConvertMinutesToHour(OverTime.Text)
            Dim LateBy As TableCell = e.Row.Cells(8)
            LateBy.Text = ConvertMinutesToHour(LateBy.Text)
            Dim EarlyBy As TableCell = e.Row.Cells(9)
            EarlyBy.Text = ConvertMinutesToHour(EarlyBy.Text)
        End If
    End Sub

    ''' <summary>
    ''' Exports the report to PDF.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Sub btnExportToPDf_Click(sender As Object, e As System.EventArgs) Handles btnExportToPDf.Click
        If dtResult.Rows.Count > 0 Then
            Dim dt As DataTable = dtResult

            ' dt is the session table itself, so this sort stays on it, and binding a DataTable
            ' reads its DefaultView, giving the sorted order.
            dt.DefaultView.Sort = "AttendanceDate " & DropDownList1.SelectedValue.ToString()
            GridView1.Visible = True
            GridView1.DataSource = dt
            GridView1.DataBind()
            Response.Clear()
            Response.Buffer = True
            Response.Charset = ""
            Response.ContentType = "application/pdf"
            Response.AddHeader("content-disposition", "attachment;filename=AttendanceRecords.pdf")
            Dim sw As StringWriter = New StringWriter()
            Dim hw As HtmlTextWriter = New HtmlTextWriter(sw)

            ' The grid is rendered to HTML text with a small font, then HTMLWorker parses that
            ' HTML into an A2 document.
            GridView1.Style.Add("font-size", "8px")
            GridView1.RenderControl(hw)
            Dim sr As StringReader = New StringReader(sw.ToString())
            Dim pdfDoc As Document = New Document(PageSize.A2, 7.0F, 7.0F, 7.0F, 0.0F)
            Dim htmlparser As HTMLWorker = New HTMLWorker(pdfDoc)

            ' The writer must be attached to the response stream before Open, and Close finishes
            ' the PDF before the flush.
            PdfWriter.GetInstance(pdfDoc, Response.OutputStream)
            pdfDoc.Open()
            htmlparser.Parse(sr)
            pdfDoc.Close()
            Response.Flush()
            Response.[End]()
            GridView1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Left empty so that RenderControl on GridView1 in the PDF export does not raise the error
    ''' about rendering outside a server form.
    ''' </summary>
    Public Overrides Sub VerifyRenderingInServerForm(ByVal control As Control)
    End Sub
End Class
