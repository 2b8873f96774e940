#Region "Employee Related classes"
''' <summary>
''' Plain data holders for employee codes, employee details, leave entries and holidays. Each has
''' only auto-implemented String properties and no behaviour, so dates, durations and flags travel
''' as text and any parsing falls to whoever uses them.
''' </summary>
Public Class EmployeesData
    Public Property EmployeeCode As String
End Class
''' <summary>
''' DateOfJoin, DateOfConfirm and DateOfResign are strings, so no date format is enforced by this
''' type.
''' </summary>
Public Class EmployeeDetails
    Public Property EmployeeCode As String
    Public Property EmployeeName As String
    Public Property CompanySName As String
    Public Property DepartmentSName As String
    Public Property SubDepartment As String
    Public Property Location As String
    Public Property Designation As String
    Public Property Division As String
    Public Property Grade As String
    Public Property EmployementType As String
    Public Property Gender As String
    Public Property DateOfJoin As String
    Public Property DateOfConfirm As String
    Public Property EmployeeStatus As String
    Public Property DateOfResign As String
End Class
''' <summary>
''' IsApproved and LeaveDuration are text rather than Boolean or numeric values.
''' </summary>
Public Class LeaveEntryDetails
    Public Property EmployeeCode As String
    Public Property LeaveFromDate As String
    Public Property LeaveToDate As String
    Public Property LeaveDuration As String
    Public Property LeaveTypeSName As String
    Public Property IsApproved As String
    Public Property Remarks As String
End Class
#End Region
#Region "Other details classes"
Public Class HolidayDetails
    Public Property HolidayName As String
    Public Property HolidayDate As String
    Public Property CompanySName As String
    Public Property Remarks As String
End Class
#End Region
