Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Globals
Imports eTimeTrackLiteLibrary.Manage.SettingsManagement
Imports System.Web.UI.WebControls

Partial Public Class DatabaseSettings
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Checks run in order, and each failure writes a script that sends the parent window to
    ''' ../Default.aspx and then ends the response, so no later check or data loading runs. The page
    ''' is shown inside a frame, which is why the script changes window.parent and not the page
    ''' itself.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim parentpage As String
        If Request.UrlReferrer IsNot Nothing Then
            ' Keeps only the last segment of the referring URL. With no referrer, parentpage stays
            ' Nothing.
            parentpage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
        End If
        ' In Visual Basic, Nothing compares equal to "", so a request with no referrer also takes
        ' this redirect.
        If parentpage = "" Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Response.End()
            Exit Sub
        End If
        ' The session token and the AuthToken cookie must both exist and hold the same string. A
        ' missing session value, a missing cookie or a mismatch all lead to the redirect.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
                Response.End()
                Exit Sub
            End If
        Else
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Response.End()
            Exit Sub
        End If
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Response.End()
            Exit Sub
        Else
            ' Controls are filled only on the first GET. On postbacks the view state keeps the
            ' user's edits, and reloading here would overwrite them with the stored settings.
            If Not Page.IsPostBack Then
                ' The authentication list must be bound before LoadDatabaseDetails sets its
                ' SelectedValue, so these two calls must stay in this order.
                LoadAuthenticationDetail()
                LoadDatabaseDetails()
            End If
        End If
    End Sub

    Protected Sub btn_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Save.Click
        Dim err As New ErrorObj
        ' The provider is fixed to "MS SQL Server". The selected item's text is passed as the
        ' authentication type, and it equals the item value because LoadAuthenticationDetail binds
        ' plain strings.
        SaveSqlDBSettings("MS SQL Server", Txt_DatabaseServer.Text, Txt_DatabaseName.Text, Drp_AuthenticationType.SelectedItem.Text, Txt_DatabaseUserName.Text, Txt_DatabaseCode.Text, err)
        If err.Message <> "" Then
            Lbl_Error.Visible = True
            Lbl_Error.Text = "Error:-" & err.Message
        Else
            Lbl_Error.ForeColor = Drawing.Color.Blue
            Lbl_Error.Visible = True
            Lbl_Error.Text = "Database Updated Successfully"
            ' After a successful save, the parent window is sent back to ../Default.aspx.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        End If
    End Sub

    Sub LoadDatabaseDetails()
        Dim DBProvider As String = "", Database As String = "", Password As String = ""
        Dim Servername As String = "", Authentication As String = "", UserName As String = "", PortNumber As String = "", ServiceName As String = ""
        Dim SSOMode As Boolean
        Dim err As New ErrorObj
        GetDBSettings(DBProvider, Servername, Database, Authentication, SSOMode, UserName, Password, PortNumber, ServiceName, err)
        ' Any provider other than exactly "MS SQL Server" shows the Oracle dialog. That includes
        ' an empty provider, for example when GetDBSettings reports an error.
        If DBProvider = "MS SQL Server" Then
            DatabaseSettingsDialog.Visible = True
            DatabaseSettingsDialog.VisibleOnLoad = True
        Else
            Oracle_DatabaseSettingsDialog.Visible = True
            Oracle_DatabaseSettingsDialog.VisibleOnLoad = True
        End If
        ' The error goes to the label of whichever dialog was just made visible. That is the SQL
        ' label for "MS SQL Server" and the Oracle label otherwise.
        If err.Message <> "" And DBProvider = "MS SQL Server" Then
            Lbl_Error.Visible = True
            Lbl_Error.Text = err.Message
        ElseIf err.Message <> "" Then
            lbl_OracleError.Visible = True
            lbl_OracleError.Text = err.Message
        ElseIf DBProvider = "Oracle" Then
            drp_OracleDatabaseType.SelectedItem.Value = DBProvider
            txt_OracleDatabaseServer.Text = Servername
            txt_OraclleUserName.Text = UserName
            txt_OraclePassword.Text = Password
            txt_PortNumber.Text = PortNumber
            txt_ServiceName.Text = ServiceName
        Else
            Drp_SqlDatabaseType.SelectedItem.Value = DBProvider
            Lbl_Error.Visible = False
            Lbl_Error.Text = ""
            Txt_DatabaseServer.Text = Servername
            Txt_DatabaseName.Text = Database

            Txt_DatabaseUserName.Text = UserName
            Txt_DatabaseCode.Text = Password

            ' Calling Drp_AuthenticationType_Changed right after the stored authentication is
            ' selected brings the enabled state of the user-name and password boxes into line with
            ' it.
            Drp_AuthenticationType.SelectedValue = Authentication
            Drp_AuthenticationType_Changed()
        End If
    End Sub

    Sub LoadAuthenticationDetail()
        ' Each item's text and value are the same string. That is what lets other methods compare
        ' SelectedValue and SelectedItem.Text against these literals.
        Dim lst As String() = {"Windows Authentication", "Sql Server Authentication"}
        Dim num As Integer = 0
        Drp_AuthenticationType.DataSource = lst
        Drp_AuthenticationType.DataBind()
    End Sub

    ''' <summary>
    ''' This overload takes the authentication as an argument. "Windows Authentication" selects that
    ''' item and disables the credential boxes. Any other string selects "Sql Server Authentication"
    ''' and enables them.
    ''' </summary>
    Sub LoadAuthenticationDetail(ByVal Authentication As String)
        If Authentication = "Windows Authentication" Then
            Drp_AuthenticationType.SelectedValue = "Windows Authentication"
            Txt_DatabaseUserName.Enabled = False
            Txt_DatabaseCode.Enabled = False
        Else
            Drp_AuthenticationType.SelectedValue = "Sql Server Authentication"
            Txt_DatabaseUserName.Enabled = True
            Txt_DatabaseCode.Enabled = True
        End If
    End Sub

    Protected Sub btn_TestDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_TestDB.Click
        Lbl_Error.Visible = True
        Dim ErrStr As String = ""
        ' ListControl.Text returns the selected value, which here is the same string as the item
        ' text passed by btn_Save_Click. An empty return string means the connection succeeded.
        ErrStr = eTimeTrackLiteLibrary.DatabaseConnection.TestSqlDB("MS SQL Server", Txt_DatabaseServer.Text, Txt_DatabaseName.Text, Drp_AuthenticationType.Text, Txt_DatabaseUserName.Text, Txt_DatabaseCode.Text)
        If ErrStr <> "" Then
            Lbl_Error.Text = "Error:-" & ErrStr
        Else
            Lbl_Error.ForeColor = Drawing.Color.Blue
            Lbl_Error.Text = "Connection established Successfully."
        End If
    End Sub
    ''' <summary>
    ''' This is the Oracle counterpart of btn_TestDB_Click. It reports through the Oracle label, and
    ''' an empty return string means success.
    ''' </summary>
    Protected Sub btn_OracleTestDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OracleTestDB.Click
        lbl_OracleError.Visible = True
        Dim ErrStr As String = ""
        ErrStr = eTimeTrackLiteLibrary.DatabaseConnection.TestOracleDB(txt_OracleDatabaseServer.Text, txt_OraclleUserName.Text, txt_OraclePassword.Text, txt_PortNumber.Text, txt_ServiceName.Text)
        If ErrStr <> "" Then
            lbl_OracleError.Text = "Error:-" & ErrStr
        Else
            lbl_OracleError.ForeColor = Drawing.Color.Blue
            lbl_OracleError.Text = "Connection established Successfully."
        End If
    End Sub

    ''' <summary>
    ''' Switching providers from the Oracle dialog swaps which dialog is visible. It also resets
    ''' this dropdown to match the chosen provider, so it shows that value when the dialog appears
    ''' again.
    ''' </summary>
    Protected Sub drp_OracleDatabaseType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_OracleDatabaseType.SelectedIndexChanged
        If drp_OracleDatabaseType.SelectedValue = "Oracle" Then
            DatabaseSettingsDialog.Visible = False
            DatabaseSettingsDialog.VisibleOnLoad = False
            Oracle_DatabaseSettingsDialog.Visible = True
            Oracle_DatabaseSettingsDialog.VisibleOnLoad = True
            drp_OracleDatabaseType.SelectedValue = "Oracle"
        Else
            DatabaseSettingsDialog.Visible = True
            DatabaseSettingsDialog.VisibleOnLoad = True
            Oracle_DatabaseSettingsDialog.Visible = False
            Oracle_DatabaseSettingsDialog.VisibleOnLoad = False
            drp_OracleDatabaseType.SelectedValue = "MS SQL Server"
        End If
    End Sub

    Protected Sub Drp_SqlDatabaseType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Drp_SqlDatabaseType.SelectedIndexChanged
        If Drp_SqlDatabaseType.SelectedValue = "Oracle" Then
            Oracle_DatabaseSettingsDialog.Visible = True
            Oracle_DatabaseSettingsDialog.VisibleOnLoad = True
            DatabaseSettingsDialog.Visible = False
            DatabaseSettingsDialog.VisibleOnLoad = False
            ' The SQL dropdown is reset to "MS SQL Server" even when Oracle is chosen. The hidden
            ' SQL dialog then still shows its own provider if the user switches back.
            Drp_SqlDatabaseType.SelectedValue = "MS SQL Server"
        Else
            Oracle_DatabaseSettingsDialog.Visible = False
            Oracle_DatabaseSettingsDialog.VisibleOnLoad = False
            DatabaseSettingsDialog.Visible = True
            DatabaseSettingsDialog.VisibleOnLoad = True
            Drp_SqlDatabaseType.SelectedValue = "MS SQL Server"
        End If
    End Sub

    ''' <summary>
    ''' The event handler only delegates to the shared routine, so LoadDatabaseDetails can apply the
    ''' same rule without event arguments.
    ''' </summary>
    Protected Sub Drp_AuthenticationType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Drp_AuthenticationType.SelectedIndexChanged
        Drp_AuthenticationType_Changed()
    End Sub

    ''' <summary>
    ''' Windows authentication disables the user-name and password boxes, and every other selection
    ''' enables them.
    ''' </summary>
    Sub Drp_AuthenticationType_Changed()
        If Drp_AuthenticationType.SelectedValue = "Windows Authentication" Then
            Txt_DatabaseUserName.Enabled = False
            Txt_DatabaseCode.Enabled = False
        Else
            Txt_DatabaseUserName.Enabled = True
            Txt_DatabaseCode.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' This mirrors btn_Save_Click for Oracle, passing the fixed provider "Oracle" and the Oracle
    ''' fields. On success it shows the message in blue and sends the parent window to
    ''' ../Default.aspx.
    ''' </summary>
    Protected Sub btn_OracleSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OracleSave.Click
        Dim err As New ErrorObj
        SaveOracleDBSettings("Oracle", txt_OracleDatabaseServer.Text, txt_OraclleUserName.Text, txt_OraclePassword.Text, txt_PortNumber.Text, txt_ServiceName.Text, err)
        If err.Message <> "" Then
            lbl_OracleError.Visible = True
            lbl_OracleError.Text = "Error:-" & err.Message
        Else
            lbl_OracleError.ForeColor = Drawing.Color.Blue
            lbl_OracleError.Visible = True
            lbl_OracleError.Text = "Database Updated Successfully"
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        End If
    End Sub
End Class
