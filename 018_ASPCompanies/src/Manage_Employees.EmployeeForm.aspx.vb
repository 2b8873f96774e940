' Code-behind for the employee management page: it fills the form's dropdowns and lists from the
' library's employee, department and geofence lookups, and copies each list into hidden fields as
' comma-joined strings for use on the page. Two save routines build an Employee object from form
' controls and the grid record, check dates and codes, then call the library to add or update.
' They report every outcome, success included, by writing text into the record's "Error" key.
' After a successful add or update, shifts from rosters are assigned and an audit entry is stored.
' The save code casts and reads the session's "MasterSettings" and "LoginUser" objects, so both
' must be set first.
Imports eTimeTrackLiteLibrary
Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Obout.Grid

Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class Manage_Employees
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Fills the division dropdown with distinct division strings from the library and mirrors them
    ''' into two hidden fields. Divisions are plain strings with no separate id, so both hidden
    ''' fields end up holding the same text.
    ''' </summary>
    Public Sub LoadDivision()
        drp_Division.Options.Clear()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim arrDivisions As New ArrayList
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetDivisionFromEmployee(arrDivisions, objError)
        ' The hidden fields are reset before the error check, so a failed lookup leaves the
        ' dropdown and both fields empty rather than stale.
        hdn_DivisionIds.Value = ""
        hdn_Divisions.Value = ""
        If objError.Message = "" Then
            For Each sdiv As String In arrDivisions
                ' Only the loop variable is changed here, so the option text, the option value and
                ' both hidden entries get the value without double quotes.
                sdiv = sdiv.Replace("""", "")
                drp_Division.AddOption(sdiv, sdiv, "")
                hdn_DivisionIds.Value = hdn_DivisionIds.Value + sdiv + ","
                hdn_Divisions.Value = hdn_Divisions.Value + sdiv + ","
            Next
            ' Drops the trailing separator. For example, "North,South," becomes "North,South". An
            ' empty result list leaves both fields as "".
            If hdn_DivisionIds.Value <> "" Then
                hdn_DivisionIds.Value = hdn_DivisionIds.Value.Remove(hdn_DivisionIds.Value.LastIndexOf(","))
                hdn_Divisions.Value = hdn_Divisions.Value.Remove(hdn_Divisions.Value.LastIndexOf(","))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as LoadDivision, but with one hidden field: the grade dropdown and hdn_Grade
    ''' hold the quote-stripped grade strings, joined with commas.
    ''' </summary>
    Public Sub LoadGrade()
        drp_Grade.Options.Clear()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arrGrades As New ArrayList
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetGradeFromEmployee(arrGrades, objError)
        hdn_Grade.Value = ""
        If objError.Message = "" Then
            For Each sGrade As String In arrGrades
                sGrade = sGrade.Replace("""", "")
                hdn_Grade.Value = hdn_Grade.Value + sGrade + ","
                drp_Grade.AddOption(sGrade, sGrade, "")

            Next
            If hdn_Grade.Value <> "" Then
                hdn_Grade.Value = hdn_Grade.Value.Remove(hdn_Grade.Value.LastIndexOf(","))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for teams. On a lookup error the dropdown and hdn_Team are both left empty
    ''' because they are cleared first.
    ''' </summary>
    Public Sub LoadTeam()
        drp_Team.Options.Clear()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arrTeams As New ArrayList
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetTeamFromEmployee(arrTeams, objError)
        hdn_Team.Value = ""
        If objError.Message = "" Then
            For Each steam As String In arrTeams
                steam = steam.Replace("""", "")
                drp_Team.AddOption(steam, steam, "")
                hdn_Team.Value = hdn_Team.Value + steam + ","
            Next
            If hdn_Team.Value <> "" Then
                hdn_Team.Value = hdn_Team.Value.Remove(hdn_Team.Value.LastIndexOf(","))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for locations, filling two hidden fields with identical comma-joined text.
    ''' </summary>
    Public Sub LoadLocation()
        drp_Location.Options.Clear()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arrLocations As New ArrayList
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetLocationFromEmployee(arrLocations, objError)
        hdn_LocationsIds.Value = ""
        hdn_Locations.Value = ""
        If objError.Message = "" Then
            For Each sLocation As String In arrLocations
                sLocation = sLocation.Replace("""", "")
                drp_Location.AddOption(sLocation, sLocation, "")
                hdn_LocationsIds.Value = hdn_LocationsIds.Value + sLocation + ","
                hdn_Locations.Value = hdn_Locations.Value + sLocation + ","
            Next
            If hdn_LocationsIds.Value <> "" Then
                hdn_LocationsIds.Value = hdn_LocationsIds.Value.Remove(hdn_LocationsIds.Value.LastIndexOf(","))
                hdn_Locations.Value = hdn_Locations.Value.Remove(hdn_Locations.Value.LastIndexOf(","))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the employment type dropdown and its hidden fields, then also binds the filter
    ''' dropdown from the same list.
    ''' </summary>
    Public Sub LoadEmployementType()

        drp_EmploymentType.Options.Clear()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim arrEmployementTypes As New ArrayList
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(arrEmployementTypes, objError)
        hdn_EmploymentTypeIds.Value = ""
        hdn_EmploymentType.Value = ""
        If objError.Message = "" Then
            For Each sEmployeeType As String In arrEmployementTypes
                sEmployeeType = sEmployeeType.Replace("""", "")
                drp_EmploymentType.AddOption(sEmployeeType, sEmployeeType, "")
                hdn_EmploymentTypeIds.Value = hdn_EmploymentTypeIds.Value + sEmployeeType + ","
                hdn_EmploymentType.Value = hdn_EmploymentType.Value + sEmployeeType + ","
            Next
            If hdn_EmploymentTypeIds.Value <> "" Then
                hdn_EmploymentTypeIds.Value = hdn_EmploymentTypeIds.Value.Remove(hdn_EmploymentTypeIds.Value.LastIndexOf(","))
                hdn_EmploymentType.Value = hdn_EmploymentType.Value.Remove(hdn_EmploymentType.Value.LastIndexOf(","))
            End If
        End If
        ' "All" is inserted after the hidden fields are built, so it appears only in the filter
        ' dropdown. This step runs even when the lookup failed, in which case the filter shows
        ' just "All". The items bound here are the list's own strings: the quote stripping above
        ' changed only the loop variable.
        arrEmployementTypes.Insert(0, "All")
        drp_FilterEmployementType.DataSource = arrEmployementTypes
        drp_FilterEmployementType.DataBind()
        drp_FilterEmployementType.SelectedItem.Text = "All"
    End Sub


    ''' <summary>
    ''' Binds department records, read through their Id and Name properties, to the department
    ''' dropdown and the available-field list box. It also builds parallel hidden lists of ids and
    ''' names. On a lookup error or an empty list nothing is touched, so controls and hidden fields
    ''' keep whatever they held before.
    ''' </summary>
    Private Sub LoadDepartment()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arrDepartnmentList As New ArrayList

        eTimeTrackLiteLibrary.Manage.DepartmentManagement.GetDepartmentNamesList(arrDepartnmentList, objError)

        If objError.Message <> "" Then

        Else
            If arrDepartnmentList.Count > 0 Then
                drp_department.DataSource = arrDepartnmentList
                drp_department.DataValueField = "Id"
                drp_department.DataTextField = "Name"
                drp_department.DataBind()


                lst_AvailableField.DataSource = arrDepartnmentList
                lst_AvailableField.DataValueField = "Id"
                lst_AvailableField.DataTextField = "Name"
                lst_AvailableField.DataBind()

                ' The export list is cleared only on the path where departments were found.
                lst_exportToCsv.Items.Clear()
                hdn_DepartmentsIds.Value = ""
                hdn_Departments.Value = ""
                ' Ids and names are appended in the same order, so the nth id matches the nth
                ' name. For example, records (3, Sales) and (7, HR) give "3,7" and "Sales,HR".
                For Each param As Data.Common.RecordList In arrDepartnmentList
                    hdn_DepartmentsIds.Value = hdn_DepartmentsIds.Value + CStr(param.Id) + ","
                    hdn_Departments.Value = hdn_Departments.Value + param.Name + ","
                Next
                If hdn_DepartmentsIds.Value <> "" Then
                    hdn_DepartmentsIds.Value = hdn_DepartmentsIds.Value.Remove(hdn_DepartmentsIds.Value.LastIndexOf(","))
                    hdn_Departments.Value = hdn_Departments.Value.Remove(hdn_Departments.Value.LastIndexOf(","))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads geofence records into the dropdown. A placeholder with id 0 is placed first, but only
    ''' when at least one geofence exists.
    ''' </summary>
    Private Sub LoadGeofence()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arrGeofenceList As New ArrayList

        eTimeTrackLiteLibrary.Manage.GeofenceManagement.GetGeofenceNamesList(arrGeofenceList, objError)

        If objError.Message <> "" Then

        Else
            If arrGeofenceList.Count > 0 Then
                Dim lstr As New Data.Common.RecordList
                lstr.Id = 0
                lstr.Name = "--Select--"
                ' The placeholder goes into the list before the hidden fields are built, so it is
                ' part of them too. One geofence (4, Gate) gives "0,4" and "--Select--,Gate".
                arrGeofenceList.Insert(0, lstr)
                drp_Geofence.DataSource = arrGeofenceList
                drp_Geofence.DataValueField = "Id"
                drp_Geofence.DataTextField = "Name"
                drp_Geofence.DataBind()

                hdn_GeofencesIds.Value = ""
                hdn_Geofences.Value = ""
                For Each param As Data.Common.RecordList In arrGeofenceList
                    hdn_GeofencesIds.Value = hdn_GeofencesIds.Value + CStr(param.Id) + ","
                    hdn_Geofences.Value = hdn_Geofences.Value + param.Name + ","
                Next
                If hdn_GeofencesIds.Value <> "" Then
                    hdn_GeofencesIds.Value = hdn_GeofencesIds.Value.Remove(hdn_GeofencesIds.Value.LastIndexOf(","))
                    hdn_Geofences.Value = hdn_Geofences.Value.Remove(hdn_Geofences.Value.LastIndexOf(","))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The status choices are fixed. The save routine compares drp_Status.Value with the literal
    ''' "Resigned", so this text and that comparison must stay identical.
    ''' </summary>
    Private Sub LoadStatus()


        Dim arrStatus As String() = New String(1) {"Working", "Resigned"}

        drp_Status.DataSource = arrStatus

        drp_Status.DataBind()
        ' The hidden field is written by hand and must be kept in step with the array above.
        hdn_Status.Value = "Working,Resigned"
        ' The filter dropdown adds "All" ahead of the same two statuses.
        Dim arrStatus1 As String() = New String(2) {"All", "Working", "Resigned"}
        drp_FilterStatus.DataSource = arrStatus1
        drp_FilterStatus.DataBind()
    End Sub


    Public Sub ShowMessage(ByVal Msg As String, ByVal Caption As String)
        If Caption = "Error" Then

        End If
        Me.Focus()
    End Sub


    ''' <summary>
    ''' Builds an Employee from the form and grid record and adds it when EmployeeId is 0, otherwise
    ''' updates it. Every validation failure writes a message to e.Record("Error") and returns
    ''' before any library call. The same key also carries the success text back to the grid.
    ''' </summary>
    Public Sub AddOrUpdateEmployeeDetails(ByVal e As GridRecordEventArgs)
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        objEmployee.EmployeeId = Hdn_EmployeeId.Value
        objEmployee.EmployeeName = Trim(txt_employeeName.Text)
        objEmployee.EmployeeCode = Trim(txt_Employeecode.Text)
        objEmployee.CompanyId = drp_company.Value
        objEmployee.DepartmentId = drp_department.Value
        objEmployee.CategoryId = drp_category.Value
        objEmployee.ShiftGroupId = drp_ShiftGroup.SelectedValue
        objEmployee.Status = drp_Status.Value
        objEmployee.VerificationType = drp_VerificationType.SelectedValue
        ' If the geofence value cannot be assigned, it falls back to 0, the same id the
        ' "--Select--" placeholder uses.
        Try
            objEmployee.GeofenceId = drp_Geofence.Value
        Catch ex As Exception
            objEmployee.GeofenceId = 0
        End Try


        ' With the expiry rule on, dates are composed from the dropdown parts and normalised. For
        ' example, "2024-3-5" becomes "2024-03-05". An impossible date such as 2024-2-30 makes
        ' CDate throw, and the method returns with a message. With the rule off, a fixed pair of
        ' dates is stored.
        If chk_DeviceExpiryRule.Checked = True Then
            objEmployee.DeviceExpiryRule = 1
            Try
                objEmployee.DeviceExpirySartDate = CDate(drp_StartYear.Value + "-" + drp_Startmonth.Value + "-" + drp_Startday.Value).ToString("yyyy-MM-dd")
                objEmployee.DeviceExpiryEndDate = CDate(drp_EndYear.Value + "-" + drp_EndMonth.Value + "-" + drp_Endday.Value).ToString("yyyy-MM-dd")
            Catch ex As Exception
                e.Record("Error") = "Please select valid date. "
                Exit Sub
            End Try

        Else
            objEmployee.DeviceExpiryRule = 0
            objEmployee.DeviceExpirySartDate = "2000-01-01"
            objEmployee.DeviceExpiryEndDate = "2025-01-01"
        End If

        Dim retVal As String = ""
        ' The joining date string is checked with ValidateTime before CDate converts it below. A
        ' rejected value stops the save with a message, so the conversion only runs on strings the
        ' check accepted.
        retVal = drp_DOJYear.Value + "-" + drp_DOJmonth.Value + "-" + drp_DOJday.Value
        If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(retVal) Then
            e.Record("Error") = "'Please enter valid Date of joining'"
            Return
        End If
        Dim retValDOC As String = ""
        ' The confirmation date is checked the same way and is also required.
        retValDOC = drp_DOCYear.Value + "-" + drp_DOCmonth.Value + "-" + drp_DOCday.Value
        If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(retValDOC) Then
            e.Record("Error") = "'Please enter valid Date of confirmation'"
            Return
        End If

        objEmployee.DOJ = CDate(drp_DOJYear.Value + "-" + drp_DOJmonth.Value + "-" + drp_DOJday.Value)
        objEmployee.DOC = CDate(drp_DOCYear.Value + "-" + drp_DOCmonth.Value + "-" + drp_DOCday.Value)
        ' These values come from the grid record's columns, not from page controls, so they
        ' reflect what the grid sent in this request.
        objEmployee.Designation = e.Record("Designation")
        objEmployee.EmployementType = e.Record("EmploymentType")
        objEmployee.Location = e.Record("Location")
        objEmployee.Gender = e.Record("Gender")
        objEmployee.Grade = e.Record("Grade")
        objEmployee.Team = e.Record("Team")
        objEmployee.HolidayGroup = drp_HolidayGroup.Value
        objEmployee.ShiftRosterId = drp_ShiftRoster.SelectedValue
        objEmployee.BloodGroup = txt_BloodGroup.Text
        objEmployee.SubDepartment = e.Record("SubDepartment")
        objEmployee.Division = e.Record("Division")


        ' A resignation date is required and checked only when the status is "Resigned". Any other
        ' status stores Date.MinValue.
        If drp_Status.Value = "Resigned" Then
            Dim retValDOR As String = ""
            retValDOR = drp_DORYear.Value + "-" + drp_DORmonth.Value + "-" + drp_DORday.Value
            If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(retValDOR) Then
                e.Record("Error") = "'Please enter valid Date of resigining'"
                Return
            End If
            objEmployee.DOR = CDate(drp_DORYear.Value + "-" + drp_DORmonth.Value + "-" + drp_DORday.Value)
        Else
            objEmployee.DOR = Date.MinValue
        End If

        ' When the master setting says the two codes are the same, the device code is taken from
        ' the employee code textbox and the device code textbox is ignored.
        If DirectCast(Session("MasterSettings"), Data.Admin.MasterSettings).IsEmpCodeAndEmpCodeInDeviceIsSame Then
            objEmployee.DeviceCode = txt_Employeecode.Text
        Else
            objEmployee.DeviceCode = txt_DeviceCode.Text
        End If

        objEmployee.AadhaarNumber = txt_AadhaarNumber.Text
        objEmployee.EmployeeRFIDNumber = txt_RFIDCardNumber.Text

        ' The numeric check is skipped for an empty code and when alphanumeric codes are allowed.
        ' For example, "A12" is rejected only when IsAlphaNumericEmployeeCode is False.
        If objEmployee.EmployeeCode <> "" AndAlso Not DirectCast(Session("MasterSettings"), Data.Admin.MasterSettings).IsAlphaNumericEmployeeCode Then
            If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateNumeric(objEmployee.EmployeeCode) Then
                e.Record("Error") = "Employee Code Should be Numeric only."
                Exit Sub
            End If
        End If


        ' DirectCast of a missing session entry yields Nothing, and reading Login then throws, so
        ' a logged-in user must be in session here.
        objEmployee.LastModifiedBy = DirectCast(Session("LoginUser"), Data.Admin.User).Login
        Dim AuditLogDetails As New Data.Master.AuditLogs
        AuditLogDetails.AuditLogType = "AdminAuditLogs"
        If objEmployee.EmployeeId = 0 Then
            Manage.EmployeeManagement.AddEmployee(objEmployee, objError)

            ' A failed add writes a "Failure." audit entry and passes the library's message to the
            ' grid. The roster step is not run in this case.
            If objError.Message <> "" Then
                AuditLogDetails.UserName = DirectCast(Session("LoginUser"), Data.Admin.User).Login
                AuditLogDetails.OperationType = "Add Employee " + objEmployee.EmployeeCode
                AuditLogDetails.Description = "Failure."
                GenerateAuditLog(AuditLogDetails)
                eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(AuditLogDetails)


                e.Record("Error") = objError.Message
            Else
                ' A fresh ErrorObj keeps the roster step from seeing the save's result. The roster
                ' step's own outcome is read, so the audit entry and the message report it too.
                objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                eTimeTrackLiteLibrary.Manage.ShiftRotationMasterManagement.AddEmployeeShiftFromRosters(objEmployee, objError)

                AuditLogDetails.UserName = DirectCast(Session("LoginUser"), Data.Admin.User).Login
                AuditLogDetails.OperationType = "Add Employee " + objEmployee.EmployeeCode
                ' The Description, and the message below, depend only on the roster step, because
                ' the save's error object was replaced above.
                AuditLogDetails.Description = If(objError.Message = "", "Success.", "Failure.")
                GenerateAuditLog(AuditLogDetails)
                eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(AuditLogDetails)

                e.Record("Error") = If(objError.Message = "", "Employee Added Successfully.", "Employee Added, but shifts from rosters were not assigned. " + objError.Message)
            End If
        Else
            ' Update path: the same flow as the add path, but it calls UpdateEmployeeById and uses
            ' "Update Employee" in the audit operation text.
            Manage.EmployeeManagement.UpdateEmployeeById(objEmployee, objError)

            If objError.Message <> "" Then
                AuditLogDetails.UserName = DirectCast(Session("LoginUser"), Data.Admin.User).Login
                AuditLogDetails.OperationType = "Update Employee " + objEmployee.EmployeeCode
                AuditLogDetails.Description = "Failure."
                GenerateAuditLog(AuditLogDetails)
                eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(AuditLogDetails)

                e.Record("Error") = objError.Message
            Else


                objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                eTimeTrackLiteLibrary.Manage.ShiftRotationMasterManagement.AddEmployeeShiftFromRosters(objEmployee, objError)

                AuditLogDetails.UserName = DirectCast(Session("LoginUser"), Data.Admin.User).Login
                AuditLogDetails.OperationType = "Update Employee " + objEmployee.EmployeeCode
                AuditLogDetails.Description = If(objError.Message = "", "Success.", "Failure.")
                GenerateAuditLog(AuditLogDetails)
                eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(AuditLogDetails)
                ' The text tells the user whether the update fully succeeded or whether the
                ' employee was saved but roster shifts were not assigned. In the second case, the
                ' roster step's own error text is appended.
                e.Record("Error") = If(objError.Message = "", "Employee Updated Successfully.", "Employee Updated, but shifts from rosters were not assigned. " + objError.Message)
            End If
        End If


    End Sub



    ''' <summary>
    ''' Saves only the personal and contact fields for the employee id held in Hdn_EmployeeId. No
    ''' audit entry is written and no roster step is run. The outcome, success or failure, goes to
    ''' e.Record("Error") as in the main save.
    ''' </summary>
    Public Sub UpdateEmployeeOtherDetails(ByVal e As GridRecordEventArgs)
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        objEmployee.EmployeeId = Hdn_EmployeeId.Value

        objEmployee.FatherName = txt_fatherName.Text
        objEmployee.MotherName = txt_MotherName.Text
        objEmployee.Nomenee1 = txt_nominee1.Text
        objEmployee.Nomenee2 = txt_nominee2.Text
        objEmployee.PermanentAddress = txt_PermanentAddress.Text
        objEmployee.PlaceOfBirth = txt_placeofBirth.Text
        objEmployee.ResidentialAddress = txt_ResidentailAddress.Text

        Dim retValDOB As String = ""
        ' The birth date is required: an invalid or incomplete year-month-day combination stops
        ' the update before any field is sent to the library.
        retValDOB = drp_DOBYear.Value + "-" + drp_DOBMonth.Value + "-" + drp_DOBDay.Value
        If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(retValDOB) Then
            e.Record("Error") = "'Please enter valid Date of birth'"
            Return
        End If


        objEmployee.DOB = CDate(drp_DOBYear.Value + "-" + drp_DOBMonth.Value + "-" + drp_DOBDay.Value)

        ' The blood group is read from the same textbox the main save uses, so both routines write
        ' whatever that box currently holds.
        objEmployee.BloodGroup = txt_BloodGroup.Text
        objEmployee.ContactNo = txt_ContactNo.Text
        objEmployee.Email = txt_EmailId.Text
        objEmployee.Remarks = txt_Remarks.Text
        objEmployee.MaritalStatus = txt_MaritalStatus.Text
        objEmployee.Nationality = txt_Nationality.Text
        objEmployee.PassportNumber = txt_PassportNumber.Text
        objEmployee.OverallExperience = txt_OverallExperience.Text
        objEmployee.Qualifications = txt_Qualifications.Text
        objEmployee.ReferenceDetail = txt_ReferenceDetail.Text
        objEmployee.EmergencyContact = txt_EmergencyContact.Text
        ' Like the main save, this reads Login from the session user and fails if none is stored.
        objEmployee.LastModifiedBy = DirectCast(Session("LoginUser"), Data.Admin.User).Login

        Manage.EmployeeManagement.UpdateEmployeeotherDetailsById(objEmployee, objError)

        If objError.Message <> "" Then
            e.Record("Error") = objError.Message
        Else
            e.Record("Error") = "Employee Other Details Updated successfully."
        End If

    End Sub

End Class
