Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Master

Partial Class Manage_EmployeePayDetails
    Inherits System.Web.UI.Page

#Region "Variables"

    ''' <summary>
    ''' Filled by loadBankName and then searched by LoadDetails to find the saved bank, so
    ''' loadBankName has to run first. On a postback it is a new, empty list, because a page
    ''' instance serves only one request.
    ''' </summary>
    Dim objBankNameList As New ArrayList

#End Region

#Region "Control Events"

    ''' <summary>
    ''' Checks run in a fixed order: referrer, then the session/cookie token, then the logged-in
    ''' user, then the permission. Each failure redirects, and Response.Redirect ends the request.
    ''' Form data is loaded only on the first request, not on postbacks.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' A request with no referrer, such as a typed URL, gives an empty last segment and is sent
        ' to log out. Paths containing "Default" skip this check.
        If Not Request.FilePath.Contains("Default") Then
            Dim lastSegment As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                lastSegment = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If lastSegment = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The token must be present in both the session and the cookie and must match exactly. If
        ' either one is missing, the user is logged out.
        If Not Session("AuthToken") Is Nothing Then
            If Not (Request.Cookies("AuthToken") Is Nothing) Then
                If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' With no logged-in user, a script sends the parent window to the start page. Nothing else
        ' is loaded for this request.
        If (Session("LoginUser") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            ' Runs on postbacks too, so button and grid events are also covered by the permission
            ' check.
            CheckPermission()
            If Not IsPostBack Then
                loadBankName()
                ' The label shows "name:code", for example "Asha:E01". The text is HTML-encoded
                ' because it comes straight from the query string.
                lbl_EmployeeName.Text = System.Web.HttpUtility.HtmlEncode(Request.QueryString("EmployeeName") & ":" & Request.QueryString("EmployeeCode"))
                LoadDetails()
                PopulateDatagrid()
            End If
        End If


    End Sub

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Casts the session user without a null check. Page_Load calls it only after confirming
    ''' LoginUser is set.
    ''' </summary>
    Public Sub CheckPermission()
        Dim user As eTimeTrackLiteLibrary.Data.Admin.User
        user = Session("LoginUser")
        If Not user.PermissionNameList.Contains("PayrollManagement") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Copies the form fields into a pay-details object. The hidden id then decides whether to
    ''' update the existing row or add a new one.
    ''' </summary>
    Protected Sub btn_Update_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Update.Click
        Dim objEmployeePayDetails As New EmployeePayDetails
        Dim objError As New ErrorObj

        objEmployeePayDetails.BankAccountNumber = txt_bankAccountNo.Text
        objEmployeePayDetails.BankName = Drp_Bankname.Text
        objEmployeePayDetails.ESICNumber = txt_ESICNumber.Text
        objEmployeePayDetails.ISCECode = txt_IFSECode.Text
        objEmployeePayDetails.PANCardNumber = txt_PANCARDNumber.Text
        objEmployeePayDetails.EmployeeId = Request.QueryString("EmployeeId")
        objEmployeePayDetails.EmployeePayDetailId = Hdn_EmployeePayDetailsId.Value
        ' Radio index 0 maps to "Bank Transfer" and index 1 to "Cheque/DD". Anything else,
        ' including no selection, maps to "Cash". These are the same strings LoadDetails matches
        ' when it selects a button.
        If rbtn_PaymentType.Items(0).Selected = True Then
            objEmployeePayDetails.PaymentType = "Bank Transfer"
        ElseIf rbtn_PaymentType.Items(1).Selected = True Then
            objEmployeePayDetails.PaymentType = "Cheque/DD"
        Else
            objEmployeePayDetails.PaymentType = "Cash"
        End If

        objEmployeePayDetails.PFNumber = txt_PFno.Text
        objEmployeePayDetails.PFScheme = drp_PFScheme.Text

        ' A hidden id of 0 means LoadDetails found no saved row for this employee.
        If objEmployeePayDetails.EmployeePayDetailId <> 0 Then
            EmployeeManagement.UpdateEmployeePayDetailsByEmployeeId(objEmployeePayDetails, objError)
        Else
            EmployeeManagement.AddEmployeePayDetails(objEmployeePayDetails, objError)
        End If


        If Not objError.Message = "" Then
            lbl_Error.Text = objError.Message
            Exit Sub
        Else
            lbl_Error.Text = "Employee Pay Details Updated Successfully"
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Only the first selected grid row is used. Its id and the employee's query values are
    ''' URL-encoded into the structure editor link, tagged with Action=EmployeePayDetails.
    ''' </summary>
    Public Sub Edit_onserverclick(ByVal sender As Object, ByVal e As EventArgs)

        If Not dg_EmployeeSalary.SelectedRecords Is Nothing Then
            ' This key exists because PopulateDatagrid renamed the SALARYSTRUCTUREID column.
            Dim SalaryStructureId As String = CType(dg_EmployeeSalary.SelectedRecords(0), Hashtable)("SalaryStructureId")
            Dim url As String = "EmployeeSalaryStructure.aspx?" & "EmployeeId=" & System.Web.HttpUtility.UrlEncode(Request.QueryString("EmployeeId")) & "&EmployeeCode=" & System.Web.HttpUtility.UrlEncode(Request.QueryString("EmployeeCode")) & "&EmployeeName=" & System.Web.HttpUtility.UrlEncode(Request.QueryString("EmployeeName")) & "&SalaryStructureId=" & System.Web.HttpUtility.UrlEncode(SalaryStructureId) & "&Action=EmployeePayDetails"
            Response.Redirect(url)
        End If

    End Sub

    ''' <summary>
    ''' Deletes a structure only if it is found with EmployeeId&gt;0 within the user's company list.
    ''' The result text is returned to the grid through e.Record("Error").
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim dvOwnSalaryStructure As New DataView
        ' CInt turns the hidden value into a number before it goes into the filter. For example,
        ' "12" produces " EmployeeId>0 AND SalaryStructureId=12". A non-numeric value throws
        ' instead.
        SalaryStructureManagement.GetSalaryStructureListwithFilterExpression(dvOwnSalaryStructure, " EmployeeId>0 AND SalaryStructureId=" & CInt(Hdn_SalaryStructureId.Value).ToString, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, objError)
        ' An empty result with no lookup error is reported as not found, and the delete is
        ' skipped.
        If objError.Message = "" AndAlso dvOwnSalaryStructure.Count = 0 Then
            objError.Message = "Salary Structure not found."
        End If
        If objError.Message = "" Then
            SalaryStructureManagement.DeleteSalaryStructure(CInt(Hdn_SalaryStructureId.Value), objError)
        End If

        If Not objError.Message = "" Then
            e.Record("Error") = objError.Message
        Else
            e.Record("Error") = "Salary Structure Deleted Successfully. "
        End If


    End Sub

    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)

        PopulateDatagrid()

    End Sub
