Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The work codes punched on the devices.</summary>
    Public Class WorkCodeManagement

        #Region " Work Codes "

        Public Shared Sub AddWorkCode(ByVal objWorkCode As WorkCode, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateWorkCode(ByVal objWorkCode As WorkCode, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteWorkCode(ByVal strWorkCodeId As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetWorkCodeList(ByRef dvWorkCodes As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetWorkCodeNamesList(ByRef alWorkCodes As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetWorkCodeForCanteenList(ByRef dvWorkCodes As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Work Code Logs "

        Public Shared Sub GetDistinctWorkCodeFromDevicelogs(ByRef alWorkCodes As ArrayList, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetLogsforWorkCodeAttCalculation(ByRef dsDeviceLogs As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
