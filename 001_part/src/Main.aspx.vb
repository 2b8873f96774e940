#Region "Include DLLs"

Imports System
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web.Security
Imports System.Data.SqlClient

Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Transaction
Imports eTimeTrackLiteLibrary.Data.Leave
Imports eTimeTrackLiteLibrary.Data.Exception
Imports eTimeTrackLiteLibrary.Data.Admin

#End Region

Partial Public Class Main
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request, first turning off caching, then checking the referrer and the
    ''' session, and only then writing the greeting and any requested startup page.
    ''' </summary>
    Protected Sub Main_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' These settings together keep browsers and the server from storing or replaying this
        ' page, so after logoff the back button cannot show a logged-in page.
        System.Web.HttpContext.Current.Response.Cache.SetAllowResponseInBrowserHistory(False)
        System.Web.HttpContext.Current.Response.Cache.SetCacheability(HttpCacheability.NoCache)
        System.Web.HttpContext.Current.Response.Cache.SetNoServerCaching()
        System.Web.HttpContext.Current.Response.Cache.SetNoStore()


        Response.Cache.SetExpires(DateTime.Now.AddSeconds(60))
        Response.Cache.SetValidUntilExpires(True)

        ' The referrer check is skipped when the path contains "Default"; any other request
        ' without a referrer is sent to LogOut.aspx.
        If Not Request.FilePath.Contains("Default") Then
            Dim RefferUrl As String = ""

            If Request.UrlReferrer IsNot Nothing Then
                RefferUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If RefferUrl = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' Without a LoginEmployee in the session, the user is sent to Default.aspx.
        If Session("LoginEmployee") Is Nothing Then
            Response.Redirect("Default.aspx")
        Else
            If Session("LoginEmployee") Is Nothing Then
                mySessionTimeOutWindow.Visible = True
                mySessionTimeOutWindow.VisibleOnLoad = True
            Else

                If Not Page.IsPostBack Then
                    ' The welcome text is shown only when C1 is non-empty; otherwise the label is
                    ' cleared.
                    If CType(Session("LoginEmployee"), Employee).C1 <> "" Then
                        lbl_LoginDetails.Text = "Welcome, " & CType(Session("LoginEmployee"), Employee).EmployeeName & ". You Last Visited the site on " & CType(Session("LoginEmployee"), Employee).C1 & " IST   "
                    Else
                        lbl_LoginDetails.Text = ""
                    End If
                    lblFooter.Visible = True
                    lblFooter.Text = "Powered by <a class='LogOffButton' href='http://esslindia.com' target='__Blank'>torraNia India</a>&nbsp;"
                End If

                If Not Request.QueryString("Page") Is Nothing Then
                    ' JavaScriptStringEncode escapes the Page value so quotes in it cannot end the
                    ' script string, and the script asks the parent window's splMain to load that
                    ' page into 'RightContent'.
                    Dim myScript As String = "window.parent.splMain.loadPage('RightContent', '" & HttpUtility.JavaScriptStringEncode(Request.QueryString("Page")) & "' );"
                    Me.Page.RegisterStartupScript("MyScript", "<script language=javascript>" & myScript & "</script>")
                End If

            End If
        End If

    End Sub

    Protected Sub lnk_LogOff_Click(sender As Object, e As EventArgs) Handles lnk_LogOff.Click
        ' Abandoning the session removes LoginEmployee, so the next Main_Load redirects to
        ' Default.aspx.
        Session.Abandon()
        Response.Redirect("~/Default.aspx")
    End Sub
End Class
