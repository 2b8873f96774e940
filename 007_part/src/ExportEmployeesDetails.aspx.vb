' Sends the signed-in user's employee records to the browser as a CSV or Excel download. Page_Load
' admits the request only if it has a referrer, the "AuthToken" session value matches the cookie,
' and a "LoginUser" session exists. On first load it also checks license limits and the
' "ExportEmployees" permission. The OK button calls ExportEmployeeDetails, where the first
' query-string value chooses between two record sets (2 selects the other-details set). The radio
' button then decides whether library formatters build CSV text or renamed DataTable columns are
' written to a ClosedXML workbook.
Imports System.Data
Imports eTimeTrackLiteLibrary
Imports ClosedXML.Excel
Imports System.IO

Partial Class Utilities_ExportEmployeesDetails
    Inherits System.Web.UI.Page

#Region "Page Events"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Paths containing "Default" skip the referrer check; elsewhere a request with no referrer
        ' goes to log out.
        If Not Request.FilePath.Contains("Default") Then ' check not main page
            'Check Referrer
            Dim strReferer As String = ""
            If Not Request.UrlReferrer Is Nothing Then ' check referral is not null
                ' The last path segment of the referrer is kept, so a referrer ending in
                ' "/Utilities/Employees.aspx" gives "Employees.aspx".
                strReferer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1) 'get referral name
            End If
            If strReferer = "" Then 'if referral name not available
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' Both the session token and the cookie token must exist and be equal; if either is
        ' missing, or they differ, the user is logged out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then 'if normal user
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then 'if same user not login from another machine
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' The script changes the parent window's location, so a page shown in a frame sends
            ' the whole window to Default.aspx.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' License and permission checks run only on first load, so postbacks such as the
            ' export click skip them.
            If Not IsPostBack Then
                CheckLicenseKeyLimit()
                If Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("ExportEmployees") Then
                    Response.Redirect("~/UserPermissions.aspx")
                End If
            End If
        End If
    End Sub

    Protected Sub btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ExportEmployeeDetails()
    End Sub
#End Region

