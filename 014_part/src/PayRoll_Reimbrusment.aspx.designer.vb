Partial Public Class PayRoll_Reimbrusment

    '''<summary>
    '''Head1 control.
    '''</summary>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    '''<summary>
    '''MyHeader control.
    '''</summary>
    Protected WithEvents MyHeader As Global.header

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
    '''tplEditBtn control.
    '''</summary>
    Protected WithEvents tplEditBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplAddBtn control.
    '''</summary>
    Protected WithEvents tplAddBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''TP_ReimbursementDateFormat control.
    '''</summary>
    Protected WithEvents TP_ReimbursementDateFormat As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''Dg_Reimbrusment control.
    '''</summary>
    Protected WithEvents Dg_Reimbrusment As Global.Obout.Grid.Grid

    '''<summary>
    '''drp_EmployeeCode control.
    '''</summary>
    Protected WithEvents drp_EmployeeCode As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''drp_Reason control.
    '''</summary>
    Protected WithEvents drp_Reason As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''chk_IsApproved control.
    '''</summary>
    Protected WithEvents chk_IsApproved As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''drp_DOLday control.
    '''</summary>
    Protected WithEvents drp_DOLday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DOLmonth control.
    '''</summary>
    Protected WithEvents drp_DOLmonth As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DOLYear control.
    '''</summary>
    Protected WithEvents drp_DOLYear As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''txt_Amount control.
    '''</summary>
    Protected WithEvents txt_Amount As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_Remarks control.
    '''</summary>
    Protected WithEvents txt_Remarks As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Lbl_InvalidError control.
    '''</summary>
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Hdn_ReimbursementId control.
    '''</summary>
    Protected WithEvents Hdn_ReimbursementId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Flyout_Reimbursement control.
    '''</summary>
    Protected WithEvents Flyout_Reimbursement As Global.OboutInc.Flyout2.Flyout

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

End Class
