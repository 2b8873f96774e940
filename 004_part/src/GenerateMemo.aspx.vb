Imports eTimeTrackLiteLibrary.Data.Common
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Obout.Grid

Partial Public Class Reports_GenerateMemo
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Page-level error holder passed to LoadDepartment, LoadCompany and the email lookup in
    ''' SendIndvidualMemo. CheckLicenseKeyLimit, PopulateDataGrid and saveMemoDetails declare their
    ''' own local ErrorObj, which hides this one inside those methods.
    ''' </summary>
    Private objError As New ErrorObj()
    ''' <summary>
    ''' Filled by GenerateAndSaveMemo, which replaces it with a new instance, and read by the report
    ''' and mail builders in the same request through the tables named AttendanceLog, MemoDetails
    ''' and ReportDetails. A new page object serves each request, so this field does not carry over
    ''' between postbacks. That is why every report or mail action calls GenerateAndSaveMemo first.
    ''' </summary>
    Dim TargetDataset As New AttendanceDetails()
    ''' <summary>
    ''' Year-month-day text joined from the three date dropdowns. It is rebuilt before each use
    ''' because page fields do not carry over between postbacks.
    ''' </summary>
    Dim AttendanceDate As String
    ''' <summary>
    ''' Counts successful sends in SendIndvidualMemo and starts at zero on each request. The failure
    ''' count is derived by subtracting it from the number of selected records.
    ''' </summary>
    Dim TotalEmailSent As Integer = 0

#Region "Declaration"
    ''' <summary>
    ''' Replaced in SendIndvidualMemo by a view over every current row of the AttendanceLog table.
    ''' </summary>
    Dim objDataView As New DataView
#End Region

