Option Strict On
Option Explicit On

Partial Public Class EmployeeLogin
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_LoginName As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents Txt_Password As System.Web.UI.WebControls.TextBox
    Protected WithEvents CaptchaControl1 As WebControlCaptcha.CaptchaControl
    Protected WithEvents ValidationSummary1 As System.Web.UI.WebControls.ValidationSummary
    Protected WithEvents lbl_InValidError As System.Web.UI.WebControls.Label
    Protected WithEvents Btn_Ok As System.Web.UI.WebControls.Button
    Protected WithEvents StaffloginDialog As OboutInc.Window.Dialog
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm
End Class
