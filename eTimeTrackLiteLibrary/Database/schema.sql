-- The tables the library uses, named as the pages' SQL fragments name them. Flags are SMALLINT
-- holding -1 (true) or 0 (false), the values the pages' conditions compare with ("IsOnLeave = -1").

CREATE TABLE Companies (
  CompanyId INT AUTO_INCREMENT PRIMARY KEY,
  CompanyFName VARCHAR(100) NOT NULL DEFAULT '',
  CompanySName VARCHAR(50) NOT NULL DEFAULT '',
  CompanyAddress VARCHAR(255) NOT NULL DEFAULT '',
  CompanyLogo LONGBLOB NULL,
  IsVisible SMALLINT NOT NULL DEFAULT -1,
  RecordStatus SMALLINT NOT NULL DEFAULT 1
);

CREATE TABLE Departments (
  DepartmentId INT AUTO_INCREMENT PRIMARY KEY,
  DepartmentFName VARCHAR(100) NOT NULL DEFAULT '',
  DepartmentSName VARCHAR(50) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT '',
  RecordStatus SMALLINT NOT NULL DEFAULT 1
);

CREATE TABLE Users (
  UserId INT AUTO_INCREMENT PRIMARY KEY,
  LoginName VARCHAR(50) NOT NULL UNIQUE,
  LoginPassword VARCHAR(255) NOT NULL DEFAULT '',
  Role VARCHAR(50) NOT NULL DEFAULT '',
  C1 VARCHAR(100) NOT NULL DEFAULT '',
  AccessI SMALLINT NOT NULL DEFAULT 0,
  IsAdmin SMALLINT NOT NULL DEFAULT 0,
  IsWebAPI SMALLINT NOT NULL DEFAULT 0,
  MigrateToOtherCryptography SMALLINT NOT NULL DEFAULT 1
);

-- The permissions a user may be given (the ids of the permission tree of the user pages).
CREATE TABLE Permissions (
  PermissionId INT PRIMARY KEY,
  PermissionName VARCHAR(100) NOT NULL
);

CREATE TABLE UserPermissions (
  UserId INT NOT NULL,
  PermissionId INT NOT NULL,
  PRIMARY KEY (UserId, PermissionId)
);

CREATE TABLE UserCompanies (
  UserId INT NOT NULL,
  CompanyId INT NOT NULL,
  PRIMARY KEY (UserId, CompanyId)
);

CREATE TABLE MasterSettings (
  MasterSettingsId INT PRIMARY KEY,
  LicenseKey VARCHAR(1000) NOT NULL DEFAULT '',
  ActivationCode VARCHAR(255) NOT NULL DEFAULT '',
  ExpiryDate DATETIME NULL,
  CloudExpiryDate DATETIME NULL,
  IsCloud SMALLINT NOT NULL DEFAULT 0,
  LicenseStatus VARCHAR(50) NOT NULL DEFAULT '',
  ProductVersion VARCHAR(50) NOT NULL DEFAULT '',
  LastAccessedDate DATETIME NULL,
  AttendanceYearStartDate VARCHAR(10) NOT NULL DEFAULT '1',
  AttendanceYearStartMonth VARCHAR(10) NOT NULL DEFAULT '1',
  AutoBackuppath VARCHAR(255) NOT NULL DEFAULT '',
  BackUpdays INT NOT NULL DEFAULT 0,
  ExtraHourShiftExpires INT NOT NULL DEFAULT 0,
  IsAllowOTUpdateToDepartmentHead SMALLINT NOT NULL DEFAULT 0,
  IsAlphaNumericEmployeeCode SMALLINT NOT NULL DEFAULT 0,
  IsAutoBackUp SMALLINT NOT NULL DEFAULT 0,
  IsAutoShift SMALLINT NOT NULL DEFAULT 0,
  IsEmpCodeAndEmpCodeInDeviceIsSame SMALLINT NOT NULL DEFAULT -1,
  IsFixedShift SMALLINT NOT NULL DEFAULT 0,
  IsServiceOrWebApplication VARCHAR(20) NOT NULL DEFAULT 'Web',
  MinDiffBetweenTwoPunch INT NOT NULL DEFAULT 0,
  PunchBeginDuration INT NOT NULL DEFAULT 0,
  ShiftBeginTime VARCHAR(10) NOT NULL DEFAULT '00:00',
  ShiftEndTime VARCHAR(10) NOT NULL DEFAULT '23:59',
  MemoAbsentSubject VARCHAR(255) NOT NULL DEFAULT '',
  MemoAbsentText TEXT NULL,
  MemoHalfDayForLateEarlySubject VARCHAR(255) NOT NULL DEFAULT '',
  MemoHalfDayForLateEarlyText TEXT NULL,
  MemoLateEarlySubject VARCHAR(255) NOT NULL DEFAULT '',
  MemoLateEarlyText TEXT NULL,
  MemoMissedPunchSubject VARCHAR(255) NOT NULL DEFAULT '',
  MemoMissedPunchText TEXT NULL,
  MemoSignature TEXT NULL
);

