Imports System.Data
Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The work codes page (005, Manage/WorkCode.aspx): its grid lists the work codes, the form in its
''' flyout adds and edits one (the grid's InsertCommand), the grid's Delete removes one.
''' </summary>
Public Class WorkCodeTests

    Private Const PagePath As String = "/Manage/WorkCode.aspx"
    Private Const Grid As String = "Dg_WorkCode"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheWorkCodes_AndTheCodesTheFormOffers()
        Dim strName As String = UniqueName("Tea")
        Dim strCode As String = FreeWorkCode()
        Dim objError As New ErrorObj
        WorkCodeManagement.AddWorkCode(New WorkCode With {.WorkCode = strCode, .WorkCodeName = strName, .Description = "Tea break"}, objError)
        Assert.Equal("", objError.Message)

        Dim objClient As SiteClient = OpenPage()
        Assert.Equal({strCode, strName, "Tea break"}, GridRow(objClient, strCode))
        Assert.Equal(255, Regex.Matches(Regex.Match(objClient.Html, "<select[^>]*id=""drp_WorkCode"".*?</select>", RegexOptions.Singleline).Value, "<option").Count)
    End Sub

    <Fact>
    Public Sub Add_SavesTheFormAsANewWorkCode()
        Dim objClient As SiteClient = OpenPage()
        Dim strCode As String = FreeWorkCode()
        Dim strName As String = UniqueName("Lunch")

        Save(objClient, strCode, "  " & strName & " ", "Lunch break")

        Assert.Equal("WorkCode Added Successfully. ", GridMessage(objClient))
        Assert.Equal({strCode, strName, "Lunch break"}, GridRow(objClient, strCode))
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheWorkCodeItNames()
        Dim objClient As SiteClient = OpenPage()
        Dim strCode As String = FreeWorkCode()
        Save(objClient, strCode, UniqueName("Visit"), "Client visit")

        Dim strName As String = UniqueName("Site")
        Save(objClient, strCode, strName, "Site visit", strCode)

        Assert.Equal("WorkCode Updated Successfully. ", GridMessage(objClient))
        Assert.Equal({strCode, strName, "Site visit"}, GridRow(objClient, strCode))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheWorkCodeOfTheRow()
        Dim objClient As SiteClient = OpenPage()
        Dim strCode As String = FreeWorkCode()
        Save(objClient, strCode, UniqueName("Meeting"), "")

        Delete(objClient, strCode)

        Assert.Equal("Work Code Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(GridRow(objClient, strCode))
        Assert.DoesNotContain(strCode, WorkCodes())
    End Sub

#End Region

#Region "Rules"

    ''' <summary>
    ''' A work code is known by its code: adding a code that exists, or editing one whose code no
    ''' work code has (the form's code changed), is refused with the library's message in the grid.
    ''' </summary>
    <Fact>
    Public Sub AddOfAnExistingCode_AndEditOfAnUnknownCode_AreRefused()
        Dim objClient As SiteClient = OpenPage()
        Dim strCode As String = FreeWorkCode()
        Dim strName As String = UniqueName("Break")
        Save(objClient, strCode, strName, "First")

        Save(objClient, strCode, UniqueName("Other"), "Second")
        Assert.Equal("WorkCode " & strCode & " already exists.", GridMessage(objClient))
        Assert.Equal({strCode, strName, "First"}, GridRow(objClient, strCode))

        Dim strUnknown As String = FreeWorkCode()
        Save(objClient, strUnknown, UniqueName("Other"), "Third", strCode)
        Assert.Equal("WorkCode " & strUnknown & " does not exist.", GridMessage(objClient))
        Assert.Null(GridRow(objClient, strUnknown))
        Assert.Equal({strCode, strName, "First"}, GridRow(objClient, strCode))
    End Sub

    <Fact>
    Public Sub Page_NeedsTheManageWorkCodePermission()
        Dim objClient As SiteClient = UserMain()
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(85)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Assert.Contains("class=""ob_grid""", objClient.Html)
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>The administrator in Main, then on the page.</summary>
    Private Function OpenPage() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>
    ''' Fills the flyout's form and clicks Save, as its script does: Hdn_WorkCodeId is empty for a
    ''' new work code and the edited one's code otherwise, and Save raises the grid's Insert.
    ''' </summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strCode As String, ByVal strName As String, ByVal strDescription As String, Optional ByVal strEditedCode As String = "")
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "drp_WorkCode", strCode, "txt_WorkCodeName", strName,
            "txt_Description", strDescription, "Hdn_WorkCodeId", strEditedCode)
    End Sub

    ''' <summary>The row's Delete link: it puts the row's code in Hdn_WorkCodeId and posts Delete:row.</summary>
    Private Sub Delete(ByVal objClient As SiteClient, ByVal strCode As String)
        Dim nRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells(0) = strCode)
        Assert.True(nRow >= 0)
        Assert.Contains("DeleteWorkCode(this, '" & Grid & "', " & nRow & ")", objClient.Html)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & nRow, "Hdn_WorkCodeId", strCode)
    End Sub

    ''' <summary>The text of the data cells of each row of the grid (code, name, description).</summary>
    Private Function GridRows(ByVal objClient As SiteClient) As List(Of String())
        Dim strTable As String = Regex.Match(objClient.Html, "<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Value
        Dim arrRows As New List(Of String())
        For Each objRow As Match In Regex.Matches(strTable, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline)
            Dim arrCells As String() = Regex.Matches(objRow.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) WebUtility.HtmlDecode(Regex.Replace(m.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()
            If arrCells.Length = 4 Then
                arrRows.Add(arrCells.Take(3).ToArray())
            End If
        Next
        Return arrRows
    End Function

    Private Function GridRow(ByVal objClient As SiteClient, ByVal strCode As String) As String()
        Return GridRows(objClient).FirstOrDefault(Function(arrCells) arrCells(0) = strCode)
    End Function

    ''' <summary>The message the grid shows after a command (the handler's e.Record("Error")).</summary>
    Private Function GridMessage(ByVal objClient As SiteClient) As String
        Return WebUtility.HtmlDecode(Regex.Match(objClient.Html, "<div class=""ob_gridMessage"">(.*?)</div>", RegexOptions.Singleline).Groups(1).Value)
    End Function

    Private Function WorkCodes() As List(Of String)
        Dim dvWorkCodes As New DataView
        Dim objError As New ErrorObj
        WorkCodeManagement.GetWorkCodeList(dvWorkCodes, objError)
        Assert.Equal("", objError.Message)
        Return dvWorkCodes.Cast(Of DataRowView)().Select(Function(drv) drv("WorkCode").ToString()).ToList()
    End Function

    ''' <summary>
    ''' A code (0..254, the form's choices) no work code has yet. The library reaches the test
    ''' database once TestSite has been used (it copies the site's settings).
    ''' </summary>
    Private Function FreeWorkCode() As String
        Dim arrUsed As List(Of String) = WorkCodes()
        Dim arrFree As List(Of String) = Enumerable.Range(0, 255).Select(Function(n) n.ToString()).Where(Function(s) Not arrUsed.Contains(s)).ToList()
        Return arrFree(New Random().Next(arrFree.Count))
    End Function

#End Region

End Class
