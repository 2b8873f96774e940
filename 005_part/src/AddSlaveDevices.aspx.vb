Imports eTimeTrackLiteLibrary

Partial Class Manage_AddSlaveDevices
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Every request passes three gates in order before the grid is built: a referrer check, an
    ''' AuthToken match between session and cookie, and a LoginUser check. Response.Redirect(url)
    ''' ends the response by default, so a failed gate stops the later steps.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Outside paths containing "Default", a request with no UrlReferrer leaves strUrlRefferal
        ' empty and is sent to LogOut, so opening this page by typing its address ends the
        ' session. A referrer of the site root still yields the segment "/", which is not empty.
        If Not Request.FilePath.Contains("Default") Then
            Dim strUrlRefferal As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                strUrlRefferal = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strUrlRefferal = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session value and the cookie value must both exist and be equal; a missing one or a
        ' mismatch redirects to LogOut.
        If (Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing) Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        ' With no LoginUser in session, the script sends the parent window to Default.aspx and
        ' escapes the frame this page is shown in; the grid is not populated.
        If (Session("LoginUser") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' The three query-string values are copied to hidden fields only on the first load,
            ' for later postbacks. DeviceSName, DeviceId and FaceDeviceType must all be present,
            ' or ToString() on the missing value throws.
            If Not Page.IsPostBack Then
                lbl_DeviceName.Text = Server.HtmlEncode(Request.QueryString("DeviceSName").ToString())
                hdn_DeviceSName.Value = Request.QueryString("DeviceSName").ToString()
                hdn_DeviceId.Value = Request.QueryString("DeviceId").ToString()
                hdn_FaceDeviceType.Value = Request.QueryString("FaceDeviceType").ToString()
            End If
            ' The grid is rebound on every load, postbacks included, and the click handler rebinds
            ' it again after AddDevice.
            PopulateDataGrid()
        End If
    End Sub


    ''' <summary>
    ''' Fills Dg_Employees with the devices that can be chosen as slaves of the current device. The
    ''' column names are normalized because AddDevice reads the selected rows by these exact keys.
    ''' </summary>
    Sub PopulateDataGrid()
        Dim dv As New DataView
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim filter As String
        ' Only devices with MasterId=0 are listed, and the device named 'Mobile' is excluded; the
        ' device-type clause is added below.
        filter = " MasterId=0 and DeviceSName Not in ('Mobile') "

        ' The list is kept within the current device's family. For FaceDeviceType "MUAI", the
        ' filter becomes "MasterId=0 and DeviceSName Not in ('Mobile') and FaceDeviceType='MUAI'",
        ' and any other type gets "<> 'MUAI'". Contains is used, so any value holding "MUAI" picks
        ' the first branch.
        If Request.QueryString("FaceDeviceType").ToString().Contains("MUAI") Then
            filter = filter + " and FaceDeviceType='MUAI' "
        Else
            filter = filter + " and FaceDeviceType <> 'MUAI' "
        End If

        ' The third argument is passed as the sort column, and the filter string is passed as a
        ' row filter.
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceDetails(dv, objErr, "DeviceSName", filter)
        If (dv.Table IsNot Nothing) Then
            ' DataColumnCollection lookups by name fall back to a case-insensitive match, so these
            ' renames work whether the provider returns upper-case or mixed-case names. A column
            ' that is absent returns Nothing and throws here.
            dv.Table.Columns("LASTPING").ColumnName = "LastPing"
            dv.Table.Columns("DEVICEID").ColumnName = "DeviceId"
            If objErr.Message = "" Then
                dv.Table.Columns("DEVICEID").ColumnName = "DeviceId"
                dv.Table.Columns("DEVICESNAME").ColumnName = "DeviceSName"
                dv.Table.Columns("SERIALNUMBER").ColumnName = "SerialNumber"
                ' The grid binds only when GetDeviceDetails reported no error message; otherwise
                ' the grid keeps whatever it held before.
                Dg_Employees.DataSource = dv
                Dg_Employees.DataBind()

            End If
        End If


    End Sub
    ''' <summary>
    ''' Makes each device ticked in the grid a slave of the current device (hdn_DeviceId). It then
    ''' queues, for each ticked device, the users enrolled under the current device, including their
    ''' biometric templates.
    ''' </summary>
    Sub AddDevice()
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim arrParentDeviceList As New ArrayList
        Dim СELLVALUE As Hashtable
        ' SelectedRecords yields one Hashtable per ticked row, keyed by column name, so it depends
        ' on the "DeviceId" rename in PopulateDataGrid.
        If Dg_Employees.SelectedRecords IsNot Nothing Then
            For Each СELLVALUE In Dg_Employees.SelectedRecords 'get selected IDs
                arrParentDeviceList.Add(СELLVALUE("DeviceId"))
            Next
        End If

        ' With nothing ticked, no library call is made and only the prompt is shown.
        If arrParentDeviceList.Count = 0 Then
            lbl_Message.Text = "Please Select Atleast One Device. "
        Else
            For i As Integer = 0 To arrParentDeviceList.Count - 1
                ' The ticked device's id goes first and the current device's id second. Any error
                ' from this call is discarded when objErr is replaced on the next line.
                eTimeTrackLiteLibrary.Manage.DeviceManagement.AddSlaveDevices(arrParentDeviceList(i), hdn_DeviceId.Value.ToString(), objErr)
                Dim dv As New DataView
                objErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                Dim strFilter As String = ""

                ' The same employee list, looked up by the current device as master, is reloaded
                ' for each ticked device. Each employee is then copied to the ticked device
                ' through AddEmployeeToDevice.
                eTimeTrackLiteLibrary.Manage.DeviceManagement.GetEmployeesByMasterId(dv, hdn_DeviceId.Value.ToString(), objErr)
                'checking other employee/user details from master/parent device and add to older device 
                For Each drDevice As DataRowView In dv
                    Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
                    objEmployee.EmployeeId = drDevice("EmployeeId")
                    objEmployee.EmployeeName = drDevice("EmployeeName")
                    objEmployee.EmployeeCode = drDevice("EmployeeCode")
                    objEmployee.DeviceCode = drDevice("EmployeeCodeInDevice")
                    ' A DBNull privilege becomes an empty string. The three optional fields below
                    ' are set only when the column holds a value, so otherwise the Employee object
                    ' keeps its default.
                    objEmployee.Privilege = IIf(IsDBNull(drDevice("C7")), "", drDevice("C7"))
                    If Not (IsDBNull(drDevice("EmployeeRFIDNumber")) Or drDevice("EmployeeRFIDNumber") Is Nothing) Then
                        objEmployee.EmployeeRFIDNumber = drDevice("EmployeeRFIDNumber")
                    End If
                    If Not (IsDBNull(drDevice("EmployeeDevicePassword")) Or drDevice("EmployeeDevicePassword") Is Nothing) Then
                        objEmployee.EmployeeDevicePassword = drDevice("EmployeeDevicePassword")
                    End If
                    If Not (IsDBNull(drDevice("EmployeeDeviceGroup")) Or drDevice("EmployeeDeviceGroup") Is Nothing) Then
                        objEmployee.EmployeeDeviceGroup = drDevice("EmployeeDeviceGroup")
                    End If
                    ' Failures inside AddEmployeeToDevice are caught there and do not reach objErr
                    ' here.
                    AddEmployeeToDevice(objEmployee, arrParentDeviceList(i))

                Next
            Next
            ' The message checked here is the one left by the last GetEmployeesByMasterId call,
            ' because objErr is replaced after each AddSlaveDevices call.
            If objErr.Message <> "" Then
                lnk_DisplayError.Enabled = True
                lbl_DisplayError.Text = objErr.Message
                lbl_Message.Text = "Error while adding slave devices.You can see by click on Display Error"
            Else
                lnk_DisplayError.Enabled = False
                lbl_Message.ForeColor = Drawing.Color.Blue

                lbl_Message.Text = "Slave device added successfully. "
            End If
            ' Clearing the selection keeps the ticks from carrying over when the click handler
            ' rebinds. Any device whose MasterId is no longer 0 then drops out of the list.
            Dg_Employees.SelectedRecords = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Queues one employee onto a single device. It reads the device's FaceDeviceType and serial
    ''' number, then picks one of two paths. A MUAI device gets one combined user command carrying
    ''' the face. Any other device gets a user command, followed by separate fingerprint, palm and
    ''' face commands.
    ''' </summary>
    Sub AddEmployeeToDevice(ByVal objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal DeviceId As Integer)
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim dt As New DataTable
        ' GetEmployeeDetailsById receives the Employee object built by the caller and may fill in
        ' further fields, such as the device expiry values read below.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsById(objEmployee, objErr)
        Dim dv As New DataView
        ' dv then holds every stored biometric row for this employee. The same view feeds the MUAI
        ' face lookup and all three template loops below.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeBioWithFilterExperession(dv, "EmployeeId=" & objEmployee.EmployeeId & " ", objErr)


        dt = New DataTable
        dt = dv.ToTable
        Dim DeviceCode As String = ""
        Dim Name As String = ""
        Dim Password As String = ""
        Dim GroupId As String = ""
        Dim EmployeeRFIDNumber As String = ""
        Dim Priviledge As String = "0"
        Dim EmployeeId As Integer
        Dim DeviceExpiryRule As String = ""
        Dim DeviceExpirySartDate As String = ""
        Dim DeviceExpiryEndDate As String = ""
        DeviceCode = objEmployee.DeviceCode
        Name = objEmployee.EmployeeName
        Password = objEmployee.EmployeeDevicePassword
        GroupId = objEmployee.EmployeeDeviceGroup
        EmployeeRFIDNumber = objEmployee.EmployeeRFIDNumber
        EmployeeId = objEmployee.EmployeeId
        DeviceExpiryRule = objEmployee.DeviceExpiryRule
        DeviceExpirySartDate = objEmployee.DeviceExpirySartDate
        DeviceExpiryEndDate = objEmployee.DeviceExpiryEndDate
        Try
            Priviledge = objEmployee.Privilege
        Catch ex As Exception

        End Try
        Dim dv2 As New DataView
        ' Normally one row comes back, but the loop handles any number. A device id with no row
        ' queues nothing.
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceDetails(dv2, objErr, "", " DeviceId=" & DeviceId & " ")

        Try
            ' Every exception in the loop is swallowed by the outer Catch. A failure on one device
            ' stops that device's remaining commands without telling AddDevice.
            objErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            For Each drDevice As DataRowView In dv2
                Dim dr As DataRow = drDevice.Row
                Dim SerialNumber As String = ""
                Dim MasterId As String = ""
                Dim FaceDeviceType As String = ""
                SerialNumber = dr("SerialNumber").ToString()
                MasterId = dr("MasterId").ToString()
                FaceDeviceType = dr("FaceDeviceType").ToString()

                ' MUAI devices take the face template inside the user command itself, so no
                ' separate biometric commands are queued for them.
                If FaceDeviceType = "MUAI" Then


                    Dim objMAIFACEdatatable As New DataTable
                    Try
                        If dv.Count > 0 Then
                            ' Only the face row with BioId 121 is used. CopyToDataTable throws
                            ' when no row matches; that exception is caught, so
                            ' objMAIFACEdatatable stays empty and the user is queued without a
                            ' face.
                            objMAIFACEdatatable = dv.ToTable.Select("EmployeeId=" & EmployeeId & " and BioType='Face' and BioId=121 ").CopyToDataTable
                        End If
                    Catch ex As Exception

                    End Try
                    ' The user code, name and card are trimmed before the MUAI command is built,
                    ' and the serial number and master id are passed unchanged.
                    ExecuteDeviceCommands_AddUserToMAIDevice(Trim(DeviceCode), Trim(Name), Trim(EmployeeRFIDNumber), SerialNumber, DeviceId, MasterId, objMAIFACEdatatable)
                Else

                    ' The user record is queued before that user's templates, which are added by
                    ' the loops below.
                    ExecuteDeviceCommands_AddUser(Trim(DeviceCode), Trim(Name), Trim(Priviledge), Trim(Password), Trim(EmployeeRFIDNumber), Trim(GroupId), SerialNumber, DeviceId, MasterId, Trim(DeviceExpiryRule), Trim(DeviceExpirySartDate), Trim(DeviceExpiryEndDate))

                    If (dv.Table IsNot Nothing) Then
                        ' Each of the three loops below walks this filtered view, one bio type per
                        ' pass.
                        dv.RowFilter = " EmployeeId=" & EmployeeId & ""
                        For Each drEmployeeBio As DataRowView In dv
                            ' BioType is compared exactly, so only rows reading "Fingerprint" are
                            ' sent as fingerprints.
                            If (drEmployeeBio("BioType") = "Fingerprint") Then
                                Dim FID As String = ""
                                Dim FingerData As String = ""
                                Dim version As String = ""
                                FID = drEmployeeBio("BioId")
                                FingerData = drEmployeeBio("Bio")
                                version = drEmployeeBio("BioVersion")

                                ExecuteDeviceCommands_AddUserFingerPrint(Trim(DeviceCode), FID, FingerData, SerialNumber, DeviceId, MasterId, version, FaceDeviceType)
                            End If
                        Next
                        Try
                            For Each drEmployeeBio As DataRowView In dv
                                ' A failure in the palm pass is caught on its own, so the face
                                ' pass below still runs.
                                If (drEmployeeBio("BioType") = "Palm") Then
                                    Dim PalmID As String = ""
                                    Dim Palm As String = ""
                                    Dim version As String = ""
                                    PalmID = drEmployeeBio("BioId")
                                    Palm = drEmployeeBio("Bio")
                                    version = drEmployeeBio("BioVersion")
                                    ExecuteDeviceCommands_AddUserPalm(Trim(DeviceCode), PalmID, Palm, version, SerialNumber, DeviceId, MasterId)
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                        Try
                            Dim foundAIBioDataRows As Boolean = False
                            foundAIBioDataRows = False
                            For Each drEmployeeBio As DataRowView In dv
                                If (drEmployeeBio("BioType") = "Face") Then
                                    Dim Face As String
                                    If (drEmployeeBio("BioId").ToString <> "122") Then '122 is face tamplate added from AI device
                                        Dim FaceBio1 As String = ""
                                        Dim FaceBio2 As String = ""
                                        Dim DBFaceTemp As String = ""
                                        Try
                                            FaceBio1 = drEmployeeBio("FaceBio1")
                                            FaceBio2 = drEmployeeBio("FaceBio2")
                                            DBFaceTemp = FaceBio1 + FaceBio2

                                        Catch ex As Exception

                                        End Try


                                        ' Face rows stored by this application are decrypted
                                        ' first. When DBTypeCode is "123", the encrypted text is
                                        ' split across FaceBio1 and FaceBio2 and joined here; if
                                        ' reading them fails, an empty string is decrypted.
                                        If eTimeTrackLiteLibrary.DatabaseConnection.DBTypeCode = "123" Then
                                            Face = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(DBFaceTemp, "YOUR_ENCRYPTION_KEY")
                                        Else
                                            Face = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(drEmployeeBio("Bio"), "YOUR_ENCRYPTION_KEY")
                                        End If
                                    Else
                                        Face = drEmployeeBio("Bio")
                                    End If

                                    Dim FID As String = ""
                                    Dim FaceData As String = ""
                                    Dim version As String = ""
                                    FID = drEmployeeBio("BioId")
                                    version = drEmployeeBio("BioVersion")
                                    FaceData = Face


                                    ' foundAIBioDataRows is always False on this path, so the
                                    ' FaceTMP skip in ExecuteDeviceCommands_AddUserFace never
                                    ' applies to calls from here.
                                    ExecuteDeviceCommands_AddUserFace(Trim(DeviceCode), FID, Face, SerialNumber, DeviceId, MasterId, FaceDeviceType, foundAIBioDataRows, version)
                                End If
                            Next


                        Catch ex As Exception

                        End Try
                    End If
                End If

            Next
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Builds the MUAI "ADDUSER" command as semicolon-separated fields and queues it under the
    ''' device's serial number. The pin, name and validity dates are Base64Encode'd, while the card
    ''' and face are sent as they are.
    ''' </summary>
    Sub ExecuteDeviceCommands_AddUserToMAIDevice(ByVal UserPin As String, ByVal UserName As String, ByVal Card As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String, ByVal objMAIFACEdatatable As DataTable)

        Dim lm As String
        Dim Stmp As String

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim strCardValue As String = ""
        If Card <> "" Then
            strCardValue = Card


        End If
        objDeviceCommand.Title = "Add User"
        objDeviceCommand.Type = "ADDUSER"
        Stmp = "1900-01-01"
        lm = DateTime.Now.ToString("yyyy-MM-dd HH:mm")
        Dim FaceData As String

        ' Nothing is queued for a device with no serial number.
        If SerialNumber <> "" Then
            objDeviceCommand.Title = objDeviceCommand.Title + " " + UserPin
            ' Without a face the command reads "pin;name;card;0;;start;end;;". With a face it
            ' reads "pin;name;card;0;face;;start;end;;". The face field is added only when it is
            ' non-empty, so there is no empty placeholder for it.
            objDeviceCommand.DeviceCommand = eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode(UserPin) + ";"  'Pin
            objDeviceCommand.DeviceCommand += eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode(UserName) + ";" 'Name
            objDeviceCommand.DeviceCommand += Card + ";" 'Card
            objDeviceCommand.DeviceCommand += "0;" '-Passowrd
            'enroll Face of user to mai face device
            Try
                ' Only the first row of objMAIFACEdatatable is used. A decryption failure is
                ' caught, and the command is sent without a face.
                If objMAIFACEdatatable.Rows.Count > 0 Then
                    Dim Face As String = ""
                    Dim FaceBio1 As String = ""
                    Dim FaceBio2 As String = ""
                    Dim DBFaceTemp As String = ""
                    Try
                        FaceBio1 = objMAIFACEdatatable.Rows(0)("FaceBio1")
                        FaceBio2 = objMAIFACEdatatable.Rows(0)("FaceBio2")
                        DBFaceTemp = FaceBio1 + FaceBio2
                    Catch ex As Exception

                    End Try

                    ' The decryption choice matches the non-MUAI face path in AddEmployeeToDevice.
                    If eTimeTrackLiteLibrary.DatabaseConnection.DBTypeCode = "123" Then
                        Face = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(DBFaceTemp, "YOUR_ENCRYPTION_KEY")
                    Else
                        Face = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(objMAIFACEdatatable.Rows(0)("Bio"), "YOUR_ENCRYPTION_KEY")
                    End If
                    FaceData = Face
                    If FaceData <> "" Then
                        objDeviceCommand.DeviceCommand += FaceData + ";" 'Face Data
                    End If
                End If
            Catch ex As Exception

            End Try
            ' The expiry field is always empty, and the validity window is the fixed pair of dates
            ' below, whatever the employee's own expiry settings are.
            objDeviceCommand.DeviceCommand += ";" 'Expiry 
            objDeviceCommand.DeviceCommand += eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode("2000-01-01 00:01:01") + ";" 'Valid Start Date
            objDeviceCommand.DeviceCommand += eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode("2035-01-01 00:01:01") + ";" 'valid End Date
            objDeviceCommand.DeviceCommand += ";"

            ' The final argument "MUAI" is the only place this file passes a non-empty value
            ' there; the other command builders pass "".
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, lm, Stmp, objError, 0, "MUAI")
            If objError.Message <> "" Then

            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds one tab-separated "DATA USER" line ending in vbLf and queues it for the device with
    ''' the given serial number.
    ''' </summary>
    Sub ExecuteDeviceCommands_AddUser(ByVal UserPin As String, ByVal UserName As String, ByVal Privilege As String, ByVal Password As String, ByVal Card As String, ByVal UserGroup As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String, ByVal DeviceExpiryRule As String, ByVal DeviceExpiryStartDate As String, ByVal DeviceExpiryEndDate As String)
        Dim lm As String
        Dim Stmp As String

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim strCardValue As String = ""
        If Card <> "" Then
            ' The pattern is not anchored, so any card holding at least one letter or digit is
            ' sent unchanged, for example "12345". Only a card with neither is passed through
            ' ConvertToHex.
            If System.Text.RegularExpressions.Regex.IsMatch(Card, "[a-zA-Z0-9]") Then
                strCardValue = Card
            Else
                eTimeTrackLiteLibrary.Utilities.CommonFunctions.ConvertToHex(Card, strCardValue)
            End If

        End If

        ' The Verify field is looked up from the user pin passed in.
        Dim strVerifyType As String = eTimeTrackLiteLibrary.Manage.EmployeeManagement.getVerificationTypebyEmployeeCode(UserPin)
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA USER PIN=" + UserPin + vbTab + "Name=" + UserName + vbTab + "Pri=" + Privilege + vbTab + "Passwd=" + Password + vbTab + "Card=" + strCardValue + vbTab + "Grp=" + UserGroup + vbTab + "Verify=" + strVerifyType
        Try


            ' The Trim() calls in the caller turn a Nothing rule into "", which differs from "0"
            ' and takes the dated branch.
            If DeviceExpiryRule <> "0" Then

                ' The whole right-hand side is evaluated before +=, so if CDate fails on an empty
                ' or unparsable date, the exception is caught and no Expires field is added at
                ' all.
                objDeviceCommand.DeviceCommand += vbTab + "Expires=" + DeviceExpiryRule + vbTab + "StartDatetime=" + CDate(DeviceExpiryStartDate).ToString("yyyy-MM-dd") + vbTab + "EndDatetime=" + CDate(DeviceExpiryEndDate).ToString("yyyy-MM-dd")

            Else
                objDeviceCommand.DeviceCommand += vbTab + "Expires=" + DeviceExpiryRule

            End If
        Catch ex As Exception

        End Try


        ' vbLf ends the command line, as in the fingerprint, palm and face builders.
        objDeviceCommand.DeviceCommand += vbLf

        objDeviceCommand.Type = "Add User"
        Stmp = "1900-01-01"
        lm = DateTime.Now.ToString("yyyy-MM-dd HH:mm")
        ' The title repeats the type with the pin appended, for example "Add User 15".
        If SerialNumber <> "" Then
            objDeviceCommand.Title = objDeviceCommand.Type + " " + UserPin
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, lm, Stmp, objError, 0, "")
            If objError.Message <> "" Then

            End If
        End If
    End Sub
    ''' <summary>
    ''' Queues one fingerprint template. The command form is chosen by DeviceFaceType: "Android"
    ''' gets a BIODATA line, and every other type gets an FP line.
    ''' </summary>
    Sub ExecuteDeviceCommands_AddUserFingerPrint(ByVal UserPin As String, ByVal FID As String, ByVal FingerPrint As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String, ByVal Version As String, ByVal DeviceFaceType As String)
        Dim lm As String
        Dim Stmp As String
        Dim Size As Integer
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand


        Size = FingerPrint.Length
        ' In this form Type=1 marks a fingerprint, and MajorVer is Version with each ".0" removed,
        ' so "10.0" becomes "10".
        Dim strCommand As String = "C:UniqueId:DATA UPDATE BIODATA Pin=" + UserPin + vbTab + "No=" + FID + vbTab + "Index=0" + vbTab + "Valid=1" + vbTab + "Duress=0" + vbTab + "Type=1" + vbTab + "MajorVer=" + Version.Replace(".0", "") + vbTab + "MinorVer=0" + vbTab + "Format=0" + vbTab + "Tmp=" + FingerPrint + vbLf
        ' Size is the character length of the template text as passed in.
        Dim NewCommand As String = "C:UniqueId:DATA FP PIN=" + UserPin + vbTab + "FID=" + FID + vbTab + "Valid=1" + vbTab + "Size=" + Size.ToString + vbTab + "TMP=" + FingerPrint + vbLf
        objDeviceCommand.DeviceCommand = NewCommand
        objDeviceCommand.Type = "Add User Fingerprint"
        Stmp = "1900-01-01"
        lm = DateTime.Now.ToString("yyyy-MM-dd HH:mm")
        If SerialNumber <> "" Then
            objDeviceCommand.DeviceCommand = NewCommand
            ' The match is exact and case-sensitive, so only the value "Android" selects the
            ' BIODATA form.
            If DeviceFaceType = "Android" Then
                objDeviceCommand.DeviceCommand = strCommand
            End If
            objDeviceCommand.Title = "Add User " + UserPin + " Fingerprint " + FID
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, lm, Stmp, objError, 0, "")
            If objError.Message <> "" Then

            End If
        End If
    End Sub
    ''' <summary>
    ''' Queues one palm template as a BIODATA line with Type=8 for every device type. It takes its
    ''' MajorVer the same way the fingerprint builder does.
    ''' </summary>
    Sub ExecuteDeviceCommands_AddUserPalm(ByVal UserPin As String, ByVal PalmID As String, ByVal Palm As String, ByVal Version As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String)
        Dim lm As String
        Dim Stmp As String

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand

        ' Here the palm id goes in Index and No is fixed at 0, while the fingerprint BIODATA form
        ' does the reverse.
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIODATA Pin=" + UserPin + vbTab + "No=0" + vbTab + "Index=" + PalmID + vbTab + "Valid=1" + vbTab + "Duress=0" + vbTab + "Type=8" + vbTab + "MajorVer=" + Version.Replace(".0", "") + vbTab + "MinorVer=0" + vbTab + "Format=0" + vbTab + "Tmp=" + Palm + vbLf
        objDeviceCommand.Type = "Add User Palm"
        Stmp = "1900-01-01"
        lm = DateTime.Now.ToString("yyyy-MM-dd HH:mm")
        If SerialNumber <> "" Then
            objDeviceCommand.Title = "Add User " + UserPin + " Palm " + PalmID
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, lm, Stmp, objError, 0, "")
            If objError.Message <> "" Then

            End If
        End If
    End Sub
    ''' <summary>
    ''' Queues one face template. Whether anything is queued depends on the pair FID and
    ''' DeviceFaceType, and on DBTypeCode for the content.
    ''' </summary>
    Sub ExecuteDeviceCommands_AddUserFace(ByVal UserPin As String, ByVal FID As String, ByVal Face As String, ByVal SerialNumber As String, ByVal DeviceId As String, ByVal MasterId As String, ByVal DeviceFaceType As String, ByVal foundAIBioDataRows As Boolean, ByVal Version As String)
        Dim lm As String
        Dim Stmp As String
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        objDeviceCommand.DeviceFaceBioId = "0"
        ' This FACE command is the default, and it is replaced below when FID is "121".
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE FACE PIN=" + UserPin + vbTab + "FID=" + FID + vbTab + "SIZE=1648" + vbTab + "Valid=1" + vbTab + "TMP=" + Face + vbLf
        objDeviceCommand.Type = "Add User Face"
        Stmp = "1900-01-01"
        lm = DateTime.Now.ToString("yyyy-MM-dd HH:mm")
        Dim DeviceExpiryRule As Integer = 0

        If SerialNumber <> "" Then
            ' FID "121" is queued only for the exact types "Android" or "FaceTMP". Every other FID
            ' is queued only when the type contains neither word. So FID "121" with type "" queues
            ' nothing, and FID "122" with "Android" queues nothing.
            If FID = "121" Then
                If eTimeTrackLiteLibrary.DatabaseConnection.DBTypeCode = "123" Then
                    ' When DBTypeCode is "123", the Content field is left empty and SIZE is fixed.
                    ' With any other DBTypeCode, the face text is carried, with its length given
                    ' in both SIZE and Size.
                    objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIOPHOTO PIN=" + UserPin + vbTab + "FileName=" + UserPin + ".jpg" + vbTab + "Type=9" + vbTab + "SIZE=309520" + vbTab + "Content="
                Else
                    objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIOPHOTO PIN=" + UserPin + vbTab + "FileName=" + UserPin + ".jpg" + vbTab + "Type=9" + vbTab + "SIZE=" + Face.Length.ToString + vbTab + "Size=" + Face.Length.ToString + vbTab + "Content=" + Face + vbLf
                End If

                ' DeviceFaceBio and DeviceFaceBioId travel with the command object, so the library
                ' receives the face separately from the command text.
                If DeviceFaceType = "Android" Or DeviceFaceType = "FaceTMP" Then
                    objDeviceCommand.Title = "Add User " + UserPin + " Face " + FID
                    objDeviceCommand.DeviceFaceBio = Face
                    objDeviceCommand.DeviceFaceBioId = "121"
                    ' For a FaceTMP device with foundAIBioDataRows True nothing is queued,
                    ' although objError is still checked afterwards.
                    If DeviceFaceType = "FaceTMP" And foundAIBioDataRows = True Then

                    Else
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, lm, Stmp, objError, 0, "")
                    End If
                    If objError.Message <> "" Then
                        Exit Sub
                    End If
                End If
            ElseIf Not DeviceFaceType.Contains("Android") AndAlso Not DeviceFaceType.Contains("FaceTMP") Then
                ' For non-121 faces, the FACE command from the top of this method is queued
                ' unchanged.
                objDeviceCommand.Title = "Add User " + UserPin + " Face " + FID
                eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, lm, Stmp, objError, 0, "")
                If objError.Message <> "" Then
                    Exit Sub
                End If
            End If
        End If
        DeviceExpiryRule += 1
    End Sub

    ''' <summary>
    ''' Page_Load has already bound the grid before this handler runs, so it is rebound after
    ''' AddDevice to show the updated device list.
    ''' </summary>
    Protected Sub btn_AddDevice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_AddDevice.Click
        AddDevice()
        PopulateDataGrid()

    End Sub
End Class
