Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage

''' <summary>The master settings page (018, Manage/MasterSettings.aspx): the installation's attendance settings.</summary>
Public Class MasterSettingsTests

    Private Const PagePath As String = "/Manage/MasterSettings.aspx"

    <Fact>
    Public Sub View_ShowsTheStoredSettings()
        Dim objSettings As MasterSettings = StoredSettings()
        objSettings.MinDiffBetweenTwoPunch = 7
        objSettings.shiftBeginTime = "06:45"
        objSettings.AttendanceYearStartMonth = "4"
        Store(objSettings)

        Dim objClient As SiteClient = OpenPage()

        Assert.Equal("7", objClient.InputValue("txt_DiffBetweenTwoPunch"))
        Dim dictFields As Dictionary(Of String, String) = objClient.FormFields()
        Assert.Equal({"06", "45", "4"}, {dictFields("msktxt_hhBeginTime"), dictFields("msktxt_mmBeginTime"), dictFields("drp_Month")})
    End Sub

    ''' <summary>The settings are saved; a change of the fixed shift reloads the whole site (its menu depends on it).</summary>
    <Fact>
    Public Sub Save_StoresTheSettings_AndReloadsTheSiteWhenTheFixedShiftChanges()
        Dim objBefore As MasterSettings = StoredSettings()
        Dim blnFixedShift As Boolean = objBefore.IsFixedShift
        objBefore.IsFixedShift = False
        Store(objBefore)
        Dim objClient As SiteClient = OpenPage()

        objClient.PostBack("", "txt_DiffBetweenTwoPunch", "3", "txt_PunchbeginDuration", "120", "drp_Date", "15", "drp_Month", "3", "msktxt_hhEndTime", "20",
            "chk_FixedShift", "on", "drp_IsAutoShift", "Auto Shift", "Btn_Save", "Save")

        Assert.Equal("Master Settings Updated Successfully.", objClient.Text("Lbl_Error"))
        Assert.Contains("window.parent.location.href='../Default.aspx'", objClient.Html)
        Dim objSaved As MasterSettings = StoredSettings()
        Assert.Equal({"3", "120", "15", "3", "20:59", "True", "True", "Web Process"}, {objSaved.MinDiffBetweenTwoPunch.ToString(), objSaved.PunchBeginDuration.ToString(),
            objSaved.AttendanceYearStartDate, objSaved.AttendanceYearStartMonth, objSaved.shiftEndTime, objSaved.IsFixedShift.ToString(), objSaved.IsAutoShift.ToString(), objSaved.IsServiceOrWebApplication})
        objBefore.IsFixedShift = blnFixedShift
        Store(objBefore)
    End Sub

    <Fact>
    Public Sub Save_RefusesAnInvalidYearStart_AndANonNumericPunchDifference()
        Dim objClient As SiteClient = OpenPage()
        objClient.PostBack("", "drp_Date", "30", "drp_Month", "2", "Btn_Save", "Save")
        Assert.Equal("Please enter valid Attendence Year Starts On.", objClient.Text("Lbl_Error"))
        objClient.PostBack("", "drp_Date", "1", "txt_DiffBetweenTwoPunch", "five", "Btn_Save", "Save")
        Assert.Equal("Please enter minimum diffrence between two Punches as a numeric value.", objClient.Text("Lbl_Error"))
    End Sub

    <Fact>
    Public Sub Page_NeedsTheMasterSettingsPermission()
        Dim objClient As SiteClient = UserMain()
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(6)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
    End Sub

    Private Function OpenPage() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    Private Function StoredSettings() As MasterSettings
        Dim objSettings As New MasterSettings
        Dim objError As New ErrorObj
        MasterSettingsManagement.GetMasterSettingsDetails(objSettings, objError, False)
        Assert.Equal("", objError.Message)
        Return objSettings
    End Function

    Private Sub Store(ByVal objSettings As MasterSettings)
        Dim objError As New ErrorObj
        MasterSettingsManagement.UpdateMasterDetails(objSettings, objError)
        Assert.Equal("", objError.Message)
    End Sub

End Class
