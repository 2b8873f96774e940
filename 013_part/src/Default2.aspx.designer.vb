Option Strict On
Option Explicit On

Partial Public Class Default2
    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents ScriptManager1 As System.Web.UI.ScriptManager
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents UpdatePanel1 As System.Web.UI.UpdatePanel
    Protected WithEvents Button2 As System.Web.UI.WebControls.Button
    Protected WithEvents HiddenField1 As System.Web.UI.WebControls.HiddenField
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm
End Class
