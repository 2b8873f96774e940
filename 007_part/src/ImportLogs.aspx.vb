Imports System
Imports System.Text
Imports System.data
Imports System.Data.SqlClient
Imports System.Collections
Imports System.IO
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Master

Public Class Utilities_ImportLogs
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents MyHeader As header
    Protected WithEvents drp_DeviceName As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents fleup_Employee As Global.System.Web.UI.WebControls.FileUpload
    Protected WithEvents lnk_DisplayError As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents btn_OK As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lbl_Error As Global.System.Web.UI.WebControls.Label
    Protected WithEvents wnd_AddUpdate As Global.OboutInc.Window.Window
    Protected WithEvents lbl_DisplayError As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Flyout1 As Global.OboutInc.Flyout2.Flyout
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Private Shared _Lock As New Object

    ''' <summary>
    ''' Each check below ends the request through Response.Redirect. A page outside "Default" that
    ''' has no referrer goes to LogOut. So does a session "AuthToken" that is missing or does not
    ''' match the cookie of the same name. With no "LoginUser" in session, script sends the parent
    ''' frame to Default.aspx. Otherwise, on the first load only, the license limits and the
    ''' "BackupRestoreOldLogs" permission are checked before the device list is filled.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not Request.FilePath.Contains("Default") Then
            Dim PreviousPage As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ' Takes the last URL segment of the referring address, such as the page name. Only
                ' whether it is empty matters here.
                PreviousPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PreviousPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            If Not IsPostBack Then
                CheckLicenseKeyLimit()
                ' The session user's PermissionNameList decides access. Users without the
                ' permission go to UserPermissions.aspx, and the device dropdown is then never
                ' bound.
                Dim lUsr As eTimeTrackLiteLibrary.Data.Admin.User = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)
                If lUsr.PermissionNameList.Contains("BackupRestoreOldLogs") = False Then
                    Response.Redirect("~/UserPermissions.aspx")
                Else
                    LoadDevice()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Counts are fetched first, then one of three rules is chosen from the session MasterSettings.
    ''' Neither valid nor trial: redirect if expired or over 5 devices or 200 employees. Trial only:
    ''' redirect on the same count limits, with no expiry test. Valid: redirect if over the licensed
    ''' LDevices or LEmployees.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim EmployeeCount As Integer = 0
        Dim DeviceCount As Integer = 0

        Dim lErrObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, lErrObj)

        If CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense() = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense() = False Then
            Dim lDate As Date = CDate(CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate)

            ' Both dates are compared as fixed-width "yyyy-MM-dd" strings, so ordinal string order
            ' matches calendar order.
            If lDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If

        ElseIf CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense() = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense() = True Then
            If DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' The count limits apply only while DeviceCount is below 990. For example, with
            ' LDevices 10, a count of 12 redirects, while a count of 995 passes whatever the
            ' limits are.
            If DeviceCount < 990 AndAlso (DeviceCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices Or EmployeeCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If
    End Sub


    Protected Sub btn_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_OK.Click
        ImportLogs()
    End Sub

    ''' <summary>
    ''' Number of bytes read per block of an encoded upload. Decrypt needs an even length and packs
    ''' each byte pair into one byte, so each block yields at most 128 bytes.
    ''' </summary>
    Private BUFMAXSIZE As Integer = 256

    ''' <summary>
    ''' Saves the upload and reads it as tab-separated log lines, each stored against the selected
    ''' device. A one-line file whose line fails to parse is treated as encoded instead: it is
    ''' decoded block by block into a second file and that file's lines are imported. Per-row errors
    ''' are collected, not thrown, and shown through the Display Error link.
    ''' </summary>
    Public Sub ImportLogs()
        Dim ErrorString As String = ""
        Dim TotalSuccessImported As Integer = 0
        If fleup_Employee.HasFile = True Then

            Dim FilePath As String = ""
            Dim DecryptFilePath As String = ""
            Dim ServerMapPath As String = Server.MapPath("App_Docs")
            If System.IO.Directory.Exists(ServerMapPath) = False Then
                System.IO.Directory.CreateDirectory(ServerMapPath)
            End If

            Dim FileName As String = ""
            Dim arr() As String = fleup_Employee.PostedFile.FileName.Split("\"c)
            ' The stored name is a fresh GUID, so the client's file name never reaches the server
            ' path.
            FileName = Guid.NewGuid().ToString("N") & ".dat"
            FilePath = ServerMapPath & "\" & FileName
            ' Confirms the built path resolves directly inside App_Docs. Otherwise it returns with
            ' no message set.
            If Not String.Equals(Path.GetDirectoryName(Path.GetFullPath(FilePath)), Path.GetFullPath(ServerMapPath).TrimEnd(Path.DirectorySeparatorChar), StringComparison.OrdinalIgnoreCase) Then
                Exit Sub
            End If
            ' The decoded copy sits next to the upload as "<guid>_Decr.dat".
            DecryptFilePath = ServerMapPath & "\" & FileName.Replace(".dat", "_Decr") & ".dat"
            Dim uploadedFile As New System.IO.FileInfo(FilePath)
            If (uploadedFile.Exists) Then
                uploadedFile.Delete()
            End If

            fleup_Employee.PostedFile.SaveAs(FilePath)

            Dim DataFile As String() = System.IO.File.ReadAllLines(FilePath)

            Dim intCnt As Integer = 0

            Dim isError As Boolean = False

            ' Only a single-line file gets this trial parse of the employee code, date and
            ' direction fields. A failure there selects the decoding branch. Files with any other
            ' line count always take the plain-text branch.
            If DataFile.Length = 1 Then
                For Each datchword In DataFile
                    Try
                        Dim tdeviceLog As New DeviceLogs
                        tdeviceLog.DeviceId = CInt(drp_DeviceName.SelectedValue)
                        tdeviceLog.DeviceEmpCode = Trim(datchword.Split(ControlChars.Tab)(0))
                        tdeviceLog.LogDateInString = CDate(datchword.Split(ControlChars.Tab)(1)).ToString("yyyy-MM-dd HH:mm:ss")
                        Dim direction As String = ""
                        direction = datchword.Split(ControlChars.Tab)(2)
                    Catch ex As Exception
                        isError = True
                    End Try
                Next

            End If

            If isError = False Then
                ' Field layout per line: 0 employee code (trimmed), 1 date/time (re-emitted as
                ' "yyyy-MM-dd HH:mm:ss"), 2 direction, 3 verify mode, 5 work code. Field 4 is not
                ' read. A failure in fields 0–2 or the device id aborts the row into the outer
                ' Catch.
                For Each datchword In DataFile
                    Try
                        Dim tdeviceLog As New DeviceLogs
                        tdeviceLog.DeviceId = CInt(drp_DeviceName.SelectedValue)
                        tdeviceLog.DeviceEmpCode = Trim(datchword.Split(ControlChars.Tab)(0))
                        tdeviceLog.LogDateInString = CDate(datchword.Split(ControlChars.Tab)(1)).ToString("yyyy-MM-dd HH:mm:ss")
                        Dim direction As String = ""
                        direction = datchword.Split(ControlChars.Tab)(2)
                        tdeviceLog.PunchDirectionId = CInt(direction)
                        ' Direction "0" maps to "in"; any other value that CInt accepted maps to
                        ' "out". The same value is stored numerically as PunchDirectionId.
                        If direction = "0" Then
                            tdeviceLog.DeviceDirection = "in"
                        Else
                            tdeviceLog.DeviceDirection = "out"
                        End If
                        ' A missing or non-numeric fourth field leaves VerifyMode at whatever
                        ' DeviceLogs initializes it to.
                        Try
                            tdeviceLog.VerifyMode = CInt(datchword.Split(ControlChars.Tab)(3))
                        Catch ex As Exception

                        End Try
                        tdeviceLog.DownloadDate = Now.ToString("yyyy-MM-dd HH:mm:ss")
                        ' A line with fewer than six fields throws IndexOutOfRange here. The work
                        ' code then falls back to "0". For example, "101<TAB><date><TAB>1<TAB>15"
                        ' gives code "101", direction "out", verify mode 15 and work code "0".
                        Try
                            tdeviceLog.WorkCode = datchword.Split(ControlChars.Tab)(5)
                        Catch ex As Exception
                            tdeviceLog.WorkCode = "0"
                        End Try


                        ' _Lock is Shared, so this section runs for one row at a time across every
                        ' request in the application domain. That covers the log insert, the
                        ' employee lookup and the counter update.
                        SyncLock _Lock
                            Dim lErrObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceLogsForWeb(tdeviceLog, lErrObj)
                            If lErrObj.Message <> "" Then
                                ' Row numbers are 1-based: intCnt counts rows already processed,
                                ' so the first line reports 1.
                                ErrorString = ErrorString & "Error occured at Rownumber " & CDbl(intCnt.ToString) + 1 & "  " & lErrObj.Message.ToString & vbCrLf
                            End If

                            Dim lEmployeeId As Integer = 0
                            Dim lErrObjt As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            Dim lDeviceEmployeeId As Integer
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.getEmployeeIdbyDeviceCodeForWeb(tdeviceLog.DeviceEmpCode, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).UserId, lDeviceEmployeeId, lErrObjt, 0, "", CStr(lEmployeeId), "", 0)
                            If lErrObjt.Message <> "" Then
                                ' TotalSuccessImported rises whenever the employee lookup returns
                                ' no message. The insert's result above only adds text to
                                ' ErrorString.
                                ErrorString = ErrorString & "Error occured at Rownumber " & CDbl(intCnt.ToString) + 1 & "  " & lErrObjt.Message.ToString & vbCrLf
                            Else
                                TotalSuccessImported = TotalSuccessImported + 1
                            End If

                            intCnt = intCnt + 1
                        End SyncLock

                    Catch ex As Exception
                        ErrorString = ErrorString & "Error occured at Rownumber " & CDbl(intCnt.ToString) + 1 & "  " & ex.Message & vbCrLf
                        ' The counter also advances on failure, so later row numbers still match
                        ' their line positions.
                        intCnt = intCnt + 1
                    End Try
                Next
            Else
                ' This branch is reached only from the single-line trial parse. Nothing has been
                ' imported yet, so both results start over.
                ErrorString = ""
                TotalSuccessImported = 0

                Dim DecryptFile As New System.IO.FileInfo(DecryptFilePath)
                If (DecryptFile.Exists) Then
                    DecryptFile.Delete()
                End If

                Dim Src As Byte() = New Byte(BUFMAXSIZE - 1) {}
                Dim ca As Integer
                ' The raw upload is read in BUFMAXSIZE blocks and decoded bytes are written to
                ' DecryptFilePath. The Finally closes both streams even when decoding throws.
                Dim ffsrc As New FileStream(FilePath, FileMode.Open)
                Dim ffdst As New FileStream(DecryptFilePath, FileMode.Create)

                ffsrc.Seek(0, SeekOrigin.Begin)
                ffdst.Seek(0, SeekOrigin.Begin)

                Dim enc0 As Encoding = Encoding.GetEncoding("utf-8")

                Try
                    While ffsrc.Read(Src, 0, BUFMAXSIZE) > 0
                        ca = Decrypt(Src)
                        ' Both tests reduce to ca >= 1, so a block that decodes to no nonzero
                        ' bytes writes nothing. After a write the buffer is replaced with zeros. A
                        ' shorter final read then leaves zero bytes in the tail, and those decode
                        ' to 0 and are not counted.
                        If ca >= 30 OrElse ca >= 1 Then
                            ffdst.Write(Src, 0, ca)
                            Src = New Byte((BUFMAXSIZE) - 1) {}
                        End If
                    End While
                    ffdst.Flush()
                Finally
                    ffdst.Close()
                    ffsrc.Flush()
                    ffsrc.Close()
                End Try

                Dim DecrFile As String() = IO.File.ReadAllLines(DecryptFilePath)
                Dim intCntUnEncrytedFile As Integer = 0

                ' Same per-line parsing and storing as the plain-text loop, but rows are numbered
                ' by intCntUnEncrytedFile over the decoded file's lines.
                For Each datchword In DecrFile
                    Try
                        Dim tdeviceLog As New DeviceLogs
                        tdeviceLog.DeviceId = CInt(drp_DeviceName.SelectedValue)
                        tdeviceLog.DeviceEmpCode = Trim(datchword.Split(ControlChars.Tab)(0))
                        tdeviceLog.LogDateInString = CDate(datchword.Split(ControlChars.Tab)(1)).ToString("yyyy-MM-dd HH:mm:ss")
                        Dim direction As String = ""
                        direction = datchword.Split(ControlChars.Tab)(2)
                        tdeviceLog.PunchDirectionId = CInt(direction)
                        If direction = "0" Then
                            tdeviceLog.DeviceDirection = "in"
                        Else
                            tdeviceLog.DeviceDirection = "out"
                        End If
                        Try
                            tdeviceLog.VerifyMode = CInt(datchword.Split(ControlChars.Tab)(3))
                        Catch ex As Exception

                        End Try
                        tdeviceLog.DownloadDate = Now.ToString("yyyy-MM-dd HH:mm:ss")
                        Try
                            tdeviceLog.WorkCode = datchword.Split(ControlChars.Tab)(5)
                        Catch ex As Exception
                            tdeviceLog.WorkCode = "0"
                        End Try


                        SyncLock _Lock
                            Dim lErrObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceLogsForWeb(tdeviceLog, lErrObj)
                            If lErrObj.Message <> "" Then
                                ErrorString = ErrorString & "Error occured at Rownumber " & CDbl(intCntUnEncrytedFile.ToString) + 1 & "  " & lErrObj.Message.ToString & vbCrLf
                            End If

                            Dim lEmployeeId As Integer = 0
                            Dim lOption1 As Integer = 0
                            Dim lOption2 As Integer = 0
                            Dim lErrObjt As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            Dim lDeviceEmployeeId As Integer
                            ' The lookup is given the string forms of the two zero options and the
                            ' integer lEmployeeId. Only its ErrorObj message is used afterwards.
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.getEmployeeIdbyDeviceCodeForWeb(tdeviceLog.DeviceEmpCode, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).UserId, lDeviceEmployeeId, lErrObjt, 0, CStr(lOption2), CStr(lOption1), lEmployeeId, 0)
                            If lErrObjt.Message <> "" Then
                                ErrorString = ErrorString & "Error occured at Rownumber " & CDbl(intCntUnEncrytedFile.ToString) + 1 & "  " & lErrObjt.Message.ToString & vbCrLf
                            Else
                                TotalSuccessImported = TotalSuccessImported + 1
                            End If

                            intCntUnEncrytedFile = intCntUnEncrytedFile + 1
                        End SyncLock

                    Catch ex As Exception
                        ErrorString = ErrorString & "Error occured at Rownumber " & CDbl(intCntUnEncrytedFile.ToString) + 1 & "  " & ex.Message & vbCrLf
                        intCntUnEncrytedFile = intCntUnEncrytedFile + 1
                    End Try
                Next

            End If

        End If

        ' With no upload, or after Exit Sub is skipped, both counters are still zero, so the
        ' message reports 0 logs. The error link is enabled only when some row produced an error.
        If ErrorString = "" Then
            lbl_Error.Text = "Total " & TotalSuccessImported.ToString & " Logs Imported Successfully."
        Else
            lbl_Error.Text = "Total " & TotalSuccessImported.ToString & " Logs Imported Successfully.Some error occured while importing.You can see the error by clicking Display Error link."
            lbl_DisplayError.Text = ErrorString
            lnk_DisplayError.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Decodes the buffer in place and returns the count of nonzero decoded bytes, or -1 for an odd
    ''' length. Each pair (c0, c1) becomes one byte: (c0 - 120) is the high nibble and (c1 - 122)
    ''' the low nibble, each clamped at 0. For example, 123 and 125 give 3 and 3, so the result is
    ''' 0x33 = 51.
    ''' </summary>
    Private Function Decrypt(ByVal pSrc() As Byte) As Integer
        Dim i0, num As Integer
        Dim c0, c1 As Byte
        Dim len As Integer = pSrc.Length
        If len Mod 2 > 0 Then Decrypt = -1 : Exit Function

        num = 0 : i0 = 0
        For i As Integer = 0 To len - 1 Step 2

            c0 = pSrc(i)
            c1 = pSrc(i + 1)

            Dim b0, b1 As Byte
            b0 = Convert.ToByte(If((c0 - 120) > 0, c0 - 120, 0))
            b1 = Convert.ToByte(If((c1 - 122) > 0, c1 - 122, 0))

            ' Output byte num is written over input index 2*num, which that loop step has already
            ' read. So decoding in the same array never overwrites an unread pair.
            pSrc(num) = Convert.ToByte((b0 << 4) + b1)

            ' i0 counts only nonzero results, while num counts every pair. The caller writes the
            ' first i0 bytes, which assumes zero bytes occur only at the end of the block.
            If pSrc(num) <> 0 Then i0 += 1
            num += 1
        Next

        ' A carriage return is put at index i0, just after the counted bytes.
        pSrc(i0) = 13 ' "\r"
        Decrypt = i0
    End Function

    ''' <summary>
    ''' Appends LogFormat as one line to Logs\FileName under the application base directory. The
    ''' folder is created first if missing.
    ''' </summary>
    Public Sub ExportToFile(ByVal LogFormat As String, ByVal FileName As String)
        If System.IO.Directory.Exists(System.AppDomain.CurrentDomain.BaseDirectory() & "Logs") = False Then
            System.IO.Directory.CreateDirectory(System.AppDomain.CurrentDomain.BaseDirectory() & "Logs")
        End If
        Dim lFile As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Logs\" & FileName
        ' FileMode.Append opens at the end of the file and creates it when absent, so earlier
        ' lines are kept.
        Dim fStream As New System.IO.FileStream(lFile, IO.FileMode.Append, IO.FileAccess.Write)
        Dim sWriter As New System.IO.StreamWriter(fStream)
        sWriter.BaseStream.Seek(0, IO.SeekOrigin.End)
        sWriter.WriteLine(LogFormat)
        sWriter.Close()
        fStream.Close()
    End Sub

    ''' <summary>
    ''' Binds the device dropdown with "Id" as value and "Name" as text. On a lookup error or an
    ''' empty list it is left unbound. Every row's CInt on SelectedValue then fails and is recorded
    ''' as a row error.
    ''' </summary>
    Private Sub LoadDevice()
        Dim lErrObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim deviceList As New ArrayList()
        DeviceManagement.GetDeviceNamesList(deviceList, lErrObj)
        If lErrObj.Message <> "" Then
            Exit Sub
        End If
        If deviceList.Count > 0 Then
            drp_DeviceName.DataSource = deviceList
            drp_DeviceName.DataValueField = "Id"
            drp_DeviceName.DataTextField = "Name"
            drp_DeviceName.DataBind()
        End If
    End Sub

End Class
