' A signed-in user builds a CSV export of attendance or device logs by picking which fields go out
' and in what order. The first load checks the session token, the license counts and the
' GenerateReports permission. It then fills the date dropdowns with today, builds the full field
' list, loads the saved export fields for the report, removes those from the full list and binds
' both lists. On postback the chosen fields come back through four hidden fields as
' comma-terminated strings. Save Format stores them; Generate Report also stores them, queries the
' date range and streams the CSV.
Imports System
Imports System.Data
Imports System.Web
Imports System.Web.Mail
Imports System.Web.HttpServerUtility
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Collections.Generic
Imports System.Web.UI.HtmlControls
Imports System.IO


Partial Class Reports_CustomReport
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared error holder for library calls; each call gets a fresh instance, and a non-empty
    ''' Message is treated as failure.
    ''' </summary>
    Private objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

    ''' <summary>
    ''' Page-level fields are rebuilt on every request, so postback handlers refill ExportedList
    ''' from hidden fields instead of relying on first-load values.
    ''' </summary>
    Dim ReportType As String
    Dim ReportName As String = ""
    Dim ObjSourceDataset As New DataSet
    ''' <summary>
    ''' Holds RecordList entries in export order: Name is the header or display text and Valuename
    ''' is the data column read for each row.
    ''' </summary>
    Dim ExportedList As New ArrayList
    ''' <summary>
    ''' After GetAvailableField this refers to the same list object as arrAllField, not a copy.
    ''' </summary>
    Dim arrAvailableField As ArrayList
    Dim arrAllField As New ArrayList

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Except on Default pages, a request with no referrer, or one whose last URL segment is
        ' empty, is sent to logout.
        If Not Request.FilePath.Contains("Default") Then
            Dim sPrevPageName As String = ""
            If Request.UrlReferrer IsNot Nothing Then sPrevPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            If sPrevPageName = "" Then Response.Redirect("~/LogOut.aspx")
        End If
        ' The session token must equal the AuthToken cookie; if either is missing or they differ,
        ' the user is logged out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then Response.Redirect("~/LogOut.aspx")
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' With no logged-in user, a script is written that moves the parent frame to Default.aspx;
        ' there is no server-side redirect here.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not IsPostBack Then
                CheckLicenseKeyLimit()
                CheckPermission()
                Me.ViewState("arrAllField") = ""
                ' Id 1 selects Attendance Logs and Id 2 selects Device Logs; any other Id leaves
                ' ReportName empty, so GetAllFlieds takes its device-log branch and the saved
                ' fields are looked up under an empty name.
                Dim Id As String = Request.QueryString("Id")
                If Id = CStr(1) Then
                    ReportProtoType.Title = "Attendance Logs"
                    ReportName = ReportProtoType.Title
                ElseIf Id = CStr(2) Then
                    ReportProtoType.Title = "Device Logs"
                    ReportName = ReportProtoType.Title
                End If
                LoadDateInFromDateDrp()
                LoadDateInToDateDrp()
                ' The dropdowns must be filled by the two LoadDate calls first, or selecting
                ' today's day, month and year has nothing to match.
                Drp_FromDateDD.SelectedValue = Now.Date.Day
                Drp_FromDateMM.SelectedValue = Now.Date.Month
                Drp_FromDateYYYY.SelectedValue = Now.Date.Year
                Drp_ToDateDD.SelectedValue = Now.Date.Day
                Drp_ToDateMM.SelectedValue = Now.Date.Month
                Drp_ToDateYYYY.SelectedValue = Now.Date.Year
                ' Order matters: the full list must exist and the saved list must be loaded before
                ' GetAvailableField can subtract one from the other, and loadDefaults binds the
                ' results.
                GetAllFlieds()
                GetExportedField(ReportName)
                GetAvailableField()
                loadDefaults()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Picks limits by license state. Invalid non-trial fails on expiry or on empcount above 5 or
    ''' addcount above 200. Trial fails on the counts only. Otherwise the counts are checked against
    ''' LDevices and LEmployees only while empcount is below 990.
    ''' </summary>
    Sub CheckLicenseKeyLimit()
        Dim addcount As Integer = 0
        Dim empcount As Integer = 0
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(addcount, empcount, objError)
        If (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = False) Then
            Dim expirydate As Date = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate
            ' Both dates are formatted as fixed-width yyyy-MM-dd text, so comparing the strings
            ' orders them the same way as comparing the dates.
            If expirydate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or empcount > 5 Or addcount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = True Then
            If empcount > 5 Or addcount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            If empcount < 990 AndAlso (empcount > (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices) Or addcount > (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees)) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If
    End Sub

    ''' <summary>
    ''' A user whose permission names lack GenerateReports is redirected before any report data is
    ''' loaded.
    ''' </summary>
    Sub CheckPermission()
        If (Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("GenerateReports")) Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

    Private Sub LoadDateInToDateDrp()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
    End Sub

    Private Sub LoadDateInFromDateDrp()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
    End Sub
    ''' <summary>
    ''' strc holds display names and strv holds column names in matching positions. Each loop pass
    ''' cuts off the text up to the next comma from both strings, so every item, including the last,
    ''' must end with a comma. For example "A,B," yields A, then B, and then the empty string ends
    ''' the loop.
    ''' </summary>
    Private Sub GetAllFlieds()
        Dim strc As String = ""
        Dim strv As String = ""
        Dim res As eTimeTrackLiteLibrary.Data.Common.RecordList
        If ReportName = "Attendance Logs" Then

            ' Entries are kept exactly as written, including the leading space in " OutTime"; only
            ' Valuename is matched later.
            strc = "Employee Code,Employee Name,AttendanceDate,Company,Department,Category,Designation,Employement type,InTime,In Device Name, OutTime,Out Device Name,Status,StatusCode,Duration,LateBy,Early by,Overtime,Is On Leave,LeaveType,Is On OutDoor Entries,OutDoor Duration,PunchRecords,ShiftName,In DateTime,Out DateTime,Loss Of Shift Hours,Leave Duration,"
            strv = "EmployeeCode,EmployeeName,AttendanceDate,CompanySName,DepartmentSName,CategorySName,Designation,EmployementType,InTime,InDeviceId,OutTime,OutDeviceId,Status,StatusCode,Duration,LateBy,Earlyby,Overtime,IsOnLeave,LeaveType,IsonSpecialOff,SpecialOffDuration,PunchRecords,ShiftSName,InDateTime,OutDateTime,LossOfHours,LeaveDuration,"
        Else
            strc = "Employee Code,Employee Name,Employee Code In Device,LogDate,Company,Department,Category,Designation,Employement type,Direction,Device Name,"
            strv = "EmployeeCode,EmployeeName,EmployeeCodeInDevice,LogDate,CompanySName,DepartmentSName,CategorySName,Designation,EmployementType,Direction,DeviceSName,"
        End If
        res = New eTimeTrackLiteLibrary.Data.Common.RecordList
        While strc.Length > 0
            res = New eTimeTrackLiteLibrary.Data.Common.RecordList
            res.Name = strc.Substring(0, strc.IndexOf(","))
            res.Valuename = strv.Substring(0, strv.IndexOf(","))
            arrAllField.Add(res)
            ' This is the number of characters left after the comma, so the following Substring
            ' takes the rest of the string.
            Dim tempint As Integer = strc.Length - strc.IndexOf(",") - 1
            Dim tempvint As Integer = strv.Length - strv.IndexOf(",") - 1
            strc = strc.Substring(strc.IndexOf(",") + 1, tempint)
            strv = strv.Substring(strv.IndexOf(",") + 1, tempvint)
            res = Nothing
        End While

    End Sub

    ''' <summary>
    ''' Fills ExportedList with the fields saved for this report name; an error message is checked
    ''' but leads to no action, so the list just stays as loaded.
    ''' </summary>
    Private Sub GetExportedField(ByVal ReportName As String)
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.ReportManagement.GetCustomReportField(ReportName, objError, ExportedList)
        If objError.Message <> "" Then
        End If
    End Sub
    Private Sub GetAvailableField()

        ' For each saved field, the first entry in the full list with the same Valuename is
        ' removed. Exit For leaves right after RemoveAt, so shifted indexes are never read. A
        ' saved field absent from the full list removes nothing.
        For ic As Integer = 0 To ExportedList.Count - 1 Step 1
            For ia As Integer = 0 To arrAllField.Count - 1 Step 1
                'Check list names
                If (CType(arrAllField(ia), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename = CType(ExportedList(ic), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename) Then
                    arrAllField.RemoveAt(ia)
                    Exit For
                End If
            Next
        Next
        arrAvailableField = arrAllField
    End Sub
    ''' <summary>
    ''' Binds the remaining fields to the available list and the saved fields to the export list,
    ''' with Name as text and Valuename as value.
    ''' </summary>
    Private Sub loadDefaults()
        Dim i As Integer = 0
        lst_AvailableField.Items.Clear()
        lst_exportToCsv.Items.Clear()
        'add item in sys avail and add what we have in exportedlist into exporteditemlist
        While (i < arrAvailableField.Count)
            Dim LstItm As New ListItem
            LstItm.Text = CType(arrAvailableField(i), eTimeTrackLiteLibrary.Data.Common.RecordList).Name
            LstItm.Value = CType(arrAvailableField(i), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename
            lst_AvailableField.Items.Add(LstItm)
            i = i + 1
        End While
        i = 0
        While (i < ExportedList.Count)
            Dim LstItm As New ListItem
            LstItm.Text = CType(ExportedList(i), eTimeTrackLiteLibrary.Data.Common.RecordList).Name
            LstItm.Value = CType(ExportedList(i), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename
            lst_exportToCsv.Items.Add(LstItm)
            i = i + 1
        End While
    End Sub


    '===================GENERATE REPORT ON CLICK====================''
    Protected Sub btn_GenerateReport_Click(sender As Object, e As EventArgs) Handles btn_GenerateReport.Click

        ' Page fields start empty on postback, so the report name is read back from the Title set
        ' on first load.
        ReportName = ReportProtoType.Title
        ExportedList = New ArrayList

        Dim i As Integer = 0
        lst_AvailableField.Items.Clear()
        lst_exportToCsv.Items.Clear()



        'EXPORT LOAD
        'For ParameterValues
        Dim ExportNameList As String = Hdn_ExportName.Value
        ' The hidden values end with a comma, so Split leaves an empty last element; that is why
        ' the loops stop at Length - 1. For example "Employee Code,Duration," splits into three
        ' parts and two are used.
        Dim ExportNameArray() As String = ExportNameList.Split(",")

        Dim ExportValueList As String = Hdn_ExportValueName.Value
        Dim ExportValueNameArray() As String = ExportValueList.Split(",")

        'FOR ParameterValues


        Dim ParameterNameOrg As String = Hdn_SourceExportName.Value
        Dim ParameterNamesOrg As String() = ParameterNameOrg.Split(",")


        Dim ParameterValuesOrg As String = Hdn_SourceExportValueName.Value
        Dim ParameterValuesNamesOrg As String() = ParameterValuesOrg.Split(",")
        ' Display names and column names are paired by index, so both hidden fields must list the
        ' same fields in the same order.
        While (i < ExportNameArray.Length - 1)
            lst_exportToCsv.Items.Add(ExportNameArray(i))
            Dim rr As New eTimeTrackLiteLibrary.Data.Common.RecordList
            rr.Valuename = ExportValueNameArray(i)
            rr.Name = ExportNameArray(i)
            ExportedList.Add(rr)
            rr = Nothing
            i = i + 1
        End While

        i = 0
        ' The available list is rebuilt from display names alone, with each item's text used as
        ' its value.
        While (i < ParameterNamesOrg.Length - 1)
            lst_AvailableField.Items.Add(ParameterNamesOrg(i))
            i = i + 1
        End While

        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim i_date1 As String
        Dim i_date2 As String
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        i_date1 = Drp_FromDateYYYY.SelectedItem.Text + "-" + Drp_FromDateMM.SelectedItem.Text + "-" + Drp_FromDateDD.SelectedItem.Text
        i_date2 = Drp_ToDateYYYY.SelectedItem.Text + "-" + Drp_ToDateMM.SelectedItem.Text + "-" + Drp_ToDateDD.SelectedItem.Text
        'to make date and value same from user both end
        Dim i_date3 As String
        Dim i_date4 As String
        ' Validation and the query use the dropdown Values, while the Text versions above are only
        ' display text.
        i_date3 = Drp_FromDateYYYY.SelectedItem.Value + "-" + Drp_FromDateMM.SelectedItem.Value + "-" + Drp_FromDateDD.SelectedItem.Value
        i_date4 = Drp_ToDateYYYY.SelectedItem.Value + "-" + Drp_ToDateMM.SelectedItem.Value + "-" + Drp_ToDateDD.SelectedItem.Value
        ' Checks run in order and stop at the first failure; equal from and to dates pass, because
        ' only a from date later than the to date is rejected.
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(i_date3) = False Then
            DisplayMessageBox("Invalid From Date.")
            Exit Sub
        ElseIf eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(i_date4) = False Then
            DisplayMessageBox("Invalid To Date.")
            Exit Sub
        ElseIf (CDate(i_date3) > CDate(i_date4)) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
            Exit Sub
        End If
        ' Widens the range to whole days, from midnight of the from date to 23:59:59 of the to
        ' date.
        i_date3 = CDate(Drp_FromDateYYYY.SelectedItem.Value + "-" + Drp_FromDateMM.SelectedItem.Value + "-" + Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 00:00:00"
        i_date4 = CDate(Drp_ToDateYYYY.SelectedItem.Value + "-" + Drp_ToDateMM.SelectedItem.Value + "-" + Drp_ToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 23:59:59"


        ' The condition text embeds each bound between # marks.
        i_date3 = ("#" + i_date3 + "#")
        i_date4 = ("#" + i_date4 + "#")
        ' The chosen format is saved before any data is loaded, so it is kept even when the query
        ' later reports an error.
        eTimeTrackLiteLibrary.Manage.ReportManagement.SaveExportedList(ReportName, ExportedList, objError)
        If objError.Message <> "" Then
            DisplayMessageBox(objError.Message)
            Exit Sub
        End If
        Dim dsattendcustomerprt As New DataSet
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim strConditions As String
        ' Rows are limited to the user's company ids and to RecordStatus 1, for both report types.
        strConditions = "CompanyId in (" + CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList + ") and RecordStatus=1"
        If ReportName = "Attendance Logs" Then
            strConditions = strConditions & " and AttendanceDate>=" + i_date3 + " and AttendanceDate<=" + i_date4 + ""
            eTimeTrackLiteLibrary.Manage.ReportManagement.LoadReportData(strConditions, objError, dsattendcustomerprt)
        ElseIf (ReportName = "Device Logs") Then
            ' Device logs filter on Logdate and also pass both bounds and an ascending sort to the
            ' library call; attendance filters on AttendanceDate.
            strConditions = strConditions & " and Logdate>=" + i_date3 + "  and Logdate<=" + i_date4 + ""
            eTimeTrackLiteLibrary.Manage.ReportManagement.GetEmployeeLogDetailsByDatasset(dsattendcustomerprt, strConditions, objError, i_date3, i_date4, " asc")
        End If
        If objError.Message <> "" Then
            DisplayMessageBox(objError.Message)
            Exit Sub
        End If
        ' The first table of the result is used as the row source.
        ExportToExcel(ExportedList, dsattendcustomerprt.Tables(0), ReportName)

    End Sub

    ''' <summary>
    ''' Builds the whole CSV in memory. Headers are written only if chk_IncludeHeader is ticked.
    ''' Then one line per data row, with the columns in ExportedList order. Commas inside values
    ''' become spaces so they cannot split a column.
    ''' </summary>
    Sub ExportToExcel(ByVal ExportedList As ArrayList, ByVal LogsDataTable As DataTable, ByVal ReportName As String)
        Dim strline As String = ""
        Dim I As Integer
        Dim j As Integer
        Dim strH As String
        Dim strR As String = ""
        I = 0
        strH = ""
        If chk_IncludeHeader.Checked = True Then
            While (I < ExportedList.Count)
                strR &= CType(ExportedList(I), eTimeTrackLiteLibrary.Data.Common.RecordList).Name & "" & ","
                I = I + 1
            End While

            ' Drops the trailing comma left after the last field; an empty field list yields an
            ' empty header line.
            If strR <> "" Then strR = strR.Remove(strR.LastIndexOf(","))
            strH = strR & vbCrLf
        End If
        For j = 0 To LogsDataTable.Rows.Count - 1
            strR = ""
            I = 0
            While (I < ExportedList.Count)
                ' AttendanceDate is written as dd-MMM-yyyy, InTime and OutTime as HH:mm,
                ' In/OutDateTime as yyyy-MM-dd HH:mm, and any other column as its plain text.
                If CType(ExportedList(I), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename = "AttendanceDate" Then
                    strR &= CDate(LogsDataTable.Rows(j).Item(CType(ExportedList(I), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename)).ToString("dd-MMM-yyyy").ToString().Replace(",", " ") & "" & ","
                ElseIf CType(ExportedList(I), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename = "InTime" Or CType(ExportedList(I), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename = "OutTime" Then
                    strR &= CDate(LogsDataTable.Rows(j).Item(CType(ExportedList(I), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename)).ToString("HH:mm").ToString().Replace(",", " ") & "" & ","
                ElseIf CType(ExportedList(I), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename = "InDateTime" Or CType(ExportedList(I), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename = "OutDateTime" Then
                    ' An In/OutDateTime whose default text contains 1900 is written as a single
                    ' space instead of a date.
                    If CDate(LogsDataTable.Rows(j).Item(CType(ExportedList(I), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename)).ToString.Contains("1900") Then
                        strR &= " " & "" & ","
                    Else
                        strR &= CDate(LogsDataTable.Rows(j).Item(CType(ExportedList(I), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename)).ToString("yyyy-MM-dd HH:mm").ToString().Replace(",", " ") & "" & ","
                    End If
                Else
                    strR &= LogsDataTable.Rows(j).Item(CType(ExportedList(I), eTimeTrackLiteLibrary.Data.Common.RecordList).Valuename.ToString).ToString.Replace(",", " ") & "" & ","
                End If

                I = I + 1
            End While
            ' For example, a row with EmployeeCode E1 and Duration 480 becomes "E1,480,", and
            ' trimming the final comma gives "E1,480".
            If strR <> "" Then strR = strR.Remove(strR.LastIndexOf(","))
            strH &= strR & vbCrLf
        Next
        ' The browser gets an attachment named after the report with a .csv extension, labelled
        ' with a spreadsheet content type.
        Response.AddHeader("Content-Disposition", "attachment; filename=" & ReportName & ".csv")
        Response.ContentType = "application/vnd.ms-excel"
        'This cookie is used for ensure the visibility of Export Button after excel file downlaod.
        Dim downloadCookie As New HttpCookie("ExcelDownloadFlag")
        ' Any value can be passed.
        downloadCookie.Value = "Flag"
        ' Set to expire a day later so it outlives the download request and the page can still
        ' read it afterwards.
        downloadCookie.Expires = DateTime.Now.AddDays(1)
        Response.AppendCookie(downloadCookie)
        Response.Write(strH)
        ' Flush sends the CSV, and Response.End stops the rest of the page lifecycle so no page
        ' markup follows the file.
        Response.Flush()
        Response.End()
    End Sub

    ''' <summary>
    ''' A non-empty message is shown in bold as an HTML error; an empty message clears the status
    ''' label.
    ''' </summary>
    Sub DisplayMessageBox(ByVal message As String)
        If message <> "" Then
            lblStatus.Text = "<b>Error:</b>" & message

        Else
            lblStatus.Text = message.ToString
        End If
    End Sub

    '==================================
    '===================Save ExportFormat ON CLICK====================''
    Protected Sub btn_SaveFormat_Click(sender As Object, e As EventArgs) Handles btn_SaveFormat.Click

        ' Parses the hidden fields the same way Generate Report does, but only saves the format
        ' and renders the page again with the lists rebuilt.
        ExportedList = New ArrayList
        arrAvailableField = New ArrayList

        Dim i As Integer = 0
        lst_AvailableField.Items.Clear()
        lst_exportToCsv.Items.Clear()


        'EXPORT LOAD
        'For ParameterValues
        Dim ExportNameList As String = Hdn_ExportName.Value
        Dim ExportNameArray() As String = ExportNameList.Split(",")

        Dim ExportValueList As String = Hdn_ExportValueName.Value
        Dim ExportValueNameArray() As String = ExportValueList.Split(",")

        'FOR ParameterValues

        Dim ParameterNameOrg As String = Hdn_SourceExportName.Value
        Dim ParameterNamesOrg As String() = ParameterNameOrg.Split(",")


        Dim ParameterValuesOrg As String = Hdn_SourceExportValueName.Value
        Dim ParameterValuesNamesOrg As String() = ParameterValuesOrg.Split(",")
        While (i < ExportNameArray.Length - 1)
            lst_exportToCsv.Items.Add(ExportNameArray(i))
            Dim rr As New eTimeTrackLiteLibrary.Data.Common.RecordList
            ' Id records each field's position, which keeps the chosen export order in the saved
            ' entries.
            rr.Id = i
            rr.Name = ExportNameArray(i)
            rr.Valuename = ExportValueNameArray(i)
            ExportedList.Add(rr)
            rr = Nothing
            i = i + 1
        End While

        i = 0
        While (i < ParameterNamesOrg.Length - 1)

            lst_AvailableField.Items.Add(ParameterNamesOrg(i))
            Dim rr As New eTimeTrackLiteLibrary.Data.Common.RecordList
            rr.Id = i
            ' Available entries carry the display name in Valuename, because only the names field
            ' is read for them.
            rr.Valuename = ParameterNamesOrg(i)
            arrAvailableField.Add(rr)
            rr = Nothing
            i = i + 1
        End While

        ReportName = ReportProtoType.Title
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.ReportManagement.SaveExportedList(ReportName, ExportedList, objError)
        If objError.Message <> "" Then
            DisplayMessageBox(objError.Message)
            Exit Sub
        Else
            ' Success is reported only after the save returns no error message.
            lblStatus.Text = "Format Saved Successfully."
        End If
    End Sub
    '==================================

    Protected Sub Page_Unload(sender As Object, e As EventArgs) Handles Me.Unload
        ' Base Dispose runs during Unload, and any exception it raises is caught and ignored.
        Try
            MyBase.Dispose()
            MyBase.Dispose()

        Catch ex As Exception

        End Try
    End Sub

End Class
