Imports System.IO
Imports System.Net.Sockets

''' <summary>
''' The database settings (006): DatabaseSettings.aspx in Main's menu, and Admin/DBSettings.aspx, the
''' setup page, which opens without a sign-in while the site's settings reach no database. Both show,
''' test and save the SQL Server settings (here the MariaDB that stands in for it) and the Oracle ones.
''' A test that saves puts the site's settings file back as it found it, so the tests after it reach
''' the database.
''' </summary>
Public Class DatabaseSettingsTests

#Region "Helpers"

    ''' <summary>The site's settings as start.sh wrote them.</summary>
    Private Shared Function Setting(ByVal strKey As String) As String
        Return File.ReadAllLines(SettingsFile).First(Function(s) s.StartsWith(strKey & "=")).Substring(strKey.Length + 1)
    End Function

    Private Shared Function OpenDatabaseSettings() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/DatabaseSettings.aspx")
        Return objClient
    End Function

    ''' <summary>The setup page, opened from Main's menu (Database Setup).</summary>
    Private Shared Function OpenSetup() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Admin/DBSettings.aspx")
        Return objClient
    End Function

    ''' <summary>Posts the SQL Server dialog with the site's own settings (the password typed again).</summary>
    Private Shared Function PostSql(ByVal objClient As SiteClient, ByVal strButton As String, Optional ByVal strPassword As String = Nothing) As String
        objClient.PostBack("", "Txt_DatabaseServer", Setting("Server"), "Txt_DatabaseName", Setting("Database"), "Drp_AuthenticationType", "Sql Server Authentication",
                           "Txt_DatabaseUserName", Setting("UserName"), "Txt_DatabaseCode", If(strPassword, Setting("Password")), strButton, strButton)
        Return objClient.Text("Lbl_Error")
    End Function

    ''' <summary>Posts the Oracle dialog; the port is one nothing listens on.</summary>
    Private Shared Function PostOracle(ByVal objClient As SiteClient, ByVal strButton As String) As String
        objClient.PostBack("", "txt_OracleDatabaseServer", "127.0.0.1", "txt_OraclleUserName", "system", "txt_OraclePassword", "oracle",
                           "txt_PortNumber", ClosedPort().ToString(), "txt_ServiceName", "XEPDB1", strButton, strButton)
        Return objClient.Text("lbl_OracleError")
    End Function

    Private Shared Function ClosedPort() As Integer
        Dim objListener As New TcpListener(Net.IPAddress.Loopback, 0)
        objListener.Start()
        Dim intPort As Integer = CType(objListener.LocalEndpoint, Net.IPEndPoint).Port
        objListener.Stop()
        Return intPort
    End Function

    ''' <summary>Points the site at an Oracle database, which it can't reach.</summary>
    Private Shared Sub BreakSettings()
        File.WriteAllText(SettingsFile, File.ReadAllText(SettingsFile).Replace("Provider=MS SQL Server", "Provider=Oracle"))
    End Sub

    ''' <summary>Runs a test that saves settings, and puts the site's settings file back after it.</summary>
    Private Shared Sub Saving(ByVal actTest As Action)
        Dim strSettings As String = File.ReadAllText(SettingsFile)
        Try
            actTest()
        Finally
            File.WriteAllText(SettingsFile, strSettings)
        End Try
    End Sub

#End Region

#Region "DatabaseSettings"

    <Fact>
    Public Sub DatabaseSettings_ShowsTheSettingsTheSiteConnectsWith()
        Dim objClient As SiteClient = OpenDatabaseSettings()
        Assert.Equal(Setting("Server"), objClient.InputValue("Txt_DatabaseServer"))
        Assert.Equal(Setting("Database"), objClient.InputValue("Txt_DatabaseName"))
        Assert.Equal(Setting("UserName"), objClient.InputValue("Txt_DatabaseUserName"))
        Assert.Contains("<option selected=""selected"" value=""Sql Server Authentication"">", objClient.Html)
        Assert.Null(objClient.InputValue("txt_OracleDatabaseServer"))
    End Sub

    <Fact>
    Public Sub DatabaseSettings_TestsTheSqlServerConnection()
        Dim objClient As SiteClient = OpenDatabaseSettings()
        Assert.Equal("Connection established Successfully.", PostSql(objClient, "btn_TestDB"))
        Assert.StartsWith("Error:-Access denied", PostSql(objClient, "btn_TestDB", "wrong"))
    End Sub

    <Fact>
    Public Sub DatabaseSettings_SavesTheSqlServerSettings_AndTheSiteStillReachesItsDatabase()
        Saving(Sub()
                   ' Saved over settings the site can't connect with, they take effect at once.
                   Dim objClient As SiteClient = OpenDatabaseSettings()
                   BreakSettings()
                   Assert.Equal("Database Updated Successfully", PostSql(objClient, "Btn_Save"))
                   Assert.Contains("window.parent.location.href='../Default.aspx'", objClient.Html)
                   Assert.Equal("MS SQL Server", Setting("Provider"))
                   AdminMain(objClient)
                   Assert.EndsWith("/Main.aspx", objClient.Url.AbsolutePath)
               End Sub)
    End Sub

    <Fact>
    Public Sub DatabaseSettings_TestsTheOracleConnection_WhichFindsNoListener()
        Dim objClient As SiteClient = OpenDatabaseSettings()
        objClient.PostBack("Drp_SqlDatabaseType", "Drp_SqlDatabaseType", "Oracle")
        Assert.StartsWith("Error:-", PostOracle(objClient, "btn_OracleTestDB"))
        Assert.Contains("refused", objClient.Text("lbl_OracleError"))
    End Sub

    <Fact>
    Public Sub DatabaseSettings_SavesTheOracleSettings()
        Saving(Sub()
                   Dim objClient As SiteClient = OpenDatabaseSettings()
                   objClient.PostBack("Drp_SqlDatabaseType", "Drp_SqlDatabaseType", "Oracle")
                   Assert.Equal("Database Updated Successfully", PostOracle(objClient, "btn_OracleSave"))
                   Assert.Equal({"Oracle", "127.0.0.1", "system", "XEPDB1"}, {Setting("Provider"), Setting("Server"), Setting("UserName"), Setting("ServiceName")})

                   ' The site now looks for its data in the Oracle database, which no client here reaches.
                   AdminLogin(objClient)
                   Assert.Contains("No Oracle client is installed", objClient.Html)
               End Sub)
    End Sub

    <Fact>
    Public Sub DatabaseSettings_WithoutASignIn_SendsToTheSignIn()
        Dim objClient As New SiteClient
        objClient.Get("/Default.aspx")
        objClient.Get("/DatabaseSettings.aspx")
        Assert.Equal("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>", objClient.Html)
    End Sub

#End Region

#Region "Admin/DBSettings"

    <Fact>
    Public Sub Setup_ShowsTheSettings()
        Dim objClient As SiteClient = OpenSetup()
        Assert.Equal(Setting("Server"), objClient.InputValue("Txt_DatabaseServer"))
        Assert.Equal(Setting("Database"), objClient.InputValue("Txt_DatabaseName"))
    End Sub

    <Fact>
    Public Sub Setup_WithoutASignIn_WhileTheSiteReachesItsDatabase_SendsToTheSignIn()
        Dim objClient As New SiteClient
        objClient.Get("/Admin/DBSettings.aspx")
        Assert.Equal("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>", objClient.Html)
    End Sub

    <Fact>
    Public Sub Setup_TestsTheSqlServerConnection()
        Dim objClient As SiteClient = OpenSetup()
        Assert.Equal("Connection established Successfully.", PostSql(objClient, "btn_TestDB"))
    End Sub

    <Fact>
    Public Sub Setup_SavesTheSqlServerSettings_SoTheSiteReachesItsDatabaseAgain()
        Saving(Sub()
                   ' No one can sign in now, so the page opens without a sign-in.
                   BreakSettings()
                   Dim objClient As New SiteClient
                   objClient.Get("/Admin/DBSettings.aspx")
                   Assert.Null(objClient.InputValue("Txt_DatabaseServer"))
                   objClient.PostBack("drp_OracleDatabaseType", "drp_OracleDatabaseType", "MS SQL Server")
                   Assert.Equal("Database Updated Successfully", PostSql(objClient, "Btn_Save"))
                   AdminMain(objClient)
                   Assert.EndsWith("/Main.aspx", objClient.Url.AbsolutePath)
               End Sub)
    End Sub

    <Fact>
    Public Sub Setup_WithNothingStored_OpensTheOracleDialog_WhoseSwitchShowsTheSqlServerType()
        Saving(Sub()
                   File.WriteAllText(SettingsFile, "")
                   Dim objClient As New SiteClient
                   objClient.Get("/Admin/DBSettings.aspx")
                   Assert.NotNull(objClient.InputValue("txt_OracleDatabaseServer"))
                   objClient.PostBack("drp_OracleDatabaseType", "drp_OracleDatabaseType", "MS SQL Server")
                   Assert.Equal("MS SQL Server", objClient.FormFields()("Drp_SqlDatabaseType"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Setup_TestsTheOracleConnection()
        Dim objClient As SiteClient = OpenSetup()
        objClient.PostBack("Drp_SqlDatabaseType", "Drp_SqlDatabaseType", "Oracle")
        Assert.Contains("refused", PostOracle(objClient, "btn_OracleTestDB"))
    End Sub

    <Fact>
    Public Sub Setup_SavesTheOracleSettings()
        Saving(Sub()
                   Dim objClient As SiteClient = OpenSetup()
                   objClient.PostBack("Drp_SqlDatabaseType", "Drp_SqlDatabaseType", "Oracle")
                   Assert.Equal("Database Updated Successfully", PostOracle(objClient, "btn_OracleSave"))
                   Assert.Equal({"Oracle", "XEPDB1"}, {Setting("Provider"), Setting("ServiceName")})
               End Sub)
    End Sub

#End Region

End Class
