Partial Public Class Manage_EmployeeAttendanceLogs

    '''<summary>
    '''Head1 control.
    '''</summary>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    '''<summary>
    '''lbl_EmpBirthMessage control.
    '''</summary>
    Protected WithEvents lbl_EmpBirthMessage As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''drp_FromddDate control.
    '''</summary>
    Protected WithEvents drp_FromddDate As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_FromMMDate control.
    '''</summary>
    Protected WithEvents drp_FromMMDate As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_FromYYYYDate control.
    '''</summary>
    Protected WithEvents drp_FromYYYYDate As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_ToddDate control.
    '''</summary>
    Protected WithEvents drp_ToddDate As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_ToMMDate control.
    '''</summary>
    Protected WithEvents drp_ToMMDate As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_ToYYYYDate control.
    '''</summary>
    Protected WithEvents drp_ToYYYYDate As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Column0 control.
    '''</summary>
    Protected Column0 As Global.Obout.Grid.Column

    '''<summary>
    '''Column1 control.
    '''</summary>
    Protected Column1 As Global.Obout.Grid.Column

    '''<summary>
    '''Column2 control.
    '''</summary>
    Protected Column2 As Global.Obout.Grid.Column

    '''<summary>
    '''Column3 control.
    '''</summary>
    Protected Column3 As Global.Obout.Grid.Column

    '''<summary>
    '''Column5 control.
    '''</summary>
    Protected Column5 As Global.Obout.Grid.Column

    '''<summary>
    '''Column6 control.
    '''</summary>
    Protected Column6 As Global.Obout.Grid.Column

    '''<summary>
    '''Column7 control.
    '''</summary>
    Protected Column7 As Global.Obout.Grid.Column

    '''<summary>
    '''Column8 control.
    '''</summary>
    Protected Column8 As Global.Obout.Grid.Column

    '''<summary>
    '''Column9 control.
    '''</summary>
    Protected Column9 As Global.Obout.Grid.Column

    '''<summary>
    '''Column10 control.
    '''</summary>
    Protected Column10 As Global.Obout.Grid.Column

    '''<summary>
    '''Column11 control.
    '''</summary>
    Protected Column11 As Global.Obout.Grid.Column

    '''<summary>
    '''Column13 control.
    '''</summary>
    Protected Column13 As Global.Obout.Grid.Column

    '''<summary>
    '''Column14 control.
    '''</summary>
    Protected Column14 As Global.Obout.Grid.Column

    '''<summary>
    '''Column15 control.
    '''</summary>
    Protected Column15 As Global.Obout.Grid.Column

    '''<summary>
    '''Column4 control.
    '''</summary>
    Protected Column4 As Global.Obout.Grid.Column

    '''<summary>
    '''tplEditBtn control.
    '''</summary>
    Protected WithEvents tplEditBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''dg_EmployeeAttendeanceLogs control.
    '''</summary>
    Protected WithEvents dg_EmployeeAttendeanceLogs As Global.Obout.Grid.Grid

    '''<summary>
    '''txt_OverTime control.
    '''</summary>
    Protected WithEvents txt_OverTime As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''chk_PreservedOverTime control.
    '''</summary>
    Protected WithEvents chk_PreservedOverTime As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''Lbl_InvalidError control.
    '''</summary>
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''hdn_AttendanceLogId control.
    '''</summary>
    Protected WithEvents hdn_AttendanceLogId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Flyout1 control.
    '''</summary>
    Protected WithEvents Flyout1 As Global.OboutInc.Flyout2.Flyout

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
