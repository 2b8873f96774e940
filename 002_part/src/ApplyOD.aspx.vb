Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class ApplyOD
  Inherits System.Web.UI.Page

  ''' <summary>
  ''' Lets the logged-in employee file an OD request and emails their department heads about it. On
  ''' the first request, Page_Load checks the session token against the cookie, fills the hidden
  ''' head fields, the date and time dropdowns and the head list, then presets the dates and times
  ''' to now. The Save click builds a SpecialEntry from those dropdowns and the hidden duration and
  ''' stores it through SpecialEntryManagement. Only after a successful save does it call
  ''' SendMailToDepartmentHead, which mails each selected head a body from GenerateMailBodyContent
  ''' plus an approval link. Session("LoginEmployee") is read again in loading, saving and mailing.
  ''' </summary>
  Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    'Checks Weather Cookie Has expired Or user already log in to other system 
    If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
      ' A token mismatch sends the user to LogOut.aspx, and so does a token missing from either
      ' the session or the cookie.
      If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
        Response.Redirect("~/LogOut.aspx")
      End If
    Else
      Response.Redirect("~/LogOut.aspx")
    End If
    ' With no employee in session, a script moves the parent window to Default.aspx, so the whole
    ' outer page changes, not just this one.
    If Session("LoginEmployee") Is Nothing Then
      Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
    Else
      ' Defaults are set only on the first request, so a postback keeps what the user picked.
      If Not Page.IsPostBack Then
        hdn_EmployeeName.Value = (CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee)).EmployeeName
        ' An employee with any entry in EmployeeDepartmentList counts as a head and exposes their
        ' own id; everyone else gets "false" and "0".
        If (CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee)).EmployeeDepartmentList.Count > 0 Then
          hdn_IsDepartmentHead.Value = "true"
          hdn_DepartmentHeadId.Value = (CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee)).EmployeeId
        Else
          hdn_IsDepartmentHead.Value = "false"
          hdn_DepartmentHeadId.Value = "0"
        End If
        ' The lists must be filled before the values below are assigned, or there is nothing for
        ' those values to match.
        LoadTimings()
        LoadValueInFromAndToDate()
        drp_ddFromDate.Value = Now.Day
        drp_mmFromDate.Value = Now.Month
        drp_yyyyFromDate.Value = Now.Year
        drp_ddToDate.Value = Now.Day
        drp_mmToDate.Value = Now.Month
        drp_yyyyToDate.Value = Now.Year

        ' Now.ToString("HH") and ("mm") give two-digit text such as "09", so the hour and minute
        ' lists must hold exactly that padded text.
        drp_HHBeginTime.SelectedValue = Now.ToString("HH")
        drp_mmBeginTime.SelectedValue = Now.ToString("mm")

        drp_HHEndTime.SelectedValue = Now.ToString("HH")
        drp_mmEndTime.SelectedValue = Now.ToString("mm")
        LoadDepartmentHeads()

        txt_EmployeeName.Text = (CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee)).EmployeeCode + ":" + (CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee)).EmployeeName
      End If
    End If
  End Sub
  ''' <summary>
  ''' Fills drp_Departments with the notifying heads of the employee's own company and department,
  ''' and preselects every added item, so by default each of them is mailed on save.
  ''' </summary>
  Private Sub LoadDepartmentHeads()
    Dim FilterExpression As String
    Dim ObjEmployee As Employee
    Dim errObj As ErrorObj = New ErrorObj()
    Dim RecordList As ArrayList = New ArrayList()
    ' The filter is plain text built from the two ids, for example CompanyId=1 and DepartmentId=4
    ' gives " CompanyId=1 and DepartmentId=4".
    FilterExpression = " CompanyId=" & CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).CompanyId & " and DepartmentId=" & CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).DepartmentId
    EmployeeManagement.GetDepartmentHeadListByDepartmentId(RecordList, FilterExpression, errObj)
    ' If the lookup fails, the list stays empty, so SendMailToDepartmentHead later finds no
    ' selection and sends nothing.
    If errObj.Message <> "" Then
      Lbl_InvalidError.Text = errObj.Message
      Exit Sub
    End If
    ' Each head's details are fetched on their own; one failure shows its message but the loop
    ' goes on, so the label keeps the last error.
    For Each record As RecordList In RecordList
      ObjEmployee = New eTimeTrackLiteLibrary.Data.Master.Employee
      Dim errObj1 As ErrorObj = New ErrorObj()
      ObjEmployee.EmployeeId = record.Id
      EmployeeManagement.GetEmployeeDetailsById(ObjEmployee, errObj1)
      If errObj1.Message <> "" Then
        Lbl_InvalidError.Text = errObj1.Message
      ElseIf ObjEmployee.IsRecieveNotification = "-1" Then
        Dim NewItem As ListItem = New ListItem()
        NewItem.Value = record.Id
        NewItem.Text = record.Name
        NewItem.Selected = True
        drp_Departments.Items.Add(NewItem)
      End If
    Next
  End Sub

  Protected Sub btn_Save_onserverclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Save.Click
    Dim ObjErrorObj As ErrorObj = New ErrorObj()
    Dim ObjSpecialEntry As SpecialEntry = New SpecialEntry()
    Dim EmployeeList As ArrayList = New ArrayList()
    ObjSpecialEntry.IsApproved = 0
    Dim FromDate As String = ""
    Dim ToDate As String = ""
    ' Dates are joined as year-month-day from the dropdown values; ValidateTime decides whether
    ' that text is accepted.
    FromDate = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value
    ToDate = drp_yyyyToDate.Value & "-" & drp_mmToDate.Value & "-" & drp_ddToDate.Value
    Dim SaveMailContent As String

    ' The checks run in order: from date, then to date, then duration. The first failure shows its
    ' message and nothing is saved. A duration that cannot be converted to Double raises an
    ' exception instead of a message.
    If CommonFunctions.ValidateTime(FromDate) = False Then
      Lbl_InvalidError.Text = "Please enter valid From Date"
    ElseIf CommonFunctions.ValidateTime(ToDate) = False Then
      Lbl_InvalidError.Text = "Please enter valid To Date"

    ElseIf CType(hdn_Duration.Value, Double) <= 0 Then
      Lbl_InvalidError.Text = "Duration cannot be zero."
    Else
      ObjSpecialEntry.ApprovedBy = ""
      ObjSpecialEntry.FromDate = FromDate
      ObjSpecialEntry.ToDate = ToDate
      ObjSpecialEntry.Remarks = txt_Remarks.Text
      ObjSpecialEntry.IsApproved = 0
      ObjSpecialEntry.BeginTime = drp_HHBeginTime.SelectedValue & ":" & drp_mmBeginTime.SelectedValue
      ObjSpecialEntry.EndTime = drp_HHEndTime.SelectedValue & ":" & drp_mmEndTime.SelectedValue
      ' The hidden duration is echoed into the visible box, so after postback it shows the value
      ' that was saved.
      txt_Duration.Text = hdn_Duration.Value
      ObjSpecialEntry.Duration = hdn_Duration.Value
      ObjSpecialEntry.SpecialType = "OD"
      ObjSpecialEntry.EmployeeId = (CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee)).EmployeeId
      ' EmployeeList holds just one id, the logged-in employee's own.
      EmployeeList.Add(ObjSpecialEntry.EmployeeId)
      ObjSpecialEntry.EmployeeList = EmployeeList
      ObjSpecialEntry.LastModifiedBy = (CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee)).EmployeeName
      SpecialEntryManagement.AddSpecialEntry(ObjSpecialEntry, ObjErrorObj)
      ' A save error stops here, so no mail goes out for an entry that was not stored.
      If ObjErrorObj.Message <> "" Then
        Lbl_InvalidError.Text = ObjErrorObj.Message
      Else
        SaveMailContent = SendMailToDepartmentHead()

        ' An empty result means no send reported anything. Otherwise the label shows the last send
        ' result or the exception text.
        If SaveMailContent = "" Then
          Lbl_InvalidError.Text = "OD Request Submitted Successfully. "

        Else
          Lbl_InvalidError.Text = SaveMailContent
        End If
      End If


    End If

  End Sub

  ''' <summary>
  ''' Mails each selected head and returns "" or the last problem text. It rebuilds the dates from
  ''' the dropdowns, so it must run in the same request that saved them.
  ''' </summary>
  Function SendMailToDepartmentHead() As String
    Dim FromDate As String
    Dim EmployeeName As String
    Dim MailContent As String
    Dim MailBody As String = ""
    Dim mailReceiver As String = ""
    Dim Objtmp As Employee
    Dim SubjectMessage As String
    Dim ToDateTmp As String
    FromDate = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value
    ToDateTmp = drp_yyyyToDate.Value & "-" & drp_mmToDate.Value & "-" & drp_ddToDate.Value
    ' CType parses the joined date strings, and the subject shows them as dd-MMM-yyyy.
    SubjectMessage = " OD Applied By Employee '" & txt_EmployeeName.Text & "' from " & CType(FromDate, DateTime).ToString("dd-MMM-yyyy") & " To " & CType(ToDateTmp, DateTime).ToString("dd-MMM-yyyy")

    MailContent = GenerateMailBodyContent()
    EmployeeName = CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeName
    MailContent = MailContent & "<br />To Approve the OD of <b>" & Server.HtmlEncode(EmployeeName) & "</b> , follow the link below:<br />"
    MailBody = ""
    mailReceiver = ""
    ' With nothing selected, no mail is sent and "" is returned.
    If drp_Departments.SelectedItem IsNot Nothing Then
      Dim tmp As String
      Dim sendResult As String
      Try
      For Each li As ListItem In drp_Departments.Items
        If li.Selected Then
          ' MailBody is reset from MailContent for each head, so the link is added once rather
          ' than piling up across recipients.
          MailBody = ""
          MailBody = MailContent
          ' The link is the SiteURL app setting plus the resolved Default.aspx path, with a Page
          ' query naming the approval page.
          tmp = System.Configuration.ConfigurationManager.AppSettings("SiteURL") & ResolveUrl("~/Default.aspx")
          MailBody = MailBody & tmp & "?Page=DepartmentEntries/OutDoorEntries.aspx"
          Objtmp = New Employee()
          Dim errObj As ErrorObj = New ErrorObj()
          Objtmp.EmployeeId = li.Value
          EmployeeManagement.GetEmployeeotherDetailsById(Objtmp, errObj)
          ' A head whose lookup fails or whose Email is empty is skipped without any message.
          If errObj.Message = "" And Objtmp.Email <> "" Then
            sendResult = MailManagement.Sendmail(Objtmp.Email, SubjectMessage, MailBody, True, False)
            ' Only the latest non-empty send result is kept, so earlier ones are overwritten.
            If sendResult <> "" Then mailReceiver = sendResult
          End If
        End If


      Next
      Catch exp As Exception
        ' An exception ends the loop, so later heads get no mail, and its message becomes the
        ' return value.
        mailReceiver = exp.Message()
      End Try
    End If
    Return mailReceiver
  End Function
  ''' <summary>
  ''' Builds the HTML table for the mail. The employee name and remarks are HTML-encoded, and the
  ''' dates and times are parsed and reformatted.
  ''' </summary>
  Public Function GenerateMailBodyContent() As String
    Dim MailBody As String = ""
    MailBody = MailBody & "<table cellpadding='0' cellspacing='0' style='border-right: #CCCCCC thin solid; border-top: #CCCCCC thin solid; border-left: #CCCCCC thin solid; border-bottom: #CCCCCC thin solid;font-family:Verdana; font-size: 13px;'>"

    MailBody = MailBody & "<tr>" _
     & "<td colspan='2' align='center'  style=' border-bottom: #CCCCCC thin solid; background-color: #365167;color: White;'>&nbsp;<b>OD Application </b>" & "" &
    "</td>" &
  " </tr>"

    MailBody = MailBody & " <tr>" _
        & " <td align='right' style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' ><b>&nbsp;&nbsp;From:&nbsp;&nbsp;</b>" & "" &
      " </td>" &
      " <td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >" & "&nbsp;&nbsp;" & Server.HtmlEncode(txt_EmployeeName.Text) & "" &
      "</td></tr>"


    MailBody = MailBody & "<tr>" _
      & "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' ><b>&nbsp;&nbsp;From Date:&nbsp;&nbsp;</b>" & "" &
       " </td>" &
       "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >" & "&nbsp;&nbsp;" & CType(drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value, DateTime).ToString("dd-MMM-yyyy") & "" &
       " </td></tr>"

    MailBody = MailBody & " <tr>" _
       & "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' ><b>&nbsp;&nbsp;To Date:&nbsp;&nbsp;</b>" & "" &
      "   </td>" &
     "   <td style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >" & " &nbsp;&nbsp;" & CType(drp_yyyyToDate.Value & "-" & drp_mmToDate.Value & "-" & drp_ddToDate.Value, DateTime).ToString("dd-MMM-yyyy") & "" &
     "   </td>" &
      "  </tr>"


    ' The "HH:mm" text is parsed as a DateTime and shown in 12-hour form; for example "14:05"
    ' becomes "02:05 PM".
    MailBody = MailBody & " <tr>" _
       & "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' > <b>&nbsp;&nbsp;Begin Time:&nbsp;&nbsp;</b>" & "" & "   </td>" &
  "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >" & " &nbsp;&nbsp;" & CType(drp_HHBeginTime.SelectedValue & ":" & drp_mmBeginTime.SelectedValue, DateTime).ToString("hh:mm tt") & "" &
  "   </td>" &
   "  </tr>"


    MailBody = MailBody & " <tr>" _
       & "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' > <b>&nbsp;&nbsp;End Time:&nbsp;&nbsp;</b>" & "" & "   </td>" &
  "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >" & " &nbsp;&nbsp;" & CType(drp_HHEndTime.SelectedValue & ":" & drp_mmEndTime.SelectedValue, DateTime).ToString("hh:mm tt") & "" &
  "   </td>" &
   "  </tr>"

    MailBody = MailBody & " <tr>" _
       & "<td align='right'  style='border-right: #CCCCCC 1px solid;background-color: #cbe0f4;  border-bottom: #CCCCCC 1px solid;' > <b>&nbsp;&nbsp;Remarks:&nbsp;&nbsp;</b>" & "" & "   </td>" &
  "<td  style='border-right: #CCCCCC 1px solid;  border-bottom: #CCCCCC 1px solid; width: 464px;' >" & " &nbsp;&nbsp;" & Server.HtmlEncode(txt_Remarks.Text) & "" &
  "   </td>" &
   "  </tr>"


    MailBody = MailBody & "</table>" _
        & " </td>" _
         & " </tr>" _
         & "</table>"
    Return MailBody
  End Function
  ''' <summary>
  ''' Both date triplets are filled by CommonFunctions.LoadCalender, which Page_Load needs before it
  ''' presets today's date.
  ''' </summary>
  Public Sub LoadValueInFromAndToDate()
    CommonFunctions.LoadCalender(drp_yyyyFromDate, drp_mmFromDate, drp_ddFromDate)
    CommonFunctions.LoadCalender(drp_yyyyToDate, drp_mmToDate, drp_ddToDate)
  End Sub
  ''' <summary>
  ''' The begin and end hour/minute pairs are filled by CommonFunctions.LoadTime, which must happen
  ''' before the current time is selected.
  ''' </summary>
  Public Sub LoadTimings()
    CommonFunctions.LoadTime(drp_HHBeginTime, drp_mmBeginTime)
    CommonFunctions.LoadTime(drp_HHEndTime, drp_mmEndTime)
  End Sub

End Class
