Imports System.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The payroll formula settings (014 PayRoll_PayRollFormulaSettings, PayRoll/PayRollFormulaSettings.aspx):
''' a formula a component (HRA, DA, Conveyance, PT, TDS, PF, OT, LOP, ESIC), written with the names
''' Basic, HRA, DA and Conveyance and kept with their codes B, H, D and C. The formulas are shared by
''' the whole site, so each test leaves none behind.
''' </summary>
Public Class PayrollFormulaTests

#Region "Jobs"

    <Fact>
    Public Sub View_ShowsEachFormulaWithTheComponentsNames()
        Try
            Dim objClient As SiteClient = OpenPage()
            AddFormula("HRA", "B*0.4+D")
            AddFormula("PFEmployee", "(B+D)*0.12")
            AddFormula("PFEmployer", "(B+D)*0.13")

            objClient.Get("/PayRoll/PayRollFormulaSettings.aspx")

            Assert.Equal({"Formula", "Basic*0.4+DA"}, {SelectedOption(objClient, "drp_HRA"), objClient.InputValue("txt_HRA")})
            Assert.Equal({"Formula", "(Basic+DA)*0.12", "(Basic+DA)*0.13"}, {SelectedOption(objClient, "drp_PF"), objClient.InputValue("txt_EmployeePF"), objClient.InputValue("txt_EmployerPF")})
            Assert.Equal({"Manual", ""}, {SelectedOption(objClient, "drp_DA"), objClient.InputValue("txt_DA")})
        Finally
            ClearFormulas()
        End Try
    End Sub

    ''' <summary>
    ''' Save keeps the formulas of the components set to Formula (in codes, over one saved before)
    ''' and clears the others; with every component Manual it clears them all.
    ''' </summary>
    <Fact>
    Public Sub Save_KeepsTheFormulasAndClearsTheManualComponents()
        Try
            Dim objClient As SiteClient = OpenPage()
            AddFormula("DA", "B*0.1")
            AddFormula("HRA", "B*0.5")

            Save(objClient, "drp_HRA", "Formula", "hdn_HRA", "Basic*0.4+Conveyance", "drp_DA", "Manual",
                 "drp_ESIC", "Formula", "hdn_EmployeeESIC", "(Basic+HRA)*0.0175", "hdn_EmployerESIC", "(Basic+HRA)*0.0475")

            Assert.Equal("Payroll Formulas saved successfully.", objClient.Text("lbl_PayrollError"))
            Assert.Equal({"ESICEmployee=(B+H)*0.0175", "ESICEmployer=(B+H)*0.0475", "HRA=B*0.4+C"}, SavedFormulas())

            objClient = OpenPage()
            Save(objClient, "drp_HRA", "Manual", "drp_ESIC", "Manual")
            Assert.Equal("Payroll Formulas saved successfully.", objClient.Text("lbl_PayrollError"))
            Assert.Empty(SavedFormulas())
        Finally
            ClearFormulas()
        End Try
    End Sub

#End Region

#Region "Rules"

    ''' <summary>
    ''' A component set to Formula with no formula stops the save with its message; the components
    ''' before it in the order (HRA, DA, Conveyance, PT, TDS, PF...) are saved, those after it are not.
    ''' </summary>
    <Fact>
    Public Sub Save_OfAFormulaComponentWithoutFormula_StopsThere()
        Try
            Dim objClient As SiteClient = OpenPage()

            Save(objClient, "drp_HRA", "Formula", "hdn_HRA", "Basic*0.4", "drp_PF", "Formula", "hdn_EmployeePF", "Basic*0.12", "hdn_EmployerPF", "",
                 "drp_OtPerHour", "Formula", "hdn_OT", "Basic/200")

            Assert.Equal("Please Specify PFEmployer Formula.", objClient.Text("lbl_PayrollError"))
            Assert.Equal({"HRA=B*0.4"}, SavedFormulas())

            Save(objClient, "drp_PF", "Manual", "drp_TDS", "Formula", "hdn_TDS", "")
            Assert.Equal("Please Specify TDS Formula.", objClient.Text("lbl_PayrollError"))
        Finally
            ClearFormulas()
        End Try
    End Sub

#End Region

#Region "Helpers"

    Private Function OpenPage() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/PayRoll/PayRollFormulaSettings.aspx")
        Assert.EndsWith("/PayRoll/PayRollFormulaSettings.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>
    ''' Presses Save as a browser does: its script copies each formula box into its hidden field,
    ''' which the page saves from (arrFields gives the lists and hidden fields that differ).
    ''' </summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal ParamArray arrFields As String())
        Dim lstFields As New List(Of String)
        For Each kvBox As KeyValuePair(Of String, String) In New Dictionary(Of String, String) From {{"txt_HRA", "hdn_HRA"}, {"txt_DA", "hdn_DA"}, {"txt_Conveyance", "hdn_Conveyance"},
                {"txt_PT", "hdn_PT"}, {"txt_TDS", "hdn_TDS"}, {"txt_EmployeePF", "hdn_EmployeePF"}, {"txt_EmployerPF", "hdn_EmployerPF"}, {"txt_OtPerHour", "hdn_OT"},
                {"txt_LOPPerDay", "hdn_LOP"}, {"txt_EmployeeESIC", "hdn_EmployeeESIC"}, {"txt_EmployerESIC", "hdn_EmployerESIC"}}
            lstFields.AddRange({kvBox.Value, objClient.InputValue(kvBox.Key)})
        Next
        lstFields.AddRange(arrFields)
        lstFields.AddRange({"btn_OK", "Save"})
        objClient.PostBack("", lstFields.ToArray())
    End Sub

    Private Sub AddFormula(ByVal strName As String, ByVal strValue As String)
        Dim objError As New ErrorObj
        PayrollFormulaManagement.AddPayrollFormula(New PayrollFormula With {.FormulaName = strName, .FormulaValue = strValue}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>The formulas saved, as Name=Value by name.</summary>
    Private Function SavedFormulas() As String()
        Dim dvFormulas As New DataView
        Dim objError As New ErrorObj
        PayrollFormulaManagement.GetPayrollFormulaList(dvFormulas, objError)
        Return dvFormulas.Cast(Of DataRowView)().Select(Function(r) r("FormulaName").ToString() & "=" & r("FormulaValue").ToString()).ToArray()
    End Function

    Private Sub ClearFormulas()
        For Each strFormula As String In SavedFormulas()
            PayrollFormulaManagement.DeletePayrollFormula(strFormula.Split("="c)(0), New ErrorObj)
        Next
    End Sub

#End Region

End Class
