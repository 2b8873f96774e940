Namespace Data.Master
    ''' <summary>A canteen session between two times of day, with its default item.</summary>
    Public Class CanteenTiming
        Public Property BeginTime As String = ""
        Public Property CanteenTimingCode As String = ""
        Public Property CanteenTimingId As Integer
        Public Property CanteenTimingName As String = ""
        Public Property DefaultItem As Integer
        Public Property EndTime As String = ""
    End Class
End Namespace
