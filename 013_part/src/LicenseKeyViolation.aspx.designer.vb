Option Strict On
Option Explicit On

Partial Public Class LicenseKeyViolation
    Protected WithEvents lblPermission As System.Web.UI.WebControls.Label
    Protected WithEvents UserPermissionsWindow As OboutInc.Window.Window
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm
End Class
