Imports eTimeTrackLiteLibrary

Partial Public Class Manage_Employees
    Inherits System.Web.UI.Page

    Protected Sub btn_UpdateSave1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_UpdateSave1.Click

        Dim strAction As String = Hdn_Action.Value
        Dim strActionValue As String = Hdn_ActionValue.Value
        Dim strUserName As String
        Dim ListEmployeeId As ArrayList
        Dim objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim strDetailField As String = ""
        If strAction = "Update Status" Or strAction = "Update HolidayGroup" Then
            strDetailField = strAction.Replace("Update ", "")
        Else
            strDetailField = strAction.Replace("Update ", "") & "Id"
        End If

        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ListEmployeeId = New ArrayList
        If (Not (Dg_Employee.SelectedRecords Is Nothing)) Then
            For Each HashList As Hashtable In Dg_Employee.SelectedRecords
                ListEmployeeId.Add(CInt(HashList.Item("EmployeeId")))
            Next
        End If
        strUserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        Manage.EmployeeManagement.UpdateMultipleEmployee(ListEmployeeId, strDetailField, strActionValue, strUserName, objErrorObj)
        If objErrorObj.Message <> "" Then
            ShowMessage(objErrorObj.Message)
            Exit Sub
        Else
            PopulateDatagrid()
            ShowMessage(ListEmployeeId.Count & " Employees " & strAction.Replace("Update ", "") & " Updated Successfully")
        End If

    End Sub
    Protected Sub btn_UpdateSaveCombo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_UpdateSaveCombo.Click
        Dim strAction As String = Hdn_Action.Value
        Dim strActionValue As String = Hdn_ActionValue.Value
        Dim strUserName As String
        Dim ListEmployeeId As ArrayList
        Dim objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim strDetailField As String = strAction.Replace("Update ", "")
        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ListEmployeeId = New ArrayList
        If (Not (Dg_Employee.SelectedRecords Is Nothing)) Then
            For Each HashList As Hashtable In Dg_Employee.SelectedRecords
                ListEmployeeId.Add(CInt(HashList.Item("EmployeeId")))
            Next
        End If
        strUserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        Manage.EmployeeManagement.UpdateMultipleEmployee(ListEmployeeId, strDetailField, strActionValue, strUserName, objErrorObj)
        If objErrorObj.Message <> "" Then
            ShowMessage(objErrorObj.Message)
            Exit Sub
        Else
            PopulateDatagrid()
            ShowMessage(ListEmployeeId.Count & " Employees " & strAction.Replace("Update ", "") & " Updated Successfully")
        End If
    End Sub


    Public Sub ShowMessage(ByVal Msg As String)
        Dim strScript As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        Page.RegisterStartupScript("regJSval", strScript)
    End Sub

    Protected Sub btn_DeleteEmployees_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_DeleteEmployees.Click
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ListEmployeeId As ArrayList
        ListEmployeeId = New ArrayList
        Dim EmployeeId As Integer
        Dim UserLogin As String
        Dim strDeleteErrors As String = ""
        If (Not (Dg_Employee.SelectedRecords Is Nothing)) Then
            For Each HashList As Hashtable In Dg_Employee.SelectedRecords
                objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                EmployeeId = CInt(HashList.Item("EmployeeId"))
                UserLogin = (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)).Login
                Manage.EmployeeManagement.DeleteEmployeeById(EmployeeId, UserLogin, objErrorObj)
                If objErrorObj.Message <> "" Then
                    strDeleteErrors &= objErrorObj.Message & " "
                End If
            Next
            If strDeleteErrors <> "" Then
                ShowMessage(strDeleteErrors)
            Else
                PopulateDatagrid()
                Me.ShowMessage(Dg_Employee.SelectedRecords.Count.ToString() & " Employees Deleted Successfully")
            End If
        Else
            ShowMessage(" Select employee to delete.")
        End If
        Wnd_DeleteEmployees.Visible = False
    End Sub
    Private Sub GenerateAuditLog(ByRef objAuditLog As eTimeTrackLiteLibrary.Data.Master.AuditLogs)

        Dim strIpAddress As String = Utilities.CommonFunctions.GetIpAddress()

        objAuditLog.IPAddress = strIpAddress
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString


    End Sub

    Protected Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Response.Redirect("Employees.aspx?Company=" & drp_FilterCompany.SelectedValue _
                          & "&Designation=" & drp_FilterDesignation.SelectedValue _
                          & "&Status=" & drp_FilterStatus.SelectedValue _
                          & "&Type=" & drp_FilterEmployementType.SelectedValue)
    End Sub
End Class
