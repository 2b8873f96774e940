Partial Public Class Manage_Employees
    Inherits System.Web.UI.Page

    '''<summary>
    '''Head1 control.
    '''</summary>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    '''<summary>
    '''MyHeader control.
    '''</summary>
    Protected WithEvents MyHeader As header

    '''<summary>
    '''drp_FilterCompany control.
    '''</summary>
    Protected WithEvents drp_FilterCompany As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_FilterDesignation control.
    '''</summary>
    Protected WithEvents drp_FilterDesignation As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_FilterStatus control.
    '''</summary>
    Protected WithEvents drp_FilterStatus As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_FilterEmployementType control.
    '''</summary>
    Protected WithEvents drp_FilterEmployementType As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''btnUpdate control.
    '''</summary>
    Protected WithEvents btnUpdate As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''hidSourceID control.
    '''</summary>
    Protected WithEvents hidSourceID As Global.System.Web.UI.WebControls.HiddenField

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
    '''Column4 control.
    '''</summary>
    Protected Column4 As Global.Obout.Grid.Column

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
    '''Column12 control.
    '''</summary>
    Protected Column12 As Global.Obout.Grid.Column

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
    '''Column16 control.
    '''</summary>
    Protected Column16 As Global.Obout.Grid.Column

    '''<summary>
    '''Column17 control.
    '''</summary>
    Protected Column17 As Global.Obout.Grid.Column

    '''<summary>
    '''Column18 control.
    '''</summary>
    Protected Column18 As Global.Obout.Grid.Column

    '''<summary>
    '''Column19 control.
    '''</summary>
    Protected Column19 As Global.Obout.Grid.Column

    '''<summary>
    '''Column20 control.
    '''</summary>
    Protected Column20 As Global.Obout.Grid.Column

    '''<summary>
    '''Column21 control.
    '''</summary>
    Protected Column21 As Global.Obout.Grid.Column

    '''<summary>
    '''Column22 control.
    '''</summary>
    Protected Column22 As Global.Obout.Grid.Column

    '''<summary>
    '''Column23 control.
    '''</summary>
    Protected Column23 As Global.Obout.Grid.Column

    '''<summary>
    '''Column24 control.
    '''</summary>
    Protected Column24 As Global.Obout.Grid.Column

    '''<summary>
    '''Column25 control.
    '''</summary>
    Protected Column25 As Global.Obout.Grid.Column

    '''<summary>
    '''Column26 control.
    '''</summary>
    Protected Column26 As Global.Obout.Grid.Column

    '''<summary>
    '''Column27 control.
    '''</summary>
    Protected Column27 As Global.Obout.Grid.Column

    '''<summary>
    '''Column28 control.
    '''</summary>
    Protected Column28 As Global.Obout.Grid.Column

    '''<summary>
    '''Column29 control.
    '''</summary>
    Protected Column29 As Global.Obout.Grid.Column

    '''<summary>
    '''Column30 control.
    '''</summary>
    Protected Column30 As Global.Obout.Grid.Column

    '''<summary>
    '''Column31 control.
    '''</summary>
    Protected Column31 As Global.Obout.Grid.Column

    '''<summary>
    '''Column32 control.
    '''</summary>
    Protected Column32 As Global.Obout.Grid.Column

    '''<summary>
    '''Column33 control.
    '''</summary>
    Protected Column33 As Global.Obout.Grid.Column

    '''<summary>
    '''Column34 control.
    '''</summary>
    Protected Column34 As Global.Obout.Grid.Column

    '''<summary>
    '''Column39 control.
    '''</summary>
    Protected Column39 As Global.Obout.Grid.Column

    '''<summary>
    '''Column35 control.
    '''</summary>
    Protected Column35 As Global.Obout.Grid.Column

    '''<summary>
    '''Column36 control.
    '''</summary>
    Protected Column36 As Global.Obout.Grid.Column

    '''<summary>
    '''Column37 control.
    '''</summary>
    Protected Column37 As Global.Obout.Grid.Column

    '''<summary>
    '''Column38 control.
    '''</summary>
    Protected Column38 As Global.Obout.Grid.Column

    '''<summary>
    '''Column40 control.
    '''</summary>
    Protected Column40 As Global.Obout.Grid.Column

    '''<summary>
    '''Column41 control.
    '''</summary>
    Protected Column41 As Global.Obout.Grid.Column

    '''<summary>
    '''Column42 control.
    '''</summary>
    Protected Column42 As Global.Obout.Grid.Column

    '''<summary>
    '''Column43 control.
    '''</summary>
    Protected Column43 As Global.Obout.Grid.Column

    '''<summary>
    '''Column44 control.
    '''</summary>
    Protected Column44 As Global.Obout.Grid.Column

    '''<summary>
    '''Column45 control.
    '''</summary>
    Protected Column45 As Global.Obout.Grid.Column

    '''<summary>
    '''Column46 control.
    '''</summary>
    Protected Column46 As Global.Obout.Grid.Column

    '''<summary>
    '''Column47 control.
    '''</summary>
    Protected Column47 As Global.Obout.Grid.Column

    '''<summary>
    '''Column48 control.
    '''</summary>
    Protected Column48 As Global.Obout.Grid.Column

    '''<summary>
    '''Column49 control.
    '''</summary>
    Protected Column49 As Global.Obout.Grid.Column

    '''<summary>
    '''Column50 control.
    '''</summary>
    Protected Column50 As Global.Obout.Grid.Column

    '''<summary>
    '''Column51 control.
    '''</summary>
    Protected Column51 As Global.Obout.Grid.Column

    '''<summary>
    '''Column52 control.
    '''</summary>
    Protected Column52 As Global.Obout.Grid.Column

    '''<summary>
    '''Column53 control.
    '''</summary>
    Protected Column53 As Global.Obout.Grid.Column

    '''<summary>
    '''Column54 control.
    '''</summary>
    Protected Column54 As Global.Obout.Grid.Column

    '''<summary>
    '''Column55 control.
    '''</summary>
    Protected Column55 As Global.Obout.Grid.Column

    '''<summary>
    '''Column56 control.
    '''</summary>
    Protected Column56 As Global.Obout.Grid.Column

    '''<summary>
    '''Column57 control.
    '''</summary>
    Protected Column57 As Global.Obout.Grid.Column

    '''<summary>
    '''tplEditBtn control.
    '''</summary>
    Protected WithEvents tplEditBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplEditMenuBtn control.
    '''</summary>
    Protected WithEvents tplEditMenuBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplAddBtn control.
    '''</summary>
    Protected WithEvents tplAddBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplBioDetailsBtn control.
    '''</summary>
    Protected WithEvents tplBioDetailsBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplShiftDetailsBtn control.
    '''</summary>
    Protected WithEvents tplShiftDetailsBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplLeaveSummaryBtn control.
    '''</summary>
    Protected WithEvents tplLeaveSummaryBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplLoginAndDepartmentAccessBtn control.
    '''</summary>
    Protected WithEvents tplLoginAndDepartmentAccessBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''TP_DOJFormat control.
    '''</summary>
    Protected WithEvents TP_DOJFormat As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''TP_DOCFormat control.
    '''</summary>
    Protected WithEvents TP_DOCFormat As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''TP_DORFormat control.
    '''</summary>
    Protected WithEvents TP_DORFormat As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''TP_DOBFormat control.
    '''</summary>
    Protected WithEvents TP_DOBFormat As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplPayDetailsBtn control.
    '''</summary>
    Protected WithEvents tplPayDetailsBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplOtherDetailsBtn control.
    '''</summary>
    Protected WithEvents tplOtherDetailsBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplEmployeePhoto control.
    '''</summary>
    Protected WithEvents tplEmployeePhoto As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''tplFPRegisterBtn control.
    '''</summary>
    Protected WithEvents tplFPRegisterBtn As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''TP_ExpiryStartDateFormat control.
    '''</summary>
    Protected WithEvents TP_ExpiryStartDateFormat As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''TP_ExpiryEndDateFormat control.
    '''</summary>
    Protected WithEvents TP_ExpiryEndDateFormat As Global.Obout.Grid.GridTemplate

    '''<summary>
    '''Dg_Employee control.
    '''</summary>
    Protected WithEvents Dg_Employee As Global.Obout.Grid.Grid

    '''<summary>
    '''menuItem1 control.
    '''</summary>
    Protected WithEvents menuItem1 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator1 control.
    '''</summary>
    Protected WithEvents menuSeparator1 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem4 control.
    '''</summary>
    Protected WithEvents menuItem4 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator2 control.
    '''</summary>
    Protected WithEvents menuSeparator2 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem5 control.
    '''</summary>
    Protected WithEvents menuItem5 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator3 control.
    '''</summary>
    Protected WithEvents menuSeparator3 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem6 control.
    '''</summary>
    Protected WithEvents menuItem6 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator4 control.
    '''</summary>
    Protected WithEvents menuSeparator4 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem7 control.
    '''</summary>
    Protected WithEvents menuItem7 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator5 control.
    '''</summary>
    Protected WithEvents menuSeparator5 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem2 control.
    '''</summary>
    Protected WithEvents menuItem2 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator6 control.
    '''</summary>
    Protected WithEvents menuSeparator6 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem3 control.
    '''</summary>
    Protected WithEvents menuItem3 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator7 control.
    '''</summary>
    Protected WithEvents menuSeparator7 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem8 control.
    '''</summary>
    Protected WithEvents menuItem8 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator8 control.
    '''</summary>
    Protected WithEvents menuSeparator8 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem9 control.
    '''</summary>
    Protected WithEvents menuItem9 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator9 control.
    '''</summary>
    Protected WithEvents menuSeparator9 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem10 control.
    '''</summary>
    Protected WithEvents menuItem10 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator10 control.
    '''</summary>
    Protected WithEvents menuSeparator10 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem11 control.
    '''</summary>
    Protected WithEvents menuItem11 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator11 control.
    '''</summary>
    Protected WithEvents menuSeparator11 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''menuItem12 control.
    '''</summary>
    Protected WithEvents menuItem12 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''menuSeparator12 control.
    '''</summary>
    Protected WithEvents menuSeparator12 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''EasyMenu1 control.
    '''</summary>
    Protected WithEvents EasyMenu1 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''txt_employeeName control.
    '''</summary>
    Protected WithEvents txt_employeeName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_Employeecode control.
    '''</summary>
    Protected WithEvents txt_Employeecode As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_DeviceCode control.
    '''</summary>
    Protected WithEvents txt_DeviceCode As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''drp_company control.
    '''</summary>
    Protected WithEvents drp_company As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_department control.
    '''</summary>
    Protected WithEvents drp_department As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_Designation control.
    '''</summary>
    Protected WithEvents drp_Designation As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''drp_SubDepartment control.
    '''</summary>
    Protected WithEvents drp_SubDepartment As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''drp_Division control.
    '''</summary>
    Protected WithEvents drp_Division As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''drp_Grade control.
    '''</summary>
    Protected WithEvents drp_Grade As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''drp_Team control.
    '''</summary>
    Protected WithEvents drp_Team As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''drp_Location control.
    '''</summary>
    Protected WithEvents drp_Location As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''drp_EmploymentType control.
    '''</summary>
    Protected WithEvents drp_EmploymentType As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''drp_category control.
    '''</summary>
    Protected WithEvents drp_category As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_HolidayGroup control.
    '''</summary>
    Protected WithEvents drp_HolidayGroup As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_ShiftGroup control.
    '''</summary>
    Protected WithEvents drp_ShiftGroup As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_ShiftRoster control.
    '''</summary>
    Protected WithEvents drp_ShiftRoster As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_DOJday control.
    '''</summary>
    Protected WithEvents drp_DOJday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DOJmonth control.
    '''</summary>
    Protected WithEvents drp_DOJmonth As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DOJYear control.
    '''</summary>
    Protected WithEvents drp_DOJYear As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DOCday control.
    '''</summary>
    Protected WithEvents drp_DOCday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DOCmonth control.
    '''</summary>
    Protected WithEvents drp_DOCmonth As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DOCYear control.
    '''</summary>
    Protected WithEvents drp_DOCYear As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_Status control.
    '''</summary>
    Protected WithEvents drp_Status As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DORday control.
    '''</summary>
    Protected WithEvents drp_DORday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DORmonth control.
    '''</summary>
    Protected WithEvents drp_DORmonth As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DORYear control.
    '''</summary>
    Protected WithEvents drp_DORYear As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''rbtn_Sex control.
    '''</summary>
    Protected WithEvents rbtn_Sex As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''txt_AadhaarNumber control.
    '''</summary>
    Protected WithEvents txt_AadhaarNumber As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_RFIDCardNumber control.
    '''</summary>
    Protected WithEvents txt_RFIDCardNumber As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''drp_Geofence control.
    '''</summary>
    Protected WithEvents drp_Geofence As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''chk_DeviceExpiryRule control.
    '''</summary>
    Protected WithEvents chk_DeviceExpiryRule As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''drp_VerificationType control.
    '''</summary>
    Protected WithEvents drp_VerificationType As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''drp_Startday control.
    '''</summary>
    Protected WithEvents drp_Startday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_Startmonth control.
    '''</summary>
    Protected WithEvents drp_Startmonth As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_StartYear control.
    '''</summary>
    Protected WithEvents drp_StartYear As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_Endday control.
    '''</summary>
    Protected WithEvents drp_Endday As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_EndMonth control.
    '''</summary>
    Protected WithEvents drp_EndMonth As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_EndYear control.
    '''</summary>
    Protected WithEvents drp_EndYear As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''lnk_EmpDepartmentAndLoginAccessDetails control.
    '''</summary>
    Protected WithEvents lnk_EmpDepartmentAndLoginAccessDetails As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''Hdn_EmployeeId control.
    '''</summary>
    Protected WithEvents Hdn_EmployeeId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hdn_EmployeeCode control.
    '''</summary>
    Protected WithEvents Hdn_EmployeeCode As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_WhichDetails control.
    '''</summary>
    Protected WithEvents hdn_WhichDetails As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_TypeOfSaveOperation control.
    '''</summary>
    Protected WithEvents hdn_TypeOfSaveOperation As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_EmployeePasword control.
    '''</summary>
    Protected WithEvents hdn_EmployeePasword As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Lbl_InvalidError control.
    '''</summary>
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Flyout_Details control.
    '''</summary>
    Protected WithEvents Flyout_Details As Global.OboutInc.Flyout2.Flyout

    '''<summary>
    '''lbl_EmpOtherName control.
    '''</summary>
    Protected WithEvents lbl_EmpOtherName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txt_fatherName control.
    '''</summary>
    Protected WithEvents txt_fatherName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_MotherName control.
    '''</summary>
    Protected WithEvents txt_MotherName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_ContactNo control.
    '''</summary>
    Protected WithEvents txt_ContactNo As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_BloodGroup control.
    '''</summary>
    Protected WithEvents txt_BloodGroup As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_EmailId control.
    '''</summary>
    Protected WithEvents txt_EmailId As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''drp_DOBDay control.
    '''</summary>
    Protected WithEvents drp_DOBDay As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DOBMonth control.
    '''</summary>
    Protected WithEvents drp_DOBMonth As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''drp_DOBYear control.
    '''</summary>
    Protected WithEvents drp_DOBYear As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''txt_placeofBirth control.
    '''</summary>
    Protected WithEvents txt_placeofBirth As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_nominee1 control.
    '''</summary>
    Protected WithEvents txt_nominee1 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_nominee2 control.
    '''</summary>
    Protected WithEvents txt_nominee2 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_ResidentailAddress control.
    '''</summary>
    Protected WithEvents txt_ResidentailAddress As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_PermanentAddress control.
    '''</summary>
    Protected WithEvents txt_PermanentAddress As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_MaritalStatus control.
    '''</summary>
    Protected WithEvents txt_MaritalStatus As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_Nationality control.
    '''</summary>
    Protected WithEvents txt_Nationality As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_OverallExperience control.
    '''</summary>
    Protected WithEvents txt_OverallExperience As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_Qualifications control.
    '''</summary>
    Protected WithEvents txt_Qualifications As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_ReferenceDetail control.
    '''</summary>
    Protected WithEvents txt_ReferenceDetail As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_EmergencyContact control.
    '''</summary>
    Protected WithEvents txt_EmergencyContact As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_Remarks control.
    '''</summary>
    Protected WithEvents txt_Remarks As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_PassportNumber control.
    '''</summary>
    Protected WithEvents txt_PassportNumber As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lbl_InvalidError1 control.
    '''</summary>
    Protected WithEvents lbl_InvalidError1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Flyout_OtherDetails control.
    '''</summary>
    Protected WithEvents Flyout_OtherDetails As Global.OboutInc.Flyout2.Flyout

    '''<summary>
    '''lbl_EmpName control.
    '''</summary>
    Protected WithEvents lbl_EmpName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lbl_EmpCode control.
    '''</summary>
    Protected WithEvents lbl_EmpCode As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''pcbx_FID_1 control.
    '''</summary>
    Protected WithEvents pcbx_FID_1 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''pcbx_FID_2 control.
    '''</summary>
    Protected WithEvents pcbx_FID_2 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''pcbx_FID_3 control.
    '''</summary>
    Protected WithEvents pcbx_FID_3 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''pcbx_FID_4 control.
    '''</summary>
    Protected WithEvents pcbx_FID_4 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''pcbx_FID_5 control.
    '''</summary>
    Protected WithEvents pcbx_FID_5 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''pcbx_FID_6 control.
    '''</summary>
    Protected WithEvents pcbx_FID_6 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''pcbx_FID_7 control.
    '''</summary>
    Protected WithEvents pcbx_FID_7 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''pcbx_FID_8 control.
    '''</summary>
    Protected WithEvents pcbx_FID_8 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''pcbx_FID_9 control.
    '''</summary>
    Protected WithEvents pcbx_FID_9 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''pcbx_FID_10 control.
    '''</summary>
    Protected WithEvents pcbx_FID_10 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txt_CardNo control.
    '''</summary>
    Protected WithEvents txt_CardNo As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''drp_Group control.
    '''</summary>
    Protected WithEvents drp_Group As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''btn_BioClear control.
    '''</summary>
    Protected WithEvents btn_BioClear As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btn_BioSave control.
    '''</summary>
    Protected WithEvents btn_BioSave As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Flyout_BioDetails control.
    '''</summary>
    Protected WithEvents Flyout_BioDetails As Global.OboutInc.Flyout2.Flyout

    '''<summary>
    '''lbl_UpdateDetailName control.
    '''</summary>
    Protected WithEvents lbl_UpdateDetailName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''drp_UpdateEmpDetails control.
    '''</summary>
    Protected WithEvents drp_UpdateEmpDetails As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''hdn_Departments control.
    '''</summary>
    Protected WithEvents hdn_Departments As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Categories control.
    '''</summary>
    Protected WithEvents hdn_Categories As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Grade control.
    '''</summary>
    Protected WithEvents hdn_Grade As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Team control.
    '''</summary>
    Protected WithEvents hdn_Team As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Companies control.
    '''</summary>
    Protected WithEvents hdn_Companies As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_ShiftGroup control.
    '''</summary>
    Protected WithEvents hdn_ShiftGroup As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Status control.
    '''</summary>
    Protected WithEvents hdn_Status As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Designation control.
    '''</summary>
    Protected WithEvents hdn_Designation As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_EmploymentType control.
    '''</summary>
    Protected WithEvents hdn_EmploymentType As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Locations control.
    '''</summary>
    Protected WithEvents hdn_Locations As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_DepartmentsIds control.
    '''</summary>
    Protected WithEvents hdn_DepartmentsIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_CategoriesIds control.
    '''</summary>
    Protected WithEvents hdn_CategoriesIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_HolidayGroupsIds control.
    '''</summary>
    Protected WithEvents hdn_HolidayGroupsIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_HolidayGroups control.
    '''</summary>
    Protected WithEvents hdn_HolidayGroups As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_CompaniesIds control.
    '''</summary>
    Protected WithEvents hdn_CompaniesIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_ShiftGroupIds control.
    '''</summary>
    Protected WithEvents hdn_ShiftGroupIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_StatusIds control.
    '''</summary>
    Protected WithEvents hdn_StatusIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_DesignationIds control.
    '''</summary>
    Protected WithEvents hdn_DesignationIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_EmploymentTypeIds control.
    '''</summary>
    Protected WithEvents hdn_EmploymentTypeIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_LocationsIds control.
    '''</summary>
    Protected WithEvents hdn_LocationsIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hdn_Action control.
    '''</summary>
    Protected WithEvents Hdn_Action As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hdn_ActionValue control.
    '''</summary>
    Protected WithEvents Hdn_ActionValue As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_GeofencesIds control.
    '''</summary>
    Protected WithEvents hdn_GeofencesIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Geofences control.
    '''</summary>
    Protected WithEvents hdn_Geofences As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_SubDepartments control.
    '''</summary>
    Protected WithEvents hdn_SubDepartments As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_SubDepartmentIds control.
    '''</summary>
    Protected WithEvents hdn_SubDepartmentIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_Divisions control.
    '''</summary>
    Protected WithEvents hdn_Divisions As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdn_DivisionIds control.
    '''</summary>
    Protected WithEvents hdn_DivisionIds As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''lbl_UpdateEmpDetailsError control.
    '''</summary>
    Protected WithEvents lbl_UpdateEmpDetailsError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''btn_UpdateSave1 control.
    '''</summary>
    Protected WithEvents btn_UpdateSave1 As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Wnd_UpdateWhcichEmpDetails control.
    '''</summary>
    Protected WithEvents Wnd_UpdateWhcichEmpDetails As Global.OboutInc.Window.Window

    '''<summary>
    '''lbl_UpdateEmpDetailName control.
    '''</summary>
    Protected WithEvents lbl_UpdateEmpDetailName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cmb_UpdateDetailValue control.
    '''</summary>
    Protected WithEvents cmb_UpdateDetailValue As Global.OboutInc.Combobox.Combobox

    '''<summary>
    '''lbl_UpdateDetails control.
    '''</summary>
    Protected WithEvents lbl_UpdateDetails As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''btn_UpdateSaveCombo control.
    '''</summary>
    Protected WithEvents btn_UpdateSaveCombo As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Wnd_UpdateDetails control.
    '''</summary>
    Protected WithEvents Wnd_UpdateDetails As Global.OboutInc.Window.Window

    '''<summary>
    '''lbl_DeleteEmployees control.
    '''</summary>
    Protected WithEvents lbl_DeleteEmployees As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''btn_DeleteEmployees control.
    '''</summary>
    Protected WithEvents btn_DeleteEmployees As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Wnd_DeleteEmployees control.
    '''</summary>
    Protected WithEvents Wnd_DeleteEmployees As Global.OboutInc.Window.Window

    '''<summary>
    '''lbl_EmpDetails control.
    '''</summary>
    Protected WithEvents lbl_EmpDetails As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txt_LoginName control.
    '''</summary>
    Protected WithEvents txt_LoginName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txt_Password control.
    '''</summary>
    Protected WithEvents txt_Password As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''chk_ReceiveNotification control.
    '''</summary>
    Protected WithEvents chk_ReceiveNotification As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''lst_AvailableField control.
    '''</summary>
    Protected WithEvents lst_AvailableField As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''btn_next control.
    '''</summary>
    Protected WithEvents btn_next As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btn_NextAll control.
    '''</summary>
    Protected WithEvents btn_NextAll As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btn_Previous control.
    '''</summary>
    Protected WithEvents btn_Previous As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btn_PreviousAll control.
    '''</summary>
    Protected WithEvents btn_PreviousAll As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''lst_exportToCsv control.
    '''</summary>
    Protected WithEvents lst_exportToCsv As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''btn_OK control.
    '''</summary>
    Protected WithEvents btn_OK As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''lbl_LoginAndAccessError control.
    '''</summary>
    Protected WithEvents lbl_LoginAndAccessError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Hdn_ExportName control.
    '''</summary>
    Protected WithEvents Hdn_ExportName As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hdn_SourceExportName control.
    '''</summary>
    Protected WithEvents Hdn_SourceExportName As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hdn_ExportValueName control.
    '''</summary>
    Protected WithEvents Hdn_ExportValueName As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Hdn_SourceExportValueName control.
    '''</summary>
    Protected WithEvents Hdn_SourceExportValueName As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''wnd_LoginAndDepartmentAccesDeatils control.
    '''</summary>
    Protected WithEvents wnd_LoginAndDepartmentAccesDeatils As Global.OboutInc.Window.Window

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
