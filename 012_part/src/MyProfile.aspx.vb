' Fills the profile form for the logged-in employee. Page_Load first requires the AuthToken held
' in the session to equal the AuthToken cookie, sending the user to LogOut.aspx when either is
' missing or they differ. It then sends the parent window to the start page if no employee is in
' session. On the first request only, LoadPersonalDetails fetches the employee's record, copies
' each non-empty field into its text box and shows the stored photo inline.
Public Partial Class MyProfile
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Response.Redirect with one argument ends the request, so the code after this block runs
        ' only when both tokens exist and match.
        If (Session("AuthToken") IsNot Nothing) Then
            If (Request.Cookies("AuthToken") IsNot Nothing) Then
                If (Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")

        End If

        ' The script targets window.parent, so when the page sits inside a frame the whole window
        ' navigates, not just the frame.
        If (Session("LoginEmployee") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")

        Else
            ' Loading only on the first request keeps postbacks from overwriting what the user has
            ' typed with stored values.
            If Page.IsPostBack = False Then
                LoadPersonalDetails()

            End If
        End If
    End Sub
    Private Sub LoadPersonalDetails()

        Dim EmpId As String = CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeId
        Dim dsEmpDetails As New DataSet
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsByLoginEmployeeId(dsEmpDetails, EmpId, objErr)

        ' When the library reports an error message, nothing is filled in and every field keeps
        ' its markup default.
        If objErr.Message <> "" Then
        Else
            ' Only the first returned row is shown.
            If dsEmpDetails.Tables(0).Rows.Count > 0 Then
                With dsEmpDetails.Tables(0).Rows(0)
                    txt_EmployeeCode.Text = .Item("EmployeeCode").ToString()
                    txt_EmployeeName.Text = .Item("EmployeeName").ToString()
                    ' A DBNull column gives an empty string from ToString, so missing optional
                    ' fields are skipped and their text boxes stay unchanged.
                    If (Not String.IsNullOrEmpty(.Item("CompanySName").ToString())) Then
                        txt_Company.Text = .Item("CompanySName").ToString()
                    End If
                    If (Not String.IsNullOrEmpty(.Item("DepartmentSName").ToString())) Then
                        txt_Department.Text = .Item("DepartmentSName").ToString()
                    End If
                    If (Not String.IsNullOrEmpty(.Item("Designation").ToString())) Then
                        txt_Designation.Text = .Item("Designation").ToString()
                    End If
                    If (Not String.IsNullOrEmpty(.Item("EmployeeCodeInDevice").ToString())) Then
                        txt_DeviceCode.Text = .Item("EmployeeCodeInDevice").ToString()
                    End If
                    If (Not String.IsNullOrEmpty(.Item("DOJ").ToString())) Then
                        ' The stored value is parsed with CDate under the current culture and
                        ' rewritten as yyyy-MM-dd, whatever format it had.
                        txt_DOJ.Text = CDate(.Item("DOJ").ToString()).ToString("yyyy-MM-dd")
                    End If
                    If (Not String.IsNullOrEmpty(.Item("Email").ToString())) Then
                        txt_Email.Text = .Item("Email").ToString()
                    End If
                    If (Not String.IsNullOrEmpty(.Item("ContactNo").ToString())) Then
                        txt_ContactNo.Text = .Item("ContactNo").ToString()
                    End If
                    If (Not String.IsNullOrEmpty(.Item("DOB").ToString())) Then
                        txt_DOB.Text = CDate(.Item("DOB").ToString()).ToString("yyyy-MM-dd")
                    End If
                    If (Not String.IsNullOrEmpty(.Item("FatherName").ToString())) Then
                        txt_FatherName.Text = .Item("FatherName").ToString()
                    End If
                    If (Not String.IsNullOrEmpty(.Item("MotherName").ToString())) Then
                        txt_MotherName.Text = .Item("MotherName").ToString()
                    End If
                    If (Not String.IsNullOrEmpty(.Item("PermanentAddress").ToString())) Then
                        txt_PermanentAddress.Text = .Item("PermanentAddress").ToString()
                    End If
                    If (Not String.IsNullOrEmpty(.Item("ResidentialAddress").ToString())) Then
                        txt_ResidentAddress.Text = .Item("ResidentialAddress").ToString()
                    End If
                    Dim EmployeePhotoAry() As Byte = Nothing
                    Try
                        ' Assigning a DBNull or non-binary value to a Byte array throws; the catch
                        ' turns that into Nothing. In that case no ImageUrl is set at all, while
                        ' an empty array gets the placeholder image.
                        EmployeePhotoAry = .Item("EmployeePhoto")
                    Catch ex As Exception
                        EmployeePhotoAry = Nothing
                    End Try
                    Dim BinData() As Byte
                    If Not EmployeePhotoAry Is Nothing Then
                        BinData = EmployeePhotoAry
                        If BinData.Length = 0 Then
                            Me.EmployeePhoto.ImageUrl = "~/Images/noPhoto.jpg"
                        Else
                            ' Embedding the bytes as a base64 data URI shows the photo without a
                            ' separate image request.
                            Me.EmployeePhoto.ImageUrl = "data:image/jpg;base64," + Convert.ToBase64String(BinData)
                        End If

                    End If
                End With
            End If
        End If
    End Sub
End Class
