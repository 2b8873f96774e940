' Lists device attendance logs filtered by device, a day range within one month and year, and
' verification mode, and shows them in an Obout grid. Page_Load first checks the referrer, the
' session-versus-cookie token and the login. On a first load it fills the dropdowns, defaults them
' to today and then applies any filter values from the query string; every request that gets past
' the checks then runs LoadLogs. The Go button validates the inputs and encodes them into a URL
' that is routed through LoadingLogs.aspx. The two shared dictionaries, filled during loading,
' turn codes in grid columns 7 and 8 into display names as rows bind.
Imports Obout.Grid
Imports System.Data
Imports eTimeTrackLiteLibrary
Imports System.Web.UI.WebControls

Partial Class Manage_DeviceLogList
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared fields belong to the type, so every request and user of the application reads the
    ''' same dictionary; each load swaps in a newly filled dictionary rather than editing the old
    ''' one.
    ''' </summary>
    Shared dictVerifyMode As New System.Collections.Generic.Dictionary(Of String, String)
    Shared dictAttendanceState As New System.Collections.Generic.Dictionary(Of String, String)

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Pages whose path lacks "Default" require a referrer; a request with no referrer leaves
        ' PrevPage empty and is sent to logout.
        If Not Request.FilePath.Contains("Default") Then
            Dim PrevPage As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                PrevPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If (PrevPage = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token must exist, the cookie must exist and their values must match; failing
        ' any of these logs the user out.
        If Not Session("AuthToken") Is Nothing AndAlso _
            Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' Redirects the parent window, so a page shown inside a frame sends the whole browser
            ' back to the login page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If
        If Not Request.Form(hidSourceID.UniqueID) = "" Then
            Exit Sub
            ' it was a postback from a grid callback
            ' stop page execution here
        End If
        If Not IsPostBack Then
            ' Only the current and previous year are offered, so a Year query value must be one of
            ' these two to be selectable.
            ddlYear.Items.Add(New ListItem(Now.Year, Now.Year))
            ddlYear.Items.Add(New ListItem(Now.Year - 1, Now.Year - 1))

            ddlYear.SelectedValue = Now.Year.ToString
            ' Month and day are set as two-digit strings, e.g. 5 March gives "03" and "05", so the
            ' list items must use that form.
            ddlMonth.SelectedValue = Now.ToString("MM")
            ddlFromDate.SelectedValue = Now.ToString("dd")
            ddlToDate.SelectedValue = Now.ToString("dd")

            ' The device and verification-mode lists are filled before the query-string values are
            ' applied, so those values have items to select.
            LoadDevice()
            LoadAttendanceStates()
            LoadVerificationMode()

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

        ' Runs on postbacks too, so the grid always reflects the current dropdown values.
        LoadLogs()
    End Sub
    Private Sub LoadVerificationMode()
        Dim VerifyModeList As New ArrayList
        Dim dictNewVerifyMode As New System.Collections.Generic.Dictionary(Of String, String)

        ' One call fills both the code-to-name dictionary used when rows bind and the list bound
        ' to the dropdown.
        Manage.DeviceManagement.GetVerificationMode(dictNewVerifyMode, VerifyModeList)
        dictVerifyMode = dictNewVerifyMode
        ' "All" gets Id 0, which LoadLogs treats as no verification-mode filter; an empty list
        ' leaves the dropdown unbound.
        If VerifyModeList.Count > 0 Then
            Dim recList As New Data.Common.RecordList
            recList.Id = 0
            recList.Name = "All"
            VerifyModeList.Insert(0, recList)
            drp_VerifyMode.DataSource = VerifyModeList
            drp_VerifyMode.DataValueField = "Id"
            drp_VerifyMode.DataTextField = "Name"
            drp_VerifyMode.DataBind()
        End If
    End Sub
    Private Sub LoadAttendanceStates()
        Dim dictNewAttendanceState As New System.Collections.Generic.Dictionary(Of String, String)

        Manage.DeviceManagement.GetAttendanceStates(dictNewAttendanceState)
        dictAttendanceState = dictNewAttendanceState
    End Sub
    Private Sub LoadDevice()
        Dim objError As New Data.Common.ErrorObj
        Dim DeviceList As ArrayList = New ArrayList
        Manage.ManualEntryManagement.GetDeviceList(DeviceList, objError, "")
        ' On error the device dropdown stays unbound and no message is shown.
        If Not objError.Message = "" Then
            Exit Sub
        End If
        If DeviceList.Count > 0 Then
            Dim recList As New Data.Common.RecordList
            recList.Id = 0
            recList.Name = "All"
            DeviceList.Insert(0, recList)
            drp_Devices.DataSource = DeviceList
            drp_Devices.DataValueField = "Id"
            drp_Devices.DataTextField = "Name"
            drp_Devices.DataBind()
        End If
    End Sub
    Private Sub LoadLogs()
        lblError.Text = ""
        Dim FromDate As Date
        Dim ToDate As Date
        Dim WhereClause As String = ""

        Try
            ' The date is built as year-month-day text, so a day the month lacks, such as
            ' "2024-02-30", throws and shows "Invalid Dates".
            FromDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlFromDate.SelectedValue.ToString)
            ToDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlToDate.SelectedValue.ToString)
        Catch ex As Exception
            lblError.Text = "Invalid Dates"
            Exit Sub
        End Try

        ' The upper bound is stretched to 23:59:59 so the whole last day is included, e.g. days 05
        ' to 07 of March 2024 give LogDate >= #2024-03-05 00:00 # And LogDate <= #2024-03-07
        ' 23:59:59 #.
        WhereClause &= " dl.LogDate >= #" & FromDate.ToString("yyyy-MM-dd") & " 00:00 # And "
        WhereClause &= " dl.LogDate <= #" & ToDate.ToString("yyyy-MM-dd") & " 23:59:59 #  "

        If Not drp_VerifyMode.SelectedValue = "0" Then
            ' Single quotes are doubled so the value stays inside its string literal.
            WhereClause &= " AND dl.C5 = '" & drp_VerifyMode.SelectedValue.Replace("'", "''") & "' "
        End If
        Dim dvDeviceLogRecords As New DataView
        Dim objError As New Data.Common.ErrorObj
        Manage.DeviceManagement.GetDeviceLogListForWeb(dvDeviceLogRecords, CInt(ddlMonth.SelectedValue.ToString), ddlYear.SelectedValue, drp_Devices.SelectedValue.ToString, objError, WhereClause, ddlSortBy.SelectedValue.ToString, ddlSortOrder.SelectedValue.ToString)
        ' On error the method returns before binding, so the grid is left unbound for this
        ' request.
        If Not objError.Message = "" Then
            Exit Sub
        End If

        Try
            ' A page size that does not parse is ignored, and the grid keeps its current size.
            DG_DeviceLogRecords.PageSize = CInt(txtPageSize.Text)
        Catch ex As Exception

        End Try

        ' Columns are renamed from upper case; if a named column is absent, the lookup yields
        ' Nothing and the rename throws.
        dvDeviceLogRecords.Table.Columns("DEVICELOGID").ColumnName = "DeviceLogId"
        dvDeviceLogRecords.Table.Columns("LONGITUDE").ColumnName = "Longitude"
        dvDeviceLogRecords.Table.Columns("LATITUDE").ColumnName = "Latitude"
        dvDeviceLogRecords.Table.Columns("TABLENAME").ColumnName = "TableName"
        dvDeviceLogRecords.Table.Columns("FILENAME").ColumnName = "FileName"
        dvDeviceLogRecords.Table.Columns("C5").ColumnName = "C5"
        DG_DeviceLogRecords.DataSource = dvDeviceLogRecords
        DG_DeviceLogRecords.DataBind()
    End Sub

    Protected Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        Dim FromDate As Date
        Dim ToDate As Date
        Try
            FromDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlFromDate.SelectedValue.ToString)
            ToDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlToDate.SelectedValue.ToString)
        Catch ex As Exception
            lblError.Text = "Invalid Dates"
            Exit Sub
        End Try
        ' The page size must parse as an integer of at least 1 before any redirect happens.
        Try
            Dim _PageSize As Integer = CInt(txtPageSize.Text)
            If _PageSize < 1 Then
                lblError.Text = "Invalid Page Size"
                Exit Sub
            End If
        Catch ex As Exception
            lblError.Text = "Invalid Page Size"
            Exit Sub
        End Try
        Dim NewPage As String = "DeviceLogList.aspx?Device=" & drp_Devices.SelectedValue & _
                                        "&FromDay=" & ddlFromDate.SelectedValue & _
                                        "&ToDay=" & ddlToDate.SelectedValue & _
                                        "&Month=" & ddlMonth.SelectedValue & _
                                        "&Year=" & ddlYear.SelectedValue & _
                                        "&VerifyMode=" & drp_VerifyMode.SelectedValue & _
                                        "&SortBy=" & ddlSortBy.SelectedValue & _
                                        "&SortOrder=" & ddlSortOrder.SelectedValue & _
                                        "&PageSize=" & txtPageSize.Text
        ' Replacing ?, & and = lets the whole target URL travel as the single Page value, e.g.
        ' "DeviceLogList.aspx?Device=3&FromDay=05" becomes
        ' "DeviceLogList.aspx{Device[3}FromDay[05".
        NewPage = NewPage.Replace("?", "{")
        NewPage = NewPage.Replace("&", "}")
        NewPage = NewPage.Replace("=", "[")
        Response.Redirect("LoadingLogs.aspx?Page=" & NewPage)
    End Sub

    Protected Sub DG_DeviceLogRecords_RowDataBound(ByVal sender As Object, ByVal e As Obout.Grid.GridRowEventArgs) Handles DG_DeviceLogRecords.RowDataBound
        ' Cells are read by index, so columns 8 and 7 must hold the verification-mode and
        ' attendance-state codes; a code missing from the dictionary throws and the cell is
        ' blanked.
        If Not String.IsNullOrEmpty(e.Row.Cells(8).Text) Then
            Try
                e.Row.Cells(8).Text = dictVerifyMode(e.Row.Cells(8).Text)
            Catch ex As Exception
                e.Row.Cells(8).Text = ""
            End Try
        End If
        If Not String.IsNullOrEmpty(e.Row.Cells(7).Text) Then
            Try
                e.Row.Cells(7).Text = dictAttendanceState(e.Row.Cells(7).Text)
            Catch ex As Exception
                e.Row.Cells(7).Text = ""
            End Try
        End If
    End Sub

End Class
