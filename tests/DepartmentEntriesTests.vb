Imports System.Data
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' A department head's pages on the self-service site (017 DepartmentEntries): the department's
''' leave, punches and OD entries with their approval mails, leave balances, profiles, shifts, the
''' OT register, the shift calendar and a mobile punch's photo.
''' </summary>
Public Class DepartmentEntriesTests

#Region "Leave"

    <Fact>
    Public Sub LeaveRecords_ListsTheDepartmentsPendingLeave()
        Dim objTeam As Team = MakeTeam()
        Dim intLeaveTypeId As Integer = MakeLeaveType(10)
        MakeLeave(objTeam.Staff.EmployeeId, intLeaveTypeId, #2025-07-01#, #2025-07-02#, "FullDay", 0)
        MakeLeave(objTeam.Head.EmployeeId, intLeaveTypeId, #2025-07-03#, #2025-07-03#, "FullDay", 0)
        MakeLeave(objTeam.Staff.EmployeeId, intLeaveTypeId, #2025-07-08#, #2025-07-08#, "HalfDay", -1)

        Dim objClient As SiteClient = OpenPage(objTeam, "LeaveRecords.aspx")
        Assert.Equal({objTeam.Staff.EmployeeCode, "LT" & intLeaveTypeId, "FullDay", "01/07/2025", "02/07/2025", "Family function", "0"}, GridRows(objClient).Single().Skip(1).Take(8).Where(Function(s, i) i <> 1).ToArray())
        objClient.PostBack("drp_ApprovedStatus", "drp_ApprovedStatus", "All")
        Assert.Equal(2, GridRows(objClient).Count)
    End Sub

    <Fact>
    Public Sub LeaveRecords_ApprovesAnApplication_AndMailsTheEmployee()
        Dim objTeam As Team = MakeTeam()
        Dim intLeaveTypeId As Integer = MakeLeaveType(10)
        Dim intLeaveEntryId As Integer = MakeLeave(objTeam.Staff.EmployeeId, intLeaveTypeId, #2025-07-01#, #2025-07-02#, "FullDay", 0)
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim objClient As SiteClient = OpenPage(objTeam, "LeaveRecords.aspx")

            objClient.PostBack("Dg_EmployeeLeaveEntries", "__EVENTARGUMENT", "Insert", "hdn_EmployeeLeaveEntryId", intLeaveEntryId.ToString(), "hdn_EmployeeId", objTeam.Staff.EmployeeId.ToString(),
                "hdn_EmployeeCode", objTeam.Staff.EmployeeCode, "hdn_FromDate", "2025-07-01", "hdn_ToDate", "2025-07-02", "hdn_LeaveCode", "LT" & intLeaveTypeId, "hdn_CreateDate", "2025-06-20 10:00",
                "hdn_LastApprovedStatus", "0", "drp_LeaveType", intLeaveTypeId.ToString(), "Dg_EmployeeLeaveEntries$LeaveStatus", "Full Day", "txt_Remarks", "Family function",
                "drp_FromDateday", "01", "drp_FromDatemonth", "07", "drp_FromDateYear", "2025", "drp_ToDateday", "02", "drp_ToDatemonth", "07", "drp_ToDateYear", "2025",
                "chk_IsApproved", "on", "txt_ApprovedBy", "", "txt_ApprovalRemarks", "Enjoy")

            Assert.Equal("Leave Entry Upadated Successfully. ", GridMessage(objClient))
            Dim drEntry As DataRow = Entry("LeaveEntries", "LeaveEntryId", intLeaveEntryId)
            Assert.Equal({"-1", objTeam.Head.EmployeeName, "FullDay"}, {drEntry("IsApproved").ToString(), drEntry("ApprovedBy").ToString(), drEntry("LeaveStatus").ToString()})
            Dim strMail As String = objSmtp.WaitFor().Single()
            Assert.StartsWith("To: " & objTeam.Staff.Email & vbLf & "Subject: Your leave request has been Approved", strMail)
            Assert.Contains("Enjoy", strMail)
        End Using
    End Sub

    <Fact>
    Public Sub LeaveRecords_DeletesAnApplication()
        Dim objTeam As Team = MakeTeam()
        Dim intLeaveEntryId As Integer = MakeLeave(objTeam.Staff.EmployeeId, MakeLeaveType(10), #2025-07-01#, #2025-07-01#, "FullDay", 0)
        Dim objClient As SiteClient = OpenPage(objTeam, "LeaveRecords.aspx")

        objClient.PostBack("Dg_EmployeeLeaveEntries", "__EVENTARGUMENT", "Delete:0", "hdn_EmployeeLeaveEntryId", intLeaveEntryId.ToString(), "hdn_EmployeeCode", objTeam.Staff.EmployeeCode,
            "hdn_FromDate", "2025-07-01", "hdn_ToDate", "2025-07-01", "hdn_LeaveCode", "CL")

        Assert.Equal("Leave Entry Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(Entry("LeaveEntries", "LeaveEntryId", intLeaveEntryId))
    End Sub

    <Fact>
    Public Sub LeaveRecords_ApprovesTheSelectedApplicationsAtOnce_AndMailsEach()
        Dim objTeam As Team = MakeTeam()
        Dim intLeaveEntryId As Integer = MakeLeave(objTeam.Staff.EmployeeId, MakeLeaveType(10), #2025-08-04#, #2025-08-05#, "FullDay", 0)
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim objClient As SiteClient = OpenPage(objTeam, "LeaveRecords.aspx")

            objClient.PostBack("", "Dg_EmployeeLeaveEntries$sel", "0", "chk_IsApproved_Bulk", "on", "hdn_Remarks", "All approved", "hdn_ApprovedBy", "Manager", "btn_UpdateSave1", "Save")

            Assert.Contains("alert('1 Employees Leave Entry Status Updated Successfully')", objClient.Html)
            Dim drEntry As DataRow = Entry("LeaveEntries", "LeaveEntryId", intLeaveEntryId)
            Assert.Equal({"-1", "Manager", "All approved"}, {drEntry("IsApproved").ToString(), drEntry("ApprovedBy").ToString(), drEntry("Remarks").ToString()})
            Assert.StartsWith("To: " & objTeam.Staff.Email & vbLf & "Subject: Your leave request has been Approved", objSmtp.WaitFor().Single())
        End Using
    End Sub

    <Fact>
    Public Sub EmployeeLeaves_ShowsTheSubordinatesBalanceOfTheYear()
        Dim objTeam As Team = MakeTeam()
        Dim intLeaveTypeId As Integer = MakeLeaveType(10)
        MakeLeave(objTeam.Staff.EmployeeId, intLeaveTypeId, New Date(Today.Year, 2, 2), New Date(Today.Year, 2, 4), "FullDay", -1)
        Dim objClient As SiteClient = OpenPage(objTeam, "EmployeeLeaves.aspx")
        Assert.Equal(objTeam.Staff.EmployeeCode & ":" & objTeam.Staff.EmployeeName, objClient.Text("lbl_EmpName"))

        objClient.PostBack("drp_Year", "drp_Year", Today.Year.ToString())
        Assert.Equal({Today.Year.ToString(), "10", "3", "7"}, GridRows(objClient).Single(Function(arrCells) arrCells(0) = "LT" & intLeaveTypeId).Skip(2).ToArray())
    End Sub

#End Region

#Region "Punches"

    <Fact>
    Public Sub PunchRecords_ListsTheDepartmentsPunchesOfTheMonth()
        Dim objTeam As Team = MakeTeam()
        MakeManualPunch(objTeam.Staff, #2025-09-03 18:30#)
        MakeManualPunch(objTeam.Head, #2025-09-03 18:40#)
        Dim objClient As SiteClient = OpenPage(objTeam, "PunchRecords.aspx")
        objClient.PostBack("", "drp_SelectMonth", "9", "txt_Year", "2025")

        Assert.Equal({objTeam.Staff.EmployeeCode, objTeam.Staff.EmployeeName, "03/09/2025", "18:30", "out", "Left early", "0"}, GridRows(objClient).Single().Skip(1).Take(8).Where(Function(s, i) i <> 2).ToArray())
        ' With no device the list holds its All, and the page opens.
        Assert.Equal("0", SelectedOption(WithoutDevices(Function() OpenPage(objTeam, "PunchRecords.aspx")), "drp_FilterDevice"))
    End Sub

    <Fact>
    Public Sub PunchRecords_ApprovesAManualPunch_AndMailsTheEmployee()
        Dim objTeam As Team = MakeTeam()
        Dim strDeviceId As String = TestDevice().DeviceId.ToString()
        MakeManualPunch(objTeam.Staff, #2025-09-04 18:30#)
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim objClient As SiteClient = OpenPage(objTeam, "PunchRecords.aspx")
            objClient.PostBack("", "drp_SelectMonth", "9", "txt_Year", "2025")
            Dim strId As String = PunchId(objClient)

            objClient.PostBack("Dg_EmployeeLogRecords", "__EVENTARGUMENT", "Insert", "hdn_EmployeeManualEntryId", strId, "hdn_EmployeeId", objTeam.Staff.EmployeeId.ToString(),
                "hdn_EmployeeCode", objTeam.Staff.EmployeeCode, "hdn_EmployeeCodeInDevice", objTeam.Staff.DeviceCode, "hdn_LogTableName", "DeviceLogs_9_2025", "hdn_CreateDate", "2025-09-04 19:00",
                "hdn_LastApprovedStatus", "0", "hdn_LogDateTime", "2025-09-04 18:30:00", "drp_Direcion", "out", "drp_DeviceName", strDeviceId, "txt_Remarks", "Left early",
                "drp_ddFromDate", "04", "drp_mmFromDate", "09", "drp_yyyyFromDate", "2025", "drp_HHBeginTime", "18", "drp_mmBeginTime", "30", "chk_IsApproved", "on", "txt_ApprovedBy", "Manager")

            Assert.Equal("Manual Entry Updated Successfully. ", GridMessage(objClient))
            Dim drPunch As DataRow = Entry("DeviceLogs_9_2025", "DeviceLogId", CInt(strId))
            Assert.Equal({"-1", "Manager", strDeviceId, "2025-09-04 18:30"}, {drPunch("IsApproved").ToString(), drPunch("C2").ToString(), drPunch("DeviceId").ToString(), CDate(drPunch("LogDate")).ToString("yyyy-MM-dd HH:mm")})
            Assert.StartsWith("To: " & objTeam.Staff.Email & vbLf & "Subject: Your Manual Log request has been Approved", objSmtp.WaitFor().Single())
        End Using
    End Sub

    <Fact>
    Public Sub PunchRecords_DeletesAPunch()
        Dim objTeam As Team = MakeTeam()
        MakeManualPunch(objTeam.Staff, #2025-09-05 18:30#)
        Dim objClient As SiteClient = OpenPage(objTeam, "PunchRecords.aspx")
        objClient.PostBack("", "drp_SelectMonth", "9", "txt_Year", "2025")
        Dim strId As String = PunchId(objClient)

        objClient.PostBack("Dg_EmployeeLogRecords", "__EVENTARGUMENT", "Delete:0", "hdn_EmployeeManualEntryId", strId, "hdn_EmployeeCode", objTeam.Staff.EmployeeCode, "hdn_LogDateTime", "2025-09-05 18:30:00")

        Assert.Equal("Employee Manual Entry Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(Entry("DeviceLogs_9_2025", "DeviceLogId", CInt(strId)))
    End Sub

    ''' <summary>The bulk approval takes the punches entered by hand (devices 1 and 2) and the mobile ones only.</summary>
    <Fact>
    Public Sub PunchRecords_ApprovesTheSelectedManualPunchesAtOnce_ButNotADevicesPunch()
        Dim objTeam As Team = MakeTeam()
        MakeManualPunch(objTeam.Staff, #2025-10-06 18:30#)
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim objClient As SiteClient = OpenPage(objTeam, "PunchRecords.aspx")
            objClient.PostBack("", "drp_SelectMonth", "10", "txt_Year", "2025")
            Dim strId As String = PunchId(objClient)

            objClient.PostBack("", "Dg_EmployeeLogRecords$sel", "0", "chk_IsApproved_Bulk", "on", "hdn_Remarks", "Checked", "hdn_ApprovedBy", "Manager", "btn_UpdateSave1", "Save")
            Assert.Contains("alert('1 Employees Manual Entry Status Updated Successfully')", objClient.Html)
            Assert.Equal("-1", Entry("DeviceLogs_10_2025", "DeviceLogId", CInt(strId))("IsApproved").ToString())
            Assert.StartsWith("To: " & objTeam.Staff.Email & vbLf & "Subject: Your Manual Log request has been Approved", objSmtp.WaitFor().Single())

            DatabaseConnection.ExecuteNonQuery("UPDATE DeviceLogs_10_2025 SET DeviceId=1000, IsApproved=0 WHERE DeviceLogId=@Id", "@Id", CInt(strId))
            objClient = OpenPage(objTeam, "PunchRecords.aspx")
            objClient.PostBack("", "drp_SelectMonth", "10", "txt_Year", "2025")
            objClient.PostBack("", "Dg_EmployeeLogRecords$sel", "0", "chk_IsApproved_Bulk", "on", "btn_UpdateSave1", "Save")
            Assert.Contains("alert('0 Employees Manual Entry Status Updated Successfully')", objClient.Html)
            Assert.Equal("0", Entry("DeviceLogs_10_2025", "DeviceLogId", CInt(strId))("IsApproved").ToString())
        End Using
    End Sub

    <Fact>
    Public Sub MobileDeviceLogs_ShowsThePunchesPhotoAndPlace()
        Dim objTeam As Team = MakeTeam()
        Dim bytPhoto As Byte() = IO.File.ReadAllBytes(IO.Path.Combine(WebFolder, "..", "ess", "Images", "noPhoto.jpg"))
        Dim objError As New ErrorObj
        MobileServiceManagement.AddDeviceLogsForWebMonthwise(1, "Mobile", objTeam.Staff.DeviceCode, #2025-11-07 09:05#, "in", "", "12.9716", "77.5946", bytPhoto, "", True, objError, objTeam.Staff.EmployeeCode, objTeam.Staff.EmployeeId, True)
        Assert.Equal("", objError.Message)
        Dim objClient As SiteClient = OpenPage(objTeam, "PunchRecords.aspx")
        objClient.PostBack("", "drp_SelectMonth", "11", "txt_Year", "2025")

        objClient.Get("/ESS/DepartmentEntries/MobileDeviceLogs.aspx?TableName=DeviceLogs_11_2025&DeviceLogId=" & PunchId(objClient))
        Assert.Equal("12.9716", objClient.InputValue("hdn_Latitude"))
        Assert.Equal("77.5946", objClient.InputValue("hdn_Longitude"))
        Assert.Contains("src=""../Images/MobilePic.jpg""", objClient.Html)
        objClient.Get("/ESS/Images/MobilePic.jpg")
        Assert.Equal({&HFF, &HD8}, objClient.Content.Take(2).Select(Function(b) CInt(b)).ToArray())
    End Sub

#End Region

#Region "Out door entries"

    <Fact>
    Public Sub OutDoorEntries_ListsTheDepartmentsPendingEntries()
        Dim objTeam As Team = MakeTeam()
        MakeOutDoorEntry(objTeam.Staff.EmployeeId, #2025-04-10#)
        MakeOutDoorEntry(objTeam.Head.EmployeeId, #2025-04-11#)
        Dim objClient As SiteClient = OpenPage(objTeam, "OutDoorEntries.aspx")
        Assert.Equal({objTeam.Staff.EmployeeCode, objTeam.Staff.EmployeeName, "10/04/2025", "10/04/2025", "10:00", "13:30", "210", "Client visit", "0"}, GridRows(objClient).Single().Skip(1).Take(9).ToArray())
    End Sub

    <Fact>
    Public Sub OutDoorEntries_AddsTheHeadsOwnEntry()
        Dim objTeam As Team = MakeTeam()
        Dim objClient As SiteClient = OpenPage(objTeam, "OutDoorEntries.aspx")
        objClient.PostBack("Dg_EmployeeOutDoorEntries", "__EVENTARGUMENT", "Insert", "hdn_EmployeeOutDoorEntryId", "0", "hdn_EmployeeId", "0",
            "drp_ddFromDate", "12", "drp_mmFromDate", "05", "drp_yyyyFromDate", "2025", "drp_ddToDate", "12", "drp_mmToDate", "05", "drp_yyyyToDate", "2025",
            "drp_HHBeginTime", "14", "drp_mmBeginTime", "00", "drp_HHEndTime", "16", "drp_mmEndTime", "00", "txt_Duration", "120", "txt_Remarks", "Bank")

        Assert.Equal("Out Door Entry Added Successfully. ", GridMessage(objClient))
        Dim drEntry As DataRow = DatabaseConnection.GetDataTable("SELECT * FROM SpecialEntries WHERE EmployeeId=@Id", "@Id", objTeam.Head.EmployeeId).Rows.Cast(Of DataRow).Single()
        Assert.Equal({"14:00", "16:00", "120", "Bank"}, {drEntry("BeginTime"), drEntry("EndTime"), drEntry("Duration"), drEntry("Remarks")}.Select(Function(o) o.ToString()).ToArray())
    End Sub

    <Fact>
    Public Sub OutDoorEntries_ApprovesAnEntry_AndMailsTheEmployee()
        Dim objTeam As Team = MakeTeam()
        Dim intId As Integer = MakeOutDoorEntry(objTeam.Staff.EmployeeId, #2025-04-14#)
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim objClient As SiteClient = OpenPage(objTeam, "OutDoorEntries.aspx")
            objClient.PostBack("Dg_EmployeeOutDoorEntries", "__EVENTARGUMENT", "Insert", "hdn_EmployeeOutDoorEntryId", intId.ToString(), "hdn_EmployeeId", objTeam.Staff.EmployeeId.ToString(),
                "hdn_EmployeeCode", objTeam.Staff.EmployeeCode, "hdn_FromDate", "2025-04-14", "hdn_ToDate", "2025-04-14", "hdn_BeginTime", "10:00", "hdn_EndTime", "13:30",
                "hdn_CreateDate", "2025-04-01 09:00", "hdn_LastApprovedStatus", "0",
                "drp_ddFromDate", "14", "drp_mmFromDate", "04", "drp_yyyyFromDate", "2025", "drp_ddToDate", "14", "drp_mmToDate", "04", "drp_yyyyToDate", "2025",
                "drp_HHBeginTime", "10", "drp_mmBeginTime", "00", "drp_HHEndTime", "13", "drp_mmEndTime", "30", "txt_Duration", "210", "txt_Remarks", "Client visit",
                "chk_IsApproved", "on", "txt_ApprovedBy", "Manager")

            Assert.Equal("Out Door Entry Updated Successfully. ", GridMessage(objClient))
            Dim drEntry As DataRow = Entry("SpecialEntries", "SpecialEntryId", intId)
            Assert.Equal({"-1", "Manager"}, {drEntry("IsApproved").ToString(), drEntry("ApprovedBy").ToString()})
            Assert.StartsWith("To: " & objTeam.Staff.Email & vbLf & "Subject: Your OD request has been Approved", objSmtp.WaitFor().Single())
        End Using
    End Sub

    <Fact>
    Public Sub OutDoorEntries_DeletesAnEntry()
        Dim objTeam As Team = MakeTeam()
        Dim intId As Integer = MakeOutDoorEntry(objTeam.Staff.EmployeeId, #2025-04-15#)
        Dim objClient As SiteClient = OpenPage(objTeam, "OutDoorEntries.aspx")
        objClient.PostBack("Dg_EmployeeOutDoorEntries", "__EVENTARGUMENT", "Delete:0", "hdn_EmployeeOutDoorEntryId", intId.ToString(), "hdn_EmployeeCode", objTeam.Staff.EmployeeCode,
            "hdn_FromDate", "2025-04-15", "hdn_ToDate", "2025-04-15", "hdn_BeginTime", "10:00", "hdn_EndTime", "13:30")

        Assert.Equal("Employee Out Door Entry Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(Entry("SpecialEntries", "SpecialEntryId", intId))
    End Sub

    <Fact>
    Public Sub OutDoorEntries_ApprovesTheSelectedEntriesAtOnce_AndMailsEach()
        Dim objTeam As Team = MakeTeam()
        Dim intId As Integer = MakeOutDoorEntry(objTeam.Staff.EmployeeId, #2025-04-16#)
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim objClient As SiteClient = OpenPage(objTeam, "OutDoorEntries.aspx")
            objClient.PostBack("", "Dg_EmployeeOutDoorEntries$sel", "0", "chk_IsApproved_Bulk", "on", "hdn_Remarks", "Fine", "hdn_ApprovedBy", "Manager", "btn_UpdateSave1", "Save")

            Assert.Contains("alert('1 Employees Out Door Entry Status Updated Successfully')", objClient.Html)
            Assert.Equal("-1", Entry("SpecialEntries", "SpecialEntryId", intId)("IsApproved").ToString())
            Assert.StartsWith("To: " & objTeam.Staff.Email & vbLf & "Subject: Your OD request has been Approved", objSmtp.WaitFor().Single())
        End Using
    End Sub

#End Region

#Region "Profiles"

    <Fact>
    Public Sub EmployeesProfile_ListsTheDepartment_AndUpdatesOtherDetails()
        Dim objTeam As Team = MakeTeam()
        Dim objClient As SiteClient = OpenPage(objTeam, "EmployeesProfile.aspx")
        Assert.Equal({objTeam.Head.EmployeeCode, objTeam.Staff.EmployeeCode}, GridRows(objClient).Select(Function(arrCells) arrCells(0)).OrderBy(Function(s) s.StartsWith("emp")).ToArray())

        objClient.PostBack("Dg_Employee", "__EVENTARGUMENT", "Insert", "Hdn_EmployeeId", objTeam.Staff.EmployeeId.ToString(), "txt_fatherName", "Mohan", "txt_MotherName", "Sita",
            "txt_ContactNo", "98450", "txt_BloodGroup", "O+", "txt_EmailId", objTeam.Staff.Email, "drp_DOBDay", "09", "drp_DOBMonth", "11", "drp_DOBYear", "1992",
            "txt_placeofBirth", "Pune", "txt_nominee1", "Sita", "txt_nominee2", "", "txt_ResidentailAddress", "2 Hill Road", "txt_PermanentAddress", "2 Hill Road", "txt_Remarks", "")

        Assert.Equal("Employee Other Details Updated successfully.", GridMessage(objClient))
        Dim drEmployee As DataRow = Entry("Employees", "EmployeeId", objTeam.Staff.EmployeeId)
        Assert.Equal({"Mohan", "O+", "1992-11-09", "Pune"}, {drEmployee("FatherName").ToString(), drEmployee("BloodGroup").ToString(), CDate(drEmployee("DOB")).ToString("yyyy-MM-dd"), drEmployee("PlaceOfBirth").ToString()})
    End Sub

    ''' <summary>A head updates only the employees of their departments; one who heads none is sent away.</summary>
    <Fact>
    Public Sub EmployeesProfile_KeepsToTheHeadsDepartments()
        Dim objTeam As Team = MakeTeam()
        Dim objOutsider As Employee = MakeStaff(objTeam.CompanyId, MakeDepartment(UniqueName("D")))
        Dim objClient As SiteClient = OpenPage(objTeam, "EmployeesProfile.aspx")
        objClient.PostBack("Dg_Employee", "__EVENTARGUMENT", "Insert", "Hdn_EmployeeId", objOutsider.EmployeeId.ToString(), "txt_fatherName", "Changed")
        Assert.Equal("'Please select a valid employee'", GridMessage(objClient))
        Assert.Equal("", Entry("Employees", "EmployeeId", objOutsider.EmployeeId)("FatherName").ToString())

        objClient = New SiteClient
        EssLogin(objClient, objTeam.Staff.LoginName, "pass")
        objClient.Get("/ESS/DepartmentEntries/EmployeesProfile.aspx")
        Assert.EndsWith("/ESS/DepartmentEntries/EmployeeOtherDetails.aspx", objClient.Url.AbsolutePath)
    End Sub

#End Region

#Region "Shifts"

    <Fact>
    Public Sub DepartmentsShifts_AddsUpdatesAndDeletesADepartmentsShift()
        Dim objTeam As Team = MakeTeam()
        Dim intShiftId As Integer = MakeShift()
        Dim objClient As SiteClient = OpenPage(objTeam, "DepartmentsShifts.aspx")

        SaveDepartmentShift(objClient, objTeam, "0", intShiftId, "01")
        Assert.Equal("Department Shift Added Successfully. ", GridMessage(objClient))
        Dim arrRow As String() = GridRows(objClient).Single()
        Assert.Equal({"Shift", "S" & intShiftId, "01/06/2025", "30/06/2025"}, arrRow.Skip(2).Take(4).ToArray())
        Dim strId As String = DatabaseConnection.ExecuteScalar("SELECT CompanyDepartmentShiftId FROM CompanyDepartmentShifts WHERE DepartmentId=@Id", "@Id", objTeam.DepartmentId).ToString()

        SaveDepartmentShift(objClient, objTeam, strId, 1, "15")
        Assert.Equal("Department Shift Updated Successfully. ", GridMessage(objClient))
        Assert.Equal({"WO", "15/06/2025"}, GridRows(objClient).Single().Skip(3).Take(2).ToArray())

        objClient.PostBack("Dg_DepartmentShift", "__EVENTARGUMENT", "Delete:0", "Hdn_CompanyDepartmentShiftId", strId)
        Assert.Equal("Company Department Shift Deleted Successfully. ", GridMessage(objClient))
        Assert.Empty(GridRows(objClient))
    End Sub

    <Fact>
    Public Sub EmployeesShifts_UpdatesAndDeletesAnEmployeesShift()
        Dim objTeam As Team = MakeTeam()
        Dim intShiftId As Integer = MakeShift()
        Dim intEmployeeShiftId As Integer = AssignShift(objTeam.Staff.EmployeeId, 1, #2025-06-01#, #2025-06-30#)
        Dim objClient As SiteClient = OpenPage(objTeam, "EmployeesShifts.aspx")
        Assert.Equal({objTeam.Staff.EmployeeCode, objTeam.Staff.EmployeeName, "Shift", "WO", "01/06/2025", "30/06/2025"}, GridRows(objClient).Single().Take(6).ToArray())

        objClient.PostBack("Dg_EmployeeShifts", "__EVENTARGUMENT", "Insert", "hdn_EmployeeShiftId", intEmployeeShiftId.ToString(), "hdn_EmployeeId", objTeam.Staff.EmployeeId.ToString(),
            "Dg_EmployeeShifts$ShiftType", "Shift", "Dg_EmployeeShifts$ShiftId", intShiftId.ToString(),
            "drp_FromDateday", "02", "drp_FromDatemonth", "06", "drp_FromDateYear", "2025", "drp_ToDateday", "20", "drp_ToDatemonth", "06", "drp_ToDateYear", "2025")
        Assert.Equal("EmployeeShift Updated Successfully. ", GridMessage(objClient))
        Assert.Equal({"S" & intShiftId, "02/06/2025", "20/06/2025"}, GridRows(objClient).Single().Skip(3).Take(3).ToArray())

        objClient.PostBack("Dg_EmployeeShifts", "__EVENTARGUMENT", "Delete:0", "hdn_EmployeeShiftId", intEmployeeShiftId.ToString())
        Assert.Equal("Employee Shift Deleted Successfully. ", GridMessage(objClient))
        Assert.Empty(GridRows(objClient))
    End Sub

    ''' <summary>Save with the id of a shift of another department's employee changes nothing.</summary>
    <Fact>
    Public Sub EmployeesShifts_UpdateOfAnotherDepartmentsShift_IsRefused()
        Dim objTeam As Team = MakeTeam()
        Dim objOther As Team = MakeTeam()
        Dim intEmployeeShiftId As Integer = AssignShift(objOther.Staff.EmployeeId, 1, #2025-06-01#, #2025-06-30#)
        Dim objClient As SiteClient = OpenPage(objTeam, "EmployeesShifts.aspx")

        objClient.PostBack("Dg_EmployeeShifts", "__EVENTARGUMENT", "Insert", "hdn_EmployeeShiftId", intEmployeeShiftId.ToString(), "hdn_EmployeeId", objOther.Staff.EmployeeId.ToString(),
            "Dg_EmployeeShifts$ShiftType", "Shift", "Dg_EmployeeShifts$ShiftId", "2",
            "drp_FromDateday", "02", "drp_FromDatemonth", "06", "drp_FromDateYear", "2025", "drp_ToDateday", "20", "drp_ToDatemonth", "06", "drp_ToDateYear", "2025")

        Assert.Equal("You do not have permission to update this record.", GridMessage(objClient))
        Dim drShift As DataRow = Entry("EmployeeShifts", "EmployeeShiftId", intEmployeeShiftId)
        Assert.Equal({"1", "2025-06-01", "2025-06-30"}, {drShift("ShiftId").ToString(), CDate(drShift("FromDate")).ToString("yyyy-MM-dd"), CDate(drShift("ToDate")).ToString("yyyy-MM-dd")})
    End Sub

    ''' <summary>The page opens while there is no shift calendar (a fresh install has none).</summary>
    <Fact>
    Public Sub AssignEmployeeShift_ListsTheSubordinates_AndGivesTheSelectedOnesAShift()
        Dim objTeam As Team = MakeTeam()
        Dim intShiftId As Integer = MakeShift()
        Dim objClient As SiteClient = OpenPage(objTeam, "AssignEmployeeShift.aspx")
        Assert.Equal(objTeam.Staff.EmployeeCode, GridRows(objClient).Single()(1))

        objClient.PostBack("", "Dg_Employees$sel", "0", "hdn_ShiftType", "Shift", "hdn_ShiftId", intShiftId.ToString(),
            "drp_Fromday", "01", "drp_Frommonth", "08", "drp_FromYear", "2025", "drp_Today", "31", "drp_Tomonth", "08", "drp_ToYear", "2025", "btn_AssignShift", "Assign Shift")

        Assert.Equal("Employee Shift Added Successfully.", objClient.Text("lbl_Message"))
        Dim drShift As DataRow = Entry("EmployeeShifts", "EmployeeId", objTeam.Staff.EmployeeId)
        Assert.Equal({intShiftId.ToString(), "Shift", "2025-08-01", "2025-08-31"}, {drShift("ShiftId").ToString(), drShift("ShiftType").ToString(), CDate(drShift("FromDate")).ToString("yyyy-MM-dd"), CDate(drShift("ToDate")).ToString("yyyy-MM-dd")})
    End Sub

    <Fact>
    Public Sub ShiftCalendar_ShowsTheMonthsShiftsHolidaysAndLeave_AndSetsADaysShift()
        Dim objTeam As Team = MakeTeam()
        Dim intShiftId As Integer = MakeShift()
        Dim intNightId As Integer = MakeShift()
        AssignShift(objTeam.Staff.EmployeeId, intShiftId, New Date(Today.Year, 3, 1), New Date(Today.Year, 3, 10))
        Dim strHoliday As String = MakeHoliday("", objTeam.CompanyId, New Date(Today.Year, 3, 15))
        MakeLeave(objTeam.Staff.EmployeeId, MakeLeaveType(10), New Date(Today.Year, 3, 20), New Date(Today.Year, 3, 20), "HalfDay", -1)
        Dim objClient As SiteClient = OpenPage(objTeam, "ShiftCalendarShedular.aspx")

        objClient.PostBack("", "drp_Employees", objTeam.Staff.EmployeeId.ToString(), "drp_Month", "3", "drp_Year", Today.Year.ToString(), "btn_OK", "OK")
        Assert.Equal({"S" & intShiftId, "", strHoliday}, {DayCell(objClient, 5), DayCell(objClient, 11), DayCell(objClient, 15)})
        Assert.StartsWith("1/2LT", DayCell(objClient, 20))

        objClient.PostBack("btn_ShiftOk", "Hdn_ShiftId", intNightId.ToString(), "Hdn_ShiftDate", Today.Year & "-3-5", "rbtnlst_ShiftType", "Shift")
        Assert.Equal("Employee Shift Added Successfully.", objClient.Text("lbl_Msg"))
        Assert.Equal({"S" & intShiftId, "S" & intNightId, "S" & intShiftId}, {DayCell(objClient, 4), DayCell(objClient, 5), DayCell(objClient, 6)})
    End Sub

    ''' <summary>A day no employee shift covers takes the shift of the employee's department, not the head's.</summary>
    <Fact>
    Public Sub ShiftCalendar_FillsADayFromTheEmployeesDepartmentShift()
        Dim intCompanyId As Integer = MakeCompany()
        Dim intOwnId As Integer = MakeDepartment(UniqueName("D"))
        Dim intOtherId As Integer = MakeDepartment(UniqueName("D"))
        Dim objTeam As New Team With {.Head = MakeStaff(intCompanyId, intOwnId, intOwnId, intOtherId), .Staff = MakeStaff(intCompanyId, intOtherId)}
        Dim intShiftId As Integer = MakeShift()
        Dim objError As New ErrorObj
        CompanyDepartmentShiftManagement.AddCompanyDepartmentShift(New CompanyDepartmentShift With {.CompanyId = intCompanyId, .DepartmentId = intOtherId, .ShiftType = "Shift", .ShiftId = intShiftId, .FromDate = New Date(Today.Year, 3, 1), .ToDate = New Date(Today.Year, 3, 31)}, objError)
        Assert.Equal("", objError.Message)
        Dim objClient As SiteClient = OpenPage(objTeam, "ShiftCalendarShedular.aspx")

        objClient.PostBack("", "drp_Employees", objTeam.Staff.EmployeeId.ToString(), "drp_Month", "3", "drp_Year", Today.Year.ToString(), "btn_OK", "OK")
        Assert.Equal("S" & intShiftId, DayCell(objClient, 5))
    End Sub

#End Region

#Region "OT register"

    <Fact>
    Public Sub EmployeeOTRegister_ShowsTheMonthsOvertime_AndUpdatesADay()
        Dim objTeam As Team = MakeTeam()
        Dim dtDay As Date = Today
        Dim intLogId As Integer = MakeAttendanceLog(objTeam.Staff.EmployeeId, dtDay, "09:00", "19:00")
        DatabaseConnection.ExecuteNonQuery("UPDATE AttendanceLogs SET OverTime=30 WHERE AttendanceLogId=@Id", "@Id", intLogId)
        Dim objClient As SiteClient = OpenPage(objTeam, "EmployeeOTRegister.aspx")
        Dim arrRow As String() = OTRows(objClient).Single()
        Assert.Equal({objTeam.Staff.EmployeeId.ToString(), objTeam.Staff.EmployeeCode, objTeam.Staff.EmployeeName, "30"}, arrRow.Take(3).Concat({arrRow(2 + dtDay.Day)}).ToArray())
        Assert.Equal(Date.DaysInMonth(dtDay.Year, dtDay.Month) - 1, arrRow.Count(Function(strCell) strCell = "-"))

        objClient.PostBack("dg_AttendanceLogsForOT", "__EVENTARGUMENT", "Edit$0")
        Dim strTextBox As String = Regex.Match(objClient.Html, "name=""([^""]*txt_" & dtDay.Day & ")""").Groups(1).Value
        Dim strCheckBox As String = Regex.Match(objClient.Html, "name=""([^""]*chk_" & dtDay.Day & ")""").Groups(1).Value
        Dim strUpdate As String = Regex.Match(objClient.Html, "__doPostBack\(&#39;(dg_AttendanceLogsForOT\$ctl02\$\w+)&#39;,&#39;&#39;\)").Groups(1).Value
        objClient.PostBack(strUpdate, strTextBox, "45", strCheckBox, "on")

        Dim drLog As DataRow = Entry("AttendanceLogs", "AttendanceLogId", intLogId)
        Assert.Equal({"45", "-1"}, {drLog("OverTime").ToString(), drLog("PreserveOverTime").ToString()})
        Assert.Equal("45", OTRows(objClient).Single()(2 + dtDay.Day))
    End Sub

    ''' <summary>The month list changed while a row is edited: the update saves the days of the month the grid shows.</summary>
    <Fact>
    Public Sub EmployeeOTRegister_UpdatesTheMonthShown_ThoughTheMonthListChanged()
        Dim objTeam As Team = MakeTeam()
        Dim intLogId As Integer = MakeAttendanceLog(objTeam.Staff.EmployeeId, #2025-01-31#, "09:00", "19:00")
        Dim objClient As SiteClient = OpenPage(objTeam, "EmployeeOTRegister.aspx")
        objClient.PostBack("", "drpMonth", "01", "drpYear", "2025", "btnGo", "Go")
        objClient.PostBack("dg_AttendanceLogsForOT", "__EVENTARGUMENT", "Edit$0")

        Dim strTextBox As String = Regex.Match(objClient.Html, "name=""([^""]*txt_31)""").Groups(1).Value
        Dim strUpdate As String = Regex.Match(objClient.Html, "__doPostBack\(&#39;(dg_AttendanceLogsForOT\$ctl02\$\w+)&#39;,&#39;&#39;\)").Groups(1).Value
        objClient.PostBack(strUpdate, strTextBox, "45", "drpMonth", "02")
        Assert.Equal("45", Entry("AttendanceLogs", "AttendanceLogId", intLogId)("OverTime").ToString())
    End Sub

#End Region

#Region "Rules and pages without server jobs"

    <Fact>
    Public Sub DepartmentEntries_CheckTheDatesTheyAreGiven()
        Dim objTeam As Team = MakeTeam()
        Dim intLeaveEntryId As Integer = MakeLeave(objTeam.Staff.EmployeeId, MakeLeaveType(10), #2025-07-01#, #2025-07-01#, "FullDay", 0)
        Dim objClient As SiteClient = OpenPage(objTeam, "LeaveRecords.aspx")
        objClient.PostBack("Dg_EmployeeLeaveEntries", "__EVENTARGUMENT", "Insert", "hdn_EmployeeLeaveEntryId", intLeaveEntryId.ToString(), "drp_FromDateday", "31", "drp_FromDatemonth", "04", "drp_FromDateYear", "2025")
        Assert.Equal("Please enter valid from date", GridMessage(objClient))

        objClient = OpenPage(objTeam, "DepartmentsShifts.aspx")
        objClient.PostBack("Dg_DepartmentShift", "__EVENTARGUMENT", "Insert", "Hdn_CompanyDepartmentShiftId", "0", "Dg_DepartmentShift$ShiftType", "Shift", "Dg_DepartmentShift$ShiftId", "1",
            "drp_FromddDate", "30", "drp_FromMMDate", "02", "drp_FromYYYYDate", "2025")
        Assert.Equal("Please enter valid From Date. ", GridMessage(objClient))

        objClient = OpenPage(objTeam, "AssignEmployeeShift.aspx")
        objClient.PostBack("", "hdn_ShiftType", "Shift", "hdn_ShiftId", "1", "btn_AssignShift", "Assign Shift")
        Assert.Equal("Please Select Atleast One Employee", objClient.Text("lbl_Message"))
    End Sub

    <Fact>
    Public Sub MapAndMessagesPages_Open()
        Dim objTeam As Team = MakeTeam()
        Dim objClient As SiteClient = OpenPage(objTeam, "ViewMobileLocationInMaps.aspx?Latitude=12.97&Longitude=77.59")
        Assert.Contains("openstreetmap", objClient.Html)
        objClient = OpenPage(objTeam, "EmployeeMessages.aspx")
        Assert.Contains("Employee Messages", objClient.Html)
    End Sub

    ''' <summary>
    ''' A head whose departments hold no one else, and one who heads none (an old mail's link), get
    ''' the department pages with nothing listed.
    ''' </summary>
    <Fact>
    Public Sub DepartmentPages_OpenWithNoOneToList()
        Dim intDepartmentId As Integer = MakeDepartment(UniqueName("D"))
        Dim objLoneHead As New Team With {.Head = MakeStaff(MakeCompany(), intDepartmentId, intDepartmentId)}
        For Each strPage As String In {"EmployeeLeaves.aspx", "ShiftCalendarShedular.aspx"}
            Assert.Contains("__VIEWSTATE", OpenPage(objLoneHead, strPage).Html)
        Next
        Dim objNonHead As New Team With {.Head = MakeStaff(objLoneHead.Head.CompanyId, intDepartmentId)}
        For Each strPage As String In {"LeaveRecords.aspx", "PunchRecords.aspx", "OutDoorEntries.aspx", "EmployeeOTRegister.aspx", "ShiftCalendarShedular.aspx"}
            Assert.Contains("__VIEWSTATE", OpenPage(objNonHead, strPage).Html)
        Next
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>A department of a company with its head and one employee.</summary>
    Private Class Team
        Public CompanyId As Integer
        Public DepartmentId As Integer
        Public Head As Employee
        Public Staff As Employee
    End Class

    Private Function MakeTeam() As Team
        Dim objTeam As New Team With {.CompanyId = MakeCompany(), .DepartmentId = MakeDepartment(UniqueName("D"))}
        objTeam.Head = MakeStaff(objTeam.CompanyId, objTeam.DepartmentId, objTeam.DepartmentId)
        objTeam.Staff = MakeStaff(objTeam.CompanyId, objTeam.DepartmentId)
        Return objTeam
    End Function

    ''' <summary>
    ''' The head signed in, then the department page opened from the menu (the punch pages list the
    ''' devices, and their device filter fails when there is none).
    ''' </summary>
    Private Function OpenPage(ByVal objTeam As Team, ByVal strPage As String) As SiteClient
        TestDevice()
        Dim objClient As New SiteClient
        EssLogin(objClient, objTeam.Head.LoginName, "pass")
        objClient.Get("/ESS/DepartmentEntries/" & strPage)
        Assert.EndsWith("/ESS/DepartmentEntries/" & strPage.Split("?"c)(0), objClient.Url.AbsolutePath)
        Return objClient
    End Function

    Private Function Entry(ByVal strTable As String, ByVal strIdColumn As String, ByVal intId As Integer) As DataRow
        Return DatabaseConnection.GetDataTable("SELECT * FROM " & strTable & " WHERE " & strIdColumn & "=@Id", "@Id", intId).Rows.Cast(Of DataRow).FirstOrDefault()
    End Function

    Private Function PunchId(ByVal objClient As SiteClient) As String
        Return Regex.Match(objClient.Html, "data-id=""(\d+)""").Groups(1).Value
    End Function

    Private Function MakeOutDoorEntry(ByVal intEmployeeId As Integer, ByVal dtDay As Date) As Integer
        Dim objEntry As New SpecialEntry With {.FromDate = dtDay, .ToDate = dtDay, .BeginTime = "10:00", .EndTime = "13:30", .Duration = 210, .SpecialType = "OD", .Remarks = "Client visit"}
        objEntry.EmployeeList.Add(intEmployeeId)
        Dim objError As New ErrorObj
        SpecialEntryManagement.AddSpecialEntry(objEntry, objError)
        Assert.Equal("", objError.Message)
        Return objEntry.SpecialEntryId
    End Function

    ''' <summary>A shift named S&lt;id&gt;.</summary>
    Private Function MakeShift() As Integer
        Dim intShiftId As Integer = DatabaseConnection.ExecuteInsert("INSERT INTO Shifts (ShiftFName, BeginTime, EndTime) VALUES ('General', '09:00', '18:00')")
        DatabaseConnection.ExecuteNonQuery("UPDATE Shifts SET ShiftSName=CONCAT('S', ShiftId) WHERE ShiftId=@Id", "@Id", intShiftId)
        Return intShiftId
    End Function

    Private Function AssignShift(ByVal intEmployeeId As Integer, ByVal intShiftId As Integer, ByVal dtFromDate As Date, ByVal dtToDate As Date) As Integer
        Dim objShift As New EmployeeShift With {.ShiftId = intShiftId, .ShiftType = "Shift", .FromDate = dtFromDate, .ToDate = dtToDate}
        objShift.EmployeeList.Add(intEmployeeId)
        Dim objError As New ErrorObj
        EmployeeShiftManagement.AddEmployeeShift(objShift, objError)
        Assert.Equal("", objError.Message)
        Return objShift.EmployeeShiftId
    End Function

    Private Sub SaveDepartmentShift(ByVal objClient As SiteClient, ByVal objTeam As Team, ByVal strId As String, ByVal intShiftId As Integer, ByVal strFromDay As String)
        objClient.PostBack("Dg_DepartmentShift", "__EVENTARGUMENT", "Insert", "Hdn_CompanyDepartmentShiftId", strId, "drp_company", objTeam.CompanyId.ToString(), "drp_Department", objTeam.DepartmentId.ToString(),
            "Dg_DepartmentShift$ShiftType", "Shift", "Dg_DepartmentShift$ShiftId", intShiftId.ToString(),
            "drp_FromddDate", strFromDay, "drp_FromMMDate", "06", "drp_FromYYYYDate", "2025", "drp_ToddDate", "30", "drp_ToMMDate", "06", "drp_ToYYYYDate", "2025")
    End Sub

    ''' <summary>The text of a day's cell in the shift calendar.</summary>
    Private Function DayCell(ByVal objClient As SiteClient, ByVal intDay As Integer) As String
        Dim objMatch As Match = Regex.Match(objClient.Html, ">March " & intDay & "</td>\s*</tr><tr>\s*<td[^>]*>(.*?)</td>", RegexOptions.Singleline)
        Assert.True(objMatch.Success)
        Return objMatch.Groups(1).Value.Trim()
    End Function

    Private Function OTRows(ByVal objClient As SiteClient) As List(Of String())
        Dim strTable As String = Regex.Match(objClient.Html, "<table[^>]*id=""dg_AttendanceLogsForOT"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) Cells(m.Groups(1).Value)).Where(Function(arrCells) arrCells.Length > 3).ToList()
    End Function

#End Region

End Class
