Imports System.Data.SqlClient
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports System.IO
Imports System.Drawing.Imaging

Partial Public Class Manage_Companies
    Inherits System.Web.UI.Page
    Public pic() As Byte
    ''' <summary>
    ''' The checks run in a fixed order: referrer, then session token against cookie, then logged-in
    ''' user. A failure at any step sends the browser away before permissions are applied or the
    ''' grid is bound.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Put user code to initialize the page here

        If (Not Request.FilePath.Contains("Default")) Then
            Dim urlReferrer As String = ""
            If (Not Request.UrlReferrer Is Nothing) Then
                ' This keeps only the last path segment of the referring URL, so urlReferrer stays
                ' empty only when no referrer was sent.
                urlReferrer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If (urlReferrer = "") Then

                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The token held in session must equal the AuthToken cookie's value. A missing token on
        ' either side, or a mismatch, redirects to logout.
        If (Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing) Then
            If ((Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value))) Then

                Response.Redirect("~/LogOut.aspx")
            End If
        Else

            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' With no logged-in user, a script replaces the parent window's location with the
            ' start page, so any enclosing frame is left as well.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()
            ' The grid is bound only on the first request; postbacks rely on the grid events and
            ' RebindGrid.
            If (Not Page.IsPostBack) Then
                PopulateDatagrid()
            End If
        End If

    End Sub
    'Check operations allowed for Roles
    Public Sub CheckPermission()
        ' Users without ViewCompanies are sent to the permissions page before any column changes
        ' are made.
        If Not DirectCast(Session("LoginUser"), Admin.User).PermissionNameList.Contains("ViewCompanies") Then
            'Redirect to UserPermissions Page
            Response.Redirect("~/UserPermissions.aspx")
            Exit Sub
        End If
        ' Without DeleteCompanies, the first column headed "Delete" loses its header and its
        ' delete action. This must run before the loop below, which blanks that header text.
        If Not DirectCast(Session("LoginUser"), Admin.User).PermissionNameList.Contains("DeleteCompanies") Then
            'If No delete permission then REmove Delete column
            For i As Integer = 0 To Dg_Company.Columns.Count - 1
                If Dg_Company.Columns(i).HeaderText = "Delete" Then
                    Dg_Company.Columns(i).HeaderText = ""
                    Dg_Company.Columns(i).AllowDelete = False
                    Exit For
                End If
            Next
        End If
        ' Any remaining "Delete" or "Edit" headers are blanked so the action columns show no
        ' caption.
        For i As Integer = 0 To Dg_Company.Columns.Count - 1
            If Dg_Company.Columns(i).HeaderText = "Delete" Or Dg_Company.Columns(i).HeaderText = "Edit" Then
                Dg_Company.Columns(i).HeaderText = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' This handles both adding and editing from the grid. A hidden id of 0 means a new company and
    ''' any other id means an update, and the outcome text is written into the record's "Error"
    ''' field.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim errorObj As New Common.ErrorObj
        Dim company As New Master.Company
        Dim url As String
        company.CompanyFName = Trim(txt_companyFName.Text)
        company.CompanySName = Trim(txt_companySName.Text)
        ' Only the address has single quotes doubled; both names are trimmed and the other fields
        ' pass as typed.
        company.Address = txt_addess.Text.Replace("'", "''")
        company.IsVisible = chk_IsVisible.Checked
        company.CompanyeMail = txt_eMail.Text
        company.CompanyWebsite = txt_Website.Text
        company.CompanyId = CInt(Hdn_CompanyId.Value)


        'Upload file
        pic = Nothing
        url = HiddenPath.Value

        Try
        Catch ex As Exception
        End Try

        ' After AddCompany, the id read back from company is appended to the user's
        ' comma-separated CompanyIdList, so IsAllowedCompany accepts it for later edits in this
        ' session.
        If company.CompanyId = 0 Then

            eTimeTrackLiteLibrary.Manage.CompanyManagement.AddCompany(company, DirectCast(Session("LoginUser"), Admin.User).UserId, errorObj)
            If errorObj.Message <> "" Then
                e.Record("Error") = errorObj.Message
            Else
                e.Record("Error") = "Company Added Successfully. "
                'Append New Company Id with Users's CompanyId List
                DirectCast(Session("LoginUser"), Admin.User).CompanyIdList &= "," & CStr(company.CompanyId)
            End If
        ElseIf Not IsAllowedCompany(company.CompanyId) Then

            ' Updates are refused for any id not in the user's CompanyIdList.
            e.Record("Error") = "Cannot alter this company   "
            'cannot alter Default company
        ElseIf (company.CompanyId = 1 AndAlso (company.CompanySName.ToLower().Trim() <> "default" Or company.CompanyFName.ToLower().Trim() <> "default")) Then

            ' Company 1 may be saved only while both names still read "default", ignoring case and
            ' surrounding spaces. For example, "Default " passes, but "Head Office" is refused.
            e.Record("Error") = "Cannot alter Default company   "
        Else

            eTimeTrackLiteLibrary.Manage.CompanyManagement.UpdateCompany(company, errorObj)
            If errorObj.Message <> "" Then
                e.Record("Error") = errorObj.Message
            Else
                e.Record("Error") = "Company updated Successfully. "
            End If
        End If

    End Sub
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        ' Permission is checked again here because removing the column only changes the display.
        If Not DirectCast(Session("LoginUser"), Admin.User).PermissionNameList.Contains("DeleteCompanies") Then
            e.Record("Error") = "You do not have permission to delete companies. "
            Exit Sub
        End If

        Dim companyId As Integer
        Dim errorObj As New Common.ErrorObj
        ' The id comes from the hidden field, not from the grid record.
        companyId = CInt(Hdn_CompanyId.Value)
        ' Company 1 can never be deleted.
        If companyId = 1 Then
            e.Record("Error") = "Cannot delete Default company   "
            Exit Sub
        End If

        eTimeTrackLiteLibrary.Manage.CompanyManagement.DeleteCompany(companyId, errorObj)
        If errorObj.Message <> "" Then
            e.Record("Error") = errorObj.Message
        Else
            e.Record("Error") = "Company Deleted Successfully. "
        End If
    End Sub
    ''' <summary>
    ''' Populate The datagrid with the Data
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateDatagrid()
        Dim ds As New DataView()
        Dim errorObj As New Common.ErrorObj
        ' The view is filtered by whether the user may see invisible companies and by the user's
        ' CompanyIdList. On error, the grid is left unbound.
        eTimeTrackLiteLibrary.Manage.CompanyManagement.GetCompanyDetails(ds, DirectCast(Session("LoginUser"), Admin.User).AccessInvisible, DirectCast(Session("LoginUser"), Admin.User).CompanyIdList, errorObj)
        If errorObj.Message <> "" Then
            Return
        End If
        For i As Integer = 0 To ds.Count - 1 Step 1
            ' Invisible companies stay listed, but " (InVisible) " is appended to the full name in
            ' the view before binding, so "Acme" becomes "Acme (InVisible) ".
            If (ds(i)("CompanyIsVisible") = False) Then
                ds(i)("CompanyFName") = ds(i)("CompanyFName") & " (InVisible) "
            End If
        Next
        Dg_Company.DataSource = ds
        Dg_Company.DataBind()

    End Sub
    ''' <summary>
    ''' Reloads the grid on postback events, since Page_Load binds only on the first request.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
    ''' <summary>
    ''' The id is compared with each comma-separated entry after trimming, so "1, 5,12" allows 5 but
    ''' not 2. A null list allows nothing.
    ''' </summary>
    Private Function IsAllowedCompany(ByVal companyId As Integer) As Boolean
        Dim idList As String = DirectCast(Session("LoginUser"), Admin.User).CompanyIdList
        If idList Is Nothing Then Return False
        For Each id As String In idList.Split(","c)
            If id.Trim() = CStr(companyId) Then Return True
        Next
        Return False
    End Function
End Class
