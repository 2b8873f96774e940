Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary
Imports System.Data
Imports Obout.Grid

Partial Class Manage_EmployeeDeviceLogs
    Inherits System.Web.UI.Page

    Shared dictVerifyMode As New Dictionary(Of String, String)
    Shared dictAttendanceState As New Dictionary(Of String, String)

    ''' <summary>
    ''' Runs on every request in a fixed order. First comes the referrer check, then the session and
    ''' cookie token match, then the login check and the permission check. After that come the
    ''' one-time dropdown setup and the dictionary loading on a first request. Grid population comes
    ''' last, after the filter dropdown holds its posted value.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Check browser back button
        If Not Request.FilePath.Contains("Default") Then
            ' The last path segment of the referring URL, for example "Home.aspx", stands in for
            ' the previous page. With no referrer it stays empty, which sends the user to logout.
            Dim PreviousURL As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                PreviousURL = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If (PreviousURL = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        'check authentication start here
        If (Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing) Then
            ' The AuthToken kept in session must equal the AuthToken cookie value. A mismatch, or
            ' either one missing, sends the user to logout.
            If (Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Response.Write does not stop the page, but the Else branch is skipped. So a missing
        ' LoginUser only sends the script that moves the parent window to Default.aspx.
        If (Session("LoginUser") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else


            'Get Data permission for Devices 
            CheckPermission()

            ' Dropdown contents and the year and month defaults are loaded only on a first
            ' request. On postbacks the controls keep their values and their selected filter.
            If (Not Page.IsPostBack) Then
                txt_Year.Text = Now.Year
                drp_SelectMonth.SelectedValue = Now.Month
                LoadDevice()
                LoadValueInFromAndToDate()
                LoadTimings()

                LoadDevice()
                LoadDeviceForManualEntries()
                LoadWorkCode()
                ' Both dictionaries are filled before PopulateDatagrid below, so the first data
                ' binding can already translate codes in RowDataBound.
                LoadAttendanceStates()
                LoadVerificationMode()
            End If
            ' Runs on postbacks too. The grid is rebound on every request from the current year,
            ' month and device filter.
            PopulateDatagrid()
        End If

    End Sub
    ''' <summary>
    ''' Fills a new dictionary and then replaces the Shared reference. The dictionary is not cleared
    ''' in place, so the shared instance read by RowDataBound is never emptied.
    ''' </summary>
    Private Sub LoadVerificationMode()
        Dim verifyModes As New Dictionary(Of String, String)
        Manage.DeviceManagement.GetVerificationMode(verifyModes, Nothing)
        dictVerifyMode = verifyModes
    End Sub
    Private Sub LoadAttendanceStates()
        Dim attendanceStates As New Dictionary(Of String, String)
        Manage.DeviceManagement.GetAttendanceStates(attendanceStates)
        dictAttendanceState = attendanceStates
    End Sub
    ''' <summary>
    ''' Users without ViewLogRecords are redirected away. For users without DeleteLogRecords, only
    ''' the first column headed "Delete" has deleting turned off. The first loop finds that column
    ''' by its header text, so it must run before the second loop blanks the "Delete" and "Edit"
    ''' headers for everyone.
    ''' </summary>
    Sub CheckPermission()

        'Check Permission to view this page
        If Not (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("ViewLogRecords")) Then
            Response.Redirect("~/UserPermissions.aspx")
            Exit Sub
        End If
        If Not (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("DeleteLogRecords")) Then
            Dim i As Integer = 0
            While i < Dg_EmployeeLogRecords.Columns.Count
                If (Dg_EmployeeLogRecords.Columns(i).HeaderText = "Delete") Then
                    Dg_EmployeeLogRecords.Columns(i).HeaderText = ""
                    Dg_EmployeeLogRecords.Columns(i).AllowDelete = False
                    Exit While
                End If
                i += 1
            End While
        End If

        Dim count As Integer = 0
        While count < Dg_EmployeeLogRecords.Columns.Count
            If (Dg_EmployeeLogRecords.Columns(count).HeaderText = "Delete" Or Dg_EmployeeLogRecords.Columns(count).HeaderText = "Edit") Then
                Dg_EmployeeLogRecords.Columns(count).HeaderText = ""
            End If
            count += 1
        End While

    End Sub
    ''' <summary>
    ''' Raised by the grid's insert command, but it updates the existing manual entry named by the
    ''' hidden id and table fields. Outcome text, success or error, is returned through
    ''' e.Record("Error").
    ''' </summary>
    Sub InsertRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs) Handles Dg_EmployeeLogRecords.InsertCommand

        Dim objError As New data.Common.ErrorObj
        Dim objManualEntry As New data.Master.ManualEntry
        objManualEntry.Direction = drp_Direcion.Value
        objManualEntry.ManualEntryId = CInt(hdn_EmployeeManulEntryId.Value)
        objManualEntry.EntryTableName = hdn_LogTableName.Value

        ' Builds text of the form "year-month-day hour:minute" from the editor dropdown values,
        ' for example "Y-3-7 9:5" with unpadded parts.
        Dim result As String = drp_Year.Value & "-" & drp_Month.Value & "-" & drp_Day.Value & " " & drp_Hour.SelectedValue & ":" & drp_Minuts.SelectedValue

        ' Validation happens before any CDate call, so an impossible combination is reported as a
        ' record error instead of raising a conversion exception.
        If (Utilities.CommonFunctions.ValidateTime(result) = False) Then
            e.Record("Error") = "Please enter valid DateTime"
            Return
        End If

        objManualEntry.EmployeeName = txt_EmployeeName.Text
        ' Formats with seconds and parses back again. Since only the hour and minute are composed,
        ' the seconds are always zero.
        objManualEntry.ManualEntryDate = CDate(CDate(result).ToString("yyyy-MM-dd HH:mm:ss"))
        ' Needs a numeric selected value. LoadDeviceForManualEntries binds this list only when the
        ' device list is non-empty.
        objManualEntry.DeviceId = CInt(drp_DeviceName.SelectedValue)
        objManualEntry.UserId = txt_EmployeeCode.Text
        objManualEntry.WorkCode = drp_WorkCode.SelectedValue
        objManualEntry.EntryBy = txtApprovedBy.Text
        objManualEntry.EntryStatus = txtStatus.Text

        Manage.ManualEntryManagement.UpdateManualEntryById(objManualEntry, objError)

        ' The library reports failure only through a non-empty ErrorObj.Message. An empty message
        ' means the update succeeded.
        If (objError.Message <> "") Then
            e.Record("Error") = objError.Message
            Exit Sub
        End If
        Lbl_InvalidError.ForeColor = Drawing.Color.Blue
        e.Record("Error") = "Manual Entry Updated Successfully."
    End Sub
    Sub LoadValueInFromAndToDate()

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Me.drp_Year, Me.drp_Month, Me.drp_Day)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(Me.drp_Hour, Me.drp_Minuts)
    End Sub
    Sub LoadTimings()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(Me.drp_Hour, Me.drp_Minuts)
    End Sub
    Protected Sub drp_FilterCompany_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_FilterDevice.SelectedIndexChanged
        PopulateDatagrid()
    End Sub
    ''' <summary>
    ''' Checks DeleteLogRecords again on the server, independently of the column setting in
    ''' CheckPermission. The entry to delete is named by the hidden fields, not by the grid record
    ''' in e.
    ''' </summary>
    Sub DeleteRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)

        Dim ErrObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim loginUser As eTimeTrackLiteLibrary.Data.Admin.User = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)
        If loginUser Is Nothing OrElse Not loginUser.PermissionNameList.Contains("DeleteLogRecords") Then
            e.Record("Error") = "You do not have permission to delete log records."
            Exit Sub
        End If

        Dim entryId As Integer = CInt(hdn_EmployeeManulEntryId.Value)
        Dim logTableName As String = hdn_LogTableName.Value
        Manage.ManualEntryManagement.DeleteManualEntryById(entryId, ErrObj, logTableName)

        If (ErrObj.Message <> "") Then
            e.Record("Error") = ErrObj.Message
            Exit Sub
        End If
        Lbl_InvalidError.ForeColor = Drawing.Color.Blue
        e.Record("Error") = "Device Log Deleted Successfully. "

    End Sub

    ''' <summary>
    ''' Needs a year. The query is scoped to the login user's CompanyIdList and also takes the
    ''' device filter expression, the selected month and the typed year.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim ErrObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DataView As New DataView
        Dim FilterExpression As String = Me.GenerateFilterExpression
        If (Me.txt_Year.Text <> "") Then
            eTimeTrackLiteLibrary.Manage.ManualEntryManagement.GetEmployeeLogDetailsWithFilterExperession(DataView, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, ErrObj, Me.drp_SelectMonth.SelectedValue.ToString, Me.txt_Year.Text)

            If ErrObj.Message <> "" Then
                Me.lblError.Text = ErrObj.Message
            Else
                ' The returned table carries these columns in upper case. They are renamed to
                ' LogDate and DeviceId before binding.
                DataView.Table.Columns("LOGDATE").ColumnName = "LogDate"
                DataView.Table.Columns("DEVICEID").ColumnName = "DeviceId"
                Me.Dg_EmployeeLogRecords.DataSource = DataView
                Me.Dg_EmployeeLogRecords.DataBind()
            End If
        Else
            Me.lblError.Text = "Please enter year"

        End If


    End Sub
    Private Sub PopulateDatagrid1()

        Dim dt As New DataTable
        Dim i As Integer = 0
        dt.Columns.Add("DeviceLogId")
        dt.Columns.Add("LogDate")
        dt.Columns.Add("DeviceSName")
        dt.Columns.Add("Direction")
        dt.Columns.Add("DeviceId")
        While i < 90000
            Dim row As DataRow = dt.NewRow
            row.Item("DeviceLogId") = CStr(i)
            row.Item("LogDate") = "2010-01-" & i
            row.Item("DeviceSName") = "Device " & i
            row.Item("Direction") = "In"
            row.Item("DeviceId") = "1"
            dt.Rows.Add(row)
            i += 1
        End While
        Me.Dg_EmployeeLogRecords.DataSource = dt
        Me.Dg_EmployeeLogRecords.DataBind()
    End Sub
    ''' <summary>
    ''' Binds the work codes by Id and Name only when the library reports no error. On failure the
    ''' dropdown is left as it is and no message is shown.
    ''' </summary>
    Sub LoadWorkCode()
        Dim ObjWorkCode As New ArrayList
        Dim ErrObj As New data.Common.ErrorObj
        Manage.WorkCodeManagement.GetWorkCodeNamesList(ObjWorkCode, ErrObj)
        If (ErrObj.Message = "") Then
            Me.drp_WorkCode.DataSource = ObjWorkCode
            Me.drp_WorkCode.DataValueField = "Id"
            Me.drp_WorkCode.DataTextField = "Name"
            Me.drp_WorkCode.DataBind()
        End If

    End Sub
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
    ''' <summary>
    ''' On an error, or on an empty list, the device dropdown of the editor stays unbound and no
    ''' message is shown.
    ''' </summary>
    Private Sub LoadDeviceForManualEntries()

        Dim objError As New data.Common.ErrorObj
        Dim lstDevice As New ArrayList
        Manage.ManualEntryManagement.GetManualEntriersDeviceList(lstDevice, objError, "")

        If objError.Message <> "" Then
        Else
            If (lstDevice.Count > 0) Then
                Me.drp_DeviceName.DataSource = lstDevice
                Me.drp_DeviceName.DataValueField = "Id"
                Me.drp_DeviceName.DataTextField = "Name"
                Me.drp_DeviceName.DataBind()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Prepends an "All" entry with Id 0. GenerateFilterExpression treats Id 0 as no device
    ''' restriction.
    ''' </summary>
    Private Sub LoadDevice()

        Dim objError As New data.Common.ErrorObj
        Dim lstDevice As New ArrayList
        Manage.ManualEntryManagement.GetDeviceList(lstDevice, objError, "")

        If objError.Message <> "" Then
            Me.lblError.Text = objError.Message
        Else
            If (lstDevice.Count > 0) Then
                Dim obj As New eTimeTrackLiteLibrary.Data.Common.RecordList
                obj.Id = 0
                obj.Name = "All"
                lstDevice.Insert(0, obj)
                Me.drp_FilterDevice.DataSource = lstDevice
                Me.drp_FilterDevice.DataValueField = "Id"
                Me.drp_FilterDevice.DataTextField = "Name"
                Me.drp_FilterDevice.DataBind()
            End If
        End If

    End Sub
    ''' <summary>
    ''' With device 5 selected the result is " DeviceId = 5 and  DeviceLogId &gt;0 ". With "All" (0)
    ''' or no selection it is " DeviceLogId &gt;0 ". CDbl requires the selected value to be numeric.
    ''' </summary>
    Function GenerateFilterExpression() As String

        Dim strFilterExpression As String = ""

        If (Me.drp_FilterDevice.SelectedValue <> "" AndAlso CDbl(Me.drp_FilterDevice.SelectedValue) <> 0) Then
            strFilterExpression += " DeviceId = " & Me.drp_FilterDevice.SelectedValue & " and "
        End If

        strFilterExpression += " DeviceLogId >0 "

        Return strFilterExpression

    End Function

    Protected Sub btn_Go_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Go.Click

    End Sub

    ''' <summary>
    ''' Replaces raw codes with display text. Cell 21 holds the verification mode and cell 20 the
    ''' attendance state. A code with no entry in the shared dictionaries is left as it is.
    ''' </summary>
    Protected Sub Dg_EmployeeLogRecords_RowDataBound(sender As Object, e As GridRowEventArgs) Handles Dg_EmployeeLogRecords.RowDataBound


        Dim mappedText As String = Nothing
        ' TryGetValue always overwrites mappedText, so reusing the variable for the second cell
        ' cannot carry over the first cell's text.
        If Not String.IsNullOrEmpty(e.Row.Cells(21).Text) Then
            If dictVerifyMode.TryGetValue(e.Row.Cells(21).Text, mappedText) Then
                e.Row.Cells(21).Text = mappedText
            End If
        End If

        If Not String.IsNullOrEmpty(e.Row.Cells(20).Text) Then
            If dictAttendanceState.TryGetValue(e.Row.Cells(20).Text, mappedText) Then
                e.Row.Cells(20).Text = mappedText
            End If
        End If

    End Sub
End Class
