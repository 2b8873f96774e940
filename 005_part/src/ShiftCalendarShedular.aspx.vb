Imports System.Data
Imports System.Web.UI.WebControls

Partial Class ShiftCalendarShedular
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' The calendar id lives in ViewState so it survives postbacks. The first load sets it from the
    ''' first query-string value, and every load and update method reads it. Before it is set, CInt
    ''' of the absent entry gives 0.
    ''' </summary>
    Public Property ShiftCalenderId() As Integer
        Get
            Return CInt(ViewState("ShiftCalenderId"))
        End Get
        Set(ByVal value As Integer)
            ViewState("ShiftCalenderId") = value
        End Set
    End Property
    ''' <summary>
    ''' The short calendar name, kept across postbacks, is shown HTML-encoded in
    ''' lbl_shiftCalendarName.
    ''' </summary>
    Public Property ShiftCalenderSName() As String
        Get
            Return CStr(ViewState("ShiftCalenderSName"))
        End Get
        Set(ByVal value As String)
            ViewState("ShiftCalenderSName") = value
        End Set
    End Property
    ''' <summary>
    ''' The full calendar name is kept across postbacks and passed on only by AssignShift.
    ''' </summary>
    Public Property ShiftCalenderFName() As String
        Get
            Return CStr(ViewState("ShiftCalenderFName"))
        End Get
        Set(ByVal value As String)
            ViewState("ShiftCalenderFName") = value
        End Set
    End Property
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Requests to any path not containing "Default" must carry a referrer. PrevPageName is the
        ' referrer's last URL segment, so a missing referrer sends the user to the logout page.
        If Not Request.FilePath.Contains("Default") Then
            Dim PrevPageName As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                PrevPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PrevPageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token must equal the AuthToken cookie. A mismatch, or either one missing,
        ' also logs the user out.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If (Session("LoginUser") Is Nothing) Then
            ' The script moves the parent window, not just this page, back to the default page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            If Page.IsPostBack = False Then

                ' The order matters here: both drop-downs must be filled before
                ' LoadShiftCalenderDetails runs, since it reads drp_Year and drp_Month to build
                ' the grid.
                LoadValueInDropDown()
                LoadShift()
                ' Query-string values are read by position: 0 is the calendar id (converted to
                ' Integer by the property), 1 the short name and 2 the full name.
                ShiftCalenderId = Request.QueryString(0).ToString()
                ShiftCalenderSName = Request.QueryString(1).ToString()
                lbl_shiftCalendarName.Text = Server.HtmlEncode(ShiftCalenderSName)
                ShiftCalenderFName = Request.QueryString(2).ToString()
                LoadShiftCalenderDetails(ShiftCalenderId)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Binds drp_Shift to shifts of type "Shift" returned without weekly offs, using Id as value
    ''' and Name as text. An error shows a message, and an empty list leaves the drop-down unbound.
    ''' </summary>
    Public Sub LoadShift()
        Dim objErr As eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ArrShiftNamelist As New ArrayList
        objErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ShiftType As String = "Shift"
        eTimeTrackLiteLibrary.Manage.ShiftManagement.GetShiftNamesListByShiftTypewithoutWeeklyOff(ShiftType, ArrShiftNamelist, objErr)
        If objErr.Message <> "" Then
            ShowMessage(objErr.Message)
        Else
            If ArrShiftNamelist.Count > 0 Then
                drp_Shift.DataSource = ArrShiftNamelist
                drp_Shift.DataValueField = "Id"
                drp_Shift.DataTextField = "Name"
                drp_Shift.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the month grid into the placeholder from scratch on each call, then marks every day
    ''' that has a saved shift.
    ''' </summary>
    Public Sub LoadShiftCalenderDetails(ByVal ShiftCalenderId As Integer)
        Dim Daysarray() As String
        plchld_shiftCalender.Controls.Clear()
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim Shiftdate As String = ""
        Dim ShiftSName As String = ""
        Dim ds As New DataSet
        Dim ShiftIds As String = ""
        Dim ArrShiftlist As New ArrayList
        eTimeTrackLiteLibrary.Manage.ShiftCalendarManagement.GetShiftCalendarshifts(ShiftCalenderId.ToString(), ds, objErr)
        Dim i As Integer = 0
        ' The view is filtered again to rows of this calendar id, so only its shifts are
        ' collected.
        Dim Filterquery As String = ("ShiftCalendarId=" + ShiftCalenderId.ToString())
        Dim dv As New DataView(ds.Tables(0))
        dv.RowFilter = Filterquery
        ArrShiftlist.Clear()
        If dv.Count > 0 Then
            While i < dv.Count
                ' Three parallel lists are built, each item followed by a comma, so position n in
                ' each belongs to the same row. Two rows give "5,7,", which splits into three
                ' parts with an empty last one; loops over these lists stop before that last part.
                ShiftIds = ShiftIds + dv.Item(i)("ShiftId").ToString + ","
                ShiftSName = ShiftSName + dv.Item(i)("ShiftSName").ToString + ","
                Shiftdate = Shiftdate + dv.Item(i)("ShiftDate").ToString + ","
                i += 1
            End While
        End If
        Dim Shif_Table As New Table
        Shif_Table.Style.Add("font-family", "Verdana")
        Shif_Table.Style.Add("font-size", "12px")
        Shif_Table.Style.Add("color", "#0c416f")
        Shif_Table.ID = "Shif_Table"
        Shif_Table.CellSpacing = 0
        Shif_Table.CellPadding = 0
        Dim hrow As New TableRow
        ' Creating Week Days Header
        Dim hCell As TableCell
        ' The first of the selected month decides which weekday heads the first column.
        Dim SelectedDate As Date = drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue + "-01"

        ' The weekday is held as its number in text, Sunday being "0". Daysarray is rotated to
        ' start at that day. If the first falls on a Wednesday ("3"), the headers run Wednesday to
        ' Tuesday and day 1 sits in column 0.
        Dim Targetdate As String = SelectedDate.DayOfWeek
        Select Case Targetdate
            Case "0"
                Daysarray = New String() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"}
            Case "1"
                Daysarray = New String() {"Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday"}
            Case "2"
                Daysarray = New String() {"Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday", "Monday"}
            Case "3"
                Daysarray = New String() {"Wednesday", "Thursday", "Friday", "Saturday", "Sunday", "Monday", "Tuesday"}
            Case "4"
                Daysarray = New String() {"Thursday", "Friday", "Saturday", "Sunday", "Monday", "Tuesday", "Wednesday"}
            Case "5"
                Daysarray = New String() {"Friday", "Saturday", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday"}
            Case "6"
                Daysarray = New String() {"Saturday", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday"}
        End Select

        i = 0
        While (i < 7)
            hCell = New TableCell
            hCell.Width = New Unit(125)
            hCell.Height = New Unit(26)
            hCell.Style.Add("background-image", "url(../styles/grid/styles/premiere_blue/header.gif)")
            hCell.Style.Add("color", "white")
            hCell.Style.Add("border-right", "graytext 1px solid")
            hCell.Style.Add("border-left", "graytext 1px solid")
            hCell.Style.Add("border-top", "graytext 1px solid")
            hCell.Style.Add("border-bottom", "graytext 1px solid")
            hCell.Style.Add("vertical-align", "middle")
            hCell.Style.Add("text-align", "center")
            hCell.Text = Daysarray(i)
            hrow.Cells.Add(hCell)
            i += 1
        End While
        Shif_Table.Rows.Add(hrow)
        ' Days are laid out seven per row, matching the rotated headers. A row is closed after
        ' every seventh day and after the last day, so a 30-day month gives rows of 7, 7, 7, 7 and
        ' 2.
        Dim monthDayCount As Integer = DateTime.DaysInMonth(drp_Year.SelectedValue, drp_Month.SelectedValue)
        i = 1
        Dim row As New TableRow
        While i <= monthDayCount
            Dim cell As New TableCell
            Dim inerTab As New Table
            inerTab.CellSpacing = 0
            inerTab.CellPadding = 0
            Dim innerTabrow As New TableRow
            Dim innerTabrow2 As New TableRow
            Dim innerTabcell As New TableCell
            Dim innerTabcell2 As New TableCell
            innerTabcell.Style.Add("vertical-align", "middle")
            innerTabcell.Style.Add("text-align", "center")
            innerTabcell2.Style.Add("vertical-align", "middle")
            innerTabcell2.Style.Add("text-align", "center")
            innerTabcell2.Height = 40
            innerTabcell2.Width = 125
            innerTabcell.Height = 20
            innerTabcell.Width = 125
            innerTabcell.Style.Add("background-image", "url(../styles/grid/styles/premiere_blue/header.gif)")
            'Assigning Text
            innerTabcell.Text = drp_Month.SelectedItem.Text + " " & i
            innerTabcell2.Text = ""
            innerTabcell2.Style.Add("cursor", "pointer")
            innerTabcell2.Style.Add("background-color", "#FFFFFF")
            Dim OrigShiftDate As String = drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString + "-" & i
            ' The click handler gets the date as year-month-day without zero padding, for example
            ' "2024-3-5".
            innerTabcell2.Attributes.Add("onMouseDown", "MonthCell_OnMouseDown(this,'" + OrigShiftDate + "')")
            If Shiftdate <> "" Then
                Dim index As Integer = 0
                ' Each saved date is compared with this day. Both sides are parsed as dates and
                ' reformatted to yyyy-MM-dd, so "2024-3-5" matches a stored 2024-03-05 whatever
                ' its text form. The first match writes the shift's short name into the cell and
                ' stops the scan.
                While index < (Shiftdate.Split(",").Length - 1)
                    Dim dtvalue As Date = Shiftdate.Split(",")(index)
                    Dim tValueStr = dtvalue.ToString("yyyy-MM-dd")
                    Dim vValueStr = drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString + "-" & i
                    Dim vvalue As Date = vValueStr
                    vValueStr = vvalue.ToString("yyyy-MM-dd")
                    If tValueStr = vValueStr Then
                        innerTabcell2.Text = ShiftSName.Split(",")(index)
                        ' The tooltip joins the shift id and the day, for example "12_2024-3-5".
                        innerTabcell2.ToolTip = ShiftIds.Split(",")(index) + "_" + drp_Year.SelectedItem.Text + "-" + drp_Month.SelectedValue.ToString + "-" & i
                        Exit While
                    End If
                    index += 1
                End While

            End If
            innerTabrow.Cells.Add(innerTabcell)
            innerTabrow2.Cells.Add(innerTabcell2)
            inerTab.Rows.Add(innerTabrow)
            inerTab.Rows.Add(innerTabrow2)
            cell.Controls.Add(inerTab)
            cell.Style.Add("border-right", "graytext 1px solid")
            cell.Style.Add("border-left", "graytext 1px solid")
            cell.Style.Add("border-top", "graytext 1px solid")
            cell.Style.Add("border-bottom", "graytext 1px solid")
            row.Cells.Add(cell)
            If i Mod 7 = 0 Then
                Shif_Table.Rows.Add(row)
                row = New TableRow
            End If
            If i = monthDayCount Then
                Shif_Table.Rows.Add(row)
            End If
            i += 1
        End While

        plchld_shiftCalender.Controls.Add(Shif_Table)
    End Sub
    Public Sub LoadValueInDropDown()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadMonthsDropDown(drp_Month)
        ' The month list starts on the current month. The year keeps whatever LoadYearsDropDown
        ' selects.
        drp_Month.SelectedValue = Now.Date.Month
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadYearsDropDown(drp_Year)
    End Sub
    Protected Sub btn_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_OK.Click
        ' The grid is created in code, so it is rebuilt only here, after an update and on first
        ' load.
        LoadShiftCalenderDetails(ShiftCalenderId)
    End Sub

    Protected Sub btn_Update_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Update.Click
        UpdateShiftCalenderDetails()
        ' The grid is rebuilt after saving so it shows the stored state.
        LoadShiftCalenderDetails(ShiftCalenderId)
    End Sub

    ''' <summary>
    ''' The hidden fields carry two parallel lists from the page, each item followed by a comma. The
    ''' loop ends at Length - 2 to skip the empty part after the last comma. For "0,12," and
    ''' "2024-3-5,2024-3-6,", the shift on the 5th is deleted and shift 12 is assigned to the 6th.
    ''' Empty fields split into one part, so the loop does not run.
    ''' </summary>
    Public Sub UpdateShiftCalenderDetails()
        Dim ShiftIDs As String = Hdn_ShiftIds.Value
        Dim ShiftDates As String = Hdn_ShiftDates.Value

        Dim ShiftIDArray() As String = ShiftIDs.Split(",")
        Dim ShiftDateArray() As String = ShiftDates.Split(",")

        For i As Integer = 0 To ShiftIDArray.Length - 2 Step 1
            ' The id text is converted to Integer here. In the Select below, 0 means delete and 1
            ' means weekly off.
            Dim ShiftID As Integer = ShiftIDArray(i)
            Dim shfitmDate As String = ShiftDateArray(i)
            Select Case ShiftID
                Case 0
                    DeleteShift(shfitmDate)
                Case 1
                    SetWeeklyOff(shfitmDate)
                Case Else
                    AssignShift(ShiftID, shfitmDate)
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Removes one date's entry for this calendar. The date is sent with a trailing comma, in the
    ''' same list form the library receives elsewhere.
    ''' </summary>
    Public Sub DeleteShift(ByVal ShiftDate As String)
        Dim ShiftCalendar As New eTimeTrackLiteLibrary.Data.Master.ShiftCalendar
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ShiftCalendar.ShiftCalendarId = ShiftCalenderId
        ShiftCalendar.Shiftdatelist = ShiftDate + ","
        eTimeTrackLiteLibrary.Manage.ShiftCalendarManagement.DeleteShiftCalendarShiftsbyId(ShiftCalendar, objErr)
        If objErr.Message <> "" Then
            ShowMessage(objErr.Message)
        Else
            ShowMessage("Shift Calendar shift deleted successfully.")
        End If
    End Sub

    ''' <summary>
    ''' A weekly off is stored as an ordinary added shift with ShiftId 1, the same id
    ''' UpdateShiftCalenderDetails sends here.
    ''' </summary>
    Public Sub SetWeeklyOff(ByVal ShiftDate As String)
        Dim ShiftCalendar As New eTimeTrackLiteLibrary.Data.Master.ShiftCalendar
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ShiftCalendar.ShiftCalendarId = ShiftCalenderId
        ShiftCalendar.Shiftdatelist = ShiftDate + ","
        ShiftCalendar.ShiftId = 1
        eTimeTrackLiteLibrary.Manage.ShiftCalendarManagement.AddShiftCalendarShifts(ShiftCalendar, objErr)
        If objErr.Message <> "" Then
            ShowMessage(objErr.Message)
        Else
            ShowMessage("Weekly off set successfully.")
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other two update paths, this one also passes the calendar's full name.
    ''' </summary>
    Public Sub AssignShift(ByVal ShiftId As Integer, ByVal ShiftDate As String)
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim i As Integer = 0
        Dim ShiftCalendar As New eTimeTrackLiteLibrary.Data.Master.ShiftCalendar
        ShiftCalendar.ShiftId = ShiftId
        ShiftCalendar.ShiftCalendarId = ShiftCalenderId
        ShiftCalendar.ShiftCalendarFullName = ShiftCalenderFName
        ShiftCalendar.Shiftdatelist = ShiftDate + ","
        eTimeTrackLiteLibrary.Manage.ShiftCalendarManagement.AddShiftCalendarShifts(ShiftCalendar, objErr)
        If objErr.Message <> "" Then
            ShowMessage(objErr.Message)
        Else
            ShowMessage("Shift Calendar shift Added successfully.")
        End If
    End Sub

    Public Sub ShowMessage(ByVal Msg As String)
        ' The message is JavaScript-string-encoded so quotes in it stay inside the alert text.
        Dim vScriptLoad As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        ' The script key includes the message. Distinct messages each get an alert, while repeats
        ' of the same text within one request register only once. Several successful assignments
        ' therefore show a single alert.
        Page.RegisterStartupScript("regJSval" & Msg, vScriptLoad)
    End Sub
End Class
