Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The shift groups: sets of shifts an employee may work.</summary>
    Public Class ShiftGroupManagement

        #Region " Shift Groups "

        Public Shared Sub AddShiftGroup(ByVal objShiftGroup As ShiftGroup, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateShiftGroup(ByVal objShiftGroup As ShiftGroup, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteShiftGroup(ByVal intShiftGroupId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftGroupDetailsById(ByRef objShiftGroup As ShiftGroup, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftGroupList(ByRef dvShiftGroups As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftGroupNamesList(ByRef alShiftGroups As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
