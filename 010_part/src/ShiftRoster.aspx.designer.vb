Partial Public Class Admin_ShiftRoster
    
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
    '''Hdn_ShiftRotationMasterId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hdn_ShiftRotationMasterId As Global.System.Web.UI.WebControls.HiddenField
    
    '''<summary>
    '''Column0 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column0 As Global.Obout.Grid.Column
    
    '''<summary>
    '''Column1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column1 As Global.Obout.Grid.Column
    
    '''<summary>
    '''Column2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column2 As Global.Obout.Grid.Column
    
    '''<summary>
    '''tplEditBtn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents tplEditBtn As Global.Obout.Grid.GridTemplate
    
    '''<summary>
    '''tplAddBtn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents tplAddBtn As Global.Obout.Grid.GridTemplate
    
    '''<summary>
    '''Dg_ShiftRotationMasters control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Dg_ShiftRotationMasters As Global.Obout.Grid.Grid
    
    '''<summary>
    '''txt_RotationMasterName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_RotationMasterName As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''drp_FromDateday control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_FromDateday As Global.System.Web.UI.HtmlControls.HtmlSelect
    
    '''<summary>
    '''drp_FromDatemonth control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_FromDatemonth As Global.System.Web.UI.HtmlControls.HtmlSelect
    
    '''<summary>
    '''drp_FromDateYear control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_FromDateYear As Global.System.Web.UI.HtmlControls.HtmlSelect
    
    '''<summary>
    '''drp_ToDateday control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_ToDateday As Global.System.Web.UI.HtmlControls.HtmlSelect
    
    '''<summary>
    '''drp_ToDatemonth control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_ToDatemonth As Global.System.Web.UI.HtmlControls.HtmlSelect
    
    '''<summary>
    '''drp_ToDateYear control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_ToDateYear As Global.System.Web.UI.HtmlControls.HtmlSelect
    
    '''<summary>
    '''Rbtn_Daily control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Rbtn_Daily As Global.System.Web.UI.WebControls.RadioButton
    
    '''<summary>
    '''Rbtn_Weekly control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Rbtn_Weekly As Global.System.Web.UI.WebControls.RadioButton
    
    '''<summary>
    '''Rbtn_Monthly control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Rbtn_Monthly As Global.System.Web.UI.WebControls.RadioButton
    
    '''<summary>
    '''Label8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label8 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''chk_DailyShift1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chk_DailyShift1 As Global.System.Web.UI.WebControls.CheckBox
    
    '''<summary>
    '''drp_1stDayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_1stDayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''chk_DailyShift2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chk_DailyShift2 As Global.System.Web.UI.WebControls.CheckBox
    
    '''<summary>
    '''drp_2ndDayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_2ndDayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''chk_DailyShift3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chk_DailyShift3 As Global.System.Web.UI.WebControls.CheckBox
    
    '''<summary>
    '''drp_3rdDayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_3rdDayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''chk_DailyShift4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chk_DailyShift4 As Global.System.Web.UI.WebControls.CheckBox
    
    '''<summary>
    '''drp_4thDayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_4thDayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''chk_DailyShift5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chk_DailyShift5 As Global.System.Web.UI.WebControls.CheckBox
    
    '''<summary>
    '''drp_5thDayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_5thDayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''chk_DailyShift6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chk_DailyShift6 As Global.System.Web.UI.WebControls.CheckBox
    
    '''<summary>
    '''drp_6thDayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_6thDayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''chk_DailyShift7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chk_DailyShift7 As Global.System.Web.UI.WebControls.CheckBox
    
    '''<summary>
    '''drp_7thDayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_7thDayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''drp_MondayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_MondayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''drp_TuesDayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_TuesDayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''drp_WednesDayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_WednesDayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''drp_ThursDayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_ThursDayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''drp_FriDayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_FriDayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''drp_SaturdayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_SaturdayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''drp_SundayShift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_SundayShift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''Label1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''Label2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''Label3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''Label4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''Label5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''Label6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''Label7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly1 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly2 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly3 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly4 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly5 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly6 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly7 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly8 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly9 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly10 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly11 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly12 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly13 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly14 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly15 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly16 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly17 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly17 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly18 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly18 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly19 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly19 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly20 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly20 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly21 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly21 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly22 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly22 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly23 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly23 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly24 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly24 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly25 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly25 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly26 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly26 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly27 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly27 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly28 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly28 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly29 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly29 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly30 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly30 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''lbl_Monthly31 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Monthly31 As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''chk_WeeklyOff1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chk_WeeklyOff1 As Global.System.Web.UI.WebControls.CheckBox
    
    '''<summary>
    '''drp_WeeklyOff1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_WeeklyOff1 As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''chk_WeeklyOff2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chk_WeeklyOff2 As Global.System.Web.UI.WebControls.CheckBox
    
    '''<summary>
    '''drp_WeeklyOff2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_WeeklyOff2 As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''drp_WeeklyOff2Type control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_WeeklyOff2Type As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''btn_Save control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_Save As Global.System.Web.UI.WebControls.Button
    
    '''<summary>
    '''Lbl_InvalidError control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label
    
    '''<summary>
    '''wnd_ShiftRotationDeatils control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents wnd_ShiftRotationDeatils As Global.OboutInc.Window.Window
    
    '''<summary>
    '''drp_Shift control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Shift As Global.System.Web.UI.WebControls.DropDownList
    
    '''<summary>
    '''Hdn_SelectedShiftIds control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hdn_SelectedShiftIds As Global.System.Web.UI.WebControls.HiddenField
    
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
