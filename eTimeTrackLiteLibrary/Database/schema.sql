-- The tables the library uses, named as the pages' SQL fragments name them. Flags are SMALLINT
-- holding -1 (true) or 0 (false), the values the pages' conditions compare with ("IsOnLeave = -1").

CREATE TABLE Companies (
  CompanyId INT AUTO_INCREMENT PRIMARY KEY,
  CompanyFName VARCHAR(100) NOT NULL DEFAULT '',
  CompanySName VARCHAR(50) NOT NULL DEFAULT '',
  CompanyAddress VARCHAR(255) NOT NULL DEFAULT '',
  CompanyLogo LONGBLOB NULL,
  CompanyeMail VARCHAR(100) NOT NULL DEFAULT '',
  CompanyWebsite VARCHAR(255) NOT NULL DEFAULT '',
  IsVisible SMALLINT NOT NULL DEFAULT -1,
  RecordStatus SMALLINT NOT NULL DEFAULT 1
);

INSERT INTO Companies (CompanyId, CompanyFName, CompanySName) VALUES (1, 'Default', 'Default');

CREATE TABLE Departments (
  DepartmentId INT AUTO_INCREMENT PRIMARY KEY,
  DepartmentFName VARCHAR(100) NOT NULL DEFAULT '',
  DepartmentSName VARCHAR(50) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT '',
  RecordStatus SMALLINT NOT NULL DEFAULT 1
);

INSERT INTO Departments (DepartmentId, DepartmentFName, DepartmentSName) VALUES (1, 'Default', 'Default');

CREATE TABLE Users (
  UserId INT AUTO_INCREMENT PRIMARY KEY,
  LoginName VARCHAR(50) NOT NULL UNIQUE,
  LoginPassword VARCHAR(255) NOT NULL DEFAULT '',
  Role VARCHAR(50) NOT NULL DEFAULT '',
  C1 VARCHAR(100) NOT NULL DEFAULT '',
  AccessI SMALLINT NOT NULL DEFAULT 0,
  IsAdmin SMALLINT NOT NULL DEFAULT 0,
  IsWebAPI SMALLINT NOT NULL DEFAULT 0,
  MigrateToOtherCryptography SMALLINT NOT NULL DEFAULT 1,
  -- The code of the user's password-reset link.
  UniqueCode VARCHAR(100) NOT NULL DEFAULT ''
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
  -- The picture a device enrolled for the employee.
  EmployeeEnrolledDevicePic LONGBLOB NULL,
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
  LastPing DATETIME NOT NULL DEFAULT '1900-01-01 00:00:00',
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
  -- "Valid", or "W-Error" when the device failed the activation check.
  ValidActivationStatus VARCHAR(20) NOT NULL DEFAULT '',
  -- 1 for a master device, whose users go on to its slave devices.
  MasterId INT NOT NULL DEFAULT 0,
  -- How far a push device has uploaded its punches, operations and photos.
  TransactionStamp VARCHAR(50) NOT NULL DEFAULT '0',
  OPStamp VARCHAR(50) NOT NULL DEFAULT '0',
  PhotoStamp VARCHAR(50) NOT NULL DEFAULT '0',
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
  -- A temperature device's (FaceTMP, ExternalTMP) reading and mask check.
  BodyTemperature DECIMAL(5,2) NOT NULL DEFAULT 0,
  IsMaskOn SMALLINT NOT NULL DEFAULT 0,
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
  LeaveTypeId INT NOT NULL DEFAULT 0,
  -- The part of the day on leave (1, 0.75, 0.5, 0.25).
  LeaveDuration DOUBLE NOT NULL DEFAULT 0,
  IsonSpecialOff SMALLINT NOT NULL DEFAULT 0,
  SpecialOffType VARCHAR(20) NOT NULL DEFAULT '',
  SpecialOffDuration INT NOT NULL DEFAULT 0,
  -- The shift's minutes less its breaks; -1 in MissedOutPunch when the day's last punch is an in.
  ShiftDuration INT NOT NULL DEFAULT 0,
  MissedOutPunch SMALLINT NOT NULL DEFAULT 0,
  Present DOUBLE NOT NULL DEFAULT 0,
  Absent DOUBLE NOT NULL DEFAULT 0,
  WeeklyOff DOUBLE NOT NULL DEFAULT 0,
  Holiday DOUBLE NOT NULL DEFAULT 0,
  Status VARCHAR(50) NOT NULL DEFAULT '',
  StatusCode VARCHAR(20) NOT NULL DEFAULT '',
  PunchRecords VARCHAR(1000) NOT NULL DEFAULT '',
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  -- The day's status in each of its periods, which the periodwise report shows.
  P1Status VARCHAR(20) NOT NULL DEFAULT '',
  P2Status VARCHAR(20) NOT NULL DEFAULT '',
  P3Status VARCHAR(20) NOT NULL DEFAULT '',
  KEY (EmployeeId, AttendanceDate)
);

CREATE TABLE LeaveEntries (
  LeaveEntryId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  LeaveTypeId INT NOT NULL DEFAULT 0,
  FromDate DATETIME NOT NULL,
  ToDate DATETIME NOT NULL,
  LeaveDuration DOUBLE NOT NULL DEFAULT 0,
  -- FullDay, 3/4Day, HalfDay or QuarterDay.
  LeaveStatus VARCHAR(20) NOT NULL DEFAULT 'FullDay',
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  IsApproved SMALLINT NOT NULL DEFAULT 0,
  ApprovedBy VARCHAR(50) NOT NULL DEFAULT '',
  LastModifiedBy VARCHAR(50) NOT NULL DEFAULT '',
  CreatedDate DATETIME NULL
);

-- Out-door (OD) and other special entries.
CREATE TABLE SpecialEntries (
  SpecialEntryId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  FromDate DATETIME NOT NULL,
  ToDate DATETIME NOT NULL,
  -- "OD"; times "HH:mm" ("" for the whole day), Duration in minutes.
  SpecialType VARCHAR(20) NOT NULL DEFAULT 'OD',
  BeginTime VARCHAR(5) NOT NULL DEFAULT '',
  EndTime VARCHAR(5) NOT NULL DEFAULT '',
  BeginTime2 VARCHAR(5) NOT NULL DEFAULT '',
  EndTime2 VARCHAR(5) NOT NULL DEFAULT '',
  Duration INT NOT NULL DEFAULT 0,
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  IsApproved SMALLINT NOT NULL DEFAULT 0,
  ApprovedBy VARCHAR(50) NOT NULL DEFAULT '',
  LastModifiedBy VARCHAR(50) NOT NULL DEFAULT '',
  LastModifiedDate DATETIME NULL,
  CreatedDate DATETIME NULL
);

