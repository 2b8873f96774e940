Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Drawing
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Public Partial Class Manage_EmployeeEditMenu
    Inherits Page
    ''' <summary>
    ''' Runs each request through three gates in order: a referrer check, a session-to-cookie token
    ''' match, and a logged-in user check. Only then, on the first GET, does it build the form.
    ''' Response.Redirect with only a URL ends the response, so a failed gate stops everything after
    ''' it. The dropdown loaders must run before LoadEmployeeOfficialDetailsById, because that
    ''' method selects options by value or text and finds nothing if the lists are still empty.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The referrer rule is skipped for any path containing "Default". Every other request with
        ' no referrer, such as a URL typed straight into the browser, is sent to the logout page.
        If (Request.FilePath.Contains("Default") = False) Then
            Dim PreviousPageName As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ' Takes the last URL segment of the referring page. For example,
                ' ".../Manage/EmployeeList.aspx" gives "EmployeeList.aspx". Only whether this is
                ' empty matters below.
                PreviousPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If PreviousPageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The token stored in the session must equal the AuthToken cookie sent by the browser. If
        ' either is missing, or they differ, the user is logged out.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If (Session("LoginUser") Is Nothing) Then
            ' The page is shown inside a frame. A server redirect would only replace the frame, so
            ' a script sends the parent window to the login page instead.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If (IsPostBack = False) Then
                ' The query-string values are HTML-encoded before they go into the labels, so
                ' markup in an employee name is shown as text.
                lbl_EmpOtherName.Text = Server.HtmlEncode(Request.QueryString("EmployeeCode") & ":" & Request.QueryString("EmployeeName"))

                lbl_EmpDetails.Text = Server.HtmlEncode("Employee:- " & Request.QueryString("EmployeeCode") & ":" & Request.QueryString("EmployeeName"))

                ' The hidden fields keep the employee id and code across postbacks. Every later
                ' handler reads the id from here, not from the query string. An id of 0 makes
                ' btn_Save_Click add a new employee instead of updating one.
                Hdn_EmployeeId.Value = Request.QueryString("EmployeeId")
                Hdn_EmployeeCode.Value = Request.QueryString("EmployeeCode")
                Dim objMasterSettings As MasterSettings
                objMasterSettings = Session("MasterSettings")
                ' When the device code must equal the employee code, the device code box is
                ' locked. btn_Save_Click then copies the employee code into the device code.
                If (objMasterSettings.IsEmpCodeAndEmpCodeInDeviceIsSame = True) Then
                    txt_DeviceCode.Enabled = False
                End If

                LoadValueInDOJandDORAndDOC()
                LoadCompany()
                LoadShiftGroup()
                LoadCategory()
                LoadStatus()
                LoadShiftRoster()
                LoadEmployementType()
                LoadDesignation()
                LoadGrade()
                LoadTeam()
                LoadDepartment()
                LoadLocation()
                LoadEmployeeOfficialDetailsById()
                LoadEmployeeOtherDetailsById()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fills the year, month and day dropdowns for four dates: joining, resignation, confirmation
    ''' and birth. The load and save code treats each trio as one yyyy-MM-dd value.
    ''' </summary>
    Public Sub LoadValueInDOJandDORAndDOC()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_DOJYear, drp_DOJmonth, drp_DOJday)

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_DORYear, drp_DORmonth, drp_DORday)

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_DOCYear, drp_DOCmonth, drp_DOCday)

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_DOBYear, drp_DOBMonth, drp_DOBDay)
    End Sub
    ''' <summary>
    ''' Lists only the companies the logged-in user may see, using that user's invisible-access flag
    ''' and company id list. On an error, or when there are no companies, the dropdown stays empty
    ''' and no message is shown.
    ''' </summary>
    Private Sub LoadCompany()
        Dim objErrorObj As New Common.ErrorObj
        Dim arlCompany As New ArrayList
        Manage.CompanyManagement.GetCompanyNamesList(arlCompany, CType(Session("LoginUser"), Admin.User).AccessInvisible, CType(Session("LoginUser"), Admin.User).CompanyIdList, objErrorObj)
        If objErrorObj.Message <> "" Then
        ElseIf arlCompany.Count > 0 Then
            Me.drp_company.DataSource = arlCompany
            Me.drp_company.DataValueField = "Id"
            Me.drp_company.DataTextField = "Name"
            Me.drp_company.DataBind()
        End If

    End Sub

    ''' <summary>
    ''' Puts a "None" entry with Id 0 at the top of the roster list before binding. An employee with
    ''' no roster has ShiftRosterId 0, and that value then matches "None" when it is selected later.
    ''' </summary>
    Private Sub LoadShiftRoster()
        Dim objErrorObj As New Common.ErrorObj
        Dim arlShiftRoster As New ArrayList
        Manage.ShiftRotationMasterManagement.GetShiftRosterNamesList(arlShiftRoster, objErrorObj)
        Dim objRecordList As New Common.RecordList
        objRecordList.Id = 0
        objRecordList.Name = "None"
        ' The "None" entry is added before the error check, so when loading fails the list holds
        ' only that entry and it is still bound.
        arlShiftRoster.Insert(0, objRecordList)
        If objErrorObj.Message <> "" Then
        Else
            Me.drp_ShiftRoster.DataSource = arlShiftRoster
            Me.drp_ShiftRoster.DataValueField = "Id"
            Me.drp_ShiftRoster.DataTextField = "Name"
            Me.drp_ShiftRoster.DataBind()
        End If

    End Sub
    ''' <summary>
    ''' Uses the same "None"/0 first entry as the roster list, so a ShiftGroupId of 0 selects it.
    ''' Because of that inserted entry, the count check below always passes.
    ''' </summary>
    Private Sub LoadShiftGroup()
        Dim objErrorObj As New Common.ErrorObj
        Dim arlShiftGroup As New ArrayList
        Manage.ShiftGroupManagement.GetShiftGroupNamesList(arlShiftGroup, objErrorObj)
        Dim objRecordList As New Common.RecordList
        objRecordList.Id = 0
        objRecordList.Name = "None"
        arlShiftGroup.Insert(0, objRecordList)
        If objErrorObj.Message <> "" Then
        ElseIf arlShiftGroup.Count > 0 Then
            Me.drp_ShiftGroup.DataSource = arlShiftGroup
            Me.drp_ShiftGroup.DataValueField = "Id"
            Me.drp_ShiftGroup.DataTextField = "Name"
            Me.drp_ShiftGroup.DataBind()
        End If
    End Sub

    Private Sub LoadCategory()
        Dim objErrorObj As New Common.ErrorObj
        Dim arlCategory As New ArrayList
        Manage.CategoryManagement.GetCategoryNamesList(arlCategory, objErrorObj)
        If objErrorObj.Message <> "" Then
        ElseIf arlCategory.Count > 0 Then
            Me.drp_category.DataSource = arlCategory
            Me.drp_category.DataValueField = "Id"
            Me.drp_category.DataTextField = "Name"
            Me.drp_category.DataBind()
        End If
    End Sub


    ''' <summary>
    ''' Clears the combobox first, so calling this more than once does not duplicate options. Each
    ''' designation becomes an option whose value and text are the same string.
    ''' </summary>
    Public Sub LoadDesignation()
        drp_Designation.Options.Clear()

        Dim objErrorObj As New Common.ErrorObj
        Dim arlDesignation As New ArrayList
        Manage.EmployeeManagement.GetDesignationFromEmployee(arlDesignation, objErrorObj)
        If objErrorObj.Message <> "" Then
        Else


            Dim designation As String

            For Each designation In arlDesignation
                ' Double quotes are removed here. LoadEmployeeOfficialDetailsById removes them the
                ' same way before its FindByText lookup, so stored values containing quotes still
                ' match an option.
                designation = designation.Replace("""", "")
                Me.drp_Designation.AddOption(designation, designation, "")
            Next


        End If
    End Sub

    ''' <summary>
    ''' Builds the grade combobox in the same way as designation: clear it, strip double quotes, and
    ''' use one string as both value and text. On an error the list is left empty.
    ''' </summary>
    Public Sub LoadGrade()
        drp_Grade.Options.Clear()
        Dim objErrorObj As New Common.ErrorObj
        Dim arlGrade As New ArrayList
        Manage.EmployeeManagement.GetGradeFromEmployee(arlGrade, objErrorObj)
        If objErrorObj.Message <> "" Then
        Else
            Dim Grade As String

            For Each Grade In arlGrade
                Grade = Grade.Replace("""", "")
                Me.drp_Grade.AddOption(Grade, Grade, "")
            Next


        End If
    End Sub

    ''' <summary>
    ''' Builds the team combobox with the same clear, strip-quotes and value-equals-text pattern.
    ''' The saved employee's team is matched against these texts later.
    ''' </summary>
    Public Sub LoadTeam()
        Me.drp_Team.Options.Clear()
        Dim objErrorObj As New Common.ErrorObj
        Dim arlTeam As New ArrayList
        Manage.EmployeeManagement.GetTeamFromEmployee(arlTeam, objErrorObj)
        If objErrorObj.Message <> "" Then
        Else
            Dim Team As String

            For Each Team In arlTeam
                Team = Team.Replace("""", "")
                Me.drp_Team.AddOption(Team, Team, "")
            Next


        End If
    End Sub

    ''' <summary>
    ''' Builds the location combobox with the same clear, strip-quotes and value-equals-text
    ''' pattern.
    ''' </summary>
    Public Sub LoadLocation()
        Me.drp_Location.Options.Clear()
        Dim objErrorObj As New Common.ErrorObj
        Dim arlLocation As New ArrayList
        Manage.EmployeeManagement.GetLocationFromEmployee(arlLocation, objErrorObj)
        If objErrorObj.Message <> "" Then
        Else
            Dim Location As String

            For Each Location In arlLocation
                Location = Location.Replace("""", "")
                Me.drp_Location.AddOption(Location, Location, "")
            Next


        End If
    End Sub

    ''' <summary>
    ''' Builds the employment-type combobox with the same clear, strip-quotes and value-equals-text
    ''' pattern. Save sends back the combobox Text, so a typed value that is not in the list is
    ''' saved as typed.
    ''' </summary>
    Public Sub LoadEmployementType()
        Me.drp_EmploymentType.Options.Clear()
        Dim objErrorObj As New Common.ErrorObj
        Dim arlEmployeementType As New ArrayList
        Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(arlEmployeementType, objErrorObj)
        If objErrorObj.Message <> "" Then
        Else


            Dim EmployeementType As String

            For Each EmployeementType In arlEmployeementType
                EmployeementType = EmployeementType.Replace("""", "")
                Me.drp_EmploymentType.AddOption(EmployeementType, EmployeementType, "")
            Next

        End If
    End Sub

    ''' <summary>
    ''' One department list feeds both the single-select department dropdown and the "available"
    ''' list box used for department access.
    ''' </summary>
    Private Sub LoadDepartment()
        Dim objErrorObj As New Common.ErrorObj
        Dim arlDepartment As New ArrayList
        Manage.DepartmentManagement.GetDepartmentNamesList(arlDepartment, objErrorObj)
        If objErrorObj.Message <> "" Then
        ElseIf arlDepartment.Count > 0 Then
            Me.drp_department.DataSource = arlDepartment
            Me.drp_department.DataValueField = "Id"
            Me.drp_department.DataTextField = "Name"
            Me.drp_department.DataBind()


            lst_AvailableField.DataSource = arlDepartment
            lst_AvailableField.DataValueField = "Id"
            lst_AvailableField.DataTextField = "Name"
            lst_AvailableField.DataBind()

            ' Empties the "assigned" list box. LoadEmployeeDepartmentandLoginDetails then moves
            ' the employee's departments into it from the available list.
            lst_exportToCsv.Items.Clear()

        End If
    End Sub

    ''' <summary>
    ''' The two fixed strings are both value and text. btn_Save_Click compares the selected value
    ''' with "Resigned" to decide whether the resignation date is read.
    ''' </summary>
    Private Sub LoadStatus()
        Dim GradeOptions() As String = New String() {"Working", "Resigned"}
        Me.drp_Status.DataSource = GradeOptions
        Me.drp_Status.DataBind()


    End Sub
    ''' <summary>
    ''' Fetches the employee by the id in the hidden field and copies each field into its control.
    ''' It then calls LoadEmployeeDepartmentandLoginDetails. If the fetch reports an error, the form
    ''' is left as the loaders built it.
    ''' </summary>
    Private Sub LoadEmployeeOfficialDetailsById()
        Dim objEmployee As New Employee
        Dim objErrorObj As New Common.ErrorObj
        objEmployee.EmployeeId = CInt(Hdn_EmployeeId.Value)
        Manage.EmployeeManagement.GetEmployeeDetailsById(objEmployee, objErrorObj)


        If objErrorObj.Message <> "" Then

        Else
            txt_employeeName.Text = objEmployee.EmployeeName
            txt_Employeecode.Text = objEmployee.EmployeeCode
            Me.drp_company.Value = objEmployee.CompanyId
            Me.drp_department.Value = objEmployee.DepartmentId
            Me.drp_category.Value = objEmployee.CategoryId

            Me.drp_ShiftGroup.SelectedValue = objEmployee.ShiftGroupId
            Me.drp_Status.Value = objEmployee.Status

            Dim DT As DateTime
            DT = New DateTime
            ' Formatting to yyyy-MM-dd and parsing back drops the time of day, so only the date
            ' parts are used below.
            DT = CDate(objEmployee.DOJ.ToString("yyyy-MM-dd"))
            ' Day and month are padded to two digits, the same shape btn_Save_Click joins into
            ' yyyy-MM-dd. For example, 5 March 2021 becomes day "05", month "03" and year "2021".
            If DT.Day.ToString().Length = 1 Then
                drp_DOJday.Value = "0" & DT.Day
            Else
                drp_DOJday.Value = CStr(DT.Day)
            End If

            If DT.Month.ToString().Length = 1 Then
                drp_DOJmonth.Value = "0" & DT.Month
            Else
                drp_DOJmonth.Value = CStr(DT.Month)
            End If
            drp_DOJYear.Value = CStr(DT.Year)

            DT = New DateTime
            ' The confirmation date uses the same trim-and-pad steps as the joining date.
            DT = CDate(objEmployee.DOC.ToString("yyyy-MM-dd"))

            If DT.Day.ToString().Length = 1 Then
                drp_DOCday.Value = "0" & DT.Day
            Else
                drp_DOCday.Value = CStr(DT.Day)
            End If

            If DT.Month.ToString().Length = 1 Then
                drp_DOCmonth.Value = "0" & DT.Month
            Else
                drp_DOCmonth.Value = CStr(DT.Month)
            End If

            drp_DOCYear.Value = CStr(DT.Year)


            DT = New DateTime
            ' The resignation date is loaded the same way even when the status is "Working". In
            ' that case it shows whatever default date is stored, because save writes Nothing for
            ' non-resigned employees.
            DT = CDate(objEmployee.DOR.ToString("yyyy-MM-dd"))
            If DT.Day.ToString().Length = 1 Then
                drp_DORday.Value = "0" & DT.Day
            Else
                drp_DORday.Value = CStr(DT.Day)
            End If

            If DT.Month.ToString().Length = 1 Then
                drp_DORmonth.Value = "0" & DT.Month
            Else
                drp_DORmonth.Value = CStr(DT.Month)
            End If

            drp_DORYear.Value = CStr(DT.Year)

            ' The stored holiday group is one less than the item index. For example, group 0
            ' selects the second item.
            drp_HolidayGroup.SelectedIndex = objEmployee.HolidayGroup + 1

            ' Any gender other than "Female" or "Male" leaves the radio list as it was.
            If objEmployee.Gender = "Female" Then
                rbtn_Sex.SelectedIndex = 1
            ElseIf (objEmployee.Gender = "Male") Then
                rbtn_Sex.SelectedIndex = 0
            End If

            ' Combobox options are found by their quote-stripped text. If no option matches, the
            ' combobox text and selection stay unchanged, and a later save sends that text
            ' instead.
            Dim selectedValue As OboutInc.Combobox.[Option] = drp_Designation.Options.FindByText(objEmployee.Designation.Replace("""", ""))
            If selectedValue IsNot Nothing Then
                drp_Designation.Text = selectedValue.Text
                drp_Designation.SelectedIndex = drp_Designation.Options.IndexOf(selectedValue)
            End If

            Dim selectedEmploymentValue As OboutInc.Combobox.[Option] = drp_EmploymentType.Options.FindByText(objEmployee.EmployementType.Replace("""", ""))
            If selectedEmploymentValue IsNot Nothing Then
                drp_EmploymentType.Text = selectedEmploymentValue.Text
                drp_EmploymentType.SelectedIndex = drp_EmploymentType.Options.IndexOf(selectedEmploymentValue)
            End If


            Dim selectedGradeValue As OboutInc.Combobox.[Option]
            ' Location is selected through the same text lookup. If nothing matches, the previous
            ' text stays in place.
            Dim selectedLocationValue As OboutInc.Combobox.[Option] = drp_Location.Options.FindByText(objEmployee.Location.Replace("""", ""))

            If selectedLocationValue IsNot Nothing Then
                drp_Location.Text = selectedLocationValue.Text

                drp_Location.SelectedIndex = drp_Location.Options.IndexOf(selectedLocationValue)

            End If

            selectedGradeValue = drp_Grade.Options.FindByText(objEmployee.Grade.Replace("""", ""))
            If selectedGradeValue IsNot Nothing Then
                drp_Grade.Text = selectedGradeValue.Text
                drp_Grade.SelectedIndex = drp_Grade.Options.IndexOf(selectedGradeValue)

            End If


            Dim selectedTeamValue As OboutInc.Combobox.[Option] = drp_Team.Options.FindByText(objEmployee.Team.Replace("""", ""))
            If selectedTeamValue IsNot Nothing Then
                drp_Team.Text = selectedTeamValue.Text
                drp_Team.SelectedIndex = drp_Team.Options.IndexOf(selectedTeamValue)
            End If


            txt_AadhaarNumber.Text = objEmployee.AadhaarNumber
            txt_DeviceCode.Text = objEmployee.DeviceCode
            ' The roster is selected by id. An id of 0 selects the "None" entry that
            ' LoadShiftRoster inserted.
            drp_ShiftRoster.SelectedValue = objEmployee.ShiftRosterId
            txt_RFIDCardNumber.Text = objEmployee.EmployeeRFIDNumber
            ' Must run after LoadDepartment, because it moves items out of lst_AvailableField. It
            ' passes the employee object already loaded above instead of fetching it again.
            LoadEmployeeDepartmentandLoginDetails(objEmployee)
        End If
    End Sub

    ''' <summary>
    ''' Fills the personal-details tab from a separate query. A failure is shown in this tab's error
    ''' label and leaves its fields empty.
    ''' </summary>
    Private Sub LoadEmployeeOtherDetailsById()
        lbl_InvalidError1.Text = ""
        Dim objEmployee As New Employee
        Dim objErrorObj As New Common.ErrorObj
        objEmployee.EmployeeId = CInt(Hdn_EmployeeId.Value)
        Manage.EmployeeManagement.GetEmployeeotherDetailsById(objEmployee, objErrorObj)


        If objErrorObj.Message <> "" Then
            lbl_InvalidError1.Text = objErrorObj.Message

        Else

            txt_fatherName.Text = objEmployee.FatherName
            txt_MotherName.Text = objEmployee.MotherName
            txt_nominee1.Text = objEmployee.Nomenee1
            txt_nominee2.Text = objEmployee.Nomenee2
            txt_PermanentAddress.Text = objEmployee.PermanentAddress
            txt_placeofBirth.Text = objEmployee.PlaceOfBirth
            txt_ResidentailAddress.Text = objEmployee.ResidentialAddress
            txt_ContactNo.Text = objEmployee.ContactNo
            txt_EmailId.Text = objEmployee.Email
            txt_Remarks.Text = objEmployee.Remarks
            txt_BloodGroup.Text = objEmployee.BloodGroup

            Dim DT As DateTime
            DT = New DateTime
            ' The birth date goes through the same trim-to-date and two-digit padding used for the
            ' official dates.
            DT = CDate(objEmployee.DOB.ToString("yyyy-MM-dd"))

            If DT.Day.ToString().Length = 1 Then
                drp_DOBDay.Value = "0" & DT.Day
            Else
                drp_DOBDay.Value = CStr(DT.Day)
            End If

            If DT.Month.ToString().Length = 1 Then
                drp_DOBMonth.Value = "0" & DT.Month
            Else
                drp_DOBMonth.Value = CStr(DT.Month)
            End If

            drp_DOBYear.Value = CStr(DT.Year)

        End If
    End Sub
    ''' <summary>
    ''' Shows the login name and notification flag. It then splits departments between the two list
    ''' boxes: each department in the employee's access list is moved from "available" to
    ''' "assigned".
    ''' </summary>
    Private Sub LoadEmployeeDepartmentandLoginDetails(ByRef objEmployee As Employee)
        Dim ErrorObj As New Common.ErrorObj
        Dim intI As Integer
        txt_LoginName.Text = objEmployee.LoginName

        Try
            ' The flag is stored as a string. Save writes "-1" or "0", and CBool("-1") is True. A
            ' value that cannot be converted is ignored and the checkbox keeps its state.
            chk_ReceiveNotification.Checked = CBool(objEmployee.IsRecieveNotification)
        Catch ex As Exception

        End Try

        ' The stored password is never sent to the browser. btn_OK_Click treats an empty password
        ' box as "keep the current password".
        hdn_EmployeePasword.Value = String.Empty
        ErrorObj = New Common.ErrorObj
        ' The department id list is loaded into the same employee object, which is why it is
        ' passed ByRef.
        Manage.EmployeeManagement.GetEmployeeDepartmentsList(objEmployee, ErrorObj)
        Dim iDepartment As Integer

        intI = 0
        For Each iDepartment In objEmployee.EmployeeDepartmentList
            intI = 0
            While (intI < lst_AvailableField.Items.Count)
                ' The integer department id is compared with the list item's string value. VB
                ' converts them for the comparison. A match is copied to the assigned list and
                ' removed from the available one.
                If iDepartment = lst_AvailableField.Items(intI).Value Then
                    lst_exportToCsv.Items.Add(lst_AvailableField.Items(intI))
                    lst_AvailableField.Items.RemoveAt(intI)
                End If
                intI = intI + 1
            End While
        Next
    End Sub

    ''' <summary>
    ''' Reads the official-details form into a new Employee and checks the dates and employee code,
    ''' stopping at the first failure. It then adds the employee when the hidden id is 0 and updates
    ''' otherwise. After a successful save it assigns shifts from rosters. Every outcome writes an
    ''' audit entry.
    ''' </summary>
    Protected Sub btn_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Save.Click
        Lbl_InvalidError.Text = ""
        Lbl_InvalidError.ForeColor = Color.Red
        Dim objEmployeeSave As New Employee
        Dim objErrorObj As New Common.ErrorObj
        objEmployeeSave.EmployeeId = CInt(Hdn_EmployeeId.Value)
        objEmployeeSave.EmployeeName = Trim(txt_employeeName.Text)
        objEmployeeSave.EmployeeCode = Trim(txt_Employeecode.Text)
        objEmployeeSave.CompanyId = drp_company.Value
        objEmployeeSave.DepartmentId = drp_department.Value
        objEmployeeSave.CategoryId = drp_category.Value
        objEmployeeSave.ShiftGroupId = drp_ShiftGroup.SelectedValue
        objEmployeeSave.Status = drp_Status.Value

        Dim DateOfJoin As String = ""
        ' Builds "yyyy-MM-dd" from the three dropdowns, for example "2021-03-05". The string is
        ' checked by ValidateTime before CDate parses it.
        DateOfJoin = drp_DOJYear.Value & "-" & drp_DOJmonth.Value & "-" & drp_DOJday.Value

        Dim DateOfCOnfirmation As String = ""
        DateOfCOnfirmation = drp_DOCYear.Value & "-" & drp_DOCmonth.Value & "-" & drp_DOCday.Value

        If Not (CommonFunctions.ValidateTime(DateOfJoin)) Then
            Lbl_InvalidError.Text = "Please enter valid Date of joining"
            Exit Sub
        End If

        If Not (CommonFunctions.ValidateTime(DateOfCOnfirmation)) Then
            Lbl_InvalidError.Text = "Please enter valid Date of confirmation"
            Exit Sub
        End If


        ' CDate runs only after both dates passed validation, so an impossible date such as
        ' "2021-02-30" is meant to be caught above, not turned into an exception here.
        objEmployeeSave.DOJ = CDate(drp_DOJYear.Value & "-" & drp_DOJmonth.Value & "-" & drp_DOJday.Value)
        objEmployeeSave.DOC = CDate(drp_DOCYear.Value & "-" & drp_DOCmonth.Value & "-" & drp_DOCday.Value)

        ' These combobox fields save whatever text is shown, whether it was picked from the list
        ' or typed in.
        objEmployeeSave.Designation = drp_Designation.Text
        objEmployeeSave.EmployementType = drp_EmploymentType.Text
        objEmployeeSave.Location = drp_Location.Text

        If rbtn_Sex.SelectedIndex = 1 Then
            objEmployeeSave.Gender = "Female"
        Else
            objEmployeeSave.Gender = "Male"
        End If
        objEmployeeSave.Grade = drp_Grade.Text
        objEmployeeSave.Team = drp_Team.Text

        ' The holiday group is saved from the item value, while loading selects it by index with a
        ' +1 offset.
        objEmployeeSave.HolidayGroup = drp_HolidayGroup.Value
        objEmployeeSave.ShiftRosterId = drp_ShiftRoster.SelectedValue
        objEmployeeSave.BloodGroup = txt_BloodGroup.Text


        ' A resignation date is read and checked only for "Resigned" employees. For everyone else
        ' DOR is set to Nothing, which is the default value of the date type.
        If drp_Status.Value = "Resigned" Then
            Dim DateOfReSign As String = ""
            DateOfReSign = drp_DORYear.Value & "-" & drp_DORmonth.Value & "-" & drp_DORday.Value

            If Not (CommonFunctions.ValidateTime(DateOfReSign)) Then
                Lbl_InvalidError.Text = "Please enter valid Date of resigining"
                Exit Sub
            End If

            objEmployeeSave.DOR = CDate(drp_DORYear.Value & "-" & drp_DORmonth.Value & "-" & drp_DORday.Value)
        Else
            objEmployeeSave.DOR = Nothing
        End If

        Dim objMasterSettings As MasterSettings
        objMasterSettings = Session("MasterSettings")
        ' Follows the same master setting that disabled the device code box on load. When it is
        ' set, the device code always comes from the employee code text.
        If (objMasterSettings.IsEmpCodeAndEmpCodeInDeviceIsSame = True) Then
            objEmployeeSave.DeviceCode = txt_Employeecode.Text
        Else
            objEmployeeSave.DeviceCode = txt_DeviceCode.Text
        End If

        objEmployeeSave.AadhaarNumber = txt_AadhaarNumber.Text
        objEmployeeSave.EmployeeRFIDNumber = txt_RFIDCardNumber.Text

        ' The numeric check applies only when the code is not empty and alphanumeric codes are
        ' turned off. For example, "A12" is rejected and "012" passes.
        If objEmployeeSave.EmployeeCode <> "" AndAlso objMasterSettings.IsAlphaNumericEmployeeCode = False AndAlso CommonFunctions.ValidateNumeric(objEmployeeSave.EmployeeCode) = False Then
            Lbl_InvalidError.Text = "Employee Code Should be Numeric only."
            Exit Sub
        End If

        objEmployeeSave.LastModifiedBy = CType(Session("LoginUser"), Admin.User).Login

        Dim objAuditLog As New AuditLogs
        objAuditLog.AuditLogType = "AdminAuditLogs"
        ' An id of 0 means a new employee. The add and update branches are built the same way,
        ' differing only in the manager call and the message wording.
        If objEmployeeSave.EmployeeId = 0 Then
            Manage.EmployeeManagement.AddEmployee(objEmployeeSave, objErrorObj)
            If objErrorObj.Message <> "" Then

                objAuditLog.UserName = CType(Session("LoginUser"), Admin.User).Login
                objAuditLog.OperationType = "Add Employee " & objEmployeeSave.EmployeeCode
                objAuditLog.Description = "Failure."

                GenerateAuditLog(objAuditLog)
                Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)

                Lbl_InvalidError.Text = objErrorObj.Message


            Else

                objErrorObj = New Common.ErrorObj
                ' Roster shifts are assigned only after the employee save succeeds, using a fresh
                ' error object. If this step fails, the save still counts as done: the message is
                ' shown in blue and the audit says "Failure.".
                Manage.ShiftRotationMasterManagement.AddEmployeeShiftFromRosters(objEmployeeSave, objErrorObj)

                objAuditLog.UserName = CType(Session("LoginUser"), Admin.User).Login
                objAuditLog.OperationType = "Add Employee " & objEmployeeSave.EmployeeCode
                objAuditLog.Description = If(objErrorObj.Message = "", "Success.", "Failure.")

                ' GenerateAuditLog fills in the IP address, time and URL. It must run before
                ' AddAuditLogDetails stores the entry.
                GenerateAuditLog(objAuditLog)
                Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)

                Lbl_InvalidError.ForeColor = Color.Blue
                Lbl_InvalidError.Text = If(objErrorObj.Message = "", "Employee Added Successfully.", "Employee Added, but shifts from rosters were not assigned. " & objErrorObj.Message)
            End If
        Else
            Manage.EmployeeManagement.UpdateEmployeeById(objEmployeeSave, objErrorObj)
            If objErrorObj.Message <> "" Then

                objAuditLog.UserName = CType(Session("LoginUser"), Admin.User).Login
                objAuditLog.OperationType = "Update Employee " & objEmployeeSave.EmployeeCode
                objAuditLog.Description = "Failure."

                GenerateAuditLog(objAuditLog)
                Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)

                Lbl_InvalidError.Text = objErrorObj.Message


            Else

                objErrorObj = New Common.ErrorObj
                Manage.ShiftRotationMasterManagement.AddEmployeeShiftFromRosters(objEmployeeSave, objErrorObj)

                objAuditLog.UserName = CType(Session("LoginUser"), Admin.User).Login
                objAuditLog.OperationType = "Update Employee " & objEmployeeSave.EmployeeCode
                objAuditLog.Description = If(objErrorObj.Message = "", "Success.", "Failure.")

                GenerateAuditLog(objAuditLog)
                Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)

                Lbl_InvalidError.ForeColor = Color.Blue
                Lbl_InvalidError.Text = If(objErrorObj.Message = "", "Employee Updated Successfully.", "Employee Updated, but shifts from rosters were not assigned. " & objErrorObj.Message)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Queues device commands that add this employee, with the stored biometrics, to every device.
    ''' </summary>
    Protected Sub btn_AddToDevice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_AddToDevice.Click
        AddOrDeleteEmployeeToDevice("AddToDevice")
    End Sub
    ''' <summary>
    ''' Queues a delete-user command for this employee's device code on every device.
    ''' </summary>
    Protected Sub btn_DeleteFromDevice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_DeleteFromDevice.Click
        AddOrDeleteEmployeeToDevice("DeleteFromDevice")
    End Sub
    ''' <summary>
    ''' Stamps an audit entry with the client IP, the local time as "yyyy-MM-dd HH:mm:ss" and the
    ''' full request URL. It fills in the caller's object instead of returning a new one.
    ''' </summary>
    Private Sub GenerateAuditLog(ByRef objAuditLog As AuditLogs)
        Dim strHostIPAddress As String = CommonFunctions.GetIpAddress()

        objAuditLog.IPAddress = strHostIPAddress
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString()
    End Sub
    ''' <summary>
    ''' Reloads the employee and their biometrics from the database, so changes in the form that
    ''' have not been saved are not sent. For each device row, it queues commands by serial number.
    ''' Commands go into a queue instead of running at once, which is why the success text points to
    ''' DeviceCommands.
    ''' </summary>
    Public Sub AddOrDeleteEmployeeToDevice(ByVal OperationType As String)
        Dim ErrorObj As New Common.ErrorObj
        Dim objEmployee As New Employee
        objEmployee.EmployeeId = CInt(Hdn_EmployeeId.Value)
        Manage.EmployeeManagement.GetEmployeeDetailsById(objEmployee, ErrorObj)

        Dim dvEmployeeBio As New DataView
        Manage.EmployeeManagement.GetEmployeeBioWithFilterExperession(dvEmployeeBio, "EmployeeId=" & CInt(Hdn_EmployeeId.Value) & " ", ErrorObj)


        Dim UserPin As String = ""
        Dim UserName As String = ""
        Dim UserGroup As String = ""
        Dim Card As String = ""
        Dim Password As String = ""
        ' Privilege defaults to "0". If reading it from the employee throws, that default is used.
        Dim Privilege As String = "0"


        UserPin = objEmployee.DeviceCode
        UserName = objEmployee.EmployeeName
        Password = objEmployee.EmployeeDevicePassword
        UserGroup = objEmployee.EmployeeDeviceGroup
        Card = objEmployee.EmployeeRFIDNumber
        Dim EmployeeId As Integer = objEmployee.EmployeeId
        Try
            Privilege = objEmployee.Privilege
        Catch ex As Exception

        End Try

        Dim dvDevices As New DataView
        Manage.DeviceManagement.GetDeviceDetails(dvDevices, ErrorObj, "", "")

        If OperationType = "AddToDevice" Then
            Try
                ErrorObj = New Common.ErrorObj
                For Each drvDevice As DataRowView In dvDevices
                    Dim drDevice As DataRow
                    drDevice = drvDevice.Row
                    Dim SerialNumber As String = ""
                    SerialNumber = drDevice("SerialNumber").ToString
                    ' For each device, the user record is queued first, then that user's
                    ' fingerprint, palm and face templates, all keyed by the same trimmed PIN.
                    ExecuteDeviceCommands_AddUser(Trim(UserPin), Trim(UserName), Trim(Privilege), Trim(Password), Trim(Card), Trim(UserGroup), SerialNumber)


                    If (dvEmployeeBio.Table IsNot Nothing) Then
                        ' The filter is the same for every device. It limits the biometric rows to
                        ' this employee before each template type is scanned.
                        dvEmployeeBio.RowFilter = " EmployeeId=" & EmployeeId & ""
                        For Each drVBio As DataRowView In dvEmployeeBio

                            ' An exception while queuing fingerprints is not caught locally. It
                            ' reaches the outer handler, which stops the remaining devices and
                            ' shows the exception text.
                            If drVBio("BioType") = "Fingerprint" Then
                                Dim FID As String = ""
                                Dim FingerPrint As String = ""
                                FID = drVBio("BioId")
                                FingerPrint = drVBio("Bio")
                                ExecuteDeviceCommands_AddUserFingerPrint(Trim(UserPin), FID, FingerPrint, SerialNumber)
                            End If
                        Next

                        Try

                            ' Palm and face errors are caught and ignored, so a bad row skips the
                            ' rest of that type for the current device without stopping the loop.
                            For Each drVBio As DataRowView In dvEmployeeBio
                                If drVBio("BioType") = "Palm" Then

                                    Dim PalmID As String = ""
                                    Dim Palm As String = ""
                                    Dim Version As String = ""
                                    PalmID = drVBio("BioId")
                                    Palm = drVBio("Bio")
                                    Version = drVBio("BioVersion")
                                    ExecuteDeviceCommands_AddUserPalm(Trim(UserPin), PalmID, Palm, Version, SerialNumber)
                                End If
                            Next

                        Catch ex As Exception

                        End Try

                        Try


                            For Each drVBio As DataRowView In dvEmployeeBio
                                If drVBio("BioType") = "Face" Then


                                    Dim Face As String = ""
                                    Dim Face1 As String = ""
                                    Dim Face2 As String = ""

                                    Try


                                        Face1 = drVBio("FaceBio1")
                                        Face2 = drVBio("FaceBio2")
                                        ' The face template is split across two columns and joined
                                        ' here. If either column cannot be read, Face stays empty.
                                        Face = Face1 + Face2

                                    Catch ex As Exception

                                    End Try

                                    Dim FacedecString As String
                                    ' The database type code decides the source: the joined
                                    ' two-part value or the single Bio column. Either way it is
                                    ' decrypted before being sent.
                                    If eTimeTrackLiteLibrary.DatabaseConnection.DBTypeCode = "123" Then
                                        FacedecString = Encryption64.Decrypt(Face, "YOUR_ENCRYPTION_KEY")
                                    Else
                                        FacedecString = Encryption64.Decrypt(drVBio("Bio"), "YOUR_ENCRYPTION_KEY")

                                    End If


                                    Dim FID As String = ""
                                    Dim Bio As String = ""
                                    FID = drVBio("BioId")
                                    Bio = FacedecString
                                    ExecuteDeviceCommands_AddUserFace(Trim(UserPin), FID, FacedecString, SerialNumber)
                                End If
                            Next
                        Catch ex As Exception

                        End Try


                    End If
                Next


                Lbl_InvalidError.Text = "Employee added to all devices.Check status in DeviceCommands"
            Catch ex As Exception
                Lbl_InvalidError.Text = ex.ToString
            End Try
        ElseIf OperationType = "DeleteFromDevice" Then
            Try
                ErrorObj = New Common.ErrorObj
                For Each drvDevice As DataRowView In dvDevices
                    Dim drDevice As DataRow
                    drDevice = drvDevice.Row
                    Dim SerialNumber As String = ""
                    SerialNumber = drDevice("SerialNumber").ToString
                    ExecuteDeviceCommands_DeleteUser(Trim(UserPin), SerialNumber)
                Next
                Lbl_InvalidError.Text = "Employee deleted from all devices.Check status in DeviceCommands"
            Catch ex As Exception
                Lbl_InvalidError.Text = ex.ToString
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds one tab-separated "DATA USER" line ending with a line feed and queues it for the
    ''' device with that serial number. An empty serial number queues nothing. A queue error is
    ''' shown as a browser alert.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUser(ByVal UserPin As String, ByVal UserName As String, ByVal Privilege As String, ByVal Password As String, ByVal Card As String, ByVal UserGroup As String, ByVal SerialNumber As String)

        Dim objErrorObj As New Common.ErrorObj
        Dim objDeviceCommand As New DeviceCommand
        Dim TransferTime As String
        Dim ExecuteTime As String

        Dim strCard As String = ""
        If (Card <> "") Then
            ' The pattern is not anchored, so any card containing a letter or digit, for example
            ' "1234", is sent unchanged. Only other values go through the integer-to-hex
            ' conversion.
            If (System.Text.RegularExpressions.Regex.IsMatch(Card, "[a-zA-Z0-9]")) Then
                strCard = Card
            Else
                Dim IntCard As Integer = CInt(Card)
                CommonFunctions.ConvertToHex(IntCard, strCard)
            End If
        End If

        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA USER PIN=" & UserPin & Chr(9) & "Name=" & UserName & Chr(9) & "Pri=" & Privilege & Chr(9) & "Passwd=" & Password & Chr(9) & "Card=" & strCard & Chr(9) & "Grp=" & UserGroup & vbLf
        objDeviceCommand.Type = "Add User"

        ' Every command uses the same fixed execute time and a transfer time set to the current
        ' minute, for example "2024-01-15 09:30".
        ExecuteTime = "1900-01-01"
        TransferTime = Now.ToString("yyyy-MM-dd HH:mm")

        If SerialNumber <> "" Then

            objDeviceCommand.Title = objDeviceCommand.Type & " " & UserPin
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, TransferTime, ExecuteTime, objErrorObj, 0, "")
            If objErrorObj.Message <> "" Then
                ShowMessage(objErrorObj.Message)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Queues one fingerprint template. Size is the length of the template string, so a
    ''' 1000-character template is sent with "Size=1000".
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserFingerPrint(ByVal UserPin As String, ByVal FID As String, ByVal FingerPrint As String, ByVal SerialNumber As String)
        Dim objErrorObj As New Common.ErrorObj
        Dim objDeviceCommand As New DeviceCommand
        Dim TransferTime As String
        Dim ExecuteTime As String


        Dim Size As Integer = FingerPrint.Length
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA FP PIN=" & UserPin & Chr(9) & "FID=" & FID & Chr(9) & "Valid=1" & Chr(9) & "Size=" & Size.ToString & Chr(9) & "TMP=" & FingerPrint & vbLf
        objDeviceCommand.Type = "Add User Fingerprint"

        ExecuteTime = "1900-01-01"
        TransferTime = Now.ToString("yyyy-MM-dd HH:mm")

        If SerialNumber <> "" Then

            objDeviceCommand.Title = "Add User " & UserPin & " Fingerprint " & FID
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, TransferTime, ExecuteTime, objErrorObj, 0, "")
            If objErrorObj.Message <> "" Then
                ShowMessage(objErrorObj.Message)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Queues one palm template in the BIODATA format, using the palm id as the index.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserPalm(ByVal UserPin As String, ByVal PalmID As String, ByVal Palm As String, ByVal Version As String, ByVal SerialNumber As String)
        Dim objErrorObj As New Common.ErrorObj
        Dim objDeviceCommand As New DeviceCommand
        Dim TransferTime As String
        Dim ExecuteTime As String

        ' The version has ".0" removed for MajorVer, so "12.0" becomes "12". MinorVer is always
        ' sent as 0.
        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE BIODATA Pin=" & UserPin & Chr(9) & "No=0" & Chr(9) & "Index=" & PalmID & Chr(9) & "Valid=1" & Chr(9) & "Duress=0" & Chr(9) & "Type=8" & Chr(9) & "MajorVer=" & Version.Replace(".0", "") & Chr(9) & "MinorVer=0" & Chr(9) & "Format=0" & Chr(9) & "Tmp=" & Palm & vbLf
        objDeviceCommand.Type = "Add User Palm"

        ExecuteTime = "1900-01-01"
        TransferTime = Now.ToString("yyyy-MM-dd HH:mm")

        If SerialNumber <> "" Then

            objDeviceCommand.Title = "Add User " & UserPin & " Palm " & PalmID
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, TransferTime, ExecuteTime, objErrorObj, 0, "")
            If objErrorObj.Message <> "" Then
                ShowMessage(objErrorObj.Message)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Queues one decrypted face template. Unlike the fingerprint command, SIZE is a fixed value
    ''' and is not worked out from the template length.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserFace(ByVal UserPin As String, ByVal FID As String, ByVal Face As String, ByVal SerialNumber As String)
        Dim objErrorObj As New Common.ErrorObj
        Dim objDeviceCommand As New DeviceCommand
        Dim TransferTime As String
        Dim ExecuteTime As String

        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA UPDATE FACE PIN=" & UserPin & Chr(9) & "FID=" & FID & Chr(9) & "SIZE=1648" & Chr(9) & "Valid=1" & Chr(9) & "TMP=" & Face & vbLf
        objDeviceCommand.Type = "Add User Face"

        ExecuteTime = "1900-01-01"
        TransferTime = Now.ToString("yyyy-MM-dd HH:mm")

        If SerialNumber <> "" Then

            objDeviceCommand.Title = "Add User " & UserPin & " Face " & FID
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, TransferTime, ExecuteTime, objErrorObj, 0, "")
            If objErrorObj.Message <> "" Then
                ShowMessage(objErrorObj.Message)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a delete line that carries only the PIN, queued under the same serial number and time
    ''' rules as the add commands.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_DeleteUser(ByVal UserPin As String, ByVal SerialNumber As String)
        Dim objErrorObj As New Common.ErrorObj
        Dim objDeviceCommand As New DeviceCommand
        Dim TransferTime As String
        Dim ExecuteTime As String

        objDeviceCommand.DeviceCommand = "C:UniqueId:DATA DEL_USER PIN=" & UserPin & vbLf
        objDeviceCommand.Type = "Delete User"

        ExecuteTime = "1900-01-01"
        TransferTime = Now.ToString("yyyy-MM-dd HH:mm")

        If SerialNumber <> "" Then
            objDeviceCommand.Title = objDeviceCommand.Type & " " & UserPin
            Manage.DeviceManagement.AddDeviceCommand(SerialNumber, objDeviceCommand, TransferTime, ExecuteTime, objErrorObj, 0, "")
            If objErrorObj.Message <> "" Then
                ShowMessage(objErrorObj.Message)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The message is JavaScript-encoded so quotes cannot break the alert string. Startup scripts
    ''' are kept by key, so with the fixed key only the first message registered in a request is
    ''' shown.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As String)
        Dim StrBuilder As String
        StrBuilder = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        Page.RegisterStartupScript("regJSval", StrBuilder)
    End Sub

    ''' <summary>
    ''' Saves the login name, password, notification flag and department access. The department
    ''' lists come back from hidden fields that the client fills, not from the list boxes
    ''' themselves.
    ''' </summary>
    Protected Sub btn_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_OK.Click
        lbl_LoginAndAccessError.Text = ""
        lbl_InvalidError1.ForeColor = Color.Red
        Dim EmployeeId As Integer = CInt(Hdn_EmployeeId.Value)
        Dim ExportValueNameList() As String
        Dim ExportNameList() As String
        Dim intL As Integer

        Dim SourceExportValueNameList() As String
        Dim SourceExportNameList() As String
        Dim ssource As Integer

        Dim objEmployee As New Employee
        objEmployee.EmployeeDepartmentList = New ArrayList
        Dim objErrorObj As New Common.ErrorObj
        objEmployee.EmployeeId = EmployeeId
        objEmployee.LoginName = Trim(txt_LoginName.Text)
        ' In VB, CInt(True) is -1, so a checked box is stored as "-1" and an unchecked one as "0".
        ' Loading reads it back with CBool.
        objEmployee.IsRecieveNotification = CStr(CInt(chk_ReceiveNotification.Checked))

        ' A new password is encrypted before saving. An empty box reuses the stored encrypted
        ' password, so the update does not clear it.
        If txt_Password.Text <> "" Then
            objEmployee.LoginPassword = EncryptPassword.getEncryptedPassword(txt_Password.Text)
        Else
            Dim objStoredEmployee As New Employee
            objStoredEmployee.EmployeeId = EmployeeId
            Manage.EmployeeManagement.GetEmployeeDetailsById(objStoredEmployee, New Common.ErrorObj)
            objEmployee.LoginPassword = objStoredEmployee.LoginPassword
        End If


        ExportValueNameList = Hdn_ExportValueName.Value.Split(",")
        ExportNameList = Hdn_ExportName.Value.Split(",")
        Dim elink As System.Web.UI.WebControls.ListItem
        intL = 0

        lst_exportToCsv.Items.Clear()

        ' The hidden values are split on commas, and the last element is skipped, which suits a
        ' list ending in a comma. For example, "3,7," splits into "3", "7" and "", and only ids 3
        ' and 7 are added.
        While (intL < ExportValueNameList.Length() - 1)
            elink = New System.Web.UI.WebControls.ListItem()
            elink.Value = ExportValueNameList(intL)
            elink.Text = ExportNameList(intL)
            lst_exportToCsv.Items.Add(elink)
            ' Each assigned department id goes into both the list box, so it survives this
            ' postback, and the list sent to the update.
            objEmployee.EmployeeDepartmentList.Add(elink.Value)
            intL = intL + 1
        End While

        SourceExportValueNameList = Hdn_SourceExportValueName.Value.Split(",")
        SourceExportNameList = Hdn_SourceExportName.Value.Split(",")
        Dim sElink As System.Web.UI.WebControls.ListItem
        lst_AvailableField.Items.Clear()
        ssource = 0

        ' The available list is rebuilt from its own hidden fields in the same trailing-comma
        ' form, so both boxes show what the user left on the client.
        While (ssource < SourceExportValueNameList.Length() - 1)
            sElink = New System.Web.UI.WebControls.ListItem()
            sElink.Value = SourceExportValueNameList(ssource)
            sElink.Text = SourceExportNameList(ssource)
            lst_AvailableField.Items.Add(sElink)
            ssource = ssource + 1
        End While

        objEmployee.LastModifiedBy = CType(Session("LoginUser"), Admin.User).Login

        Manage.EmployeeManagement.UpdateEmployeeLoginDetailsByEmployeeId(objEmployee, objErrorObj)
        If (objErrorObj.Message = "") Then
            lbl_InvalidError1.ForeColor = Color.Blue
            lbl_LoginAndAccessError.Text = "Employee Login And Department Access Details Updated Successfully. "
        Else
            lbl_InvalidError1.ForeColor = Color.Red
            lbl_LoginAndAccessError.Text = objErrorObj.Message
        End If

    End Sub
    ''' <summary>
    ''' Saves the personal-details tab. The birth date must pass validation before anything is sent,
    ''' and the result is shown in this tab's label: red for an error, blue for success.
    ''' </summary>
    Protected Sub btn_OtherUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_OtherUpdate.Click
        Dim objEmployeeOther As New Employee
        lbl_InvalidError1.Text = ""
        lbl_InvalidError1.ForeColor = Color.Red
        Dim objErrorObj As New Common.ErrorObj
        ' The string hidden value is converted to the integer id implicitly here, while the other
        ' handlers use CInt explicitly.
        objEmployeeOther.EmployeeId = Hdn_EmployeeId.Value
        objEmployeeOther.FatherName = txt_fatherName.Text
        objEmployeeOther.MotherName = txt_MotherName.Text

        objEmployeeOther.Nomenee1 = txt_nominee1.Text
        objEmployeeOther.Nomenee2 = txt_nominee2.Text
        objEmployeeOther.PermanentAddress = txt_PermanentAddress.Text
        objEmployeeOther.PlaceOfBirth = txt_placeofBirth.Text
        objEmployeeOther.ResidentialAddress = txt_ResidentailAddress.Text
        Dim DateOfBirth As String = ""
        DateOfBirth = drp_DOBYear.Value & "-" & drp_DOBMonth.Value & "-" & drp_DOBDay.Value

        ' The birth date is checked in the same yyyy-MM-dd form before CDate. An invalid date
        ' exits early and nothing is saved.
        If Not (CommonFunctions.ValidateTime(DateOfBirth)) Then
            lbl_InvalidError1.Text = "'Please enter valid Date of birth'"
            Exit Sub
        End If

        objEmployeeOther.DOB = CDate(drp_DOBYear.Value & "-" & drp_DOBMonth.Value & "-" & drp_DOBDay.Value)

        objEmployeeOther.BloodGroup = txt_BloodGroup.Text
        objEmployeeOther.ContactNo = txt_ContactNo.Text
        objEmployeeOther.Email = txt_EmailId.Text
        objEmployeeOther.Remarks = txt_Remarks.Text
        objEmployeeOther.LastModifiedBy = CType(Session("LoginUser"), Admin.User).Login

        Manage.EmployeeManagement.UpdateEmployeeotherDetailsById(objEmployeeOther, objErrorObj)
        If objErrorObj.Message <> "" Then
            lbl_InvalidError1.Text = objErrorObj.Message
        Else
            lbl_InvalidError1.ForeColor = Color.Blue
            lbl_InvalidError1.Text = "Employee Other Details Updated successfully."
        End If
    End Sub
End Class
