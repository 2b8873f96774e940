Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports System.Web.UI.WebControls
Partial Public Class Admin_ShiftRoster
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request, first load and postback alike. Three gates come before any data work:
    ''' a referrer check, a match between the session and cookie auth tokens, and a logged-in user.
    ''' Response.Redirect with only a URL ends the response, so a failed gate stops the rest of this
    ''' handler.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Requests whose path contains "Default" skip the referrer gate. Every other request needs
        ' a referrer whose last path segment is not empty.
        If Not Request.FilePath.Contains("Default") Then
            Dim UrlReferrerString As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ' Only the last path segment of the referrer is kept, and it is only tested for
                ' emptiness. For example, a referrer ending in "/Admin/Main.aspx" gives
                ' "Main.aspx".
                UrlReferrerString = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            ' A missing referrer leaves the string empty and sends the user to log out.
            If UrlReferrerString = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session value and the cookie named AuthToken must both exist and be equal. A missing
        ' session value, a missing cookie or any mismatch logs the user out.
        If Not Session("AuthToken") Is Nothing Then
            If Not Request.Cookies("AuthToken") Is Nothing Then
                ' String.Equals makes this an exact, case-sensitive match of the two token texts.
                If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If


        ' With no LoginUser in session, the page writes a script that moves the parent window, not
        ' just this frame, to the default page. It then stops, so nothing is bound.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If
        ' Must come after the LoginUser check, because CheckPermission casts that session value
        ' and reads its permission list.
        CheckPermission()
        ' The calendars, shift dropdowns and grid are filled only on the first request. On
        ' postbacks they keep their items through view state. Refilling them here would reset the
        ' user's selections before the click handlers read them.
        If Me.Page.IsPostBack = False Then
            LoadValueInFromdateAndTodate()
            LoadShift()
            PopulateDatagrid()

        End If

    End Sub
    ''' <summary>
    ''' Blocks the whole page unless the logged-in user holds the ViewShifts permission. Add, edit
    ''' and delete rights are checked separately inside their own handlers.
    ''' </summary>
    Sub CheckPermission()
        Dim LoginUser As Data.Admin.User
        LoginUser = Session("LoginUser")
        ' The permission is matched by its exact name in PermissionNameList.
        If Not LoginUser.PermissionNameList.Contains("ViewShifts") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Fetches all shift rosters as a DataView and binds them to the grid. Each write on this page
    ''' calls it afterwards, so the grid shows the stored state.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim ShiftDetailslist As New DataView
        Dim ErrObj As New Common.ErrorObj
        ' The DataView is filled through the argument and bound as it stands after the call.
        Manage.ShiftRotationMasterManagement.GetShiftRotationDetails(ShiftDetailslist, ErrObj)
        Dg_ShiftRotationMasters.DataSource = ShiftDetailslist
        Dg_ShiftRotationMasters.DataBind()
    End Sub
    ''' <summary>
    ''' Has the standard event-handler signature, so a control event can trigger a reload of the
    ''' grid from the data store.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Grid delete handler. Its only outputs are the text written into the record's "Error" field
    ''' and a refreshed grid.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        ''delete record
        Dim ErrObj As New Common.ErrorObj
        ' Checked before any data access. Without DeleteShifts the handler reports the refusal and
        ' the roster is left untouched.
        If Not CType(Session("LoginUser"), Data.Admin.User).PermissionNameList.Contains("DeleteShifts") Then
            e.Record("Error") = "You do not have permission to delete shift rosters. "
            Exit Sub
        End If
        ' The roster id is read from the hidden field, not from e.Record, so that field must
        ' already hold the id of the row being deleted. An empty or non-numeric value makes the
        ' implicit conversion to Integer throw.
        Dim ShiftRotationId As Integer = Hdn_ShiftRotationMasterId.Value
        Manage.ShiftRotationMasterManagement.DeleteShiftRotation(ShiftRotationId, ErrObj)
        ' An empty message means success. Any text from the management call is passed to the
        ' record unchanged.
        If ErrObj.Message <> "" Then
            e.Record("Error") = ErrObj.Message
        Else
            e.Record("Error") = "Shift Roster Deleted Successfully. "
        End If
        ' Runs on both success and failure, so the grid reflects what is stored either way.
        PopulateDatagrid()


    End Sub
    ''' <summary>
    ''' Opens the details window for a new roster. An id of 0 in Hdn_ShiftRotationMasterId is what
    ''' btn_Save_Click reads as an add, which also requires the AddShifts permission.
    ''' </summary>
    Public Sub lnk_Add_OnClick(ByVal Sender As Object, ByVal e As System.EventArgs)
        Hdn_ShiftRotationMasterId.Value = 0
        ' Clearing the grid selection leaves no selected row behind. LoadShiftRosterDetails only
        ' acts while SelectedRecords is set.
        Dg_ShiftRotationMasters.SelectedRecords = Nothing
        ' Resets every field to its default before the window opens, so values from an earlier
        ' edit do not carry over into the new roster.
        LoadDefaultValues()
        ' Both flags are set together here and in LoadShiftRosterDetails to open the window. The
        ' error path there clears both.
        wnd_ShiftRotationDeatils.Visible = True
        wnd_ShiftRotationDeatils.VisibleOnLoad = True
    End Sub
    ''' <summary>
    ''' Loads the selected roster into the details window. The order matters: LoadShiftRosterDetails
    ''' only acts while Dg_ShiftRotationMasters.SelectedRecords is set, so the selection is cleared
    ''' only after the load.
    ''' </summary>
    Public Sub lnk_Edit_OnClick(ByVal Sender As Object, ByVal e As System.EventArgs)
        LoadShiftRosterDetails()
        Dg_ShiftRotationMasters.SelectedRecords = Nothing
    End Sub
    ''' <summary>
    ''' Fills the year, month and day dropdowns of both the from date and the to date through the
    ''' library's calendar helper. btn_Save_Click later joins each trio into one date string.
    ''' </summary>
    Sub LoadValueInFromdateAndTodate()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_FromDateYear, drp_FromDatemonth, drp_FromDateday)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_ToDateYear, drp_ToDatemonth, drp_ToDateday)
    End Sub
    ''' <summary>
    ''' Fetches shifts of type "Shift" once and binds the same list to all 14 day dropdowns, then to
    ''' drp_Shift. Each item supplies Id as the value and Name as the text. So every SelectedValue
    ''' read from these dropdowns elsewhere on the page is a shift id.
    ''' </summary>
    Public Sub LoadShift()
        Dim LstCategory As New ArrayList
        Dim ErrObj As New Common.ErrorObj
        Manage.ShiftManagement.GetShiftNamesListByShiftType("Shift", LstCategory, ErrObj)
        ' If the fetch reports an error, none of the dropdowns is bound and they stay empty.
        If ErrObj.Message = "" Then
            ''1st Drp
            drp_1stDayShift.DataSource = LstCategory
            drp_1stDayShift.DataValueField = "Id"
            drp_1stDayShift.DataTextField = "Name"
            drp_1stDayShift.DataBind()
            ''2nd Drp
            drp_2ndDayShift.DataSource = LstCategory
            drp_2ndDayShift.DataValueField = "Id"
            drp_2ndDayShift.DataTextField = "Name"
            drp_2ndDayShift.DataBind()

            ''3rd Drp
            drp_3rdDayShift.DataSource = LstCategory
            drp_3rdDayShift.DataValueField = "Id"
            drp_3rdDayShift.DataTextField = "Name"
            drp_3rdDayShift.DataBind()
            ''4th Drp
            drp_4thDayShift.DataSource = LstCategory
            drp_4thDayShift.DataValueField = "Id"
            drp_4thDayShift.DataTextField = "Name"
            drp_4thDayShift.DataBind()
            ''5th Drp
            drp_5thDayShift.DataSource = LstCategory
            drp_5thDayShift.DataValueField = "Id"
            drp_5thDayShift.DataTextField = "Name"
            drp_5thDayShift.DataBind()
            ''6th Drp
            drp_6thDayShift.DataSource = LstCategory
            drp_6thDayShift.DataValueField = "Id"
            drp_6thDayShift.DataTextField = "Name"
            drp_6thDayShift.DataBind()

            ''7th Drp
            drp_7thDayShift.DataSource = LstCategory
            drp_7thDayShift.DataValueField = "Id"
            drp_7thDayShift.DataTextField = "Name"
            drp_7thDayShift.DataBind()

            ''Monday Drp
            drp_MondayShift.DataSource = LstCategory
            drp_MondayShift.DataValueField = "Id"
            drp_MondayShift.DataTextField = "Name"
            drp_MondayShift.DataBind()
            ''TuesDay Drp
            drp_TuesDayShift.DataSource = LstCategory
            drp_TuesDayShift.DataValueField = "Id"
            drp_TuesDayShift.DataTextField = "Name"
            drp_TuesDayShift.DataBind()
            ''WednesDayShift Drp
            drp_WednesDayShift.DataSource = LstCategory
            drp_WednesDayShift.DataValueField = "Id"
            drp_WednesDayShift.DataTextField = "Name"
            drp_WednesDayShift.DataBind()
            ''ThursDayShift Drp
            drp_ThursDayShift.DataSource = LstCategory
            drp_ThursDayShift.DataValueField = "Id"
            drp_ThursDayShift.DataTextField = "Name"
            drp_ThursDayShift.DataBind()
            ''FriDayShift Drp
            drp_FriDayShift.DataSource = LstCategory
            drp_FriDayShift.DataValueField = "Id"
            drp_FriDayShift.DataTextField = "Name"
            drp_FriDayShift.DataBind()

            ''SaturdayShift Drp
            drp_SaturdayShift.DataSource = LstCategory
            drp_SaturdayShift.DataValueField = "Id"
            drp_SaturdayShift.DataTextField = "Name"
            drp_SaturdayShift.DataBind()
            ''SundayShift Drp
            drp_SundayShift.DataSource = LstCategory
            drp_SundayShift.DataValueField = "Id"
            drp_SundayShift.DataTextField = "Name"
            drp_SundayShift.DataBind()

            ' The "None" entry with Id 0 is inserted only after the 14 day dropdowns are bound.
            ' DataBind has already copied their items, so only drp_Shift gets this extra first
            ' choice. For example, a fetch of 3 shifts gives 3 items in each day dropdown and 4 in
            ' drp_Shift.
            Dim rec As New Common.RecordList
            rec.Id = 0
            rec.Name = "None"
            LstCategory.Insert(0, rec)

            drp_Shift.DataSource = LstCategory
            drp_Shift.DataValueField = "Id"
            drp_Shift.DataTextField = "Name"
            drp_Shift.DataBind()

        End If
    End Sub
    ''' <summary>
    ''' Saves the roster in two stages: first the master record (add or update), then one row per
    ''' calendar day from the from date to the to date, both ends included. Each early exit leaves
    ''' its message in Lbl_InvalidError. An exit during the per-day stage leaves the master saved,
    ''' with only the days handled before the failure stored.
    ''' </summary>
    Protected Sub btn_Save_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        Dim ErrObj As New Common.ErrorObj
        Dim objShiftRotationMaster As New eTimeTrackLiteLibrary.Data.Master.ShiftRotationMaster
        ' The three dropdown values are joined as year-month-day so CDate can parse them. An
        ' impossible date, such as the 31st of a 30-day month, fails the parse below.
        Dim FromDateString As String = drp_FromDateYear.Value & "-" & drp_FromDatemonth.Value & "-" & drp_FromDateday.Value
        Dim ToDateString As String = drp_ToDateYear.Value & "-" & drp_ToDatemonth.Value & "-" & drp_ToDateday.Value
        Try
            ' Parsing and re-formatting normalises the text to "yyyy-MM-dd". When CDate throws,
            ' the Catch shows a message and exits before anything is written.
            FromDateString = CDate(FromDateString).ToString("yyyy-MM-dd")
        Catch fromdateException As Exception
            Lbl_InvalidError.Text = "Please enter valid from date."
            Exit Sub
        End Try
        Try
            ToDateString = CDate(ToDateString).ToString("yyyy-MM-dd")
        Catch todateException As Exception
            Lbl_InvalidError.Text = "Please enter valid to date."
            Exit Sub
        End Try

        ' The normalised strings are parsed again to give Date values for the record and for the
        ' range check.
        objShiftRotationMaster.BeginDay = CDate(FromDateString)
        objShiftRotationMaster.EndDay = CDate(ToDateString)
        ' A from date later than the to date is rejected. Equal dates pass and give a one-day
        ' roster.
        If objShiftRotationMaster.BeginDay > objShiftRotationMaster.EndDay Then
            Lbl_InvalidError.Text = "To date should be greater than from date."
            Exit Sub
        End If
        objShiftRotationMaster.ShiftRotationMasterName = txt_RotationMasterName.Text
        ' In Visual Basic, CInt of a Boolean gives -1 for True and 0 for False, so these two flags
        ' are stored as -1 or 0. LoadShiftRosterDetails turns them back into ticked or unticked
        ' boxes.
        objShiftRotationMaster.SaturdayWeeklyOff = CInt(chk_WeeklyOff1.Checked)
        objShiftRotationMaster.SundayWeeklyOff = CInt(chk_WeeklyOff2.Checked)
        ' Each stores the selected value. The per-day loop compares that value with DayOfWeek,
        ' whose numbering runs from 0 for Sunday to 6 for Saturday.
        objShiftRotationMaster.WeeklyOff1 = drp_WeeklyOff1.SelectedValue
        objShiftRotationMaster.WeeklyOff2 = drp_WeeklyOff2.SelectedValue
        ' Stores the text of the chosen week-type item (SelectedItem.ToString), or an empty string
        ' when the box is unticked. LoadShiftRosterDetails assigns this stored text back as the
        ' dropdown's SelectedValue.
        If chk_WeeklyOff2.Checked Then
            objShiftRotationMaster.WhichSaturDay = drp_WeeklyOff2Type.SelectedItem.ToString
        Else
            objShiftRotationMaster.WhichSaturDay = ""
        End If

        ' The three radio buttons decide which ShiftId slots the master record carries. If none is
        ' checked, the type and the slots keep the new object's defaults. Every generated day then
        ' gets shift 0 unless a weekly off applies.
        If Rbtn_Daily.Checked Then
            objShiftRotationMaster.ShiftRotationMasterType = "Daily"
            ' Daily slots take every dropdown's value whether or not its day checkbox is ticked.
            ' The checkboxes only take effect when the per-day rows are built below.
            objShiftRotationMaster.ShiftId1 = drp_1stDayShift.SelectedValue
            objShiftRotationMaster.ShiftId2 = drp_2ndDayShift.SelectedValue
            objShiftRotationMaster.ShiftId3 = drp_3rdDayShift.SelectedValue
            objShiftRotationMaster.ShiftId4 = drp_4thDayShift.SelectedValue
            objShiftRotationMaster.ShiftId5 = drp_5thDayShift.SelectedValue
            objShiftRotationMaster.ShiftId6 = drp_6thDayShift.SelectedValue
            objShiftRotationMaster.ShiftId7 = drp_7thDayShift.SelectedValue
        ElseIf Rbtn_Weekly.Checked Then
            objShiftRotationMaster.ShiftRotationMasterType = "Weekly"

            ' Weekly slots run from ShiftId1 for Monday to ShiftId7 for Sunday.
            ' LoadShiftRosterDetails reads them back in the same order.
            objShiftRotationMaster.ShiftId1 = drp_MondayShift.SelectedValue
            objShiftRotationMaster.ShiftId2 = drp_TuesDayShift.SelectedValue
            objShiftRotationMaster.ShiftId3 = drp_WednesDayShift.SelectedValue
            objShiftRotationMaster.ShiftId4 = drp_ThursDayShift.SelectedValue
            objShiftRotationMaster.ShiftId5 = drp_FriDayShift.SelectedValue
            objShiftRotationMaster.ShiftId6 = drp_SaturdayShift.SelectedValue
            objShiftRotationMaster.ShiftId7 = drp_SundayShift.SelectedValue
        ElseIf Rbtn_Monthly.Checked Then
            objShiftRotationMaster.ShiftRotationMasterType = "Monthly"
            ' Monthly slots ShiftId1 to ShiftId31 are filled from the hidden field by shift short
            ' name.
            processMonthlyShiftRoster(objShiftRotationMaster)
        End If
        ' The hidden id decides add versus edit: 0 means a new roster, and any other value updates
        ' that roster.
        objShiftRotationMaster.ShiftRotationMasterId = Hdn_ShiftRotationMasterId.Value
        ' Permissions are checked after the form is read but before any write, so a refusal
        ' changes nothing in the store.
        If objShiftRotationMaster.ShiftRotationMasterId = 0 AndAlso Not CType(Session("LoginUser"), Data.Admin.User).PermissionNameList.Contains("AddShifts") Then
            Lbl_InvalidError.Text = "You do not have permission to add shift rosters."
            Exit Sub
        ElseIf objShiftRotationMaster.ShiftRotationMasterId <> 0 AndAlso Not CType(Session("LoginUser"), Data.Admin.User).PermissionNameList.Contains("EditShifts") Then
            Lbl_InvalidError.Text = "You do not have permission to edit shift rosters."
            Exit Sub
        End If

        ' After the add, the per-day stage below uses ShiftRotationMasterId as it stands on the
        ' object.
        If objShiftRotationMaster.ShiftRotationMasterId = 0 Then
            Manage.ShiftRotationMasterManagement.AddShiftRotation(objShiftRotationMaster, ErrObj)
            If ErrObj.Message <> "" Then
                Lbl_InvalidError.Text = ErrObj.Message
                Exit Sub
            End If
        Else
            Manage.ShiftRotationMasterManagement.UpdateShiftRotation(objShiftRotationMaster, ErrObj)
            If ErrObj.Message <> "" Then
                Lbl_InvalidError.Text = ErrObj.Message
                Exit Sub
            End If
        End If
        ' Each management call gets its own ErrObj, so the message test after the call refers only
        ' to that call.
        ErrObj = New Common.ErrorObj
        ' All existing per-day rows of this roster are removed first, and the loop then rebuilds
        ' the whole range. Days that fell outside a shortened range therefore do not remain.
        Manage.ShiftRotationMasterManagement.DeleteShiftRotationMasterShiftByShiftRotationMasterId(objShiftRotationMaster.ShiftRotationMasterId, ErrObj)
        If ErrObj.Message <> "" Then
            Lbl_InvalidError.Text = ErrObj.Message
            Exit Sub
        End If
        ' Parsed from the same normalised strings as BeginDay and EndDay above.
        Dim BeginDay, EndDay, CurrentDay As Date
        BeginDay = CDate(FromDateString)
        EndDay = CDate(ToDateString)

        CurrentDay = BeginDay
        ' One iteration per calendar day, both ends included. For example, 1 March to 31 March
        ' gives 31 iterations and 31 inserts.
        While CurrentDay <= EndDay

            Dim ShiftRotationMasterId As Integer = objShiftRotationMaster.ShiftRotationMasterId
            Dim ShiftDay As String = ""
            ' 0 is the value for a day the pattern leaves without a shift.
            Dim ShiftId As Integer = 0

            If Rbtn_Daily.Checked Then

                ' Gives the day's position in a seven-day cycle that starts on the from date: days
                ' elapsed plus one, modulo 7. With a from date of 1 March, 1 March gives 1, 7
                ' March gives 0 and 8 March gives 1 again.
                Dim Day As Integer = CInt((DateDiff(DateInterval.Day, BeginDay, CurrentDay) + 1) Mod 7)

                ' Case 0 is the seventh day of each cycle. A day whose checkbox is unticked keeps
                ' shift 0.
                Select Case (Day)
                    Case 1
                        If chk_DailyShift1.Checked Then
                            ShiftId = drp_1stDayShift.SelectedValue
                        End If

                    Case 2
                        If chk_DailyShift2.Checked Then
                            ShiftId = drp_2ndDayShift.SelectedValue
                        End If

                    Case 3
                        If chk_DailyShift3.Checked Then
                            ShiftId = drp_3rdDayShift.SelectedValue
                        End If
                    Case 4
                        If chk_DailyShift4.Checked Then
                            ShiftId = drp_4thDayShift.SelectedValue
                        End If
                    Case 5
                        If chk_DailyShift5.Checked Then
                            ShiftId = drp_5thDayShift.SelectedValue
                        End If
                    Case 6
                        If chk_DailyShift6.Checked Then
                            ShiftId = drp_6thDayShift.SelectedValue
                        End If
                    Case 0
                        If chk_DailyShift7.Checked Then
                            ShiftId = drp_7thDayShift.SelectedValue
                        End If
                End Select
            ElseIf Rbtn_Weekly.Checked Then
                ' The weekday, not the distance from the from date, picks the dropdown, so the
                ' pattern lines up with the calendar week.
                Select Case CurrentDay.DayOfWeek

                    Case DayOfWeek.Monday
                        ShiftId = drp_MondayShift.SelectedValue
                    Case DayOfWeek.Tuesday
                        ShiftId = drp_TuesDayShift.SelectedValue
                    Case DayOfWeek.Wednesday
                        ShiftId = drp_WednesDayShift.SelectedValue
                    Case DayOfWeek.Thursday
                        ShiftId = drp_ThursDayShift.SelectedValue
                    Case DayOfWeek.Friday
                        ShiftId = drp_FriDayShift.SelectedValue
                    Case DayOfWeek.Saturday
                        ShiftId = drp_SaturdayShift.SelectedValue
                    Case DayOfWeek.Sunday
                        ShiftId = drp_SundayShift.SelectedValue

                End Select
            ElseIf Rbtn_Monthly.Checked Then
                ' The day of the month picks the slot, so 15 April reads ShiftId15. Slots 29 to 31
                ' are read only in months that have those days.
                Select Case CurrentDay.Day

                    Case 1
                        ShiftId = objShiftRotationMaster.ShiftId1
                    Case 2
                        ShiftId = objShiftRotationMaster.ShiftId2
                    Case 3
                        ShiftId = objShiftRotationMaster.ShiftId3
                    Case 4
                        ShiftId = objShiftRotationMaster.ShiftId4
                    Case 5
                        ShiftId = objShiftRotationMaster.ShiftId5
                    Case 6
                        ShiftId = objShiftRotationMaster.ShiftId6
                    Case 7
                        ShiftId = objShiftRotationMaster.ShiftId7
                    Case 8
                        ShiftId = objShiftRotationMaster.ShiftId8
                    Case 9
                        ShiftId = objShiftRotationMaster.ShiftId9
                    Case 10
                        ShiftId = objShiftRotationMaster.ShiftId10
                    Case 11
                        ShiftId = objShiftRotationMaster.ShiftId11
                    Case 12
                        ShiftId = objShiftRotationMaster.ShiftId12
                    Case 13
                        ShiftId = objShiftRotationMaster.ShiftId13
                    Case 14
                        ShiftId = objShiftRotationMaster.ShiftId14
                    Case 15
                        ShiftId = objShiftRotationMaster.ShiftId15
                    Case 16
                        ShiftId = objShiftRotationMaster.ShiftId16
                    Case 17
                        ShiftId = objShiftRotationMaster.ShiftId17
                    Case 18
                        ShiftId = objShiftRotationMaster.ShiftId18
                    Case 19
                        ShiftId = objShiftRotationMaster.ShiftId19
                    Case 20
                        ShiftId = objShiftRotationMaster.ShiftId20
                    Case 21
                        ShiftId = objShiftRotationMaster.ShiftId21
                    Case 22
                        ShiftId = objShiftRotationMaster.ShiftId22
                    Case 23
                        ShiftId = objShiftRotationMaster.ShiftId23
                    Case 24
                        ShiftId = objShiftRotationMaster.ShiftId24
                    Case 25
                        ShiftId = objShiftRotationMaster.ShiftId25
                    Case 26
                        ShiftId = objShiftRotationMaster.ShiftId26
                    Case 27
                        ShiftId = objShiftRotationMaster.ShiftId27
                    Case 28
                        ShiftId = objShiftRotationMaster.ShiftId28
                    Case 29
                        ShiftId = objShiftRotationMaster.ShiftId29
                    Case 30
                        ShiftId = objShiftRotationMaster.ShiftId30
                    Case 31
                        ShiftId = objShiftRotationMaster.ShiftId31
                End Select
            End If

            ' Weekly offs are applied after the pattern. On the matching weekday they replace
            ' whatever shift it chose with shift id 1.
            If chk_WeeklyOff1.Checked Then
                Dim Saturday As Integer
                Saturday = drp_WeeklyOff1.SelectedValue
                ' The stored value is compared with the DayOfWeek number, from 0 for Sunday
                ' through 6 for Saturday. With a stored 6, each Saturday in the range is set to
                ' shift id 1.
                If CurrentDay.DayOfWeek = Saturday Then
                    ShiftId = 1
                End If
            End If
            ' The second weekly off applies only in the weeks named by drp_WeeklyOff2Type. The
            ' test uses the week number that GetWeekNumber gives for the current date.
            If chk_WeeklyOff2.Checked Then
                Dim Sunday As Integer
                Sunday = drp_WeeklyOff2.SelectedValue
                Dim Weeks As String = drp_WeeklyOff2Type.SelectedValue
                Dim WeekNumber As Integer = Utilities.CommonFunctions.GetWeekNumber(CurrentDay)

                ' "Every" applies to each matching weekday. "Alt(2,4)" and "Alt(1,3,5)" limit it
                ' to the listed week numbers, and "1st" to "4th" limit it to one week number each.
                ' Any other value adds no off day. For example, with "Alt(2,4)" the weekday is set
                ' to shift id 1 only when GetWeekNumber returns 2 or 4.
                If Weeks = "Every" Then
                    If CurrentDay.DayOfWeek = Sunday Then
                        ShiftId = 1
                    End If
                ElseIf Weeks = "Alt(2,4)" And (WeekNumber = 2 Or WeekNumber = 4) Then
                    If CurrentDay.DayOfWeek = Sunday Then
                        ShiftId = 1
                    End If
                ElseIf Weeks = "Alt(1,3,5)" And (WeekNumber = 1 Or WeekNumber = 3 Or WeekNumber = 5) Then
                    If CurrentDay.DayOfWeek = Sunday Then
                        ShiftId = 1
                    End If
                ElseIf Weeks = "1st" And WeekNumber = 1 Then
                    If CurrentDay.DayOfWeek = Sunday Then
                        ShiftId = 1
                    End If
                ElseIf Weeks = "2nd" And WeekNumber = 2 Then
                    If CurrentDay.DayOfWeek = Sunday Then
                        ShiftId = 1
                    End If
                ElseIf Weeks = "3rd" And WeekNumber = 3 Then
                    If CurrentDay.DayOfWeek = Sunday Then
                        ShiftId = 1
                    End If
                ElseIf Weeks = "4th" And WeekNumber = 4 Then
                    If CurrentDay.DayOfWeek = Sunday Then
                        ShiftId = 1
                    End If
                End If


            End If

            ErrObj = New Common.ErrorObj
            ' The day is passed as a "yyyy-MM-dd" string, the same format the range ends were
            ' normalised to.
            ShiftDay = CurrentDay.ToString("yyyy-MM-dd")
            Manage.ShiftRotationMasterManagement.AddShiftRotationMasterShift(ShiftRotationMasterId, ShiftId, ShiftDay, ErrObj)
            If ErrObj.Message <> "" Then
                Lbl_InvalidError.Text = ErrObj.Message
                Exit Sub
            End If

            ' Advances exactly one day. DateAdd rolls over month and year ends, so 31 December
            ' moves to 1 January.
            CurrentDay = DateAdd(DateInterval.Day, 1, CurrentDay)
        End While
        ' Reached only when every day in the range was inserted.
        Lbl_InvalidError.Text = "Shift Roster Saved Successfully."
        PopulateDatagrid()
    End Sub
    ''' <summary>
    ''' Builds the daily pattern as a comma-separated list in Shiftidlist, one entry per day from
    ''' BeginDay to EndDay. Each entry is followed by a comma, so the list ends with one, and it is
    ''' appended to any text Shiftidlist already holds. It also copies the seven dropdown values
    ''' into ShiftId1 to ShiftId7. BeginDay and EndDay must be set before the call.
    ''' </summary>
    Sub processDalilyShiftRoster(ByRef objShiftRotationMaster As eTimeTrackLiteLibrary.Data.Master.ShiftRotationMaster)
        objShiftRotationMaster.ShiftId1 = drp_1stDayShift.SelectedValue
        objShiftRotationMaster.ShiftId2 = drp_2ndDayShift.SelectedValue
        objShiftRotationMaster.ShiftId3 = drp_3rdDayShift.SelectedValue
        objShiftRotationMaster.ShiftId4 = drp_4thDayShift.SelectedValue
        objShiftRotationMaster.ShiftId5 = drp_5thDayShift.SelectedValue
        objShiftRotationMaster.ShiftId6 = drp_6thDayShift.SelectedValue
        objShiftRotationMaster.ShiftId7 = drp_7thDayShift.SelectedValue

        Dim BeginDay, EndDay, CurrentDay As Date
        BeginDay = objShiftRotationMaster.BeginDay
        EndDay = objShiftRotationMaster.EndDay
        CurrentDay = BeginDay
        While CurrentDay <= EndDay
            ' Here the cycle position comes from the day of the month modulo 7, not from the
            ' distance to BeginDay. The 7th, 14th, 21st and 28th give 0 and use the seventh shift,
            ' and the 29th gives 1.
            Select Case CurrentDay.Day Mod 7

                Case 1
                    If chk_DailyShift1.Checked Then
                        ' A ticked day appends its dropdown's shift id, and an unticked day
                        ' appends "0", so each day adds exactly one entry. For example, the 1st to
                        ' the 3rd with only the first box ticked and shift 5 selected give
                        ' "5,0,0,".
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_1stDayShift.SelectedValue + ","
                    Else
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + "0" + ","
                    End If

                Case 2
                    If chk_DailyShift2.Checked Then
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_2ndDayShift.SelectedValue + ","
                    Else
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + "0" + ","
                    End If

                Case 3
                    If chk_DailyShift3.Checked Then
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_3rdDayShift.SelectedValue + ","
                    Else
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + "0" + ","
                    End If
                Case 4
                    If chk_DailyShift4.Checked Then
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_4thDayShift.SelectedValue + ","
                    Else
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + "0" + ","
                    End If
                Case 5
                    If chk_DailyShift5.Checked Then
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_5thDayShift.SelectedValue + ","
                    Else
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + "0" + ","
                    End If
                Case 6
                    If chk_DailyShift6.Checked Then
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_6thDayShift.SelectedValue + ","
                    Else
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + "0" + ","
                    End If
                Case 0
                    If chk_DailyShift7.Checked Then
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_7thDayShift.SelectedValue + ","
                    Else
                        objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + "0" + ","
                    End If
            End Select
            CurrentDay = DateAdd(DateInterval.Day, 1, CurrentDay)
        End While
    End Sub
    ''' <summary>
    ''' Builds the weekly pattern as a comma-separated list in Shiftidlist: one shift id per day
    ''' from BeginDay to EndDay, taken from that weekday's dropdown and followed by a comma. It
    ''' appends to any text already there. It also stores Monday to Sunday as ShiftId1 to ShiftId7,
    ''' matching btn_Save_Click.
    ''' </summary>
    Sub processWeeklyShiftRoster(ByRef objShiftRotationMaster As eTimeTrackLiteLibrary.Data.Master.ShiftRotationMaster)
        Dim BeginDay, EndDay, CurrentDay As Date

        BeginDay = objShiftRotationMaster.BeginDay
        EndDay = objShiftRotationMaster.EndDay

        objShiftRotationMaster.ShiftId1 = drp_MondayShift.SelectedValue
        objShiftRotationMaster.ShiftId2 = drp_TuesDayShift.SelectedValue
        objShiftRotationMaster.ShiftId3 = drp_WednesDayShift.SelectedValue
        objShiftRotationMaster.ShiftId4 = drp_ThursDayShift.SelectedValue
        objShiftRotationMaster.ShiftId5 = drp_FriDayShift.SelectedValue
        objShiftRotationMaster.ShiftId6 = drp_SaturdayShift.SelectedValue
        objShiftRotationMaster.ShiftId7 = drp_SundayShift.SelectedValue

        CurrentDay = BeginDay
        While CurrentDay <= EndDay
            ' Each DayOfWeek value has a case, so every day in the range adds one entry. For
            ' example, a range from a Monday to the Wednesday of the next week gives ten entries.
            Select Case CurrentDay.DayOfWeek

                Case DayOfWeek.Monday
                    objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_MondayShift.SelectedValue + ","
                Case DayOfWeek.Tuesday
                    objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_TuesDayShift.SelectedValue + ","
                Case DayOfWeek.Wednesday
                    objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_WednesDayShift.SelectedValue + ","
                Case DayOfWeek.Thursday
                    objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_ThursDayShift.SelectedValue + ","
                Case DayOfWeek.Friday
                    objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_FriDayShift.SelectedValue + ","
                Case DayOfWeek.Saturday
                    objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_SaturdayShift.SelectedValue + ","
                Case DayOfWeek.Sunday
                    objShiftRotationMaster.Shiftidlist = objShiftRotationMaster.Shiftidlist + drp_SundayShift.SelectedValue + ","

            End Select

            CurrentDay = DateAdd(DateInterval.Day, 1, CurrentDay)
        End While
    End Sub
    ''' <summary>
    ''' Writes ShiftId into the slot for day-of-month Day, from 1 to 31. Any other Day matches no
    ''' case and leaves the record unchanged. For example, Day 12 with ShiftId 4 sets ShiftId12 to
    ''' 4.
    ''' </summary>
    Sub SetValueForShiftRosterShiftDay(Day As Integer, ShiftId As Integer, ByRef objShiftRotationMaster As eTimeTrackLiteLibrary.Data.Master.ShiftRotationMaster)
        Select Case Day

            Case 1
                objShiftRotationMaster.ShiftId1 = ShiftId
            Case 2
                objShiftRotationMaster.ShiftId2 = ShiftId
            Case 3
                objShiftRotationMaster.ShiftId3 = ShiftId
            Case 4
                objShiftRotationMaster.ShiftId4 = ShiftId
            Case 5
                objShiftRotationMaster.ShiftId5 = ShiftId
            Case 6
                objShiftRotationMaster.ShiftId6 = ShiftId
            Case 7
                objShiftRotationMaster.ShiftId7 = ShiftId
            Case 8
                objShiftRotationMaster.ShiftId8 = ShiftId
            Case 9
                objShiftRotationMaster.ShiftId9 = ShiftId
            Case 10
                objShiftRotationMaster.ShiftId10 = ShiftId
            Case 11
                objShiftRotationMaster.ShiftId11 = ShiftId
            Case 12
                objShiftRotationMaster.ShiftId12 = ShiftId
            Case 13
                objShiftRotationMaster.ShiftId13 = ShiftId
            Case 14
                objShiftRotationMaster.ShiftId14 = ShiftId
            Case 15
                objShiftRotationMaster.ShiftId15 = ShiftId
            Case 16
                objShiftRotationMaster.ShiftId16 = ShiftId
            Case 17
                objShiftRotationMaster.ShiftId17 = ShiftId
            Case 18
                objShiftRotationMaster.ShiftId18 = ShiftId
            Case 19
                objShiftRotationMaster.ShiftId19 = ShiftId
            Case 20
                objShiftRotationMaster.ShiftId20 = ShiftId
            Case 21
                objShiftRotationMaster.ShiftId21 = ShiftId
            Case 22
                objShiftRotationMaster.ShiftId22 = ShiftId
            Case 23
                objShiftRotationMaster.ShiftId23 = ShiftId
            Case 24
                objShiftRotationMaster.ShiftId24 = ShiftId
            Case 25
                objShiftRotationMaster.ShiftId25 = ShiftId
            Case 26
                objShiftRotationMaster.ShiftId26 = ShiftId
            Case 27
                objShiftRotationMaster.ShiftId27 = ShiftId
            Case 28
                objShiftRotationMaster.ShiftId28 = ShiftId
            Case 29
                objShiftRotationMaster.ShiftId29 = ShiftId
            Case 30
                objShiftRotationMaster.ShiftId30 = ShiftId
            Case 31
                objShiftRotationMaster.ShiftId31 = ShiftId
        End Select

    End Sub
    ''' <summary>
    ''' Fills the monthly slots from Hdn_SelectedShiftIds, a "$"-separated list of "DD-ShortName"
    ''' entries. This is the same text form LoadMonthlyShiftRosterGrid writes into the day labels.
    ''' Each short name goes through the shift lookup, and the resulting id is stored in that day's
    ''' slot. Days without an entry keep the record's existing value.
    ''' </summary>
    Sub processMonthlyShiftRoster(ByRef objShiftRotationMaster As eTimeTrackLiteLibrary.Data.Master.ShiftRotationMaster)

        Dim DayShift As String = Hdn_SelectedShiftIds.Value
        ' For example, "01-A$02-B" splits into "01-A" and "02-B". An empty field gives one empty
        ' entry, which matches no day and changes nothing.
        Dim dayshift1() As String = DayShift.Split("$")
        Dim shift2, shiftday As String

        For Each shift2 In dayshift1
            ' The text before the first "-" is the day key, and the text after it is the shift
            ' short name.
            shiftday = shift2.Split("-")(0)
            Dim Shiftsname As String = ""
            ' An entry with no "-" has no second part, so indexing it throws and the Catch falls
            ' back to an empty short name.
            Try
                Shiftsname = shift2.Split("-")(1)
            Catch ex As Exception
                Shiftsname = ""
            End Try
            ' Starts at 0 and is handed to the lookup to receive the id. The slot below takes
            ' whatever value it holds after the call, and Errobj is not read.
            Dim ShiftId As Integer = 0
            Dim Errobj As New Common.ErrorObj
            Manage.ShiftManagement.GetShiftIdByShiftSName(Shiftsname, ShiftId, Errobj)
            ' Keys are matched as two-digit text, "01" to "31". A key such as "1" or "32" matches
            ' no case and is ignored. A day listed twice keeps its last entry.
            Select Case shiftday
                Case "01"
                    objShiftRotationMaster.ShiftId1 = ShiftId
                Case "02"
                    objShiftRotationMaster.ShiftId2 = ShiftId
                Case "03"
                    objShiftRotationMaster.ShiftId3 = ShiftId
                Case "04"
                    objShiftRotationMaster.ShiftId4 = ShiftId
                Case "05"
                    objShiftRotationMaster.ShiftId5 = ShiftId
                Case "06"
                    objShiftRotationMaster.ShiftId6 = ShiftId
                Case "07"
                    objShiftRotationMaster.ShiftId7 = ShiftId
                Case "08"
                    objShiftRotationMaster.ShiftId8 = ShiftId
                Case "09"
                    objShiftRotationMaster.ShiftId9 = ShiftId
                Case "10"
                    objShiftRotationMaster.ShiftId10 = ShiftId
                Case "11"
                    objShiftRotationMaster.ShiftId11 = ShiftId
                Case "12"
                    objShiftRotationMaster.ShiftId12 = ShiftId
                Case "13"
                    objShiftRotationMaster.ShiftId13 = ShiftId
                Case "14"
                    objShiftRotationMaster.ShiftId14 = ShiftId
                Case "15"
                    objShiftRotationMaster.ShiftId15 = ShiftId
                Case "16"
                    objShiftRotationMaster.ShiftId16 = ShiftId
                Case "17"
                    objShiftRotationMaster.ShiftId17 = ShiftId
                Case "18"
                    objShiftRotationMaster.ShiftId18 = ShiftId
                Case "19"
                    objShiftRotationMaster.ShiftId19 = ShiftId
                Case "20"
                    objShiftRotationMaster.ShiftId20 = ShiftId
                Case "21"
                    objShiftRotationMaster.ShiftId21 = ShiftId
                Case "22"
                    objShiftRotationMaster.ShiftId22 = ShiftId
                Case "23"
                    objShiftRotationMaster.ShiftId23 = ShiftId
                Case "24"
                    objShiftRotationMaster.ShiftId24 = ShiftId
                Case "25"
                    objShiftRotationMaster.ShiftId25 = ShiftId
                Case "26"
                    objShiftRotationMaster.ShiftId26 = ShiftId
                Case "27"
                    objShiftRotationMaster.ShiftId27 = ShiftId
                Case "28"
                    objShiftRotationMaster.ShiftId28 = ShiftId
                Case "29"
                    objShiftRotationMaster.ShiftId29 = ShiftId
                Case "30"
                    objShiftRotationMaster.ShiftId30 = ShiftId
                Case "31"
                    objShiftRotationMaster.ShiftId31 = ShiftId
            End Select

        Next
    End Sub
    ''' <summary>
    ''' Opens the details window filled with the roster whose id is in Hdn_ShiftRotationMasterId,
    ''' but only while the grid has a selection. LoadDefaultValues runs first, so anything the
    ''' stored roster does not set keeps its default rather than a value from the last edit. Any
    ''' exception closes the window and shows its message in a browser alert.
    ''' </summary>
    Public Sub LoadShiftRosterDetails()
        Try
            If Dg_ShiftRotationMasters.SelectedRecords IsNot Nothing Then
                wnd_ShiftRotationDeatils.Visible = True
                wnd_ShiftRotationDeatils.VisibleOnLoad = True
                LoadDefaultValues()
                Dim objShiftRotationMaster As New eTimeTrackLiteLibrary.Data.Master.ShiftRotationMaster
                Dim ErrObj As New Common.ErrorObj
                ' The id comes from the hidden field, not from the selected grid record, so that
                ' field must already hold the roster id.
                objShiftRotationMaster.ShiftRotationMasterId = Hdn_ShiftRotationMasterId.Value
                Manage.ShiftRotationMasterManagement.GetShiftRotationDetailsById(objShiftRotationMaster, ErrObj)
                txt_RotationMasterName.Text = objShiftRotationMaster.ShiftRotationMasterName
                ' Each date is split into two-digit day and month strings and a four-digit year to
                ' select the matching calendar dropdown items.
                drp_FromDateday.Value = objShiftRotationMaster.BeginDay.ToString("dd")
                drp_FromDatemonth.Value = objShiftRotationMaster.BeginDay.ToString("MM")
                drp_FromDateYear.Value = objShiftRotationMaster.BeginDay.ToString("yyyy")
                drp_ToDateday.Value = objShiftRotationMaster.EndDay.ToString("dd")
                drp_ToDatemonth.Value = objShiftRotationMaster.EndDay.ToString("MM")
                drp_ToDateYear.Value = objShiftRotationMaster.EndDay.ToString("yyyy")

                ' The stored type picks the radio button and which controls are filled. An unknown
                ' type leaves the Daily choice set by LoadDefaultValues.
                If objShiftRotationMaster.ShiftRotationMasterType = "Daily" Then
                    Rbtn_Daily.Checked = True
                    Rbtn_Weekly.Checked = False
                    Rbtn_Monthly.Checked = False
                    ' Comparing with Nothing compares with the slot type's default value, 0 for a
                    ' number. A nonzero slot ticks its day checkbox and selects its shift; a zero
                    ' slot leaves the box unticked from LoadDefaultValues.
                    If Not objShiftRotationMaster.ShiftId1 = Nothing Then
                        chk_DailyShift1.Checked = True
                        ' Setting SelectedValue to an id that is not in the dropdown throws
                        ' ArgumentOutOfRangeException, which lands in the Catch below.
                        drp_1stDayShift.SelectedValue = objShiftRotationMaster.ShiftId1
                    End If
                    If Not objShiftRotationMaster.ShiftId2 = Nothing Then
                        chk_DailyShift2.Checked = True
                        drp_2ndDayShift.SelectedValue = objShiftRotationMaster.ShiftId2
                    End If
                    If Not objShiftRotationMaster.ShiftId3 = Nothing Then
                        chk_DailyShift3.Checked = True
                        drp_3rdDayShift.SelectedValue = objShiftRotationMaster.ShiftId3
                    End If
                    If Not objShiftRotationMaster.ShiftId4 = Nothing Then
                        chk_DailyShift4.Checked = True
                        drp_4thDayShift.SelectedValue = objShiftRotationMaster.ShiftId4
                    End If
                    If Not objShiftRotationMaster.ShiftId5 = Nothing Then
                        chk_DailyShift5.Checked = True
                        drp_5thDayShift.SelectedValue = objShiftRotationMaster.ShiftId5
                    End If
                    If Not objShiftRotationMaster.ShiftId6 = Nothing Then
                        chk_DailyShift6.Checked = True
                        drp_6thDayShift.SelectedValue = objShiftRotationMaster.ShiftId6
                    End If
                    If Not objShiftRotationMaster.ShiftId7 = Nothing Then
                        chk_DailyShift7.Checked = True
                        drp_7thDayShift.SelectedValue = objShiftRotationMaster.ShiftId7
                    End If

                ElseIf objShiftRotationMaster.ShiftRotationMasterType = "Weekly" Then
                    Rbtn_Weekly.Checked = True
                    Rbtn_Monthly.Checked = False
                    Rbtn_Daily.Checked = False
                    ' The slots map to Monday through Sunday in the order btn_Save_Click stored
                    ' them.
                    drp_MondayShift.SelectedValue = objShiftRotationMaster.ShiftId1
                    drp_TuesDayShift.SelectedValue = objShiftRotationMaster.ShiftId2
                    drp_WednesDayShift.SelectedValue = objShiftRotationMaster.ShiftId3
                    drp_ThursDayShift.SelectedValue = objShiftRotationMaster.ShiftId4
                    drp_FriDayShift.SelectedValue = objShiftRotationMaster.ShiftId5
                    drp_SaturdayShift.SelectedValue = objShiftRotationMaster.ShiftId6
                    drp_SundayShift.SelectedValue = objShiftRotationMaster.ShiftId7

                ElseIf objShiftRotationMaster.ShiftRotationMasterType = "Monthly" Then
                    Rbtn_Monthly.Checked = True
                    Rbtn_Weekly.Checked = False
                    Rbtn_Daily.Checked = False
                    ' Writes each day's shift short name into the 31 monthly labels.
                    LoadMonthlyRotationGrid(objShiftRotationMaster)
                End If

                ' The -1 or 0 that btn_Save_Click stores converts back to a ticked or unticked
                ' box.
                chk_WeeklyOff1.Checked = objShiftRotationMaster.SaturdayWeeklyOff
                chk_WeeklyOff2.Checked = objShiftRotationMaster.SundayWeeklyOff

                If chk_WeeklyOff1.Checked Then
                    drp_WeeklyOff1.SelectedValue = objShiftRotationMaster.WeeklyOff1
                End If
                ' The stored week-type text is assigned as the dropdown's selected value.
                If chk_WeeklyOff2.Checked Then
                    drp_WeeklyOff2.SelectedValue = objShiftRotationMaster.WeeklyOff2
                    drp_WeeklyOff2Type.SelectedValue = objShiftRotationMaster.WhichSaturDay
                End If

            End If
        Catch ex As Exception
            ' Any failure while loading hides the window again, so a half-filled form is not
            ' shown.
            wnd_ShiftRotationDeatils.Visible = False
            wnd_ShiftRotationDeatils.VisibleOnLoad = False
            ' JavaScriptStringEncode escapes quotes and line breaks in the message so it fits
            ' inside the single-quoted alert string.
            ClientScript.RegisterStartupScript(Me.GetType(), "LoadError", "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(ex.Message) & "');", True)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the details window to a blank daily roster running from today to one month from
    ''' today. The monthly labels show plain day numbers and no monthly selection is kept.
    ''' </summary>
    Sub LoadDefaultValues()
        txt_RotationMasterName.Text = ""
        chk_DailyShift1.Checked = False
        chk_DailyShift2.Checked = False
        chk_DailyShift3.Checked = False
        chk_DailyShift4.Checked = False
        chk_DailyShift5.Checked = False
        chk_DailyShift6.Checked = False
        chk_DailyShift7.Checked = False

        Rbtn_Daily.Checked = True
        Rbtn_Monthly.Checked = False
        Rbtn_Weekly.Checked = False
        ' The from date is today. Months below 10 get a leading zero, so March becomes "03", the
        ' same two-digit form LoadShiftRosterDetails uses.
        drp_FromDateday.Value = Now.Day
        If Now.Month.ToString.Length > 1 Then
            drp_FromDatemonth.Value = Now.Month
        Else
            drp_FromDatemonth.Value = "0" & Now.Month
        End If

        drp_FromDateYear.Value = Now.Year
        ' The to date is one month ahead. DateAdd moves the day back to the last day of a shorter
        ' month, so 31 January becomes 28 or 29 February, and December rolls into January of the
        ' next year.
        drp_ToDateday.Value = DateAdd(DateInterval.Month, 1, Now).Day
        If DateAdd(DateInterval.Month, 1, Now).Month.ToString.Length > 1 Then
            drp_ToDatemonth.Value = DateAdd(DateInterval.Month, 1, Now).Month
        Else
            drp_ToDatemonth.Value = "0" & DateAdd(DateInterval.Month, 1, Now).Month
        End If

        drp_ToDateYear.Value = DateAdd(DateInterval.Month, 1, Now).Year

        ' The monthly labels show only the day number until LoadMonthlyRotationGrid adds a shift
        ' short name.
        lbl_Monthly1.Text = "01"
        lbl_Monthly2.Text = "02"
        lbl_Monthly3.Text = "03"
        lbl_Monthly4.Text = "04"
        lbl_Monthly5.Text = "05"
        lbl_Monthly6.Text = "06"
        lbl_Monthly7.Text = "07"
        lbl_Monthly8.Text = "08"
        lbl_Monthly9.Text = "09"
        lbl_Monthly10.Text = "10"
        lbl_Monthly11.Text = "11"
        lbl_Monthly12.Text = "12"
        lbl_Monthly13.Text = "13"
        lbl_Monthly14.Text = "14"
        lbl_Monthly15.Text = "15"
        lbl_Monthly16.Text = "16"
        lbl_Monthly17.Text = "17"
        lbl_Monthly18.Text = "18"
        lbl_Monthly19.Text = "19"
        lbl_Monthly20.Text = "20"
        lbl_Monthly21.Text = "21"
        lbl_Monthly22.Text = "22"
        lbl_Monthly23.Text = "23"
        lbl_Monthly24.Text = "24"
        lbl_Monthly25.Text = "25"
        lbl_Monthly26.Text = "26"
        lbl_Monthly27.Text = "27"
        lbl_Monthly28.Text = "28"
        lbl_Monthly29.Text = "29"
        lbl_Monthly30.Text = "30"
        lbl_Monthly31.Text = "31"
        ' Clearing the hidden field drops any monthly selection from an earlier edit, so
        ' processMonthlyShiftRoster cannot reuse it on the next save.
        Hdn_SelectedShiftIds.Value = ""
    End Sub
    ''' <summary>
    ''' Passes each of the 31 monthly slots, with its two-digit day text and its label, to
    ''' LoadMonthlyShiftRosterGrid.
    ''' </summary>
    Sub LoadMonthlyRotationGrid(objShiftRotationMaster As eTimeTrackLiteLibrary.Data.Master.ShiftRotationMaster)

        LoadMonthlyShiftRosterGrid("01", objShiftRotationMaster.ShiftId1, lbl_Monthly1)
        LoadMonthlyShiftRosterGrid("02", objShiftRotationMaster.ShiftId2, lbl_Monthly2)
        LoadMonthlyShiftRosterGrid("03", objShiftRotationMaster.ShiftId3, lbl_Monthly3)
        LoadMonthlyShiftRosterGrid("04", objShiftRotationMaster.ShiftId4, lbl_Monthly4)
        LoadMonthlyShiftRosterGrid("05", objShiftRotationMaster.ShiftId5, lbl_Monthly5)
        LoadMonthlyShiftRosterGrid("06", objShiftRotationMaster.ShiftId6, lbl_Monthly6)
        LoadMonthlyShiftRosterGrid("07", objShiftRotationMaster.ShiftId7, lbl_Monthly7)
        LoadMonthlyShiftRosterGrid("08", objShiftRotationMaster.ShiftId8, lbl_Monthly8)
        LoadMonthlyShiftRosterGrid("09", objShiftRotationMaster.ShiftId9, lbl_Monthly9)
        LoadMonthlyShiftRosterGrid("10", objShiftRotationMaster.ShiftId10, lbl_Monthly10)
        LoadMonthlyShiftRosterGrid("11", objShiftRotationMaster.ShiftId11, lbl_Monthly11)
        LoadMonthlyShiftRosterGrid("12", objShiftRotationMaster.ShiftId12, lbl_Monthly12)
        LoadMonthlyShiftRosterGrid("13", objShiftRotationMaster.ShiftId13, lbl_Monthly13)
        LoadMonthlyShiftRosterGrid("14", objShiftRotationMaster.ShiftId14, lbl_Monthly14)
        LoadMonthlyShiftRosterGrid("15", objShiftRotationMaster.ShiftId15, lbl_Monthly15)
        LoadMonthlyShiftRosterGrid("16", objShiftRotationMaster.ShiftId16, lbl_Monthly16)
        LoadMonthlyShiftRosterGrid("17", objShiftRotationMaster.ShiftId17, lbl_Monthly17)
        LoadMonthlyShiftRosterGrid("18", objShiftRotationMaster.ShiftId18, lbl_Monthly18)
        LoadMonthlyShiftRosterGrid("19", objShiftRotationMaster.ShiftId19, lbl_Monthly19)
        LoadMonthlyShiftRosterGrid("20", objShiftRotationMaster.ShiftId20, lbl_Monthly20)
        LoadMonthlyShiftRosterGrid("21", objShiftRotationMaster.ShiftId21, lbl_Monthly21)
        LoadMonthlyShiftRosterGrid("22", objShiftRotationMaster.ShiftId22, lbl_Monthly22)
        LoadMonthlyShiftRosterGrid("23", objShiftRotationMaster.ShiftId23, lbl_Monthly23)
        LoadMonthlyShiftRosterGrid("24", objShiftRotationMaster.ShiftId24, lbl_Monthly24)
        LoadMonthlyShiftRosterGrid("25", objShiftRotationMaster.ShiftId25, lbl_Monthly25)
        LoadMonthlyShiftRosterGrid("26", objShiftRotationMaster.ShiftId26, lbl_Monthly26)
        LoadMonthlyShiftRosterGrid("27", objShiftRotationMaster.ShiftId27, lbl_Monthly27)
        LoadMonthlyShiftRosterGrid("28", objShiftRotationMaster.ShiftId28, lbl_Monthly28)
        LoadMonthlyShiftRosterGrid("29", objShiftRotationMaster.ShiftId29, lbl_Monthly29)
        LoadMonthlyShiftRosterGrid("30", objShiftRotationMaster.ShiftId30, lbl_Monthly30)
        LoadMonthlyShiftRosterGrid("31", objShiftRotationMaster.ShiftId31, lbl_Monthly31)
    End Sub
    ''' <summary>
    ''' Looks up the shift for one monthly slot and writes its label. The label gets "DD-ShortName"
    ''' when the record's ShiftId is nonzero after the lookup, and just the day text otherwise. For
    ''' example, day "05" with a shift whose short name is "N" gives "05-N". Each slot makes its own
    ''' lookup, so loading a monthly roster makes 31 lookups.
    ''' </summary>
    Sub LoadMonthlyShiftRosterGrid(Day As String, ShiftId As Integer, objLabel As Label)
        Dim objShift As New eTimeTrackLiteLibrary.Data.Master.Shift
        Dim ErrObj As New Common.ErrorObj
        objShift.ShiftId = ShiftId
        Manage.ShiftManagement.GetShiftDetailsById(objShift, ErrObj)
        ' When the record's ShiftId is 0 after the lookup, the label keeps the bare day number,
        ' for example "05".
        If objShift.ShiftId <> 0 Then
            objLabel.Text = Day + "-" + objShift.ShiftShortName
        Else
            objLabel.Text = Day
        End If
    End Sub

End Class
