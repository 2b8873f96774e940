' Lets a user holding the BackupRestoreOldLogs permission push device punch logs for a date range
' of up to 31 days into a separately configured external database. Page_Load checks access by
' referrer, by an auth token that must match between session and cookie, by login, by license
' limits and by permission. It then fills the date dropdowns, the shared verify-mode lookup and
' the export settings kept in ViewState. The export button validates the range, stops any earlier
' worker through the shared DeviceManagement.ThreadStatus flag and starts ExportProcess on a new
' thread. The worker reports progress and its final text through Session keys. ProcessTimer_Tick
' polls those keys to update the label, and re-enables the button once the status reads "End".
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports ClosedXML
Imports System.Threading
Imports System.Drawing

Public Class Utilities_ManuallyExportToParallelDB
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents ScriptManager2 As Global.System.Web.UI.ScriptManager
    Protected WithEvents MyHeader As header
    Protected WithEvents Drp_FromDateDD As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateMM As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateYYYY As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateDD As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateMM As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateYYYY As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents ProcessTimer As Global.System.Web.UI.Timer
    Protected WithEvents btn_Export As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lblStatus As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ParallelProtoType As Global.OboutInc.Window.Window
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Error holder passed to GetDeviceDetailsById in UploadLogsToParallelDatabase, so that device
    ''' lookup shares one object per page instance.
    ''' </summary>
    Private objError As New ErrorObj
    ''' <summary>
    ''' Maps a verify-mode code, as a string, to its display name. It is Shared, so every page
    ''' instance and every export thread in the application reads the same dictionary, and each
    ''' initial page load replaces it whole.
    ''' </summary>
    Shared dictVerifyMode As Dictionary(Of String, String) = New Dictionary(Of String, String)
    ''' <summary>
    ''' Holds the final message for the "not set" and "No Logs Found" outcomes of ExportProcess
    ''' before it is copied into Session.
    ''' </summary>
    Private msgstr As String = ""
    ''' <summary>
    ''' Runs the access checks in order before any data loads. Response.Redirect ends the current
    ''' response by default, so a failed check stops the rest of this method from running.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Pages whose path contains "Default" skip the referrer test. Everywhere else, a request
        ' with no referrer, such as a URL typed into the browser, goes to LogOut.
        If Not Request.FilePath.Contains("Default") Then
            Dim PrevPage = ""
            If Request.UrlReferrer IsNot Nothing Then
                ' Takes the last path segment of the referring URL. Only its emptiness matters
                ' here.
                PrevPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PrevPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If


        ' Both the session token and the cookie must be present and equal as strings. A missing
        ' token on either side logs the user out.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' The script replaces the parent window's location, so a page shown inside a frame
            ' sends the whole window back to the login page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Setup runs only on the first GET. Postbacks keep the dropdown selections and the
            ' ViewState settings from that first load.
            If Not Page.IsPostBack Then
                ''Check License Key Violation
                CheckLicenseKeyLimit()

                ''Check Premission
                CheckPermission()
                LoadDateInToDateDrp()
                LoadDateInFromDateDrp()
                LoadVerificationMode()
                GetParallelDatabaseDetails()
            End If
        End If
    End Sub

    Private Sub LoadVerificationMode()
        ' A new dictionary is filled first and only then shared, so no reader sees it half filled.
        Dim dictNewVerifyMode As New Dictionary(Of String, String)
        Dim AllVerifyMode As ArrayList = Nothing

        ' GetVerificationMode fills the new dictionary. The ArrayList output is collected but not
        ' used by this page.
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetVerificationMode(dictNewVerifyMode, AllVerifyMode)
        dictVerifyMode = dictNewVerifyMode
    End Sub
    ''''''''''''''''''''''''''Check License Key Violation''''''''''''''''''''''''''''''''''''''
    Public Sub CheckLicenseKeyLimit()
        ' Both counts start at zero and are filled by getEmployeeAndDeviceCount before the license
        ' rules compare them.
        Dim EmpCount As Integer = 0
        Dim DevCount As Integer = 0
        Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(EmpCount, DevCount, ObjError)
        ' Three cases are read from MasterSettings in Session. First, neither a valid nor a trial
        ' license. Second, a trial license that is not valid. Third, every other combination,
        ' which includes any valid license.
        If ((Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense) And (Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense)) Then
            Dim expiryDate As Date = CType(CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate, Date)
            ' The dates are compared as "yyyy-MM-dd" strings. That text order matches date order,
            ' so an expiry day before today sorts lower and triggers the redirect. Exceeding 5
            ' devices or 200 employees also redirects.
            If expiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DevCount > 5 Or EmpCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf ((Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense) And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense) Then
            ' A trial license is held to the same device and employee caps, with no expiry test.
            If DevCount > 5 Or EmpCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' The licensed limits LDevices and LEmployees are checked only while the device count
            ' is below 990. At 990 or more, this branch never redirects.
            If DevCount < 990 Then
                If DevCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices Or EmpCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees Then
                    Response.Redirect("~/LicenseKeyViolation.aspx")
                End If
            End If
        End If
    End Sub
    ''''''''''''''''''''''''''''''check Premissions''''''''''''''''''''''''''''''''
    Public Sub CheckPermission()
        ' The permission name is matched exactly against the user's PermissionNameList. Without it
        ' the user is sent to UserPermissions.aspx.
        If CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("BackupRestoreOldLogs") = False Then
            Response.Redirect("~/UserPermissions.aspx")

        End If
    End Sub

    ''' <summary>
    ''' To Load Current Date  in Date Drop down 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDateInToDateDrp()
        ' LoadCalender fills the year, month and day lists first, so the numeric values set below
        ' must already exist as items.
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
        ' The values are assigned as unpadded integers, for example 5 rather than "05". The
        ' dropdown item values must use the same form.
        Drp_ToDateDD.SelectedValue = Now.Date.Day
        Drp_ToDateMM.SelectedValue = Now.Date.Month
        Drp_ToDateYYYY.SelectedValue = Now.Date.Year
    End Sub

    ''' <summary>
    ''' To Load the date one month before today in From Date.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDateInFromDateDrp()
        ' The From lists are filled the same way as the To lists, and then their selection is
        ' moved back one month.
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
        Try

            Dim ToDate As String = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value
            ' DateAdd clamps to the end of a shorter month. Taking the 31st of a month whose
            ' previous month has 30 days lands on the 30th, not on a later day.
            Dim previousMonth = DateAdd(DateInterval.Month, -1, CDate(Now.ToString("yyyy-MM-dd"))).ToString("yyyy-MM-dd")
            ' Each part is read back from the shifted date and converted with CInt. This strips
            ' leading zeros, so "03" becomes 3 to match the unpadded item values.
            Drp_FromDateMM.SelectedValue = CInt(CDate(previousMonth).ToString("MM"))
            Drp_FromDateDD.SelectedValue = CInt(CDate(previousMonth).ToString("dd"))
            Drp_FromDateYYYY.SelectedValue = CInt(CDate(previousMonth).ToString("yyyy"))
        Catch ex As Exception

        End Try
    End Sub
    Public Sub GetParallelDatabaseDetails()
        ' Resets the shared error slot that ExportProcess and the upload calls use to decide
        ' whether later rows are still processed.
        ViewState("ErrorMessage") = ""
        Dim oParallelDeviceLogExportDetails As New ParallelDatabaseDetails
        Dim oError As New ErrorObj
        ' The settings fill a ParallelDatabaseDetails object. That object is kept in ViewState so
        ' the worker thread can read it without reloading. Anything stored in ViewState must be
        ' serializable.
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetParallelDatabaseDetailsForWeb(oParallelDeviceLogExportDetails, oError)
        ViewState("oParallelDeviceLogExportDetails") = oParallelDeviceLogExportDetails
    End Sub
    Public Sub DisplayMessageBox(ByVal message As String)
        ' Only the exact text "Exported Successfully" shows in blue. Any other non-empty text is
        ' red and prefixed with a bold "Error:". An empty string clears the text but keeps the
        ' last color.
        If message = "Exported Successfully" Then
            lblStatus.ForeColor = Drawing.Color.Blue
            lblStatus.Text = message.ToString()
        ElseIf message <> "" Then
            lblStatus.ForeColor = Drawing.Color.Red
            lblStatus.Text = "<b>Error:</b>" & message
        Else
            lblStatus.Text = message.ToString()
        End If
    End Sub
    Protected Sub btn_Export_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Export.Click
        Dim logName As String = ""
        Dim objerror As New ErrorObj
        ' The dates are built as "year-month-day" from the unpadded dropdown values, for example
        ' "2030-3-5", before validation.
        Dim FromDate As String = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
        Dim ToDate As String = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(FromDate) = False Then
            DisplayMessageBox("Invalid From Date.")
            Return
        End If
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(ToDate) = False Then
            DisplayMessageBox("Invalid To Date.")
            Return
        End If
        ' Equal From and To dates pass, so a single-day export is allowed.
        If CDate(FromDate) > CDate(ToDate) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
            Return
        End If
        ' DateDiff counts whole days between the two dates. Exporting the 1st through the 31st of
        ' a month gives 30 and passes. One more day gives 31 and is rejected, which makes 31
        ' calendar days inclusive the maximum.
        If DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate)) > 30 Then
            DisplayMessageBox("Export can be processed only for a max of 31 days.")
            Return
        End If
        ' The timer starts before the worker, so the next tick can already read the status written
        ' below.
        ProcessTimer.Enabled = True

        ' Only the thread stored in this user's Session is stopped and aborted. Threads started
        ' from other sessions are not touched here.
        If Session("ProcessExportThread") IsNot Nothing Then
            Dim oThread As Thread = DirectCast(Session("ProcessExportThread"), Thread)
            ' "stop" is written only when some worker has marked the flag non-empty, so an idle
            ' flag is not left set to "stop".
            If eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus <> "" Then
                eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = "stop"
            End If
            ' The previous worker is asked to stop through the shared ThreadStatus flag. This
            ' request then polls once a second until the worker clears the flag to "" or has
            ' ended, and only then aborts it. ThreadStatus is reached through the type name, so
            ' one value is shared by every session in the application.
            Do Until eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = "" OrElse Not oThread.IsAlive
                Thread.Sleep(1000)
            Loop
            ' The loop can also end because the thread died without clearing the flag. Resetting
            ' it here keeps a stale value from stopping the new worker.
            eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = ""
            oThread.Abort()
            Session("ProcessExportThread") = Nothing
        End If
        ' The new thread runs ExportProcess on this same page instance, so it reads this request's
        ' dropdowns and ViewState.
        Dim o1Thread = New Thread(AddressOf ExportProcess)
        ' Status and message are reset before Start so the timer never shows text left from the
        ' previous run.
        Session("ProcessExportThreadStatus") = "Process started.."
        Session("ProcessExportThreadMessage") = ""
        o1Thread.Start()
        Session("ProcessExportThread") = o1Thread
        ' The button stays disabled until ProcessTimer_Tick sees "End" or finds no status.
        btn_Export.Enabled = False
    End Sub
    ''' <summary>
    ''' Writes 0 through 10 to the status key, one second apart, so a polling timer would show a
    ''' counter for about eleven seconds.
    ''' </summary>
    Private Sub Process()
        For i = 0 To 10 Step 1
            Thread.Sleep(1000)
            Session("ProcessExportThreadStatus") = i
        Next
    End Sub
    Public Sub ExportProcess()
        ' Runs on the worker thread. It marks the shared flag "start" at once, so a later click
        ' knows that a worker exists to be stopped.
        ViewState("ErrorMessage") = ""
        eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = "start"

        ' The same checks as the click handler are repeated here on the worker's own read of the
        ' dropdowns. On failure it returns without clearing ThreadStatus or writing "End".
        Dim FromDate As String = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
        Dim ToDate As String = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(FromDate) = False Then
            DisplayMessageBox("Invalid From Date.")
            Return
        End If
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(ToDate) = False Then
            DisplayMessageBox("Invalid To Date.")
            Return
        End If
        If CDate(FromDate) > CDate(ToDate) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
            Return
        End If
        If DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate)) > 30 Then
            DisplayMessageBox("Export can be processed only for a max of 31 days.")
            Return
        End If

        ' New Date converts the dropdown strings to integers. Formatting then pads month and day
        ' to two digits, so "2030-3-5" becomes "2030-03-05". Both the string and the Date forms go
        ' to GetDeviceLogListForParallelDB.
        Dim LogFromDate As String = New Date(Drp_FromDateYYYY.SelectedItem.Value, Drp_FromDateMM.SelectedItem.Value, Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd")
        Dim LogToDate = New Date(Drp_ToDateYYYY.SelectedItem.Value, Drp_ToDateMM.SelectedItem.Value, Drp_ToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd")
        Dim oDeviceLogsList As New Data.DataSet
        Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceLogListForParallelDB(oDeviceLogsList, LogFromDate, LogToDate, CDate(LogFromDate), CDate(LogToDate), ObjError)
        Try
            ' Reading Tables(0) throws when the call returned no table. The outer Catch then
            ' reports the exception text and ends the run.
            If oDeviceLogsList.Tables(0).Rows.Count > 0 Then
                Dim oParallelDeviceLogExportDetails = DirectCast(ViewState("oParallelDeviceLogExportDetails"), ParallelDatabaseDetails)
                ' A zero value for IsParallelDatabaseDowload means the export is not configured.
                ' Logs found in that case are not sent, and the user sees "Parallel database
                ' export not set".
                If oParallelDeviceLogExportDetails.IsParallelDatabaseDowload <> 0 Then
                    Dim count As Integer = 0
                    Dim data As Integer = 0
                    ' A stop request is checked before the loop starts and before each row. It clears
                    ' ThreadStatus so the waiting click can continue, and it sets "End" so the
                    ' timer stops polling.
                    If eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = "stop" Then
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = ""
                        Session("ProcessExportThreadStatus") = "End"
                        Return
                    End If

                    ' A load error reported by GetDeviceLogListForParallelDB is checked only here,
                    ' after rows were found. It ends the run with that message.
                    If (ObjError.Message <> "") Then
                        DisplayMessageBox(ObjError.Message)
                        Session("ProcessExportThreadMessage") = ObjError.Message
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = ""
                        Session("ProcessExportThreadStatus") = "End"
                        Return
                    End If
                    ' The loop walks every row even after an error, so the progress text keeps
                    ' advancing. The export work itself is skipped once ErrorMessage is set.
                    While count < oDeviceLogsList.Tables(0).Rows.Count
                        If eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = "stop" Then
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = ""
                            Session("ProcessExportThreadStatus") = "End"
                            Return
                        End If
                        ' The first failed row stores its error. Every later row then skips the
                        ' upload, and that error becomes the final message.
                        If ViewState("ErrorMessage") = "" Then

                            Dim objDeviceLogs As New eTimeTrackLiteLibrary.Data.Master.DeviceLogs
                            ObjError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            Dim logdatetime As String = ""
                            ' The log time is normalised to a 24-hour "yyyy-MM-dd HH:mm:ss"
                            ' string. The upload formats read it back from this string.
                            logdatetime = CDate(oDeviceLogsList.Tables(0).Rows(count).Item("LogDate")).ToString("yyyy-MM-dd HH:mm:ss")
                            objDeviceLogs.DeviceId = CInt(oDeviceLogsList.Tables(0).Rows(count).Item("DeviceId").ToString())
                            objDeviceLogs.DeviceSName = oDeviceLogsList.Tables(0).Rows(count).Item("DeviceSName").ToString()
                            objDeviceLogs.DeviceSerialNumber = oDeviceLogsList.Tables(0).Rows(count).Item("SerialNumber").ToString()
                            objDeviceLogs.DownloadDate = Convert.ToDateTime(oDeviceLogsList.Tables(0).Rows(count).Item("DownloadDate")).ToString("yyyy-MM-dd HH:mm:ss")
                            objDeviceLogs.DeviceEmpCode = oDeviceLogsList.Tables(0).Rows(count).Item("UserId").ToString()
                            objDeviceLogs.EmployeeCode = oDeviceLogsList.Tables(0).Rows(count).Item("EmployeeCode").ToString()
                            objDeviceLogs.LogDateInString = logdatetime
                            objDeviceLogs.WorkCode = oDeviceLogsList.Tables(0).Rows(count).Item("WorkCode").ToString()
                            Try
                                ' Column C5 holds the verify-mode code. A non-numeric value, or a
                                ' code missing from dictVerifyMode, throws and is ignored.
                                ' VerifyModeName then keeps its default, and VerifyMode keeps its
                                ' default unless the CInt succeeded.
                                objDeviceLogs.VerifyMode = CInt(oDeviceLogsList.Tables(0).Rows(count).Item("C5").ToString())
                                objDeviceLogs.VerifyModeName = dictVerifyMode(objDeviceLogs.VerifyMode.ToString())
                            Catch ex As Exception

                            End Try
                            Try
                                ' Column C4 is preferred for the punch direction. When it does not
                                ' parse as an integer, the text column Direction decides: "in"
                                ' gives 0 and any other value gives 1.
                                objDeviceLogs.PunchDirectionId = CInt(oDeviceLogsList.Tables(0).Rows(count).Item("C4").ToString())
                            Catch ep As Exception
                                If oDeviceLogsList.Tables(0).Rows(count).Item("Direction").ToString() = "in" Then
                                    objDeviceLogs.PunchDirectionId = 0
                                Else
                                    objDeviceLogs.PunchDirectionId = 1
                                End If

                            End Try
                            ' Column C1 is copied as the device direction.
                            objDeviceLogs.DeviceDirection = oDeviceLogsList.Tables(0).Rows(count).Item("C1").ToString()
                            Try
                                Dim TableName = oDeviceLogsList.Tables(0).Rows(count).Item("TableName").ToString()
                                Dim LogId = oDeviceLogsList.Tables(0).Rows(count).Item("DeviceLogId").ToString()
                                Dim filename = oDeviceLogsList.Tables(0).Rows(count).Item("FileName").ToString()
                                Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                                Dim logPhoto As Byte() = Nothing
                                ' Looks up the row's photo using the table name and log id from
                                ' the row. logPhoto stays Nothing when none is returned.
                                eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceLogPhotoById(logPhoto, TableName, LogId, objErrorObj, "0", "0")
                                Dim errormsg As String = ""
                                ' When AttPhoto is neither empty nor a single space, a row is
                                ' uploaded only if it has a photo. Otherwise every row is
                                ' uploaded, even with a Nothing photo.
                                If (oParallelDeviceLogExportDetails.AttPhoto <> "" And oParallelDeviceLogExportDetails.AttPhoto <> " ") Then
                                    If logPhoto IsNot Nothing Then
                                        eTimeTrackLiteLibrary.Manage.DeviceManagement.UploadAttPhotoToParallelDatabase(objDeviceLogs, logPhoto, oParallelDeviceLogExportDetails, errormsg)
                                        If errormsg = "" Then
                                            ' UpdateDeviceLogC6 is called for the source row only
                                            ' after an upload that returned no error text.
                                            eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceLogC6(LogId, TableName)
                                        End If
                                    End If
                                Else
                                    eTimeTrackLiteLibrary.Manage.DeviceManagement.UploadAttPhotoToParallelDatabase(objDeviceLogs, logPhoto, oParallelDeviceLogExportDetails, errormsg)
                                    If errormsg = "" Then
                                        eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceLogC6(LogId, TableName)
                                    End If
                                End If
                                If errormsg <> "" Then
                                    ViewState("ErrorMessage") = errormsg
                                End If


                            Catch ex As Exception
                                ' An exception in one row's upload is stored like an upload error,
                                ' so it stops work on the remaining rows in the same way.
                                ViewState("ErrorMessage") = ex.Message
                            End Try
                        End If

                        ' Progress is computed before count increments, so it shows the share of
                        ' rows already finished. With 4 rows the text reads 0%, 25%, 50% and 75%,
                        ' and 100% is never shown. Assigning to an Integer rounds, so 1 of 3 rows
                        ' gives 33.
                        data = (count / oDeviceLogsList.Tables(0).Rows.Count * 100)
                        Session("ProcessExportThreadStatus") = "Exporting Logs " & data & "%"
                        count = count + 1
                    End While
                    ' Success is reported only when no row stored an error. Otherwise the first
                    ' stored error becomes the final message.
                    If ViewState("ErrorMessage") = "" Then
                        DisplayMessageBox("Exported Successfully")
                        Session("ProcessExportThreadMessage") = "Exported Successfully"
                    Else
                        Session("ProcessExportThreadMessage") = ViewState("ErrorMessage")
                    End If
                Else
                    msgstr = "Parallel database export not set"
                    DisplayMessageBox("Parallel database export not set")
                    Session("ProcessExportThreadMessage") = msgstr
                End If
                ' Every finishing path clears ThreadStatus and writes "End". That lets a waiting
                ' click proceed and tells the timer to finish.
                eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = ""
                Session("ProcessExportThreadStatus") = "End"
            Else
                msgstr = "No Logs Found"
                Session("ProcessExportThreadMessage") = msgstr
                eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = ""
                Session("ProcessExportThreadStatus") = "End"
            End If
        Catch ex As Exception
            DisplayMessageBox(ex.ToString())
            Session("ProcessExportThreadMessage") = ex.ToString()
            eTimeTrackLiteLibrary.Manage.DeviceManagement.ThreadStatus = ""
            Session("ProcessExportThreadStatus") = "End"
        End Try

    End Sub
    ''' <summary>
    ''' Builds one INSERT for the target table, using only the columns configured with a name in
    ''' objParallelDatabaseDetails. It also builds a SELECT keyed on the employee code and the
    ''' configured log-time columns. Both go to the library together with a connection string built
    ''' for the configured database type. The result or error lands in ViewState("ErrorMessage").
    ''' </summary>
    Public Sub UploadLogsToParallelDatabase(ByVal objDeviceLogs As DeviceLogs, ByVal objParallelDatabaseDetails As ParallelDatabaseDetails)
        Try
            Dim objDevice As New eTimeTrackLiteLibrary.Data.Master.Device
            objDevice.DeviceId = objDeviceLogs.DeviceId
            ' Reloads the device by id. SerialNumb, DeviceShortName and DeviceId are therefore
            ' taken from this lookup, not from the log row.
            eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceDetailsById(objDevice, objError)


            Dim query = "Insert Into " & objParallelDatabaseDetails.TableName & "("
            Dim selectquery = "Select 1 from " & objParallelDatabaseDetails.TableName
            Dim objUploadError As New ErrorObj
            ' Tracks whether the SELECT already has its WHERE clause. Once employee code has
            ' started it, employee code in device is not added as a second key.
            Dim Iswherecon As Boolean = False

            ' A column is used only when its configured name is neither empty nor a single space.
            ' The same test guards the matching value below, so both lists stay in the same order.
            If (objParallelDatabaseDetails.EmployeeCode <> "" And objParallelDatabaseDetails.EmployeeCode <> " ") Then
                query = query & objParallelDatabaseDetails.EmployeeCode & ","
                selectquery = selectquery & " where " & objParallelDatabaseDetails.EmployeeCode & "='" & EscapeSqlText(objDeviceLogs.EmployeeCode) & "' "
                Iswherecon = True
            End If

            If (objParallelDatabaseDetails.EmployeeCodeInDevice <> "" And objParallelDatabaseDetails.EmployeeCodeInDevice <> " ") Then
                query = query & objParallelDatabaseDetails.EmployeeCodeInDevice & ","
                If (Iswherecon = False) Then
                    selectquery = selectquery & " where " & objParallelDatabaseDetails.EmployeeCodeInDevice & "='" & EscapeSqlText(objDeviceLogs.DeviceEmpCode) & "' "
                End If

            End If

            If (objParallelDatabaseDetails.LogDateTime <> "" And objParallelDatabaseDetails.LogDateTime <> " ") Then
                query = query & objParallelDatabaseDetails.LogDateTime & ","
                ' Each log-time column is compared in the SELECT using its own configured format.
                ' The formatting is the same as in the VALUES list, so both hold the same text.
                selectquery = selectquery & " and " & objParallelDatabaseDetails.LogDateTime & "='" & CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogDateTimeFormat) & "'"
            End If

            If (objParallelDatabaseDetails.LogDate <> "" And objParallelDatabaseDetails.LogDate <> " ") Then
                query = query & objParallelDatabaseDetails.LogDate & ","
                selectquery = selectquery & " and " & objParallelDatabaseDetails.LogDate & "='" & CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogDateFormat) & "'"
            End If

            If (objParallelDatabaseDetails.LogTime <> "" And objParallelDatabaseDetails.LogTime <> " ") Then
                query = query & objParallelDatabaseDetails.LogTime & ","
                selectquery = selectquery & " and " & objParallelDatabaseDetails.LogTime & "='" & CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogTimeFormat) & "'"
            End If

            ' Download date, direction, work code, device fields, verify mode and the reserved
            ' fields go only into the INSERT. They are not part of the SELECT.
            If (objParallelDatabaseDetails.DownloadDate <> "" And objParallelDatabaseDetails.DownloadDate <> " ") Then
                query = query & objParallelDatabaseDetails.DownloadDate & ","
            End If


            If (objParallelDatabaseDetails.LogDateTime2 <> "" And objParallelDatabaseDetails.LogDateTime2 <> " ") Then
                query = query & objParallelDatabaseDetails.LogDateTime2 & ","
                selectquery = selectquery & " and " & objParallelDatabaseDetails.LogDateTime2 & "='" & CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogDateTime2Format) & "'"
            End If

            If (objParallelDatabaseDetails.LogDate2 <> "" And objParallelDatabaseDetails.LogDate2 <> " ") Then
                query = query & objParallelDatabaseDetails.LogDate2 & ","
                selectquery = selectquery & " and " & objParallelDatabaseDetails.LogDate2 & "='" & CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogDate2Format) & "'"
            End If

            If (objParallelDatabaseDetails.LogTime2 <> "" And objParallelDatabaseDetails.LogTime2 <> " ") Then
                query = query & objParallelDatabaseDetails.LogTime2 & ","
                selectquery = selectquery & " and " & objParallelDatabaseDetails.LogTime2 & "='" & CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogTime2Format) & "'"
            End If

            If (objParallelDatabaseDetails.Direction <> "" And objParallelDatabaseDetails.Direction <> " ") Then
                query = query & objParallelDatabaseDetails.Direction & ","
            End If

            If (objParallelDatabaseDetails.WorkCode <> "" And objParallelDatabaseDetails.WorkCode <> " ") Then
                query = query & objParallelDatabaseDetails.WorkCode & ","
            End If

            If (objParallelDatabaseDetails.SerialNumb <> "" And objParallelDatabaseDetails.SerialNumb <> " ") Then
                query = query & objParallelDatabaseDetails.SerialNumb & ","
            End If

            If (objParallelDatabaseDetails.DeviceShortName <> "" And objParallelDatabaseDetails.DeviceShortName <> " ") Then
                query = query & objParallelDatabaseDetails.DeviceShortName & ","
            End If

            If (objParallelDatabaseDetails.DeviceId <> "" And objParallelDatabaseDetails.DeviceId <> " ") Then
                query = query & objParallelDatabaseDetails.DeviceId & ","
            End If

            If (objParallelDatabaseDetails.VerifyMode <> "" And objParallelDatabaseDetails.VerifyMode <> " ") Then
                query = query & objParallelDatabaseDetails.VerifyMode & ","
            End If

            ' Reserved fields need both a non-zero enable flag and a configured column name.
            If (objParallelDatabaseDetails.IsReservedField1 <> 0) Then
                If (objParallelDatabaseDetails.ReservedField1 <> "" And objParallelDatabaseDetails.ReservedField1 <> " ") Then
                    query = query & objParallelDatabaseDetails.ReservedField1 & ","
                End If
            End If

            If (objParallelDatabaseDetails.IsReservedField2 <> 0) Then
                If (objParallelDatabaseDetails.ReservedField2 <> "" And objParallelDatabaseDetails.ReservedField2 <> " ") Then
                    query = query & objParallelDatabaseDetails.ReservedField2 & ","
                End If
            End If


            ' Removes the trailing comma. If no column is configured, LastIndexOf returns -1 and
            ' Remove throws. The Catch then reports that as the error.
            query = query.Remove(query.LastIndexOf(","))

            query = query & ") "
            query = query & "Values("
            ' The VALUES list must follow the same order of checks as the column list above. Any
            ' change to one list must be made to the other.
            If (objParallelDatabaseDetails.EmployeeCode <> "" And objParallelDatabaseDetails.EmployeeCode <> " ") Then
                If (objDeviceLogs.EmployeeCode <> "") Then
                    query = query & "'" & EscapeSqlText(objDeviceLogs.EmployeeCode) & "',"
                End If

            End If

            If (objParallelDatabaseDetails.EmployeeCodeInDevice <> "" And objParallelDatabaseDetails.EmployeeCodeInDevice <> " ") Then
                query = query & "'" & EscapeSqlText(objDeviceLogs.DeviceEmpCode) & "',"
            End If

            If (objParallelDatabaseDetails.LogDateTime <> "" And objParallelDatabaseDetails.LogDateTime <> " ") Then
                Dim logdatetime As String = CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogDateTimeFormat)
                query = query & "'" & logdatetime & "',"
            End If

            If (objParallelDatabaseDetails.LogDate <> "" And objParallelDatabaseDetails.LogDate <> " ") Then
                query = query & "'" & CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogDateFormat) & "',"
            End If

            If (objParallelDatabaseDetails.LogTime <> "" And objParallelDatabaseDetails.LogTime <> " ") Then
                query = query & "'" & CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogTimeFormat) & "',"
            End If

            If (objParallelDatabaseDetails.DownloadDate <> "" And objParallelDatabaseDetails.DownloadDate <> " ") Then
                query = query & "'" & CDate(objDeviceLogs.DownloadDate).ToString(objParallelDatabaseDetails.DownloadDateFormat) & "',"
            End If

            If (objParallelDatabaseDetails.LogDateTime2 <> "" And objParallelDatabaseDetails.LogDateTime2 <> " ") Then
                Dim logdatetime2 As String = CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogDateTime2Format)
                query = query & "'" & logdatetime2 & "',"
            End If

            If (objParallelDatabaseDetails.LogDate2 <> "" And objParallelDatabaseDetails.LogDate2 <> " ") Then
                query = query & "'" & CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogDate2Format) & "',"
            End If

            If (objParallelDatabaseDetails.LogTime2 <> "" And objParallelDatabaseDetails.LogTime2 <> " ") Then
                query = query & "'" & CDate(objDeviceLogs.LogDateInString).ToString(objParallelDatabaseDetails.LogTime2Format) & "',"
            End If

            If (objParallelDatabaseDetails.Direction <> "" And objParallelDatabaseDetails.Direction <> " ") Then
                Dim Direction As String = ""
                ' A device direction of exactly "in" writes the configured InValue. Any other
                ' value writes OutValue.
                query = query + "'" + IIf(objDeviceLogs.DeviceDirection = "in", objParallelDatabaseDetails.InValue, objParallelDatabaseDetails.OutValue) + "',"
            End If

            If (objParallelDatabaseDetails.WorkCode <> "" And objParallelDatabaseDetails.WorkCode <> " ") Then
                query = query & "'" & EscapeSqlText(objDeviceLogs.WorkCode) & "',"
            End If

            If (objParallelDatabaseDetails.SerialNumb <> "" And objParallelDatabaseDetails.SerialNumb <> " ") Then
                query = query & "'" & EscapeSqlText(objDevice.SerialNumber) & "',"
            End If

            If (objParallelDatabaseDetails.DeviceShortName <> "" And objParallelDatabaseDetails.DeviceShortName <> " ") Then
                query = query & "'" & EscapeSqlText(objDevice.DeviceSName) & "',"
            End If

            If (objParallelDatabaseDetails.DeviceId <> "" And objParallelDatabaseDetails.DeviceId <> " ") Then
                ' The numeric device id is written as a quoted string, so the target database must
                ' accept text for that column.
                query = query & "'" & objDevice.DeviceId.ToString() & "',"
            End If

            If (objParallelDatabaseDetails.VerifyMode <> "" And objParallelDatabaseDetails.VerifyMode <> " ") Then
                query = query & "'" & EscapeSqlText(objDeviceLogs.VerifyModeName) & "',"
            End If

            If (objParallelDatabaseDetails.IsReservedField1 <> 0) Then
                If (objParallelDatabaseDetails.ReservedField1 <> "" And objParallelDatabaseDetails.ReservedField1 <> " ") Then
                    ' Reserved values are appended without quotes, so ReservedField1Value must
                    ' already be a valid SQL literal, such as 'A' or 0.
                    query = query & objParallelDatabaseDetails.ReservedField1Value & ","
                End If
            End If

            If (objParallelDatabaseDetails.IsReservedField2 <> 0) Then
                If (objParallelDatabaseDetails.ReservedField2 <> "" And objParallelDatabaseDetails.ReservedField2 <> " ") Then
                    query = query & objParallelDatabaseDetails.ReservedField2Value & ","
                End If
            End If

            query = query.Remove(query.LastIndexOf(","))

            query = query & ") "

            Dim Password As String = ""
            Dim DbProvider As String = ""
            Dim DbConString As String = ""

            ' The stored password is decrypted with a fixed key string before it is placed in the
            ' connection string.
            Password = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(objParallelDatabaseDetails.DatabasePassword, "ENCRYPTION_KEY")
            If objParallelDatabaseDetails.DatabaseType = "Oracle" Then
                DbProvider = "OraOLEDB.Oracle"
                ' The Oracle connection uses an inline descriptor built from ServerName, Port and
                ' Service, so no client naming file is needed.
                Dim TNS As String = "(DESCRIPTION=(ADDRESS_LIST=(ADDRESS=(PROTOCOL=TCP)(HOST=" & objParallelDatabaseDetails.ServerName & ")(PORT=" & objParallelDatabaseDetails.Port & ")))(CONNECT_DATA=(SERVICE_NAME=" & objParallelDatabaseDetails.Service & ")))"

                DbConString = "Provider=" & DbProvider & ";" + "User ID= " & Trim(objParallelDatabaseDetails.DatabaseUserName) & ";" + "password= " & Password & ";" + "Data Source= " & TNS
            ElseIf objParallelDatabaseDetails.DatabaseType = "MS SQL Server" Then
                ' A blank database user name selects integrated Windows security. Any other name
                ' uses SQL login with uid and password.
                Dim AuthenticationType As String = IIf(objParallelDatabaseDetails.DatabaseUserName = "", "Windows Authentication", "SQL Server Authentication")

                Dim MsSqlNewProviderType As String = ""
                ' The OLE DB provider starts as "sqloledb". The value held after
                ' GetSQLProviderType is the one used.
                MsSqlNewProviderType = "sqloledb"
                eTimeTrackLiteLibrary.Utilities.CommonFunctions.GetSQLProviderType(MsSqlNewProviderType)
                DbProvider = MsSqlNewProviderType

                If AuthenticationType = "Windows Authentication" Then
                    DbProvider = DbProvider
                    DbConString = "Provider=" & DbProvider & ";" + "Server=" & objParallelDatabaseDetails.ServerName & ";" + "database=" & objParallelDatabaseDetails.DatabaseName & ";Integrated Security  = true;Integrated Security  = sspi"
                Else
                    DbProvider = DbProvider
                    DbConString = "Provider=" & DbProvider & ";" + "Server=" & objParallelDatabaseDetails.ServerName & ";" + "database=" & objParallelDatabaseDetails.DatabaseName & ";" + "uid=" & objParallelDatabaseDetails.DatabaseUserName & ";" + "password=" & Password
                End If
            ElseIf objParallelDatabaseDetails.DatabaseType = "My Sql" Then
                ' The MySQL connection goes through an ODBC driver string with the port. It is
                ' sent to a separate library call below.
                DbConString = "DRIVER={MySQL ODBC 5.1 Driver};SERVER=" & objParallelDatabaseDetails.ServerName & ";" & "Port=" & objParallelDatabaseDetails.Port & ";" & "DATABASE=" & objParallelDatabaseDetails.DatabaseName & ";" & "UID=" & objParallelDatabaseDetails.DatabaseUserName & ";" & "PASSWORD=" & Password & ";"
            End If
            objUploadError.Message = ""

            If objParallelDatabaseDetails.DatabaseType = "My Sql" Then
                eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceLogsToParallelMySqlDatabase(query, selectquery, DbConString, objUploadError)
            Else
                eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceLogsToParallelDatabase(query, selectquery, DbConString, objUploadError)
            End If

            ' Overwrites the shared error slot with this call's result, so an empty message marks
            ' the row as uploaded.
            ViewState("ErrorMessage") = objUploadError.Message
        Catch ex As Exception
            DisplayMessageBox(ex.Message)
            ViewState("ErrorMessage") = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Doubles each single quote so a value stays inside its quoted SQL literal. For example, it's
    ''' becomes it''s. Nothing is returned unchanged, and concatenating Nothing yields an empty
    ''' string.
    ''' </summary>
    Private Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("'", "''")
    End Function
    Protected Sub ProcessTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ProcessTimer.Tick
        ' After the first tick, polling runs every 3 seconds whatever interval the markup set.
        ProcessTimer.Interval = 3000
        If (Session("ProcessExportThreadStatus") Is Nothing) = False Then
            lblStatus.ForeColor = Drawing.Color.Blue
            ' The label shows whatever status the worker last wrote, such as "Process started.."
            ' or "Exporting Logs 50%".
            lblStatus.Text = CType(Session("ProcessExportThreadStatus"), String)
            ' "End" triggers cleanup: the worker thread is aborted, its Session keys are cleared,
            ' the timer stops, the button returns, and the final message is shown once before it
            ' is cleared.
            If (Session("ProcessExportThreadStatus") = "End") Then
                Dim oThread As Thread = DirectCast(Session("ProcessExportThread"), Thread)
                oThread.Abort()
                Session("ProcessExportThread") = Nothing
                Session("ProcessExportThreadStatus") = Nothing

                ProcessTimer.Enabled = False
                btn_Export.Enabled = True
                DisplayMessageBox(Convert.ToString(Session("ProcessExportThreadMessage")))
                Session("ProcessExportThreadMessage") = Nothing

            End If
        Else
            ' No status means no run is tracked, for example after cleanup, so polling stops and
            ' the button is enabled.
            ProcessTimer.Enabled = False
            btn_Export.Enabled = True
        End If

    End Sub
End Class
