Imports System
Imports System.Web.UI
Imports Obout.Grid
Imports System.Data
Imports System.Drawing.Color
Imports System.Data.OleDb
Imports System.Web
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary

Partial Public Class Manage_Employees
    Inherits System.Web.UI.Page

#Region "Grid function"
#Region "User Management In Device Function"
    Public Sub AddOrDeleteEmployeeToDevice(ByVal e As GridRecordEventArgs, ByVal OperationType As String)
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objemployee As New eTimeTrackLiteLibrary.Data.Master.Employee

        Dim EmployeeId As Integer
        Dim EmployeeCode As String = ""
        Dim EmployeeName As String = ""
        Dim EmployeeDeviceGroup As String = ""
        Dim Password As String = ""
        Dim Privilege As String = "0"
        Dim CardNumber As String = ""


        Dim ExpiryRule As String = ""
        Dim StartDate As String = ""
        Dim EndDate As String = ""

        objemployee.EmployeeId = Hdn_EmployeeId.Value
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsById(objemployee, ErrorObj)
        Dim dv_Bio As New DataView
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeBioWithFilterExperession(dv_Bio, "EmployeeId=" & objemployee.EmployeeId & " ", ErrorObj)

        EmployeeCode = objemployee.DeviceCode
        EmployeeName = objemployee.EmployeeName
        Password = objemployee.EmployeeDevicePassword
        EmployeeDeviceGroup = objemployee.EmployeeDeviceGroup
        CardNumber = objemployee.EmployeeRFIDNumber
        EmployeeId = objemployee.EmployeeId
        ExpiryRule = objemployee.DeviceExpiryRule
        StartDate = objemployee.DeviceExpirySartDate
        EndDate = objemployee.DeviceExpiryEndDate
        Try
            Privilege = objemployee.Privilege
        Catch ex As Exception

        End Try

        Dim dv_Device As New DataView
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceDetails(dv_Device, ErrorObj, "", " FaceDeviceType <> 'MUAI'")

        If OperationType = "AddToDevice" Then

            Try
                ErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                Dim Devicedr As DataRow
                Dim DeeviceView As DataRowView
                For Each DeeviceView In dv_Device
                    Devicedr = DeeviceView.Row
                    Dim SerialNumber As String = ""
                    Dim FaceDeviceType As String = ""
                    SerialNumber = Devicedr("SerialNumber").ToString
                    FaceDeviceType = Devicedr("FaceDeviceType").ToString
                    ExecuteDeviceCommands_AddUser(Trim(EmployeeCode), Trim(EmployeeName), Trim(Privilege), Trim(Password), Trim(CardNumber), Trim(EmployeeDeviceGroup), SerialNumber, Trim(ExpiryRule), Trim(StartDate), Trim(EndDate))

                    If (dv_Bio.Table IsNot Nothing) Then
                        'Execute Add User Fingerprint Command
                        dv_Bio.RowFilter = " EmployeeId=" & EmployeeId & ""
                        For Each BioDataRowView As DataRowView In dv_Bio
                            If BioDataRowView("BioType") = "Fingerprint" Then
                                Dim FingerPrintID As String = ""
                                Dim FingerPrint As String = ""
                                Dim FingerPrintVersion As String = ""
                                FingerPrintID = BioDataRowView("BioId")
                                FingerPrint = BioDataRowView("Bio")
                                FingerPrintVersion = BioDataRowView("BioVersion")
                                ExecuteDeviceCommands_AddUserFingerPrint(Trim(EmployeeCode), FingerPrintID, FingerPrint, SerialNumber, FingerPrintVersion, FaceDeviceType)
                            End If
                        Next

                        'Execute Add User Palm Command
                        Try
                            For Each BioDataRowView As DataRowView In dv_Bio
                                If BioDataRowView("BioType") = "Palm" Then
                                    Dim PalmID As String = ""
                                    Dim Palm As String = ""
                                    Dim PalmVersion As String = ""
                                    PalmID = BioDataRowView("BioId")
                                    Palm = BioDataRowView("Bio")
                                    PalmVersion = BioDataRowView("BioVersion")
                                    ExecuteDeviceCommands_AddUserPalm(Trim(EmployeeCode), PalmID, Palm, PalmVersion, SerialNumber)
                                End If
                            Next
                        Catch ex As Exception
                            Throw
                        End Try

                        'Execute Add User Face Command
                        Try
                            For Each BioDataRowView As DataRowView In dv_Bio
                                If BioDataRowView("BioType") = "Face" Then
                                    Dim FaceID As String = ""
                                    Dim Face As String = ""
                                    Dim bio1 As String = ""
                                    Dim bio2 As String = ""
                                    Dim combinedBio As String = ""
                                    Try
                                        bio1 = BioDataRowView("FaceBio1")
                                        bio2 = BioDataRowView("FaceBio2")
                                        combinedBio = bio1 + bio2
                                    Catch ex As Exception

                                    End Try
                                    Dim DecBio As String
                                    If DatabaseConnection.DBTypeCode = "123" Then
                                        DecBio = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(combinedBio, "YOUR_ENCRYPTION_KEY")
                                    Else
                                        DecBio = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(BioDataRowView("Bio"), "YOUR_ENCRYPTION_KEY")
                                    End If

                                    FaceID = BioDataRowView("BioId")
                                    Face = DecBio
                                    ExecuteDeviceCommands_AddUserFace(Trim(EmployeeCode), FaceID, DecBio, SerialNumber)
                                End If
                            Next
                        Catch ex As Exception
                            Throw
                        End Try
                    End If
                Next

                e.Record("Error") = "Employee added to all devices." + "Check status in DeviceCommands"

            Catch ex As Exception
                e.Record("Error") = ex.ToString
            End Try


        ElseIf OperationType = "DeleteFromDevice" Then

            Try
                ErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                Dim Devicedr As DataRow
                Dim DeeviceView As DataRowView
                For Each DeeviceView In dv_Device
                    Devicedr = DeeviceView.Row
                    Dim SerialNumber As String = ""
                    SerialNumber = Devicedr("SerialNumber").ToString
                    ExecuteDeviceCommands_DeleteUser(Trim(EmployeeCode), SerialNumber)
                Next

                e.Record("Error") = "Employee deleted from all devices.Check status in DeviceCommands"

            Catch ex As Exception
                e.Record("Error") = ex.ToString
            End Try

        End If

    End Sub
    Public Sub ExecuteDeviceCommands_AddUser(ByVal UserPin As String, ByVal UserName As String, ByVal Privilege As String, ByVal Password As String, ByVal Card As String, ByVal UserGroup As String, ByVal SerialNumber As String, ByVal DeviceExpiryRule As String, ByVal DeviceExpiryStartDate As String, ByVal DeviceExpiryEndDate As String)
        Dim CreatedOn As String
        Dim StartedOn As String
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim ConvertedCardNumber As String = ""
        If (Not Card = "") Then
            If Text.RegularExpressions.Regex.IsMatch(Card, "[a-zA-Z0-9]") Then
                ConvertedCardNumber = Card
            Else
                eTimeTrackLiteLibrary.Utilities.CommonFunctions.ConvertToHex(Card, ConvertedCardNumber)
            End If
        End If
        Dim VerificationTypeByEmployeeCode = eTimeTrackLiteLibrary.Manage.EmployeeManagement.getVerificationTypebyEmployeeCode(UserPin)
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA USER PIN=" + UserPin + vbTab + "Name=" + UserName + vbTab + "Pri=" + Privilege + vbTab + "Passwd=" + Password + vbTab + "Card=" + ConvertedCardNumber + vbTab + "Grp=" + UserGroup + vbTab + "Verify=" + VerificationTypeByEmployeeCode
        Try
            If Not DeviceExpiryRule = "0" Then
                objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand + vbTab + "Expires=" + DeviceExpiryRule + vbTab + "StartDatetime=" + CDate(DeviceExpiryStartDate).ToString("yyyy-MM-dd") + vbTab + "EndDatetime=" + CDate(DeviceExpiryEndDate).ToString("yyyy-MM-dd")
            Else
                objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand + vbTab + "Expires=" + DeviceExpiryRule
            End If
        Catch ex As Exception

        End Try

        objDeviceCommand.DeviceCommand = objDeviceCommand.DeviceCommand + vbLf
        objDeviceCommand.Type = "Add User"
        StartedOn = "1900-01-01"
        CreatedOn = Now.ToString("yyyy-MM-dd HH:mm")
        If Not SerialNumber = "" Then
            objDeviceCommand.Title = objDeviceCommand.Type + " " + UserPin
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, CreatedOn, StartedOn, ErrorObj, 0, "")
            If Not ErrorObj.Message = "" Then
                Me.ShowMessage(ErrorObj.Message)
            End If
        End If
    End Sub
    Public Sub ExecuteDeviceCommands_AddUserFingerPrint(ByVal UserPin As String, ByVal FID As String, ByVal FingerPrint As String, ByVal SerialNumber As String, ByVal Version As String, ByVal DeviceFaceType As String)
        Dim CreatedOn As String
        Dim StartedOn As String
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim size As Integer

        size = FingerPrint.Length
        Dim ObjBioCommandAndroid As String = "C:UniqueId:DATA UPDATE BIODATA Pin=" + UserPin + vbTab + "No=" + FID + vbTab + "Index=0" + vbTab + "Valid=1" + vbTab + "Duress=0" + vbTab + "Type=1" + vbTab + "MajorVer=" + Version.Replace(".0", "") + vbTab + "MinorVer=0" + vbTab + "Format=0" + vbTab + "Tmp=" + FingerPrint + vbLf
        Dim ObjBioCommand As String = "C:UniqueId:DATA FP PIN=" + UserPin + vbTab + "FID=" + FID + vbTab + "Valid=1" + vbTab + "Size=" + size.ToString + vbTab + "TMP=" + FingerPrint + vbLf
        objDeviceCommand.DeviceCommand = ObjBioCommand
        objDeviceCommand.Type = "Add User Fingerprint"
        StartedOn = "1900-01-01"
        CreatedOn = Now.ToString("yyyy-MM-dd HH:mm")
        If Not SerialNumber = "" Then
            objDeviceCommand.DeviceCommand = ObjBioCommand
            If DeviceFaceType = "Android" Then
                objDeviceCommand.DeviceCommand = ObjBioCommandAndroid
            End If
            objDeviceCommand.Title = "Add User " + UserPin + " Fingerprint " + FID
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, CreatedOn, StartedOn, ErrorObj, 0, "")
            If Not ErrorObj.Message = "" Then
                Me.ShowMessage(ErrorObj.Message)
            End If
        End If
    End Sub
    Public Sub ExecuteDeviceCommands_AddUserPalm(ByVal UserPin As String, ByVal PalmID As String, ByVal Palm As String, ByVal Version As String, ByVal SerialNumber As String)
        Dim CreatedOn As String
        Dim StartedOn As String
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand

        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIODATA Pin=" + UserPin + vbTab + "No=0" + vbTab + "Index=" + PalmID + vbTab + "Valid=1" + vbTab + "Duress=0" + vbTab + "Type=8" + vbTab + "MajorVer=" + Version.Replace(".0", "") + vbTab + "MinorVer=0" + vbTab + "Format=0" + vbTab + "Tmp=" + Palm + vbLf
        objDeviceCommand.Type = "Add User Palm"
        StartedOn = "1900-01-01"
        CreatedOn = Now.ToString("yyyy-MM-dd HH:mm")
        If Not SerialNumber = "" Then
            objDeviceCommand.Title = "Add User " + UserPin + " Palm " + PalmID
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, CreatedOn, StartedOn, ErrorObj, 0, "")
            If Not ErrorObj.Message = "" Then
                Me.ShowMessage(ErrorObj.Message)
            End If
        End If
    End Sub

    Public Sub ExecuteDeviceCommands_AddUserFace(ByVal UserPin As String, ByVal FID As String, ByVal Face As String, ByVal SerialNumber As String)
        Dim CreatedOn As String
        Dim StartedOn As String
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand

        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE FACE PIN=" + UserPin + vbTab + "FID=" + FID + vbTab + "SIZE=1648" + vbTab + "Valid=1" + vbTab + "TMP=" + Face + vbLf
        objDeviceCommand.Type = "Add User Face"
        StartedOn = "1900-01-01"
        CreatedOn = Now.ToString("yyyy-MM-dd HH:mm")
        If Not SerialNumber = "" Then
            objDeviceCommand.Title = "Add User " + UserPin + " Face " + FID
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, CreatedOn, StartedOn, ErrorObj, 0, "")
            If Not ErrorObj.Message = "" Then
                Me.ShowMessage(ErrorObj.Message)
            End If
        End If
    End Sub

    Public Sub ExecuteDeviceCommands_DeleteUser(ByVal UserPin As String, ByVal SerialNumber As String)
        Dim CreatedOn As String
        Dim StartedOn As String
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA DEL_USER PIN=" + UserPin + vbLf
        objDeviceCommand.Type = "Delete User"
        StartedOn = "1900-01-01"
        CreatedOn = Now.ToString("yyyy-MM-dd HH:mm")
        If Not SerialNumber = "" Then
            objDeviceCommand.Title = objDeviceCommand.Type + " " + UserPin
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, CreatedOn, StartedOn, ErrorObj, 0, "")
            If Not ErrorObj.Message = "" Then
                Me.ShowMessage(ErrorObj.Message)
            End If
        End If
    End Sub
