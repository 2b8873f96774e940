Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports System.Text
Imports Microsoft.Reporting.WebForms
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Master
Imports System.Web.HttpContext
Imports System.IO
Imports System.Net
Imports System.Xml
Imports System.Data.OleDb

''' <summary>
''' Page class whose control fields below are bound by ID to the markup; a report is gathered,
''' calculated and bound within a single request, so the instance fields only carry state for that
''' request.
''' </summary>
Public Class Reports_LeaveEntryReport
    Inherits System.Web.UI.Page

    Protected WithEvents trHeader As System.Web.UI.HtmlControls.HtmlTableRow
    ''' <summary>
    ''' Hosts every report; each Generate_ method resets it and loads a different .rdlc file with
    ''' its own set of named data sources.
    ''' </summary>
    Protected WithEvents ReportViewer1 As ReportViewer
    Protected WithEvents ScriptManager1 As System.Web.UI.ScriptManager
    Protected WithEvents tblReport As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents MyHeader As header
    Protected WithEvents Drp_FromDateDD As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateMM As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateYYYY As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateDD As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateMM As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateYYYY As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' CanteenTextBox1 holds the minimum gap in seconds between punches that
    ''' Calculate_Daily_Canteen_report matches to canteen slots; the box and its two labels are
    ''' shown only for titles containing 'Canteen'.
    ''' </summary>
    Protected WithEvents CanteenLabel1 As System.Web.UI.WebControls.Label
    Protected WithEvents CanteenTextBox1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents CanteenLabel2 As System.Web.UI.WebControls.Label
    Protected WithEvents drp_ReportType As System.Web.UI.WebControls.DropDownList
    ''' <summary>
    ''' Row holding the general date range and approval filter; Page_Load hides it only for the
    ''' random check report, which uses tr_RandomCheck instead.
    ''' </summary>
    Protected WithEvents tr_LeaveOutDoorEntry As System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents Drp_RandomCheckFromDateDD As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_RandomCheckFromDateMM As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_RandomCheckFromDateYYYY As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_RandomCheckToDateDD As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_RandomCheckToDateMM As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_RandomCheckToDateYYYY As System.Web.UI.WebControls.DropDownList
    ''' <summary>
    ''' Hour and minute lists whose texts are joined as 'hour:minute' to form the random check time.
    ''' </summary>
    Protected WithEvents msktxt_HHBeginTime As System.Web.UI.WebControls.DropDownList
    Protected WithEvents msktxt_mmBeginTime As System.Web.UI.WebControls.DropDownList
    ''' <summary>
    ''' Holds 'in' or 'out'; the selected value is compared with the AttDirection of each employee's
    ''' newest log in Calculate_Random_Check.
    ''' </summary>
    Protected WithEvents Drp_RandomCheckReportType As System.Web.UI.WebControls.DropDownList
    Protected WithEvents tr_RandomCheck As System.Web.UI.HtmlControls.HtmlTableRow
    ''' <summary>
    ''' When unchecked, GetFilterExpression ignores the code, name, designation, location, type and
    ''' category controls entirely.
    ''' </summary>
    Protected WithEvents chk_FilterEmployee As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_EmployeeCode As System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_Exact As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_EmployeeName As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_EmployeeCategory As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeDesignation As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeLocation As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeType As System.Web.UI.WebControls.DropDownList
    Protected WithEvents chk_FilterCompany As System.Web.UI.WebControls.CheckBox
    Protected WithEvents Lst_FilterCompany As System.Web.UI.WebControls.ListBox
    ''' <summary>
    ''' When checked, GetFilterExpression adds no CompanyId clause from the list, whatever items are
    ''' selected; rdo_SelectAllDepartment works the same way for departments.
    ''' </summary>
    Protected WithEvents rdo_SelectAllCompany As System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdo_DeselectAllCompany As System.Web.UI.WebControls.RadioButton
    Protected WithEvents chk_FilterDepartment As System.Web.UI.WebControls.CheckBox
    Protected WithEvents Lst_FilterDepartment As System.Web.UI.WebControls.ListBox
    Protected WithEvents rdo_SelectAllDepartment As System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdo_DeselectAllDepartment As System.Web.UI.WebControls.RadioButton
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents rbtn_FileFormat As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents trReportFormat As System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents chk_ShowCompanyLogo As System.Web.UI.WebControls.CheckBox
    Protected WithEvents btn_GenerateReport As System.Web.UI.WebControls.Button
    Protected WithEvents lblStatus As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Window control whose Title names the report; the click handler reads the title to choose a
    ''' generator, and GeneratePDFReport stops it from showing on load once a report is ready.
    ''' </summary>
    Protected WithEvents ReportProtoType As OboutInc.Window.Window
    Protected WithEvents Lnk_SelectAllCompany As System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_DeSelectAllCompany As System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_SelectAllDepartment As System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_DeSelectAllDepartment As System.Web.UI.WebControls.LinkButton
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Error holder shared by LoadDepartment, LoadCompany, LoadLocation, LoadCategory and the click
    ''' handler; several other methods declare a local objError that hides this field.
    ''' </summary>
    Dim objError As New ErrorObj
    ''' <summary>
    ''' Approval filter text ('All', 'Approved' or 'Not Approved') copied in the click handler; the
    ''' leave and outdoor reports turn it into an IsApproved clause, and GetReportDetails appends it
    ''' to most titles.
    ''' </summary>
    Dim ReportType As String
    ''' <summary>
    ''' 'in' or 'out', copied from Drp_RandomCheckReportType in the click handler and compared with
    ''' AttDirection in Calculate_Random_Check.
    ''' </summary>
    Dim RandomCheckReportType As String
    ''' <summary>
    ''' Receives source rows from the ReportManagement loaders; each Generate_ method clears,
    ''' disposes and sets it to Nothing when it finishes, and Calculate_Random_Check replaces it
    ''' with a new DataSet for every day it visits.
    ''' </summary>
    Dim ObjSourceDataset As New DataSet 'To Fill the data of The Employee.
    ''' <summary>
    ''' Report being produced, taken from the window title in the click handler; the dispatch there
    ''' and several helpers compare it with exact title strings, so a changed title no longer
    ''' reaches its generator.
    ''' </summary>
    Dim ReportName As String
    ''' <summary>
    ''' Assigned in Page_Load for the canteen and work code ids; when it is non-empty the click
    ''' handler uses it in place of the window title, and for those ids both hold the same text.
    ''' </summary>
    Dim CanteenReportName As String

