' Lets a signed-in user filter attendance logs by date, employee, department, company and device,
' and shows them as a local ReportViewer report. Page_Load runs the access checks, then fills the
' filter controls once. The ReportName query value decides which extra controls appear: time
' pickers for the device log count report, temperature and mask filters for Covid19.
' btn_GenerateReport_Click works out the report name and type, checks the dates and builds a
' filter string through GetFilterExpression and the device clauses. It then calls
' Generate_LogRecords_Report or Generate_LogCount_Report, which load logs into ObjSourceDataset,
' reshape them into an AttendanceDetails dataset and pick an RDLC file. The ReportName and
' ReportType fields are set by the click handler and read later in the same request.
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities
Imports System
Imports System.Data
Imports System.Collections
Imports System.Collections.Generic
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Imports System.Web.Profile
Imports System.Web.Security
Imports Microsoft.Reporting.WebForms

''' <summary>
''' The page object is created again for every request, so the fields below only carry values
''' between methods running in the same request. Control state that must survive a postback is kept
''' by the controls themselves.
''' </summary>
Public Class Reports_LogRecords
    Inherits System.Web.UI.Page

    Protected WithEvents trHeader As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents ReportViewer1 As Global.Microsoft.Reporting.WebForms.ReportViewer
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents tblReport As Global.System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents MyHeader As Global.header
    Protected WithEvents Drp_FromDateDD As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateMM As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateYYYY As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Drp_ToDateDD As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateMM As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateYYYY As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_ReportType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_StartHour As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_StartMinuts As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EndHour As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EndMinuts As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents trTimeDetails As Global.System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents chk_FilterEmployee As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_EmployeeCode As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_Exact As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_EmployeeName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_EmployeeCategory As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeDesignation As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeLocation As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents chk_FilterCompany As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_FilterDepartment As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_FilterDevice As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Lst_FilterCompany As Global.System.Web.UI.WebControls.ListBox
    Protected WithEvents Lst_FilterDepartment As Global.System.Web.UI.WebControls.ListBox
    Protected WithEvents Lst_FilterDevice As Global.System.Web.UI.WebControls.ListBox
    Protected WithEvents rdo_SelectAllCompany As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdo_DeselectAllCompany As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdo_SelectAllDepartment As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdo_DeselectAllDepartment As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents Lnk_SelectAllDevice As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_DeSelectAllDevice As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents ddl_TempFrom As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents ddl_TempTo As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents ddl_Mask As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents tr_Covid As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents rbtn_FileFormat As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents trReportFormat As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents chk_ShowAttPhoto As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_ShowCompanyLogo As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents btn_GenerateReport As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lblStatus As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ReportProtoType As Global.OboutInc.Window.Window
    Protected WithEvents Lnk_SelectAllCompany As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_DeSelectAllCompany As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_SelectAllDepartment As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_DeSelectAllDepartment As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Shared error holder used by LoadDepartment and LoadCompany. LoadLocation, LoadCategory and
    ''' the click handler each replace it with a new instance before use.
    ''' Generate_LogRecords_Report, Generate_LogCount_Report, LoadDesignation and LoadEmployeeType
    ''' use local ones instead.
    ''' </summary>
    Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
    ''' <summary>
    ''' Set by btn_GenerateReport_Click and compared against "Random Check Report", "Covid19" and
    ''' "Device Logs Count Report" to choose the data path and RDLC file.
    ''' </summary>
    Dim ReportName As String
    ''' <summary>
    ''' Holds the selected "Device Wise", "Employee Wise" or "Date Wise" value; GetReportDetails
    ''' adds it to the printed title.
    ''' </summary>
    Dim ReportType As String
    ''' <summary>
    ''' Filled by ReportManagement.GetEmployeeLogDetailsByDatasset with the raw log rows. Table 0 is
    ''' read by the Calculate_* methods, then cleared and set to Nothing once the log report is
    ''' built.
    ''' </summary>
    Dim ObjSourceDataset As New DataSet

    Protected Sub Page_DataBinding(sender As Object, e As EventArgs) Handles Me.DataBinding

    End Sub

    ''' <summary>
    ''' Runs the access checks on every request, in order: referrer, auth token, login. Control
    ''' setup happens only on the first request, so postbacks keep the user's filter choices.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Pages whose path contains "Default" skip the referrer check. Any other page reached
        ' without a referrer, such as a refresh or a typed URL, ends the session.
        If Not Request.FilePath.Contains("Default") Then

            Dim LastPage As String = ""
            Dim urlreferer As Uri = Request.UrlReferrer
            If Not urlreferer Is Nothing Then

                ' The last URL segment is the referring page's file name. It is only tested for
                ' being non-empty.
                LastPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)

            End If

            ' Response.Redirect ends the current response by default, so the rest of Page_Load
            ' does not run after a redirect.
            If LastPage = "" Then
                'Page is refershed
                Response.Redirect("~/LogOut.aspx")
            End If

        End If
        'Check Security Token
        If Session("AuthToken") IsNot Nothing _
        AndAlso Request.Cookies("AuthToken") IsNot Nothing Then

            ' The token stored in session at login must match the AuthToken cookie exactly. A
            ' missing session value or a missing cookie sends the user to logout in the same way.
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If

        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        ' Without a logged-in user, a script sets the parent window's location, so a page shown in
        ' a frame reloads the whole top window. The method then returns before any setup.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Return
        End If
        ' The load order matters. drp_ReportType is filled before its text is set to "Device
        ' Wise", and LoadDevice already reads the query string to narrow the device list.
        If Page.IsPostBack = False Then
            tblReport.Visible = False
            trReportFormat.Visible = False
            CheckLicenseKeyLimit()
            CheckPermission()
            LoadDateInFromDateDrp()
            LoadDateInToDateDrp()
            LoadDepartment()
            LoadCompany()
            LoadReportType()
            ' LoadReportType leaves "Date Wise" selected, so this line makes "Device Wise" the
            ' starting choice.
            drp_ReportType.Text = "Device Wise"
            LoadDevice()
            LoadCategory()
            LoadEmployeeType()
            LoadDesignation()
            LoadLocation()
            LoadTimings()
            ' The dropdowns start on today's day, month and year as integers converted to text.
            ' Their item values come from CommonFunctions.LoadCalender.
            Drp_FromDateDD.SelectedValue = Now.Date.Day
            Drp_FromDateMM.SelectedValue = Now.Date.Month
            Drp_FromDateYYYY.SelectedValue = Now.Date.Year
            Drp_ToDateDD.SelectedValue = Now.Date.Day
            Drp_ToDateMM.SelectedValue = Now.Date.Month
            Drp_ToDateYYYY.SelectedValue = Now.Date.Year
            tr_Covid.Visible = False
            chk_ShowAttPhoto.Visible = False
            Try
                ' A missing ReportName query value makes QueryString return Nothing, so .ToString
                ' throws. The Catch then gives a plain log report: time row and logo checkbox
                ' hidden.
                If Request.QueryString("ReportName").ToString() <> "Device Logs Count Report" And Request.QueryString("ReportName").ToString() <> "Covid19" Then
                    trTimeDetails.Visible = False
                ElseIf Request.QueryString("ReportName").ToString() = "Device Logs Count Report" Then
                    trTimeDetails.Visible = True
                    drp_ReportType.Visible = False
                    Label2.Visible = False
                    Drp_ToDateDD.Visible = False
                    Drp_ToDateMM.Visible = False
                    Drp_ToDateYYYY.Visible = False
                    chk_ShowCompanyLogo.Visible = False
                ElseIf Request.QueryString("ReportName").ToString() = "Covid19" Then
                    chk_ShowAttPhoto.Visible = True
                    tr_Covid.Visible = True
                    trTimeDetails.Visible = False
                    chk_ShowCompanyLogo.Visible = False
                    ReportProtoType.Height = "590"
                    ReportProtoType.Title = "Covid-19 In/Out Logs"
                End If
            Catch ex As Exception
                trTimeDetails.Visible = False
                chk_ShowCompanyLogo.Visible = False
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Fills both hour and minute pairs through CommonFunctions.LoadTime. The start defaults to
    ''' "00":"00" and the end to the current time, so the count report covers today up to now by
    ''' default.
    ''' </summary>
    Sub LoadTimings()
        CommonFunctions.LoadTime(drp_StartHour, drp_StartMinuts)
        drp_StartHour.SelectedValue = "00"
        drp_StartMinuts.SelectedValue = "00"
        CommonFunctions.LoadTime(drp_EndHour, drp_EndMinuts)

        ' "HH" and "mm" give two-digit 24-hour values, e.g. 9:05 am gives "09" and "05". These
        ' must match the item values LoadTime created for the selection to succeed.
        drp_EndHour.SelectedValue = Now.ToString("HH")
        drp_EndMinuts.SelectedValue = Now.ToString("mm")

    End Sub
    ''' <summary>
    ''' Counts employees and devices through EmployeeManagement and compares them with the license
    ''' kind in the session's MasterSettings. Any breach redirects to the license violation page
    ''' before the filters load.
    ''' </summary>
    Sub CheckLicenseKeyLimit()
        Dim EmployeeCount As Integer = 0
        Dim DeviceCount As Integer = 0
        Dim errObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        'If exceeds the user and device limit
        EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, errObj)
        ' Neither valid nor trial: the page is blocked when the expiry date has passed, or when
        ' there are more than 5 devices or more than 200 employees.
        If (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = False) Then
            Dim ExpiryDate As Date = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate
            ' Both dates are formatted as "yyyy-MM-dd", so comparing them as text orders them the
            ' same as comparing the dates. For example, "2023-12-31" sorts before "2024-01-01".
            If ExpiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = True) Then
            'Trial License
            If DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' Valid license: the counts are compared with the licensed LDevices and LEmployees
            ' limits. The whole check is skipped once DeviceCount reaches 990 or more.
            If (DeviceCount < 990) AndAlso ((DeviceCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices) Or (EmployeeCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees)) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Users whose PermissionNameList lacks "GenerateReports" are sent to the permissions page.
    ''' </summary>
    Sub CheckPermission()
        'Check Permission
        If (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("GenerateReports") = False) Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    Private Sub LoadDateInToDateDrp()
        CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
    End Sub
    Private Sub LoadDateInFromDateDrp()
        CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
    End Sub
    ''' <summary>
    ''' Binds departments by Id and Name. When the library reports an error, or the list is empty,
    ''' the list box stays empty with no message.
    ''' </summary>
    Private Sub LoadDepartment()
        Dim objDepartmentList As New ArrayList
        DepartmentManagement.GetDepartmentNamesList(objDepartmentList, objError)
        If objError.Message <> "" Then
        Else
            If objDepartmentList.Count > 0 Then
                Lst_FilterDepartment.DataSource = objDepartmentList
                Lst_FilterDepartment.DataValueField = "Id"
                Lst_FilterDepartment.DataTextField = "Name"

                Lst_FilterDepartment.DataBind()

            End If
        End If
        objDepartmentList.Clear()
        objDepartmentList = Nothing
    End Sub
    ''' <summary>
    ''' For the Covid19 report, the where clause passed to GetDeviceList limits devices to FaceTMP
    ''' or ExternalTMP face device types. With no query value, the Catch leaves the clause empty and
    ''' all devices are listed.
    ''' </summary>
    Private Sub LoadDevice()
        Dim objDeviceList As New ArrayList
        Dim errObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDevice As New eTimeTrackLiteLibrary.Data.Common.RecordList
        Dim wherecondition As String = ""
        Try
            If Request.QueryString("ReportName").ToString() = "Covid19" Then
                wherecondition = " where (FaceDeviceType='FaceTMP' or FaceDeviceType='ExternalTMP') "
            End If
        Catch ex As Exception

        End Try
        ' Only this list's contents decide which devices the Covid19 report uses when device
        ' filtering is off, because the click handler then takes every item in it.
        ManualEntryManagement.GetDeviceList(objDeviceList, errObj, wherecondition)
        If errObj.Message <> "" Then
        Else
            If objDeviceList.Count > 0 Then
                Lst_FilterDevice.DataSource = objDeviceList
                Lst_FilterDevice.DataValueField = "Id"
                Lst_FilterDevice.DataTextField = "Name"
                Lst_FilterDevice.DataBind()
            End If
        End If
        objDeviceList.Clear()
        objDeviceList = Nothing
        objDevice = Nothing
    End Sub
    ''' <summary>
    ''' Companies are fetched using the user's AccessInvisible flag and CompanyIdList, so the list
    ''' box offers only what the library returns for that user.
    ''' </summary>
    Private Sub LoadCompany()
        Dim objCompanyList As New ArrayList
        CompanyManagement.GetCompanyNamesList(objCompanyList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, objError)
        If objError.Message <> "" Then
        Else
            If objCompanyList.Count > 0 Then
                Lst_FilterCompany.DataSource = objCompanyList
                Lst_FilterCompany.DataValueField = "Id"
                Lst_FilterCompany.DataTextField = "Name"

                Lst_FilterCompany.DataBind()

            End If
        End If
        objCompanyList.Clear()
        objCompanyList = Nothing
    End Sub
    ''' <summary>
    ''' Items are added one by one with "All" first, so each entry's value and text are the
    ''' designation name itself. GetFilterExpression treats the value "All" as no filter.
    ''' </summary>
    Private Sub LoadDesignation()
        Dim objError1 As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDesignationList As New ArrayList
        EmployeeManagement.GetDesignationFromEmployee(objDesignationList, objError1)
        If objError1.Message = "" Then
            If objDesignationList.Count > 0 Then
                drp_EmployeeDesignation.DataSource = objDesignationList
                drp_EmployeeDesignation.Items.Add("All")
                For Each DesignationName As String In objDesignationList
                    drp_EmployeeDesignation.Items.Add(DesignationName)
                Next
            End If
        End If

        objDesignationList.Clear()
        objDesignationList = Nothing
    End Sub
    ''' <summary>
    ''' Replaces the shared objError so an error from an earlier loader does not make this one skip
    ''' binding.
    ''' </summary>
    Private Sub LoadLocation()

        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim Locations As New ArrayList
        EmployeeManagement.GetLocationFromEmployee(Locations, objError)
        If objError.Message <> "" Then
        Else
            If Locations.Count > 0 Then
                drp_EmployeeLocation.DataSource = Locations
                drp_EmployeeLocation.Items.Add("All")

                ' Same pattern as designations: "All" first, then each location name as both value
                ' and text.
                For Each location As String In Locations
                    drp_EmployeeLocation.Items.Add(location)
                Next
            End If
        End If


        Locations.Clear()
        Locations = Nothing

    End Sub
    ''' <summary>
    ''' The "All" entry with Id 0 is put in the list before the library call. GetFilterExpression
    ''' treats a selected value of "0" as no category filter.
    ''' </summary>
    Private Sub LoadCategory()
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objCategoryList As New ArrayList
        Dim category As New eTimeTrackLiteLibrary.Data.Common.RecordList
        category.Id = 0
        category.Name = "All"
        objCategoryList.Add(category)


        CategoryManagement.GetCategoryNamesList(objCategoryList, objError)
        If objError.Message <> "" Then
        Else
            If objCategoryList.Count > 0 Then
                drp_EmployeeCategory.DataSource = objCategoryList
                drp_EmployeeCategory.DataValueField = "Id"
                drp_EmployeeCategory.DataTextField = "Name"
                drp_EmployeeCategory.DataBind()
            End If
        End If
        objCategoryList.Clear()
        objCategoryList = Nothing
        category = Nothing

    End Sub
    ''' <summary>
    ''' Same pattern as designations: "All" followed by each employment type name.
    ''' </summary>
    Private Sub LoadEmployeeType()
        Dim objError1 As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objEmpTypeList As New ArrayList
        EmployeeManagement.GetEmployeementTypeFromEmployee(objEmpTypeList, objError1)
        If objError1.Message = "" Then
            If objEmpTypeList.Count > 0 Then
                drp_EmployeeType.DataSource = objEmpTypeList
                drp_EmployeeType.Items.Add("All")
                For Each EmpTypeName As String In objEmpTypeList
                    drp_EmployeeType.Items.Add(EmpTypeName)
                Next
            End If
        End If

        objEmpTypeList.Clear()
        objEmpTypeList = Nothing


    End Sub
    ''' <summary>
    ''' Each pass selects the item just added, so after the loop the last entry, "Date Wise", is
    ''' selected. Page_Load then changes the selection to "Device Wise".
    ''' </summary>
    Private Sub LoadReportType()
        Dim counter As Integer
        Dim MonthsArray() As String = {"Device Wise", "Employee Wise", "Date Wise"}
        For counter = 0 To MonthsArray.Length - 1
            drp_ReportType.Items.Add(MonthsArray(counter))
            drp_ReportType.Text = MonthsArray(counter)
            drp_ReportType.SelectedValue = MonthsArray(counter)
        Next
        drp_ReportType.DataSource = MonthsArray
    End Sub
    ''' <summary>
    ''' Writes to the status label rather than a dialog. A non-empty message gets a bold "Error:"
    ''' prefix; an empty string clears the label.
    ''' </summary>
    Sub DisplayMessageBox(ByVal message As String)
        If message <> "" Then
            lblStatus.Text = "<b>Error:</b>" + message
        Else
            lblStatus.Text = message.ToString
        End If
    End Sub

    ''' <summary>
    ''' Shows the report table and viewer and stops the ReportProtoType window from opening on load,
    ''' so the finished report is visible.
    ''' </summary>
    Private Sub GeneratePDFReport()
        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True

    End Sub

    Private Sub GeneratePDFReport1()
        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True

    End Sub

    ''' <summary>
    ''' Builds the log report from the filter string the click handler made. Except for "Random
    ''' Check Report", it adds date bounds and optional Covid clauses, loads the logs, and copies
    ''' them into ObjAttendanceDetails. It always adds the report header row, binds both tables to
    ''' ReportViewer1 and picks the RDLC path by name, type and photo option.
    ''' </summary>
    Public Sub Generate_LogRecords_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        Dim ShowLogo As String

        Dim _ReportViewer As ReportViewer
        ' ShowLogo is passed as "Y" or "N" to every RDLC that receives report parameters.
        ShowLogo = "N"
        If chk_ShowCompanyLogo.Checked Then
            ShowLogo = "Y"
        End If


        Dim Count As Integer = 0
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        'Call Class Attendance Report Which Gives Information about The Attendance

        Dim ObjAttendanceDetails As AttendanceDetails = New AttendanceDetails
        Dim ObjEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee

        _ReportViewer = ReportViewer1
        ' "Random Check Report" skips the date filter and log loading, so its LogRecords table
        ' stays as AttendanceDetails creates it.
        If ReportName <> "Random Check Report" Then

            ' Appends the LogDate day bounds to FilterExpression, which already ends with "
            ' EmployeeId>0", so the appended " and ..." joins cleanly.
            DateWiseFilterExpression(FromDate, ToDate, FilterExpression)
            If ReportName = "Covid19" Then
                ' Both temperatures are parsed and printed with the invariant culture, so the
                ' clause always uses a dot decimal. For example, 36.5 and 37.5 add " and
                ' BodyTemperature>= 36.5 and BodyTemperature <=37.5 ".
                Dim TempFrom As Decimal = Decimal.Parse(ddl_TempFrom.Text, System.Globalization.CultureInfo.InvariantCulture)
                Dim TempTo As Decimal = Decimal.Parse(ddl_TempTo.Text, System.Globalization.CultureInfo.InvariantCulture)
                FilterExpression = FilterExpression + " and BodyTemperature>= " + TempFrom.ToString(System.Globalization.CultureInfo.InvariantCulture) + " and BodyTemperature <=" + TempTo.ToString(System.Globalization.CultureInfo.InvariantCulture) + " "
                ' "ON" keeps rows with IsMaskOn=-1 and "OFF" keeps rows with IsMaskOn=0. Any other
                ' mask choice adds no mask clause.
                If ddl_Mask.Text = "ON" Then
                    FilterExpression += " and IsMaskOn=-1 "
                ElseIf ddl_Mask.Text = "OFF" Then
                    FilterExpression += " and IsMaskOn=0 "
                End If
            End If

            ' " Asc" is passed as the sort direction for the returned logs.
            ReportManagement.GetEmployeeLogDetailsByDatasset(ObjSourceDataset, FilterExpression, objError, FromDate, ToDate, " Asc")
            If ReportName = "Covid19" Then
                Calculate_Basic_LogReportNew_Covid(ObjSourceDataset, ObjAttendanceDetails)
            Else
                Calculate_Basic_LogReportNew(ObjSourceDataset, ObjAttendanceDetails)
            End If
        End If

        ' Adds the single header row. The title comes from ReportProtoType.Title, not the
        ' ReportName field.
        GetReportDetails(ObjAttendanceDetails, FromDate, ToDate, ReportProtoType.Title)
        Dim ReportDataSource1, ReportDataSource2 As ReportDataSource

        ReportDataSource1 = New ReportDataSource()
        ' These data source names must match the dataset names defined in the RDLC files, or the
        ' report has no data.
        ReportDataSource1.Name = "AttendanceDetails_LogRecords"
        ReportDataSource1.Value = ObjAttendanceDetails.Tables("LogRecords")

        ReportDataSource2 = New ReportDataSource()
        ReportDataSource2.Name = "AttendanceDetails_ReportDetails"
        ReportDataSource2.Value = ObjAttendanceDetails.Tables("ReportDetails")

        ' Reset clears the previous report definition and parameters, so a new ReportPath and data
        ' sources can be set in any order on each generation.
        _ReportViewer.Reset()
        _ReportViewer.ProcessingMode = ProcessingMode.Local
        _ReportViewer.PageCountMode = PageCountMode.Estimate
        ReportViewer1.BackColor = System.Drawing.Color.White
        ' Needed so the RDLC files can show images outside the report definition.
        _ReportViewer.LocalReport.EnableExternalImages = True
        _ReportViewer.LocalReport.DataSources.Clear()
        _ReportViewer.LocalReport.DataSources.Add(ReportDataSource1)
        _ReportViewer.LocalReport.DataSources.Add(ReportDataSource2)
        ' SetParameters is called only after ReportPath is set, because parameters belong to the
        ' loaded definition. Device Wise paths get no parameters at all.
        If ReportName = "Random Check Report" Then
            Dim objList As New List(Of ReportParameter)
            Dim objParam As ReportParameter = New ReportParameter("ShowLogo", ShowLogo)
            objList.Add(objParam)

            _ReportViewer.LocalReport.ReportPath = "Reports/RandomCheckReport.rdlc"
            _ReportViewer.LocalReport.SetParameters(objList)
        ElseIf ReportName = "Covid19" Then

            If ReportType = "Device Wise" Then

                ' Each Covid layout has a photo version, picked when the attendance photo box is
                ' checked. Those versions can use the base64 employee image placed in Log14.
                If chk_ShowAttPhoto.Checked Then
                    _ReportViewer.LocalReport.ReportPath = "Reports/Covid_LogRecords_DeviceWise_Photo.rdlc"
                Else
                    _ReportViewer.LocalReport.ReportPath = "Reports/Covid_LogRecords_DeviceWise.rdlc"
                End If
            ElseIf ReportType = "Employee Wise" Then
                Dim objList As New List(Of ReportParameter)
                Dim objParam As ReportParameter = New ReportParameter("ShowLogo", ShowLogo)
                objList.Add(objParam)

                If chk_ShowAttPhoto.Checked Then
                    _ReportViewer.LocalReport.ReportPath = "Reports/Covid_LogRecords_EmployeeWise_Photo.rdlc"
                Else
                    _ReportViewer.LocalReport.ReportPath = "Reports/Covid_LogRecords_EmployeeWise.rdlc"
                End If

                _ReportViewer.LocalReport.SetParameters(objList)
            ElseIf ReportType = "Date Wise" Then
                Dim objList As New List(Of ReportParameter)
                Dim objParam As ReportParameter = New ReportParameter("ShowLogo", ShowLogo)
                objList.Add(objParam)
                If chk_ShowAttPhoto.Checked Then
                    _ReportViewer.LocalReport.ReportPath = "Reports/Covid_LogRecords_DateWise_Photo.rdlc"
                Else
                    _ReportViewer.LocalReport.ReportPath = "Reports/Covid_LogRecords_DateWise.rdlc"
                End If
                _ReportViewer.LocalReport.SetParameters(objList)

            End If
        Else

            If ReportType = "Device Wise" Then
                _ReportViewer.LocalReport.ReportPath = "Reports/LogRecords_DeviceWise.rdlc"
            ElseIf ReportType = "Employee Wise" Then
                Dim objList As New List(Of ReportParameter)
                Dim objParam As ReportParameter = New ReportParameter("ShowLogo", ShowLogo)
                objList.Add(objParam)
                _ReportViewer.LocalReport.ReportPath = "Reports/LogRecords_EmployeeWise.rdlc"
                _ReportViewer.LocalReport.SetParameters(objList)
            ElseIf ReportType = "Date Wise" Then
                Dim objList As New List(Of ReportParameter)
                Dim objParam As ReportParameter = New ReportParameter("ShowLogo", ShowLogo)
                objList.Add(objParam)
                _ReportViewer.LocalReport.ReportPath = "Reports/LogRecords_DateWise.rdlc"
                _ReportViewer.LocalReport.SetParameters(objList)
            End If
        End If
        ' Both datasets are released either way. A report is shown only when LogRecords has rows;
        ' otherwise only the status message is shown.
        If ObjAttendanceDetails.Tables("LogRecords").Rows.Count > 0 Then
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            ObjAttendanceDetails.Tables.Clear()
            ObjAttendanceDetails.Dispose()
            ObjAttendanceDetails = Nothing

            GeneratePDFReport()

        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            ObjAttendanceDetails.Tables.Clear()
            ObjAttendanceDetails.Dispose()
            ObjAttendanceDetails = Nothing

            DisplayMessageBox("No LogRecords exists .")

        End If

    End Sub
    ''' <summary>
    ''' Copies one employee's logs day by day. The employee's rows are filtered once, then for each
    ''' day from Fromdate to ToDate inclusive (e.g. 3 days, 3 passes) the day's rows are copied in
    ''' LogDate order.
    ''' </summary>
    Sub Calculate_Basic_LogReport(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)
        Dim ListView As DataView = Nothing

        If TargetDataset.Tables("LogRecords").Columns.Count = 0 Then
            Dim table As DataTable = New DataTable

            table.Columns.Add("EmployeeCode")
            table.Columns.Add("EmployeeName")
            table.Columns.Add("Company")
            table.Columns.Add("Department")
            table.Columns.Add("EmployementType")
            table.Columns.Add("Category")
            table.Columns.Add("LogDate")
            table.Columns.Add("Direction")
            table.Columns.Add("DeviceName")
            table.Columns.Add("Date", Type.GetType("System.DateTime"))
            TargetDataset.Tables.Add("LogRecords")
        End If

        ListView = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim FromDate1 As Date = CDate(Fromdate.ToString("yyyy-MM-dd"))
        ' ''DateWise duty chart 
        If ListView.Count > 0 Then
            While FromDate1 <= CDate(ToDate.ToString("yyyy-MM-dd"))

                Dim NewTable As DataTable = ListView.ToTable
                Dim i As Integer
                ' The day window runs from 00:00 to 23:59:59 of FromDate1, using # date literals
                ' in the DataView filter syntax.
                Dim dv1 As DataView = New DataView(NewTable, "logDate >=#" + FromDate1.ToString("yyyy-MM-dd") + " 00:00# and logDate <= #" + FromDate1.ToString("yyyy-MM-dd") + " 23:59:59#", "logDate asc", DataViewRowState.CurrentRows)
                ' The loop runs to dv1.Count inclusive, and the inner test skips that last index,
                ' so every row 0 to Count-1 is copied once.
                For i = 0 To dv1.Count
                    If dv1.Count > i Then


                        Dim dr As DataRow = TargetDataset.Tables("LogRecords").NewRow
                        dr("EmployeeCode") = dv1(i)("EmployeeCode")
                        dr("EmployeeName") = dv1(i)("EmployeeName")
                        dr("Department") = dv1(i)("DepartmentSName")
                        dr("Category") = dv1(i)("CategorySName")
                        dr("EmployementType") = dv1(i)("EmployementType")
                        dr("Company") = dv1(i)("CompanySName")
                        dr("LogDate") = CDate(dv1(i)("LogDate")).ToString("dd-MMM-yyyy HH:mm")
                        dr("DeviceName") = dv1(i)("DeviceSName")
                        dr("Direction") = dv1(i)("Direction")
                        ' The "yyyy-MM-dd" text is stored into the DateTime Date column, and the
                        ' DataRow converts it to a date on assignment.
                        dr("Date") = FromDate1.ToString("yyyy-MM-dd")
                        TargetDataset.Tables("LogRecords").Rows.Add(dr)


                    End If
                Next
                FromDate1 = DateAdd(DateInterval.Day, 1, FromDate1)
            End While
        End If
    End Sub
    ''' <summary>
    ''' Copies every source log row into LogRecords, adds the company logo as base64, then re-sorts
    ''' the table by EmployeeCode and time.
    ''' </summary>
    Sub Calculate_Basic_LogReportNew(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails)
        Dim ListView As DataView = Nothing

        If TargetDataset.Tables("LogRecords").Columns.Count = 0 Then
            Dim table As DataTable = New DataTable

            table.Columns.Add("EmployeeCode")
            table.Columns.Add("EmployeeName")
            table.Columns.Add("Company")
            table.Columns.Add("Department")
            table.Columns.Add("EmployementType")
            table.Columns.Add("Category")
            table.Columns.Add("LogDate")
            table.Columns.Add("Direction")
            table.Columns.Add("DeviceName")
            table.Columns.Add("Date", Type.GetType("System.DateTime"))
            table.Columns.Add("CompanyLogo")

            TargetDataset.Tables.Add("LogRecords")
        End If


        TargetDataset.Tables("LogRecords").Columns.Remove("LogDate")

        TargetDataset.Tables("LogRecords").Columns.Add("LogDate", GetType(Date))

        Dim i As Integer
        ' Runs to Count inclusive, with the guard below skipping index Count, so each row is
        ' copied once; an empty table adds nothing.
        For i = 0 To SourceDataset.Tables(0).Rows.Count
            If SourceDataset.Tables(0).Rows.Count > i Then
                Dim LogoByteArray() As Byte

                Dim dr As DataRow = TargetDataset.Tables("LogRecords").NewRow
                dr("EmployeeCode") = SourceDataset.Tables(0).Rows(i)("EmployeeCode")
                dr("EmployeeName") = SourceDataset.Tables(0).Rows(i)("EmployeeName")
                dr("Department") = SourceDataset.Tables(0).Rows(i)("DepartmentSName")
                dr("Category") = SourceDataset.Tables(0).Rows(i)("CategorySName")
                dr("EmployementType") = SourceDataset.Tables(0).Rows(i)("EmployementType")
                dr("Company") = SourceDataset.Tables(0).Rows(i)("CompanySName")
                ' The formatted text keeps seconds and is converted back into the Date column on
                ' assignment.
                dr("LogDate") = CDate(SourceDataset.Tables(0).Rows(i)("LogDate")).ToString("dd-MMM-yyyy HH:mm:ss")
                dr("DeviceName") = SourceDataset.Tables(0).Rows(i)("DeviceSName")
                dr("Direction") = SourceDataset.Tables(0).Rows(i)("Direction")


                LogoByteArray = Nothing
                Try
                    ' For a DBNull logo, IIf returns "", and CType of a string to Byte() throws.
                    ' The Catch then stores "" in CompanyLogo, so missing logos end up as empty
                    ' text.
                    LogoByteArray = CType(IIf(IsDBNull(SourceDataset.Tables(0).Rows(i)("Logo")), "", SourceDataset.Tables(0).Rows(i)("Logo")), Byte())
                    dr("CompanyLogo") = Convert.ToBase64String(LogoByteArray)

                Catch ex As Exception
                    LogoByteArray = Nothing
                    dr("CompanyLogo") = ""

                End Try


                ' Date holds the log's calendar day only, for grouping by date in the report.
                dr("Date") = CDate(SourceDataset.Tables(0).Rows(i)("logdate")).ToString("yyyy-MM-dd")
                TargetDataset.Tables("LogRecords").Rows.Add(dr)

            End If
        Next

        Dim dvSorted As DataView
        ' The sort is applied through the table's default view. ToTable then copies the rows in
        ' that order into a new table.
        dvSorted = TargetDataset.Tables("LogRecords").DefaultView
        dvSorted.Sort = "EmployeeCode,LogDate Asc"

        ' The unsorted table is removed first so the sorted copy can be added under the same name.
        TargetDataset.Tables.Remove("LogRecords")

        dvSorted.ToTable.TableName = "LogRecords"

        ' ToTable keeps the source table's name, "LogRecords", so Generate_LogRecords_Report still
        ' finds the sorted copy by that name.
        TargetDataset.Tables.Add(dvSorted.ToTable)

    End Sub
    ''' <summary>
    ''' Same copy and sort as Calculate_Basic_LogReportNew, plus Covid fields: body temperature in
    ''' Log15, mask state in Log16 and the base64 employee image in Log14.
    ''' </summary>
    Sub Calculate_Basic_LogReportNew_Covid(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails)
        Dim ListView As DataView = Nothing

        If TargetDataset.Tables("LogRecords").Columns.Count = 0 Then
            Dim table As DataTable = New DataTable

            table.Columns.Add("EmployeeCode")
            table.Columns.Add("EmployeeName")
            table.Columns.Add("Company")
            table.Columns.Add("Department")
            table.Columns.Add("EmployementType")
            table.Columns.Add("Category")
            table.Columns.Add("LogDate")
            table.Columns.Add("Direction")
            table.Columns.Add("DeviceName")
            table.Columns.Add("Date", Type.GetType("System.DateTime"))
            table.Columns.Add("CompanyLogo")
            table.Columns.Add("Log15")
            table.Columns.Add("Log16")
            TargetDataset.Tables.Add("LogRecords")
        End If


        TargetDataset.Tables("LogRecords").Columns.Remove("LogDate")

        TargetDataset.Tables("LogRecords").Columns.Add("LogDate", GetType(Date))

        Dim i As Integer
        For i = 0 To SourceDataset.Tables(0).Rows.Count
            If SourceDataset.Tables(0).Rows.Count > i Then
                Dim LogoByteArray() As Byte
                Dim EmpImage() As Byte

                Dim dr As DataRow = TargetDataset.Tables("LogRecords").NewRow
                dr("EmployeeCode") = SourceDataset.Tables(0).Rows(i)("EmployeeCode")
                dr("EmployeeName") = SourceDataset.Tables(0).Rows(i)("EmployeeName")
                dr("Department") = SourceDataset.Tables(0).Rows(i)("DepartmentSName")
                dr("Category") = SourceDataset.Tables(0).Rows(i)("CategorySName")
                dr("EmployementType") = SourceDataset.Tables(0).Rows(i)("EmployementType")
                dr("Company") = SourceDataset.Tables(0).Rows(i)("CompanySName")
                dr("LogDate") = CDate(SourceDataset.Tables(0).Rows(i)("LogDate")).ToString("dd-MMM-yyyy HH:mm:ss")
                dr("DeviceName") = SourceDataset.Tables(0).Rows(i)("DeviceSName")
                dr("Direction") = SourceDataset.Tables(0).Rows(i)("Direction")
                ' Temperature is copied as returned; the clause from Generate_LogRecords_Report
                ' has already limited it to the chosen range.
                dr("Log15") = SourceDataset.Tables(0).Rows(i)("BodyTemperature")
                ' 0 becomes "False" and any other value, such as the -1 matched by the "ON"
                ' filter, becomes "True".
                If (SourceDataset.Tables(0).Rows(i)("IsMaskOn") = 0) Then
                    dr("Log16") = "False"
                Else
                    dr("Log16") = "True"
                End If

                EmpImage = Nothing
                Try
                    ' Same DBNull handling as the logo: a null image fails the Byte() cast and the
                    ' Catch stores "".
                    EmpImage = CType(IIf(IsDBNull(SourceDataset.Tables(0).Rows(i)("EmployeeImage")), "", SourceDataset.Tables(0).Rows(i)("EmployeeImage")), Byte())
                    dr("Log14") = Convert.ToBase64String(EmpImage)

                Catch ex As Exception
                    EmpImage = Nothing
                    dr("Log14") = ""

                End Try

                LogoByteArray = Nothing
                Try
                    LogoByteArray = CType(IIf(IsDBNull(SourceDataset.Tables(0).Rows(i)("Logo")), "", SourceDataset.Tables(0).Rows(i)("Logo")), Byte())
                    dr("CompanyLogo") = Convert.ToBase64String(LogoByteArray)

                Catch ex As Exception
                    LogoByteArray = Nothing
                    dr("CompanyLogo") = ""

                End Try


                dr("Date") = CDate(SourceDataset.Tables(0).Rows(i)("logdate")).ToString("yyyy-MM-dd")
                TargetDataset.Tables("LogRecords").Rows.Add(dr)

            End If
        Next

        Dim dvSorted As DataView
        dvSorted = TargetDataset.Tables("LogRecords").DefaultView
        dvSorted.Sort = "EmployeeCode,LogDate Asc"

        TargetDataset.Tables.Remove("LogRecords")

        dvSorted.ToTable.TableName = "LogRecords"

        TargetDataset.Tables.Add(dvSorted.ToTable)

    End Sub
    ''' <summary>
    ''' Appends whole-day bounds, e.g. " and LogDate &gt;= #yyyy-MM-dd 00:00# and LogDate &lt;=
    ''' #yyyy-MM-dd 23:59:59# ". Callers pass FilterExpression ByRef and get the extended text back.
    ''' </summary>
    Private Sub DateWiseFilterExpression(ByVal FromDate As String, ByVal ToDate As String, ByRef FilterExpression As String)
        If CDate(FromDate).ToString("yyyy-MM-dd") > CDate(ToDate).ToString("yyyy-MM-dd") Then
            DisplayMessageBox("FromDate should Be less than ToDate")
        End If
        FilterExpression = FilterExpression + " and LogDate >= #" + CDate(FromDate).ToString("yyyy-MM-dd") + " 00:00# and "
        FilterExpression = FilterExpression + "LogDate <= #" + CDate(ToDate).ToString("yyyy-MM-dd") + " 23:59:59# "

    End Sub
    ''' <summary>
    ''' Keeps the hour and minute from the input instead of widening to whole days. The count report
    ''' uses it to cover a single day between two clock times, e.g. 08:00 to 17:30.
    ''' </summary>
    Private Sub DateWiseFilterExpression1(ByVal FromDate As String, ByVal ToDate As String, ByRef FilterExpression As String)
        If CDate(FromDate).ToString("yyyy-MM-dd") > CDate(ToDate).ToString("yyyy-MM-dd") Then
            DisplayMessageBox("FromDate should Be less than ToDate")
        End If
        FilterExpression = FilterExpression + " and LogDate >=#" + CDate(FromDate).ToString("yyyy-MM-dd HH:mm") + "# and "
        FilterExpression = FilterExpression + "LogDate <=#" + CDate(ToDate).ToString("yyyy-MM-dd HH:mm") + "# "

    End Sub

    ''' <summary>
    ''' Adds one header row: dates as "MMM dd yyyy", print time and the user's login and role. The
    ''' ReportName parameter shadows the field, while ReportType is still the field.
    ''' </summary>
    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim DetailsTable As New DataTable

            DetailsTable.Columns.Add("ReportName")
            DetailsTable.Columns.Add("FromDate")
            DetailsTable.Columns.Add("ToDate")
            DetailsTable.Columns.Add("PrintDate")
            DetailsTable.Columns.Add("UserName")
            DetailsTable.Columns.Add("UserRole")
            DetailsTable.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
        End If
        Dim dr As DataRow = TargetDataset.Tables("ReportDetails").NewRow
        dr("FromDate") = CDate(FromDate).ToString("MMM dd yyyy")
        dr("ToDate") = CDate(ToDate).ToString("MMM dd yyyy")
        ' Random Check Report leaves ReportName blank. The count report shows its name and dates
        ' with hours and minutes.
        If ReportName = "Random Check Report" Then

        ElseIf ReportName = "Device Logs Count Report" Then
            dr("ReportName") = ReportName
            dr("FromDate") = CDate(FromDate).ToString("yyyy-MM-dd HH:mm")
            dr("ToDate") = CDate(ToDate).ToString("yyyy-MM-dd HH:mm")
        ElseIf ReportType = "" Then
            dr("ReportName") = ReportName
        Else
            ' A title "Log Records" with type "Date Wise" becomes "Log Records (Date Wise)".
            dr("ReportName") = ReportName + " (" + ReportType + ")"

        End If
        dr("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        dr("UserName") = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        dr("UserRole") = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).RoleName
        TargetDataset.Tables("ReportDetails").Rows.Add(dr)
    End Sub


    ''' <summary>
    ''' Works out the report name and type, builds and checks the dates, then builds the employee,
    ''' company and device filters. It passes everything to the matching Generate_* method and exits
    ''' early with a status message on any failure.
    ''' </summary>
    Protected Sub btn_GenerateReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_GenerateReport.Click
        Dim FilterExpression As String = ""

        Dim EmployeeFilter As String = ""
        Dim EmployeeList As New ArrayList
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        'Accept Report type from the query string dropdown 
        Try
            ' Covid19 and the count report take their name from the query string. Any other value
            ' uses the window title. A missing query value throws and lands in the Catch, which
            ' does the same as the other-value branch.
            If Request.QueryString("ReportName").ToString() = "Covid19" Then
                ReportName = Request.QueryString("ReportName").ToString()
                ReportType = drp_ReportType.SelectedValue

            ElseIf Request.QueryString("ReportName").ToString() <> "Device Logs Count Report" Then
                ReportName = ReportProtoType.Title
                ReportType = drp_ReportType.SelectedValue

            ElseIf Request.QueryString("ReportName").ToString() = "Device Logs Count Report" Then
                ReportName = Request.QueryString("ReportName").ToString()
                ' The count report has no type dropdown, so its name is also used as ReportType.
                ReportType = Request.QueryString("ReportName").ToString()
            End If
        Catch ex As Exception

            ReportName = ReportProtoType.Title
            ReportType = drp_ReportType.SelectedValue
        End Try

        Dim FromDateString As String = ""
        Dim ToDateString As String = ""
        Dim FromDate As String = ""
        Dim ToDate As String = ""
        If ReportName <> "Device Logs Count Report" Then
            FromDateString = Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedItem.Text & "-" & Drp_FromDateDD.SelectedItem.Text
            ToDateString = Drp_ToDateYYYY.SelectedItem.Text & "-" & Drp_ToDateMM.SelectedItem.Text & "-" & Drp_ToDateDD.SelectedItem.Text
            FromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
            ToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value

            If Not CommonFunctions.ValidateTime(FromDate) Then
                DisplayMessageBox("Invalid From Date.")
                Exit Sub
            ElseIf Not CommonFunctions.ValidateTime(ToDate) Then
                DisplayMessageBox("Invalid To Date.")
                Exit Sub
            ElseIf CDate(FromDate) > CDate(ToDate) Then
                DisplayMessageBox("To Date  must be Greater than From Date.")
                Exit Sub

            End If
            ' Whole days: From starts at 00:00:00 and To ends at 23:59:59, both wrapped in # so
            ' they match the date literal form used in filters.
            FromDateString = CDate(Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedItem.Text & "-" & Drp_FromDateDD.SelectedItem.Text).ToString("yyyy-MM-dd") & " 00:00:00"
            ToDateString = CDate(Drp_ToDateYYYY.SelectedItem.Text & "-" & Drp_ToDateMM.SelectedItem.Text & "-" & Drp_ToDateDD.SelectedItem.Text).ToString("yyyy-MM-dd") & " 23:59:59"
            FromDateString = "#" & FromDateString & "#"
            ToDateString = "#" & ToDateString & "#"
        Else
            ' The count report reads only the From date dropdowns, so both ends fall on the same
            ' day and only the hour and minute dropdowns differ.
            FromDateString = Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedItem.Text & "-" & Drp_FromDateDD.SelectedItem.Text
            ToDateString = Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedItem.Text & "-" & Drp_FromDateDD.SelectedItem.Text
            FromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
            ToDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
            Dim datefromstr(4) As String
            datefromstr(0) = CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd")
            datefromstr(1) = " "
            datefromstr(2) = drp_StartHour.SelectedValue
            datefromstr(3) = ":"
            datefromstr(4) = drp_StartMinuts.SelectedValue
            ' Joins date, space, hour, colon and minute. For example, start "08" and "00" give
            ' "yyyy-MM-dd 08:00".
            FromDateString = String.Concat(datefromstr)

            Dim datetoStr(4) As String
            datetoStr(0) = CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd")
            datetoStr(1) = " "
            datetoStr(2) = drp_EndHour.SelectedValue
            datetoStr(3) = ":"
            datetoStr(4) = drp_EndMinuts.SelectedValue
            ToDateString = String.Concat(datetoStr)
            ' FromDate and ToDate are both built from the From dropdowns here, so the date order
            ' test compares the same day.
            If Not CommonFunctions.ValidateTime(FromDate) Then
                DisplayMessageBox("Invalid From Date.")
                Exit Sub
            ElseIf Not CommonFunctions.ValidateTime(ToDate) Then
                DisplayMessageBox("Invalid To Date.")
                Exit Sub
            ElseIf CDate(FromDate) > CDate(ToDate) Then
                DisplayMessageBox("To Date  must be Greater than From Date.")
                Exit Sub

            End If
            FromDateString = "#" & FromDateString & "#"
            ToDateString = "#" & ToDateString & "#"
        End If

        Dim objListView As New DataView
        ' GetFilterExpression returns False after it has already shown its own message, so the
        ' Else just exits.
        If GetFilterExpression(EmployeeFilter) Then
            EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, EmployeeFilter, EmployeeList, objError, Nothing)

            ' An empty employee match stops the log reports, but the count report goes on and is
            ' limited only by the device filter.
            If ReportName <> "Device Logs Count Report" Then
                If objError.Message = "" Then

                    If EmployeeList.Count <= 0 Then
                        DisplayMessageBox("No Record Found")
                        Exit Sub
                    End If
                Else
                    DisplayMessageBox(objError.Message)
                    Exit Sub
                End If
            End If


            If chk_FilterDevice.Checked Then
                ' Rows is the list box's visible row count. Selected devices are collected below
                ' as comma-separated Ids, e.g. 3 and 7 give " DeviceId In(3,7) and ".
                If Lst_FilterDevice.Rows = 0 Then
                    DisplayMessageBox("Please select Atleast One Device.")
                    Exit Sub
                Else
                    Dim SelectedDevice As String = ""
                    Dim DeviceCount As Integer = 0
                    For Each li As ListItem In Lst_FilterDevice.Items
                        If li.Selected = True Then
                            SelectedDevice = SelectedDevice + li.Value + ","
                        End If
                    Next

                    If SelectedDevice <> "" Then
                        SelectedDevice = SelectedDevice.Substring(0, SelectedDevice.Length - 1)
                        FilterExpression = FilterExpression + " DeviceId In(" & SelectedDevice & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Device.")
                        Exit Sub
                    End If
                End If
            Else
                'specialy for covid-19 it should not ask temperature device
                Dim iscovidrepotr As Boolean = False
                Try
                    If Request.QueryString("ReportName").ToString() = "Covid19" Then
                        iscovidrepotr = True
                    End If
                Catch ex As Exception

                End Try
                ' With device filtering off, the Covid19 report still limits logs to every device
                ' in the list. LoadDevice already narrowed that list to temperature devices.
                If iscovidrepotr Then
                    If Lst_FilterDevice.Items.Count = 0 Then
                        DisplayMessageBox("No temperature device found.")
                        Exit Sub

                    End If
                    Dim SelectedDevice As String = ""
                    Dim DeviceCount As Integer = 0
                    For Each li As ListItem In Lst_FilterDevice.Items

                        SelectedDevice = SelectedDevice + li.Value + ","

                    Next

                    If SelectedDevice <> "" Then
                        SelectedDevice = SelectedDevice.Substring(0, SelectedDevice.Length - 1)
                        FilterExpression = FilterExpression + " DeviceId In(" & SelectedDevice & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Device.")
                        Exit Sub
                    End If

                End If
            End If


            ' The device clause goes first, so the log filter reads e.g. " DeviceId In(3,7) and
            ' CompanyId In(...) and  EmployeeId>0".
            EmployeeFilter = FilterExpression + EmployeeFilter
            objListView = New DataView
            ' The device-only filter, with " DeviceId>0" closing any trailing "and", fetches the
            ' devices the count report loops over.
            FilterExpression = FilterExpression + " DeviceId>0"
            DeviceManagement.GetDeviceDetails(objListView, objError, "", FilterExpression)
        Else
            Exit Sub
        End If
        If ReportName = "Random Check Report" Then
            Generate_LogRecords_Report(FromDateString, ToDateString, EmployeeFilter, EmployeeList)
        ElseIf ReportName = "Device Logs Count Report" Then
            Generate_LogCount_Report(FromDateString, ToDateString, EmployeeFilter, objListView, ReportName)
        Else
            Generate_LogRecords_Report(FromDateString, ToDateString, EmployeeFilter, EmployeeList)
        End If
    End Sub
    ''' <summary>
    ''' Builds the employee, department and company filter into the ByRef argument. Each clause ends
    ''' with " and ", and the string always ends with " EmployeeId&gt;0". Returns False, after
    ''' showing a message, when a required selection is empty.
    ''' </summary>
    Private Function GetFilterExpression(ByRef FilterExpression As String) As Boolean
        FilterExpression = ""

        If chk_FilterEmployee.Checked Then



            If chk_Exact.Checked Then
                If txt_EmployeeCode.Text <> "" Then
                    ' Doubling single quotes keeps a name such as O'Neil inside the quoted
                    ' literal: 'O''Neil'.
                    FilterExpression = FilterExpression + " EmployeeCode='" & txt_EmployeeCode.Text.Replace("'", "''") & "' and "
                End If
                If txt_EmployeeName.Text <> "" Then
                    FilterExpression = FilterExpression + " EmployeeName='" & txt_EmployeeName.Text.Replace("'", "''") & "' and "
                End If
            Else
                ' Without the exact option, codes and names match anywhere in the value through
                ' Like '%...%'.
                If txt_EmployeeCode.Text <> "" Then
                    FilterExpression = FilterExpression + " EmployeeCode Like '%" & txt_EmployeeCode.Text.Replace("'", "''") & "%' and "
                End If
                If txt_EmployeeName.Text <> "" Then
                    FilterExpression = FilterExpression + " EmployeeName Like '%" & txt_EmployeeName.Text.Replace("'", "''") & "%' and "
                End If
            End If

            If (drp_EmployeeDesignation.SelectedValue <> "All") Then
                FilterExpression = FilterExpression + " Designation Like '%" & drp_EmployeeDesignation.Text.Replace("'", "''") & "%' and "
            End If

            If (drp_EmployeeLocation.SelectedValue <> "All") Then
                FilterExpression = FilterExpression + " Location Like '%" & drp_EmployeeLocation.Text.Replace("'", "''") & "%' and "
            End If

            If (drp_EmployeeType.SelectedValue <> "All") Then
                FilterExpression = FilterExpression + " EmployementType Like '%" & drp_EmployeeType.Text.Replace("'", "''") & "%' and "
            End If

            If (drp_EmployeeCategory.SelectedValue <> "0") Then
                ' The category Id is parsed as an integer and printed back with the invariant
                ' culture before going into the clause. A non-numeric value throws here.
                FilterExpression = FilterExpression + " CategoryId=" & Integer.Parse(drp_EmployeeCategory.SelectedValue, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture) & " and "
            End If
        End If

        If chk_FilterDepartment.Checked Then
            If Lst_FilterDepartment.Rows <> 0 Then
                Dim SelectedDepartment As String = ""
                For Each li As ListItem In Lst_FilterDepartment.Items
                    If li.Selected = True Then
                        SelectedDepartment = SelectedDepartment + li.Value + ","
                    End If
                Next

                ' With select-all chosen, no department clause is added, so all departments pass.
                If rdo_SelectAllDepartment.Checked = False Then
                    If SelectedDepartment <> "" Then
                        SelectedDepartment = SelectedDepartment.Substring(0, SelectedDepartment.Length - 1)
                        FilterExpression = FilterExpression + " DepartmentId In(" & SelectedDepartment & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Department.")
                        Return False
                    End If
                End If
            End If
        End If


        If chk_FilterCompany.Checked Then
            If Lst_FilterCompany.Rows <> 0 Then
                Dim SelectedCompany As String = ""
                Dim CompanyCount As Integer = 0
                For Each li As ListItem In Lst_FilterCompany.Items
                    If li.Selected = True Then
                        SelectedCompany = SelectedCompany + li.Value + ","
                    End If
                Next
                ' With select-all, every company in the list is included: the companies the
                ' logged-in user may access.
                If rdo_SelectAllCompany.Checked = False Then
                    If SelectedCompany <> "" Then
                        SelectedCompany = SelectedCompany.Substring(0, SelectedCompany.Length - 1)
                        FilterExpression = FilterExpression + " CompanyId In(" & SelectedCompany & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Company.")
                        Return False
                    End If
                Else
                    FilterExpression = FilterExpression + " CompanyId In(" & CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList & ") and "
                End If
            Else
                ' The company filter is on but the list box reports no rows, so the method stops.
                DisplayMessageBox("Please select Atleast One Company.")
                Return False
            End If
        Else
            ' Without a company filter the logs are still limited to the companies the
            ' logged-in user may access.
            FilterExpression = FilterExpression + " CompanyId In(" & CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList & ") and "
        End If


        ' Closes the last " and " left by the clauses above, so the string stays valid even when
        ' no clause was added.
        FilterExpression = FilterExpression + " EmployeeId>0"

        Return True
    End Function
    ''' <summary>
    ''' Builds one row per device that has logs in the time window, then binds the fixed
    ''' DeviceLogsCount layout. Unlike the log report, it sets no report parameters.
    ''' </summary>
    Public Sub Generate_LogCount_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objDeviceList As DataView, ByVal ReportName As String)
        Dim _ReportViewer As ReportViewer
        Dim Count As Integer = 0
        Dim ObjEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjAttendanceDetails As AttendanceDetails = New AttendanceDetails
        ReportType = drp_ReportType.SelectedItem.Text
        ' FromDate and ToDate here are the "#yyyy-MM-dd HH:mm#" strings from the click handler;
        ' the time-keeping variant adds their bounds.
        DateWiseFilterExpression1(FromDate, ToDate, FilterExpression)


        ReportManagement.GetEmployeeLogDetailsByDatasset(ObjSourceDataset, FilterExpression, objError, FromDate, ToDate, " Asc")
        ' Only a missing result table stops here. A table with no rows goes on and is caught by
        ' the row check below.
        If ObjSourceDataset.Tables.Count = 0 Then
            DisplayMessageBox("No Record Exists.")
            Exit Sub
        End If

        ' Count indexes the device rows from GetDeviceDetails, one Calculate_LogCountReport call
        ' per device.
        While (Count < objDeviceList.ToTable.Rows.Count)

            Calculate_LogCountReport(ObjSourceDataset, ObjAttendanceDetails, FromDate, ToDate, objDeviceList, Count)
            Count = Count + 1
        End While

        GetReportDetails(ObjAttendanceDetails, FromDate, ToDate, ReportName)
        Dim ReportDataSource1, ReportDataSource2 As ReportDataSource

        ReportDataSource1 = New ReportDataSource()
        ReportDataSource1.Name = "AttendanceDetails_LogRecords"
        ReportDataSource1.Value = ObjAttendanceDetails.Tables("LogRecords")

        ReportDataSource2 = New ReportDataSource()
        ReportDataSource2.Name = "AttendanceDetails_ReportDetails"
        ReportDataSource2.Value = ObjAttendanceDetails.Tables("ReportDetails")

        _ReportViewer = ReportViewer1
        _ReportViewer.Reset()
        _ReportViewer.LocalReport.EnableExternalImages = True

        _ReportViewer.LocalReport.DataSources.Clear()
        _ReportViewer.LocalReport.DataSources.Add(ReportDataSource1)
        _ReportViewer.LocalReport.DataSources.Add(ReportDataSource2)

        ' Only datasets are freed afterwards. ObjSourceDataset is left to the page, unlike in the
        ' log report.
        _ReportViewer.LocalReport.ReportPath = "Reports/DeviceLogsCount.rdlc"
        If ObjAttendanceDetails.Tables("LogRecords").Rows.Count > 0 Then
            GeneratePDFReport1()
            ObjAttendanceDetails.Dispose()
            ObjAttendanceDetails = Nothing
        Else
            DisplayMessageBox("No LogRecords exists .")
            ObjAttendanceDetails.Dispose()
            ObjAttendanceDetails = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Adds at most one row for the device at RowIndex. The row holds the device name, the number
    ''' of its logs in the window as text, and the day of its earliest log.
    ''' </summary>
    Sub Calculate_LogCountReport(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date, ByVal ObjDevice As DataView, ByVal RowIndex As Integer)
        Dim ListView As DataView = Nothing
        Dim Isadded As Boolean
        Dim dr As DataRow
        If TargetDataset.Tables("LogRecords").Columns.Count = 0 Then
            Dim table As DataTable = New DataTable

            table.Columns.Add("DeviceName")
            table.Columns.Add("LogDate")
            table.Columns.Add("Log1")
            TargetDataset.Tables.Add("LogRecords")

        End If
        ' The view is sorted by LogDate ascending, so index 0 is the earliest log. ToTable copies
        ' the device rows, so row RowIndex matches the loop's position.
        ListView = New DataView(SourceDataset.Tables(0), "DeviceId=" & ObjDevice.ToTable.Rows(RowIndex).Item("DeviceId"), "LogDate Asc", DataViewRowState.CurrentRows)

        Dim FromDate1 As Date = CDate(Fromdate.ToString("yyyy-MM-dd"))

        dr = TargetDataset.Tables("LogRecords").NewRow

        Isadded = False

        If ListView.Count > 0 Then
            Dim i As Integer = 0
            Dim j As Integer = 0

            Isadded = True

            dr("DeviceName") = ListView(i)("DeviceFName")
            ' For example, a device with 12 logs in the window gets Log1 = "12". Devices with no
            ' logs get no row at all.
            dr("Log1") = ListView.Count.ToString
            dr("LogDate") = CDate(ListView(i)("LogDate")).ToString("dd-MMM-yyyy")

        End If
        If Isadded = True Then TargetDataset.Tables("LogRecords").Rows.Add(dr)



    End Sub

    ''' <summary>
    ''' Resets the viewer so a stale report is not shown for the new type. The logo option is hidden
    ''' for Device Wise because its layouts receive no ShowLogo parameter.
    ''' </summary>
    Protected Sub drp_ReportType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_ReportType.SelectedIndexChanged
        ReportViewer1.Reset()
        If drp_ReportType.SelectedValue = "Device Wise" Then
            chk_ShowCompanyLogo.Visible = False
        Else
            chk_ShowCompanyLogo.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Frees the viewer and the page when the request ends. Any exception is ignored, so an error
    ''' during disposal does not reach the response.
    ''' </summary>
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        Try
            MyBase.Dispose()
            Me.ReportViewer1.Dispose()
            MyBase.Dispose()
        Catch ex As Exception
        End Try

    End Sub

End Class
