Option Strict On
Option Explicit On

'''<summary>
'''Manage_PublicHolidays class.
'''</summary>
Partial Public Class Manage_PublicHolidays

    '''<summary>
    '''Head1 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    '''<summary>
    '''MyHeader control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MyHeader As Global.header

    '''<summary>
    '''drp_FilterCompany control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_FilterCompany As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''btnUpdate control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnUpdate As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''hidSourceID control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidSourceID As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''tplEditBtn control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents tplEditBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''HolidayGroup_Template control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HolidayGroup_Template As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplAddBtn control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents tplAddBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''TP_HolidayDateFormat control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TP_HolidayDateFormat As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''Dg_Holiday control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Dg_Holiday As Global.Obout.Grid.Grid

    '''<summary>
    '''Column1 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column1 As Global.Obout.Grid.Column

    '''<summary>
    '''Column2 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column2 As Global.Obout.Grid.Column

    '''<summary>
    '''Column3 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column3 As Global.Obout.Grid.Column

    '''<summary>
    '''Column4 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column4 As Global.Obout.Grid.Column

    '''<summary>
    '''Column5 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column5 As Global.Obout.Grid.Column

    '''<summary>
    '''Column6 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column6 As Global.Obout.Grid.Column

    '''<summary>
    '''Column7 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column7 As Global.Obout.Grid.Column

    '''<summary>
    '''Column8 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column8 As Global.Obout.Grid.Column

    '''<summary>
    '''txt_HolidayName control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_HolidayName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''chk_RestrictedToGroup control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chk_RestrictedToGroup As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''drp_company control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_company As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_ddHoliday control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_ddHoliday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_MMHoliday control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_MMHoliday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_YYYYHoliday control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_YYYYHoliday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''lst_HolidayGroup control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lst_HolidayGroup As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''txt_Description control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_Description As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Lbl_InvalidError control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Hdn_HolidayId control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hdn_HolidayId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Flyout1 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Flyout1 As Global.OboutInc.Flyout2.Flyout

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
