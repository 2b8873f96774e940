' Imports employee records from an uploaded Excel sheet in one of two modes, chosen by the first
' query-string value. The import code treats 2 as the other-details mode and any other value as
' the main employee columns, while Page_Load and the template download test for 1 instead.
' Page_Load checks the referrer, auth token, login and permission, and on first load enforces
' licence limits. The OK button saves the upload and reads it into a DataTable through OLE DB, or
' through ClosedXML if that throws. It then checks the header row against a fixed column list,
' maps each row onto an Employee for EmployeeManagement and collects per-row errors into the
' labels; ImportEmployeesDetailsold does the same for comma-separated files line by line.
Imports Resources
Imports System.IO
Imports System.Globalization
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Utilities.Common
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports System.Data
Imports System.Data.OleDb
Imports System.Environment
Imports ClosedXML.Excel

Partial Class Utilities_ImportEmployeesOtherDetails
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Guards run in order: referrer, auth token, login, then permission. A failing guard redirects
    ''' away, and Response.Redirect with one argument ends the request; the no-session case instead
    ''' writes a script and exits.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Paths containing "Default" skip the referrer check; for any other path an empty
        ' referrer, such as a typed address, logs the user out.
        If Request.FilePath.Contains("Default") = False Then

            Dim previousPage As String = ""

            If Page.Request.UrlReferrer IsNot Nothing Then
                previousPage = Page.Request.UrlReferrer.Segments(Page.Request.UrlReferrer.Segments.Length - 1)
            End If

            If previousPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If

        End If

        ' The session token and the cookie must both exist and be equal; a missing one or a
        ' mismatch logs out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) = False Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' A script rather than a redirect, so the parent window containing this page moves to
            ' Default.aspx; handling then stops.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        Else
            ' The ImportEmployees permission is required for both import modes.
            If CType(Session("LoginUser"), User).PermissionNameList.Contains("ImportEmployees") = False Then
                Response.Redirect("~/UserPermissions.aspx")
                Exit Sub
            End If
        End If

        If Page.IsPostBack = False Then
            CheckLicenseKeyLimit()
            'For [Import Employee Details] page
            If Request.QueryString(0) = 1 Then
                ' Reached only when the first query-string value equals 1, which shows the
                ' company/department validation checkbox; Request.QueryString(0) throws when there
                ' is no query string at all.
                wnd_AddUpdate.Title = "Import Employee Details"
                chk_ValidateCompanyDepartment.Visible = True
            Else
                wnd_AddUpdate.Title = "Import Employee Other Details"
                chk_ValidateCompanyDepartment.Visible = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Counts employees and devices, then redirects to the violation page when the session's
    ''' MasterSettings licence state does not allow them. Unlicensed non-trial installs fail on a
    ''' past expiry date or on more than 5 devices or 200 employees, and trials fail on those counts
    ''' only. Licensed installs fail on exceeding LDevices or LEmployees.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim mEmployees As Integer = 0
        Dim mDevices As Integer = 0
        Dim mErrorObj As ErrorObj
        mErrorObj = New ErrorObj
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(mEmployees, mDevices, mErrorObj)
        ' MasterSettings must be in session; without it CType yields Nothing and the property
        ' access throws.
        If CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = False Then
            Dim mExpiryDate As Date = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate
            ' Both dates are formatted as yyyy-MM-dd, so string order follows calendar order, e.g.
            ' "2024-03-05" < "2024-11-01"; an expiry date of today does not count as past.
            If mExpiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or mDevices > 5 Or mEmployees > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = True Then
            If mDevices > 5 Or mEmployees > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' A device count of 990 or more skips the licensed-limit comparison entirely.
            If mDevices < 990 Then
                If mDevices > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices Or mEmployees > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees Then
                    Response.Redirect("~/LicenseKeyViolation.aspx")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Serves the blank template from the application root: Employeelist.xls when the first query
    ''' value is 1, otherwise Employeelistotherdetails.xls.
    ''' </summary>
    Protected Sub lnk_FileFormat_Click(sender As Object, e As EventArgs) Handles lnk_FileFormat.Click
        Dim DownloadFile As String = ""
        If Request.QueryString(0) = 1 Then
            DownloadFile = AppDomain.CurrentDomain.BaseDirectory + "\Employeelist.xls"
        Else
            DownloadFile = AppDomain.CurrentDomain.BaseDirectory + "\Employeelistotherdetails.xls"
        End If


        Dim file As New IO.FileInfo(DownloadFile)
        If (file.Exists) Then

            Response.Clear()
            ' The attachment header with an octet-stream type makes the browser save the file
            ' rather than show it; Response.End then stops the page so no markup is appended to
            ' the file.
            Response.AddHeader("Content-Disposition", "attachment; filename=" & file.Name)
            Response.AddHeader("Content-Length", file.Length.ToString())
            Response.ContentType = "application/octet-stream"
            Response.WriteFile(file.FullName)
            Response.End()

        Else
            ' When the template is missing, this plain text goes into the normal page output.
            Response.Write("This file does not exist.")
        End If
    End Sub

    Protected Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ImportEmployeesDetails()
    End Sub

    ''' <summary>
    ''' Saves the upload under a unique name, loads the sheet into dt1, checks the headers, then
    ''' imports row by row. Any exception inside the outer Try is shown through its final Catch.
    ''' </summary>
    Public Sub ImportEmployeesDetails()
        Dim str() As String
        Dim folderPath, fileName, fullPath As String
        Dim StrError As String = ""
        Dim ds As DataSet = New DataSet
        Dim objemployee As New Employee
        Dim count, Index As Integer
        Dim FileSavePath As String
        Index = 0
        Dim objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ImportedCount As Integer = 0
        fullPath = ""
        ' App_Docs resolves relative to this page's folder and is created on first use.
        folderPath = Server.MapPath("App_Docs")

        If Not Directory.Exists(folderPath) Then
            Directory.CreateDirectory(folderPath)
        End If


        fileName = ""

        fileName = fleup_Employee.PostedFile.FileName
        Dim FileNameArr() As String
        ' Keeps only the last backslash segment, so a client-supplied full path like
        ' C:\data\staff.xlsx becomes staff.xlsx.
        FileNameArr = fileName.Split("\")
        fileName = Path.GetFileName(FileNameArr(FileNameArr.Length - 1))
        ' The extension test ignores case, so Staff.XLSX passes while staff.csv or a name without
        ' an extension is rejected before anything is saved.
        If Not HasExtension(fileName, ".xls", ".xlsx") Then
            lbl_Error.Text = "Please check file format."
            Exit Sub
        End If
        ' A fresh GUID of 32 hex digits without dashes prefixes the name, so two uploads of
        ' staff.xlsx are saved as different files rather than replacing each other.
        fullPath = folderPath & "\" & Guid.NewGuid().ToString("N") & "_" & fileName
        Dim saveFileInfo As New FileInfo(fullPath)

        If saveFileInfo.Exists Then
            saveFileInfo.Delete()
        End If

        fleup_Employee.PostedFile.SaveAs(fullPath)
        FileSavePath = fullPath

        Dim CSVDateFormat As String = ""
        CSVDateFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        str = IO.File.ReadAllLines(FileSavePath)
        count = str.Length - 1

        '---calculates the length of str (numbers of rows)
        Dim oleda As OleDbDataAdapter
        Dim dt1 As DataTable

        Try
            ' Picks the OLE DB provider from the processor architecture: "AMD64" has "64" at index
            ' 3 and gets ACE, while "x86" has no "64" and gets Jet.
            Dim pvc As String = GetEnvironmentVariable("PROCESSOR_ARCHITECTURE") & ""
            Dim OleDB As String

            If pvc.IndexOf("64") > 0 Then
                OleDB = "Microsoft.ACE.OLEDB.12.0"

            Else
                OleDB = "Microsoft.Jet.OLEDB.4.0"
            End If

            Try
                Dim ConBuilder As New OleDbConnectionStringBuilder()
                ConBuilder.Provider = OleDB
                ConBuilder.DataSource = FileSavePath
                ' Excel 8.0 selects the Excel driver format, and IMEX=1 makes the driver read
                ' mixed-type columns as text.
                ConBuilder("Extended Properties") = "Excel 8.0;Imex=1;"
                Dim xlConn As New OleDbConnection(ConBuilder.ConnectionString)

                ' Mode 2 reads the sheet named Employeelistotherdetails and every other mode reads
                ' EmployeeList. The sheet must carry that exact name, or Fill throws and the
                ' ClosedXML fallback runs.
                If CDbl(Request.QueryString(0)) = 2 Then
                    oleda = New OleDbDataAdapter("select * from [Employeelistotherdetails$]", xlConn)
                Else
                    oleda = New OleDbDataAdapter("select * from [EmployeeList$]", xlConn)
                End If

                oleda.TableMappings.Add("Table", "Net-informations.com")

                dt1 = New DataTable

                oleda.Fill(dt1)
                xlConn.Close()
            Catch ex As Exception
                ' Fallback for any OLE DB failure, such as a missing provider, a wrong sheet name
                ' or an unreadable format. ClosedXML opens the first worksheet by position
                ' whatever its name, and a file it cannot open throws on to the outer Catch.
                Dim ExcelPath As String = FileSavePath
                Using workbook As XLWorkbook = New XLWorkbook(ExcelPath)
                    Dim ws1 As IXLWorksheet = workbook.Worksheet(1)
                    dt1 = New DataTable

                    Dim firstRow As Boolean = True
                    Dim headerFirstCol As Integer = 1

                    ' In this fallback the first row becomes the column names. Each later row is
                    ' read over the same sheet columns as the header, so values land under the
                    ' header cell of their own sheet column.
                    For Each row As IXLRow In ws1.Rows

                        ' Rows with no used cell are skipped both before and after the header row.
                        If row.FirstCellUsed() Is Nothing Then
                            Continue For
                        End If

                        If firstRow Then
                            ' Example: header cells B1:D1 give headerFirstCol 2 and three columns,
                            ' so each data row is read from columns 2 to 4 and a value in column A
                            ' is ignored.
                            headerFirstCol = row.FirstCellUsed().Address.ColumnNumber
                            For Each cell As IXLCell In row.Cells(row.FirstCellUsed().Address.ColumnNumber, row.LastCellUsed().Address.ColumnNumber)
                                ' Two identical header texts make Columns.Add throw, which the
                                ' outer Catch reports as a file format error.
                                dt1.Columns.Add(cell.Value.ToString())
                            Next
                            firstRow = False
                        Else
                            ' Adds an empty row, then fills it by position through CellIndex,
                            ' which follows the column order set from the header.
                            dt1.Rows.Add()
                            Dim CellIndex As Integer = 0
                            For Each cell As IXLCell In row.Cells(headerFirstCol, headerFirstCol + dt1.Columns.Count - 1)
                                dt1.Rows(dt1.Rows.Count - 1)(CellIndex) = cell.Value.ToString()
                                CellIndex = CellIndex + 1
                            Next
                        End If

                    Next
                End Using
            End Try

            ' Column names are kept in sheet order, because the header check compares order as
            ' well as names.
            Dim arrColumnNames() As String
            ReDim arrColumnNames(dt1.Columns.Count - 1)
            Dim j As Integer = 0
            'loop through the columns/fields and store the column values into an array
            For Each col As DataColumn In dt1.Columns
                arrColumnNames(j) = col.ColumnName
                j += 1
            Next

            objError = New ErrorObj

            If CDbl(Request.QueryString(0)) = 2 Then
                ' A header mismatch stops the import before any row is written.
                CheckHeaderOther(arrColumnNames, objError)
            Else
                CheckHeader(arrColumnNames, objError)
            End If

            If objError.Message <> "" Then
                lbl_Error.Text = objError.Message
                Exit Sub
            End If

            ' Sized to the column count, which after the header check is 14 in mode 2 or 24
            ' otherwise, exactly the slots filled below.
            Dim MyArr(dt1.Columns.Count - 1) As String


            ' A new Employee and ErrorObj for each row keep the previous row's values and message
            ' from carrying over.
            For Index = 0 To dt1.Rows.Count - 1
                objemployee = New eTimeTrackLiteLibrary.Data.Master.Employee
                objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                If CDbl(Request.QueryString(0)) = 2 Then
                    ' Columns are read by name, and the header check has already fixed those names
                    ' and their order.
                    MyArr(0) = dt1.Rows(Index).Item("EmployeeCode").ToString
                    MyArr(1) = dt1.Rows(Index).Item("FatherName").ToString
                    MyArr(2) = dt1.Rows(Index).Item("MotherName").ToString
                    MyArr(3) = dt1.Rows(Index).Item("ContactNo").ToString
                    MyArr(4) = dt1.Rows(Index).Item("eMail").ToString
                    MyArr(5) = dt1.Rows(Index).Item("DOB").ToString
                    MyArr(6) = dt1.Rows(Index).Item("BirthPlace").ToString
                    MyArr(7) = dt1.Rows(Index).Item("Nominee1").ToString
                    MyArr(8) = dt1.Rows(Index).Item("Nominee2").ToString
                    MyArr(9) = dt1.Rows(Index).Item("ResedenceAddress").ToString
                    MyArr(10) = dt1.Rows(Index).Item("PermanentAddress").ToString
                    MyArr(11) = dt1.Rows(Index).Item("BloodGroup").ToString
                    MyArr(12) = dt1.Rows(Index).Item("Remarks").ToString
                    MyArr(13) = dt1.Rows(Index).Item("LoginName").ToString
                Else
                    MyArr(0) = dt1.Rows(Index).Item("EmployeeCode").ToString
                    MyArr(1) = dt1.Rows(Index).Item("EmployeeName").ToString
                    MyArr(2) = dt1.Rows(Index).Item("DeviceCode").ToString
                    MyArr(3) = dt1.Rows(Index).Item("Company").ToString
                    MyArr(4) = dt1.Rows(Index).Item("Department").ToString
                    MyArr(5) = dt1.Rows(Index).Item("SubDepartment").ToString
                    MyArr(6) = dt1.Rows(Index).Item("Division").ToString
                    MyArr(7) = dt1.Rows(Index).Item("Location").ToString
                    MyArr(8) = dt1.Rows(Index).Item("Designation").ToString
                    MyArr(9) = dt1.Rows(Index).Item("Grade").ToString
                    MyArr(10) = dt1.Rows(Index).Item("Team").ToString
                    MyArr(11) = dt1.Rows(Index).Item("Category").ToString
                    MyArr(12) = dt1.Rows(Index).Item("EmploymentType").ToString
                    MyArr(13) = dt1.Rows(Index).Item("Gender").ToString
                    MyArr(14) = dt1.Rows(Index).Item("DOJ").ToString
                    MyArr(15) = dt1.Rows(Index).Item("DOC").ToString
                    MyArr(16) = dt1.Rows(Index).Item("CardNumber").ToString
                    MyArr(17) = dt1.Rows(Index).Item("ShiftRoaster").ToString
                    MyArr(18) = dt1.Rows(Index).Item("Status").ToString
                    MyArr(19) = dt1.Rows(Index).Item("DOR").ToString
                    MyArr(20) = dt1.Rows(Index).Item("ApplyDeviceExpiryRule").ToString
                    MyArr(21) = dt1.Rows(Index).Item("ExpiryStartDate").ToString
                    MyArr(22) = dt1.Rows(Index).Item("ExpiryEndDate").ToString
                    MyArr(23) = dt1.Rows(Index).Item("VerificationType").ToString
                End If

                ' Rows with an empty EmployeeCode are skipped silently and count neither as
                ' imported nor as errors.
                If MyArr(0) <> "" Then

                    If CDbl(Request.QueryString(0)) = 2 Then
                        GetEmployeevalueFromCSVFileOther(MyArr, objemployee, objError)

                        If objError.Message = "" Then
                            ' In mode 2 only ImportEmployeeOther runs; its returned string becomes
                            ' the row's error, and an empty string means success.
                            objError.Message = EmployeeManagement.ImportEmployeeOther(objemployee, CType(Session("LoginUser"), User).UserId)
                        End If
                    Else
                        GetEmployeevalueFromCSVFile(MyArr, objemployee, objError)

                        If objError.Message = "" Then
                            ' The checkbox value goes through as the third argument. Roster shifts
                            ' are assigned only after a successful import, and that step can
                            ' itself set an error on objError.
                            objError.Message = EmployeeManagement.ImportEmployee(objemployee, CType(Session("LoginUser"), User).UserId, chk_ValidateCompanyDepartment.Checked, False)

                            If objError.Message = "" Then
                                eTimeTrackLiteLibrary.Manage.ShiftRotationMasterManagement.AddEmployeeShiftFromRosters(objemployee, objError)
                            End If

                        End If

                    End If

                    ' Runs for every row that has a code, failed or not, appending that employee's
                    ' CompanyId to the logged-in user's comma-separated list.
                    CType(Session("LoginUser"), User).CompanyIdList = CType(Session("LoginUser"), User).CompanyIdList & "," & objemployee.CompanyId

                    If objError.Message <> "" Then
                        ' Row numbers count data rows from 1 with the header excluded, e.g. Index
                        ' 2 is reported as Rownumber 3. In the ClosedXML path blank rows are not
                        ' counted.
                        StrError = StrError & "Error occured at Rownumber " & (Index + 1).ToString & "  " & objError.Message.ToString & vbNewLine
                    Else
                        ImportedCount = ImportedCount + 1
                    End If

                End If
            Next

            ' lbl_DisplayError holds the error list, and btnDisplayError is shown only when at
            ' least one row failed.
            If StrError = "" Then
                lbl_Error.Text = "Total " & ImportedCount.ToString & " Employee Imported Successfully."
                lbl_DisplayError.Text = StrError
                btnDisplayError.Style.Add("display", "none")
            Else
                lbl_Error.Text = "Total " & ImportedCount.ToString & " Employee Imported Successfully." & "Some error occured while importing.You can see the error by clicking Display Error link."
                lbl_DisplayError.Text = StrError
                btnDisplayError.Style.Add("display", "inline")
            End If

        Catch ex As Exception
            ' ex.ToString puts the complete exception text, stack trace included, into the label.
            lbl_Error.Text = "Please check file format.Error:" & ex.ToString
        End Try

    End Sub

    ''' <summary>
    ''' The same import for comma-separated .csv uploads: the first line is the header, and each
    ''' later line is split and imported directly. Unlike the Excel path, it saves under the bare
    ''' file name and deletes an earlier upload of that name. It also passes False for the
    ''' validation flag and assigns no roster shifts.
    ''' </summary>
    Public Sub ImportEmployeesDetailsold()
        Dim str() As String
        Dim sItem As String
        Dim fname() As String
        Dim folderPath, fileName, fullPath As String
        Dim StrError As String = ""
        Dim ds As DataSet = New DataSet
        Dim objemployee As New Employee
        Dim count, Index As Integer
        Dim FileSavePath As String
        Index = 0
        Dim objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ImportedCount As Integer = 0

        fullPath = ""
        folderPath = Server.MapPath("App_Docs")

        If Not Directory.Exists(folderPath) Then
            Directory.CreateDirectory(folderPath)
        End If


        fileName = ""

        fileName = fleup_Employee.PostedFile.FileName
        Dim FileNameArr() As String
        FileNameArr = fileName.Split("\")
        fileName = Path.GetFileName(FileNameArr(FileNameArr.Length - 1))
        If Not HasExtension(fileName, ".csv") Then
            lbl_Error.Text = "Please check file format."
            Exit Sub
        End If
        fullPath = folderPath & "\" & fileName
        Dim saveFileInfo As New FileInfo(fullPath)

        If saveFileInfo.Exists Then
            saveFileInfo.Delete()
        End If

        fleup_Employee.PostedFile.SaveAs(fullPath)
        FileSavePath = fullPath
        Dim CSVDateFormat As String = ""
        CSVDateFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        str = IO.File.ReadAllLines(FileSavePath)
        count = str.Length - 1
        For Each sItem In str

            objemployee = New eTimeTrackLiteLibrary.Data.Master.Employee
            ' A plain comma split with no quote handling, so a value containing a comma shifts
            ' every later field.
            fname = sItem.Split(",")

            objError = New ErrorObj
            ' Index 0 is the header line; a mismatch ends the method before any line is imported.
            If Index = 0 Then
                If CDbl(Request.QueryString(0)) = 2 Then
                    CheckHeaderOther(fname, objError)
                Else
                    CheckHeader(fname, objError)
                End If
                If objError.Message <> "" Then
                    lbl_Error.Text = objError.Message
                    Exit Sub
                End If
            Else
                ' Blank lines and lines with an empty first field are skipped but still advance
                ' Index, so reported row numbers stay equal to file line numbers.
                If Trim(sItem) <> "" Then
                    If fname(0) <> "" Then
                        If CDbl(Request.QueryString(0)) = 2 Then
                            GetEmployeevalueFromCSVFileOther(fname, objemployee, objError)
                            If objError.Message = "" Then
                                objError.Message = EmployeeManagement.ImportEmployeeOther(objemployee, CType(Session("LoginUser"), User).UserId)
                            End If
                        Else
                            GetEmployeevalueFromCSVFile(fname, objemployee, objError)
                            If objError.Message = "" Then
                                objError.Message = EmployeeManagement.ImportEmployee(objemployee, CType(Session("LoginUser"), User).UserId, False, False)
                            End If
                        End If

                        CType(Session("LoginUser"), User).CompanyIdList = CType(Session("LoginUser"), User).CompanyIdList & "," & objemployee.CompanyId

                        If objError.Message <> "" Then
                            ' Index counts the header as 0, so Index+1 is the line number in the
                            ' file, e.g. the second data line is reported as Rownumber 3.
                            StrError = StrError & "Error occured at Rownumber " & ((CDbl(Index.ToString)) + 1) & "  " & objError.Message.ToString & vbNewLine
                        Else
                            ImportedCount = ImportedCount + 1
                        End If
                    End If
                End If
            End If
            Index = Index + 1
        Next
        If StrError = "" Then
            lbl_Error.Text = "Total " & ImportedCount.ToString & " Employee Imported Successfully."
        Else
            lbl_Error.Text = "Total " & ImportedCount.ToString & " Employee Imported Successfully." & "Some error occured while importing.You can see the error by clicking Display Error link."
            lbl_DisplayError.Text = StrError
        End If

    End Sub

    ''' <summary>
    ''' Joins the names with commas and compares the result, ignoring case, to the fixed 24-name
    ''' list, so names, count and order must all match. "employeecode,EMPLOYEENAME,…" in the right
    ''' order passes, while a missing, extra or padded column fails.
    ''' </summary>
    Public Sub CheckHeader(ByVal Str() As String, ByRef ObjError As ErrorObj)
        Dim EcodeStr As String = "EmployeeCode,EmployeeName,DeviceCode,Company,Department,SubDepartment,Division,Location,Designation,Grade,Team,Category,EmploymentType,Gender,DOJ,DOC,CardNumber,ShiftRoaster,Status,DOR,ApplyDeviceExpiryRule,ExpiryStartDate,ExpiryEndDate,VerificationType"
        Dim CSVStr As String
        Dim Val As String
        Dim CmpValue As Integer = 0
        CSVStr = ""
        Do While (CmpValue < Str.Length)
            Val = Str(CmpValue).ToString & ","
            CSVStr = CSVStr & Val
            CmpValue = CmpValue + 1
        Loop
        ' Drops the trailing comma; with an empty array LastIndexOf returns -1 and Remove throws
        ' ArgumentOutOfRangeException.
        CSVStr = CSVStr.Remove(CSVStr.LastIndexOf(","))
        If EcodeStr.ToLower <> CSVStr.ToLower Then
            ObjError.Message = "File Header does not match.Please check the File Format."
        End If
    End Sub


    ''' <summary>
    ''' Same comparison against the 14 other-details names; only the message is set, and the caller
    ''' decides to stop.
    ''' </summary>
    Public Sub CheckHeaderOther(ByVal Str() As String, ByRef ObjError As ErrorObj)
        Dim EcodeStr As String = "EmployeeCode,FatherName,MotherName,ContactNo,eMail,DOB,BirthPlace,Nominee1,Nominee2,ResedenceAddress,PermanentAddress,BloodGroup,Remarks,LoginName"
        Dim CSVStr As String
        Dim Val As String
        Dim CmpValue As Integer = 0
        CSVStr = ""
        Do While (CmpValue < Str.Length)
            Val = Str(CmpValue).ToString & ","
            CSVStr = CSVStr & Val
            CmpValue = CmpValue + 1
        Loop
        CSVStr = CSVStr.Remove(CSVStr.LastIndexOf(","))
        If EcodeStr.ToLower <> CSVStr.ToLower Then
            ObjError.Message = "File Header does not match.Please check the File Format."
        End If
    End Sub


    ''' <summary>
    ''' Maps the 24 main-detail fields by position onto objemployee, fills defaults and normalises
    ''' some values, reporting problems through ObjError.Message. Only the last failing check's
    ''' message survives, e.g. a non-numeric code followed by an empty department reports only the
    ''' department.
    ''' </summary>
    Public Sub GetEmployeevalueFromCSVFile(ByVal Str() As String, ByRef objemployee As Employee, ByRef ObjError As ErrorObj)
        ' Positions 0 to 12 are read without a guard, so an array shorter than 13 throws out of
        ' this method.
        objemployee.EmployeeCode = Trim(Str.GetValue(0))
        objemployee.EmployeeName = Trim(Str.GetValue(1))
        objemployee.DeviceCode = Trim(Str.GetValue(2))
        objemployee.CompanySName = Trim(Str.GetValue(3))
        objemployee.DepartmentSName = Trim(Str.GetValue(4))
        objemployee.SubDepartment = Trim(Str.GetValue(5))
        objemployee.Division = Trim(Str.GetValue(6))
        objemployee.Location = Trim(Str.GetValue(7))
        objemployee.Designation = Trim(Str.GetValue(8))
        objemployee.Grade = Trim(Str.GetValue(9))
        objemployee.Team = Trim(Str.GetValue(10))
        objemployee.CategorySName = Trim(Str.GetValue(11))
        objemployee.EmployementType = Trim(Str.GetValue(12))
        objemployee.HolidayGroup = -1
        Dim CSVDateFormat As String = ""
        CSVDateFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern

        Try
            ' The roster name is upper-cased; a missing index leaves it empty.
            objemployee.ShiftRosterMasterName = Trim(Str.GetValue(17).ToString.ToUpper)
        Catch ex As Exception
            objemployee.ShiftRosterMasterName = ""

        End Try

        Try
            objemployee.Gender = Trim(Str.GetValue(13))
        Catch ex As Exception
            objemployee.Gender = "Male"

        End Try

        objemployee.VerificationType = "0"
        Try
            ' Names match exactly, so unknown text gives 0; only a missing index reaches the empty
            ' Catch, which also leaves 0.
            objemployee.VerificationType = GetVeriFicationType(Trim(Str.GetValue(23)))
        Catch ex As Exception

        End Try


        Try
            ' Parses the join date in the current culture, formats it with the short date pattern
            ' and checks it in AdjustValue. Empty or unparseable input falls back to 1900-01-01.
            Dim strDate As String = Date.Parse(Trim(Str.GetValue(14))).ToString(CSVDateFormat)
            objemployee.DOJ = CDate(AdjustValue(strDate, "1900-01-01", "Date"))
        Catch ex As Exception
            objemployee.DOJ = CDate("1900-01-01")
        End Try

        Try
            Dim strDate As String = Date.Parse(Trim(Str.GetValue(15))).ToString(CSVDateFormat)
            objemployee.DOC = CDate(AdjustValue(strDate, "1900-01-01", "Date"))
        Catch ex As Exception
            objemployee.DOC = CDate("1900-01-01")
        End Try

        Try
            objemployee.EmployeeRFIDNumber = Trim(Str.GetValue(16))
        Catch ex As Exception
            objemployee.EmployeeRFIDNumber = ""
        End Try

        ' Round-trips the date through the short date pattern, which has no time part, so the
        ' stored value is midnight of that day.
        If objemployee.DOJ.ToString <> "" Then
            objemployee.DOJ = CDate(objemployee.DOJ.ToString(CSVDateFormat))
        End If

        If objemployee.DOC.ToString <> "" Then
            objemployee.DOC = CDate(objemployee.DOC.ToString(CSVDateFormat))
        End If

        If objemployee.CompanySName = "" Then
            objemployee.CompanySName = "Default"
        End If

        If objemployee.DepartmentSName = "" Then
            ' With the validation checkbox ticked, an empty department and category stay empty
            ' instead of becoming Default. An empty department then fails below, while an empty
            ' category is not rejected here.
            If chk_ValidateCompanyDepartment.Checked = False Then
                objemployee.DepartmentSName = "Default"
            End If
        End If
        If objemployee.CategorySName = "" Then
            If chk_ValidateCompanyDepartment.Checked = False Then
                objemployee.CategorySName = "Default"
            End If
        End If

        ' Only the exact values "" and "permanent" become Permanent; other casings such as
        ' PERMANENT pass through unchanged.
        If objemployee.EmployementType = "" Then
            objemployee.EmployementType = "Permanent"
        ElseIf objemployee.EmployementType = "permanent" Then
            objemployee.EmployementType = "Permanent"
        End If

        ' Only the exact lower-case male or female is capitalised, and an empty value becomes
        ' Male; other text such as MALE or M is kept as given.
        If objemployee.Gender = "male" Then
            objemployee.Gender = "Male"
        ElseIf objemployee.Gender = "female" Then
            objemployee.Gender = "Female"
        ElseIf objemployee.Gender = "" Then
            objemployee.Gender = "Male"
        End If

        objemployee.Status = "Working"

        ' Overrides the Working default with the sheet value even when that value is empty; only a
        ' missing index keeps Working.
        Try
            objemployee.Status = Trim(Str.GetValue(18).ToString)
        Catch ex As Exception
            objemployee.Status = "Working"
        End Try

        Try
            ' The untrimmed DOR value goes through AdjustValue, and empty or invalid input becomes
            ' 3000-01-01.
            objemployee.DOR = CDate(AdjustValue(Str.GetValue(19), "3000-01-01", "Date"))
        Catch ex As Exception
            objemployee.DOR = CDate("3000-01-01")
        End Try

        If objemployee.DOR.ToString <> "" Then
            objemployee.DOR = CDate(objemployee.DOR.ToString(CSVDateFormat))
        End If


        ' When the setting says both codes are the same, the sheet's device code is discarded;
        ' otherwise an empty device code still falls back to the employee code.
        If CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsEmpCodeAndEmpCodeInDeviceIsSame = True Then
            objemployee.DeviceCode = objemployee.EmployeeCode
        End If

        If objemployee.DeviceCode = "" Then
            objemployee.DeviceCode = objemployee.EmployeeCode
        End If

        If objemployee.EmployeeCode <> "" Then
            ' Numeric-only codes are enforced only when alphanumeric employee codes are switched
            ' off.
            If CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsAlphaNumericEmployeeCode = False Then
                If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateNumeric(objemployee.EmployeeCode) = False Then
                    ObjError.Message = "Employee Code Should be Numeric only."
                End If
            End If
        End If
        If objemployee.CompanySName = "" Then
            ObjError.Message = "Company name cannot be empty."
        End If
        If objemployee.DepartmentSName = "" Then
            ObjError.Message = "Department name cannot be empty."
        End If

        objemployee.DeviceExpiryRule = 0 '--By default apply Expiry start and end date to
        ' These are the values kept whenever the rule column is anything but 1, empty included.
        objemployee.DeviceExpirySartDate = "2000-01-01"
        objemployee.DeviceExpiryEndDate = "2025-01-01"
        Try
            Dim DeviceExpiryRule As String = Trim(Str.GetValue(20))
            ' Only the exact text 1 enables the rule. Both date columns must then convert with
            ' CDate and are stored as yyyy-MM-dd, and a start after the end is an error. Any
            ' conversion failure sets the message to the full exception text.
            If DeviceExpiryRule = "1" Then
                objemployee.DeviceExpiryRule = 1 '--Apply Expiry start and end date
                objemployee.DeviceExpirySartDate = CDate(Trim(Str.GetValue(21))).ToString("yyyy-MM-dd")
                objemployee.DeviceExpiryEndDate = CDate(Trim(Str.GetValue(22))).ToString("yyyy-MM-dd")
                If CDate(objemployee.DeviceExpirySartDate) > CDate(objemployee.DeviceExpiryEndDate) Then
                    ObjError.Message = "Expiry start date cannot be greater than end date"
                End If
            End If
        Catch ex As Exception
            ObjError.Message = ex.ToString
        End Try

    End Sub

    ''' <summary>
    ''' Maps a verification-mode name to its code as text by exact, case-sensitive match. No name
    ''' yields 21 to 24, and an empty or unknown name returns 0, the same as "Finger or Face or Card
    ''' or Password".
    ''' </summary>
    Public Function GetVeriFicationType(ByVal VerificationName As String) As String

        Select Case VerificationName
            Case "Finger or Face or Card or Password"
                Return "0"
            Case "Finger"
                Return "1"
            Case "User ID"
                Return "2"
            Case "Password"
                Return "3"
            Case "Card"
                Return "4"
            Case "Finger or Password"
                Return "5"
            Case "Finger or Card"
                Return "6"
            Case "Card or Password"
                Return "7"
            Case "User ID and Finger"
                Return "8"
            Case "Finger and Password"
                Return "9"
            Case "Card and Finger"
                Return "10"
            Case "Card and Password"
                Return "11"
            Case "Finger and Card and Password"
                Return "12"
            Case "User ID and Finger and Password"
                Return "13"
            Case "User ID and Finger or Card and Finger"
                Return "14"
            Case "Face"
                Return "15"
            Case "Face and Finger"
                Return "16"
            Case "Face and Password"
                Return "17"
            Case "Face and Card"
                Return "18"
            Case "Face and Finger and Card"
                Return "19"
            Case "Face and Finger and Password"
                Return "20"
            Case "Palm"
                Return "25"
            Case "Palm and Card"
                Return "26"
            Case "Palm and Face"
                Return "27"
            Case "Palm and Finger"
                Return "28"
            Case "Palm and Finger and Face"
                Return "29"
            Case "Other"
                Return "200"
            Case "Apply Group Mode"
                Return "-1"
            Case Else
                Return "0"
        End Select

    End Function

    ''' <summary>
    ''' Copies the 14 other-detail fields by position without trimming, so spaces around values are
    ''' kept. DOB falls back to 1900-01-01 through AdjustValue, and the login password is always set
    ''' empty.
    ''' </summary>
    Public Sub GetEmployeevalueFromCSVFileOther(ByVal Str() As String, ByRef objemployee As Employee, ByRef ObjError As ErrorObj)
        objemployee.EmployeeCode = Str.GetValue(0)
        objemployee.FatherName = Str.GetValue(1)
        objemployee.MotherName = Str.GetValue(2)
        objemployee.ContactNo = Str.GetValue(3)
        objemployee.Email = Str.GetValue(4)


        Try
            objemployee.DOB = CDate(AdjustValue(Str.GetValue(5), "1900-01-01", "Date"))

        Catch ex As Exception
            objemployee.DOB = CDate("1900-01-01")
        End Try


        objemployee.PlaceOfBirth = Str.GetValue(6)
        objemployee.Nomenee1 = Str.GetValue(7)
        objemployee.Nomenee2 = Str.GetValue(8)
        objemployee.ResidentialAddress = Str.GetValue(9)
        objemployee.PermanentAddress = Str.GetValue(10)
        ' Positions 12 and 13 are read unguarded before the guarded BloodGroup read at position
        ' 11, so a short array throws here first.
        objemployee.Remarks = Str.GetValue(12)
        objemployee.LoginName = Str.GetValue(13)
        Try
            objemployee.LoginPassword = ""
        Catch ex As Exception
            objemployee.LoginPassword = ""
        End Try

        Try
            objemployee.BloodGroup = Str.GetValue(11)
        Catch ex As Exception
            objemployee.BloodGroup = ""
        End Try

    End Sub

    ''' <summary>
    ''' For the Date type, returns the input unchanged as text when it converts to Date, otherwise
    ''' DefaultValue. DBNull, text such as "abc" and blank results all give the default. Any other
    ''' DataType also returns DefaultValue, because retValue stays empty.
    ''' </summary>
    Public Function AdjustValue(ByVal InValue As Object, ByVal DefaultValue As String, ByVal DataType As String) As String
        Dim retValue As String = ""
        Select Case DataType
            Case "Date"
                Try
                    If IsDBNull(InValue) Then
                        retValue = DefaultValue
                    Else
                        Dim TestDate As Date
                        ' Assigning to a Date only tests whether the value converts; the returned
                        ' value is the original input as text, not a reformatted date.
                        TestDate = InValue
                        retValue = InValue
                    End If
                Catch ex As Exception
                    retValue = DefaultValue
                End Try
        End Select
        If Trim(retValue) = "" Then
            retValue = DefaultValue
        End If
        Return retValue
    End Function

    ''' <summary>
    ''' Compares the final extension, dot included, with each allowed value ignoring case:
    ''' staff.XLSX matches .xlsx, while staff.xlsx.bak gives .bak and fails. A name without a dot
    ''' gives an empty extension that matches none.
    ''' </summary>
    Private Shared Function HasExtension(ByVal name As String, ByVal ParamArray extensions() As String) As Boolean
        Dim ext As String = Path.GetExtension(name)
        For Each allowed As String In extensions
            If String.Equals(ext, allowed, StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
