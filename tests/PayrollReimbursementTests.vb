Imports System.Data
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The reimbursements page (014 PayRoll_Reimbrusment, PayRoll/Reimbrusment.aspx): its grid lists the
''' reimbursements, the form in its flyout adds or edits one (the grid's InsertCommand, with the
''' employee and reason Comboboxes' texts in the record), the grid's Delete removes one.
''' </summary>
Public Class PayrollReimbursementTests

    Private Shared ReadOnly objEmployee As New Lazy(Of Employee)(Function() MakeEmployee(UniqueName("R"), "reimbursement-pass"))

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheReimbursementsWithTheirEmployee()
        Dim intId As Integer = AddReimbursement(New Date(2024, 2, 14), 750, UniqueName("Travel"))

        Dim objClient As SiteClient = OpenPage()

        Dim strRow As String = RowWith(objClient, "data-id=""" & intId & """")
        Assert.Equal({objEmployee.Value.EmployeeCode, objEmployee.Value.EmployeeName, "14/02/2024"}, Cells(strRow).Take(3).ToArray())
        Assert.Equal("750", Cells(strRow)(4))
    End Sub

    <Fact>
    Public Sub Add_SavesTheFormAsANewReimbursement()
        Dim strReason As String = UniqueName("Fuel")
        Dim objClient As SiteClient = OpenPage()

        Save(objClient, "0", EmployeeOption(), strReason, "2024-03-09", "1200", True, "Bills attached")

        Assert.Equal("Reimbursement Added Successfully.", GridMessage(objClient))
        Dim strRow As String = RowWith(objClient, strReason)
        Assert.Equal({objEmployee.Value.EmployeeCode, objEmployee.Value.EmployeeName, "09/03/2024", strReason, "1200", "Bills attached"}, Cells(strRow).Take(6).ToArray())
        Assert.Contains("data-approved=""-1""", strRow)
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheReimbursement()
        Dim intId As Integer = AddReimbursement(New Date(2024, 2, 14), 750, UniqueName("Travel"))
        Dim strReason As String = UniqueName("Hotel")
        Dim objClient As SiteClient = OpenPage()

        Save(objClient, CStr(intId), EmployeeOption(), strReason, "2024-04-20", "900", True, "Edited")

        Assert.Equal("Reimbursement Updated Successfully.", GridMessage(objClient))
        Dim strRow As String = RowWith(objClient, "data-id=""" & intId & """")
        Assert.Equal({"20/04/2024", strReason, "900", "Edited"}, Cells(strRow).Skip(2).Take(4).ToArray())
        Assert.Contains("data-approved=""-1""", strRow)
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheReimbursementItNames()
        Dim intId As Integer = AddReimbursement(New Date(2024, 2, 14), 750, UniqueName("Travel"))
        Dim objClient As SiteClient = OpenPage()
        Dim strRowIndex As String = Regex.Match(RowWith(objClient, "data-id=""" & intId & """"), "'(Delete:\d+)'").Groups(1).Value

        objClient.PostBack("Dg_Reimbrusment", "Hdn_ReimbursementId", CStr(intId), "__EVENTARGUMENT", strRowIndex)

        Assert.Equal("Reimbursement Deleted Successfully.", GridMessage(objClient).Trim())
        Assert.Null(RowWith(objClient, "data-id=""" & intId & """"))
    End Sub

#End Region

#Region "Rules"

    ''' <summary>An impossible date is refused with its message; so is a code no employee has (the reimbursement would be no one's).</summary>
    <Fact>
    Public Sub Save_WithAnInvalidDateOrAnUnknownEmployee_IsRefused()
        Dim strReason As String = UniqueName("Meal")
        Dim objClient As SiteClient = OpenPage()

        Save(objClient, "0", EmployeeOption(), strReason, "2023-02-30", "100", False, "")
        Assert.Equal("'Please enter valid Reimbursement Date'", GridMessage(objClient))

        Save(objClient, "0", UniqueName("NOSUCH") & ":Nobody", strReason, "2024-03-09", "100", False, "")
        Assert.Contains("foreign key constraint fails", GridMessage(objClient))
        Assert.Null(RowWith(objClient, strReason))
    End Sub

    ''' <summary>The reason box offers the reasons given before; the employee box the employees.</summary>
    <Fact>
    Public Sub TheFormsBoxes_OfferTheEmployeesAndTheReasonsGiven()
        Dim strReason As String = UniqueName("Phone")
        AddReimbursement(New Date(2024, 2, 14), 300, strReason)

        Dim objClient As SiteClient = OpenPage()

        Assert.Contains("<option value=""" & strReason & """>", Regex.Match(objClient.Html, "<datalist id=""drp_Reason_list"">.*?</datalist>", RegexOptions.Singleline).Value)
        Assert.Contains("<option value=""" & EmployeeOption() & """>", Regex.Match(objClient.Html, "<datalist id=""drp_EmployeeCode_list"">.*?</datalist>", RegexOptions.Singleline).Value)
    End Sub

#End Region

#Region "Helpers"

    Private Function OpenPage() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/PayRoll/Reimbrusment.aspx")
        Assert.EndsWith("/PayRoll/Reimbrusment.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    Private Function EmployeeOption() As String
        Return objEmployee.Value.EmployeeCode & ":" & objEmployee.Value.EmployeeName
    End Function

    Private Function AddReimbursement(ByVal dtDate As Date, ByVal dblAmount As Double, ByVal strReason As String) As Integer
        Dim objError As New ErrorObj
        ReimbursementManagement.AddReimbursement(New Reimbursement With {.EmployeeId = objEmployee.Value.EmployeeId, .ReimbursementDate = dtDate, .ReimbursementAmount = dblAmount, .ReimbursementReason = strReason}, objError)
        Assert.Equal("", objError.Message)
        Dim dvReimbursements As New DataView
        ReimbursementManagement.GetReimbursementList(dvReimbursements, "ReimbursementReason='" & strReason & "'", "0", objError)
        Return CInt(dvReimbursements(0)("ReimbursementId"))
    End Function

    ''' <summary>
    ''' Fills the form and presses Save as a browser does: the script copies the Comboboxes' texts
    ''' into the grid's record (Dg_Reimbrusment$...) and posts the grid's Insert.
    ''' </summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strId As String, ByVal strEmployee As String, ByVal strReason As String, ByVal strDate As String,
                     ByVal strAmount As String, ByVal blnApproved As Boolean, ByVal strRemarks As String)
        Dim arrDate As String() = strDate.Split("-"c)
        Dim lstFields As New List(Of String) From {"Hdn_ReimbursementId", strId, "drp_EmployeeCode", strEmployee, "drp_Reason", strReason,
            "drp_DOLYear", arrDate(0), "drp_DOLmonth", arrDate(1), "drp_DOLday", arrDate(2), "txt_Amount", strAmount, "txt_Remarks", strRemarks,
            "Dg_Reimbrusment$EmployeeCode", strEmployee, "Dg_Reimbrusment$ReimbursementReason", strReason, "__EVENTARGUMENT", "Insert"}
        If blnApproved Then
            lstFields.AddRange({"chk_IsApproved", "on"})
        End If
        objClient.PostBack("Dg_Reimbrusment", lstFields.ToArray())
    End Sub

#End Region

End Class
