<%@ Page Language="C#" AutoEventWireup="false" Inherits="Main, 013_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance</title>
    <link rel="stylesheet" href="styles/Site.css" />
    <link rel="stylesheet" href="styles/Main.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="Header1" runat="server" />
        <div class="mainbar">
            <span class="login">Signed in as <asp:Label ID="lblLogin" runat="server" /></span>
            <obout:EasyMenu ID="EasymenuMain" runat="server">
                <obout:MenuSeparator ID="MenuSeparator1" runat="server" />
                <obout:MenuItem ID="MenuItem98" runat="server">Home</obout:MenuItem>
                <obout:MenuSeparator ID="mainMenuSeparator1" runat="server" />
                <obout:MenuItem ID="Manage" runat="server">Manage</obout:MenuItem>
                <obout:MenuSeparator ID="mainMenuSeparator2" runat="server" />
                <obout:MenuItem ID="DeviceManagement" runat="server">Device Management</obout:MenuItem>
                <obout:MenuSeparator ID="MenuSeparator27" runat="server" />
                <obout:MenuItem ID="Utilities" runat="server">Utilities</obout:MenuItem>
                <obout:MenuSeparator ID="MenuSeparator4" runat="server" />
                <obout:MenuItem ID="Reports" runat="server">Reports</obout:MenuItem>
                <obout:MenuSeparator ID="MenuSeparator8" runat="server" />
                <obout:MenuItem ID="PayRoll" runat="server">Payroll</obout:MenuItem>
                <obout:MenuSeparator ID="MenuSeparator26" runat="server" />
                <obout:MenuItem ID="Canteen" runat="server">Canteen</obout:MenuItem>
                <obout:MenuSeparator ID="MenuSeparator5" runat="server" />
                <obout:MenuItem ID="Admin_SystemUser" runat="server" Url="Admin/Users2.aspx" Target="main">System Users</obout:MenuItem>
                <obout:MenuSeparator ID="MenuSeparator7" runat="server" />
                <obout:MenuItem ID="Admin_AuditLogs" runat="server" Url="Manage/AuditLogs.aspx" Target="main">Audit Logs</obout:MenuItem>
                <obout:MenuSeparator ID="MenuSeparatorDB2" runat="server" />
                <obout:MenuItem ID="MenuItemDB2" runat="server" Url="DatabaseSettings.aspx" Target="main">Database Settings</obout:MenuItem>
                <obout:MenuSeparator ID="MenuSeparator6" runat="server" />
                <obout:MenuItem ID="Admin_ChangePassword" runat="server" Url="Admin/ChangePassword.aspx" Target="main">Change Password</obout:MenuItem>
                <obout:MenuSeparator ID="MenuSeparator28" runat="server" />
                <obout:MenuItem ID="About" runat="server" Url="AboutUs.aspx" Target="main">About</obout:MenuItem>
                <obout:MenuSeparator ID="MenuSeparator2" runat="server" />
                <obout:MenuItem ID="LogOff1" runat="server" Url="LogOut.aspx" Target="_top">Log Off</obout:MenuItem>
                <obout:MenuSeparator ID="MenuSeparator3" runat="server" />
            </obout:EasyMenu>
        </div>
        <obout:EasyMenu ID="Easymenu2" runat="server" AttachTo="Manage">
            <obout:MenuItem ID="Manage_Companies" runat="server" Url="Manage/Companies.aspx" Target="main">Companies</obout:MenuItem>
            <obout:MenuItem ID="Manage_MasterSettings" runat="server" Url="Manage/MasterSettings.aspx" Target="main">Master Settings</obout:MenuItem>
            <obout:MenuItem ID="MenuItem24" runat="server" Url="Manage/MaliSettings.aspx" Target="main">Mail Settings</obout:MenuItem>
            <obout:MenuItem ID="MenuItem102" runat="server" Url="Manage/SMSSettings.aspx" Target="main">SMS Settings</obout:MenuItem>
            <obout:MenuItem ID="Manage_ShiftDetails" runat="server" Url="Manage/ShiftDetails.aspx" Target="main">Shifts</obout:MenuItem>
            <obout:MenuItem ID="Manage_ShiftCalenders" runat="server" Url="Admin/ShiftCalenders.aspx" Target="main">Shift Calendars</obout:MenuItem>
            <obout:MenuItem ID="MenuItem87" runat="server" Url="Manage/ShiftGroups.aspx" Target="main">Shift Groups</obout:MenuItem>
            <obout:MenuItem ID="MenuItem81" runat="server" Url="Admin/ShiftRoster.aspx" Target="main">Shift Roster</obout:MenuItem>
            <obout:MenuItem ID="Manage_LeaveTypes" runat="server" Url="Manage/LeaveTypes.aspx" Target="main">Leave Types</obout:MenuItem>
            <obout:MenuItem ID="Manage_EmployeeCategories" runat="server" Url="Manage/EmployeeCategories.aspx" Target="main">Employee Categories</obout:MenuItem>
            <obout:MenuItem ID="Manage_PublicHolidays" runat="server" Url="Manage/PublicHolidays.aspx" Target="main">Holidays</obout:MenuItem>
            <obout:MenuItem ID="Manage_Departments" runat="server" Url="Manage/Departments.aspx" Target="main">Departments</obout:MenuItem>
            <obout:MenuItem ID="Manage_DepartmentsShifts" runat="server" Url="Manage/DepartmentsShifts.aspx" Target="main">Department Shifts</obout:MenuItem>
            <obout:MenuItem ID="Manage_Employees" runat="server" Url="Manage/Employees.aspx" Target="main">Employees</obout:MenuItem>
            <obout:MenuItem ID="Manage_EmployeesShifts" runat="server" Url="Manage/EmployeesShifts.aspx" Target="main">Employee Shifts</obout:MenuItem>
            <obout:MenuItem ID="Manage_EmployeesShiftSchedule" runat="server" Url="Manage/EmployeeShiftSchedule.aspx" Target="main">Employee Shift Schedule</obout:MenuItem>
            <obout:MenuItem ID="Manage_EmployeesLeaveEntries" runat="server" Url="Manage/EmployeesLeaveEntries.aspx" Target="main">Leave Entries</obout:MenuItem>
            <obout:MenuItem ID="Manage_EmployeeOutDoorEntries" runat="server" Url="Manage/EmployeeOutDoorEntries.aspx" Target="main">OutDoor Entries</obout:MenuItem>
            <obout:MenuItem ID="Manage_AttendenceLog" runat="server" Url="Manage/AttendenceLog.aspx" Target="main">Attendance Log</obout:MenuItem>
            <obout:MenuItem ID="MenuItem29" runat="server">Entries and Logs</obout:MenuItem>
            <obout:MenuItem ID="MenuItem123" runat="server" Url="Manage/Geofences.aspx" Target="main">Geofences</obout:MenuItem>
            <obout:MenuItem ID="ManageWorkCode" runat="server">Work Code</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu8" runat="server" AttachTo="ManageWorkCode">
            <obout:MenuItem ID="Manage_WorkCode" runat="server" Url="Manage/WorkCode.aspx" Target="main">Work Codes</obout:MenuItem>
            <obout:MenuItem ID="MenuItem31" runat="server" Url="Reports/SpecialReports.aspx?Id=6" Target="main">WorkCode Wise Daily Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem32" runat="server" Url="Reports/SpecialReports.aspx?Id=7" Target="main">WorkCode Wise Summary Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem103" runat="server" Url="Reports/SpecialReports.aspx?Id=11" Target="main">Work Code Report (Daily)</obout:MenuItem>
            <obout:MenuItem ID="MenuItem104" runat="server" Url="Reports/SpecialReports.aspx?Id=12" Target="main">Work Code Report (Consolidated)</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu4" runat="server" AttachTo="DeviceManagement">
            <obout:MenuItem ID="MenuItem17" runat="server" Url="Manage/Devices.aspx" Target="main">Devices</obout:MenuItem>
            <obout:MenuItem ID="MenuItem95" runat="server" Url="Manage/MasterSlaveDeviceList.aspx" Target="main">Master and Slave Devices</obout:MenuItem>
            <obout:MenuItem ID="MenuItem19" runat="server" Url="Manage/DeviceCommands.aspx" Target="main">Device Commands</obout:MenuItem>
            <obout:MenuItem ID="MenuItem74" runat="server" Url="Manage/DeviceLogList.aspx" Target="main">Device Logs</obout:MenuItem>
            <obout:MenuItem ID="MenuItem75" runat="server" Url="Manage/DeviceLogList1.aspx" Target="main">Device Logs (Paged)</obout:MenuItem>
            <obout:MenuItem ID="MenuItem93" runat="server" Url="Manage/DeviceOperationLogs.aspx" Target="main">Device Operation Logs</obout:MenuItem>
            <obout:MenuItem ID="MenuItem96" runat="server" Url="Manage/BlacklistedLogList.aspx" Target="main">Blacklisted Logs</obout:MenuItem>
            <obout:MenuItem ID="MenuItem97" runat="server" Url="Manage/DeviceGreetings.aspx" Target="main">Device Greetings</obout:MenuItem>
            <obout:MenuItem ID="MenuItem108" runat="server" Url="Manage/UploadUsersToMultipleDevice.aspx" Target="main">Upload Users to Multiple Devices</obout:MenuItem>
            <obout:MenuItem ID="MenuItem76" runat="server" Url="Manage/DeleteUsersFromMultipleDevice.aspx" Target="main">Delete Users from Multiple Devices</obout:MenuItem>
            <obout:MenuItem ID="MenuItem126" runat="server" Url="Covid19Dashboard.aspx" Target="main">Covid-19 Dashboard</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu5" runat="server" AttachTo="MenuItem29">
            <obout:MenuItem ID="MenuItem20" runat="server" Url="Manage/AssignEmployeeShift.aspx" Target="main">Assign Employee Shift</obout:MenuItem>
            <obout:MenuItem ID="MenuItem21" runat="server" Url="Manage/AssignEmployeesLeaveEntries.aspx" Target="main">Assign Leave Entries</obout:MenuItem>
            <obout:MenuItem ID="MenuItem22" runat="server" Url="Manage/AssignEmployeeOutDoor.aspx" Target="main">Assign OutDoor Entries</obout:MenuItem>
            <obout:MenuItem ID="MenuItem23" runat="server" Url="Manage/AssignEmployeeDeviceLogs.aspx" Target="main">Assign Manual Punches</obout:MenuItem>
            <obout:MenuItem ID="MenuItem92" runat="server" Url="Manage/EmployeeDeviceLogs.aspx" Target="main">Employee Punch Logs</obout:MenuItem>
            <obout:MenuItem ID="MenuItem291" runat="server" Url="Manage/EmployeeManualEntryLogs.aspx" Target="main">Manual Entry Logs</obout:MenuItem>
            <obout:MenuItem ID="MenuItem125" runat="server" Url="Manage/EmployeeOTRegister.aspx" Target="main">OT Register</obout:MenuItem>
            <obout:MenuItem ID="MenuItem25" runat="server" Url="Manage/EmployeesLeaveSummary.aspx" Target="main">Leave Summary</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu6" runat="server" AttachTo="PayRoll">
            <obout:MenuItem ID="MenuItem72" runat="server" Url="PayRoll/EmployeesPayDetails.aspx" Target="main">Employee Pay Details</obout:MenuItem>
            <obout:MenuItem ID="MenuItem33" runat="server" Url="PayRoll/PayRollFormulaSettings.aspx" Target="main">Payroll Formula Settings</obout:MenuItem>
            <obout:MenuItem ID="MenuItem34" runat="server" Url="PayRoll/EmployeePayslip.aspx" Target="main">Employee Pay Slips</obout:MenuItem>
            <obout:MenuItem ID="MenuItem35" runat="server" Url="PayRoll/Loan.aspx" Target="main">Loans</obout:MenuItem>
            <obout:MenuItem ID="MenuItem36" runat="server" Url="PayRoll/Reimbrusment.aspx" Target="main">Reimbursements</obout:MenuItem>
            <obout:MenuItem ID="MenuItem49" runat="server" Url="Reports/GeneratePaySlip.aspx" Target="main">Generate Pay Slip</obout:MenuItem>
            <obout:MenuItem ID="MenuItem52" runat="server">Payroll Reports</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu15" runat="server" AttachTo="Canteen">
            <obout:MenuItem ID="CanteenItems" runat="server" Url="Manage/CanteenItems.aspx" Target="main">Canteen Items</obout:MenuItem>
            <obout:MenuItem ID="CanteenTimings" runat="server" Url="Manage/CanteenTimings.aspx" Target="main">Canteen Timings</obout:MenuItem>
            <obout:MenuItem ID="CanteenReports" runat="server">Canteen Reports</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu16" runat="server" AttachTo="CanteenReports">
            <obout:MenuItem ID="MenuItem112" runat="server" Url="Reports/LeaveEntryReport.aspx?Id=15" Target="main">Daily Canteen Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem114" runat="server" Url="Reports/LeaveEntryReport.aspx?Id=16" Target="main">Daily Summary Canteen Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem115" runat="server" Url="Reports/LeaveEntryReport.aspx?Id=17" Target="main">Work Code Report (Daily)</obout:MenuItem>
            <obout:MenuItem ID="MenuItem116" runat="server" Url="Reports/LeaveEntryReport.aspx?Id=18" Target="main">Work Code Report (Consolidated)</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu7" runat="server" AttachTo="MenuItem52">
            <obout:MenuItem ID="MenuItem48" runat="server" Url="Reports/LoanOrReimbrusment.aspx?Id=1" Target="main">Loan Details Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem50" runat="server" Url="Reports/LoanOrReimbrusment.aspx?Id=2" Target="main">Reimbursement Details Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem51" runat="server" Url="Reports/LoanOrReimbrusment.aspx?Id=3" Target="main">Payroll Yearly Summary Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem53" runat="server" Url="Reports/SummaryReport.aspx?Id=14" Target="main">Loan Report</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu3" runat="server" AttachTo="Reports">
            <obout:MenuItem ID="MenuItem27" runat="server" Url="Reports/DailyAttendanceReport.aspx" Target="main">Daily Attendance Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem1" runat="server" Url="Reports/DailyAttendanceReport.aspx?Id=1" Target="main">Employee Wise Daily Attendance Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem2" runat="server" Url="Reports/DailyExitReport.aspx" Target="main">Daily Exit Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem3" runat="server" Url="Reports/DailyExitReport.aspx?Id=1" Target="main">Employee Wise Daily Exit Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem14" runat="server" Url="Reports/DailySnapshotReport.aspx" Target="main">Daily Snapshot Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem4" runat="server" Url="Reports/DailySnapshotReport.aspx?Id=1" Target="main">Employee Wise Daily Snapshot Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem5" runat="server" Url="Reports/MonthlyAttendanceReport.aspx" Target="main">Monthly Status Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem54" runat="server" Url="Reports/MonthlyAttendanceReport.aspx?ReportName=LateEarly%20Muster%20Detail" Target="main">Late and Early Muster Detail</obout:MenuItem>
            <obout:MenuItem ID="MenuItem30" runat="server" Url="Reports/MonthlyAttendanceReport.aspx?ReportName=Form13%20Report" Target="main">Monthly Form 13 Status Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem6" runat="server" Url="Reports/CustomOTReport.aspx" Target="main">Custom OT Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem7" runat="server" Url="Reports/ContinuousAbnormality.aspx" Target="main">Continuous Abnormality Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem8" runat="server" Url="Reports/DepartmentSummary.aspx" Target="main">Department Summary</obout:MenuItem>
            <obout:MenuItem ID="MenuItem9" runat="server" Url="Reports/LogRecords.aspx" Target="main">Log Records</obout:MenuItem>
            <obout:MenuItem ID="MenuItem73" runat="server" Url="Reports/LogRecords.aspx?ReportName=Device%20Logs%20Count%20Report" Target="main">Device Logs Count Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem86" runat="server" Url="Reports/LogRecords.aspx?ReportName=Covid19" Target="main">Covid-19 In/Out Logs</obout:MenuItem>
            <obout:MenuItem ID="MenuItem15" runat="server" Url="Reports/SummaryReport.aspx?Id=1" Target="main">Yearly Summary Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem38" runat="server" Url="Reports/SummaryReport.aspx?Id=2" Target="main">Leave Summary Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem39" runat="server" Url="Reports/SummaryReport.aspx?Id=3" Target="main">Employee Details Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem78" runat="server" Url="Reports/SummaryReport.aspx?Id=17" Target="main">Employees Shift Scheduler</obout:MenuItem>
            <obout:MenuItem ID="MenuItem94" runat="server" Url="Reports/Recalculate.aspx" Target="main">Recalculate Attendance</obout:MenuItem>
            <obout:MenuItem ID="MenuItem12" runat="server" Url="Reports/GenerateMemo.aspx" Target="main">Generate Memo</obout:MenuItem>
            <obout:MenuItem ID="MenuItem99" runat="server">Leave and Entry Reports</obout:MenuItem>
            <obout:MenuItem ID="SpecialReports" runat="server">Special Reports</obout:MenuItem>
            <obout:MenuItem ID="ExportLogs" runat="server">Export Logs</obout:MenuItem>
            <obout:MenuItem ID="ExtraReports" runat="server">Payroll and Statutory Reports</obout:MenuItem>
            <obout:MenuItem ID="MenuItem120" runat="server" Url="Reports/SpecialReports.aspx?Id=13" Target="main">Daily Exception Report</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu12" runat="server" AttachTo="MenuItem99">
            <obout:MenuItem ID="MenuItem10" runat="server" Url="Reports/LeaveEntryReport.aspx?Id=1" Target="main">Leave Entry Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem11" runat="server" Url="Reports/LeaveEntryReport.aspx?Id=2" Target="main">OutDoor Entry Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem13" runat="server" Url="Reports/LeaveEntryReport.aspx?Id=3" Target="main">Random Check Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem79" runat="server" Url="Reports/LeaveEntryReport.aspx?Id=4" Target="main">Manual Entry Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem119" runat="server" Url="Reports/LeaveEntryReport.aspx?Id=19" Target="main">Daily GPS Logs Report</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu10" runat="server" AttachTo="ExportLogs">
            <obout:MenuItem ID="MenuItem16" runat="server" Url="Reports/CustomReport.aspx?Id=1" Target="main">Attendance Logs</obout:MenuItem>
            <obout:MenuItem ID="MenuItem40" runat="server" Url="Reports/CustomReport.aspx?Id=2" Target="main">Device Logs</obout:MenuItem>
            <obout:MenuItem ID="MenuItem18" runat="server" Url="Reports/ExportLogsInCustomFormat.aspx" Target="main">Export Logs in Custom Format</obout:MenuItem>
            <obout:MenuItem ID="MenuItem85" runat="server" Url="Reports/MonthlyAttendanceReport.aspx?ReportName=Monthly%20CSV%20Export" Target="main">Monthly CSV Export</obout:MenuItem>
            <obout:MenuItem ID="MenuItem83" runat="server" Url="Reports/ExportThirdPartyPayroll.aspx" Target="main">Third Party Payroll Export</obout:MenuItem>
            <obout:MenuItem ID="MenuItem84" runat="server" Url="Reports/SAPExport.aspx" Target="main">SAP Export</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu11" runat="server" AttachTo="ExtraReports">
            <obout:MenuItem ID="MenuItem88" runat="server" Url="Reports/SummaryReport.aspx?Id=4" Target="main">Muster Roll cum Wages Register</obout:MenuItem>
            <obout:MenuItem ID="MenuItem89" runat="server" Url="Reports/SummaryReport.aspx?Id=5" Target="main">Form J</obout:MenuItem>
            <obout:MenuItem ID="MenuItem100" runat="server" Url="Reports/SummaryReport.aspx?Id=18" Target="main">Detailed Form J Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem101" runat="server" Url="Reports/SummaryReport.aspx?Id=16" Target="main">Form 2A</obout:MenuItem>
            <obout:MenuItem ID="MenuItem105" runat="server" Url="Reports/SummaryReport.aspx?Id=6" Target="main">Monthly PT Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem106" runat="server" Url="Reports/SummaryReport.aspx?Id=7" Target="main">Monthly ESIC Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem107" runat="server" Url="Reports/SummaryReport.aspx?Id=8" Target="main">Monthly TDS Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem109" runat="server" Url="Reports/SummaryReport.aspx?Id=9" Target="main">Monthly PF Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem26" runat="server" Url="Reports/SummaryReport.aspx?Id=10" Target="main">Monthly OT Details Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem113" runat="server" Url="Reports/SummaryReport.aspx?Id=11" Target="main">Monthly LOP Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem117" runat="server" Url="Reports/SummaryReport.aspx?Id=12" Target="main">Generate Pay Slip Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem118" runat="server" Url="Reports/SummaryReport.aspx?Id=15" Target="main">Pay Slip with Attendance Details</obout:MenuItem>
            <obout:MenuItem ID="MenuItem122" runat="server" Url="Reports/SummaryReport.aspx?Id=13" Target="main">Bank Transfer Statement</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu13" runat="server" AttachTo="SpecialReports">
            <obout:MenuItem ID="MenuItem41" runat="server" Url="Reports/SpecialReports.aspx?Id=1" Target="main">Department vs Employment Type Matrix</obout:MenuItem>
            <obout:MenuItem ID="MenuItem42" runat="server" Url="Reports/SpecialReports.aspx?Id=2" Target="main">Company vs Employment Type Matrix</obout:MenuItem>
            <obout:MenuItem ID="MenuItem43" runat="server" Url="Reports/SpecialReports.aspx?Id=3" Target="main">Employee Graph</obout:MenuItem>
            <obout:MenuItem ID="MenuItem44" runat="server" Url="Reports/SpecialReports.aspx?Id=4" Target="main">Department Graph</obout:MenuItem>
            <obout:MenuItem ID="MenuItem45" runat="server" Url="Reports/SpecialReports.aspx?Id=5" Target="main">Company Graph</obout:MenuItem>
            <obout:MenuItem ID="MenuItem46" runat="server" Url="Reports/SpecialReports.aspx?Id=8" Target="main">Daily Log Report Matrix</obout:MenuItem>
            <obout:MenuItem ID="MenuItem47" runat="server" Url="Reports/SpecialReports.aspx?Id=9" Target="main">Attendance Summary Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem37" runat="server" Url="Reports/SpecialReports.aspx?Id=10" Target="main">Last Day Status Report</obout:MenuItem>
            <obout:MenuItem ID="MenuItem91" runat="server" Url="Reports/SpecialReports.aspx?Id=14" Target="main">Daily Sheet Designation</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu1" runat="server" AttachTo="MenuItem98">
            <obout:MenuItem ID="MenuItem121" runat="server" Url="WorkerPage.aspx" Target="main">Device Monitor</obout:MenuItem>
            <obout:MenuItem ID="MenuItem28" runat="server" Url="Dashboard.aspx" Target="main">Dashboard</obout:MenuItem>
            <obout:MenuItem ID="MenuAboutUs" runat="server" Url="AboutUs.aspx" Target="main">About Us</obout:MenuItem>
            <obout:MenuItem ID="MenuExtendEvaluation" runat="server" Url="ExtendEvalution.aspx" Target="main">Extend Evaluation</obout:MenuItem>
            <obout:MenuItem ID="MenuItem110" runat="server" Url="RaiseComplaintWithessl.aspx" Target="main">Raise Complaint</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu14" runat="server" AttachTo="Admin_AuditLogs">
            <obout:MenuItem ID="MenuItem80" runat="server" Url="Manage/AuditLogs.aspx" Target="main">Audit Logs</obout:MenuItem>
            <obout:MenuItem ID="MenuItem111" runat="server" Url="Manage/AuditLogs.aspx?Type=ESS" Target="main">Employee Self Service Audit Logs</obout:MenuItem>
        </obout:EasyMenu>
        <obout:EasyMenu ID="Easymenu9" runat="server" AttachTo="Utilities">
            <obout:MenuSeparator ID="MenuSeparator35" runat="server" />
            <obout:MenuItem ID="MenuItem82" runat="server" Url="Utilities/ImportEmployeesOtherDetails.aspx?Id=1" Target="main">Import Employee Details</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator9" runat="server" />
            <obout:MenuItem ID="MenuItem55" runat="server" Url="Utilities/ImportEmployeesOtherDetails.aspx?Id=2" Target="main">Import Employee Other Details</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator10" runat="server" />
            <obout:MenuItem ID="MenuItem56" runat="server" Url="Utilities/ImportEmployeeBioPhoto.aspx" Target="main">Import Employee Bio Photos</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator11" runat="server" />
            <obout:MenuItem ID="MenuItem57" runat="server" Url="Utilities/ImportLeave.aspx" Target="main">Import Leave</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator12" runat="server" />
            <obout:MenuItem ID="MenuItem58" runat="server" Url="Utilities/ImportLogs.aspx" Target="main">Import Logs</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator13" runat="server" />
            <obout:MenuItem ID="MenuItem59" runat="server" Url="Utilities/ExportEmployeesDetails.aspx?Id=1" Target="main">Export Employee Details</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator14" runat="server" />
            <obout:MenuItem ID="MenuItem60" runat="server" Url="Utilities/ExportEmployeesDetails.aspx?Id=2" Target="main">Export Employee Other Details</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator15" runat="server" />
            <obout:MenuItem ID="MenuItem61" runat="server" Url="Utilities/ExportEmployeesLeaveSummary.aspx" Target="main">Export Employees Leave Summary</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator16" runat="server" />
            <obout:MenuItem ID="MenuItem62" runat="server" Url="Utilities/ExportLogs.aspx" Target="main">Export Logs</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator17" runat="server" />
            <obout:MenuItem ID="MenuItem63" runat="server" Url="Utilities/ManuallyExportToParallelDB.aspx" Target="main">Export Logs to Parallel Database</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator18" runat="server" />
            <obout:MenuItem ID="MenuItem64" runat="server" Url="Manage/FTPCustomFormat.aspx" Target="main">FTP Upload Settings</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator19" runat="server" />
            <obout:MenuItem ID="MenuItem65" runat="server" Url="UploadPhotoToAndroidDevice.aspx" Target="main">Upload Photos to Android Device</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator20" runat="server" />
            <obout:MenuItem ID="MenuItem66" runat="server" Url="Utilities/RestoreDatabase.aspx" Target="main">Restore Database</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator21" runat="server" />
            <obout:MenuItem ID="MenuItem67" runat="server" Url="CloudDatabaseBackup.aspx" Target="main">Cloud Database Backup</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator22" runat="server" />
            <obout:MenuItem ID="MenuItem68" runat="server" Url="Admin/DBSettings.aspx" Target="main">Database Setup</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparator30" runat="server" />
            <obout:MenuItem ID="MenuItemDB1" runat="server" Url="Manage/MasterSettings/DBBackUp.aspx" Target="main">Database Backup</obout:MenuItem>
            <obout:MenuSeparator ID="MenuSeparatorDB1" runat="server" />
        </obout:EasyMenu>
        <iframe name="main" class="content" src="WorkerPage.aspx"></iframe>
        <obout:Window ID="mySessionTimeOutWindow" runat="server" Title="Session" VisibleOnLoad="false">
            <asp:Label ID="lblSession" runat="server" Text="Your session has expired. Please sign in again." />
        </obout:Window>
    </form>
</body>
</html>
