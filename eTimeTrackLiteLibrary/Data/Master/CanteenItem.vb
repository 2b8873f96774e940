Namespace Data.Master
    ''' <summary>An item served by the canteen, with the share the employee and the employer pay.</summary>
    Public Class CanteenItem
        Public Property CanteenItemCode As String = ""
        Public Property CanteenItemId As Integer
        Public Property CanteenItemName As String = ""
        Public Property CanteenItemSName As String = ""
        Public Property EmployeeContribution As String = ""
        Public Property EmployerContribution As String = ""
    End Class
End Namespace
