Imports System.IO
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The licence pages of the administrator site (013): About with its licence key, Extend Evaluation,
''' and the sign-in's way to the licence update once the trial is over. No key or code is valid here.
''' </summary>
Public Class LicenceTests

    <Fact>
    Public Sub AboutUs_ShowsTheVersionAndTheTrialsLimits()
        Dim objClient As SiteClient = OpenFromMain("/AboutUs.aspx")

        Assert.Equal(GetType(MasterSettingsManagement).Assembly.GetName().Version.ToString(), objClient.Text("lbl_SoftwareVersion"))
        Assert.Equal("Trial Version:", objClient.Text("lbl_TrialVersion"))
        Assert.Equal("(#Employees:200)", objClient.Text("lbl_Noofemployee"))
        Assert.Equal("(#Device:5)", objClient.Text("lbl_NoofDevice"))
        Assert.Contains("id=""eTimeRegular""", objClient.Html)
        Assert.DoesNotContain("id=""eTimeCloud""", objClient.Html)
    End Sub

    <Fact>
    Public Sub AboutUs_UpdateWithAMadeUpKey_IsRefusedAndNothingIsSaved()
        Dim objClient As SiteClient = OpenFromMain("/AboutUs.aspx")
        objClient.PostBack("lnk_EditLicense", "txt_LicenceKey", "ABCD-1234-EFGH-5678")

        Assert.Equal("Invalid License Key", objClient.Text("lbl_Message"))
        Dim objSettings As New MasterSettings
        MasterSettingsManagement.GetMasterSettingsDetails(objSettings, New ErrorObj, True)
        Assert.Equal("", objSettings.License)
    End Sub

    <Fact>
    Public Sub ExtendEvaluation_WithAMadeUpCode_IsRefused()
        Dim objClient As SiteClient = OpenFromMain("/ExtendEvalution.aspx")
        objClient.PostBack("btn_Extend", "txt_VerificationCode", "7-DAYS-0042")
        Assert.Equal("Invalid Code", objClient.Text("lbl_Message"))
    End Sub

    ''' <summary>
    ''' With a trial file that was tampered with, the sign-in says so and offers the licence update,
    ''' which opens About.
    ''' </summary>
    <Fact>
    Public Sub SignIn_AfterTheTrial_OffersTheLicenceUpdate_WhichOpensAboutUs()
        Dim strTrialFile As String = Path.Combine(WebFolder, "Random.dat")
        Dim objClient As New SiteClient
        AdminLogin(objClient)
        Dim arrTrial As Byte() = File.ReadAllBytes(strTrialFile)
        Try
            File.WriteAllText(strTrialFile, "1" & vbLf & "2" & vbLf)
            AdminLogin(objClient)
            Assert.Contains("alert('File manipulation detected.');", objClient.Html)
            Assert.Contains("Your license key is not valid.", objClient.Text("lbl_DelError"))

            objClient.PostBack("", "Btn_LicenseYes", "Update License Key")
            Assert.EndsWith("/AboutUs.aspx", objClient.Url.AbsolutePath)
            Assert.Equal("(#Device:5)", objClient.Text("lbl_NoofDevice"))
        Finally
            File.WriteAllBytes(strTrialFile, arrTrial)
        End Try
    End Sub

    Private Shared Function OpenFromMain(ByVal strPath As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        Assert.Contains(strPath.Substring(1), objClient.Html)
        objClient.Get(strPath)
        Return objClient
    End Function

End Class
