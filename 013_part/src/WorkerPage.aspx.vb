Imports System.Linq
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage

Partial Public Class WorkerPage
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Backed by view state, so the table travels with the page across postbacks. The getter
    ''' creates an empty table when none is stored, so reads never return Nothing.
    ''' </summary>
    Private Property dtTempDevices() As Data.DataTable
        Get
            If (Me.ViewState("dtTempDevices") Is Nothing) Then
                Me.ViewState("dtTempDevices") = New Data.DataTable

            End If
            Return TryCast(Me.ViewState("dtTempDevices"), Data.DataTable)
        End Get
        Set(ByVal value As Data.DataTable)
            Me.ViewState("dtTempDevices") = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same referrer, token and login checks as the other secured pages. The first load
    ''' alone fills the counts, the filters and the grid.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Not Request.FilePath.Contains("Default")) Then
            Dim strPrevUrl As String = ""
            If (Not Request.UrlReferrer Is Nothing) Then
                strPrevUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If (strPrevUrl = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        If (Not Session("AuthToken") Is Nothing AndAlso (Not Request.Cookies("AuthToken") Is Nothing)) Then
            If (Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        ElseIf Request.Form(hidSourceID.UniqueID) <> "" Then
            ' A grid callback: the rest of the load is skipped, after the checks above.
        ElseIf (Not (IsPostBack)) Then
            UpdateCountDetails()
            LoadFilterLocation()
            ' A query value is applied only if it matches an existing item. Setting SelectedValue
            ' to a value that is not in the list would throw.
            If Not Request.QueryString("Location") Is Nothing AndAlso Not drp_Location.Items.FindByValue(Request.QueryString("Location")) Is Nothing Then
                drp_Location.SelectedValue = Request.QueryString("Location")
            End If
            If Not Request.QueryString("Status") Is Nothing AndAlso Not drp_Status.Items.FindByValue(Request.QueryString("Status")) Is Nothing Then
                drp_Status.SelectedValue = Request.QueryString("Status")
            End If
            If Not Request.QueryString("Interval") Is Nothing Then
                Try
                    ' Values below 10 are raised to 10; for example, "5" becomes 10. Text that
                    ' cannot be converted, such as "abc", makes CInt throw, and the catch falls
                    ' back to 30.
                    Dim num As Integer = CInt(Request.QueryString("Interval"))
                    If num < 10 Then
                        num = 10
                    End If
                    txt_Interval.Text = num
                Catch ex As Exception
                    txt_Interval.Text = "30"
                End Try
            End If

            btnUpdate.Enabled = True

            PopulateDataGrid()
        End If
    End Sub
    ''' <summary>
    ''' "All" is put at index 0 before the locations are added. On error the list gets no items, not
    ''' even "All". The items persist across postbacks through view state.
    ''' </summary>
    Sub LoadFilterLocation()
        Dim Err As New Common.ErrorObj
        Dim LocationList As New ArrayList()
        DeviceManagement.GetLocationlist(LocationList, Err)
        If Err.Message = "" Then
            drp_Location.Items.Insert(0, "All")
            For Each lc As String In LocationList
                drp_Location.Items.Add(lc)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The employee counts are limited to the logged-in user's company list, while the device
    ''' counts are not.
    ''' </summary>
    Private Sub UpdateCountDetails()


        lblRegEmployees.Text = EmployeeManagement.GetRegisteredEmployeeCount(DirectCast(Session("LoginUser"), Admin.User).CompanyIdList)

        lblActiveEmployees.Text = EmployeeManagement.GetActiveEmployeeCount(DirectCast(Session("LoginUser"), Admin.User).CompanyIdList)

        lblPrEmployees.Text = EmployeeManagement.GetPresentEmployeeCount(CType(Session("LoginUser"), Admin.User).CompanyIdList)
        lblActDevices.Text = (EmployeeManagement.GetActiveDevicesCount)
        lblInActDevices.Text = (EmployeeManagement.GetInActiveDevicesCount)


    End Sub

    ''' <summary>
    ''' A device counts as online when its last ping is within five minutes of now.
    ''' </summary>
    Public Sub PopulateDataGrid()
        Dim dtnow As DateTime = DateTime.Now
        ' The ToString/CDate round trip drops fractional seconds. For example, 10:07:30.8 gives a
        ' cutoff of 10:02:30, written later in the same string format used by the RowFilter.
        Dim dtAdd5 As DateTime = CDate((dtnow.AddMinutes(-5)).ToString)
        Dim dsDeviceDetails As New DataView

        Dim Err As New Common.ErrorObj
        Dim Wsearchs As String = ""
        ' Single quotes are doubled so that a name like O'Hara becomes 'O''Hara' inside the filter
        ' expression.
        If (drp_Location.Text <> "All") Then
            Wsearchs = " DeviceLocation='" + drp_Location.Text.Replace("'", "''") + "'"
        End If
        DeviceManagement.GetDashboardDeviceDetails(dsDeviceDetails, Err, "LastPing", Wsearchs)
        If Not dsDeviceDetails.Table Is Nothing Then
            ' Renames the upper-case column names returned by the query to the mixed-case names
            ' that the grid bindings and the filters below use.
            dsDeviceDetails.Table.Columns("LASTPING").ColumnName = "LastPing"
            dsDeviceDetails.Table.Columns("DEVICEID").ColumnName = "DeviceId"
            If (Err.Message = "") Then
                Try
                    grid_Devices.PageSize = 50
                Catch ex As Exception

                End Try

                Dim dvFiltered As New DataView()
                If (drp_Status.Text = "Online") Then
                    ' dvFiltered points at the same view, so RowFilter filters dsDeviceDetails
                    ' itself. Any status other than Online or Offline leaves all rows visible.
                    dvFiltered = dsDeviceDetails
                    dvFiltered.RowFilter = "LastPing>='" + CStr(dtAdd5) + "'"
                ElseIf (drp_Status.Text = "Offline") Then
                    dvFiltered = dsDeviceDetails
                    dvFiltered.RowFilter = "LastPing<'" + CStr(dtAdd5) + "'"
                Else
                    dvFiltered = dsDeviceDetails
                End If
                dvFiltered.Table.Columns("DEVICEID").ColumnName = "DeviceId"
                dvFiltered.Table.Columns("DEVICESNAME").ColumnName = "DeviceSName"
                dvFiltered.Table.Columns("DEVICEFNAME").ColumnName = "DeviceFName"
                dvFiltered.Table.Columns("SERIALNUMBER").ColumnName = "SerialNumber"
                dvFiltered.Table.Columns("LASTPING").ColumnName = "LastPing"
                grid_Devices.DataSource = dvFiltered
                grid_Devices.DataBind()

                ' ToTable copies only the rows that pass the current filter, and that snapshot is
                ' what view state keeps.
                dtTempDevices = dvFiltered.ToTable

                Try

                    ' A SerialNumber key lets rows be looked up by serial number. Repeated or null
                    ' serials make the assignment throw, and the table is then left without a key.
                    dtTempDevices.PrimaryKey = New DataColumn() {dtTempDevices.Columns("SerialNumber")}
                Catch ex As Exception
                End Try

            End If
        End If
    End Sub

    ''' <summary>
    ''' Has an event-handler signature so it can be wired to a control event. It re-runs the full
    ''' query with the current filter selections.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As EventArgs)
        PopulateDataGrid()

    End Sub


    Protected Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ' Redirecting turns the next load into a first load, so the filters are re-read from the
        ' query string. For example, a location of "Main Gate" is encoded as "Main+Gate".
        Response.Redirect("WorkerPage.aspx?Location=" & Server.UrlEncode(drp_Location.SelectedValue) & "&" & "Status=" & Server.UrlEncode(drp_Status.SelectedValue) & "&" & "Interval=" & Server.UrlEncode(txt_Interval.Text))
    End Sub
End Class
