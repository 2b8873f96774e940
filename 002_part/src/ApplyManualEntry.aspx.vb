Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage

Partial Class MyEntries_ApplyManualEntry
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' On every request the session AuthToken must be present and equal to the AuthToken cookie; a
    ''' missing value or a mismatch redirects to the logout page. After that, a logged-in employee
    ''' must be in session, and only the first load fills the dropdowns and sets their defaults.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Both the session value and the cookie must exist; if either is missing, control goes
        ' straight to the logout redirect in the Else branch.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginEmployee") Is Nothing Then
            ' The script navigates the parent window, not just this page, so a page that embeds
            ' this one also goes to Default.aspx; Exit Sub skips all list loading.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'" & "</" & "script>")
            Exit Sub
        End If
        If Not IsPostBack Then
            hdn_EmployeeName.Value = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeName
            ' A non-empty department list marks the employee as a department head; the hidden
            ' fields then carry "true" and the employee id, otherwise "false" and "0".
            If CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeDepartmentList.Count > 0 Then
                hdn_IsDepartmentHead.Value = "true"
                hdn_DepartmentHeadId.Value = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeId
            Else
                hdn_IsDepartmentHead.Value = "false"
                hdn_DepartmentHeadId.Value = "0"
            End If
            ' The date and time dropdowns are filled before their values are set below; setting a
            ' value before the items exist would leave nothing to select.
            LoadDeviceForManualEntries()
            LoadWorkCode()
            LoadTimings()
            LoadValueInFromAndToDate()
            ' Day and month are set as plain numbers, for example 5 and 3, not zero-padded like
            ' the time values.
            drp_ddFromDate.Value = Now.Day
            drp_mmFromDate.Value = Now.Month
            drp_yyyyFromDate.Value = Now.Year
            ' "HH" and "mm" give zero-padded 24-hour text; at 21:05 they select "21" and "05".
            drp_HHBeginTime.SelectedValue = Now.ToString("HH")
            drp_mmBeginTime.SelectedValue = Now.ToString("mm")
            LoadDepartmentHeads()
            ' Shown as "code:name". The same text appears in the mail subject and in the From row
            ' of the mail body.
            txt_EmployeeName.Text = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeCode & ":" & CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeName
        End If

    End Sub
    ''' <summary>
    ''' The work-code list is bound only when the lookup reports no error; on error the list stays
    ''' empty and no message is shown.
    ''' </summary>
    Sub LoadWorkCode()
        Dim obj_WorkCodeList As New ArrayList(), obj_error As New ErrorObj
        Manage.WorkCodeManagement.GetWorkCodeNamesList(obj_WorkCodeList, obj_error)
        If obj_error.Message = "" Then
            drp_WorkCode.DataSource = obj_WorkCodeList
            drp_WorkCode.DataValueField = "Id"
            drp_WorkCode.DataTextField = "Name"
            drp_WorkCode.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' The lookup is called with "Add". On error, the message is shown and Save is disabled. An
    ''' empty list with no error leaves the device dropdown empty and Save enabled.
    ''' </summary>
    Private Sub LoadDeviceForManualEntries()
        Dim obj_error As New ErrorObj(), objList As New ArrayList()
        Manage.ManualEntryManagement.GetManualEntriersDeviceList(objList, obj_error, "Add")
        If obj_error.Message <> "" Then
            Lbl_InvalidError.Text = obj_error.Message
            btn_Save.Enabled = False
        ElseIf objList.Count > 0 Then
            drp_DeviceName.DataSource = objList
            drp_DeviceName.DataValueField = "Id"
            drp_DeviceName.DataTextField = "Name"
            drp_DeviceName.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Lists the heads of the logged-in employee's company and department, then loads each head's
    ''' details. Only heads whose IsRecieveNotification equals "-1" are kept. Each kept head is
    ''' added already selected, so SendMailToDepartmentHead mails every one of them unless the user
    ''' deselects some.
    ''' </summary>
    Private Sub LoadDepartmentHeads()
        Dim obj_error As New ErrorObj(), objList As New ArrayList(), objItem As ListItem, strCondition As String
        Dim obj_EmployeeNew As Data.Master.Employee, obj_ErrorNew As Data.Common.ErrorObj, objRecordList As RecordList
        ' With CompanyId 1 and DepartmentId 4, the filter text becomes " CompanyId=1 and
        ' DepartmentId=4".
        strCondition = " CompanyId=" & CType(Session("LoginEmployee"), Data.Master.Employee).CompanyId & " and DepartmentId=" & CType(Session("LoginEmployee"), Data.Master.Employee).DepartmentId
        Manage.EmployeeManagement.GetDepartmentHeadListByDepartmentId(objList, strCondition, obj_error)
        If obj_error.Message <> "" Then
            Lbl_InvalidError.Text = obj_error.Message
            Exit Sub
        End If
        For Each objRecordList In objList
            obj_EmployeeNew = New Data.Master.Employee()
            obj_ErrorNew = New Data.Common.ErrorObj()
            obj_EmployeeNew.EmployeeId = objRecordList.Id
            Manage.EmployeeManagement.GetEmployeeDetailsById(obj_EmployeeNew, obj_ErrorNew)
            ' A failed lookup for one head shows its message, but the loop continues; a later
            ' failure overwrites an earlier message.
            If obj_ErrorNew.Message <> "" Then
                Lbl_InvalidError.Text = obj_ErrorNew.Message
            ElseIf obj_EmployeeNew.IsRecieveNotification = "-1" Then
                objItem = New ListItem()
                objItem.Value = objRecordList.Id
                objItem.Text = objRecordList.Name
                objItem.Selected = True
                drp_Departments.Items.Add(objItem)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Mails the request details and an approval link to each selected head that has a non-empty
    ''' email. It returns "" when every send succeeds or no send is attempted. Otherwise it returns
    ''' the last non-empty send result, or the message of an exception.
    ''' </summary>
    Function SendMailToDepartmentHead() As String
        Dim mailBody As String, mailTo As String, emp As Data.Master.Employee
        Dim errobj As Data.Common.ErrorObj
        Dim Message As String = ""
        Dim objItem As ListItem, querystring As String
        ' Joins the unpadded dropdown values with hyphens in year-month-day order; CType turns the
        ' text into a Date, which the subject formats as dd-MMM-yyyy.
        Dim dateApplyFrom As String = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value
        Dim subject As String = " Manual Entry Applied By Employee '" & txt_EmployeeName.Text & "' for " & CType(dateApplyFrom, Date).ToString("dd-MMM-yyyy") & " "

        mailBody = GenerateMailBodyContent()
        Dim lblvalue As String
        lblvalue = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeName
        mailBody += "<br />To Approve the Manual Entry of <b>" & lblvalue & "</b> , follow the link below:<br />"
        mailTo = ""
        Message = ""
        ' SelectedItem is Nothing when no head is selected, including when none were loaded; then
        ' no mail is sent and "" is returned.
        If Not drp_Departments.SelectedItem Is Nothing Then
            Try
            For Each objItem In drp_Departments.Items
                If objItem.Selected Then
                    mailTo = ""
                    ' mailTo is reset to the shared body for each head, so the link appended for
                    ' one head is not carried into the next mail.
                    mailTo = mailBody
                    ' The link is the SiteURL app setting followed by the resolved path of
                    ' Default.aspx, with a Page query naming the department entries page.
                    querystring = System.Configuration.ConfigurationManager.AppSettings("SiteURL") & ResolveUrl("~/Default.aspx")
                    querystring &= "?Page=DepartmentEntries/OutDoorEntries.aspx"
                    emp = New Data.Master.Employee()
                    errobj = New Data.Common.ErrorObj()
                    emp.EmployeeId = CType(objItem.Value, Integer)
                    Manage.EmployeeManagement.GetEmployeeotherDetailsById(emp, errobj)
                    ' Heads whose details lookup fails or whose email is empty are skipped without
                    ' setting Message.
                    If errobj.Message = "" And emp.Email <> "" Then
                        mailTo += querystring
                        Dim sendResult As String = Manage.MailManagement.Sendmail(emp.Email, subject, mailTo, True, False)
                        If sendResult <> "" Then
                            Message = sendResult
                        End If
                    End If
                End If
            Next
            Catch ex As Exception
                ' The Try wraps the whole loop, so one exception stops mailing any remaining heads
                ' and its text becomes the result.
                Message = ex.Message
            End Try
        End If
        Return Message
    End Function

    ''' <summary>
    ''' Builds an HTML table with rows for the employee text, the requested date, the time and the
    ''' remarks. Field values are concatenated in exactly as they stand.
    ''' </summary>
    Function GenerateMailBodyContent() As String
        Dim MailBody As String = ""
        MailBody = MailBody + "<table cellpadding='0' cellspacing='0' style='border-right: #CCCCCC thin solid; border-top: #CCCCCC thin solid; border-left: #CCCCCC thin solid; border-bottom: #CCCCCC thin solid;font-family:Verdana; font-size: 13px;'>"
        MailBody = MailBody + "<tr>"
        MailBody = MailBody + "<td colspan='2' align='center'  style=' border-bottom: #CCCCCC thin solid; background-color: #365167;color: White;'>&nbsp;<b>Manual Entry Application </b>"
        MailBody = MailBody + "</td>"
        MailBody = MailBody + " </tr>"
        MailBody = MailBody + " <tr>"
        MailBody = MailBody + " <td align='right' style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' ><b>&nbsp;&nbsp;From:&nbsp;&nbsp;</b>"
        MailBody = MailBody + " </td>"
        MailBody = MailBody + " <td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        MailBody = MailBody + "&nbsp;&nbsp;" + txt_EmployeeName.Text
        MailBody = MailBody + "</td></tr>"
        MailBody = MailBody + "<tr>"
        MailBody = MailBody + "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' ><b>&nbsp;&nbsp;For the Date:&nbsp;&nbsp;</b>"
        MailBody = MailBody + " </td>"
        MailBody = MailBody + "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        ' Uses the same year-month-day text as the subject, so the mail date matches the subject
        ' date.
        Dim dateApplyFrom As String = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value
        MailBody = MailBody + "&nbsp;&nbsp;" & CType(dateApplyFrom, Date).ToString("dd-MMM-yyyy")
        MailBody = MailBody + " </td></tr>"
        MailBody = MailBody + " <tr>"
        MailBody = MailBody + "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' > <b>&nbsp;&nbsp;Date Time:&nbsp;&nbsp;</b>"
        MailBody = MailBody + "   </td>"
        MailBody = MailBody + "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        ' The hour and minute are parsed as a time and shown on a 12-hour clock; "14" and "30"
        ' become "02:30 PM".
        MailBody = MailBody + " &nbsp;&nbsp;" + CType(drp_HHBeginTime.SelectedValue + ":" + drp_mmBeginTime.SelectedValue, Date).ToString("hh:mm tt")
        MailBody = MailBody + "   </td>"
        MailBody = MailBody + "  </tr>"
        MailBody = MailBody + " <tr>"
        MailBody = MailBody + "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' > <b>&nbsp;&nbsp;Remarks:&nbsp;&nbsp;</b>"
        MailBody = MailBody + "   </td>"
        MailBody = MailBody + "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >"
        MailBody = MailBody + " &nbsp;&nbsp;" + txt_Remarks.Text
        MailBody = MailBody + "   </td>"
        MailBody = MailBody + "  </tr>"
        MailBody = MailBody + "</table>"
        MailBody = MailBody + " </td>"
        MailBody = MailBody + " </tr>"
        MailBody = MailBody + "</table>"
        Return MailBody
    End Function
    Public Sub LoadValueInFromAndToDate()
        ' Filling the year, month and day lists is left entirely to CommonFunctions.LoadCalender.
        CommonFunctions.LoadCalender(drp_yyyyFromDate, drp_mmFromDate, drp_ddFromDate)
    End Sub
    Public Sub LoadTimings()
        ' Filling the hour and minute lists is left to CommonFunctions.LoadTime; Page_Load then
        ' selects values from these lists by two-digit text.
        CommonFunctions.LoadTime(drp_HHBeginTime, drp_mmBeginTime)
    End Sub
    ''' <summary>
    ''' Builds a manual entry from the form and stores it. Only after a successful store does it
    ''' mail the department heads. The label ends up showing the store error, the mail error or the
    ''' success text.
    ''' </summary>
    Protected Sub btn_Save_Click(sender As Object, e As System.EventArgs) Handles btn_Save.Click
        Dim obj_Error As New ErrorObj, managualEntry As New Data.Master.ManualEntry(), from As String, empList As ArrayList, message As String
        managualEntry.Direction = drp_Direcion.Value
        ' The combined text is checked by CommonFunctions.ValidateTime before CType converts it,
        ' so text that the check rejects is never converted.
        from = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value & " " & drp_HHBeginTime.SelectedValue & ":" & drp_mmBeginTime.SelectedValue
        If CommonFunctions.ValidateTime(from) = False Then
            Lbl_InvalidError.Text = "Please enter valid DateTime"
            Exit Sub
        End If
        ' Formatting as "yyyy-MM-dd HH:mm" and converting back keeps the stored value at minute
        ' precision.
        managualEntry.ManualEntryDate = CType(CType(from, Date).ToString("yyyy-MM-dd HH:mm"), Date)
        empList = New ArrayList()
        ' The entry covers only the logged-in employee, identified by device code.
        empList.Add(CType(Session("LoginEmployee"), Data.Master.Employee).DeviceCode)
        ' Throws if the device list is empty, since an empty SelectedValue cannot convert to
        ' Integer.
        managualEntry.DeviceId = CType(drp_DeviceName.SelectedValue, Integer)
        managualEntry.WorkCode = drp_WorkCode.SelectedValue
        managualEntry.EmployeeList = empList
        managualEntry.EntryBy = ""
        managualEntry.EntryStatus = txt_Remarks.Text
        ' With EntryBy left "" and IsApproved set to 0, the stored request waits for a head's
        ' approval.
        managualEntry.IsApproved = 0 '0 for pending
        Manage.ManualEntryManagement.AddManualEntryESS(managualEntry, obj_Error)
        If obj_Error.Message <> "" Then
            Lbl_InvalidError.Text = obj_Error.Message
        Else
            ' The entry is already stored at this point, so a mail failure only replaces the
            ' success text with the mail message.
            message = SendMailToDepartmentHead()
            If message = "" Then
                Lbl_InvalidError.Text = "Manual Entry Request Submitted Successfully. "
            Else
                Lbl_InvalidError.Text = message
            End If
        End If
    End Sub
End Class
