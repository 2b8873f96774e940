Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The administrator's loans page (014 PayRoll_Loan, PayRoll/Loan.aspx): its employee and loan-type
''' Comboboxes, adding, editing and deleting loans through its form, the automatic repayments, and
''' the rules they rest on.
''' </summary>
Public Class PayrollLoanTests

#Region "Jobs"

    <Fact>
    Public Sub AddLoan_ForAnEmployeeChosenInTheCombobox_IsListed()
        Dim strEmployee As String = EmployeeOption(MakePayrollEmployee())
        Dim strLoanType As String = UniqueName("Housing")
        Dim objClient As New SiteClient
        OpenLoans(objClient)
        Assert.Contains(strEmployee, ComboOptions(objClient, "drp_EmployeeCode"))

        SaveLoan(objClient, strEmployee, strLoanType, "2024-03-05", "10000", "5", "10500")

        Assert.Equal("Loan added Successfully.", GridMessage(objClient))
        Dim strRow As String = LoanRow(objClient, strEmployee)
        Assert.Equal(strEmployee.Split(":"c).Concat({strLoanType, "05/03/2024", "10000", "5", "10500", "0", "10500", "Remarks"}).ToArray(), RowCells(strRow).Take(10).ToArray())
        Assert.Equal(LoanIdOf(strRow), objClient.InputValue("Hdn_AddedLoanId"))
        Assert.Contains("LoanRepayment.aspx?LoanId=" & LoanIdOf(strRow) & "&", WebUtility.HtmlDecode(strRow))
        ' The Combobox keeps its options and the text chosen across the postback.
        Assert.Contains(strEmployee, ComboOptions(objClient, "drp_EmployeeCode"))
        Assert.Equal(strEmployee, objClient.InputValue("drp_EmployeeCode"))
    End Sub

    <Fact>
    Public Sub EditLoan_SavesTheFormOverTheLoan()
        Dim strEmployee As String = EmployeeOption(MakePayrollEmployee())
        Dim objClient As New SiteClient
        OpenLoans(objClient)
        SaveLoan(objClient, strEmployee, "Vehicle", "2024-03-05", "10000", "5", "10500")
        Dim strLoanId As String = LoanIdOf(LoanRow(objClient, strEmployee))

        SaveLoan(objClient, strEmployee, "Vehicle", "2024-04-10", "20000", "4", "20800", strLoanId)

        Assert.Equal("Loan Updated Successfully.", GridMessage(objClient))
        Dim strRow As String = LoanRow(objClient, strEmployee)
        Assert.Equal(strLoanId, LoanIdOf(strRow))
        Assert.Equal({"Vehicle", "10/04/2024", "20000", "4", "20800"}, RowCells(strRow).Skip(2).Take(5).ToArray())
    End Sub

    <Fact>
    Public Sub DeleteLoan_RemovesItFromTheList()
        Dim strEmployee As String = EmployeeOption(MakePayrollEmployee())
        Dim objClient As New SiteClient
        OpenLoans(objClient)
        SaveLoan(objClient, strEmployee, "Vehicle", "2024-03-05", "10000", "5", "10500")
        Dim strRow As String = LoanRow(objClient, strEmployee)

        objClient.PostBack("Dg_Loan", "Hdn_LoanId", LoanIdOf(strRow), "__EVENTARGUMENT", Regex.Match(strRow, "'(Delete:\d+)'").Groups(1).Value)

        Assert.Equal("Loan Deleted Successfully.", GridMessage(objClient))
        Assert.Null(LoanRow(objClient, strEmployee))
    End Sub

    ''' <summary>
    ''' Four monthly repayments from two months back: the list counts them and takes the two before
    ''' this month off the balance.
    ''' </summary>
    <Fact>
    Public Sub AutoRepayment_AddsEqualMonthlyRepayments_CountedInTheList()
        Dim strEmployee As String = EmployeeOption(MakePayrollEmployee())
        Dim objClient As New SiteClient
        OpenLoans(objClient)
        SaveLoan(objClient, strEmployee, "Vehicle", "2024-03-05", "10000", "0", "10000")
        Dim strLoanId As String = LoanIdOf(LoanRow(objClient, strEmployee))

        AddAutoRepayment(objClient, strLoanId, Today.AddMonths(-2), Today.AddMonths(1), "4000")

        Assert.Equal("Loan Repayment Added Successfully.", objClient.Text("lbl_RepaymentError"))
        objClient.Get("/PayRoll/Loan.aspx")
        Assert.Equal({"4", "8000"}, RowCells(LoanRow(objClient, strEmployee)).Skip(7).Take(2).ToArray())
    End Sub

    ''' <summary>A total that the months don't divide evenly: the three repayments add up to it, so nothing is left.</summary>
    <Fact>
    Public Sub AutoRepayment_OfATotalTheMonthsDoNotDivide_AddsUpToTheTotal()
        Dim strEmployee As String = EmployeeOption(MakePayrollEmployee())
        Dim objClient As New SiteClient
        OpenLoans(objClient)
        SaveLoan(objClient, strEmployee, "Vehicle", "2024-03-05", "1000", "0", "1000")

        AddAutoRepayment(objClient, LoanIdOf(LoanRow(objClient, strEmployee)), Today.AddMonths(-3), Today.AddMonths(-1), "1000")

        objClient.Get("/PayRoll/Loan.aspx")
        Assert.Equal({"3", "0"}, RowCells(LoanRow(objClient, strEmployee)).Skip(7).Take(2).ToArray())
    End Sub

