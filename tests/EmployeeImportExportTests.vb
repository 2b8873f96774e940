Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The employee export (007 Utilities/ExportEmployeesDetails.aspx, ?Id=1 the master list, ?Id=2 the
''' other details, as CSV or as a workbook) and import (Utilities/ImportEmployeesOtherDetails.aspx,
''' from a workbook: OLE DB, which Mono lacks, fails and ClosedXML reads it), with the templates.
''' </summary>
Public Class EmployeeImportExportTests

    Private Const MasterHeader As String = "EmployeeCode,EmployeeName,DeviceCode,Company,Department,SubDepartment,Division,Location,Designation,Grade,Team,Category,EmploymentType,Gender,DOJ,DOC,CardNumber,ShiftRoaster,Status,DOR,ApplyDeviceExpiryRule,ExpiryStartDate,ExpiryEndDate,VerificationType"
    Private Const OtherHeader As String = "EmployeeCode,FatherName,MotherName,ContactNo,eMail,DOB,BirthPlace,Nominee1,Nominee2,ResedenceAddress,PermanentAddress,BloodGroup,Remarks,LoginName"

    ''' <summary>An employee with a father's name, a place of birth and a nominee.</summary>
    Private Shared ReadOnly objEmployee As New Lazy(Of Employee)(
        Function()
            Dim objNew As Employee = MakeEmployee(UniqueName("x"), "export-pass")
            objNew.FatherName = "Ravi"
            objNew.PlaceOfBirth = "Pune"
            objNew.Nomenee1 = "Asha"
            Dim objError As New ErrorObj
            EmployeeManagement.UpdateEmployeeotherDetailsById(objNew, objError)
            Assert.Equal("", objError.Message)
            Return objNew
        End Function)

