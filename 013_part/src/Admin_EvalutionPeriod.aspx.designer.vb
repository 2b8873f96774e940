Option Strict On
Option Explicit On

Partial Public Class Admin_EvalutionPeriod

    '''<summary>
    '''lbl_Evalution control.
    '''</summary>
    Protected WithEvents lbl_Evalution As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''btn_EvalutionOk control.
    '''</summary>
    Protected WithEvents btn_EvalutionOk As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Label3 control.
    '''</summary>
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''wnd_EvalutionPeriodMessageWindow control.
    '''</summary>
    Protected WithEvents wnd_EvalutionPeriodMessageWindow As Global.OboutInc.Window.Dialog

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
