Option Strict On
Option Explicit On


Partial Public Class Manage_DeviceList
    Inherits System.Web.UI.Page

    '''<summary>
    '''menuItem3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem3 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuSeparator4 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''btn_ResetOpStamp control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_ResetOpStamp As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''menuItem5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem5 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuSeparator5 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''A1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents A1 As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''menuItem6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem6 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuSeparator6 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem7 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuSeparator7 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''btn_RestartDevice control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_RestartDevice As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''menuItem8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem8 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuSeparator8 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem9 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuSeparator9 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem10 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuSeparator1 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem1 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuSeparator10 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents menuItem2 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''EasyMenu1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents EasyMenu1 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''txt_DeviceFName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_DeviceFName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_DeviceShortName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_DeviceShortName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''trDeviceName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents trDeviceName As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''txt_SerialNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_SerialNo As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''drp_ConnectionType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_ConnectionType As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''trSerialNumber control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents trSerialNumber As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''txt_IpAddress control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_IpAddress As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''drp_Location control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_Location As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''trIPAddress control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents trIPAddress As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''txt_TimeZone control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_TimeZone As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_TimeOut control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_TimeOut As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''trTimeZone control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents trTimeZone As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''drp_DeviceDiretion control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_DeviceDiretion As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_FaceDeviceType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_FaceDeviceType As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''trDeviceDirection control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents trDeviceDirection As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''rbtn_DeviceType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rbtn_DeviceType As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''trDeviceType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents trDeviceType As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''txtCenterId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtCenterId As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''trCenterId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents trCenterId As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''txtUserName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtUserName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtPassword control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtPassword As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''trCenterName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents trCenterName As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''drp_MobileTimeZone control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents drp_MobileTimeZone As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''txt_MobileTimeZone control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_MobileTimeZone As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''trMobileTimeZone control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents trMobileTimeZone As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''Lbl_InvalidError control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Hdn_DeviceId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hdn_DeviceId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hdn_SerialNumber control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hdn_SerialNumber As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hdn_DeviceName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hdn_DeviceName As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Flyout1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Flyout1 As Global.OboutInc.Flyout2.Flyout

    '''<summary>
    '''chkSelected1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkSelected1 As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''chkAll1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkAll1 As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''lbl_ChangeName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_ChangeName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txt_ChangeIpAddress control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_ChangeIpAddress As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''hdn_DeviceComm control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdn_DeviceComm As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''btn_SaveChange control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_SaveChange As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''lbl_Error control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Error As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Wnd_ChangeDeviceDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Wnd_ChangeDeviceDetails As Global.OboutInc.Window.Window

    '''<summary>
    '''chkSelected control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkSelected As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''chkAll control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkAll As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''btnOk control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnOk As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Label3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''WndClearLogs control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents WndClearLogs As Global.OboutInc.Window.Window

    '''<summary>
    '''CheckBox1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CheckBox1 As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''txtDeviceCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtDeviceCode As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtFingerId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFingerId As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''chkOverwrite control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkOverwrite As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''btnEnrollOk control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnEnrollOk As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Label2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''WndEnrollUser control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents WndEnrollUser As Global.OboutInc.Window.Window

    '''<summary>
    '''CheckBox2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CheckBox2 As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''txtEnrollFaceDeviceCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtEnrollFaceDeviceCode As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''chkEnrollFaceOverwrite control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkEnrollFaceOverwrite As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''btnEnrollUserFaceOK control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnEnrollUserFaceOK As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Label4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''WndEnrollUserFace control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents WndEnrollUserFace As Global.OboutInc.Window.Window

    '''<summary>
    '''chkSelected2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkSelected2 As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''chkAll2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkAll2 As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''Label5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txt_Date control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    ''' To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_Date As Global.System.Web.UI.WebControls.TextBox

End Class
