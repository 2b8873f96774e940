' Employee login page that checks a captcha, requires a login name and password, encrypts the
' password with the library helper and passes the filled employee object to the employee
' management layer. A non-empty error message or an EmployeeId of 0 after that call keeps the user
' on the page with a message. Otherwise a new GUID is stored in both the session and an AuthToken
' cookie, the employee object is put in the session, and the browser is redirected to the
' attendance logs page. A first, non-postback load with no AuthToken in the session turns off
' caching, ends the session and expires the session and AuthToken cookies.
Imports eTimeTrackLiteLibrary
Imports System.Web

Partial Class EmployeeLogin
    Inherits System.Web.UI.Page

    Protected Sub Btn_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' A non-empty captcha error means the code was rejected, and none of the login steps run.
        If CaptchaControl1.ErrorMessage <> "" Then
            lbl_InValidError.Text = "Invalid Code"
        Else

            Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee

            ' Only the login name is trimmed, so a password made only of spaces passes its check.
            If Trim(txt_LoginName.Text) = "" Then
                lbl_InValidError.Text = "Error:-Please Enter Login Name."
                Exit Sub
            End If
            If Txt_Password.Text = "" Then
                lbl_InValidError.Text = "Error:-Please Enter Password."
                Exit Sub
            End If
            objEmployee.LoginName = txt_LoginName.Text
            If Txt_Password.Text <> "" Then
                objEmployee.LoginPassword = eTimeTrackLiteLibrary.Utilities.EncryptPassword.getEncryptedPassword(Txt_Password.Text)
            End If
            ' Afterwards the code reads objError.Message and objEmployee.EmployeeId, treating any
            ' message as an error and an EmployeeId of 0 as no match.
            Manage.EmployeeManagement.GetEmployeeLoginDetails(objEmployee, objError)
            If objError.Message <> "" Then
                lbl_InValidError.Text = "Error:-" + objError.Message
            Else
                If objEmployee.EmployeeId = 0 Then
                    lbl_InValidError.Text = "Error:-Can't Login, Invalid Login Details."
                    Exit Sub
                Else
                    ' The same GUID goes to the session and the cookie, so the two values match
                    ' for this login.
                    Dim LoginToken As String = System.Guid.NewGuid().ToString()
                    Session("AuthToken") = LoginToken
                    Response.Cookies.Add(New HttpCookie("AuthToken", LoginToken))
                    Session.Add("LoginEmployee", objEmployee)
                    Response.Redirect("Manage/EmployeeAttendanceLogs.aspx")
                End If

            End If
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The empty Catch lets the page carry on even if any of these shared objects cannot be
            ' disposed.
            eTimeTrackLiteLibrary.DatabaseConnection.objOLEConnection.Dispose()
            eTimeTrackLiteLibrary.DatabaseConnection.objOLEConnectionTrans.Dispose()
            eTimeTrackLiteLibrary.DatabaseConnection.objOleDBCommand.Dispose()
        Catch ex As Exception

        End Try
        If Not IsPostBack Then
            If Session("AuthToken") Is Nothing Then
                Response.AddHeader("Pragma", "no-cache")
                Response.CacheControl = "no-cache"
                Response.Cache.SetAllowResponseInBrowserHistory(False)
                Response.Cache.SetCacheability(HttpCacheability.NoCache)
                Response.Cache.SetNoStore()
                Response.Expires = -1
                Session.Abandon()
                Session.Clear()
                Session.RemoveAll()
                ClientScript.RegisterClientScriptBlock(Me.GetType(), "signout", "DisableHistory()", True)

                If (Request.Cookies("ASP.NET_SessionId") IsNot Nothing) Then
                    Response.Cookies("ASP.NET_SessionId").Value = [String].Empty
                    ' An expiry date in the past makes the browser discard the cookie.
                    Response.Cookies("ASP.NET_SessionId").Expires = DateTime.Now.AddMonths(-20)
                End If

                Response.Cookies("AuthToken").Value = [String].Empty
                Response.Cookies("AuthToken").Expires = DateTime.Now.AddMonths(-20)
            End If
        End If

    End Sub
End Class
