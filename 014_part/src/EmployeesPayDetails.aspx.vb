Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage.SalaryStructureManagement
Imports System.Data
Imports eTimeTrackLiteLibrary.Utilities
Imports System.IO


Partial Class PayRoll_EmployeesPayDetails
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' On each load, the request must come from a page with a referrer, except for paths containing
    ''' "Default". For example, a referrer ending in /PayRoll/Menu.aspx gives "Menu.aspx". A missing
    ''' referrer leaves the name empty and sends the user to the logout page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not (Request.FilePath.Contains("Default")) Then
            Dim PreviousPageName As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                PreviousPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PreviousPageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token and the AuthToken cookie must both exist and be equal. A missing value
        ' on either side or a mismatch logs the user out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Without a logged-in user, the script redirects the parent window rather than this page,
        ' so a page shown inside a frame replaces the whole frameset. Otherwise the permission
        ' check runs on every request, and the grid is loaded only on the first request so
        ' postbacks keep the grid's state.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()
            If IsPostBack = False Then
                PopulateDatagrid()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Users whose permission list lacks the exact entry "PayrollManagement" are redirected to the
    ''' permissions page. This check relies on Page_Load having already confirmed that LoginUser is
    ''' in session.
    ''' </summary>
    Sub CheckPermission()
        If (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("PayrollManagement")) = False Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Loads every salary structure with a positive EmployeeId, limited to the companies in the
    ''' user's CompanyIdList. It binds the result to the grid, or shows the error message and leaves
    ''' the grid unbound.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim dvSalaryStructure As New DataView
        Dim objErr As New ErrorObj
        Dim Filterexpression As String
        Filterexpression = " EmployeeId>0 "
        GetSalaryStructureListwithFilterExpression(dvSalaryStructure, Filterexpression, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, objErr)
        ' The key column is renamed on the view's underlying table before binding, so anything
        ' bound to the grid sees the mixed-case name SalaryStructureId.
        dvSalaryStructure.Table.Columns("SALARYSTRUCTUREID").ColumnName = "SalaryStructureId"

        If objErr.Message <> "" Then
            ShowMessage(objErr.Message)
            Exit Sub
        End If

        dg_EmployeeSalary.DataSource = dvSalaryStructure
        dg_EmployeeSalary.DataBind()
    End Sub
    ''' <summary>
    ''' The message is JavaScript-encoded so quotes or line breaks in it cannot end the alert string
    ''' early. Because the key "regJSval" is fixed, only one message is registered per request.
    ''' </summary>
    Sub ShowMessage(ByVal Msg As String)
        Dim regScript As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        Me.Page.RegisterStartupScript("regJSval", regScript)
    End Sub
    ''' <summary>
    ''' Grid delete handler. It takes the id from the hidden field, not from the grid record, then
    ''' checks that the id is visible within the user's companies before deleting. For example, id
    ''' 42 gives the filter " EmployeeId&gt;0 AND SalaryStructureId=42". If that returns no rows,
    ''' "Salary Structure not found." is reported and nothing is deleted.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim ObjErr As New ErrorObj
        Dim intSalaryStructureID As Integer
        ' The hidden field's string is converted implicitly to Integer, so a non-numeric value
        ' throws here before any query runs.
        intSalaryStructureID = Hdn_SalaryStructureId.Value
        Dim dvOwnSalaryStructure As New DataView
        GetSalaryStructureListwithFilterExpression(dvOwnSalaryStructure, " EmployeeId>0 AND SalaryStructureId=" & intSalaryStructureID.ToString, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, ObjErr)
        If ObjErr.Message = "" AndAlso dvOwnSalaryStructure.Count = 0 Then
            ObjErr.Message = "Salary Structure not found."
        End If
        If ObjErr.Message = "" Then
            DeleteSalaryStructure(intSalaryStructureID, ObjErr)
        End If
        If ObjErr.Message <> "" Then
            ' The outcome, success or failure, is written to the record's Error field so the grid
            ' can show it to the user.
            e.Record("Error") = ObjErr.Message
        Else
            e.Record("Error") = "Salary Structure Deleted Successfully. "
        End If
    End Sub
    ''' <summary>
    ''' Grid callback that reloads the rows, for example after a delete, using the same company
    ''' filter as the first load.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
    Protected Sub btn_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Export.Click
        ExportEmployeeSalaryStructure()
    End Sub

    ''' <summary>
    ''' Writes every visible salary structure as a CSV download. Its header line has the same
    ''' fourteen names, in the same order, that CheckHeader demands, so an exported file can be
    ''' imported again unchanged. Dates are formatted with the current culture's short date pattern,
    ''' which is also how the import parses them.
    ''' </summary>
    Public Sub ExportEmployeeSalaryStructure()
        Dim strReturn As String
        Dim StrWhere As String
        Dim z As Integer
        Dim ds As New DataSet
        Dim objErrorObj As New ErrorObj

        strReturn = ""
        Dim Strcomma As String = ","
        Dim dvSalaryStrucureData As New DataView
        Dim pattern As String
        pattern = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern

        strReturn = "EmployeeCode" + Strcomma + "EffectiveDate" + Strcomma + "Basic" + Strcomma + "HRA" + Strcomma _
                   + "DA" + Strcomma + "Conveyance" + Strcomma + "TDS" + Strcomma + "PF" + Strcomma + "PFEmployerContribution" + Strcomma _
                   + "ESIC" + Strcomma + "ESICEmployerContribution" + Strcomma + "PT" + Strcomma + "OTPerHour" + Strcomma + "LOP" + vbCrLf

        StrWhere = " EmployeeId>0 "
        GetSalaryStructureListForExport(dvSalaryStrucureData, StrWhere, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, objErrorObj)
        ' z starts at its default of 0. Each row is formatted from a table copy of the view, with
        ' the row addressed by its index.
        Do While z < dvSalaryStrucureData.Table.Rows.Count
            strReturn += ExportImport.FormatEmployeeSalaryStructureRecord(dvSalaryStrucureData.ToTable, z, pattern) + vbCrLf
            z += 1
        Loop
        Response.AddHeader("Content-Disposition", "attachment; filename=SalaryStructure.csv")
        Response.ContentType = "application/vnd.ms-excel"
        Response.Write(strReturn)
        Response.Flush()
        ' Ending the response stops the page's own HTML from being added after the CSV text.
        Response.End()
    End Sub

    Protected Sub btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ImportEmployeeSalaryStructure()
    End Sub

    ''' <summary>
    ''' Saves the uploaded CSV to the App_Docs folder, reads all its lines, checks the first line
    ''' against the required header, then parses and imports each remaining line. Row errors are
    ''' collected into one text shown through the Display Error link, and successes are counted.
    ''' </summary>
    Public Sub ImportEmployeeSalaryStructure()
        Dim NoOfRows As Integer
        Dim strDocFolder As String
        Dim strFileName As String
        Dim strFile As String
        Dim i As Integer
        Dim EmployeeSalaryStructureaString As String
        Dim line() As String
        Dim objFile As IO.FileInfo
        Dim ds As New DataSet
        Dim ObjError As ErrorObj
        Dim objSalaryStructure As New SalaryStructure
        Dim intCounter As Integer = 0
        Dim SplitString() As String
        Dim EmployeeSalaryStructure As String = ""

        Dim SuccessRecord As Integer = 0

        strFile = ""

        strDocFolder = Server.MapPath("App_Docs")
        If Directory.Exists(strDocFolder) = False Then
            Directory.CreateDirectory(strDocFolder)
        End If

        strFileName = ""
        Dim MySrcFile As String = fleup_EmployeeSalaryStructure.PostedFile.FileName
        strFileName = Path.GetFileName(MySrcFile)
        strFile = strDocFolder + "\" + strFileName
        ' Path.GetFileName drops any client-side directories. The comparison also rejects a name
        ' whose full path does not resolve directly inside App_Docs, so the upload can only land
        ' in that folder.
        If strFileName = "" OrElse Not String.Equals(Path.GetDirectoryName(Path.GetFullPath(strFile)), Path.GetFullPath(strDocFolder).TrimEnd("\"c), StringComparison.OrdinalIgnoreCase) Then
            lbl_Error.Text = "Invalid file name."
            Exit Sub
        End If
        objFile = New System.IO.FileInfo(strFile)
        ' An earlier file with the same name is removed so SaveAs writes a fresh copy.
        If objFile.Exists Then
            objFile.Delete()
        End If
        fleup_EmployeeSalaryStructure.PostedFile.SaveAs(strFile)

        Dim DateFormat As String = ""
        DateFormat = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        line = System.IO.File.ReadAllLines(strFile)
        NoOfRows = line.Length - 1
        For Each EmployeeSalaryStructureaString In line
            objSalaryStructure = New SalaryStructure
            SplitString = EmployeeSalaryStructureaString.Split(",")
            ObjError = New ErrorObj
            ' Check for File format Header.
            If intCounter = 0 Then
                ' A header mismatch stops the whole import before any row is processed.
                CheckHeader(SplitString, ObjError)
                If ObjError.Message <> "" Then
                    lbl_Error.Text = ObjError.Message
                    Exit Sub
                End If
            Else
                ' Blank lines and lines with an empty first field are skipped without error, but
                ' intCounter still advances so later row numbers keep matching file lines.
                If Trim(EmployeeSalaryStructureaString) <> "" AndAlso SplitString(0) <> "" Then
                    GetEmployeeSalaryStructurevalueFromCSVFile(SplitString, objSalaryStructure, ObjError)
                    If ObjError.Message = "" Then
                        ' The import call returns an error text; an empty string counts as
                        ' success.
                        ObjError.Message = ImportEmployeeSalarySturuture(objSalaryStructure)
                    End If
                    If ObjError.Message <> "" Then
                        ' intCounter is zero-based and includes the header, so intCounter + 1 is
                        ' the file's line number. For example, the third line has intCounter 2 and
                        ' is reported as Rownumber 3.
                        EmployeeSalaryStructure = EmployeeSalaryStructure & "Error occured at Rownumber " & ((intCounter.ToString) + 1) & "  " & ObjError.Message.ToString & vbCrLf
                    Else
                        SuccessRecord = SuccessRecord + 1
                    End If
                End If
            End If
            intCounter = intCounter + 1
        Next

        If EmployeeSalaryStructure = "" Then
            lbl_Error.Text = "Total " + SuccessRecord.ToString + " Employee Imported Successfully."
        Else
            lbl_Error.Text = "Total " + SuccessRecord.ToString + " Employee Imported Successfully." & "Some error occured while importing.You can see the error by clicking Display Error link."
            lbl_DisplayError.Text = EmployeeSalaryStructure
            lnk_DisplayError.Enabled = True
        End If

        ' Cleanup deletes the saved file and then the folder. Directory.Delete fails if other
        ' files remain there, and any failure here is ignored so the result message still stands.
        Try
            If (Directory.Exists(strDocFolder)) Then
                File.Delete(strFile)
                Directory.Delete(strDocFolder)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the header by joining the split fields with commas and dropping the final comma,
    ''' then compares it exactly and case-sensitively with the required list. Extra spaces, a
    ''' different order or an extra column all fail. Split always returns at least one element, so
    ''' the final comma always exists.
    ''' </summary>
    Public Sub CheckHeader(ByVal Str() As String, ByRef ObjError As ErrorObj)
        Dim RequiredHeader, GetHeader As String
        RequiredHeader = "EmployeeCode,EffectiveDate,Basic,HRA,DA,Conveyance,TDS,PF,PFEmployerContribution,ESIC,ESICEmployerContribution,PT,OTPerHour,LOP"

        Dim i As Integer = 0

        GetHeader = ""
        Do While i < Str.Length
            GetHeader = GetHeader & Str(i).ToString & ","
            i = i + 1
        Loop
        GetHeader = GetHeader.Remove(GetHeader.LastIndexOf(","))

        If RequiredHeader <> GetHeader Then
            ObjError.Message = "File Header does not match.Please check the File Format."
        End If
    End Sub

    ''' <summary>
    ''' Fills a SalaryStructure from one split CSV line, field by field. Each assignment converts
    ''' the string implicitly. A missing index or an unconvertible value falls back to 1900-01-01 or
    ''' 0, and an error is recorded only when the field was present and non-blank. Later errors
    ''' overwrite earlier ones, so only the last bad column is reported for a row.
    ''' </summary>
    Public Sub GetEmployeeSalaryStructurevalueFromCSVFile(ByVal Str() As String, ByRef objSalaryStructure As SalaryStructure, ByRef ObjError As ErrorObj)
        objSalaryStructure.Employee = Str.GetValue(0)
        Try
            ' The date is parsed with the current culture and normalised to day 01 of its month,
            ' so any day within a month stores the same month start.
            objSalaryStructure.EffectiveDate = CDate(AdjustValue(CDate(Str.GetValue(1)), "1900-01-01", "Date")).ToString("yyyy-MM-01")
        Catch ex As Exception
            objSalaryStructure.EffectiveDate = "1900-01-01"
            ReportBadValue(Str, 1, "EffectiveDate", ObjError)
        End Try
        Try
            objSalaryStructure.Basic = Str.GetValue(2)
        Catch ex As Exception
            objSalaryStructure.Basic = 0
            ReportBadValue(Str, 2, "Basic", ObjError)
        End Try
        Try
            objSalaryStructure.HRA = Str.GetValue(3)
        Catch ex As Exception
            objSalaryStructure.HRA = 0
            ReportBadValue(Str, 3, "HRA", ObjError)
        End Try
        Try
            objSalaryStructure.DA = Str.GetValue(4)
        Catch ex As Exception
            objSalaryStructure.DA = 0
            ReportBadValue(Str, 4, "DA", ObjError)
        End Try
        Try
            objSalaryStructure.Conveyance = Str.GetValue(5)
        Catch ex As Exception
            objSalaryStructure.Conveyance = 0
            ReportBadValue(Str, 5, "Conveyance", ObjError)
        End Try
        Try
            objSalaryStructure.TDS = Str.GetValue(6)
        Catch ex As Exception
            objSalaryStructure.TDS = 0
            ReportBadValue(Str, 6, "TDS", ObjError)
        End Try
        Try
            objSalaryStructure.PF = Str.GetValue(7)
        Catch ex As Exception
            objSalaryStructure.PF = 0
            ReportBadValue(Str, 7, "PF", ObjError)
        End Try
        Try
            objSalaryStructure.PFEmployerContribution = Str.GetValue(8)
        Catch ex As Exception
            objSalaryStructure.PFEmployerContribution = 0
            ReportBadValue(Str, 8, "PFEmployerContribution", ObjError)
        End Try
        Try
            objSalaryStructure.ESIC = Str.GetValue(9)
        Catch ex As Exception
            objSalaryStructure.ESIC = 0
            ReportBadValue(Str, 9, "ESIC", ObjError)
        End Try
        Try
            objSalaryStructure.ESICEmployerContribution = Str.GetValue(10)
        Catch ex As Exception
            objSalaryStructure.ESICEmployerContribution = 0
            ReportBadValue(Str, 10, "ESICEmployerContribution", ObjError)
        End Try
        Try
            objSalaryStructure.PT = Str.GetValue(11)
        Catch ex As Exception
            objSalaryStructure.PT = 0
            ReportBadValue(Str, 11, "PT", ObjError)
        End Try
        Try
            objSalaryStructure.OTPerHour = Str.GetValue(12)
        Catch ex As Exception
            objSalaryStructure.OTPerHour = 0
            ReportBadValue(Str, 12, "OTPerHour", ObjError)
        End Try
        Try
            objSalaryStructure.LOPPerHour = Str.GetValue(13)
        Catch ex As Exception
            objSalaryStructure.LOPPerHour = 0
            ReportBadValue(Str, 13, "LOP", ObjError)
        End Try

        ' Each Applicable flag follows its amount: any non-zero value turns the component on, and
        ' zero or a blanked field turns it off.
        If objSalaryStructure.TDS <> 0 Then
            objSalaryStructure.TDSApplicable = True
        Else
            objSalaryStructure.TDSApplicable = False
        End If

        ' PF and ESIC need both the employee and employer amounts to be non-zero. For example, PF
        ' 1800 with an employer contribution of 0 leaves PFApplicable False.
        If objSalaryStructure.PF <> 0 And objSalaryStructure.PFEmployerContribution <> 0 Then
            objSalaryStructure.PFApplicable = True
        Else
            objSalaryStructure.PFApplicable = False
        End If
        If objSalaryStructure.ESIC <> 0 And objSalaryStructure.ESICEmployerContribution <> 0 Then
            objSalaryStructure.ESICApplicable = True
        Else
            objSalaryStructure.ESICApplicable = False
        End If
        If objSalaryStructure.PT <> 0 Then
            objSalaryStructure.PTApplicable = True
        Else
            objSalaryStructure.PTApplicable = False
        End If
        If objSalaryStructure.OTPerHour <> 0 Then
            objSalaryStructure.OTApplicable = True
        Else
            objSalaryStructure.OTApplicable = False
        End If
        If objSalaryStructure.LOPPerHour <> 0 Then
            objSalaryStructure.LOPApplicable = True
        Else
            objSalaryStructure.LOPApplicable = False
        End If
    End Sub

    ''' <summary>
    ''' Treats a missing or blank field as a deliberate zero and flags only values that were present
    ''' and could not be converted.
    ''' </summary>
    Private Sub ReportBadValue(ByVal Str() As String, ByVal Index As Integer, ByVal ColumnName As String, ByRef ObjError As ErrorObj)
        If Index < Str.Length AndAlso Trim(Str(Index)) <> "" Then
            ObjError.Message = "Invalid " & ColumnName & " value."
        End If
    End Sub

    ''' <summary>
    ''' Only the "Date" type is handled. Any other DataType leaves the result empty, so DefaultValue
    ''' is returned. For dates, DBNull or a value that cannot be cast to Date gives the default;
    ''' otherwise the value's string form is returned for the caller to convert back.
    ''' </summary>
    Public Function AdjustValue(ByVal InValue As Object, ByVal DefaultValue As String, ByVal DataType As String) As String
        Dim ReturnValue As String = ""

        Select Case DataType


            Case "Date"
                Try

                    If IsDBNull(InValue) Then
                        ReturnValue = DefaultValue
                    Else
                        Dim dummydate As Date = CType(InValue, Date)
                        ReturnValue = InValue
                    End If
                Catch ex As Exception
                    ReturnValue = DefaultValue
                End Try

        End Select
        If Trim(ReturnValue) = "" Then
            ReturnValue = DefaultValue
        End If
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Streams the template SalaryStructure.csv from the application's base directory as a
    ''' download, with Content-Length set from the file size. If the file is absent, a plain message
    ''' is written into the page instead.
    ''' </summary>
    Protected Sub lnk_FileFormat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnk_FileFormat.Click
        Dim strFile As String = ""

        strFile = AppDomain.CurrentDomain.BaseDirectory + "\SalaryStructure.csv"

        Dim file As System.IO.FileInfo = New System.IO.FileInfo(strFile)
        If file.Exists Then
            Response.Clear()
            Response.AddHeader("Content-Disposition", "attachment; filename=" & file.Name)
            Response.AddHeader("Content-Length", file.Length.ToString)
            Response.ContentType = "application/octet-stream"
            Response.WriteFile(file.FullName)
            Response.End()
        Else
            Response.Write("This file does not exist.")
        End If
    End Sub
End Class
