Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLite.eTimeTrackLiteDBDataSetTableAdapters
Imports eTimeTrackLiteLibrary.Utility
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Reports

Partial Public Class Manage_DeviceList
    Inherits System.Web.UI.Page


#Region "Delete All Device Logs In Miniseconds"
    ''' <summary>
    ''' Queues a "DELETEALLLOGS" command for each chosen device rather than deleting logs here.
    ''' Serial numbers whose command reports an error are gathered into strError, and checkedCount
    ''' becomes "1" once any non-Mobile device is queued from the checked rows.
    ''' </summary>
    Public Sub DeleteAllLogsNew(ByRef objErrorObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj, ByRef strError As String, ByVal strSelectAll As String, ByRef checkedCount As String)

        Dim DeviceSName As String
        Dim objRecords As Hashtable

        'Deleting Only Checked Records (i.e with out Select All Check Box)
        If (strSelectAll = "0") Then

            ' A strSelectAll of "0" means only the rows ticked in the grid are used; each selected
            ' record arrives as a Hashtable keyed by column name.
            If Not Me.grid_Devices.SelectedRecords Is Nothing Then

                For Each objRecords In grid_Devices.SelectedRecords

                    DeviceSName = ""
                    DeviceSName = objRecords("DeviceSName")

                    ' Devices whose short name is "Mobile" are skipped, so they get no delete
                    ' command and do not set checkedCount.
                    If DeviceSName <> "Mobile" Then
                        checkedCount = "1"
                        'Insert Device Log 
                        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                        ' The command is stamped with the current time to the minute, for example
                        ' "2024-05-01 09:30", with the fixed end date passed alongside it.
                        Dim stLogDateTime As String = Now.ToString("yyyy-MM-dd HH:mm")
                        Dim stEndDate As String = "1900-01-01"
                        Dim stSerialNumber As String = objRecords("SerialNumber")
                        objDeviceCommand.Title = "Delete All Logs"
                        objDeviceCommand.DeviceCommand = ""
                        objDeviceCommand.Type = "DELETEALLLOGS"
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(stSerialNumber, objDeviceCommand, stLogDateTime, stEndDate, objErrorObj, 0, "")

                        ' A non-empty error message after the call puts this serial number,
                        ' followed by a comma, on the failure list.
                        If objErrorObj.Message <> "" Then
                            strError = strError + stSerialNumber & ","
                        End If

                    End If


                Next

            End If
            'Deleting All records
        Else

            ' In select-all mode, the serial number and short name come from dtTempDevices,
            ' indexed by the grid's row positions, and not from the grid's selection.
            For i As Integer = (0) To grid_Devices.Rows.Count - 1

                DeviceSName = ""
                DeviceSName = dtTempDevices.Rows(i)("DeviceSName").ToString()

                If DeviceSName <> "Mobile" Then
                    'Insert Device Log 

                    Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
                    Dim stLogDateTime As String = Now.ToString("yyyy-MM-dd HH:mm")
                    Dim stEndDate As String = "1900-01-01"
                    Dim stSerialNumber As String = dtTempDevices.Rows(i)("SerialNumber").ToString()
                    objDeviceCommand.Title = "Delete All Logs"
                    objDeviceCommand.DeviceCommand = ""
                    objDeviceCommand.Type = "DELETEALLLOGS"
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(stSerialNumber, objDeviceCommand, stLogDateTime, stEndDate, objErrorObj, 0, "")

                    If objErrorObj.Message <> "" Then
                        strError = strError + stSerialNumber & ","
                    End If

                End If


            Next

        End If

        ' For failures "A1,B2," the trailing comma is trimmed to "A1,B2" and the error text is
        ' appended. An empty strError means every command was added.
        If strError <> "" Then
            strError = strError.TrimEnd(",")
            strError = strError + " Error occured to add command for these serialnumber "
        End If

    End Sub

#End Region

    Protected Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.Click
        ' Returns to the device list with the current location, type, sort and page-size values in
        ' the query string, so those filters are restored.
        Response.Redirect("Devices.aspx?Location=" + drp_FilterLocation.SelectedValue + "&Type=" + drp_FilterDeviceType.SelectedValue + "&SortBy=" + ddlSortBy.SelectedValue + "&PageSize=" + txtPageSize.Text)
    End Sub

End Class
