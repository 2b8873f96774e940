Imports System.Data
Imports System.Web
Imports System.Web.UI
Imports System.Collections.ArrayList
Imports eTimeTrackLiteLibrary
Imports System.Web.UI.WebControls.BaseDataList
Imports System.Web.UI.WebControls

Imports System.Data.SqlClient
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utils
Imports eTimeTrackLiteLibrary.Data

Imports System.Web.Services
Imports eTimeTrackLite.UserAuth
Imports eTimeTrackLite.WebReference

Partial Public Class Dashboard
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Calls whenever page loads
    ''' </summary>
    ''' <param name="sender">Provides a reference to the object that raised the event.</param>
    ''' <param name="e">EventArgs object that contains the event data.</param>
    ''' <remarks>Validate user request.
    ''' Sends the user back to the login page if there is no logged in user.
    ''' Load all dependent controls on page load.</remarks>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any path without "Default" in it needs a referrer. With no referrer header the user is
        ' sent to logout. Response.Redirect ends the response, so the steps below do not run.
        If Not Request.FilePath.Contains("Default") Then
            Dim strReferrer As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                strReferrer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strReferrer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token must equal the AuthToken cookie. If either one is missing, or they
        ' differ, the user is logged out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not (Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")

        End If


        If (Session("LoginUser") Is Nothing) Then
            ' The script sets window.parent, so when the page sits inside a frame the whole parent
            ' page goes to login, not just the frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Return
        End If
        If Not IsPostBack Then
            ' The date can only be set through the calendar. It starts at today in yyyy-MM-dd, the
            ' text passed to GetDeviceLogsasPerDate.
            Me.txtFromDate.Attributes.Add("readonly", "readonly")
            txtFromDate.Text = Now.ToString("yyyy-MM-dd")
            ' The device list and counts load only on the first request. After that the dropdown
            ' keeps its items in view state.
            Call LoadDevice()
            Call UpdateCountDetails()
        End If
        ' This runs on every request, postbacks included, so the grid is rebound each time.
        ' btnGo_Click calls it again after its checks.
        LoadLogs()
    End Sub
    Protected Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click
        Response.Redirect("Default.aspx")

    End Sub

    ''' <summary>
    ''' Loads device data
    ''' </summary>
    ''' <remarks>This method fills the device list.</remarks>
    Private Sub LoadDevice()
        Dim ErrorObj As New ErrorObj
        Dim DeviceList As New ArrayList
        Call ManualEntryManagement.GetDeviceList(DeviceList, ErrorObj, "")
        ' If the lookup fails, the dropdown stays unbound and SelectedValue stays empty.
        If (ErrorObj.Message <> "") Then
            Return
        End If
        If DeviceList.Count > 0 Then
            Dim FirstSelected As New eTimeTrackLiteLibrary.Data.Common.RecordList
            ' The placeholder Id 0 is what btnGo_Click and LoadLogs treat as no device chosen.
            FirstSelected.Id = 0
            FirstSelected.Name = "--Select--"
            DeviceList.Insert(0, FirstSelected)
            Me.ddlDevice.DataSource = DeviceList
            Me.ddlDevice.DataValueField = "Id"
            Me.ddlDevice.DataTextField = "Name"
            Me.ddlDevice.DataBind()
        End If
    End Sub
    Protected Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click
        Me.lblError.Text = ""
        If (Me.ddlDevice.SelectedValue = Nothing) Then
            Me.lblError.Text = "Please select device"
            Return
        End If
        If (Me.ddlDevice.SelectedValue = "0") Then
            Me.lblError.Text = "Please select device"
            Return
        End If
        If (Me.txtFromDate.Text = Nothing) Then
            Me.lblError.Text = "Please select date"
            Return
        End If
        LoadLogs()
    End Sub

    ''' <summary>
    ''' Updates device and company statistics information.
    ''' </summary>
    ''' <remarks> Updates control text in page with latest values of registered employees, present employees and active device count.
    ''' Gets latest value of employee information,device information from database.
    '''</remarks>
    Private Sub UpdateCountDetails()
        ' Registered and present counts are limited to the logged-in user's companies. The active
        ' device count is not.
        Me.lblRegEmployees.Text = EmployeeManagement.GetRegisteredEmployeeCount(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList)
        Me.lblPrEmployees.Text = EmployeeManagement.GetPresentEmployeeCount(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList)
        Me.lblActDevices.Text = EmployeeManagement.GetActiveDevicesCount()

    End Sub

    ''' <summary>
    ''' Gets log information of given device to display in grid control
    ''' </summary>
    ''' <remarks>Search for log information with given data(device and date) and displays in grid control</remarks>
    Private Sub LoadLogs()
        Try
            If (Me.ddlDevice.SelectedValue = 0) Then
                Return
            End If

            Dim dvTT As New DataView
            Dim dt As New DataTable
            Dim err As New ErrorObj
            Dim dvLogFull As New DataView
            Dim dtLogFull As New DataTable
            ' Only employees with EmployeeId above 0 are listed.
            Call EmployeeManagement.GetAllEmployees(dvTT, " EmployeeId>0 ", err, " asc")
            If (err.Message <> "") Then
                Return
            End If

            err = New ErrorObj

            Call EmployeeManagement.GetDeviceLogsasPerDate(dvLogFull, Me.txtFromDate.Text, Me.ddlDevice.SelectedValue.ToString, err)
            ' The distinct copy drops repeated UserId and LogDate pairs, so a punch recorded twice
            ' at the same moment shows once.
            dtLogFull = dvLogFull.ToTable(True, "UserId", "LogDate")
            If (err.Message <> "") Then
                Me.lblError.Text = err.Message
                Return
            End If

            dt = dvTT.ToTable

            dt.Columns.Add("Punches", GetType(String))
            For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                Dim punches As String = ""
                ' A failure for one employee keeps the punches built so far and moves on to the
                ' next row.
                Try

                    ' Logs are matched by EmployeeCodeInDevice compared as text. Two punches at
                    ' 08:59:12 and 17:30:05 become "08:59:12,17:30:05".
                    Dim res() As DataRow = dtLogFull.Select("UserId='" & dt.Rows(i).Item("EmployeeCodeInDevice").ToString & "'")
                    For j As Integer = 0 To res.Length - 1 Step 1
                        punches &= CType(res(j).Item("LogDate").ToString, Date).ToString("HH:mm:ss") & ","
                    Next
                    punches = punches.TrimEnd(",")
                Catch ex As Exception

                End Try

                dt.Rows(i).Item("Punches") = punches
            Next
            dt.DefaultView.Sort = "Punches desc"
            Me.DG_DeviceLogRecords.DataSource = dt
            Me.DG_DeviceLogRecords.DataBind()

        Catch ex As Exception
            'User Messages
            Me.lblError.Text = "Unable to load device logs"
        End Try
    End Sub
    Protected Sub Page_Unload(sender As Object, e As EventArgs) Handles Me.Unload
        Try
            MyBase.Dispose()
            MyBase.Dispose()
        Catch ex As Exception
            'User Messages
        End Try
    End Sub
End Class
