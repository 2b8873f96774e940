Partial Public Class Manage_DeviceList
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''Head1 control.
    '''</summary>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    '''<summary>
    '''MyHeader control.
    '''</summary>
    Protected WithEvents MyHeader As Global.header

    '''<summary>
    '''drp_FilterLocation control.
    '''</summary>
    Protected WithEvents drp_FilterLocation As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_FilterDeviceType control.
    '''</summary>
    Protected WithEvents drp_FilterDeviceType As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''ddlSortBy control.
    '''</summary>
    Protected WithEvents ddlSortBy As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txtPageSize control.
    '''</summary>
    Protected WithEvents txtPageSize As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''btnUpdate control.
    '''</summary>
    Protected WithEvents btnUpdate As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''hidSourceID control.
    '''</summary>
    Protected WithEvents hidSourceID As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''ddlCommand control.
    '''</summary>
    Protected WithEvents ddlCommand As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''btnExportToExcel control.
    '''</summary>
    Protected WithEvents btnExportToExcel As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Column2 control.
    '''</summary>
    Protected Column2 As Global.Obout.Grid.Column

    '''<summary>
    '''Column44 control.
    '''</summary>
    Protected Column44 As Global.Obout.Grid.Column

    '''<summary>
    '''Column1 control.
    '''</summary>
    Protected Column1 As Global.Obout.Grid.Column

    '''<summary>
    '''Column3 control.
    '''</summary>
    Protected Column3 As Global.Obout.Grid.Column

    '''<summary>
    '''Column7 control.
    '''</summary>
    Protected Column7 As Global.Obout.Grid.Column

    '''<summary>
    '''Column8 control.
    '''</summary>
    Protected Column8 As Global.Obout.Grid.Column

    '''<summary>
    '''Column4 control.
    '''</summary>
    Protected Column4 As Global.Obout.Grid.Column

    '''<summary>
    '''Column5 control.
    '''</summary>
    Protected Column5 As Global.Obout.Grid.Column

    '''<summary>
    '''Column10 control.
    '''</summary>
    Protected Column10 As Global.Obout.Grid.Column

    '''<summary>
    '''Column11 control.
    '''</summary>
    Protected Column11 As Global.Obout.Grid.Column

    '''<summary>
    '''Column9 control.
    '''</summary>
    Protected Column9 As Global.Obout.Grid.Column

    '''<summary>
    '''Column13 control.
    '''</summary>
    Protected Column13 As Global.Obout.Grid.Column

    '''<summary>
    '''Column15 control.
    '''</summary>
    Protected Column15 As Global.Obout.Grid.Column

    '''<summary>
    '''Column14 control.
    '''</summary>
    Protected Column14 As Global.Obout.Grid.Column

    '''<summary>
    '''Column6 control.
    '''</summary>
    Protected Column6 As Global.Obout.Grid.Column

    '''<summary>
    '''Column12 control.
    '''</summary>
    Protected Column12 As Global.Obout.Grid.Column

    '''<summary>
    '''Column22 control.
    '''</summary>
    Protected Column22 As Global.Obout.Grid.Column

    '''<summary>
    '''Column18 control.
    '''</summary>
    Protected Column18 As Global.Obout.Grid.Column

    '''<summary>
    '''Column16 control.
    '''</summary>
    Protected Column16 As Global.Obout.Grid.Column

    '''<summary>
    '''Column17 control.
    '''</summary>
    Protected Column17 As Global.Obout.Grid.Column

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
    '''tplEditBtn control.
    '''</summary>
    Protected WithEvents tplEditBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplAddBtn control.
    '''</summary>
    Protected WithEvents tplAddBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplViewUsersInDeviceBtn control.
    '''</summary>
    Protected WithEvents tplViewUsersInDeviceBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''LastPing_Template control.
    '''</summary>
    Protected WithEvents LastPing_Template As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''DeviceStatus_Template control.
    '''</summary>
    Protected WithEvents DeviceStatus_Template As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''TemplateWithCheckbox control.
    '''</summary>
    Protected WithEvents TemplateWithCheckbox As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplDeviceName control.
    '''</summary>
    Protected WithEvents tplDeviceName As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''btn_ClearLogsFromDevice control.
    '''</summary>
    Protected WithEvents btn_ClearLogsFromDevice As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''menuItem4 control.
    '''</summary>
    Protected WithEvents menuItem4 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator2 control.
    '''</summary>
    Protected WithEvents menuSeparator2 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''btn_ChangeIpAddress control.
    '''</summary>
    Protected WithEvents btn_ChangeIpAddress As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator3 control.
    '''</summary>
    Protected WithEvents menuSeparator3 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''btn_ResetTransactionStamp control.
    '''</summary>
    Protected WithEvents btn_ResetTransactionStamp As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''DateCal control.
    '''</summary>
    Protected WithEvents DateCal As Global.OboutInc.Calendar2.Calendar

    '''<summary>
    '''btnResetLogOK control.
    '''</summary>
    Protected WithEvents btnResetLogOK As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''lbl_ResetLogError control.
    '''</summary>
    Protected WithEvents lbl_ResetLogError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''WndResetLog control.
    '''</summary>
    Protected WithEvents WndResetLog As Global.OboutInc.Window.Window

    '''<summary>
    '''chkAttLogSelected control.
    '''</summary>
    Protected WithEvents chkAttLogSelected As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''chkAttLogAll control.
    '''</summary>
    Protected WithEvents chkAttLogAll As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''Label6 control.
    '''</summary>
    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txt_FromDateTime control.
    '''</summary>
    Protected WithEvents txt_FromDateTime As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Calendar1 control.
    '''</summary>
    Protected WithEvents Calendar1 As Global.OboutInc.Calendar2.Calendar

    '''<summary>
    '''Label8 control.
    '''</summary>
    Protected WithEvents Label8 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txt_ToDateTime control.
    '''</summary>
    Protected WithEvents txt_ToDateTime As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Calendar2 control.
    '''</summary>
    Protected WithEvents Calendar2 As Global.OboutInc.Calendar2.Calendar

    '''<summary>
    '''btn_GetAttLog control.
    '''</summary>
    Protected WithEvents btn_GetAttLog As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Label7 control.
    '''</summary>
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''WndGetAttLogByDatetime control.
    '''</summary>
    Protected WithEvents WndGetAttLogByDatetime As Global.OboutInc.Window.Window

    '''<summary>
    '''hidSelectedCommand control.
    '''</summary>
    Protected WithEvents hidSelectedCommand As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''btnClearGridSelection control.
    '''</summary>
    Protected WithEvents btnClearGridSelection As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''HiddenSelectedCommandWindow control.
    '''</summary>
    Protected WithEvents HiddenSelectedCommandWindow As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' The table travels with the page in ViewState between requests, so each user exports the
    ''' list their own page loaded. It holds Nothing until some code assigns it.
    ''' </summary>
    Private Property dtResult() As DataTable
        Get
            Return TryCast(ViewState("dtResult"), DataTable)
        End Get
        Set(ByVal value As DataTable)
            ViewState("dtResult") = value
        End Set
    End Property

    ''' <summary>
    ''' ASP.NET creates the page through this parameterless constructor, so it must stay public and
    ''' take no arguments. The control fields declared above are still Nothing while this body runs.
    ''' They are only filled once the page builds its control tree, so no control may be touched
    ''' here.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
