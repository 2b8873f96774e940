Imports System.Data.OleDb
Imports eTimeTrackLiteLibrary.Data.Common

Namespace Manage
    ''' <summary>Calculates the attendance of employees from their punches, one employee at a time over a shared connection.</summary>
    Public Class CalculateAttendenceManagement

        ''' <summary>"start" while a recalculation runs, "stop" when a stop is asked for, "" when idle.</summary>
        Public Shared Property ThreadStatus As String = ""

#Region "Connection"
        Public Shared Function OpenCalculateEmployeeAttendanceConnection() As OleDbConnection
            Throw New NotImplementedException()
        End Function

        Public Shared Sub CloseCalculateEmployeeAttendanceConnection(ByVal cnAttendance As OleDbConnection)
            Throw New NotImplementedException()
        End Sub
#End Region

#Region "Calculate"
        ''' <summary>Returns "" when the employee's attendance is calculated, otherwise the error.</summary>
        Public Shared Function CalculateEmployeeAttendance(ByVal intEmployeeId As Integer, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef dsAttendance As DataSet, ByVal strFilterExpression As String, ByVal cnAttendance As OleDbConnection, Optional ByVal blnRecalculate As Boolean = True, Optional ByVal blnCalculateAll As Boolean = False) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Sub DeleteAttendanceLogByFilter(ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub
#End Region

    End Class
End Namespace
