Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.WebControls.Button
Imports System.Web.UI.HtmlControls
Imports System.Data.OleDb
Imports System.Linq
Imports eTimeTrackLiteLibrary

Partial Class Manage_UpdateEmployeeRegDetails
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shows and saves one employee's registration details: the employee is named by the
    ''' EmployeeCode, EmployeeName and EmployeeId query values. Each request first passes a referrer
    ''' check on first visits and an AuthToken match between session and cookie, and goes to
    ''' LogOut.aspx if either fails. On first load the query values fill the heading labels and the
    ''' EmployeeId hidden field, and LoadEmployeeDetails fills the text boxes from that id.
    ''' btnUpdate_Click copies every text box into an Employee object, saves it through
    ''' EmployeeManagement, and on success reloads the form from the store.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (IsPostBack = False) Then
            ' Pages whose path contains "Default" skip this check; any other page reached with no
            ' referrer at all is sent to log out.
            If Not Request.FilePath.Contains("Default") Then
                Dim UrlReferrer As String = ""
                If Request.UrlReferrer IsNot Nothing Then
                    ' Keeps only the last path segment, so a referrer ending in
                    ' "/Manage/EmployeeList.aspx" gives "EmployeeList.aspx"; this is empty only
                    ' when there is no referrer.
                    UrlReferrer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
                End If
                If UrlReferrer = "" Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            End If
        End If

        ' Runs on postbacks too, so every request needs both tokens present and equal.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If (IsPostBack = False) Then
            If Session("LoginUser") Is Nothing Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Else
                ' Starts at "0" so that LoadEmployeeDetails skips the lookup when the id cannot be
                ' read from the query string.
                EmployeeId.Value = "0"
                ' A missing query key makes ToString throw, and the catch skips the rest of the
                ' assignments, so EmployeeId keeps "0" if any key before it is absent.
                Try
                    lbl_EmployeeName.Text = HttpUtility.HtmlEncode(Request.QueryString("EmployeeCode").ToString() & ":" & Request.QueryString("EmployeeName").ToString())
                    ltlEmployeeId.Text = HttpUtility.HtmlEncode(Request.QueryString("EmployeeCode").ToString())
                    ltlEmployeeName.Text = HttpUtility.HtmlEncode(Request.QueryString("EmployeeName").ToString())
                    EmployeeId.Value = Request.QueryString("EmployeeId").ToString()
                Catch ex As Exception
                End Try
                LoadEmployeeDetails(EmployeeId.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called on first load and again after a successful save, so the boxes always show what the
    ''' store returned.
    ''' </summary>
    Private Sub LoadEmployeeDetails(ByVal EmployeeId As String)
        ' The string is converted to a number for this test, so "0" leaves every text box blank.
        If Not EmployeeId = 0 Then
            Dim oErrorObj As New Data.Common.ErrorObj
            Dim oEmployee As New Data.Master.Employee
            oEmployee.EmployeeId = EmployeeId
            ' Fills oEmployee in place and reports failure only through oErrorObj.Message, which
            ' is why a non-empty message stops before any box is overwritten.
            Manage.EmployeeManagement.GetEmployeeRegistrationDetailsById(oEmployee, oErrorObj)
            If Not oErrorObj.Message = "" Then
                lblError.Text = oErrorObj.Message
                Exit Sub
            End If

            txtRegAadhaar.Text = oEmployee.RegAadhaar
            txtRegCategory.Text = oEmployee.RegCategory
            txtRegPosition.Text = oEmployee.RegPosition
            txtRegDepartment.Text = oEmployee.RegDepartment
            txtRegPosting.Text = oEmployee.RegPosting
            txtRegDate.Text = oEmployee.RegDate
            txtRegLocation.Text = oEmployee.RegLocation
            txtRegOfficerName.Text = oEmployee.RegOfficerName
            txtRegOdfficerDesignation.Text = oEmployee.RegOdfficerDesignation
            txtRegPersonalName1.Text = oEmployee.RegPersonalName1
            txtRegPersonalDesignation1.Text = oEmployee.RegPersonalDesignation1
            txtRegPersonalDepartment1.Text = oEmployee.RegPersonalDepartment1
            txtRegPersonalOrganization1.Text = oEmployee.RegPersonalOrganization1
            txtRegPersonalName2.Text = oEmployee.RegPersonalName2
            txtRegPersonalDesignation2.Text = oEmployee.RegPersonalDesignation2
            txtRegPersonalDepartment2.Text = oEmployee.RegPersonalDepartment2
            txtRegPersonalOrganization2.Text = oEmployee.RegPersonalOrganization2
            txtRegPersonalName3.Text = oEmployee.RegPersonalName3
            txtRegPersonalDesignation3.Text = oEmployee.RegPersonalDesignation3
            txtRegPersonalDepartment3.Text = oEmployee.RegPersonalDepartment3
            txtRegPersonalOrganization3.Text = oEmployee.RegPersonalOrganization3
            txtRegPersonalName4.Text = oEmployee.RegPersonalName4
            txtRegPersonalDesignation4.Text = oEmployee.RegPersonalDesignation4
            txtRegPersonalDepartment4.Text = oEmployee.RegPersonalDepartment4
            txtRegPersonalOrganization4.Text = oEmployee.RegPersonalOrganization4
        End If
    End Sub

    Protected Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.Click
        Dim oErrorObj As New Data.Common.ErrorObj
        Dim oEmployee As New Data.Master.Employee
        ' Taken from the query string, which is still in the page URL on postback, rather than
        ' from the hidden field.
        oEmployee.EmployeeId = Request.QueryString("EmployeeId").ToString()
        oEmployee.RegAadhaar = txtRegAadhaar.Text
        oEmployee.RegCategory = txtRegCategory.Text
        oEmployee.RegPosition = txtRegPosition.Text
        oEmployee.RegDepartment = txtRegDepartment.Text
        oEmployee.RegPosting = txtRegPosting.Text
        oEmployee.RegDate = txtRegDate.Text
        oEmployee.RegLocation = txtRegLocation.Text
        oEmployee.RegOfficerName = txtRegOfficerName.Text
        oEmployee.RegOdfficerDesignation = txtRegOdfficerDesignation.Text
        oEmployee.RegPersonalName1 = txtRegPersonalName1.Text
        oEmployee.RegPersonalDesignation1 = txtRegPersonalDesignation1.Text
        oEmployee.RegPersonalDepartment1 = txtRegPersonalDepartment1.Text
        oEmployee.RegPersonalOrganization1 = txtRegPersonalOrganization1.Text
        oEmployee.RegPersonalName2 = txtRegPersonalName2.Text
        oEmployee.RegPersonalDesignation2 = txtRegPersonalDesignation2.Text
        oEmployee.RegPersonalDepartment2 = txtRegPersonalDepartment2.Text
        oEmployee.RegPersonalOrganization2 = txtRegPersonalOrganization2.Text
        oEmployee.RegPersonalName3 = txtRegPersonalName3.Text
        oEmployee.RegPersonalDesignation3 = txtRegPersonalDesignation3.Text
        oEmployee.RegPersonalDepartment3 = txtRegPersonalDepartment3.Text
        oEmployee.RegPersonalOrganization3 = txtRegPersonalOrganization3.Text
        oEmployee.RegPersonalName4 = txtRegPersonalName4.Text
        oEmployee.RegPersonalDesignation4 = txtRegPersonalDesignation4.Text
        oEmployee.RegPersonalDepartment4 = txtRegPersonalDepartment4.Text
        oEmployee.RegPersonalOrganization4 = txtRegPersonalOrganization4.Text

        ' Every field is sent, including blank ones, so clearing a box clears the stored value.
        Manage.EmployeeManagement.UpdateEmployeeRegistrationDetailsById(oEmployee, oErrorObj)
        ' Clears any message from an earlier postback before the result of this save is shown.
        lblError.Text = ""
        If Not oErrorObj.Message = "" Then
            lblError.Text = oErrorObj.Message
        Else
            lblError.Text = "Employee details updated Successfully. "
            ' The hidden field keeps the id set on first load because its value is posted back
            ' with the form.
            LoadEmployeeDetails(EmployeeId.Value)
        End If
    End Sub
End Class
