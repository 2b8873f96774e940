Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common

Partial Class Manage_DeleteUsersFromDevice
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Request.FilePath.Contains("Default") Then
            Dim url As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                ' Only the last path segment of the referring URL is kept, and the code tests only
                ' whether it is empty; a request with no referrer leaves it empty and is sent to
                ' the logout page.
                url = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If url = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The token in the session and the AuthToken cookie must both exist and be equal; if
        ' either is missing or they differ, the user is logged out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' With no logged-in user, a script sends the parent window to the default page rather
            ' than redirecting on the server.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' The status list is bound only on the first load so the chosen status survives
            ' postbacks, while the grid is rebuilt on every request, including delete and dropdown
            ' postbacks.
            If Not IsPostBack Then
                LoadStatus()
            End If
            PopulateDatagrid()
        End If
    End Sub

    Private Sub LoadStatus()
        ' The "All" entry is matched by its text in PopulateDatagrid to skip the status condition.
        Dim Def() As String = New String() {"All", "Working", "Resigned"}

        drp_FilterStatus.DataSource = Def
        drp_FilterStatus.DataBind()

    End Sub

    Private Sub PopulateDatagrid()
        Dim FilterExpression As String
        Dim IsLoadingExportData As Boolean
        Dim Dv As New DataView
        Dim Err As New ErrorObj

        FilterExpression = ""
        FilterExpression = " EmployeeId>0 "
        If drp_FilterStatus.SelectedItem.Text <> "All" Then
            ' Quotes in the status are doubled before concatenation; choosing Resigned gives "
            ' EmployeeId>0  and Status='Resigned' ".
            FilterExpression &= " and Status='" & Replace(drp_FilterStatus.SelectedValue, "'", "''") & "' "
        End If

        IsLoadingExportData = False

        ' Fills Dv for the logged-in user's company list and invisible-access flag, using the
        ' filter built above.
        Manage.EmployeeManagement.GetEmployeeBioDetailsWithFilterExperession(Dv, CType(Session("LoginUser"), Admin.User).CompanyIdList, CType(Session("LoginUser"), Admin.User).AccessInvisible, FilterExpression, Err, IsLoadingExportData, "All", " asc")
        ' Column lookup by a name the table lacks returns Nothing, so these renames throw if the
        ' result does not carry all three columns.
        Dv.Table.Columns("PALMCOUNT").ColumnName = "PalmCount"
        Dv.Table.Columns("FACECOUNT").ColumnName = "FaceCount"
        Dv.Table.Columns("DESIGNATION").ColumnName = "Designation"
        Dg_Employees.DataSource = Dv

        Dg_Employees.DataBind()

    End Sub

    Protected Sub btn_Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Delete.Click
        Dim FilterExpression As String, Cnt As Integer, SelectedCount As Integer
        Dim rec As Hashtable
        Cnt = 0
        SelectedCount = 0
        FilterExpression = ""

        ' Builds a comma list of the selected ids; ids 4 and 9 become "4,9," and after trimming
        ' the last comma " EmployeeId in (4,9)".
        If Dg_Employees.SelectedRecords IsNot Nothing Then
            For Each rec In Dg_Employees.SelectedRecords
                FilterExpression &= rec("EmployeeId").ToString & ","

                SelectedCount += 1
            Next
            If FilterExpression <> "" Then
                FilterExpression = FilterExpression.Remove(FilterExpression.LastIndexOf(","))

                FilterExpression = " EmployeeId in (" & FilterExpression & ")"
            End If
            UploadUsers(FilterExpression)
        End If
    End Sub


    Public Sub UploadUsers(ByVal FilterExpression As String)
        Dim DeviceId As Integer, k As Integer, DvDevice As New DataView, COunt As Integer
        Dim Err As New ErrorObj
        k = 0
        Dim i As Integer = 0
        DeviceId = 0

        COunt = 0
        Dim f As Integer = 0, TotalFaces As Integer = 0
        If Dg_Employees.SelectedRecords IsNot Nothing Then
            ' Each selected record queues one delete command keyed by its trimmed
            ' EmployeeCodeInDevice value.
            Do While (k < Dg_Employees.SelectedRecords.Count)
                Dim rec As Hashtable = Dg_Employees.SelectedRecords(k)
                Dim UserPin As String = ""
                Dim CardNumber As String = "", Password As String = "", pri As String = "", Name As String = ""
                Dim PhotoRef As String = "0"
                UserPin = rec("EmployeeCodeInDevice")
                Name = rec("EmployeeName")
                Dim EmployeeId As Integer = rec("EmployeeId")

                ExecuteDeviceCommands_DeleteUser(Trim(UserPin))
                k = k + 1
            Loop

            ' ShowMessage always uses the same script key, and only the first registration per key
            ' is kept, so an earlier error alert from ExecuteDeviceCommands_DeleteUser replaces
            ' this success message.
            ShowMessage("Command Added Successfully.")
        End If
    End Sub

    Public Sub ExecuteDeviceCommands_DeleteUser(ByVal UserPin As String)
        Dim Err As New ErrorObj, CmdTxt As eTimeTrackLiteLibrary.Data.Master.DeviceCommand, CreatedOnDevice As String

        CmdTxt = New eTimeTrackLiteLibrary.Data.Master.DeviceCommand

        ' The command format depends on the DeviceFaceType query value: MUAI devices get the
        ' Base64 of the pin plus ";" with type DELUSER, others get a text line, e.g. pin 1001
        ' gives "C:UniqueId:DATA DEL_USER PIN=1001" plus a line feed and title "Delete User 1001".
        If Request.QueryString("DeviceFaceType").ToString.Contains("MUAI") Then
            CmdTxt.DeviceCommand = Utilities.CommonFunctions.Base64Encode(UserPin) + ";"
            CmdTxt.Type = "DELUSER"
            CmdTxt.Title = "Delete User"
            CmdTxt.Title = CmdTxt.Title & " " & UserPin
        Else
            CmdTxt.DeviceCommand = "C:UniqueId:DATA DEL_USER PIN=" & UserPin & vbLf
            CmdTxt.Type = "Delete User"
            CmdTxt.Title = CmdTxt.Type & " " & UserPin
        End If

        CreatedOnDevice = "1900-01-01"
        Dim Id As Integer = 0, SerialNumber As String, CmdData2 As String, Dv As DataView, DrView As DataRowView, SerialNumber2 As String

        Dim CurrentTime As String = Now.ToString("yyyy-MM-dd HH:mm")
        ' DeviceId, MasterId and SerialNumber are parallel comma lists matched by position; with
        ' SerialNumber=A,B, MasterId=0,1 and DeviceId=3,7, serial B is a master and every slave of
        ' device 7 also gets the command.
        Dim DeviceList() As String = Request.QueryString("DeviceId").Split(","c), MasterList() As String = Request.QueryString("MasterId").Split(","c)
        For Each SerialNumber In Request.QueryString("SerialNumber").Split(","c)

            ' Empty serial entries are skipped, but Id still advances at the end of the loop, so
            ' the three lists stay aligned.
            If SerialNumber <> "" Then
                Manage.DeviceManagement.AddDeviceCommand(SerialNumber, CmdTxt, CurrentTime, CreatedOnDevice, Err, 0, "")
                ' The first failure on a directly listed device shows its message and stops
                ' queuing for the remaining devices.
                If Err.Message <> "" Then
                    ShowMessage(Err.Message)
                    Exit For
                End If
            End If
            If MasterList(Id).ToString = "1" Then

                Dv = New DataView
                ' Err is replaced before the slave adds, and their errors are not checked
                ' afterwards.
                Err = New ErrorObj
                CmdData2 = ""
                Manage.DeviceManagement.GetSlaveDeviceListByMaster(Dv, DeviceList(Id).ToString, Err)
                For Each DrView In Dv
                    SerialNumber2 = DrView("SerialNumber")
                    Manage.DeviceManagement.AddDeviceCommand(SerialNumber2, CmdTxt, CurrentTime, CreatedOnDevice, Err, 0, "")
                Next
            End If
            Id += 1
        Next
    End Sub

    Public Sub ShowMessage(ByVal Msg As String)
        ' The message is JavaScript-encoded so quotes in it cannot end the single-quoted alert
        ' string.
        Dim msgstr As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        Page.RegisterStartupScript("regJSval", msgstr)
    End Sub

    Protected Sub drp_FilterStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drp_FilterStatus.SelectedIndexChanged
        PopulateDatagrid()
    End Sub

End Class
