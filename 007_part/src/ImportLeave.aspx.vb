Imports System.Collections.Generic
Imports System.Linq
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage
Imports System.IO
Imports System.Data.SqlClient

Partial Class Utilities_ImportLeave
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Each request passes three gates in order: a referrer check for any path that does not
    ''' contain "Default", an auth-token match, and a logged-in-user check. License, permission and
    ''' year setup run only on the first load for a logged-in user.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Not Request.FilePath.Contains("Default")) Then
            Dim referr As String = ""
            If (Not Request.UrlReferrer Is Nothing) Then
                ' The last segment of the referring URL is its final path part, for example
                ' "Home.aspx" from ".../Utilities/Home.aspx". If there is no referrer, the value
                ' stays empty and the request is sent to the logout page.
                referr = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If referr = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The token must exist in both the session and the cookie, and the two string values must
        ' be equal. If either is missing or they differ, the user is redirected to logout.
        If (Session("AuthToken") Is Nothing OrElse Request.Cookies("AuthToken") Is Nothing OrElse Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
            Response.Redirect("~/LogOut.aspx")

        End If
        If (Session("LoginUser") Is Nothing) Then
            ' The script moves the parent window, so when the page sits inside a frame the whole
            ' shell returns to the login page, not only the frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Setup runs only on the first request. Postbacks from the buttons keep the selected
            ' year from view state.
            If Not IsPostBack Then
                CheckLicenseKeyLimit()
                CheckPermission()
                LoadYear()
            End If
        End If
    End Sub
#Region "Functions"
    ''' <summary>
    ''' Current employee and device counts are checked against the license in session
    ''' MasterSettings, with three branches. If the license is neither valid nor trial, the user is
    ''' redirected when the expiry has passed or the counts go over 5 devices or 200 employees. A
    ''' trial that is not valid gets the same caps but no date check. A valid license is checked
    ''' against LDevices and LEmployees.
    ''' </summary>
    Sub CheckLicenseKeyLimit()
        Dim EmployeeCount As Integer = 0
        Dim DeviceCount As Integer = 0
        Dim ObjError As New Common.ErrorObj
        Manage.EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, ObjError)
        If Not CType(Session("MasterSettings"), Admin.MasterSettings).IsValidLicense And Not CType(Session("MasterSettings"), Admin.MasterSettings).IsTrialLicense Then
            Dim li As Date = CType(Session("MasterSettings"), Admin.MasterSettings).ExpiryDate
            ' Both dates are formatted as fixed-width year-month-day text, so comparing the
            ' strings gives the same order as comparing the dates.
            If li.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf Not CType(Session("MasterSettings"), Admin.MasterSettings).IsValidLicense And CType(Session("MasterSettings"), Admin.MasterSettings).IsTrialLicense Then
            If DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf DeviceCount < 990 Then
            If DeviceCount > CType(Session("MasterSettings"), Admin.MasterSettings).LDevices Or EmployeeCount > CType(Session("MasterSettings"), Admin.MasterSettings).LEmployees Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If
    End Sub

    'Purpose: Check user authentication.
    Sub CheckPermission()
        ' Access needs the exact permission name "LeaveSummary" in the logged-in user's list.
        If CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("LeaveSummary") = False Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

    Sub LoadYear()
        ' The selected text of drp_Year later decides which year's leave limits the import
        ' updates.
        Utilities.CommonFunctions.LoadYearsDropDown(drp_Year)
    End Sub

    
#End Region

#Region "Button Events"
    'purpose:This function is used to download "ImportLeaveBalanceFormat.csv" file.
    Protected Sub lnk_FileFormat_Click(sender As Object, e As EventArgs) Handles lnk_FileFormat.Click
        Dim path As String = ""
        ' The template file is read from the application's base directory.
        path = AppDomain.CurrentDomain.BaseDirectory & "\ImportLeaveBalanceFormat.csv"
        Dim file As New FileInfo(path)
        If file.Exists Then
            Response.Clear()
            Response.AddHeader("Content-Disposition", "attachment; filename=" & file.Name)
            Response.AddHeader("Content-Length", file.Length.ToString())
            Response.ContentType = "application/octet-stream"
            Response.WriteFile(file.FullName)
            ' Ending the response stops page processing, so no page HTML is added after the file
            ' bytes.
            Response.End()
        Else
            ShowMessage("This file does not exist.")
        End If
    End Sub

    'purpose:This function is used to import employees' leave balances.
    Protected Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ImportEmployeesLeaveBalance()
    End Sub
#End Region

#Region "Functions"
    'purpose:Import Employees Leave Balance
    Sub ImportEmployeesLeaveBalance()
        ' The file is uploaded and saved into App_Docs and read line by line. The header row is
        ' validated into a column map, and each later row adds its values to the stored leave
        ' limits. At the end, one alert reports either a success count or every row error.
        Dim TotalRowsCount As Integer
        Dim stFolderPath, stFilename, stFilepath As String
        Dim iRowNo As Integer
        Dim strErrors As String = ""
        Dim aryImportData() As String
        Dim file As System.IO.FileInfo
        Dim objError As New Common.ErrorObj
        Dim objLeaveTypeListView As New DataView
        ' Leave types are loaded once here and passed to every row. If this load fails, the method
        ' stops before the upload is saved.
        Manage.LeaveTypeManagement.GetLeaveTypeDetails(objLeaveTypeListView, objError)
        If objError.Message <> "" Then
            ShowMessage(objError.Message)
            Exit Sub
        End If

        Dim aryHeaderColumn() As String
        Dim ds As New DataSet
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        Dim RowsMoved As Integer = 0
        iRowNo = 0
        stFilepath = ""
        stFolderPath = Server.MapPath("App_Docs")
        If Not System.IO.Directory.Exists(stFolderPath) Then
            System.IO.Directory.CreateDirectory(stFolderPath)
        End If
        stFilename = ""
        Dim extractfilename As String = fleup_Employee.PostedFile.FileName
        ' The name is split on backslashes because the posted name can be a full client path, and
        ' the last part is kept. The extension is always forced to .csv, so "balances.txt" is
        ' saved as "balances.csv".
        Dim parts() As String = extractfilename.Split("\"c)
        stFilename = Path.GetFileName(parts(parts.Length - 1))
        If stFilename <> "" Then
            stFilename = Path.GetFileNameWithoutExtension(stFilename) & ".csv"
        End If
        If stFilename = "" Then
            ShowMessage("Please select a file to import.")
            Exit Sub
        End If
        stFilepath = stFolderPath + "\" + stFilename
        file = New IO.FileInfo(stFilepath)
        ' An existing file with the same name is deleted first, so SaveAs writes a fresh copy.
        If file.Exists Then
            file.Delete()
        End If
        fleup_Employee.PostedFile.SaveAs(stFilepath)
        Dim dateformta As String = ""
        dateformta = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        Dim aryrow() As String
        aryrow = IO.File.ReadAllLines(stFilepath)
        TotalRowsCount = aryrow.Length - 1
        For Each _strrow As String In aryrow

            objError = New Common.ErrorObj
            objError.Message = ""
            objEmployee = New eTimeTrackLiteLibrary.Data.Master.Employee
            ' Fields are split on every comma. Quote characters are removed later, one value at a
            ' time.
            aryImportData = _strrow.Split(","c)
            ' Row 0 is the header. It fills aryHeaderColumn, which maps each column position to a
            ' known column name.
            If iRowNo = 0 Then
                'GetAllHeaderColumn
                CheckHeader(aryImportData, aryHeaderColumn, objError)
                If objError.Message <> "" Then
                    ShowMessage(objError.Message)
                    Exit Sub
                End If
            Else
                ' Blank lines, and rows whose first field (the employee code) is empty, are
                ' skipped silently. They count neither as errors nor as imported rows.
                If Trim(_strrow) <> "" Then
                    If aryImportData(0) <> "" Then
                        'Import Employee Leave Balance
                        GetEmployeeLeaveBalancevalueFromCSVFile(aryImportData, aryHeaderColumn, objEmployee, objLeaveTypeListView, objError)
                        If objError.Message <> "" Then
                            strErrors += "Error occured at Rownumber " & CStr(CDbl(iRowNo.ToString()) + 1) & "  " & objError.Message.ToString() & vbCrLf
                        Else
                            ' A row counts as moved when it finishes with no error message, even
                            ' if all its values were zero.
                            RowsMoved += 1
                        End If
                    End If
                End If
            End If
            iRowNo += 1
        Next
        ' A failing row does not undo anything. Rows before and after it have already gone through
        ' their update calls.
        If strErrors = "" Then
            ShowMessage("Total " & RowsMoved & " Employee Leave Balance Imported Successfully.")
        Else
            ShowMessage("Some Error Occured while import the employees as below." & vbCrLf & strErrors)
        End If

    End Sub
    'purpose:This function is validate header column of the CSV file.
    Sub CheckHeader(ByVal Str() As String, ByRef HeaderList() As String, ByRef ObjError As Common.ErrorObj)
        ' HeaderCount starts at the number of columns and drops by one for each recognized name.
        ' The header is valid only if it ends at zero, meaning every column was recognized. For
        ' example, with "CL" as a leave-type short name, "EmployeeCode,EmployeeName,CL" goes 3 to
        ' 0 and is valid, while adding "Notes" leaves 1 and is rejected.
        Dim HeaderCount As Integer = Str.Length
        Dim iHeaderCount As Integer = 0
        Dim strHeaderColoumn As String = ""
        While Str.Length > iHeaderCount
            If iHeaderCount = 0 Then
                ' The first column must be exactly "EmployeeCode". Matching is case-sensitive and
                ' does not trim spaces.
                If Str(iHeaderCount).ToString = "EmployeeCode" Then
                    strHeaderColoumn = strHeaderColoumn & Str(iHeaderCount).ToString & ","
                    HeaderCount = HeaderCount - 1
                Else
                    ObjError.Message = "File Header does not Valid."
                    Exit Sub
                End If
            End If

            If Str(iHeaderCount).ToString = "EmployeeName" Then
                HeaderCount = HeaderCount - 1
                strHeaderColoumn = strHeaderColoumn & Str(iHeaderCount).ToString & ","
            End If
            If Str(iHeaderCount).ToString = "Company" Then
                strHeaderColoumn = strHeaderColoumn & Str(iHeaderCount).ToString & ","
                HeaderCount = HeaderCount - 1
            End If
            If Str(iHeaderCount).ToString = "Department" Then
                strHeaderColoumn = strHeaderColoumn & Str(iHeaderCount).ToString & ","
                HeaderCount = HeaderCount - 1
            End If
            Dim k As Integer = 0
            ' Leave types are reloaded for each column. If a load fails, the method exits with the
            ' lookup's message set, and the caller shows it.
            ObjError = New Common.ErrorObj
            Dim objLeaveTypeListView As New DataView
            Manage.LeaveTypeManagement.GetLeaveTypeDetails(objLeaveTypeListView, ObjError)
            If ObjError.Message <> "" Then
                Exit Sub
            End If
            While objLeaveTypeListView.Count > k

                If Str(iHeaderCount).ToString() = objLeaveTypeListView(k).Item("LeaveTypeSName") Then
                    strHeaderColoumn = strHeaderColoumn + Str(iHeaderCount).ToString & ","
                    HeaderCount = HeaderCount - 1
                End If
                k += 1
            End While
            iHeaderCount += 1
        End While
        ' The trailing comma is removed before splitting, so HeaderList holds one entry per
        ' recognized column in file order.
        strHeaderColoumn = strHeaderColoumn.Remove(strHeaderColoumn.LastIndexOf(","))
        HeaderList = strHeaderColoumn.Split(","c)
        If HeaderCount <> 0 Then
            ObjError.Message = "File Header does not Valid."
        End If
    End Sub

    'purpose:This function is used to read an employee's leave balances from a CSV row and add them to the yearly leave limits.
    Sub GetEmployeeLeaveBalancevalueFromCSVFile(ByVal Str() As String, ByVal header() As String, ByRef objemployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal objLeaveTypeListView As DataView, ByRef ObjError As Common.ErrorObj)
        ' Column 0 is the employee code with double quotes removed. Columns from index 1 onward
        ' are matched by their header name to a leave type's short name.
        objemployee.EmployeeCode = Str.GetValue(0).ToString().Replace("""", "")

        Dim k As Integer = 1
        Dim YearNum As String = drp_Year.Text


        While Str.Length > k
            Dim iLeaveTypeCount As Integer = 0
            While objLeaveTypeListView.Count > iLeaveTypeCount

                ' Header index k lines up with data column k because validation only passes when
                ' every header column was recognized.
                If header.GetValue(k) = objLeaveTypeListView(iLeaveTypeCount).Item("LeaveTypeSName") Then
                    Dim strValue As String = Str.GetValue(k).ToString().Replace("""", "")
                    Dim dblValue As Double = 0
                    ' A blank value is treated as 0 and skipped. A non-numeric value stops the row
                    ' with an error, but earlier columns of that same row have already been
                    ' applied.
                    If strValue.Trim() <> "" AndAlso Not Double.TryParse(strValue, dblValue) Then
                        ObjError.Message = "Invalid leave balance value."
                        Exit Sub
                    End If
                    If dblValue = 0 Then
                    Else
                        ' The employee id is looked up only for a non-zero value. If the id stays
                        ' 0, the column is skipped and this method adds no error.
                        Manage.EmployeeManagement.getEmployeeIdbyEmployeeCode(objemployee, ObjError)
                        If objemployee.EmployeeId <> 0 Then
                            Dim EmployeeLeaveUpdatedCount As Double = -1
                            EmployeeLeaveUpdatedCount = Manage.EmployeeLeaveManagement.GetEmployeeLeaveLimitByLeaveTypeID(objemployee.EmployeeId, objLeaveTypeListView(iLeaveTypeCount).Item("LeaveTypeId"), YearNum, ObjError)
                            ' A result of -1 means there is no stored limit for this employee,
                            ' leave type and year, so the leave type's YearlyLimit becomes the
                            ' base. For example, no stored limit with YearlyLimit 12 and a CSV
                            ' value of 3 writes 15; a stored 10 with a value of -2 writes 8.
                            ' Because values are added, importing the same file twice adds them
                            ' twice.
                            If EmployeeLeaveUpdatedCount = -1 Then
                                EmployeeLeaveUpdatedCount = objLeaveTypeListView(iLeaveTypeCount).Item("YearlyLimit")
                            End If
                            EmployeeLeaveUpdatedCount = EmployeeLeaveUpdatedCount + dblValue
                            Manage.EmployeeLeaveManagement.UpdateActualLeavesByEmployeeIdAndYear(objemployee.EmployeeId, CInt(objLeaveTypeListView(iLeaveTypeCount).Item("LeaveTypeId")), YearNum, EmployeeLeaveUpdatedCount, ObjError)
                            If ObjError.Message <> "" Then
                                Exit Sub
                            End If
                        End If
                    End If


                End If
                iLeaveTypeCount += 1
            End While
            k += 1
        End While

    End Sub

    'Purpose: Show JavaScript alert message on the page.
    'Input: Msg - Message to be shown
    Sub ShowMessage(ByVal Msg As String)
        ' The message is JavaScript-string encoded so that quotes and line breaks in the error
        ' list stay inside the alert literal. The fixed key "regJSval" means only one alert is
        ' registered per request.
        Dim fmsg As String = "<script language=JavaScript> alert('" + HttpUtility.JavaScriptStringEncode(Msg) + "'); </script>"
        'Register the javascript messagebox method to the client side
        Page.RegisterStartupScript("regJSval", fmsg)
    End Sub
#End Region
End Class