#End Region
#End Region


    Public Sub InsertRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)

        Dim TypeOfSaveOperation As String = ""
        TypeOfSaveOperation = hdn_TypeOfSaveOperation.Value

        If TypeOfSaveOperation = "Save" Then

            Dim strWhichDetails As String = ""
            strWhichDetails = hdn_WhichDetails.Value
            If strWhichDetails = "OtherDetails" Then
                UpdateEmployeeOtherDetails(e)
            Else
                AddOrUpdateEmployeeDetails(e)
            End If
        Else
            AddOrDeleteEmployeeToDevice(e, TypeOfSaveOperation)
        End If
    End Sub

    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)
        If Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("DeleteEmployees") Then
            e.Record("Error") = "You do not have permission to delete employees. "
            Exit Sub
        End If

        Dim objAuditLogNew As New eTimeTrackLiteLibrary.Data.Master.AuditLogs
        objAuditLogNew.AuditLogType = "AdminAuditLogs"
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim intEmployeeId As Integer
        intEmployeeId = Hdn_EmployeeId.Value

        Dim strLoginUser As String
        strLoginUser = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login

        eTimeTrackLiteLibrary.Manage.EmployeeManagement.DeleteEmployeeById(intEmployeeId, strLoginUser, ErrorObj)

        If Not ErrorObj.Message = "" Then
            objAuditLogNew.UserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
            objAuditLogNew.OperationType = "Delete Employee " + Hdn_EmployeeCode.Value
            objAuditLogNew.Description = "Failure."
            GenerateAuditLog(objAuditLogNew)
            eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLogNew)

            e.Record("Error") = ErrorObj.Message
        Else

            objAuditLogNew.UserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
            objAuditLogNew.OperationType = "Delete Employee " + Hdn_EmployeeCode.Value
            objAuditLogNew.Description = "Success."
            GenerateAuditLog(objAuditLogNew)
            eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLogNew)

            e.Record("Error") = "Employee Deleted Successfully. "
        End If
    End Sub

