' Lets a logged-in user send a support complaint to a remote service. Page_Load guards every
' request: it sends the browser to the logout page when there is no referring page (except on
' Default pages) or when the session and cookie auth tokens differ. It also redirects through
' script when the login or the master settings are missing from session. The submit button calls
' Process, which checks that the remote host is reachable, validates the form fields in order,
' gathers employee, device and licence data, and posts everything as a URL-encoded form. Every
' outcome is shown through lblError.
Imports System.IO
Imports eTimeTrackLiteLibrary
Imports System.Resources
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Data.Common
Imports System.Net
Imports System.Text
Imports System.Web
Imports System.Text.RegularExpressions


Partial Class RaiseComplaintWithessl
    Inherits System.Web.UI.Page


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim oldURL As String
        Dim currentURL As String
        Dim strURL() As String

        ' The last segment of the referrer is the page the user came from; an empty value means
        ' the page was opened directly, which counts as a logout everywhere except Default pages.
        If Not Request.FilePath.Contains("Default") Then
            oldURL = ""
            If Request.UrlReferrer IsNot Nothing Then
                strURL = Request.UrlReferrer.Segments
                oldURL = strURL(strURL.Length - 1)
            End If

            If oldURL = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' Both tokens must exist and be equal. Response.Redirect ends the request by default, so
        ' no later check runs after a mismatch.
        If (Session("AuthToken") IsNot Nothing) AndAlso (Request.Cookies("AuthToken") IsNot Nothing) Then
            If Not (Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If


        If (Session("LoginUser") Is Nothing) Then
            ' The script acts on the browser window that holds this frame, so the whole window
            ' leaves the page, not just this frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            If Session("MasterSettings") Is Nothing Then
                Response.Write("<script type='text/javascript'>top.location.href='Default.aspx'</script>")
            Else

                ' Autocomplete is turned off only on first load, not on postbacks.
                If Not IsPostBack Then

                    txt_CustomerName.Attributes.Add("autocomplete", "off")
                    txt_City.Attributes.Add("autocomplete", "off")
                    txt_Address.Attributes.Add("autocomplete", "off")
                    txt_Description.Attributes.Add("autocomplete", "off")
                    txt_PersonName.Attributes.Add("autocomplete", "off")
                    txt_PersoneMail.Attributes.Add("autocomplete", "off")
                    txt_PersonNumber.Attributes.Add("autocomplete", "off")


                End If

            End If

        End If


    End Sub

    Private Sub Process()

        lblError.Text = ""

        Try

            ' Opening a read stream to the support host checks that it can be reached; the content
            ' is discarded, and any failure stops before validation.
            Using client = New WebClient()
                Using responseStream = client.OpenRead("https://support.example")

                End Using

            End Using

        Catch
            lblError.Text = "Network error.Try after sometime."
            Exit Sub

        End Try

        ' Required fields are checked in a fixed order and only the first empty one is reported.
        ' For example, if both city and address are missing, only the city message is shown.
        If txt_CustomerName.Text = "" Then
            lblError.Text = "Enter Customer Name."
            Exit Sub

        End If

        If txt_City.Text = "" Then
            lblError.Text = "Enter Customer City."
            Exit Sub

        End If

        If txt_Address.Text = "" Then
            lblError.Text = "Enter Customer Address."
            Exit Sub

        End If

        If txt_PersonName.Text = "" Then
            lblError.Text = "Enter contact person name."
            Exit Sub

        End If

        If txt_PersonNumber.Text = "" Then
            lblError.Text = "Enter Contact Person Number."
            Exit Sub

        End If

        If txt_PersoneMail.Text = "" Then
            lblError.Text = "Enter Contact Person eMail."
            Exit Sub

        End If

        If txt_Description.Text = "" Then
            lblError.Text = "Enter valid description."
            Exit Sub

        End If

        Try

            Dim myString As String

            myString = "^([0-9a-zA-Z]([-\.\w]*[0-9a-zA-Z])*@([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,9})$"

            If (System.Text.RegularExpressions.Regex.IsMatch(txt_PersoneMail.Text, myString)) Then
            Else
                lblError.Text = "Email  is not valid."
                Exit Sub
            End If

        Catch ex As Exception

        End Try

        Try

            ' Looks for a run of 10 digits starting with 7, 8 or 9 anywhere in the text. For
            ' example, 9876543210 matches and 5876543210 does not.
            Dim regexPhoneNo As Regex = New Regex("(0/91)?[7-9][0-9]{9}")

            If (regexPhoneNo.IsMatch(txt_PersonNumber.Text)) Then
            Else
                lblError.Text = "Phone Number is not valid."
                Exit Sub
            End If

        Catch ex As Exception

        End Try


        Dim numOfEmp, numOfDevices As Integer
        numOfEmp = 0
        numOfDevices = 0

        Dim activationCode, licenseKey As String

        ' The activation code and licence come from the MasterSettings object that Page_Load
        ' required to be in session.
        activationCode = DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ActivationCodeFromFile
        licenseKey = DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).License
        Dim serialNumbers As String
        serialNumbers = ""


        Dim errObj As New ErrorObj()


        Try

            ' Failure is reported through errObj.Message; a non-empty message is shown as is and
            ' stops the submission.
            Manage.EmployeeManagement.getEmployeeAndDeviceCount(numOfEmp, numOfDevices, errObj)

            If errObj.Message <> "" Then
                lblError.Text = errObj.Message
                Exit Sub

            End If

        Catch ex As Exception
            lblError.Text = "Error while fetching employee and devices details."
            Exit Sub

        End Try

        Try

            ' A fresh ErrorObj stops the previous call's state from being read as a serial-number
            ' failure.
            errObj = New ErrorObj()

            Manage.DeviceManagement.GetAllDeviceSerialNumbers(serialNumbers, errObj)

            If errObj.Message <> "" Then
                lblError.Text = errObj.Message
                Exit Sub

            End If

        Catch ex As Exception
            lblError.Text = "Error while fetching device serialnumbers."
            Exit Sub

        End Try

        Try

            Dim post_url As String
            Dim httpRequest As HttpWebRequest
            Dim textEncoding As ASCIIEncoding
            Dim postParams As String
            Dim postBytes As Byte()
            Dim requestStream As Stream

            post_url = "https://support.example/ReceiveComplaints.aspx"
            textEncoding = New ASCIIEncoding()

            ' Each value is URL-encoded so that characters such as & or = in user text cannot
            ' split or add form fields. The encoded text is plain ASCII, so ASCIIEncoding loses
            ' nothing.
            postParams = String.Format("CustomerName={0}&CustomerCity={1}&CustomerAddress={2}&ContactPersonName={3}&ContactPersonNumber={4}&ContactPersonEmail={5}&Description={6}&EmployeesCount={7}&DevicesCount={8}&SerialNumbers={9}&ActivationCode={10}&LicenseKey={11}", HttpUtility.UrlEncode(txt_CustomerName.Text.Trim()), HttpUtility.UrlEncode(txt_City.Text.Trim()), HttpUtility.UrlEncode(txt_Address.Text.Trim()), HttpUtility.UrlEncode(txt_PersonName.Text.Trim()), HttpUtility.UrlEncode(txt_PersonNumber.Text.Trim()), HttpUtility.UrlEncode(txt_PersoneMail.Text.Trim()), HttpUtility.UrlEncode(txt_Description.Text.Trim()), HttpUtility.UrlEncode(numOfEmp.ToString().Trim()), HttpUtility.UrlEncode(numOfDevices.ToString().Trim()), HttpUtility.UrlEncode(serialNumbers.ToString().Trim()), HttpUtility.UrlEncode(activationCode.ToString().Trim()), HttpUtility.UrlEncode(licenseKey.ToString().Trim()))
            postBytes = textEncoding.GetBytes(postParams)
            httpRequest = DirectCast(WebRequest.Create(post_url), HttpWebRequest)
            httpRequest.Method = "POST"
            httpRequest.ContentType = "application/x-www-form-urlencoded"
            ' ContentLength must equal the number of bytes written below.
            httpRequest.ContentLength = postBytes.Length

            requestStream = httpRequest.GetRequestStream()
            ' Finally closes the stream even if Write throws; closing it completes the request
            ' body before GetResponse.
            Try
                requestStream.Write(postBytes, 0, postBytes.Length)
            Finally
                requestStream.Close()
            End Try

            ' The response body is ignored. GetResponse throws for error statuses, so reaching the
            ' thank-you line means the post was accepted.
            Using httpResponse As HttpWebResponse = DirectCast(httpRequest.GetResponse(), HttpWebResponse)
            End Using

            lblError.Text = "Thank you for raising the request. torraNia will get back to you."

        Catch ex As Exception
            lblError.Text = "Error while submitting.Please contact admin."

        End Try


    End Sub


    Protected Sub btn_Submit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Submit.Click
        Process()
    End Sub

End Class
