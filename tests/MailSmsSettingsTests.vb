Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The mail settings (005 Manage/MaliSettings.aspx: the SMTP server, and a test mail through it) and
''' the SMS settings (005 Manage/SMSSettings.aspx: the gateway, and a test SMS through it). The
''' servers are listeners on 127.0.0.1.
''' </summary>
Public Class MailSmsSettingsTests

    Private Const MailPage As String = "/Manage/MaliSettings.aspx"
    Private Const SmsPage As String = "/Manage/SMSSettings.aspx"

#Region "Mail"

    <Fact>
    Public Sub Mail_ShowsTheSavedSettings()
        Dim objClient As SiteClient = SignedIn()
        SaveMailSettings("smtp.example.com", 2525, "sender@example.com")
        objClient.Get(MailPage)

        Assert.Equal({"smtp.example.com", "2525", "mailer", "sender@example.com"},
            {objClient.InputValue("Txt_SMTPServer"), objClient.InputValue("txt_PortNo"), objClient.InputValue("Txt_UserName"), objClient.InputValue("txt_eMailId")})
        Assert.Equal("secret", Encryption64.Decrypt(objClient.InputValue("lblSMTPPassword"), "ENCRYPTION_KEY_PLACEHOLDER"))
    End Sub

    <Fact>
    Public Sub Mail_SavesTheSettings_KeepingThePasswordWhileItsFieldIsUntouched()
        Dim objClient As SiteClient = AdminPage(MailPage)

        objClient.PostBack("", "Txt_SMTPServer", "mail.example.org", "txt_PortNo", "587", "Txt_UserName", "office", "Txt_MailSettingsCode", "pa55",
            "txt_eMailId", "office@example.org", "chk_Enable_SSL", "on", "Btn_Save", "Save")
        Assert.Equal("Mail Settings Updated Successfully.", objClient.Text("Lbl_Error"))
        objClient.Get(MailPage)
        objClient.PostBack("", "Txt_SMTPServer", "mail2.example.org", "Btn_Save", "Save")

        Dim objDetails As MailDetails = MailSettings()
        Assert.Equal({"mail2.example.org", "587", "office", "office@example.org", "True"}, {objDetails.SMTPHost, objDetails.Port.ToString(), objDetails.SMTPUserName, objDetails.email, objDetails.EnableSSL.ToString()})
        Assert.Equal("pa55", Encryption64.Decrypt(objDetails.SMTPPassword, "ENCRYPTION_KEY_PLACEHOLDER"))
    End Sub

    <Fact>
    Public Sub Mail_SendsATestMailThroughTheSmtpServer()
        Using objSmtp As Listener = Listener.Smtp()
            Dim objClient As SiteClient = SignedIn()
            SaveMailSettings("127.0.0.1", objSmtp.Port, "attendance@example.com")
            objClient.Get(MailPage)

            objClient.PostBack("", "txt_eMailToSend", "boss@example.com", "btn_SendMail", "Send")

            Assert.Equal("eMail Sent successfully.", objClient.Text("lbl_SendMailError"))
            Dim strMail As String = objSmtp.WaitFor()(0)
            Assert.Contains("To: boss@example.com", strMail)
            Assert.Contains("Subject: Hi", strMail)
            Assert.Contains("Hi,This is test Mail.", strMail)
        End Using
    End Sub

    <Fact>
    Public Sub Mail_RefusesAPortThatIsNoNumber_AndAMissingOrWrongAddress()
        Dim objClient As SiteClient = AdminPage(MailPage)

        objClient.PostBack("", "txt_PortNo", "25a", "Btn_Save", "Save")
        Assert.Equal("Please Enter Valid Port No.It should be Numeric.", objClient.Text("Lbl_Error"))
        objClient.PostBack("", "txt_eMailToSend", "", "btn_SendMail", "Send")
        Assert.Equal("Please enter  email address.", objClient.Text("lbl_SendMailError"))
        objClient.PostBack("", "txt_eMailToSend", "boss.example.com", "btn_SendMail", "Send")
        Assert.Equal("Please enter Valid eMail Address.", objClient.Text("lbl_SendMailError"))
    End Sub

#End Region

#Region "SMS"

    <Fact>
    Public Sub Sms_ShowsTheSavedSettings()
        Dim objClient As SiteClient = SignedIn()
        Dim objError As New ErrorObj
        SMSManagement.UpdateSMSDetails(New SMSDetails With {.SMSURL = "http://sms.example.com/send?to=1717171717", .SMSTextFormat = "<<<EmployeeName>>> in", .SMSEnable = True,
            .NewLogDiffTimeinHr = 2, .AbsentBeginTime = "00:00", .AbsentEndTime = "00:00", .LastRunDate = Today}, objError)
        Assert.Equal("", objError.Message)
        objClient.Get(SmsPage)

        Assert.Equal({"http://sms.example.com/send?to=1717171717", "<<<EmployeeName>>> in"}, {objClient.InputValue("txt_URLName"), objClient.InputValue("txt_SMSTextFormat")})
        Assert.Equal("2", objClient.FormFields()("ddl_DiffInHr"))
        Assert.Equal("on", objClient.FormFields()("chk_EnableSMS"))
    End Sub

    <Fact>
    Public Sub Sms_SavesTheSettings()
        Dim objClient As SiteClient = AdminPage(SmsPage)

        objClient.PostBack("", "txt_URLName", "http://gateway.example.com/?mobile=1717171717", "txt_SMSTextFormat", "<<<EmployeeCode>>>", "chk_EnableSMS", "on",
            "ddl_DiffInHr", "3", "btn_Save", "Save")

        Assert.Equal("SMS Settings Updated Successfully.", objClient.Text("Lbl_Error"))
        Dim objDetails As New SMSDetails, objError As New ErrorObj
        SMSManagement.GetSMSDetails(objDetails, objError)
        Assert.Equal({"http://gateway.example.com/?mobile=1717171717", "<<<EmployeeCode>>>", "True", "3", "False"},
            {objDetails.SMSURL, objDetails.SMSTextFormat, objDetails.SMSEnable.ToString(), objDetails.NewLogDiffTimeinHr.ToString(), objDetails.SMSForAbsentees.ToString()})
    End Sub

    ''' <summary>
    ''' The gateway gets the number and the text in the URL's placeholders, or, without them, added
    ''' as the parameter the URL names.
    ''' </summary>
    <Fact>
    Public Sub Sms_SendsATestSmsToTheGateway()
        Using objGateway As Listener = Listener.Http()
            Dim objClient As SiteClient = AdminPage(SmsPage)
            Dim strGateway As String = "http://127.0.0.1:" & objGateway.Port

            objClient.PostBack("", "txt_URLName", strGateway & "/sms?to=1717171717&text=$$SMSTextMessage$$", "txt_SMSTextFormat", "<<<EmployeeCode>>>-<<<EmployeeName>>>",
                "txt_SMSMobNo", "9876543210", "btn_TestSMS", "Send Test SMS")
            Assert.Equal("Sms sent.", objClient.Text("Lbl_Error"))
            Assert.StartsWith("GET /sms?to=9876543210&text=TESTID-TESTNAME", objGateway.WaitFor(1)(0))

            objClient.PostBack("", "txt_URLName", strGateway & "/send?user=u&msisdn=0", "txt_SMSMobNo", "9123456780", "btn_TestSMS", "Send Test SMS")
            Assert.Equal("Sms sent.", objClient.Text("Lbl_Error"))
            Assert.StartsWith("GET /send?user=u&msisdnold=0&msisdn=9123456780", objGateway.WaitFor(2)(1))
        End Using
    End Sub

    <Fact>
    Public Sub Sms_SendsATextWithAnAmpersandWhole()
        Using objGateway As Listener = Listener.Http()
            Dim objClient As SiteClient = AdminPage(SmsPage)

            objClient.PostBack("", "txt_URLName", "http://127.0.0.1:" & objGateway.Port & "/sms?to=1717171717&text=$$SMSTextMessage$$", "txt_SMSTextFormat", "<<<EmployeeCode>>> & <<<EmployeeName>>>",
                "txt_SMSMobNo", "9876543210", "btn_TestSMS", "Send Test SMS")

            Assert.Equal("Sms sent.", objClient.Text("Lbl_Error"))
            Assert.StartsWith("GET /sms?to=9876543210&text=TESTID%20%26%20TESTNAME" & vbLf, objGateway.WaitFor(1)(0))
        End Using
    End Sub

    <Fact>
    Public Sub Sms_AbsenteeInputs_AreEnabledOnlyWhileAbsenteeSmsIsChecked()
        Dim objClient As SiteClient = AdminPage(SmsPage)
        objClient.PostBack("chk_IsAbsentSMS", "chk_IsAbsentSMS", "on")
        Assert.False(Disabled(objClient, "txt_AbsentTextFormat"))
        Assert.False(Disabled(objClient, "drp_ddFromDate"))
        Assert.False(Disabled(objClient, "drp_HHBeginTime"))

        ' Unticked: the box is left out of the form.
        objClient.Html = Text.RegularExpressions.Regex.Replace(objClient.Html, "(<input[^>]*name=""chk_IsAbsentSMS""[^>]*?) checked=""checked""", "$1")
        objClient.PostBack("chk_IsAbsentSMS")
        Assert.True(Disabled(objClient, "txt_AbsentTextFormat"))
        Assert.True(Disabled(objClient, "drp_ddFromDate"))
        Assert.True(Disabled(objClient, "drp_HHBeginTime"))
    End Sub

    <Fact>
    Public Sub Sms_RefusesAMissingNumber_ABeginAfterTheEnd_AndAnUnreachableGateway()
        Dim objClient As SiteClient = AdminPage(SmsPage)

        objClient.PostBack("", "txt_SMSMobNo", "", "btn_TestSMS", "Send Test SMS")
        Assert.Equal("Enter mobile number.", objClient.Text("Lbl_Error"))
        objClient.PostBack("", "txt_URLName", "http://127.0.0.1:1/sms?to=1717171717&text=$$SMSTextMessage$$", "txt_SMSMobNo", "9876543210", "btn_TestSMS", "Send Test SMS")
        Assert.Equal("Error occured while processing msg request.", objClient.Text("Lbl_Error"))

        objClient.PostBack("chk_IsAbsentSMS", "chk_IsAbsentSMS", "on")
        objClient.PostBack("", "drp_HHBeginTime", "10", "drp_HHEndTime", "09", "btn_Save", "Save")
        Assert.Equal("Begin Time  must be less than Edn Time.", objClient.Text("Lbl_Error"))
    End Sub

    <Fact>
    Public Sub Settings_NeedTheMailSettingsPermission()
        For Each strPage As String In {MailPage, SmsPage}
            Dim objClient As SiteClient = UserMain(6)
            objClient.Get(strPage)
            Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

            objClient = UserMain(7)
            objClient.Get(strPage)
            Assert.EndsWith(strPage, objClient.Url.AbsolutePath)
        Next
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>The administrator in Main (the library reaches the test database from then on).</summary>
    Private Shared Function SignedIn() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        Return objClient
    End Function

    Private Shared Function Disabled(ByVal objClient As SiteClient, ByVal strName As String) As Boolean
        Return Text.RegularExpressions.Regex.IsMatch(objClient.Html, "name=""" & strName & """[^<>]*disabled=""disabled""")
    End Function

    Private Shared Sub SaveMailSettings(ByVal strHost As String, ByVal intPort As Integer, ByVal strSender As String)
        Dim objError As New ErrorObj
        MailManagement.UpdateMailDetails(New MailDetails With {.SMTPHost = strHost, .Port = intPort, .email = strSender, .SMTPUserName = "mailer",
            .SMTPPassword = Encryption64.Encrypt("secret", "ENCRYPTION_KEY_PLACEHOLDER")}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    Private Shared Function MailSettings() As MailDetails
        Dim objDetails As New MailDetails, objError As New ErrorObj
        MailManagement.GetMailDetails(objDetails, objError)
        Assert.Equal("", objError.Message)
        Return objDetails
    End Function

#End Region

End Class
