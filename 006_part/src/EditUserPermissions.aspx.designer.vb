Partial Public Class Manage_EditUserPermissions

    Protected WithEvents txt_EditLogin As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents txt_EditPassword As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents txt_EditRoleName As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents txt_Email As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents lst_EditCompanies As Global.System.Web.UI.HtmlControls.HtmlSelect

    Protected WithEvents EditTreeview As Global.System.Web.UI.WebControls.Literal

    Protected WithEvents div_Edittree As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    Protected WithEvents lst_EditPermissions As Global.System.Web.UI.HtmlControls.HtmlSelect

    Protected WithEvents lnk_EditCompaniesSelectAll As Global.System.Web.UI.WebControls.HyperLink

    Protected WithEvents lnk_EditCompaniesDeSelectAll As Global.System.Web.UI.WebControls.HyperLink

    Protected WithEvents lnk_EditPermissionsSelectAll As Global.System.Web.UI.WebControls.HyperLink

    Protected WithEvents lnk_EditPermissionsDeSelectAll As Global.System.Web.UI.WebControls.HyperLink

    Protected WithEvents chkEditAccessInvisible As Global.System.Web.UI.WebControls.CheckBox

    Protected WithEvents chkEditIsAdmin As Global.System.Web.UI.WebControls.CheckBox

    Protected WithEvents chkIsWebAPI As Global.System.Web.UI.WebControls.CheckBox

    Protected WithEvents btnSave As Global.System.Web.UI.WebControls.Button

    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    Protected WithEvents Hdn_EditUserId As Global.System.Web.UI.WebControls.HiddenField

    Protected WithEvents Hdn_EditLoginUserId As Global.System.Web.UI.WebControls.HiddenField

    Protected WithEvents Hdn_EditPermissionsId As Global.System.Web.UI.WebControls.HiddenField

    Protected WithEvents Hdn_EditCompaniesId As Global.System.Web.UI.WebControls.HiddenField

    Protected WithEvents Hdn_EditLoginPassword As Global.System.Web.UI.WebControls.HiddenField

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

End Class
