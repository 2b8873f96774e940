Imports System.IO
Imports System.Security.Cryptography
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities
Partial Public Class _Default
    Inherits System.Web.UI.Page
    Public Shared IsUnderEvalution As Boolean
    Public Shared Diff As Integer
    Public Shared DiffType As String
    ''' <summary>
    ''' Runs on every request, posted or not. Only a first, non-postback load issues a new password
    ''' key and wipes an unauthenticated session. A postback keeps the txtKey value that Decrypt
    ''' needs.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' These are shared connection objects on DatabaseConnection. Any exception while
            ' disposing them, such as one raised when an object is Nothing, is swallowed so the
            ' page still loads.
            eTimeTrackLiteLibrary.DatabaseConnection.objOLEConnection.Dispose()
            eTimeTrackLiteLibrary.DatabaseConnection.objOLEConnectionTrans.Dispose()
            eTimeTrackLiteLibrary.DatabaseConnection.objOleDBCommand.Dispose()
        Catch ex As Exception
        End Try
        ' Stores the full request URL in a shared DatabaseConnection field before any login logic
        ' runs.
        DatabaseConnection.CurrentURL = Request.Url.ToString()

        If Not IsPostBack Then
            Dim tempKey As String = ""
            ' Builds a 16-digit key, one digit per accepted random byte. Bytes 252–255 are
            ' rejected because 252 is 9 × 28, so bytes 0–251 spread evenly over digits 0–8 via Mod
            ' 9. The loop runs while the length is 0 through 15, so it stops at exactly 16
            ' characters. That gives 16 UTF-8 bytes, which is an AES-128 key in Decrypt.
            Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
                Dim randomByte(0) As Byte
                While tempKey.Length <= 15
                    rng.GetBytes(randomByte)
                    If randomByte(0) < 252 Then
                        tempKey = tempKey + (randomByte(0) Mod 9).ToString()
                    End If
                End While
            End Using
            ' The posted password must be ciphertext made with this key. Decrypt reads the key
            ' back from txtKey on the postback.
            txtKey.Value = tempKey

            'If Response Is 'Have Cookies and Not Session'
            If Session("AuthToken") Is Nothing Then
                'Clearing Browser History and Session and Cookies
                Response.AddHeader("Pragma", "no-cache")
                ' Together these headers and cache settings stop the browser from storing or
                ' replaying the login page from history.
                Response.CacheControl = "no-cache"
                Response.Cache.SetAllowResponseInBrowserHistory(False)
                Response.Cache.SetCacheability(HttpCacheability.NoCache)
                Response.Cache.SetNoStore()
                Response.Expires = -1

                ' Abandon ends the session once the request completes. Clear and RemoveAll empty
                ' its items straight away, so nothing later in this request sees old values.
                Session.Abandon()
                Session.Clear()
                Session.RemoveAll()

                ' Registers the page's DisableHistory script under the key "signout", so it runs
                ' when the page loads in the browser.
                ClientScript.RegisterClientScriptBlock(Me.GetType(), "signout", "DisableHistory()", True)

                'Setting expiry of Session cookies
                If Not (Request.Cookies("ASP.NET_SessionId") Is Nothing) Then
                    ' Setting the expiry 20 months in the past makes the browser delete the
                    ' cookie.
                    Response.Cookies("ASP.NET_SessionId").Value = String.Empty
                    Response.Cookies("ASP.NET_SessionId").Expires = DateTime.Now.AddMonths(-20)
                End If

                ' Deletes the browser's AuthToken cookie, which pairs with Session("AuthToken")
                ' set at a successful login.
                Response.Cookies("AuthToken").Value = String.Empty
                Response.Cookies("AuthToken").Expires = DateTime.Now.AddMonths(-20)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Steps, in order: check the login name, decrypt the password, check its characters, pick a
    ''' hashing scheme, look up the user, write an audit entry, then check company access, license,
    ''' cloud expiry and the local expiry file. Main.aspx is reached only when every check passes,
    ''' either directly or through the cloud grace dialog.
    ''' </summary>
    Protected Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        Dim objAuditLog As eTimeTrackLiteLibrary.Data.Master.AuditLogs
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        lbl_InValidError.Text = ""
        Dim objUser As New eTimeTrackLiteLibrary.Data.Admin.User


        ' A blank name stops here, before Decrypt, so a missing key or ciphertext is never
        ' reported for an empty name.
        If Trim(txt_LoginName.Text) = "" Then
            lbl_InValidError.Text = "Error:-Please Enter Login Name."
            Exit Sub
        End If
        Try
            ' Overwrites the password box with plaintext. FormatException comes from text that is
            ' not base64. CryptographicException comes from a wrong key or bad padding. Both are
            ' reported as a missing password.
            Txt_Password.Text = Decrypt(Txt_Password.Text)
        Catch ex As FormatException
            lbl_InValidError.Text = "Error:-Please Enter Password."
            Exit Sub
        Catch ex As CryptographicException
            lbl_InValidError.Text = "Error:-Please Enter Password."
            Exit Sub
        End Try
        If Txt_Password.Text = "" Then
            lbl_InValidError.Text = "Error:-Please Enter Password."
            Exit Sub
        End If
        If CommonFunctions.CheckSpecialCharacters(txt_LoginName.Text) = True Then
            lbl_InValidError.Text = "Special characters are not allowed. [  ] ' ! @ % #"
            Exit Sub
        End If

        objUser.Login = txt_LoginName.Text.Replace("'", "")
        ' Preset to 1. After CheckForMigratedToOtherCryptography, a value of 0 selects the
        ' web-service MD5 path below.
        objUser.MigrateToOtherCryptography = 1
        objUser.Password = ""

        UserManagement.AutoUpdateProductVersion(objError)
        UserManagement.CheckForMigratedToOtherCryptography(objUser, objError)
        If objUser.MigrateToOtherCryptography = 0 Then
            Try
                Dim dummy As String = ""
                Dim strMD5 As String = ""
                Dim ws As New DeviceActivationReference.DeviceActivationCodeWebService
                ' Timeout is in milliseconds, so 10 seconds. Any failure ends the login with a
                ' retry message; there is no fallback to the other scheme.
                ws.Timeout = 10000
                strMD5 = ws.GetEncryptedMD5Password(Txt_Password.Text.ToString, dummy)
                If Not strMD5 = "" Then
                    objUser.APassword = Txt_Password.Text
                    objUser.Password = strMD5
                    objUser.NewPassword = Utilities.EncryptPassword.getEncryptedPassword(Txt_Password.Text)
                End If
            Catch ex As Exception
                lbl_InValidError.Text = "Error:-Unable to verify password at this time. Please try again."
                Exit Sub
            End Try
        Else
            If Not Txt_Password.Text = "" Then
                objUser.APassword = Txt_Password.Text
                objUser.Password = Utilities.EncryptPassword.getEncryptedPassword(Txt_Password.Text)
            End If
        End If
        'Migrate to New Cryptic Method

        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' GetLoginDetails signals a match by making UserId non-zero. A non-empty objError.Message
        ' is treated as a failure before UserId is checked.
        objUser.UserId = 0
        UserManagement.GetLoginDetails(objUser, objError)

        ' Each outcome writes one audit entry. GenerateAuditLog fills IP, time and URL before
        ' AddAuditLogDetails stores it.
        objAuditLog = New eTimeTrackLiteLibrary.Data.Master.AuditLogs

        objAuditLog.AuditLogType = "AdminAuditLogs"

        If Not (objError.Message = "") Then
            objAuditLog.UserName = txt_LoginName.Text
            objAuditLog.OperationType = "User Log In"
            objAuditLog.Description = "Failure."
            Call GenerateAuditLog(objAuditLog)
            AuditLogManagement.AddAuditLogDetails(objAuditLog)

            lbl_InValidError.Text = "Error:-" + objError.Message
        Else
            If Not (objUser.UserId = 0) Then
                objAuditLog.UserName = txt_LoginName.Text
                objAuditLog.OperationType = "User Log In"
                objAuditLog.Description = "Success."
                Call GenerateAuditLog(objAuditLog)
                AuditLogManagement.AddAuditLogDetails(objAuditLog)


                ' The success audit is already written, but no session or token exists yet, so the
                ' user stays on this page.
                If objUser.CompanyIdList = "" Then
                    lbl_InValidError.Text = "Error:-Can't Login, You dont have any Company Access."
                    Exit Sub

                End If

                Dim objMasterSettings As New eTimeTrackLiteLibrary.Data.Admin.MasterSettings
                MasterSettingsManagement.GetMasterSettingsDetails(objMasterSettings, objError, True)

                Try
                    ' When the decrypted key text contains ';', only the second field is kept. For
                    ' example, "a;b" becomes "b". If decryption throws, LiecenecKey is left
                    ' exactly as stored.
                    Dim DecodeMasterminds As String = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(objMasterSettings.LiecenecKey, "LICENSE_KEY_PASSPHRASE")
                    If DecodeMasterminds.Contains(";") Then
                        objMasterSettings.LiecenecKey = DecodeMasterminds.Split(";"c)(1)
                    End If

                Catch ex As Exception

                End Try
                ' Must come before ValidateLicenseKey, which reads all of its inputs from
                ' Session("MasterSettings").
                Session.Add("MasterSettings", objMasterSettings)
                ' True means a valid license or an evaluation period. ValidateLicenseKey also sets
                ' the shared IsUnderEvalution, Diff and DiffType read just below.
                Dim part As Boolean = ValidateLicenseKey()
                If part = True Then
                    If Not (objError.Message = "") Then
                        lbl_InValidError.Text = objError.Message
                    Else


                        Dim LoginToken As String
                        ' A new GUID goes into both the session and the cookie. Page_Load treats a
                        ' missing Session("AuthToken") as signed out.
                        LoginToken = System.Guid.NewGuid().ToString()


                        Session("AuthToken") = LoginToken
                        Response.Cookies.Add(New HttpCookie("AuthToken", LoginToken))

                        Session.Add("LoginUser", objUser)

                        ' The session is already authenticated at this point. Outside the
                        ' hosted-service address, Diff and DiffType are passed to
                        ' EvalutionPeriod.aspx in the query string.
                        If IsUnderEvalution = True Then
                            If HttpContext.Current.Request.Url.ToString().ToLower.Contains("hostedservice.example") Then
                                lbl_InValidError.Text = "Cloud license key is missing"
                            Else

                                Response.Redirect("EvalutionPeriod.aspx?Diff=" & Diff & "&DiffType=" & DiffType)
                            End If
                        Else
                            If objMasterSettings.IsCloud Then
                                Try

                                    Dim Diff As Integer
                                    If (Date.Now > CType(objMasterSettings.CloudExpiryDate, DateTime)) Then
                                        ' Counts whole days between the expiry date and today. For
                                        ' example, expiry 3 days ago gives Diff 3 and a grace
                                        ' period of 10 − 3 = 7. Expiry earlier today gives Diff 0,
                                        ' and 11 or more days gives the 0-days text.
                                        Diff = Math.Abs(DateDiff(DateInterval.Day, CType(CType(objMasterSettings.CloudExpiryDate, Date).ToString("yyyy-MM-dd"), Date), CDate(Date.Now.ToString("yyyy-MM-dd"))))
                                        Dim GRACE_PERIOD As Integer = 10
                                        If Diff > 0 And Diff <= 10 Then
                                            GRACE_PERIOD -= Diff
                                            lbl_Evalution.Text = ("Your cloud hosting service has been expired on " + (CDate(objMasterSettings.CloudExpiryDate).ToString("yyyy-MM-dd") + (".<br/>You only have " & GRACE_PERIOD & " days grace period.<br/>Kindly renew.")))
                                            ShowCloudConfirmMessage("")
                                        Else

                                            lbl_Evalution.Text = ("Your cloud hosting service has been expired on " + (CDate(objMasterSettings.CloudExpiryDate).ToString("yyyy-MM-dd") + (".<br/>You only have 0 days grace period.<br/>Kindly renew.")))
                                            ShowCloudConfirmMessage("")
                                        End If
                                        ' Stops without redirecting. The dialog's OK button,
                                        ' btn_EvalutionOk_Click, decides whether to continue.
                                        Exit Sub
                                    End If

                                Catch exp As Exception
                                    ' Any exception in the cloud check lands here, for example a
                                    ' CloudExpiryDate that cannot be converted to a date.
                                    lbl_Evalution.Text = "Cloud hosting server error.Contact Admin."
                                    ShowCloudConfirmMessage("")
                                    Exit Sub
                                End Try
                            End If
                            ' Returns "" when the local expiry file is absent, unreadable or not
                            ' yet due.
                            Dim expired As String = IsSoftwareExpired()
                            If expired <> "" Then
                                lbl_Evalution.Text = ("Your cloud hosting service has been expired on<br/> <b>" + (expired + ("</b>.<br/>Kindly renew.")))
                                ShowCloudConfirmMessage("")
                            Else
                                ' This is the only place the normal login path redirects straight
                                ' to Main.aspx.
                                MasterSettingsManagement.UpdateLastAccessedDateForCloud()
                                Response.Redirect("Main.aspx")
                            End If

                        End If
                    End If
                Else
                    ' With an invalid license the user is still put in the session with a fresh
                    ' token, and then offered the license-update window.
                    Session.Add("LoginUser", objUser)

                    Dim LoginToken As String
                    LoginToken = System.Guid.NewGuid().ToString()

                    Session("AuthToken") = LoginToken
                    Response.Cookies.Add(New HttpCookie("AuthToken", LoginToken))

                    If HttpContext.Current.Request.Url.ToString().ToLower.Contains("hostedservice.example") Then
                        lbl_InValidError.Text = "Cloud license key is missing"
                    Else

                        ' ShowConfirmMessage always returns True and only shows the window, so
                        ' this If has no effect of its own.
                        If ShowConfirmMessage("Please Update your license key") Then
                        End If
                    End If

                End If

            Else
                ' No error but UserId still 0 means the credentials matched no user.
                objAuditLog.UserName = txt_LoginName.Text
                objAuditLog.OperationType = "User Log In"
                objAuditLog.Description = "Failure."
                Call GenerateAuditLog(objAuditLog)
                AuditLogManagement.AddAuditLogDetails(objAuditLog)

                lbl_InValidError.Text = "Can't Login, Invalid UserName or Password."
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True for a valid key of the current type or a valid expired key. Otherwise it falls
    ''' back to the days left before ExpiryDate, and then to the trial file. On evaluation paths it
    ''' sets the shared Diff, DiffType and IsUnderEvalution.
    ''' </summary>
    Private Function ValidateLicenseKey() As Boolean
        CType(Session("MasterSettings"), Admin.MasterSettings).IsTrialLicense = False
        Dim IsValidLicense As Boolean = CType(Session("MasterSettings"), Admin.MasterSettings).IsValidLicense
        ' Reset on every call, so only the evaluation branches below leave it True.
        IsUnderEvalution = False

        Dim IsExpiredLicense As Boolean = False


        Dim LKey As String = CType(Session("MasterSettings"), Admin.MasterSettings).LiecenecKey
        Dim ActicationCode As String = CType(Session("MasterSettings"), Admin.MasterSettings).ActivationCode



        Dim AllowedEmployeeCount As Integer
        Dim AllowedDeviceCount As Integer

        Dim IsCurrentType As Boolean
        Dim IsOtherType As Boolean = False

        ' ValidateLicense fills the ByRef counts and flags. Only IsExpiredLicense and
        ' IsCurrentType are tested here.
        Dim IsValidKey As Boolean = Manage.MasterSettingsManagement.ValidateLicense(LKey, ActicationCode, AllowedEmployeeCount, AllowedDeviceCount, IsExpiredLicense, IsCurrentType, IsOtherType)
        If IsValidKey = True And IsCurrentType = True Then
            Return True
        ElseIf IsValidKey = True And IsExpiredLicense = True Then
            Return True
        ElseIf Not (IsValidKey = True And IsCurrentType = True) Then

            'Validating Current LicenseKey Expiry date
            Diff = Math.Abs(DateDiff(DateInterval.Day, CType(CType(Session("MasterSettings"), Admin.MasterSettings).ExpiryDate, Date), CDate(Date.Now.ToString("yyyy-MM-dd"))))

            If CType(CType(Session("MasterSettings"), Admin.MasterSettings).ExpiryDate, Date) < Now Then
                Diff = 0
            End If

            ' Expired (0), more than 30 days out, or "Blocked" all lead to the trial checks. A
            ' request on the hosted-service address gets no trial.
            If Diff = 0 Or Diff > 30 Or CType(Session("MasterSettings"), Admin.MasterSettings).LicenseStatus = "Blocked" Then

                If HttpContext.Current.Request.Url.ToString().ToLower.Contains("hostedservice.example") Then
                    Return False
                Else


                    'Allowing Trial Login
                    Try
                        Dim nLeftLoginAttempts As Integer = 0
                        Dim nLeftTrialDays As Integer = 0
                        Dim strError As String = ""
                        ' 200 is the login-attempt count written into a newly created trial file.
                        ReadTrialLicenseFile(nLeftTrialDays, nLeftLoginAttempts, 200, strError)
                        If Not strError = "" Then
                            ShowMessage(strError)
                        End If
                        ' One to seven trial days left means evaluation by days. Otherwise the
                        ' remaining login-attempt count decides.
                        If nLeftTrialDays <= 0 Or nLeftTrialDays > 7 Then
                            If nLeftLoginAttempts <= 0 Then

                                Return False
                            Else
                                Diff = nLeftLoginAttempts
                                DiffType = "LoginCount"
                                IsUnderEvalution = True
                                IsValidLicense = True
                                Return IsValidLicense
                            End If
                        Else
                            Diff = nLeftTrialDays
                            DiffType = "Evaluation"
                            IsUnderEvalution = True
                            IsValidLicense = True
                            Return IsValidLicense
                        End If
                    Catch ex As Exception
                        ' Any exception from reading or converting the trial data refuses the
                        ' license.
                        Return False
                    End Try
                End If
            Else
                ' Expiry 1–30 days ahead means evaluation mode with Diff as the days left.
                ' DiffType is not assigned on this path.
                IsUnderEvalution = True
                IsValidLicense = True
                Return IsValidLicense
            End If
        Else


            Return IsValidLicense

        End If
    End Function
    ''' <summary>
    ''' Registering under the fixed key "regJSval" means only the first such alert in one page
    ''' render is emitted.
    ''' </summary>
    Public Sub ShowMessage(Msg As String)
        Dim strMsg As String

        strMsg = "<script language=JavaScript>" & " alert('" & Msg & "'); </script>"
        Page.RegisterStartupScript("regJSval", strMsg)
    End Sub

    ''' <summary>
    ''' The first call creates a hidden Random.dat in the application base directory, holding an
    ''' encrypted "expiry_attempts" string. The expiry is today plus 7 days in yyyy-MM-dd form, for
    ''' example "&lt;date&gt;_200". Later calls decrypt it, return the days left and the stored
    ''' attempt count, and report tampering through strError.
    ''' </summary>
    Private Sub ReadTrialLicenseFile(ByRef nLeftTrialDays As Integer, ByRef nLeftLoginAttempts As Integer, nDefaultLoginAttempts As Integer, ByRef strError As String, Optional ByRef StoredLicenseDetails As String = "")
        Dim nestedAppData As String = System.AppDomain.CurrentDomain.BaseDirectory + "\Random.dat"
        strError = ""
        If File.Exists(nestedAppData) = False Then
            Dim EncryptedLicenseDetails As String
            Dim strAppLicenseDetails As String = Now.AddDays(7).ToString("yyyy-MM-dd") & "_" & nDefaultLoginAttempts.ToString()
            StoredLicenseDetails = strAppLicenseDetails

            EncryptedLicenseDetails = Encryption64.Encrypt(strAppLicenseDetails, "TRIAL_FILE_PASSPHRASE")

            ' The handle from File.Create is released so OpenTextFileWriter can open the same
            ' file.
            File.Create(nestedAppData).Dispose()
            Dim Sw As StreamWriter
            Sw = My.Computer.FileSystem.OpenTextFileWriter(nestedAppData, False)
            Sw.WriteLine(EncryptedLicenseDetails)
            Sw.Close()
            File.SetAttributes(nestedAppData, IO.FileAttributes.Hidden)
            nLeftTrialDays = 7
            nLeftLoginAttempts = nDefaultLoginAttempts
        Else
            ' The file is made Normal for reading. Both the Try and the Finally set it back to
            ' Hidden.
            File.SetAttributes(nestedAppData, IO.FileAttributes.Normal)
            nLeftLoginAttempts = 0
            nLeftTrialDays = 0
            Try

                Dim nNoOfLines As Integer
                nNoOfLines = File.ReadAllLines(nestedAppData).Length
                ' The file must hold exactly one non-empty line. Extra lines or a blank line set
                ' the tampering message and leave both counts at 0.
                If nNoOfLines <= 1 Then
                    Dim mSr As System.IO.StreamReader
                    mSr = File.OpenText(nestedAppData)

                    Dim EncryptedText As String = mSr.ReadLine()
                    mSr.Close()
                    mSr.Dispose()
                    If String.IsNullOrEmpty(EncryptedText) = True Or String.IsNullOrWhiteSpace(EncryptedText) = True Then
                        nLeftLoginAttempts = 0
                        nLeftTrialDays = 0

                        strError = "File manipulation detected."
                    Else
                        Try
                            Dim strDecryptedText As String = Encryption64.Decrypt(EncryptedText, "TRIAL_FILE_PASSPHRASE")
                            StoredLicenseDetails = strDecryptedText
                            Dim licDetails As String() = strDecryptedText.Split("_"c)
                            Dim Diff As Integer

                            ' Uses the same rule as ValidateLicenseKey: days until the stored
                            ' date, or 0 once the date is earlier than now. A stored date equal to
                            ' today already gives 0, because midnight is before Now.
                            Diff = Math.Abs(DateDiff(DateInterval.Day, CType(licDetails(0).ToString(), Date), CDate(Date.Now.ToString("yyyy-MM-dd"))))

                            If CType(licDetails(0).ToString(), Date) < Now Then
                                Diff = 0
                            End If
                            nLeftTrialDays = Diff
                            ' A missing second field or a non-numeric count throws, which is
                            ' reported as tampering.
                            nLeftLoginAttempts = CInt(licDetails(1))
                        Catch ex As Exception
                            strError = "File manipulation detected."
                        End Try
                    End If
                Else

                    strError = "File manipulation detected."
                End If

                File.SetAttributes(nestedAppData, IO.FileAttributes.Hidden)

            Catch ex As Exception

            Finally
                File.SetAttributes(nestedAppData, IO.FileAttributes.Hidden)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads one date line from CloudExpirayDate.txt. It returns that date as dd-MMM-yyyy when it
    ''' is earlier than this moment tomorrow; otherwise it returns "". For example, a stored date of
    ''' tomorrow is midnight tomorrow, earlier than now plus one day, so it is reported. The literal
    ''' text yyyy-MM-dd is treated as no date.
    ''' </summary>
    Private Function IsSoftwareExpired() As String
        Dim strExpiredCloudDate As String = ""
        Dim nestedAppData As String = System.AppDomain.CurrentDomain.BaseDirectory + "\CloudExpirayDate.txt"
        If File.Exists(nestedAppData) = True Then
            File.SetAttributes(nestedAppData, IO.FileAttributes.Normal)
            Try
                Dim nNoOfLines As Integer
                nNoOfLines = File.ReadAllLines(nestedAppData).Length
                If nNoOfLines <= 1 Then
                    Dim mSr As System.IO.StreamReader
                    mSr = File.OpenText(nestedAppData)

                    Dim strDecryptedText As String = mSr.ReadLine()
                    mSr.Close()
                    mSr.Dispose()
                    If strDecryptedText <> "yyyy-MM-dd" Then
                        Dim objDate As Date = CType(strDecryptedText, Date)
                        Dim objCompary As Date = Date.Now.AddDays(1)

                        If objDate < objCompary Then
                            strExpiredCloudDate = objDate.ToString("dd-MMM-yyyy")
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
        Return strExpiredCloudDate
    End Function

    ''' <summary>
    ''' Shows the license-update window when the page renders. Msg is not used, and the result is
    ''' always True.
    ''' </summary>
    Public Function ShowConfirmMessage(Msg As String) As Boolean
        Me.wnd_UpdateLicesnseMessageWindow.Visible = True
        Me.wnd_UpdateLicesnseMessageWindow.VisibleOnLoad = True
        Return True
    End Function

    ''' <summary>
    ''' Sets Session("IsExpired") to "11", then redirects to AboutUs.aspx.
    ''' </summary>
    Protected Sub Btn_LicenseYes_Click(sender As Object, e As EventArgs) Handles Btn_LicenseYes.Click
        Session("IsExpired") = "11"
        Response.Redirect("AboutUs.aspx")
    End Sub

    ''' <summary>
    ''' Recomputes the absolute whole days between CloudExpiryDate and today. One to ten days
    ''' continues to Main.aspx; any other count, or any exception, goes to LogOut.aspx.
    ''' </summary>
    Protected Sub btn_EvalutionOk_Click(sender As Object, e As EventArgs) Handles btn_EvalutionOk.Click
        Try


            Dim Diff As Integer = Math.Abs(DateDiff(DateInterval.Day, CType(CType(Session("MasterSettings"), Admin.MasterSettings).CloudExpiryDate, Date), CDate(Date.Now.ToString("yyyy-MM-dd"))))

            If Diff > 0 And Diff <= 10 Then
                MasterSettingsManagement.UpdateLastAccessedDateForCloud()
                Response.Redirect("Main.aspx", False)
            Else
                Response.Redirect("LogOut.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("LogOut.aspx")
        End Try

    End Sub
    ''' <summary>
    ''' Shows the cloud expiry window. The function has no Return, so callers get False.
    ''' </summary>
    Public Function ShowCloudConfirmMessage(Msg) As Boolean

        Me.wnd_EvalutionPeriodMessageWindow.Visible = True
        Me.wnd_EvalutionPeriodMessageWindow.VisibleOnLoad = True

    End Function

    Protected Sub lnkForgotPasswprd_Click(sender As Object, e As EventArgs) Handles lnkForgotPasswprd.Click
        ' Runs the client-side OpenPopUpWindow function once the page loads.
        Page.ClientScript.RegisterStartupScript(Me.[GetType](), "OpenWin", "<script>OpenPopUpWindow()</script>")
    End Sub
    Private Sub GenerateAuditLog(ByRef objAuditLog As eTimeTrackLiteLibrary.Data.Master.AuditLogs)

        Dim strIP As String = CommonFunctions.GetIpAddress()

        objAuditLog.IPAddress = strIP

        ' A 24-hour timestamp string taken from the web server's clock.
        objAuditLog.LogDateTime = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString()
    End Sub


    ''' <summary>
    ''' Decrypts the posted base64 password with AES in ECB mode and PKCS7 padding. The key is the
    ''' UTF-8 bytes of the txtKey value issued by Page_Load. A key that is not 16, 24 or 32 bytes
    ''' makes the Key setter throw CryptographicException, which Btn_Ok_Click reports as a missing
    ''' password.
    ''' </summary>
    Private Function Decrypt(encryptedText As String) As String
        Dim decryptedText As String

        Dim encryptedData As Byte()
        Dim keyStr As String = txtKey.Value
        Dim byteKey As Byte() = System.Text.Encoding.UTF8.GetBytes(keyStr)

        ' Text that is not valid base64 throws FormatException here, before AES is set up.
        encryptedData = Convert.FromBase64String(encryptedText)

        Using myAes = Aes.Create()
            myAes.Key = byteKey
            myAes.Mode = CipherMode.ECB
            myAes.Padding = PaddingMode.PKCS7

            Dim decryptedData As Byte() = Nothing

            Using decryptor As ICryptoTransform = myAes.CreateDecryptor()
                decryptedData = decryptor.TransformFinalBlock(encryptedData, 0, encryptedData.Length)
            End Using

            decryptedText = System.Text.Encoding.UTF8.GetString(decryptedData)
        End Using

        Return decryptedText
    End Function
End Class
