Partial Public Class Utilities_ExportEmployeesDetails

    '''<summary>
    '''MyHeader control.
    '''</summary>
    Protected WithEvents MyHeader As Global.header

    '''<summary>
    '''rdo_Csv control.
    '''</summary>
    Protected WithEvents rdo_Csv As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''rdo_Excel control.
    '''</summary>
    Protected WithEvents rdo_Excel As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''btn_OK control.
    '''</summary>
    Protected WithEvents btn_OK As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''lbl_Error control.
    '''</summary>
    Protected WithEvents lbl_Error As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''wnd_AddUpdate control.
    '''</summary>
    Protected WithEvents wnd_AddUpdate As Global.OboutInc.Window.Window

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