CREATE TABLE ManualEntries (
  ManualEntryId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  LogDate DATETIME NOT NULL,
  Direction VARCHAR(10) NOT NULL DEFAULT '',
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  IsApproved SMALLINT NOT NULL DEFAULT 0,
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

-- A category holds the attendance rules of its employees (minutes; flags -1/0): grace times, half
-- and absent days by work minutes (P...: on a shift's partial day), half days for late coming or
-- early going, the overtime formula with its minimum and maximum, which punches count, and the
-- weekly offs (WeeklyOff1 and WeeklyOff2 are days of the week, Sunday 0; WhichSaturday the weeks of
-- the month of the second, "2,4," or "Every", "Alt(2,4)", "1st"...). Category 1 is the default one.
CREATE TABLE Categories (
  CategoryId INT AUTO_INCREMENT PRIMARY KEY,
  CategoryFName VARCHAR(100) NOT NULL DEFAULT '',
  CategorySName VARCHAR(50) NOT NULL DEFAULT '',
  OvertimeFormula VARCHAR(50) NOT NULL DEFAULT 'OT Not Applicable',
  MinOT INT NOT NULL DEFAULT 0,
  MaxOT INT NOT NULL DEFAULT 0,
  GraceTime INT NOT NULL DEFAULT 0,
  EarlyGoingGraceTime INT NOT NULL DEFAULT 0,
  ConsiderFirstLastPunch SMALLINT NOT NULL DEFAULT 0,
  ConsiderEarlyPunch SMALLINT NOT NULL DEFAULT 0,
  ConsiderLatePunch SMALLINT NOT NULL DEFAULT 0,
  DeductBreakHours SMALLINT NOT NULL DEFAULT 0,
  ForMissedPunch SMALLINT NOT NULL DEFAULT 0,
  CalculateHalfDay SMALLINT NOT NULL DEFAULT 0,
  HalfDayMins INT NOT NULL DEFAULT 0,
  CalculateAbsentDay SMALLINT NOT NULL DEFAULT 0,
  AbsentDayMins INT NOT NULL DEFAULT 0,
  PCalculateHalfDay SMALLINT NOT NULL DEFAULT 0,
  PHalfDayMins INT NOT NULL DEFAULT 0,
  PCalculateAbsentDay SMALLINT NOT NULL DEFAULT 0,
  PAbsentDayMins INT NOT NULL DEFAULT 0,
  ChkMarkHalfDayLate SMALLINT NOT NULL DEFAULT 0,
  MarkHalfDayLateMins INT NOT NULL DEFAULT 0,
  ChkMarkEarlyGoing SMALLINT NOT NULL DEFAULT 0,
  MarkHalfDayEarlyGoingMins INT NOT NULL DEFAULT 0,
  MarkWOandHAsAbsent SMALLINT NOT NULL DEFAULT 0,
  MarkWOandHAsPreDayAbsent SMALLINT NOT NULL DEFAULT 0,
  MarkWOandHAsBothDayAbsent SMALLINT NOT NULL DEFAULT 0,
  MarkAsAbsentForLate SMALLINT NOT NULL DEFAULT 0,
  ContiousLateDay INT NOT NULL DEFAULT 0,
  AbsentDayType VARCHAR(20) NOT NULL DEFAULT '',
  TransferHPintoCompOff SMALLINT NOT NULL DEFAULT 0,
  TransferWOPintoCompOff SMALLINT NOT NULL DEFAULT 0,
  SundayWeeklyOff SMALLINT NOT NULL DEFAULT 0,
  WeeklyOff1 INT NOT NULL DEFAULT 0,
  SaturdayWeeklyOff SMALLINT NOT NULL DEFAULT 0,
  WeeklyOff2 INT NOT NULL DEFAULT 6,
  WhichSaturday VARCHAR(20) NOT NULL DEFAULT ''
);

INSERT INTO Categories (CategoryId, CategoryFName, CategorySName, SundayWeeklyOff) VALUES (1, 'Default', 'Default', -1);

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

-- A work code is the code a device
-- sends with a punch (DeviceLogs.WorkCode, 0..254), with the name the reports show for it.
CREATE TABLE WorkCodes (
  WorkCode VARCHAR(20) NOT NULL PRIMARY KEY,
  WorkCodeName VARCHAR(100) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT ''
);

-- An employee's documents (Aadhaar and identity card images), the photo the
-- devices show (bio photo) and the registration details.
ALTER TABLE Employees
  ADD COLUMN EmployeeAadhaarPhoto LONGBLOB NULL,
  ADD COLUMN EmployeeIDCardPhoto LONGBLOB NULL,
  ADD COLUMN EmployeeBioPhoto LONGBLOB NULL,
  ADD COLUMN RegAadhaar VARCHAR(50) NOT NULL DEFAULT '',
  ADD COLUMN RegCategory VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPosition VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegDepartment VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPosting VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegDate VARCHAR(30) NOT NULL DEFAULT '',
  ADD COLUMN RegLocation VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegOfficerName VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegOdfficerDesignation VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalName1 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalDesignation1 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalDepartment1 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalOrganization1 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalName2 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalDesignation2 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalDepartment2 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalOrganization2 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalName3 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalDesignation3 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalDepartment3 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalOrganization3 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalName4 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalDesignation4 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalDepartment4 VARCHAR(100) NOT NULL DEFAULT '',
  ADD COLUMN RegPersonalOrganization4 VARCHAR(100) NOT NULL DEFAULT '';

-- The leaves an employee is allowed in a year where they differ from the leave type's yearly limit.
CREATE TABLE EmployeeLeaves (
  EmployeeId INT NOT NULL,
  LeaveTypeId INT NOT NULL,
  Year INT NOT NULL,
  AllowedLeaves DOUBLE NOT NULL DEFAULT 0,
  PRIMARY KEY (EmployeeId, LeaveTypeId, Year)
);

-- A punch entered by hand (marked "Manual" in C7, who approved it in C2, its status in C3) also keeps
-- the remarks of its approval and when it was made and last changed, and by whom.
ALTER TABLE DeviceLogs
  ADD COLUMN Remarks VARCHAR(255) NOT NULL DEFAULT '',
  ADD COLUMN CreatedDate DATETIME NULL,
  ADD COLUMN LastModifiedDate DATETIME NULL,
  ADD COLUMN LastModifiedBy VARCHAR(100) NOT NULL DEFAULT '';

-- Shift rosters: a daily (7-day cycle), weekly or monthly pattern of shifts (ShiftId1..31) between two
-- dates with its weekly offs, and the shift it gives each day of that range.
CREATE TABLE ShiftRotationMasters (
  ShiftRotationMasterId INT AUTO_INCREMENT PRIMARY KEY,
  ShiftRotationMasterName VARCHAR(100) NOT NULL DEFAULT '',
  ShiftRotationMasterType VARCHAR(20) NOT NULL DEFAULT '',
  BeginDay DATETIME NULL,
  EndDay DATETIME NULL,
  ShiftId1 INT NOT NULL DEFAULT 0,
  ShiftId2 INT NOT NULL DEFAULT 0,
  ShiftId3 INT NOT NULL DEFAULT 0,
  ShiftId4 INT NOT NULL DEFAULT 0,
  ShiftId5 INT NOT NULL DEFAULT 0,
  ShiftId6 INT NOT NULL DEFAULT 0,
  ShiftId7 INT NOT NULL DEFAULT 0,
  ShiftId8 INT NOT NULL DEFAULT 0,
  ShiftId9 INT NOT NULL DEFAULT 0,
  ShiftId10 INT NOT NULL DEFAULT 0,
  ShiftId11 INT NOT NULL DEFAULT 0,
  ShiftId12 INT NOT NULL DEFAULT 0,
  ShiftId13 INT NOT NULL DEFAULT 0,
  ShiftId14 INT NOT NULL DEFAULT 0,
  ShiftId15 INT NOT NULL DEFAULT 0,
  ShiftId16 INT NOT NULL DEFAULT 0,
  ShiftId17 INT NOT NULL DEFAULT 0,
  ShiftId18 INT NOT NULL DEFAULT 0,
  ShiftId19 INT NOT NULL DEFAULT 0,
  ShiftId20 INT NOT NULL DEFAULT 0,
  ShiftId21 INT NOT NULL DEFAULT 0,
  ShiftId22 INT NOT NULL DEFAULT 0,
  ShiftId23 INT NOT NULL DEFAULT 0,
  ShiftId24 INT NOT NULL DEFAULT 0,
  ShiftId25 INT NOT NULL DEFAULT 0,
  ShiftId26 INT NOT NULL DEFAULT 0,
  ShiftId27 INT NOT NULL DEFAULT 0,
  ShiftId28 INT NOT NULL DEFAULT 0,
  ShiftId29 INT NOT NULL DEFAULT 0,
  ShiftId30 INT NOT NULL DEFAULT 0,
  ShiftId31 INT NOT NULL DEFAULT 0,
  SaturdayWeeklyOff SMALLINT NOT NULL DEFAULT 0,
  SundayWeeklyOff SMALLINT NOT NULL DEFAULT 0,
  WeeklyOff1 VARCHAR(10) NOT NULL DEFAULT '',
  WeeklyOff2 VARCHAR(10) NOT NULL DEFAULT '',
  WhichSaturDay VARCHAR(20) NOT NULL DEFAULT ''
);

CREATE TABLE ShiftRotationMasterShifts (
  ShiftRotationMasterId INT NOT NULL,
  ShiftDay DATE NOT NULL,
  ShiftId INT NOT NULL DEFAULT 0,
  PRIMARY KEY (ShiftRotationMasterId, ShiftDay)
);

-- The commands queued for the devices: a device fetches its pending ones (getrequest.aspx,
-- DeviceCommandGet.aspx) and reports each one's result in Status (devicecmd.aspx,
-- DeviceCommandPost.aspx). A face or photo sent apart from the command line is in DeviceFaceBio.
CREATE TABLE DeviceCommands (
  DeviceCommandId INT AUTO_INCREMENT PRIMARY KEY,
  DeviceId INT NOT NULL DEFAULT 0,
  SerialNumber VARCHAR(50) NOT NULL DEFAULT '',
  Title VARCHAR(255) NOT NULL DEFAULT '',
  Type VARCHAR(100) NOT NULL DEFAULT '',
  DeviceCommand LONGTEXT NULL,
  DeviceFaceBio LONGTEXT NULL,
  DeviceFaceBioId VARCHAR(20) NOT NULL DEFAULT '',
  FaceDeviceType VARCHAR(50) NOT NULL DEFAULT '',
  CreationDate DATETIME NOT NULL,
  ExecutionDate DATETIME NULL,
  Status VARCHAR(50) NOT NULL DEFAULT 'Pending',
  KEY (SerialNumber, Status)
);

-- What went wrong with a device's request, and what it sent.
CREATE TABLE DeviceErrorMessages (
  DeviceErrorMessageId INT AUTO_INCREMENT PRIMARY KEY,
  SerialNumber VARCHAR(50) NOT NULL DEFAULT '',
  ErrorMessage TEXT NULL,
  Content LONGTEXT NULL,
  ErrorDateTime DATETIME NOT NULL
);

-- The attendance calculation (CalculateAttendenceManagement) and what it reads.
-- Shifts and shift calendars share one table and one id space (ShiftType 'Shift' or 'ShiftCalendar');
-- times are "HH:mm", durations minutes, PartialDay a day of the week (Sunday 0). Shift 1 is the
-- weekly off the rosters give to off days; 2 the General shift a day without one works.
CREATE TABLE Shifts (
  ShiftId INT AUTO_INCREMENT PRIMARY KEY,
  ShiftFName VARCHAR(100) NOT NULL DEFAULT '',
  ShiftSName VARCHAR(50) NOT NULL DEFAULT '',
  ShiftType VARCHAR(20) NOT NULL DEFAULT 'Shift',
  BeginTime VARCHAR(5) NOT NULL DEFAULT '00:00',
  EndTime VARCHAR(5) NOT NULL DEFAULT '00:00',
  Break1 SMALLINT NOT NULL DEFAULT 0,
  Break1BeginTime VARCHAR(5) NOT NULL DEFAULT '',
  Break1EndTime VARCHAR(5) NOT NULL DEFAULT '',
  Break2 SMALLINT NOT NULL DEFAULT 0,
  Break2BeginTime VARCHAR(5) NOT NULL DEFAULT '',
  Break2EndTime VARCHAR(5) NOT NULL DEFAULT '',
  Break1Duration INT AS (IF(Break1<>0, COALESCE(TIME_TO_SEC(TIMEDIFF(Break1EndTime, Break1BeginTime)) DIV 60, 0), 0)) VIRTUAL,
  Break2Duration INT AS (IF(Break2<>0, COALESCE(TIME_TO_SEC(TIMEDIFF(Break2EndTime, Break2BeginTime)) DIV 60, 0), 0)) VIRTUAL,
  -- How many minutes before the shift begins its day's punches start.
  PunchBeginDuration INT NOT NULL DEFAULT 0,
  PunchEndDuration INT NOT NULL DEFAULT 0,
  IsGraceTimeApplicable SMALLINT NOT NULL DEFAULT 0,
  GraceTime VARCHAR(10) NOT NULL DEFAULT '',
  IsPartialDayApplicable SMALLINT NOT NULL DEFAULT 0,
  PartialDay VARCHAR(10) NOT NULL DEFAULT '',
  PartialDayBeginTime VARCHAR(5) NOT NULL DEFAULT '',
  PartialDayEndTime VARCHAR(5) NOT NULL DEFAULT '',
  FlexibleShift INT NOT NULL DEFAULT 0
);

INSERT INTO Shifts (ShiftId, ShiftFName, ShiftSName, BeginTime, EndTime) VALUES
  (1, 'Weekly Off', 'WO', '00:00', '00:00'),
  (2, 'General', 'GS', '09:00', '18:00');

-- The shift of each date of a shift calendar.
CREATE TABLE ShiftCalendarShifts (
  ShiftCalendarId INT NOT NULL,
  ShiftDate DATETIME NOT NULL,
  ShiftId INT NOT NULL,
  PRIMARY KEY (ShiftCalendarId, ShiftDate)
);

-- The shift or shift calendar an employee, or a department of a company, works between two dates,
-- and an employee's shift of one date (the shift schedule), which comes first.
CREATE TABLE EmployeeShifts (
  EmployeeShiftId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  ShiftId INT NOT NULL,
  ShiftType VARCHAR(20) NOT NULL DEFAULT 'Shift',
  FromDate DATETIME NOT NULL,
  ToDate DATETIME NOT NULL,
  LastModifiedBy VARCHAR(50) NOT NULL DEFAULT '',
  KEY (EmployeeId)
);

CREATE TABLE CompanyDepartmentShifts (
  CompanyDepartmentShiftId INT AUTO_INCREMENT PRIMARY KEY,
  CompanyId INT NOT NULL,
  DepartmentId INT NOT NULL,
  ShiftId INT NOT NULL,
  ShiftType VARCHAR(20) NOT NULL DEFAULT 'Shift',
  FromDate DATETIME NOT NULL,
  ToDate DATETIME NOT NULL
);

CREATE TABLE EmployeeShiftSchedules (
  EmployeeId INT NOT NULL,
  ShiftDate DATETIME NOT NULL,
  ShiftId INT NOT NULL,
  PRIMARY KEY (EmployeeId, ShiftDate)
);

-- A holiday of one company (CompanyId 0: of all) for the holiday groups listed ("1,3"; "" for every
-- employee; an employee in group -1 has only the holidays of every group).
CREATE TABLE Holidays (
  HolidayId INT AUTO_INCREMENT PRIMARY KEY,
  HolidayName VARCHAR(100) NOT NULL DEFAULT '',
  HolidayDate DATETIME NOT NULL,
  CompanyId INT NOT NULL DEFAULT 0,
  HolidayGroups VARCHAR(255) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT ''
);

-- A leave type; a leave taken on a weekly off or holiday counts only where ConsiderWeeklyOff or
-- ConsiderHoliday says so; MarkedAs "Absent" for leave without pay.
CREATE TABLE LeaveTypes (
  LeaveTypeId INT AUTO_INCREMENT PRIMARY KEY,
  LeaveTypeFName VARCHAR(100) NOT NULL DEFAULT '',
  LeaveTypeSName VARCHAR(50) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT '',
  YearlyLimit DOUBLE NOT NULL DEFAULT 0,
  CarryforwardLimit DOUBLE NOT NULL DEFAULT 0,
  IsAllowNegativeBalance SMALLINT NOT NULL DEFAULT 0,
  ConsiderWeeklyOff SMALLINT NOT NULL DEFAULT 0,
  ConsiderHoliday SMALLINT NOT NULL DEFAULT 0,
  MarkedAs VARCHAR(20) NOT NULL DEFAULT 'Present',
  Gender VARCHAR(10) NOT NULL DEFAULT ''
);
-- CL, SL and PL (ids 1 to 3) are kept: the leave types page may not rename or delete them.
INSERT INTO LeaveTypes (LeaveTypeId, LeaveTypeFName, LeaveTypeSName, YearlyLimit, Gender) VALUES
  (1, 'Casual Leave', 'CL', 12, 'All'),
  (2, 'Sick Leave', 'SL', 12, 'All'),
  (3, 'Privilege Leave', 'PL', 15, 'All');

-- The settings of the custom overtime report (Reports/CustomOTReport.aspx): one row once saved.
CREATE TABLE CustomOTSettings (
  CustomOTSettingsId INT PRIMARY KEY,
  WorkDurationTransactionCode VARCHAR(50) NOT NULL DEFAULT '',
  NormalOTTransactionCode VARCHAR(50) NOT NULL DEFAULT '',
  HolidayOTTransactionCode VARCHAR(50) NOT NULL DEFAULT '',
  WeeklyOffOTTransactionCode VARCHAR(50) NOT NULL DEFAULT '',
  NormalOTMultiplyBy DOUBLE NOT NULL DEFAULT 1,
  HolidayOTMultiplyBy DOUBLE NOT NULL DEFAULT 1,
  WeekOffOTMultiplyBy DOUBLE NOT NULL DEFAULT 1
);

-- The canteen: its items (CanteenItemCode is the work code a canteen device sends with a punch) with
-- what the employee and the employer pay, and its sessions, each with the item it serves by default.
CREATE TABLE CanteenItems (
  CanteenItemId INT AUTO_INCREMENT PRIMARY KEY,
  CanteenItemName VARCHAR(100) NOT NULL DEFAULT '',
  CanteenItemSName VARCHAR(50) NOT NULL DEFAULT '',
  CanteenItemCode VARCHAR(20) NOT NULL DEFAULT '',
  EmployeeContribution DOUBLE NOT NULL DEFAULT 0,
  EmployerContribution DOUBLE NOT NULL DEFAULT 0
);

CREATE TABLE CanteenTimings (
  CanteenTimingId INT AUTO_INCREMENT PRIMARY KEY,
  CanteenTimingName VARCHAR(100) NOT NULL DEFAULT '',
  CanteenTimingCode VARCHAR(50) NOT NULL DEFAULT '',
  BeginTime VARCHAR(5) NOT NULL DEFAULT '00:00',
  EndTime VARCHAR(5) NOT NULL DEFAULT '00:00',
  DefaultItem INT NOT NULL DEFAULT 0
);

-- The employees enrolled on each device.
CREATE TABLE DeviceUsers (
  DeviceId INT NOT NULL,
  EmployeeId INT NOT NULL,
  VerifyGroup VARCHAR(20) NOT NULL DEFAULT '',
  PRIMARY KEY (DeviceId, EmployeeId)
);

-- What the devices upload, queued until the background loop imports it (DeviceType "" for push
-- devices, "MUAI" for face devices); each row is named "<kind>_<stamp or serial>_..." by the page
-- that queued it.
CREATE TABLE DeviceTransactionDump (
  DeviceTransactionId INT AUTO_INCREMENT PRIMARY KEY,
  DeviceTransactionName VARCHAR(255) NOT NULL,
  DeviceTransactionData LONGTEXT NOT NULL,
  DeviceType VARCHAR(20) NOT NULL DEFAULT ''
);

CREATE TABLE DeviceUserDump (
  DeviceUserId INT AUTO_INCREMENT PRIMARY KEY,
  DeviceUserName VARCHAR(255) NOT NULL,
  DeviceUserData LONGTEXT NOT NULL,
  DeviceType VARCHAR(20) NOT NULL DEFAULT ''
);

CREATE TABLE AttendancePhotoDump (
  AttendancePhotoId INT AUTO_INCREMENT PRIMARY KEY,
  AttendancePhotoName VARCHAR(255) NOT NULL,
  AttendancePhotoData LONGBLOB NOT NULL
);

-- The slave devices of a master device (Devices.MasterId 1), which get the users enrolled on it.
CREATE TABLE SlaveDevices (
  MasterDeviceId INT NOT NULL,
  SlaveDeviceId INT NOT NULL,
  PRIMARY KEY (MasterDeviceId, SlaveDeviceId)
);

-- The operations the devices logged (OPLOG).
CREATE TABLE DeviceOperationLogs (
  DeviceOperationLogId INT AUTO_INCREMENT PRIMARY KEY,
  DeviceId INT NOT NULL DEFAULT 0,
  SerialNumber VARCHAR(50) NOT NULL DEFAULT '',
  LogType INT NOT NULL,
  LogDateTime DATETIME NOT NULL
);

-- The employees' biometric templates: BioType "Fingerprint", "Palm" or "Face", BioId the finger,
-- palm or face index (121: face photo). A face is kept in Bio and in FaceBio1 (FaceBio1 and FaceBio2
-- together hold it where a database splits it).
CREATE TABLE EmployeesBio (
  EmployeeBioId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  BioType VARCHAR(20) NOT NULL DEFAULT '',
  BioId INT NOT NULL DEFAULT 0,
  Bio LONGTEXT NULL,
  BioVersion VARCHAR(20) NOT NULL DEFAULT '',
  FaceBio1 LONGTEXT NULL,
  FaceBio2 LONGTEXT NULL,
  BiodataType VARCHAR(10) NOT NULL DEFAULT '',
  UNIQUE KEY (EmployeeId, BioType, BioId)
);

-- The attendance states a punch carries (its C4), by code.
CREATE TABLE AttendanceStates (
  AttendanceStateId INT PRIMARY KEY,
  AttendanceStateName VARCHAR(50) NOT NULL
);

INSERT INTO AttendanceStates (AttendanceStateId, AttendanceStateName) VALUES
  (0, 'Check In'), (1, 'Check Out'), (2, 'Break Out'), (3, 'Break In'), (4, 'Overtime In'), (5, 'Overtime Out');

-- The devices' verification modes by code (the codes the employee pages and imports use).
CREATE TABLE VerificationModes (
  VerifyMode INT PRIMARY KEY,
  VerifyModeName VARCHAR(100) NOT NULL
);
INSERT INTO VerificationModes (VerifyMode, VerifyModeName) VALUES
  (0, 'Finger or Face or Card or Password'), (1, 'Finger'), (2, 'User ID'), (3, 'Password'), (4, 'Card'),
  (5, 'Finger or Password'), (6, 'Finger or Card'), (7, 'Card or Password'), (8, 'User ID and Finger'),
  (9, 'Finger and Password'), (10, 'Card and Finger'), (11, 'Card and Password'), (12, 'Finger and Card and Password'),
  (13, 'User ID and Finger and Password'), (14, 'User ID and Finger or Card and Finger'), (15, 'Face'),
  (16, 'Face and Finger'), (17, 'Face and Password'), (18, 'Face and Card'), (19, 'Face and Finger and Card'),
  (20, 'Face and Finger and Password'), (25, 'Palm'), (26, 'Palm and Card'), (27, 'Palm and Face'),
  (28, 'Palm and Finger'), (29, 'Palm and Finger and Face'), (200, 'Other');

-- Payroll: each employee's salary structures (the monthly amounts from an effective date,
-- with their extra earning and deduction lines), the payroll formulas (HRA, DA, PF... as
-- expressions of B, H, D and C), the employee's pay and bank details, the monthly payslips (copied
-- from the structure, the attendance, the loan repayments and the reimbursements, with their own
-- lines) and the reimbursements.
CREATE TABLE SalaryStructures (
  SalaryStructureId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  EffectiveDate DATETIME NOT NULL,
  Basic DOUBLE NOT NULL DEFAULT 0,
  HRA DOUBLE NOT NULL DEFAULT 0,
  DA DOUBLE NOT NULL DEFAULT 0,
  Conveyance DOUBLE NOT NULL DEFAULT 0,
  TDS DOUBLE NOT NULL DEFAULT 0,
  TDSApplicable SMALLINT NOT NULL DEFAULT 0,
  PF DOUBLE NOT NULL DEFAULT 0,
  PFEmployerContribution DOUBLE NOT NULL DEFAULT 0,
  PFApplicable SMALLINT NOT NULL DEFAULT 0,
  IsPFFloating SMALLINT NOT NULL DEFAULT 0,
  ESIC DOUBLE NOT NULL DEFAULT 0,
  ESICEmployerContribution DOUBLE NOT NULL DEFAULT 0,
  ESICApplicable SMALLINT NOT NULL DEFAULT 0,
  IsESICFloating SMALLINT NOT NULL DEFAULT 0,
  PT DOUBLE NOT NULL DEFAULT 0,
  PTApplicable SMALLINT NOT NULL DEFAULT 0,
  IsPTFloating SMALLINT NOT NULL DEFAULT 0,
  OTPerHour DOUBLE NOT NULL DEFAULT 0,
  OTApplicable SMALLINT NOT NULL DEFAULT 0,
  -- The loss of pay a day (SalaryStructure.LOPPerHour); a fixed one is for a month of 31 days.
  LOP DOUBLE NOT NULL DEFAULT 0,
  LOPApplicable SMALLINT NOT NULL DEFAULT 0,
  IsLOPFixed SMALLINT NOT NULL DEFAULT 0,
  KEY (EmployeeId)
);