#Region "ExportEmployeeDetails"
    ''' <summary>
    ''' Gets employee and device counts from the library and compares them with limits from the
    ''' "MasterSettings" session object, which has three license states.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim iEmpCount As Integer = 0
        Dim iDevCount As Integer = 0
        Dim objLogError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(iEmpCount, iDevCount, objLogError)
        'Check Limit against license key
        If CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = False Then
            Dim dtExpiryDate As Date = CDate(CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate)
            ' Fixed-width year-month-day strings sort in calendar order, so comparing them as text
            ' compares the dates.
            If dtExpiryDate.ToString("yyyy-MM-dd") < (Now.ToString("yyyy-MM-dd")) Or iDevCount > 5 Or iEmpCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = True Then
            If iDevCount > 5 Or iEmpCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' A valid license compares counts with the licensed LDevices and LEmployees, but only
            ' when there are fewer than 990 devices. At 990 or more this branch never redirects.
            If iDevCount < 990 AndAlso (iDevCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices Or iEmpCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If
    End Sub

    Public Sub ExportEmployeeDetails()
        Dim objLogError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim dsEmpDetails As New DataSet
        Dim strCsv As String = ""
        ' The current culture's short date pattern is passed to the CSV row formatters.
        Dim dateFormat As String = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        'Get Employee Details
        If Request.QueryString(0) = 2 Then
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsForExportOther(dsEmpDetails, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, objLogError)
            strCsv = "EmployeeCode,FatherName,MotherName,ContactNo,eMail,DOB,BirthPlace,Nominee1,Nominee2,ResedenceAddress,PermanentAddress,BloodGroup,Remarks,LoginName" & ControlChars.CrLf
        Else
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsForExport(dsEmpDetails, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, objLogError)
            strCsv = "EmployeeCode,EmployeeName,DeviceCode,Company,Department,SubDepartment,Division,Location,Designation,Grade,Team,Category,EmploymentType,Gender,DOJ,DOC,CardNumber,ShiftRoaster,Status,DOR,ApplyDeviceExpiryRule,ExpiryStartDate,ExpiryEndDate,VerificationType" & ControlChars.CrLf
        End If

        Try
            If rdo_Csv.Checked = True Then
                'Export As CSV
                If dsEmpDetails.Tables.Count > 0 Then
                    For i As Integer = 0 To dsEmpDetails.Tables(0).Rows.Count - 1
                        If Request.QueryString(0) = 2 Then
                            ' Each row becomes one CSV line from the library formatter, which gets
                            ' the table, the row index and the date format.
                            strCsv = strCsv & eTimeTrackLiteLibrary.Utilities.ExportImport.FormatEmployeeRecordOther(dsEmpDetails.Tables(0), i, dateFormat) & ControlChars.CrLf
                        Else
                            strCsv = strCsv & eTimeTrackLiteLibrary.Utilities.ExportImport.FormatEmployeeRecord(dsEmpDetails.Tables(0), i, dateFormat) & ControlChars.CrLf
                        End If
                    Next
                End If
                If Request.QueryString(0) = 2 Then
                    Response.AddHeader("Content-Disposition", "attachment; filename=" + "Employeelistotherdetails.csv")
                Else
                    Response.AddHeader("Content-Disposition", "attachment; filename=" + "Employeelist.csv")
                End If
                ' The CSV is sent with the Excel MIME type under a .csv attachment name.
                Response.ContentType = "application/vnd.ms-excel"
                Response.Write(strCsv)
                Response.Flush()
                ' Response.End stops the page's processing after the data has been flushed to the
                ' client.
                Response.End()
                lbl_Error.Text = "Export success"
            Else
                'Export As XL
                Dim sFileName As String

                ' Despite its name, strDblQ is a comma. The header is rebuilt so that the Split
                ' below yields the list of display names.
                Dim strDblQ As String = ","
                sFileName = ""
                If Request.QueryString(0) = 2 Then
                    sFileName = "Employeelistotherdetails.xls"
                    strCsv = "EmployeeCode" & strDblQ & "FatherName" & strDblQ & "MotherName" & strDblQ & "ContactNo" & strDblQ & "eMail" & strDblQ & "DOB" & strDblQ & "BirthPlace" & strDblQ & "Nominee1" & strDblQ & "Nominee2" & strDblQ & "ResedenceAddress" & strDblQ & "PermanentAddress" & strDblQ & "BloodGroup" & strDblQ & "Remarks" & strDblQ & "LoginName"
                Else
                    sFileName = "Employeelist.xls"
                    strCsv = "EmployeeCode" & strDblQ & "EmployeeName" & strDblQ & "DeviceCode" & strDblQ & "Company" & strDblQ & "Department" & strDblQ & "SubDepartment" & strDblQ & "Division" & strDblQ & "Location" & strDblQ & "Designation" & strDblQ & "Grade" & strDblQ & "Team" & strDblQ & "Category" & strDblQ & "EmploymentType" & strDblQ & "Gender" & strDblQ & "DOJ" & strDblQ & "DOC" & strDblQ & "CardNumber" & strDblQ & "ShiftRoaster" & strDblQ & "Status" & strDblQ & "DOR" & strDblQ & "ApplyDeviceExpiryRule" & strDblQ & "ExpiryStartDate" & strDblQ & "ExpiryEndDate" & strDblQ & "VerificationType"
                End If
                Dim sColumn() As String = strCsv.Split(CChar(strDblQ))
                Dim dt As DataTable

                If Request.QueryString(0) = 2 Then
                    ' ToTable with distinct set to False keeps every row and keeps only the listed
                    ' source columns, in this order. Several source names differ from the header
                    ' names and are renamed below.
                    dt = dsEmpDetails.Tables(0).DefaultView.ToTable(String.Empty, False, "EmployeeCode", "FatherName", "MotherName", "ContactNo", "eMail", "DOB", "PlaceOfBirth", "Nomenee1", "Nomenee2", "ResidentialAddress", "PermanentAddress", "BloodGroup", "Remarks", "LoginName")
                Else
                    dt = dsEmpDetails.Tables(0).DefaultView.ToTable(String.Empty, False, "EmployeeCode", "EmployeeName", "EmployeeCodeInDevice", "CompanySName", "DepartmentSName", "SubDepartment", "Division", "Location", "Designation", "Grade", "Team", "CategorySName", "EmployementType", "Gender", "DOJ", "DOC", "EmployeeRFIDNumber", "ShiftRoaster", "EmployeesStatus", "DOR", "DeviceExpiryRule", "DeviceExpiryStartDate", "DeviceExpiryEndDate", "VerificationType")
                End If

                ' An empty projection writes no file and shows "No Employees Found".
                If dt.Rows.Count > 0 Then
                    If Request.QueryString(0) = 2 Then
                        ' Renaming gives the workbook columns the same names as the CSV header.
                        dt.Columns("PlaceOfBirth").ColumnName = "BirthPlace"
                        dt.Columns("Nomenee1").ColumnName = "Nominee1"
                        dt.Columns("Nomenee2").ColumnName = "Nominee2"
                        dt.Columns("ResidentialAddress").ColumnName = "ResedenceAddress"
                        dt.Columns("PermanentAddress").ColumnName = "PermanentAddress"
                        ' DataColumnCollection falls back to a case-insensitive name match, so
                        ' "Email" finds the "eMail" column.
                        dt.Columns("Email").ColumnName = "eMail"
                        dt.AcceptChanges()
                    Else
                        dt.Columns("EmployeeCodeInDevice").ColumnName = "DeviceCode"
                        dt.Columns("CompanySName").ColumnName = "Company"
                        dt.Columns("DepartmentSName").ColumnName = "Department"
                        dt.Columns("CategorySName").ColumnName = "Category"
                        dt.Columns("EmployementType").ColumnName = "EmploymentType"
                        dt.Columns("EmployeeRFIDNumber").ColumnName = "CardNumber"
                        dt.Columns("EmployeesStatus").ColumnName = "Status"
                        dt.Columns("DeviceExpiryRule").ColumnName = "ApplyDeviceExpiryRule"
                        dt.Columns("DeviceExpiryStartDate").ColumnName = "ExpiryStartDate"
                        dt.Columns("DeviceExpiryEndDate").ColumnName = "ExpiryEndDate"
                        dt.AcceptChanges()
                        ' Each stored VerificationType value is replaced with the name that the
                        ' library's GetVeriFicationTypeName returns for its string form.
                        For Each row As Object In dt.Rows
                            row("VerificationType") = eTimeTrackLiteLibrary.Utilities.ExportImport.GetVeriFicationTypeName(row("VerificationType").ToString())
                        Next
                    End If

                    dt.AcceptChanges()

                    Dim FileName As String = ""
                    If Request.QueryString(0) = 2 Then
                        FileName = "Employeelistotherdetails"
                    Else
                        FileName = "Employeelist"
                    End If

                    ' Worksheets.Add(DataTable) turns the table into a worksheet table, and the
                    ' sheet is given the same name. Table(0) below refers to that table.
                    dt.TableName = FileName
                    Dim wb As XLWorkbook = New XLWorkbook()
                    Dim ws As IXLWorksheet = wb.Worksheets.Add(dt)
                    ws.Name = FileName
                    ' Hides the filter buttons and applies a dark table style.
                    ws.Table(0).ShowAutoFilter = False
                    ws.Table(0).Theme = XLTableTheme.TableStyleDark1
                    ' Clear removes any buffered page output, so only the workbook bytes reach the
                    ' client.
                    Response.Clear()

                    Response.Buffer = True
                    Response.Charset = ""
                    Response.ContentType = "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet"
                    ' The download always has an .xlsx extension, whatever value sFileName holds.
                    Response.AddHeader("content-disposition", "attachment;filename=" + FileName + ".xlsx")
                    Using MyMemoryStream As New MemoryStream()
                        ' The workbook is saved into memory first, then copied to the response
                        ' stream.
                        wb.SaveAs(MyMemoryStream)
                        MyMemoryStream.WriteTo(Response.OutputStream)
                        Response.Flush()
                        Response.End()
                    End Using
                    lbl_Error.Text = "Export success"
                Else
                    lbl_Error.Text = "No Employees Found"
                End If
            End If
        Catch ex As Exception
            ' Any exception caught here is shown as its full text in the error label.
            lbl_Error.Text = ex.ToString
        End Try
    End Sub
#End Region
End Class
