Option Strict On
Option Explicit On

Partial Public Class PayRoll_EmployeesPayDetails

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

    Protected WithEvents btn_Import As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btn_Export control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_Export As Global.System.Web.UI.WebControls.Button
    Protected Column0 As Global.Obout.Grid.Column
    Protected Column10 As Global.Obout.Grid.Column
    Protected Column8 As Global.Obout.Grid.Column
    Protected Column9 As Global.Obout.Grid.Column
    Protected Column1 As Global.Obout.Grid.Column
    Protected Column2 As Global.Obout.Grid.Column
    Protected Column3 As Global.Obout.Grid.Column
    Protected Column4 As Global.Obout.Grid.Column
    Protected Column5 As Global.Obout.Grid.Column
    Protected Column6 As Global.Obout.Grid.Column
    Protected Column7 As Global.Obout.Grid.Column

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
    '''dg_EmployeeSalary control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dg_EmployeeSalary As Global.Obout.Grid.Grid

    '''<summary>
    '''Hdn_SalaryStructureId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hdn_SalaryStructureId As Global.System.Web.UI.WebControls.HiddenField

    Protected WithEvents lnk_FileFormat As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents fleup_EmployeeSalaryStructure As Global.System.Web.UI.WebControls.FileUpload
    Protected WithEvents lnk_DisplayError As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents btn_OK As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lbl_Error As Global.System.Web.UI.WebControls.Label
    Protected WithEvents wnd_ImportSalaryStructure As Global.OboutInc.Window.Window
    Protected WithEvents lbl_DisplayError As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Flyout1 As Global.OboutInc.Flyout2.Flyout

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Profile property.
    '''</summary>
    '''<remarks>
    '''Auto-generated property.
    '''</remarks>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    '''<remarks>
    '''Auto-generated property.
    '''</remarks>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property
End Class