CREATE TABLE AdminAuditLogs (
  AuditLogId INT AUTO_INCREMENT PRIMARY KEY,
  UserName VARCHAR(100) NOT NULL DEFAULT '',
  OperationType VARCHAR(100) NOT NULL DEFAULT '',
  Description TEXT NULL,
  IPAddress VARCHAR(50) NOT NULL DEFAULT '',
  LogDateTime DATETIME NOT NULL,
  URLDetail VARCHAR(1000) NOT NULL DEFAULT ''
);

CREATE TABLE ESSAuditLogs LIKE AdminAuditLogs;

-- The SMTP server the mails go through (MailManagement), one row once saved.
CREATE TABLE MailSettings (
  MailSettingsId INT PRIMARY KEY,
  email VARCHAR(255) NOT NULL DEFAULT '',
  EnableSSL SMALLINT NOT NULL DEFAULT 0,
  Port INT NOT NULL DEFAULT 0,
  SMTPHost VARCHAR(255) NOT NULL DEFAULT '',
  SMTPPassword VARCHAR(500) NOT NULL DEFAULT '',
  SMTPUserName VARCHAR(255) NOT NULL DEFAULT ''
);

-- The SMS gateway and what is sent through it (SMSManagement), one row once saved.
CREATE TABLE SMSSettings (
  SMSSettingsId INT PRIMARY KEY,
  SMSURL VARCHAR(2000) NOT NULL DEFAULT '',
  SMSEnable SMALLINT NOT NULL DEFAULT 0,
  SMSTextFormat VARCHAR(1000) NOT NULL DEFAULT '',
  NewLogDiffTimeinHr INT NOT NULL DEFAULT 0,
  SMSForSinglePunch SMALLINT NOT NULL DEFAULT 0,
  SMSForAbsentees SMALLINT NOT NULL DEFAULT 0,
  AbsentBeginTime VARCHAR(10) NOT NULL DEFAULT '',
  AbsentEndTime VARCHAR(10) NOT NULL DEFAULT '',
  AbsentTextFormat VARCHAR(1000) NOT NULL DEFAULT '',
  LastRunDate DATETIME NULL
);

