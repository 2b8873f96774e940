Namespace Data.Master
    ''' <summary>The SMS gateway and what is sent through it.</summary>
    Public Class SMSDetails
        Public Property AbsentBeginTime As String = ""
        Public Property AbsentEndTime As String = ""
        Public Property AbsentTextFormat As String = ""
        Public Property LastRunDate As Date
        Public Property NewLogDiffTimeinHr As Integer
        Public Property SMSEnable As Boolean
        Public Property SMSForAbsentees As Boolean
        Public Property SMSForSinglePunch As Boolean
        Public Property SMSTextFormat As String = ""
        Public Property SMSURL As String = ""
    End Class
End Namespace
