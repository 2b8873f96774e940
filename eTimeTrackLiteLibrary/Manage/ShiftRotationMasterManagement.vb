Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The shift rosters (rotations) and the shifts they give employees.</summary>
    Public Class ShiftRotationMasterManagement

        #Region " Shift Rotations "

        ''' <summary>Adds the roster and sets its new ShiftRotationMasterId.</summary>
        Public Shared Sub AddShiftRotation(ByRef objShiftRotationMaster As ShiftRotationMaster, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateShiftRotation(ByVal objShiftRotationMaster As ShiftRotationMaster, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteShiftRotation(ByVal intShiftRotationMasterId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftRotationDetails(ByRef dvShiftRotations As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftRotationDetailsById(ByRef objShiftRotationMaster As ShiftRotationMaster, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftRosterNamesList(ByRef alShiftRosters As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Roster Shifts "

        Public Shared Sub AddShiftRotationMasterShift(ByVal intShiftRotationMasterId As Integer, ByVal intShiftId As Integer, ByVal strShiftDay As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteShiftRotationMasterShiftByShiftRotationMasterId(ByVal intShiftRotationMasterId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Gives the employee the shifts of the roster assigned to it.</summary>
        Public Shared Sub AddEmployeeShiftFromRosters(ByVal objEmployee As Employee, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