CREATE TABLE Employees (
  EmployeeId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeName VARCHAR(100) NOT NULL DEFAULT '',
  EmployeeCode VARCHAR(50) NOT NULL DEFAULT '',
  EmployeeCodeInDevice VARCHAR(50) NOT NULL DEFAULT '',
  EmployeeRFIDNumber VARCHAR(50) NOT NULL DEFAULT '',
  EmployeeDevicePassword VARCHAR(50) NOT NULL DEFAULT '',
  EmployeeDeviceGroup VARCHAR(50) NOT NULL DEFAULT '',
  CompanyId INT NOT NULL DEFAULT 0,
  DepartmentId INT NOT NULL DEFAULT 0,
  CategoryId INT NOT NULL DEFAULT 0,
  Designation VARCHAR(100) NOT NULL DEFAULT '',
  EmployementType VARCHAR(50) NOT NULL DEFAULT '',
  Status VARCHAR(20) NOT NULL DEFAULT 'Working',
  Gender VARCHAR(10) NOT NULL DEFAULT '',
  DOJ DATETIME NULL,
  DOC DATETIME NULL,
  DOR DATETIME NULL,
  DOB DATETIME NULL,
  Location VARCHAR(100) NOT NULL DEFAULT '',
  Division VARCHAR(100) NOT NULL DEFAULT '',
  SubDepartment VARCHAR(100) NOT NULL DEFAULT '',
  Team VARCHAR(100) NOT NULL DEFAULT '',
  Grade VARCHAR(50) NOT NULL DEFAULT '',
  HolidayGroup INT NOT NULL DEFAULT 0,
  ShiftGroupId INT NOT NULL DEFAULT 0,
  ShiftRosterId INT NOT NULL DEFAULT 0,
  GeofenceId INT NOT NULL DEFAULT 0,
  Email VARCHAR(100) NOT NULL DEFAULT '',
  ContactNo VARCHAR(50) NOT NULL DEFAULT '',
  EmergencyContact VARCHAR(100) NOT NULL DEFAULT '',
  BloodGroup VARCHAR(10) NOT NULL DEFAULT '',
  FatherName VARCHAR(100) NOT NULL DEFAULT '',
  MotherName VARCHAR(100) NOT NULL DEFAULT '',
  MaritalStatus VARCHAR(20) NOT NULL DEFAULT '',
  Nationality VARCHAR(50) NOT NULL DEFAULT '',
  PlaceOfBirth VARCHAR(100) NOT NULL DEFAULT '',
  ResidentialAddress VARCHAR(255) NOT NULL DEFAULT '',
  PermanentAddress VARCHAR(255) NOT NULL DEFAULT '',
  Qualifications VARCHAR(255) NOT NULL DEFAULT '',
  OverallExperience VARCHAR(100) NOT NULL DEFAULT '',
  PassportNumber VARCHAR(50) NOT NULL DEFAULT '',
  AadhaarNumber VARCHAR(50) NOT NULL DEFAULT '',
  ReferenceDetail VARCHAR(255) NOT NULL DEFAULT '',
  Nomenee1 VARCHAR(100) NOT NULL DEFAULT '',
  Nomenee2 VARCHAR(100) NOT NULL DEFAULT '',
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  VerificationType VARCHAR(50) NOT NULL DEFAULT '',
  Privilege VARCHAR(20) NOT NULL DEFAULT '',
  DeviceExpiryRule INT NOT NULL DEFAULT 0,
  DeviceExpiryStartDate VARCHAR(20) NOT NULL DEFAULT '',
  DeviceExpiryEndDate VARCHAR(20) NOT NULL DEFAULT '',
  IsRecieveNotification SMALLINT NOT NULL DEFAULT 0,
  EmployeePhoto LONGBLOB NULL,
  LoginName VARCHAR(50) NOT NULL DEFAULT '',
  LoginPassword VARCHAR(255) NOT NULL DEFAULT '',
  MigrateToOtherCryptography SMALLINT NOT NULL DEFAULT 1,
  LastVisited VARCHAR(30) NOT NULL DEFAULT '',
  -- The code of the last password-reset link mailed to the employee (ForgotPassword).
  ResetPasswordCode VARCHAR(64) NOT NULL DEFAULT '',
  LastModifiedBy VARCHAR(50) NOT NULL DEFAULT '',
  RecordStatus SMALLINT NOT NULL DEFAULT 1
);

