Imports eTimeTrackLiteLibrary.Data.Common

Namespace Manage

    ''' <summary>The data the reports are built from.</summary>
    Public Class ReportManagement

        #Region " Attendance "

        ''' <summary>The attendance logs the condition selects, with their employees.</summary>
        Public Shared Sub LoadReportData(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub LoadReportDataForMatrix(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub LoadReportDataForYearlySummary(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub LoadRandomCheckReportData(ByRef dsReport As DataSet, ByVal dtCheckTime As Date, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function GetDayStatusByEmployeeIdAndAttDate(ByVal intEmployeeId As Integer, ByVal dtAttendanceDate As Date, ByRef objError As ErrorObj) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Sub GetEmployeeShiftSchedulerDetails(ByVal strFilterExpression As String, ByVal strFromDate As String, ByVal strToDate As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetGenerateMemoDetails(ByRef dvMemo As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Logs "

        Public Shared Sub GetEmployeeLogDetailsByDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeCanteenLogsInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeCanteenWorkCodeLogsInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>strLogType "GPSLogsOnly" keeps the punches of the mobile application only.</summary>
        Public Shared Sub GetManualEntryDetailsWithFilterExperession(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet, ByVal strFromDate As String, ByVal strToDate As String, ByVal strLogType As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Leave And Out Door "

        Public Shared Sub GetLeaveEntryDetailsWithFilterExperession(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetOutDoorEntryDetailsWithFilterExperession(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Payroll "

        Public Shared Sub GetEmployeeLoanRecordInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeePaySlipRecordInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeReimbursementRecordInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Custom Reports "

        Public Shared Sub GetCustomReportField(ByVal strReportName As String, ByRef objError As ErrorObj, ByRef alFields As ArrayList)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub SaveExportedList(ByVal strReportName As String, ByVal alFields As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetCustomOTSettings(ByRef objError As ErrorObj, ByRef dsSettings As DataSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateCustomOTSettings(ByVal strWorkDurationCode As String, ByVal strNormalOTCode As String, ByVal strHolidayCode As String, ByVal strWeeklyOffCode As String, ByVal dblNormalOTValue As Double, ByVal dblHolidayValue As Double, ByVal dblWeeklyOffValue As Double, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
