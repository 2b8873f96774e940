Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The canteen's items (009 Manage/CanteenItems.aspx) and timings (Manage/CanteenTimings.aspx): each
''' grid lists them, its flyout adds and edits one (the grid's Insert), its Delete removes one.
''' </summary>
Public Class CanteenSettingsTests

    Private Const ItemsPath As String = "/Manage/CanteenItems.aspx"
    Private Const TimingsPath As String = "/Manage/CanteenTimings.aspx"

#Region "Items"

    <Fact>
    Public Sub Items_ListShowsTheItems()
        Dim objItem As CanteenItem = MakeItem()
        Dim objClient As SiteClient = AdminPage(ItemsPath)
        Assert.Equal({objItem.CanteenItemName, "Tea", "71", "2.5", "7.5"}, Cells(RowWith(objClient, objItem.CanteenItemName)).Take(5))
    End Sub

    ''' <summary>Blank contributions are saved as 0.</summary>
    <Fact>
    Public Sub Items_AddSavesTheForm_BlankContributionsAsNought()
        Dim objClient As SiteClient = AdminPage(ItemsPath)
        Dim strName As String = UniqueName("Coffee")
        SaveItem(objClient, "0", strName, "Cof", "72", "", "")
        Assert.Equal("Canteen Item Added Successfully. ", GridMessage(objClient))
        Assert.Equal({strName, "Cof", "72", "0", "0"}, Cells(RowWith(objClient, strName)).Take(5))
        Assert.Equal("Success.", LastAudit("Add Canteen Item " & strName))
    End Sub

    <Fact>
    Public Sub Items_EditSavesTheFormOverTheItem()
        Dim objItem As CanteenItem = MakeItem()
        Dim objClient As SiteClient = AdminPage(ItemsPath)
        Dim strName As String = UniqueName("Milk")
        SaveItem(objClient, objItem.CanteenItemId.ToString(), strName, "Mlk", "73", "1", "3")
        Assert.Equal("Canteen Item Updated Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objItem.CanteenItemName))
        Assert.Equal({strName, "Mlk", "73", "1", "3"}, Cells(RowWith(objClient, strName)).Take(5))
        Assert.Equal("Success.", LastAudit("Update Canteen Item " & strName))
    End Sub

    <Fact>
    Public Sub Items_DeleteRemovesTheItemOfTheRow()
        Dim objItem As CanteenItem = MakeItem()
        Dim objClient As SiteClient = AdminPage(ItemsPath)
        Dim strRow As String = Regex.Match(RowWith(objClient, objItem.CanteenItemName), "id=""item_(\d+)""").Groups(1).Value
        objClient.PostBack("Dg_CanteenItems", "__EVENTARGUMENT", "Delete:" & strRow, "Hdn_CanteenItemId", DataOf(objClient, "item_" & strRow, "id"), "Hdn_CanteenItemName", objItem.CanteenItemName)
        Assert.Equal("Canteen Item Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objItem.CanteenItemName))
        Assert.Equal("Success.", LastAudit("Delete Canteen Item " & objItem.CanteenItemName))
    End Sub

#End Region

#Region "Timings"

    <Fact>
    Public Sub Timings_ListShowsTheTimings_AndTheFormOffersTheItems()
        Dim objItem As CanteenItem = MakeItem()
        Dim objTiming As CanteenTiming = MakeTiming(objItem)
        Dim objClient As SiteClient = AdminPage(TimingsPath)
        Assert.Equal({objTiming.CanteenTimingName, "Brk", "08:00", "09:30", objItem.CanteenItemName}, Cells(RowWith(objClient, objTiming.CanteenTimingName)).Take(5))
        Assert.Contains("<option value=""" & objItem.CanteenItemId & """>" & objItem.CanteenItemName & "</option>", objClient.Html)
    End Sub

    <Fact>
    Public Sub Timings_AddSavesTheForm()
        Dim objItem As CanteenItem = MakeItem()
        Dim objClient As SiteClient = AdminPage(TimingsPath)
        Dim strName As String = UniqueName("Lunch")
        SaveTiming(objClient, "0", strName, "Lun", "12", "30", "14", "00", objItem.CanteenItemId)
        Assert.Equal("Canteen Timing Added Successfully. ", GridMessage(objClient))
        Assert.Equal({strName, "Lun", "12:30", "14:00", objItem.CanteenItemName}, Cells(RowWith(objClient, strName)).Take(5))
        Assert.Equal("Success.", LastAudit("Add Canteen Timing " & strName))
    End Sub

    <Fact>
    Public Sub Timings_EditSavesTheFormOverTheTiming()
        Dim objItem As CanteenItem = MakeItem()
        Dim objTiming As CanteenTiming = MakeTiming(MakeItem())
        Dim objClient As SiteClient = AdminPage(TimingsPath)
        Dim strName As String = UniqueName("Dinner")
        SaveTiming(objClient, objTiming.CanteenTimingId.ToString(), strName, "Din", "19", "05", "21", "15", objItem.CanteenItemId)
        Assert.Equal("Canteen Timing Updated Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objTiming.CanteenTimingName))
        Assert.Equal({strName, "Din", "19:05", "21:15", objItem.CanteenItemName}, Cells(RowWith(objClient, strName)).Take(5))
        Assert.Equal("Success.", LastAudit("Update Canteen Timing " & strName))
    End Sub

    <Fact>
    Public Sub Timings_DeleteRemovesTheTimingOfTheRow()
        Dim objTiming As CanteenTiming = MakeTiming(MakeItem())
        Dim objClient As SiteClient = AdminPage(TimingsPath)
        Dim strRow As String = Regex.Match(RowWith(objClient, objTiming.CanteenTimingName), "id=""timing_(\d+)""").Groups(1).Value
        objClient.PostBack("Dg_CanteenTimings", "__EVENTARGUMENT", "Delete:" & strRow, "Hdn_CanteenTimingId", DataOf(objClient, "timing_" & strRow, "id"), "Hdn_CanteenTimingName", objTiming.CanteenTimingName)
        Assert.Equal("Canteen Timing Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objTiming.CanteenTimingName))
        Assert.Equal("Success.", LastAudit("Delete Canteen Timing " & objTiming.CanteenTimingName))
    End Sub

#End Region

#Region "Helpers"

    Private Function LastAudit(ByVal strOperation As String) As String
        Return Convert.ToString(eTimeTrackLiteLibrary.DatabaseConnection.ExecuteScalar("SELECT Description FROM AdminAuditLogs WHERE OperationType=@Op ORDER BY AuditLogId DESC LIMIT 1", "@Op", strOperation))
    End Function

    Private Function MakeItem() As CanteenItem
        Dim objItem As New CanteenItem With {.CanteenItemName = UniqueName("Tea"), .CanteenItemSName = "Tea", .CanteenItemCode = "71", .EmployeeContribution = "2.5", .EmployerContribution = "7.5"}
        Dim objError As New ErrorObj
        CanteenItemManagement.AddCanteenItem(objItem, objError)
        Assert.Equal("", objError.Message)
        Return objItem
    End Function

    Private Function MakeTiming(ByVal objItem As CanteenItem) As CanteenTiming
        Dim objTiming As New CanteenTiming With {.CanteenTimingName = UniqueName("Breakfast"), .CanteenTimingCode = "Brk", .BeginTime = "08:00", .EndTime = "09:30", .DefaultItem = objItem.CanteenItemId}
        Dim objError As New ErrorObj
        CanteenTimingManagement.AddCanteenTiming(objTiming, objError)
        Assert.Equal("", objError.Message)
        Return objTiming
    End Function

    ''' <summary>The flyout's Save: its form with Hdn_CanteenItemId 0 for a new item, the edited one's id else.</summary>
    Private Sub SaveItem(ByVal objClient As SiteClient, ByVal strId As String, ByVal strName As String, ByVal strShortName As String, ByVal strCode As String, ByVal strEmployee As String, ByVal strEmployer As String)
        objClient.PostBack("Dg_CanteenItems", "__EVENTARGUMENT", "Insert", "Hdn_CanteenItemId", strId, "txt_ItemFullName", strName, "txt_ItemShortName", strShortName,
            "txt_ItemCode", strCode, "txt_EmployeeContribution", strEmployee, "txt_EmployerContribution", strEmployer)
    End Sub

    Private Sub SaveTiming(ByVal objClient As SiteClient, ByVal strId As String, ByVal strName As String, ByVal strShortName As String, ByVal strBeginHour As String, ByVal strBeginMinute As String,
                           ByVal strEndHour As String, ByVal strEndMinute As String, ByVal intItemId As Integer)
        objClient.PostBack("Dg_CanteenTimings", "__EVENTARGUMENT", "Insert", "Hdn_CanteenTimingId", strId, "txt_TimingFullName", strName, "txt_TimingShortName", strShortName,
            "drp_HHBeginTime", strBeginHour, "drp_mmBeginTime", strBeginMinute, "drp_HHEndTime", strEndHour, "drp_mmEndTime", strEndMinute, "drp_CanteenItem", intItemId.ToString())
    End Sub

#End Region

End Class
