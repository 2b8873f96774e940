Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Shifts assigned to the departments of a company.</summary>
    Public Class CompanyDepartmentShiftManagement

        Public Shared Sub AddCompanyDepartmentShift(ByVal objCompanyDepartmentShift As CompanyDepartmentShift, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateCompanyDepartmentShift(ByVal objCompanyDepartmentShift As CompanyDepartmentShift, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteCompanyDepartmentShift(ByVal arrCompanyDepartmentShiftIds As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDepartmentDetailsWithFilterExperession(ByRef dvDepartmentShifts As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

    End Class
End Namespace
