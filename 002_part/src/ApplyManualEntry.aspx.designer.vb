Partial Public Class MyEntries_ApplyManualEntry

    '''<summary>
    '''txt_EmployeeName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_EmployeeName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''drp_ddFromDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_ddFromDate As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_mmFromDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_mmFromDate As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_yyyyFromDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_yyyyFromDate As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_HHBeginTime control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_HHBeginTime As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_mmBeginTime control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_mmBeginTime As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_Direcion control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Direcion As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DeviceName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_DeviceName As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_WorkCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_WorkCode As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txt_Remarks control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_Remarks As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''drp_Departments control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Departments As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''Lbl_InvalidError control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''btn_Save control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_Save As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''wnd_ApplyOD control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents wnd_ApplyOD As Global.OboutInc.Window.Window

    '''<summary>
    '''hdn_EmployeeLeaveEntryId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_EmployeeLeaveEntryId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_EmployeeId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_EmployeeId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_EmployeeName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_EmployeeName As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_IsDepartmentHead control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_IsDepartmentHead As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_DepartmentHeadId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_DepartmentHeadId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_LastApprovedStatus control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_LastApprovedStatus As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_DepartmentHeadIds control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_DepartmentHeadIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Duration control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_Duration As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