#Region "Export"

    <Fact>
    Public Sub ExportCsv_WritesTheMasterDetailsOfEachEmployee()
        Dim objClient As SiteClient = OpenPage("/Utilities/ExportEmployeesDetails.aspx?Id=1")

        objClient.PostBack("", "btn_OK", "Export")

        Dim arrLines As String() = objClient.Html.Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal(MasterHeader, arrLines(0))
        Dim arrFields As String() = arrLines.First(Function(strLine) strLine.StartsWith(objEmployee.Value.EmployeeCode & ",")).Split(","c)
        Assert.Equal({objEmployee.Value.EmployeeCode, objEmployee.Value.EmployeeName, objEmployee.Value.EmployeeCode}, arrFields.Take(3).ToArray())
        Assert.Equal({"Working", "Finger or Face or Card or Password"}, {arrFields(18), arrFields(23)})
    End Sub

    <Fact>
    Public Sub ExportExcel_WritesTheMasterDetailsAsAWorkbook()
        Dim objClient As SiteClient = OpenPage("/Utilities/ExportEmployeesDetails.aspx?Id=1")

        objClient.PostBack("", "ExportType", "rdo_Excel", "btn_OK", "Export")

        Using objBook As XLWorkbook = Workbook(objClient.Content)
            Dim objSheet As IXLWorksheet = objBook.Worksheet("Employeelist")
            Assert.Equal(MasterHeader, String.Join(",", objSheet.Row(1).CellsUsed().Select(Function(objCell) objCell.GetString())))
            Dim objRow As IXLRow = SheetRow(objSheet, objEmployee.Value.EmployeeCode)
            Assert.Equal({objEmployee.Value.EmployeeName, objEmployee.Value.EmployeeCode, "Working", "Finger or Face or Card or Password"},
                         {objRow.Cell(2).GetString(), objRow.Cell(3).GetString(), objRow.Cell(19).GetString(), objRow.Cell(24).GetString()})
        End Using
    End Sub

    <Fact>
    Public Sub ExportOtherDetailsCsv_WritesThePersonalDetailsOfEachEmployee()
        Dim objClient As SiteClient = OpenPage("/Utilities/ExportEmployeesDetails.aspx?Id=2")

        objClient.PostBack("", "btn_OK", "Export")

        Dim arrLines As String() = objClient.Html.Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal(OtherHeader, arrLines(0))
        Dim arrFields As String() = arrLines.First(Function(strLine) strLine.StartsWith(objEmployee.Value.EmployeeCode & ",")).Split(","c)
        Assert.Equal({"Ravi", "Pune", "Asha", objEmployee.Value.EmployeeCode}, {arrFields(1), arrFields(6), arrFields(7), arrFields(13)})
    End Sub

    ''' <summary>The workbook's columns take the CSV's names (BirthPlace for PlaceOfBirth, Nominee1 for Nomenee1...).</summary>
    <Fact>
    Public Sub ExportOtherDetailsExcel_WritesThePersonalDetailsAsAWorkbook()
        Dim objClient As SiteClient = OpenPage("/Utilities/ExportEmployeesDetails.aspx?Id=2")

        objClient.PostBack("", "ExportType", "rdo_Excel", "btn_OK", "Export")

        Using objBook As XLWorkbook = Workbook(objClient.Content)
            Dim objSheet As IXLWorksheet = objBook.Worksheet("Employeelistotherdetails")
            Assert.Equal(OtherHeader, String.Join(",", objSheet.Row(1).CellsUsed().Select(Function(objCell) objCell.GetString())))
            Dim objRow As IXLRow = SheetRow(objSheet, objEmployee.Value.EmployeeCode)
            Assert.Equal({"Ravi", "Pune", "Asha"}, {objRow.Cell(2).GetString(), objRow.Cell(7).GetString(), objRow.Cell(8).GetString()})
        End Using
    End Sub

#End Region

#Region "Import"

    <Fact>
    Public Sub FileFormat_DownloadsTheTemplateOfTheMode()
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportEmployeesOtherDetails.aspx?Id=1")
        objClient.PostBack("lnk_FileFormat")
        Using objBook As XLWorkbook = Workbook(objClient.Content)
            Assert.Equal(MasterHeader, String.Join(",", objBook.Worksheet("EmployeeList").Row(1).CellsUsed().Select(Function(objCell) objCell.GetString())))
        End Using

        objClient = OpenPage("/Utilities/ImportEmployeesOtherDetails.aspx?Id=2")
        objClient.PostBack("lnk_FileFormat")
        Using objBook As XLWorkbook = Workbook(objClient.Content)
            Assert.Equal(OtherHeader, String.Join(",", objBook.Worksheet("Employeelistotherdetails").Row(1).CellsUsed().Select(Function(objCell) objCell.GetString())))
        End Using
    End Sub

    ''' <summary>
    ''' A new employee of the workbook gets the company and department it names (made when missing),
    ''' the Default category, and blank details their defaults (Permanent, Male, resigning in 3000).
    ''' </summary>
    <Fact>
    Public Sub Import_AddsTheEmployeesOfTheWorkbook_WithTheirCompanyAndDepartment()
        Dim strCode As String = NumericCode()
        Dim strCompany As String = UniqueName("Co")
        Dim strDepartment As String = UniqueName("Dp")
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportEmployeesOtherDetails.aspx?Id=1")

        Import(objClient, MasterHeader, {strCode & ",Imported One,," & strCompany & "," & strDepartment & ",,,Plant,Fitter,,,,,,,,5550,,Working,,0,,,Card"})

        Assert.Equal("Total 1 Employee Imported Successfully.", objClient.Text("lbl_Error"))
        Dim drEmployee As DataRow = DatabaseConnection.GetDataTable("SELECT e.*, c.CompanySName, d.DepartmentSName, cat.CategorySName FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId" &
            " LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId WHERE e.EmployeeCode=@Code", "@Code", strCode).Rows(0)
        Assert.Equal({"Imported One", strCode, strCompany, strDepartment, "Default", "Plant", "Fitter", "5550", "Permanent", "Male", "4"},
                     {"EmployeeName", "EmployeeCodeInDevice", "CompanySName", "DepartmentSName", "CategorySName", "Location", "Designation", "EmployeeRFIDNumber", "EmployementType", "Gender", "VerificationType"}.Select(Function(strColumn) drEmployee(strColumn).ToString()).ToArray())
        Assert.Equal(3000, CDate(drEmployee("DOR")).Year)
    End Sub

    ''' <summary>Each row's checks: a code of digits only (master settings), an expiry that starts before it ends, a code not there yet.</summary>
    <Fact>
    Public Sub Import_RefusesTheRowsTheChecksFail_AndAddsTheOthers()
        DatabaseConnection.ExecuteNonQuery("UPDATE MasterSettings SET IsAlphaNumericEmployeeCode=0")
        Dim strCode As String = NumericCode()
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportEmployeesOtherDetails.aspx?Id=1")

        Import(objClient, MasterHeader, {strCode & "A,Letter In Code", strCode & ",Good One", NumericCode() & ",Bad Expiry,,,,,,,,,,,,,,,,,,,1,2030-05-01,2030-01-01,", strCode & ",Same Code"})

        Assert.StartsWith("Total 1 Employee Imported Successfully.Some error occured", objClient.Text("lbl_Error"))
        Assert.Equal({"Error occured at Rownumber 1  Employee Code Should be Numeric only.", "Error occured at Rownumber 3  Expiry start date cannot be greater than end date",
                      "Error occured at Rownumber 4  Employee Code " & strCode & " already exists."}, objClient.Text("lbl_DisplayError").Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

    ''' <summary>With the check box, a company or department that isn't there is refused, and a blank department too.</summary>
    <Fact>
    Public Sub Import_ValidatingCompanyAndDepartment_RefusesUnknownOnes()
        Dim strDepartment As String = UniqueName("Dp")
        MakeDepartment(strDepartment)
        Dim strUnknown As String = UniqueName("Co")
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportEmployeesOtherDetails.aspx?Id=1")

        Import(objClient, MasterHeader, {NumericCode() & ",No Company," & "," & strUnknown & "," & strDepartment, NumericCode() & ",No Department,,Default,"}, "chk_ValidateCompanyDepartment", "on")

        Assert.Equal({"Error occured at Rownumber 1  Company " & strUnknown & " does not exist.", "Error occured at Rownumber 2  Department name cannot be empty."},
                     objClient.Text("lbl_DisplayError").Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        Assert.Equal(0, CInt(DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM Companies WHERE CompanySName=@Name", "@Name", strUnknown)))
    End Sub

    ''' <summary>Only .xls and .xlsx files are read, and their first row must be the template's.</summary>
    <Fact>
    Public Sub Import_RefusesAnotherFileOrHeader()
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportEmployeesOtherDetails.aspx?Id=1")

        objClient.PostBackFile("fleup_Employee", "employees.csv", Encoding.ASCII.GetBytes(MasterHeader), "", "btn_OK", "Import")
        Assert.Equal("Please check file format.", objClient.Text("lbl_Error"))

        Import(objClient, "EmployeeCode,EmployeeName", {NumericCode() & ",Short Header"})
        Assert.Equal("File Header does not match.Please check the File Format.", objClient.Text("lbl_Error"))
    End Sub

    <Fact>
    Public Sub ImportOtherDetails_SavesThePersonalDetailsOfEachEmployee()
        Dim objTarget As Employee = MakeEmployee(UniqueName("o"), "other-pass")
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportEmployeesOtherDetails.aspx?Id=2")

        Import(objClient, OtherHeader, {objTarget.EmployeeCode & ",Mohan,Sita,98450,sita@example.com,1990-04-02,Goa,Lata,,12 Hill Road,,B+,Night shift," & objTarget.EmployeeCode, "nobody" & NumericCode() & ",Nobody"})

        Assert.StartsWith("Total 1 Employee Imported Successfully.", objClient.Text("lbl_Error"))
        Assert.Contains("Rownumber 2  Employee Code nobody", objClient.Text("lbl_DisplayError"))
        Dim drEmployee As DataRow = DatabaseConnection.GetDataTable("SELECT * FROM Employees WHERE EmployeeId=@Id", "@Id", objTarget.EmployeeId).Rows(0)
        Assert.Equal({"Mohan", "Sita", "98450", "sita@example.com", "Goa", "Lata", "12 Hill Road", "B+", "Night shift"},
                     {"FatherName", "MotherName", "ContactNo", "Email", "PlaceOfBirth", "Nomenee1", "ResidentialAddress", "BloodGroup", "Remarks"}.Select(Function(strColumn) drEmployee(strColumn).ToString()).ToArray())
        Assert.Equal(New Date(1990, 4, 2), CDate(drEmployee("DOB")))
    End Sub

#End Region

#Region "Bio photos"

    ''' <summary>Each photo goes to the employee whose code is its name; a photo of 50 KB or more is stored re-encoded as JPEG.</summary>
    <Fact>
    Public Sub ImportBioPhotos_StoresEachPhotoForTheEmployeeOfItsName()
        Dim objTarget As Employee = MakeEmployee(UniqueName("p"), "photo-pass")
        Dim arrSmall As Byte() = Picture(40, 30, Imaging.ImageFormat.Png)
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportEmployeeBioPhoto.aspx")

        objClient.PostBackFile("fileup_Employee", objTarget.EmployeeCode & ".png", arrSmall, "", "btn_OK", "Import")
        Assert.Contains("alert('Total 1 Employees Bio Photo Imported Successfully.')", objClient.Html)
        Assert.Equal(arrSmall, BioPhoto(objTarget))

        Dim arrLarge As Byte() = Picture(400, 300, Imaging.ImageFormat.Bmp)
        objClient.PostBackFile("fileup_Employee", objTarget.EmployeeCode & ".bmp", arrLarge, "", "btn_OK", "Import")
        Assert.Contains("alert('Total 1 Employees Bio Photo Imported Successfully.')", objClient.Html)
        Assert.Equal({&HFF, &HD8}, BioPhoto(objTarget).Take(2).Select(Function(b) CInt(b)).ToArray())
    End Sub

    ''' <summary>The photos refused, each listed with its reason in the error grid.</summary>
    <Fact>
    Public Sub ImportBioPhotos_ListsThePhotosItRefuses()
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportEmployeeBioPhoto.aspx")

        objClient.PostBackFile("fileup_Employee", "nobody" & NumericCode() & ".png", Picture(10, 10, Imaging.ImageFormat.Png), "", "btn_OK", "Import")
        Assert.Contains("Employee not exists.", ErrorGrid(objClient))
        Assert.Contains("alert('Some Error Occured while import.\r\nClick on Display Error button')", objClient.Html)
        objClient.PostBackFile("fileup_Employee", "101.txt", Encoding.ASCII.GetBytes("text"), "", "btn_OK", "Import")
        Assert.Contains("Invalid image file", ErrorGrid(objClient))
        objClient.PostBackFile("fileup_Employee", "101.png", New Byte(1024 * 1000) {}, "", "btn_OK", "Import")
        Assert.Contains("File  size must be less than 1000KB(1MB).", ErrorGrid(objClient))
        objClient.PostBackFile("fileup_Employee", "", New Byte() {}, "", "btn_OK", "Import")
        Assert.Contains("alert('No files selected.')", objClient.Html)
    End Sub

#End Region

    ''' <summary>The page signed in as the administrator, opened from Main as its menu opens it (the employee made first).</summary>
    Private Function OpenPage(ByVal strPath As String) As SiteClient
        Assert.NotEqual(0, objEmployee.Value.EmployeeId)
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(strPath)
        Assert.Equal(strPath.Split("?"c)(0), objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>Posts a workbook of the header and lines (comma-separated) to the import.</summary>
    Private Sub Import(ByVal objClient As SiteClient, ByVal strHeader As String, ByVal arrLines As String(), ByVal ParamArray arrFields As String())
        Using objBook As New XLWorkbook, objStream As New MemoryStream
            Dim objSheet As IXLWorksheet = objBook.Worksheets.Add("Sheet1")
            For Each objLine As KeyValuePair(Of Integer, String) In {strHeader}.Concat(arrLines).Select(Function(strLine, nIndex) New KeyValuePair(Of Integer, String)(nIndex + 1, strLine))
                Dim arrCells As String() = objLine.Value.Split(","c)
                For nColumn As Integer = 0 To strHeader.Split(","c).Length - 1
                    objSheet.Cell(objLine.Key, nColumn + 1).SetValue(If(nColumn < arrCells.Length, arrCells(nColumn), ""))
                Next
            Next
            objBook.SaveAs(objStream)
            objClient.PostBackFile("fleup_Employee", "employees.xlsx", objStream.ToArray(), "", {"btn_OK", "Import"}.Concat(arrFields).ToArray())
        End Using
    End Sub

    Private Shared Function Workbook(ByVal arrContent As Byte()) As XLWorkbook
        Return New XLWorkbook(New MemoryStream(arrContent))
    End Function

    Private Shared Function SheetRow(ByVal objSheet As IXLWorksheet, ByVal strCode As String) As IXLRow
        Return objSheet.RowsUsed().First(Function(objRow) objRow.Cell(1).GetString() = strCode)
    End Function

    Private Shared Function NumericCode() As String
        Return CStr(Convert.ToInt64(Guid.NewGuid().ToString("N").Substring(0, 7), 16) + 100000000)
    End Function

    Private Shared Function Picture(ByVal intWidth As Integer, ByVal intHeight As Integer, ByVal objFormat As Imaging.ImageFormat) As Byte()
        Using objBitmap As New Drawing.Bitmap(intWidth, intHeight), objStream As New MemoryStream
            objBitmap.Save(objStream, objFormat)
            Return objStream.ToArray()
        End Using
    End Function

    Private Shared Function BioPhoto(ByVal objTarget As Employee) As Byte()
        Return CType(DatabaseConnection.ExecuteScalar("SELECT EmployeeBioPhoto FROM Employees WHERE EmployeeId=@Id", "@Id", objTarget.EmployeeId), Byte())
    End Function

    Private Shared Function ErrorGrid(ByVal objClient As SiteClient) As String
        Return objClient.Text("GridView1")
    End Function

End Class