#Region "PAGE LOAD"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Pages other than "Default" need a referrer. A request with none, such as a typed
        ' address, is sent to LogOut. Only the last URL segment is kept: a referrer path ending in
        ' "/Reports/Menu.aspx" gives "Menu.aspx".
        If (Request.FilePath.Contains("Default") = False) Then
            Dim strUrlReffere As String = ""
            If Request.UrlReferrer Is Nothing = False Then
                strUrlReffere = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If (strUrlReffere = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token must exist and match the AuthToken cookie. A missing value on either
        ' side, or a mismatch, logs the user out.
        If (Not (Session("AuthToken") Is Nothing) AndAlso Not (Request.Cookies("AuthToken") Is Nothing)) Then
            If (Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        ' With no logged-in user, a script changes the parent window's location to the login page
        ' instead of redirecting this page itself.
        If (Session("LoginUser") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        ElseIf (Not IsPostBack) Then
            ' First load only. The report table is hidden and the license and permission checks
            ' run; either may redirect. The dropdowns are then filled and the status defaults to
            ' Absent with today's date. The status-change handler is called so the subject, body
            ' and signature boxes receive the saved Absent texts.
            tblReport.Visible = False
            CheckLicenseKeyLimit()
            CheckPermission()
            LoadDateInFromDateDrp()
            LoadCompany()
            LoadDepartment()
            LoadReportStatus()
            drp_Status.Text = "Absent"
            ' Selection works only if the calendar lists hold the plain number text from Now.Date,
            ' e.g. "5" for the fifth day. A value not in the list is not accepted by the dropdown.
            Drp_DateDD.SelectedValue = Now.Date.Day
            Drp_DateMM.SelectedValue = Now.Date.Month
            Drp_DateYYYY.SelectedValue = Now.Date.Year
            AttendanceDate = Drp_DateYYYY.SelectedValue + "-" + Drp_DateMM.SelectedValue + "-" + Drp_DateDD.SelectedValue
            drp_Status_SelectedIndexChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Picks one of three license rules from the session's MasterSettings and redirects to
    ''' LicenseKeyViolation when the current device or employee counts break it.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()

        Dim EmployeeCount As Integer = 0
        Dim DeviceCount As Integer = 0
        Dim objError As New ErrorObj
        Dim StringDate As String

        ' Both counts come back through the ByRef arguments.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, objError)

        ' Case one: neither a valid nor a trial license. An expiry date before today, more than 5
        ' devices or more than 200 employees causes a redirect.
        If ((Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense) And (Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense)) Then
            StringDate = CType(CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate, Date).ToString("yyyy-MM-dd")

            ' Both sides use the fixed-width yyyy-MM-dd pattern, so comparing them as text orders
            ' them the same way as the dates. An expiry day earlier than today compares as
            ' smaller.
            If (StringDate < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf ((Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense) And (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense)) Then
            ' Case two: trial license. Only the 5-device and 200-employee limits apply; expiry is
            ' not checked here.
            If (DeviceCount > 5 Or EmployeeCount > 200) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' Case three: valid license. The redirect happens only when DeviceCount is below 990
            ' and either count exceeds the licensed LDevices or LEmployees. For example, LDevices
            ' 10 with 12 devices redirects, while 990 or more devices skips the check entirely.
            If Not (DeviceCount < 990 AndAlso (DeviceCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices Or EmployeeCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees)) Then

            Else
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If
    End Sub

    Public Sub CheckPermission()
        ' Users without the "GenerateReports" permission name are sent to the permissions page.
        If Not (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("GenerateReports")) Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

#Region "LOAD DEPARTMENTS IN A COMBO BOX"
    ''' <summary>
    ''' Fills the day, month and year dropdowns that Page_Load then sets to today.
    ''' </summary>
    Private Sub LoadDateInFromDateDrp()
        'Load the date in days , month and year controls

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_DateYYYY, Drp_DateMM, Drp_DateDD)
    End Sub
#End Region

#End Region

#Region "LOAD DEPARTMENTS IN A COMBO BOX"
    Private Sub LoadDepartment()
        'Load department in combobox
        Dim ArrListDepartments As New ArrayList
        ' The "All" entry with Id 0 goes in before the library call adds department names. It
        ' becomes the first item, and GetFilterExpression treats value 0 as "no department
        ' filter".
        Dim RecordListDepartment As New eTimeTrackLiteLibrary.Data.Common.RecordList()
        RecordListDepartment.Id = 0
        RecordListDepartment.Name = "All"
        ArrListDepartments.Add(RecordListDepartment)
        Call eTimeTrackLiteLibrary.Manage.DepartmentManagement.GetDepartmentNamesList(ArrListDepartments, objError)
        ' When the library reports an error, the dropdown is left unbound and no message is shown.
        If objError.Message <> "" Then
        Else
            If ArrListDepartments.Count > 0 Then
                drp_Department.DataSource = ArrListDepartments
                drp_Department.DataValueField = "Id"
                drp_Department.DataTextField = "Name"
                drp_Department.DataBind()
            End If
        End If
        ' DataBind has already built the dropdown items, so clearing the list afterwards does not
        ' empty the control.
        ArrListDepartments.Clear()
        ArrListDepartments = Nothing
        RecordListDepartment = Nothing
    End Sub
#End Region

#Region "LOAD COMPANY IN A COMBO BOX"
    Private Sub LoadCompany()
        'Load Company in combobox

        Dim ArrListCompanys As New ArrayList
        ' Same pattern as LoadDepartment. The "All" entry has Id 0, and the company names are
        ' limited by the user's AccessInvisible flag and CompanyIdList.
        Dim RecordListCompany As New eTimeTrackLiteLibrary.Data.Common.RecordList()
        RecordListCompany.Id = 0
        RecordListCompany.Name = "All"
        ArrListCompanys.Add(RecordListCompany)
        Call eTimeTrackLiteLibrary.Manage.CompanyManagement.GetCompanyNamesList(ArrListCompanys, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, objError)
        If objError.Message <> "" Then
        Else
            If ArrListCompanys.Count > 0 Then
                drp_Company.DataSource = ArrListCompanys
                drp_Company.DataValueField = "Id"
                drp_Company.DataTextField = "Name"
                drp_Company.DataBind()
            End If
        End If
        ArrListCompanys.Clear()
        ArrListCompanys = Nothing
        RecordListCompany = Nothing
    End Sub
#End Region

#Region "LOAD DOWN TIME"
    Private Sub LoadReportStatus()
        'Load report status in combobox
        Dim ReportSTatus As Integer
        ' These four texts serve as both item text and value. GetFilterExpression,
        ' GenerateMemoText, GetMemoSubjectAndSignatue and saveMemoDetails compare against these
        ' exact strings, so renaming one means changing every comparison.
        Dim ReportSTatuss() As String = {"Absent", "Late Coming/Early Going", "Missed Out Punch", "Half Day"}
        ' Each pass selects the item just added, so the loop ends with "Half Day" selected.
        ' Page_Load overrides this with Absent.
        For ReportSTatus = 0 To ReportSTatuss.Length - 1
            drp_Status.Items.Add(ReportSTatuss(ReportSTatus))
            drp_Status.Text = ReportSTatuss(ReportSTatus)
            drp_Status.SelectedValue = ReportSTatuss(ReportSTatus)
        Next

        drp_Status.DataSource = ReportSTatuss

    End Sub
#End Region

#Region "POPULATE DATAGRID"
    Private Sub PopulateDataGrid()
        Dim strFilterCondition As String = ""
        ' Rebuilt here because the field was set on an earlier request and is empty now.
        AttendanceDate = Drp_DateYYYY.SelectedValue + "-" + Drp_DateMM.SelectedValue + "-" + Drp_DateDD.SelectedValue

        'Populates DataGrid with data in the DataView

        GetFilterExpression(strFilterCondition)

        ' An invalid date shows an alert and leaves the grid as it was.
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(AttendanceDate) = False Then
            ShowMessage("Please enter valid date.")
            Exit Sub
        End If

        Dim objData As New DataView
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()

        ' Rows come back limited to the user's company list and filtered by strFilterCondition.
        Call eTimeTrackLiteLibrary.Manage.ReportManagement.GetGenerateMemoDetails(objData, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, strFilterCondition, objError)


        If Not objData.Table Is Nothing Then
            ' The column is renamed to the "EmployeeId" spelling before binding. The rename is
            ' skipped when no table came back.
            objData.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
        End If

        ' The grid is bound before the error check, so on an error it still shows whatever the
        ' view holds, with the message in lblStatus.
        Dg_Employees.DataSource = objData
        Dg_Employees.DataBind()
        If objError.Message <> "" Then
            DisplayMessageBox(objError.Message)
            Exit Sub
        End If

    End Sub
#End Region

#Region "CREATE A FILTER EXPRESSION"
    ''' <summary>
    ''' Appends one header row to the ReportDetails table. It holds the report name, today's date as
    ''' both From and To, the print time, and the user's login and role from the session.
    ''' </summary>
    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)
        Dim SourceRow As DataRow

        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim NewTable As New DataTable
            NewTable.Columns.Add("ReportName")
            NewTable.Columns.Add("FromDate")
            NewTable.Columns.Add("ToDate")
            NewTable.Columns.Add("PrintDate")
            NewTable.Columns.Add("UserName")
            NewTable.Columns.Add("UserRole")
            NewTable.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
        End If

        ' The FromDate and ToDate parameters are not used; the row takes today's date instead.
        SourceRow = TargetDataset.Tables("ReportDetails").NewRow

        SourceRow.Item("FromDate") = Now.ToString("MMM dd yyyy")
        SourceRow.Item("ToDate") = Now.ToString("MMM dd yyyy")
        SourceRow.Item("ReportName") = ReportName
        SourceRow.Item("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        SourceRow.Item("UserName") = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        SourceRow.Item("UserRole") = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).RoleName
        TargetDataset.Tables("ReportDetails").Rows.Add(SourceRow)

    End Sub
#End Region

#Region "CREATE A FILTER EXPRESSION"
    ''' <summary>
    ''' Builds a DataColumn-style filter expression in the ByRef argument. Every optional clause
    ''' ends in "and", so the date clause closes the expression. For example, Absent with company 3
    ''' and department "All" gives "Absent = 1 and  CompanyId=3 and  AttendanceDate =
    ''' #year-month-day#".
    ''' </summary>
    Private Function GetFilterExpression(ByRef FilterExpression As String) As Boolean

        'Create filter expression as per the dropdown selection and add to the existing filter expression

        FilterExpression = "" '' start with an empty filter expression

        ' None of the four status items is "All", so this check passes for each of them.
        If drp_Status.SelectedValue <> "All" Then
            If drp_Status.SelectedItem.ToString = "Absent" Then
                FilterExpression &= "Absent = 1 and "
            ElseIf drp_Status.SelectedItem.ToString = "Late Coming/Early Going" Then
                FilterExpression &= "(LateBy > 0 or EarlyBy > 0) and "
            ElseIf drp_Status.SelectedItem.ToString = "Missed Out Punch" Then
                FilterExpression &= "MissedOutPunch=-1 and "
            ElseIf drp_Status.SelectedItem.ToString = "Half Day" Then
                ' Half Day means late or early, plus a Status text containing ChrW(189)
                ' immediately followed by "Present".
                FilterExpression &= "(LateBy > 0 or EarlyBy > 0) and Status Like '%" & ChrW(189) & "Present%' and"
            End If
        End If

        ' Value 0 is the "All" entry added in LoadCompany, so no company clause is added for it.
        If (drp_Company.SelectedValue <> 0) Then
            FilterExpression &= " CompanyId=" & drp_Company.SelectedValue & " and "
        End If

        ''Department
        If (drp_Department.SelectedValue <> 0) Then
            FilterExpression &= "  DepartmentId= " & drp_Department.SelectedValue.ToString & " and "
        End If

        ' The # signs mark a date literal in the filter syntax. The text comes from the dropdowns
        ' and was not validated at this point.
        FilterExpression &= " AttendanceDate = #" & AttendanceDate & "#  "

    End Function

    ''' <summary>
    ''' Puts Msg inside a JavaScript alert that runs at startup. The script is registered under the
    ''' key "regJSval", so only the first registration in a request is emitted.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As Object)

        Dim sb As [String] = "<script language=JavaScript> alert('" & Msg & "'); <" & "/script>"
        Page.RegisterStartupScript("regJSval", sb)

    End Sub

    ''' <summary>
    ''' Lists matching employees and then reloads subject, body and signature from the saved
    ''' settings, replacing any unsaved edits in those boxes.
    ''' </summary>
    Protected Sub btn_ListEmployees_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_ListEmployees.Click
        PopulateDataGrid()
        GenerateMemoText()
        GetMemoSubjectAndSignatue()
    End Sub

#End Region

#Region "Generate MEMO text"

    ''' <summary>
    ''' Copies the saved memo body for the selected status into txt_MemoText. A status outside the
    ''' four known texts leaves the box empty.
    ''' </summary>
    Private Sub GenerateMemoText()
        Dim MemoText As String = ""
        Dim MemoStatus() As String
        MemoStatus = drp_Status.SelectedItem.ToString().Split(" ")

        If (drp_Status.SelectedValue = "Absent") Then
            MemoText = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoAbsentText
        ElseIf (drp_Status.SelectedValue = "Late Coming/Early Going") Then
            MemoText = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoLateEarlyText
        ElseIf (drp_Status.SelectedValue = "Missed Out Punch") Then
            MemoText = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoMissedPunchText
        ElseIf (drp_Status.SelectedValue = "Half Day") Then
            MemoText = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoHalfDayForLateEarlyText
        End If
        txt_MemoText.Text = MemoText
    End Sub

    ''' <summary>
    ''' Loads the subject for the selected status and the signature, which is the same for every
    ''' status.
    ''' </summary>
    Private Sub GetMemoSubjectAndSignatue()
        If (drp_Status.SelectedValue = "Absent") Then
            txt_Subject.Text = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoAbsentSubject
        ElseIf (drp_Status.SelectedValue = "Late Coming/Early Going") Then
            txt_Subject.Text = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoLateEarlySubject
        ElseIf (drp_Status.SelectedValue = "Missed Out Punch") Then
            txt_Subject.Text = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoMissedPunchSubject
        ElseIf (drp_Status.SelectedValue = "Half Day") Then
            txt_Subject.Text = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoHalfDayForLateEarlySubject
        End If
        txt_Signature.Text = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoSignature
    End Sub

    Protected Sub drp_Status_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_Status.SelectedIndexChanged
        ' Changing the status clears the viewer and the grid's data source and loads that status's
        ' saved texts. Any previous memo output no longer matches the new status.
        ReportViewer1.Reset()
        GenerateMemoText()
        GetMemoSubjectAndSignatue()
        Dg_Employees.DataSource = Nothing
    End Sub
#End Region

#Region "Generate Memo Data "

    ''' <summary>
    ''' Shared first step of the report and both mail buttons; those callers stop when it returns
    ''' False. It saves the edited texts and builds a fresh TargetDataset: one AttendanceLog row per
    ''' selected grid record, one MemoDetails row and one ReportDetails row.
    ''' </summary>
    Private Function GenerateAndSaveMemo() As Boolean
        Dim objrow As DataRow
        Dim objCompanyItem As Object
        Dim Memorow As DataRow
        Dim ReportDetailsRow As DataRow
        Dim index As Integer = 0

        ' Saving happens before any validation, so the texts are stored even when the method later
        ' returns False.
        saveMemoDetails()
        TargetDataset = New AttendanceDetails
        If Not (Dg_Employees.SelectedRecords Is Nothing) Then
            For Each objCompanyItem In Dg_Employees.SelectedRecords
                objrow = TargetDataset.Tables("AttendanceLog").NewRow
                ' Each selected record is a Hashtable keyed by grid column name. DepartmentSName
                ' and CompanySName are stored under Department and Company, and the times are kept
                ' as text.
                objrow("EmployeeCode") = CType(objCompanyItem, Hashtable).Item("EmployeeCode").ToString()
                objrow("EmployeeName") = CType(objCompanyItem, Hashtable).Item("EmployeeName").ToString()
                objrow("Department") = CType(objCompanyItem, Hashtable).Item("DepartmentSName").ToString()
                objrow("Company") = CType(objCompanyItem, Hashtable).Item("CompanySName").ToString()
                objrow("InTime") = CType(objCompanyItem, Hashtable).Item("InTime").ToString()
                objrow("OutTime") = CType(objCompanyItem, Hashtable).Item("OutTime").ToString()
                TargetDataset.Tables("AttendanceLog").Rows.Add(objrow)
            Next
        End If
        ' No selected records means no rows, so the user is asked to select one.
        If TargetDataset.Tables("AttendanceLog").Rows.Count = 0 Then
            DisplayMessageBox("Please select atleast one employee.")
            Return False
        End If

        Memorow = TargetDataset.Tables("MemoDetails").NewRow
        ' The date is checked after the selection. When both are wrong, only the selection message
        ' appears.
        AttendanceDate = Drp_DateYYYY.SelectedValue + "-" + Drp_DateMM.SelectedValue + "-" + Drp_DateDD.SelectedValue
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(AttendanceDate) = False Then
            DisplayMessageBox("Please enter valid date.")
            Return False
        End If
        ' The "Sub: " prefix ends up in both the mail subject line and the mail body.
        Memorow.Item("MemoSubject") = "Sub: " + txt_Subject.Text
        Memorow.Item("MemoSignatue") = txt_Signature.Text
        Memorow.Item("MemoBody") = txt_MemoText.Text
        ' The validated year-month-day text is converted to Date and reformatted, e.g. day 7 of
        ' March becomes "07 Mar" followed by the year.
        Memorow.Item("MemoDate") = CType(AttendanceDate, Date).ToString("dd MMM yyyy")
        TargetDataset.Tables("MemoDetails").Rows.Add(Memorow)

        ' Only PrintDate is filled. The mail builders read this row as row 0.
        ReportDetailsRow = TargetDataset.Tables("ReportDetails").NewRow
        ReportDetailsRow.Item("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        TargetDataset.Tables("ReportDetails").Rows.Add(ReportDetailsRow)

        Return True
    End Function

    ''' <summary>
    ''' Writes the textbox values into the session's MasterSettings for the selected status, plus
    ''' the shared signature, then persists them through UpdateMemoDetails. A save error is shown in
    ''' lblStatus but does not stop the caller.
    ''' </summary>
    Private Sub saveMemoDetails()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        If (drp_Status.SelectedValue = "Absent") Then
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoAbsentSubject = txt_Subject.Text
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoAbsentText = txt_MemoText.Text
        ElseIf (drp_Status.SelectedValue = "Late Coming/Early Going") Then
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoLateEarlySubject = txt_Subject.Text
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoLateEarlyText = txt_MemoText.Text
        ElseIf (drp_Status.SelectedValue = "Missed Out Punch") Then
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoMissedPunchSubject = txt_Subject.Text
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoMissedPunchText = txt_MemoText.Text
        ElseIf (drp_Status.SelectedValue = "Half Day") Then
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoHalfDayForLateEarlySubject = txt_Subject.Text
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoHalfDayForLateEarlyText = txt_MemoText.Text
        End If
        CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MemoSignature = txt_Signature.Text
        Call eTimeTrackLiteLibrary.Manage.MasterSettingsManagement.UpdateMemoDetails(CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings), objError)
        If objError.Message <> "" Then
            DisplayMessageBox(objError.Message)
        End If
    End Sub
#End Region

#Region "DISPLAY MESSAGE BOX"
    ''' <summary>
    ''' Sets lblStatus. The exact text "eMail Sent successfully." is shown as is, any other
    ''' non-empty text gets a bold "Error:" prefix, and an empty message clears the label.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)

        'Displys Messagebox for the given message
        If message = "eMail Sent successfully." Then
            lblStatus.Text = message.ToString
        ElseIf message <> "" Then
            lblStatus.Text = "<b>Error:</b>" + message
        Else
            lblStatus.Text = message.ToString
        End If

    End Sub
#End Region

#Region "GENERATE INDIVIDUAL AND SUMMARY REPORT"
    ''' <summary>
    ''' Builds the memo data, binds its three tables to the local report under the dataset names the
    ''' RDLC files use, and picks the template from the file-format radio list.
    ''' </summary>
    Protected Sub btn_GenerateReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_GenerateReport.Click
        If (Not GenerateAndSaveMemo()) Then
            Return
        End If

        Dim DataSource1 As Microsoft.Reporting.WebForms.ReportDataSource = New Microsoft.Reporting.WebForms.ReportDataSource()
        DataSource1.Name = "AttendanceDetails_AttendanceLog" ''Name of the report dataset in our .RDLC file
        DataSource1.Value = TargetDataset.Tables("AttendanceLog")

        Dim DataSource2 As Microsoft.Reporting.WebForms.ReportDataSource = New Microsoft.Reporting.WebForms.ReportDataSource()
        DataSource2.Name = "AttendanceDetails_ReportDetails" ''Name of the report dataset in our .RDLC file
        DataSource2.Value = TargetDataset.Tables("ReportDetails")

        Dim DataSource3 As Microsoft.Reporting.WebForms.ReportDataSource = New Microsoft.Reporting.WebForms.ReportDataSource()
        DataSource3.Name = "AttendanceDetails_MemoDetails" ''Name of the report dataset in our .RDLC file
        DataSource3.Value = TargetDataset.Tables("MemoDetails")

        ' Reset drops the previous report definition and data sources before the new ones are set.
        ReportViewer1.Reset()

        ReportViewer1.ProcessingMode = Microsoft.Reporting.WebForms.ProcessingMode.Local
        ReportViewer1.PageCountMode = Microsoft.Reporting.WebForms.PageCountMode.Estimate
        ReportViewer1.BackColor = System.Drawing.Color.White
        ReportViewer1.LocalReport.EnableExternalImages = True
        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DataSources.Add(DataSource1)
        ReportViewer1.LocalReport.DataSources.Add(DataSource2)
        ReportViewer1.LocalReport.DataSources.Add(DataSource3)

        ' The first radio item selects the per-employee template; any other choice uses the
        ' summary template.
        If (rbtn_FileFormat.Items(0).Selected = True) Then
            ReportViewer1.LocalReport.ReportPath = "Reports/GenerateMemoIndividual.rdlc"
        Else
            ReportViewer1.LocalReport.ReportPath = "Reports/GenerateMemoSummrary.rdlc"
        End If

        ' GenerateAndSaveMemo has already ensured at least one AttendanceLog row. In either branch
        ' the dataset is released, and GeneratePDFReport only makes the report area visible.
        If TargetDataset.Tables("AttendanceLog").Rows.Count > 0 Then
            TargetDataset.Tables.Clear()
            TargetDataset.Dispose()
            TargetDataset = Nothing
            GeneratePDFReport()
        Else
            TargetDataset.Tables.Clear()
            TargetDataset.Dispose()
            TargetDataset = Nothing
            DisplayMessageBox("No Record Exists.")
        End If
    End Sub

    Private Sub GeneratePDFReport()
        ' Shows the table and viewer. Rendering the report is left to the viewer control.
        tblReport.Visible = True
        ReportViewer1.Visible = True
    End Sub

#End Region

#Region "SEND INDIVIDUAL AND SUMMARY MEMO MAIL"
    ''' <summary>
    ''' Sends one memo mail to each selected employee, but only after GenerateAndSaveMemo succeeds.
    ''' </summary>
    Protected Sub btn_SendMail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_SendMail.Click
        If (Not GenerateAndSaveMemo()) Then
            Return
        End If
        SendIndvidualMemo()
    End Sub

    ''' <summary>
    ''' For each selected grid record, looks up the address by employee code, builds an HTML memo
    ''' and sends it. Bad addresses and failed sends are gathered in FailedEmails and do not stop
    ''' the loop. A summary message is shown at the end.
    ''' </summary>
    Public Sub SendIndvidualMemo()
        Dim FailedEmails As String = ""
        Dim SendStatus As String
        Dim Msg As String
        Dim FailedEmailCount As Integer = 0
        Dim EmailCount As Integer = 0
        Dim objListCompanyItem As Object
        Dim index As Integer = 0
        Dim TotalCount As Integer = 0
        ' Reads row 0 of MemoDetails, so it depends on GenerateAndSaveMemo having run in this
        ' request.
        Dim memoSubject As String = TargetDataset.Tables("MemoDetails").Rows(0).Item("MemoSubject")
        Dim eMailId As String
        objDataView = New DataView(TargetDataset.Tables("AttendanceLog"), "", "", DataViewRowState.CurrentRows)

        If Not (Dg_Employees.SelectedRecords Is Nothing) Then
            For Each objListCompanyItem In Dg_Employees.SelectedRecords
                EmailCount = EmailCount + 1
                eMailId = eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeEmailbyEmployeeCode(CType(objListCompanyItem, Hashtable).Item("EmployeeCode").ToString, objError)
                If (Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.IsValidEMailAddress(eMailId)) Then
                    ' EmailCount is the one-based position in the selection, so "Record 3" means
                    ' the third selected employee.
                    FailedEmails &= "Error occured at Record " & EmailCount.ToString() & "  InValid eMail Address" & vbCrLf
                    Continue For ' Continue to Send eMail to remaining Employees
                End If

                Dim Content As String = ""
                Content &= "<H3 align=Center>Memo</h3>"
                ' Header values come from the single ReportDetails and MemoDetails rows; employee
                ' values come straight from the grid record.
                Content &= "<div align=Right>Printed On :" & TargetDataset.Tables("ReportDetails").Rows(0).Item("PrintDate") & " </div><hr>"
                Content &= "<div align=Right>Attendance date : " & TargetDataset.Tables("MemoDetails").Rows(0).Item("MemoDate") & "</div>"
                Content &= "<div align=Left>Employee Name : " & CType(objListCompanyItem, Hashtable).Item("EmployeeName") & "</div></br>"
                Content &= "<div align=Left>Employee Code : " & CType(objListCompanyItem, Hashtable).Item("EmployeeCode") & "</div></br>"
                Content &= "<div align=Left>Company : " & CType(objListCompanyItem, Hashtable).Item("CompanySName") & "</div></br>"
                Content &= "<div align=Left>Department : " & CType(objListCompanyItem, Hashtable).Item("DepartmentSName") & "</div></br>"
                ' The grid values are converted to Date so that only the time part, as HH:mm:ss,
                ' appears in the mail.
                Content &= "<div align=Left>InTime : " & CType(CType(objListCompanyItem, Hashtable).Item("InTime"), Date).ToString("HH:mm:ss") & "</div></br>"
                Content &= "<div align=Left>OutTime : " & CType(CType(objListCompanyItem, Hashtable).Item("OutTime"), Date).ToString("HH:mm:ss") & "</div></br>"

                Content = Content & "<P>" & memoSubject & "</P>"


                Content &= "<P>Dear " & CType(objListCompanyItem, Hashtable).Item("EmployeeName") & ",</P>"
                ' Body and signature are split into pieces and each piece is wrapped in its own
                ' div, so line breaks typed in the boxes become separate blocks in the mail.
                Dim aMemoBody() As String = TargetDataset.Tables("MemoDetails").Rows(0).Item("MemoBody").ToString().Split(vbCrLf)
                Dim aMemoSignature() As String = TargetDataset.Tables("MemoDetails").Rows(0).Item("MemoSignatue").ToString().Split(vbCrLf)
                Dim memoBodyItem As String
                Dim memoSignatureItem As String
                For Each memoBodyItem In aMemoBody
                    Content = Content & "<div>" & memoBodyItem & "</div>"
                Next
                For Each memoSignatureItem In aMemoSignature
                    Content = Content & "<div>" & memoSignatureItem & "</div>"
                Next

                ' An empty return from Sendmail counts as success; any other text is kept as that
                ' record's error.
                SendStatus = eTimeTrackLiteLibrary.Manage.MailManagement.Sendmail(eMailId, memoSubject, Content, True, False)
                If SendStatus = "" Then
                    ' The record's Status entry is marked so the selection reflects which
                    ' employees were mailed.
                    CType(objListCompanyItem, Hashtable).Item("Status") = "Sent Successfully"
                    TotalEmailSent = TotalEmailSent + 1
                Else
                    FailedEmailCount += 1
                    FailedEmails &= "Error occured at Record " & EmailCount.ToString() & "  " & SendStatus & vbCrLf
                End If

            Next
        Else
            DisplayMessageBox("Please select atleast one Employee.")
            Exit Sub
        End If
        index = 0

        ' Failures are derived as selected minus sent, so they include both invalid addresses and
        ' failed sends. For example, 5 selected with 3 sent gives 2.
        TotalCount = Dg_Employees.SelectedRecords.Count - TotalEmailSent
        Try
            ' The selection is cleared so it is not reused. Any exception from clearing is ignored
            ' so the summary message still appears.
            Dg_Employees.SelectedRecords.Clear()
            Dg_Employees.SelectedRecords = Nothing
        Catch ex As Exception
        End Try

        ' When anything failed, the per-record errors go into lbl_DisplayError and the link that
        ' reveals them is enabled; otherwise both are reset.
        If FailedEmails <> "" Then
            DisplayMessageBox("eMail Sent to " & TotalEmailSent.ToString() & " Employees successfully and " _
                              & TotalCount.ToString() & " Employess Unsuccessfully. You can see this error by clicking on Display Error Button.")
            lbl_DisplayError.Text = FailedEmails
            lnk_DisplayError.Enabled = True
        Else
            lbl_DisplayError.Text = ""
            lnk_DisplayError.Enabled = False
            DisplayMessageBox("eMail Sent to " & TotalEmailSent.ToString() & " Employees successfully")
        End If

    End Sub

    ''' <summary>
    ''' Sends one summary memo to the address typed in txt_email. It carries the header, subject,
    ''' body, a table of every AttendanceLog row, and the signature, and the result goes into
    ''' lbl_Msg.
    ''' </summary>
    Public Sub SendSummaryMemo()
        Dim SendStatus As String
        Dim Msg As String
        Dim EMail As String = txt_email.Text

        ' An empty address stops before any content is built.
        If txt_email.Text = "" Then
            lbl_Msg.Text = "Please enter  email address."
            Exit Sub
        End If


        Dim memoSubject As String = TargetDataset.Tables("MemoDetails").Rows(0).Item("MemoSubject")
        Dim Content As String = ""
        Content &= "<H3 align=Center>Memo</h3>"
        Content &= "<div align=Right>Printed On :" & TargetDataset.Tables("ReportDetails").Rows(0).Item("PrintDate") & " </div><hr>"
        Content &= "<div align=Right>Attendance date : " & TargetDataset.Tables("MemoDetails").Rows(0).Item("MemoDate") & "</div>"
        Content = Content & "<P>" & memoSubject & "</P>"

        Dim aMemoBody() As String = TargetDataset.Tables("MemoDetails").Rows(0).Item("MemoBody").ToString().Split(vbCrLf)
        Dim aMemoSignature() As String = TargetDataset.Tables("MemoDetails").Rows(0).Item("MemoSignatue").ToString().Split(vbCrLf)
        Dim memoBodyItem As String
        Dim memoSignatureItem As String
        For Each memoBodyItem In aMemoBody
            Content = Content & "<div>" & memoBodyItem & "</div>"
        Next

        ' The employee table is placed between the body and the signature.
        AddEmployeeListtocontent(Content)

        For Each memoSignatureItem In aMemoSignature
            Content = Content & "<div>" & memoSignatureItem & "</div>"
        Next
        ' The address format is checked only after the content is built. An invalid address means
        ' nothing is sent.
        If Not (eTimeTrackLiteLibrary.Utilities.CommonFunctions.IsValidEMailAddress(EMail)) Then
            lbl_Msg.Text = "Please enter Valid eMail Address."
            Return
        End If
        SendStatus = eTimeTrackLiteLibrary.Manage.MailManagement.Sendmail(EMail, memoSubject, Content, True, False)
        If SendStatus = "" Then
            lbl_Msg.Text = "eMail Sent successfully."
        Else
            lbl_Msg.Text = SendStatus
        End If

    End Sub

    ''' <summary>
    ''' Appends an HTML table to the caller's string through ByRef: a header row, then one row per
    ''' AttendanceLog row in table order.
    ''' </summary>
    Private Sub AddEmployeeListtocontent(ByRef MailContent As String)
        MailContent &= "<P><table border=""1"" style=""font-size: 11px; font-family: Times New Roman;"" cellspacing=""0"" cellpadding=""2"" width=""515px""> "
        MailContent &= "<tr><td>"
        MailContent &= "Employee Code"
        MailContent &= "</td><td>"
        MailContent &= "Employee Name"
        MailContent &= "</td><td>"
        MailContent &= "Company"
        MailContent &= "</td><td>"
        MailContent &= "Department"
        MailContent &= "</td><td>"
        MailContent &= "InTime"
        MailContent &= "</td><td>"
        MailContent &= "OutTime"
        MailContent &= "</td></tr>"
        Dim i As Integer
        For i = 0 To TargetDataset.Tables("AttendanceLog").Rows.Count - 1 Step 1
            MailContent &= "<tr><td>"
            MailContent += TargetDataset.Tables("AttendanceLog").Rows(i).Item("EmployeeCode")
            MailContent &= "</td><td>"
            MailContent += TargetDataset.Tables("AttendanceLog").Rows(i).Item("EmployeeName")
            MailContent &= "</td><td>"
            MailContent += TargetDataset.Tables("AttendanceLog").Rows(i).Item("Company")
            MailContent &= "</td><td>"
            MailContent += TargetDataset.Tables("AttendanceLog").Rows(i).Item("Department")
            MailContent &= "</td><td>"
            ' InTime and OutTime were stored as text in GenerateAndSaveMemo, so they are converted
            ' back to Date here to print only the time.
            MailContent += CType(TargetDataset.Tables("AttendanceLog").Rows(i).Item("InTime"), Date).ToString("HH:mm:ss")
            MailContent &= "</td><td>"
            MailContent += CType(TargetDataset.Tables("AttendanceLog").Rows(i).Item("OutTime"), Date).ToString("HH:mm:ss")

            MailContent &= "</td></tr>"
        Next
        MailContent &= "</table></P>"
    End Sub

    ''' <summary>
    ''' Server-side click for the summary send. It builds and saves the memo data first and stops if
    ''' that fails.
    ''' </summary>
    Protected Sub btn_Send_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Send.ServerClick
        If (Not GenerateAndSaveMemo()) Then
            Return
        End If
        SendSummaryMemo()
    End Sub
#End Region

#Region "Dispose the Objects"
    ''' <summary>
    ''' Disposes the page and the report viewer at unload. Any exception during disposal is ignored.
    ''' </summary>
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        Try
            Me.Dispose()
            ReportViewer1.Dispose()
            Me.Dispose()

        Catch ex As Exception
        End Try

    End Sub
#End Region

End Class
