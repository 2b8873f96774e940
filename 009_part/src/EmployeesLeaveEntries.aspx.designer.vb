Partial Public Class Manage_EmployeesLeaveEntries

    '''<summary>
    '''MyHeader control.
    '''</summary>
    Protected WithEvents MyHeader As Global.header

    '''<summary>
    '''drp_ApprovedStatus control.
    '''</summary>
    Protected WithEvents drp_ApprovedStatus As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''btnUpdate control.
    '''</summary>
    Protected WithEvents btnUpdate As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''hidSourceID control.
    '''</summary>
    Protected WithEvents hidSourceID As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Column0 control.
    '''</summary>
    Protected Column0 As Global.Obout.Grid.Column

    '''<summary>
    '''Column1 control.
    '''</summary>
    Protected Column1 As Global.Obout.Grid.Column

    '''<summary>
    '''Column2 control.
    '''</summary>
    Protected Column2 As Global.Obout.Grid.Column

    '''<summary>
    '''Column3 control.
    '''</summary>
    Protected Column3 As Global.Obout.Grid.Column

    '''<summary>
    '''Column4 control.
    '''</summary>
    Protected Column4 As Global.Obout.Grid.Column

    '''<summary>
    '''Column5 control.
    '''</summary>
    Protected Column5 As Global.Obout.Grid.Column

    '''<summary>
    '''Column6 control.
    '''</summary>
    Protected Column6 As Global.Obout.Grid.Column

    '''<summary>
    '''Column7 control.
    '''</summary>
    Protected Column7 As Global.Obout.Grid.Column

    '''<summary>
    '''Column8 control.
    '''</summary>
    Protected Column8 As Global.Obout.Grid.Column

    '''<summary>
    '''Column9 control.
    '''</summary>
    Protected Column9 As Global.Obout.Grid.Column

    '''<summary>
    '''Column10 control.
    '''</summary>
    Protected Column10 As Global.Obout.Grid.Column

    '''<summary>
    '''Column11 control.
    '''</summary>
    Protected Column11 As Global.Obout.Grid.Column

    '''<summary>
    '''Column12 control.
    '''</summary>
    Protected Column12 As Global.Obout.Grid.Column

    '''<summary>
    '''Column13 control.
    '''</summary>
    Protected Column13 As Global.Obout.Grid.Column

    '''<summary>
    '''Column14 control.
    '''</summary>
    Protected Column14 As Global.Obout.Grid.Column

    '''<summary>
    '''Column15 control.
    '''</summary>
    Protected Column15 As Global.Obout.Grid.Column

    '''<summary>
    '''Column16 control.
    '''</summary>
    Protected Column16 As Global.Obout.Grid.Column

    '''<summary>
    '''Column17 control.
    '''</summary>
    Protected Column17 As Global.Obout.Grid.Column

    '''<summary>
    '''Column18 control.
    '''</summary>
    Protected Column18 As Global.Obout.Grid.Column

    '''<summary>
    '''Column19 control.
    '''</summary>
    Protected Column19 As Global.Obout.Grid.Column

    '''<summary>
    '''Column20 control.
    '''</summary>
    Protected Column20 As Global.Obout.Grid.Column

    '''<summary>
    '''Column21 control.
    '''</summary>
    Protected Column21 As Global.Obout.Grid.Column

    '''<summary>
    '''Column22 control.
    '''</summary>
    Protected Column22 As Global.Obout.Grid.Column

    '''<summary>
    '''Column23 control.
    '''</summary>
    Protected Column23 As Global.Obout.Grid.Column

    '''<summary>
    '''TP_FromDateFormat control.
    '''</summary>
    Protected WithEvents TP_FromDateFormat As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''TP_ToDateFormat control.
    '''</summary>
    Protected WithEvents TP_ToDateFormat As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplEditeLeaveEntriesBtn control.
    '''</summary>
    Protected WithEvents tplEditeLeaveEntriesBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplAddBtn control.
    '''</summary>
    Protected WithEvents tplAddBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplApprovalStatus control.
    '''</summary>
    Protected WithEvents tplApprovalStatus As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''Dg_EmployeeLeaveEntries control.
    '''</summary>
    Protected WithEvents Dg_EmployeeLeaveEntries As Global.Obout.Grid.Grid

    '''<summary>
    '''txt_EmployeeName control.
    '''</summary>
    Protected WithEvents txt_EmployeeName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''rbtn_LeaveDays control.
    '''</summary>
    Protected WithEvents rbtn_LeaveDays As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''chk_IsApproved control.
    '''</summary>
    Protected WithEvents chk_IsApproved As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''drp_FromDateday control.
    '''</summary>
    Protected WithEvents drp_FromDateday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_FromDatemonth control.
    '''</summary>
    Protected WithEvents drp_FromDatemonth As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_FromDateYear control.
    '''</summary>
    Protected WithEvents drp_FromDateYear As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''txt_ApprovedBy control.
    '''</summary>
    Protected WithEvents txt_ApprovedBy As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''drp_ToDateday control.
    '''</summary>
    Protected WithEvents drp_ToDateday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_ToDatemonth control.
    '''</summary>
    Protected WithEvents drp_ToDatemonth As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_ToDateYear control.
    '''</summary>
    Protected WithEvents drp_ToDateYear As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_LeaveType control.
    '''</summary>
    Protected WithEvents drp_LeaveType As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''txt_Remarks control.
    '''</summary>
    Protected WithEvents txt_Remarks As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_CreatedDate control.
    '''</summary>
    Protected WithEvents txt_CreatedDate As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_ModifiedDate control.
    '''</summary>
    Protected WithEvents txt_ModifiedDate As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Lbl_InvalidError control.
    '''</summary>
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''hdn_EmployeeLeaveEntryId control.
    '''</summary>
    Protected WithEvents hdn_EmployeeLeaveEntryId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_EmployeeId control.
    '''</summary>
    Protected WithEvents hdn_EmployeeId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_LoginEmpName control.
    '''</summary>
    Protected WithEvents hdn_LoginEmpName As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Flyout1 control.
    '''</summary>
    Protected WithEvents Flyout1 As Global.OboutInc.Flyout2.Flyout

    '''<summary>
    '''menuItem1 control.
    '''</summary>
    Protected WithEvents menuItem1 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator1 control.
    '''</summary>
    Protected WithEvents menuSeparator1 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''EasyMenu1 control.
    '''</summary>
    Protected WithEvents EasyMenu1 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''chk_IsApproved_Bulk control.
    '''</summary>
    Protected WithEvents chk_IsApproved_Bulk As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''txt_ApprovedBy_Bulk control.
    '''</summary>
    Protected WithEvents txt_ApprovedBy_Bulk As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_Remarks_Bulk control.
    '''</summary>
    Protected WithEvents txt_Remarks_Bulk As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''hdn_BulkActionValue control.
    '''</summary>
    Protected WithEvents hdn_BulkActionValue As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Remarks control.
    '''</summary>
    Protected WithEvents hdn_Remarks As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_ApprovedBy control.
    '''</summary>
    Protected WithEvents hdn_ApprovedBy As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''lbl_UpdateEmpDetailsError control.
    '''</summary>
    Protected WithEvents lbl_UpdateEmpDetailsError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''btn_UpdateSave1 control.
    '''</summary>
    Protected WithEvents btn_UpdateSave1 As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Wnd_UpdateWhcichEmpDetails control.
    '''</summary>
    Protected WithEvents Wnd_UpdateWhcichEmpDetails As Global.OboutInc.Window.Window

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