-- The departments an employee heads (the self-service site's department entries).
CREATE TABLE DepartmentHeads (
  DepartmentId INT NOT NULL,
  EmployeeId INT NOT NULL,
  PRIMARY KEY (DepartmentId, EmployeeId)
);

CREATE TABLE Devices (
  DeviceId INT AUTO_INCREMENT PRIMARY KEY,
  DeviceFName VARCHAR(100) NOT NULL DEFAULT '',
  DeviceSName VARCHAR(50) NOT NULL DEFAULT '',
  SerialNumber VARCHAR(50) NOT NULL DEFAULT '',
  DeviceLocation VARCHAR(100) NOT NULL DEFAULT '',
  LastPing DATETIME NULL,
  DeviceDirection VARCHAR(10) NOT NULL DEFAULT '',
  DeviceType VARCHAR(50) NOT NULL DEFAULT '',
  FaceDeviceType VARCHAR(50) NOT NULL DEFAULT '',
  ConnectionType VARCHAR(20) NOT NULL DEFAULT '',
  IpAddress VARCHAR(50) NOT NULL DEFAULT '',
  ComPort VARCHAR(20) NOT NULL DEFAULT '',
  BaudRate VARCHAR(20) NOT NULL DEFAULT '',
  CommKey VARCHAR(20) NOT NULL DEFAULT '',
  TimeOut VARCHAR(20) NOT NULL DEFAULT '',
  -- In minutes ("+330"); the device named "Mobile" stands for the mobile app.
  TimeZone VARCHAR(50) NOT NULL DEFAULT '',
  DeviceActivationCode VARCHAR(255) NOT NULL DEFAULT '',
  C5 VARCHAR(100) NOT NULL DEFAULT '',
  C6 VARCHAR(100) NOT NULL DEFAULT '',
  C7 VARCHAR(100) NOT NULL DEFAULT '',
  RecordStatus SMALLINT NOT NULL DEFAULT 1
);

-- A punch entered by hand (a manual entry) waits with IsApproved 0 until a department head
-- approves it; C2 keeps who approved it and C3 the remarks.
-- Punches are kept a table a month, DeviceLogs_<M>_<YYYY>, each made from this one when first needed.
-- A punch sent twice (same device, user and second) breaks the primary key, which the callers take
-- as "already stored". A mobile punch keeps its place and photo (NULL for a device's punches).
CREATE TABLE DeviceLogs (
  DeviceLogId INT AUTO_INCREMENT UNIQUE KEY,
  DownloadDate DATETIME NOT NULL,
  DeviceId INT NOT NULL DEFAULT 0,
  UserId VARCHAR(50) NOT NULL DEFAULT '',
  LogDate DATETIME NOT NULL,
  Direction VARCHAR(10) NOT NULL DEFAULT '',
  AttDirection VARCHAR(10) NOT NULL DEFAULT '',
  WorkCode VARCHAR(20) NOT NULL DEFAULT '',
  C1 VARCHAR(50) NOT NULL DEFAULT '',
  C2 VARCHAR(255) NOT NULL DEFAULT '',
  C3 VARCHAR(255) NOT NULL DEFAULT '',
  C4 VARCHAR(50) NOT NULL DEFAULT '',
  C5 VARCHAR(50) NOT NULL DEFAULT '',
  C6 VARCHAR(50) NOT NULL DEFAULT '',
  C7 VARCHAR(50) NOT NULL DEFAULT '',
  UpdateFlag SMALLINT NOT NULL DEFAULT 0,
  IsApproved SMALLINT NOT NULL DEFAULT -1,
  FileName VARCHAR(255) NULL,
  Latitude VARCHAR(50) NULL,
  Longitude VARCHAR(50) NULL,
  LocationAddress VARCHAR(1000) NULL,
  EmployeeImage LONGBLOB NULL,
  IsInGeofence SMALLINT NOT NULL DEFAULT 0,
  PRIMARY KEY (DeviceId, UserId, LogDate),
  KEY (UserId, LogDate)
);

CREATE TABLE AttendanceLogs (
  AttendanceLogId INT AUTO_INCREMENT PRIMARY KEY,
  AttendanceDate DATETIME NOT NULL,
  EmployeeId INT NOT NULL,
  InTime DATETIME NULL,
  InDeviceId VARCHAR(50) NOT NULL DEFAULT '',
  OutTime DATETIME NULL,
  OutDeviceId VARCHAR(50) NOT NULL DEFAULT '',
  ShiftId INT NOT NULL DEFAULT 0,
  Duration INT NOT NULL DEFAULT 0,
  LateBy INT NOT NULL DEFAULT 0,
  EarlyBy INT NOT NULL DEFAULT 0,
  OverTime INT NOT NULL DEFAULT 0,
  -- An overtime set by hand is kept when the attendance is calculated again.
  PreserveOverTime SMALLINT NOT NULL DEFAULT 0,
  IsOnLeave SMALLINT NOT NULL DEFAULT 0,
  LeaveType VARCHAR(50) NOT NULL DEFAULT '',
  IsonSpecialOff SMALLINT NOT NULL DEFAULT 0,
  SpecialOffDuration INT NOT NULL DEFAULT 0,
  Present DOUBLE NOT NULL DEFAULT 0,
  Absent DOUBLE NOT NULL DEFAULT 0,
  WeeklyOff DOUBLE NOT NULL DEFAULT 0,
  Holiday DOUBLE NOT NULL DEFAULT 0,
  Status VARCHAR(50) NOT NULL DEFAULT '',
  StatusCode VARCHAR(20) NOT NULL DEFAULT '',
  PunchRecords VARCHAR(1000) NOT NULL DEFAULT '',
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  KEY (EmployeeId, AttendanceDate)
);

-- LeaveStatus is FullDay, 3/4Day, HalfDay or QuarterDay; ApprovalRemarks are the approver's.
CREATE TABLE LeaveEntries (
  LeaveEntryId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  LeaveTypeId INT NOT NULL DEFAULT 0,
  FromDate DATETIME NOT NULL,
  ToDate DATETIME NOT NULL,
  LeaveDuration DOUBLE NOT NULL DEFAULT 0,
  LeaveStatus VARCHAR(20) NOT NULL DEFAULT 'FullDay',
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  IsApproved SMALLINT NOT NULL DEFAULT 0,
  ApprovedBy VARCHAR(100) NOT NULL DEFAULT '',
  ApprovalRemarks VARCHAR(255) NOT NULL DEFAULT '',
  LastModifiedBy VARCHAR(100) NOT NULL DEFAULT '',
  LastModifiedDate DATETIME NULL,
  CreatedDate DATETIME NULL
);

-- Out-door (OD) and other special entries.
-- BeginTime and EndTime "H:m" each day of the range (BeginTime2, EndTime2 a second time, or ""),
-- Duration in minutes; SpecialType "OD".
CREATE TABLE SpecialEntries (
  SpecialEntryId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  FromDate DATETIME NOT NULL,
  ToDate DATETIME NOT NULL,
  BeginTime VARCHAR(10) NOT NULL DEFAULT '',
  EndTime VARCHAR(10) NOT NULL DEFAULT '',
  BeginTime2 VARCHAR(10) NOT NULL DEFAULT '',
  EndTime2 VARCHAR(10) NOT NULL DEFAULT '',
  Duration INT NOT NULL DEFAULT 0,
  SpecialType VARCHAR(20) NOT NULL DEFAULT 'OD',
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  IsApproved SMALLINT NOT NULL DEFAULT 0,
  ApprovedBy VARCHAR(100) NOT NULL DEFAULT '',
  ApprovalRemarks VARCHAR(255) NOT NULL DEFAULT '',
  LastModifiedBy VARCHAR(100) NOT NULL DEFAULT '',
  LastModifiedDate DATETIME NULL,
  CreatedDate DATETIME NULL
);

-- A geofence's Locations are up to five "latitude,longitude,radius in metres" entries joined by ":";
-- an employee's GeofenceId names it.
CREATE TABLE Geofences (
  GeofenceId INT AUTO_INCREMENT PRIMARY KEY,
  GeofenceName VARCHAR(100) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT '',
  Locations VARCHAR(1000) NOT NULL DEFAULT ''
);

-- The weekly offs of a category: WeeklyOff1 (a day of the week, 0 Sunday) when SundayWeeklyOff is
-- set, WeeklyOff2 in the weeks of the month WhichSaturday lists ("2,4,") when SaturdayWeeklyOff is.
CREATE TABLE Categories (
  CategoryId INT AUTO_INCREMENT PRIMARY KEY,
  CategoryFName VARCHAR(100) NOT NULL DEFAULT '',
  CategorySName VARCHAR(50) NOT NULL DEFAULT '',
  SundayWeeklyOff SMALLINT NOT NULL DEFAULT 0,
  WeeklyOff1 INT NOT NULL DEFAULT 0,
  SaturdayWeeklyOff SMALLINT NOT NULL DEFAULT 0,
  WeeklyOff2 INT NOT NULL DEFAULT 6,
  WhichSaturday VARCHAR(20) NOT NULL DEFAULT ''
);

-- The loans and salary advances given to employees, and their monthly
-- repayments (a loan belongs to an employee, so one for no employee is refused).
CREATE TABLE Loans (
  LoanId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  LoanType VARCHAR(100) NOT NULL DEFAULT '',
  LoanDate DATETIME NOT NULL,
  LoanAmount DOUBLE NOT NULL DEFAULT 0,
  InterestRate DOUBLE NOT NULL DEFAULT 0,
  TotalAmount DOUBLE NOT NULL DEFAULT 0,
  IsSalaryAdvance SMALLINT NOT NULL DEFAULT 0,
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  FOREIGN KEY (EmployeeId) REFERENCES Employees (EmployeeId)
);

CREATE TABLE LoanRepayments (
  LoanRepaymentId INT AUTO_INCREMENT PRIMARY KEY,
  LoanId INT NOT NULL,
  RepaymentMonth INT NOT NULL,
  RepaymentYear INT NOT NULL,
  TotalAmount DOUBLE NOT NULL DEFAULT 0,
  IsAutoDeduct SMALLINT NOT NULL DEFAULT 0,
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  KEY (LoanId)
);

-- The permission tree's ids and the names pages check (PermissionNameList.Contains("...")).
INSERT INTO Permissions (PermissionId, PermissionName) VALUES
  (1, 'Users'),
  (2, 'ViewUsers'),
  (3, 'AddUsers'),
  (4, 'EditUsers'),
  (5, 'DeleteUsers'),
  (6, 'MasterSettings'),
  (7, 'MailSettings'),
  (8, 'Companies'),
  (9, 'ViewCompanies'),
  (10, 'AddCompanies'),
  (11, 'EditCompanies'),
  (12, 'DeleteCompanies'),
  (13, 'Departments'),
  (14, 'ViewDepartments'),
  (15, 'AddDepartments'),
  (16, 'EditDepartments'),
  (17, 'DeleteDepartments'),
  (18, 'EmpCategories'),
  (19, 'ViewEmpCategories'),
  (20, 'AddEmpCategories'),
  (21, 'EditEmpCategories'),
  (22, 'DeleteEmpCategories'),
  (23, 'Shifts'),
  (24, 'ViewShifts'),
  (25, 'AddShifts'),
  (26, 'EditShifts'),
  (27, 'DeleteShifts'),
  (28, 'ShiftCalendars'),
  (29, 'ViewShiftCalendars'),
  (30, 'AddShiftCalendars'),
  (31, 'EditShiftCalendars'),
  (32, 'DeleteShiftCalendars'),
  (33, 'Holidays'),
  (34, 'ViewHolidays'),
  (35, 'AddHolidays'),
  (36, 'EditHolidays'),
  (37, 'DeleteHolidays'),
  (38, 'Employees'),
  (39, 'ViewEmployees'),
  (40, 'AddEmployees'),
  (41, 'EditEmployees'),
  (42, 'DeleteEmployees'),
  (43, 'LeaveTypes'),
  (44, 'ViewLeaveTypes'),
  (45, 'AddLeaveTypes'),
  (46, 'EditLeaveTypes'),
  (47, 'DeleteLeaveTypes'),
  (48, 'DepartmentShifts'),
  (49, 'ViewDepartmentShifts'),
  (50, 'AddDepartmentShifts'),
  (51, 'EditDepartmentShifts'),
  (52, 'DeleteDepartmentShifts'),
  (53, 'EmployeeShifts'),
  (54, 'ViewEmployeeShifts'),
  (55, 'AddEmployeeShifts'),
  (56, 'EditEmployeeShifts'),
  (57, 'DeleteEmployeeShifts'),
  (58, 'LeaveEntries'),
  (59, 'ViewLeaveEntries'),
  (60, 'AddLeaveEntries'),
  (61, 'EditLeaveEntries'),
  (62, 'DeleteLeaveEntries'),
  (63, 'OutDoorEntries'),
  (64, 'ViewOutDoorEntries'),
  (65, 'AddOutDoorEntries'),
  (66, 'EditOutDoorEntries'),
  (67, 'DeleteOutDoorEntries'),
  (68, 'LogRecords'),
  (69, 'ViewLogRecords'),
  (70, 'AddLogRecords'),
  (71, 'EditLogRecords'),
  (72, 'DeleteLogRecords'),
  (73, 'OTRegister'),
  (74, 'LeaveSummary'),
  (75, 'AttendanceLogs'),
  (76, 'DeviceManagement'),
  (77, 'ImportEmployees'),
  (78, 'ExportEmployees'),
  (79, 'BackUpDatabase'),
  (80, 'BackupRestoreOldLogs'),
  (81, 'AttendanceRegister'),
  (82, 'GenerateReports'),
  (83, 'OnlineDownloader'),
  (85, 'ManageWorkCode'),
  (87, 'PayrollManagement'),
  (88, 'AboutUs'),
  (93, 'FTPUploadSettings'),
  (94, 'AuditLogs'),
  (95, 'Geofences'),
  (96, 'ViewGeofences'),
  (97, 'AddGeofences'),
  (98, 'EditGeofences'),
  (99, 'DeleteGeofences'),
  (100, 'ImportEmployeeBioPhotos');

-- Manage_WorkCode (005): list, add, edit and delete work codes. A work code is the code a device
-- sends with a punch (DeviceLogs.WorkCode, 0..254), with the name the reports show for it.
CREATE TABLE WorkCodes (
  WorkCode VARCHAR(20) NOT NULL PRIMARY KEY,
  WorkCodeName VARCHAR(100) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT ''
);

-- The employee self-service site (001, 002, 012, 017): leave types and the leaves an employee is
-- allowed a year, holidays, shifts and shift calendars, and the shifts given to employees and
-- departments for a range of days (ShiftType "Shift": ShiftId is a shift; "ShiftCalendar": it is a
-- shift calendar, whose ShiftCalendarShifts give the shift of each date).
CREATE TABLE LeaveTypes (
  LeaveTypeId INT AUTO_INCREMENT PRIMARY KEY,
  LeaveTypeFName VARCHAR(100) NOT NULL DEFAULT '',
  LeaveTypeSName VARCHAR(50) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT '',
  YearlyLimit DOUBLE NOT NULL DEFAULT 0,
  -- Male, Female or All: whom the yearly limit is for.
  Gender VARCHAR(10) NOT NULL DEFAULT 'All',
  CarryforwardLimit DOUBLE NOT NULL DEFAULT 0,
  IsAllowNegativeBalance SMALLINT NOT NULL DEFAULT 0,
  ConsiderWeeklyOff SMALLINT NOT NULL DEFAULT 0,
  ConsiderHoliday SMALLINT NOT NULL DEFAULT 0,
  MarkedAs VARCHAR(50) NOT NULL DEFAULT ''
);

-- The leaves of a type an employee is allowed in a year, where they differ from the yearly limit.
CREATE TABLE EmployeeLeaves (
  EmployeeId INT NOT NULL,
  LeaveTypeId INT NOT NULL,
  LeaveYear INT NOT NULL,
  AllowedLeaves DOUBLE NOT NULL DEFAULT 0,
  PRIMARY KEY (EmployeeId, LeaveTypeId, LeaveYear)
);

-- HolidayGroups lists the holiday groups a holiday is for ("2,5,"), empty for all; CompanyId 0 is
-- every company.
CREATE TABLE Holidays (
  HolidayId INT AUTO_INCREMENT PRIMARY KEY,
  HolidayName VARCHAR(100) NOT NULL DEFAULT '',
  HolidayDate DATETIME NOT NULL,
  CompanyId INT NOT NULL DEFAULT 0,
  HolidayGroups VARCHAR(255) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT ''
);

-- Times "HH:mm"; shift 1 is the weekly off.
CREATE TABLE Shifts (
  ShiftId INT AUTO_INCREMENT PRIMARY KEY,
  ShiftFName VARCHAR(100) NOT NULL DEFAULT '',
  ShiftSName VARCHAR(50) NOT NULL DEFAULT '',
  ShiftBeginTime VARCHAR(10) NOT NULL DEFAULT '00:00',
  ShiftEndTime VARCHAR(10) NOT NULL DEFAULT '00:00',
  Break1 SMALLINT NOT NULL DEFAULT 0,
  Break1BeginTime VARCHAR(10) NOT NULL DEFAULT '',
  Break1EndTime VARCHAR(10) NOT NULL DEFAULT '',
  Break2 SMALLINT NOT NULL DEFAULT 0,
  Break2BeginTime VARCHAR(10) NOT NULL DEFAULT '',
  Break2EndTime VARCHAR(10) NOT NULL DEFAULT ''
);

INSERT INTO Shifts (ShiftId, ShiftFName, ShiftSName) VALUES (1, 'Weekly Off', 'WO');

CREATE TABLE ShiftCalendars (
  ShiftCalendarId INT AUTO_INCREMENT PRIMARY KEY,
  ShiftCalendarFName VARCHAR(100) NOT NULL DEFAULT '',
  ShiftCalendarSName VARCHAR(50) NOT NULL DEFAULT ''
);

CREATE TABLE ShiftCalendarShifts (
  ShiftCalendarId INT NOT NULL,
  ShiftDate DATE NOT NULL,
  ShiftId INT NOT NULL,
  PRIMARY KEY (ShiftCalendarId, ShiftDate)
);

CREATE TABLE EmployeeShifts (
  EmployeeShiftId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  ShiftId INT NOT NULL,
  ShiftType VARCHAR(20) NOT NULL DEFAULT 'Shift',
  FromDate DATETIME NOT NULL,
  ToDate DATETIME NOT NULL,
  LastModifiedBy VARCHAR(100) NOT NULL DEFAULT '',
  KEY (EmployeeId)
);

CREATE TABLE CompanyDepartmentShifts (
  CompanyDepartmentShiftId INT AUTO_INCREMENT PRIMARY KEY,
  CompanyId INT NOT NULL DEFAULT 0,
  DepartmentId INT NOT NULL,
  ShiftId INT NOT NULL,
  ShiftType VARCHAR(20) NOT NULL DEFAULT 'Shift',
  FromDate DATETIME NOT NULL,
  ToDate DATETIME NOT NULL
);
