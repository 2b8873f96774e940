' Shows device attendance logs for one month and a day range, optionally narrowed to one device.
' Page_Load first enforces access: a referrer check, then a match between the session and cookie
' AuthToken, with any failure redirecting to logout. On first load it seeds the year, month, day,
' device, state and verify-mode controls. LoadLogs then runs on every request to query and bind
' the grid. The two Shared dictionaries are one pair per application domain, replaced by any
' session's first load.
Imports System.Data
Imports eTimeTrackLiteLibrary

Partial Class Manage_MobileDeviceLogs
    Inherits System.Web.UI.Page

    Shared dictVerifyMode As New Dictionary(Of String, String)
    Shared dictAttendanceState As New Dictionary(Of String, String)

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim PrevPageName As String = ""
        ' Paths containing "Default" skip the referrer check; any other request without a
        ' referrer, such as a typed URL, goes to logout. The last segment of "/x/Main.aspx" is
        ' "Main.aspx".
        If Not Request.FilePath.Contains("Default") Then
            If Not Request.UrlReferrer Is Nothing Then
                PrevPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PrevPageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' Both tokens must exist and be equal; a missing session token or cookie goes to logout.
        If Not ((Session("AuthToken") Is Nothing) Or (Request.Cookies("AuthToken") Is Nothing)) Then
            If Not (Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If

        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If (Session("LoginUser") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not IsPostBack Then
                txtYear.Text = Now.Year.ToString
                ddlMonth.SelectedValue = Now.Month.ToString
                ' The day lists must exist before LoadLogs reads their selected values.
                AddDates(CInt(txtYear.Text), CInt(ddlMonth.SelectedValue.ToString))

                LoadDevice()
                LoadAttendanceStates()
                LoadVerificationMode()
                Session("DataLimit") = "50"
            End If

            ' Page_Load runs before control events, so this runs on postbacks too, with the day
            ' lists still built for the previous month.
            LoadLogs()
            If DG_DeviceLogRecords.PageSize * (DG_DeviceLogRecords.CurrentPageIndex + 1) >= CInt(Session("DataLimit").ToString) Then
            End If
        End If
    End Sub

    Private Sub AddDates(ByVal intYear As Integer, ByVal intMonth As Integer)
        ddlFromDate.Items.Clear()
        ddlToDate.Items.Clear()
        Try
            ' The lists are cleared before this parse, so a bad year such as 0 leaves both empty
            ' and shows the error.
            Dim dtDate As Date = CDate(CStr(intYear) & "-" & CStr(intMonth) & "-1")
            Dim dtLastDay As Date = eTimeTrackLiteLibrary.Utilities.CommonFunctions.LastDayOfMonth(dtDate)
            Dim intDate As Integer

            ' For February 2024, "dd" of the last day is "29", so the loop runs 0 to 28 and adds
            ' items "1" to "29".
            For intDate = 0 To CInt(dtLastDay.ToString("dd")) - 1
                ddlFromDate.Items.Insert(intDate, New ListItem(CStr(intDate + 1), CStr(intDate + 1)))
                ddlToDate.Items.Insert(intDate, New ListItem(CStr(intDate + 1), CStr(intDate + 1)))
            Next
            ddlFromDate.SelectedValue = "1"
            ' A last day is never below 28, so the two-digit "dd" text matches the unpadded item
            ' value.
            ddlToDate.SelectedValue = dtLastDay.ToString("dd")
        Catch ex As Exception
            lblError.Text = "Please enter valid year"
        End Try
    End Sub

    Private Sub LoadVerificationMode()
        dictVerifyMode = New Dictionary(Of String, String)
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetVerificationMode(dictVerifyMode, Nothing)
    End Sub

    Private Sub LoadAttendanceStates()
        dictAttendanceState = New Dictionary(Of String, String)
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetAttendanceStates(dictAttendanceState)
    End Sub

    Private Sub LoadDevice()
        Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim lstDevices As New ArrayList

        eTimeTrackLiteLibrary.Manage.ManualEntryManagement.GetDeviceList(lstDevices, err, "")
        ' On error the device dropdown stays unbound.
        If err.Message <> "" Then
            Exit Sub
        End If

        If lstDevices.Count > 0 Then
            Dim NewRecord As New eTimeTrackLiteLibrary.Data.Common.RecordList
            ' Id 0 heads the list as the "All" choice.
            NewRecord.Id = 0
            NewRecord.Name = "All"
            lstDevices.Insert(0, NewRecord)

            drp_Devices.DataSource = lstDevices
            drp_Devices.DataValueField = "Id"
            drp_Devices.DataTextField = "Name"
            drp_Devices.DataBind()
            ' The query-string device is preselected only when it matches a listed value.
            Dim strDeviceId As String = Request.QueryString("DeviceId")
            If strDeviceId IsNot Nothing AndAlso drp_Devices.Items.FindByValue(strDeviceId) IsNot Nothing Then
                drp_Devices.SelectedValue = strDeviceId
            End If
        End If
    End Sub

    Private Sub LoadLogs()
        Dim intYear As Integer
        ' The year needs at least four characters, digits only (NumberStyles.None rejects signs
        ' and spaces), and at most 9999.
        If txtYear.Text <> "" And txtYear.Text.Length > 3 And Integer.TryParse(txtYear.Text, System.Globalization.NumberStyles.None, System.Globalization.CultureInfo.InvariantCulture, intYear) AndAlso intYear <= Date.MaxValue.Year Then
            lblError.Text = ""
            Dim strWhere As String = ""
            Dim FromDate, ToDate As Date
            ' A kept day can be missing from the new month, such as 31 after switching to April.
            ' CDate then throws, AddDates resets the lists to 1..30, and the range covers the
            ' whole month.
            Try
                FromDate = CDate(txtYear.Text & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlFromDate.SelectedValue.ToString)
                ToDate = CDate(txtYear.Text & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlToDate.SelectedValue.ToString)
            Catch ex As Exception
                AddDates(CInt(txtYear.Text), CInt(ddlMonth.SelectedValue.ToString))
                FromDate = CDate(txtYear.Text & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlFromDate.SelectedValue.ToString)
                ToDate = CDate(txtYear.Text & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlToDate.SelectedValue.ToString)
            End Try
            ' For 2024-02 and days 1 to 29 the text is " dl.LogDate >= #2024-02-01 00:00 # And
            ' dl.LogDate <= #2024-02-29 23:59:59 #  ".
            strWhere = strWhere & " dl.LogDate >= #" & FromDate.ToString("yyyy-MM-dd") & " 00:00 # And "
            strWhere = strWhere & " dl.LogDate <= #" & ToDate.ToString("yyyy-MM-dd") & " 23:59:59 #  "

            Dim dvLogRecords As New DataView
            Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceLogListForWeb(dvLogRecords, CInt(ddlMonth.SelectedValue.ToString), txtYear.Text, drp_Devices.SelectedValue.ToString, err, strWhere, ddlSortBy.SelectedValue.ToString, ddlSortOrder.SelectedValue.ToString)
            If err.Message <> "" Then
                Exit Sub
            End If
            Try
                ' A non-numeric page size leaves the grid's previous PageSize.
                DG_DeviceLogRecords.PageSize = CInt(txtPageSize.Text)
            Catch ex As Exception

            End Try
            ' The upper-case columns are renamed to these mixed-case names. A missing column makes
            ' the indexer return Nothing and throw.
            dvLogRecords.Table.Columns("ISAPPROVED").ColumnName = "IsApproved"
            dvLogRecords.Table.Columns("LONGITUDE").ColumnName = "Longitude"
            dvLogRecords.Table.Columns("LATITUDE").ColumnName = "Latitude"
            dvLogRecords.Table.Columns("DEVICEID").ColumnName = "DeviceId"
            dvLogRecords.Table.Columns("DEVICELOGID").ColumnName = "DeviceLogId"

            DG_DeviceLogRecords.DataSource = dvLogRecords
            DG_DeviceLogRecords.DataBind()

            ' Month 2 and year 2024 give "DeviceLogs_2_2024", which the page keeps in a hidden
            ' field.
            Dim TableName As String = "DeviceLogs_" + ddlMonth.SelectedValue.ToString + "_" + txtYear.Text
            hdn_TableName.Value = TableName
        Else
            lblError.Text = "Please enter valid year"
        End If

    End Sub

    Protected Sub btnGo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGo.Click
        LoadLogs()
    End Sub

    Protected Sub DG_DeviceLogRecords_RowDataBound(ByVal sender As Object, ByVal e As Obout.Grid.GridRowEventArgs) Handles DG_DeviceLogRecords.RowDataBound

    End Sub


    Protected Sub ddlMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ddlMonth.SelectedIndexChanged
        ' An empty year falls back to the current year, so CInt below gets a number.
        If txtYear.Text = "" Then
            txtYear.Text = Now.Year.ToString
        End If

        AddDates(CInt(txtYear.Text), CInt(ddlMonth.SelectedValue.ToString))
    End Sub


    Protected Sub txtYear_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtYear.TextChanged
        lblError.Text = ""
        If txtYear.Text <> "" Then
            Try
                ' CInt throws on non-numeric text such as "20x4", which is reported as an invalid
                ' year.
                AddDates(CInt(txtYear.Text), CInt(ddlMonth.SelectedValue.ToString))
            Catch ex As Exception
                lblError.Text = "Please enter valid year"
            End Try
        Else
            lblError.Text = "Please enter valid year"
        End If
    End Sub
End Class
