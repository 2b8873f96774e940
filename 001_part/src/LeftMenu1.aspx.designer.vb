Option Strict On
Option Explicit On

Partial Public Class LeftMenu1

    '''<summary>
    '''MenuParent control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuParent As Global.OboutInc.SlideMenu.Parent

    '''<summary>
    '''MenuChildA control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuChildA As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''MenuChildB control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuChildB As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''MenuChildC control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuChildC As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''MenuChildD control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuChildD As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''MenuChildE control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuChildE As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''Child5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Child5 As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''Child1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Child1 As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''Child7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Child7 As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''Child2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Child2 As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''Child3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Child3 As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''Child4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Child4 As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''Child6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Child6 As Global.OboutInc.SlideMenu.Child

    '''<summary>
    '''outlook control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents outlook As Global.OboutInc.SlideMenu.SlideMenu

    '''<summary>
    '''frm_LeftMenu control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents frm_LeftMenu As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
