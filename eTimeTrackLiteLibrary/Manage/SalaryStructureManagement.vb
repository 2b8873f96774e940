Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The salary structures of employees with their earnings and deductions.</summary>
    Public Class SalaryStructureManagement

        #Region " Salary Structures "

        ''' <summary>Adds the structure and sets its new SalaryStructureId.</summary>
        Public Shared Sub AddSalaryStructure(ByRef objSalaryStructure As SalaryStructure, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateSalaryStructure(ByVal objSalaryStructure As SalaryStructure, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteSalaryStructure(ByVal intSalaryStructureId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetSalaryStructureDetailsById(ByRef objSalaryStructure As SalaryStructure, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetSalaryStructureListByEmployeeId(ByRef dvSalaryStructures As DataView, ByVal intEmployeeId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetSalaryStructureListwithFilterExpression(ByRef dvSalaryStructures As DataView, ByVal strFilterExpression As String, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetSalaryStructureListForExport(ByRef dvSalaryStructures As DataView, ByVal strFilterExpression As String, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Saves a structure read from an import file; returns "" or the reason it was not saved.</summary>
        Public Shared Function ImportEmployeeSalarySturuture(ByVal objSalaryStructure As SalaryStructure) As String
            Throw New NotImplementedException()
        End Function

        #End Region

        #Region " Earnings "

        Public Shared Sub AddSalaryEarning(ByVal objEarningDetails As EarningDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateSalaryEarnings(ByVal objEarningDetails As EarningDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteSalaryEarning(ByVal intEarningId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetSalaryEarningListBySalaryStructureId(ByRef dvEarnings As DataView, ByVal intSalaryStructureId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEarningType(ByRef alEarningTypes As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Deductions "

        Public Shared Sub AddSalaryDeductable(ByVal objDeductableDetails As DeductableDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateSalaryDeductable(ByVal objDeductableDetails As DeductableDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteSalaryDeductable(ByVal intDeductionId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetSalaryDeductableListBySalaryStructureId(ByRef dvDeductions As DataView, ByVal intSalaryStructureId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeductionType(ByRef alDeductionTypes As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
