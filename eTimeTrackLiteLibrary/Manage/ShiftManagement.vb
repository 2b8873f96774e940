Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The shifts.</summary>
    Public Class ShiftManagement

        #Region " Shifts "

        ' Columns of Shifts whose property in Shift has another name.
        Private Shared ReadOnly dictShiftFields As New Dictionary(Of String, String) From {
            {"ShiftFName", "ShiftFullName"}, {"ShiftSName", "ShiftShortName"}, {"BeginTime", "ShiftBeginTime"}, {"EndTime", "ShiftEndTime"}, {"PunchEndDuration", "punchEndDuration"}}

        ''' <summary>Adds the shift (a shift calendar is added as a shift of type ShiftCalendar); its new id is set in objShift.</summary>
        Public Shared Sub AddShift(ByVal objShift As Shift, ByRef objError As ErrorObj)
            Try
                If objShift.ShiftType = "" Then
                    objShift.ShiftType = "Shift"
                End If
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("Shifts", GetType(Shift), dictShiftFields).Where(Function(strColumn) strColumn <> "ShiftId").ToArray()
                objShift.ShiftId = DatabaseConnection.ExecuteInsert("INSERT INTO Shifts (" & String.Join(", ", arrColumns) & ") VALUES (@" & String.Join(", @", arrColumns) & ")", DatabaseConnection.ObjectParameters(objShift, arrColumns, dictShiftFields))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateShift(ByVal objShift As Shift, ByRef objError As ErrorObj)
            Try
                If objShift.ShiftType = "" Then
                    objShift.ShiftType = "Shift"
                End If
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("Shifts", GetType(Shift), dictShiftFields).Where(Function(strColumn) strColumn <> "ShiftId").ToArray()
                Dim arrParameters As New List(Of Object)(DatabaseConnection.ObjectParameters(objShift, arrColumns, dictShiftFields))
                arrParameters.AddRange({"@ShiftId", objShift.ShiftId})
                DatabaseConnection.ExecuteNonQuery("UPDATE Shifts SET " & String.Join(", ", arrColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE ShiftId=@ShiftId", arrParameters.ToArray())
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteShift(ByVal intShiftId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM Shifts WHERE ShiftId=@ShiftId", "@ShiftId", intShiftId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The shifts (not the shift calendars), with their break durations.</summary>
        Public Shared Sub GetShiftDetails(ByRef dvShifts As DataView, ByRef objError As ErrorObj)
            Try
                dvShifts = DatabaseConnection.GetDataTable("SELECT * FROM Shifts WHERE ShiftType='Shift' ORDER BY ShiftId").DefaultView
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Fills objShift (by its ShiftId); its ShiftId becomes 0 when there is no such shift.</summary>
        Public Shared Sub GetShiftDetailsById(ByRef objShift As Shift, ByRef objError As ErrorObj)
            Try
                Dim dtShifts As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM Shifts WHERE ShiftId=@ShiftId", "@ShiftId", objShift.ShiftId)
                If dtShifts.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtShifts.Rows(0), objShift, dictShiftFields)
                Else
                    objShift.ShiftId = 0
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The id of the shift with this short name, 0 when there is none.</summary>
        Public Shared Sub GetShiftIdByShiftSName(ByVal strShiftSName As String, ByRef intShiftId As Integer, ByRef objError As ErrorObj)
            Try
                Dim objShiftId As Object = DatabaseConnection.ExecuteScalar("SELECT ShiftId FROM Shifts WHERE ShiftSName=@ShiftSName ORDER BY ShiftId LIMIT 1", "@ShiftSName", strShiftSName)
                intShiftId = If(objShiftId Is Nothing, 0, CInt(objShiftId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Shift Lists "

        ''' <summary>The shifts of the type ("Shift" or "ShiftCalendar") as RecordList items (Id, Name: the short name), the weekly off (id 1) first.</summary>
        Public Shared Sub GetShiftNamesListByShiftType(ByVal strShiftType As String, ByRef alShifts As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drShift As DataRow In DatabaseConnection.GetDataTable("SELECT ShiftId, ShiftSName FROM Shifts WHERE ShiftType=@ShiftType ORDER BY ShiftId", "@ShiftType", strShiftType).Rows
                    alShifts.Add(New RecordList With {.Id = CInt(drShift("ShiftId")), .Name = drShift("ShiftSName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The shifts of the type but the weekly off (shift 1), which the calendars set apart.</summary>
        Public Shared Sub GetShiftNamesListByShiftTypewithoutWeeklyOff(ByVal strShiftType As String, ByRef alShifts As ArrayList, ByRef objError As ErrorObj)
            GetShiftNamesList(strShiftType, 1, alShifts, objError)
        End Sub

        ''' <summary>The shifts of the type (ShiftId, ShiftSName) as the first table of dsShifts.</summary>
        Public Shared Sub GetShiftNamesListByShiftTypeToDataview(ByVal strShiftType As String, ByRef dsShifts As DataSet, ByRef objError As ErrorObj)
            Try
                dsShifts.Tables.Add(DatabaseConnection.GetDataTable("SELECT ShiftId, ShiftSName FROM Shifts WHERE ShiftType=@ShiftType ORDER BY ShiftSName", "@ShiftType", strShiftType))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The shifts of the type as RecordList items (Id, Name: the short name), but the one intLeftOutShiftId names.</summary>
        Private Shared Sub GetShiftNamesList(ByVal strShiftType As String, ByVal intLeftOutShiftId As Integer, ByRef alShifts As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drShift As DataRow In DatabaseConnection.GetDataTable("SELECT ShiftId, ShiftSName FROM Shifts WHERE ShiftType=@ShiftType AND ShiftId<>@ShiftId ORDER BY ShiftSName", "@ShiftType", strShiftType, "@ShiftId", intLeftOutShiftId).Rows
                    alShifts.Add(New RecordList With {.Id = CInt(drShift("ShiftId")), .Name = drShift("ShiftSName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
