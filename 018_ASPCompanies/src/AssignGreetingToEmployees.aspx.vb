Imports System.Data
Imports eTimeTrackLiteLibrary.Admin

Partial Public Class Manage_AssignGreetingToEmployees
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Unless the path contains "Default", a request with no referrer leaves rUrl empty and is
        ' sent to LogOut.aspx. Then the session and cookie AuthToken values must both exist and
        ' match. If there is no logged-in user, a script sends the parent window to Default.aspx.
        ' Otherwise the grid is filled on the first load only.
        If Request.FilePath.Contains("Default") = False Then
            Dim rUrl As String = ""
            If (Request.UrlReferrer IsNot Nothing) Then
                ' Only the last path segment of the referrer is kept, so "/Manage/Employees.aspx"
                ' gives "Employees.aspx"; the code only checks whether it is empty.
                rUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If rUrl = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            ' String.Equals here is an ordinal, case-sensitive comparison, so the two tokens must
            ' be identical.
            If Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) = False Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            If Not IsPostBack Then
                PopulateDatagrid()
            End If
        End If
    End Sub

    Private Sub PopulateDatagrid()

        ' Lists employees from every company in the user's CompanyIdList, filtered to EmployeeId>0
        ' and sorted ascending; if the library reports an error, the message is shown and the grid
        ' is not bound.
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim dataview As New DataView

        'Populating a DataTable from database.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsWithFilterExperession(dataview, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, " EmployeeId>0 ", ErrorObj, " asc")
        'Assign DataTable as DataSource.
        If ErrorObj.Message <> "" Then
            ShowMessage(ErrorObj.Message)
        Else
            Dg_Employees.DataSource = dataview
            'Bind DataBind
            Dg_Employees.DataBind()
        End If
    End Sub

    Public Sub ExecuteDeviceCommands_AddEmployeeGreeting(ByVal UserPin As String)
        ' Reads Content, ValidMinutes, StartTime and SerialNumber from the query string and queues
        ' one SMS command for UserPin. With Content "Hi", UserPin "12" and ValidMinutes "30", the
        ' text is "C:UniqueId:SMS MSG=Hi", TAB, "TAG=254", TAB, "UID=12", TAB, "MIN=30", TAB,
        ' "StartTime=" plus the start time and a final LF.
        Dim Content As String = ToCommandField(Request.QueryString("Content"))
        Dim StartTime As String
        Dim ValidMin As String = ToCommandField(Request.QueryString("ValidMinutes"))
        ' Trimming happens only when ValidMinutes is present; a missing value joins as empty text
        ' and gives "MIN=".
        If ValidMin IsNot Nothing Then
            ValidMin = ValidMin.Trim()
        End If

        Dim DeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ExecutionTime As String
        Dim ExpiredTime As String
        ' StartTime does not go through ToCommandField because it is re-formatted to minute
        ' precision, so it cannot carry tabs or line breaks; text CDate cannot parse raises
        ' InvalidCastException.
        StartTime = CDate(Request.QueryString("StartTime")).ToString("yyyy-MM-dd HH:mm")

        DeviceCommand.DeviceCommand = "C:UniqueId:SMS MSG=" & Content & vbTab & "TAG=254" & vbTab & "UID=" & UserPin & (vbTab & "MIN=" & ValidMin) & vbTab & "StartTime=" & StartTime & vbLf
        DeviceCommand.Type = "Add User Greeting "
        ' A fixed expiry value and the current time (as execution time) are passed to
        ' AddDeviceCommand.
        ExpiredTime = "1900-01-01"

        ExecutionTime = DateTime.Now.ToString("yyyy-MM-dd HH:mm")
        ' SerialNumber must be in the query string, because calling ToString on a missing value
        ' raises NullReferenceException.
        Dim DeviceSerialNum As String = Request.QueryString("SerialNumber").ToString()
        DeviceCommand.Title = "Add User " + UserPin + " Greeting"

        'Here Creation Time is Execution Time.
        eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNum, DeviceCommand, ExecutionTime, ExpiredTime, ErrorObj, 0, "")
        If ErrorObj.Message <> "" Then
            ShowMessage(ErrorObj.Message)
        End If
    End Sub


    Protected Sub btn_Assign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Assign.Click

        ' Every selected row's EmployeeCodeInDevice becomes a UserPin, and all of the commands go
        ' to the one device named by SerialNumber.
        If Not Dg_Employees.SelectedRecords Is Nothing Then
            Dim record As Hashtable
            For Each record In Dg_Employees.SelectedRecords
                ExecuteDeviceCommands_AddEmployeeGreeting(CType(record("EmployeeCodeInDevice"), String))
            Next
            ShowMessage("Employee Greeting Added Successfully.")
        End If
    End Sub

    'Tab and line breaks separate fields and commands in the device command text.
    Private Shared Function ToCommandField(ByVal value As String) As String
        ' Nothing is returned unchanged, so callers can still test whether the parameter was
        ' missing.
        If value Is Nothing Then
            Return value
        End If
        ' CR, LF and tab each become a space, so "Hi<TAB>you<LF>" becomes "Hi you ".
        Return value.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ")
    End Function

    'Display Message to User.
    Sub ShowMessage(ByVal Msg As String)
        ' JavaScriptStringEncode escapes quotes and line breaks so the message fits inside the
        ' single-quoted literal. Because the registration key is fixed, a second call in the same
        ' request with that key is ignored, and only the first message appears.
        Dim JavaScript As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        Page.RegisterStartupScript("regJSval", JavaScript)
    End Sub

End Class
