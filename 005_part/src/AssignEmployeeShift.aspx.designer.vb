Partial Public Class Manage_AssignEmployeeShift

    '''<summary>
    '''MyHeader control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MyHeader As Global.header

    '''<summary>
    '''drp_Fromday control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Fromday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_Frommonth control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Frommonth As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_FromYear control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_FromYear As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_Today control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Today As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_Tomonth control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Tomonth As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_ToYear control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_ToYear As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''rbtn_ShiftOrShiftCalendar control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rbtn_ShiftOrShiftCalendar As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''drp_Shift control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Shift As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''Column10 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column10 As Global.Obout.Grid.Column

    '''<summary>
    '''Column2 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column2 As Global.Obout.Grid.Column

    '''<summary>
    '''Column1 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column1 As Global.Obout.Grid.Column

    '''<summary>
    '''Column7 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column7 As Global.Obout.Grid.Column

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
    '''Column8 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column8 As Global.Obout.Grid.Column

    '''<summary>
    '''Column9 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Column9 As Global.Obout.Grid.Column

    '''<summary>
    '''CheckTemplate control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CheckTemplate As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''CheckAllTemplate control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CheckAllTemplate As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''Dg_Employees control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Dg_Employees As Global.Obout.Grid.Grid

    '''<summary>
    '''lbl_Message control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Message As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''btn_AssignShift control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_AssignShift As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''hdn_ShifttsIds control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_ShifttsIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Shiftts control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_Shiftts As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_ShifttCalendarIds control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_ShifttCalendarIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_ShifttCalendar control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_ShifttCalendar As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_ShiftId control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_ShiftId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_ShiftType control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_ShiftType As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
