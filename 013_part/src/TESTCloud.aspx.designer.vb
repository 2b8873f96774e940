Option Strict On
Option Explicit On

Partial Public Class TESTCloud

    '''<summary>
    '''drp_ProductType control.
    '''</summary>
    Protected WithEvents drp_ProductType As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txt_CompanyName control.
    '''</summary>
    Protected WithEvents txt_CompanyName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_Name control.
    '''</summary>
    Protected WithEvents txt_Name As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_MobileNumber control.
    '''</summary>
    Protected WithEvents txt_MobileNumber As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_EmailId control.
    '''</summary>
    Protected WithEvents txt_EmailId As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_Location control.
    '''</summary>
    Protected WithEvents txt_Location As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_NumberOfDevice control.
    '''</summary>
    Protected WithEvents txt_NumberOfDevice As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_NumberOfUsers control.
    '''</summary>
    Protected WithEvents txt_NumberOfUsers As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''drp_Type control.
    '''</summary>
    Protected WithEvents drp_Type As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Button1 control.
    '''</summary>
    Protected WithEvents Button1 As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''lbl_Captcha control.
    '''</summary>
    Protected WithEvents lbl_Captcha As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Profile property.
    '''</summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property
End Class