#End Region

#Region "Private Functions"

    ''' <summary>
    ''' If the lookup fails, the message is shown and the dropdown stays unbound.
    ''' </summary>
    Private Sub loadBankName()


        Dim objError As New ErrorObj

        EmployeeManagement.GetBankNameList(objBankNameList, objError)
        If objError.Message <> "" Then
            ShowMessage(objError.Message)
        Else
            Drp_Bankname.DataSource = objBankNameList
            Drp_Bankname.DataBind()
        End If
    End Sub

    Private Sub LoadDetails()

        Dim objEmployeePayDetails As New EmployeePayDetails
        objEmployeePayDetails.EmployeeId = Request.QueryString("EmployeeId")
        Dim objError As New ErrorObj

        EmployeeManagement.GetEmployeePayDetailsByEmployeeId(objEmployeePayDetails, objError)


        If Not objError.Message = "" Then
            ShowMessage(objError.Message)
            Exit Sub
        End If

        txt_bankAccountNo.Text = objEmployeePayDetails.BankAccountNumber
        ' ArrayList.IndexOf returns -1 when the saved bank is not in the list. The index stays 0
        ' only if the call throws.
        Dim index As Integer = 0
        Try
            index = objBankNameList.IndexOf(objEmployeePayDetails.BankName)
        Catch
        End Try
        Drp_Bankname.SelectedIndex = index
        txt_ESICNumber.Text = objEmployeePayDetails.ESICNumber
        txt_IFSECode.Text = objEmployeePayDetails.ISCECode
        txt_PANCARDNumber.Text = objEmployeePayDetails.PANCardNumber
        ' An empty or unknown saved type falls back to Bank Transfer.
        If objEmployeePayDetails.PaymentType = "Bank Transfer" Then
            rbtn_PaymentType.Items(0).Selected = True
        ElseIf objEmployeePayDetails.PaymentType = "Cheque/DD" Then
            rbtn_PaymentType.Items(1).Selected = True
        ElseIf objEmployeePayDetails.PaymentType = "Cash" Then
            rbtn_PaymentType.Items(2).Selected = True
        Else
            rbtn_PaymentType.Items(0).Selected = True
        End If

        txt_PFno.Text = objEmployeePayDetails.PFNumber
        drp_PFScheme.Text = objEmployeePayDetails.PFScheme

        ' Stores the row id so that btn_Update_Click can choose between update and add on the next
        ' postback.
        Hdn_EmployeePayDetailsId.Value = objEmployeePayDetails.EmployeePayDetailId


    End Sub

    Private Sub PopulateDatagrid()

        ' The query string is converted implicitly to Integer, so a non-numeric EmployeeId throws
        ' here.
        Dim EmployeeId As Integer = Request.QueryString("EmployeeId")
        Dim dvSalaryStructure As New DataView
        Dim objError As New ErrorObj
        eTimeTrackLiteLibrary.Manage.SalaryStructureManagement.GetSalaryStructureListByEmployeeId(dvSalaryStructure, EmployeeId, objError)
        If Not objError.Message = "" Then
            ShowMessage(objError.Message)
            Exit Sub
        End If
        ' Renames the column so the grid and Edit_onserverclick can use the key
        ' "SalaryStructureId".
        dvSalaryStructure.Table.Columns("SALARYSTRUCTUREID").ColumnName = "SalaryStructureId"
        dg_EmployeeSalary.DataSource = dvSalaryStructure
        dg_EmployeeSalary.DataBind()

    End Sub
    Public Sub ShowMessage(ByVal Msg As String)

        ' JavaScriptStringEncode escapes quotes, so the message fits safely inside the
        ' single-quoted alert.
        Dim Message As [String] = "<script language=JavaScript> alert('" + System.Web.HttpUtility.JavaScriptStringEncode(Msg) + "'); </script>"
        ' Uses a fixed key, so if several messages are raised in one request, only the first one
        ' registered is shown.
        Page.RegisterStartupScript("regJSval", Message)

    End Sub
#End Region

End Class
