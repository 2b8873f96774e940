Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

' The tests share one running site, whose sign-in keeps its evaluation state in Shared fields (013
' Default.aspx.vb), so they run one at a time as its users' sign-ins would not overlap.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The running test sites (test.sh starts them) and the data tests make through the library, which
''' reaches the same database through the administrator site's Settings.txt.
''' </summary>
Public Module TestSite

    Public ReadOnly SettingsFile As String = If(Environment.GetEnvironmentVariable("SITE_SETTINGS"), "")
    Public ReadOnly WebFolder As String = Path.GetDirectoryName(SettingsFile)

    Sub New()
        File.Copy(SettingsFile, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.txt"), True)
    End Sub

    ''' <summary>A name no other test uses.</summary>
    Public Function UniqueName(ByVal strPrefix As String) As String
        Return strPrefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    ''' <summary>Signs the administrator in; the browser ends on the page the login sends it to.</summary>
    Public Function AdminLogin(ByVal objClient As SiteClient, Optional ByVal strLogin As String = "admin", Optional ByVal strPassword As String = "admin") As String
        objClient.Get("/Default.aspx")
        Dim strKey As String = objClient.InputValue("txtKey")
        Return objClient.PostBack("", "txt_LoginName", strLogin, "Txt_Password", SiteClient.EncryptLoginPassword(strPassword, strKey), "Btn_Ok", "Sign In")
    End Function

    ''' <summary>Signs the administrator in and through the evaluation notice, into Main.</summary>
    Public Function AdminMain(ByVal objClient As SiteClient) As String
        AdminLogin(objClient)
        Return objClient.PostBack("", "btn_EvalutionOk", "OK")
    End Function

    ''' <summary>
    ''' A user (not an administrator) who may see every company and holds only these permissions,
    ''' made through the library, signed in and in Main.
    ''' </summary>
    Public Function UserMain(ByVal ParamArray arrPermissionIds As Integer()) As SiteClient
        Return SignedInUser(New User With {.AccessInvisible = True}, arrPermissionIds)
    End Function

    ''' <summary>A user (not an administrator) of one company, with only these permissions, signed in and in Main.</summary>
    Public Function CompanyUserMain(ByVal intCompanyId As Integer, ByVal ParamArray arrPermissionIds As Integer()) As SiteClient
        Dim objUser As New User
        objUser.CompanyList.Add(intCompanyId)
        Return SignedInUser(objUser, arrPermissionIds)
    End Function

    Private Function SignedInUser(ByVal objUser As User, ByVal arrPermissionIds As Integer()) As SiteClient
        Dim strLogin As String = UniqueName("clerk")
        objUser.Login = strLogin
        objUser.Password = EncryptPassword.getEncryptedPassword("clerk-pass")
        objUser.PermissionList.AddRange(arrPermissionIds)
        Dim objError As New ErrorObj
        UserManagement.AddUser(objUser, objError)
        Assert.Equal("", objError.Message)
        Dim objClient As New SiteClient
        AdminLogin(objClient, strLogin, "clerk-pass")
        objClient.PostBack("", "btn_EvalutionOk", "OK")
        Return objClient
    End Function

    ''' <summary>An employee with a self-service login, made through the library.</summary>
    Public Function MakeEmployee(ByVal strLoginName As String, ByVal strPassword As String, ByVal ParamArray arrHeadOfDepartmentIds As Integer()) As Employee
        Dim objEmployee As New Employee With {.EmployeeName = "Employee " & strLoginName, .EmployeeCode = strLoginName, .DeviceCode = strLoginName, .Status = "Working"}
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(objEmployee, objError)
        Assert.Equal("", objError.Message)
        objEmployee.LoginName = strLoginName
        objEmployee.LoginPassword = EncryptPassword.getEncryptedPassword(strPassword)
        objEmployee.EmployeeDepartmentList = New ArrayList(arrHeadOfDepartmentIds)
        EmployeeManagement.UpdateEmployeeLoginDetailsByEmployeeId(objEmployee, objError)
        Assert.Equal("", objError.Message)
        Return objEmployee
    End Function

    Public Function MakeDepartment(ByVal strShortName As String) As Integer
        Dim objDepartment As New Department With {.DepartmentShortName = strShortName, .DepartmentFullName = strShortName}
        Dim objError As New ErrorObj
        DepartmentManagement.AddDepartment(objDepartment, objError)
        Assert.Equal("", objError.Message)
        Return objDepartment.DepartmentId
    End Function

    ''' <summary>
    ''' An attendance log of one day, as the attendance calculation stores it from the employee's
    ''' punches at these times "HH:mm" ("" for none); returns its id.
    ''' </summary>
    Public Function MakeAttendanceLog(ByVal intEmployeeId As Integer, ByVal dtDate As Date, ByVal strInTime As String, ByVal strOutTime As String) As Integer
        Dim strCodeInDevice As String = DatabaseConnection.ExecuteScalar("SELECT EmployeeCodeInDevice FROM Employees WHERE EmployeeId=@EmployeeId", "@EmployeeId", intEmployeeId).ToString()
        For Each strTime As String In {strInTime, strOutTime}.Where(Function(strPunch) strPunch <> "")
            Punch(strCodeInDevice, dtDate.Date.Add(TimeSpan.Parse(strTime)))
        Next
        Dim dsAttendance As System.Data.DataSet = Nothing
        Assert.Equal("", CalculateAttendenceManagement.CalculateEmployeeAttendance(intEmployeeId, dtDate, dtDate, dsAttendance, " EmployeeId>0 ", Nothing))
        Return CInt(dsAttendance.Tables(0).Rows(0)("AttendanceLogId"))
    End Function

    ''' <summary>Signs an employee in to the self-service site.</summary>
    Public Function EssLogin(ByVal objClient As SiteClient, ByVal strLoginName As String, ByVal strPassword As String) As String
        objClient.Get("/ESS/Default.aspx")
        Return objClient.PostBack("", "Txt_UserLogin", strLoginName, "Txt_Password", strPassword, "Btn_Ok", "Sign In")
    End Function

    ''' <summary>The ids of the menu items rendered disabled.</summary>
    Public Function DisabledMenuItems(ByVal strHtml As String) As List(Of String)
        Return Regex.Matches(strHtml, "<div[^>]*class=""ob_menuitemdisabled""[^>]*id=""([^""]+)""|<div[^>]*id=""([^""]+)""[^>]*class=""ob_menuitemdisabled""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value & m.Groups(2).Value).ToList()
    End Function

    ''' <summary>The administrator in Main, then on the page, opened as the menu opens it.</summary>
    Public Function AdminPage(ByVal strPath As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(strPath)
        Return objClient
    End Function

    ''' <summary>The text of the cells of each data row of the page's (first) grid, tags removed.</summary>
    Public Function GridRows(ByVal objClient As SiteClient) As List(Of String())
        Dim strTable As String = Regex.Match(objClient.Html, "<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(objRow) Regex.Matches(objRow.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) Net.WebUtility.HtmlDecode(Regex.Replace(m.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()).Where(Function(arrCells) arrCells.Length > 1).ToList()
    End Function

    ''' <summary>A company made through the library, before the administrator signs in to see it.</summary>
    Public Function MakeCompany(Optional ByVal blnVisible As Boolean = True) As Integer
        Dim objCompany As New Company With {.CompanyFName = UniqueName("Company "), .CompanySName = UniqueName("C"), .IsVisible = blnVisible}
        Dim objError As New ErrorObj
        CompanyManagement.AddCompany(objCompany, 1, objError)
        Assert.Equal("", objError.Message)
        Return objCompany.CompanyId
    End Function

    ''' <summary>A shift (09:00 to 18:00) made through the library.</summary>
    Public Function MakeShift() As Shift
        Dim objShift As New Shift With {.ShiftFullName = UniqueName("Shift "), .ShiftShortName = UniqueName("S"), .ShiftType = "Shift", .ShiftBeginTime = "09:00", .ShiftEndTime = "18:00"}
        Dim objError As New ErrorObj
        ShiftManagement.AddShift(objShift, objError)
        Assert.Equal("", objError.Message)
        Return objShift
    End Function

    ''' <summary>The days of a shift calendar page's day table ("yyyy-M-d") that show a shift, with its short name.</summary>
    Public Function DayShifts(ByVal objClient As SiteClient) As Dictionary(Of String, String)
        Return Regex.Matches(objClient.Html, "<td[^>]*MonthCell_OnMouseDown\(this,(?:'|&#39;)([^'&]+)(?:'|&#39;)\)[^>]*>([^<]*)</td>", RegexOptions.IgnoreCase).Cast(Of Match)().
            Where(Function(m) m.Groups(2).Value.Trim() <> "").ToDictionary(Function(m) m.Groups(1).Value, Function(m) Net.WebUtility.HtmlDecode(m.Groups(2).Value.Trim()))
    End Function

    ''' <summary>The message an obout grid shows after a command (its handler's e.Record("Error")).</summary>
    Public Function GridMessage(ByVal strHtml As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(strHtml, "<div class=""ob_gridMessage"">(.*?)</div>", RegexOptions.Singleline).Groups(1).Value)
    End Function

    ''' <summary>The text of the cells of each data row of the grid with this id (tags removed).</summary>
    Public Function GridRows(ByVal strHtml As String, ByVal strGridId As String) As List(Of String())
        Dim strTable As String = Regex.Match(strHtml, "<div[^>]*id=""" & strGridId & """[^>]*>.*?<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Skip(1).Select(
            Function(objRow) Regex.Matches(objRow.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(
                Function(m) WebUtility.HtmlDecode(Regex.Replace(m.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()).ToList()
    End Function

    ''' <summary>A punch of the device code as the background loop stores what a device sends (device 0 unless given).</summary>
    Public Sub Punch(ByVal strCodeInDevice As String, ByVal dtWhen As Date, Optional ByVal intDeviceId As Integer = 0, Optional ByVal strWorkCode As String = "0")
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = intDeviceId, .DeviceEmpCode = strCodeInDevice, .LogDateInString = dtWhen.ToString("yyyy-MM-dd HH:mm:ss"),
            .DownloadDate = Now.ToString("yyyy-MM-dd HH:mm"), .WorkCode = strWorkCode}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>The rows of a data source the report viewer shows, each by column name.</summary>
    Public Function ReportRows(ByVal strHtml As String, ByVal strDataSource As String) As List(Of Dictionary(Of String, String))
        Dim objTable As Match = Regex.Match(strHtml, "<caption[^>]*>" & Regex.Escape(strDataSource) & "</caption><tr>(.*?)</tr>(.*?)</table>", RegexOptions.Singleline)
        Dim arrColumns As String() = Regex.Matches(objTable.Groups(1).Value, "<th>(.*?)</th>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
        Return Regex.Matches(objTable.Groups(2).Value, "<tr>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(
            Function(r) Regex.Matches(r.Groups(1).Value, "<td>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(c, i) New KeyValuePair(Of String, String)(arrColumns(i), Net.WebUtility.HtmlDecode(c.Groups(1).Value))).ToDictionary(Function(kv) kv.Key, Function(kv) kv.Value)).ToList()
    End Function

    Private ReadOnly objRootPagesDevice As New Lazy(Of Device)(
        Function()
            Dim objNew As New Device With {.DeviceSName = UniqueName("Tmp"), .DeviceFName = UniqueName("Temperature "), .SerialNumber = UniqueName("SN"), .DeviceLocation = UniqueName("Hall"), .FaceDeviceType = "FaceTMP", .DeviceType = "Canteen"}
            Dim objError As New ErrorObj
            DeviceManagement.AddDevice(objNew.DeviceId, objNew, objError)
            Assert.Equal("", objError.Message)
            Return objNew
        End Function)

    ''' <summary>
    ''' A temperature device (FaceTMP) at a location of its own, made once for the tests of the root
    ''' pages and the device pages that need a device (the trial allows five in all); the canteen
    ''' reports' device too.
    ''' </summary>
    Public Function RootPagesDevice() As Device
        Return objRootPagesDevice.Value
    End Function

    ''' <summary>The answer to the captcha's question on the current page ("What is a + b?").</summary>
    Public Function CaptchaAnswer(ByVal objClient As SiteClient) As String
        Dim objQuestion As Match = Regex.Match(objClient.Html, "What is (\d+) \+ (\d+)\?")
        Assert.True(objQuestion.Success, "The page asks no captcha question.")
        Return CStr(CInt(objQuestion.Groups(1).Value) + CInt(objQuestion.Groups(2).Value))
    End Function

    ''' <summary>
    ''' On the administrator site's employee login (EmployeeLogin.aspx), fills in the login and the
    ''' captcha's answer (by default the right one) and signs in.
    ''' </summary>
    Public Function EmployeeSignIn(ByVal objClient As SiteClient, ByVal strLoginName As String, ByVal strPassword As String, Optional ByVal strAnswer As String = Nothing) As String
        Dim strAnswerField As String = Regex.Match(objClient.Html, "<input[^>]*name=""([^""]+)""[^>]*id=""CaptchaControl1_Answer""").Groups(1).Value
        Return objClient.PostBack("", "txt_LoginName", strLoginName, "Txt_Password", strPassword, strAnswerField, If(strAnswer, CaptchaAnswer(objClient)), "Btn_Ok", "Sign In")
    End Function

    ''' <summary>
    ''' The push device the tests share (the trial allows 5 devices in all, and the reports refuse to
    ''' run past that): its punches are read in and out in turn ("altinout").
    ''' </summary>
    Private ReadOnly objTestDevice As New Lazy(Of Device)(
        Function()
            Dim objNew As New Device With {.DeviceSName = UniqueName("Gate"), .DeviceFName = UniqueName("Main gate "), .SerialNumber = UniqueName("SN"), .DeviceDirection = "altinout"}
            Dim objError As New ErrorObj
            DeviceManagement.AddDevice(objNew.DeviceId, objNew, objError)
            Assert.Equal("", objError.Message)
            Return objNew
        End Function)

    Public Function TestDevice() As Device
        Return objTestDevice.Value
    End Function

    ''' <summary>
    ''' What fnOpen returns while no device is listed, as on a fresh install: the devices are set
    ''' aside (RecordStatus -1) and listed again after it.
    ''' </summary>
    Public Function WithoutDevices(Of T)(ByVal fnOpen As Func(Of T)) As T
        TestDevice()
        DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET RecordStatus=-1 WHERE RecordStatus=1")
        Try
            Return fnOpen()
        Finally
            DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET RecordStatus=1 WHERE RecordStatus=-1")
        End Try
    End Function

    ''' <summary>The message the grid shows after a command (the handler's e.Record("Error")).</summary>
    Public Function GridMessage(ByVal objClient As SiteClient) As String
        Return Net.WebUtility.HtmlDecode(Regex.Match(objClient.Html, "<div class=""ob_gridMessage"">(.*?)</div>", RegexOptions.Singleline).Groups(1).Value)
    End Function

    ''' <summary>The first row (its HTML) of the obout grids on the page that holds the text; Nothing when none does.</summary>
    Public Function RowWith(ByVal objClient As SiteClient, ByVal strText As String) As String
        Dim strGrids As String = String.Concat(Regex.Matches(objClient.Html, "<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) m.Value))
        Return Regex.Matches(strGrids, "<tr[^>]*>(?:(?!</tr>).)*</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) m.Value).FirstOrDefault(Function(strRow) strRow.Contains(strText))
    End Function

    ''' <summary>The text of a row's td cells, the grid's selection and "no records" cells left out.</summary>
    Public Function Cells(ByVal strRow As String) As String()
        Return Regex.Matches(strRow, "<td([^>]*)>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Where(Function(m) Not m.Groups(1).Value.Contains("colspan") AndAlso Not m.Groups(2).Value.Contains("$sel""")).Select(Function(m) Net.WebUtility.HtmlDecode(Regex.Replace(m.Groups(2).Value, "<[^>]+>", "")).Trim()).ToArray()
    End Function

    ''' <summary>The option a list shows: the one selected, else the first.</summary>
    Public Function SelectedOption(ByVal objClient As SiteClient, ByVal strId As String) As String
        Dim strSelect As String = Regex.Match(objClient.Html, "<select[^>]*id=""" & strId & """.*?</select>", RegexOptions.Singleline).Value
        Dim objSelected As Match = Regex.Match(strSelect, "<option selected=""selected"" value=""([^""]*)""")
        Return If(objSelected.Success, objSelected, Regex.Match(strSelect, "<option value=""([^""]*)""")).Groups(1).Value
    End Function

    Public ReadOnly ServiceNamespace As Xml.Linq.XNamespace = "http://tempuri.org/"

    ''' <summary>
    ''' Calls a method of a web service at the site's root (strService.asmx) over SOAP 1.1, as its
    ''' callers do, with its arguments (name, value, ...); returns the answer (MethodResponse), which
    ''' holds the result (MethodResult) and the ByRef arguments.
    ''' </summary>
    Public Function CallService(ByVal strService As String, ByVal strMethod As String, ByVal ParamArray arrArguments As String()) As Xml.Linq.XElement
        Dim xeMethod As New Xml.Linq.XElement(ServiceNamespace + strMethod)
        For nIndex As Integer = 0 To arrArguments.Length - 1 Step 2
            xeMethod.Add(New Xml.Linq.XElement(ServiceNamespace + arrArguments(nIndex), arrArguments(nIndex + 1)))
        Next
        Dim xnSoap As Xml.Linq.XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
        Dim xdRequest As New Xml.Linq.XDocument(New Xml.Linq.XElement(xnSoap + "Envelope", New Xml.Linq.XElement(xnSoap + "Body", xeMethod)))
        Using objHttp As New Http.HttpClient
            Dim objContent As New Http.StringContent(xdRequest.ToString(), Text.Encoding.UTF8, "text/xml")
            objContent.Headers.Add("SOAPAction", """" & ServiceNamespace.NamespaceName & strMethod & """")
            Dim objResponse As Http.HttpResponseMessage = objHttp.PostAsync(SiteClient.BaseUrl & "/" & strService & ".asmx", objContent).Result
            Dim strResponse As String = objResponse.Content.ReadAsStringAsync().Result
            Assert.True(objResponse.IsSuccessStatusCode, strResponse)
            Return Xml.Linq.XDocument.Parse(strResponse).Descendants(ServiceNamespace + (strMethod & "Response")).Single()
        End Using
    End Function

    ''' <summary>A punch of the temperature device (RootPagesDevice) with its reading, as the device sends them.</summary>
    Public Sub TemperatureReading(ByVal strUserId As String, ByVal dtLogDate As Date, ByVal dblTemperature As Double, ByVal blnMaskOn As Boolean)
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = RootPagesDevice().DeviceId, .DeviceEmpCode = strUserId, .LogDate = dtLogDate, .DeviceDirection = "in", .WorkCode = "0"}, objError)
        Assert.Equal("", objError.Message)
        ' The reading comes with the device's punch through the background loop; here it is set on the punch stored.
        DatabaseConnection.ExecuteNonQuery("UPDATE " & DeviceManagement.DeviceLogTable(dtLogDate) & " SET BodyTemperature=@BodyTemperature, IsMaskOn=@IsMaskOn WHERE DeviceId=@DeviceId AND UserId=@UserId AND LogDate=@LogDate",
            "@BodyTemperature", dblTemperature, "@IsMaskOn", blnMaskOn, "@DeviceId", RootPagesDevice().DeviceId, "@UserId", strUserId, "@LogDate", dtLogDate)
    End Sub

    ''' <summary>A data- attribute of the element with this id (a row's Edit link carries its record so).</summary>
    Public Function DataOf(ByVal objClient As SiteClient, ByVal strId As String, ByVal strName As String) As String
        Dim strTag As String = Regex.Match(objClient.Html, "<[a-z]+[^>]*\bid=""" & Regex.Escape(strId) & """[^>]*>", RegexOptions.Singleline).Value
        Return Net.WebUtility.HtmlDecode(Regex.Match(strTag, "\bdata-" & strName & "=""([^""]*)""").Groups(1).Value)
    End Function

    ''' <summary>The commands queued for the device of the serial number, oldest first, as "title: command".</summary>
    Public Function QueuedCommands(ByVal strSerialNumber As String) As List(Of String)
        Dim dvCommands As New System.Data.DataView
        Dim objError As New ErrorObj
        DeviceManagement.GetDeviceCommands(dvCommands, "SerialNumber='" & strSerialNumber & "'", objError)
        Assert.Equal("", objError.Message)
        Return dvCommands.Cast(Of System.Data.DataRowView)().OrderBy(Function(drv) CInt(drv("DeviceCommandId"))).Select(Function(drv) drv("Title").ToString() & ": " & drv("DeviceCommand").ToString()).ToList()
    End Function

    ''' <summary>Removes the commands queued about the user of the pin from every device, so that the tests of the shared devices find only their own.</summary>
    Public Sub DeleteQueuedCommands(ByVal strPin As String)
        Dim dvCommands As New System.Data.DataView
        Dim objError As New ErrorObj
        DeviceManagement.GetDeviceCommands(dvCommands, "DeviceCommand LIKE '%PIN=" & strPin & "%'", objError)
        For Each drvCommand As System.Data.DataRowView In dvCommands
            DeviceManagement.DeleteDeviceCommandById(CInt(drvCommand("DeviceCommandId")), objError)
        Next
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>A leave type for all with this yearly limit, named LT&lt;id&gt;.</summary>
    Public Function MakeLeaveType(ByVal dblYearlyLimit As Double) As Integer
        Dim intLeaveTypeId As Integer = DatabaseConnection.ExecuteInsert("INSERT INTO LeaveTypes (LeaveTypeFName, YearlyLimit, Gender) VALUES ('Casual Leave', @YearlyLimit, 'All')", "@YearlyLimit", dblYearlyLimit)
        DatabaseConnection.ExecuteNonQuery("UPDATE LeaveTypes SET LeaveTypeSName=CONCAT('LT', LeaveTypeId) WHERE LeaveTypeId=@Id", "@Id", intLeaveTypeId)
        Return intLeaveTypeId
    End Function

    ''' <summary>A face template of the employee, stored encrypted as the background loop stores a device's upload.</summary>
    Public Sub MakeFace(ByVal intEmployeeId As Integer, ByVal intFaceId As Integer, ByVal strTemplate As String)
        DeviceManagement.SaveEmployeeBio(intEmployeeId, "Face", intFaceId, Encryption64.Encrypt(strTemplate, "YOUR_ENCRYPTION_KEY"), "10", "")
    End Sub

    ''' <summary>A leave application of the employee, approved (-1) or pending (0), through the library.</summary>
    Public Function MakeLeave(ByVal intEmployeeId As Integer, ByVal intLeaveTypeId As Integer, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByVal strLeaveStatus As String, ByVal intIsApproved As Integer) As Integer
        Dim objLeaveEntry As New LeaveEntry With {.LeaveTypeId = intLeaveTypeId, .FromDate = dtFromDate, .ToDate = dtToDate, .LeaveStatus = strLeaveStatus, .IsApproved = intIsApproved.ToString(), .Remarks = "Family function"}
        objLeaveEntry.EmployeeList.Add(intEmployeeId)
        Dim objError As New ErrorObj
        LeaveEntryManagement.AddLeaveEntry(objLeaveEntry, New ArrayList, objError, False)
        Assert.Equal("", objError.Message)
        Return objLeaveEntry.LeaveEntryId
    End Function

    ''' <summary>A punch of the employee entered by hand, waiting for approval, on the manual-entry device 1.</summary>
    Public Sub MakeManualPunch(ByVal objEmployee As Employee, ByVal dtLogDate As Date)
        Dim objManualEntry As New ManualEntry With {.DeviceId = 1, .ManualEntryDate = dtLogDate, .Direction = "out", .EntryStatus = "Left early"}
        objManualEntry.EmployeeList.Add(objEmployee.DeviceCode)
        Dim objError As New ErrorObj
        ManualEntryManagement.AddManualEntryESS(objManualEntry, objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>A holiday for the holiday groups listed ("" for all) of the company (0 for all); its name.</summary>
    Public Function MakeHoliday(ByVal strHolidayGroups As String, ByVal intCompanyId As Integer, Optional ByVal dtHolidayDate As Date = #2025-01-26#) As String
        Dim strName As String = UniqueName("Festival ")
        DatabaseConnection.ExecuteInsert("INSERT INTO Holidays (HolidayName, HolidayDate, CompanyId, HolidayGroups) VALUES (@Name, @Date, @CompanyId, @Groups)", "@Name", strName, "@Date", dtHolidayDate, "@CompanyId", intCompanyId, "@Groups", strHolidayGroups)
        Return strName
    End Function

    ''' <summary>The mail settings pointed at the listener, which then receives the site's mails.</summary>
    Public Sub SendMailTo(ByVal objListener As Listener)
        Dim objError As New ErrorObj
        MailManagement.UpdateMailDetails(New MailDetails With {.email = "ess@example.com", .SMTPHost = "127.0.0.1", .Port = objListener.Port}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>
    ''' An employee of the company and department (self-service password "pass", e-mail
    ''' &lt;login&gt;@example.com), heading the departments given; a head receives the notifications.
    ''' </summary>
    Public Function MakeStaff(ByVal intCompanyId As Integer, ByVal intDepartmentId As Integer, ByVal ParamArray arrHeadOfDepartmentIds As Integer()) As Employee
        Dim objEmployee As Employee = MakeEmployee(UniqueName(If(arrHeadOfDepartmentIds.Length > 0, "head", "emp")), "pass", arrHeadOfDepartmentIds)
        objEmployee.CompanyId = intCompanyId
        objEmployee.DepartmentId = intDepartmentId
        objEmployee.Email = objEmployee.LoginName & "@example.com"
        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET CompanyId=@CompanyId, DepartmentId=@DepartmentId, Email=@Email, IsRecieveNotification=-1 WHERE EmployeeId=@EmployeeId",
            "@CompanyId", intCompanyId, "@DepartmentId", intDepartmentId, "@Email", objEmployee.Email, "@EmployeeId", objEmployee.EmployeeId)
        Return objEmployee
    End Function

End Module