CREATE TABLE SalaryStructureEarnings (
  SalaryStructureEarningId INT AUTO_INCREMENT PRIMARY KEY,
  SalaryStructureId INT NOT NULL,
  EarningType VARCHAR(100) NOT NULL DEFAULT '',
  Amount DOUBLE NOT NULL DEFAULT 0,
  IsTaxable SMALLINT NOT NULL DEFAULT 0,
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  KEY (SalaryStructureId)
);

CREATE TABLE SalaryStructureDeductions (
  SalaryStructureDeductionId INT AUTO_INCREMENT PRIMARY KEY,
  SalaryStructureId INT NOT NULL,
  DeductionType VARCHAR(100) NOT NULL DEFAULT '',
  Amount DOUBLE NOT NULL DEFAULT 0,
  IsTaxable SMALLINT NOT NULL DEFAULT 0,
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  KEY (SalaryStructureId)
);

CREATE TABLE PayrollFormulas (
  FormulaName VARCHAR(50) NOT NULL PRIMARY KEY,
  FormulaValue VARCHAR(500) NOT NULL DEFAULT ''
);

CREATE TABLE EmployeePayDetails (
  EmployeePayDetailId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL UNIQUE,
  BankName VARCHAR(100) NOT NULL DEFAULT '',
  BankAccountNumber VARCHAR(50) NOT NULL DEFAULT '',
  ISCECode VARCHAR(50) NOT NULL DEFAULT '',
  PANCardNumber VARCHAR(50) NOT NULL DEFAULT '',
  PaymentType VARCHAR(20) NOT NULL DEFAULT '',
  PFNumber VARCHAR(50) NOT NULL DEFAULT '',
  PFScheme VARCHAR(50) NOT NULL DEFAULT '',
  ESICNumber VARCHAR(50) NOT NULL DEFAULT ''
);

