Imports System.IO
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The exports of 004 to text files in a folder of the server (a new folder under the temporary one,
''' as the site runs on this machine): the punch logs in a custom format
''' (Reports/ExportLogsInCustomFormat.aspx), the attendance for a third-party payroll
''' (Reports/ExportThirdPartyPayroll.aspx) and the punches for SAP (Reports/SAPExport.aspx), and the
''' older third-party payroll form (Reports/ThirdPartyPayroll.aspx). September 2022, a day a test.
''' </summary>
Public Class ReportExportTests

#Region "Custom format"

    <Fact>
    Public Sub CustomFormat_Open_LoadsTheSavedFormat()
        Dim objClient As New SiteClient
        AdminMain(objClient)
        Dim objError As New ErrorObj
        DeviceManagement.SaveFormatSettings(New FormatSettings With {.UploadlogToTxtFile = True, .FileName = "ddMMyyyy", .PrefixFileName = "LG", .FileExtenstion = "dat", .FieldSeperator = "Tab",
            .Field_1_Name = "Employee Code", .Field_1_Format = "6", .Field_2_Name = "Direction", .In_Dir_txtbox_Value = "I", .Out_Dir_txtbox_Value = "O", .BreakIn_txtbx_value = "BI"}, objError)
        Assert.Equal("", objError.Message)

        objClient.Get("/Reports/ExportLogsInCustomFormat.aspx")

        Assert.Equal({"ddMMyyyy", "LG", "dat", "6", "I", "O", "BI", "C:\Logs"}, {"drp_FileFormat", "txt_PrefixText", "txt_FileExtension", "txt_DataField1_1", "txt_DataField2_1", "txt_DataField2_2", "txt_BreakIn", "txtPath"}.Select(Function(strId) objClient.InputValue(strId)).ToArray())
        Assert.Equal({"Tab", "Employee Code", "Direction", ""}, {"drp_FieldSeprator", "drp_DataField1", "drp_DataField2", "drp_DataField3"}.Select(Function(strId) SelectedOption(objClient, strId)).ToArray())
    End Sub

    ''' <summary>Each approved punch of the range is a line of the file of its day: the fields in the order chosen, each formatted as set.</summary>
    <Fact>
    Public Sub CustomFormat_Export_SavesTheFormatAndWritesEachDaysPunches()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("cf"), "pass")
        PunchWithDirection(objEmployee.DeviceCode, #9/6/2022 9:00:00 AM#, "in")
        PunchWithDirection(objEmployee.DeviceCode, #9/6/2022 6:05:00 PM#, "out")
        Dim strFolder As String = NewFolder()
        Dim objClient As SiteClient = OpenPage("/Reports/ExportLogsInCustomFormat.aspx")

        objClient.PostBack("", Range(#9/6/2022#, #9/6/2022#, "txtPath", strFolder, "drp_FileFormat", "yyyyMMdd", "chk_PrefixText", "on", "txt_PrefixText", "P", "txt_FileExtension", "txt", "drp_FieldSeprator", "Comma",
            "drp_DataField1", "Device Name", "drp_DataField2", "Employee Code", "txt_DataField2_1", "12", "drp_DataField3", "Punch Date Time", "txt_DataField3_1", "yyyyMMddHHmm",
            "drp_DataField4", "Direction", "txt_DataField4_1", "I", "txt_DataField4_2", "O", "drp_DataField5", "Time in Minutes", "txt_DataField5_1", "4", "drp_DataField6", "Reserved Field", "txt_DataField6_1", "R", "btn_Generate", "Export"))

        Assert.Contains("alert('Log Records exported successfully.')", objClient.Html)
        Dim strCode As String = objEmployee.DeviceCode.PadLeft(12, "0"c)
        Assert.Equal({TestDevice().DeviceFName & "," & strCode & ",202209060900,I,0540,R", TestDevice().DeviceFName & "," & strCode & ",202209061805,O,1085,R"},
            File.ReadAllLines(Path.Combine(strFolder, "P20220906.txt")).Where(Function(strLine) strLine.Contains(strCode)).ToArray())
        Assert.Equal("Employee Code", SelectedOption(OpenPage("/Reports/ExportLogsInCustomFormat.aspx"), "drp_DataField2"))
    End Sub

    <Fact>
    Public Sub CustomFormat_Export_WithoutAFolderOrExtension_SaysWhatIsMissing()
        Dim objClient As SiteClient = OpenPage("/Reports/ExportLogsInCustomFormat.aspx")

        objClient.PostBack("", Range(#9/6/2022#, #9/6/2022#, "txtPath", "", "btn_Generate", "Export"))
        Assert.Contains("alert('Please enter directory path.')", objClient.Html)

        objClient.PostBack("", Range(#9/6/2022#, #9/6/2022#, "txtPath", Path.Combine(Path.GetTempPath(), UniqueName("missing")), "btn_Generate", "Export"))
        Assert.Contains("alert('Specified directory not exists.')", objClient.Html)

        objClient.PostBack("", Range(#9/6/2022#, #9/6/2022#, "txtPath", NewFolder(), "txt_FileExtension", "", "btn_Generate", "Export"))
        Assert.Contains("alert('Enter file extension(example: txt')", objClient.Html)

        objClient.PostBack("", Range(#9/7/2022#, #9/6/2022#, "btn_Generate", "Export"))
        Assert.Contains("alert('To Date  must be Greater than From Date.')", objClient.Html)
    End Sub

#End Region

#Region "Third party payroll"

    <Fact>
    Public Sub ThirdPartyPayroll_Open_OffersTheFields()
        Dim objClient As SiteClient = OpenPage("/Reports/ExportThirdPartyPayroll.aspx")

        Assert.Equal({"C:\ThirdPartyPayroll", "Space"}, {objClient.InputValue("txtPath"), SelectedOption(objClient, "drp_Separator")})
        Assert.Contains("<option value=""ReservedField2"">Reserved Field2</option>", objClient.Html)
    End Sub

    ''' <summary>A day's file has an in line and an out line for each day worked, with the fields the list holds.</summary>
    <Fact>
    Public Sub ThirdPartyPayroll_Export_WritesEachDaysInAndOutLines()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("tp"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #9/8/2022#, "09:00", "18:00")
        Dim strFolder As String = NewFolder()
        Dim objClient As SiteClient = OpenPage("/Reports/ExportThirdPartyPayroll.aspx")

        objClient.PostBack("", Range(#9/8/2022#, #9/8/2022#, "txtPath", strFolder, "drp_FileFormat", "yyyyMMdd", "drp_LogDateFormat", "HHmm", "drp_Separator", "Comma", "txt_InSymbol", "I", "txt_OutSymbol", "O",
            "txt_ReservedField1", "R1", "txt_ReservedField2", "R2", "chk_DigitsInEmpCode", "on", "txt_DigitsInEmpCode", "12",
            "Hdn_ExportValueName", "EmployeeCode,Direction,Minutes,LogDate,ReservedField2,", "Hdn_ExportName", "Employee Code,Direction,Time In Minutes,Time,Reserved Field2,",
            "Hdn_SourceExportValueName", "DeviceSName,ReservedField1,", "Hdn_SourceExportName", "Device Name,Reserved Field1,", "btn_Export", "Export"))

        Assert.Contains("alert('Attendance Logs exported successfully.')", objClient.Html)
        Dim strCode As String = objEmployee.EmployeeCode.PadLeft(12, "0"c)
        Assert.Equal({strCode & ",I,0540,0900,R2,", strCode & ",O,1080,1800,R2,"}, File.ReadAllLines(Path.Combine(strFolder, "20220908.txt")).Where(Function(strLine) strLine.Contains(strCode)).ToArray())
    End Sub

    ''' <summary>The TAB separator puts a tab character between the fields.</summary>
    <Fact>
    Public Sub ThirdPartyPayroll_Export_WithTheTabSeparator_SeparatesTheFieldsByTabs()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("tp"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #9/9/2022#, "09:00", "18:00")
        Dim strFolder As String = NewFolder()
        Dim objClient As SiteClient = OpenPage("/Reports/ExportThirdPartyPayroll.aspx")

        objClient.PostBack("", Range(#9/9/2022#, #9/9/2022#, "txtPath", strFolder, "drp_FileFormat", "yyyyMMdd", "drp_LogDateFormat", "HHmm", "drp_Separator", "TAB", "txt_InSymbol", "I", "txt_OutSymbol", "O",
            "txt_ReservedField1", "R1", "txt_ReservedField2", "R2", "txt_DigitsInEmpCode", "6",
            "Hdn_ExportValueName", "EmployeeCode,Direction,LogDate,", "Hdn_ExportName", "Employee Code,Direction,Time,", "btn_Export", "Export"))

        Assert.Contains("alert('Attendance Logs exported successfully.')", objClient.Html)
        Dim strCode As String = objEmployee.EmployeeCode
        Assert.Equal({strCode & vbTab & "I" & vbTab & "0900" & vbTab, strCode & vbTab & "O" & vbTab & "1800" & vbTab}, File.ReadAllLines(Path.Combine(strFolder, "20220909.txt")).Where(Function(strLine) strLine.Contains(strCode)).ToArray())
    End Sub

    ''' <summary>The digits in the employee code are required and numeric.</summary>
    <Fact>
    Public Sub ThirdPartyPayroll_Export_ChecksItsFields()
        Dim objClient As SiteClient = OpenPage("/Reports/ExportThirdPartyPayroll.aspx")
        Dim arrFields As String() = {"txtPath", NewFolder(), "txt_FileExtn", "txt", "drp_FileFormat", "yyyyMMdd", "drp_LogDateFormat", "HHmm", "txt_InSymbol", "I", "txt_OutSymbol", "O", "txt_ReservedField1", "R1", "txt_ReservedField2", "R2",
            "chk_DigitsInEmpCode", "on", "txt_DigitsInEmpCode", "6", "btn_Export", "Export"}

        objClient.PostBack("", Range(#9/8/2022#, #9/8/2022#, arrFields.Concat({"txt_InSymbol", ""}).ToArray()))
        Assert.Contains("alert('Please Enter InSymbol.')", objClient.Html)

        objClient.PostBack("", Range(#9/8/2022#, #9/8/2022#, arrFields.Concat({"txt_DigitsInEmpCode", ""}).ToArray()))
        Assert.Contains("alert('Please Enter Digits No. of Employee Code  .')", objClient.Html)

        objClient.PostBack("", Range(#9/8/2022#, #9/8/2022#, arrFields.Concat({"txt_DigitsInEmpCode", "six"}).ToArray()))
        Assert.Contains("alert('Please Enter Digits No. of Employee Code should be Numeric only .')", objClient.Html)

        objClient.PostBack("", Range(#1/1/2021#, #1/1/2021#, arrFields))
        Assert.Contains("alert('No Attendance Logs exists.')", objClient.Html)
    End Sub

    <Fact>
    Public Sub ThirdPartyPayrollForm_ShowsItsFields()
        Dim objClient As SiteClient = OpenPage("/Reports/ThirdPartyPayroll.aspx")

        Assert.Equal({"yyyyMMdd", "txt"}, {SelectedOption(objClient, "drp_Fileformat"), objClient.InputValue("txt_fileExtension")})
    End Sub

#End Region

#Region "SAP"

    ''' <summary>
    ''' The export first calculates every employee's attendance of the range, which gives each punch its
    ''' in or out; a line is P10 or P20, the device's short name in four characters, the punch's and
    ''' the download's times, zeros and the employee code cut to eight characters.
    ''' </summary>
    <Fact>
    Public Sub SAPExport_CalculatesTheDirectionsAndWritesEachPunch()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("sap"), "pass")
        Punch(objEmployee.DeviceCode, #9/7/2022 9:00:00 AM#, TestDevice().DeviceId)
        Punch(objEmployee.DeviceCode, #9/7/2022 6:00:00 PM#, TestDevice().DeviceId)
        Dim strFolder As String = NewFolder()
        Dim objClient As SiteClient = OpenPage("/Reports/SAPExport.aspx")
        Assert.Equal("C:\SapExport", objClient.InputValue("txtPath"))

        objClient.PostBack("", Range(#9/7/2022#, #9/7/2022#, "txtPath", strFolder, "drp_FileFormat", "yyyyMMdd", "txt_FileExtn", "txt", "chk_PrefixWithZero", "on", "btn_Export", "Export"))

        Assert.Contains("alert('LogRecords Exported Successfully.')", objClient.Html)
        Dim strCode As String = objEmployee.EmployeeCode.Substring(0, 8)
        Dim arrLines As String() = File.ReadAllLines(Path.Combine(strFolder, "20220907.txt")).Where(Function(strLine) strLine.EndsWith(strCode)).ToArray()
        Assert.Equal(2, arrLines.Length)
        Assert.Matches("^P10" & TestDevice().DeviceSName.Substring(0, 4) & "20220907090000\d{14}00000000" & strCode & "$", arrLines(0))
        Assert.StartsWith("P20" & TestDevice().DeviceSName.Substring(0, 4) & "20220907180000", arrLines(1))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>The administrator opens the page from the main frame's menu.</summary>
    Private Shared Function OpenPage(ByVal strPath As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(strPath)
        Assert.EndsWith(strPath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The range's fields, then the other fields given.</summary>
    Private Shared Function Range(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal ParamArray arrFields As String()) As String()
        Return {"Drp_FromDateDD", CStr(dtFrom.Day), "Drp_FromDateMM", CStr(dtFrom.Month), "Drp_FromDateYYYY", CStr(dtFrom.Year),
                "Drp_ToDateDD", CStr(dtTo.Day), "Drp_ToDateMM", CStr(dtTo.Month), "Drp_ToDateYYYY", CStr(dtTo.Year)}.Concat(arrFields).ToArray()
    End Function

    Private Shared Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), UniqueName("export"))).FullName
    End Function

    ''' <summary>A punch on the shared device that the device marked in or out.</summary>
    Private Shared Sub PunchWithDirection(ByVal strCodeInDevice As String, ByVal dtWhen As Date, ByVal strDirection As String)
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = TestDevice().DeviceId, .DeviceEmpCode = strCodeInDevice, .LogDateInString = dtWhen.ToString("yyyy-MM-dd HH:mm:ss"),
            .DownloadDate = Now.ToString("yyyy-MM-dd HH:mm"), .DeviceDirection = strDirection, .WorkCode = "0"}, objError)
        Assert.Equal("", objError.Message)
    End Sub

#End Region

End Class
