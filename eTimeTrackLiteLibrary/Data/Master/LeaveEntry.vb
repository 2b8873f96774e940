Namespace Data.Master
    ''' <summary>A leave an employee applies for or is given.</summary>
    Public Class LeaveEntry
        Public Property ApprovedBy As String = ""
        Public Property CreatedDate As Date
        Public Property EmployeeCode As String = ""
        Public Property EmployeeId As Integer
        Public Property EmployeeList As New ArrayList
        Public Property FromDate As Date
        Public Property IsApproved As String = ""
        Public Property LastModifiedBy As String = ""
        Public Property LeaveDuration As String = ""
        Public Property LeaveEntryId As Integer
        Public Property LeaveStatus As String = ""
        Public Property LeaveTypeId As Integer
        Public Property LeaveTypeSName As String = ""
        Public Property Remarks As String = ""
        Public Property ToDate As Date
    End Class
End Namespace
