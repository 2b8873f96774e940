Imports System.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The public holidays page (005 Manage/PublicHolidays.aspx): its grid lists the holidays of the
''' chosen company and of every company (company 0), the form in its flyout adds and edits one, the
''' grid's Delete removes one.
''' </summary>
Public Class PublicHolidayTests

    Private Const PagePath As String = "/Manage/PublicHolidays.aspx"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheChosenCompanysHolidays_AndThoseOfEveryCompany()
        Dim intCompanyId As Integer = MakeCompany()
        Dim strOwn As String = MakeHoliday(intCompanyId, "2031-01-05")
        Dim strCommon As String = MakeHoliday(0, "2031-01-06")
        Dim strOther As String = MakeHoliday(MakeCompany(), "2031-01-07")

        Dim objClient As SiteClient = OpenPage()
        objClient.PostBack("", "drp_FilterCompany", intCompanyId.ToString(), "btnUpdate", "Show")

        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Assert.Equal("Company=" & intCompanyId, objClient.Url.Query.TrimStart("?"c))
        Assert.Equal("05/01/2031", Row(objClient, strOwn)(1))
        Assert.NotNull(Row(objClient, strCommon))
        Assert.Null(Row(objClient, strOther))
    End Sub

    <Fact>
    Public Sub Add_SavesTheFormAsANewHoliday_ForTheChosenGroups()
        Dim intCompanyId As Integer = MakeCompany()
        Dim objClient As SiteClient = OpenPage()
        Dim strName As String = UniqueName("Founding day ")

        Save(objClient, "0", strName, intCompanyId, "2031", "03", "09", "Parade", "2,5,")

        Assert.Equal("Holiday Added Successfully. ", GridMessage(objClient))
        Dim arrRow As String() = Row(objClient, strName)
        Assert.Equal({"09/03/2031", "2,5", "Parade"}, {arrRow(1), arrRow(3), arrRow(4)})
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheHolidayItNames()
        Dim strName As String = MakeHoliday(0, "2031-04-01")
        Dim objClient As SiteClient = OpenPage()
        Dim strNewName As String = UniqueName("Moved day ")

        Save(objClient, HolidayId(strName).ToString(), strNewName, 0, "2031", "04", "02", "Moved", "")

        Assert.Equal("Holiday Updated Successfully. ", GridMessage(objClient))
        Assert.Null(Row(objClient, strName))
        Assert.Equal("02/04/2031", Row(objClient, strNewName)(1))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheHolidayOfTheRow()
        Dim strName As String = MakeHoliday(0, "2031-05-01")
        Dim objClient As SiteClient = OpenPage()
        Dim nRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells(0) = strName)

        objClient.PostBack("Dg_Holiday", "__EVENTARGUMENT", "Delete:" & nRow, "Hdn_HolidayId", HolidayId(strName).ToString())

        Assert.Equal("Holiday Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(Row(objClient, strName))
        Assert.Equal(0, HolidayId(strName))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub AHolidayOnADateThatDoesNotExist_IsRefused()
        Dim objClient As SiteClient = OpenPage()
        Dim strName As String = UniqueName("No day ")

        Save(objClient, "0", strName, 0, "2031", "02", "30", "", "")

        Assert.Equal("Please enter valid holiday date. ", GridMessage(objClient))
        Assert.Equal(0, HolidayId(strName))
    End Sub

    <Fact>
    Public Sub Page_NeedsTheViewPermission_AndShowsDeleteOnlyWithTheDeletePermission()
        MakeCompany()
        MakeHoliday(0, "2031-06-01")
        Dim objClient As SiteClient = UserMain(33)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(34)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Assert.DoesNotContain("'Delete:", objClient.Html)

        objClient = UserMain(34, 37)
        objClient.Get(PagePath)
        Assert.Contains("'Delete:", objClient.Html)
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>
    ''' The administrator on the page, from Main. Its company filter needs a company: a fresh
    ''' database has none (the page then fails reading the empty filter), so one is made first.
    ''' </summary>
    Private Shared Function OpenPage() As SiteClient
        MakeCompany()
        Return AdminPage(PagePath)
    End Function

    ''' <summary>A holiday made through the library; its name.</summary>
    Private Shared Function MakeHoliday(ByVal intCompanyId As Integer, ByVal strDate As String) As String
        Dim objHoliday As New Holiday With {.HolidayName = UniqueName("Holiday "), .CompanyId = intCompanyId, .HolidayDate = strDate}
        Dim objError As New ErrorObj
        HolidayManagement.AddHoliday(objHoliday, objError)
        Assert.Equal("", objError.Message)
        Return objHoliday.HolidayName
    End Function

    ''' <summary>
    ''' Fills the flyout's form and clicks Save, as its script does: Hdn_HolidayId is 0 for a new
    ''' holiday, the chosen groups go in the grid's record each followed by a comma.
    ''' </summary>
    Private Shared Sub Save(ByVal objClient As SiteClient, ByVal strHolidayId As String, ByVal strName As String, ByVal intCompanyId As Integer,
                            ByVal strYear As String, ByVal strMonth As String, ByVal strDay As String, ByVal strDescription As String, ByVal strGroups As String)
        objClient.PostBack("Dg_Holiday", "__EVENTARGUMENT", "Insert", "Hdn_HolidayId", strHolidayId, "txt_HolidayName", strName, "drp_company", intCompanyId.ToString(),
            "drp_YYYYHoliday", strYear, "drp_MMHoliday", strMonth, "drp_ddHoliday", strDay, "txt_Description", strDescription, "Dg_Holiday$HolidayGroups", strGroups)
    End Sub

    ''' <summary>The cells of the holiday's row (name, date, company, groups, description), or Nothing.</summary>
    Private Shared Function Row(ByVal objClient As SiteClient, ByVal strName As String) As String()
        Return GridRows(objClient).FirstOrDefault(Function(arrCells) arrCells(0) = strName)
    End Function

    Private Shared Function HolidayId(ByVal strName As String) As Integer
        Dim dvHolidays As New DataView
        Dim objError As New ErrorObj
        HolidayManagement.GetHolidayDetailsWithFilterExperession(dvHolidays, True, "0", " HolidayName='" & strName & "' ", objError)
        Return If(dvHolidays.Count = 0, 0, CInt(dvHolidays(0)("HolidayId")))
    End Function

#End Region

End Class
