Imports System.IO
Imports System.Net

Partial Class Manage_SMSSettings
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Page_Load applies three checks in order before any form work: a referrer check, a match
    ''' between the session and cookie auth tokens, and a login and permission check. The form is
    ''' filled only on the first, non-postback load, so later postbacks keep the user's edits.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' For any path not containing "Default", a request with no referrer leaves PrevPage empty
        ' and is sent to logout. A URL typed straight into the browser has no UrlReferrer, for
        ' example.
        If Not Request.FilePath.Contains("Default") Then
            Dim PrevPage As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                ' The last element of Segments is the final path part of the referring URL, such
                ' as "Home.aspx" for ".../Manage/Home.aspx".
                PrevPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PrevPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session value and the cookie must both exist and be equal as strings; if either is
        ' missing or they differ, the request goes to logout.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Without a logged-in user, the page writes a script that moves the parent window to the
        ' default page instead of doing a server redirect.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        ElseIf CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("MailSettings") = False Then
            Response.Redirect("~/UserPermissions.aspx")
        Else
            If Not IsPostBack Then

                ' Order matters here. The dropdowns must be filled before GetSMSSettingDetails
                ' selects the saved hour and minute values in them. The default formats are set
                ' first so stored values overwrite them. EnableDisableControls runs last because
                ' it reads the checkbox state loaded from storage.
                LoadTimings()
                txt_SMSTextFormat.Text = "<<<EmployeeCode>>><<<EmployeeName>>><<<LogDate>>><<<LogTime>>>"
                txt_AbsentTextFormat.Text = "<<<EmployeeCode>>><<<EmployeeName>>>"
                GetSMSSettingDetails()
                EnableDisableControls()
            End If
        End If
    End Sub

