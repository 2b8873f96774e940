Namespace Data.Master
    ''' <summary>A punch as a device recorded it.</summary>
    Public Class DeviceLogs
        Public Property DeviceDirection As String = ""
        Public Property DeviceEmpCode As String = ""
        Public Property DeviceId As Integer
        Public Property DeviceSerialNumber As String = ""
        Public Property DeviceSName As String = ""
        Public Property DownloadDate As String = ""
        Public Property EmployeeCode As String = ""
        Public Property FileName As String = ""
        Public Property LogDate As Date
        Public Property LogDateInString As String = ""
        Public Property PunchDirectionId As Integer
        Public Property VerifyMode As Integer
        Public Property VerifyModeName As String = ""
        Public Property WorkCode As String = ""
    End Class
End Namespace
