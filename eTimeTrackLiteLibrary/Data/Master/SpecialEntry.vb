Namespace Data.Master
    ''' <summary>An out-door (OD) entry of one or more employees.</summary>
    Public Class SpecialEntry
        Public Property ApprovedBy As String = ""
        Public Property BeginTime As String = ""
        Public Property BeginTime2 As String = ""
        Public Property CreatedDate As String = ""
        Public Property Duration As Integer
        Public Property EmployeeId As Integer
        Public Property EmployeeList As New ArrayList
        Public Property EndTime As String = ""
        Public Property EndTime2 As String = ""
        Public Property FromDate As Date
        Public Property IsApproved As Integer
        Public Property LastModifiedBy As String = ""
        Public Property Remarks As String = ""
        Public Property SpecialEntryId As Integer
        Public Property SpecialType As String = ""
        Public Property ToDate As Date
    End Class
End Namespace
