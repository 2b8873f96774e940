Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary

Partial Class Manage_DeviceUsers
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Holds the export rows for the current request only; PopulateDatagrid rebuilds it on every
    ''' load, including postbacks, so it is filled before btnExportToCsv_Click reads it.
    ''' </summary>
    Private dtResult As DataTable

    ''' <summary>
    ''' Runs on every request, postbacks included, and checks access in three stages before binding
    ''' the grid. Response.Redirect with a single argument ends the response, so a failed check
    ''' stops the later steps.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Pages other than Default must be reached from another page. A missing referrer, or one
        ' whose last URL segment is empty, sends the user to the logout page.
        If Not (Request.FilePath.Contains("Default")) Then
            Dim path As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                path = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If path = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If


        ' The token kept in session must equal the AuthToken cookie. If either is absent, or they
        ' differ, the user is logged out.
        If (Session("AuthToken") IsNot Nothing) AndAlso (Request.Cookies("AuthToken") IsNot Nothing) Then

            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else

            Response.Redirect("~/LogOut.aspx")
        End If

        If (Session("LoginUser") Is Nothing) Then

            ' With no logged-in user, a script sends the parent frame to Default.aspx, and the
            ' grid is never bound.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            Call PopulateDatagrid()
            ' Devices of type MUAI lose the first menu entry.
            If Request.QueryString("FaceDeviceType") = "MUAI" Then
                EasyMenu1.RemoveItemAt(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills Dg_Employees from one of two library queries, chosen by MasterId. It also copies
    ''' selected columns into dtResult and shows the export button only when there are rows.
    ''' </summary>
    Sub PopulateDatagrid()

        Dim DeviceId As Integer
        Dim ErrorLog As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        DeviceId = CInt(Request.QueryString("DeviceId"))

        Dim MasterType As Integer
        Dim ds As New DataSet
        Dim dv As New DataView
        Dim ColumnList() As String = {"EmployeeCode", "EmployeeCodeInDevice", "EmployeeName", "CompanySName", "DepartmentSName", "Location", "CategorySName", "EmployeesStatus", "EmployementType", "C7"}

        MasterType = 0
        dtResult = New DataTable
        Try
            ' A MasterId that is missing or not numeric is caught and becomes 0. Any value other
            ' than 1 therefore uses the DeviceId filter branch.
            MasterType = CInt(Request.QueryString("MasterId"))
        Catch ex As Exception

            MasterType = 0
        End Try

        If MasterType = 1 Then
            Call eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceUsersByMasterId(dv, DeviceId.ToString, ErrorLog)

            dv.ToTable.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
            dv.ToTable.Columns("COMPANYID").ColumnName = "CompanyId"
            dv.ToTable.Columns("DEPARTMENTID").ColumnName = "DepartmentId"
            dv.ToTable.Columns("EMPLOYEENAME").ColumnName = "EmployeeName"
            dv.ToTable.Columns("EMPLOYEECODE").ColumnName = "EmployeeCode"

            If ErrorLog.Message = "" Then
                Dg_Employees.DataSource = dv
                Dg_Employees.DataBind()
            End If
        Else

            ' The filter is a plain expression. For example, DeviceId 5 gives " DeviceId=5".
            Dim FilterText As String = " DeviceId=" & DeviceId
            Call eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceUsersListByDeviceIdNew(ds, FilterText, ErrorLog, " asc")
            ds.Tables(0).Columns("EMPLOYEEID").ColumnName = "EmployeeId"
            If ErrorLog.Message = "" Then
                dv = ds.Tables(0).DefaultView
                Dg_Employees.DataSource = dv
                Dg_Employees.DataBind()
            End If
        End If
        ' Only the columns in ColumnList are copied, in that order, and duplicate rows are kept.
        ' Both branches' results must contain every listed column.
        dtResult = dv.ToTable(False, ColumnList)
        If dv.Count > 0 Then
            btnExportToCsv.Visible = True
        Else
            btnExportToCsv.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Queues one "Add User" command for the device named by the SerialNumber query value. The
    ''' command resends the user's PIN with the new privilege and the stored password.
    ''' </summary>
    Sub ExecuteDeviceCommands_ChangePrivilege(ByVal UserPin As String, ByVal Privilege As String)
        Dim CurrentDateTime, ExpiryDateTime As String
        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim EmployeeName, EmployeeDeviceCode, EmployeePassword As String

        EmployeeName = ""
        EmployeeDeviceCode = ""
        EmployeePassword = ""
        ' Looks up the stored password for this device code so the add command carries it.
        ' EmployeePassword starts empty before the lookup.
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeBioInfoByEmployeeDeviceCode(UserPin, EmployeeName, EmployeeDeviceCode, EmployeePassword, Err)
        ' A fresh ErrorObj is passed to AddDeviceCommand, so the lookup's error state does not
        ' carry over.
        Err = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' Fields are tab-separated and end with a line feed. For example, PIN 101, privilege 14
        ' and an empty password give "C:UniqueId:DATA USER PIN=101<TAB>Pri=14<TAB>Passwd=<LF>".
        DeviceCommand.DeviceCommand = "C:UniqueId:DATA USER PIN=" & UserPin & ChrW(9) & "Pri=" & Privilege & ChrW(9) & "Passwd=" & EmployeePassword & ChrW(10)
        DeviceCommand.Type = "Add User"

        ' Both delete and privilege commands use this fixed expiry date and the current time to
        ' the minute.
        ExpiryDateTime = "1900-01-01"
        CurrentDateTime = Now.ToString("yyyy-MM-dd HH:mm")
        Dim DeviceSerialNumber As String = Request.QueryString("SerialNumber").ToString
        Dim TempId As Integer = 0

        DeviceCommand.Title = DeviceCommand.Type & " " & UserPin
        Call eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, DeviceCommand, CurrentDateTime, ExpiryDateTime, Err, TempId, "")
    End Sub

    Public Sub ExecuteDeviceCommands_DeleteUser(ByVal UserPin As String)
        Dim CurrentDateTime, ExpiryDateTime As String
        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand

        Dim DeviceSerialNumber As String
        Dim TempId As Integer = 0
        ' MUAI devices take the PIN Base64-encoded and followed by ";", with type DELUSER. Other
        ' devices take a text line in the same "C:UniqueId:DATA" form used for adding users.
        If Request.QueryString("FaceDeviceType").ToString() = "MUAI" Then
            DeviceCommand.DeviceCommand = Utilities.CommonFunctions.Base64Encode(UserPin) & ";"
            DeviceCommand.Type = "DELUSER"
            DeviceCommand.Title = "Delete User"

            DeviceCommand.Title = DeviceCommand.Title & " " & UserPin
        Else
            DeviceCommand.DeviceCommand = "C:UniqueId:DATA DEL_USER PIN=" & UserPin & ChrW(10)
            DeviceCommand.Type = "Delete User"
            DeviceCommand.Title = DeviceCommand.Type & " " & UserPin
        End If

        ExpiryDateTime = "1900-01-01"
        CurrentDateTime = Now.ToString("yyyy-MM-dd HH:mm")
        DeviceSerialNumber = Request.QueryString("SerialNumber").ToString

        Call eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, DeviceCommand, CurrentDateTime, ExpiryDateTime, Err, TempId, "")
    End Sub

    Protected Sub Btn_DeleteYes_ServerClick(sender As Object, e As EventArgs) Handles btn_DelYes.Click

        Dim row As Hashtable

        If Not (Me.Dg_Employees.SelectedRecords Is Nothing) Then
            For Each row In Me.Dg_Employees.SelectedRecords

                ' The grid's EmployeeCodeInDevice value is the PIN, and one delete command is
                ' queued for each selected row.
                Call ExecuteDeviceCommands_DeleteUser(CStr(row.Item("EmployeeCodeInDevice")))

            Next
        End If
        ' This message is set whether or not any rows were selected. The ErrorObj from each
        ' AddDeviceCommand call is not checked here.
        Me.lbl_DelError.Text = "Command Added Successfully. Please Restart the Device for Proper Update."
    End Sub

    Protected Sub btn_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Save.Click

        Dim row As Hashtable
        Dim privil As String

        ' The single dropdown value is applied to every selected row.
        privil = drp_Privilage.Value
        If Not (Me.Dg_Employees.SelectedRecords Is Nothing) Then
            For Each row In Me.Dg_Employees.SelectedRecords

                Call ExecuteDeviceCommands_ChangePrivilege(CStr(row.Item("EmployeeCodeInDevice")), privil)

            Next
        End If
        Me.lbl_Error.Text = "Command Added Successfully"
    End Sub


    ''' <summary>
    ''' Builds the CSV in memory from dtResult and sends it as a file download. Nothing is sent when
    ''' the table is empty.
    ''' </summary>
    Protected Sub btnExportToCsv_Click(sender As Object, e As EventArgs) Handles btnExportToCsv.Click

        If dtResult IsNot Nothing AndAlso dtResult.Rows.Count > 0 Then
            Dim csv = String.Empty
            For Each column As DataColumn In dtResult.Columns

                Dim headerText As String = column.ColumnName
                ' Internal column names are swapped for readable headers. C7 holds the privilege
                ' code.
                If headerText = "C7" Then
                    headerText = "Privilege"
                ElseIf headerText = "EmployeeCodeInDevice" Then
                    headerText = "DeviceCode"
                ElseIf headerText = "CompanySName" Then
                    headerText = "CompanyName"
                ElseIf headerText = "DepartmentSName" Then
                    headerText = "DepartmentName"
                ElseIf headerText = "CategorySName" Then
                    headerText = "CategoryName"
                End If

                ' Each header and each value is followed by a comma, so every line ends with a
                ' trailing comma before CR LF.
                csv += headerText & ","
            Next
            csv += vbCr & vbLf
            For Each row As DataRow In dtResult.Rows
                For Each column As DataColumn In dtResult.Columns
                    If column.ColumnName = "C7" Then
                        ' Values are not quoted, so commas become semicolons to keep the columns
                        ' aligned. Codes 14, 10, 6 and 2 get names; any other value, such as "0"
                        ' or an empty cell, is written as "Normal User".
                        Dim privilege As String = (row(column.ColumnName).ToString().Replace(",", ";"))
                        If privilege = "14" Then
                            privilege = "Super Admin"
                        ElseIf privilege = "10" Then
                            privilege = "User Defined"
                        ElseIf privilege = "6" Then
                            privilege = "Admin"
                        ElseIf privilege = "2" Then
                            privilege = "Registrator"
                        Else
                            privilege = "Normal User"
                        End If
                        csv += privilege & ","
                    Else
                        csv += (row(column.ColumnName).ToString().Replace(",", ";")) & ","
                    End If

                Next
                csv += vbCr & vbLf
            Next

            'Download the CSV file.
            Response.Clear()
            Response.Buffer = True
            ' The file name comes from the DeviceSName query value. For example, "Gate" gives
            ' DeviceUsers_Gate.csv.
            Response.AddHeader("content-disposition", "attachment;filename=DeviceUsers_" & Request.QueryString("DeviceSName") & ".csv")
            Response.Charset = ""
            Response.ContentType = "application/text"
            Response.Output.Write(csv)
            Response.Flush()
            ' Ending the response here stops the page markup from being added after the CSV text.
            Response.[End]()

        End If
    End Sub

End Class
