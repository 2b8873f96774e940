' Builds a CSV download listing, for each employee the user may see, the allowed, taken and
' remaining leave for every leave type in the year chosen in drp_Year. Page_Load first sends the
' user to logout unless there is a referrer and the session and cookie AuthToken match. On the
' first request only, it also checks license limits and the LeaveSummary permission, then fills
' the year list. The OK click runs the export, which reads leave types once, fetches employees,
' and for each employee and leave type works out the allowed days, sums the days taken and writes
' the difference.
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Utilities
Imports System.IO
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Manage

Partial Class Utilities_ExportEmployeesLeaveSummary
    Inherits System.Web.UI.Page

#Region "Methods"

    ''' <summary>
    ''' Response.Redirect(url) ends the response, so a failed check stops the rest of this handler.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Check Session
        If Not Request.FilePath.Contains("Default") Then
            Dim PreviousPageName As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                ' Only whether the last referrer segment is empty matters; for example, a referrer
                ' ending in "Menu.aspx" passes.
                PreviousPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PreviousPageName = "" Then Response.Redirect("~/LogOut.aspx")
        End If
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Postbacks skip these checks, so the OK click depends on them having passed on the
            ' first GET.
            If Not Page.IsPostBack Then
                CheckLicenseKeyLimit()
                CheckPermission()
                LoadYear()
            End If
        End If
    End Sub

    Public Sub CheckPermission()
        'Redirect Page if has not rights
        If Not CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("LeaveSummary") Then Response.Redirect("~/UserPermissions.aspx")
    End Sub

    ''' <summary>
    ''' Counts come back ByRef. There are three cases: neither a valid nor a trial license, a trial
    ''' license only, and a valid license. The first two compare the counts with fixed numbers, and
    ''' only the valid case uses the per-license LDevices and LEmployees limits.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim EmployeeCount, DeviceCount As Integer
        EmployeeCount = 0 : DeviceCount = 0
        Dim Err As New ErrorObj() : EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, Err)
        If Not CType(Session("MasterSettings"), Admin.MasterSettings).IsValidLicense And Not CType(Session("MasterSettings"), Admin.MasterSettings).IsTrialLicense Then
            Dim ExpiryDate As Date = CType(Session("MasterSettings"), Admin.MasterSettings).ExpiryDate
            ' Both dates are fixed-width year-month-day strings, so string order matches date
            ' order.
            If ExpiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200 Then Response.Redirect("~/LicenseKeyViolation.aspx")
        ElseIf Not CType(Session("MasterSettings"), Admin.MasterSettings).IsValidLicense And CType(Session("MasterSettings"), Admin.MasterSettings).IsTrialLicense Then
            If DeviceCount > 5 Or EmployeeCount > 200 Then Response.Redirect("~/LicenseKeyViolation.aspx")
        Else
            ' At 990 devices or more this branch never redirects.
            If DeviceCount < 990 AndAlso (DeviceCount > CType(Session("MasterSettings"), Admin.MasterSettings).LDevices Or EmployeeCount > CType(Session("MasterSettings"), Admin.MasterSettings).LEmployees) Then Response.Redirect("~/LicenseKeyViolation.aspx")
        End If
    End Sub

    Public Sub LoadYear()
        CommonFunctions.LoadYearsDropDown(drp_Year)
    End Sub

    ''' <summary>
    ''' Header and data columns line up because both loops walk the same LeaveTypeDV table in the
    ''' same order, writing Allowed, Taken and Balance per type. Every line ends with a trailing
    ''' comma.
    ''' </summary>
    Public Sub ExportEmployeeLeaveSummary()
        Dim Year As String = drp_Year.Text
        Dim Ds As New DataSet
        Dim Err As New ErrorObj
        'Creacte the header row
        Dim contents As String = ""
        Dim delimeter As String = ","
        contents = "EmployeeCode" & delimeter & "EmployeeName" & delimeter
        Dim Err1 As New ErrorObj
        Dim LeaveTypeDV As New DataView
        LeaveTypeManagement.GetLeaveTypeDetails(LeaveTypeDV, Err1)
        For Each drLeaveType As DataRow In LeaveTypeDV.Table.Rows
            contents &= "Leave Allowed-" & drLeaveType("LeaveTypeSName").ToString & delimeter
            contents &= "Leave Taken-" & drLeaveType("LeaveTypeSName").ToString & delimeter
            contents &= "Leave Balance-" & drLeaveType("LeaveTypeSName").ToString & delimeter
        Next

        ' Employees are limited by the user's CompanyIdList and AccessInvisible flag.
        EmployeeManagement.GetEmployeeDetailsForExport(Ds, CType(Session("LoginUser"), User).CompanyIdList, CType(Session("LoginUser"), User).AccessInvisible, Err)
        For Each dr As DataRow In Ds.Tables(0).Rows
            ' The line break comes before each row, so the file has no final line break.
            contents &= vbCrLf

            Dim EmployeeId As Integer = dr("EmployeeId")
            Dim EmployeeCode As String = dr("EmployeeCode")
            Dim EmployeeName As String = dr("EmployeeName")
            ' CSV quoting: for example, A,"B" becomes "A,""B""".
            If EmployeeName.Contains(delimeter) Or EmployeeName.Contains("""") Then EmployeeName = """" & EmployeeName.Replace("""", """""") & """"
            contents += EmployeeCode & delimeter & EmployeeName & delimeter

            Dim EmployeeLeavesDV As New DataView

            ' The employee's allocations for the year are fetched once and reused for every leave
            ' type.
            EmployeeLeaveManagement.GetEmployeeLeaveSummary(EmployeeId, Year.ToString(), EmployeeLeavesDV, Err, "")

            For Each dr1 As DataRow In LeaveTypeDV.Table.Rows
                Dim LeaveTakenDV As New DataView
                Dim LTakenCondition As String

                Dim LeaveTypeId As Integer = dr1("LeaveTypeId")
                ' Row filter text, for example " EmployeeId=12 and LeaveTypeId=3".
                LTakenCondition = " EmployeeId=" & EmployeeId & " and LeaveTypeId=" & LeaveTypeId
                Dim LTaken, LBalance, LAllowed As Double
                LTaken = 0

                LBalance = 0
                LAllowed = 0
                ' If the employee has allocation rows, the first row with this LeaveTypeId
                ' supplies AllowedLeaves; otherwise the type's YearlyLimit is used. When the
                ' employee has no allocation rows at all, the limit is zeroed unless the type's
                ' Gender is "All" or equals the employee's.
                If EmployeeLeavesDV.Count > 0 Then

                    Dim i As Integer = 0
                    While Not (EmployeeLeavesDV.Count = i)
                        If LeaveTypeId = EmployeeLeavesDV(i)("LeaveTypeId") Then
                            LAllowed = CType(EmployeeLeavesDV(i)("AllowedLeaves"), Double)
                            Exit While
                        End If
                        i = i + 1
                    End While
                    If EmployeeLeavesDV.Count = i Then        'That mean no leave allocation was done for the employee
                        LAllowed = CType(dr1("YearlyLimit"), Double)
                    End If
                Else
                    LAllowed = CType(dr1("YearlyLimit"), Double)
                    If Not (dr("Gender") = dr1("Gender") Or dr1("Gender") = "All") Then
                        LAllowed = 0
                    End If
                End If

                ' This runs one query per employee and leave type.
                LeaveEntryManagement.GetLeaveSummary(Year.ToString(), LeaveTakenDV, CType(Session("LoginUser"), Admin.User).CompanyIdList, LTakenCondition, CType(Session("LoginUser"), Admin.User).AccessInvisible, Err)

                For Each drLT As DataRow In LeaveTakenDV.Table.Rows
                    ' The day count is inclusive, so equal From and To dates give 1. A 3-day
                    ' HalfDay entry gives 1.5, QuarterDay gives 0.75 and 3/4Day gives 2.25; any
                    ' other status counts full days.
                    Dim TotalEmpLDays As Double = CType(DateDiff(DateInterval.Day, CDate(drLT("FromDate")), CDate(drLT("ToDate"))) + 1, Double)
                    If drLT("LeaveStatus") = "HalfDay" Then
                        TotalEmpLDays /= 2
                    ElseIf drLT("LeaveStatus") = "QuarterDay" Then
                        TotalEmpLDays /= 4
                    ElseIf drLT("LeaveStatus") = "3/4Day" Then
                        TotalEmpLDays *= 0.75
                    End If
                    LTaken += TotalEmpLDays
                Next
                ' The balance goes negative when taken exceeds allowed.
                LBalance = LAllowed - LTaken

                ' The numbers are turned into text with the server's current culture.
                contents &= LAllowed & delimeter & LTaken & delimeter & LBalance & delimeter

            Next
        Next
        ''Export to csv format file
        Response.AddHeader("Content-Disposition", "attachment; filename=EmployeeLeaveSummary.csv")
        Response.ContentType = "application/vnd.ms-excel"
        ' Response.End stops the page, so no page markup follows the CSV.
        Response.Write(contents)
        Response.Flush()
        Response.End()
    End Sub

    Protected Sub btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ExportEmployeeLeaveSummary()
    End Sub
#End Region

End Class