-- PaySlipDate is the first of the payslip's month; OTHours hours:minutes.
CREATE TABLE PaySlips (
  PaySlipRecordId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  PaySlipDate DATETIME NOT NULL,
  Basic DOUBLE NOT NULL DEFAULT 0,
  HRA DOUBLE NOT NULL DEFAULT 0,
  DA DOUBLE NOT NULL DEFAULT 0,
  Conveyance DOUBLE NOT NULL DEFAULT 0,
  TDS DOUBLE NOT NULL DEFAULT 0,
  PF DOUBLE NOT NULL DEFAULT 0,
  PFEmployerContribution DOUBLE NOT NULL DEFAULT 0,
  ESIC DOUBLE NOT NULL DEFAULT 0,
  ESICEmployerContribution DOUBLE NOT NULL DEFAULT 0,
  PT DOUBLE NOT NULL DEFAULT 0,
  OTHours VARCHAR(10) NOT NULL DEFAULT '',
  OTPerHour DOUBLE NOT NULL DEFAULT 0,
  TotalOT DOUBLE NOT NULL DEFAULT 0,
  AbsentDays DOUBLE NOT NULL DEFAULT 0,
  LWOPDays DOUBLE NOT NULL DEFAULT 0,
  LOPPerDay DOUBLE NOT NULL DEFAULT 0,
  TotalLOP DOUBLE NOT NULL DEFAULT 0,
  IsFreezed SMALLINT NOT NULL DEFAULT 0,
  KEY (EmployeeId, PaySlipDate)
);

