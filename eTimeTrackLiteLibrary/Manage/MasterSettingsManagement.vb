Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin

Namespace Manage

    ''' <summary>The master settings row of the installation: licence, trial, memo and backup settings.</summary>
    Public Class MasterSettingsManagement

        ' The limits of the trial, which an installation without a valid licence keeps to.
        Private Const TrialEmployeeCount As Integer = 200
        Private Const TrialDeviceCount As Integer = 5

        #Region " Master Settings "

        Public Shared Sub GetMasterSettingsDetails(ByRef objMasterSettings As MasterSettings, ByRef objError As ErrorObj, ByVal blnIsWebRequest As Boolean)
            Try
                Dim dtSettings As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM MasterSettings WHERE MasterSettingsId=1")
                If dtSettings.Rows.Count = 0 Then
                    objError.Message = "The master settings of the installation are missing."
                    Exit Sub
                End If
                Dim drSettings As DataRow = dtSettings.Rows(0)
                With objMasterSettings
                    .LiecenecKey = drSettings("LicenseKey").ToString()
                    .License = .LiecenecKey
                    .ActivationCode = drSettings("ActivationCode").ToString()
                    ' The installation's activation code, which the maker's setup keeps for the licence; here the one saved with it.
                    .ActivationCodeFromFile = .ActivationCode
                    .ExpiryDate = If(IsDBNull(drSettings("ExpiryDate")), Date.MinValue, CDate(drSettings("ExpiryDate")))
                    .CloudExpiryDate = If(IsDBNull(drSettings("CloudExpiryDate")), Date.MinValue, CDate(drSettings("CloudExpiryDate")))
                    .IsCloud = CInt(drSettings("IsCloud")) <> 0
                    .LicenseStatus = drSettings("LicenseStatus").ToString()
                    .Version = drSettings("ProductVersion").ToString()
                    .AttendanceYearStartDate = drSettings("AttendanceYearStartDate").ToString()
                    .AttendanceYearStartMonth = drSettings("AttendanceYearStartMonth").ToString()
                    .AutoBackuppath = drSettings("AutoBackuppath").ToString()
                    .BackUpdays = CInt(drSettings("BackUpdays"))
                    .ExtraHourShiftExpires = CInt(drSettings("ExtraHourShiftExpires"))
                    .IsAllowOTUpdateToDepartmentHead = CInt(drSettings("IsAllowOTUpdateToDepartmentHead")) <> 0
                    .IsAlphaNumericEmployeeCode = CInt(drSettings("IsAlphaNumericEmployeeCode")) <> 0
                    .IsAutoBackUp = CInt(drSettings("IsAutoBackUp")) <> 0
                    .IsAutoShift = CInt(drSettings("IsAutoShift")) <> 0
                    .IsEmpCodeAndEmpCodeInDeviceIsSame = CInt(drSettings("IsEmpCodeAndEmpCodeInDeviceIsSame")) <> 0
                    .IsFixedShift = CInt(drSettings("IsFixedShift")) <> 0
                    .IsServiceOrWebApplication = drSettings("IsServiceOrWebApplication").ToString()
                    .MinDiffBetweenTwoPunch = CInt(drSettings("MinDiffBetweenTwoPunch"))
                    .PunchBeginDuration = CInt(drSettings("PunchBeginDuration"))
                    .shiftBeginTime = drSettings("ShiftBeginTime").ToString()
                    .shiftEndTime = drSettings("ShiftEndTime").ToString()
                    .MemoAbsentSubject = drSettings("MemoAbsentSubject").ToString()
                    .MemoAbsentText = drSettings("MemoAbsentText").ToString()
                    .MemoHalfDayForLateEarlySubject = drSettings("MemoHalfDayForLateEarlySubject").ToString()
                    .MemoHalfDayForLateEarlyText = drSettings("MemoHalfDayForLateEarlyText").ToString()
                    .MemoLateEarlySubject = drSettings("MemoLateEarlySubject").ToString()
                    .MemoLateEarlyText = drSettings("MemoLateEarlyText").ToString()
                    .MemoMissedPunchSubject = drSettings("MemoMissedPunchSubject").ToString()
                    .MemoMissedPunchText = drSettings("MemoMissedPunchText").ToString()
                    .MemoSignature = drSettings("MemoSignature").ToString()
                End With

                ' The web pages get the licence's limits; without a valid licence those of the trial apply.
                If blnIsWebRequest Then
                    Dim intAllowedEmployeeCount, intAllowedDeviceCount As Integer
                    Dim blnIsExpiredLicense, blnIsCurrentType As Boolean
                    objMasterSettings.IsValidLicense = ValidateLicense(objMasterSettings.LiecenecKey, objMasterSettings.ActivationCode, intAllowedEmployeeCount, intAllowedDeviceCount, blnIsExpiredLicense, blnIsCurrentType, False)
                    If objMasterSettings.IsValidLicense Then
                        objMasterSettings.LEmployees = intAllowedEmployeeCount
                        objMasterSettings.LDevices = intAllowedDeviceCount
                    Else
                        objMasterSettings.LEmployees = TrialEmployeeCount
                        objMasterSettings.LDevices = TrialDeviceCount
                    End If
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the attendance settings of the master settings page (not the licence or the memos).</summary>
        Public Shared Sub UpdateMasterDetails(ByVal objMasterSettings As MasterSettings, ByRef objError As ErrorObj)
            Try
                With objMasterSettings
                    DatabaseConnection.ExecuteNonQuery("UPDATE MasterSettings SET IsAlphaNumericEmployeeCode=@IsAlphaNumericEmployeeCode, IsEmpCodeAndEmpCodeInDeviceIsSame=@IsEmpCodeAndEmpCodeInDeviceIsSame," &
                        " IsFixedShift=@IsFixedShift, ShiftBeginTime=@ShiftBeginTime, ShiftEndTime=@ShiftEndTime, AttendanceYearStartDate=@AttendanceYearStartDate, AttendanceYearStartMonth=@AttendanceYearStartMonth," &
                        " PunchBeginDuration=@PunchBeginDuration, MinDiffBetweenTwoPunch=@MinDiffBetweenTwoPunch, IsAutoShift=@IsAutoShift, ExtraHourShiftExpires=@ExtraHourShiftExpires, IsAutoBackUp=@IsAutoBackUp," &
                        " BackUpdays=@BackUpdays, AutoBackuppath=@AutoBackuppath, IsServiceOrWebApplication=@IsServiceOrWebApplication, IsAllowOTUpdateToDepartmentHead=@IsAllowOTUpdateToDepartmentHead WHERE MasterSettingsId=1",
                        "@IsAlphaNumericEmployeeCode", .IsAlphaNumericEmployeeCode, "@IsEmpCodeAndEmpCodeInDeviceIsSame", .IsEmpCodeAndEmpCodeInDeviceIsSame, "@IsFixedShift", .IsFixedShift,
                        "@ShiftBeginTime", .shiftBeginTime, "@ShiftEndTime", .shiftEndTime, "@AttendanceYearStartDate", .AttendanceYearStartDate, "@AttendanceYearStartMonth", .AttendanceYearStartMonth,
                        "@PunchBeginDuration", .PunchBeginDuration, "@MinDiffBetweenTwoPunch", .MinDiffBetweenTwoPunch, "@IsAutoShift", .IsAutoShift, "@ExtraHourShiftExpires", .ExtraHourShiftExpires,
                        "@IsAutoBackUp", .IsAutoBackUp, "@BackUpdays", .BackUpdays, "@AutoBackuppath", .AutoBackuppath, "@IsServiceOrWebApplication", .IsServiceOrWebApplication,
                        "@IsAllowOTUpdateToDepartmentHead", .IsAllowOTUpdateToDepartmentHead)
                End With
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the memos' subjects and texts of each kind and their signature.</summary>
        Public Shared Sub UpdateMemoDetails(ByVal objMasterSettings As MasterSettings, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = {"MemoAbsentSubject", "MemoAbsentText", "MemoHalfDayForLateEarlySubject", "MemoHalfDayForLateEarlyText", "MemoLateEarlySubject", "MemoLateEarlyText", "MemoMissedPunchSubject", "MemoMissedPunchText", "MemoSignature"}
                DatabaseConnection.ExecuteNonQuery("UPDATE MasterSettings SET " & String.Join(", ", arrColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE MasterSettingsId=1",
                    DatabaseConnection.ObjectParameters(objMasterSettings, arrColumns, Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateLastAccessedDateForCloud()
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE MasterSettings SET LastAccessedDate=@Now", "@Now", Now)
            Catch ex As Exception
            End Try
        End Sub

        #End Region

        #Region " License "

        ''' <summary>Checks a licence key against the activation code; the counts and flags come back ByRef.</summary>
        Public Shared Function ValidateLicense(ByVal strLicenseKey As String, ByVal strActivationCode As String, ByRef intAllowedEmployeeCount As Integer, ByRef intAllowedDeviceCount As Integer, ByRef blnIsExpiredLicense As Boolean, ByRef blnIsCurrentType As Boolean, ByVal blnIsOtherType As Boolean) As Boolean
            ' Licence keys are issued and checked by the maker's licensing, which is not part of this library,
            ' so no key is valid here and the installation keeps to the trial.
            intAllowedEmployeeCount = 0
            intAllowedDeviceCount = 0
            blnIsExpiredLicense = False
            blnIsCurrentType = False
            Return False
        End Function

        ''' <summary>Saves the licence key, the activation code it was issued for and the licence status.</summary>
        Public Shared Sub SaveLicenseKey(ByVal objMasterSettings As MasterSettings)
            DatabaseConnection.ExecuteNonQuery("UPDATE MasterSettings SET LicenseKey=@LicenseKey, ActivationCode=@ActivationCode, LicenseStatus=@LicenseStatus WHERE MasterSettingsId=1",
                "@LicenseKey", objMasterSettings.License, "@ActivationCode", objMasterSettings.ActivationCode, "@LicenseStatus", objMasterSettings.LicenseStatus)
        End Sub

        ''' <summary>Extends the evaluation period with a verification code; returns whether the code was accepted.</summary>
        Public Shared Function ExtendExpiryDate(ByVal strDays As String) As Boolean
            ' Verification codes are issued by the maker's licensing, as licence keys are (see
            ' ValidateLicense), so no code is accepted here and the evaluation keeps its period.
            Return False
        End Function

        #End Region

    End Class

End Namespace