#End Region

#Region "Repayments"

    ''' <summary>The loan's repayments page, opened from the loan's count link, lists them with the employee.</summary>
    <Fact>
    Public Sub Repayments_OfTheLoan_AreListedFromItsLink()
        Dim objEmployee As Employee = MakePayrollEmployee()
        Dim objClient As New SiteClient
        OpenLoans(objClient)
        SaveLoan(objClient, EmployeeOption(objEmployee), "Vehicle", "2024-03-05", "10000", "0", "10000")
        AddAutoRepayment(objClient, LoanIdOf(LoanRow(objClient, EmployeeOption(objEmployee))), New Date(2024, 4, 1), New Date(2024, 5, 1), "3000")
        objClient.Get("/PayRoll/Loan.aspx")

        OpenRepayments(objClient, objEmployee)

        Assert.Equal("Employee Name:- " & EmployeeOption(objEmployee), objClient.Text("lbl_LoanDetails"))
        Assert.Equal({"04|2024|1500|", "05|2024|1500|"}, RepaymentRows(objClient))
    End Sub

    <Fact>
    Public Sub AddRepayment_IsListedAndCountedOnTheLoan()
        Dim objEmployee As Employee = MakePayrollEmployee()
        Dim objClient As New SiteClient
        OpenLoans(objClient)
        SaveLoan(objClient, EmployeeOption(objEmployee), "Vehicle", "2024-03-05", "10000", "0", "10000")
        OpenRepayments(objClient, objEmployee)

        SaveRepayment(objClient, "0", "6", "2024", "2500", True, "June")

        Assert.Equal("Loan Repayment Added Successfully.", GridMessage(objClient))
        Assert.Equal({"06|2024|2500|June"}, RepaymentRows(objClient))
        Assert.Contains("data-autodeduct=""-1""", objClient.Html)
        objClient.Get("/PayRoll/Loan.aspx")
        Assert.Equal({"1", "7500"}, RowCells(LoanRow(objClient, EmployeeOption(objEmployee))).Skip(7).Take(2).ToArray())
    End Sub

    <Fact>
    Public Sub EditRepayment_SavesTheFormOverIt()
        Dim objEmployee As Employee = MakePayrollEmployee()
        Dim objClient As New SiteClient
        OpenLoans(objClient)
        SaveLoan(objClient, EmployeeOption(objEmployee), "Vehicle", "2024-03-05", "10000", "0", "10000")
        OpenRepayments(objClient, objEmployee)
        SaveRepayment(objClient, "0", "6", "2024", "2500", False, "June")

        SaveRepayment(objClient, RepaymentIdOf(objClient), "7", "2024", "2000", True, "July")

        Assert.Equal("Loan Repayment Updated Successfully.", GridMessage(objClient))
        Assert.Equal({"07|2024|2000|July"}, RepaymentRows(objClient))
        Assert.Contains("data-autodeduct=""-1""", objClient.Html)
    End Sub

    <Fact>
    Public Sub DeleteRepayment_RemovesItFromTheList()
        Dim objEmployee As Employee = MakePayrollEmployee()
        Dim objClient As New SiteClient
        OpenLoans(objClient)
        SaveLoan(objClient, EmployeeOption(objEmployee), "Vehicle", "2024-03-05", "10000", "0", "10000")
        OpenRepayments(objClient, objEmployee)
        SaveRepayment(objClient, "0", "6", "2024", "2500", True, "")

        objClient.PostBack("Dg_LoanRepayment", "Hdn_LoanRepaymentId", RepaymentIdOf(objClient), "__EVENTARGUMENT", "Delete:0")

        Assert.Equal("Loan Repayment Deleted Successfully.", GridMessage(objClient))
        Assert.Empty(RepaymentRows(objClient))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub SaveLoan_WithAnInvalidDateOrAnEmployeeNotInTheList_IsRefused()
        Dim strEmployee As String = EmployeeOption(MakePayrollEmployee())
        Dim objClient As New SiteClient
        OpenLoans(objClient)

        SaveLoan(objClient, strEmployee, "Vehicle", "2023-02-30", "10000", "5", "10500")
        Assert.Equal("'Please enter valid Loan Date'", GridMessage(objClient))
        Assert.Null(LoanRow(objClient, strEmployee))

        ' A code typed into the box that no employee has: the loan would belong to no one.
        SaveLoan(objClient, UniqueName("NOSUCH") & ":Nobody", "Vehicle", "2024-03-05", "10000", "5", "10500")
        Assert.Contains("foreign key constraint fails", GridMessage(objClient))
    End Sub

    ''' <summary>
    ''' A salary advance takes the type "Salary Advance" whatever the type box holds; the type box
    ''' offers the types loans were given under, and not the salary advances'.
    ''' </summary>
    <Fact>
    Public Sub SalaryAdvance_TakesItsOwnType_AndTheTypeBoxOffersTheLoansTypes()
        Dim strLoanEmployee As String = EmployeeOption(MakePayrollEmployee())
        Dim strAdvanceEmployee As String = EmployeeOption(MakePayrollEmployee())
        Dim strLoanType As String = UniqueName("Education")
        Dim strTypedType As String = UniqueName("Typed")
        Dim objClient As New SiteClient
        OpenLoans(objClient)
        SaveLoan(objClient, strLoanEmployee, strLoanType, "2024-03-05", "10000", "5", "10500")

        SaveLoan(objClient, strAdvanceEmployee, strTypedType, "2024-03-06", "3000", "0", "3000", blnSalaryAdvance:=True)

        Assert.Equal("Loan added Successfully.", GridMessage(objClient))
        Assert.Equal("Salary Advance", RowCells(LoanRow(objClient, strAdvanceEmployee))(2))
        objClient.Get("/PayRoll/Loan.aspx")
        Dim lstLoanTypes As List(Of String) = ComboOptions(objClient, "drp_LoanType")
        Assert.Contains(strLoanType, lstLoanTypes)
        Assert.DoesNotContain(strTypedType, lstLoanTypes)
        Assert.DoesNotContain("Salary Advance", lstLoanTypes)
    End Sub

    <Fact>
    Public Sub AutoRepayment_EndingBeforeItBegins_IsRefused()
        Dim strEmployee As String = EmployeeOption(MakePayrollEmployee())
        Dim objClient As New SiteClient
        OpenLoans(objClient)
        SaveLoan(objClient, strEmployee, "Vehicle", "2024-03-05", "10000", "0", "10000")
        Dim strLoanId As String = LoanIdOf(LoanRow(objClient, strEmployee))

        AddAutoRepayment(objClient, strLoanId, Today, Today.AddMonths(-1), "4000")

        Assert.Equal("'Loan End Date must not be before Loan Begin Date'", objClient.Text("lbl_RepaymentError"))
        objClient.Get("/PayRoll/Loan.aspx")
        Assert.Equal("0", RowCells(LoanRow(objClient, strEmployee))(7))
    End Sub

    <Fact>
    Public Sub Loans_WithoutPayrollManagementOrASignIn_AreRefused()
        Dim objClient As New SiteClient
        SignInAs(objClient, MakeUser(39))
        objClient.Get("/PayRoll/Loan.aspx")
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        Dim objStranger As New SiteClient
        objStranger.Get("/Default.aspx")
        objStranger.Get("/PayRoll/Loan.aspx")
        Assert.EndsWith("/LogOut.aspx", objStranger.Url.AbsolutePath)
    End Sub

    ''' <summary>
    ''' A user of one company is offered that company's employees and sees their loans only.
    ''' </summary>
    <Fact>
    Public Sub Loans_OfAUserOfOneCompany_AreThoseOfItsEmployees()
        Dim intCompanyId As Integer = New Random().Next(100000, 900000)
        Dim strOwnEmployee As String = EmployeeOption(MakePayrollEmployee(intCompanyId))
        Dim strOtherEmployee As String = EmployeeOption(MakePayrollEmployee())
        Dim objAdmin As New SiteClient
        OpenLoans(objAdmin)
        SaveLoan(objAdmin, strOtherEmployee, "Vehicle", "2024-03-05", "10000", "5", "10500")

        Dim objClient As New SiteClient
        SignInAs(objClient, MakeUser(87, intCompanyId))
        objClient.Get("/PayRoll/Loan.aspx")
        Assert.Equal({strOwnEmployee}, ComboOptions(objClient, "drp_EmployeeCode").ToArray())
        SaveLoan(objClient, strOwnEmployee, "Vehicle", "2024-03-05", "10000", "5", "10500")

        Assert.Equal("Loan added Successfully.", GridMessage(objClient))
        Assert.NotNull(LoanRow(objClient, strOwnEmployee))
        Assert.Null(LoanRow(objClient, strOtherEmployee))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>An employee of the company (0 by default, which the administrator sees), made through the library.</summary>
    Private Function MakePayrollEmployee(Optional ByVal intCompanyId As Integer = 0) As Employee
        Dim strCode As String = UniqueName("L")
        Dim objEmployee As New Employee With {.EmployeeName = "Employee " & strCode, .EmployeeCode = strCode, .DeviceCode = strCode, .Status = "Working", .CompanyId = intCompanyId}
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(objEmployee, objError)
        Assert.Equal("", objError.Message)
        Return objEmployee
    End Function

    ''' <summary>The text of the employee's option in the employee Combobox.</summary>
    Private Function EmployeeOption(ByVal objEmployee As Employee) As String
        Return objEmployee.EmployeeCode & ":" & objEmployee.EmployeeName
    End Function

    ''' <summary>A user (not an administrator) with one permission, of company 0 or the one given.</summary>
    Private Function MakeUser(ByVal intPermissionId As Integer, Optional ByVal intCompanyId As Integer = 0) As String
        Dim objUser As New User With {.Login = UniqueName("payroll"), .Password = EncryptPassword.getEncryptedPassword("payroll-pass")}
        objUser.PermissionList.Add(intPermissionId)
        objUser.CompanyList.Add(intCompanyId)
        Dim objError As New ErrorObj
        UserManagement.AddUser(objUser, objError)
        Assert.Equal("", objError.Message)
        Return objUser.Login
    End Function

    Private Sub SignInAs(ByVal objClient As SiteClient, ByVal strLogin As String)
        AdminLogin(objClient, strLogin, "payroll-pass")
        objClient.PostBack("", "btn_EvalutionOk", "OK")
    End Sub

    Private Sub OpenLoans(ByVal objClient As SiteClient)
        AdminMain(objClient)
        objClient.Get("/PayRoll/Loan.aspx")
        Assert.EndsWith("/PayRoll/Loan.aspx", objClient.Url.AbsolutePath)
    End Sub

    ''' <summary>
    ''' Fills the loan form and presses Save as a browser does: each Combobox posts its text under
    ''' its own name, and the Save script copies those texts and the total amount into the grid's
    ''' record (Dg_Loan$...) and posts the grid's Insert.
    ''' </summary>
    Private Function SaveLoan(ByVal objClient As SiteClient, ByVal strEmployee As String, ByVal strLoanType As String, ByVal strLoanDate As String,
                              ByVal strLoanAmount As String, ByVal strInterestRate As String, ByVal strTotalAmount As String,
                              Optional ByVal strLoanId As String = "0", Optional ByVal blnSalaryAdvance As Boolean = False) As String
        Dim arrDate As String() = strLoanDate.Split("-"c)
        Dim lstFields As New List(Of String) From {"Hdn_LoanId", strLoanId, "drp_EmployeeCode", strEmployee, "drp_LoanType", strLoanType,
            "drp_DOLYear", arrDate(0), "drp_DOLmonth", arrDate(1), "drp_DOLday", arrDate(2), "txt_LoanAmount", strLoanAmount,
            "txt_InterestRate", strInterestRate, "txt_TotalAmount", strTotalAmount, "txt_Remarks", "Remarks",
            "Dg_Loan$EmployeeCode", strEmployee, "Dg_Loan$LoanType", strLoanType, "Dg_Loan$TotalAmount", strTotalAmount, "__EVENTARGUMENT", "Insert"}
        If blnSalaryAdvance Then
            lstFields.AddRange({"chk_IsSalaryAdvance", "on"})
        End If
        Return objClient.PostBack("Dg_Loan", lstFields.ToArray())
    End Function

    ''' <summary>Opens the auto-repayment window on the loan and presses its button.</summary>
    Private Sub AddAutoRepayment(ByVal objClient As SiteClient, ByVal strLoanId As String, ByVal dtBegin As Date, ByVal dtEnd As Date, ByVal strTotalAmount As String)
        objClient.PostBack("", "Hdn_LoanId", strLoanId, "drp_BeginYear", CStr(dtBegin.Year), "drp_BeginMonth", CStr(dtBegin.Month),
            "drp_EndYear", CStr(dtEnd.Year), "drp_EndMonth", CStr(dtEnd.Month), "txt_TotalRepaymentAmount", strTotalAmount, "btn_AddAutoRepayment", "Add Repayments")
    End Sub

    ''' <summary>The texts of a Combobox's options (its datalist).</summary>
    Private Function ComboOptions(ByVal objClient As SiteClient, ByVal strId As String) As List(Of String)
        Dim strList As String = Regex.Match(objClient.Html, "<datalist id=""" & strId & "_list"">(.*?)</datalist>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Matches(strList, "<option value=""([^""]*)""").Cast(Of Match)().Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToList()
    End Function

    ''' <summary>The message the grid shows after a command.</summary>
    Private Function GridMessage(ByVal objClient As SiteClient) As String
        Return WebUtility.HtmlDecode(Regex.Match(objClient.Html, "<div class=""ob_gridMessage"">(.*?)</div>", RegexOptions.Singleline).Groups(1).Value).Trim()
    End Function

    ''' <summary>The grid row of the employee's loan (Nothing when none), asserting there is one at most.</summary>
    Private Function LoanRow(ByVal objClient As SiteClient, ByVal strEmployee As String) As String
        Dim strCode As String = Regex.Escape(WebUtility.HtmlEncode(strEmployee.Split(":"c)(0)))
        Dim objRows As MatchCollection = Regex.Matches(objClient.Html, "<tr>(?:(?!</tr>).)*?<td>" & strCode & "</td>(?:(?!</tr>).)*</tr>", RegexOptions.Singleline)
        Assert.True(objRows.Count <= 1)
        Return If(objRows.Count = 0, Nothing, objRows(0).Value)
    End Function

    ''' <summary>The texts of a row's cells.</summary>
    Private Function RowCells(ByVal strRow As String) As String()
        Return Regex.Matches(strRow, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) WebUtility.HtmlDecode(Regex.Replace(m.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()
    End Function

    Private Function LoanIdOf(ByVal strRow As String) As String
        Return Regex.Match(strRow, "data-loanid=""(\d+)""").Groups(1).Value
    End Function

    ''' <summary>Follows the repayment count link of the employee's loan on the loans page.</summary>
    Private Sub OpenRepayments(ByVal objClient As SiteClient, ByVal objEmployee As Employee)
        Dim strRow As String = LoanRow(objClient, EmployeeOption(objEmployee))
        objClient.Get("/PayRoll/" & WebUtility.HtmlDecode(Regex.Match(strRow, "href=""(LoanRepayment\.aspx[^""]*)""").Groups(1).Value))
        Assert.EndsWith("/PayRoll/LoanRepayment.aspx", objClient.Url.AbsolutePath)
    End Sub

    ''' <summary>Fills the repayment form and presses Save (the grid's Insert); strId "0" adds one.</summary>
    Private Sub SaveRepayment(ByVal objClient As SiteClient, ByVal strId As String, ByVal strMonth As String, ByVal strYear As String, ByVal strAmount As String, ByVal blnAutoDeduct As Boolean, ByVal strRemarks As String)
        Dim lstFields As New List(Of String) From {"Hdn_LoanRepaymentId", strId, "drp_RepaymentMonth", strMonth, "drp_RepaymentYear", strYear,
            "txt_Amount", strAmount, "txt_Remarks", strRemarks, "__EVENTARGUMENT", "Insert"}
        If blnAutoDeduct Then
            lstFields.AddRange({"Chk_AutoDeduct", "on"})
        End If
        objClient.PostBack("Dg_LoanRepayment", lstFields.ToArray())
    End Sub

    ''' <summary>The repayments listed: month|year|amount|remarks.</summary>
    Private Function RepaymentRows(ByVal objClient As SiteClient) As String()
        Return Regex.Matches(objClient.Html, "<tr>(?:(?!</tr>).)*?data-month=(?:(?!</tr>).)*</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) String.Join("|", RowCells(m.Value).Take(4))).ToArray()
    End Function

    Private Function RepaymentIdOf(ByVal objClient As SiteClient) As String
        Return Regex.Match(objClient.Html, "data-id=""(\d+)"" data-month").Groups(1).Value
    End Function

#End Region

End Class