CREATE TABLE PaySlipEarnings (
  PaySlipEarningId INT AUTO_INCREMENT PRIMARY KEY,
  PaySlipRecordId INT NOT NULL,
  EarningType VARCHAR(100) NOT NULL DEFAULT '',
  Amount DOUBLE NOT NULL DEFAULT 0,
  IsTaxable SMALLINT NOT NULL DEFAULT 0,
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  KEY (PaySlipRecordId)
);

CREATE TABLE PaySlipDeductions (
  PaySlipDeductionId INT AUTO_INCREMENT PRIMARY KEY,
  PaySlipRecordId INT NOT NULL,
  DeductionType VARCHAR(100) NOT NULL DEFAULT '',
  Amount DOUBLE NOT NULL DEFAULT 0,
  IsTaxable SMALLINT NOT NULL DEFAULT 0,
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  KEY (PaySlipRecordId)
);

CREATE TABLE Reimbursements (
  ReimbursementId INT AUTO_INCREMENT PRIMARY KEY,
  EmployeeId INT NOT NULL,
  ReimbursementDate DATETIME NOT NULL,
  ReimbursementAmount DOUBLE NOT NULL DEFAULT 0,
  ReimbursementReason VARCHAR(100) NOT NULL DEFAULT '',
  IsApproved SMALLINT NOT NULL DEFAULT 0,
  Remarks VARCHAR(255) NOT NULL DEFAULT '',
  FOREIGN KEY (EmployeeId) REFERENCES Employees (EmployeeId)
);

