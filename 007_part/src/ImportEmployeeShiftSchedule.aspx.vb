Imports System.IO

Partial Class Utilities_ImportEmployeeShiftSchedule
    Inherits System.Web.UI.Page
    Dim dtResult As New DataTable

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Requests whose path lacks "Default" must arrive with a referrer whose last URL segment
        ' is non-empty; a direct visit has no referrer and is sent to LogOut.aspx, and
        ' Response.Redirect(url) ends the response, so the checks below do not run for it.
        If Not Request.FilePath.Contains("Default") Then
            Dim FromUrl As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                FromUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If (FromUrl = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        '-------------------------------Code for Cookies-------------------------------
        If Not (Session("AuthToken") Is Nothing) Then
            ' The token held in session must equal the AuthToken cookie exactly (ordinal,
            ' case-sensitive); a missing session token, a missing cookie or any mismatch each log
            ' the user out.
            If Not (Request.Cookies("AuthToken") Is Nothing) Then
                If Not (Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value)) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        '-------------------------------End Code for Cookies-------------------------------

        If Session("LoginUser") Is Nothing Then
            ' Without a logged-in user the page writes a script that navigates the parent frame to
            ' Default.aspx and returns, so nothing below runs for this request.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Return
        End If
        If IsPostBack = False Then

            Try
                ' Month and Year come from the query string HTML-encoded into labels, and
                ' btn_OK_Click reads them back from those labels to build every shift date, so
                ' they must stay numeric for the import to work.
                Me.lblMonth.Text = Server.HtmlEncode(Request.QueryString("Month"))
            Catch ex As Exception
            End Try
            Try
                Me.lblYear.Text = Server.HtmlEncode(Request.QueryString("Year"))
            Catch ex As Exception

            End Try
            ' The license check runs only on the first load, not on postbacks such as the upload
            ' click.
            CheckLicenseKeyLimit()
            trError.Visible = False

        End If
    End Sub
    ''' <summary>
    ''' Redirects to LicenseKeyViolation.aspx when the employee/device counts from the library break
    ''' the limits for the license kind held in the session MasterSettings, which must be present or
    ''' the cast yields Nothing and the property reads fail.
    ''' </summary>
    Sub CheckLicenseKeyLimit()
        Dim EmployeeCount As Integer = 0
        Dim DeviceCount As Integer = 0
        Dim ObjErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, ObjErr)
        Dim Ms As eTimeTrackLiteLibrary.Data.Admin.MasterSettings = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings)
        If Ms.IsValidLicense = False And Ms.IsTrialLicense = False Then
            'Code for invalid licence key
            Dim ExpDate As Date = Ms.ExpiryDate
            ' Both dates are formatted as yyyy-MM-dd, so plain string comparison orders them
            ' correctly; an expiry day before today, more than 5 devices or more than 200
            ' employees each trigger the redirect.
            If ExpDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf Ms.IsValidLicense = False And Ms.IsTrialLicense = True Then
            If DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' For a valid license the stored LDevices/LEmployees limits are enforced, and only
            ' when DeviceCount is below 990.
            If DeviceCount < 990 AndAlso (DeviceCount > Ms.LDevices Or EmployeeCount > Ms.LEmployees) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If
    End Sub
    Protected Sub lnk_FileFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnk_FileFormat.Click
        Dim FilePath As String = ""
        ' The downloadable template sits in the application's base directory.
        FilePath = AppDomain.CurrentDomain.BaseDirectory & "\" & "EmployeeShiftSchedule.xls"

        Dim FileInfo As New System.IO.FileInfo(FilePath)
        If FileInfo.Exists Then
            Response.Clear()
            Response.AddHeader("Content-Disposition", "attachment; filename=" & FileInfo.Name)
            Response.AddHeader("Content-Length", FileInfo.Length.ToString())
            Response.ContentType = "application/octet-stream"
            Response.WriteFile(FileInfo.FullName)
            ' Response.End stops page processing so the page markup is not appended to the
            ' downloaded file.
            Response.End()
        Else
            ShowMessage("This file does not exist.")
        End If
    End Sub

    Protected Sub btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' The result table is rebuilt on every click; it lives only for this request and feeds
        ' GridView1 when errors occur.
        dtResult = New DataTable
        dtResult.Columns.Add("EmployeeCode", GetType(String))
        dtResult.Columns.Add("RowNumber", GetType(Integer))
        dtResult.Columns.Add("ShiftDate", GetType(String))
        dtResult.Columns.Add("ShiftCode", GetType(String))
        dtResult.Columns.Add("Status", GetType(String))
        trError.Visible = False

        If fleup_Employee.HasFile Then
            Dim ObjErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim rowCnt As Integer
            Dim strPath As String = ""
            Dim dir As String
            Dim filename As String
            dir = Server.MapPath("App_Docs")
            If System.IO.Directory.Exists(dir) = False Then
                System.IO.Directory.CreateDirectory(dir)
            End If

            filename = ""
            Dim tempArray() As String
            ' Splitting on backslashes keeps only the last segment in case the browser posted a
            ' full client path.
            tempArray = fleup_Employee.PostedFile.FileName.Split("\"c)
            ' Quotes, semicolons and double quotes become underscores and the extension is forced
            ' to .xls; for example "Sched'A.xlsx" becomes "Sched_A.xls".
            filename = Path.GetFileNameWithoutExtension(Path.GetFileName(tempArray(tempArray.Length - 1))).Replace("'", "_").Replace(";", "_").Replace("""", "_") & ".xls"
            strPath = Path.Combine(dir, filename)
            Dim FileInfo As New IO.FileInfo(strPath)
            ' An earlier upload with the same name is deleted so SaveAs writes a fresh copy.
            If FileInfo.Exists = True Then
                FileInfo.Delete()
            End If
            fleup_Employee.PostedFile.SaveAs(strPath)
            Dim DecimalCharacter As String = ""
            DecimalCharacter = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
            Dim lcnt = File.ReadAllLines(strPath)
            rowCnt = lcnt.Length - 1
            Try

                Dim Architecture As String = System.Environment.GetEnvironmentVariable("PROCESSOR_ARCHITECTURE") & ""
                Dim Provider As String
                ' The environment variable is tested for "64" after its first character: "AMD64"
                ' gives index 3 and uses ACE, while "x86" gives -1 and uses Jet.
                If Architecture.IndexOf("64") > 0 Then
                    Provider = "Microsoft.ACE.OLEDB.12.0"
                Else
                    Provider = "Microsoft.Jet.OLEDB.4.0"
                End If
                ' HDR=No makes the sheet's header row come back as data row 0, and IMEX=1 with
                ' ImportMixedTypes=text reads mixed columns as text so codes and shift names keep
                ' their string form.
                Dim strconn As String = "provider=" & Provider & ";Data Source='" + strPath + "';Extended Properties='Excel 8.0;HDR=No;IMEX=1;TypeGuessRows=0;ImportMixedTypes=text;MaxScanRows=0';"
                Dim connection As System.Data.OleDb.OleDbConnection
                connection = New System.Data.OleDb.OleDbConnection(strconn)
                ' Only the worksheet named EmployeeShift is read; any other sheet name fails here
                ' and is reported by the outer Catch.
                Dim da As New System.Data.OleDb.OleDbDataAdapter("select * from [EmployeeShift$]", connection)
                Dim dt As New System.Data.DataTable()
                da.Fill(dt)
                connection.Close()
                'Begin checking column header
                Dim HeaderString(dt.Columns.Count - 1) As String
                Dim i As Integer = 0
                For Each column As DataColumn In dt.Columns
                    Dim ColString As String = ""
                    ' Header cells like "Day5" become "5", so the row must read EmployeeCode,
                    ' EmployeeName, then Day1 to Day31 to pass CheckHeader.
                    ColString = dt.Rows(0)(column.ColumnName).ToString.Replace("Day", "")
                    HeaderString(i) = ColString
                    i = i + 1
                Next
                Dim Message As String = ""
                CheckHeader(HeaderString, Message)
                If Message <> "" Then
                    ltlMessage.Text = Message
                    Return
                End If

                Dim RowIndex As Integer = 1
                Dim TotalRowCount As Integer = 0
                Dim RowCount As Integer = 0
                Dim ErrorRows As String = ""
                Dim TotalEmpCount As Integer = 0
                Dim RowNumber As Integer = 0
                ' Row 0 holds the headers, so data starts at index 1.
                For RowIndex = 1 To dt.Rows.Count - 1
                    Dim _Row As System.Data.DataRow
                    Dim IsValid As Boolean = False
                    _Row = dt.Rows(RowIndex)
                    ' CheckHeader has already required exactly 33 columns, so indexes 0 to 32
                    ' exist; a row blank in all of them is skipped without an error entry.
                    If _Row.IsNull(0) And _Row.IsNull(1) And _Row.IsNull(2) And _Row.IsNull(3) And _Row.IsNull(4) And _Row.IsNull(5) And _Row.IsNull(6) _
                        And _Row.IsNull(7) And _Row.IsNull(8) And _Row.IsNull(9) And _Row.IsNull(10) And _Row.IsNull(11) And _Row.IsNull(12) And _Row.IsNull(13) And _Row.IsNull(14) And _
                        _Row.IsNull(15) And _Row.IsNull(16) And _Row.IsNull(17) And _Row.IsNull(18) And _Row.IsNull(19) And _Row.IsNull(20) And _Row.IsNull(21) And _Row.IsNull(22) And _
                        _Row.IsNull(23) And _Row.IsNull(24) And _Row.IsNull(25) And _Row.IsNull(26) And _Row.IsNull(27) And _Row.IsNull(28) And _Row.IsNull(29) And _
                        _Row.IsNull(30) And _Row.IsNull(31) And _Row.IsNull(32) Then
                    Else
                        IsValid = True
                        Dim Iemp As New eTimeTrackLiteLibrary.Data.Master.Employee
                        Dim EmpID As Integer = 0
                        Dim LookupError As String = Nothing
                        Try
                            Iemp.EmployeeCode = Convert.ChangeType(dt.Rows(RowIndex).Item(0), TypeCode.String)
                            eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeIdbyEmployeeCode(Iemp, ObjErr)
                        Catch ex As Exception
                            LookupError = ex.Message
                        End Try
                        If LookupError IsNot Nothing Then
                            ErrorRows += "Row Number: " & RowIndex.ToString & vbCrLf
                            ' RowNumber counts every data row, blank ones included, starting at 0,
                            ' so RowNumber + 1 is the 1-based data row: sheet row index 1 is
                            ' reported as 1.
                            dtResult.Rows.Add(Iemp.EmployeeCode, RowNumber + 1, "", "", LookupError)
                        ElseIf Iemp.EmployeeCode <> "" Then
                            EmpID = Iemp.EmployeeId
                            If EmpID <> 0 Then
                                Iemp.EmployeeId = EmpID
                                Try
                                    ' i2 walks the columns in step with the header names, so the
                                    ' first two columns are skipped by name while i2 still
                                    ' advances past them.
                                    Dim aryStr As String() = HeaderString
                                    Dim str As String
                                    Dim i2 As Integer = 0
                                    Dim AryList As New ArrayList
                                    For Each str In aryStr
                                        Dim tmpStr As String = ""
                                        tmpStr = str.ToString

                                        If tmpStr <> "EmployeeCode" And tmpStr <> "EmployeeName" Then
                                            Try
                                                Dim shiftId As Integer = 0
                                                Try
                                                    ' Builds the date from the labels and the day
                                                    ' header; a day the month lacks, such as 31 in a
                                                    ' 30-day month, makes CDate throw and the empty
                                                    ' Catch below skips that day silently.
                                                    Dim shiftdate As Date = CDate(Me.lblYear.Text & "-" & Me.lblMonth.Text & "-" & tmpStr)
                                                    ' An empty cell means no shift is set for that day
                                                    ' and nothing is recorded.
                                                    If String.IsNullOrEmpty(dt.Rows(RowIndex).Item(i2).ToString) = False Then
                                                        eTimeTrackLiteLibrary.Manage.ShiftManagement.GetShiftIdByShiftSName(dt.Rows(RowIndex).Item(i2).ToString, shiftId, ObjErr)
                                                        If shiftId <> 0 Then

                                                            Dim ShiftdateTemp As Date = New Date(CInt(Me.lblYear.Text), CInt(Me.lblMonth.Text), CInt(tmpStr), 0, 0, 0, 0)
                                                            ' Each entry is the shift id and the date joined by
                                                            ' an apostrophe, e.g. shift 7 on day 5 gives "7'"
                                                            ' plus the yyyy-MM-dd date ending in 05.
                                                            AryList.Add(shiftId & "'" & ShiftdateTemp.ToString("yyyy-MM-dd"))
                                                        Else
                                                            ErrorRows += "Row Number: " & RowNumber.ToString & vbCrLf
                                                            dtResult.Rows.Add(Iemp.EmployeeCode, RowNumber + 1, shiftdate.ToString("yyyy-MM-dd"), dt.Rows(RowIndex).Item(i2).ToString, "Shiftcode not found")
                                                        End If
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                            Catch ex As Exception

                                            End Try
                                        End If
                                        i2 = i2 + 1
                                    Next
                                    ' Called once per employee with all collected day entries,
                                    ' even when the list is empty, and only then is the employee
                                    ' counted as imported.
                                    eTimeTrackLiteLibrary.Manage.EmployeeShiftManagement.UpdateEmployeeShiftScheduleShifts(Iemp.EmployeeId, AryList)
                                    TotalEmpCount = TotalEmpCount + 1
                                Catch ex As Exception
                                    ErrorRows += "Row Number: " & RowIndex.ToString & vbCrLf
                                    dtResult.Rows.Add(Iemp.EmployeeCode, RowNumber + 1, "", "", ex.Message)
                                End Try
                            Else
                                ErrorRows += "Row Number: " & RowIndex.ToString & vbCrLf
                                dtResult.Rows.Add(Iemp.EmployeeCode, RowNumber + 1, "", "", "EmployeeCode not found in database")
                            End If
                        Else
                            ErrorRows += "Row Number: " & RowIndex.ToString & vbCrLf
                            ' A blank EmployeeCode is recorded with 0 in the code column.
                            dtResult.Rows.Add(0, RowNumber + 1, "", "", "EmployeeCode not found")
                        End If
                    End If
                    RowNumber = RowNumber + 1
                Next
                ' ErrorRows only serves as a flag for whether any error happened; the detail the
                ' user sees comes from dtResult.
                If ErrorRows = "" Then
                    ltlMessage.Text = "Total " & TotalEmpCount.ToString & " Employee shift schedule imported."
                Else
                    trError.Visible = True
                    Me.GridView1.DataSource = dtResult
                    Me.GridView1.DataBind()
                    ltlMessage.Text = "Total " & TotalEmpCount.ToString & " Employee shift schedule imported." & "Some error occured while importing." & "You can see the error by clicking Display Error link."
                End If
            Catch ex As Exception
                ' Any failure in opening, reading or validating the workbook ends the whole import
                ' with its exception text shown.
                ltlMessage.Text = "Please check file format." & "<br /><br />"
                ltlMessage.Text = ltlMessage.Text & ex.Message & "<br /><br />"
            End Try
        Else
            ltlMessage.Text = "Please select a file."
        End If
    End Sub
    Sub ShowMessage(ByVal Msg As String)
        Dim script As String = "<script language=JavaScript> alert('" & Msg & "'); </script>"
        ' The script is registered under the key "regJSval", so only one such alert is emitted per
        ' page.
        Me.Page.RegisterStartupScript("regJSval", script)
    End Sub

    ''' <summary>
    ''' Joins the header names with commas and compares them exactly and case-sensitively with the
    ''' expected list; Message is set only on mismatch and otherwise keeps what the caller passed.
    ''' </summary>
    Public Sub CheckHeader(ByVal Str() As String, ByRef Message As String)
        Dim Strdefault As String = "EmployeeCode,EmployeeName,1,2,3,4,5,6,7,8,9,10,11,12,13,14,15,16,17,18,19,20,21,22,23,24,25,26,27,28,29,30,31"
        Dim i As Integer
        Dim StrFile As String = ""
        Dim Strfinal As String
        For i = 0 To Str.Length - 1
            StrFile = StrFile & Str(i).ToString & ","
        Next
        ' Strips the trailing comma; an empty array leaves no comma, so Remove throws and the
        ' caller's outer Catch reports it as a file-format error.
        Strfinal = StrFile.Remove(StrFile.LastIndexOf(","))
        If Strdefault.Equals(Strfinal) Then
        Else
            Message = "File Header does not match.Please check the File Format."
        End If
    End Sub
End Class
