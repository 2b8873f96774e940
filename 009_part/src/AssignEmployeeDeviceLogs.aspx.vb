' Lets a signed-in user add one manual attendance punch (date, time, direction, device, work code)
' for every employee checked in a grid. Page_Load first checks the referrer, the session/cookie
' auth token and the logged-in user, fills the dropdowns on first load, and rebinds the employee
' grid on every request. When opened with an EmployeesIds query string, the date lists are filled
' from the Date parameter and direction is set to "out". The button handler saves the entry
' through ManualEntryManagement under a lock shared by all requests. In the EmployeesIds case it
' then recalculates those employees' attendance for that day and sends the browser back to
' AttendenceLog.aspx.
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Company
Imports eTimeTrackLiteLibrary.Utilities

Public Class Manage_AssignEmployeeDeviceLogs
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents MyHeader As header
    Protected WithEvents drp_Day As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_Month As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_Year As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_Hour As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_Minuts As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_Direcion As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_DeviceName As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_WorkCode As System.Web.UI.WebControls.DropDownList
    Protected WithEvents chk_IsApproved As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txtApprovedBy As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtStatus As System.Web.UI.WebControls.TextBox
    Protected Column10 As Obout.Grid.Column
    Protected Column2 As Obout.Grid.Column
    Protected Column11 As Obout.Grid.Column
    Protected Column1 As Obout.Grid.Column
    Protected Column7 As Obout.Grid.Column
    Protected Column3 As Obout.Grid.Column
    Protected Column4 As Obout.Grid.Column
    Protected Column5 As Obout.Grid.Column
    Protected Column6 As Obout.Grid.Column
    Protected Column8 As Obout.Grid.Column
    Protected Column9 As Obout.Grid.Column
    Protected WithEvents CheckTemplate As Obout.Grid.GridTemplate
    Protected WithEvents CheckAllTemplate As Obout.Grid.GridTemplate
    Protected WithEvents Dg_Employees As Obout.Grid.Grid
    Protected WithEvents lbl_Message As System.Web.UI.WebControls.Label
    Protected WithEvents btn_AssignManualEntries As System.Web.UI.WebControls.Button
    Protected WithEvents hdn_LoginEmpName As System.Web.UI.WebControls.HiddenField
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    Private Shared Lock As New Object()

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Paths containing "Default" skip the referrer check. Anywhere else, a request with no
        ' referrer leaves the name empty and is sent to logout.
        If (Not (Request.FilePath.Contains("Default"))) Then

            Dim UrlReferrerName As String = ""

            If Not (Request.UrlReferrer Is Nothing) Then

                UrlReferrerName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)

            End If

            If (UrlReferrerName = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token must exist and equal the AuthToken cookie value. A missing session
        ' token, a missing cookie or a mismatch all end at logout.
        If (Session("AuthToken") IsNot Nothing) Then

            If (Request.Cookies("AuthToken") IsNot Nothing) Then

                If Not (Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value)) Then
                    Response.Redirect("~/LogOut.aspx")
                End If

            Else
                Response.Redirect("~/LogOut.aspx")
            End If

        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' Without a logged-in user, a script moves the parent window to Default.aspx rather
            ' than redirecting only this page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Dropdowns are filled only on the first request, so values chosen before a postback
            ' are kept.
            If Not Page.IsPostBack Then
                LoadValueInFromAndToDate()
                LoadTimings()
                LoadDevice()
                LoadWorkCode()

                hdn_LoginEmpName.Value = CType(Session("LoginUser"), User).Login
                ''If Page is comes from Attendance log then fill the form automatically.
                If Not Request.QueryString("EmployeesIds") Is Nothing Then
                    ' Date is split on hyphens as year, month, day, in that order. A missing Date
                    ' parameter or one with fewer than three parts makes these lines throw.
                    Dim Selecteddate As String = Request.QueryString("Date")
                    drp_Year.Value = Selecteddate.Split("-")(0)
                    drp_Month.Value = Selecteddate.Split("-")(1)
                    drp_Day.Value = Selecteddate.Split("-")(2)
                    drp_Direcion.Value = "out"
                End If
            End If
            ' Runs on postbacks too, so the grid is bound before the click handler reads its
            ' selection. The handler then rebinds it.
            PopulateDatagrid()
        End If
    End Sub

    Private Sub PopulateDatagrid()
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        Dim objEmployeeDataView As New DataView()
        ' Lists employees with EmployeeId above zero, in ascending order, limited to the user's
        ' CompanyIdList and AccessInvisible setting.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsWithFilterExperession(objEmployeeDataView, CType(Session("LoginUser"), User).CompanyIdList, CType(Session("LoginUser"), User).AccessInvisible, " EmployeeId>0 ", objErrorObj, " asc")

        ' On error the grid is left unbound and nothing is shown to the user.
        If objErrorObj.Message <> "" Then
        Else
            ' AssignManualEntry reads each selected record by the key "EmployeeId", so the column
            ' is renamed from "EMPLOYEEID" to match.
            objEmployeeDataView.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
            Dg_Employees.DataSource = objEmployeeDataView
            Dg_Employees.DataBind()
        End If
    End Sub

    Private Sub LoadDevice()
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        Dim arrLocation As New ArrayList()
        ' When the device list is empty or has an error, the dropdown is not bound and keeps no
        ' items.
        eTimeTrackLiteLibrary.Manage.ManualEntryManagement.GetManualEntriersDeviceList(arrLocation, objErrorObj, "Add")
        If objErrorObj.Message <> "" Then
        Else
            If arrLocation.Count > 0 Then
                drp_DeviceName.DataSource = arrLocation
                drp_DeviceName.DataValueField = "Id"
                drp_DeviceName.DataTextField = "Name"
                drp_DeviceName.DataBind()
            End If
        End If

    End Sub

    Public Sub AssignManualEntry()
        ' Lock is Shared, so within the application only one request at a time can run this save.
        SyncLock Lock
            Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
            Dim objManualEntry As New eTimeTrackLiteLibrary.Data.Master.ManualEntry()

            objManualEntry.Direction = drp_Direcion.Value

            Dim SelectedDate As String = drp_Year.Value + "-" + drp_Month.Value + "-" + drp_Day.Value + " " + drp_Hour.SelectedValue + ":" + drp_Minuts.SelectedValue
            ' A rejected date leaves the message on the label and stops before any employee is
            ' read.
            If Not ValidateTime(SelectedDate) Then
                lbl_Message.Text = "Please enter valid DateTime"
                Exit Sub
            Else
                ' Stored as "yyyy-MM-dd HH:mm", so the hour is written in 24-hour form whatever
                ' the input text looked like.
                objManualEntry.ManualEntryDate = CDate(SelectedDate).ToString("yyyy-MM-dd HH:mm")
            End If

            Dim arrCodes As New ArrayList
            Dim arrId As New ArrayList
            'Collect CheckedValue
            If Dg_Employees.SelectedRecords IsNot Nothing Then
                ' Each selected record is a Hashtable keyed by column name. The device code goes
                ' into the entry, and EmployeeId is kept apart for the attendance recalculation.
                For Each hashTable As Hashtable In Dg_Employees.SelectedRecords
                    arrCodes.Add(hashTable("EmployeeCodeInDevice"))
                    arrId.Add(hashTable("EmployeeId"))
                Next
            End If

            If (arrCodes.Count = 0) Then
                lbl_Message.Text = "Please Select Atleast One Employee"
            Else
                objManualEntry.DeviceId = CInt(drp_DeviceName.SelectedValue)
                objManualEntry.WorkCode = drp_WorkCode.SelectedValue
                objManualEntry.EmployeeList = arrCodes
                objManualEntry.EntryBy = txtApprovedBy.Text
                objManualEntry.EntryStatus = txtStatus.Text


                ' The EntryBy set above is always replaced here: the login name when approved,
                ' otherwise an empty string.
                objManualEntry.IsApproved = chk_IsApproved.Checked
                If chk_IsApproved.Checked = True Then
                    objManualEntry.EntryBy = CType(Session("LoginUser"), User).Login
                Else
                    objManualEntry.EntryBy = ""
                End If

                eTimeTrackLiteLibrary.Manage.ManualEntryManagement.AddManualEntry(objManualEntry, objErrorObj)
                If objErrorObj.Message <> "" Then
                    lbl_Message.Text = objErrorObj.Message
                Else

                    If Not Request.QueryString("EmployeesIds") Is Nothing Then

                        Dim Date_Request As String = Request.QueryString("Date")
                        ' The Date string is converted to Date for both bounds, so only that
                        ' single day is recalculated.
                        calculateAttendance(Date_Request, Date_Request, arrId)

                        ShowMessage("Manual Entry Added Successfully.")
                        ' The return to the attendance log runs in the browser after the alerts
                        ' registered above have been shown.
                        Me.Page.RegisterStartupScript("regJSredirect", "<script language=JavaScript> window.location.href='AttendenceLog.aspx" + "?" + "Date=" + System.Web.HttpUtility.JavaScriptStringEncode(Date_Request) + "'; </script>")
                    End If
                    ' Clearing SelectedRecords means the rebind after the click shows no rows
                    ' checked.
                    lbl_Message.ForeColor = Drawing.Color.Blue
                    Dg_Employees.SelectedRecords = Nothing
                    lbl_Message.Text = "Manual Entry Added Successfully."
                End If

            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' One connection is opened and shared across all employees, then closed after the loop.
    ''' dsAttendanceRecord is passed in as Nothing each time.
    ''' </summary>
    Private Sub calculateAttendance(ByVal FromDate As Date, ByVal Todate As Date, ByVal arrEmployees As ArrayList)

        Dim counter As Integer = 0
        Dim dsAttendanceRecord As DataSet = Nothing
        Dim strMessage As String = ""

        counter = 0

        Dim cnCalculateAttendanceRecord As Data.OleDb.OleDbConnection = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection()

        While (counter < arrEmployees.Count)

            ' With three ids where the second returns a message, the first is recalculated, an
            ' alert is raised, and the third is never processed.
            strMessage = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CalculateEmployeeAttendance(CInt(arrEmployees(counter)), FromDate, Todate, dsAttendanceRecord, " EmployeeId>0 ", cnCalculateAttendanceRecord)

            If Not (strMessage = "") Then
                ShowMessage("Error: " + strMessage)
                Exit While
            End If

            counter += 1

        End While

        eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(cnCalculateAttendanceRecord)

    End Sub

    Public Sub ShowMessage(ByVal Msg As String)
        ' The message is JavaScript-encoded so quotes in it cannot end the alert string. Because
        ' every alert uses the key "regJSval", only the first one registered in a request is kept.
        ' After a calculation error, the later success alert is therefore dropped.
        Dim strScript As String = "<script language=JavaScript> alert('" + System.Web.HttpUtility.JavaScriptStringEncode(Msg) + "'); </script>"
        Me.Page.RegisterStartupScript("regJSval", strScript)
    End Sub

    Protected Sub selectRecord(sender As Object, e As Obout.Grid.GridRecordEventArgs)
    End Sub

    Public Sub LoadValueInFromAndToDate()
        ' The calendar lists and time lists are filled, and then the day list is set to today's
        ' day number.
        CommonFunctions.LoadCalender(drp_Year, drp_Month, drp_Day)
        CommonFunctions.LoadTime(drp_Hour, drp_Minuts)
        drp_Day.Value = Now.Day
    End Sub

    Public Sub LoadTimings()
        ' Fills the hour and minute lists through the same CommonFunctions.LoadTime call used in
        ' LoadValueInFromAndToDate.
        CommonFunctions.LoadTime(drp_Hour, drp_Minuts)

    End Sub

    Protected Sub btn_AssignLeave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AssignManualEntries.Click
        ' The rebind after saving shows the grid with the selection cleared.
        AssignManualEntry()
        PopulateDatagrid()
    End Sub

    Public Sub LoadWorkCode()
        'Code to load and show the Workcode Names.

        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        Dim arrWorkCodeNames As New ArrayList()

        ' The work code list is bound only when no error is reported. Otherwise it stays empty and
        ' the saved WorkCode is an empty string.
        eTimeTrackLiteLibrary.Manage.WorkCodeManagement.GetWorkCodeNamesList(arrWorkCodeNames, objErrorObj)

        If objErrorObj.Message = "" Then

            drp_WorkCode.DataSource = arrWorkCodeNames
            drp_WorkCode.DataValueField = "Id"
            drp_WorkCode.DataTextField = "Name"
            drp_WorkCode.DataBind()
        End If

    End Sub

End Class
