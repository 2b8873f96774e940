Partial Public Class PayRoll_PayRollFormulaSettings
    
    '''<summary>
    '''Head1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    
    '''<summary>
    '''MyHeader control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MyHeader As Global.header
    
    '''<summary>
    '''drp_HRA control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_HRA As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''txt_HRA control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_HRA As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''btn_HRA control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_HRA As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''drp_PF control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_PF As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''txt_EmployeePF control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_EmployeePF As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''BTN_EmployeePF control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BTN_EmployeePF As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''txt_EmployerPF control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_EmployerPF As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''BTN_EmployerPF control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BTN_EmployerPF As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''drp_Conveyance control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Conveyance As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''txt_Conveyance control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_Conveyance As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''btn_Conveyance control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_Conveyance As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''drp_DA control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_DA As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''txt_DA control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_DA As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''btn_DA control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_DA As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''drp_ESIC control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_ESIC As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''txt_EmployeeESIC control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_EmployeeESIC As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''btn_EmployeeESIC control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_EmployeeESIC As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''txt_EmployerESIC control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_EmployerESIC As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''btn_EmployerESIC control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_EmployerESIC As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''drp_OtPerHour control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_OtPerHour As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''txt_OtPerHour control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_OtPerHour As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''btn_OtPerHour control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_OtPerHour As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''drp_PT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_PT As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''txt_PT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_PT As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''btn_PT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_PT As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''drp_LOPPerDay control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_LOPPerDay As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''txt_LOPPerDay control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_LOPPerDay As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''btn_LOPPerDay control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_LOPPerDay As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''drp_TDS control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_TDS As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''txt_TDS control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_TDS As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''btn_TDS control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_TDS As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''btn_OK control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_OK As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''lbl_PayrollError control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_PayrollError As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''hdn_HRA control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_HRA As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''hdn_Conveyance control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_Conveyance As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''hdn_DA control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_DA As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''hdn_OT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_OT As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''hdn_PT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_PT As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''hdn_TDS control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_TDS As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''hdn_EmployeePF control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_EmployeePF As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''hdn_EmployerPF control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_EmployerPF As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''hdn_EmployeeESIC control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_EmployeeESIC As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''hdn_EmployerESIC control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_EmployerESIC As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''hdn_LOP control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_LOP As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''wnd_PayRollFormula control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents wnd_PayRollFormula As Global.OboutInc.Window.Window
    
    '''<summary>
    '''txt_FormulaBuilder control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_FormulaBuilder As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''lbl_FormulaBuilderError control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_FormulaBuilderError As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''wnd_FormulaBuilder control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents wnd_FormulaBuilder As Global.OboutInc.Window.Window
    
    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
