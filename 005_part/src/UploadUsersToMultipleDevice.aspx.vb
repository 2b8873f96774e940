Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Text
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Partial Class Manage_UploadUsersToMultipleDevice
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Holds only the export columns of the employee list, in the order given by
    ''' arrStrListFieldNames. PopulateDatagrid rebuilds it on every request, including postbacks,
    ''' because Page_Load calls it each time. btnExportToExcel_Click relies on that earlier fill
    ''' within the same request and never queries the data itself.
    ''' </summary>
    Private dtUsers As DataTable
    ''' <summary>
    ''' Gives typed access to the request's profile by casting Context.Profile to DefaultProfile.
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property
    ''' <summary>
    ''' Gives typed access to the running application object by casting it to the site's global_asax
    ''' class.
    ''' </summary>
    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property
    ''' <summary>
    ''' Runs three gates in order: the referrer check, the session/cookie token match, and the
    ''' logged-in user check. Only then does it load the lists and bind both grids. A failed gate
    ''' calls Response.Redirect, which ends the response, so no later step runs for that request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Paths containing "Default" skip the referrer check. For any other page, a request with
        ' no referrer leaves the name empty and forces a logout, as with an address typed straight
        ' into the browser.
        If Not Request.FilePath.Contains("Default") Then
            Dim strPerviousPgName As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ' The last URI segment is the page name. For example, a referrer of
                ' ".../Manage/Employees.aspx" gives "Employees.aspx".
                strPerviousPgName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strPerviousPgName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The token kept in session must equal the AuthToken cookie sent by the browser. A
        ' mismatch, or a missing token on either side, ends the session.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        ' With no user in session, a script sends the parent frame to the login page. Neither grid
        ' is bound in that case.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' The dropdowns are filled only on the first load. LoadFilterLocation appends items,
            ' so running it on every postback would add each location again.
            If Page.IsPostBack = False Then
                LoadStatus()
                LoadFilterLocation()
                Call CheckPermission()
            End If
            ' Both grids are rebound on every request, postbacks included. The selection handlers,
            ' the upload handler and the export therefore see data for the current filter values.
            PopulateDatagrid()
            PopulateDeviceDatagrid()
        End If
    End Sub
    ''' <summary>
    ''' Fills the status filter with three fixed entries. PopulateDatagrid treats "All" as no status
    ''' condition and compares any other entry against the Status column.
    ''' </summary>
    Private Sub LoadStatus()
        Dim arr As String() = New String(2) {}
        arr(0) = "All"
        arr(1) = "Working"
        arr(2) = "Resigned"
        drp_FilterStatus.DataSource = arr
        drp_FilterStatus.DataBind()
    End Sub
    ''' <summary>
    ''' Re-queries the device list so it matches the newly chosen location.
    ''' </summary>
    Protected Sub drp_FilterLocation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drp_FilterLocation.SelectedIndexChanged
        PopulateDeviceDatagrid()
    End Sub
    ''' <summary>
    ''' Sends a user whose permission list lacks "DeviceManagement" to the permissions page.
    ''' Page_Load runs this check only on the first load.
    ''' </summary>
    Public Sub CheckPermission()
        If Not DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("DeviceManagement") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Builds the employee filter, fetches employees with their biometric counts, and renames
    ''' upper-case columns to the mixed-case names that the grid, UploadUsers and the export read.
    ''' On DBTypeCode "123" it also adds a base64 photo column. It then binds Dg_Employees and keeps
    ''' the export subset in dtUsers.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim FilterExpression As String
        Dim dv As New DataView
        Dim dv1 As New DataView
        Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ListdisplaySingleEmployeerecordperrow As Boolean
        Dim arrStrListFieldNames As String()
        FilterExpression = ""
        ' These names fix the export's columns and their order. Each one must exist in the bound
        ' view's table, or the ToTable call that builds dtUsers cannot find it.
        arrStrListFieldNames = {"EmployeeCodeInDevice", "EmployeeCode", "EmployeeName", "CompanySName", "DepartmentSName",
                      "Location", "EmployeeDeviceGroup", "EmployeeRFIDNumber", "EmployeeDevicePassword", "FPCount", "PalmCount", "FaceCount", "AIFaceCount"}
        ' This always-true base condition lets the status clause be appended with " and " whether
        ' or not it is used.
        FilterExpression = " EmployeeId>0 "
        ' "All" adds nothing. Choosing "Resigned" gives " EmployeeId>0  and Status='Resigned' ",
        ' with any single quote in the value doubled.
        If drp_FilterStatus.SelectedItem.Text = "All" Then
        Else
            FilterExpression += " and Status='" & drp_FilterStatus.SelectedValue.Replace("'", "''") & "' "
        End If
        dtUsers = New DataTable
        Dim dta As New DataTable
        ' The checkbox value is passed to the library to choose between one row per employee and
        ' the fuller biometric listing.
        ListdisplaySingleEmployeerecordperrow = Chk_ListEmpWithBioDetails.Checked
        EmployeeManagement.GetEmployeeBioDetailsWithFilterExperession(dv, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, FilterExpression, err, ListdisplaySingleEmployeerecordperrow, "All", " asc")
        ' Each rename expects the upper-case column to be present in the returned table. The new
        ' names are the keys read later, for example EmployeeId and DeviceExpiryRule in
        ' UploadUsers.
        dv.Table.Columns("PALMCOUNT").ColumnName = "PalmCount"
        dv.Table.Columns("FACECOUNT").ColumnName = "FaceCount"
        dv.Table.Columns("AIFACECOUNT").ColumnName = "AIFaceCount"
        dv.Table.Columns("BIOPHOTO1").ColumnName = "BIOPhoto1"
        dv.Table.Columns("DEVICEEXPIRYRULE").ColumnName = "DeviceExpiryRule"
        dv.Table.Columns("DEVICEEXPIRYSTARTDATE").ColumnName = "DeviceExpiryStartDate"
        dv.Table.Columns("DEVICEEXPIRYENDDATE").ColumnName = "DeviceExpiryEndDate"
        dv.Table.Columns("LOCATION").ColumnName = "Location"
        dv.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
        ' ToTable copies the rows, so adding BIOPhoto2 below does not change dv's own table.
        dta = dv.ToTable()
        dta.Columns.Add("BIOPhoto2", GetType(System.String))
        ' On DBTypeCode "123" the photo is held as bytes in BIOPhotoPic and is turned into base64
        ' text in BIOPhoto2, which UploadUsers reads under the same condition. For example, bytes
        ' 01 02 03 become "AQID". A row whose value does not cast to a byte array, such as a null
        ' photo, gets an empty string instead.
        If DatabaseConnection.DBTypeCode = "123" Then
            Dim i As Integer
            Dim strConvBioPhotoFromArrayToString As String
            Dim imgArray As Byte()
            i = 0
            strConvBioPhotoFromArrayToString = ""

            While i < dta.Rows.Count
                Try
                    imgArray = Nothing
                    imgArray = CType(dta.Rows(i)("BIOPhotoPic"), Byte())
                    strConvBioPhotoFromArrayToString = Convert.ToBase64String(imgArray)
                    dta.Rows(i)("BIOPhoto2") = strConvBioPhotoFromArrayToString
                Catch ex As Exception
                    dta.Rows(i)("BIOPhoto2") = ""
                End Try
                i = i + 1
            End While
        End If
        ' The grid is bound to the copy that carries BIOPhoto2. Its selected records therefore
        ' expose the photo, expiry and id fields that UploadUsers reads.
        dv1 = dta.DefaultView
        Dg_Employees.DataSource = dv1
        Dg_Employees.DataBind()
        dtUsers = dv1.ToTable(False, arrStrListFieldNames)
        ' The export button is shown only when the query returned at least one employee.
        If dv.Count > 0 Then
            btnExportToExcel.Visible = True
        Else
            btnExportToExcel.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Always filters by the chosen device type, and also by location unless "All" is selected. For
    ''' example, location "Gate 1" with type "Android" gives " DeviceLocation='Gate 1' AND
    ''' FaceDeviceType='Android'". Results are sorted by DeviceSName.
    ''' </summary>
    Public Sub PopulateDeviceDatagrid()
        Dim FilterExpression As String
        Dim dv As New DataView
        Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        FilterExpression = ""
        If drp_FilterLocation.Text <> "All" Then
            FilterExpression = " DeviceLocation='" & drp_FilterLocation.Text.Replace("'", "''") & "'"
            FilterExpression = FilterExpression & " AND FaceDeviceType='" & drp_FilterDeviceType.Text.Replace("'", "''") & "'"
        Else
            FilterExpression = " FaceDeviceType='" & drp_FilterDeviceType.Text.Replace("'", "''") & "'"
        End If
        DeviceManagement.GetDeviceDetails(dv, err, "DeviceSName", FilterExpression)

        ' The renames run only when a table came back. They give the names that UploadUsers reads
        ' from grid_Devices (DeviceId, FaceDeviceType). If the library reported an error, the grid
        ' keeps whatever it was bound to before.
        If Not dv.Table Is Nothing Then
            dv.Table.Columns("LASTPING").ColumnName = "LastPing"
            dv.Table.Columns("DEVICEID").ColumnName = "DeviceId"
            dv.Table.Columns("FACEDEVICETYPE").ColumnName = "FaceDeviceType"
            If err.Message <> "" Then
                Exit Sub
            End If
            grid_Devices.DataSource = dv
            grid_Devices.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Puts "All" at index 0, then the locations returned by the library. If the library reports an
    ''' error, the dropdown is left as it was.
    ''' </summary>
    Public Sub LoadFilterLocation()
        Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arrLocationList As ArrayList
        arrLocationList = New ArrayList
        DeviceManagement.GetLocationlist(arrLocationList, err)

        If err.Message = "" Then
            drp_FilterLocation.Items.Insert(0, "All")
            For Each varLocation As String In arrLocationList
                drp_FilterLocation.Items.Add(varLocation)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Has an event-handler signature so it can be attached to a control event; it rebinds only the
    ''' device grid.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDeviceDatagrid()
    End Sub
    ''' <summary>
    ''' Turns the selected employees into an id list and a biometric-row filter, then hands it to
    ''' UploadUsers. For example, ids 5 and 9 give "5,9,", which becomes " EmployeeId in (5,9)" once
    ''' the trailing comma is removed. With fingerprints checked, " and BioType = 'Fingerprint'" is
    ''' appended.
    ''' </summary>
    Protected Sub btn_Upload_Click(sender As Object, e As EventArgs) Handles btn_Upload.Click
        Dim seleRecord As Hashtable
        Dim strEmpIds As String
        Dim FilterExpression As String
        Dim cntr As Integer = 0
        Dim cnt As Integer = 0
        Dim empId As Integer
        strEmpIds = ""
        FilterExpression = ""
        If Not Dg_Employees.SelectedRecords Is Nothing Then
            For Each seleRecord In Dg_Employees.SelectedRecords
                ' If the id does not parse, TryParse sets empId to 0, and 0 still goes into the
                ' list.
                Integer.TryParse(Convert.ToString(seleRecord("EmployeeId")), empId)
                strEmpIds = strEmpIds & empId.ToString & ","
                cnt = cnt + 1
            Next
            If strEmpIds <> "" Then
                strEmpIds = strEmpIds.Remove(strEmpIds.LastIndexOf(","))
                FilterExpression = " EmployeeId in (" & strEmpIds & ")"
                ' Only one BioType clause is added, and the fingerprint option takes precedence
                ' over palms.
                If chk_FingerPrints.Checked = True Then
                    FilterExpression = FilterExpression & " and BioType = 'Fingerprint'"
                ElseIf chk_Palms.Checked = True Then
                    FilterExpression = FilterExpression & " and BioType = 'Palm'"
                ElseIf chk_Palms.Checked = True Then
                    FilterExpression = FilterExpression & " and BioType = 'Face'"
                End If
            End If
            ' This call happens whenever the selection collection exists, even when it is empty.
            ' In that case the filter stays empty and UploadUsers has no employee records to loop
            ' over.
            UploadUsers(FilterExpression)
        End If
        ' cnt is 0 both when the selection collection is Nothing and when it is empty, so either
        ' case shows the prompt.
        If cnt = 0 Then
            ShowMessage("Please select any employee to upload")
        End If
    End Sub
    ''' <summary>
    ''' Queues device commands for every pair of selected employee and selected device. Biometric
    ''' rows for all selected employees are fetched once into dv, then narrowed per employee by
    ''' changing dv.RowFilter. MUAI devices get one combined command. Other devices get a user
    ''' record, optionally a picture, and the templates for the first checked biometric option.
    ''' </summary>
    Public Sub UploadUsers(ByVal FilterExpression As String)
        Dim dv As New DataView
        Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim one As Integer = 0
        Dim couLevels As Integer = 0
        Dim DeviceFaceType As String
        Dim FromDate As DateTime
        Dim ToDate As DateTime
        Dim SerialNo As String
        Dim indx As Integer = 0
        Dim cnt As Integer = 0
        Dim BioPhotoContent As String
        Dim seleRecord As Hashtable
        Dim seleRecord1 As Hashtable
        Dim SerialNoColl As String
        Dim DeviceId As String
        Dim MasterId As String
        Dim Message As String
        Dim UserPin As String
        Dim strName As String
        Dim strPassword As String
        Dim strCard As String
        Dim strGroup As String
        Dim EmployeeId As Integer
        Dim Fid As String
        Dim Bio As String
        Dim FaceBio As String
        Dim DeviceFaceBio1 As String
        Dim DeviceFaceBio2 As String
        Dim DeviceFaceBio As String
        Dim bioPhotoType As String
        Dim DeviceFaceBioIndex As String
        Dim DeviceFaceBioId As String
        Dim FingerVer As String
        Dim DeviceFaceBioVer As String
        Dim strVerification As String
        Dim strVerifyValue As String
        Dim DeviceExpiryRule As String
        Dim DeviceExpiryStartDate As String
        Dim DeviceExpiryEndDate As String
        Dim ListdisplaySingleEmployeerecordperrow As Boolean
        Dim PalmID As String
        Dim Palm As String
        Dim Vpalm As String
        Dim Face As String
        Dim dtMainFaceTable As New DataTable
        ' The biometric query runs only when at least one biometric option is checked. Otherwise
        ' dv stays a new DataView with no table, so the biometric branch further down is skipped.
        If chk_FingerPrints.Checked = True Or chk_Palms.Checked = True Or chk_Face.Checked = True Then
            EmployeeManagement.GetEmployeeBioWithFilterExperession(dv, FilterExpression, err)
            dtMainFaceTable = New DataTable
            dtMainFaceTable = dv.ToTable
        End If
        Dim totalcnt As Integer = 0
        Dim fingervercnt As Integer = 0
        If Not Dg_Employees.SelectedRecords Is Nothing Then
            ' Walks the selection by index, using one counter for the employee loop.
            While one < Dg_Employees.SelectedRecords.Count
                seleRecord = Dg_Employees.SelectedRecords.Item(one)
                UserPin = ""
                strName = ""
                strGroup = ""
                strCard = ""
                strPassword = ""
                ' "0" is the privilege sent when reading C7 below throws.
                strVerifyValue = "0"
                BioPhotoContent = ""
                bioPhotoType = ""
                DeviceExpiryRule = ""
                DeviceExpiryStartDate = ""
                DeviceExpiryEndDate = ""
                UserPin = seleRecord("EmployeeCodeInDevice")
                strName = seleRecord("EmployeeName")
                strPassword = seleRecord("DevicePassword")
                ' One device group, taken from the page's dropdown, applies to every selected
                ' employee.
                strGroup = drp_ToGroup.Text
                strCard = seleRecord("EmployeeRFIDNumber")
                EmployeeId = seleRecord("EmployeeId")
                DeviceExpiryRule = seleRecord("DeviceExpiryRule")
                DeviceExpiryStartDate = seleRecord("DeviceExpiryStartDate")
                DeviceExpiryEndDate = seleRecord("DeviceExpiryEndDate")
                ' A C7 value that cannot be converted throws here and is ignored. The value ends
                ' up as the Privilege field of the user command.
                Try
                    strVerifyValue = seleRecord("C7")
                Catch ex As Exception
                End Try
                ' Unchecked options send empty Passwd= and Card= fields instead of the stored
                ' values.
                If chk_Password.Checked = False Then
                    strPassword = ""
                End If
                If chk_Card.Checked = False Then
                    strCard = ""
                End If
                ' Reads the picture from the base64 column built in PopulateDatagrid on DBTypeCode
                ' "123", otherwise from BIOPhoto1 as stored. After trimming, an empty result means
                ' no picture command is sent.
                If DatabaseConnection.DBTypeCode = "123" Then
                    bioPhotoType = seleRecord("BIOPhoto2")
                    BioPhotoContent = bioPhotoType.Trim
                Else
                    bioPhotoType = seleRecord("BIOPhoto1")
                    BioPhotoContent = bioPhotoType.Trim
                End If
                Dim DeviceFaceBioVer1 As String
                Dim DeviceFaceBioVer2 As String

                ' With no device selected, indx stays 0 and the "select any device" prompt is
                ' shown after the loop.
                If Not grid_Devices.SelectedRecords Is Nothing Then
                    SerialNo = ""
                    DeviceFaceType = ""
                    MasterId = ""
                    DeviceId = ""
                    For Each seleRecord1 In grid_Devices.SelectedRecords
                        SerialNo = seleRecord1("SerialNumber").ToString
                        DeviceFaceType = seleRecord1("FaceDeviceType").ToString
                        DeviceId = seleRecord1("DeviceId").ToString
                        MasterId = seleRecord1("MasterId").ToString
                        'Upload users data to Device
                        If DeviceFaceType = "MUAI" Then
                            Dim dtMAIFaceTableMsgtemplate As New DataTable
                            Dim dtMAIFaceTable As New DataTable
                            Try
                                If chk_Face.Checked = True AndAlso dv.Count > 0 Then
                                    dtMAIFaceTable = dv.ToTable
                                    ' Picks the face row with BioId 121 for this employee.
                                    ' CopyToDataTable throws when nothing matches; the Catch
                                    ' leaves the template table empty, so the user is sent without
                                    ' a face.
                                    dtMAIFaceTableMsgtemplate = dtMAIFaceTable.[Select]("EmployeeId=" & EmployeeId & " and BioType='Face' and BioId=121 ").CopyToDataTable
                                End If
                            Catch ex As Exception
                            End Try
                            ExecuteDeviceCommands_AddUserToMAIDevice(Trim(UserPin), Trim(strName), strCard, SerialNo, Trim(MasterId), Trim(DeviceId), dtMAIFaceTableMsgtemplate)
                            dtMAIFaceTable.Dispose()
                            dtMAIFaceTableMsgtemplate.Dispose()
                        Else
                            ' The user record is queued first, then the picture, then the
                            ' templates that use the same PIN.
                            ExecuteDeviceCommands_AddUser(Trim(UserPin), Trim(strName), Trim(strVerifyValue), Trim(strPassword), Trim(strCard), Trim(strGroup), SerialNo, Trim(MasterId), Trim(DeviceId), Trim(DeviceExpiryRule), Trim(DeviceExpiryStartDate), Trim(DeviceExpiryEndDate))
                            If chk_UserPic.Checked = True Then
                                If BioPhotoContent <> "" Then
                                    ExecuteDeviceCommands_AddUserPic(Trim(UserPin), BioPhotoContent, SerialNo, Trim(MasterId), Trim(DeviceId))
                                End If
                            End If
                            If Not dv.Table Is Nothing Then
                                'Upload users Bioinfo data to Device
                                If chk_FingerPrints.Checked = True Then
                                    ' For example, EmployeeId 42 gives " EmployeeId=42 and
                                    ' BioType='Fingerprint' ". Setting the filter replaces the
                                    ' previous employee's filter on the shared view. Because the
                                    ' options are joined by ElseIf, only the first checked
                                    ' biometric kind is uploaded.
                                    dv.RowFilter = " EmployeeId=" & EmployeeId & " and BioType='Fingerprint' "
                                    For Each rowView As DataRowView In dv
                                        Fid = ""
                                        Bio = ""
                                        FingerVer = ""
                                        Fid = rowView("BioId")
                                        Bio = rowView("Bio")
                                        FingerVer = rowView("BioVersion")
                                        ExecuteDeviceCommands_AddUserFingerPrint(Trim(UserPin), Fid, Bio, SerialNo, Trim(MasterId), Trim(DeviceId), FingerVer, DeviceFaceType)
                                    Next
                                ElseIf chk_Palms.Checked = True Then
                                    dv.RowFilter = " EmployeeId=" & EmployeeId & " and BioType='Palm' "
                                    For Each rowView As DataRowView In dv
                                        PalmID = ""
                                        Palm = ""
                                        Vpalm = ""
                                        PalmID = rowView("BioId")
                                        Palm = rowView("Bio")
                                        Vpalm = rowView("BioVersion")
                                        ExecuteDeviceCommands_AddUserPalm(Trim(UserPin), PalmID, Palm, Vpalm, SerialNo, Trim(MasterId), Trim(DeviceId))
                                    Next
                                ElseIf chk_Face.Checked = True Then
                                    ' This flag stays False on this path, so
                                    ' ExecuteDeviceCommands_AddUserFace queues for FaceTMP devices
                                    ' as well.
                                    Dim foundAIBioDataRows As Boolean
                                    foundAIBioDataRows = False
                                    foundAIBioDataRows = False
                                    dv.RowFilter = " EmployeeId=" & EmployeeId & " and BioType='Face' "
                                    ' Face templates are queued in BioId order.
                                    dv.Sort = "BioId"
                                    For Each rowView As DataRowView In dv
                                        ' Rows with BioId 122 are sent exactly as stored in Bio;
                                        ' every other face row is decrypted first. On DBTypeCode
                                        ' "123" the stored value is split across FaceBio1 and
                                        ' FaceBio2 and is joined before decrypting. If reading
                                        ' either half throws, the joined text stays empty.
                                        If rowView("BioId").ToString <> "122" Then
                                            Dim DeviceFaceBio11 As String = ""
                                            Dim DeviceFaceBio22 As String = ""
                                            Dim DeviceFaceBioPart12 As String = ""
                                            Try
                                                DeviceFaceBio11 = rowView("FaceBio1")
                                                DeviceFaceBio22 = rowView("FaceBio2")
                                                DeviceFaceBioPart12 = DeviceFaceBio11 & DeviceFaceBio22
                                            Catch ex As Exception
                                            End Try
                                            If DatabaseConnection.DBTypeCode = "123" Then
                                                Face = Encryption64.Decrypt(DeviceFaceBioPart12, "YOUR_ENCRYPTION_KEY")
                                            Else
                                                Face = Encryption64.Decrypt(rowView("Bio"), "YOUR_ENCRYPTION_KEY")
                                            End If
                                        Else
                                            Face = rowView("Bio")
                                        End If
                                        ' The palm variables are reused to carry the face id and
                                        ' version into the face command.
                                        PalmID = ""
                                        Palm = ""
                                        Vpalm = ""
                                        PalmID = rowView("BioId")
                                        Vpalm = rowView("BioVersion")
                                        Palm = Face
                                        ExecuteDeviceCommands_AddUserFace(Trim(UserPin), PalmID, Face, SerialNo, DeviceFaceType, Trim(MasterId), Trim(DeviceId), foundAIBioDataRows, Vpalm)
                                    Next
                                End If
                            End If
                        End If
                        ' Counts employee and device pairs. For example, 2 employees and 3 devices
                        ' give 6.
                        indx = indx + 1
                    Next
                End If
                one += 1
            End While
            ' Any selected device leads to the success text, whatever errors the command methods
            ' reported along the way.
            If indx = 0 Then
                ShowMessage("Please select any device to upload")
            Else
                ShowMessage("Command Added Successfully.")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Re-queries the employee grid under the new listing mode.
    ''' </summary>
    Protected Sub Chk_ListEmpWithBioDetails_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_ListEmpWithBioDetails.CheckedChanged
        PopulateDatagrid()
    End Sub
    Public Sub ShowMessage(ByVal Msg As String)
        Dim srvScriptStrToShowMsg As String
        srvScriptStrToShowMsg = "<script language=JavaScript> alert('" + System.Web.HttpUtility.JavaScriptStringEncode(Msg) + "'); </script>"
        Me.Page.RegisterStartupScript("regJSval", srvScriptStrToShowMsg)
    End Sub
    ''' <summary>
    ''' On DBTypeCode "123" the command text stops at "Content=" and the picture travels in
    ''' DeviceFaceBio with id "121". Otherwise the picture is inlined and the command ends with a
    ''' line feed. SIZE is the base64 text length; for example, "AQID" gives SIZE=4.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserPic(ByVal UserPin As String, ByVal BioPhotoContent As String, ByVal SerialNumber As String, ByVal MasterId As String, ByVal DeviceId As String)
        Dim toDate As String
        Dim fromDate As String
        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim SlaveDeviceColl As String = ""
        If DatabaseConnection.DBTypeCode = "123" Then
            objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE USERPIC PIN=" & UserPin & vbTab & "FileName=" & UserPin & ".jpg" & vbTab & "SIZE=" & BioPhotoContent.Length.ToString & vbTab & "Size=" & BioPhotoContent.Length.ToString & vbTab & "Content="
            objDeviceCommand.DeviceFaceBio = BioPhotoContent
            objDeviceCommand.DeviceFaceBioId = "121"
        Else
            objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE USERPIC PIN=" & UserPin & vbTab & "FileName=" & UserPin & ".jpg" & vbTab & "SIZE=" & BioPhotoContent.Length.ToString & vbTab & "Size=" & BioPhotoContent.Length.ToString & vbTab & "Content=" & BioPhotoContent & vbLf
        End If
        objDeviceCommand.Type = "Add User Pic"
        ' fromDate is the current time to the minute; toDate is a fixed value passed on to
        ' AddDeviceCommand.
        toDate = "1900-01-01"
        fromDate = Now.ToString("yyyy-MM-dd HH:mm")
        ' An empty serial number queues nothing.
        If SerialNumber <> "" Then
            objDeviceCommand.Title = objDeviceCommand.Type & " " & UserPin
            DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, fromDate, toDate, Err, 0, "")
            If Err.Message <> "" Then
                ShowMessage(Err.Message)
            Else
                ' When the device is a master ("1"), the same command object is queued to each
                ' slave listed for DeviceId. Errors from slave inserts go into the renewed Err and
                ' are not shown.
                If MasterId = "1" Then
                    Dim dv1 As New DataView
                    Err = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    Dim dr1 As DataRowView
                    Dim SerialNo1 As String
                    Dim SlaveDeviceColl1 As String

                    SlaveDeviceColl1 = ""
                    DeviceManagement.GetSlaveDeviceListByMaster(dv1, DeviceId, Err)
                    For Each dr1 In dv1
                        SerialNo1 = dr1("SerialNumber")
                        DeviceManagement.AddDeviceCommand(SerialNo1, objDeviceCommand, fromDate, toDate, Err, 0, "")
                    Next
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the tab-separated "DATA USER" line described in the format comment, adds expiry
    ''' fields, and queues it to the device and, for a master, to its slaves.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUser(ByVal UserPin As String, ByVal UserName As String, ByVal Privilege As String, ByVal Password As String, ByVal Card As String, ByVal UserGroup As String, ByVal SerialNumber As String, ByVal MasterId As String, ByVal DeviceId As String, ByVal DeviceExpiryRule As String, ByVal DeviceExpiryStartDate As String, ByVal DeviceExpiryEndDate As String)
        Dim toDate As String
        Dim fromDate As String
        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim CardHex As String = ""
        If Card <> "" Then
            ' IsMatch succeeds when the card contains at least one letter or digit. For example,
            ' "12345" is sent unchanged; only a card with no alphanumeric character goes through
            ' ConvertToHex.
            If System.Text.RegularExpressions.Regex.IsMatch(Card, "[a-zA-Z0-9]") Then
                CardHex = Card
            Else
                CommonFunctions.ConvertToHex(Card, CardHex)
            End If
        End If
        Dim verify As String
        ' Starts from the employee's stored verification type, looked up by PIN. A dropdown value
        ' other than "0" overrides it for every employee in the upload.
        verify = EmployeeManagement.getVerificationTypebyEmployeeCode(UserPin)
        If ddl_Verification.SelectedValue <> "0" Then
            verify = ddl_Verification.SelectedValue
        End If
        '# Format: DATA USER PIN=<PIN>\tName=<Name>\tPri=<Privilege>\tPasswd=<Password>\tCard=<Card>\tGrp=<Group>\tVerify=<Verify>
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA USER PIN=" & UserPin & vbTab & "Name=" & UserName & vbTab & "Pri=" & Privilege & vbTab & "Passwd=" & Password & vbTab & "Card=" & CardHex & vbTab & "Grp=" & UserGroup & vbTab & "Verify=" & verify
        ' A rule other than "0" adds start and end dates as yyyy-MM-dd, parsed from text with the
        ' current culture. If either date fails to convert, the Catch swallows the error and the
        ' line gets no Expires field at all, since the assignment never completes.
        Try
            If DeviceExpiryRule <> "0" Then
                objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand & vbTab & "Expires=" & DeviceExpiryRule & vbTab & "StartDatetime=" & CType(DeviceExpiryStartDate, DateTime).ToString("yyyy-MM-dd") & vbTab & "EndDatetime=" & CType(DeviceExpiryEndDate, DateTime).ToString("yyyy-MM-dd")
            Else
                objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand & vbTab & "Expires=" & DeviceExpiryRule
            End If
        Catch ex As Exception
        End Try
        ' The line feed terminates the command. For example: "C:UniqueId:DATA USER
        ' PIN=101<TAB>Name=A<TAB>Pri=0<TAB>Passwd=<TAB>Card=<TAB>Grp=1<TAB>Verify=0<TAB>Expires=0<LF>".
        objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand & vbLf

        objDeviceCommand.Type = "Add User"
        toDate = "1900-01-01"
        fromDate = Now.ToString("yyyy-MM-dd HH:mm")
        If SerialNumber <> "" Then
            objDeviceCommand.Title = objDeviceCommand.Type & " " & UserPin
            DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, fromDate, toDate, Err, 0, "")
            If Err.Message <> "" Then
                ShowMessage(Err.Message)
            Else
                If MasterId = "1" Then

                    Dim dv1 As New DataView
                    Err = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    Dim dr1 As DataRowView
                    Dim SerialNo1 As String
                    Dim SlaveDeviceColl1 As String

                    SlaveDeviceColl1 = ""
                    DeviceManagement.GetSlaveDeviceListByMaster(dv1, DeviceId, Err)
                    For Each dr1 In dv1
                        SerialNo1 = dr1("SerialNumber")
                        DeviceManagement.AddDeviceCommand(SerialNo1, objDeviceCommand, fromDate, toDate, Err, 0, "")
                    Next
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds two template formats. Android devices get the "UPDATE BIODATA" form (Type=1, No=FID);
    ''' other devices get the "DATA FP" form with Size equal to the template length.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserFingerPrint(ByVal UserPin As String, ByVal FID As String, ByVal FingerPrint As String, ByVal SerialNumber As String, ByVal MasterId As String, ByVal DeviceId As String, ByVal Version As String, ByVal DeviceFaceType As String)
        Dim toDate As String
        Dim fromDate As String
        Dim CommFingerVideHex As String
        Dim CommFingerprint As String
        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim totalLength As Integer = FingerPrint.Length
        ' MajorVer drops ".0" from the stored version; for example, "10.0" becomes "10".
        CommFingerVideHex = "C:UniqueId:DATA UPDATE BIODATA Pin=" & UserPin & vbTab & "No=" & FID & vbTab & "Index=0" & vbTab & "Valid=1" & vbTab & "Duress=0" & vbTab & "Type=1" & vbTab & "MajorVer=" & Version.Replace(".0", "") & vbTab & "MinorVer=0" & vbTab & "Format=0" & vbTab & "Tmp=" & FingerPrint & vbLf
        CommFingerprint = "C:UniqueId:DATA FP PIN=" & UserPin & vbTab & "FID=" & FID & vbTab & "Valid=1" & vbTab & "Size=" & totalLength.ToString() & vbTab & "TMP=" & FingerPrint & vbLf
        objDeviceCommand.DeviceCommand = CommFingerprint
        objDeviceCommand.Type = "Add User Fingerprint"
        toDate = "1900-01-01"
        fromDate = Now.ToString("yyyy-MM-dd HH:mm")
        If SerialNumber <> "" Then
            objDeviceCommand.DeviceCommand = CommFingerprint
            ' The format is chosen from the primary device's own type.
            If DeviceFaceType = "Android" Then
                objDeviceCommand.DeviceCommand = CommFingerVideHex
            End If
            objDeviceCommand.Title = "Add User " & UserPin & " Fingerprint " & FID
            DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, fromDate, toDate, Err, 0, "")
            If Err.Message <> "" Then
                ShowMessage(Err.Message)
            Else
                If MasterId = "1" Then
                    Dim dv1 As New DataView
                    Err = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    Dim dr1 As DataRowView
                    Dim SerialNo1 As String
                    Dim SlaveDeviceColl1 As String

                    SlaveDeviceColl1 = ""
                    DeviceManagement.GetSlaveDeviceListByMaster(dv1, DeviceId, Err)
                    For Each dr1 In dv1
                        ' The command object is shared across the loop, so it is reset for each
                        ' slave. Otherwise an Android slave would leave the BIODATA text in place
                        ' for the next non-Android slave.
                        objDeviceCommand.DeviceCommand = CommFingerprint
                        If dr1("FaceDeviceType") = "Android" Then
                            objDeviceCommand.DeviceCommand = CommFingerVideHex
                        End If
                        SerialNo1 = dr1("SerialNumber")
                        DeviceManagement.AddDeviceCommand(SerialNo1, objDeviceCommand, fromDate, toDate, Err, 0, "")
                    Next
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts from a "DATA UPDATE FACE" command. For FID "121" it replaces that with a BIOPHOTO
    ''' command, queued only for Android or FaceTMP devices. Any other FID is queued only for
    ''' devices that are neither of those types. For example, FID "121" on "Android" queues
    ''' BIOPHOTO, while FID "0" on "Android" queues nothing.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserFace(ByVal UserPin As String, ByVal FID As String, ByVal Face As String, ByVal SerialNumber As String, ByVal DeviceFaceType As String, ByVal MasterId As String, ByVal DeviceId As String, ByVal foundAIBioDataRows As Boolean, ByVal Version As String)
        Dim toDate As String
        Dim fromDate As String
        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        objDeviceCommand.DeviceFaceBioId = "0"
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE FACE PIN=" & UserPin & vbTab & "FID=" & FID & vbTab & "SIZE=1648" & vbTab & "Valid=1" & vbTab & "TMP=" & Face & vbLf
        objDeviceCommand.Type = "Add User Face"
        toDate = "1900-01-01"
        fromDate = Now.ToString("yyyy-MM-dd HH:mm")
        If SerialNumber <> "" Then
            If FID = "121" Then
                ' On DBTypeCode "123" the content is not inlined and travels in DeviceFaceBio,
                ' which is set below. Otherwise the content and its length are part of the text.
                If DatabaseConnection.DBTypeCode = "123" Then
                    objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIOPHOTO PIN=" & UserPin & vbTab & "Type=9" & vbTab & "FileName=" & UserPin & ".jpg" & vbTab & "Type=9" & vbTab & "SIZE=309520" & vbTab & "Content="
                Else
                    objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIOPHOTO PIN=" & UserPin & vbTab & "Type=9" & vbTab & "FileName=" & UserPin & ".jpg" & vbTab & "Type=9" & vbTab & "SIZE=" & Face.Length.ToString & vbTab & "Size=" & Face.Length.ToString & vbTab & "Content=" & Face & vbLf
                End If
                If DeviceFaceType = "Android" Or DeviceFaceType = "FaceTMP" Then
                    objDeviceCommand.Title = "Add User " & UserPin & " Face " & FID
                    objDeviceCommand.DeviceFaceBio = Face
                    objDeviceCommand.DeviceFaceBioId = "121"
                    ' A FaceTMP device with foundAIBioDataRows True is skipped. Err then stays
                    ' empty, so the slave loop below still runs.
                    If DeviceFaceType = "FaceTMP" And foundAIBioDataRows = True Then
                    Else
                        DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, fromDate, toDate, Err, 0, "")
                    End If
                    If Err.Message <> "" Then
                        ShowMessage(Err.Message)
                    Else
                        If MasterId = "1" Then

                            Dim dv1 As New DataView
                            Err = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            Dim dr1 As DataRowView
                            Dim SerialNo1 As String
                            Dim SlaveDeviceColl1 As String

                            SlaveDeviceColl1 = ""
                            DeviceManagement.GetSlaveDeviceListByMaster(dv1, DeviceId, Err)
                            For Each dr1 In dv1
                                SerialNo1 = dr1("SerialNumber")
                                ' Slaves get the photo only when they are Android or FaceTMP, with
                                ' the same FaceTMP skip as the primary device.
                                If dr1("FaceDeviceType") = "Android" Or dr1("FaceDeviceType") = "FaceTMP" Then
                                    If dr1("FaceDeviceType") = "FaceTMP" And foundAIBioDataRows = True Then
                                        Continue For
                                    End If
                                    DeviceManagement.AddDeviceCommand(SerialNo1, objDeviceCommand, fromDate, toDate, Err, 0, "")
                                End If
                            Next
                        End If
                    End If
                End If

            ElseIf DeviceFaceType.Contains("Android") = False AndAlso DeviceFaceType.Contains("FaceTMP") = False Then
                objDeviceCommand.Title = "Add User " & UserPin & " Face " & FID

                DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, fromDate, toDate, Err, 0, "")

                If Err.Message <> "" Then
                    ShowMessage(Err.Message)
                Else
                    If MasterId = "1" Then
                        Dim dv1 As New DataView
                        Err = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                        Dim dr1 As DataRowView
                        Dim SerialNo1 As String
                        Dim SlaveDeviceColl1 As String

                        SlaveDeviceColl1 = ""
                        DeviceManagement.GetSlaveDeviceListByMaster(dv1, DeviceId, Err)
                        For Each dr1 In dv1
                            SerialNo1 = dr1("SerialNumber")
                            ' Slaves get the FACE command only when their type is neither Android
                            ' nor FaceTMP.
                            If Not dr1("FaceDeviceType") = "Android" AndAlso Not dr1("FaceDeviceType") = "FaceTMP" Then
                                DeviceManagement.AddDeviceCommand(SerialNo1, objDeviceCommand, fromDate, toDate, Err, 0, "")
                            End If
                        Next
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends a palm template as "UPDATE BIODATA" with Type=8, No=0 and Index set to the palm id,
    ''' then repeats it to the slaves of a master device.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserPalm(ByVal UserPin As String, ByVal PalmID As String, ByVal Palm As String, ByVal Version As String, ByVal SerialNumber As String, ByVal MasterId As String, ByVal DeviceId As String)
        Dim toDate As String
        Dim fromDate As String
        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIODATA Pin=" & UserPin & vbTab & "No=0" & vbTab & "Index=" & PalmID & vbTab & "Valid=1" & vbTab & "Duress=0" & vbTab & "Type=8" & vbTab & "MajorVer=" & Version.Replace(".0", "") & vbTab & "MinorVer=0" & vbTab & "Format=0" & vbTab & "Tmp=" & Palm & vbLf
        objDeviceCommand.Type = "Add User Palm"
        toDate = "1900-01-01"
        fromDate = Now.ToString("yyyy-MM-dd HH:mm")

        If SerialNumber <> "" Then
            objDeviceCommand.Title = "Add User " & UserPin & " Palm " & PalmID
            DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, fromDate, toDate, Err, 0, "")
            If Err.Message <> "" Then
                ShowMessage(Err.Message)
            Else
                If MasterId = "1" Then
                    Dim dv1 As New DataView
                    Err = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    Dim dr1 As DataRowView
                    Dim SerialNo1 As String
                    Dim SlaveDeviceColl1 As String

                    SlaveDeviceColl1 = ""
                    DeviceManagement.GetSlaveDeviceListByMaster(dv1, DeviceId, Err)
                    For Each dr1 In dv1
                        SerialNo1 = dr1("SerialNumber")
                        DeviceManagement.AddDeviceCommand(SerialNo1, objDeviceCommand, fromDate, toDate, Err, 0, "")
                    Next
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' The device grid already reflects the new type because Page_Load rebinds it on this postback.
    ''' MUAI hides the group, verification, fingerprint, palm, password and picture controls,
    ''' matching the MUAI branch in UploadUsers, which uses none of them.
    ''' </summary>
    Protected Sub drp_FilterDeviceType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drp_FilterDeviceType.SelectedIndexChanged
        If drp_FilterDeviceType.Text = "MUAI" Then
            lbl_ToGroup.Visible = False
            lb_VerificationMode.Visible = False
            drp_ToGroup.Visible = False
            ddl_Verification.Visible = False
            chk_FingerPrints.Visible = False
            chk_Palms.Visible = False
            chk_Password.Visible = False
            chk_UserPic.Visible = False
        Else
            lbl_ToGroup.Visible = True
            lb_VerificationMode.Visible = True
            drp_ToGroup.Visible = True
            ddl_Verification.Visible = True
            chk_FingerPrints.Visible = True
            chk_Palms.Visible = True
            chk_Password.Visible = True
            chk_UserPic.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Builds one semicolon-separated command: base64 PIN, base64 name, raw card, "0", the
    ''' decrypted face if any, then fixed start and end validity values in base64. Without a face
    ''' the shape is "P;N;C;0;;S;E;;", and with face F it is "P;N;C;0;F;;S;E;;". The command is
    ''' queued with the "MUAI" marker.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserToMAIDevice(ByVal UserPin As String, ByVal UserName As String, ByVal Card As String, ByVal SerialNumber As String, ByVal MasterId As String, ByVal DeviceId As String, ByVal objMAIFACEdatatable As DataTable)
        Dim toDate As String
        Dim fromDate As String
        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim CardHex As String = ""
        If Card <> "" Then
            CardHex = Card
        End If

        objDeviceCommand.Title = "Add User"
        objDeviceCommand.Type = "ADDUSER"
        toDate = "1900-01-01"
        fromDate = Now.ToString("yyyy-MM-dd HH:mm")
        If SerialNumber <> "" Then
            objDeviceCommand.Title = objDeviceCommand.Title & " " & UserPin
            objDeviceCommand.DeviceCommand = eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode(UserPin) & ";"
            objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand & eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode(UserName) & ";"
            objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand & Card & ";"
            objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand & "0" & ";"
            'For Face
            Try
                ' Only the first template row is used. On DBTypeCode "123" its two stored halves
                ' are joined before decrypting. Any error while reading or decrypting leaves the
                ' face out.
                If objMAIFACEdatatable.Rows.Count > 0 Then
                    Dim MAiFace As String = ""
                    Dim FaceBioPart1 As String = ""
                    Dim FaceBioPart2 As String = ""
                    Dim FaceBioPart12 As String = ""
                    Try
                        FaceBioPart1 = objMAIFACEdatatable.Rows(0).Item("FaceBio1")
                        FaceBioPart2 = objMAIFACEdatatable.Rows(0).Item("FaceBio2")
                        FaceBioPart12 = FaceBioPart1 & FaceBioPart2
                    Catch ex As Exception

                    End Try
                    If DatabaseConnection.DBTypeCode = "123" Then
                        MAiFace = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(FaceBioPart12, "YOUR_ENCRYPTION_KEY")
                    Else
                        MAiFace = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(objMAIFACEdatatable.Rows(0).Item("Bio"), "YOUR_ENCRYPTION_KEY")
                    End If
                    Dim strFace As String
                    strFace = MAiFace
                    If strFace <> "" Then
                        objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand & strFace & ";"
                    End If

                End If
            Catch ex As Exception

            End Try
            objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand & ";"
            objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand & eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode("2000-01-01 00:01:01") & ";"
            objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand & eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode("2035-01-01 00:01:01") & ";"
            objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand & ";"
            DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, fromDate, toDate, Err, 0, "MUAI")
            If Err.Message <> "" Then
                ShowMessage(Err.Message)
            Else
                ' Slaves of a master receive the same combined command, also with the "MUAI"
                ' marker.
                If MasterId = "1" Then
                    Dim dv1 As New DataView
                    Err = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    Dim dr1 As DataRowView
                    Dim SerialNo1 As String
                    Dim SlaveDeviceColl1 As String

                    SlaveDeviceColl1 = ""
                    DeviceManagement.GetSlaveDeviceListByMaster(dv1, DeviceId, Err)
                    For Each dr1 In dv1
                        SerialNo1 = dr1("SerialNumber")

                        DeviceManagement.AddDeviceCommand(SerialNo1, objDeviceCommand, fromDate, toDate, Err, 0, "MUAI")
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Re-queries the employee grid for the chosen status.
    ''' </summary>
    Protected Sub drp_FilterStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drp_FilterStatus.SelectedIndexChanged
        PopulateDatagrid()
    End Sub
    ''' <summary>
    ''' Writes dtUsers as tab-separated text named EmployeesList.xls, sorted by EmployeeCode
    ''' descending. The first line holds the column names and each following line one employee.
    ''' </summary>
    Protected Sub btnExportToExcel_Click(sender As Object, e As EventArgs) Handles btnExportToExcel.Click
        ' dtUsers was filled by Page_Load earlier in this request, so the export follows the
        ' current filters.
        If dtUsers.Rows.Count > 0 Then
            Response.ClearContent()
            Response.Buffer = True
            Response.AddHeader("content-disposition", String.Format("attachment; filename={0}", "EmployeesList.xls"))
            Response.ContentType = "application/excel"

            Dim dv As DataView = dtUsers.DefaultView
            dv.Sort = "EmployeeCode Desc"
            Dim dt As DataTable = dv.ToTable()
            Dim str As String = String.Empty
            For Each dc As DataColumn In dt.Columns
                Response.Write(str + dc.ColumnName)
                str = vbTab
            Next
            Response.Write(vbLf)
            For Each dr As DataRow In dt.Rows
                str = ""
                For k As Integer = 0 To dt.Columns.Count - 1
                    'add separator 
                    If dt.Columns(k).DataType.Name.ToLower() = "datetime" Then
                        Response.Write(str + CDate(Convert.ToString(dr(k))).ToString("yyyy-MM-dd HH:mm:ss"))
                    ElseIf dt.Columns(k).ColumnName = "EmployeeDevicePassword" Then
                        If Convert.ToString(dr(k)) = "" Or Convert.ToString(dr(k)) = "0" Then
                            Response.Write(str + "No")
                        Else
                            Response.Write(str + "Yes")
                        End If
                    ElseIf dt.Columns(k).ColumnName = "PalmCount" Or dt.Columns(k).ColumnName = "FaceCount" Or dt.Columns(k).ColumnName = "AIFaceCount" Then
                        ' Any positive palm, face or AI face count is written as 1 and anything
                        ' else as 0. For example, 3 faces export as "1".
                        If Convert.ToInt16(dr(k)) > 0 Then
                            Response.Write(str + "1")
                        Else
                            Response.Write(str + "0")
                        End If
                    Else
                        'add data 
                        Response.Write(str + Convert.ToString(dr(k)).TrimEnd("\\").Replace(vbCr, " ").Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " "))
                    End If
                    str = vbTab
                Next
                Response.Write(vbLf)
            Next
            ' Response.End stops the page so only the file content reaches the browser.
            Response.End()
        End If
    End Sub
End Class
