Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary

Public Class Manage_UploadUsersToDevice
    Inherits System.Web.UI.Page

    Protected WithEvents MyHeader As header
    Protected WithEvents drp_FilterStatus As System.Web.UI.WebControls.DropDownList
    Protected WithEvents btnExportToExcel As System.Web.UI.WebControls.Button
    Protected Column10 As Obout.Grid.Column
    Protected Column2 As Obout.Grid.Column
    Protected Column11 As Obout.Grid.Column
    Protected Column1 As Obout.Grid.Column
    Protected Column7 As Obout.Grid.Column
    Protected Column3 As Obout.Grid.Column
    Protected Column4 As Obout.Grid.Column
    Protected Column39 As Obout.Grid.Column
    Protected Column5 As Obout.Grid.Column
    Protected Column6 As Obout.Grid.Column
    Protected Column8 As Obout.Grid.Column
    Protected Column9 As Obout.Grid.Column
    Protected Column12 As Obout.Grid.Column
    Protected Column13 As Obout.Grid.Column
    Protected Column14 As Obout.Grid.Column
    Protected Column15 As Obout.Grid.Column
    Protected Column16 As Obout.Grid.Column
    Protected Column17 As Obout.Grid.Column
    Protected Column18 As Obout.Grid.Column
    Protected Column19 As Obout.Grid.Column
    Protected Column20 As Obout.Grid.Column
    Protected Column21 As Obout.Grid.Column
    Protected WithEvents CheckTemplate As Obout.Grid.GridTemplate
    Protected WithEvents CheckAllTemplate As Obout.Grid.GridTemplate
    Protected WithEvents DevicePassword_Template As Obout.Grid.GridTemplate
    Protected WithEvents PalmCount_Template As Obout.Grid.GridTemplate
    Protected WithEvents FaceCount_Template As Obout.Grid.GridTemplate
    Protected WithEvents AIFaceCount_Template As Obout.Grid.GridTemplate
    ''' <summary>
    ''' Each entry in SelectedRecords is a Hashtable keyed by column name. btn_Upload_Click and
    ''' UploadUsers both walk those entries, so the keys they read (EmployeeId,
    ''' EmployeeCodeInDevice, DeviceExpiryRule and so on) must match the names of the columns bound
    ''' in PopulateDatagrid.
    ''' </summary>
    Protected WithEvents Dg_Employees As Obout.Grid.Grid
    ''' <summary>
    ''' Its checked state is passed to the employee query as WithBioDetail. Changing it rebinds the
    ''' grid through Chk_ListEmpWithBioDetails_CheckedChanged.
    ''' </summary>
    Protected WithEvents Chk_ListEmpWithBioDetails As System.Web.UI.WebControls.CheckBox
    Protected WithEvents lbl_ToGroup As System.Web.UI.WebControls.Label
    Protected WithEvents drp_ToGroup As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lb_VerificationMode As System.Web.UI.WebControls.Label
    Protected WithEvents ddl_Verification As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Chk_UserInfo As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_Card As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_Password As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_UserPic As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_FingerPrints As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_Palms As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_Face As System.Web.UI.WebControls.CheckBox
    Protected WithEvents btn_Upload As System.Web.UI.WebControls.Button
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Holds the export subset of the grid data. It is a page instance field, so it is rebuilt on
    ''' every request by PopulateDatagrid in Page_Load. That runs before postback event handlers
    ''' such as btnExportToExcel_Click, which is why the export sees the rows currently shown.
    ''' </summary>
    Private dtUsers As DataTable

    ''' <summary>
    ''' The checks run in order: referrer, then the auth token in the session against the cookie,
    ''' then the logged-in user. Response.Redirect with only a URL ends the response, so a failed
    ''' check stops the rest of the method from running.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Example: a referrer of .../Manage/DeviceList.aspx gives the last segment
        ' "DeviceList.aspx" and passes. A direct request with no referrer leaves the string empty
        ' and is sent to LogOut.aspx.
        If Not Request.FilePath.Contains("Default") Then
            Dim PageFromWhichRedirected As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                PageFromWhichRedirected = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PageFromWhichRedirected = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' Both the session value and the cookie must exist and hold equal strings. A missing one
        ' or a mismatch logs the user out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Without a LoginUser object, the script makes the parent frame load Default.aspx, and the
        ' grid is not populated.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' The query string must carry DeviceFaceType, because ToString is called on it
            ' directly. For MUAI targets the user is uploaded by
            ' ExecuteDeviceCommands_AddUserToMAIDevice, which takes only PIN, name, card and face
            ' data. For that reason group, verification, password, picture, fingerprint and palm
            ' inputs are hidden, while card and face stay visible.
            If Request.QueryString("DeviceFaceType").ToString().Contains("MUAI") Then
                lbl_ToGroup.Visible = False
                lb_VerificationMode.Visible = False
                drp_ToGroup.Visible = False
                ddl_Verification.Visible = False
                chk_FingerPrints.Visible = False
                chk_Palms.Visible = False
                chk_Password.Visible = False
                chk_UserPic.Visible = False
            End If
            ' The status list is bound only on the first request. Rebinding on postback would
            ' reset the user's selected status before the filter is read.
            If Not IsPostBack Then
                LoadStatus()

            End If
            ' Runs on every request, including postbacks, so the grid's SelectedRecords and
            ' dtUsers are filled before the upload, export and filter handlers run.
            PopulateDatagrid()
        End If
    End Sub

    ''' <summary>
    ''' Binds three fixed strings. Because a string array is bound, each item's Text and Value are
    ''' the same word, and PopulateDatagrid relies on that when it checks Text for "All" but writes
    ''' SelectedValue into the filter.
    ''' </summary>
    Private Sub LoadStatus()
        Dim Status() As String
        Dim strStatus(2) As String
        strStatus(0) = "All"
        strStatus(1) = "Working"
        strStatus(2) = "Resigned"
        Status = strStatus

        drp_FilterStatus.DataSource = Status
        drp_FilterStatus.DataBind()


    End Sub

    ''' <summary>
    ''' Loads employees visible to the logged-in user, normalises column names, adds a Base64 photo
    ''' column for one database type, binds the grid and keeps a column subset in dtUsers for the
    ''' Excel export.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        Dim FilterExpression As String = ""
        Dim dtView As New DataView()
        Dim dgHeaders() As String
        Dim dv As New DataView()
        dtUsers = New DataTable()
        Dim dt As New DataTable()

        ' Sets the column names and order of the export table. Each name must exist in the bound
        ' view, or the ToTable call near the end of this method fails.
        dgHeaders = New String() {"EmployeeCodeInDevice", "EmployeeCode", "EmployeeName", "CompanySName", "DepartmentSName", "Location", "EmployeeDeviceGroup", "EmployeeRFIDNumber", "EmployeeDevicePassword", "FPCount", "PalmCount", "FaceCount", "AIFaceCount"}
        ' Example: with "Resigned" selected, the filter becomes " EmployeeId>0  and
        ' Status='Resigned' ". Single quotes in the value are doubled so they stay inside the
        ' string literal of the filter.
        FilterExpression = " EmployeeId>0 "
        If drp_FilterStatus.SelectedItem.Text <> "All" Then
            FilterExpression = FilterExpression & " and Status='" & drp_FilterStatus.SelectedValue.Replace("'", "''") & "' "
        End If
        Dim WithBioDetail As Boolean = (Chk_ListEmpWithBioDetails.Checked())

        ' The company list and AccessInvisible flag come from the session user, so each login sees
        ' only its own scope. The results arrive in dtView through the first argument.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeBioDetailsWithFilterExperession(dtView, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, FilterExpression, objErrorObj, WithBioDetail, "All", " asc")

        dtUsers = New DataTable()
        ' Renames the upper-case columns returned by the query to the casing used by the grid and
        ' by the lookups in UploadUsers, such as objRow("DeviceExpiryRule") and
        ' objRow("BIOPhoto1"). Each of these columns must be present, because Columns(name)
        ' returns Nothing for a missing one and the rename would then fail.
        dtView.Table.Columns("PALMCOUNT").ColumnName = "PalmCount"
        dtView.Table.Columns("FACECOUNT").ColumnName = "FaceCount"
        dtView.Table.Columns("AIFACECOUNT").ColumnName = "AIFaceCount"
        dtView.Table.Columns("BIOPHOTO1").ColumnName = "BIOPhoto1"
        dtView.Table.Columns("DEVICEEXPIRYRULE").ColumnName = "DeviceExpiryRule"
        dtView.Table.Columns("DEVICEEXPIRYSTARTDATE").ColumnName = "DeviceExpiryStartDate"
        dtView.Table.Columns("DEVICEEXPIRYENDDATE").ColumnName = "DeviceExpiryEndDate"
        ' Copies the view's rows into a separate table, so the extra BIOPhoto2 column is added to
        ' that copy and not to the table behind dtView.
        dt = dtView.ToTable()
        ' The column is added for every database type but is filled only in the branch below.
        ' Elsewhere it stays empty, and UploadUsers then reads BIOPhoto1 instead.
        dt.Columns.Add("BIOPhoto2", GetType(String))
        ' For this database type the picture comes as bytes in BIOPhotoPic and is turned into
        ' Base64 text per row. Example: the bytes 1, 2, 3 become "AQID". A null or non-byte value
        ' makes the cast throw, and that row gets an empty string, so no picture is uploaded for
        ' it.
        If (DatabaseConnection.DBTypeCode = "123") Then
            Dim i As Integer = 0
            Dim strbase64 As String = ""
            Dim bytesAsByteArr As Byte()
            While (i < dt.Rows.Count)
                Try
                    bytesAsByteArr = Nothing
                    bytesAsByteArr = CType(dt.Rows(i).Item("BIOPhotoPic"), Byte())
                    strbase64 = Convert.ToBase64String(bytesAsByteArr)
                    dt.Rows(i).Item("BIOPhoto2") = strbase64
                Catch ex As Exception
                    dt.Rows(i).Item("BIOPhoto2") = ""
                End Try
                i = i + 1
            End While

        End If

        ' The default view of the new table has no filter, so every row copied from dtView is
        ' bound.
        dv = dt.DefaultView

        Dg_Employees.DataSource = dv
        Dg_Employees.DataBind()

        ' ToTable(False, dgHeaders) keeps duplicates and only the listed columns in that order.
        ' btnExportToExcel_Click writes this table out.
        dtUsers = dv.ToTable(False, dgHeaders) 'for export to excel

        ' The button is shown only when the query returned at least one employee. The export
        ' handler checks the row count again itself.
        If dtView.Count > 0 Then
            btnExportToExcel.Visible = True
        Else
            btnExportToExcel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Builds one tab-separated user record command and queues it for every device serial in the
    ''' query string. For a device flagged as master, the same command is also queued for each of
    ''' its slaves.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUser(ByVal UserPin As String, ByVal UserName As String, ByVal Privilege As String, ByVal Password As String, ByVal Card As String, ByVal UserGroup As String, ByVal DeviceExpiryRule As String, ByVal DeviceExpiryStartDate As String, ByVal DeviceExpiryEndDate As String)
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand()
        Dim DeviceDateTime As String
        Dim EffectiveFromDate As String
        Dim DeviceSerialNumbers() As String
        Dim DeviceMasterSerialNumbers() As String
        Dim SlaveCount As Integer
        Dim card_int As String = ""
        ' The pattern is not anchored, so any card value with at least one ASCII letter or digit
        ' anywhere is sent as is. The hex conversion branch is reached only when Card has no such
        ' character.
        If Card <> "" Then
            If Regex.IsMatch(Card, "[a-zA-Z0-9]") Then
                card_int = Card
            Else
                CommonFunctions.ConvertToHex(CInt(Card), card_int)
            End If
        End If
        ' Starts from the verification type stored for the employee. A dropdown choice other than
        ' "0" overrides it for every user in this upload.
        Dim Verification As String = eTimeTrackLiteLibrary.Manage.EmployeeManagement.getVerificationTypebyEmployeeCode(UserPin)
        If ddl_Verification.SelectedValue <> "0" Then
            Verification = ddl_Verification.SelectedValue
        End If

        ' Example result before the expiry part: "C:UniqueId:DATA USER
        ' PIN=105<TAB>Name=Test<TAB>Pri=0<TAB>Passwd=<TAB>Card=<TAB>Grp=1<TAB>Verify=" followed by
        ' the verification value. Empty password or card fields are still written as empty fields.
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA USER PIN=" & UserPin & vbTab & "Name=" & UserName & vbTab & "Pri=" & Privilege & vbTab & "Passwd=" & Password & vbTab & "Card=" & card_int & vbTab & "Grp=" & UserGroup & vbTab & "Verify=" & Verification
        Try
            ' Any rule other than "0" needs both dates to parse with CDate. Example: the rule "1"
            ' with dates 2024-03-05 and 2024-12-31 appends "Expires=1", "StartDatetime=2024-03-05"
            ' and "EndDatetime=2024-12-31". If either date fails, or the rule is empty, the
            ' exception is raised before &= assigns anything, so the command has no Expires field
            ' at all.
            If DeviceExpiryRule <> "0" Then
                objDeviceCommand.DeviceCommand &= vbTab & "Expires=" & DeviceExpiryRule & vbTab & "StartDatetime=" & CDate(DeviceExpiryStartDate).ToString("yyyy-MM-dd") & vbTab & "EndDatetime=" & CDate(DeviceExpiryEndDate).ToString("yyyy-MM-dd")
            Else
                objDeviceCommand.DeviceCommand &= vbTab & "Expires=" & DeviceExpiryRule
            End If
        Catch ex As Exception
        End Try

        ' The line feed ends the command text. All the other builders in this page end their
        ' inline commands the same way.
        objDeviceCommand.DeviceCommand &= vbLf

        objDeviceCommand.Type = "Add User"
        EffectiveFromDate = "1900-01-01"
        DeviceDateTime = Now.ToString("yyyy-MM-dd HH:mm")
        ' SerialNumber, DeviceId and MasterId are parallel comma lists read by position.
        ' SlaveCount is the shared index and grows for every entry, empty ones included, so the
        ' positions stay aligned. Example: SerialNumber "A1,,B2", MasterId "0,0,1" and DeviceId
        ' "10,11,12" queue the command for A1, skip the empty entry, then queue it for B2 and for
        ' the slaves of device 12.
        DeviceSerialNumbers = Request.QueryString("DeviceId").Split(",")
        DeviceMasterSerialNumbers = Request.QueryString("MasterId").Split(",")
        SlaveCount = 0
        For Each DeviceSerialNumber As String In Request.QueryString("SerialNumber").Split(",")
            If DeviceSerialNumber <> "" Then
                objDeviceCommand.Title = objDeviceCommand.Type() & " " & UserPin
                eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")
                ' The first error from the library is shown and stops queueing for the remaining
                ' devices in the list.
                If objErrorObj.Message <> "" Then
                    ShowMessage(objErrorObj.Message)
                    Exit For
                Else
                    ' A MasterId entry of "1" marks the device as a master. Its slaves are looked
                    ' up by the matching DeviceId entry, not by the serial number.
                    If (DeviceMasterSerialNumbers(SlaveCount).ToString() = "1") Then
                        Dim dtViewSlaveCommands As DataView = New DataView
                        Dim slaveserialNumber As String = ""
                        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetSlaveDeviceListByMaster(dtViewSlaveCommands, DeviceSerialNumbers(SlaveCount).ToString(), objErrorObj)
                        For Each rowView As DataRowView In dtViewSlaveCommands
                            slaveserialNumber = rowView.Item("SerialNumber")
                            ' Every slave gets the same command object. Errors from these calls
                            ' are not checked inside this loop.
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(slaveserialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")
                        Next
                    End If
                End If
            End If
            SlaveCount = SlaveCount + 1
        Next
    End Sub

    ''' <summary>
    ''' Prepares a fingerprint template in two text formats and picks one for each device from its
    ''' face-type entry, which shares a position with the serial number. Slaves of a master pick by
    ''' their own FaceDeviceType column.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserFingerPrint(ByVal UserPin As String, ByVal FID As String, ByVal FingerPrint As String, ByVal Version As String)
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand()
        Dim DeviceDateTime As String
        Dim EffectiveFromDate As String
        Dim DeviceFaceType() As String
        Dim DeviceSerialNumbers() As String
        Dim DeviceMasterSerialNumbers() As String
        Dim SlaveCount As Integer
        Dim FPSize As Integer = FingerPrint.Length

        ' BIODATA format with Type=1. MajorVer drops every ".0" from the stored version, so "10.0"
        ' becomes "10" and "12.0" becomes "12".
        Dim oneFPdataWinzATK As String = "C:UniqueId:DATA UPDATE BIODATA Pin=" & UserPin & vbTab & "No=" & FID & vbTab & "Index=0" & vbTab & "Valid=1" & vbTab & "Duress=0" & vbTab & "Type=1" & vbTab & "MajorVer=" & Version.Replace(".0", "") & vbTab & "MinorVer=0" & vbTab & "Format=0" & vbTab & "Tmp=" & FingerPrint & vbLf
        ' FP format, where Size is the character length of the template string. Example: a
        ' 1,400-character template gives "Size=1400".
        Dim oneFPdataAndroid As String = "C:UniqueId:DATA FP PIN=" & UserPin & vbTab & "FID=" & FID & vbTab & "Valid=1" & vbTab & "Size=" & FPSize.ToString() & vbTab & "TMP=" & FingerPrint & vbLf
        objDeviceCommand.DeviceCommand = oneFPdataAndroid
        objDeviceCommand.Type = "Add User Fingerprint"
        EffectiveFromDate = "1900-01-01"
        DeviceDateTime = Now.ToString("yyyy-MM-dd HH:mm")
        ' DeviceFaceType must have at least as many entries as SerialNumber, because it is read at
        ' DeviceFaceTypeCount, which moves in step with SlaveCount.
        DeviceFaceType = Request.QueryString("DeviceFaceType").Split(",")
        DeviceSerialNumbers = Request.QueryString("DeviceId").Split(",")
        DeviceMasterSerialNumbers = Request.QueryString("MasterId").Split(",")
        SlaveCount = 0
        Dim DeviceFaceTypeCount As Integer = 0
        For Each DeviceSerialNumber As String In Request.QueryString("SerialNumber").Split(",")
            If DeviceSerialNumber <> "" Then
                ' The command is reset to the FP format for each device, because an earlier device
                ' may have switched it. A face type of exactly "Android" gets the BIODATA string,
                ' and any other value gets the FP string.
                objDeviceCommand.DeviceCommand = oneFPdataAndroid
                objDeviceCommand.Title = "Add User " & UserPin & " Fingerprint " & FID
                If DeviceFaceType(DeviceFaceTypeCount).ToString() = "Android" Then
                    objDeviceCommand.DeviceCommand = oneFPdataWinzATK
                End If
                eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")
                If objErrorObj.Message <> "" Then
                    ShowMessage(objErrorObj.Message)
                    Exit For
                Else
                    If (DeviceMasterSerialNumbers(SlaveCount).ToString() = "1") Then
                        Dim dtViewSlaveCommands As DataView = New DataView
                        Dim slaveserialNumber As String = ""
                        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetSlaveDeviceListByMaster(dtViewSlaveCommands, DeviceSerialNumbers(SlaveCount).ToString(), objErrorObj)
                        For Each rowView As DataRowView In dtViewSlaveCommands
                            ' The same reset is done per slave, so one slave's format choice does
                            ' not carry over to the next slave.
                            objDeviceCommand.DeviceCommand = oneFPdataAndroid
                            slaveserialNumber = rowView.Item("SerialNumber")

                            If rowView.Item("FaceDeviceType") = "Android" Then
                                objDeviceCommand.DeviceCommand = oneFPdataWinzATK

                            End If
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(slaveserialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")
                        Next
                    End If
                End If
            End If
            SlaveCount = SlaveCount + 1
            DeviceFaceTypeCount = DeviceFaceTypeCount + 1
        Next
    End Sub

    ''' <summary>
    ''' Queues one palm template. The BIODATA text (Type=8, No=0, the palm id in Index) is the same
    ''' for every device and slave, with no choice by face type.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserPalm(ByVal UserPin As String, ByVal PalmID As String, ByVal Palm As String, ByVal Version As String)
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand()
        Dim DeviceDateTime As String
        Dim EffectiveFromDate As String
        Dim DeviceSerialNumbers() As String
        Dim DeviceMasterSerialNumbers() As String
        Dim SlaveCount As Integer

        ' MajorVer is cut down the same way as for fingerprints. Example: "10.0" becomes "10".
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIODATA Pin=" & UserPin & vbTab & "No=0" & vbTab & "Index=" & PalmID & vbTab & "Valid=1" & vbTab & "Duress=0" & vbTab & "Type=8" & vbTab & "MajorVer=" & Version.Replace(".0", "") & vbTab & "MinorVer=0" & vbTab & "Format=0" & vbTab & "Tmp=" & Palm & vbLf

        objDeviceCommand.Type = "Add User Palm"
        EffectiveFromDate = "1900-01-01"
        DeviceDateTime = Now.ToString("yyyy-MM-dd HH:mm")
        DeviceSerialNumbers = Request.QueryString("DeviceId").Split(",")
        DeviceMasterSerialNumbers = Request.QueryString("MasterId").Split(",")
        SlaveCount = 0
        For Each DeviceSerialNumber As String In Request.QueryString("SerialNumber").Split(",")
            If DeviceSerialNumber <> "" Then
                objDeviceCommand.Title = "Add User " & UserPin & " Palm " & PalmID
                eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")
                If objErrorObj.Message <> "" Then
                    ShowMessage(objErrorObj.Message)
                    Exit For
                Else
                    If (DeviceMasterSerialNumbers(SlaveCount).ToString() = "1") Then
                        Dim dtViewSlaveCommands As DataView = New DataView
                        Dim slaveserialNumber As String = ""
                        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetSlaveDeviceListByMaster(dtViewSlaveCommands, DeviceSerialNumbers(SlaveCount).ToString(), objErrorObj)
                        For Each rowView As DataRowView In dtViewSlaveCommands
                            slaveserialNumber = rowView.Item("SerialNumber")
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(slaveserialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")
                        Next
                    End If

                End If
            End If
            SlaveCount = SlaveCount + 1
        Next
    End Sub

    ''' <summary>
    ''' Uploads one face template. For FID "121" a BIOPHOTO command goes only to devices whose face
    ''' type is exactly "Android" or "FaceTMP". Any other FID gets the FACE command, sent only to
    ''' devices whose type contains neither word. Slaves are filtered by the same rule using their
    ''' own FaceDeviceType.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserFace(ByVal UserPin As String, ByVal FID As String, ByVal Face As String, ByVal foundAIBioDataRows As Boolean, ByVal Version As String)
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand()
        ' Stays "0" unless the FID "121" branch sets it. The FID "121" branch then also sets
        ' DeviceFaceBio, so the library receives the face text beside the command.
        objDeviceCommand.DeviceFaceBioId = "0"
        Dim DeviceDateTime As String
        Dim EffectiveFromDate As String
        Dim DeviceSerialNumbers() As String
        Dim DeviceMasterSerialNumbers() As String
        Dim SlaveCount As Integer
        Dim DeviceFaceType() As String
        Dim DeviceFaceTypeCount As Integer

        ' Default command, used as built only in the branch for FIDs other than "121". SIZE is
        ' fixed in this text rather than taken from the template length.
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE FACE PIN=" & UserPin & vbTab & "FID=" & FID & vbTab & "SIZE=1648" & vbTab & "Valid=1" & vbTab & "TMP=" & Face & vbLf
        objDeviceCommand.Type = "Add User Face"
        EffectiveFromDate = "1900-01-01"
        DeviceDateTime = Now.ToString("yyyy-MM-dd HH:mm")
        DeviceFaceType = Request.QueryString("DeviceFaceType").Split(",")
        DeviceFaceTypeCount = 0
        DeviceSerialNumbers = Request.QueryString("DeviceId").Split(",")
        DeviceMasterSerialNumbers = Request.QueryString("MasterId").Split(",")
        SlaveCount = 0
        For Each DeviceSerialNumber As String In Request.QueryString("SerialNumber").Split(",")
            If DeviceSerialNumber <> "" Then
                ' For this database type the BIOPHOTO text stops at "Content=" with no line feed,
                ' and the face reaches the library only through DeviceFaceBio. For other types the
                ' content is inline, and SIZE is the string length. Example: a 2,000-character
                ' face gives "SIZE=2000".
                If FID = "121" Then
                    If (DatabaseConnection.DBTypeCode = "123") Then
                        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIOPHOTO PIN=" & UserPin & vbTab & "FileName=" & UserPin & ".jpg" & vbTab & "Type=9" & vbTab & "SIZE=309520" & vbTab & "Size=309520" & vbTab & "Content="
                    Else
                        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIOPHOTO PIN=" & UserPin & vbTab & "FileName=" & UserPin & ".jpg" & vbTab & "Type=9" & vbTab & "SIZE=" & Face.Length.ToString() & vbTab & "Size=" & Face.Length.ToString() & vbTab & "Content=" & Face & vbLf
                    End If

                    ' This uses exact comparisons. A face type such as "Android2" fails it and
                    ' also fails the Contains test of the other branch, so it receives no face
                    ' command for either kind of FID.
                    If (DeviceFaceType(DeviceFaceTypeCount).ToString() = "Android") Or (DeviceFaceType(DeviceFaceTypeCount).ToString() = "FaceTMP") Then
                        objDeviceCommand.Title = "Add User " & UserPin & " Face " & FID
                        ' winzATK face device cannot have multiple device face commands, so this logic is added
                        objDeviceCommand.DeviceFaceBio = Face
                        objDeviceCommand.DeviceFaceBioId = "121"
                        ' A FaceTMP device is skipped when foundAIBioDataRows is True. UploadUsers
                        ' always passes False, so with that caller no FaceTMP device is skipped
                        ' here.
                        If DeviceFaceType(DeviceFaceTypeCount).ToString() = "FaceTMP" And foundAIBioDataRows = True Then

                        Else
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")
                        End If

                        If objErrorObj.Message <> "" Then
                            ShowMessage(objErrorObj.Message)
                            Exit For
                        Else
                            If (DeviceMasterSerialNumbers(SlaveCount).ToString() = "1") Then
                                Dim dtViewSlaveCommands As DataView = New DataView
                                Dim slaveserialNumber As String = ""
                                objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
                                eTimeTrackLiteLibrary.Manage.DeviceManagement.GetSlaveDeviceListByMaster(dtViewSlaveCommands, DeviceSerialNumbers(SlaveCount).ToString(), objErrorObj)
                                For Each rowView As DataRowView In dtViewSlaveCommands
                                    slaveserialNumber = rowView.Item("SerialNumber")

                                    ' Slaves get the FID "121" command only if their own
                                    ' FaceDeviceType is exactly Android or FaceTMP, with the same
                                    ' FaceTMP skip as above.
                                    If (rowView.Item("FaceDeviceType") = "Android") Or (rowView.Item("FaceDeviceType") = "FaceTMP") Then
                                        If (rowView.Item("FaceDeviceType") = "FaceTMP") And foundAIBioDataRows Then
                                        Else
                                            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(slaveserialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")
                                        End If
                                    End If

                                Next
                            End If
                        End If
                    End If
                Else
                    ' Uses substring tests, so any type containing "Android" or "FaceTMP" is left
                    ' out of the FACE command. Only other device types receive it.
                    If Not DeviceFaceType(DeviceFaceTypeCount).ToString().Contains("Android") AndAlso Not DeviceFaceType(DeviceFaceTypeCount).ToString().Contains("FaceTMP") Then
                        objDeviceCommand.Title = "Add User " & UserPin & " Face " & FID
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")

                        If objErrorObj.Message <> "" Then
                            ShowMessage(objErrorObj.Message)
                            Exit For
                        Else
                            If (DeviceMasterSerialNumbers(SlaveCount).ToString() = "1") Then
                                Dim dtViewSlaveCommands As DataView = New DataView
                                Dim slaveserialNumber As String = ""
                                objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
                                eTimeTrackLiteLibrary.Manage.DeviceManagement.GetSlaveDeviceListByMaster(dtViewSlaveCommands, DeviceSerialNumbers(SlaveCount).ToString(), objErrorObj)
                                For Each rowView As DataRowView In dtViewSlaveCommands
                                    slaveserialNumber = rowView.Item("SerialNumber")
                                    ' FaceDeviceType is read as Object, and Contains is resolved
                                    ' at run time, so the column must hold text.
                                    If Not rowView.Item("FaceDeviceType").Contains("Android") AndAlso Not rowView.Item("FaceDeviceType").Contains("FaceTMP") Then
                                        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(slaveserialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")
                                    End If

                                Next
                            End If
                        End If
                    End If
                End If
            End If
            SlaveCount = SlaveCount + 1
            DeviceFaceTypeCount = DeviceFaceTypeCount + 1
        Next
    End Sub

    ''' <summary>
    ''' Queues a user picture. The command text carries the pin, Type=9 and a file name made from
    ''' the pin plus ".jpg". SIZE and Size both equal the content length. Example: 5,000 characters
    ''' give "SIZE=5000" and "Size=5000".
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserPic(ByVal UserPin As String, ByVal BioPhotoContent As String)
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand()
        Dim DeviceDateTime As String
        Dim EffectiveFromDate As String
        Dim DeviceSerialNumbers() As String
        Dim DeviceMasterSerialNumbers() As String
        Dim SlaveCount As Integer

        ' For this database type the content is not inlined. It travels in DeviceFaceBio under id
        ' "121", and the text ends at "Content=" with no line feed, just like the BIOPHOTO command
        ' in ExecuteDeviceCommands_AddUserFace.
        If (DatabaseConnection.DBTypeCode = "123") Then
            objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE USERPIC PIN=" & UserPin & vbTab & "Type=9" & vbTab & "FileName=" & UserPin & ".jpg" & vbTab & "SIZE=" & BioPhotoContent.Length.ToString() & vbTab & "Size=" & BioPhotoContent.Length.ToString() & vbTab & "Content="
            objDeviceCommand.DeviceFaceBio = BioPhotoContent
            objDeviceCommand.DeviceFaceBioId = "121"
        Else
            objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE USERPIC PIN=" & UserPin & vbTab & "Type=9" & vbTab & "FileName=" & UserPin & ".jpg" & vbTab & "SIZE=" & BioPhotoContent.Length.ToString() & vbTab & "Size=" & BioPhotoContent.Length.ToString() & vbTab & "Content=" & BioPhotoContent & "" & vbLf
        End If


        objDeviceCommand.Type = "Add User Pic"
        EffectiveFromDate = "1900-01-01"
        DeviceDateTime = Now.ToString("yyyy-MM-dd HH:mm")
        DeviceSerialNumbers = Request.QueryString("DeviceId").Split(",")
        DeviceMasterSerialNumbers = Request.QueryString("MasterId").Split(",")
        SlaveCount = 0
        For Each DeviceSerialNumber As String In Request.QueryString("SerialNumber").Split(",")
            If DeviceSerialNumber <> "" Then
                ' The title is the type followed by the pin, for example "Add User Pic 105".
                objDeviceCommand.Title = objDeviceCommand.Type() & " " & UserPin
                eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")
                If objErrorObj.Message <> "" Then
                    ShowMessage(objErrorObj.Message)
                    Exit For
                Else
                    If (DeviceMasterSerialNumbers(SlaveCount).ToString() = "1") Then
                        Dim dtViewSlaveCommands As DataView = New DataView
                        Dim slaveserialNumber As String = ""
                        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetSlaveDeviceListByMaster(dtViewSlaveCommands, DeviceSerialNumbers(SlaveCount).ToString(), objErrorObj)
                        For Each rowView As DataRowView In dtViewSlaveCommands
                            slaveserialNumber = rowView.Item("SerialNumber")
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(slaveserialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "")
                        Next
                    End If
                End If
            End If
            SlaveCount = SlaveCount + 1
        Next
    End Sub



    ''' <summary>
    ''' Builds the bio filter from the selected grid rows. Example: ids 3, 7 and 12 with Palms
    ''' checked give " EmployeeId in (3,7,12) and BioType = 'Palm'".
    ''' </summary>
    Protected Sub btn_Upload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Upload.Click
        Dim objRow As Hashtable
        Dim i As Integer = 0
        Dim count As Integer = 0
        Dim strEmpIds As String = ""
        ' UploadUsers runs whenever SelectedRecords exists. With zero selected rows the filter
        ' stays empty, no commands are queued, and the success alert is still shown.
        If Dg_Employees.SelectedRecords IsNot Nothing Then
            For Each objRow In Dg_Employees.SelectedRecords
                strEmpIds &= objRow("EmployeeId").ToString() & ","
                count += 1
            Next
            If strEmpIds <> "" Then
                ' Removes the trailing comma left by the loop above before the ids are wrapped in
                ' the IN clause.
                strEmpIds = strEmpIds.Remove(strEmpIds.LastIndexOf(","))
                strEmpIds = " EmployeeId in (" & strEmpIds & ")"
                ' Only the first checked box of fingerprints, palms and face is added, in that
                ' order. The ElseIf chain in UploadUsers uses the same order, so the bio rows
                ' fetched match the kind that is uploaded.
                If chk_FingerPrints.Checked Then
                    strEmpIds &= " and BioType = 'Fingerprint'"
                ElseIf chk_Palms.Checked Then
                    strEmpIds &= " and BioType = 'Palm'"
                ElseIf chk_Face.Checked Then
                    strEmpIds &= " and BioType = 'Face'"
                End If
            End If
            UploadUsers(strEmpIds)
        End If

    End Sub

    ''' <summary>
    ''' For each selected grid row it reads the user fields from the row and bio data from one
    ''' query. Then it queues either the MUAI user command, or the user record followed by an
    ''' optional picture and one kind of bio data.
    ''' </summary>
    Public Sub UploadUsers(ByVal FilterExpression As String)
        Dim Count As Integer
        Dim rowNum As Integer
        Dim dt As DataTable
        Dim dtView As New DataView()
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        rowNum = 0
        Dim SelectedRowsCount As Integer = 0
        Count = 0
        dt = New DataTable

        ' Bio rows are fetched only when a bio box is checked. Otherwise dtView stays a new view
        ' with no Table, and the bio upload block further down is skipped.
        If chk_FingerPrints.Checked = True Or chk_Palms.Checked = True Or chk_Face.Checked = True Then

            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeBioWithFilterExperession(dtView, FilterExpression, objErrorObj)
            dt = New DataTable
            dt = dtView.ToTable()
        End If

        Dim faceCounter As Integer = 0
        Dim palmCounter As Integer = 0
        Dim fingerprintCounter As Integer = 0
        Dim Pic As String
        Dim PassportPhoto As String
        Dim EmpCode As String
        Dim EmpGroup As String
        Dim EmpName As String
        Dim EmpPassword As String
        Dim Privilege As String
        Dim EmpId As Integer
        Dim EmpCard As String
        Dim deviceExpiryEndDate As String
        Dim deviceExpiryRule As String
        Dim deviceExpiryStartDate As String
        If Dg_Employees.SelectedRecords IsNot Nothing Then

            ' Reads SelectedRecords by index. Every field is reset at the top of each pass so no
            ' value leaks from the previous employee.
            While rowNum < Dg_Employees.SelectedRecords.Count
                Dim objRow As Hashtable = Dg_Employees.SelectedRecords(rowNum)
                EmpCode = ""
                EmpName = ""
                EmpGroup = ""
                EmpCard = ""
                EmpPassword = ""
                Privilege = "0"
                Pic = ""
                PassportPhoto = ""
                deviceExpiryRule = ""
                deviceExpiryStartDate = ""
                deviceExpiryEndDate = ""

                EmpCode = objRow("EmployeeCodeInDevice")
                EmpName = objRow("EmployeeName")
                EmpPassword = objRow("DevicePassword")
                ' The group comes from the dropdown, so every selected user gets the same group,
                ' whatever the grid row holds.
                EmpGroup = drp_ToGroup.Text()
                EmpCard = objRow("EmployeeRFIDNumber")
                EmpId = objRow("EmployeeId")
                deviceExpiryRule = objRow("DeviceExpiryRule")
                deviceExpiryStartDate = objRow("DeviceExpiryStartDate")
                deviceExpiryEndDate = objRow("DeviceExpiryEndDate")
                ' The picture source follows the same database-type test as PopulateDatagrid. One
                ' type reads the Base64 BIOPhoto2 built there, and the others read BIOPhoto1.
                If (DatabaseConnection.DBTypeCode = "123") Then
                    PassportPhoto = objRow("BIOPhoto2")
                    Pic = PassportPhoto.Trim()
                Else
                    PassportPhoto = objRow("BIOPhoto1")
                    Pic = PassportPhoto.Trim()
                End If

                ' The default "0" is kept only when the read throws, for example on a DBNull
                ' value. A missing key gives Nothing, which Trim later turns into an empty Pri
                ' field.
                Try
                    Privilege = objRow("C7")
                Catch ex As Exception
                    ' Do nothing for now

                End Try

                ' Unchecked options blank the value rather than leave the field out, so the
                ' command carries empty Passwd or Card fields.
                If chk_Password.Checked = False Then
                    EmpPassword = ""
                End If

                If chk_Card.Checked = False Then
                    EmpCard = ""
                End If

                ' For MUAI devices only the face with BioId 121 is attached. Select followed by
                ' CopyToDataTable throws when no row matches, and the catch then leaves
                ' dtUserFACEData as an empty table, so the user is sent without a face. Example
                ' filter: "EmployeeId=7 and BioType='Face' and BioId=121 ".
                If Request.QueryString("DeviceFaceType").ToString().Contains("MUAI") Then
                    Dim dtUserFACEData As DataTable = New DataTable
                    Dim dtFaceBioData As DataTable = New DataTable
                    Try
                        If chk_Face.Checked = True Then


                            If dtView.Count > 0 Then
                                dtFaceBioData = dtView.ToTable()
                                dtUserFACEData = dtFaceBioData.Select("EmployeeId=" & EmpId & " and BioType='Face' and BioId=121 ").CopyToDataTable()


                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    ' Unlike the other path, the card is passed without Trim, and only PIN, name,
                    ' card and face are sent.
                    ExecuteDeviceCommands_AddUserToMAIDevice(Trim(EmpCode), Trim(EmpName), EmpCard, dtUserFACEData)
                    dtFaceBioData.Dispose()
                    dtUserFACEData.Dispose()
                Else
                    ' for other device types old implementation executed
                    ExecuteDeviceCommands_AddUser(Trim(EmpCode), Trim(EmpName), Trim(Privilege), Trim(EmpPassword), Trim(EmpCard), Trim(EmpGroup), Trim(deviceExpiryRule), Trim(deviceExpiryStartDate), Trim(deviceExpiryEndDate))

                    If chk_UserPic.Checked = True Then

                        ' For uploading pic of any device types
                        If Pic <> "" Then
                            ExecuteDeviceCommands_AddUserPic(Trim(EmpCode), Pic)
                        End If

                    End If



                    ' The Table is Nothing when no bio box was checked, because
                    ' GetEmployeeBioWithFilterExperession was not called in that case.
                    If dtView.Table IsNot Nothing Then
                        If chk_FingerPrints.Checked = True Then
                            ' For uploading fingerprint of MAI and Android devices

                            dtView.RowFilter = " EmployeeId=" & EmpId & " and BioType='Fingerprint' "
                            ' The RowFilter on the shared view is replaced for each employee, so
                            ' each pass queues only that employee's fingerprint rows, one command
                            ' set per BioId.
                            For Each objRowTest As DataRowView In dtView
                                Dim FID As String = ""
                                Dim FingerPrint As String = ""
                                Dim FPVersion As String = ""
                                FID = objRowTest("BioId")
                                FingerPrint = objRowTest("Bio")
                                FPVersion = objRowTest("BioVersion")
                                ExecuteDeviceCommands_AddUserFingerPrint(Trim(EmpCode), FID, FingerPrint, FPVersion)
                            Next
                        ElseIf chk_Palms.Checked = True Then
                            ' For uploading palms of MAI palm devices

                            dtView.RowFilter = " EmployeeId=" & EmpId & " and BioType='Palm' "
                            For Each objRowTest As DataRowView In dtView
                                Dim PalmID As String = ""
                                Dim Palm As String = ""
                                Dim PalmVersion As String = ""
                                PalmID = objRowTest("BioId")
                                Palm = objRowTest("Bio")
                                PalmVersion = objRowTest("BioVersion")
                                ExecuteDeviceCommands_AddUserPalm(Trim(EmpCode), PalmID, Palm, PalmVersion)
                            Next
                        ElseIf chk_Face.Checked = True Then
                            ' Stays False for every face row, so ExecuteDeviceCommands_AddUserFace
                            ' never skips FaceTMP devices when called from here.
                            Dim foundAIBioDataRows As Boolean = False

                            foundAIBioDataRows = False

                            dtView.RowFilter = " EmployeeId=" & EmpId & " and BioType='Face' "
                            ' Sorting by BioId makes each employee's faces queue in BioId order.
                            dtView.Sort = "BioId"
                            ' For uploading face of MAI face devices
                            For Each objRowTest As DataRowView In dtView
                                Dim Face As String
                                ' BioId 122 is sent as stored. Other ids are decrypted. For one
                                ' database type the ciphertext is FaceBio1 followed by FaceBio2.
                                ' If reading those columns throws, Face1 stays empty and that
                                ' empty value is what gets decrypted.
                                If objRowTest("BioId").ToString() <> "122" Then
                                    Dim faceBio1 As String = ""
                                    Dim faceBio2 As String = ""
                                    Dim Face1 As String = ""
                                    Try
                                        faceBio1 = objRowTest("FaceBio1")
                                        faceBio2 = objRowTest("FaceBio2")
                                        Face1 = faceBio1 & faceBio2
                                    Catch ex As Exception
                                        'do nothing to have backward compatibility of dev-812
                                    End Try
                                    If (DatabaseConnection.DBTypeCode = "123") Then
                                        Face = Encryption64.Decrypt(Face1, "YOUR_ENCRYPTION_KEY")
                                    Else
                                        Face = Encryption64.Decrypt(objRowTest("Bio"), "YOUR_ENCRYPTION_KEY")
                                    End If
                                Else
                                    Face = objRowTest("Bio")
                                End If

                                Dim FID As String = ""
                                Dim FaceNew As String = ""
                                Dim FaceVersion As String = ""
                                FID = objRowTest("BioId")
                                FaceVersion = objRowTest("BioVersion")
                                FaceNew = Face
                                ' FaceNew is not used further. The decrypted Face is what gets
                                ' sent.
                                ExecuteDeviceCommands_AddUserFace(Trim(EmpCode), FID, Face, foundAIBioDataRows, FaceVersion)
                            Next
                        End If
                    End If
                End If

                rowNum += 1
            End While
            ' Shown after every selected row has been processed. Because ShowMessage reuses a
            ' single script key, an earlier error alert in the same request stays the one the user
            ' sees.
            ShowMessage("Command Added Successfully.")
        End If
    End Sub
    ''' <summary>
    ''' Registers an alert under the key "regJSval". Only the first registration for a key in a
    ''' request is kept, so later calls in the same request add nothing.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As String)
        Dim Str As String = "<script language=JavaScript> alert('" & Msg & "'); </script>"
        ' Msg is placed inside a single-quoted JavaScript string exactly as given.
        Page.RegisterStartupScript("regJSval", Str)
    End Sub
    ''' <summary>
    ''' Rebinds the grid so the list reflects the new WithBioDetail setting.
    ''' </summary>
    Protected Sub Chk_ListEmpWithBioDetails_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_ListEmpWithBioDetails.CheckedChanged
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Builds a semicolon-separated record with encoded PIN and name, the card, "0", optional face
    ''' data, and an encoded fixed validity window. It queues the record with the "MUAI" argument
    ''' for each device and for the slaves of masters.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserToMAIDevice(ByVal UserPin As String, ByVal UserName As String, ByVal Card As String, ByVal objMAIFACEdatatable As DataTable)
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand()
        Dim DeviceDateTime As String
        Dim EffectiveFromDate As String
        Dim DeviceSerialNumbers() As String
        Dim DeviceMasterSerialNumbers() As String
        Dim SlaveCount As Integer
        Dim card_int As String = ""
        ' Unlike ExecuteDeviceCommands_AddUser, the card is never converted to hex here.
        If Card <> "" Then
            card_int = Card
        End If
        objDeviceCommand.Title = "Add User"
        objDeviceCommand.Type = "ADDUSER"
        EffectiveFromDate = "1900-01-01"
        DeviceDateTime = Now.ToString("yyyy-MM-dd HH:mm")
        DeviceSerialNumbers = Request.QueryString("DeviceId").Split(",")
        DeviceMasterSerialNumbers = Request.QueryString("MasterId").Split(",")
        SlaveCount = 0
        For Each DeviceSerialNumber As String In Request.QueryString("SerialNumber").Split(",")
            If DeviceSerialNumber <> "" Then
                ' The command is rebuilt from scratch for each device. Without the fresh
                ' assignment, the &= steps below would append a second record onto the first.
                objDeviceCommand.Title = "Add User " & UserPin
                objDeviceCommand.DeviceCommand = CommonFunctions.Base64Encode(UserPin) & ";"
                objDeviceCommand.DeviceCommand &= CommonFunctions.Base64Encode(UserName) & ";"
                objDeviceCommand.DeviceCommand &= card_int & ";"
                objDeviceCommand.DeviceCommand &= "0;"
                Try
                    ' Only the first row of the table is used. Decryption happens again for each
                    ' device, and any exception leaves the face field out without stopping the
                    ' upload.
                    If objMAIFACEdatatable.Rows.Count > 0 Then
                        Dim myFaceDecrypted As String = ""
                        Dim faceBio1 As String = ""
                        Dim faceBio2 As String = ""
                        Dim Face1 As String = ""
                        Try
                            faceBio1 = objMAIFACEdatatable.Rows(0).Item("FaceBio1")
                            faceBio2 = objMAIFACEdatatable.Rows(0).Item("FaceBio2")
                            Face1 = faceBio1 & faceBio2
                        Catch ex As Exception
                            'do nothing to have backward compatibility of dev-812
                        End Try
                        If (DatabaseConnection.DBTypeCode = "123") Then
                            myFaceDecrypted = Encryption64.Decrypt(Face1, "YOUR_ENCRYPTION_KEY")
                        Else
                            myFaceDecrypted = Encryption64.Decrypt(objMAIFACEdatatable.Rows(0).Item("Bio"), "YOUR_ENCRYPTION_KEY")
                        End If

                        Dim faceData As String = myFaceDecrypted
                        If faceData <> "" Then
                            objDeviceCommand.DeviceCommand &= faceData & ";"
                        End If
                    End If
                Catch ex As Exception
                End Try
                ' Field trace with P, N, S and E as the encoded PIN, name, start and end. Empty
                ' card, no face: "P;N;;0;;S;E;;". With face F: "P;N;;0;F;;S;E;;".
                objDeviceCommand.DeviceCommand &= ";"
                ' The validity window is fixed for every user, independent of the employee's
                ' DeviceExpiry fields.
                objDeviceCommand.DeviceCommand &= CommonFunctions.Base64Encode("2000-01-01 00:01:01") & ";"
                objDeviceCommand.DeviceCommand &= CommonFunctions.Base64Encode("2035-01-01 00:01:01") & ";"
                objDeviceCommand.DeviceCommand &= ";"
                eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "MUAI")
                If objErrorObj.Message <> "" Then
                    ShowMessage(objErrorObj.Message)
                    Exit For
                Else
                    If (DeviceMasterSerialNumbers(SlaveCount).ToString() = "1") Then

                        Dim dtViewSlaveCommands As DataView = New DataView
                        Dim slaveserialNumber As String = ""
                        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetSlaveDeviceListByMaster(dtViewSlaveCommands, DeviceSerialNumbers(SlaveCount).ToString(), objErrorObj)
                        For Each rowView As DataRowView In dtViewSlaveCommands
                            slaveserialNumber = rowView.Item("SerialNumber")
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(slaveserialNumber, objDeviceCommand, DeviceDateTime, EffectiveFromDate, objErrorObj, 0, "MUAI")
                        Next
                    End If
                End If
            End If
            SlaveCount = SlaveCount + 1
        Next
    End Sub
    ''' <summary>
    ''' Rebinds the grid using the newly selected status.
    ''' </summary>
    Protected Sub drp_FilterStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FilterStatus.SelectedIndexChanged
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Writes dtUsers as tab-separated text with an .xls file name. That lets a spreadsheet program
    ''' open it, but the content is not a binary workbook.
    ''' </summary>
    Protected Sub btnExportToExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        If dtUsers IsNot Nothing AndAlso dtUsers.Rows.Count > 0 Then
            Response.ClearContent()
            Response.Buffer = True
            Response.AddHeader("content-disposition", String.Format("attachment; filename={0}", "EmployeesList.xls"))
            Response.ContentType = "application/excel"
            Dim strValues As String

            Dim dv As DataView = dtUsers.DefaultView
            ' Sorts on EmployeeCode descending before writing, and the sort follows that column's
            ' data type.
            dv.Sort = "EmployeeCode Desc"
            Dim dtData As DataTable = dv.ToTable

            strValues = String.Empty
            ' strValues is empty before the first column and a tab afterwards, so the fields are
            ' tab-separated with no leading or trailing tab.
            For Each col As DataColumn In dtData.Columns
                Response.Write(strValues + col.ColumnName)
                strValues = vbTab
            Next
            Response.Write(vbLf)
            For Each row As DataRow In dtData.Rows
                strValues = ""
                For i As Integer = 0 To dtData.Columns.Count - 1
                    ' Date columns are re-parsed and written as yyyy-MM-dd HH:mm:ss.
                    If dtData.Columns.Item(i).DataType.Name.ToLower() = "datetime" Then
                        Response.Write(strValues & CDate(Convert.ToString(row(i))).ToString("yyyy-MM-dd HH:mm:ss"))
                    ElseIf dtData.Columns.Item(i).ColumnName = "EmployeeDevicePassword" Then
                        ' The password itself is never exported. Empty or "0" shows as "No", and
                        ' anything else as "Yes".
                        If Convert.ToString(row(i)) = "" Or Convert.ToString(row(i)) = "0" Then
                            Response.Write(strValues & "No")
                        Else
                            Response.Write(strValues & "Yes")
                        End If
                    ElseIf dtData.Columns.Item(i).ColumnName = "PalmCount" Or dtData.Columns.Item(i).ColumnName = "FaceCount" Or dtData.Columns.Item(i).ColumnName = "AIFaceCount" Then
                        ' Counts are reduced to a flag. Example: a FaceCount of 3 is written as
                        ' "1", and 0 as "0".
                        If Convert.ToInt16(row(i)) > 0 Then
                            Response.Write(strValues & "1")
                        Else
                            Response.Write(strValues & "0")
                        End If
                    Else
                        ' Trailing backslashes are trimmed, and line breaks become spaces so each
                        ' employee stays on one output line. Example: "Line1" CR LF "Line2"
                        ' becomes "Line1  Line2" with two spaces.
                        Response.Write(strValues + Convert.ToString(row(i)).TrimEnd("\\").Replace(vbCr, " ").Replace(vbCrLf, " ").Replace(Chr(13), " ").Replace(Chr(10), " "))
                    End If

                    strValues = vbTab
                Next
                Response.Write(vbLf)
            Next
            ' Ends the response so the page markup is not appended after the exported data.
            Response.End()
        End If
    End Sub
End Class
