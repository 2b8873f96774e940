Imports eTimeTrackLiteLibrary.Data.SQLAgent
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Enumerators
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common

Partial Class Reports_MonthlyAttendanceReport
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' ASP.NET fills these fields from the page controls whose IDs match the field names. Renaming
    ''' a field therefore means renaming the control ID in the markup as well.
    ''' </summary>
    Protected WithEvents trHeader As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents ReportViewer1 As Global.Microsoft.Reporting.WebForms.ReportViewer
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents tblReport As Global.System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents Header1 As Global.header
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drp_GroupOrder As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drp_NoofDigit As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents chk_prefixZero As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents tdSelectMonth As Global.System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents Drp_FromDateDD As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateMM As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateYYYY As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_SelectMonth As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents tdSelectYear As Global.System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents Drp_ToDateDD As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateMM As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateYYYY As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_SelectYrear As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_ReportType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents hiddenCustomReport As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents lblLateEarlyGraceValue As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txt_LateEarlyGraceValue As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents lbl_LateEarlyDescription As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chk_FilterEmployee As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_EmployeeCode As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_Exact As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_EmployeeName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_EmployeeCategory As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeDesignation As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeLocation As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeSubDepartment As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeDivision As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents chk_FilterCompany As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Lst_FilterCompany As Global.System.Web.UI.WebControls.ListBox
    Protected WithEvents rdo_SelectAllCompany As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdo_DeselectAllCompany As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents chk_FilterDepartment As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Lst_FilterDepartment As Global.System.Web.UI.WebControls.ListBox
    Protected WithEvents rdo_SelectAllDepartment As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdo_DeselectAllDepartment As Global.System.Web.UI.WebControls.RadioButton
    Protected WithEvents chk_IncludeWOPInPR As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_IncludeHPInPR As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents trCustomCSV As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents rbtn_FileFormat As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents trReportFormatType As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents chk_RecalculateAttendance As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_ShowCompanyLogo As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents btn_GenerateReport As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lblStatus As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ReportProtoType As Global.OboutInc.Window.Window
    Protected WithEvents Lnk_SelectAllDepartment As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_DeSelectAllDepartment As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_SelectAllCompany As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_DeSelectAllCompany As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' ASP.NET creates a new page instance for each request, so these fields start fresh every
    ''' time. Their contents do not carry over between postbacks.
    ''' </summary>
    Private objError As New ErrorObj
    ''' <summary>
    ''' This stays Nothing in every request until code in that same request assigns it.
    ''' </summary>
    Private ReportType As String
    Private ObjSourceDataset As New DataSet
    Private dtDistinctResult As New DataTable
    ''' <summary>
    ''' Because this is Shared, one value serves the whole application domain. Every user and every
    ''' concurrent request reads and writes the same number, so a value set while one report is
    ''' being built can be changed by another request before it is used.
    ''' </summary>
    Public Shared NumberOfWeeksinMonth As Int32
End Class
