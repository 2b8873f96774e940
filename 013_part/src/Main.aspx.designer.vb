Option Strict On
Option Explicit On


Partial Public Class Main

    '''<summary>
    '''Head1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    '''<summary>
    '''lblLogin control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblLogin As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''MenuSeparator1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator1 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem98 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem98 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''mainMenuSeparator1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents mainMenuSeparator1 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''Manage control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''mainMenuSeparator2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents mainMenuSeparator2 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''DeviceManagement control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DeviceManagement As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator27 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator27 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''Utilities control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Utilities As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator4 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''Reports control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Reports As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator8 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''PayRoll control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PayRoll As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator26 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator26 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''Canteen control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Canteen As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator5 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''Admin_SystemUser control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Admin_SystemUser As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator7 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''Admin_AuditLogs control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Admin_AuditLogs As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparatorDB2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparatorDB2 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItemDB2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItemDB2 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator6 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''Admin_ChangePassword control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Admin_ChangePassword As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator28 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator28 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''About control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents About As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator2 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''LogOff1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LogOff1 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator3 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''EasymenuMain control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents EasymenuMain As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''Manage_Companies control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_Companies As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_MasterSettings control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_MasterSettings As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem24 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem24 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem102 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem102 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_ShiftDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_ShiftDetails As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_ShiftCalenders control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_ShiftCalenders As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem87 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem87 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem81 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem81 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_LeaveTypes control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_LeaveTypes As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_EmployeeCategories control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_EmployeeCategories As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_PublicHolidays control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_PublicHolidays As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_Departments control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_Departments As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_DepartmentsShifts control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_DepartmentsShifts As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_Employees control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_Employees As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_EmployeesShifts control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_EmployeesShifts As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_EmployeesShiftSchedule control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_EmployeesShiftSchedule As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_EmployeesLeaveEntries control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_EmployeesLeaveEntries As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_EmployeeOutDoorEntries control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_EmployeeOutDoorEntries As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Manage_AttendenceLog control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_AttendenceLog As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem29 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem29 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem123 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem123 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''ManageWorkCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ManageWorkCode As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu2 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''Manage_WorkCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Manage_WorkCode As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem31 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem31 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem32 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem32 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem103 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem103 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem104 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem104 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu8 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem17 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem17 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem95 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem95 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem19 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem19 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem74 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem74 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem75 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem75 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem93 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem93 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem96 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem96 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem97 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem97 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem108 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem108 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem76 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem76 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem126 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem126 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu4 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem20 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem20 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem21 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem21 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem22 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem22 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem23 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem23 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem92 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem92 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem291 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem291 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem125 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem125 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem25 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem25 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem77 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem77 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem90 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem90 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem124 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem124 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu5 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem72 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem72 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem33 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem33 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem34 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem34 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem35 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem35 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem36 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem36 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem49 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem49 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem52 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem52 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu6 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''CanteenItems control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CanteenItems As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''CanteenTimings control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CanteenTimings As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''CanteenReports control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CanteenReports As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu15 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem112 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem112 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem114 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem114 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem115 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem115 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem116 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem116 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu16 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem48 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem48 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem50 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem50 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem51 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem51 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem53 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem53 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu7 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem27 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem27 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem1 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem2 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem3 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem14 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem4 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem5 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem54 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem54 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem30 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem30 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem6 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem7 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem8 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem9 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem73 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem73 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem86 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem86 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem15 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem38 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem38 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem39 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem39 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem78 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem78 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem94 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem94 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem12 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem99 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem99 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''SpecialReports control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents SpecialReports As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''ExportLogs control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ExportLogs As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''ExtraReports control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ExtraReports As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem120 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem120 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu3 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem10 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem11 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem13 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem79 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem79 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem119 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem119 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu12 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem16 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem40 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem40 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem18 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem18 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem85 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem85 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem83 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem83 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem84 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem84 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu10 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem88 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem88 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem89 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem89 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem100 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem100 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem101 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem101 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem105 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem105 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem106 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem106 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem107 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem107 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem109 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem109 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem26 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem26 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem113 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem113 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem117 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem117 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem118 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem118 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem122 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem122 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu11 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem41 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem41 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem42 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem42 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem43 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem43 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem44 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem44 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem45 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem45 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem46 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem46 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem47 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem47 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem37 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem37 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem91 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem91 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu13 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem121 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem121 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem28 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem28 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuAboutUs control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuAboutUs As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuExtendEvaluation control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuExtendEvaluation As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem110 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem110 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu1 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuItem80 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem80 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuItem111 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem111 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''Easymenu14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu14 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''MenuSeparator35 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator35 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem82 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem82 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator9 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem55 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem55 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator10 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem56 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem56 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator11 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem57 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem57 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator12 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem58 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem58 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator13 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem59 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem59 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator14 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem60 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem60 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator15 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem61 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem61 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator16 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem62 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem62 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator17 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator17 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem63 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem63 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator18 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator18 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem64 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem64 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator19 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator19 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem65 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem65 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator20 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator20 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem66 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem66 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator21 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator21 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem67 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem67 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator22 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator22 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem68 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem68 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator23 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator23 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem69 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem69 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator24 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator24 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem70 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem70 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator25 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator25 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItem71 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItem71 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparator30 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparator30 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''MenuItemDB1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuItemDB1 As Global.OboutInc.EasyMenu_Pro.MenuItem

    '''<summary>
    '''MenuSeparatorDB1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuSeparatorDB1 As Global.OboutInc.EasyMenu_Pro.MenuSeparator

    '''<summary>
    '''Easymenu9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Easymenu9 As Global.OboutInc.EasyMenu_Pro.EasyMenu

    '''<summary>
    '''lblSession control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblSession As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''mySessionTimeOutWindow control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents mySessionTimeOutWindow As Global.OboutInc.Window.Window

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
