Namespace Data.Admin
    ''' <summary>The settings of the installation (one row), with the licence state the login works out.</summary>
    Public Class MasterSettings
        Public Property ActivationCode As String = ""
        Public Property ActivationCodeFromFile As String = ""
        Public Property AttendanceYearStartDate As String = ""
        Public Property AttendanceYearStartMonth As String = ""
        Public Property AutoBackuppath As String = ""
        Public Property BackUpdays As Integer
        Public Property CloudExpiryDate As Date
        Public Property ExpiryDate As Date
        Public Property ExtraHourShiftExpires As Integer
        Public Property IsAllowOTUpdateToDepartmentHead As Boolean
        Public Property IsAlphaNumericEmployeeCode As Boolean
        Public Property IsAutoBackUp As Boolean
        Public Property IsAutoShift As Boolean
        Public Property IsCloud As Boolean
        Public Property IsEmpCodeAndEmpCodeInDeviceIsSame As Boolean
        Public Property IsFixedShift As Boolean
        Public Property IsServiceOrWebApplication As String = ""
        Public Property IsTrialLicense As Boolean
        Public Property IsValidLicense As Boolean
        Public Property LDevices As Integer
        Public Property LEmployees As Integer
        Public Property License As String = ""
        Public Property LicenseStatus As String = ""
        Public Property LiecenecKey As String = ""
        Public Property MemoAbsentSubject As String = ""
        Public Property MemoAbsentText As String = ""
        Public Property MemoHalfDayForLateEarlySubject As String = ""
        Public Property MemoHalfDayForLateEarlyText As String = ""
        Public Property MemoLateEarlySubject As String = ""
        Public Property MemoLateEarlyText As String = ""
        Public Property MemoMissedPunchSubject As String = ""
        Public Property MemoMissedPunchText As String = ""
        Public Property MemoSignature As String = ""
        Public Property MinDiffBetweenTwoPunch As Integer
        Public Property PunchBeginDuration As Integer
        Public Property shiftBeginTime As String = ""
        Public Property shiftEndTime As String = ""
        Public Property Version As String = ""
    End Class
End Namespace
