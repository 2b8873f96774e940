Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The shift rosters (rotations) and the shifts they give employees.</summary>
    Public Class ShiftRotationMasterManagement

        #Region " Shift Rotations "

        ''' <summary>Adds the roster and sets its new ShiftRotationMasterId.</summary>
        Public Shared Sub AddShiftRotation(ByRef objShiftRotationMaster As ShiftRotationMaster, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = RosterColumns()
                objShiftRotationMaster.ShiftRotationMasterId = DatabaseConnection.ExecuteInsert("INSERT INTO ShiftRotationMasters (" & String.Join(", ", arrColumns) & ") VALUES (@" & String.Join(", @", arrColumns) & ")", DatabaseConnection.ObjectParameters(objShiftRotationMaster, arrColumns, Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateShiftRotation(ByVal objShiftRotationMaster As ShiftRotationMaster, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = RosterColumns()
                DatabaseConnection.ExecuteNonQuery("UPDATE ShiftRotationMasters SET " & String.Join(", ", arrColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE ShiftRotationMasterId=@ShiftRotationMasterId",
                    DatabaseConnection.ObjectParameters(objShiftRotationMaster, arrColumns.Concat({"ShiftRotationMasterId"}).ToArray(), Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Deletes the roster and the shifts of its days.</summary>
        Public Shared Sub DeleteShiftRotation(ByVal intShiftRotationMasterId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM ShiftRotationMasterShifts WHERE ShiftRotationMasterId=@Id", "@Id", intShiftRotationMasterId)
                DatabaseConnection.ExecuteNonQuery("DELETE FROM ShiftRotationMasters WHERE ShiftRotationMasterId=@Id", "@Id", intShiftRotationMasterId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Every roster: id, name, type (Daily, Weekly, Monthly) and the dates it runs between.</summary>
        Public Shared Sub GetShiftRotationDetails(ByRef dvShiftRotations As DataView, ByRef objError As ErrorObj)
            Try
                dvShiftRotations = New DataView(DatabaseConnection.GetDataTable("SELECT ShiftRotationMasterId, ShiftRotationMasterName, ShiftRotationMasterType, BeginDay, EndDay FROM ShiftRotationMasters ORDER BY ShiftRotationMasterName"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetShiftRotationDetailsById(ByRef objShiftRotationMaster As ShiftRotationMaster, ByRef objError As ErrorObj)
            Try
                Dim dtRosters As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM ShiftRotationMasters WHERE ShiftRotationMasterId=@Id", "@Id", objShiftRotationMaster.ShiftRotationMasterId)
                If dtRosters.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtRosters.Rows(0), objShiftRotationMaster, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Every roster as a RecordList item (Id, Name), added after what the list holds.</summary>
        Public Shared Sub GetShiftRosterNamesList(ByRef alShiftRosters As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drRoster As DataRow In DatabaseConnection.GetDataTable("SELECT ShiftRotationMasterId, ShiftRotationMasterName FROM ShiftRotationMasters ORDER BY ShiftRotationMasterName").Rows
                    alShiftRosters.Add(New RecordList With {.Id = CInt(drRoster("ShiftRotationMasterId")), .Name = drRoster("ShiftRotationMasterName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The columns of a roster that its page saves (all but its id).</summary>
        Private Shared Function RosterColumns() As String()
            Return DatabaseConnection.StoredColumns("ShiftRotationMasters", GetType(ShiftRotationMaster), Nothing).Where(Function(strColumn) strColumn <> "ShiftRotationMasterId").ToArray()
        End Function

        #End Region

        #Region " Roster Shifts "

        ''' <summary>The shift of one day (yyyy-MM-dd) of the roster; 0 is no shift, 1 the weekly off.</summary>
        Public Shared Sub AddShiftRotationMasterShift(ByVal intShiftRotationMasterId As Integer, ByVal intShiftId As Integer, ByVal strShiftDay As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("REPLACE INTO ShiftRotationMasterShifts (ShiftRotationMasterId, ShiftDay, ShiftId) VALUES (@Id, @ShiftDay, @ShiftId)", "@Id", intShiftRotationMasterId, "@ShiftDay", CDate(strShiftDay), "@ShiftId", intShiftId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteShiftRotationMasterShiftByShiftRotationMasterId(ByVal intShiftRotationMasterId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM ShiftRotationMasterShifts WHERE ShiftRotationMasterId=@Id", "@Id", intShiftRotationMasterId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Gives the employee the shifts of the roster assigned to it.</summary>
        ''' <remarks>
        ''' The roster's days (ShiftRotationMasterShifts, a shift a day) become the employee's shift of
        ''' each day, in place of what the employee had on those days; an employee without a roster
        ''' (ShiftRosterId 0) keeps its shifts.
        ''' </remarks>
        Public Shared Sub AddEmployeeShiftFromRosters(ByVal objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                For Each drDay As DataRow In DatabaseConnection.GetDataTable("SELECT ShiftId, ShiftDay FROM ShiftRotationMasterShifts WHERE ShiftRotationMasterId=@ShiftRotationMasterId AND ShiftId<>0 ORDER BY ShiftDay", "@ShiftRotationMasterId", objEmployee.ShiftRosterId).Rows
                    DatabaseConnection.ExecuteNonQuery("DELETE FROM EmployeeShifts WHERE EmployeeId=@EmployeeId AND FromDate=@ShiftDay AND ToDate=@ShiftDay", "@EmployeeId", objEmployee.EmployeeId, "@ShiftDay", drDay("ShiftDay"))
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO EmployeeShifts (EmployeeId, ShiftId, FromDate, ToDate, ShiftType, LastModifiedBy) VALUES (@EmployeeId, @ShiftId, @ShiftDay, @ShiftDay, 'Shift', @LastModifiedBy)",
                        "@EmployeeId", objEmployee.EmployeeId, "@ShiftId", drDay("ShiftId"), "@ShiftDay", drDay("ShiftDay"), "@LastModifiedBy", objEmployee.LastModifiedBy)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
