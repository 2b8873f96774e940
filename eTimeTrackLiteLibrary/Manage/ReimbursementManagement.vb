Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The reimbursements paid to employees.</summary>
    Public Class ReimbursementManagement

        #Region " Reimbursements "

        Public Shared Sub AddReimbursement(ByVal objReimbursement As Reimbursement, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateReimbursement(ByVal objReimbursement As Reimbursement, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteReimbursement(ByVal intReimbursementId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetReimbursementList(ByRef dvReimbursements As DataView, ByVal strFilterExpression As String, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetReimbursementReasonList(ByRef alReasons As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
