Imports eTimeTrackLiteLibrary
Imports System.Data

Partial Class Manage_BlacklistedLogList
    Inherits System.Web.UI.Page
    Private Shared dictVerifyMode As New Dictionary(Of String, String)

    Private Shared dictAttendanceState As New Dictionary(Of String, String)

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' Unless the request path contains "Default", the last URL segment of the referrer is
        ' taken as the previous page name, and a request with no referrer goes to the logout page.
        If (Not Request.FilePath.Contains("Default")) Then
            Dim strPreviousPage As String = ""
            If (Not Request.UrlReferrer Is Nothing) Then
                strPreviousPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If (strPreviousPage = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If

        End If

        'check for auth token
        If (Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing) Then
            ' The session token and the cookie token must both exist and match exactly, since
            ' Equals is case-sensitive, or the user is logged out.
            If (Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If


        ' With no logged-in user, a client-side script sends the parent window to the default page
        ' instead of redirecting on the server, so the page can sit inside a frame.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            If (Request.Form(hidSourceID.UniqueID) <> "") Then
                ' A grid callback: the rest of the load is skipped, after the checks above.
                Exit Sub
            End If

            ' On first load the filters default to today, and any query-string values then
            ' override those defaults. The year list holds only the current and the previous year.
            If (Not IsPostBack) Then

                ddlYear.Items.Add(New ListItem(Now.Year, Now.Year))
                ddlYear.Items.Add(New ListItem(Now.Year - 1, Now.Year - 1))
                ddlYear.SelectedValue = Now.Year.ToString()
                ddlMonth.SelectedValue = Now.ToString("MM")
                ddlFromDate.SelectedValue = Now.ToString("dd")
                ddlToDate.SelectedValue = Now.ToString("dd")

                ' LoadDevice must run before the Device query value is applied, because
                ' SelectedValue can only pick an item that already exists in the list.
                LoadDevice()

                If (Not Request.QueryString("Device") Is Nothing) Then
                    drp_Devices.SelectedValue = Request.QueryString("Device")
                End If
                If (Not Request.QueryString("FromDay") Is Nothing) Then
                    ddlFromDate.SelectedValue = Request.QueryString("FromDay")
                End If
                If (Not Request.QueryString("ToDay") Is Nothing) Then
                    ddlToDate.SelectedValue = Request.QueryString("ToDay")
                End If
                If (Not Request.QueryString("Month") Is Nothing) Then
                    ddlMonth.SelectedValue = Request.QueryString("Month")
                End If
                If (Not Request.QueryString("Year") Is Nothing) Then
                    ddlYear.SelectedValue = Request.QueryString("Year")
                End If
                If (Not Request.QueryString("SortBy") Is Nothing) Then
                    ddlSortBy.SelectedValue = Request.QueryString("SortBy")
                End If
                If (Not Request.QueryString("SortOrder") Is Nothing) Then
                    ddlSortOrder.SelectedValue = Request.QueryString("SortOrder")
                End If
                If (Not Request.QueryString("PageSize") Is Nothing) Then
                    txtPageSize.Text = Request.QueryString("PageSize")
                End If

            End If

            ' LoadLogs runs on every load that passes the checks, postbacks included, so the grid
            ' is always rebuilt from the current control values.
            LoadLogs()

        End If


    End Sub

    Private Sub LoadDevice()
        Dim objError As New Data.Common.ErrorObj
        Dim arrList As New ArrayList
        Manage.ManualEntryManagement.GetDeviceList(arrList, objError, "")
        ' If the device lookup reports an error, the dropdown stays unbound and no message is
        ' shown.
        If (objError.Message <> "") Then

            Return
        End If
        ' An "All" entry with Id 0 is placed first, but only when at least one device came back;
        ' an empty result leaves the dropdown unbound.
        If (arrList.Count > 0) Then
            Dim list As New Data.Common.RecordList()
            list.Id = 0
            list.Name = "All"
            arrList.Insert(0, list)
            drp_Devices.DataSource = arrList
            drp_Devices.DataValueField = "Id"
            drp_Devices.DataTextField = "Name"
            drp_Devices.DataBind()

        End If


    End Sub
    Private Sub LoadLogs()
        lblError.Text = ""
        Dim strQuery As String
        Dim ToDate, FromDate As Date
        strQuery = ""
        Try
            ' Both dates are built as year-month-day text. An impossible day, such as day 31 in a
            ' 30-day month, makes CDate throw, and "Invalid Dates" is shown instead of loading
            ' logs.
            FromDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString() & "-" & ddlFromDate.SelectedValue.ToString())
            ToDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString() & "-" & ddlToDate.SelectedValue.ToString())
        Catch ex As Exception
            lblError.Text = "Invalid Dates"
            Return
        End Try
        ' The # delimiters mark date literals in the filter text. The range runs from midnight of
        ' the start day to 23:59:59 of the end day, so both days count in full. A start day after
        ' the end day gives an empty range.
        strQuery = strQuery + " dl.LogDate >= #" & FromDate.ToString("yyyy-MM-dd") & " 00:00 # And "
        strQuery = strQuery + " dl.LogDate <= #" & ToDate.ToString("yyyy-MM-dd") & " 23:59:59 #  "
        Dim dvLogRec As New DataView
        Dim objError As New Data.Common.ErrorObj
        ' The month and year are passed again alongside the filter text. A device value of "0" is
        ' the "All" entry added in LoadDevice.
        Manage.DeviceManagement.GetBlacklistedLogList(dvLogRec, ddlMonth.SelectedValue.ToString(), ddlYear.SelectedValue, drp_Devices.SelectedValue.ToString(), objError, strQuery, ddlSortBy.SelectedValue.ToString(), ddlSortOrder.SelectedValue.ToString())
        If (objError.Message <> "") Then
            lblError.Text = objError.Message
            Return
        End If

        Try
            ' A page size that isn't a number leaves the grid's previous PageSize in place;
            ' btnGo_Click checks the value before it reaches this point.
            DG_DeviceLogRecords.PageSize = CInt(txtPageSize.Text)
        Catch ex As Exception

        End Try

        ' The renames assume the returned table has these upper-case column names. Columns(name)
        ' returns Nothing for a missing column, so the assignment would throw.
        dvLogRec.Table.Columns("DEVICELOGID").ColumnName = "DeviceLogId"
        dvLogRec.Table.Columns("TABLENAME").ColumnName = "TableName"
        dvLogRec.Table.Columns("FILENAME").ColumnName = "FileName"
        DG_DeviceLogRecords.DataSource = dvLogRec
        DG_DeviceLogRecords.DataBind()


    End Sub

    ''' <summary>
    ''' Instead of rebinding directly, the handler checks the dates and page size, then hands every
    ''' filter value to a redirect. A page size below 1 is rejected.
    ''' </summary>
    Protected Sub btnGo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGo.Click
        Dim ToDate, FromDate As Date
        Try
            FromDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString() & "-" & ddlFromDate.SelectedValue.ToString())
            ToDate = CDate(ddlYear.SelectedValue & "-" & ddlMonth.SelectedValue.ToString() & "-" & ddlToDate.SelectedValue.ToString())
        Catch ex As Exception
            lblError.Text = "Invalid Dates"
            Return
        End Try

        Dim pSize As Integer
        Try
            pSize = CInt(txtPageSize.Text)
            If (pSize < 1) Then
                lblError.Text = "Invalid Page Size"
                Return
            End If
        Catch ex As Exception
            lblError.Text = "Invalid Page Size"
            Return
        End Try

        ' These query keys match the ones Page_Load reads on first load, so the filters are
        ' restored after the round trip.
        Dim directURL As String = "BlacklistedLogList.aspx?Device=" & drp_Devices.SelectedValue _
            & "&FromDay=" & ddlFromDate.SelectedValue _
               & "&ToDay=" & ddlToDate.SelectedValue _
            & "&Month=" & ddlMonth.SelectedValue _
            & "&Year=" & ddlYear.SelectedValue _
            & "&SortBy=" & ddlSortBy.SelectedValue _
            & "&SortOrder=" & ddlSortOrder.SelectedValue _
            & "&PageSize=" & txtPageSize.Text

        ' The characters ?, & and = become {, } and [, so the whole target URL travels as a single
        ' Page value. For example, "?Device=0" becomes "{Device[0".
        directURL = directURL.Replace("?", "{")
        directURL = directURL.Replace("&", "}")
        directURL = directURL.Replace("=", "[")
        Response.Redirect("LoadingLogs.aspx?Page=" & directURL)
    End Sub
End Class
