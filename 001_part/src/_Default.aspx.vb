Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Manage
Imports System.Web.Services
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Web

Partial Public Class _Default
    Inherits System.Web.UI.Page


#Region " Page Load "

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This records the full request URL on the library's DatabaseConnection before any login
        ' work. It is assigned again further down.
        eTimeTrackLiteLibrary.DatabaseConnection.CurrentURL = Request.Url.ToString

        ' Reaching the login page with an AuthToken cookie ends the earlier login the same way
        ' LogOut.aspx does: no-cache headers, session abandoned, and both cookies expired. A fresh
        ' login then gets a new token.
        If Request.Cookies("AuthToken") IsNot Nothing Then
            Response.AddHeader("Pragma", "no-cache")
            Response.CacheControl = "no-cache"
            Response.Cache.SetAllowResponseInBrowserHistory(False)
            Response.Cache.SetCacheability(HttpCacheability.NoCache)
            Response.Cache.SetNoStore()
            Response.Expires = -1

            'log the user out of the application 
            Session.Abandon()
            Session.Clear()
            Session.RemoveAll()

            ClientScript.RegisterClientScriptBlock(Me.GetType(), "signout", "DisableHistory()", True)
            If Request.Cookies("ASP.NET_SessionId") IsNot Nothing Then
                Response.Cookies("ASP.NET_SessionId").Value = String.Empty
                Response.Cookies("ASP.NET_SessionId").Expires = DateTime.Now.AddMonths(-20)
            End If
            'Remove AuthToken.
            Response.Cookies("AuthToken").Value = String.Empty
            Response.Cookies("AuthToken").Expires = DateTime.Now.AddMonths(-20)
        End If


        eTimeTrackLiteLibrary.DatabaseConnection.CurrentURL = Request.Url.ToString

        ' Both LoginName and LoginPassword must be in the query string to log in without the
        ' button. Because And is used, both tests are evaluated.
        If Request.QueryString("LoginName") IsNot Nothing And Request.QueryString("LoginPassword") IsNot Nothing Then
            EmployeeLogin()
        End If

    End Sub

