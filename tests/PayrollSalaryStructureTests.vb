Imports System.Data
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The salary structures (014): the list of all of them with its CSV export, import and file format
''' (PayRoll/EmployeesPayDetails.aspx), an employee's pay and bank details with the employee's
''' structures (Manage/EmployeePayDetails.aspx), and the structure form with its earning and
''' deduction lines (Manage/EmployeeSalaryStructure.aspx).
''' </summary>
Public Class PayrollSalaryStructureTests

    Private Shared ReadOnly objEmployee As New Lazy(Of Employee)(Function() MakeEmployee(UniqueName("S"), "structure-pass"))

#Region "All structures"

    <Fact>
    Public Sub List_ShowsEachStructureWithItsEmployee()
        Dim intId As Integer = AddStructure(New Date(2024, 1, 1), 21000)

        Dim objClient As SiteClient = OpenPage("/PayRoll/EmployeesPayDetails.aspx")

        Dim strRow As String = RowWith(objClient, "SalaryStructureId=" & intId & """")
        Assert.Equal({objEmployee.Value.EmployeeCode, objEmployee.Value.EmployeeName, "Jan 2024", "21000"}, Cells(strRow).Take(4).ToArray())
    End Sub

    <Fact>
    Public Sub Delete_FromTheList_RemovesTheStructure()
        Dim intId As Integer = AddStructure(New Date(2024, 1, 1), 21000)
        Dim objClient As SiteClient = OpenPage("/PayRoll/EmployeesPayDetails.aspx")

        DeleteRow(objClient, "dg_EmployeeSalary", intId)

        Assert.Equal("Salary Structure Deleted Successfully.", GridMessage(objClient).Trim())
        Assert.Null(RowWith(objClient, "SalaryStructureId=" & intId & """"))
    End Sub

    <Fact>
    Public Sub Export_SendsTheStructuresAsCsv()
        AddStructure(New Date(2024, 2, 1), 18000, 500)
        Dim objClient As SiteClient = OpenPage("/PayRoll/EmployeesPayDetails.aspx")

        objClient.PostBack("", "btn_Export", "Export")

        Assert.Equal("application/vnd.ms-excel", objClient.ContentType)
        Dim arrLines As String() = objClient.Html.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(FileFormat, arrLines(0))
        Dim arrFields As String() = arrLines.First(Function(strLine) strLine.StartsWith(objEmployee.Value.EmployeeCode & ",") AndAlso strLine.Contains(",18000,")).Split(","c)
        Assert.Equal(New Date(2024, 2, 1), CDate(arrFields(1)))
        Assert.Equal({"18000", "0", "0", "0", "0", "500"}, arrFields.Skip(2).Take(6).ToArray())
    End Sub

    ''' <summary>A row of a new effective date adds a structure; one of a date the employee has updates it.</summary>
    <Fact>
    Public Sub Import_SavesEachRowOverTheEmployeesStructureOfItsDate()
        Dim intId As Integer = AddStructure(New Date(2023, 5, 1), 15000)
        Dim objClient As SiteClient = OpenPage("/PayRoll/EmployeesPayDetails.aspx")

        Import(objClient, FileFormat & vbCrLf & objEmployee.Value.EmployeeCode & ",2023-05-20,16000,4000,0,0,0,0,0,0,0,200,90,500" & vbCrLf &
               objEmployee.Value.EmployeeCode & ",2025-07-01,17000,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf)

        Assert.Equal("Total 2 Employee Imported Successfully.", objClient.Text("lbl_Error"))
        Dim objStructure As SalaryStructure = LoadStructure(intId)
        Assert.Equal({16000, 4000, 200, 90, 500}, {objStructure.Basic, objStructure.HRA, objStructure.PT, objStructure.OTPerHour, objStructure.LOPPerHour})
        Assert.True(objStructure.PTApplicable AndAlso objStructure.OTApplicable AndAlso objStructure.LOPApplicable AndAlso Not objStructure.PFApplicable)
        Assert.NotNull(RowWith(OpenPage("/PayRoll/EmployeesPayDetails.aspx"), "Jul 2025"))
    End Sub

    <Fact>
    Public Sub FileFormat_DownloadsTheTemplate()
        Dim objClient As SiteClient = OpenPage("/PayRoll/EmployeesPayDetails.aspx")

        objClient.PostBack("lnk_FileFormat")

        Assert.Equal("application/octet-stream", objClient.ContentType)
        Assert.Equal(FileFormat, objClient.Html.Trim())
    End Sub

    ''' <summary>A file whose header is not the format's is refused; a row of an unknown code or an amount that is no number is reported, the others imported.</summary>
    <Fact>
    Public Sub Import_OfAnotherFormatOrAnUnknownCode_IsRefused()
        Dim objClient As SiteClient = OpenPage("/PayRoll/EmployeesPayDetails.aspx")

        Import(objClient, "EmployeeCode,Basic" & vbCrLf & objEmployee.Value.EmployeeCode & ",1000" & vbCrLf)
        Assert.Equal("File Header does not match.Please check the File Format.", objClient.Text("lbl_Error"))

        Dim strUnknown As String = UniqueName("NOSUCH")
        Import(objClient, FileFormat & vbCrLf & strUnknown & ",2024-01-01,1000,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf)
        Assert.StartsWith("Total 0 Employee Imported Successfully.", objClient.Text("lbl_Error"))
        Assert.Equal("Error occured at Rownumber 2  Employee Code " & strUnknown & " does not exist.", objClient.Text("lbl_DisplayError"))

        Import(objClient, FileFormat & vbCrLf & objEmployee.Value.EmployeeCode & ",2024-09-01,16000/-,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf)
        Assert.StartsWith("Total 0 Employee Imported Successfully.", objClient.Text("lbl_Error"))
        Assert.Equal("Error occured at Rownumber 2  Invalid Basic value.", objClient.Text("lbl_DisplayError"))
    End Sub

#End Region

#Region "An employee's pay details"

    <Fact>
    Public Sub PayDetails_ShowTheBankDetailsAndTheStructures()
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployeePayDetails(New EmployeePayDetails With {.EmployeeId = objEmployee.Value.EmployeeId, .BankName = "Union Bank", .BankAccountNumber = "1234509876",
            .PaymentType = "Cheque/DD", .PFNumber = "PF/77"}, objError)
        Dim intId As Integer = AddStructure(New Date(2024, 3, 1), 30000)

        Dim objClient As SiteClient = OpenPayDetails(objEmployee.Value)

        Assert.Equal(objEmployee.Value.EmployeeName & ":" & objEmployee.Value.EmployeeCode, objClient.Text("lbl_EmployeeName"))
        Assert.Equal({"Union Bank", "1234509876", "PF/77"}, {objClient.InputValue("Drp_Bankname"), objClient.InputValue("txt_bankAccountNo"), objClient.InputValue("txt_PFno")})
        Assert.Matches("<input[^>]*value=""Cheque/DD""[^>]*checked", objClient.Html)
        Assert.Equal({"Mar 2024", "30000"}, Cells(RowWith(objClient, "'" & intId & "'")).Take(2).ToArray())
    End Sub

    ''' <summary>The first save adds the employee's pay details, a later one updates them.</summary>
    <Fact>
    Public Sub SavePayDetails_AddsThenUpdatesThem()
        Dim objNewEmployee As Employee = MakeEmployee(UniqueName("S"), "structure-pass")
        Dim objClient As SiteClient = OpenPayDetails(objNewEmployee)

        objClient.PostBack("", "Drp_Bankname", "City Bank", "txt_bankAccountNo", "555", "txt_IFSECode", "CITY0001", "txt_PANCARDNumber", "ABCDE1234F",
            "txt_ESICNumber", "ES9", "txt_PFno", "PF9", "drp_PFScheme", "EPF", "rbtn_PaymentType", "Cash", "btn_Update", "Save")
        Assert.Equal("Employee Pay Details Updated Successfully", objClient.Text("lbl_Error"))

        objClient = OpenPayDetails(objNewEmployee)
        Assert.Matches("<input[^>]*value=""Cash""[^>]*checked", objClient.Html)
        objClient.PostBack("", "txt_bankAccountNo", "777", "rbtn_PaymentType", "Bank Transfer", "btn_Update", "Save")

        Dim objPayDetails As New EmployeePayDetails With {.EmployeeId = objNewEmployee.EmployeeId}
        EmployeeManagement.GetEmployeePayDetailsByEmployeeId(objPayDetails, New ErrorObj)
        Assert.Equal({"City Bank", "777", "CITY0001", "ABCDE1234F", "ES9", "PF9", "EPF", "Bank Transfer"},
            {objPayDetails.BankName, objPayDetails.BankAccountNumber, objPayDetails.ISCECode, objPayDetails.PANCardNumber, objPayDetails.ESICNumber, objPayDetails.PFNumber, objPayDetails.PFScheme, objPayDetails.PaymentType})
    End Sub

    <Fact>
    Public Sub EditStructure_FromThePayDetails_OpensItsForm()
        Dim intId As Integer = AddStructure(New Date(2024, 4, 1), 26000, 400)
        Dim objClient As SiteClient = OpenPayDetails(objEmployee.Value)
        Dim strRow As String = RowWith(objClient, "'" & intId & "'")

        objClient.PostBack(Regex.Match(strRow, "__doPostBack\((?:&#39;|')([^&']+)").Groups(1).Value, "dg_EmployeeSalary$sel", Regex.Match(strRow, "\$sel"" value=""(\d+)""").Groups(1).Value)

        Assert.EndsWith("/Manage/EmployeeSalaryStructure.aspx", objClient.Url.AbsolutePath)
        Assert.Contains("SalaryStructureId=" & intId & "&Action=EmployeePayDetails", objClient.Url.Query)
        Assert.Equal({"26000", "400", "4", CStr(2024)}, {objClient.InputValue("txt_Basic"), objClient.InputValue("txt_PF"), SelectedOption(objClient, "drp_Month"), SelectedOption(objClient, "drp_Year")})
        Assert.Equal("Update", objClient.InputValue("btn_Update"))
    End Sub

    <Fact>
    Public Sub DeleteStructure_FromThePayDetails_RemovesIt()
        Dim intId As Integer = AddStructure(New Date(2024, 5, 1), 26000)
        Dim objClient As SiteClient = OpenPayDetails(objEmployee.Value)

        DeleteRow(objClient, "dg_EmployeeSalary", intId)

        Assert.Equal("Salary Structure Deleted Successfully.", GridMessage(objClient).Trim())
        Assert.Null(RowWith(objClient, "'" & intId & "'"))
    End Sub

#End Region

#Region "The structure form"

    ''' <summary>A new structure's form offers the employees; a formula's component is worked out from it and not typed.</summary>
    <Fact>
    Public Sub NewStructureForm_OffersTheEmployees_AndTakesTheFormulas()
        Dim objClient As SiteClient = OpenPage("/PayRoll/EmployeesPayDetails.aspx")
        Try
            PayrollFormulaManagement.AddPayrollFormula(New PayrollFormula With {.FormulaName = "PT", .FormulaValue = "B*0.01"}, New ErrorObj)

            objClient.Get("/Manage/EmployeeSalaryStructure.aspx?SalaryStructureId=0")

            Assert.Equal("Select Employee", objClient.Text("lbl_EmpName"))
            Assert.Contains("<option value=""" & EmployeeOption(objEmployee.Value) & """>", objClient.Html)
            Assert.Equal("B*0.01", objClient.InputValue("hdn_PT"))
            Assert.Contains("disabled", Regex.Match(objClient.Html, "<input[^>]*id=""txt_PT""[^>]*>").Value)
            Assert.DoesNotContain("disabled", Regex.Match(objClient.Html, "<input[^>]*id=""txt_HRA""[^>]*>").Value)
        Finally
            PayrollFormulaManagement.DeletePayrollFormula("PT", New ErrorObj)
        End Try
    End Sub

    ''' <summary>A component whose box is not ticked is saved as 0 and not applicable, whatever its amount.</summary>
    <Fact>
    Public Sub AddStructure_SavesTheFormForTheEmployeeChosen()
        Dim objNewEmployee As Employee = MakeEmployee(UniqueName("S"), "structure-pass")
        Dim objClient As SiteClient = OpenPage("/PayRoll/EmployeesPayDetails.aspx")
        objClient.Get("/Manage/EmployeeSalaryStructure.aspx?SalaryStructureId=0")

        objClient.PostBack("", "drp_EmployeeCode", EmployeeOption(objNewEmployee), "drp_Month", "6", "drp_Year", CStr(Today.Year), "txt_Basic", "20000", "txt_HRA", "8000",
            "chk_PF", "on", "txt_PF", "1800.456", "txt_EmployerPFContribution", "1900", "chk_FloatingPF", "on", "txt_TDS", "700",
            "chk_LOP", "on", "txt_LOP", "650", "rbtn_FixedOrFloatingLOP", "Fixed", "btn_Update", "Add")

        Assert.Equal("Salary Sturcture Details Added Successfully", objClient.Text("lbl_Error"))
        Assert.Equal("Employee Name:- " & objNewEmployee.EmployeeName & ":" & objNewEmployee.EmployeeCode, objClient.Text("lbl_EmpName"))
        Assert.Contains("id=""Dg_Earnings""", objClient.Html)
        Dim dvStructures As New DataView
        SalaryStructureManagement.GetSalaryStructureListByEmployeeId(dvStructures, objNewEmployee.EmployeeId, New ErrorObj)
        Dim objStructure As SalaryStructure = LoadStructure(CInt(dvStructures(0)("SalaryStructureId")))
        Assert.Equal(New Date(Today.Year, 6, 1), objStructure.EffectiveDate)
        Assert.Equal({20000, 8000, 1800.46, 1900, 0, 650}, {objStructure.Basic, objStructure.HRA, objStructure.PF, objStructure.PFEmployerContribution, objStructure.TDS, objStructure.LOPPerHour})
        Assert.Equal({True, True, False, True, True}, {objStructure.PFApplicable, objStructure.IsPFFloating, objStructure.TDSApplicable, objStructure.LOPApplicable, objStructure.IsLOPFixed})
    End Sub

    <Fact>
    Public Sub UpdateStructure_SavesTheFormOverIt()
        Dim intId As Integer = AddStructure(New Date(2024, 4, 1), 26000)
        Dim objClient As SiteClient = OpenStructure(intId)

        objClient.PostBack("", "txt_Basic", "27500", "drp_Month", "8", "chk_ESIC", "on", "txt_ESIC", "150", "txt_EmployerESICContribution", "450", "btn_Update", "Update")

        Assert.Equal("Salary Sturcture Details Updated Successfully", objClient.Text("lbl_Error"))
        Dim objStructure As SalaryStructure = LoadStructure(intId)
        Assert.Equal({27500, 150, 450}, {objStructure.Basic, objStructure.ESIC, objStructure.ESICEmployerContribution})
        Assert.Equal(New Date(2024, 8, 1), objStructure.EffectiveDate)
        Assert.True(objStructure.ESICApplicable)
    End Sub

    <Fact>
    Public Sub AddEarning_ListsItInTheStructure()
        Dim intId As Integer = AddStructure(New Date(2024, 4, 1), 26000)
        Dim strType As String = UniqueName("Bonus")
        Dim objClient As SiteClient = OpenStructure(intId)

        SaveLine(objClient, "Earning", "0", strType, "1500", "Festival")

        Assert.Equal("Employee Earning Added  Successfully.", GridMessage(objClient))
        Assert.Equal({strType, "1500"}, Cells(RowWith(objClient, strType)).Take(2).ToArray())
        Assert.Contains("data-remarks=""Festival""", RowWith(objClient, strType))
    End Sub

    <Fact>
    Public Sub EditEarning_SavesTheFormOverIt()
        Dim intId As Integer = AddStructure(New Date(2024, 4, 1), 26000)
        SalaryStructureManagement.AddSalaryEarning(New EarningDetails With {.SalaryStructureId = intId, .EarningType = "Bonus", .Amount = 1500}, New ErrorObj)
        Dim strType As String = UniqueName("Incentive")
        Dim objClient As SiteClient = OpenStructure(intId)

        SaveLine(objClient, "Earning", LineId(objClient, "Bonus"), strType, "900", "")

        Assert.Equal("Employee Earning Updated Successfully.", GridMessage(objClient))
        Assert.Equal({strType, "900"}, Cells(RowWith(objClient, strType)).Take(2).ToArray())
        Assert.Null(RowWith(objClient, "Bonus"))
    End Sub

    <Fact>
    Public Sub DeleteEarning_RemovesItFromTheStructure()
        Dim intId As Integer = AddStructure(New Date(2024, 4, 1), 26000)
        SalaryStructureManagement.AddSalaryEarning(New EarningDetails With {.SalaryStructureId = intId, .EarningType = "Bonus", .Amount = 1500}, New ErrorObj)
        Dim objClient As SiteClient = OpenStructure(intId)

        objClient.PostBack("Dg_Earnings", "Hdn_TypeName", "Earning", "Hdn_TypeId", LineId(objClient, "Bonus"), "__EVENTARGUMENT", "Delete:0")

        Assert.Equal("Earning Deleted Successfully.", GridMessage(objClient).Trim())
        Assert.Null(RowWith(objClient, "Bonus"))
    End Sub

    <Fact>
    Public Sub AddDeduction_ListsItInTheStructure()
        Dim intId As Integer = AddStructure(New Date(2024, 4, 1), 26000)
        Dim strType As String = UniqueName("Canteen")
        Dim objClient As SiteClient = OpenStructure(intId)

        SaveLine(objClient, "Deduction", "0", strType, "300", "")

        Assert.Equal("Employee Deduction Added  Successfully.", GridMessage(objClient))
        Assert.Equal({strType, "300"}, Cells(RowWith(objClient, strType)).Take(2).ToArray())
        ' The type box offers the types given before.
        Assert.Contains(strType & ":" & strType & ";", OpenStructure(intId).InputValue("Hdn_DeductionType"))
    End Sub

    ''' <summary>A postback offers each type given before once.</summary>
    <Fact>
    Public Sub StructureForm_AfterAPostback_OffersEachTypeOnce()
        Dim intId As Integer = AddStructure(New Date(2024, 4, 1), 26000)
        Dim strType As String = UniqueName("Canteen")
        SalaryStructureManagement.AddSalaryDeductable(New DeductableDetails With {.SalaryStructureId = intId, .DeductionType = strType, .Amount = 300}, New ErrorObj)
        Dim objClient As SiteClient = OpenStructure(intId)

        objClient.PostBack("", "btn_Update", "Update")

        Assert.Equal(1, Regex.Matches(objClient.InputValue("Hdn_DeductionType"), Regex.Escape(strType & ":")).Count)
    End Sub

    <Fact>
    Public Sub EditDeduction_SavesTheFormOverIt()
        Dim intId As Integer = AddStructure(New Date(2024, 4, 1), 26000)
        SalaryStructureManagement.AddSalaryDeductable(New DeductableDetails With {.SalaryStructureId = intId, .DeductionType = "Canteen", .Amount = 300}, New ErrorObj)
        Dim strType As String = UniqueName("Transport")
        Dim objClient As SiteClient = OpenStructure(intId)

        SaveLine(objClient, "Deduction", LineId(objClient, "Canteen"), strType, "450", "")

        Assert.Equal("Employee Deduction Updated  Successfully.", GridMessage(objClient))
        Assert.Equal({strType, "450"}, Cells(RowWith(objClient, strType)).Take(2).ToArray())
    End Sub

    <Fact>
    Public Sub DeleteDeduction_RemovesItFromTheStructure()
        Dim intId As Integer = AddStructure(New Date(2024, 4, 1), 26000)
        SalaryStructureManagement.AddSalaryDeductable(New DeductableDetails With {.SalaryStructureId = intId, .DeductionType = "Canteen", .Amount = 300}, New ErrorObj)
        Dim objClient As SiteClient = OpenStructure(intId)

        objClient.PostBack("Dg_Deductions", "Hdn_TypeName", "Deduction", "Hdn_TypeId", LineId(objClient, "Canteen"), "__EVENTARGUMENT", "Delete:0")

        Assert.Equal("Deduction Deleted Successfully.", GridMessage(objClient).Trim())
        Assert.Null(RowWith(objClient, "Canteen"))
    End Sub

    ''' <summary>The form deletes only the lines of its own structure.</summary>
    <Fact>
    Public Sub DeleteEarning_OfAnotherStructure_IsRefused()
        Dim intId As Integer = AddStructure(New Date(2024, 4, 1), 26000)
        Dim intOtherId As Integer = AddStructure(New Date(2024, 5, 1), 26000)
        Dim strOtherType As String = UniqueName("Bonus")
        SalaryStructureManagement.AddSalaryEarning(New EarningDetails With {.SalaryStructureId = intId, .EarningType = "Bonus", .Amount = 1500}, New ErrorObj)
        SalaryStructureManagement.AddSalaryEarning(New EarningDetails With {.SalaryStructureId = intOtherId, .EarningType = strOtherType, .Amount = 900}, New ErrorObj)
        Dim strOtherLineId As String = LineId(OpenStructure(intOtherId), strOtherType)
        Dim objClient As SiteClient = OpenStructure(intId)

        objClient.PostBack("Dg_Earnings", "Hdn_TypeName", "Earning", "Hdn_TypeId", strOtherLineId, "__EVENTARGUMENT", "Delete:0")

        Assert.Equal("Earning not found.", GridMessage(objClient).Trim())
        Assert.NotNull(RowWith(OpenStructure(intOtherId), strOtherType))
    End Sub

    ''' <summary>A user of one company is refused the form of a structure of another company's employee.</summary>
    <Fact>
    Public Sub StructureForm_OfAnotherCompanysEmployee_IsRefused()
        Dim intId As Integer = AddStructure(New Date(2024, 4, 1), 26000)
        Dim objClient As SiteClient = CompanyUserMain(New Random().Next(100000, 900000), 87)

        objClient.Get("/Manage/EmployeeSalaryStructure.aspx?EmployeeId=" & objEmployee.Value.EmployeeId & "&SalaryStructureId=" & intId)

        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
    End Sub

#End Region

#Region "Helpers"

    Private Const FileFormat As String = "EmployeeCode,EffectiveDate,Basic,HRA,DA,Conveyance,TDS,PF,PFEmployerContribution,ESIC,ESICEmployerContribution,PT,OTPerHour,LOP"

    Private Function OpenPage(ByVal strPath As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(strPath)
        Assert.Equal(strPath.Split("?"c)(0), objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The employee's pay details, opened as the employee list's link does.</summary>
    Private Function OpenPayDetails(ByVal objOf As Employee) As SiteClient
        Return OpenPage("/Manage/EmployeePayDetails.aspx?EmployeeId=" & objOf.EmployeeId & "&EmployeeName=" & WebUtility.UrlEncode(objOf.EmployeeName) & "&EmployeeCode=" & objOf.EmployeeCode)
    End Function

    ''' <summary>The structure's form, opened as the list's Edit link does.</summary>
    Private Function OpenStructure(ByVal intId As Integer) As SiteClient
        Dim objClient As SiteClient = OpenPage("/PayRoll/EmployeesPayDetails.aspx")
        objClient.Get("/PayRoll/" & WebUtility.HtmlDecode(Regex.Match(RowWith(objClient, "SalaryStructureId=" & intId & """"), "href=""([^""]*)""").Groups(1).Value))
        Assert.EndsWith("/Manage/EmployeeSalaryStructure.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    Private Function EmployeeOption(ByVal objOf As Employee) As String
        Return objOf.EmployeeCode & ":" & objOf.EmployeeName
    End Function

    Private Function AddStructure(ByVal dtEffective As Date, ByVal dblBasic As Double, Optional ByVal dblPF As Double = 0) As Integer
        Dim objStructure As New SalaryStructure With {.EmployeeId = objEmployee.Value.EmployeeId, .EffectiveDate = dtEffective, .Basic = dblBasic, .PF = dblPF, .PFApplicable = dblPF <> 0}
        Dim objError As New ErrorObj
        SalaryStructureManagement.AddSalaryStructure(objStructure, objError)
        Assert.Equal("", objError.Message)
        Return objStructure.SalaryStructureId
    End Function

    Private Function LoadStructure(ByVal intId As Integer) As SalaryStructure
        Dim objStructure As New SalaryStructure With {.SalaryStructureId = intId}
        Dim objError As New ErrorObj
        SalaryStructureManagement.GetSalaryStructureDetailsById(objStructure, objError)
        Assert.Equal("", objError.Message)
        Return objStructure
    End Function

    ''' <summary>Presses a row's Delete: its script puts the structure's id in Hdn_SalaryStructureId and posts the grid's Delete.</summary>
    Private Sub DeleteRow(ByVal objClient As SiteClient, ByVal strGrid As String, ByVal intId As Integer)
        Dim strRow As String = RowWith(objClient, "'" & intId & "'")
        objClient.PostBack(strGrid, "Hdn_SalaryStructureId", CStr(intId), "__EVENTARGUMENT", Regex.Match(strRow, "'(Delete:\d+)'").Groups(1).Value)
    End Sub

    Private Sub Import(ByVal objClient As SiteClient, ByVal strCsv As String)
        objClient.PostBackFile("fleup_EmployeeSalaryStructure", "SalaryStructure.csv", Encoding.UTF8.GetBytes(strCsv), "", "btn_OK", "Import")
    End Sub

    ''' <summary>
    ''' Fills an earning's or a deduction's form and presses Save: its script copies the type box's
    ''' text into the grid's record (TypeText) and posts that grid's Insert; strId "0" adds a line.
    ''' </summary>
    Private Sub SaveLine(ByVal objClient As SiteClient, ByVal strTypeName As String, ByVal strId As String, ByVal strType As String, ByVal strAmount As String, ByVal strRemarks As String)
        Dim strPrefix As String = If(strTypeName = "Earning", "", "Deduction")
        Dim strGrid As String = If(strTypeName = "Earning", "Dg_Earnings", "Dg_Deductions")
        objClient.PostBack(strGrid, "Hdn_TypeName", strTypeName, "Hdn_TypeId", strId, "drp_" & strTypeName & "Type", strType, "txt_" & strPrefix & "Amount", strAmount,
            "txt_" & strPrefix & "Remarks", strRemarks, strGrid & "$TypeText", strType, "__EVENTARGUMENT", "Insert")
    End Sub

    ''' <summary>The id of the earning or deduction line of the type, from its Edit link.</summary>
    Private Function LineId(ByVal objClient As SiteClient, ByVal strType As String) As String
        Return Regex.Match(RowWith(objClient, strType), "data-id=""(\d+)""").Groups(1).Value
    End Function

#End Region

End Class
