' Declares the server controls and per-request fields of a summary report page. Its filters cover
' year and month, employee code and name, category, designation, location, type, and lists of
' companies and departments, alongside output format, logo and recalculation options, a generate
' button and a report viewer. Every control is declared WithEvents, so methods with Handles
' clauses can bind to its events. The class implements IRequiresSessionState, which gives the page
' read-write session access. Two read-only properties return typed views of the current context's
' profile and application instance.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports eTimeTrackLiteLibrary.Data
Imports System.Drawing.Color

Partial Public Class Reports_SummaryReport
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' WithEvents fields are bound to the matching server controls, by ID, when the page's control
    ''' tree is built.
    ''' </summary>
    Protected WithEvents trHeader As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents ReportViewer1 As Global.Microsoft.Reporting.WebForms.ReportViewer
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents tblReport As Global.System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents MyHeader As Global.header
    Protected WithEvents drp_YearlyFromYear As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents tr_Yearly As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents drp_status As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents tr_EmployeeDetails As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents drp_SelectYrear As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_SelectMonth As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents tr_MusterRoll As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents chk_FilterEmployee As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_EmployeeCode As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_Exact As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_EmployeeName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_EmployeeCategory As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeDesignation As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeLocation As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents chk_FilterCompany As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Lst_FilterCompany As Global.System.Web.UI.WebControls.ListBox
    Protected WithEvents rdo_SelectAllCompany As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdo_DeselectAllCompany As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents chk_FilterDepartment As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Lst_FilterDepartment As Global.System.Web.UI.WebControls.ListBox
    Protected WithEvents rdo_SelectAllDepartment As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdo_DeselectAllDepartment As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents rbtn_FileFormat As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents trReportFormat As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents chk_RecalculateAttendance As Global.System.Web.UI.WebControls.CheckBox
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
    ''' A new page object is created for each request, so this error object starts fresh on every
    ''' request and every postback.
    ''' </summary>
    Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

    ''' <summary>
    ''' ReportType and ReportName start as Nothing on each request, and their values are not kept
    ''' across postbacks.
    ''' </summary>
    Dim ReportType As String
    ''' <summary>
    ''' The dataset starts empty on every request, so any tables it needs must be loaded again
    ''' during that request.
    ''' </summary>
    Dim ObjSourceDataset As New DataSet
    Dim ReportName As String

    ''' <summary>
    ''' The constructor does nothing itself, but the field initializers above run before its body,
    ''' so objError and ObjSourceDataset already exist once it finishes.
    ''' </summary>
    Public Sub New()
    End Sub

    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            ' CType throws InvalidCastException if the profile object is not a DefaultProfile; a
            ' Nothing profile passes through as Nothing.
            Return CType(Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            ' The cast succeeds only when the running application object is the class generated
            ' from Global.asax; any other type throws InvalidCastException.
            Return CType(Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property
End Class
