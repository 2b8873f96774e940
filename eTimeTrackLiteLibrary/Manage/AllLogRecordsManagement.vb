Namespace Manage
    ''' <summary>Log records of all employees, read by the reports that import this class.</summary>
    Public Class AllLogRecordsManagement

    End Class
End Namespace