-- Where the background loop copies the punches (ParallelDatabaseDetails, one row, set by the
-- product's own tools): the database, its table and the column each punch field goes into (blank:
-- not copied), with the formats of the dates; the password is kept encrypted.
CREATE TABLE ParallelDatabaseDetails (
  ParallelDatabaseDetailsId INT PRIMARY KEY,
  IsParallelDatabaseDowload INT NOT NULL DEFAULT 0,
  IsReservedField1 INT NOT NULL DEFAULT 0,
  IsReservedField2 INT NOT NULL DEFAULT 0,
  AttPhoto VARCHAR(255) NOT NULL DEFAULT '',
  DatabaseName VARCHAR(255) NOT NULL DEFAULT '',
  DatabasePassword VARCHAR(255) NOT NULL DEFAULT '',
  DatabaseType VARCHAR(255) NOT NULL DEFAULT '',
  DatabaseUserName VARCHAR(255) NOT NULL DEFAULT '',
  DeviceId VARCHAR(255) NOT NULL DEFAULT '',
  DeviceShortName VARCHAR(255) NOT NULL DEFAULT '',
  Direction VARCHAR(255) NOT NULL DEFAULT '',
  DownloadDate VARCHAR(255) NOT NULL DEFAULT '',
  DownloadDateFormat VARCHAR(255) NOT NULL DEFAULT '',
  EmployeeCode VARCHAR(255) NOT NULL DEFAULT '',
  EmployeeCodeInDevice VARCHAR(255) NOT NULL DEFAULT '',
  InValue VARCHAR(255) NOT NULL DEFAULT '',
  LogDate VARCHAR(255) NOT NULL DEFAULT '',
  LogDate2 VARCHAR(255) NOT NULL DEFAULT '',
  LogDate2Format VARCHAR(255) NOT NULL DEFAULT '',
  LogDateFormat VARCHAR(255) NOT NULL DEFAULT '',
  LogDateTime VARCHAR(255) NOT NULL DEFAULT '',
  LogDateTime2 VARCHAR(255) NOT NULL DEFAULT '',
  LogDateTime2Format VARCHAR(255) NOT NULL DEFAULT '',
  LogDateTimeFormat VARCHAR(255) NOT NULL DEFAULT '',
  LogTime VARCHAR(255) NOT NULL DEFAULT '',
  LogTime2 VARCHAR(255) NOT NULL DEFAULT '',
  LogTime2Format VARCHAR(255) NOT NULL DEFAULT '',
  LogTimeFormat VARCHAR(255) NOT NULL DEFAULT '',
  OutValue VARCHAR(255) NOT NULL DEFAULT '',
  Port VARCHAR(255) NOT NULL DEFAULT '',
  ReservedField1 VARCHAR(255) NOT NULL DEFAULT '',
  ReservedField1Value VARCHAR(255) NOT NULL DEFAULT '',
  ReservedField2 VARCHAR(255) NOT NULL DEFAULT '',
  ReservedField2Value VARCHAR(255) NOT NULL DEFAULT '',
  SerialNumb VARCHAR(255) NOT NULL DEFAULT '',
  ServerName VARCHAR(255) NOT NULL DEFAULT '',
  Service VARCHAR(255) NOT NULL DEFAULT '',
  TableName VARCHAR(255) NOT NULL DEFAULT '',
  VerifyMode VARCHAR(255) NOT NULL DEFAULT '',
  WorkCode VARCHAR(255) NOT NULL DEFAULT ''
);

