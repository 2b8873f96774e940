Partial Public Class Covid19Dashboard

    '''<summary>
    '''Drp_DateDD control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Drp_DateDD As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_DateMM control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Drp_DateMM As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_DateYYYY control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Drp_DateYYYY As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txt_NormalTemp control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_NormalTemp As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''btn_Refresh control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_Refresh As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''lblError control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''anchor_NormalTempCount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents anchor_NormalTempCount As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''anchor_HighTempCount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents anchor_HighTempCount As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''anchor_WithoutMaskCount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents anchor_WithoutMaskCount As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''Hidden_Temp control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hidden_Temp As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hidden_Date control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hidden_Date As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
