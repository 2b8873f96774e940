Namespace Data.Master
    ''' <summary>An employee of a company, with the login the self-service site uses.</summary>
    Public Class Employee
        Public Property AadhaarNumber As String = ""
        Public Property BloodGroup As String = ""
        Public Property C1 As String = ""
        Public Property CategoryId As Integer
        Public Property CategorySName As String = ""
        Public Property CompanyAddress As String = ""
        Public Property CompanyId As Integer
        Public Property CompanyLogo As Byte()
        Public Property CompanySName As String = ""
        Public Property ContactNo As String = ""
        Public Property DepartmentId As Integer
        Public Property DepartmentSName As String = ""
        Public Property Designation As String = ""
        Public Property DeviceCode As String = ""
        Public Property DeviceExpiryEndDate As String = ""
        Public Property DeviceExpiryRule As Integer
        Public Property DeviceExpirySartDate As String = ""
        Public Property Division As String = ""
        Public Property DOB As Date
        Public Property DOC As Date
        Public Property DOJ As Date
        Public Property DOR As Date
        Public Property Email As String = ""
        Public Property EmergencyContact As String = ""
        Public Property EmployeeAadhaarPhoto As Byte()
        Public Property EmployeeCode As String = ""
        Public Property EmployeeDepartmentList As New ArrayList
        Public Property EmployeeDeviceGroup As String = ""
        Public Property EmployeeDevicePassword As String = ""
        Public Property EmployeeEnrolledDevicePic As Byte()
        Public Property EmployeeId As Integer
        Public Property EmployeeIDCardPhoto As Byte()
        Public Property EmployeeName As String = ""
        Public Property EmployeePic As Byte()
        Public Property EmployeeRFIDNumber As String = ""
        Public Property EmployementType As String = ""
        Public Property FatherName As String = ""
        Public Property Gender As String = ""
        Public Property GeofenceId As Integer
        Public Property Grade As String = ""
        Public Property HolidayGroup As Integer
        Public Property IsRecieveNotification As Integer
        Public Property LastModifiedBy As String = ""
        Public Property Location As String = ""
        Public Property LoginName As String = ""
        Public Property LoginNewPassword As String = ""
        Public Property LoginPassword As String = ""
        Public Property MaritalStatus As String = ""
        ' A new employee's password is in the new form (getEncryptedPassword), as the column's default says.
        Public Property MigrateToOtherCryptography As Integer = 1
        Public Property MotherName As String = ""
        Public Property Nationality As String = ""
        Public Property Nomenee1 As String = ""
        Public Property Nomenee2 As String = ""
        Public Property OverallExperience As String = ""
        Public Property PassportNumber As String = ""
        Public Property PermanentAddress As String = ""
        Public Property PlaceOfBirth As String = ""
        Public Property Privilege As String = ""
        Public Property Qualifications As String = ""
        Public Property ReferenceDetail As String = ""
        Public Property RegAadhaar As String = ""
        Public Property RegCategory As String = ""
        Public Property RegDate As String = ""
        Public Property RegDepartment As String = ""
        Public Property RegLocation As String = ""
        Public Property RegOdfficerDesignation As String = ""
        Public Property RegOfficerName As String = ""
        Public Property RegPersonalDepartment1 As String = ""
        Public Property RegPersonalDepartment2 As String = ""
        Public Property RegPersonalDepartment3 As String = ""
        Public Property RegPersonalDepartment4 As String = ""
        Public Property RegPersonalDesignation1 As String = ""
        Public Property RegPersonalDesignation2 As String = ""
        Public Property RegPersonalDesignation3 As String = ""
        Public Property RegPersonalDesignation4 As String = ""
        Public Property RegPersonalName1 As String = ""
        Public Property RegPersonalName2 As String = ""
        Public Property RegPersonalName3 As String = ""
        Public Property RegPersonalName4 As String = ""
        Public Property RegPersonalOrganization1 As String = ""
        Public Property RegPersonalOrganization2 As String = ""
        Public Property RegPersonalOrganization3 As String = ""
        Public Property RegPersonalOrganization4 As String = ""
        Public Property RegPosition As String = ""
        Public Property RegPosting As String = ""
        Public Property Remarks As String = ""
        Public Property ResidentialAddress As String = ""
        Public Property ShiftGroupId As Integer
        Public Property ShiftRosterId As Integer
        Public Property ShiftRosterMasterName As String = ""
        Public Property Status As String = ""
        Public Property SubDepartment As String = ""
        Public Property Team As String = ""
        Public Property VerificationType As String = ""
    End Class
End Namespace