-- The scheduled export of the punches to an FTP or WebDav server (FTPCustomFormat), one row once
-- saved: the server, the daily run time and last run, and the file's layout (its fields and their
-- formats, the in and out labels).
CREATE TABLE FTPFormatSettings (
  FTPFormatSettingsId INT PRIMARY KEY,
  EnableFTPSettings VARCHAR(255) NOT NULL DEFAULT '',
  SettingsType VARCHAR(255) NOT NULL DEFAULT '',
  HostName VARCHAR(255) NOT NULL DEFAULT '',
  UserName VARCHAR(255) NOT NULL DEFAULT '',
  UserPassword VARCHAR(255) NOT NULL DEFAULT '',
  Port VARCHAR(255) NOT NULL DEFAULT '',
  Directory VARCHAR(255) NOT NULL DEFAULT '',
  EnableProxy VARCHAR(255) NOT NULL DEFAULT '',
  ProxyAddress VARCHAR(255) NOT NULL DEFAULT '',
  ProxyUserName VARCHAR(255) NOT NULL DEFAULT '',
  ProxyPassword VARCHAR(255) NOT NULL DEFAULT '',
  DailyRunTime VARCHAR(255) NOT NULL DEFAULT '',
  LastRunTime VARCHAR(255) NOT NULL DEFAULT '',
  FTPReportType VARCHAR(255) NOT NULL DEFAULT '',
  FileName VARCHAR(255) NOT NULL DEFAULT '',
  PrefixFileName VARCHAR(255) NOT NULL DEFAULT '',
  FileExtenstion VARCHAR(255) NOT NULL DEFAULT '',
  FieldSeperator VARCHAR(255) NOT NULL DEFAULT '',
  Field_1_Name VARCHAR(255) NOT NULL DEFAULT '',
  Field_1_Format VARCHAR(255) NOT NULL DEFAULT '',
  Field_2_Name VARCHAR(255) NOT NULL DEFAULT '',
  Field_2_Format VARCHAR(255) NOT NULL DEFAULT '',
  Field_3_Name VARCHAR(255) NOT NULL DEFAULT '',
  Field_3_Format VARCHAR(255) NOT NULL DEFAULT '',
  Field_4_Name VARCHAR(255) NOT NULL DEFAULT '',
  Field_4_Format VARCHAR(255) NOT NULL DEFAULT '',
  Field_5_Name VARCHAR(255) NOT NULL DEFAULT '',
  Field_5_Format VARCHAR(255) NOT NULL DEFAULT '',
  Field_6_Name VARCHAR(255) NOT NULL DEFAULT '',
  Field_6_Format VARCHAR(255) NOT NULL DEFAULT '',
  Field_7_Name VARCHAR(255) NOT NULL DEFAULT '',
  Field_7_Format VARCHAR(255) NOT NULL DEFAULT '',
  Field_8_Name VARCHAR(255) NOT NULL DEFAULT '',
  Field_8_Format VARCHAR(255) NOT NULL DEFAULT '',
  Field_9_Name VARCHAR(255) NOT NULL DEFAULT '',
  Field_9_Format VARCHAR(255) NOT NULL DEFAULT '',
  In_Dir_txtbox_Value VARCHAR(255) NOT NULL DEFAULT '',
  Out_Dir_txtbox_Value VARCHAR(255) NOT NULL DEFAULT '',
  Out_Dir_lbl_Name VARCHAR(255) NOT NULL DEFAULT '',
  Out_Dir_txtBox_name VARCHAR(255) NOT NULL DEFAULT '',
  BreakIn_txtbx_value VARCHAR(255) NOT NULL DEFAULT '',
  BreakOut_txtbx_value VARCHAR(255) NOT NULL DEFAULT ''
);

-- The columns a custom export (CustomReport: "Attendance Logs", "Device Logs") writes, in order.
CREATE TABLE CustomReportFields (
  ReportName VARCHAR(100) NOT NULL,
  FieldOrder INT NOT NULL DEFAULT 0,
  FieldName VARCHAR(100) NOT NULL DEFAULT '',
  FieldValueName VARCHAR(100) NOT NULL DEFAULT '',
  KEY (ReportName)
);