#Region "Methods"

    ''' <summary>
    ''' Fills the hour and minute lists for the begin and end times, and the year, month and day
    ''' pickers for the last run date, using the shared library helpers.
    ''' </summary>
    Public Sub LoadTimings()

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(Me.drp_HHBeginTime, Me.drp_mmBeginTime)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(Me.drp_HHEndTime, Me.drp_mmEndTime)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_yyyyFromDate, drp_mmFromDate, drp_ddFromDate)

    End Sub

    ''' <summary>
    ''' Builds an alert script with Msg placed between single quotes and registers it under the key
    ''' "regJSval", so one such script is emitted per render. The closing script tag is split into
    ''' pieces inside the string literal.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As [String])
        Dim strScript As [String] = "<script language=JavaScript> alert('" + Msg + "'); <" + "/s" + "cript>"
        Page.RegisterStartupScript("regJSval", strScript)
    End Sub

    ''' <summary>
    ''' Validates the form, copies its values into an SMSDetails object and passes that to the
    ''' management layer. Any exception's message is shown in Lbl_Error rather than propagated.
    ''' </summary>
    Protected Sub Btn_Save_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        Try
            Lbl_Error.Text = ""
            Dim LastRunDate As String = ""
            Dim BegTime As String = ""
            Dim EndTime As String = ""
            ' Times are "HH:mm" strings built from the selected dropdown values; "09" and "30"
            ' give "09:30".
            BegTime = drp_HHBeginTime.SelectedItem.Value & ":" & drp_mmBeginTime.SelectedItem.Value
            EndTime = drp_HHEndTime.SelectedItem.Value & ":" & drp_mmEndTime.SelectedItem.Value
            ' The date is built as year-month-day from the three select values, for example
            ' "2020-03-07".
            LastRunDate = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value
            If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(LastRunDate) = False Then
                Lbl_Error.Text = "Please enter valid last run date."
                Exit Sub
            End If
            ' CDate parses both "HH:mm" strings as times on the same day, so they compare by clock
            ' time. Equal begin and end times pass this check.
            If CDate(BegTime) > CDate(EndTime) Then
                Lbl_Error.Text = "Begin Time  must be less than Edn Time."
                Exit Sub
            End If

            Dim Sms As New eTimeTrackLiteLibrary.Data.Master.SMSDetails
            Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

            Sms.SMSURL = txt_URLName.Text
            Sms.SMSEnable = chk_EnableSMS.Checked
            Sms.SMSTextFormat = txt_SMSTextFormat.Text
            ' CType throws if the ddl_DiffInHr text is not an integer, and the outer Catch then
            ' shows that message.
            Sms.NewLogDiffTimeinHr = CType(ddl_DiffInHr.Text, Integer)
            Sms.SMSForSinglePunch = chk_SinglePunch.Checked
            Sms.SMSForAbsentees = chk_IsAbsentSMS.Checked
            ' With absentee SMS off, the begin and end times are stored as "00:00" and the absent
            ' format is emptied. The last run date is saved from the pickers in both branches.
            If chk_IsAbsentSMS.Checked Then
                Sms.AbsentBeginTime = drp_HHBeginTime.SelectedValue & ":" & drp_mmBeginTime.SelectedValue
                Sms.AbsentEndTime = drp_HHEndTime.SelectedValue & ":" & drp_mmEndTime.SelectedValue
                Sms.AbsentTextFormat = txt_AbsentTextFormat.Text
                Sms.LastRunDate = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value
            Else
                Sms.AbsentBeginTime = "00:00"
                Sms.AbsentEndTime = "00:00"
                Sms.AbsentTextFormat = ""
                Sms.LastRunDate = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value
            End If

            ' The library reports failure through Err.Message rather than by throwing, so an empty
            ' message is treated as success.
            eTimeTrackLiteLibrary.Manage.SMSManagement.UpdateSMSDetails(Sms, Err)

            If Err.Message <> "" Then
                Lbl_Error.Text = Err.Message
            Else
                Lbl_Error.Text = "SMS Settings Updated Successfully."
            End If
        Catch ex As Exception
            Lbl_Error.Text = ex.Message
        End Try
    End Sub


    ''' <summary>
    ''' Sends one test SMS by building a request URL from the configured gateway URL, the entered
    ''' mobile number and the message format, with placeholders replaced by sample values. It then
    ''' issues the request and discards the reply body, and any failure shows only a generic
    ''' message.
    ''' </summary>
    Protected Sub btn_TestSMS_Click(sender As Object, e As EventArgs) Handles btn_TestSMS.Click
        Try
            Dim responseData As String, query As String
            Dim reader As StreamReader
            Dim smsRequest As WebRequest
            Dim smsResponse As HttpWebResponse
            Dim receiveStream As IO.Stream
            Dim UrlParasKeyValue As String()
            Dim index As Integer
            Dim SMSMsg As String
            SMSMsg = txt_SMSTextFormat.Text
            ' Placeholders become fixed sample values. At 14:05:09, the format
            ' "<<<EmployeeCode>>><<<LogTime>>>" becomes "TESTID14:05:09".
            If SMSMsg.Contains("<<<EmployeeCode>>>") Then
                SMSMsg = SMSMsg.Replace("<<<EmployeeCode>>>", "TESTID")
            End If
            If SMSMsg.Contains("<<<EmployeeName>>>") Then
                SMSMsg = SMSMsg.Replace("<<<EmployeeName>>>", "TESTNAME")
            End If
            If SMSMsg.Contains("<<<LogDate>>>") Then
                SMSMsg = SMSMsg.Replace("<<<LogDate>>>", Now.ToString("yyyy-MM-dd"))
            End If
            If SMSMsg.Contains("<<<LogTime>>>") Then
                SMSMsg = SMSMsg.Replace("<<<LogTime>>>", Now.ToString("HH:mm:ss"))
            End If

            Lbl_Error.Text = ""
            If txt_SMSMobNo.Text = "" Then
                Lbl_Error.Text = "Enter mobile number."
                Return
            End If

            Dim flgmobnum As Boolean = False
            Dim flgmsg As Boolean = False
            Dim Smsurl As String = txt_URLName.Text
            ' Template mode applies only when the URL contains both the number token and
            ' "$$SMSTextMessage$$". Both are then replaced, with the message percent-escaped by
            ' Uri.EscapeDataString. If only one token is present, neither is replaced and the
            ' parameter loop below is skipped as well.
            If Smsurl.Contains("1717171717") Then
                flgmobnum = True
            End If
            If Smsurl.Contains("$$SMSTextMessage$$") Then
                flgmsg = True
            End If

            If flgmobnum = True And flgmsg = True Then
                Smsurl = Smsurl.Replace("1717171717", txt_SMSMobNo.Text)
                Smsurl = Smsurl.Replace("$$SMSTextMessage$$", Uri.EscapeDataString(SMSMsg))
            End If

            ' Query parameters are read from the configured URL text, not from Smsurl, so the loop
            ' sees the parameters as entered. new Uri throws on a relative or malformed URL, which
            ' falls to the outer Catch.
            Dim sURL As String = txt_URLName.Text
            Dim sURLReader As New Uri(sURL)
            query = sURLReader.Query.TrimStart("?")
            UrlParasKeyValue = query.Split("&")

            ' In parameter mode, each query parameter is matched against known recipient and
            ' message names, and only the first match in the chain applies. The existing
            ' occurrence after "&" gets an "old" suffix, and a new parameter with the test value
            ' is appended. For example, "...&mobile=1&msg=x" becomes
            ' "...&mobileold=1&msgold=x&mobile=NUMBER&msg=TEXT".
            If flgmobnum = False And flgmsg = False Then
                For index = 0 To UrlParasKeyValue.Length - 1
                    If UrlParasKeyValue(index).Contains("send_to") Then
                        Smsurl = Smsurl.Replace("&send_to", "&send_toold")
                        Smsurl = Smsurl & "&send_to=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).StartsWith("to=") Then
                        Smsurl = Smsurl.Replace("&to=", "&toold=")
                        Smsurl = Smsurl & "&to=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("receipientno") Then
                        Smsurl = Smsurl.Replace("&receipientno", "&receipientnoold")
                        Smsurl = Smsurl & "&receipientno=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("mobilenumber") Then
                        Smsurl = Smsurl.Replace("&mobilenumber", "&mobilenumberold")
                        Smsurl = Smsurl & "&mobilenumber=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("dest_mobileno") Then
                        Smsurl = Smsurl.Replace("&dest_mobileno", "&dest_mobilenoold")
                        Smsurl = Smsurl & "&dest_mobileno=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("MobileNo") Then
                        Smsurl = Smsurl.Replace("&MobileNo", "&MobileNoold")
                        Smsurl = Smsurl & "&MobileNo=" & txt_SMSMobNo.Text

                    ElseIf UrlParasKeyValue(index).Contains("Mobiles") Then
                        Smsurl = Smsurl.Replace("&Mobiles", "&Mobilesold")
                        Smsurl = Smsurl & "&Mobiles=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("mobiles") Then
                        Smsurl = Smsurl.Replace("&mobiles", "&mobilesold")
                        Smsurl = Smsurl & "&mobiles=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("destinationaddr") Then
                        Smsurl = Smsurl.Replace("&destinationaddr", "&destinationaddrold")
                        Smsurl = Smsurl & "&destinationaddr=" & txt_SMSMobNo.Text

                    ElseIf UrlParasKeyValue(index).Contains("destination") Then
                        Smsurl = Smsurl.Replace("&destination", "&destinationold")
                        Smsurl = Smsurl & "&destination=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("PhoneNumber") Then
                        Smsurl = Smsurl.Replace("&PhoneNumber", "&PhoneNumberold")
                        Smsurl = Smsurl & "&PhoneNumber=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("msisdn") Then
                        Smsurl = Smsurl.Replace("&msisdn", "&msisdnold")
                        Smsurl = Smsurl & "&msisdn=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("mobile") Then
                        Smsurl = Smsurl.Replace("&mobile", "&mobileold")
                        Smsurl = Smsurl & "&mobile=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("Mobile") Then
                        Smsurl = Smsurl.Replace("&Mobile", "&Mobileold")
                        Smsurl = Smsurl & "&Mobile=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("mob") Then
                        Smsurl = Smsurl.Replace("&mob", "&mobold")
                        Smsurl = Smsurl & "&mob=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("Mob") Then
                        Smsurl = Smsurl.Replace("&Mob", "&Mobold")
                        Smsurl = Smsurl & "&Mob=" & txt_SMSMobNo.Text
                    ElseIf UrlParasKeyValue(index).Contains("ph=") Then
                        Smsurl = Smsurl.Replace("&ph", "&phold")
                        Smsurl = Smsurl & "&ph=" & txt_SMSMobNo.Text

                    ElseIf UrlParasKeyValue(index).Contains("message") Then
                        Smsurl = Smsurl.Replace("&message", "&messageold")
                        Smsurl = Smsurl & "&message=" & SMSMsg
                    ElseIf UrlParasKeyValue(index).Contains("text=") Then
                        Smsurl = Smsurl.Replace("&text", "&textold")
                        Smsurl = Smsurl & "&text=" & SMSMsg
                    ElseIf UrlParasKeyValue(index).Contains("Message") Then
                        Smsurl = Smsurl.Replace("&Message", "&Messageold")
                        Smsurl = Smsurl & "&Message=" & SMSMsg
                    ElseIf UrlParasKeyValue(index).Contains("msg=") Then
                        Smsurl = Smsurl.Replace("&msg=", "&msgold=")
                        Smsurl = Smsurl & "&msg=" & SMSMsg
                    ElseIf UrlParasKeyValue(index).Contains("msgtxt") Then
                        Smsurl = Smsurl.Replace("&msgtxt", "&msgtxtold")
                        Smsurl = Smsurl & "&msgtxt=" & SMSMsg
                    ElseIf UrlParasKeyValue(index).Contains("text") Then
                        Smsurl = Smsurl.Replace("&text", "&textold")
                        Smsurl = Smsurl & "&text=" & SMSMsg

                    End If
                Next
            End If
            ' For any URL containing "https" in any case, process-wide ServicePointManager
            ' settings change before the request, and they stay in effect for later requests in
            ' the same process.
            If Smsurl.ToLower.Contains("https") Then
                System.Net.ServicePointManager.Expect100Continue = True
                System.Net.ServicePointManager.SecurityProtocol = 3072
            End If

            ' WebRequest.Create chooses the handler from the URL scheme. GetResponse throws on
            ' HTTP error statuses, which are then reported as the generic error.
            smsRequest = WebRequest.Create(Smsurl)
            smsResponse = smsRequest.GetResponse()
            ' The Finally block closes the response and stream even if reading fails. The body is
            ' read fully but never inspected, so any reply is reported as sent.
            Try
                receiveStream = smsResponse.GetResponseStream()
                reader = New StreamReader(receiveStream)
                responseData = reader.ReadToEnd()
            Finally
                smsResponse.Close()
                If receiveStream IsNot Nothing Then receiveStream.Close()
                If reader IsNot Nothing Then reader.Close()
            End Try

            Lbl_Error.Text = "Sms sent."
        Catch ex As Exception
            Lbl_Error.Text = "Error occured while processing msg request."
        End Try
    End Sub

    ''' <summary>
    ''' Loads the stored settings into the controls. On a library error, it shows the message and
    ''' disables Save so the form's defaults cannot be saved over the stored settings.
    ''' </summary>
    Public Sub GetSMSSettingDetails()
        Dim Sms As New eTimeTrackLiteLibrary.Data.Master.SMSDetails
        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.SMSManagement.GetSMSDetails(Sms, Err)
        If Err.Message <> "" Then
            Lbl_Error.Text = Err.Message
            btn_Save.Enabled = False
        Else
            txt_URLName.Text = Sms.SMSURL
            txt_SMSTextFormat.Text = Sms.SMSTextFormat
            ' Empty stored formats fall back to defaults. The absent-format fallback here includes
            ' LogDate, and it replaces the value Page_Load set before this call.
            If txt_SMSTextFormat.Text = "" Then
                txt_SMSTextFormat.Text = "<<<EmployeeCode>>><<<EmployeeName>>><<<LogDate>>><<<LogTime>>>"
            End If
            chk_EnableSMS.Checked = Sms.SMSEnable
            ddl_DiffInHr.Text = CType(Sms.NewLogDiffTimeinHr, String)
            chk_SinglePunch.Checked = Sms.SMSForSinglePunch
            chk_IsAbsentSMS.Checked = Sms.SMSForAbsentees
            txt_AbsentTextFormat.Text = Sms.AbsentTextFormat
            If txt_AbsentTextFormat.Text = "" Then
                txt_AbsentTextFormat.Text = "<<<EmployeeCode>>><<<EmployeeName>>><<<LogDate>>>"
            End If
            ' Stored times are split on ":", so "09:30" selects "09" and "30". A value with no
            ' colon, or one not in the dropdown, throws, and the empty Catch leaves the earlier
            ' selection.
            Dim BegTime As String = Sms.AbsentBeginTime
            Dim EndTime As String = Sms.AbsentEndTime
            Try
                Dim timings() As String
                timings = BegTime.Split(":")
                drp_HHBeginTime.SelectedValue = timings(0).ToString
                drp_mmBeginTime.SelectedValue = timings(1).ToString
            Catch ex As Exception

            End Try
            Try
                Dim timings() As String
                timings = EndTime.Split(":")
                drp_HHEndTime.SelectedValue = timings(0).ToString
                drp_mmEndTime.SelectedValue = timings(1).ToString
            Catch ex As Exception

            End Try
            ' The stored date string is converted to a DateTime; if that fails, the pickers keep
            ' the values LoadTimings set. The day is padded to two digits, so 7 becomes "07",
            ' while month and year are assigned as plain numbers.
            Try
                Dim mydate As DateTime
                mydate = CType(Sms.LastRunDate, DateTime)

                If mydate.Day.ToString.Length > 1 Then
                    drp_ddFromDate.Value = mydate.Day
                Else
                    drp_ddFromDate.Value = "0" & mydate.Day
                End If
                drp_mmFromDate.Value = mydate.Month
                drp_yyyyFromDate.Value = mydate.Year
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Enables or disables the absentee fields to match the checkbox. When it is unchecked, this
    ''' also reloads the time lists, sets both minute lists to "00" and resets the date pickers to
    ''' today, so a save after unchecking sends these reset values.
    ''' </summary>
    Private Sub EnableDisableControls()
        If chk_IsAbsentSMS.Checked Then
            txt_AbsentTextFormat.Enabled = True
            drp_HHBeginTime.Enabled = True
            drp_mmBeginTime.Enabled = True
            drp_HHEndTime.Enabled = True
            drp_mmEndTime.Enabled = True
            drp_ddFromDate.Disabled = False
            drp_mmFromDate.Disabled = False
            drp_yyyyFromDate.Disabled = False
        Else

            txt_AbsentTextFormat.Enabled = False
            drp_HHBeginTime.Enabled = False
            drp_mmBeginTime.Enabled = False
            drp_HHEndTime.Enabled = False
            drp_mmEndTime.Enabled = False
            drp_ddFromDate.Disabled = True
            drp_mmFromDate.Disabled = True
            drp_yyyyFromDate.Disabled = True

            eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(Me.drp_HHBeginTime, Me.drp_mmBeginTime)
            eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(Me.drp_HHEndTime, Me.drp_mmEndTime)
            Me.drp_mmBeginTime.SelectedValue = "00"
            Me.drp_mmEndTime.SelectedValue = "00"
            Try
                ' Day, month and year are assigned as unpadded numbers here; day 5 gives "5",
                ' unlike the padded day in GetSMSSettingDetails.
                Dim mydate As DateTime = Now
                drp_ddFromDate.Value = mydate.Day
                drp_mmFromDate.Value = mydate.Month
                drp_yyyyFromDate.Value = mydate.Year
            Catch ex As Exception

            End Try
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Reapplies the enabled or disabled state whenever the absentee checkbox changes on a
    ''' postback.
    ''' </summary>
    Protected Sub chk_IsAbsentSMS_CheckedChanged(sender As Object, e As EventArgs) Handles chk_IsAbsentSMS.CheckedChanged
        EnableDisableControls()
    End Sub
End Class
