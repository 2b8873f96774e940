Partial Public Class Reports_DailyAttendanceReport

    '''<summary>
    '''Head1 control.
    '''</summary>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    '''<summary>
    '''trHeader control.
    '''</summary>
    Protected WithEvents trHeader As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''ReportViewer1 control.
    '''</summary>
    Protected WithEvents ReportViewer1 As Global.Microsoft.Reporting.WebForms.ReportViewer

    '''<summary>
    '''ScriptManager1 control.
    '''</summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''tblReport control.
    '''</summary>
    Protected WithEvents tblReport As Global.System.Web.UI.HtmlControls.HtmlTable

    '''<summary>
    '''MyHeader control.
    '''</summary>
    Protected WithEvents MyHeader As Global.header

    '''<summary>
    '''lbl_GroupBy control.
    '''</summary>
    Protected WithEvents lbl_GroupBy As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''drp_GroupOrder control.
    '''</summary>
    Protected WithEvents drp_GroupOrder As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_FromDateDD control.
    '''</summary>
    Protected WithEvents Drp_FromDateDD As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_FromDateMM control.
    '''</summary>
    Protected WithEvents Drp_FromDateMM As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_FromDateYYYY control.
    '''</summary>
    Protected WithEvents Drp_FromDateYYYY As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_ToDateDD control.
    '''</summary>
    Protected WithEvents Drp_ToDateDD As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_ToDateMM control.
    '''</summary>
    Protected WithEvents Drp_ToDateMM As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_ToDateYYYY control.
    '''</summary>
    Protected WithEvents Drp_ToDateYYYY As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_ReportType control.
    '''</summary>
    Protected WithEvents drp_ReportType As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''chk_FilterEmployee control.
    '''</summary>
    Protected WithEvents chk_FilterEmployee As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''txt_EmployeeCode control.
    '''</summary>
    Protected WithEvents txt_EmployeeCode As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''chk_Exact control.
    '''</summary>
    Protected WithEvents chk_Exact As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''txt_EmployeeName control.
    '''</summary>
    Protected WithEvents txt_EmployeeName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''drp_EmployeeCategory control.
    '''</summary>
    Protected WithEvents drp_EmployeeCategory As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_EmployeeDesignation control.
    '''</summary>
    Protected WithEvents drp_EmployeeDesignation As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_EmployeeLocation control.
    '''</summary>
    Protected WithEvents drp_EmployeeLocation As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_EmployeeType control.
    '''</summary>
    Protected WithEvents drp_EmployeeType As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''chk_SelectStatus control.
    '''</summary>
    Protected WithEvents chk_SelectStatus As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''Lst_SelectStatus control.
    '''</summary>
    Protected WithEvents Lst_SelectStatus As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''chk_ContactNo control.
    '''</summary>
    Protected WithEvents chk_ContactNo As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''chk_FilterCompany control.
    '''</summary>
    Protected WithEvents chk_FilterCompany As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''chk_FilterDepartment control.
    '''</summary>
    Protected WithEvents chk_FilterDepartment As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''chk_FilterShift control.
    '''</summary>
    Protected WithEvents chk_FilterShift As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''Lst_FilterCompany control.
    '''</summary>
    Protected WithEvents Lst_FilterCompany As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''Lst_FilterDepartment control.
    '''</summary>
    Protected WithEvents Lst_FilterDepartment As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''Lst_FilterShift control.
    '''</summary>
    Protected WithEvents Lst_FilterShift As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''rdo_SelectAllCompany control.
    '''</summary>
    Protected WithEvents rdo_SelectAllCompany As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''rdo_DeselectAllCompany control.
    '''</summary>
    Protected WithEvents rdo_DeselectAllCompany As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''rdo_SelectAllDepartment control.
    '''</summary>
    Protected WithEvents rdo_SelectAllDepartment As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''rdo_DeselectAllDepartment control.
    '''</summary>
    Protected WithEvents rdo_DeselectAllDepartment As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''Lnk_SelectAllShift control.
    '''</summary>
    Protected WithEvents Lnk_SelectAllShift As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Lnk_DeSelectAllShift control.
    '''</summary>
    Protected WithEvents Lnk_DeSelectAllShift As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Label1 control.
    '''</summary>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''rbtn_FileFormat control.
    '''</summary>
    Protected WithEvents rbtn_FileFormat As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''trReportFormat control.
    '''</summary>
    Protected WithEvents trReportFormat As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''chk_RecalculateAttendance control.
    '''</summary>
    Protected WithEvents chk_RecalculateAttendance As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''chk_ShowCompanyLogo control.
    '''</summary>
    Protected WithEvents chk_ShowCompanyLogo As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''ProcessTimer control.
    '''</summary>
    Protected WithEvents ProcessTimer As Global.System.Web.UI.Timer

    '''<summary>
    '''btn_GenerateReport control.
    '''</summary>
    Protected WithEvents btn_GenerateReport As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''lblStatus control.
    '''</summary>
    Protected WithEvents lblStatus As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ReportProtoType control.
    '''</summary>
    Protected WithEvents ReportProtoType As Global.OboutInc.Window.Window

    '''<summary>
    '''Lnk_SelectAllCompany control.
    '''</summary>
    Protected WithEvents Lnk_SelectAllCompany As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Lnk_DeSelectAllCompany control.
    '''</summary>
    Protected WithEvents Lnk_DeSelectAllCompany As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Lnk_SelectAllDepartment control.
    '''</summary>
    Protected WithEvents Lnk_SelectAllDepartment As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Lnk_DeSelectAllDepartment control.
    '''</summary>
    Protected WithEvents Lnk_DeSelectAllDepartment As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