#Region "Function"
    Public Sub lnk_EmpDepartmentAndLoginAccessDetails_onserverclick(ByVal sender As Object, ByVal e As System.EventArgs)
        wnd_LoginAndDepartmentAccesDeatils.Visible = True
        wnd_LoginAndDepartmentAccesDeatils.VisibleOnLoad = True
        Dim listitem As WebControls.ListItem
        If lst_AvailableField.Items IsNot Nothing Then
            For Each listitem In lst_AvailableField.Items
                listitem.Selected = False
            Next
        End If

        Dim Employee As New eTimeTrackLiteLibrary.Data.Master.Employee
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Employee.EmployeeId = Hdn_EmployeeId.Value
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsById(Employee, ErrorObj)
        lbl_EmpDetails.Text = "Employee:- " + Employee.EmployeeCode + ":" + Employee.EmployeeName
        txt_LoginName.Text = Employee.LoginName
        Try
            chk_ReceiveNotification.Checked = Employee.IsRecieveNotification
        Catch ex As Exception

        End Try

        hdn_EmployeePasword.Value = String.Empty

        ErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDepartmentsList(Employee, ErrorObj)

        Dim intListItem As Integer = 0
        For Each intDeparment As Integer In Employee.EmployeeDepartmentList
            intListItem = 0

            While intListItem < lst_AvailableField.Items.Count
                If intDeparment = lst_AvailableField.Items.Item(intListItem).Value Then
                    lst_exportToCsv.Items.Add(lst_AvailableField.Items.Item(intListItem))
                    lst_AvailableField.Items.RemoveAt(intListItem)
                End If
                intListItem += 1
            End While
        Next

    End Sub
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
    Public Sub LoadValueInDOJandDORAndDOC()

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Me.drp_DOJYear, Me.drp_DOJmonth, Me.drp_DOJday)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Me.drp_DORYear, Me.drp_DORmonth, Me.drp_DORday)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Me.drp_DOCYear, Me.drp_DOCmonth, Me.drp_DOCday)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Me.drp_DOBYear, Me.drp_DOBMonth, Me.drp_DOBDay)

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Me.drp_StartYear, Me.drp_Startmonth, Me.drp_Startday)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Me.drp_EndYear, Me.drp_EndMonth, Me.drp_Endday)
        Me.drp_StartYear.Value = 2000
        Me.drp_Startmonth.Value = "0" & 1
        Me.drp_Startday.Value = "0" & 1
        Me.drp_EndYear.Value = 2025
        Me.drp_EndMonth.Value = "0" & 1
        Me.drp_Endday.Value = "0" & 1

    End Sub