-- Where the recalculated attendance is copied (one row): the parallel database and, for each
-- detail, the column it goes into (blank: not copied) with its date or time format.
CREATE TABLE ParallelAttLogExportDetails (
  ParallelAttLogExportDetailsId INT PRIMARY KEY,
  IsParallelDatabaseDowload INT NOT NULL DEFAULT 0,
  DatabaseType VARCHAR(50) NOT NULL DEFAULT '',
  ServerName VARCHAR(255) NOT NULL DEFAULT '',
  Port VARCHAR(10) NOT NULL DEFAULT '',
  Service VARCHAR(255) NOT NULL DEFAULT '',
  DatabaseName VARCHAR(255) NOT NULL DEFAULT '',
  DatabaseUserName VARCHAR(255) NOT NULL DEFAULT '',
  DatabasePassword VARCHAR(255) NOT NULL DEFAULT '',
  DBPath VARCHAR(255) NOT NULL DEFAULT '',
  TableName VARCHAR(255) NOT NULL DEFAULT '',
  EmployeeCode VARCHAR(255) NOT NULL DEFAULT '',
  EmployeeName VARCHAR(255) NOT NULL DEFAULT '',
  AttendanceDate VARCHAR(255) NOT NULL DEFAULT '',
  AttendanceDateFormat VARCHAR(255) NOT NULL DEFAULT '',
  Company VARCHAR(255) NOT NULL DEFAULT '',
  Category VARCHAR(255) NOT NULL DEFAULT '',
  Department VARCHAR(255) NOT NULL DEFAULT '',
  Designation VARCHAR(255) NOT NULL DEFAULT '',
  EmployementType VARCHAR(255) NOT NULL DEFAULT '',
  InDate VARCHAR(255) NOT NULL DEFAULT '',
  InDateFormat VARCHAR(255) NOT NULL DEFAULT '',
  InTime VARCHAR(255) NOT NULL DEFAULT '',
  InTimeFormat VARCHAR(255) NOT NULL DEFAULT '',
  outDate VARCHAR(255) NOT NULL DEFAULT '',
  outDateFormat VARCHAR(255) NOT NULL DEFAULT '',
  outTime VARCHAR(255) NOT NULL DEFAULT '',
  outTimeFormat VARCHAR(255) NOT NULL DEFAULT '',
  Status VARCHAR(255) NOT NULL DEFAULT '',
  StatusCode VARCHAR(255) NOT NULL DEFAULT '',
  Duration VARCHAR(255) NOT NULL DEFAULT '',
  LateBy VARCHAR(255) NOT NULL DEFAULT '',
  EarlyBy VARCHAR(255) NOT NULL DEFAULT '',
  OverTime VARCHAR(255) NOT NULL DEFAULT '',
  IsOnLeave VARCHAR(255) NOT NULL DEFAULT '',
  LeaveType VARCHAR(255) NOT NULL DEFAULT '',
  IsOnOD VARCHAR(255) NOT NULL DEFAULT '',
  ODDuration VARCHAR(255) NOT NULL DEFAULT '',
  PunchRecords VARCHAR(255) NOT NULL DEFAULT '',
  ShiftName VARCHAR(255) NOT NULL DEFAULT '',
  InDevice VARCHAR(255) NOT NULL DEFAULT '',
  InLocation VARCHAR(255) NOT NULL DEFAULT '',
  outDevice VARCHAR(255) NOT NULL DEFAULT '',
  outLocation VARCHAR(255) NOT NULL DEFAULT '',
  IsReservedField1 INT NOT NULL DEFAULT 0,
  ReservedField1 VARCHAR(255) NOT NULL DEFAULT '',
  ReservedField1Value VARCHAR(255) NOT NULL DEFAULT '',
  IsReservedField2 INT NOT NULL DEFAULT 0,
  ReservedField2 VARCHAR(255) NOT NULL DEFAULT '',
  ReservedField2Value VARCHAR(255) NOT NULL DEFAULT '',
  IsReservedField3 INT NOT NULL DEFAULT 0,
  ReservedField3 VARCHAR(255) NOT NULL DEFAULT '',
  ReservedField3Value VARCHAR(255) NOT NULL DEFAULT ''
);

-- The shift groups an employee may be given.
CREATE TABLE ShiftGroups (
  ShiftGroupId INT AUTO_INCREMENT PRIMARY KEY,
  ShiftGroupFName VARCHAR(100) NOT NULL DEFAULT '',
  ShiftGroupSName VARCHAR(50) NOT NULL DEFAULT ''
);

-- The layout the punch logs were last exported to text files in (Reports/ExportLogsInCustomFormat),
-- one row once saved: the FTP export's file layout, and whether the logs go to text files.
CREATE TABLE LogRecordsFormatSettings LIKE FTPFormatSettings;
ALTER TABLE LogRecordsFormatSettings ADD COLUMN UploadlogToTxtFile SMALLINT NOT NULL DEFAULT 0;

-- When a leave entry was last changed (the leave entries' lists show it).
ALTER TABLE LeaveEntries ADD COLUMN LastModifiedDate DATETIME NULL;

-- The shifts each shift group allows.
CREATE TABLE ShiftGroupShifts (
  ShiftGroupId INT NOT NULL,
  ShiftId INT NOT NULL,
  PRIMARY KEY (ShiftGroupId, ShiftId)
);

-- Device greetings: a message a device shows from StartTime ("yyyy-MM-dd HH:mm") for
-- ValidMinutes; GreetingType "Public" (to all) or "Personal" (to the employees it is assigned to).
CREATE TABLE DeviceGreetings (
  DeviceGreetingId INT AUTO_INCREMENT PRIMARY KEY,
  DeviceId INT NOT NULL,
  Content VARCHAR(500) NOT NULL DEFAULT '',
  GreetingType VARCHAR(20) NOT NULL DEFAULT 'Public',
  StartTime VARCHAR(16) NOT NULL DEFAULT '',
  ValidMinutes INT NOT NULL DEFAULT 0
);

-- A device's going online or offline ("Online", "Offline"), as the downloader (Source) saw it.
CREATE TABLE DeviceConnectivityLogs (
  DeviceConnectivityLogId INT AUTO_INCREMENT PRIMARY KEY,
  StatusDateTime DATETIME NOT NULL,
  DeviceId INT NOT NULL DEFAULT 0,
  DeviceStatus VARCHAR(50) NOT NULL DEFAULT '',
  Source VARCHAR(100) NOT NULL DEFAULT ''
);
