' Builds the main menu page for a logged-in user and hides or disables menu entries according to
' the host, the license, the employee and device counts, the user's permissions and the shift
' mode. Page_Load first blocks browser and server caching, checks the referrer and session, and
' then sets up the menus on the first load only. Each later check can only switch off items that
' earlier steps left on, except the device-count rule, which re-enables Utilities and Reports.
' EnableDisableMenuItem runs last, reading the same MasterSettings session object as the license
' checks.
Imports System.Web
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin

Partial Public Class Main
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        HttpContext.Current.Response.Cache.SetAllowResponseInBrowserHistory(False)
        HttpContext.Current.Response.Cache.SetCacheability(HttpCacheability.NoCache)
        HttpContext.Current.Response.Cache.SetNoServerCaching()
        HttpContext.Current.Response.Cache.SetNoStore()
        Response.Cache.SetExpires(DateTime.Now.AddSeconds(60))
        Response.Cache.SetValidUntilExpires(True)
        'firewall protection 
        If Not Request.FilePath.Contains("Default") Then
            '' based on referrer 
            Dim strReferrer As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                ' Keeps only the last path segment of the referrer, so a referrer ending in
                ' "/Main.aspx" yields "Main.aspx".
                strReferrer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            ' The value stays empty only when the request carries no referrer, so a direct request
            ' to any page whose path lacks "Default" is sent to the logout page.
            If strReferrer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session check runs even after the referrer check passes, and the menu setup below
        ' runs only on the first load.
        If Session("LoginUser") Is Nothing Then
            Response.Redirect("~/Default.aspx")
        ElseIf Not Page.IsPostBack Then
            Me.lblLogin.Text = CType(Session("LoginUser"), User).Login

            MenuItemDB1.Visible = True

            MenuItemDB2.Visible = True

            MenuSeparatorDB1.Visible = True
            MenuSeparatorDB2.Visible = True

            MenuAboutUs.Visible = True
            Try

                ' Any exception here, such as a missing application value that makes ToString
                ' fail, is ignored, and the menus keep the visibility set just above.
                If Application.Item("GlobalPageRequestURL").ToString.ToLower.Contains("hostedportal.example") Then
                    MenuItemDB1.Visible = False
                    MenuItemDB2.Visible = False
                    MenuSeparatorDB1.Visible = False

                    MenuSeparatorDB2.Visible = False
                    Easymenu1.RemoveItemAt(3)
                End If
            Catch ex As Exception

            End Try
            '----------------------------
            Dim strUsers As Integer = 0
            Dim strDevices As Integer = 0
            Dim objErr As New ErrorObj

            eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(strUsers, strDevices, objErr)
            ' The license limits are applied only when the count call returns an empty error
            ' message.
            If objErr.Message = "" Then
                If Not CType(Session("MasterSettings"), MasterSettings).IsValidLicense And Not CType(Session("MasterSettings"), MasterSettings).IsTrialLicense Then
                    ' Both dates are formatted as yyyy-MM-dd text, so the string comparison
                    ' follows calendar order: "2023-12-31" < "2024-01-05" is true.
                    If CDate(CType(Session("MasterSettings"), MasterSettings).ExpiryDate).ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or strDevices > 5 Or strUsers > 200 Then
                        Me.Utilities.Disabled = True
                        Me.Reports.Disabled = True
                    End If
                ElseIf Not CType(Session("MasterSettings"), MasterSettings).IsValidLicense And CType(Session("MasterSettings"), MasterSettings).IsTrialLicense Then
                    If strDevices > 5 Or strUsers > 200 Then
                        Me.Utilities.Disabled = True
                        Me.Reports.Disabled = True
                    End If
                Else
                    ' With a valid license, the limits come from the licensed counts; for example,
                    ' 6 devices against an LDevices of 5 disables both menus.
                    If strDevices > CType(Session("MasterSettings"), MasterSettings).LDevices Or strUsers > CType(Session("MasterSettings"), MasterSettings).LEmployees Then
                        Me.Utilities.Disabled = True
                        Me.Reports.Disabled = True
                    End If

                    ' Runs after the limit check, so 990 or more devices turns both menus back on
                    ' even when the licensed limits are exceeded.
                    If strDevices >= 990 Then
                        Me.Utilities.Disabled = False
                        Me.Reports.Disabled = False
                    End If
                End If

            End If

            ' Runs after the license checks, so a missing permission disables Reports even when
            ' the 990-device rule re-enabled it.
            If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("GenerateReports") Then
                Me.Reports.Disabled = True
            End If
            If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("PayrollManagement") Then
                Me.PayRoll.Disabled = True
            End If
            EnableDisableMenuItem()
        End If
    End Sub
    Sub EnableDisableMenuItem()
        ' In fixed-shift mode, all five shift-management menu items are disabled; otherwise they
        ' are explicitly enabled.
        If CType(Session("MasterSettings"), MasterSettings).IsFixedShift Then
            Me.Manage_ShiftDetails.Disabled = True
            Me.Manage_ShiftCalenders.Disabled = True
            Me.Manage_EmployeesShifts.Disabled = True
            Me.Manage_DepartmentsShifts.Disabled = True
            Me.Manage_EmployeesShiftSchedule.Disabled = True

        Else
            Me.Manage_ShiftDetails.Disabled = False
            Me.Manage_ShiftCalenders.Disabled = False
            Me.Manage_EmployeesShifts.Disabled = False
            Me.Manage_DepartmentsShifts.Disabled = False
            Me.Manage_EmployeesShiftSchedule.Disabled = False
        End If

    End Sub
End Class
