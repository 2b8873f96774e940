Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Employees: their details, logins, photos, pay details, lists for the filters and dashboard counts.</summary>
    Public Class EmployeeManagement

        ' Columns of Employees whose property in Employee has another name.
        Private Shared ReadOnly dictEmployeeFields As New Dictionary(Of String, String) From {
            {"EmployeeCodeInDevice", "DeviceCode"}, {"EmployeePhoto", "EmployeePic"},
            {"DeviceExpiryStartDate", "DeviceExpirySartDate"}, {"LastVisited", "C1"}}

        ' The registration details (columns named as Employee's properties).
        Private Shared ReadOnly RegistrationColumns As String() = {"RegAadhaar", "RegCategory", "RegPosition", "RegDepartment", "RegPosting", "RegDate", "RegLocation", "RegOfficerName", "RegOdfficerDesignation",
            "RegPersonalName1", "RegPersonalDesignation1", "RegPersonalDepartment1", "RegPersonalOrganization1", "RegPersonalName2", "RegPersonalDesignation2", "RegPersonalDepartment2", "RegPersonalOrganization2",
            "RegPersonalName3", "RegPersonalDesignation3", "RegPersonalDepartment3", "RegPersonalOrganization3", "RegPersonalName4", "RegPersonalDesignation4", "RegPersonalDepartment4", "RegPersonalOrganization4"}

