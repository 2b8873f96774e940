Partial Public Class Manage_DeleteUsersFromMultipleDevice

    '''<summary>
    '''MyHeader control.
    '''</summary>
    Protected WithEvents MyHeader As Global.header

    '''<summary>
    '''Td1 control.
    '''</summary>
    Protected WithEvents Td1 As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''drp_FilterStatus control.
    '''</summary>
    Protected WithEvents drp_FilterStatus As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Column10 control.
    '''</summary>
    Protected Column10 As Global.Obout.Grid.Column

    '''<summary>
    '''Column2 control.
    '''</summary>
    Protected Column2 As Global.Obout.Grid.Column

    '''<summary>
    '''Column11 control.
    '''</summary>
    Protected Column11 As Global.Obout.Grid.Column

    '''<summary>
    '''Column1 control.
    '''</summary>
    Protected Column1 As Global.Obout.Grid.Column

    '''<summary>
    '''Column7 control.
    '''</summary>
    Protected Column7 As Global.Obout.Grid.Column

    '''<summary>
    '''Column3 control.
    '''</summary>
    Protected Column3 As Global.Obout.Grid.Column

    '''<summary>
    '''Column4 control.
    '''</summary>
    Protected Column4 As Global.Obout.Grid.Column

    '''<summary>
    '''Column33 control.
    '''</summary>
    Protected Column33 As Global.Obout.Grid.Column

    '''<summary>
    '''Column39 control.
    '''</summary>
    Protected Column39 As Global.Obout.Grid.Column

    '''<summary>
    '''Column5 control.
    '''</summary>
    Protected Column5 As Global.Obout.Grid.Column

    '''<summary>
    '''Column6 control.
    '''</summary>
    Protected Column6 As Global.Obout.Grid.Column

    '''<summary>
    '''Column8 control.
    '''</summary>
    Protected Column8 As Global.Obout.Grid.Column

    '''<summary>
    '''Column9 control.
    '''</summary>
    Protected Column9 As Global.Obout.Grid.Column

    '''<summary>
    '''Column12 control.
    '''</summary>
    Protected Column12 As Global.Obout.Grid.Column

    '''<summary>
    '''Column30 control.
    '''</summary>
    Protected Column30 As Global.Obout.Grid.Column

    '''<summary>
    '''Column31 control.
    '''</summary>
    Protected Column31 As Global.Obout.Grid.Column

    '''<summary>
    '''Column40 control.
    '''</summary>
    Protected Column40 As Global.Obout.Grid.Column

    '''<summary>
    '''CheckTemplate control.
    '''</summary>
    Protected WithEvents CheckTemplate As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''CheckAllTemplate control.
    '''</summary>
    Protected WithEvents CheckAllTemplate As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''DevicePassword_Template control.
    '''</summary>
    Protected WithEvents DevicePassword_Template As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''PalmCount_Template control.
    '''</summary>
    Protected WithEvents PalmCount_Template As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''FaceCount_Template control.
    '''</summary>
    Protected WithEvents FaceCount_Template As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''AIFaceCount_Template control.
    '''</summary>
    Protected WithEvents AIFaceCount_Template As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''Dg_Employees control.
    '''</summary>
    Protected WithEvents Dg_Employees As Global.Obout.Grid.Grid

    '''<summary>
    '''drp_FilterLocation control.
    '''</summary>
    Protected WithEvents drp_FilterLocation As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_FilterDeviceType control.
    '''</summary>
    Protected WithEvents drp_FilterDeviceType As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Column28 control.
    '''</summary>
    Protected Column28 As Global.Obout.Grid.Column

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
    '''Column24 control.
    '''</summary>
    Protected Column24 As Global.Obout.Grid.Column

    '''<summary>
    '''Column25 control.
    '''</summary>
    Protected Column25 As Global.Obout.Grid.Column

    '''<summary>
    '''Column26 control.
    '''</summary>
    Protected Column26 As Global.Obout.Grid.Column

    '''<summary>
    '''Column27 control.
    '''</summary>
    Protected Column27 As Global.Obout.Grid.Column

    '''<summary>
    '''Column29 control.
    '''</summary>
    Protected Column29 As Global.Obout.Grid.Column

    '''<summary>
    '''Column32 control.
    '''</summary>
    Protected Column32 As Global.Obout.Grid.Column

    '''<summary>
    '''TemplateWithCheckbox control.
    '''</summary>
    Protected WithEvents TemplateWithCheckbox As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''GridDivHeaderTemplate control.
    '''</summary>
    Protected WithEvents GridDivHeaderTemplate As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''LastPing_Template control.
    '''</summary>
    Protected WithEvents LastPing_Template As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''DeviceStatus_Template control.
    '''</summary>
    Protected WithEvents DeviceStatus_Template As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''grid_Devices control.
    '''</summary>
    Protected WithEvents grid_Devices As Global.Obout.Grid.Grid

    '''<summary>
    '''btn_Delete control.
    '''</summary>
    Protected WithEvents btn_Delete As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
