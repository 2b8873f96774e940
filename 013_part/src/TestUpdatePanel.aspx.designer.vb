Option Strict On
Option Explicit On

Partial Public Class TestUpdatePanel
    Protected WithEvents ScriptManager1 As System.Web.UI.ScriptManager
    Protected WithEvents Timer1 As System.Web.UI.Timer
    Protected WithEvents Button1 As System.Web.UI.WebControls.Button
    Protected WithEvents lable1 As System.Web.UI.WebControls.Label
    Protected WithEvents UpdatePanel1 As System.Web.UI.UpdatePanel
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm
End Class