#Region "Add / Update / Delete"
        Public Shared Sub AddEmployee(ByVal objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("Employees", GetType(Employee), dictEmployeeFields).Where(Function(strColumn) strColumn <> "EmployeeId" AndAlso strColumn <> "LastVisited").ToArray()
                objEmployee.EmployeeId = DatabaseConnection.ExecuteInsert("INSERT INTO Employees (" & String.Join(", ", arrColumns) & ") VALUES (@" & String.Join(", @", arrColumns) & ")", DatabaseConnection.ObjectParameters(objEmployee, arrColumns, dictEmployeeFields))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the employee's master details (not the personal details, the login or the photos).</summary>
        Public Shared Sub UpdateEmployeeById(ByVal objEmployee As Employee, ByRef objError As ErrorObj)
            UpdateEmployeeColumns(objEmployee, arrMasterColumns, objError)
        End Sub

        ''' <summary>The employee leaves the lists (RecordStatus 0); the login that deleted it is kept.</summary>
        Public Shared Sub DeleteEmployeeById(ByVal intEmployeeId As Integer, ByVal strLoginUser As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET RecordStatus=0, LastModifiedBy=@LastModifiedBy WHERE EmployeeId=@EmployeeId", "@LastModifiedBy", strLoginUser, "@EmployeeId", intEmployeeId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the employee's personal details.</summary>
        Public Shared Sub UpdateEmployeeotherDetailsById(ByVal objEmployee As Employee, ByRef objError As ErrorObj)
            UpdateEmployeeColumns(objEmployee, arrOtherColumns, objError)
        End Sub

        ' The columns the employee master's form saves, and those of its personal details form.
        Private Shared ReadOnly arrMasterColumns As String() = {"EmployeeName", "EmployeeCode", "EmployeeCodeInDevice", "CompanyId", "DepartmentId", "CategoryId", "ShiftGroupId", "Status",
            "VerificationType", "GeofenceId", "DeviceExpiryRule", "DeviceExpiryStartDate", "DeviceExpiryEndDate", "DOJ", "DOC", "DOR", "Designation", "EmployementType", "Location", "Gender",
            "Grade", "Team", "HolidayGroup", "ShiftRosterId", "BloodGroup", "SubDepartment", "Division", "AadhaarNumber", "EmployeeRFIDNumber", "LastModifiedBy"}
        Private Shared ReadOnly arrOtherColumns As String() = {"FatherName", "MotherName", "Nomenee1", "Nomenee2", "PermanentAddress", "PlaceOfBirth", "ResidentialAddress", "DOB", "BloodGroup",
            "ContactNo", "Email", "Remarks", "MaritalStatus", "Nationality", "PassportNumber", "OverallExperience", "Qualifications", "ReferenceDetail", "EmergencyContact", "LastModifiedBy"}

        Private Shared Sub UpdateEmployeeColumns(ByVal objEmployee As Employee, ByVal arrColumns As String(), ByRef objError As ErrorObj)
            Try
                Dim arrParameters As New List(Of Object)(DatabaseConnection.ObjectParameters(objEmployee, arrColumns, dictEmployeeFields))
                arrParameters.AddRange({"@EmployeeId", objEmployee.EmployeeId})
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET " & String.Join(", ", arrColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE EmployeeId=@EmployeeId", arrParameters.ToArray())
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateEmployeeRegistrationDetailsById(ByVal objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET " & String.Join(", ", RegistrationColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE EmployeeId=@EmployeeId",
                    DatabaseConnection.ObjectParameters(objEmployee, RegistrationColumns.Concat({"EmployeeId"}).ToArray(), Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateEmployeeLoginDetailsByEmployeeId(ByVal objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET LoginName=@LoginName, LoginPassword=@LoginPassword, IsRecieveNotification=@IsRecieveNotification WHERE EmployeeId=@EmployeeId", "@LoginName", objEmployee.LoginName, "@LoginPassword", objEmployee.LoginPassword, "@IsRecieveNotification", objEmployee.IsRecieveNotification, "@EmployeeId", objEmployee.EmployeeId)
                ' The departments whose entries the login may see and approve.
                DatabaseConnection.ExecuteNonQuery("DELETE FROM DepartmentHeads WHERE EmployeeId=@EmployeeId", "@EmployeeId", objEmployee.EmployeeId)
                For Each objDepartmentId As Object In objEmployee.EmployeeDepartmentList
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO DepartmentHeads (DepartmentId, EmployeeId) VALUES (@DepartmentId, @EmployeeId)", "@DepartmentId", CInt(objDepartmentId), "@EmployeeId", objEmployee.EmployeeId)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Sets one detail (a column of Employees, or EmploymentType) to the same value for each employee.</summary>
        Public Shared Sub UpdateMultipleEmployee(ByVal arrEmployeeIds As ArrayList, ByVal strDetailField As String, ByVal strActionValue As String, ByVal strUserName As String, ByRef objError As ErrorObj)
            Dim strColumn As String = If(strDetailField = "EmploymentType", "EmployementType", strDetailField)
            If Not {"Status", "HolidayGroup", "CompanyId", "DepartmentId", "CategoryId", "ShiftGroupId", "GeofenceId", "Designation", "EmployementType", "Location", "Grade", "Team", "SubDepartment", "Division"}.Contains(strColumn) Then
                objError.Message = strDetailField & " can't be updated for several employees."
                Exit Sub
            End If
            Try
                For Each objEmployeeId As Object In arrEmployeeIds
                    DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET " & strColumn & "=@Value, LastModifiedBy=@LastModifiedBy WHERE EmployeeId=@EmployeeId", "@Value", strActionValue, "@LastModifiedBy", strUserName, "@EmployeeId", CInt(objEmployeeId))
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Approves (intIsApproved -1) or disapproves the entries with these ids, with the remarks, who approved
        ''' them and who changed them: leave entries ("Leave"), out-door entries ("OD") or punches entered by hand
        ''' ("ManualLog", in the month tables arrTableNames names in the same order; the approver in C2).
        ''' </summary>
        Public Shared Sub UpdateMultipleEmployeeEntries(ByVal arrRecordIds As ArrayList, ByVal intIsApproved As Integer, ByVal strRemarks As String, ByVal strEntryType As String, ByVal strApprovedBy As String, ByVal strModifiedBy As String, ByRef arrTableNames As ArrayList, ByRef objError As ErrorObj)
            Try
                For nIndex As Integer = 0 To arrRecordIds.Count - 1
                    Select Case strEntryType
                        Case "ManualLog"
                            DatabaseConnection.ExecuteNonQuery("UPDATE " & ManualEntryManagement.LogTableName(CStr(arrTableNames(nIndex))) & " SET IsApproved=@IsApproved, Remarks=@Remarks, C2=@EntryBy, LastModifiedBy=@ModifiedBy, LastModifiedDate=@Now WHERE DeviceLogId=@Id",
                                "@IsApproved", intIsApproved, "@Remarks", strRemarks, "@EntryBy", strApprovedBy, "@ModifiedBy", strModifiedBy, "@Now", Now, "@Id", CInt(arrRecordIds(nIndex)))
                        Case "Leave"
                            DatabaseConnection.ExecuteNonQuery("UPDATE LeaveEntries SET IsApproved=@IsApproved, Remarks=@Remarks, ApprovedBy=@ApprovedBy, LastModifiedBy=@ModifiedBy WHERE LeaveEntryId=@Id",
                                "@IsApproved", intIsApproved, "@Remarks", strRemarks, "@ApprovedBy", strApprovedBy, "@ModifiedBy", strModifiedBy, "@Id", CInt(arrRecordIds(nIndex)))
                        Case "OD"
                            DatabaseConnection.ExecuteNonQuery("UPDATE SpecialEntries SET IsApproved=@IsApproved, Remarks=@Remarks, ApprovedBy=@ApprovedBy, LastModifiedBy=@ModifiedBy WHERE SpecialEntryId=@Id",
                                "@IsApproved", intIsApproved, "@Remarks", strRemarks, "@ApprovedBy", strApprovedBy, "@ModifiedBy", strModifiedBy, "@Id", CInt(arrRecordIds(nIndex)))
                    End Select
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Adds an imported employee with the company, department, category and shift roster its short
        ''' names (CompanySName, DepartmentSName, CategorySName, ShiftRosterMasterName) give; a company,
        ''' department or category not there yet is made (the company for the login intUserId), or with
        ''' blnValidateCompanyDepartment refused. An employee code already there is refused, or with
        ''' blnUpdateExisting that employee is saved. Returns "" when the employee is imported, otherwise the error.
        ''' </summary>
        Public Shared Function ImportEmployee(ByRef objEmployee As Employee, ByVal intUserId As Integer, ByVal blnValidateCompanyDepartment As Boolean, ByVal blnUpdateExisting As Boolean) As String
            Dim objError As New ErrorObj
            Try
                objEmployee.LastModifiedBy = If(DatabaseConnection.ExecuteScalar("SELECT LoginName FROM Users WHERE UserId=@UserId", "@UserId", intUserId), "").ToString()
                For Each arrPart As String() In {New String() {"Company", "Companies", objEmployee.CompanySName, " AND RecordStatus=1"},
                        New String() {"Department", "Departments", objEmployee.DepartmentSName, " AND RecordStatus=1"}, New String() {"Category", "Categories", objEmployee.CategorySName, ""}}
                    Dim objId As Object = DatabaseConnection.ExecuteScalar("SELECT " & arrPart(0) & "Id FROM " & arrPart(1) & " WHERE " & arrPart(0) & "SName=@Name" & arrPart(3) & " ORDER BY " & arrPart(0) & "Id LIMIT 1", "@Name", arrPart(2))
                    If objId Is Nothing AndAlso arrPart(2) <> "" Then
                        If blnValidateCompanyDepartment Then
                            Return arrPart(0) & " " & arrPart(2) & " does not exist."
                        End If
                        Select Case arrPart(0)
                            Case "Company"
                                Dim objCompany As New Company With {.CompanyFName = arrPart(2), .CompanySName = arrPart(2), .IsVisible = True}
                                CompanyManagement.AddCompany(objCompany, intUserId, objError)
                                objId = objCompany.CompanyId
                            Case "Department"
                                Dim objDepartment As New Department With {.DepartmentFullName = arrPart(2), .DepartmentShortName = arrPart(2)}
                                DepartmentManagement.AddDepartment(objDepartment, objError)
                                objId = objDepartment.DepartmentId
                            Case Else
                                Dim objCategory As New Category With {.CategoryFName = arrPart(2), .CategorySName = arrPart(2)}
                                CategoryManagement.AddCategory(objCategory, objError)
                                objId = objCategory.CategoryId
                        End Select
                        If objError.Message <> "" Then
                            Return objError.Message
                        End If
                    End If
                    CallByName(objEmployee, arrPart(0) & "Id", CallType.Let, If(objId Is Nothing, 0, CInt(objId)))
                Next
                If objEmployee.ShiftRosterMasterName <> "" Then
                    Dim objRosterId As Object = DatabaseConnection.ExecuteScalar("SELECT ShiftRotationMasterId FROM ShiftRotationMasters WHERE ShiftRotationMasterName=@Name LIMIT 1", "@Name", objEmployee.ShiftRosterMasterName)
                    If objRosterId Is Nothing Then
                        Return "Shift roster " & objEmployee.ShiftRosterMasterName & " does not exist."
                    End If
                    objEmployee.ShiftRosterId = CInt(objRosterId)
                End If
                getEmployeeIdbyEmployeeCode(objEmployee, objError)
                If objEmployee.EmployeeId = 0 Then
                    AddEmployee(objEmployee, objError)
                ElseIf blnUpdateExisting Then
                    UpdateEmployeeById(objEmployee, objError)
                Else
                    Return "Employee Code " & objEmployee.EmployeeCode & " already exists."
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
            Return objError.Message
        End Function

        ''' <summary>
        ''' Saves the imported personal details (and login name) of the employee of the code. Returns ""
        ''' when the employee's other details are imported, otherwise the error.
        ''' </summary>
        Public Shared Function ImportEmployeeOther(ByRef objEmployee As Employee, ByVal intUserId As Integer) As String
            Dim objError As New ErrorObj
            getEmployeeIdbyEmployeeCode(objEmployee, objError)
            If objError.Message = "" AndAlso objEmployee.EmployeeId = 0 Then
                Return "Employee Code " & objEmployee.EmployeeCode & " does not exist."
            End If
            objEmployee.LastModifiedBy = If(DatabaseConnection.ExecuteScalar("SELECT LoginName FROM Users WHERE UserId=@UserId", "@UserId", intUserId), "").ToString()
            UpdateEmployeeColumns(objEmployee, {"FatherName", "MotherName", "ContactNo", "Email", "DOB", "PlaceOfBirth", "Nomenee1", "Nomenee2", "ResidentialAddress", "PermanentAddress",
                "BloodGroup", "Remarks", "LoginName", "LastModifiedBy"}, objError)
            Return objError.Message
        End Function
#End Region

#Region "Photos"
        Public Shared Sub UpdateEmployeePhoto(ByVal objEmployee As Employee, ByRef objError As ErrorObj)
            UpdateEmployeeImage("EmployeePhoto", objEmployee.EmployeeId, objEmployee.EmployeePic, objError)
        End Sub

        ''' <summary>The Aadhaar card's image, which the page hands in as EmployeePic; Nothing removes it.</summary>
        Public Shared Sub UpdateEmployeeAadhaarPhoto(ByVal objEmployee As Employee, ByRef objError As ErrorObj)
            UpdateEmployeeImage("EmployeeAadhaarPhoto", objEmployee.EmployeeId, objEmployee.EmployeePic, objError)
        End Sub

        ''' <summary>The identity card's image, which the page hands in as EmployeePic; Nothing removes it.</summary>
        Public Shared Sub UpdateEmployeeIDCardPhoto(ByVal objEmployee As Employee, ByRef objError As ErrorObj)
            UpdateEmployeeImage("EmployeeIDCardPhoto", objEmployee.EmployeeId, objEmployee.EmployeePic, objError)
        End Sub

        ''' <summary>The photo the devices show for the employee (bytBioPhoto stays Nothing when there is none).</summary>
        Public Shared Sub GetEmployeeBioPhotoById(ByVal strEmployeeId As String, ByRef bytBioPhoto As Byte(), ByRef objError As ErrorObj)
            Try
                Dim objPhoto As Object = DatabaseConnection.ExecuteScalar("SELECT EmployeeBioPhoto FROM Employees WHERE EmployeeId=@EmployeeId", "@EmployeeId", CInt(strEmployeeId))
                If objPhoto IsNot Nothing AndAlso Not IsDBNull(objPhoto) Then
                    bytBioPhoto = CType(objPhoto, Byte())
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>strBioPhoto is the JPEG in Base64.</summary>
        Public Shared Sub UpdateEmployeeBioPhoto(ByVal strEmployeeId As String, ByVal strBioPhoto As String, ByRef objError As ErrorObj)
            Try
                UpdateEmployeeImage("EmployeeBioPhoto", CInt(strEmployeeId), Convert.FromBase64String(strBioPhoto), objError)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Private Shared Sub UpdateEmployeeImage(ByVal strColumn As String, ByVal intEmployeeId As Integer, ByVal bytImage As Byte(), ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET " & strColumn & "=@Image WHERE EmployeeId=@EmployeeId", "@Image", bytImage, "@EmployeeId", intEmployeeId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Login and Password"
        Public Shared Sub GetEmployeeLoginDetails(ByRef objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable("SELECT e.*, c.CompanySName, c.CompanyAddress, c.CompanyLogo, d.DepartmentSName FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId WHERE e.LoginName=@LoginName AND e.LoginPassword=@LoginPassword AND e.RecordStatus=1", "@LoginName", objEmployee.LoginName, "@LoginPassword", objEmployee.LoginPassword)
                If dtEmployees.Rows.Count = 0 Then
                    Exit Sub
                End If
                Dim strLoginNewPassword As String = objEmployee.LoginNewPassword
                DatabaseConnection.LoadObject(dtEmployees.Rows(0), objEmployee, dictEmployeeFields)
                objEmployee.EmployeeDepartmentList = New ArrayList
                For Each drDepartment As DataRow In DatabaseConnection.GetDataTable("SELECT DepartmentId FROM DepartmentHeads WHERE EmployeeId=@EmployeeId", "@EmployeeId", objEmployee.EmployeeId).Rows
                    objEmployee.EmployeeDepartmentList.Add(CInt(drDepartment("DepartmentId")))
                Next

                ' A login that matched the old form of its password is moved to the new one.
                If objEmployee.MigrateToOtherCryptography = 0 AndAlso strLoginNewPassword <> "" Then
                    DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET LoginPassword=@LoginPassword, MigrateToOtherCryptography=1 WHERE EmployeeId=@EmployeeId", "@LoginPassword", strLoginNewPassword, "@EmployeeId", objEmployee.EmployeeId)
                End If
                ' C1 holds the previous visit, which the portal shows; this one is kept for the next.
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET LastVisited=@LastVisited WHERE EmployeeId=@EmployeeId", "@LastVisited", Now.ToString("dd-MMM-yyyy hh:mm:ss tt"), "@EmployeeId", objEmployee.EmployeeId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub CheckForMigratedToOtherCryptography(ByRef objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                Dim objMigrated As Object = DatabaseConnection.ExecuteScalar("SELECT MigrateToOtherCryptography FROM Employees WHERE LoginName=@LoginName AND RecordStatus=1", "@LoginName", objEmployee.LoginName)
                If objMigrated IsNot Nothing Then
                    objEmployee.MigrateToOtherCryptography = CInt(objMigrated)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub ChangePassword(ByVal intEmployeeId As Integer, ByVal strPassword As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET LoginPassword=@LoginPassword, MigrateToOtherCryptography=1 WHERE EmployeeId=@EmployeeId", "@LoginPassword", strPassword, "@EmployeeId", intEmployeeId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub ChangeEmployeePassword(ByVal intEmployeeId As Integer, ByVal strPassword As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET LoginPassword=@LoginPassword, MigrateToOtherCryptography=1 WHERE EmployeeId=@EmployeeId", "@LoginPassword", strPassword, "@EmployeeId", intEmployeeId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub CheckValidEmployeeEmailID(ByRef objEmployee As Employee, ByVal strEmailId As String, ByRef objError As ErrorObj)
            ' The employee with this e-mail address; its code stays "" when there is none.
            Try
                Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable("SELECT EmployeeId, EmployeeCode, EmployeeName, Email, LoginName FROM Employees WHERE Email=@Email AND RecordStatus=1 ORDER BY EmployeeId LIMIT 1", "@Email", strEmailId.Trim())
                If dtEmployees.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtEmployees.Rows(0), objEmployee, dictEmployeeFields)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateUniqueCodeToEmployeeValidateForgotPasswordLink(ByVal objEmployee As Employee, ByVal strUniqueCode As String, ByRef objError As ErrorObj)
            ' The code the password-reset link carries; "" makes the link invalid.
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET ResetPasswordCode=@Code WHERE EmployeeId=@EmployeeId", "@Code", strUniqueCode, "@EmployeeId", objEmployee.EmployeeId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateUniqueCodeToValidateForgotPasswordLink(ByVal objEmployee As Employee, ByVal strUniqueCode As String, ByRef objError As ErrorObj)
            ' The code the password-reset link carries; "" makes the link invalid.
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET ResetPasswordCode=@Code WHERE EmployeeId=@EmployeeId", "@Code", strUniqueCode, "@EmployeeId", objEmployee.EmployeeId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Function GetEmployeeDetailToResetPasswordViaMailLink(ByVal strEmployeeId As String, ByVal strEmailId As String, ByVal strUniqueCode As String) As String
            ' "" when the link's employee, e-mail address and code match the last reset asked for.
            Dim objCount As Object = DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM Employees WHERE EmployeeId=@EmployeeId AND Email=@Email AND ResetPasswordCode=@Code AND ResetPasswordCode<>'' AND RecordStatus=1", "@EmployeeId", CInt(strEmployeeId), "@Email", strEmailId, "@Code", strUniqueCode)
            If CInt(objCount) = 0 Then
                Return "This link has expired or is invalid. Please contact admin for further detail or click below."
            End If
            Return ""
        End Function
#End Region

#Region "Employee Details"
        ''' <summary>Fills objEmployee (by its EmployeeId) with its row, company, department and category; unchanged when there is none.</summary>
        Public Shared Sub GetEmployeeDetailsById(ByRef objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable("SELECT e.*, c.CompanySName, c.CompanyAddress, c.CompanyLogo, d.DepartmentSName, cat.CategorySName FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId WHERE e.EmployeeId=@EmployeeId", "@EmployeeId", objEmployee.EmployeeId)
                If dtEmployees.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtEmployees.Rows(0), objEmployee, dictEmployeeFields)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Fills objEmployee (by its EmployeeCode) as GetEmployeeDetailsById does; unchanged (EmployeeId 0) when there is none.</summary>
        Public Shared Sub GetEmployeeDetailsByCode(ByRef objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable("SELECT e.*, c.CompanySName, c.CompanyAddress, c.CompanyLogo, d.DepartmentSName, cat.CategorySName FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId WHERE e.EmployeeCode=@EmployeeCode AND e.RecordStatus=1 ORDER BY e.EmployeeId LIMIT 1", "@EmployeeCode", objEmployee.EmployeeCode)
                If dtEmployees.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtEmployees.Rows(0), objEmployee, dictEmployeeFields)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Fills the employee (by EmployeeId) with all its row holds: its personal details, e-mail and login among them.</summary>
        Public Shared Sub GetEmployeeotherDetailsById(ByRef objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                LoadEmployeeById(objEmployee)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The employee's details with the other ones (mail address, contacts...), by its EmployeeCode.</summary>
        Public Shared Sub GetEmployeeotherDetailsByCode(ByRef objEmployee As Employee, ByRef objError As ErrorObj)
            GetEmployeeDetailsByCode(objEmployee, objError)
        End Sub

        Public Shared Sub GetEmployeeRegistrationDetailsById(ByRef objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable("SELECT " & String.Join(", ", RegistrationColumns) & " FROM Employees WHERE EmployeeId=@EmployeeId", "@EmployeeId", objEmployee.EmployeeId)
                If dtEmployees.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtEmployees.Rows(0), objEmployee, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The ids of the departments the employee heads, into EmployeeDepartmentList.</summary>
        Public Shared Sub GetEmployeeDepartmentsList(ByRef objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                objEmployee.EmployeeDepartmentList = New ArrayList
                For Each drDepartment As DataRow In DatabaseConnection.GetDataTable("SELECT DepartmentId FROM DepartmentHeads WHERE EmployeeId=@EmployeeId ORDER BY DepartmentId", "@EmployeeId", objEmployee.EmployeeId).Rows
                    objEmployee.EmployeeDepartmentList.Add(CInt(drDepartment("DepartmentId")))
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Sets the EmployeeId of the employee with objEmployee's EmployeeCode; it stays as it is when there is none.</summary>
        Public Shared Sub getEmployeeIdbyEmployeeCode(ByRef objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                Dim objEmployeeId As Object = DatabaseConnection.ExecuteScalar("SELECT EmployeeId FROM Employees WHERE EmployeeCode=@EmployeeCode AND RecordStatus=1 ORDER BY EmployeeId LIMIT 1", "@EmployeeCode", objEmployee.EmployeeCode)
                If objEmployeeId IsNot Nothing Then
                    objEmployee.EmployeeId = CInt(objEmployeeId)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The employee whose code in device is strEmployeeCode; one there is not yet is added (code
        ''' and code in device alike, the name and privilege given) in the company of the short name
        ''' strCompanyCode (0 when there is none), whose id comes back in intCompanyId.
        ''' </summary>
        Public Shared Sub getEmployeeIdbyDeviceCodeForWebAPI(ByVal strEmployeeCode As String, ByVal strCompanyCode As String, ByVal intUserId As Integer, ByRef intEmployeeId As Integer, ByRef objError As ErrorObj, ByVal intDeviceEmployeeId As Integer, ByVal intPrivilege As Integer, ByVal strEmployeeName As String, ByRef intCompanyId As Integer)
            Dim objCompany As New Company With {.CompanySName = strCompanyCode}
            CompanyManagement.getCompanyIdbyCompanySName(objCompany, objError)
            intCompanyId = objCompany.CompanyId
            DeviceManagement.EmployeeOfDeviceCode(strEmployeeCode, strEmployeeName, intCompanyId, intEmployeeId, intPrivilege, objError)
        End Sub

        ''' <summary>The e-mail address of the employee of the code, "" when there is none.</summary>
        Public Shared Function getEmployeeEmailbyEmployeeCode(ByVal strEmployeeCode As String, ByRef objError As ErrorObj) As String
            Try
                Return If(DatabaseConnection.ExecuteScalar("SELECT Email FROM Employees WHERE EmployeeCode=@EmployeeCode AND RecordStatus=1", "@EmployeeCode", strEmployeeCode), "").ToString()
            Catch ex As Exception
                objError.Message = ex.Message
                Return ""
            End Try
        End Function

        ''' <summary>How the employee of the code in device verifies on the devices (a verification mode code), "" when unknown.</summary>
        Public Shared Function getVerificationTypebyEmployeeCode(ByVal strEmployeeCode As String) As String
            Return If(DatabaseConnection.ExecuteScalar("SELECT VerificationType FROM Employees WHERE EmployeeCodeInDevice=@Code AND RecordStatus=1", "@Code", strEmployeeCode), "").ToString()
        End Function

        ''' <summary>The name, device code and device password of the employee with this code in device.</summary>
        Public Shared Sub GetEmployeeBioInfoByEmployeeDeviceCode(ByVal strEmployeeCodeInDevice As String, ByRef strEmployeeName As String, ByRef strEmployeeDeviceCode As String, ByRef strPassword As String, ByRef objError As ErrorObj)
            Try
                Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable("SELECT EmployeeName, EmployeeCodeInDevice, EmployeeDevicePassword FROM Employees WHERE EmployeeCodeInDevice=@Code AND RecordStatus=1 ORDER BY EmployeeId LIMIT 1", "@Code", strEmployeeCodeInDevice)
                If dtEmployees.Rows.Count > 0 Then
                    strEmployeeName = dtEmployees.Rows(0)("EmployeeName").ToString()
                    strEmployeeDeviceCode = dtEmployees.Rows(0)("EmployeeCodeInDevice").ToString()
                    strPassword = dtEmployees.Rows(0)("EmployeeDevicePassword").ToString()
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetEmployeeDetailsByLoginEmployeeId(ByRef dsEmployeeDetails As DataSet, ByVal strEmployeeId As String, ByRef objError As ErrorObj)
            ' The signed-in employee's row with the names of the company, department and category.
            ' Its date of birth is text, '' while none is saved, as the row's other unset columns are.
            Try
                dsEmployeeDetails = New DataSet
                Dim dtEmployee As DataTable = DatabaseConnection.GetDataTable(EmployeeSelect & " WHERE e.EmployeeId=@EmployeeId", "@EmployeeId", CInt(strEmployeeId))
                dtEmployee.Columns("DOB").ColumnName = "DOBDate"
                dtEmployee.Columns.Add("DOB", GetType(String))
                For Each drEmployee As DataRow In dtEmployee.Rows
                    drEmployee("DOB") = drEmployee("DOBDate").ToString()
                Next
                dsEmployeeDetails.Tables.Add(dtEmployee)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetEmployeeDepartmentsListForESS(ByRef dsDepartments As DataSet, ByVal strEmployeeId As String, ByRef objError As ErrorObj)
            Try
                dsDepartments = New DataSet
                dsDepartments.Tables.Add(DatabaseConnection.GetDataTable("SELECT d.DepartmentId, d.DepartmentSName FROM DepartmentHeads dh INNER JOIN Departments d ON d.DepartmentId=dh.DepartmentId WHERE dh.EmployeeId=@EmployeeId ORDER BY d.DepartmentSName", "@EmployeeId", CInt(strEmployeeId)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Employee Lists"
        Public Shared Sub GetAllEmployees(ByRef dvEmployees As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Try
                dvEmployees = New DataView(DatabaseConnection.GetDataTable("SELECT EmployeeId, EmployeeName, EmployeeCode, EmployeeCodeInDevice, CompanyId, DepartmentId, Designation, Status FROM Employees WHERE RecordStatus=1 AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ") ORDER BY EmployeeName " & strSortOrder))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The employees of the given companies that the condition selects, by code, with their
        ''' company, department, category, shift group and geofence names; the condition may name
        ''' the status EmployeesStatus.
        ''' </summary>
        Public Shared Sub GetEmployeeDetailsWithFilterExperession(ByRef dvEmployees As DataView, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT e.*, e.Status AS EmployeesStatus, c.CompanyFName, c.CompanySName, d.DepartmentFName, d.DepartmentSName, cat.CategoryFName, cat.CategorySName, sg.ShiftGroupFName, g.GeofenceName" &
                    " FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId" &
                    " LEFT JOIN ShiftGroups sg ON sg.ShiftGroupId=e.ShiftGroupId LEFT JOIN Geofences g ON g.GeofenceId=e.GeofenceId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS Employees"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvEmployees = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY EmployeeCode " & If(strSortOrder.Trim().ToLower() = "desc", "DESC", "ASC")))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The employees of the given companies that the condition selects, by code, as the payroll
        ''' lists them: the condition may name the status EmployeesStatus, and DOJ and DOR, a missing
        ''' joining or resignation date counting as joined long ago or not resigned.
        ''' </summary>
        Public Shared Sub GetEmployeeDetailsWithFilterExperession_Payroll(ByRef dvEmployees As DataView, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT e.EmployeeId, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId, e.CategoryId, e.Designation, e.EmployementType, e.Location, e.Status AS EmployeesStatus," &
                    " IFNULL(e.DOJ, CAST('1900-01-01' AS DATETIME)) AS DOJ, IFNULL(e.DOR, CAST('9999-12-31' AS DATETIME)) AS DOR, c.CompanySName, d.DepartmentSName" &
                    " FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS Employees WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                dvEmployees = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY EmployeeCode " & If(strSortOrder.Trim().ToLower() = "desc", "DESC", "ASC")))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The employees of the given companies that the condition selects, by code, with what the
        ''' devices get: their templates counted by kind (FPCount, PalmCount, FaceCount, AIFaceCount:
        ''' the face template of an AI device, BioId 122), the bio photo (BIOPhoto1 in Base64,
        ''' BIOPhotoPic), the device password and privilege (DevicePassword, C7). With
        ''' blnWithBioDetails only the employees with a template (of strBioType, or "All") are listed.
        ''' </summary>
        Public Shared Sub GetEmployeeBioDetailsWithFilterExperession(ByRef dvEmployees As DataView, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal blnWithBioDetails As Boolean, ByVal strBioType As String, ByVal strSortOrder As String)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT e.*, c.CompanyFName, c.CompanySName, d.DepartmentFName, d.DepartmentSName, e.EmployeeDevicePassword AS DevicePassword, e.Privilege AS C7," &
                    " TO_BASE64(e.EmployeeBioPhoto) AS BIOPhoto1, e.EmployeeBioPhoto AS BIOPhotoPic," &
                    " (SELECT COUNT(*) FROM EmployeesBio b WHERE b.EmployeeId=e.EmployeeId AND b.BioType='Fingerprint') AS FPCount," &
                    " (SELECT COUNT(*) FROM EmployeesBio b WHERE b.EmployeeId=e.EmployeeId AND b.BioType='Palm') AS PalmCount," &
                    " (SELECT COUNT(*) FROM EmployeesBio b WHERE b.EmployeeId=e.EmployeeId AND b.BioType='Face' AND b.BioId<>122) AS FaceCount," &
                    " (SELECT COUNT(*) FROM EmployeesBio b WHERE b.EmployeeId=e.EmployeeId AND b.BioType='Face' AND b.BioId=122) AS AIFaceCount" &
                    " FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS Employees WHERE (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")"
                If blnWithBioDetails Then
                    strSql &= " AND EXISTS (SELECT * FROM EmployeesBio b WHERE b.EmployeeId=Employees.EmployeeId AND (@BioType='All' OR b.BioType=@BioType))"
                End If
                dvEmployees = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY EmployeeCode " & If(strSortOrder.Trim().ToLower() = "desc", "DESC", "ASC"), "@BioType", strBioType))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The templates (EmployeesBio: BioType Fingerprint, Palm or Face, BioId, Bio, BioVersion, FaceBio1/2) the condition selects.</summary>
        Public Shared Sub GetEmployeeBioWithFilterExperession(ByRef dvEmployeeBio As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Try
                dvEmployeeBio = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM EmployeesBio WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY EmployeeId, BioType, BioId"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The employees of the login's companies that the condition selects, by code, as Employee
        ''' objects with their company, department and category names; dtEmployees gets the rows.
        ''' </summary>
        Public Shared Sub GetEmployeeDetailsInArraylist(ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef arrEmployees As ArrayList, ByRef objError As ErrorObj, ByRef dtEmployees As DataTable)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT e.*, e.Status AS EmployeesStatus, c.CompanySName, c.CompanyAddress, c.CompanyLogo, d.DepartmentSName, cat.CategorySName" &
                    " FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS Employees"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dtEmployees = DatabaseConnection.GetDataTable(strSql & " ORDER BY EmployeeCode")
                For Each drEmployee As DataRow In dtEmployees.Rows
                    Dim objEmployee As New Employee
                    DatabaseConnection.LoadObject(drEmployee, objEmployee, dictEmployeeFields)
                    If IsDBNull(drEmployee("DOR")) Then
                        ' Not resigned: the reports count the days up to the resignation date.
                        objEmployee.DOR = New Date(9999, 12, 31)
                        drEmployee("DOR") = objEmployee.DOR
                    End If
                    arrEmployees.Add(objEmployee)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The ids of the employees of the given companies that the condition selects, by code.</summary>
        Public Shared Sub GetEmployeeIdList(ByRef arrEmployeeIds As ArrayList, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByVal strSortOrder As String)
            Try
                For Each drEmployee As DataRow In DatabaseConnection.GetDataTable(EmployeeIdsSql(strCompanyIdList, strFilterExpression) & " ORDER BY EmployeeCode " & strSortOrder).Rows
                    arrEmployeeIds.Add(CInt(drEmployee("EmployeeId")))
                Next
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>The query of the ids (and codes) of the employees of the given companies that the condition selects.</summary>
        Friend Shared Function EmployeeIdsSql(ByVal strCompanyIdList As String, ByVal strFilterExpression As String) As String
            Dim strSql As String = "SELECT EmployeeId, EmployeeCode FROM (SELECT e.*, c.CompanySName, d.DepartmentSName, cat.CategorySName, e.Status AS EmployeesStatus" &
                " FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId" &
                " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")) AS Employees"
            If strFilterExpression.Trim() <> "" Then
                strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
            End If
            Return strSql
        End Function

        ''' <summary>The employees of the given companies, each as Id and "EmployeeCode:EmployeeName", by code.</summary>
        Public Shared Sub GetEmployeeCodeList(ByRef arrEmployeeCodes As ArrayList, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT e.EmployeeId, e.EmployeeCode, e.EmployeeName FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                For Each drEmployee As DataRow In DatabaseConnection.GetDataTable(strSql & " ORDER BY e.EmployeeCode").Rows
                    arrEmployeeCodes.Add(New RecordList With {.Id = CInt(drEmployee("EmployeeId")), .Name = drEmployee("EmployeeCode").ToString() & ":" & drEmployee("EmployeeName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetEmployeeNamesListByFilterExpression(ByRef arrEmployees As ArrayList, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            ' The employees the condition selects, each as Id and "EmployeeCode:EmployeeName", by code.
            Try
                For Each drEmployee As DataRow In DatabaseConnection.GetDataTable("SELECT EmployeeId, EmployeeCode, EmployeeName FROM Employees WHERE RecordStatus=1 AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ") ORDER BY EmployeeCode").Rows
                    arrEmployees.Add(New RecordList With {.Id = CInt(drEmployee("EmployeeId")), .Name = drEmployee("EmployeeCode").ToString() & ":" & drEmployee("EmployeeName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetDepartmentHeadListByDepartmentId(ByRef arrDepartmentHeads As ArrayList, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            ' The heads of the departments the condition (on CompanyId, DepartmentId) selects, each as Id and
            ' "EmployeeCode:EmployeeName".
            Try
                For Each drEmployee As DataRow In DatabaseConnection.GetDataTable("SELECT DISTINCT EmployeeId, EmployeeCode, EmployeeName FROM (SELECT dh.DepartmentId, e.EmployeeId, e.EmployeeCode, e.EmployeeName, e.CompanyId FROM DepartmentHeads dh INNER JOIN Employees e ON e.EmployeeId=dh.EmployeeId WHERE e.RecordStatus=1) AS Heads" &
                    " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY EmployeeCode").Rows
                    arrDepartmentHeads.Add(New RecordList With {.Id = CInt(drEmployee("EmployeeId")), .Name = drEmployee("EmployeeCode").ToString() & ":" & drEmployee("EmployeeName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The employees of the given companies, by code, for the employee export (a table added to
        ''' dsEmployees): their row with the company, department and category short names, the status
        ''' (EmployeesStatus) and the shift roster's name (ShiftRoaster).
        ''' </summary>
        Public Shared Sub GetEmployeeDetailsForExport(ByRef dsEmployees As DataSet, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT e.*, c.CompanySName, d.DepartmentSName, cat.CategorySName, e.Status AS EmployeesStatus, IFNULL(sr.ShiftRotationMasterName, '') AS ShiftRoaster" &
                    " FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId" &
                    " LEFT JOIN ShiftRotationMasters sr ON sr.ShiftRotationMasterId=e.ShiftRosterId WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                dsEmployees.Tables.Add(DatabaseConnection.GetDataTable(strSql & " ORDER BY e.EmployeeCode"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The same employees for the export of their other (personal) details.</summary>
        Public Shared Sub GetEmployeeDetailsForExportOther(ByRef dsEmployees As DataSet, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByRef objError As ErrorObj)
            GetEmployeeDetailsForExport(dsEmployees, strCompanyIdList, blnAccessInvisible, objError)
        End Sub

        ''' <summary>
        ''' The employees of the login's companies that the condition selects, counted by company and
        ''' designation (CompanyId, Designation, Count), by company and designation.
        ''' </summary>
        Public Shared Sub GetEmployeesDesignationGroupwise(ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef dtDesignationCounts As DataTable, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT CompanyId, Designation, COUNT(*) AS Count FROM (SELECT e.*, c.CompanySName, d.DepartmentSName, cat.CategorySName" &
                    " FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS Employees"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dtDesignationCounts = DatabaseConnection.GetDataTable(strSql & " GROUP BY CompanyId, Designation ORDER BY CompanyId, Designation")
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The punches of one device on one day (strLogDate yyyy-MM-dd), in the order they were made.</summary>
        Public Shared Sub GetDeviceLogsasPerDate(ByRef dvDeviceLogs As DataView, ByVal strLogDate As String, ByVal strDeviceId As String, ByRef objError As ErrorObj)
            Try
                Dim dtLogDate As Date = CDate(strLogDate).Date
                ' A month without punches has no table; the empty template then gives the columns.
                Dim arrTables As List(Of String) = DeviceManagement.DeviceLogTables(dtLogDate, dtLogDate)
                Dim strTable As String = If(arrTables.Count = 0, "DeviceLogs", arrTables(0))
                dvDeviceLogs = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM " & strTable & " WHERE DeviceId=@DeviceId AND LogDate>=@FromDate AND LogDate<@ToDate ORDER BY LogDate", "@DeviceId", CInt(strDeviceId), "@FromDate", dtLogDate, "@ToDate", dtLogDate.AddDays(1)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Filter Lists"
        Public Shared Sub GetDesignationFromEmployee(ByRef arrDesignations As ArrayList, ByRef objError As ErrorObj)
            GetValuesFromEmployee(arrDesignations, "Designation", objError)
        End Sub

        Public Shared Sub GetDivisionFromEmployee(ByRef arrDivisions As ArrayList, ByRef objError As ErrorObj)
            GetValuesFromEmployee(arrDivisions, "Division", objError)
        End Sub

        Public Shared Sub GetEmployeementTypeFromEmployee(ByRef arrEmployementTypes As ArrayList, ByRef objError As ErrorObj)
            GetValuesFromEmployee(arrEmployementTypes, "EmployementType", objError)
        End Sub

        Public Shared Sub GetGradeFromEmployee(ByRef arrGrades As ArrayList, ByRef objError As ErrorObj)
            GetValuesFromEmployee(arrGrades, "Grade", objError)
        End Sub

        Public Shared Sub GetLocationFromEmployee(ByRef arrLocations As ArrayList, ByRef objError As ErrorObj)
            GetValuesFromEmployee(arrLocations, "Location", objError)
        End Sub

        Public Shared Sub GetSubDepartmentFromEmployee(ByRef arrSubDepartments As ArrayList, ByRef objError As ErrorObj)
            GetValuesFromEmployee(arrSubDepartments, "SubDepartment", objError)
        End Sub

        Public Shared Sub GetTeamFromEmployee(ByRef arrTeams As ArrayList, ByRef objError As ErrorObj)
            GetValuesFromEmployee(arrTeams, "Team", objError)
        End Sub

        ''' <summary>The banks the employees' pay details name, each once, in order.</summary>
        Public Shared Sub GetBankNameList(ByRef arrBankNames As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drBank As DataRow In DatabaseConnection.GetDataTable("SELECT DISTINCT BankName FROM EmployeePayDetails WHERE BankName<>'' ORDER BY BankName").Rows
                    arrBankNames.Add(drBank("BankName").ToString())
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The values the employees have in the column, each once, in order; empty ones left out.</summary>
        Private Shared Sub GetValuesFromEmployee(ByRef arrValues As ArrayList, ByVal strColumn As String, ByRef objError As ErrorObj)
            Try
                For Each drValue As DataRow In DatabaseConnection.GetDataTable("SELECT DISTINCT " & strColumn & " FROM Employees WHERE RecordStatus=1 AND " & strColumn & "<>'' ORDER BY " & strColumn).Rows
                    arrValues.Add(drValue(0).ToString())
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Pay Details"
        Public Shared Sub AddEmployeePayDetails(ByVal objEmployeePayDetails As EmployeePayDetails, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("EmployeePayDetails", GetType(EmployeePayDetails), Nothing).Where(Function(strColumn) strColumn <> "EmployeePayDetailId").ToArray()
                DatabaseConnection.ExecuteNonQuery("INSERT INTO EmployeePayDetails (" & String.Join(", ", arrColumns) & ") VALUES (@" & String.Join(", @", arrColumns) & ")", DatabaseConnection.ObjectParameters(objEmployeePayDetails, arrColumns, Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateEmployeePayDetailsByEmployeeId(ByVal objEmployeePayDetails As EmployeePayDetails, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("EmployeePayDetails", GetType(EmployeePayDetails), Nothing).Where(Function(strColumn) strColumn <> "EmployeePayDetailId").ToArray()
                DatabaseConnection.ExecuteNonQuery("UPDATE EmployeePayDetails SET " & String.Join(", ", arrColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE EmployeeId=@EmployeeId", DatabaseConnection.ObjectParameters(objEmployeePayDetails, arrColumns, Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Loads the pay details of objEmployeePayDetails's EmployeeId; they stay empty (EmployeePayDetailId 0) when it has none.</summary>
        Public Shared Sub GetEmployeePayDetailsByEmployeeId(ByRef objEmployeePayDetails As EmployeePayDetails, ByRef objError As ErrorObj)
            Try
                Dim dtPayDetails As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM EmployeePayDetails WHERE EmployeeId=@EmployeeId", "@EmployeeId", objEmployeePayDetails.EmployeeId)
                If dtPayDetails.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtPayDetails.Rows(0), objEmployeePayDetails, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Counts"
        Public Shared Sub getEmployeeAndDeviceCount(ByRef intEmployeeCount As Integer, ByRef intDeviceCount As Integer, ByRef objError As ErrorObj)
            Try
                intEmployeeCount = CInt(DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM Employees WHERE RecordStatus=1"))
                intDeviceCount = CInt(DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM Devices WHERE RecordStatus=1"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The employees on record in the given companies.</summary>
        Public Shared Function GetRegisteredEmployeeCount(ByVal strCompanyIdList As String) As String
            Return DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM Employees WHERE RecordStatus=1 AND CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")").ToString()
        End Function

        ''' <summary>The employees of the companies who still work (Status "Working").</summary>
        Public Shared Function GetActiveEmployeeCount(ByVal strCompanyIdList As String) As String
            Return DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM Employees WHERE RecordStatus=1 AND Status='Working' AND CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")").ToString()
        End Function

        ''' <summary>The employees of the given companies whose attendance today counts them present.</summary>
        Public Shared Function GetPresentEmployeeCount(ByVal strCompanyIdList As String) As String
            Return DatabaseConnection.ExecuteScalar("SELECT COUNT(DISTINCT a.EmployeeId) FROM AttendanceLogs a INNER JOIN Employees e ON e.EmployeeId=a.EmployeeId WHERE a.AttendanceDate=CURDATE() AND a.Present>0 AND e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")").ToString()
        End Function

        ''' <summary>The devices online: those that pinged the server in the last five minutes.</summary>
        Public Shared Function GetActiveDevicesCount() As String
            Return DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM Devices WHERE RecordStatus=1 AND LastPing>=@Since", "@Since", Now.AddMinutes(-5)).ToString()
        End Function

        ''' <summary>The devices that have not pinged in the last five minutes (or never).</summary>
        Public Shared Function GetInActiveDevicesCount() As String
            Return DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM Devices WHERE RecordStatus=1 AND (LastPing IS NULL OR LastPing<@Since)", "@Since", Now.AddMinutes(-5)).ToString()
        End Function

        Public Shared Sub GetEmployeesCountForESS(ByRef strTotalCount As String, ByVal strCompanyId As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            GetCountForESS(strTotalCount, "SELECT COUNT(*) FROM Employees WHERE RecordStatus=1 AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")", objError)
        End Sub

        Public Shared Sub GetPresentEmployeeCountForESS(ByRef strTotalCount As String, ByVal strCompanyId As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            GetCountForESS(strTotalCount, "SELECT COUNT(DISTINCT EmployeeId) FROM AttendanceLogs WHERE AttendanceDate=CURDATE() AND Present>0 AND " & SubordinatesCondition(strFilterExpression), objError)
        End Sub

        Public Shared Sub GetLeaveRequestsCountForESS(ByRef strTotalCount As String, ByVal strCompanyId As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            GetCountForESS(strTotalCount, "SELECT COUNT(*) FROM LeaveEntries WHERE IsApproved=0 AND " & SubordinatesCondition(strFilterExpression), objError)
        End Sub

        Public Shared Sub GetODRequestsCountForESS(ByRef strTotalCount As String, ByVal strCompanyId As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            GetCountForESS(strTotalCount, "SELECT COUNT(*) FROM SpecialEntries WHERE IsApproved=0 AND " & SubordinatesCondition(strFilterExpression), objError)
        End Sub

        Public Shared Sub GetManualRequestsCountForESS(ByRef strTotalCount As String, ByVal strCompanyId As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            ' Punches entered by hand wait for approval in the month tables (ManualEntryManagement).
            Try
                Dim arrCounts As New List(Of String)
                For Each strTable As String In ManualEntryManagement.AllLogTables()
                    arrCounts.Add("SELECT COUNT(*) AS Pending FROM " & strTable & " WHERE IsApproved=0 AND UserId IN (SELECT EmployeeCodeInDevice FROM Employees WHERE RecordStatus=1 AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & "))")
                Next
                strTotalCount = If(arrCounts.Count = 0, "0", DatabaseConnection.ExecuteScalar("SELECT SUM(Pending) FROM (" & String.Join(" UNION ALL ", arrCounts) & ") AS Counts").ToString())
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Self-service counts"
        ''' <summary>The condition of the rows of the employees the department head's filter selects.</summary>
        Private Shared Function SubordinatesCondition(ByVal strFilterExpression As String) As String
            Return "EmployeeId IN (SELECT EmployeeId FROM Employees WHERE RecordStatus=1 AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & "))"
        End Function

        Private Shared Sub GetCountForESS(ByRef strTotalCount As String, ByVal strSql As String, ByRef objError As ErrorObj)
            Try
                strTotalCount = DatabaseConnection.ExecuteScalar(strSql).ToString()
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Self-service details"
        ' The employee rows with the names of their company, department and category.
        Private Const EmployeeSelect As String = "SELECT e.*, c.CompanySName, c.CompanyFName, d.DepartmentSName, d.DepartmentFName, cat.CategorySName FROM Employees e LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId"

        ''' <summary>Fills the employee objEmployee.EmployeeId names; it stays as it is when there is none.</summary>
        Private Shared Sub LoadEmployeeById(ByVal objEmployee As Employee)
            Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable(EmployeeSelect & " WHERE e.EmployeeId=@EmployeeId", "@EmployeeId", objEmployee.EmployeeId)
            If dtEmployees.Rows.Count > 0 Then
                DatabaseConnection.LoadObject(dtEmployees.Rows(0), objEmployee, dictEmployeeFields)
            End If
        End Sub
#End Region

    End Class
End Namespace
