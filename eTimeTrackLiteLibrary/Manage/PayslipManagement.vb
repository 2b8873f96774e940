Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The payslips of employees with their earnings and deductions.</summary>
    Public Class PayslipManagement

        #Region " Payslips "

        ''' <summary>Adds the payslip and sets its new PaySlipRecordId.</summary>
        Public Shared Sub AddPayslip(ByRef objPaySlip As PaySlip, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdatePayslip(ByVal objPaySlip As PaySlip, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeletePayslip(ByVal intPaySlipRecordId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetPayslipDetailsById(ByRef objPaySlip As PaySlip, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetPayslipListwithFilterExpression(ByRef dvPaySlips As DataView, ByVal strFilterExpression As String, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdatePayslipStatus(ByVal blnStatus As Boolean, ByVal strPaySlipRecordIds As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Earnings "

        Public Shared Sub AddPaySlipEarning(ByVal objEarningDetails As EarningDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdatePaySlipEarnings(ByVal objEarningDetails As EarningDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeletePaySlipEarning(ByVal intEarningId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetPaySlipEarningListByPaySlipId(ByRef dvEarnings As DataView, ByVal intPaySlipRecordId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Deductions "

        Public Shared Sub AddPaySlipDeductable(ByVal objDeductableDetails As DeductableDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdatePaySlipDeductable(ByVal objDeductableDetails As DeductableDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeletePaySlipDeductable(ByVal intDeductionId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetPaySlipDeductableListByPaySlipId(ByRef dvDeductions As DataView, ByVal intPaySlipRecordId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
