Partial Public Class Manage_ShiftCalendarShedular

    '''<summary>
    '''lbl_shiftCalendarName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_shiftCalendarName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''drp_Month control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Month As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_Year control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Year As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''btn_OK control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_OK As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''td_DeviceCommand control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents td_DeviceCommand As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''plchld_shiftCalender control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents plchld_shiftCalender As Global.System.Web.UI.WebControls.PlaceHolder

    '''<summary>
    '''btn_Update control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_Update As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''drp_Shift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Shift As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Hdn_ShiftIds control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hdn_ShiftIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hdn_SelectedShiftIds control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hdn_SelectedShiftIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hdn_ShiftDates control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hdn_ShiftDates As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hdn_ShiftIdWithDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hdn_ShiftIdWithDate As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''HDN_IsUpdateMade control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HDN_IsUpdateMade As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''wnd_Shift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents wnd_Shift As Global.OboutInc.Window.Window

    '''<summary>
    '''menuItem1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem1 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuSeparator1 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem4 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuSeparator2 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem5 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuSeparator3 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''EasyMenu1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents EasyMenu1 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

End Class
