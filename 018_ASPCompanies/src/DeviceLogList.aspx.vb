' Shows device attendance log records in an Obout grid and exports them as tab-separated text. The
' filters are device, a day range within one month and year, verification mode, and the logged-in
' user's companies. Page_Load first checks the referrer, the matching session and cookie
' AuthToken, and LoginUser. On first load it fills the filter lists and applies any query-string
' values, then calls LoadLogs, which builds a condition string and binds the DataView returned by
' DeviceManagement. btnGo does not rebind: it validates the inputs and redirects through
' LoadingLogs.aspx, so filters come back in the query string. Shared dictionaries filled on first
' load turn stored verify-mode and attendance-state codes into text for both the grid and the
' export.
Imports System.Collections.Generic
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web
Imports System.Data
Imports System.Web.HttpContext

Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.eTimeTrackLite
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Common
Imports Obout.Grid
Imports System.Text

Public Class Manage_DeviceLogList
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As HtmlHead
    Protected WithEvents lblError As Label
    Protected WithEvents drp_Devices As DropDownList
    Protected WithEvents ddlFromDate As DropDownList
    Protected WithEvents ddlToDate As DropDownList
    Protected WithEvents ddlMonth As DropDownList
    Protected WithEvents ddlYear As DropDownList
    Protected WithEvents drp_VerifyMode As DropDownList
    Protected WithEvents ddlSortBy As DropDownList
    Protected WithEvents ddlSortOrder As DropDownList
    Protected WithEvents txtPageSize As TextBox
    Protected WithEvents btnGo As Button
    Protected WithEvents btnExport As Button
    Protected WithEvents hidSourceID As HiddenField
    Protected Id As Column
    Protected DownloadDate As Column
    Protected DeviceId As Column
    Protected UserId As Column
    Protected EmployeeName As Column
    Protected LogDate As Column
    Protected DeviceSName As Column
    Protected DeviceSNo As Column
    Protected C4 As Column
    Protected C5 As Column
    Protected WithEvents tplViewMaps As GridTemplate
    Protected WithEvents tplViewPhoto As GridTemplate
    Protected WithEvents DG_DeviceLogRecords As Grid
    Protected WithEvents form1 As HtmlForm

    ''' <summary>
    ''' Being Shared, this holds the view from the most recent LoadLogs call of any request to this
    ''' page class, not only the current one.
    ''' </summary>
    Public Shared objdataview As DataView
    ''' <summary>
    ''' Set only by LoadLogs in the current request, so btnExport finds it only if the Page_Load
    ''' call to LoadLogs bound data during the same postback.
    ''' </summary>
    Private logView As DataView
    ''' <summary>
    ''' Both Shared dictionaries are replaced with newly filled instances rather than cleared and
    ''' refilled, so a reader never sees a half-built dictionary.
    ''' </summary>
    Private Shared dictVerifyMode As New Dictionary(Of String, String)
    Private Shared dictAttendanceState As New Dictionary(Of String, String)
    ''' <summary>
    ''' Load the Log Records
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Paths containing "Default" skip the referrer test; any other request that arrives
        ' without a referrer is sent to LogOut.
        If Not Request.FilePath.Contains("Default") Then
            'check how this page was loaded now
            Dim strUrlReferer As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ' Keeps only the last path segment of the referring URL, for example the page file
                ' name.
                strUrlReferer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If strUrlReferer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token and the cookie token must both exist and be exactly equal; a missing
        ' or different token sends the user to LogOut.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then

            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' The script sends the parent window to the start page, and Exit Sub stops any further
            ' loading for this request.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        ' When this hidden field is posted with any value, the rest of Page_Load is skipped,
        ' after the token checks, including the grid reload.
        If Request.Form(hidSourceID.UniqueID) <> "" Then
            Exit Sub
        End If

        If Not IsPostBack Then

            ' The year list offers only the current and the previous year.
            ddlYear.Items.Add(New ListItem(Now.Year, Now.Year))
            ddlYear.Items.Add(New ListItem(Now.Year - 1, Now.Year - 1))

            ddlYear.SelectedValue = Now.Year.ToString()
            ' "MM" and "dd" give two-digit text, for example month 3 and day 5 give "03" and "05",
            ' so the list values must use the same padding to be selected.
            ddlMonth.SelectedValue = Now.ToString("MM")
            ddlFromDate.SelectedValue = Now.ToString("dd")
            ddlToDate.SelectedValue = Now.ToString("dd")


            ' The lists are bound before the query-string values are applied, because Device and
            ' VerifyMode can only select items that already exist.
            LoadDevice()
            LoadAttendanceStates()
            LoadVerificationMode()

            ' These query-string values are the ones btnGo placed in the redirect URL, so the
            ' filters chosen there are restored here.
            If Not Request.QueryString("Device") Is Nothing Then
                drp_Devices.SelectedValue = Request.QueryString("Device")
            End If
            If Not Request.QueryString("FromDay") Is Nothing Then
                ddlFromDate.SelectedValue = Request.QueryString("FromDay")
            End If
            If Not Request.QueryString("ToDay") Is Nothing Then
                ddlToDate.SelectedValue = Request.QueryString("ToDay")
            End If
            If Not Request.QueryString("Month") Is Nothing Then
                ddlMonth.SelectedValue = Request.QueryString("Month")
            End If
            If Not Request.QueryString("Year") Is Nothing Then
                ddlYear.SelectedValue = Request.QueryString("Year")
            End If
            If Not Request.QueryString("VerifyMode") Is Nothing Then
                drp_VerifyMode.SelectedValue = Request.QueryString("VerifyMode")
            End If
            If Not Request.QueryString("SortBy") Is Nothing Then
                ddlSortBy.SelectedValue = Request.QueryString("SortBy")
            End If
            If Not Request.QueryString("SortOrder") Is Nothing Then
                ddlSortOrder.SelectedValue = Request.QueryString("SortOrder")
            End If
            If Not Request.QueryString("PageSize") Is Nothing Then
                txtPageSize.Text = Request.QueryString("PageSize")
            End If
        End If
        ' Runs on the first load and on every postback that gets this far, so the grid always
        ' reflects the current control values.
        LoadLogs()
    End Sub

    ''' <summary>
    ''' Fills the code-to-text dictionary and a list of modes, then puts "All" with Id 0 at the top;
    ''' LoadLogs treats "0" as no verify-mode filter. If the list is empty, the dropdown stays
    ''' unbound.
    ''' </summary>
    Private Sub LoadVerificationMode()
        Dim objArrayList As ArrayList
        objArrayList = New ArrayList()
        Dim dictNewVerifyMode As New Dictionary(Of String, String)
        DeviceManagement.GetVerificationMode(dictNewVerifyMode, objArrayList)
        dictVerifyMode = dictNewVerifyMode
        If objArrayList.Count > 0 Then
            Dim objRecordList As New eTimeTrackLiteLibrary.Data.Common.RecordList()
            objRecordList.Id = 0
            objRecordList.Name = "All"
            objArrayList.Insert(0, objRecordList)
            drp_VerifyMode.DataSource = objArrayList
            drp_VerifyMode.DataValueField = "Id"
            drp_VerifyMode.DataTextField = "Name"
            drp_VerifyMode.DataBind()
        End If
    End Sub

    ''' <summary>
    ''' Fills only the dictionary that turns attendance-state codes (column C4, grid cell 8) into
    ''' text; no control is bound here.
    ''' </summary>
    Private Sub LoadAttendanceStates()

        Dim dictNewAttendanceState As New Dictionary(Of String, String)
        DeviceManagement.GetAttendanceStates(dictNewAttendanceState)
        dictAttendanceState = dictNewAttendanceState

    End Sub

    ''' <summary>
    ''' If an error message comes back, the device list stays unbound; otherwise "All" with Id 0 is
    ''' added first and passed on as the device id like any other choice.
    ''' </summary>
    Private Sub LoadDevice()
        Dim objEr As eTimeTrackLiteLibrary.Data.Common.ErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        Dim objArrayList As New ArrayList

        ManualEntryManagement.GetDeviceList(objArrayList, objEr, "")
        If objEr.Message <> "" Then
            Exit Sub
        Else
            If objArrayList.Count > 0 Then
                Dim objRecordList As New eTimeTrackLiteLibrary.Data.Common.RecordList()
                objRecordList.Id = 0
                objRecordList.Name = "All"
                objArrayList.Insert(0, objRecordList)
                drp_Devices.DataSource = objArrayList
                drp_Devices.DataValueField = "Id"
                drp_Devices.DataTextField = "Name"
                drp_Devices.DataBind()
            End If
        End If

    End Sub


    Private Sub LoadLogs()

        lblError.Text = ""

        Dim strCondition As String = ""
        Dim dtToDate As DateTime
        Dim objErr As eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' An impossible date such as day 31 in month 02 loads nothing; btnGo checks the same values
        ' and reports "Invalid Dates" before redirecting.
        Dim dtFromDate As Date
        Try
            dtFromDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlFromDate.SelectedValue.ToString)

            dtToDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlToDate.SelectedValue.ToString)
        Catch ex As Exception
            Exit Sub
        End Try

        ' The range runs from the start of the from-day to 23:59:59 of the to-day, with # marking
        ' date literals; a from-day later than the to-day matches no rows.
        strCondition &= " dl.LogDate >= #" & dtFromDate.ToString("yyyy-MM-dd") & " 00:00# And "

        strCondition &= " dl.LogDate <= #" & dtToDate.ToString("yyyy-MM-dd") & " 23:59:59#  "

        If drp_VerifyMode.SelectedValue <> "0" Then
            ' Single quotes in the value are doubled so that it stays inside the quoted literal
            ' compared with C5, the verify-mode code.
            strCondition &= " AND dl.C5 = '" & drp_VerifyMode.SelectedValue.Replace("'", "''") & "' "
        End If

        ' Limits rows to employees whose CompanyId appears in the login user's CompanyIdList,
        ' which is placed verbatim inside In(...).
        strCondition &= " and Employees.CompanyId In(" & CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList & ") " 'add company condition

        Dim objView As DataView = New DataView()
        objErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The month is passed as an integer, the year as text, and the device id as the selected
        ' value, which is "0" for All.
        DeviceManagement.GetDeviceLogListForWeb(objView, CType(ddlMonth.SelectedValue.ToString, Integer), ddlYear.SelectedValue, drp_Devices.SelectedValue.ToString, objErr, strCondition, ddlSortBy.SelectedValue.ToString, ddlSortOrder.SelectedValue.ToString)
        ' On error, nothing is bound and logView stays Nothing, so a following export writes
        ' nothing.
        If objErr.Message <> "" Then
            Exit Sub
        Else
            Try
                ' Text that is empty or not a number leaves the grid's current PageSize unchanged;
                ' btnGo rejects values below 1 before they reach here.
                DG_DeviceLogRecords.PageSize = CInt(txtPageSize.Text)
            Catch ex As Exception

            End Try

            ' Renames the upper-case columns returned by the query to the mixed-case names used
            ' elsewhere on the page.
            objView.Table.Columns("DEVICELOGID").ColumnName = "DeviceLogId"
            objView.Table.Columns("LONGITUDE").ColumnName = "Longitude"
            objView.Table.Columns("LATITUDE").ColumnName = "Latitude"
            objView.Table.Columns("TABLENAME").ColumnName = "TableName"
            objView.Table.Columns("FILENAME").ColumnName = "FileName"
            objView.Table.Columns("C5").ColumnName = "C5"

            logView = objView
            objdataview = objView

            DG_DeviceLogRecords.DataSource = objView
            DG_DeviceLogRecords.DataBind()
        End If

    End Sub

    ''' <summary>
    ''' Validates the dates and page size, then redirects instead of rebinding, so the new filters
    ''' reach LoadLogs only through the query string.
    ''' </summary>
    Protected Sub btnGo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGo.Click
        Dim dtToDate As Date
        Dim dtFromDate As Date

        Try
            dtFromDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlFromDate.SelectedValue.ToString)
            dtToDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlToDate.SelectedValue.ToString)
        Catch ex As Exception
            lblError.Text = "Invalid Dates"
            Exit Sub
        End Try


        Try
            ' The page size must convert to an integer of at least 1; for example "abc" and "0"
            ' both produce "Invalid Page Size".
            Dim i As Integer = CInt(txtPageSize.Text)
            If i < 1 Then
                lblError.Text = "Invalid Page Size"
                Exit Sub
            End If
        Catch ex As Exception
            lblError.Text = "Invalid Page Size"
            Exit Sub
        End Try

        Dim strRedirectURL As String = "DeviceLogList.aspx?Device=" & drp_Devices.SelectedValue & "&FromDay=" & ddlFromDate.SelectedValue & "&ToDay=" & ddlToDate.SelectedValue & "&Month=" & ddlMonth.SelectedValue & "&Year=" & ddlYear.SelectedValue & "&VerifyMode=" & drp_VerifyMode.SelectedValue & _
            "&SortBy=" & ddlSortBy.SelectedValue & "&SortOrder=" & ddlSortOrder.SelectedValue & "&PageSize=" & txtPageSize.Text
        ' Swapping ?, & and = for {, } and [ lets the whole target URL travel as one Page value;
        ' for example "?Device=0&Month=03" becomes "{Device[0}Month[03".
        strRedirectURL = strRedirectURL.Replace("?", "{")
        strRedirectURL = strRedirectURL.Replace("&", "}")
        strRedirectURL = strRedirectURL.Replace("=", "[")

        Response.Redirect("LoadingLogs.aspx?Page=" & strRedirectURL)
    End Sub

    ''' <summary>
    ''' Cells 9 and 8 are fixed positions for the verify-mode and attendance-state codes, so
    ''' reordering the grid columns would translate the wrong cells. Codes with no dictionary entry
    ''' are blanked, and empty cells are left alone.
    ''' </summary>
    Protected Sub DG_DeviceLogRecords_RowDataBound(ByVal sender As Object, ByVal e As GridRowEventArgs) Handles DG_DeviceLogRecords.RowDataBound

        If Not String.IsNullOrEmpty(e.Row.Cells(9).Text) Then
            If dictVerifyMode.ContainsKey(e.Row.Cells(9).Text) Then
                e.Row.Cells(9).Text = dictVerifyMode(e.Row.Cells(9).Text)
            Else
                e.Row.Cells(9).Text = ""
            End If
        End If


        If Not String.IsNullOrEmpty(e.Row.Cells(8).Text) Then
            If dictAttendanceState.ContainsKey(e.Row.Cells(8).Text) Then
                e.Row.Cells(8).Text = dictAttendanceState(e.Row.Cells(8).Text)
            Else
                e.Row.Cells(8).Text = ""
            End If
        End If

    End Sub

    Protected Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        ' LoadLogs is called again only when logView is still empty and a user is logged in; if
        ' there is still no view, or it has no rows, nothing is written and the page renders
        ' normally.
        If logView Is Nothing AndAlso Not Session("LoginUser") Is Nothing Then
            LoadLogs()
        End If
        If logView Is Nothing Then
            Exit Sub
        End If
        If (logView.Count > 0) Then

            Response.ClearContent()
            Response.Buffer = True
            Response.AddHeader("content-disposition", String.Format("attachment; filename={0}", "DeviceLogs.xls"))
            Response.ContentType = "application/excel"

            'Sort the view using the selected sort settings
            Dim objDV As DataView = logView
            ' The sort text is column name, space, then direction, and it changes the sort of
            ' logView itself, because objDV refers to the same view.
            objDV.Sort = ddlSortBy.SelectedValue.ToString() & " " & ddlSortOrder.SelectedValue.ToString
            Dim objDT As DataTable = objDV.ToTable
            Dim sb As New StringBuilder()

            ' Writes tab-separated text with an .xls name; each data row must keep the same nine
            ' fields in the same order as this header.
            sb.AppendLine("Download Date" + vbTab + "UserId" + vbTab + "User Name" + vbTab + "Log Date" + vbTab + "Device Name" + vbTab + "Serial Number" + vbTab + "Att State" + vbTab + "Verify Mode" + vbTab + "GPS")
            For Each row As DataRow In objDT.Rows

                Dim Log_Date As String
                Dim Att_State As String
                Dim Ver_Mode As String
                Dim UserID As String
                Dim EmployeeName As String
                Dim DeviceName As String
                Dim DeviceSerial As String
                Dim GPS As String


                Ver_Mode = IIf(IsDBNull(row("C5")), "", row("C5"))
                Att_State = IIf(IsDBNull(row("C4")), "", row("C4"))
                UserID = IIf(IsDBNull(row("UserId")), "", row("UserId"))
                EmployeeName = IIf(IsDBNull(row("EmployeeName")), "", row("EmployeeName"))
                DeviceName = IIf(IsDBNull(row("DeviceSName")), "", row("DeviceSName"))
                DeviceSerial = IIf(IsDBNull(row("SerialNumber")), "", row("SerialNumber"))
                ' GPS becomes "longitude,latitude", with "0" standing in for either missing part,
                ' so a row without coordinates shows "0,0".
                GPS = IIf(IsDBNull(row("Longitude")), "0", row("Longitude")) & "," & IIf(IsDBNull(row("Latitude")), "0", row("Latitude"))
                Dim Download_Date As String = If(IsDBNull(row("DownloadDate")), "", CDate(row("DownloadDate")).ToString("dd MMM yyyy HH:mm:ss"))
                Log_Date = If(IsDBNull(row("LogDate")), "", CDate(row("LogDate")).ToString("dd MMM yyyy HH:mm:ss"))

                ' Uses the same translation as the grid: codes without an entry become blank text.
                If dictVerifyMode.ContainsKey(Ver_Mode) Then
                    Ver_Mode = dictVerifyMode(Ver_Mode)
                Else
                    Ver_Mode = ""
                End If

                If dictAttendanceState.ContainsKey(Att_State) Then
                    Att_State = dictAttendanceState(Att_State)
                Else
                    Att_State = ""
                End If

                sb.AppendLine(Download_Date + vbTab + UserID + vbTab + EmployeeName + vbTab + Log_Date + vbTab + DeviceName + vbTab + DeviceSerial + vbTab + Att_State + vbTab + Ver_Mode + vbTab + GPS)
            Next

            Response.Write(sb.ToString())
            ' Ending the response here stops the page's HTML from being added after the exported
            ' text.
            Response.End()


        End If
    End Sub

End Class