#End Region

    Protected Sub Btn_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click

        EmployeeLogin()
    End Sub

    Sub EmployeeLogin()
        Dim objEmployee As New Employee
        Dim objErrorObj As New ErrorObj

        ' The query string name wins over the text box whenever it is present, on postback too.
        If Request.QueryString("LoginName") IsNot Nothing Then
            objEmployee.LoginName = Request.QueryString("LoginName")
        Else
            objEmployee.LoginName = Txt_UserLogin.Text
        End If


        ' This lookup by login name fills MigrateToOtherCryptography, which decides how the
        ' entered password is turned into the value the login check compares.
        EmployeeManagement.CheckForMigratedToOtherCryptography(objEmployee, objErrorObj)

        If objEmployee.MigrateToOtherCryptography = 0 Then


            Try
                Dim MD5Password As String
                'This code is to find out encrypted md5 password from server and then match both password and then allow employee to login.
                Dim result As String = ""
                MD5Password = ""
                ' Timeout is in milliseconds, so the service call may take up to 10 seconds. A
                ' timeout or any other failure stops the login with a retry message.
                Dim objDeviceActivationCodeWebService As New DeviceActivationReference.DeviceActivationCodeWebService
                objDeviceActivationCodeWebService.Timeout = 10000

                '------------ Calling GetEncryptedMD5Password Webservice Method with Login password parameter -----------'
                MD5Password = objDeviceActivationCodeWebService.GetEncryptedMD5Password(Txt_Password.Text, result)

                ' When a hash is returned, it goes in LoginPassword and the library's encryption
                ' of the same text goes in LoginNewPassword. When the reply is empty,
                ' LoginPassword stays unset.
                If MD5Password <> "" Then
                    objEmployee.LoginPassword = MD5Password
                    objEmployee.LoginNewPassword = EncryptPassword.getEncryptedPassword(Txt_Password.Text)
                End If

            Catch ex As Exception
                lbl_InValidError.Text = "Error:-Unable to verify password at this time. Please try again."
                Exit Sub
            End Try
        Else
            ' For migrated accounts, a query string password is passed through as already
            ' encrypted, while a typed one is encrypted here.
            If Request.QueryString("LoginPassword") IsNot Nothing Then
                objEmployee.LoginPassword = Request.QueryString("LoginPassword")
            Else
                objEmployee.LoginPassword = EncryptPassword.getEncryptedPassword(Txt_Password.Text)
            End If
        End If


        'If it Login is success then maintain only Employee details in Session.
        objErrorObj = New ErrorObj

        Dim objAuditLog As New AuditLogs
        objAuditLog.AuditLogType = "ESSAuditLogs"

        ' This fills objEmployee from the stored data. An EmployeeId still 0 afterwards means no
        ' match, which is logged as a failed login.
        EmployeeManagement.GetEmployeeLoginDetails(objEmployee, objErrorObj)

        If objErrorObj.Message <> "" Then
            lbl_InValidError.Text = "Error:-" & objErrorObj.Message
            Exit Sub
        End If

        If objEmployee.EmployeeId = 0 Then
            objAuditLog.UserName = Txt_UserLogin.Text
            objAuditLog.OperationType = "Employee Log In"
            objAuditLog.Description = "Failure."
            GenerateAuditLog(objAuditLog)
            eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
            lbl_InValidError.Text = "Can't Login, Invalid UserName or Password."

            Exit Sub
        End If


        Dim objMasterSetting As New eTimeTrackLiteLibrary.Data.Admin.MasterSettings
        objErrorObj = New ErrorObj

        ' The settings are stored in the session before their error check, so a failure leaves
        ' them there but stops before the employee is stored.
        MasterSettingsManagement.GetMasterSettingsDetails(objMasterSetting, objErrorObj, True)
        Session.Add("MasterSettings", objMasterSetting)

        If objErrorObj.Message <> "" Then
            lbl_InValidError.Text = objErrorObj.Message
            Exit Sub
        End If

        Session.Add("LoginEmployee", objEmployee)
        Session.Add("NowLogin", Now.ToString("dd-MMM-yyyy hh:mm:ss tt"))

        ' A fresh GUID goes in both the session and a cookie. ChangePassword.aspx compares the two
        ' on each load and logs out on any difference.
        Dim AuthToken As String = Guid.NewGuid().ToString()
        Session("AuthToken") = AuthToken
        Dim AuthTokenCookie As New HttpCookie("AuthToken", AuthToken)
        Response.Cookies.Add(AuthTokenCookie)


        'Audit Log
        objAuditLog.UserName = Txt_UserLogin.Text
        objAuditLog.OperationType = "Employee Log In"
        objAuditLog.Description = "Success."
        GenerateAuditLog(objAuditLog)
        eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
        ' A Page query value is forwarded to Main.aspx so the user lands on the requested page.
        If Request.QueryString("Page") IsNot Nothing Then
            Dim Page = Request.QueryString("Page")
            Response.Redirect("Main.aspx?Page=" + Page)
        Else
            Response.Redirect("Main.aspx")
        End If

    End Sub

    Protected Sub lnkForgotPasswprd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkForgotPasswprd.Click
        ' This registers a startup script that calls OpenPopUpWindow when the returned page loads.
        Me.Page.ClientScript.RegisterStartupScript(Me.GetType, "OpenWin", "<script>OpenPopUpWindow()</script>")
    End Sub

    ''' <summary>
    ''' This fills the fields shared by success and failure entries. The caller sets user, operation
    ''' and description, then saves the log.
    ''' </summary>
    Private Sub GenerateAuditLog(ByRef objAuditLog As AuditLogs)
        'Get IP Address of Employee
        Dim IPAddress As String = CommonFunctions.GetIpAddress()
        objAuditLog.IPAddress = IPAddress

        ' hh with tt gives a 12-hour time with AM/PM, such as 01:05:09 PM.
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss tt")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString()


    End Sub
End Class
