Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The geofences (009 Manage/Geofences.aspx): the grid lists them, the flyout adds and edits one with
''' up to five locations (the grid's Insert), the grid's Delete removes one; each change is audited.
''' </summary>
Public Class GeofencesTests

    Private Const PagePath As String = "/Manage/Geofences.aspx"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheGeofences()
        Dim objGeofence As Geofence = MakeGeofence()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Assert.Equal({objGeofence.GeofenceName, "Head office", "12.9,77.6,150"}, Cells(RowWith(objClient, objGeofence.GeofenceName)).Take(3))
    End Sub

    ''' <summary>The five locations are saved in order, blanks as 0; the addition is audited.</summary>
    <Fact>
    Public Sub Add_SavesTheFormsLocations_BlanksAsNought()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strName As String = UniqueName("Plant")
        Save(objClient, "0", strName, "txt_Location2Latitude", "13.1", "txt_Location2Longitude", "80.2", "txt_Location2Radius", "300")
        Assert.Equal("Geofence Added Successfully. ", GridMessage(objClient))
        Assert.Equal({strName, "Factory", "12.5,77.5,100:13.1,80.2,300:0,0,0:0,0,0:0,0,0"}, Cells(RowWith(objClient, strName)).Take(3))
        Assert.Equal("Success.", DatabaseConnection.ExecuteScalar("SELECT Description FROM AdminAuditLogs WHERE OperationType=@Operation", "@Operation", "Add Geofence " & strName))
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheGeofence()
        Dim objGeofence As Geofence = MakeGeofence()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strName As String = UniqueName("Depot")
        Save(objClient, objGeofence.GeofenceId.ToString(), strName)
        Assert.Equal("Geofence Updated Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objGeofence.GeofenceName))
        Assert.Equal({strName, "Factory", "12.5,77.5,100:0,0,0:0,0,0:0,0,0:0,0,0"}, Cells(RowWith(objClient, strName)).Take(3))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheGeofenceOfTheRow()
        Dim objGeofence As Geofence = MakeGeofence()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strRow As String = Regex.Match(RowWith(objClient, objGeofence.GeofenceName), "id=""geofence_(\d+)""").Groups(1).Value
        objClient.PostBack("Dg_Geofences", "__EVENTARGUMENT", "Delete:" & strRow, "Hdn_GeofenceId", DataOf(objClient, "geofence_" & strRow, "id"), "Hdn_GeofenceName", objGeofence.GeofenceName)
        Assert.Equal("Geofence Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objGeofence.GeofenceName))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub Page_NeedsViewGeofences_AndDeleteNeedsDeleteGeofences()
        Dim objGeofence As Geofence = MakeGeofence()
        Dim objClient As SiteClient = UserMain(99)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(96)
        objClient.Get(PagePath)
        Assert.DoesNotContain(">Delete</a>", RowWith(objClient, objGeofence.GeofenceName))
        objClient = UserMain(96, 99)
        objClient.Get(PagePath)
        Assert.Contains(">Delete</a>", RowWith(objClient, objGeofence.GeofenceName))
    End Sub

#End Region

#Region "Helpers"

    Private Function MakeGeofence() As Geofence
        Dim objGeofence As New Geofence With {.GeofenceName = UniqueName("Office"), .Description = "Head office", .Locations = "12.9,77.6,150"}
        Dim objError As New ErrorObj
        GeofenceManagement.AddGeofence(objGeofence, objError)
        Assert.Equal("", objError.Message)
        Return objGeofence
    End Function

    ''' <summary>The flyout's Save: a first location and the fields given.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strId As String, ByVal strName As String, ByVal ParamArray arrFields As String())
        Dim arrPosted As New List(Of String) From {"__EVENTARGUMENT", "Insert", "Hdn_GeofenceId", strId, "txt_GeofenceName", strName, "txt_Description", "Factory",
            "txt_Location1Latitude", "12.5", "txt_Location1Longitude", "77.5", "txt_Location1Radius", "100"}
        arrPosted.AddRange(arrFields)
        objClient.PostBack("Dg_Geofences", arrPosted.ToArray())
    End Sub

#End Region

End Class
