' Shows one day's temperature-device log records in a paged grid, filtered by query-string values
' and page controls. Page_Load checks the referrer and a session/cookie token pair, and redirects
' to the logout page when either check fails. On a first load it fills the device list and the two
' lookup dictionaries; LoadLogs then runs on every request. LoadLogs builds a date-bounded
' criteria string, has the library query the month's log table and binds the result. RowDataBound
' then replaces code values in two columns with their text from the shared dictionaries.
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Manage
Imports System.Data
Imports System.Web
Imports Obout.Grid

Partial Class Manage_Covid19DeviceLogList
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared fields are common to every request and user of this page, and they are replaced only
    ''' on a first (non-postback) load, so a postback reads whatever the latest first load stored.
    ''' </summary>
    Private Shared dictVerifyMode As New Dictionary(Of String, String)
    Private Shared dictAttendanceState As New Dictionary(Of String, String)
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Paths containing "Default" skip the referrer check; for any other path, a missing
        ' referrer leaves ReferringPage empty and forces logout.
        If Not Request.FilePath.Contains("Default") Then
            Dim ReferringPage As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ReferringPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If (ReferringPage = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token must exist and equal the AuthToken cookie value; a missing value on
        ' either side also logs out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx") 'optional
        End If
        If Session("LoginUser") Is Nothing Then
            ' The script moves the parent window, not only this frame, to the login page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' The device drop-down must be bound before LoadLogs reads its selected value, which
            ' is why the loads come first.
            If Not IsPostBack Then
                LoadDevice()
                LoadAttendanceStates()
                LoadVerificationMode()

                Session("DataLimit") = "50"
            End If
            ' Runs on every load, including postbacks, so paging and the Go button both re-query.
            LoadLogs()
            If DG_DeviceLogRecords.PageSize * (DG_DeviceLogRecords.CurrentPageIndex + 1) >= CInt(Session("DataLimit").ToString) Then

            End If
        End If
    End Sub
    Private Sub LoadVerificationMode()
        Dim verifyMode As New Dictionary(Of String, String)
        DeviceManagement.GetVerificationMode(verifyMode, Nothing)
        dictVerifyMode = verifyMode
    End Sub
    Private Sub LoadAttendanceStates()
        Dim attendanceState As New Dictionary(Of String, String)
        DeviceManagement.GetAttendanceStates(attendanceState)
        dictAttendanceState = attendanceState
    End Sub
    Private Sub LoadDevice()
        Dim Result As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DeviceList As New ArrayList
        ' Only devices whose FaceDeviceType is FaceTMP or ExternalTMP are listed.
        Dim SelectStr = " where (FaceDeviceType='FaceTMP' or FaceDeviceType='ExternalTMP') "
        ManualEntryManagement.GetDeviceList(DeviceList, Result, SelectStr)
        ' On a library error the drop-down stays unbound.
        If Result.Message <> "" Then
            Exit Sub
        End If
        If DeviceList.Count > 0 Then
            ' An entry labelled "All" with Id 0 goes first, so it is the default selection passed
            ' to the query.
            Dim list As New eTimeTrackLiteLibrary.Data.Common.RecordList
            list.Id = 0
            list.Name = "All"
            DeviceList.Insert(0, list)
            drp_Devices.DataSource = DeviceList
            drp_Devices.DataValueField = "Id"
            drp_Devices.DataTextField = "Name"
            drp_Devices.DataBind()

        End If
    End Sub
    Private Sub LoadLogs()
        Dim SelectedDate = Request.QueryString("SelectedDate").ToString()
        ' The date is normalised to yyyy-MM-dd; the table name uses Month without a leading zero,
        ' so month 3 gives DeviceLogs_3_ followed by the four-digit year.
        SelectedDate = CDate(SelectedDate).ToString("yyyy-MM-dd")
        Dim strTabName As String = "DeviceLogs_" + Convert.ToDateTime(SelectedDate).Month.ToString + "_" + Convert.ToDateTime(SelectedDate).Year.ToString
        lblError.Text = ""

        Dim strCriteria As String = ""
        ' The # delimiters bound the whole selected day, from 00:00 to 23:59:59.
        strCriteria += " dl.LogDate >= #" + Convert.ToDateTime(SelectedDate).ToString("yyyy-MM-dd") + " 00:00 # And "
        strCriteria += " dl.LogDate <= #" + Convert.ToDateTime(SelectedDate).ToString("yyyy-MM-dd") + " 23:59:59 #  "
        Dim RecordsType As String = Request.QueryString("RecordsType").ToString()
        Dim MaxTemp As String = Request.QueryString("MaxTemp").ToString()
        Dim maxTempValue As Double
        ' MaxTemp is parsed with the invariant culture and rewritten in that form, so "37.50"
        ' becomes "37.5" with a dot decimal.
        Dim maxTempValid As Boolean = Double.TryParse(MaxTemp, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, maxTempValue)
        If maxTempValid Then MaxTemp = maxTempValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
        ' Normal and High need a valid threshold, and without one the grid is not rebound. Any
        ' other RecordsType selects mask-off records and ignores MaxTemp.
        If (RecordsType = "Normal" OrElse RecordsType = "High") AndAlso Not maxTempValid Then Exit Sub
        If RecordsType = "Normal" Then
            ' Normal keeps readings at or below the threshold, but only for users with no approved
            ' (IsApproved=-1) reading above it on the same day in that table.
            strCriteria += "  and dl.BodyTemperature<=" + MaxTemp + " and (d.FaceDeviceType='FaceTMP' or d.FaceDeviceType='ExternalTMP') and dl.UserId not in (select  UserId from " + strTabName + " where BodyTemperature>" + MaxTemp + " and IsApproved=-1 and  Logdate>=#" + Convert.ToDateTime(SelectedDate).ToString("yyyy-MM-dd 00:00") + "#  and LogDate<=#" + Convert.ToDateTime(SelectedDate).ToString("yyyy-MM-dd 23:59:59") + "# ) "
        ElseIf RecordsType = "High" Then
            strCriteria += " and dl.BodyTemperature>" + MaxTemp + " and (d.FaceDeviceType='FaceTMP' or d.FaceDeviceType='ExternalTMP') "
        Else
            strCriteria += " and  dl.IsMaskOn=0 and (d.FaceDeviceType='FaceTMP' or d.FaceDeviceType='ExternalTMP')  "
        End If
        ' Registered means a UserId that is not null, empty, "0" or a single space, and
        ' UnRegistered is the reverse; any other choice adds no user filter.
        If ddl_Users.Text = "Registered" Then
            strCriteria += " and  ((dl.UserId IS NOT NULL) and (dl.UserId<>'') and (dl.UserId<>'0') and (dl.UserId<>' ')) "
        ElseIf ddl_Users.Text = "UnRegistered" Then
            strCriteria += " and  ((dl.UserId IS NULL) Or (dl.UserId='') Or (dl.UserId='0') Or (dl.UserId=' ')) "
        End If

        Dim auditLogDV As New DataView
        Dim Result As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The sort field and sort order come from the two drop-downs.
        DeviceManagement.GetCovid19DeviceLogListForWeb(auditLogDV, Convert.ToDateTime(SelectedDate).Month.ToString, Convert.ToDateTime(SelectedDate).Year.ToString, drp_Devices.SelectedValue.ToString(), Result, strCriteria, ddlSortBy.SelectedValue.ToString(), ddlSortOrder.SelectedValue.ToString())
        ' On a library error the grid keeps its earlier binding.
        If Result.Message <> "" Then
            Exit Sub
        End If
        Try
            ' A non-numeric page size is ignored, so the grid keeps its current size.
            DG_DeviceLogRecords.PageSize = CInt(txtPageSize.Text)
        Catch ex As Exception
        End Try
        ' The library returns upper-case column names, which are renamed to mixed case; each
        ' rename throws if that column is absent.
        auditLogDV.Table.Columns("DEVICELOGID").ColumnName = "DeviceLogId"
        auditLogDV.Table.Columns("LONGITUDE").ColumnName = "Longitude"
        auditLogDV.Table.Columns("LATITUDE").ColumnName = "Latitude"
        auditLogDV.Table.Columns("TABLENAME").ColumnName = "TableName"
        auditLogDV.Table.Columns("FILENAME").ColumnName = "FileName"
        auditLogDV.Table.Columns("ISMASKON").ColumnName = "IsMaskOn"
        DG_DeviceLogRecords.DataSource = auditLogDV
        DG_DeviceLogRecords.DataBind()
    End Sub
    Protected Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click
        LoadLogs()
    End Sub
    Protected Sub DG_DeviceLogRecords_RowDataBound(sender As Object, e As GridRowEventArgs) Handles DG_DeviceLogRecords.RowDataBound
        ' Cell 8 holds a verification-mode code and is replaced by its text; an unknown code
        ' throws KeyNotFoundException and the cell is blanked.
        If Not String.IsNullOrEmpty(e.Row.Cells(8).Text) Then
            Try
                e.Row.Cells(8).Text = dictVerifyMode.Item(e.Row.Cells(8).Text)
            Catch ex As Exception
                e.Row.Cells(8).Text = ""
            End Try
        End If
        ' Cell 7 maps an attendance-state code the same way, and an unknown code is blanked.
        If Not String.IsNullOrEmpty(e.Row.Cells(7).Text) Then
            Try
                e.Row.Cells(7).Text = dictAttendanceState.Item(e.Row.Cells(7).Text)
            Catch ex As Exception
                e.Row.Cells(7).Text = ""
            End Try
        End If

    End Sub
End Class
