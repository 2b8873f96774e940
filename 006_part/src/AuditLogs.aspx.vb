' Shows audit log records for a chosen year, month and day range. Each load first requires a
' referrer (unless the path contains "Default"), matching session and cookie AuthToken values, a
' logged-in user and the AuditLogs permission. On first load it sets year and month to today,
' fills the day lists through AddDates and sets the session row limit to 50. Every load then calls
' LoadLogs, which builds a date-range filter and binds the results to the grid. Changing the month
' or year rebuilds the day lists.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Manage


Partial Class Manage_AuditLogs
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Request.FilePath.Contains("Default") Then
            Dim strURL As String = ""

            If Request.UrlReferrer IsNot Nothing Then
                ' Takes the last path segment of the referring URL, so the check below only tests
                ' whether a referrer was present.
                strURL = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If strURL = "" Then

                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            ' A mismatched token logs out, and a missing session token or cookie falls to the Else
            ' branch, which does the same.
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' Sends the parent window to the login page and stops, so CheckPermission never reads
            ' a null user.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        Else
            ''Check Permission
            CheckPermission()
            If Not IsPostBack Then

                txtYear.Text = Now.Year.ToString
                ddlMonth.SelectedValue = Now.Month.ToString
                ' The day lists must be filled before LoadLogs, because LoadLogs builds its dates
                ' from their selected values.
                AddDates(CInt(txtYear.Text), CInt(ddlMonth.SelectedValue.ToString))
                ''Default Limit 
                Session("DataLimit") = "50"
            End If

            ''Fill Logs DataView
            LoadLogs()
            ''Check Data limit
            If DG_AuditRecords.PageSize * (DG_AuditRecords.CurrentPageIndex + 1) >= CInt(Session("DataLimit").ToString) Then
            End If

        End If
    End Sub

    Private Sub AddDates(intYear As Integer, intMonth As Integer)


        ddlFromDate.Items.Clear()
        ddlToDate.Items.Clear()

        Try
            ' The date comes from text such as "2024-2-1". If the conversion fails, the catch
            ' leaves both lists empty, since they were cleared first.
            Dim StrInput As Date = intYear & "-" & intMonth & "-1"
            Dim lastDay As Date = CommonFunctions.LastDayOfMonth(StrInput)

            ' The loop count is the day number of the month's last day. For February 2024 that is
            ' 29, which gives items 1 to 29.
            For i As Integer = 0 To CInt(lastDay.ToString("dd")) - 1
                ddlFromDate.Items.Insert(i, New ListItem((i + 1), (i + 1)))
                ddlToDate.Items.Insert(i, New ListItem((i + 1), (i + 1)))
            Next

            ddlFromDate.SelectedValue = "1"
            ' Selecting the last day makes the default range cover the whole month.
            ddlToDate.SelectedValue = lastDay.ToString("dd")
        Catch ex As Exception

        End Try
    End Sub

    ''Check page permission
    Public Sub CheckPermission()
        Dim SessionVar As User
        SessionVar = CType(Session("LoginUser"), User)

        ' A user without this permission name is redirected away before any logs load.
        If Not SessionVar.PermissionNameList.Contains("AuditLogs") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

    ''Fill Logs DataView
    Private Sub LoadLogs()

        ''Validate Year
        If txtYear.Text <> "" And txtYear.Text.Length > 3 Then
            lblError.Text = ""
            Dim tmpDateTo As Date
            Dim SqlSearch As String = ""

            Dim tmpDateFrom As DateTime
            Try
                ' A stale day fails here, such as 31 left over after switching to a 30-day month.
                ' The fallback rebuilds the lists, resetting the range to the full month, and
                ' retries once.
                tmpDateFrom = CDate(txtYear.Text & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlFromDate.SelectedValue.ToString)
                tmpDateTo = CDate(txtYear.Text & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlToDate.SelectedValue.ToString)
            Catch ex As Exception
                Try
                    AddDates(CInt(txtYear.Text), CInt(ddlMonth.SelectedValue.ToString))
                    tmpDateFrom = CDate(txtYear.Text & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlFromDate.SelectedValue.ToString)
                    tmpDateTo = CDate(txtYear.Text & "-" & ddlMonth.SelectedValue.ToString & "-" & ddlToDate.SelectedValue.ToString)
                Catch ex2 As Exception
                    lblError.Text = "Please enter valid year"
                    Exit Sub
                End Try
            End Try

            ' The range becomes, for example, 2024-03-01 00:00 to 2024-03-31 23:59:59, so the
            ' whole final day is included.
            SqlSearch = SqlSearch & " dl.LogDateTime >= #" & tmpDateFrom.ToString("yyyy-MM-dd") & " 00:00 # And "
            SqlSearch = SqlSearch & " dl.LogDateTime <= #" & tmpDateTo.ToString("yyyy-MM-dd") & " 23:59:59 #  "

            Dim strModule As String = "AdminAuditLogs"

            Try
                ' When Type is absent, ToString throws on Nothing and the catch keeps the admin
                ' module.
                If Request.QueryString("Type").ToString() = "ESS" Then
                    strModule = "ESSAuditLogs"
                End If
            Catch ex As Exception

            End Try

            Dim dvLogs As New DataView
            Dim errorObject As New ErrorObj

            ''Dataview , Month, Year , ModuleName , ErrorObj , Limit , SqlSearch
            AuditLogManagement.GetAuditLogList(dvLogs, ddlMonth.SelectedValue.ToString, txtYear.Text, strModule, errorObject, Session("DataLimit").ToString, SqlSearch)

            ' A non-empty error message leaves the grid unbound and shows the message instead.
            If errorObject.Message <> "" Then
                lblError.Text = errorObject.Message
            Else

                Try
                    ' Non-numeric page size text keeps the grid's current page size.
                    DG_AuditRecords.PageSize = CInt(txtPageSize.Text)
                Catch ex As Exception

                End Try

                DG_AuditRecords.DataSource = dvLogs
                DG_AuditRecords.DataBind()
            End If

        Else
            lblError.Text = "Please enter valid year"
        End If

    End Sub

    Protected Sub btnGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGo.Click
        ' Page_Load has already called LoadLogs before this handler runs, so a Go postback loads
        ' the logs twice.
        LoadLogs()
    End Sub

    Protected Sub ddlMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlMonth.SelectedIndexChanged
        If txtYear.Text = "" Then
            txtYear.Text = Now.Year.ToString
        End If

        ' An empty year falls back to the current year before the day lists are rebuilt.
        AddDates(CInt(txtYear.Text), CInt(ddlMonth.SelectedValue.ToString))
    End Sub

    Protected Sub txtYear_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYear.TextChanged
        lblError.Text = ""
        If txtYear.Text <> "" Then
            Try
                ' AddDates catches its own errors, so this catch only sees a year or month that
                ' CInt cannot convert.
                AddDates(CInt(txtYear.Text), CInt(ddlMonth.SelectedValue.ToString))
            Catch ex As Exception
                lblError.Text = "Please enter valid year"
            End Try
        Else
            lblError.Text = "Please enter valid year"
        End If
    End Sub

End Class
