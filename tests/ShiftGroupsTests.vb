Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The shift groups (009 Manage/ShiftGroups.aspx): the grid lists them with their shifts; Add, or Edit
''' of the row selected, opens the window whose lists the script moves the shifts between, and Save
''' stores the group; Delete removes the row selected.
''' </summary>
Public Class ShiftGroupsTests

    Private Const PagePath As String = "/Manage/ShiftGroups.aspx"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheGroupsWithTheirShifts()
        Dim objGroup As ShiftGroup = MakeGroup()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Assert.Equal({objGroup.ShiftGroupFName, "SG", "GS"}, Cells(RowWith(objClient, objGroup.ShiftGroupFName)).Take(3))
        Assert.DoesNotContain("id=""lst_AvailableShift""", objClient.Html)
    End Sub

    ''' <summary>The window offers the shifts but the weekly off.</summary>
    <Fact>
    Public Sub Add_OpensTheWindow_AndSavesTheGroupWithTheShiftsAllowed()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack(Command(objClient, "lnkAdd"))
        Assert.Contains("<b>Add Shift Group</b>", objClient.Html)
        Dim strAvailable As String = Regex.Match(objClient.Html, "<select[^>]*id=""lst_AvailableShift"".*?</select>", RegexOptions.Singleline).Value
        Assert.Contains("<option value=""2"">GS</option>", strAvailable)
        Assert.DoesNotContain("<option value=""1"">", strAvailable)
        Dim strName As String = UniqueName("Rotating")
        Save(objClient, strName, "2,1,", "GS,WO,")
        Assert.Contains("alert('Shift Group Saved Successfully. ')", objClient.Html)
        Assert.Equal({strName, "Grp", "GS, WO"}, Cells(RowWith(objClient, strName)).Take(3))
    End Sub

    <Fact>
    Public Sub Edit_LoadsTheSelectedGroup_AndSavesOverIt()
        Dim objGroup As ShiftGroup = MakeGroup()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack(Command(objClient, "lnkEdit"), "Dg_ShiftGroup$sel", RowIndex(objClient, objGroup.ShiftGroupFName))
        Assert.Contains("<b>Edit Shift Group</b>", objClient.Html)
        Assert.Equal(objGroup.ShiftGroupFName, objClient.InputValue("txt_ShiftGroupName"))
        Assert.Contains("<option value=""2"">GS</option>", Regex.Match(objClient.Html, "<select[^>]*id=""lst_AllowedShift"".*?</select>", RegexOptions.Singleline).Value)

        Dim strName As String = UniqueName("Fixed")
        Save(objClient, strName, "", "")
        Assert.Contains("alert('Shift Group Saved Successfully. ')", objClient.Html)
        Assert.Null(RowWith(objClient, objGroup.ShiftGroupFName))
        Assert.Equal({strName, "Grp", ""}, Cells(RowWith(objClient, strName)).Take(3))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheSelectedGroup()
        Dim objGroup As ShiftGroup = MakeGroup()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack(Command(objClient, "lnkDelete"), "Dg_ShiftGroup$sel", RowIndex(objClient, objGroup.ShiftGroupFName))
        Assert.Contains("alert('Shift Group Deleted Successfully. ')", objClient.Html)
        Assert.Null(RowWith(objClient, objGroup.ShiftGroupFName))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub Page_NeedsViewShifts()
        Dim objClient As SiteClient = UserMain(25)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(24)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
    End Sub

    ''' <summary>With ViewShifts alone, Save of a new or edited group and Delete change nothing.</summary>
    <Fact>
    Public Sub SaveNeedsAddOrEditShifts_AndDeleteNeedsDeleteShifts()
        Dim objGroup As ShiftGroup = MakeGroup()
        Dim objClient As SiteClient = UserMain(24)
        objClient.Get(PagePath)
        objClient.PostBack(Command(objClient, "lnkAdd"))
        Dim strName As String = UniqueName("Added")
        Save(objClient, strName, "", "")
        Assert.Contains("alert('You do not have permission to add shift groups. ')", objClient.Html)
        objClient.PostBack(Command(objClient, "lnkEdit"), "Dg_ShiftGroup$sel", RowIndex(objClient, objGroup.ShiftGroupFName))
        Save(objClient, strName, "", "")
        Assert.Contains("alert('You do not have permission to edit shift groups. ')", objClient.Html)
        objClient.PostBack(Command(objClient, "lnkDelete"), "Dg_ShiftGroup$sel", RowIndex(objClient, objGroup.ShiftGroupFName))
        Assert.Contains("alert('You do not have permission to delete shift groups. ')", objClient.Html)
        objClient.Get(PagePath)
        Assert.Null(RowWith(objClient, strName))
        Assert.Equal({objGroup.ShiftGroupFName, "SG", "GS"}, Cells(RowWith(objClient, objGroup.ShiftGroupFName)).Take(3))
    End Sub

#End Region

#Region "Helpers"

    Private Function MakeGroup() As ShiftGroup
        Dim objGroup As New ShiftGroup With {.ShiftGroupFName = UniqueName("Office"), .ShiftGroupSName = "SG"}
        objGroup.ShiftList.Add(New RecordList With {.Id = 2, .Name = "GS"})
        Dim objError As New ErrorObj
        ShiftGroupManagement.AddShiftGroup(objGroup, objError)
        Assert.Equal("", objError.Message)
        Return objGroup
    End Function

    ''' <summary>The event target of a link of the grid's header (its LinkButton's UniqueID).</summary>
    Private Function Command(ByVal objClient As SiteClient, ByVal strId As String) As String
        Return Regex.Match(objClient.Html, "__doPostBack\((?:'|&#39;)([^'&]*\$" & strId & ")").Groups(1).Value
    End Function

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal strName As String) As String
        Return Regex.Match(RowWith(objClient, strName), "name=""Dg_ShiftGroup\$sel"" value=""(\d+)""").Groups(1).Value
    End Function

    ''' <summary>The window's Save as its script posts it: the allowed shifts in the hidden fields.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strName As String, ByVal strShiftIds As String, ByVal strShiftNames As String)
        objClient.PostBack("", "txt_ShiftGroupName", strName, "txt_Shortname", "Grp", "Hdn_ExportValueName", strShiftIds, "Hdn_ExportName", strShiftNames, "btn_OK", "Save")
    End Sub

#End Region

End Class
