Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' Serves a page for listing, adding, updating and deleting public holidays in an Obout grid,
''' scoped to the companies the logged-in user may see. Page_Load checks the referrer, matches the
''' session and cookie auth tokens, and confirms a logged-in user before CheckPermission adjusts the
''' grid columns. On a first load it fills the date and company dropdowns, applies a Company
''' query-string value and binds the grid through PopulateDatagrid and GenerateFilterExpression.
''' InsertRecord and DeleteRecord report their outcome back to the grid through the record's "Error"
''' field, and btnUpdate reloads the page with the chosen company in the query string.
''' </summary>
Public Class Manage_PublicHolidays
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared error holder that each data call fills in; methods replace it with a new instance
    ''' before calling, so a message from an earlier call is not mistaken for a new failure.
    ''' </summary>
    Dim objError As ErrorObj = New ErrorObj()
    Dim FilterExpression As String = ""

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Any request outside a path containing "Default" that arrives without a referrer is sent
        ' to LogOut.aspx; Response.Redirect ends the request there.
        If Not Request.FilePath.Contains("Default") Then
            Dim strReferrerPage As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                strReferrerPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strReferrerPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' Both the session token and the cookie token must exist and hold equal values, or the
        ' user is logged out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' Without a logged-in user the script sends the parent window to Default.aspx, so a
            ' page loaded inside a frame replaces its whole container rather than only the frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()

            ' A grid callback fills hidSourceID, and returning here skips the first-load binding
            ' below.
            If Not Request.Form(hidSourceID.UniqueID) = "" Then 'Check for OBOUT Grid Postback. In that case we are skipping the rest of Page_load
                Exit Sub
            End If

            If Not Page.IsPostBack Then
                LoadDateInHolidayDrp()
                LoadCompany()
                ' The query-string company is applied only when it matches a loaded dropdown item,
                ' so an unknown value leaves the default selection in place.
                If Not Request.QueryString("Company") Is Nothing AndAlso drp_FilterCompany.Items.FindByValue(Request.QueryString("Company")) IsNot Nothing Then
                    drp_FilterCompany.SelectedValue = Request.QueryString("Company")
                End If
                PopulateDatagrid()

            End If
        End If

    End Sub

    Public Sub CheckPermission()

        ' Users without ViewHolidays are redirected. Users without DeleteHolidays have delete
        ' turned off on the first column headed "Delete".
        If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("ViewHolidays") Then
            Response.Redirect("~/UserPermissions.aspx")
        Else
            Dim i As Integer
            If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("DeleteHolidays") Then
                For i = 0 To Dg_Holiday.Columns.Count - 1
                    If Dg_Holiday.Columns(i).HeaderText = "Delete" Then
                        Dg_Holiday.Columns(i).HeaderText = ""
                        Dg_Holiday.Columns(i).AllowDelete = False
                        Exit For
                    End If
                Next
            End If
            ' Runs after the delete check because that check finds the column by its "Delete"
            ' header text; blanking the Edit and Delete headers first would leave nothing to
            ' match.
            For i = 0 To Dg_Holiday.Columns.Count - 1
                If Dg_Holiday.Columns(i).HeaderText = "Delete" Or Dg_Holiday.Columns(i).HeaderText = "Edit" Then
                    Dg_Holiday.Columns(i).HeaderText = ""
                End If
            Next
        End If
    End Sub

    '*******************************************
    '*     Name                   InsertRecord
    '*     Parameters             Grid ,Record
    '*     Return values          VOID
    '*     Exceptions             ErrObj usr defined
    '*     Purpose                Adds or updates a holiday
    '*     Date Created                21-Dec-2010
    '*******************************************
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        objError = New ErrorObj()

        Dim objHoliday As Holiday = New Holiday()
        objHoliday.HolidayId = Hdn_HolidayId.Value
        objHoliday.HolidayName = Trim(txt_HolidayName.Text)
        objHoliday.CompanyId = drp_company.Value
        ' Joins the three dropdown values into a year-month-day string. If ValidateTime rejects
        ' it, the error goes back in the record's "Error" field and nothing is saved.
        objHoliday.HolidayDate = drp_YYYYHoliday.Value & "-" & drp_MMHoliday.Value & "-" & drp_ddHoliday.Value
        If Not CommonFunctions.ValidateTime(objHoliday.HolidayDate) Then
            e.Record("Error") = "Please enter valid holiday date. "
            Exit Sub
        End If
        objHoliday.Description = txt_Description.Text
        If e.Record("HolidayGroups") = "" Then
            objHoliday.HolidayGroups = ""
        Else
            ' Drops everything from the last comma onward, so "1,2," becomes "1,2". The TrimEnd
            ' below then strips any commas still trailing, so "1,2,," becomes "1,2" as well.
            objHoliday.HolidayGroups = e.Record("HolidayGroups").ToString().Remove(e.Record("HolidayGroups").ToString.LastIndexOf(","))
        End If
        objHoliday.HolidayGroups = objHoliday.HolidayGroups.TrimEnd(","c)

        ' The hidden HolidayId decides the action: 0 adds a new holiday, any other value updates
        ' that holiday.
        If objHoliday.HolidayId = 0 Then 'If No Id then Add
            HolidayManagement.AddHoliday(objHoliday, objError)
            If objError.Message <> "" Then
                e.Record("Error") = objError.Message
            Else
                e.Record("Error") = "Holiday Added Successfully. "
            End If

        Else
            HolidayManagement.UpdateHoliday(objHoliday, objError)
            If objError.Message <> "" Then
                e.Record("Error") = objError.Message
            Else
                e.Record("Error") = "Holiday Updated Successfully. "
            End If
        End If

    End Sub
    Private Sub LoadCompany()
        objError = New ErrorObj()
        Dim lstCompanyList As ArrayList = New ArrayList()
        ' Fetches only the companies allowed by the user's AccessInvisible flag and CompanyIdList.
        ' If the call reports an error, both dropdowns stay unbound.
        CompanyManagement.GetCompanyNamesList(lstCompanyList, CType(Session("LoginUser"), User).AccessInvisible, CType(Session("LoginUser"), User).CompanyIdList, objError)
        If objError.Message <> "" Then
            Exit Sub
        End If
        If lstCompanyList.Count > 0 Then
            Dim CompanyList As New RecordList()
            ' The "All" entry with Id 0 is offered only to admins. GenerateFilterExpression treats
            ' 0 as "no company filter".
            CompanyList.Id = 0
            CompanyList.Name = "All"
            If CType(Session("LoginUser"), User).IsAdmin = True Then
                lstCompanyList.Insert(0, CompanyList)
            End If
            drp_company.DataSource = lstCompanyList
            drp_company.DataValueField = "Id"
            drp_company.DataTextField = "Name"
            drp_company.DataBind()

            ' The same list feeds the edit dropdown and the filter dropdown, so both offer the
            ' same choices.
            drp_FilterCompany.DataSource = lstCompanyList
            drp_FilterCompany.DataValueField = "Id"
            drp_FilterCompany.DataTextField = "Name"
            drp_FilterCompany.DataBind()
        End If
    End Sub


    '*******************************************
    '*     Name                   PopulateDatagrid
    '*     Parameters             void
    '*     Return values          Void
    '*     Exceptions             ErrObj usr defined
    '*     Purpose                binding logic for the grid    
    '*******************************************
    Private Sub PopulateDatagrid()
        FilterExpression = ""
        FilterExpression = GenerateFilterExpression()
        Dim dtv As New DataView()
        objError = New ErrorObj()
        HolidayManagement.GetHolidayDetailsWithFilterExperession(dtv, CType(Session("LoginUser"), User).AccessInvisible, CType(Session("LoginUser"), User).CompanyIdList, FilterExpression, objError)

        If objError.Message <> "" Then
        Else
            ' The column returned as HOLIDAYDATE is renamed to HolidayDate before binding. If the
            ' data call reports an error, the grid is left unbound.
            dtv.Table.Columns("HOLIDAYDATE").ColumnName = "HolidayDate"
            Dg_Holiday.DataSource = dtv
            Dg_Holiday.DataBind()

        End If


    End Sub

    Public Function GenerateFilterExpression() As String
        FilterExpression = ""
        If drp_FilterCompany.SelectedValue <> 0 Then
            ' For company 5 this yields " Holidays.CompanyId = 5 or Holidays.CompanyId=0 and
            ' HolidayId >0 ". Because AND binds tighter than OR, it reads as CompanyId = 5 OR
            ' (CompanyId = 0 AND HolidayId > 0).
            FilterExpression = FilterExpression + " Holidays.CompanyId = " & CLng(drp_FilterCompany.SelectedValue) & " or Holidays.CompanyId=0 and "
        End If
        FilterExpression = FilterExpression + " HolidayId >0 "
        Return FilterExpression
    End Function

    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Rebuilds the grid from the current filter dropdown selection.
        PopulateDatagrid()
    End Sub

    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim intHoliId As Integer
        Dim Errobj As ErrorObj = New ErrorObj()

        Dim objUser As User = CType(Session("LoginUser"), User)
        ' The permission is checked again here because CheckPermission only changes the grid's
        ' columns and does not stop a delete request reaching this method.
        If objUser Is Nothing OrElse Not objUser.PermissionNameList.Contains("DeleteHolidays") Then
            e.Record("Error") = "You do not have permission to delete holidays. "
            Exit Sub
        End If

        ' The holiday to delete comes from the hidden field Hdn_HolidayId, not from the grid
        ' record passed in e.
        intHoliId = Hdn_HolidayId.Value
        HolidayManagement.DeleteHoliday(intHoliId, Errobj)
        If Errobj.Message <> "" Then
            e.Record("Error") = Errobj.Message
        Else
            e.Record("Error") = "Holiday Deleted Successfully. "
        End If
    End Sub

    Public Sub LoadDateInHolidayDrp()
        ' Fills the year, month and day dropdowns that InsertRecord later joins into the holiday
        ' date.
        CommonFunctions.LoadCalender(drp_YYYYHoliday, drp_MMHoliday, drp_ddHoliday)
    End Sub
    Protected Sub btnUpdate_Click(sender As Object, e As System.EventArgs) Handles btnUpdate.Click
        ' Reloading the page with the Company query string makes Page_Load reselect that company
        ' on a fresh first load and bind the grid filtered by it.
        Response.Redirect("PublicHolidays.aspx?Company=" & drp_FilterCompany.SelectedValue)
    End Sub
End Class
