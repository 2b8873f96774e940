Namespace Data.Master
    ''' <summary>A punch entered by hand for one or more employees.</summary>
    Public Class ManualEntry
        Public Property CreatedDate As Date
        Public Property DeviceId As Integer
        Public Property Direction As String = ""
        Public Property EmpDeviceId As String = ""
        Public Property EmployeeId As Integer
        Public Property EmployeeList As New ArrayList
        Public Property EmployeeName As String = ""
        Public Property EntryBy As String = ""
        Public Property EntryStatus As String = ""
        Public Property EntryTableName As String = ""
        Public Property IsApproved As Integer
        Public Property ManualEntryDate As Date
        Public Property ManualEntryId As Integer
        Public Property UserId As String = ""
        Public Property WorkCode As String = ""
    End Class
End Namespace