#Region " Web Form Designer Generated Code "

    ''' <summary>
    ''' Typed access to the request's profile, cast from Context.Profile.
    ''' </summary>
    Protected Overloads ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property
    ''' <summary>
    ''' Typed access to the application object, cast from Context.ApplicationInstance to the
    ''' generated global_asax type.
    ''' </summary>
    Protected Overloads ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

#End Region
    ''' <summary>
    ''' Page_Load event handler.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A request for any path other than the default page must carry a referrer; with none,
        ' strReferal stays empty and the user is sent to LogOut.aspx.
        If Request.FilePath.Contains("Default") = False Then
            Dim strReferal As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                strReferal = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strReferal = "" Then
                ' Response.Redirect ends the current response by default, so none of the checks or
                ' setup below run for a rejected request.
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token must exist, the AuthToken cookie must exist and their values must be
        ' equal; any other combination logs the user out.
        If Not Session("AuthToken") Is Nothing Then
            If Not Request.Cookies("AuthToken") Is Nothing Then
                If Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) = False Then

                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Without a logged-in user the written script changes the parent window's location, so a
        ' page shown inside a frame moves the whole window to Default.aspx instead of only the
        ' frame.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Control setup runs only on the first request; on postbacks the guard checks above
            ' still run, but the lists, dates and visibility keep their posted state.
            If Not IsPostBack Then

                ' The report table and format row stay hidden until GeneratePDFReport reveals the
                ' table with a finished report.
                tblReport.Visible = False
                trReportFormat.Visible = False

                'Check For Valid License
                CheckLicenseKeyLimit()

                'Check Permission
                CheckPermission()

                'Loading Calender
                LoadDateInFromDateDrp()
                'Loading Calender
                LoadDateInToDateDrp()
                ' Load Department List in Department DropDownList.

                LoadDepartment()
                ' The company list is the only one restricted by the logged-in user's
                ' AccessInvisible flag and CompanyIdList; the department, designation, category,
                ' type and location lists are loaded without user limits.
                LoadCompany()
                LoadDesignation()
                LoadCategory()
                LoadEmployeeType()
                ' The approval and direction lists must be filled before the code below sets their
                ' Text to 'All' and 'in', because a drop-down can only select a value it already
                ' holds.
                LoadReportType()
                LoadLocation()
                ' LoadReportType leaves its last item selected, so 'All' is chosen explicitly
                ' here.
                drp_ReportType.Text = "All"

                ' Both ranges default to today; selecting by the Now.Date parts works only if
                ' LoadCalender gives the day, month and year items the plain numbers as values.
                Drp_FromDateDD.SelectedValue = Now.Date.Day
                Drp_FromDateMM.SelectedValue = Now.Date.Month
                Drp_FromDateYYYY.SelectedValue = Now.Date.Year
                Drp_ToDateDD.SelectedValue = Now.Date.Day
                Drp_ToDateMM.SelectedValue = Now.Date.Month
                Drp_ToDateYYYY.SelectedValue = Now.Date.Year

                LoadRandomCheckReportType()

                ' LoadRandomCheckReportType leaves 'out' selected, so 'in' is made the default
                ' here.
                Drp_RandomCheckReportType.Text = "in"
                LoadDateInRandomFromDateDrp()
                LoadDateInRandomToDateDrp()

                Drp_RandomCheckFromDateDD.SelectedValue = Now.Date.Day
                Drp_RandomCheckFromDateMM.SelectedValue = Now.Date.Month
                Drp_RandomCheckFromDateYYYY.SelectedValue = Now.Date.Year
                Drp_RandomCheckToDateDD.SelectedValue = Now.Date.Day
                Drp_RandomCheckToDateMM.SelectedValue = Now.Date.Month
                Drp_RandomCheckToDateYYYY.SelectedValue = Now.Date.Year

                ' Fills the hour and minute lists that together give the random check time.
                LoadTimings()
                CanteenReportName = ""
                ' The Id query value picks the report; ids 1 to 4 and 15 to 19 are handled, and
                ' any other id leaves the window title untouched and hides no rows.
                Dim QueryString As String = Request.QueryString("Id")
                ' Ids 1 and 2 keep the approval filter and the general date range, and only hide
                ' the random check row.
                If QueryString = CStr(1) Then
                    ReportProtoType.Title = "Leave Entry Report"
                    tr_RandomCheck.Visible = False
                ElseIf QueryString = CStr(2) Then
                    ReportProtoType.Title = "OutDoor Entry Report"
                    tr_RandomCheck.Visible = False
                ElseIf QueryString = CStr(3) Then
                    ReportProtoType.Title = "Random Check Report"
                    tr_LeaveOutDoorEntry.Visible = False
                ElseIf QueryString = CStr(4) Then
                    chk_ShowCompanyLogo.Visible = False
                    ReportProtoType.Title = "Manual Entry Report"
                    drp_ReportType.Visible = False
                    Label1.Visible = False
                    tr_RandomCheck.Visible = False
                ElseIf QueryString = CStr(15) Then
                    tr_RandomCheck.Visible = False
                    Label1.Visible = False
                    drp_ReportType.Visible = False
                    CanteenReportName = "Daily Canteen Report"
                    ReportProtoType.Title = "Daily Canteen Report"
                ElseIf QueryString = CStr(16) Then
                    tr_RandomCheck.Visible = False
                    Label1.Visible = False
                    drp_ReportType.Visible = False
                    CanteenReportName = "Daily Summary Canteen Report"
                    ReportProtoType.Title = "Daily Summary Canteen Report"
                ElseIf QueryString = CStr(17) Then
                    tr_RandomCheck.Visible = False
                    Label1.Visible = False
                    drp_ReportType.Visible = False
                    CanteenReportName = "Work Code Report(Daily)"
                    ReportProtoType.Title = "Work Code Report(Daily)"
                ElseIf QueryString = CStr(18) Then
                    tr_RandomCheck.Visible = False
                    Label1.Visible = False
                    drp_ReportType.Visible = False
                    CanteenReportName = "Work Code Report(Consolidated)"
                    ReportProtoType.Title = "Work Code Report(Consolidated)"
                ElseIf QueryString = CStr(19) Then
                    ReportProtoType.Title = "Daily GPS Logs Report"
                    tr_RandomCheck.Visible = False
                    Label1.Visible = False
                    drp_ReportType.Visible = False
                End If
                ' Only titles containing 'Canteen' (ids 15 and 16) show the seconds box read by
                ' Calculate_Daily_Canteen_report; every other report hides it.
                If ReportProtoType.Title.Contains("Canteen") Then
                    CanteenLabel1.Visible = True
                    CanteenLabel2.Visible = True
                    CanteenTextBox1.Visible = True
                Else
                    CanteenLabel1.Visible = False
                    CanteenLabel2.Visible = False
                    CanteenTextBox1.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks for valid License
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckLicenseKeyLimit()
        Dim EmployeeCount As Integer = 0
        Dim DeviceCount As Integer = 0
        Dim objError As New ErrorObj

        ' The counts come back through the ByRef arguments; the error object is not read
        ' afterwards, so counts left at 0 pass every limit check below.
        Manage.EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, objError)
        ' Neither a valid nor a trial license: the request is redirected when the stored expiry
        ' has passed, or when more than 5 devices or more than 200 employees are counted.
        If ((CType(Session("MasterSettings"), MasterSettings).IsValidLicense = False) And (CType(Session("MasterSettings"), MasterSettings).IsTrialLicense = False)) Then
            Dim ExpiryDate As Date = CType(Session("MasterSettings"), MasterSettings).ExpiryDate
            ' The dates are compared as yyyy-MM-dd strings, whose character order matches calendar
            ' order: an expiry on the 9th sorts before the 10th because '09' is less than '10'. An
            ' expiry on the current day is therefore not yet treated as passed.
            If ((ExpiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd")) Or (DeviceCount > 5) Or (EmployeeCount > 200)) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf ((CType(Session("MasterSettings"), MasterSettings).IsValidLicense = False) And (CType(Session("MasterSettings"), MasterSettings).IsTrialLicense = True)) Then
            If ((DeviceCount > 5) Or (EmployeeCount > 200)) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            If DeviceCount < 990 Then
                If (DeviceCount > CType(Session("MasterSettings"), MasterSettings).LDevices) Or (EmployeeCount > CType(Session("MasterSettings"), MasterSettings).LEmployees) Then
                    Response.Redirect("~/LicenseKeyViolation.aspx")
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Check User Permission
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckPermission()
        'Check For Permission
        If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("GenerateReports") Then
            ' Users whose PermissionNameList lacks 'GenerateReports' are redirected before any
            ' list is filled or any report can be built.
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub


    ''' <summary>
    ''' This function is to load the dates
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDateInToDateDrp()
        ' LoadCalender takes the year, month and day lists in that order and fills all three.
        Utilities.CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
    End Sub

    Private Sub LoadDateInFromDateDrp()
        Utilities.CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
    End Sub

    ''' <summary>
    ''' The random check range has its own three lists, filled in the same way as the general range.
    ''' </summary>
    Private Sub LoadDateInRandomToDateDrp()
        Utilities.CommonFunctions.LoadCalender(Drp_RandomCheckToDateYYYY, Drp_RandomCheckToDateMM, Drp_RandomCheckToDateDD)
    End Sub

    Private Sub LoadDateInRandomFromDateDrp()
        Utilities.CommonFunctions.LoadCalender(Drp_RandomCheckFromDateYYYY, Drp_RandomCheckFromDateMM, Drp_RandomCheckFromDateDD)
    End Sub
    ''' <summary>
    '''Loading the commondata like department company etc.
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub LoadDepartment()
        'Loading the Department.
        Dim al As New ArrayList
        ' Departments come back as objects that expose Id and Name, which become each item's value
        ' and text; GetFilterExpression later parses the value as a Long.
        Manage.DepartmentManagement.GetDepartmentNamesList(al, objError)
        ' On any error the list stays empty, and an empty list yields no selected ids when the
        ' department filter is used.
        If objError.Message <> "" Then
            Exit Sub
        Else
            If al.Count > 0 Then

                Lst_FilterDepartment.DataSource = al
                Lst_FilterDepartment.DataValueField = "Id"
                Lst_FilterDepartment.DataTextField = "Name"
                Lst_FilterDepartment.DataBind()
            End If
        End If
        al.Clear()
        al = Nothing
    End Sub

    Private Sub LoadCompany()
        'Loading the Company.
        Dim al As New ArrayList
        ' The company names are limited by the user's AccessInvisible flag and CompanyIdList, so
        ' the filter only offers companies within the user's own id list.
        Manage.CompanyManagement.GetCompanyNamesList(al, CType(Session("LoginUser"), User).AccessInvisible, CType(Session("LoginUser"), User).CompanyIdList, objError)
        If objError.Message <> "" Then
            Exit Sub
        Else
            If al.Count > 0 Then
                Lst_FilterCompany.DataSource = al
                Lst_FilterCompany.DataValueField = "Id"
                Lst_FilterCompany.DataTextField = "Name"
                Lst_FilterCompany.DataBind()
            End If
        End If
        al.Clear()
        al = Nothing
    End Sub

    Private Sub LoadDesignation()

        Dim objError As New ErrorObj
        Dim al As New ArrayList
        ' Designations arrive as plain strings; 'All' is added first, and GetFilterExpression
        ' treats that entry as no designation filter.
        Manage.EmployeeManagement.GetDesignationFromEmployee(al, objError)

        Dim strDesignation As String
        If objError.Message = "" Then
            If al.Count > 0 Then
                ' DataSource is assigned without a DataBind call, so the items shown are only the
                ' ones added by hand below.
                drp_EmployeeDesignation.DataSource = al
                drp_EmployeeDesignation.Items.Add("All")
                For Each strDesignation In al
                    drp_EmployeeDesignation.Items.Add(strDesignation)
                Next
            End If
        End If
        al.Clear()
        al = Nothing
    End Sub

    Private Sub LoadLocation()
        objError = New ErrorObj
        Dim al As New ArrayList
        ' Locations are plain strings listed after 'All'; an error or empty result leaves the list
        ' with no items, and its SelectedValue of "" then differs from 'All', so
        ' GetFilterExpression adds a Location Like '%%' clause.
        Manage.EmployeeManagement.GetLocationFromEmployee(al, objError)
        Dim strLocation As String
        If objError.Message <> "" Then
        Else
            If al.Count > 0 Then
                drp_EmployeeLocation.DataSource = al
                drp_EmployeeLocation.Items.Add("All")
                For Each strLocation In al
                    drp_EmployeeLocation.Items.Add(strLocation)
                Next
            End If
        End If
        al.Clear()
        al = Nothing
    End Sub

    Private Sub LoadCategory()
        objError = New ErrorObj
        Dim al As New ArrayList
        ' The 'All' entry with Id 0 is put into the list before the fetched categories, so it
        ' comes first whenever the list is bound; GetFilterExpression skips the category clause
        ' for the value '0'.
        Dim ObjRecordList As New RecordList
        ObjRecordList.Id = 0
        ObjRecordList.Name = "All"
        al.Add(ObjRecordList)
        Manage.CategoryManagement.GetCategoryNamesList(al, objError)

        If objError.Message <> "" Then
        Else
            If al.Count > 0 Then
                drp_EmployeeCategory.DataSource = al
                drp_EmployeeCategory.DataValueField = "Id"
                drp_EmployeeCategory.DataTextField = "Name"
                drp_EmployeeCategory.DataBind()
            End If
        End If
        al.Clear()
        al = Nothing
        ObjRecordList = Nothing
    End Sub

    Private Sub LoadEmployeeType()
        Dim objError As New ErrorObj
        Dim al As New ArrayList
        Dim strEmployeeType As String
        ' Employment types are plain strings listed after 'All', which GetFilterExpression treats
        ' as no type filter.
        Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(al, objError)
        If objError.Message = "" Then
            If al.Count > 0 Then
                drp_EmployeeType.DataSource = al
                drp_EmployeeType.Items.Add("All")
                For Each strEmployeeType In al
                    drp_EmployeeType.Items.Add(strEmployeeType)
                Next
            End If
        End If
        al.Clear()
        al = Nothing
    End Sub

    ''' <summary>
    ''' Each pass adds an item and selects it, so 'out' ends up selected until Page_Load picks 'in';
    ''' the item texts are the exact values compared with AttDirection.
    ''' </summary>
    Private Sub LoadRandomCheckReportType()
        Dim counter As Integer = 0
        Dim NameType() As String = {"in", "out"} ' Report type is In/Out
        For Each name In NameType
            Drp_RandomCheckReportType.Items.Add(NameType(counter))
            Drp_RandomCheckReportType.Text = NameType(counter)
            Drp_RandomCheckReportType.SelectedValue = NameType(counter)
            counter += 1
        Next
        Drp_RandomCheckReportType.DataSource = NameType
    End Sub

    ''' <summary>
    ''' Same pattern as LoadRandomCheckReportType: 'Not Approved' ends up selected and Page_Load
    ''' resets it to 'All'; the exact texts are matched in the leave and outdoor generators.
    ''' </summary>
    Private Sub LoadReportType()
        Dim counter As Integer = 0
        Dim NameType() As String = {"All", "Approved", "Not Approved"} ' Report type is Approved/Not Approved
        For Each name In NameType
            drp_ReportType.Items.Add(NameType(counter))
            drp_ReportType.Text = NameType(counter)
            drp_ReportType.SelectedValue = NameType(counter)
            counter += 1
        Next
        drp_ReportType.DataSource = NameType
    End Sub


    ''' <summary>
    ''' Display the Error Message
    ''' </summary>
    ''' <param name="message">Message to be displayed.</param>
    ''' <remarks></remarks>
    Public Sub DisplayMessageBox(ByVal message As String)
        ' A non-empty message is shown with a bold 'Error:' prefix as HTML in the label; an empty
        ' message clears the label.
        If (message <> "") Then
            lblStatus.Text = "<b>Error:</b>" + message
        Else
            lblStatus.Text = message.ToString
        End If
    End Sub

    ''' <summary>
    ''' This function is to output the report in the PDF format.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GeneratePDFReport()
        ' Called once the viewer has its report path, data and parameters; it shows the report
        ' table and viewer and keeps the ReportProtoType window from opening on load.
        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True
    End Sub

#Region "Entries Report"

    ''' <summary>
    ''' This Function is used to calculate the details about the leave Entries of employee.
    ''' </summary>
    ''' <param name="FromDate">From Date</param>
    ''' <param name="ToDate">To Date</param>
    ''' <param name="FilterExpression">Filter criteria.</param>
    ''' <remarks></remarks>
    Private Sub Generate_Leave_Entries_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        ' 'Y' or 'N' is passed as the ShowLogo parameter of the report.
        Dim ShowLogo As String = "N"
        If chk_ShowCompanyLogo.Checked Then ShowLogo = "Y"
        ''''''' Object Defination ''''''''
        Dim objEmployee As New Employee
        Dim objNewEmployeeList As New ArrayList
        Dim ObjAttendanceDetails As New AttendanceDetails
        Dim Index As Integer = 0
        Dim objError As New ErrorObj
        Dim NumberOfDays As Integer = DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate))

        '''''''''''''Check Employee List Is Empty Or Not '''''''''''''''''''

        If objEmployeeList.Count < 1 Then
            ' The click handler already stops on an empty employee list, so this message is a
            ' second guard.
            DisplayMessageBox(" No Employee Exists.")

        Else

            ' Adds the FromDate/ToDate overlap test to the employee filter, so the loader returns
            ' leave records that touch any day of the range.
            FilterExpression = DatewiseFilterExpressionwithFromDateAndTodate(FilterExpression, FromDate, ToDate)
            ' The approval flag is compared with -1 for approved and 0 for not approved, and 'All'
            ' adds nothing; the appended text has no leading space and follows the closing ')' of
            ' the date clause.
            If (ReportType = "Approved") Then
                FilterExpression = FilterExpression & "and IsApproved=-1"
            ElseIf (ReportType = "Not Approved") Then
                FilterExpression = FilterExpression & "and IsApproved=0"
            End If

            ' Fills ObjSourceDataset; Tables(0) holds the leave rows that
            ' CalculateLeaveEntriesDetails reads.
            ReportManagement.GetLeaveEntryDetailsWithFilterExperession(FilterExpression, objError, ObjSourceDataset)

            If objError.Message <> "" Then
                DisplayMessageBox(objError.Message)
            Else
                ' When no leave record matches, no report is built; the datasets are released and
                ' a message is shown.
                If (ObjSourceDataset.Tables(0).Rows.Count > 0) Then
                    ' Each employee's records are expanded into one AttendanceLog row per covered
                    ' day.
                    For Index = 0 To objEmployeeList.Count - 1 Step 1
                        CalculateLeaveEntriesDetails(CType(objEmployeeList(Index), Employee), CDate(FromDate), CDate(ToDate), ObjSourceDataset, ObjAttendanceDetails)
                    Next

                    ' Adds the day header row and then the title row, each read by the report
                    ' through its own data source.
                    getAttendanceDates(CDate(FromDate), CDate(ToDate), ObjAttendanceDetails)

                    GetReportDetails(ObjAttendanceDetails, FromDate, ToDate, ReportProtoType.Title) ' Calulating the Report Details.
                    ' Each ReportDataSource name has to match a dataset name defined in the .rdlc
                    ' file, or the report cannot find its data.
                    Dim AttendaneLogReportDataSource As New ReportDataSource
                    AttendaneLogReportDataSource.Name = "AttendanceDetails_AttendanceLog"
                    AttendaneLogReportDataSource.Value = ObjAttendanceDetails.Tables("AttendanceLog")

                    Dim ReportDetailReportDataSource As New ReportDataSource
                    ReportDetailReportDataSource.Name = "AttendanceDetails_ReportDetails"
                    ReportDetailReportDataSource.Value = ObjAttendanceDetails.Tables("ReportDetails")

                    Dim DateReportDataSource As New ReportDataSource
                    DateReportDataSource.Name = "AttendanceDetails_Dates"
                    DateReportDataSource.Value = ObjAttendanceDetails.Tables("Dates")

                    ' Reset drops any report loaded earlier before the mode, page counting,
                    ' images, data sources, path and parameters are set again.
                    ReportViewer1.Reset()
                    ReportViewer1.ProcessingMode = ProcessingMode.Local
                    ReportViewer1.PageCountMode = PageCountMode.Estimate
                    ReportViewer1.BackColor = Drawing.Color.White

                    ' Lets the report definition load images stored outside the report file.
                    ReportViewer1.LocalReport.EnableExternalImages = True

                    ReportViewer1.LocalReport.DataSources.Clear()
                    ReportViewer1.LocalReport.DataSources.Add(AttendaneLogReportDataSource)
                    ReportViewer1.LocalReport.DataSources.Add(ReportDetailReportDataSource)
                    ReportViewer1.LocalReport.DataSources.Add(DateReportDataSource)

                    Dim parameters As New List(Of ReportParameter)()
                    Dim LogoImage As New ReportParameter("ShowLogo", ShowLogo)
                    parameters.Add(LogoImage)

                    ReportViewer1.LocalReport.ReportPath = "Reports\LeaveEntriesReport.rdlc" ' Specifies report's file path.
                    ReportViewer1.LocalReport.SetParameters(parameters)
                    ' Both datasets are cleared, disposed and set to Nothing on this path as well
                    ' as on the empty path below.
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjAttendanceDetails.Tables.Clear()
                    ObjAttendanceDetails.Dispose()
                    ObjAttendanceDetails = Nothing
                    GeneratePDFReport() ' Displaying Report
                Else
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjAttendanceDetails.Tables.Clear()
                    ObjAttendanceDetails.Dispose()
                    ObjAttendanceDetails = Nothing
                    DisplayMessageBox("No LeaveEntries exists .")
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Appends an overlap test between a record's FromDate–ToDate span and the chosen range: the
    ''' record starts inside the range, ends inside it, or covers all of it. For a range from the
    ''' 5th to the 10th, a record from the 3rd to the 12th matches only the third test, and one from
    ''' the 1st to the 4th matches none.
    ''' </summary>
    Public Function DatewiseFilterExpressionwithFromDateAndTodate(ByVal FilterExpression As String, ByVal FromDate As Date, ByVal ToDate As Date) As String
        ' A reversed range only sets the status message; the clause is still built and returned.
        If FromDate.ToString("yyyy-MM-dd") > ToDate.ToString("yyyy-MM-dd") Then
            DisplayMessageBox("FromDate should Be less than ToDate")
        End If


        ' The clause starts with ' and ', so the incoming expression must be non-empty;
        ' GetFilterExpression ends its result with 'EmployeeId>0' whenever it returns True. Only
        ' the date part of each argument is written, so the 23:59:59 on the chosen end is dropped.
        FilterExpression = FilterExpression + " and ((FromDate >= #" + FromDate.ToString("yyyy-MM-dd") + "# and "
        FilterExpression = FilterExpression + " FromDate <= #" + ToDate.ToString("yyyy-MM-dd") + "#) or "

        FilterExpression = FilterExpression + " (ToDate >= #" + FromDate.ToString("yyyy-MM-dd") + "# and "
        FilterExpression = FilterExpression + " ToDate <= #" + ToDate.ToString("yyyy-MM-dd") + "# ) or "

        FilterExpression = FilterExpression + " (FromDate <= #" + FromDate.ToString("yyyy-MM-dd") + "# and "
        FilterExpression = FilterExpression + " ToDate >= #" + ToDate.ToString("yyyy-MM-dd") + "# ))"

        Return FilterExpression
    End Function

    ''' <summary>
    ''' Adds one row to the ReportDetails table with the title, the formatted range, the print time
    ''' and the logged-in user's login and role name.
    ''' </summary>
    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)
        Dim ObjRow As System.Data.DataRow
        Dim dt As DataTable
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            dt = New DataTable()

            dt.Columns.Add("ReportName")
            dt.Columns.Add("FromDate")
            dt.Columns.Add("ToDate")
            dt.Columns.Add("PrintDate")
            dt.Columns.Add("UserName")
            dt.Columns.Add("UserRole")
            dt.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
        End If
        ObjRow = TargetDataset.Tables("ReportDetails").NewRow()

        ' Calculating and Setting Report Details in the Report.

        ObjRow("FromDate") = CDate(FromDate).ToString("MMM dd yyyy")
        ' Both range ends print as a three-letter month, a two-digit day and a four-digit year.
        ObjRow("ToDate") = CDate(ToDate).ToString("MMM dd yyyy")
        Dim FullDate As String
        ' The random check title gains the direction and time, e.g. 'Random Check Report - in(
        ' Time : 09:30 )'. An empty ReportType and the canteen, work code and GPS titles keep the
        ' bare name, and any other title appends the approval filter, e.g. 'Leave Entry Report
        ' (Approved)'.
        If ReportName = "Random Check Report" Then
            FullDate = ""
            FullDate = msktxt_HHBeginTime.Text & ":" & msktxt_mmBeginTime.Text
            ' The time is parsed against today's date only so that it can be reformatted as HH:mm;
            ' hour 9 and minute 30 come out as 09:30.
            ObjRow("ReportName") = ReportName & " - " & Drp_RandomCheckReportType.Text & "( Time : " & CDate(Now.ToString("yyyy-MM-dd") & " " & FullDate).ToString("HH:mm") & " )"
        ElseIf ReportType = "" Then
            ObjRow("ReportName") = ReportName
        ElseIf (ReportName = "Daily Canteen Report" Or ReportName = "Daily Summary Canteen Report" Or ReportName = "Work Code Report(Daily)" Or ReportName = "Daily GPS Logs Report" Or ReportName = "Work Code Report(Consolidated)") Then
            ObjRow("ReportName") = ReportName
        Else
            ObjRow("ReportName") = ReportName & " (" & ReportType & ")"
        End If

        ' The print time is the server's current local time.
        ObjRow("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        ObjRow("UserName") = CType(Session("LoginUser"), User).Login
        ObjRow("UserRole") = CType(Session("LoginUser"), User).RoleName
        TargetDataset.Tables("ReportDetails").Rows.Add(ObjRow)

    End Sub

    ''' <summary>
    ''' Builds the single header row of day labels: column '1' holds the first day, column '2' the
    ''' next and so on, each with the day of month and a short weekday.
    ''' </summary>
    Private Sub getAttendanceDates(ByVal fromdate As Date, ByVal Todate As Date, ByRef dsTarget As DataSet)

        Dim objDatatable As New DataTable
        objDatatable.TableName = "AttendanceDetails_Dates"
        dsTarget.Tables.Add(objDatatable)
        ' totalDays is the difference in days and the loop runs while i <= totalDays, so both ends
        ' are included: the 5th to the 7th gives three columns, '1' to '3'.
        Dim totalDays As Integer = DateDiff(DateInterval.Day, fromdate, Todate)
        Dim i As Integer = 0
        Dim Startdate As Date = fromdate

        While i <= totalDays
            ' Columns are added only when they are missing, so a second call on the same dataset
            ' reuses them.
            If dsTarget.Tables("Dates").Columns(CStr(i + 1)) Is Nothing Then
                dsTarget.Tables("Dates").Columns.Add(CStr(i + 1))
            End If

            Dim drow As System.Data.DataRow
            ' Only one row is ever used: the first pass creates it and every later pass writes
            ' into Rows(0).
            If (dsTarget.Tables("Dates").Rows.Count <> 0) Then
                drow = dsTarget.Tables("Dates").Rows(0)
                ' A Wednesday falling on the 7th becomes '7 W'.
                drow(CStr(i + 1)) = Startdate.Day & " " & GetDayOfTheWeek(Startdate.DayOfWeek)
                drow.AcceptChanges()
            Else
                drow = dsTarget.Tables("Dates").NewRow()
                drow(CStr(i + 1)) = Startdate.Day & " " & GetDayOfTheWeek(Startdate.DayOfWeek)
                dsTarget.Tables("Dates").Rows.Add(drow)
            End If
            Startdate = DateAdd(DateInterval.Day, 1, Startdate)
            i = i + 1
        End While
        objDatatable.Dispose()
        objDatatable = Nothing
    End Sub

    ''' <summary>
    ''' Maps DayOfWeek numbers, 0 for Sunday through 6 for Saturday, to short labels; Thursday and
    ''' Saturday get two letters ('Th', 'St') so they differ from Tuesday and Sunday, and any other
    ''' number gives an empty string.
    ''' </summary>
    Public Function GetDayOfTheWeek(ByVal Day As Integer) As String
        Dim Result As String

        Select Case Day
            Case 0
                Result = "S"
            Case 1
                Result = "M"
            Case 2
                Result = "T"
            Case 3
                Result = "W"
            Case 4
                Result = "Th"
            Case 5
                Result = "F"
            Case 6
                Result = "St"
            Case Else
                Result = ""
        End Select
        Return Result
    End Function

    ''' <summary>
    ''' For one employee, walks each day of the range and adds an AttendanceLog row with leave type,
    ''' approval and remarks when exactly one of that employee's leave records covers the day.
    ''' </summary>
    Private Sub CalculateLeaveEntriesDetails(ByVal objEmployee As Employee, ByVal FromDate As Date, ByVal Todate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)
        Dim objDateWiseView As DataView
        ' EmployeeId is concatenated as a number into the row filter, so only this employee's
        ' records are considered.
        Dim objDataView As New DataView(dsSource.Tables(0), "EmployeeId=" & objEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim Startdate As Date = FromDate
        If objDataView.Count > 0 Then
            While Startdate <= Todate
                ' The employee's rows are copied to a new table on every day, and the date-wise
                ' view is built over that copy.
                Dim objDatatable As DataTable = objDataView.ToTable
                ' A record covers a day when FromDate <= day <= ToDate; a leave from the 5th to
                ' the 7th yields rows for the 5th, 6th and 7th.
                objDateWiseView = New DataView(objDatatable, " FromDate<=#" & Startdate.ToString("yyyy-MM-dd") & "# and ToDate>=#" & Startdate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)
                ' A day covered by no record, or by two or more overlapping records, produces no
                ' row.
                If objDateWiseView.Count = 1 Then
                    Dim objDataRow As DataRow = dsTarget.Tables("AttendanceLog").NewRow
                    objDataRow("EmployeeCode") = objEmployee.EmployeeCode
                    objDataRow("EmployeeName") = objEmployee.EmployeeName
                    objDataRow("Department") = objEmployee.DepartmentSName
                    objDataRow("Company") = objEmployee.CompanySName
                    objDataRow("CompanyLogo") = objEmployee.CompanyLogo
                    Dim objLeaveStatus As String = CStr(objDateWiseView(0).Item("LeaveStatus"))

                    ' Partial statuses put a fraction sign before the leave short name: 'HalfDay'
                    ' gives '½', 'QuarterDay' '¼' and '3/4Day' '¾'; any other status leaves
                    ' LeaveType unset.
                    If objLeaveStatus = "FullDay" Then
                        objDataRow("LeaveType") = objDateWiseView(0).Item("LeaveTypeSName")
                    ElseIf objLeaveStatus = "HalfDay" Then
                        objDataRow("LeaveType") = "½" & objDateWiseView(0).Item("LeaveTypeSName")
                    ElseIf objLeaveStatus = "QuarterDay" Then
                        objDataRow("LeaveType") = "¼" & objDateWiseView(0).Item("LeaveTypeSName")
                    ElseIf objLeaveStatus = "3/4Day" Then
                        objDataRow("LeaveType") = "¾" & objDateWiseView(0).Item("LeaveTypeSName")
                    End If

                    ' CBool turns any non-zero stored flag into True and 0 into False for the
                    ' report.
                    objDataRow("IsApproved") = CBool(objDateWiseView(0).Item("IsApproved"))
                    objDataRow("ApprovedBy") = objDateWiseView(0).Item("ApprovedBy")
                    objDataRow("LeaveRemarks") = objDateWiseView(0).Item("LeaveRemarks")
                    ' The row's date is the day being walked, not the record's start date.
                    objDataRow("AttendanceDate") = Startdate.ToString("dd-MMM-yyyy")
                    dsTarget.Tables("AttendanceLog").Rows.Add(objDataRow)
                End If
                objDateWiseView.Dispose()
                objDateWiseView = Nothing
                Startdate = DateAdd(DateInterval.Day, 1, Startdate)
            End While
        End If
        objDataView.Dispose()
        objDataView = Nothing
    End Sub

#End Region

    ''' <summary>
    '''btn_GenerateReport_Click Event Generates the details of the Employee.
    '''The details features only the employee list, that has the particular number of days.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub btn_GenerateReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_GenerateReport.Click
        ' The report is chosen by the window title, which holds the exact strings tested in the
        ' dispatch below.
        ReportName = ReportProtoType.Title
        ' Copied into fields so the Generate_ and Calculate methods can read the selections
        ' without extra parameters.
        ReportType = drp_ReportType.SelectedValue
        RandomCheckReportType = Drp_RandomCheckReportType.SelectedValue

        ' ''''''''''''''''''''''' Object Defination ''''''''''''''''''''''''''''''''''''''''
        Dim FromDate As String = ""
        Dim ToDate As String = ""
        Dim FilterExpression As String = ""
        Dim ObjEmployeeList As New ArrayList
        objError = New ErrorObj

        ' The canteen and work code names set in Page_Load take precedence over the title when
        ' present.
        If CanteenReportName <> "" Then
            ReportName = CanteenReportName
        End If

        ' The random check reads its own date lists; every other report reads the general range.
        If ReportName = "Random Check Report" Then
            Dim date1 As String = Drp_RandomCheckFromDateYYYY.SelectedItem.Text & "-" & Drp_RandomCheckFromDateMM.SelectedItem.Text & "-" & Drp_RandomCheckFromDateDD.SelectedItem.Text
            Dim date2 As String = Drp_RandomCheckToDateYYYY.SelectedItem.Text & "-" & Drp_RandomCheckToDateMM.SelectedItem.Text & "-" & Drp_RandomCheckToDateDD.SelectedItem.Text
            ' The item values are checked with ValidateTime before any CDate call; a failed check
            ' shows a message and returns.
            Dim date3 As String = Drp_RandomCheckFromDateYYYY.SelectedItem.Value & "-" & Drp_RandomCheckFromDateMM.SelectedItem.Value & "-" & Drp_RandomCheckFromDateDD.SelectedItem.Value
            Dim date4 As String = Drp_RandomCheckToDateYYYY.SelectedItem.Value & "-" & Drp_RandomCheckToDateMM.SelectedItem.Value & "-" & Drp_RandomCheckToDateDD.SelectedItem.Value

            If Utilities.CommonFunctions.ValidateTime(date3) = False Then
                DisplayMessageBox("Invalid From Date.")
                Return
            End If
            If Utilities.CommonFunctions.ValidateTime(date4) = False Then
                DisplayMessageBox("Invalid To Date.")
                Return
            End If

            ' Equal dates are allowed; only a start later than the end is rejected.
            If CDate(date3) > CDate(date4) Then
                DisplayMessageBox("To Date  must be Greater than From Date.")
                Return
            End If
            ' The range becomes a full-day span, starting at 00:00:00 on the first day and ending
            ' at 23:59:59 on the last.
            date1 = CDate(Drp_RandomCheckFromDateYYYY.SelectedItem.Value & "-" & Drp_RandomCheckFromDateMM.SelectedItem.Value & "-" & Drp_RandomCheckFromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 00:00:00"
            date2 = CDate(Drp_RandomCheckToDateYYYY.SelectedItem.Value & "-" & Drp_RandomCheckToDateMM.SelectedItem.Value & "-" & Drp_RandomCheckToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 23:59:59"
            ' Any end later than today's midnight, including 23:59:59 today, is cut to today at
            ' 00:00:00; Calculate_Random_Check compares date parts only, so today is still visited
            ' but no later day is.
            If CDate(date2) > CDate(Now.ToString("yyyy-MM-dd")) Then
                date2 = CDate(Now.ToString("yyyy-MM-dd"))
            End If
            ' The dates are passed on wrapped in '#' delimiters, and each consumer converts them
            ' back with CDate.
            FromDate = "#" & date1 & "#"
            ToDate = "#" & date2 & "#"
        Else
            Dim date1 As String = Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedItem.Text & "-" & Drp_FromDateDD.SelectedItem.Text
            Dim date2 As String = Drp_ToDateYYYY.SelectedItem.Text & "-" & Drp_ToDateMM.SelectedItem.Text & "-" & Drp_ToDateDD.SelectedItem.Text

            Dim date3 As String = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
            Dim date4 As String = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value

            If Utilities.CommonFunctions.ValidateTime(date3) = False Then
                DisplayMessageBox("Invalid From Date.")
                Return
            End If
            If Utilities.CommonFunctions.ValidateTime(date4) = False Then
                DisplayMessageBox("Invalid To Date.")
                Return
            End If

            If CDate(date3) > CDate(date4) Then
                DisplayMessageBox("To Date  must be Greater than From Date.")
                Return
            End If
            date1 = CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 00:00:00"
            date2 = CDate(Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 23:59:59"
            FromDate = "#" & date1 & "#"
            ToDate = "#" & date2 & "#"
        End If


        ' '''''' Calculating Filter Expression For Getting Employee '''''''''''
        Dim FilterExpressiontoshow As String = ""
        ' GetFilterExpression shows its own message and returns False when a department or company
        ' selection is missing, and the handler then stops.
        If GetFilterExpression(FilterExpressiontoshow) = True Then
            ' Getting Employees On the basis of Filter Expression

            EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), User).CompanyIdList, CType(Session("LoginUser"), User).AccessInvisible, FilterExpressiontoshow, ObjEmployeeList, objError, Nothing)
            ' Employees are loaded with the user's company ids, access flag and the filter; an
            ' error or an empty result stops here with a message.
            If objError.Message = "" Then

                If ObjEmployeeList.Count <= 0 Then
                    DisplayMessageBox("No Record Found") ' Checking objectemployee data would exists.
                    Exit Sub
                End If
            Else
                DisplayMessageBox(objError.Message)
                Exit Sub
            End If
            ' Before the random check reads logs, calculateAttendance deletes and recalculates
            ' stored attendance for the filtered employees over the range.
            If ReportName = "Random Check Report" Then
                calculateAttendance(CDate(FromDate), CDate(ToDate), FilterExpressiontoshow)
            End If
        Else
            Exit Sub
        End If
        ' Checking Report Name for the Report Type, in which followig action get perform.
        If ReportName = "Leave Entry Report" Then
            ' Each generator receives the '#'-wrapped dates, the employee filter and the loaded
            ' employee list.
            Generate_Leave_Entries_Report(FromDate, ToDate, FilterExpressiontoshow, ObjEmployeeList)
        ElseIf ReportName = "OutDoor Entry Report" Then
            Generate_OutDoor_Entries_Report(FromDate, ToDate, FilterExpressiontoshow, ObjEmployeeList)
        ElseIf ReportName = "Manual Entry Report" Then ' Calling to Genrate Manual Entries Report
            Generate_Manual_Entries_Report(FromDate, ToDate, FilterExpressiontoshow, ObjEmployeeList)
        ElseIf (ReportName = "Daily Canteen Report" Or ReportName = "Daily Summary Canteen Report") Then 'Calling to Genrate Canteen Report
            ' The daily and summary canteen reports share one generator, which picks its .rdlc
            ' from ReportName.
            Generate_Canteen_Report(FromDate, ToDate, FilterExpressiontoshow, ObjEmployeeList)
        ElseIf ReportName = "Work Code Report(Daily)" Then
            ' Both work code titles go to one generator, which looks for 'Daily' in the name
            ' passed as its first argument.
            Generate_WorkCode_Canteen_Report(ReportName, FromDate, ToDate, FilterExpressiontoshow, ObjEmployeeList)
        ElseIf ReportName = "Work Code Report(Consolidated)" Then
            Generate_WorkCode_Canteen_Report(ReportName, FromDate, ToDate, FilterExpressiontoshow, ObjEmployeeList)
        ElseIf ReportName = "Daily GPS Logs Report" Then
            Generate_GPSLogRecords_Report(FromDate, ToDate, FilterExpressiontoshow, ObjEmployeeList)
        Else
            ' The remaining title is the random check report; it needs an hour and a minute, and
            ' an empty pair, leaving only ':', is refused before ValidateTime runs.
            Dim FullDate As String = ""
            FullDate = msktxt_HHBeginTime.Text & ":" & msktxt_mmBeginTime.Text
            If Trim(FullDate.Replace(":", "")) = "" Then
                DisplayMessageBox("Please Enter Time.")

            ElseIf Utilities.CommonFunctions.ValidateTime(Trim(FullDate)) = False Then
                DisplayMessageBox("Please Enter Valid Time.")
                Exit Sub
            Else
                Generate_RandomCheck_Report(FromDate, ToDate, FilterExpressiontoshow, ObjEmployeeList)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Deletes the stored attendance log for the filtered employees and range, then recalculates
    ''' each employee on one shared connection. An error message is shown and the loop goes on, and
    ''' the connection is closed after it.
    ''' </summary>
    Private Sub calculateAttendance(ByVal FromDate As Date, ByVal Todate As Date, ByVal FilterExpression As String)
        Dim al As New ArrayList
        ' Ids are fetched in ascending order under the user's company ids and the same filter used
        ' for the employee list.
        Manage.EmployeeManagement.GetEmployeeIdList(al, CType(Session("LoginUser"), User).CompanyIdList, FilterExpression, " asc")
        Dim Index As Integer = 0
        Dim ds As DataSet = Nothing
        Dim objError As New ErrorObj

        ' The stored log rows for the filter and range are deleted first; a delete error aborts
        ' before any recalculation or connection.
        CalculateAttendenceManagement.DeleteAttendanceLogByFilter(CType(Session("LoginUser"), User).CompanyIdList, FilterExpression, FromDate, Todate, objError)
        If objError.Message <> "" Then
            DisplayMessageBox(objError.Message)
            Exit Sub
        End If

        ' One connection is opened for the whole loop, passed to every CalculateEmployeeAttendance
        ' call and closed once after the loop.
        Dim DBConnection As OleDb.OleDbConnection = Manage.CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection
        While Index < al.Count

            Dim msg As String = ""
            ' This method is only called for the random check title, so this test always holds
            ' there.
            If ReportName = "Random Check Report" Then
                msg = CalculateAttendenceManagement.CalculateEmployeeAttendance(al(Index), FromDate, Todate, ds, FilterExpression, DBConnection, True, True)
            End If
            If msg <> "" Then
                ' Each failure overwrites the status label, so only the last error message stays
                ' visible.
                DisplayMessageBox("Error: " & msg)
            End If
            Index = Index + 1
        End While

        Manage.CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(DBConnection)

        al.Clear()
        al = Nothing
        ' If ds is still Nothing, Clear throws and the empty Catch ignores it; Finally drops the
        ' reference either way.
        Try
            ds.Clear()
            ds.Dispose()
            ds = Nothing
        Catch ex As Exception
        Finally
            ds = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds the employee filter into the ByRef argument: each chosen criterion adds a clause
    ''' ending in ' and ', and a True result always ends with 'EmployeeId&gt;0', so callers can
    ''' append further ' and ...' clauses. It returns False after showing a message when the
    ''' department or company choice leaves nothing selected.
    ''' </summary>
    Private Function GetFilterExpression(ByRef FilterExpression As String) As Boolean

        ' The employee criteria are read only when the employee filter box is checked.
        If chk_FilterEmployee.Checked = True Then
            ' Exact mode uses equality and otherwise Like with '%' on both sides; single quotes in
            ' the typed text are doubled so a quote stays inside the literal.
            If chk_Exact.Checked = True Then
                If (txt_EmployeeCode.Text <> "") Then
                    ' With exact code E7, no other criteria and the company filter off, the result
                    ' is " EmployeeCode='E7' and  CompanyId In(<user ids>) and  EmployeeId>0".
                    FilterExpression = FilterExpression & " EmployeeCode='" & txt_EmployeeCode.Text.Replace("'", "''") & "' and "
                End If
                If (txt_EmployeeName.Text <> "") Then
                    FilterExpression = FilterExpression & " EmployeeName='" & txt_EmployeeName.Text.Replace("'", "''") & "' and "
                End If
            Else
                If (txt_EmployeeCode.Text <> "") Then
                    FilterExpression = FilterExpression & " EmployeeCode Like '%" & txt_EmployeeCode.Text.Replace("'", "''") & "%' and "
                End If
                If (txt_EmployeeName.Text <> "") Then
                    FilterExpression = FilterExpression & " EmployeeName Like '%" & txt_EmployeeName.Text.Replace("'", "''") & "%' and "
                End If
            End If

            ' Designation, location and type always use Like '%...%', even in exact mode; the
            ' 'All' entry adds no clause.
            If (drp_EmployeeDesignation.SelectedValue <> "All") Then
                FilterExpression = FilterExpression & " Designation Like" & " '%" & drp_EmployeeDesignation.Text.Replace("'", "''") & "%' and "
            End If
            If (drp_EmployeeLocation.SelectedValue <> "All") Then
                FilterExpression = FilterExpression & " Location Like" & " '%" & drp_EmployeeLocation.Text.Replace("'", "''") & "%' and "
            End If
            If (drp_EmployeeType.SelectedValue <> "All") Then
                FilterExpression = FilterExpression & " EmployementType Like" & " '%" & drp_EmployeeType.Text.Replace("'", "''") & "%' and "
            End If
            Dim CategoryId As Long
            ' The category value '0' is the 'All' entry from LoadCategory; any other value must
            ' parse as a Long, and a non-numeric value adds no clause.
            If (drp_EmployeeCategory.SelectedValue <> "0") AndAlso Long.TryParse(drp_EmployeeCategory.SelectedValue, CategoryId) Then
                FilterExpression = FilterExpression & " CategoryId=" & CategoryId.ToString() & " and "
            End If
        End If

        'Getting Employees On the basis of Filter Criteria

        '''''''''' Checking Department Filtration ''''''''''''
        If chk_FilterDepartment.Checked = True Then
            If (Lst_FilterDepartment.Rows <> 0) Then
                Dim DepartmentIdList As String = ""

                ' Only selected items whose value parses as a Long are collected; selected ids 3
                ' and 8 give '3,8' once the trailing comma is removed, and the clause '
                ' DepartmentId In(3,8) and '.
                For Each item As ListItem In Lst_FilterDepartment.Items
                    Dim DepartmentId As Long
                    If item.Selected AndAlso Long.TryParse(item.Value, DepartmentId) Then
                        DepartmentIdList = DepartmentIdList + DepartmentId.ToString() + ","
                    End If
                Next
                ' With select-all checked, no department clause is added at all, whatever is
                ' selected in the list.
                If rdo_SelectAllDepartment.Checked = False Then
                    If DepartmentIdList <> "" Then
                        DepartmentIdList = DepartmentIdList.Substring(0, DepartmentIdList.Length - 1)
                        FilterExpression = FilterExpression & " DepartmentId In(" & DepartmentIdList & ") and "
                    Else
                        ' Filter on, select-all off and nothing selected: the report is refused.
                        DisplayMessageBox("Please select Atleast One Department.")
                        Return False
                    End If
                End If
            End If
        End If


        'Getting Employees On the basis of Filter Criteria

        '''''''''' Checking Company Filtration ''''''''''''
        If chk_FilterCompany.Checked = True Then
            If (Lst_FilterCompany.Rows <> 0) Then
                Dim CompanyIdList As String = ""
                Dim Index As Integer = 0
                ' Company ids are collected in the same way as department ids, from selected items
                ' whose value parses as a Long.
                For Each item As ListItem In Lst_FilterCompany.Items
                    Dim CompanyId As Long
                    If item.Selected AndAlso Long.TryParse(item.Value, CompanyId) Then
                        CompanyIdList = CompanyIdList + CompanyId.ToString() + ","
                    End If
                Next
                ' With select-all checked, the company list adds no clause; otherwise at least one
                ' company must be selected.
                If rdo_SelectAllCompany.Checked = False Then
                    If CompanyIdList <> "" Then
                        CompanyIdList = CompanyIdList.Substring(0, CompanyIdList.Length - 1)
                        FilterExpression = FilterExpression & " CompanyId In(" & CompanyIdList & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Company.")
                        Return False
                    End If
                End If
            Else
                DisplayMessageBox("Please select Atleast One Company.")
                Return False
            End If
        Else
            ' With the company filter off, the employee set is still limited to the user's own
            ' CompanyIdList.
            FilterExpression = FilterExpression & " CompanyId In(" & CType(Session("LoginUser"), User).CompanyIdList & ") and "
        End If
        If ReportName = "Leave Entries Report" Or ReportName = "OutDoor Entries Report" Then
            FilterExpression = FilterExpression & " EmployeeId>0"
        Else
            FilterExpression = FilterExpression & " EmployeeId>0"
        End If
        ' True tells the click handler that the expression is complete and can be used.
        Return True
    End Function

#Region "OutDoor Entries Report"

    ''' <summary>
    ''' Generate_OutDoor_Entries_Report generates the OutDoor entries Report.
    '''  1. Genrating Filter criteria.
    '''  2. Getting OutDoor Entries on the basis of filter criteria.
    '''  3. Calculating Report Details for Attendance & getting OutDoor Details.
    '''  4. Displaying the Report
    ''' </summary>
    ''' <param name="FromDate">From Date of Attendance Calculation</param>
    ''' <param name="ToDate">To Date of Attendance Calculation</param>
    ''' <remarks></remarks>

    Private Sub Generate_OutDoor_Entries_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        ' Same flow as Generate_Leave_Entries_Report, but it reads outdoor entry records and shows
        ' OutDoorEntriesReport.rdlc.
        Dim ShowLogo As String = "N"
        If chk_ShowCompanyLogo.Checked Then ShowLogo = "Y"
        ''''''' Object Defination ''''''''
        Dim ObjAttendanceDetails As New AttendanceDetails
        Dim Index As Integer = 0
        Dim objError As New ErrorObj

        Dim NumberOfDays As Integer = DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate))

        '''''''''''''Check Employee List Is Empty Or Not '''''''''''''''''''

        If objEmployeeList.Count < 1 Then
            ' The click handler already stops on an empty employee list, so this is a second
            ' guard.
            DisplayMessageBox(" No Employee Exists.")

        Else

            ' The same FromDate/ToDate overlap test selects outdoor records that touch the range.
            FilterExpression = DatewiseFilterExpressionwithFromDateAndTodate(FilterExpression, FromDate, ToDate)
            ' Approval is filtered as in the leave report: -1 for approved, 0 for not approved and
            ' nothing for 'All'.
            If (ReportType = "Approved") Then
                FilterExpression = FilterExpression & "and IsApproved=-1"
            ElseIf (ReportType = "Not Approved") Then
                FilterExpression = FilterExpression & "and IsApproved=0"
            End If

            ' The outdoor rows land in Tables(0) of ObjSourceDataset.
            ReportManagement.GetOutDoorEntryDetailsWithFilterExperession(FilterExpression, objError, ObjSourceDataset)

            If objError.Message <> "" Then
                DisplayMessageBox(objError.Message)
            Else
                If (ObjSourceDataset.Tables(0).Rows.Count > 0) Then
                    For Index = 0 To objEmployeeList.Count - 1 Step 1
                        ' CalculateOutDoorEntriesDetails adds one row per covered day for each
                        ' employee.
                        CalculateOutDoorEntriesDetails(CType(objEmployeeList(Index), Employee), CDate(FromDate), CDate(ToDate), ObjSourceDataset, ObjAttendanceDetails)
                    Next
                    getAttendanceDates(CDate(FromDate), CDate(ToDate), ObjAttendanceDetails)

                    GetReportDetails(ObjAttendanceDetails, FromDate, ToDate, ReportProtoType.Title) ' Calulating the Report Details.
                    ' The data source names are the same as in the leave report, since both
                    ' reports read the AttendanceLog, ReportDetails and Dates tables.
                    Dim AttendaneLogReportDataSource As New ReportDataSource
                    AttendaneLogReportDataSource.Name = "AttendanceDetails_AttendanceLog"
                    AttendaneLogReportDataSource.Value = ObjAttendanceDetails.Tables("AttendanceLog")

                    Dim ReportDetailReportDataSource As New ReportDataSource
                    ReportDetailReportDataSource.Name = "AttendanceDetails_ReportDetails"
                    ReportDetailReportDataSource.Value = ObjAttendanceDetails.Tables("ReportDetails")

                    Dim DateReportDataSource As New ReportDataSource
                    DateReportDataSource.Name = "AttendanceDetails_Dates"
                    DateReportDataSource.Value = ObjAttendanceDetails.Tables("Dates")

                    ReportViewer1.Reset()
                    ReportViewer1.LocalReport.EnableExternalImages = True

                    ReportViewer1.LocalReport.DataSources.Clear()
                    ReportViewer1.LocalReport.DataSources.Add(AttendaneLogReportDataSource)
                    ReportViewer1.LocalReport.DataSources.Add(ReportDetailReportDataSource)
                    ReportViewer1.LocalReport.DataSources.Add(DateReportDataSource)

                    Dim parameters As New List(Of ReportParameter)()
                    Dim LogoImage As New ReportParameter("ShowLogo", ShowLogo)
                    parameters.Add(LogoImage)

                    ReportViewer1.LocalReport.ReportPath = "Reports/OutDoorEntriesReport.rdlc" ' Specifies report's file path.
                    ReportViewer1.LocalReport.SetParameters(parameters)

                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjAttendanceDetails.Tables.Clear()
                    ObjAttendanceDetails.Dispose()
                    ObjAttendanceDetails = Nothing
                    GeneratePDFReport() ' Displaying Report

                Else
                    ' With no outdoor record found, the datasets are released and only a message
                    ' is shown.
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjAttendanceDetails.Tables.Clear()
                    ObjAttendanceDetails.Dispose()
                    ObjAttendanceDetails = Nothing


                    DisplayMessageBox("No OutDoor Entries exists.")
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Outdoor version of CalculateLeaveEntriesDetails: a day gets a row only when exactly one
    ''' outdoor record of the employee spans it.
    ''' </summary>
    Private Sub CalculateOutDoorEntriesDetails(ByVal objEmployee As Employee, ByVal FromDate As Date, ByVal Todate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)
        Dim objDateWiseView As DataView
        Dim Startdate As Date = FromDate

        Dim objDataView As New DataView(dsSource.Tables(0), "EmployeeId=" & objEmployee.EmployeeId, "", DataViewRowState.CurrentRows)

        If objDataView.Count > 0 Then

            While Startdate <= Todate
                Dim objDatatable As DataTable = objDataView.ToTable
                ' A record spans a day when FromDate <= day <= ToDate; a record that starts and
                ' ends on the 5th yields a single row for the 5th.
                objDateWiseView = New DataView(objDatatable, "FromDate<=#" & Startdate.ToString("yyyy-MM-dd") & "# and ToDate>=#" & Startdate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)
                If objDateWiseView.Count = 1 Then
                    Dim objDataRow As DataRow = dsTarget.Tables("AttendanceLog").NewRow
                    objDataRow("EmployeeCode") = objEmployee.EmployeeCode
                    objDataRow("EmployeeName") = objEmployee.EmployeeName
                    objDataRow("Department") = objEmployee.DepartmentSName
                    objDataRow("Company") = objEmployee.CompanySName
                    ' Duration and SpecialEntriesRemarks fill the OutdoorDuration and
                    ' OutdoorRemarks columns.
                    objDataRow("OutdoorDuration") = objDateWiseView(0).Item("Duration")
                    objDataRow("IsApproved") = CBool(objDateWiseView(0).Item("IsApproved"))
                    objDataRow("ApprovedBy") = objDateWiseView(0).Item("ApprovedBy")
                    objDataRow("OutdoorRemarks") = objDateWiseView(0).Item("SpecialEntriesRemarks")
                    objDataRow("AttendanceDate") = Startdate.ToString("dd-MMM-yyyy")

                    objDataRow("CompanyLogo") = objEmployee.CompanyLogo

                    dsTarget.Tables("AttendanceLog").Rows.Add(objDataRow)
                End If
                objDateWiseView.Dispose()
                objDateWiseView = Nothing

                Startdate = DateAdd(DateInterval.Day, 1, Startdate)
            End While
        End If

        objDataView.Dispose()
        objDataView = Nothing

    End Sub

#End Region

#Region "Manual Entries Report"

    ''' <summary>
    ''' Generate_Manual_Entries_Report generates the Manual entries Report.
    '''  1. Genrating Filter criteria.
    '''  2. Getting Manual Entries from AttendanceLog on the basis of filter criteria.
    '''  3. Calculating Report Details for Attendance & getting Manual Details.
    '''  4. Displaying the Report
    ''' </summary>
    ''' <param name="FromDate">From Date of Attendance Calculation</param>
    ''' <param name="ToDate">To Date of Attendance Calculation</param>
    ''' <remarks></remarks>

    Private Sub Generate_Manual_Entries_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        ''''''' Object Defination ''''''''
        Dim objEmployee As New Employee
        Dim objNewEmployeeList As New ArrayList
        Dim ObjAttendanceDetails As New AttendanceDetails
        Dim Index As Integer = 0
        Dim objError As New ErrorObj
        Dim NumberOfDays As Integer = DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate))

        '''''''''''''Check Employee List Is Empty Or Not '''''''''''''''''''

        If objEmployeeList.Count < 1 Then
            DisplayMessageBox(" No Employee Exists.")

        Else
            ' The fetch window is LogDate after the day before the start and before the day after
            ' the end, both at midnight; a range from the 5th to the 7th fetches logs after 00:00
            ' on the 4th and before the 8th, and CalculateManualEntriesDetails keeps only the 5th
            ' to the 7th.
            FilterExpression = FilterExpression & " and (LogDate > #" & CDate(FromDate).AddDays(-1).ToString("yyyy-MM-dd") & "# and "
            FilterExpression = FilterExpression & " LogDate < #" & CDate(ToDate).AddDays(1).ToString("yyyy-MM-dd") & "# )"

            ' The same widened dates are passed separately with an empty last argument; the GPS
            ' report calls this loader with 'GPSLogsOnly' there.
            ReportManagement.GetManualEntryDetailsWithFilterExperession(FilterExpression, objError, ObjSourceDataset, CDate(FromDate).AddDays(-1).ToString("yyyy-MM-dd"), CDate(ToDate).AddDays(1).ToString("yyyy-MM-dd"), "")
            If objError.Message <> "" Then

                DisplayMessageBox(objError.Message)
            Else

                If (ObjSourceDataset.Tables(0).Rows.Count > 0) Then
                    For Index = 0 To objEmployeeList.Count - 1 Step 1
                        ' Each employee's logs become one AttendanceLog row per log, day by day.
                        CalculateManualEntriesDetails(CType(objEmployeeList(Index), Employee), CDate(FromDate), CDate(ToDate), ObjSourceDataset, ObjAttendanceDetails)
                    Next
                    getAttendanceDates(CDate(FromDate), CDate(ToDate), ObjAttendanceDetails)
                    GetReportDetails(ObjAttendanceDetails, FromDate, ToDate, ReportProtoType.Title) ' Calulating the Report Details.
                    Dim AttendaneLogReportDataSource As New ReportDataSource
                    AttendaneLogReportDataSource.Name = "AttendanceDetails_AttendanceLog"
                    AttendaneLogReportDataSource.Value = ObjAttendanceDetails.Tables("AttendanceLog")

                    Dim ReportDetailReportDataSource As New ReportDataSource
                    ReportDetailReportDataSource.Name = "AttendanceDetails_ReportDetails"
                    ReportDetailReportDataSource.Value = ObjAttendanceDetails.Tables("ReportDetails")

                    Dim DateReportDataSource As New ReportDataSource
                    DateReportDataSource.Name = "AttendanceDetails_Dates"
                    DateReportDataSource.Value = ObjAttendanceDetails.Tables("Dates")


                    ReportViewer1.Reset()
                    ReportViewer1.LocalReport.EnableExternalImages = True

                    ReportViewer1.LocalReport.DataSources.Clear()
                    ReportViewer1.LocalReport.DataSources.Add(AttendaneLogReportDataSource)
                    ReportViewer1.LocalReport.DataSources.Add(ReportDetailReportDataSource)
                    ReportViewer1.LocalReport.DataSources.Add(DateReportDataSource)

                    ' No parameters are set, so ManualEntriesReport.rdlc gets no ShowLogo value,
                    ' in line with Page_Load hiding the logo option for this report.
                    ReportViewer1.LocalReport.ReportPath = "Reports/ManualEntriesReport.rdlc" ' Specifies report's file path.
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjAttendanceDetails.Tables.Clear()
                    ObjAttendanceDetails.Dispose()
                    ObjAttendanceDetails = Nothing
                    GeneratePDFReport() ' Displaying Report

                Else
                    ' With no manual record found, the datasets are released and only a message is
                    ' shown.
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjAttendanceDetails.Tables.Clear()
                    ObjAttendanceDetails.Dispose()
                    ObjAttendanceDetails = Nothing
                    DisplayMessageBox("No Manual Entries exists.")
                End If
            End If
        End If
    End Sub

#End Region

#Region "Calculate Random Check Report"
    ''' <summary>
    ''' Generate_RandomCheck_Report generates the random check Report.
    '''  1. Genrating Filter criteria.
    '''  2. Getting Logs from Attendance Logs on the basis of filter criteria & Time.
    '''  3. Calculating Report Details for Attendance & GEtting Logs.
    '''  4. Displaying the Report
    ''' </summary>
    ''' <param name="FromDate">From Date of Attendance Calculation</param>
    ''' <param name="ToDate">To Date of Attendance Calculation</param>
    ''' <remarks></remarks>

    Public Sub Generate_RandomCheck_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        '    ''''''''''''''''''''''' Object Defination ''''''''''''''''''''''''''''''''''''''''
        Dim ShowLogo As String = "N"
        If chk_ShowCompanyLogo.Checked Then ShowLogo = "Y"
        Dim Index As Integer = 0
        Dim objError As New ErrorObj
        Dim objAttendanceDetails As New AttendanceDetails ' Object Defination for AttendanceDetails
        Dim objEmployee As New Employee
        ' Type is read only for the message shown when no employee matches.
        Dim Type As String = ""
        Dim CheckTime As String = ""
        ' CheckTime is the hour and minute text joined by ':', appended to each day's date in
        ' Calculate_Random_Check.
        CheckTime = msktxt_HHBeginTime.Text & ":" & msktxt_mmBeginTime.Text
        Type = Drp_RandomCheckReportType.Text
        ' Only the random check title fills LogRecords; any other name leaves that table empty.
        If ReportName = "Random Check Report" Then
            Calculate_Random_Check(objAttendanceDetails, FromDate, ToDate, objEmployeeList, CheckTime)
        End If
        ' Dates and ReportDetails are built even when no log matched.
        getAttendanceDates(CDate(FromDate), CDate(ToDate), objAttendanceDetails)
        GetReportDetails(objAttendanceDetails, FromDate, ToDate, ReportProtoType.Title) ' Calulating the Report Details.

        '''''      Generate Report            '''''

        Dim LogReportDataSource As New ReportDataSource
        ' This report reads LogRecords and ReportDetails; no Dates data source is bound.
        LogReportDataSource.Name = "AttendanceDetails_LogRecords"
        LogReportDataSource.Value = objAttendanceDetails.Tables("LogRecords")

        Dim ReportDetailReportDataSource As New ReportDataSource
        ReportDetailReportDataSource.Name = "AttendanceDetails_ReportDetails"
        ReportDetailReportDataSource.Value = objAttendanceDetails.Tables("ReportDetails")

        ReportViewer1.Reset()

        ReportViewer1.LocalReport.EnableExternalImages = True

        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DataSources.Add(LogReportDataSource)
        ReportViewer1.LocalReport.DataSources.Add(ReportDetailReportDataSource)
        If ReportName = "Random Check Report" Then
            Dim parameters As New List(Of ReportParameter)()
            Dim LogoImage As New ReportParameter("ShowLogo", ShowLogo)
            parameters.Add(LogoImage)

            ReportViewer1.LocalReport.ReportPath = "Reports/RandomCheckReport.rdlc" ' Specifies report's file path.
            ReportViewer1.LocalReport.SetParameters(parameters)
        End If

        ' The viewer is set up before this test; with no matching rows the report stays hidden and
        ' only the message shows.
        If objAttendanceDetails.Tables("LogRecords").Rows.Count > 0 Then

            ' ObjSourceDataset here is the set from the last day Calculate_Random_Check loaded.
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            objAttendanceDetails.Tables.Clear()
            objAttendanceDetails.Dispose()
            objAttendanceDetails = Nothing
            GeneratePDFReport() ' Displaying Report

        ElseIf ReportName = "Random Check Report" Then
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            objAttendanceDetails.Tables.Clear()
            objAttendanceDetails.Dispose()
            objAttendanceDetails = Nothing

            ' The message names the chosen direction, e.g. ' No Employee Is in side .'.
            DisplayMessageBox(" No Employee Is " & Type & " side .")

        End If


    End Sub

    ''' <summary>
    ''' Calculate_Random_Check function is used to calculate the data of the Employee in the particular range, and inserts data into the 
    ''' row Target Dataset.
    ''' </summary>
    ''' <param name="TargetDataset"></param>
    ''' <param name="Fromdate">From Date</param>
    ''' <param name="ToDate">To Date</param>
    ''' <param name="ObjEmployeeList">EmployeeList</param>
    ''' <param name="CheckTime">CheckTime</param>
    ''' <remarks></remarks>
    Public Sub Calculate_Random_Check(ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date, ByVal ObjEmployeeList As ArrayList, ByVal CheckTime As String)
        ' Both ends are cut to their date parts, so every day from start to end is visited once,
        ' each at the chosen time.
        Dim Startdate As Date = CDate(Fromdate.ToString("yyyy-MM-dd"))
        Dim ObjErrorObj As New ErrorObj

        While Startdate <= CDate(ToDate.ToString("yyyy-MM-dd"))
            ' A new DataSet for each day receives the logs that LoadRandomCheckReportData returns
            ' for that day's check moment.
            ObjSourceDataset = New DataSet
            ' A check time of 09:30 on the 5th passes the moment 09:30 on the 5th to the loader.
            ReportManagement.LoadRandomCheckReportData(ObjSourceDataset, CDate(Startdate.ToString("yyyy-MM-dd") & " " & CheckTime), ObjErrorObj)
            If ObjSourceDataset.Tables(0).Rows.Count > 0 Then

                For Index As Integer = 0 To ObjEmployeeList.Count - 1 Step 1

                    ' Employees are read late-bound from the ArrayList, and their logs are sorted
                    ' newest first so row 0 is the latest punch the loader returned.
                    Dim objDataView As New DataView(ObjSourceDataset.Tables(0), "EmployeeId=" & ObjEmployeeList(Index).EmployeeId, "LogDate Desc", DataViewRowState.CurrentRows)
                    If objDataView.Count > 0 Then
                        ' Only an employee whose newest punch direction equals the selected 'in'
                        ' or 'out' is listed, giving at most one row per employee per day.
                        If objDataView(0).Item("AttDirection") = Me.RandomCheckReportType Then
                            Dim row As System.Data.DataRow = TargetDataset.Tables("LogRecords").NewRow
                            row("EmployeeCode") = objDataView(0).Item("EmployeeCode")
                            row("EmployeeName") = objDataView(0).Item("EmployeeName")
                            row("Department") = objDataView(0).Item("DepartmentSName")
                            row("Company") = objDataView(0).Item("CompanySName")
                            row("LogDate") = CDate(objDataView(0).Item("LogDate")).ToString("dd-MMM-yyyy HH:mm")
                            ' Date holds the day being checked and LogDate the time of the punch
                            ' found.
                            row("Date") = Startdate.ToString("dd-MMM-yyyy")
                            row("CompanyLogo") = ObjEmployeeList(Index).CompanyLogo
                            TargetDataset.Tables("LogRecords").Rows.Add(row)


                        End If


                    End If
                Next
            End If

            Startdate = DateAdd(DateInterval.Day, 1, Startdate)
        End While
    End Sub

#End Region


    ''' <summary>
    ''' Fills both time lists in one call, hour list first.
    ''' </summary>
    Public Sub LoadTimings()
        ' Loading All Time Components.
        Utilities.CommonFunctions.LoadTime(msktxt_HHBeginTime, msktxt_mmBeginTime)

    End Sub

    ''' <summary>
    ''' For one employee, lists every log within each day of the range in time order as an
    ''' AttendanceLog row.
    ''' </summary>
    Private Sub CalculateManualEntriesDetails(ByVal objEmployee As Employee, ByVal FromDate As Date, ByVal Todate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)
        Dim objDateWiseView As DataView
        Dim Startdate As Date = FromDate

        Dim objDataView As New DataView(dsSource.Tables(0), "EmployeeId=" & objEmployee.EmployeeId, "", DataViewRowState.CurrentRows)


        If objDataView.Count > 0 Then
            While Startdate <= Todate
                ' Each day's window runs up to, but not including, midnight of the next day.
                Dim FromDateTemp = Startdate.ToString("dd-MMM-yyyy") & " 00:00:00"
                Dim ToDateTemp = Startdate.AddDays(1).ToString("dd-MMM-yyyy") & " 00:00:00"
                Dim objDatatable As DataTable = objDataView.ToTable
                objDateWiseView = New DataView(objDatatable, "LogDate >= #" & FromDateTemp & "# and LogDate < #" & ToDateTemp & "#", "", DataViewRowState.CurrentRows)
                If objDateWiseView.Count > 0 Then
                    ' Sorting after filtering puts the day's logs in ascending time before the
                    ' rows are added.
                    objDateWiseView.Sort = "LogDate Asc"
                    For index As Integer = 0 To objDateWiseView.Count - 1
                        Dim objDataRow As DataRow = dsTarget.Tables("AttendanceLog").NewRow
                        objDataRow("EmployeeCode") = objEmployee.EmployeeCode
                        objDataRow("EmployeeName") = objEmployee.EmployeeName
                        objDataRow("Department") = objEmployee.DepartmentSName
                        objDataRow("Company") = objEmployee.CompanySName
                        ' DC2 and DC3 go into the ApprovedBy and OutdoorRemarks columns, and
                        ' AttendanceDate holds the full 12-hour time with seconds and AM/PM.
                        objDataRow("ApprovedBy") = objDateWiseView(index).Item("DC2")
                        objDataRow("OutdoorRemarks") = objDateWiseView(index).Item("DC3")
                        objDataRow("AttendanceDate") = CDate(objDateWiseView(index).Item("LogDate")).ToString("dd-MMM-yyyy hh:mm:ss tt")
                        dsTarget.Tables("AttendanceLog").Rows.Add(objDataRow)
                    Next
                End If
                objDateWiseView.Dispose()
                objDateWiseView = Nothing
                Startdate = DateAdd(DateInterval.Day, 1, Startdate)
            End While
        End If
        objDataView.Dispose()
        objDataView = Nothing

    End Sub
    ''' <summary>
    ''' This Function is used to calculate the details about the GPSLog Entries of employee.
    ''' </summary>
    ''' <param name="FromDate">From Date</param>
    ''' <param name="ToDate">To Date</param>
    ''' <remarks></remarks>

    Private Sub CalculateGPSLogEntriesDetails(ByVal objEmployee As Employee, ByVal FromDate As Date, ByVal Todate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)
        ' Same day-by-day walk as CalculateManualEntriesDetails, with extra GPS fields copied for
        ' each log.
        Dim objDateWiseView As DataView
        Dim Startdate As Date = FromDate

        Dim objDataView As New DataView(dsSource.Tables(0), "EmployeeId=" & objEmployee.EmployeeId, "", DataViewRowState.CurrentRows)


        If objDataView.Count > 0 Then
            While Startdate <= Todate
                ' Each day's window runs from its midnight up to, but not including, the next
                ' midnight.
                Dim FromDateTemp = Startdate.ToString("dd-MMM-yyyy") & " 00:00:00"
                Dim ToDateTemp = Startdate.AddDays(1).ToString("dd-MMM-yyyy") & " 00:00:00"
                Dim objDatatable As DataTable = objDataView.ToTable
                objDateWiseView = New DataView(objDatatable, "LogDate >= #" & FromDateTemp & "# and LogDate < #" & ToDateTemp & "#", "", DataViewRowState.CurrentRows)
                If objDateWiseView.Count > 0 Then
                    objDateWiseView.Sort = "LogDate Asc"
                    For index As Integer = 0 To objDateWiseView.Count - 1
                        Dim objDataRow As DataRow = dsTarget.Tables("AttendanceLog").NewRow
                        objDataRow("EmployeeCode") = objEmployee.EmployeeCode
                        objDataRow("EmployeeName") = objEmployee.EmployeeName
                        objDataRow("Department") = objEmployee.DepartmentSName
                        objDataRow("Company") = objEmployee.CompanySName
                        objDataRow("ApprovedBy") = objDateWiseView(index).Item("DC2")
                        objDataRow("OutdoorRemarks") = objDateWiseView(index).Item("DC3")
                        ' InTime gets the full time of the log, while AttendanceDate holds only
                        ' its day.
                        objDataRow("InTime") = CDate(objDateWiseView(index).Item("LogDate")).ToString("dd-MMM-yyyy hh:mm:ss tt")
                        objDataRow("CompanyLogo") = objEmployee.CompanyLogo
                        objDataRow("AttendanceDate") = CDate(objDateWiseView(index).Item("LogDate")).ToString("dd-MMM-yyyy")
                        ' If LocationAddress is missing or cannot be read, Location is left empty
                        ' instead of failing the report.
                        Try
                            objDataRow("Location") = (objDateWiseView(index).Item("LocationAddress"))
                        Catch ex As Exception
                            objDataRow("Location") = ""
                        End Try
                        ' Latitude and longitude are stored in the Present and Absent columns of
                        ' the row.
                        objDataRow("Present") = objDateWiseView(index).Item("Latitude")
                        objDataRow("Absent") = objDateWiseView(index).Item("Longitude")
                        Dim Imagedata As Byte() = Nothing
                        Try
                            ' The employee image bytes become a Base64 string in Status; a null
                            ' image or any conversion error leaves Status empty.
                            Imagedata = IIf(IsDBNull(objDateWiseView(index).Item("EmployeeImage")), "", objDateWiseView(index).Item("EmployeeImage"))
                            objDataRow("Status") = Convert.ToBase64String(Imagedata)
                        Catch ex2 As Exception
                            Imagedata = Nothing
                            objDataRow("Status") = ""

                        End Try

                        dsTarget.Tables("AttendanceLog").Rows.Add(objDataRow)
                    Next
                End If
                objDateWiseView.Dispose()
                objDateWiseView = Nothing


                Startdate = DateAdd(DateInterval.Day, 1, Startdate)
            End While
        End If

        objDataView.Dispose()
        objDataView = Nothing

    End Sub

    ''' <summary>
    ''' Looks up a readable address for a coordinate pair through a public geocoding web service and
    ''' returns the formatted_address of the first result.
    ''' </summary>
    Private Function GetLocationFromLongitudeLatitude(ByVal Longitude As String, ByVal Latitude As String) As String
        Dim VarLocation As String = ""
        Dim wrGETURL As WebRequest
        Dim URL As String = "http://maps.google.com/maps/api/geocode/xml?latlng={0},{1}&sensor=false&key="
        ' Latitude fills the first placeholder and longitude the second, the reverse of the
        ' parameter order.
        URL = String.Format(URL, Latitude, Longitude)
        wrGETURL = WebRequest.Create(URL)

        Using response As WebResponse = CType(wrGETURL.GetResponse(), HttpWebResponse)
            Using reader As New System.IO.StreamReader(response.GetResponseStream(), System.Text.Encoding.UTF8)
                Dim myXMLDataSet As New DataSet
                ' ReadXml turns the XML reply into tables and row 0 of the 'result' table is
                ' taken; with no local handler, a failed request or a reply without results raises
                ' an exception to the caller.
                myXMLDataSet.ReadXml(reader)
                VarLocation = myXMLDataSet.Tables("result").Rows(0).Item("formatted_address").ToString

            End Using
        End Using
        Return VarLocation
    End Function
#Region "Canteen Report"
    ''' <summary>
    ''' Generate_Canteen_Report generates the Canteen Report.
    '''  1. Genrating Filter criteria.
    '''  2. Getting Logs from AttendanceLogs on the basis of filter criteria & Time.
    '''  3. Calculating Report Details for Attendance & GEtting Logs.
    '''  4. Displaying the Report
    ''' </summary>
    ''' <param name="FromDate">From Date of Attendance Calculation</param>
    ''' <param name="ToDate">To Date of Attendance Calculation</param>
    ''' <remarks></remarks>
    Public Sub Generate_Canteen_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        ''''''' Object Defination ''''''''
        Dim objAttendanceDetails As New AttendanceDetails
        Dim Index As Integer = 0
        Dim objError As New ErrorObj
        ' CanteenCount walks the employee list, with one Calculate_Daily_Canteen_report call per
        ' employee.
        Dim CanteenCount As Integer = 0
        Dim objEmployee As New Employee

        ' Limits the logs to devices of type 'Canteen'; the filter from GetFilterExpression is
        ' never empty, so the first branch is the one taken.
        If FilterExpression <> "" Then
            FilterExpression = FilterExpression + " and DeviceType = 'Canteen'  "
        Else
            FilterExpression = FilterExpression + "  DeviceType = 'Canteen'  "
        End If

        ' Appends through the ByRef argument a LogDate window from the start day at 00:00:00 to
        ' the end day at 23:59:59.
        DateWiseFilterExpression(FilterExpression, CDate(FromDate), CDate(ToDate))


        ' The canteen logs come back in ascending order.
        ReportManagement.GetEmployeeCanteenLogsInDatasset(ObjSourceDataset, FilterExpression, objError, FromDate, ToDate, " Asc")
        Index = 0
        ' AcceptChanges commits the loaded rows before the null fix-ups below.
        ObjSourceDataset.AcceptChanges()
        If ObjSourceDataset.Tables(0).Rows.Count > 0 Then

            ' Null fix-ups: a missing item short name falls back to the WorkCode, and missing
            ' contributions become 0, so the later CDbl calls do not meet DBNull.
            While ObjSourceDataset.Tables(0).Rows.Count > Index
                If IsDBNull(ObjSourceDataset.Tables(0).Rows(Index).Item("CanteenItemSName")) Then
                    ObjSourceDataset.Tables(0).Rows(Index).Item("CanteenItemSName") = ObjSourceDataset.Tables(0).Rows(Index).Item("WorkCode")
                End If
                If IsDBNull(ObjSourceDataset.Tables(0).Rows(Index).Item("EmployeeContribution")) Then

                    ObjSourceDataset.Tables(0).Rows(Index).Item("EmployeeContribution") = 0
                End If
                If IsDBNull(ObjSourceDataset.Tables(0).Rows(Index).Item("EmployerContribution")) Then
                    ObjSourceDataset.Tables(0).Rows(Index).Item("EmployerContribution") = 0
                End If
                Index = Index + 1

            End While

            While (CanteenCount < objEmployeeList.Count)
                Calculate_Daily_Canteen_report(ObjSourceDataset, objAttendanceDetails, objEmployeeList(CanteenCount))

                CanteenCount = CanteenCount + 1
            End While


            getAttendanceDates(CDate(FromDate), CDate(ToDate), objAttendanceDetails)
            GetReportDetails(objAttendanceDetails, FromDate, ToDate, ReportProtoType.Title) ' Calulating the Report Details.

            '''''      Generate Report           

            Dim CanteenReportDataSource As New ReportDataSource
            ' The canteen report reads CanteenRecords, ReportDetails and Dates.
            CanteenReportDataSource.Name = "AttendanceDetails_CanteenRecords"
            CanteenReportDataSource.Value = objAttendanceDetails.Tables("CanteenRecords")

            Dim ReportDetailReportDataSource As New ReportDataSource
            ReportDetailReportDataSource.Name = "AttendanceDetails_ReportDetails"
            ReportDetailReportDataSource.Value = objAttendanceDetails.Tables("ReportDetails")

            Dim DateReportDataSource As New ReportDataSource
            DateReportDataSource.Name = "AttendanceDetails_Dates"
            DateReportDataSource.Value = objAttendanceDetails.Tables("Dates")

            ReportViewer1.Reset()
            ReportViewer1.LocalReport.EnableExternalImages = True

            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(CanteenReportDataSource)
            ReportViewer1.LocalReport.DataSources.Add(ReportDetailReportDataSource)
            ReportViewer1.LocalReport.DataSources.Add(DateReportDataSource)

            ' Both canteen titles use the same rows; only the .rdlc file differs.
            If ReportName = "Daily Canteen Report" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/CanteenDailyReport.rdlc" ' Specifies report's file path.
            Else
                ReportViewer1.LocalReport.ReportPath = "Reports/CanteenDailySummaryReport.rdlc" ' Specifies report's file path.
            End If

        End If

        ' This test also runs when no source row was found; CanteenRecords is then empty and the
        ' message path is taken.
        If objAttendanceDetails.Tables("CanteenRecords").Rows.Count > 0 Then

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            objAttendanceDetails.Tables.Clear()
            objAttendanceDetails.Dispose()
            objAttendanceDetails = Nothing
            GeneratePDFReport() ' Displaying Report

        Else

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            objAttendanceDetails.Tables.Clear()
            objAttendanceDetails.Dispose()
            objAttendanceDetails = Nothing
            DisplayMessageBox("No LogRecords exists.")
        End If

    End Sub

    ''' <summary>
    ''' Appends a LogDate window from the start day at 00:00:00 to the end day at 23:59:59, both
    ''' inclusive; a range from the 5th to the 5th covers the whole of the 5th. A reversed range
    ''' only sets the status message.
    ''' </summary>
    Private Sub DateWiseFilterExpression(ByRef FilterExpression As String, ByVal FromDate As Date, ByVal ToDate As Date)
        If FromDate.ToString("yyyy-MM-dd") > ToDate.ToString("yyyy-MM-dd") Then
            DisplayMessageBox("FromDate should Be less than ToDate")
        End If

        ' The ' and ' joiner is added only when the expression already holds something.
        If FilterExpression <> "" Then
            FilterExpression = FilterExpression + " and LogDate >= #" + FromDate.ToString("yyyy-MM-dd") + " 00:00:00# and "
        Else
            FilterExpression = FilterExpression + "  LogDate >= #" + FromDate.ToString("yyyy-MM-dd") + " 00:00:00# and "
        End If
        FilterExpression = FilterExpression + "LogDate <= #" + ToDate.ToString("yyyy-MM-dd") + " 23:59:59# "

    End Sub

    ''' <summary>
    ''' For each canteen punch of one employee, in time order, adds three CanteenRecords rows: the
    ''' item taken with count 1, the employee contribution and the employer contribution.
    ''' </summary>
    Public Sub Calculate_Daily_Canteen_report(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal ObjEmployee As Employee)
        Dim SecondsIntervel As Integer = 0
        Try
            ' The box holds a minimum gap in seconds; text that CInt cannot convert gives 0.
            SecondsIntervel = CInt(CanteenTextBox1.Text)
        Catch ex As Exception
            SecondsIntervel = 0
        End Try

        Dim StartDate As Date = Nothing

        Dim drInsertEmployeeCode As System.Data.DataRow
        Dim drInsertEmployeeCont As System.Data.DataRow
        Dim drInsertEmployerCont As System.Data.DataRow
        Dim index As Integer = 0

        Try
            ' StartDate begins far in the past, so each employee's first punch is always more than
            ' the gap away and gets slot matching.
            StartDate = CDate("1900-01-01")

            Dim objDataView As New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "Logdate asc", DataViewRowState.CurrentRows)
            Dim objDateFormater As New Utilities.DateFormat

            While index < objDataView.Count

                drInsertEmployeeCode = TargetDataset.Tables("CanteenRecords").NewRow
                drInsertEmployeeCont = TargetDataset.Tables("CanteenRecords").NewRow
                drInsertEmployerCont = TargetDataset.Tables("CanteenRecords").NewRow
                'Inserting Row
                drInsertEmployeeCode("EmployeeCode") = objDataView(index).Item("EmployeeCode")
                drInsertEmployeeCode("EmployeeName") = objDataView(index).Item("EmployeeName")
                drInsertEmployeeCode("Department") = objDataView(index).Item("DepartmentSName")
                drInsertEmployeeCode("Company") = objDataView(index).Item("CompanySName")
                ' All three rows carry the punch day as yyyy-MM-dd.
                drInsertEmployeeCode("Date") = CDate(objDataView(index).Item("Logdate")).ToString("yyyy-MM-dd")
                drInsertEmployeeCode("CompanyLogo") = ObjEmployee.CompanyLogo

                drInsertEmployeeCont("EmployeeCode") = objDataView(index).Item("EmployeeCode")
                drInsertEmployeeCont("EmployeeName") = objDataView(index).Item("EmployeeName")
                drInsertEmployeeCont("Department") = objDataView(index).Item("DepartmentSName")
                drInsertEmployeeCont("Company") = objDataView(index).Item("CompanySName")
                drInsertEmployeeCont("Date") = CDate(objDataView(index).Item("Logdate")).ToString("yyyy-MM-dd")
                drInsertEmployeeCont("Count") = CDbl(objDataView(index).Item("EmployeeContribution"))
                ' The contribution rows get fixed item codes and names instead of a work code.
                drInsertEmployeeCont("ItemCode") = "ZZZZZZZZZ"
                drInsertEmployeeCont("ItemName") = "Emp Cont"
                drInsertEmployeeCont("CompanyLogo") = ObjEmployee.CompanyLogo

                drInsertEmployerCont("EmployeeCode") = objDataView(index).Item("EmployeeCode")
                drInsertEmployerCont("EmployeeName") = objDataView(index).Item("EmployeeName")
                drInsertEmployerCont("Department") = objDataView(index).Item("DepartmentSName")
                drInsertEmployerCont("Company") = objDataView(index).Item("CompanySName")
                drInsertEmployerCont("Date") = CDate(objDataView(index).Item("Logdate")).ToString("yyyy-MM-dd")
                drInsertEmployerCont("Count") = CDbl(objDataView(index).Item("EmployerContribution"))
                drInsertEmployerCont("ItemName") = "Empr Cont"
                drInsertEmployerCont("ItemCode") = "ZZZZZZZZZZZ"
                drInsertEmployerCont("CompanyLogo") = ObjEmployee.CompanyLogo

                ' The item row starts with the punch's own work code, item name and a count of 1;
                ' a slot match below may replace them.
                drInsertEmployeeCode("ItemCode") = objDataView(index).Item("WorkCode")
                drInsertEmployeeCode("Count") = 1
                drInsertEmployeeCode("ItemName") = objDataView(index).Item("CanteenItemSName")
                ' Only punches with work code 0 are matched to canteen timing slots; any other
                ' code keeps its own item.
                If CInt(objDataView(index).Item("WorkCode")) = 0 Then
                    ' A punch within the gap of the last punch that passed keeps its defaults:
                    ' with a 300-second gap, punches at 12:00:00 and 12:03:00 give one slot match,
                    ' since the second is only 180 seconds later. StartDate moves only when a
                    ' punch passes this test.
                    If DateDiff(DateInterval.Second, StartDate, CDate(objDataView(index).Item("Logdate"))) > SecondsIntervel Then
                        StartDate = CDate(objDataView(index).Item("Logdate"))
                        Dim objCanteenTimingView As New DataView
                        Dim objError As New ErrorObj
                        ' The timing list is fetched again for every punch that passes the gap
                        ' test.
                        CanteenTimingManagement.GetCanteenTimingDetails(objCanteenTimingView, objError)
                        Dim Count As Integer = 0
                        While Count < objCanteenTimingView.Count
                            ' Each slot's begin and end times are placed on the punch's date
                            ' before comparing.
                            Dim StartTime As Date = CDate(CDate(objDataView(index).Item("Logdate")).ToString("yyyy-MM-dd") & " " & objCanteenTimingView(Count).Item("BeginTime"))
                            Dim EndTime As Date = CDate(CDate(objDataView(index).Item("Logdate")).ToString("yyyy-MM-dd") & " " & objCanteenTimingView(Count).Item("EndTime"))
                            ' For a slot whose begin time is later than its end, such as 22:00 to
                            ' 02:00, a punch before the begin time gets a window from 22:00 on the
                            ' day before the punch to 02:00 on the punch day, so a punch at 01:30
                            ' falls inside it. A later punch keeps a window starting at 22:00 on
                            ' the punch day.
                            If StartTime > EndTime Then
                                EndTime = DateAdd(DateInterval.Day, 1, EndTime)
                                If CDate(objDataView(index).Item("Logdate")) < StartTime Then
                                    StartTime = DateAdd(DateInterval.Day, -1, StartTime)
                                    EndTime = DateAdd(DateInterval.Day, -1, EndTime)

                                Else
                                    EndTime = DateAdd(DateInterval.Day, 1, EndTime)
                                End If
                            End If
                            ' Both ends are inclusive and the first slot that holds the punch
                            ' wins; a 12:00–14:00 slot takes a 13:10 punch and sets its default
                            ' item and both contributions.
                            If CDate(objDataView(index).Item("Logdate")) >= StartTime And CDate(objDataView(index).Item("Logdate")) <= EndTime Then
                                drInsertEmployeeCode("ItemCode") = objCanteenTimingView(Count).Item("DefaultItem")
                                drInsertEmployeeCode("ItemName") = objCanteenTimingView(Count).Item("CanteenItemSName")
                                drInsertEmployeeCont("Count") = CDbl(objCanteenTimingView(Count).Item("EmployeeContribution"))
                                drInsertEmployerCont("Count") = CDbl(objCanteenTimingView(Count).Item("EmployerContribution"))
                                Exit While
                            End If

                            Count = Count + 1

                        End While

                    End If
                End If

                ' All three rows are added for every punch, matched or not.
                TargetDataset.Tables("CanteenRecords").Rows.Add(drInsertEmployeeCode)
                TargetDataset.Tables("CanteenRecords").Rows.Add(drInsertEmployeeCont)

                TargetDataset.Tables("CanteenRecords").Rows.Add(drInsertEmployerCont)
                index = index + 1
            End While
            objDataView.Dispose()
            objDataView = Nothing
        Catch SQLEx As Exception
            DisplayMessageBox(SQLEx.ToString)
        End Try

    End Sub

#End Region

#Region "WorkCodeWise Canteen Report"
    ''' <summary>
    ''' Counts canteen punches per work code for each employee, either per day or over the whole
    ''' range, and shows them with the daily or consolidated .rdlc. The ReportType parameter here is
    ''' the report name from the click handler and hides the field of the same name.
    ''' </summary>
    Public Sub Generate_WorkCode_Canteen_Report(ByVal ReportType As String, ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        ''''''' Object Defination ''''''''
        Dim objAttendanceDetails As New AttendanceDetails
        Dim Index As Integer = 0
        Dim WorkCodeIndex As Integer = 0
        Dim objError As New ErrorObj
        Dim objEmployee As New Employee
        Dim objNewEmployeeList As New ArrayList

        ''''''''''check report type '''''''''
        Dim objWorkCodeListView As New DataView
        ' The work code list defines the column pairs, and its order decides which code goes into
        ' '1d1', '2d1' and so on.
        WorkCodeManagement.GetWorkCodeForCanteenList(objWorkCodeListView, objError)

        ' Only the date window is appended here, with no DeviceType condition.
        DateWiseFilterExpression(FilterExpression, CDate(FromDate), CDate(ToDate))
        ReportManagement.GetEmployeeCanteenWorkCodeLogsInDatasset(ObjSourceDataset, FilterExpression, objError, FromDate, ToDate, " Asc")
        ObjSourceDataset.AcceptChanges()

        If ObjSourceDataset.Tables(0).Rows.Count > 0 Then
            While Index < objEmployeeList.Count
                ' Names containing 'Daily' get one row per employee per day; the consolidated name
                ' gets one row per employee.
                If ReportType.Contains("Daily") Then
                    CalculateWorkCodewiseCanteenReport(CType(objEmployeeList(Index), Employee), objWorkCodeListView, ObjSourceDataset, objAttendanceDetails, CDate(FromDate), CDate(ToDate))
                Else
                    CalculateWorkCodewiseCanteenConsolidatedReport(CType(objEmployeeList(Index), Employee), objWorkCodeListView, ObjSourceDataset, objAttendanceDetails, CDate(FromDate), CDate(ToDate))
                End If
                'Per Workcode new column in dataset will be appended.
                Index = Index + 1

            End While

            getAttendanceDates(CDate(FromDate), CDate(ToDate), objAttendanceDetails)
            GetReportDetails(objAttendanceDetails, FromDate, ToDate, ReportProtoType.Title) ' Calulating the Report Details.


            ''''''              Generate Report            '''''


            Dim EmployeeAttendanceReportDataSource As New ReportDataSource
            ' These reports read the EmployeeAttendance table rather than AttendanceLog.
            EmployeeAttendanceReportDataSource.Name = "AttendanceDetails_EmployeeAttendance"
            EmployeeAttendanceReportDataSource.Value = objAttendanceDetails.Tables("EmployeeAttendance")

            Dim ReportDetailReportDataSource As New ReportDataSource
            ReportDetailReportDataSource.Name = "AttendanceDetails_ReportDetails"
            ReportDetailReportDataSource.Value = objAttendanceDetails.Tables("ReportDetails")

            Dim DateReportDataSource As New ReportDataSource
            DateReportDataSource.Name = "AttendanceDetails_Dates"
            DateReportDataSource.Value = objAttendanceDetails.Tables("Dates")

            ReportViewer1.Reset()

            ReportViewer1.LocalReport.EnableExternalImages = True

            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(EmployeeAttendanceReportDataSource)
            ReportViewer1.LocalReport.DataSources.Add(ReportDetailReportDataSource)
            ReportViewer1.LocalReport.DataSources.Add(DateReportDataSource)

            If ReportType.Contains("Daily") Then
                ReportViewer1.LocalReport.ReportPath = "Reports/WorkCodeDailyReport.rdlc" ' Specifies report's file path.
            Else
                ReportViewer1.LocalReport.ReportPath = "Reports/WorkCodeConsolidatedReport.rdlc" ' Specifies report's file path.
            End If
        End If

        ' This test also runs when no source row was found; EmployeeAttendance is then empty and
        ' the message path is taken.
        If objAttendanceDetails.Tables("EmployeeAttendance").Rows.Count > 0 Then

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            objAttendanceDetails.Tables.Clear()
            objAttendanceDetails.Dispose()
            objAttendanceDetails = Nothing
            GeneratePDFReport() ' Displaying Report

        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            objAttendanceDetails.Tables.Clear()
            objAttendanceDetails.Dispose()
            objAttendanceDetails = Nothing
            DisplayMessageBox("No LogRecords exists.")
        End If
    End Sub

    ''' <summary>
    ''' Adds one EmployeeAttendance row per day for one employee; work code n fills 'nd1' with its
    ''' name and 'nd2' with the number of the employee's punches with that code on that day. With
    ''' two codes, a day with three punches of the first and none of the second gives '1d2' = 3 and
    ''' '2d2' = 0.
    ''' </summary>
    Public Sub CalculateWorkCodewiseCanteenReport(ByVal objemployee As Employee, ByVal objWorkCodeListView As DataView, ByVal ObjSourceDataset As DataSet, ByRef objTargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date)
        Dim objError As New ErrorObj
        ' The start is cut to its date part, so the loop steps through whole days from start to
        ' end.
        Dim Startdate As Date = Fromdate.ToString("yyyy-MM-dd")
        While Startdate <= ToDate.ToString("yyyy-MM-dd")
            Dim drInsertEmployeeCode As System.Data.DataRow
            Dim Count As Integer = 0
            Dim WorkCodeName As String = ""
            Dim WorkCode As String = ""
            Dim objDataView As DataView
            drInsertEmployeeCode = objTargetDataset.Tables("EmployeeAttendance").NewRow
            drInsertEmployeeCode("EmployeeId") = objemployee.EmployeeId
            drInsertEmployeeCode("EmployeeCode") = objemployee.EmployeeCode
            drInsertEmployeeCode("EmployeeName") = objemployee.EmployeeName
            drInsertEmployeeCode("Department") = objemployee.DepartmentSName
            drInsertEmployeeCode("Company") = objemployee.CompanySName
            ' '31d6' holds the row's day as yyyy-MM-dd.
            drInsertEmployeeCode("31d6") = Startdate.ToString("yyyy-MM-dd")
            drInsertEmployeeCode("CompanyLogo") = objemployee.CompanyLogo
            While objWorkCodeListView.Count > Count
                WorkCodeName = CStr(objWorkCodeListView(Count).Item("WorKCodeName"))
                WorkCode = CStr(objWorkCodeListView(Count).Item("WorKCode"))
                drInsertEmployeeCode(CStr(Count + 1) & "d1") = WorkCodeName
                ' WorkCode is compared as quoted text, and LogDate must fall within the day from
                ' 00:00:00 to 23:59:59.
                objDataView = New DataView(ObjSourceDataset.Tables(0), "EmployeeId=" & objemployee.EmployeeId & " and WorkCode='" & WorkCode & "' and LogDate>=#" & Startdate.ToString("yyyy-MM-dd 00:00:00") & "# and LogDate<=#" & Startdate.ToString("yyyy-MM-dd 23:59:59") & "#", "", DataViewRowState.CurrentRows)
                If objDataView.Count > 0 Then

                    drInsertEmployeeCode(CStr(Count + 1) & "d2") = objDataView.Count

                Else
                    drInsertEmployeeCode(CStr(Count + 1) & "d2") = 0

                End If
                Count = Count + 1
            End While

            objTargetDataset.Tables("EmployeeAttendance").Rows.Add(drInsertEmployeeCode)
            Startdate = DateAdd(DateInterval.Day, 1, Startdate)
        End While
    End Sub

    ''' <summary>
    ''' Adds one EmployeeAttendance row for the employee with 'nd1'/'nd2' pairs counted over the
    ''' whole range; five punches of code n spread over three days give 'nd2' = 5.
    ''' </summary>
    Public Sub CalculateWorkCodewiseCanteenConsolidatedReport(ByVal objemployee As Employee, ByVal objWorkCodeListView As DataView, ByVal ObjSourceDataset As DataSet, ByRef objTargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date)
        Dim objError As New ErrorObj
        Dim drInsertEmployeeCode As System.Data.DataRow
        Dim Count As Integer = 0
        Dim WorkCodeName As String = ""
        Dim WorkCode As String = ""
        Dim objDataView As DataView
        drInsertEmployeeCode = objTargetDataset.Tables("EmployeeAttendance").NewRow
        drInsertEmployeeCode("EmployeeId") = objemployee.EmployeeId
        drInsertEmployeeCode("EmployeeCode") = objemployee.EmployeeCode
        drInsertEmployeeCode("EmployeeName") = objemployee.EmployeeName
        drInsertEmployeeCode("Department") = objemployee.DepartmentSName
        drInsertEmployeeCode("Company") = objemployee.CompanySName
        drInsertEmployeeCode("CompanyLogo") = objemployee.CompanyLogo
        ' With an empty work code list, hasData stays False and no row is added for the employee.
        Dim hasData As Boolean = False
        While objWorkCodeListView.Count > Count
            hasData = True
            WorkCodeName = CStr(objWorkCodeListView(Count).Item("WorKCodeName"))
            WorkCode = CStr(objWorkCodeListView(Count).Item("WorKCode"))
            drInsertEmployeeCode(CStr(Count + 1) & "d1") = WorkCodeName
            Dim Startdate As Date = Fromdate.ToString("yyyy-MM-dd")
            ' The window runs from the start day at 00:00:00 to the end day at 23:59:59.
            objDataView = New DataView(ObjSourceDataset.Tables(0), "EmployeeId=" & objemployee.EmployeeId & " and WorkCode='" & WorkCode & "' and LogDate>=#" & Fromdate.ToString("yyyy-MM-dd 00:00:00") & "# and LogDate<=#" & ToDate.ToString("yyyy-MM-dd 23:59:59") & "#", "", DataViewRowState.CurrentRows)
            If objDataView.Count > 0 Then
                drInsertEmployeeCode(CStr(Count + 1) & "d2") = objDataView.Count
            Else
                drInsertEmployeeCode(CStr(Count + 1) & "d2") = 0
            End If
            Count = Count + 1
        End While
        If hasData = True Then
            objTargetDataset.Tables("EmployeeAttendance").Rows.Add(drInsertEmployeeCode)
        End If
    End Sub

#End Region

#Region "Daily GPS Logs Report"

    ''' <summary>
    ''' Same flow as the manual entries report, but it passes 'GPSLogsOnly' to the loader and shows
    ''' DailyGPSLogReport.rdlc with the ShowLogo parameter.
    ''' </summary>
    Private Sub Generate_GPSLogRecords_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        Dim ShowLogo As String = "N"
        If chk_ShowCompanyLogo.Checked Then ShowLogo = "Y"
        ''''''' Object Defination ''''''''
        Dim objEmployee As New Employee
        Dim objNewEmployeeList As New ArrayList
        Dim ObjAttendanceDetails As New AttendanceDetails
        Dim Index As Integer = 0
        Dim objError As New ErrorObj
        Dim NumberOfDays As Integer = DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate))

        '''''''''''''Check Employee List Is Empty Or Not '''''''''''''''''''

        If objEmployeeList.Count < 1 Then
            DisplayMessageBox(" No Employee Exists.")

        Else
            ' Same widened window as the manual report: after the day before the start and before
            ' the day after the end, trimmed to exact days by CalculateGPSLogEntriesDetails.
            FilterExpression = FilterExpression & " and (LogDate > #" & CDate(FromDate).AddDays(-1).ToString("yyyy-MM-dd") & "# and "
            FilterExpression = FilterExpression & " LogDate < #" & CDate(ToDate).AddDays(1).ToString("yyyy-MM-dd") & "# )"
            ReportManagement.GetManualEntryDetailsWithFilterExperession(FilterExpression, objError, ObjSourceDataset, CDate(FromDate).AddDays(-1).ToString("yyyy-MM-dd"), CDate(ToDate).AddDays(1).ToString("yyyy-MM-dd"), "GPSLogsOnly")
            If objError.Message <> "" Then
                DisplayMessageBox(objError.Message)
            Else
                If (ObjSourceDataset.Tables(0).Rows.Count > 0) Then
                    For Index = 0 To objEmployeeList.Count - 1 Step 1
                        ' Each log becomes one AttendanceLog row carrying time, location,
                        ' coordinates and image.
                        CalculateGPSLogEntriesDetails(CType(objEmployeeList(Index), Employee), CDate(FromDate), CDate(ToDate), ObjSourceDataset, ObjAttendanceDetails)
                    Next
                    getAttendanceDates(CDate(FromDate), CDate(ToDate), ObjAttendanceDetails)
                    GetReportDetails(ObjAttendanceDetails, FromDate, ToDate, ReportProtoType.Title) ' Calulating the Report Details.
                    Dim AttendaneLogReportDataSource As New ReportDataSource
                    AttendaneLogReportDataSource.Name = "AttendanceDetails_AttendanceLog"
                    AttendaneLogReportDataSource.Value = ObjAttendanceDetails.Tables("AttendanceLog")

                    Dim ReportDetailReportDataSource As New ReportDataSource
                    ReportDetailReportDataSource.Name = "AttendanceDetails_ReportDetails"
                    ReportDetailReportDataSource.Value = ObjAttendanceDetails.Tables("ReportDetails")

                    Dim DateReportDataSource As New ReportDataSource
                    DateReportDataSource.Name = "AttendanceDetails_Dates"
                    DateReportDataSource.Value = ObjAttendanceDetails.Tables("Dates")

                    ReportViewer1.Reset()
                    ReportViewer1.LocalReport.EnableExternalImages = True

                    ReportViewer1.LocalReport.DataSources.Clear()
                    ReportViewer1.LocalReport.DataSources.Add(AttendaneLogReportDataSource)
                    ReportViewer1.LocalReport.DataSources.Add(ReportDetailReportDataSource)
                    ReportViewer1.LocalReport.DataSources.Add(DateReportDataSource)


                    Dim parameters As New List(Of ReportParameter)()
                    Dim LogoImage As New ReportParameter("ShowLogo", ShowLogo)
                    parameters.Add(LogoImage)
                    ReportViewer1.LocalReport.ReportPath = "Reports/DailyGPSLogReport.rdlc" ' Specifies report's file path.
                    ReportViewer1.LocalReport.SetParameters(parameters)

                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjAttendanceDetails.Tables.Clear()
                    ObjAttendanceDetails.Dispose()
                    ObjAttendanceDetails = Nothing
                    GeneratePDFReport() ' Displaying Report
                Else
                    ' With no GPS log found, the datasets are released and only a message is
                    ' shown.
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjAttendanceDetails.Tables.Clear()
                    ObjAttendanceDetails.Dispose()
                    ObjAttendanceDetails = Nothing

                    DisplayMessageBox("No GPS Log Entries exists.")
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' On unload the page and viewer are disposed, and any exception is swallowed so unloading does
    ''' not fail.
    ''' </summary>
    Protected Sub Page_Unload(sender As Object, e As System.EventArgs) Handles Me.Unload
        Try
            MyBase.Dispose()
            ReportViewer1.Dispose()
            MyBase.Dispose()
        Catch ex As Exception

        End Try
    End Sub


End Class
