' Records an out-door ("OD") special entry for one or more employees over a date range, optionally
' limited to up to two time windows. Each request first checks the referrer and requires matching
' session and cookie AuthToken values, otherwise redirecting to logout. The first load fills the
' date and time drop-downs. Every request, postbacks included, rebinds the employee grid for the
' session user's companies. The assign button builds a SpecialEntry from the form and the selected
' grid rows, saves it through SpecialEntryManagement, and rebinds the grid.
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports Obout.Grid
Imports System.Data

Public Partial Class Manage_AssignEmployeeOutDoor
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared, so assign clicks are serialized across all requests in the application, not just
    ''' within one session.
    ''' </summary>
    Private Shared Lock As New Object

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' A path without "Default" and with no referrer, or with an empty last referrer segment
        ' (for example a URL typed directly), is sent to logout.
        If Not (Request.FilePath).Contains("Default") _
        AndAlso (If(Request.UrlReferrer Is Nothing, "", Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1))) = "" Then
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Both tokens must be present and equal; if either is missing, the user is logged out.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' The script navigates the parent window, so the login page replaces the whole
            ' frameset rather than only this frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        If IsPostBack = False Then
            LoadTimings()
            LoadValueInFromAndToDate()
            hdn_LoginEmpName.Value = CType(Session("LoginUser"), Admin.User).Login
        End If
        ' This runs on postbacks too, so the grid is bound before the click handler reads its
        ' selection.
        PopulateDatagrid()


    End Sub

    Private Sub PopulateDatagrid()
        Dim oErrorObj As New Common.ErrorObj
        Dim dv As New DataView

        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsWithFilterExperession(dv, CType(Session("LoginUser"), Admin.User).CompanyIdList, CType(Session("LoginUser"), Admin.User).AccessInvisible, " EmployeeId>0 ", oErrorObj, " asc")
        ' The upper-case column is renamed so the grid's data and the r("EmployeeId") lookup in
        ' the click handler use the same name.
        dv.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"

        If oErrorObj.Message = "" Then

            Dg_Employees.DataSource = dv
            Dg_Employees.DataBind()
        Else
            lbl_Error.Text = oErrorObj.Message
        End If

    End Sub


    Public Sub LoadValueInFromAndToDate()
        Call Utilities.CommonFunctions.LoadCalender(drp_yyyyFromDate, drp_mmFromDate, drp_ddFromDate)
        Call Utilities.CommonFunctions.LoadCalender(drp_yyyyToDate, drp_mmToDate, drp_ddToDate)

        ' Only the day drop-downs are set to today; year and month keep whatever LoadCalender
        ' selected.
        drp_ddFromDate.Value = Now.ToString("dd")
        drp_ddToDate.Value = Now.ToString("dd")

    End Sub


    Public Sub LoadTimings()
        Utilities.CommonFunctions.LoadTime(drp_hhBeginTime, drp_mmBeginTime)
        Utilities.CommonFunctions.LoadTime(drp_hhEndTime, drp_mmEndTime)
        Utilities.CommonFunctions.LoadTime(drp_hhBeginTime2, drp_mmBeginTime2)
        Utilities.CommonFunctions.LoadTime(drp_hhEndTime2, drp_mmEndTime2)
    End Sub


    Protected Sub btn_AssignLeave_Click(sender As Object, e As EventArgs) Handles btn_AssignLeave.Click
        SyncLock Lock
            Dim oErrorObj As New Common.ErrorObj
            Dim oSpecialEntry As New Master.SpecialEntry

            ' In VB, CInt(True) is -1, so IsApproved holds "-1" when checked and "0" when not.
            oSpecialEntry.IsApproved = CStr(CInt(chk_IsApproved.Checked))
            Dim EndTime2 As String
            Dim BeginTime2 As String
            Dim FromDate As String = ""
            Dim ToDate As String = ""
            Dim BeginTime As String
            Dim EndTime As String


            ' Dates are built as yyyy-mm-dd text from the drop-downs, then checked before anything
            ' is saved.
            FromDate = drp_yyyyFromDate.Value + "-" + drp_mmFromDate.Value + "-" + drp_ddFromDate.Value
            ToDate = drp_yyyyToDate.Value + "-" + drp_mmToDate.Value + "-" + drp_ddToDate.Value

            If Utilities.CommonFunctions.ValidateTime(FromDate) = False Then
                lbl_Error.Text = "Please enter valid From Date"
                Exit Sub
            End If

            If Utilities.CommonFunctions.ValidateTime(ToDate) = False Then
                lbl_Error.Text = "Please enter valid To Date"
                Exit Sub
            End If


            If chk_IsApproved.Checked = True Then
                oSpecialEntry.ApprovedBy = CType(Session("LoginUser"), Admin.User).Login
            Else
                oSpecialEntry.ApprovedBy = ""
            End If


            oSpecialEntry.FromDate = CDate(FromDate)
            oSpecialEntry.ToDate = CDate(ToDate)
            oSpecialEntry.Remarks = txt_Remarks.Text

            oSpecialEntry.IsApproved = CStr(CInt(chk_IsApproved.Checked))
            BeginTime = drp_hhBeginTime.SelectedValue + ":" + drp_mmBeginTime.SelectedValue
            EndTime = drp_hhEndTime.SelectedValue + ":" + drp_mmEndTime.SelectedValue
            ' A window is kept only if neither end is "00:00". For example, 09:30 to 00:00 stores
            ' empty strings for both BeginTime and EndTime.
            If (BeginTime <> "00:00" And EndTime <> "00:00") Then
                oSpecialEntry.BeginTime = BeginTime
                oSpecialEntry.EndTime = EndTime
            Else
                oSpecialEntry.BeginTime = ""
                oSpecialEntry.EndTime = ""
            End If
            BeginTime2 = drp_hhBeginTime2.SelectedValue + ":" + drp_mmBeginTime2.SelectedValue
            EndTime2 = drp_hhEndTime2.SelectedValue + ":" + drp_mmEndTime2.SelectedValue
            If (BeginTime2 <> "00:00" And EndTime2 <> "00:00") Then
                oSpecialEntry.BeginTime2 = BeginTime2
                oSpecialEntry.EndTime2 = EndTime2
            Else
                oSpecialEntry.BeginTime2 = ""
                oSpecialEntry.EndTime2 = ""
            End If
            ' The duration is taken from the hidden field as is and is not computed here.
            oSpecialEntry.Duration = hdn_Duration.Value
            oSpecialEntry.SpecialType = "OD"
            Dim EmployeeIdList As New ArrayList
            If Not Dg_Employees.SelectedRecords Is Nothing Then

                ' Each selected record is a Hashtable keyed by column name.
                For Each r As Hashtable In Dg_Employees.SelectedRecords
                    EmployeeIdList.Add(r("EmployeeId"))

                Next
            End If
            ' If nothing is selected, the handler stops before saving and skips the rebind below.
            If EmployeeIdList.Count = 0 Then

                lbl_Error.Text = "Please Select Atleast One Employee"
                Exit Sub
            End If
            oSpecialEntry.EmployeeList = EmployeeIdList
            oSpecialEntry.LastModifiedBy = CType(Session("LoginUser"), Admin.User).Login


            ' Only an entry whose SpecialEntryId is 0 is added. On success, the grid selection is
            ' cleared and the message is shown in blue.
            If oSpecialEntry.SpecialEntryId = 0 Then


                Call eTimeTrackLiteLibrary.Manage.SpecialEntryManagement.AddSpecialEntry(oSpecialEntry, oErrorObj)

                If oErrorObj.Message <> "" Then

                    lbl_Error.Text = oErrorObj.Message

                Else

                    lbl_Error.ForeColor = System.Drawing.Color.Blue
                    Dg_Employees.SelectedRecords = Nothing
                    lbl_Error.Text = "Out Door Entry Added Successfully. "

                End If
            End If

            ' Reached after any save attempt, successful or not. Early exits above rely on the
            ' Page_Load binding instead.
            PopulateDatagrid()
        End SyncLock
    End Sub

End Class
