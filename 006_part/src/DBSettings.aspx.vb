' Lets an administrator view, test and save the database connection settings, for either SQL
' Server or Oracle, through two dialogs on one page. On the first request the stored settings are
' read through SettingsManagement.GetDBSettings, and their provider decides which dialog opens and
' which fields are filled. The two provider dropdowns swap the dialogs on later postbacks. The
' test buttons pass the typed values to DatabaseConnection and treat an empty returned string as
' success. The save buttons write through SettingsManagement and, on success, send the parent
' window to ../Default.aspx.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage

Public Class Admin_DBSettings
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    ''' <summary>
    ''' Controls of the SQL Server dialog; Txt_DatabaseCode carries the password.
    ''' </summary>
    Protected WithEvents Lbl_ProviderName As System.Web.UI.WebControls.Label
    Protected WithEvents Drp_SqlDatabaseType As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lbl_DatabaseServer As System.Web.UI.WebControls.Label
    Protected WithEvents Txt_DatabaseServer As System.Web.UI.WebControls.TextBox
    Protected WithEvents Lbl_DatabaseName As System.Web.UI.WebControls.Label
    Protected WithEvents Txt_DatabaseName As System.Web.UI.WebControls.TextBox
    Protected WithEvents Lbl_AuthenticationType As System.Web.UI.WebControls.Label
    Protected WithEvents Drp_AuthenticationType As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Lbl_DatabaseUserName As System.Web.UI.WebControls.Label
    Protected WithEvents Txt_DatabaseUserName As System.Web.UI.WebControls.TextBox
    Protected WithEvents Lbl_DatabaseCode As System.Web.UI.WebControls.Label
    Protected WithEvents Txt_DatabaseCode As System.Web.UI.WebControls.TextBox
    Protected WithEvents btn_TestDB As System.Web.UI.WebControls.Button
    Protected WithEvents Btn_Save As System.Web.UI.WebControls.Button
    Protected WithEvents Lbl_Error As System.Web.UI.WebControls.Label
    Protected WithEvents DatabaseSettingsDialog As OboutInc.Window.Window
    ''' <summary>
    ''' Controls of the Oracle dialog, whose user name box keeps the name txt_OraclleUserName as
    ''' declared.
    ''' </summary>
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents drp_OracleDatabaseType As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_OracleDatabaseServer As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_OraclleUserName As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label4 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_OraclePassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label5 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_PortNumber As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label6 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_ServiceName As System.Web.UI.WebControls.TextBox
    Protected WithEvents btn_OracleTestDB As System.Web.UI.WebControls.Button
    Protected WithEvents btn_OracleSave As System.Web.UI.WebControls.Button
    Protected WithEvents lbl_OracleError As System.Web.UI.WebControls.Label
    Protected WithEvents Oracle_DatabaseSettingsDialog As OboutInc.Window.Window
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without a sign-in the page opens only while the stored settings reach no database (a first
        ' run, or a connection to set back), when no one can sign in; otherwise it asks for the
        ' signed-in session that DatabaseSettings asks for.
        If SettingsReachDatabase() AndAlso (Session("AuthToken") Is Nothing OrElse Request.Cookies("AuthToken") Is Nothing OrElse Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) OrElse Session("LoginUser") Is Nothing) Then
            ' The script navigates the parent window rather than this page, because the page runs
            ' inside an enclosing window.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            ' Response.End stops the response, so none of the page's markup or event handlers
            ' follow the redirect script.
            Response.End()
            Exit Sub
        End If
        ' Loading only on the first request keeps what the user typed across postbacks. The
        ' authentication items must be bound before LoadDatabaseDetails, because that method
        ' selects one of them by value.
        If Not IsPostBack Then
            LoadAuthenticationDetail()
            LoadDatabaseDetails()
        End If
    End Sub

    Protected Sub btn_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Save.Click

        Dim err As New ErrorObj

        ' The provider is fixed as "MS SQL Server". The callee fills err, and an empty Message
        ' means the save succeeded.
        SettingsManagement.SaveSqlDBSettings("MS SQL Server", Txt_DatabaseServer.Text, Txt_DatabaseName.Text, Drp_AuthenticationType.SelectedItem.Text, Txt_DatabaseUserName.Text, Txt_DatabaseCode.Text, err)

        If err.Message <> "" Then
            Lbl_Error.Visible = True
            Lbl_Error.Text = "Error:-" + err.Message
        Else
            Lbl_Error.ForeColor = Drawing.Color.Blue
            Lbl_Error.Visible = True
            Lbl_Error.Text = "Database Updated Successfully"
            ' The success message and the redirect script go out in the same response, so the
            ' parent window leaves for ../Default.aspx after the save.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        End If
    End Sub

    ''' <summary>
    ''' One GetDBSettings call returns the fields of both providers through ByRef locals. The
    ''' provider name then picks the dialog and the controls that receive the values.
    ''' </summary>
    Sub LoadDatabaseDetails()
        Dim SqlDB As Boolean

        Dim ProviderName As String = ""

        Dim DatabaseName As String = ""

        Dim Password As String = ""

        Dim DatabaseServer As String = ""

        Dim Authentication As String = ""

        Dim PortNumber As String = ""

        Dim ServiceName As String = ""

        Dim OracleUser As String = ""

        Dim err As New ErrorObj

        SettingsManagement.GetDBSettings(ProviderName, DatabaseServer, DatabaseName, Authentication, SqlDB, OracleUser, Password, PortNumber, ServiceName, err)

        ' Any provider other than "MS SQL Server", including an empty name, opens the Oracle
        ' dialog.
        If ProviderName = "MS SQL Server" Then
            Me.DatabaseSettingsDialog.Visible = True
            Me.DatabaseSettingsDialog.VisibleOnLoad = True
        Else
            Me.Oracle_DatabaseSettingsDialog.Visible = True
            Me.Oracle_DatabaseSettingsDialog.VisibleOnLoad = True
        End If

        ' Errors are checked before any field is filled, so the text boxes stay empty when reading
        ' the settings fails.
        If err.Message <> "" And ProviderName = "MS SQL Server" Then
            Me.lbl_OracleError.Visible = True
            Me.lbl_OracleError.Text = err.Message

        ElseIf err.Message <> "" And ProviderName = "Oracle" Then
            Me.Lbl_Error.Visible = True
            Me.Lbl_Error.Text = err.Message
        ElseIf ProviderName = "Oracle" Then

            Me.drp_OracleDatabaseType.SelectedItem.Value = ProviderName
            Me.txt_OracleDatabaseServer.Text = DatabaseServer
            ' The same OracleUser value is used as the user name for both providers; the SQL
            ' Server branch below reads it too.
            Me.txt_OraclleUserName.Text = OracleUser
            Me.txt_OraclePassword.Text = Password
            Me.txt_PortNumber.Text = PortNumber
            Me.txt_ServiceName.Text = ServiceName
        ElseIf ProviderName = "MS SQL Server" Then
            Me.Drp_SqlDatabaseType.SelectedItem.Value = ProviderName
            Me.Lbl_Error.Visible = False
            Me.Lbl_Error.Text = ""
            Me.Txt_DatabaseServer.Text = DatabaseServer
            Me.Txt_DatabaseName.Text = DatabaseName
            Me.Txt_DatabaseUserName.Text = OracleUser
            Me.Txt_DatabaseCode.Text = Password
            ' The stored value must equal one of the two bound names. For example, "Windows
            ' Authentication" selects the first item.
            Me.Drp_AuthenticationType.SelectedValue = Authentication
            ' Assigning SelectedValue in code raises no SelectedIndexChanged event. This call
            ' therefore enables or disables the user and password boxes to match the stored type.
            Drp_AuthenticationType_Changed()
        End If
    End Sub

    ''' <summary>True when the stored settings are SQL Server ones that open a connection.</summary>
    Private Function SettingsReachDatabase() As Boolean
        Dim SqlDB As Boolean
        Dim ProviderName As String = "", DatabaseName As String = "", Password As String = "", DatabaseServer As String = ""
        Dim Authentication As String = "", PortNumber As String = "", ServiceName As String = "", OracleUser As String = ""
        Dim err As New ErrorObj
        SettingsManagement.GetDBSettings(ProviderName, DatabaseServer, DatabaseName, Authentication, SqlDB, OracleUser, Password, PortNumber, ServiceName, err)
        ' AndAlso stops at the first false test, so TestSqlDB runs only when the read succeeded
        ' and the provider is SQL Server. Page_Load calls this on every request, including
        ' postbacks, so each request opens a test connection.
        Return err.Message = "" AndAlso ProviderName = "MS SQL Server" AndAlso DatabaseConnection.TestSqlDB(ProviderName, DatabaseServer, DatabaseName, Authentication, OracleUser, Password) = ""
    End Function

    ''' <summary>
    ''' Fills the authentication dropdown from a fixed two-item array.
    ''' </summary>
    Sub LoadAuthenticationDetail()
        ' Authentication(1) declares two elements, at indices 0 and 1.
        Dim Authentication(1) As String

        Dim avl_index As Integer = 0

        Authentication(0) = "Windows Authentication"

        Authentication(1) = "Sql Server Authentication"

        ' Binding a string array makes each item's text equal its value, so the SelectedValue
        ' comparisons elsewhere match these exact strings.
        Drp_AuthenticationType.DataSource = Authentication

        Drp_AuthenticationType.DataBind()
    End Sub

    ''' <summary>
    ''' Selects the given type and sets the user and password boxes to match. Any value other than
    ''' "Windows Authentication" selects SQL Server authentication.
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

    ''' <summary>
    ''' Tests the values currently typed, without saving them.
    ''' </summary>
    Protected Sub btn_TestDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_TestDB.Click
        Lbl_Error.Visible = True
        Dim testResult As String = ""

        ' Drp_AuthenticationType.Text returns the selected value. Here that equals
        ' SelectedItem.Text, which btn_Save_Click passes, because the bound text and value are the
        ' same string.
        testResult = DatabaseConnection.TestSqlDB("MS SQL Server", Txt_DatabaseServer.Text, Txt_DatabaseName.Text, Drp_AuthenticationType.Text, Txt_DatabaseUserName.Text, Txt_DatabaseCode.Text)

        If testResult <> "" Then
            Lbl_Error.Text = "Error:-" + testResult
        Else
            ' Only a successful test sets the label colour; an error keeps the label's existing
            ' colour.
            Lbl_Error.ForeColor = Drawing.Color.Blue
            Lbl_Error.Text = "Connection established Successfully."
        End If
    End Sub

    Protected Sub btn_OracleTestDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OracleTestDB.Click
        Me.lbl_OracleError.Visible = True
        Dim testResult As String = ""

        ' The port and service name are passed as typed text. No database name or authentication
        ' type is involved for Oracle.
        testResult = DatabaseConnection.TestOracleDB(Me.txt_OracleDatabaseServer.Text, Me.txt_OraclleUserName.Text, Me.txt_OraclePassword.Text, Me.txt_PortNumber.Text, Me.txt_ServiceName.Text)

        If testResult <> "" Then
            Me.lbl_OracleError.Text = "Error:-" + testResult
        Else
            Me.lbl_OracleError.ForeColor = Drawing.Color.Blue
            Me.lbl_OracleError.Text = "Connection established Successfully."
        End If
    End Sub

    ''' <summary>
    ''' Selecting "Oracle" shows the Oracle dialog and hides the SQL Server one; any other value
    ''' does the reverse. Both Visible and VisibleOnLoad are set, so the chosen dialog both renders
    ''' and opens.
    ''' </summary>
    Protected Sub drp_OracleDatabaseType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_OracleDatabaseType.SelectedIndexChanged
        If Me.drp_OracleDatabaseType.SelectedValue = "Oracle" Then
            Me.DatabaseSettingsDialog.Visible = False
            Me.DatabaseSettingsDialog.VisibleOnLoad = False
            Me.Oracle_DatabaseSettingsDialog.Visible = True
            Me.Oracle_DatabaseSettingsDialog.VisibleOnLoad = True
            Me.drp_OracleDatabaseType.SelectedValue = "Oracle"
        Else
            Me.DatabaseSettingsDialog.Visible = True
            Me.DatabaseSettingsDialog.VisibleOnLoad = True
            Me.Oracle_DatabaseSettingsDialog.Visible = False
            Me.Oracle_DatabaseSettingsDialog.VisibleOnLoad = False
            Me.drp_OracleDatabaseType.SelectedValue = "MS SQL Server"
        End If
    End Sub

    ''' <summary>
    ''' Handles the dropdown inside the SQL Server dialog. Choosing "Oracle" shows the Oracle dialog
    ''' and hides this one.
    ''' </summary>
    Protected Sub Drp_SqlDatabaseType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Drp_SqlDatabaseType.SelectedIndexChanged
        If Me.Drp_SqlDatabaseType.SelectedValue = "Oracle" Then
            Me.Oracle_DatabaseSettingsDialog.Visible = True
            Me.Oracle_DatabaseSettingsDialog.VisibleOnLoad = True
            Me.DatabaseSettingsDialog.Visible = False
            Me.DatabaseSettingsDialog.VisibleOnLoad = False
            ' This dropdown is set back to "MS SQL Server", so the hidden dialog shows its own
            ' provider if it opens again.
            Me.Drp_SqlDatabaseType.SelectedValue = "MS SQL Server"
        Else
            Me.Oracle_DatabaseSettingsDialog.Visible = False
            Me.Oracle_DatabaseSettingsDialog.VisibleOnLoad = False
            Me.DatabaseSettingsDialog.Visible = True
            Me.DatabaseSettingsDialog.VisibleOnLoad = True
            Me.Drp_SqlDatabaseType.SelectedValue = "Oracle"
        End If
    End Sub

    Protected Sub Drp_AuthenticationType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Drp_AuthenticationType.SelectedIndexChanged

        Drp_AuthenticationType_Changed()
    End Sub

    ''' <summary>
    ''' Shared by the dropdown event and LoadDatabaseDetails, so the enabled state of the boxes
    ''' always follows the selection. Windows authentication takes no user name or password, so both
    ''' boxes are disabled; any other choice enables them.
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

    Protected Sub btn_OracleSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OracleSave.Click
        Dim err As New ErrorObj

        ' The provider is fixed as "Oracle". The server, user, password, port and service name are
        ' saved as typed, and no database name or authentication type is sent.
        SettingsManagement.SaveOracleDBSettings("Oracle", Me.txt_OracleDatabaseServer.Text, Me.txt_OraclleUserName.Text, Me.txt_OraclePassword.Text, Me.txt_PortNumber.Text, Me.txt_ServiceName.Text, err)

        ' An empty err.Message means success. Otherwise the message is shown in the Oracle
        ' dialog's label and the page stays open.
        If err.Message <> "" Then
            Me.lbl_OracleError.Visible = True
            Me.lbl_OracleError.Text = "Error:-" + err.Message
        Else
            Me.lbl_OracleError.ForeColor = Drawing.Color.Blue
            Me.lbl_OracleError.Visible = True
            Me.lbl_OracleError.Text = "Database Updated Successfully"
            ' As with the SQL Server save, the parent window is sent to ../Default.aspx in the
            ' same response as the success message.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        End If
    End Sub
End Class
