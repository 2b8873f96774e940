Partial Public Class Reports_SAPExport

    '''<summary>
    '''ScriptManager2 control.
    '''</summary>
    Protected WithEvents ScriptManager2 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''MyHeader control.
    '''</summary>
    Protected WithEvents MyHeader As Global.header

    '''<summary>
    '''Drp_FromDateDD control.
    '''</summary>
    Protected WithEvents Drp_FromDateDD As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_FromDateMM control.
    '''</summary>
    Protected WithEvents Drp_FromDateMM As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_FromDateYYYY control.
    '''</summary>
    Protected WithEvents Drp_FromDateYYYY As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_ToDateDD control.
    '''</summary>
    Protected WithEvents Drp_ToDateDD As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_ToDateMM control.
    '''</summary>
    Protected WithEvents Drp_ToDateMM As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Drp_ToDateYYYY control.
    '''</summary>
    Protected WithEvents Drp_ToDateYYYY As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Option3 control.
    '''</summary>
    Protected WithEvents Option3 As Global.OboutInc.Combobox.Option

    '''<summary>
    '''Option5 control.
    '''</summary>
    Protected WithEvents Option5 As Global.OboutInc.Combobox.Option

    '''<summary>
    '''Option1 control.
    '''</summary>
    Protected WithEvents Option1 As Global.OboutInc.Combobox.Option

    '''<summary>
    '''Option4 control.
    '''</summary>
    Protected WithEvents Option4 As Global.OboutInc.Combobox.Option

    '''<summary>
    '''Option6 control.
    '''</summary>
    Protected WithEvents Option6 As Global.OboutInc.Combobox.Option

    '''<summary>
    '''Option2 control.
    '''</summary>
    Protected WithEvents Option2 As Global.OboutInc.Combobox.Option

    '''<summary>
    '''drp_FileFormat control.
    '''</summary>
    Protected WithEvents drp_FileFormat As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''txt_FileExtn control.
    '''</summary>
    Protected WithEvents txt_FileExtn As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtPath control.
    '''</summary>
    Protected WithEvents txtPath As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''chk_PrefixWithZero control.
    '''</summary>
    Protected WithEvents chk_PrefixWithZero As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''chk_IncludeEmployeeDeviceCode control.
    '''</summary>
    Protected WithEvents chk_IncludeEmployeeDeviceCode As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''btn_Export control.
    '''</summary>
    Protected WithEvents btn_Export As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''ReportProtoType control.
    '''</summary>
    Protected WithEvents ReportProtoType As Global.OboutInc.Window.Window

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

End Class
