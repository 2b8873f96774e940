Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The shifts.</summary>
    Public Class ShiftManagement

        #Region " Shifts "

        Public Shared Sub AddShift(ByVal objShift As Shift, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateShift(ByVal objShift As Shift, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteShift(ByVal intShiftId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftDetails(ByRef dvShifts As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftDetailsById(ByRef objShift As Shift, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftIdByShiftSName(ByVal strShiftSName As String, ByRef intShiftId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Shift Lists "

        ''' <summary>strShiftType is "Shift" or "ShiftCalendar".</summary>
        Public Shared Sub GetShiftNamesListByShiftType(ByVal strShiftType As String, ByRef alShifts As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftNamesListByShiftTypewithoutWeeklyOff(ByVal strShiftType As String, ByRef alShifts As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftNamesListByShiftTypeToDataview(ByVal strShiftType As String, ByRef dsShifts As DataSet, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
