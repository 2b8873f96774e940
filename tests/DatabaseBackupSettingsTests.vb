Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The master settings with the automatic backup (009 Manage/MasterSettings/DBBackUp.aspx, the menu's
''' Database Backup): the form shows the stored settings, its check box shows the backup folder, and
''' Save stores them. The tests save the settings as they were loaded, but the backup's, and set the
''' backup off again.
''' </summary>
Public Class DatabaseBackupSettingsTests

    Private Const PagePath As String = "/Manage/MasterSettings/DBBackUp.aspx"

    <Fact>
    Public Sub Page_ShowsTheStoredSettings()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim objSettings As MasterSettings = Stored()
        Assert.Equal(objSettings.MinDiffBetweenTwoPunch.ToString(), objClient.InputValue("txt_DiffBetweenTwoPunch"))
        Assert.Equal({objSettings.shiftBeginTime, CInt(objSettings.AttendanceYearStartMonth).ToString(), If(objSettings.IsAutoShift, "Auto Shift", "Previous Day Shift")},
            {SelectedOption(objClient, "msktxt_hhBeginTime") & ":" & SelectedOption(objClient, "msktxt_mmBeginTime"), SelectedOption(objClient, "drp_Month"), SelectedOption(objClient, "drp_IsAutoShift")})
    End Sub

    <Fact>
    Public Sub AutoBackupCheckBox_ShowsTheBackupFolder()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack("chk_AutoBackup", "chk_AutoBackup", "on")
        Assert.EndsWith("/Manage/MasterSettings/DatabaseBackupFolder", objClient.InputValue("txt_Path"))
        objClient.PostBack("chk_AutoBackup", "chk_AutoBackup", Nothing)
        Assert.Equal("", objClient.InputValue("txt_Path"))
    End Sub

    <Fact>
    Public Sub Save_StoresTheAutoBackup()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim objBefore As MasterSettings = Stored()
        objClient.PostBack("chk_AutoBackup", "chk_AutoBackup", "on")
        objClient.PostBack("", "drp_DaysBackup", "7", "Btn_Save", "Save")
        Try
            Assert.Equal("Master Settings Updated Successfully.", objClient.Text("Lbl_Error"))
            Dim objSettings As MasterSettings = Stored()
            Assert.Equal({"True", "7"}, {objSettings.IsAutoBackUp.ToString(), objSettings.BackUpdays.ToString()})
            Assert.EndsWith("/Manage/MasterSettings/DatabaseBackupFolder", objSettings.AutoBackuppath)
        Finally
            ' The page also saves the employee code as alphanumeric; the settings go back as they were.
            MasterSettingsManagement.UpdateMasterDetails(objBefore, New ErrorObj)
        End Try
        Assert.Equal("", Stored().AutoBackuppath)
    End Sub

    <Fact>
    Public Sub Save_ChecksTheYearStart_AndTheMinimumDifference()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack("", "drp_Date", "31", "drp_Month", "2", "Btn_Save", "Save")
        Assert.Equal("Please enter valid Attendence Year Starts On.", objClient.Text("Lbl_Error"))
        objClient.PostBack("", "drp_Date", "1", "drp_Month", "4", "txt_DiffBetweenTwoPunch", "five", "Btn_Save", "Save")
        Assert.Equal("Please enter minimum diffrence between two Punches as a numeric value.", objClient.Text("Lbl_Error"))
    End Sub

    <Fact>
    Public Sub Page_NeedsTheMasterSettingsPermission()
        Dim objClient As SiteClient = UserMain(76)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(6)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
    End Sub

    Private Function Stored() As MasterSettings
        Dim objSettings As New MasterSettings
        Dim objError As New ErrorObj
        MasterSettingsManagement.GetMasterSettingsDetails(objSettings, objError, True)
        Assert.Equal("", objError.Message)
        Return objSettings
    End Function

End Class