#End Region

    Protected Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim intEmployeeId As Integer = Hdn_EmployeeId.Value

        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        objEmployee.EmployeeDepartmentList = New ArrayList
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj


        objEmployee.EmployeeId = intEmployeeId
        objEmployee.LoginName = Trim(txt_LoginName.Text)
        objEmployee.IsRecieveNotification = CInt(chk_ReceiveNotification.Checked)

        If Not txt_Password.Text = "" Then
            objEmployee.LoginPassword = eTimeTrackLiteLibrary.Utilities.EncryptPassword.getEncryptedPassword(txt_Password.Text)
        Else
            Dim objStoredEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
            Dim StoredErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            objStoredEmployee.EmployeeId = intEmployeeId
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsById(objStoredEmployee, StoredErrorObj)
            objEmployee.LoginPassword = objStoredEmployee.LoginPassword
        End If


        Dim strExportValueName() As String = Hdn_ExportValueName.Value.Split(",")
        Dim strExportName() As String = Hdn_ExportName.Value.Split(",")
        Dim intExportValueName As Integer = 0
        lst_exportToCsv.Items.Clear()
        While (intExportValueName < (strExportValueName.Length - 1))
            Dim li As New WebControls.ListItem
            li.Value = strExportValueName(intExportValueName)
            li.Text = strExportName(intExportValueName)
            lst_exportToCsv.Items.Add(li)
            objEmployee.EmployeeDepartmentList.Add(li.Value)
            intExportValueName += 1
        End While


        Dim strSourceExportValueName() As String = Hdn_SourceExportValueName.Value.Split(",")
        Dim strSourceExportName() As String = Hdn_SourceExportName.Value.Split(",")
        lst_AvailableField.Items.Clear()
        intExportValueName = 0
        While (intExportValueName < (strSourceExportValueName.Length - 1))
            Dim lis As New WebControls.ListItem
            lis.Value = strSourceExportValueName(intExportValueName)
            lis.Text = strSourceExportName(intExportValueName)
            lst_AvailableField.Items.Add(lis)
            intExportValueName += 1
        End While

        objEmployee.LastModifiedBy = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.UpdateEmployeeLoginDetailsByEmployeeId(objEmployee, ErrorObj)

        If ErrorObj.Message = "" Then
            lbl_LoginAndAccessError.Text = "Employee Login And Department Access Details Updated Successfully. "
        Else
            lbl_LoginAndAccessError.Text = ErrorObj.Message
        End If

    End Sub

End Class
