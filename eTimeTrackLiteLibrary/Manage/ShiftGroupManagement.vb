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

        ''' <summary>Every shift group as a RecordList item (Id, Name: the full name), added after what the list holds.</summary>
        Public Shared Sub GetShiftGroupNamesList(ByRef alShiftGroups As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drShiftGroup As DataRow In DatabaseConnection.GetDataTable("SELECT ShiftGroupId, ShiftGroupFName FROM ShiftGroups ORDER BY ShiftGroupFName").Rows
                    alShiftGroups.Add(New RecordList With {.Id = CInt(drShiftGroup("ShiftGroupId")), .Name = drShiftGroup("ShiftGroupFName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
