Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The shift groups: sets of shifts an employee may work.</summary>
    Public Class ShiftGroupManagement

        #Region " Shift Groups "

        ''' <summary>Adds the group with the shifts of its ShiftList (RecordList items, Id the shift); its new id is set.</summary>
        Public Shared Sub AddShiftGroup(ByVal objShiftGroup As ShiftGroup, ByRef objError As ErrorObj)
            Try
                objShiftGroup.ShiftGroupId = DatabaseConnection.ExecuteInsert("INSERT INTO ShiftGroups (ShiftGroupFName, ShiftGroupSName) VALUES (@ShiftGroupFName, @ShiftGroupSName)",
                    "@ShiftGroupFName", objShiftGroup.ShiftGroupFName, "@ShiftGroupSName", objShiftGroup.ShiftGroupSName)
                SaveShiftGroupShifts(objShiftGroup)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateShiftGroup(ByVal objShiftGroup As ShiftGroup, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE ShiftGroups SET ShiftGroupFName=@ShiftGroupFName, ShiftGroupSName=@ShiftGroupSName WHERE ShiftGroupId=@ShiftGroupId",
                    "@ShiftGroupFName", objShiftGroup.ShiftGroupFName, "@ShiftGroupSName", objShiftGroup.ShiftGroupSName, "@ShiftGroupId", objShiftGroup.ShiftGroupId)
                SaveShiftGroupShifts(objShiftGroup)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Private Shared Sub SaveShiftGroupShifts(ByVal objShiftGroup As ShiftGroup)
            DatabaseConnection.ExecuteNonQuery("DELETE FROM ShiftGroupShifts WHERE ShiftGroupId=@ShiftGroupId", "@ShiftGroupId", objShiftGroup.ShiftGroupId)
            For Each objShift As Object In objShiftGroup.ShiftList
                DatabaseConnection.ExecuteNonQuery("INSERT IGNORE INTO ShiftGroupShifts (ShiftGroupId, ShiftId) VALUES (@ShiftGroupId, @ShiftId)",
                    "@ShiftGroupId", objShiftGroup.ShiftGroupId, "@ShiftId", If(TypeOf objShift Is RecordList, CType(objShift, RecordList).Id, CInt(objShift)))
            Next
        End Sub

        Public Shared Sub DeleteShiftGroup(ByVal intShiftGroupId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM ShiftGroupShifts WHERE ShiftGroupId=@ShiftGroupId", "@ShiftGroupId", intShiftGroupId)
                DatabaseConnection.ExecuteNonQuery("DELETE FROM ShiftGroups WHERE ShiftGroupId=@ShiftGroupId", "@ShiftGroupId", intShiftGroupId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Fills the group (by its ShiftGroupId): its names, and its ShiftList with the ids (Integer) of its shifts.</summary>
        Public Shared Sub GetShiftGroupDetailsById(ByRef objShiftGroup As ShiftGroup, ByRef objError As ErrorObj)
            Try
                Dim dtShiftGroups As DataTable = DatabaseConnection.GetDataTable("SELECT ShiftGroupId, ShiftGroupFName, ShiftGroupSName FROM ShiftGroups WHERE ShiftGroupId=@ShiftGroupId", "@ShiftGroupId", objShiftGroup.ShiftGroupId)
                If dtShiftGroups.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtShiftGroups.Rows(0), objShiftGroup, Nothing)
                End If
                objShiftGroup.ShiftList = New ArrayList
                For Each drShift As DataRow In DatabaseConnection.GetDataTable("SELECT ShiftId FROM ShiftGroupShifts WHERE ShiftGroupId=@ShiftGroupId ORDER BY ShiftId", "@ShiftGroupId", objShiftGroup.ShiftGroupId).Rows
                    objShiftGroup.ShiftList.Add(CInt(drShift("ShiftId")))
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The groups with the short names of their shifts (Shifts, "GS, N").</summary>
        Public Shared Sub GetShiftGroupList(ByRef dvShiftGroups As DataView, ByRef objError As ErrorObj)
            Try
                dvShiftGroups = DatabaseConnection.GetDataTable("SELECT g.ShiftGroupId, g.ShiftGroupFName, g.ShiftGroupSName, COALESCE(GROUP_CONCAT(s.ShiftSName ORDER BY s.ShiftSName SEPARATOR ', '), '') AS Shifts" &
                    " FROM ShiftGroups g LEFT JOIN ShiftGroupShifts gs ON gs.ShiftGroupId=g.ShiftGroupId LEFT JOIN Shifts s ON s.ShiftId=gs.ShiftId GROUP BY g.ShiftGroupId, g.ShiftGroupFName, g.ShiftGroupSName ORDER BY g.ShiftGroupFName").DefaultView
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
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
