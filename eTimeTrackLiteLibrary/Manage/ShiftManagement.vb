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
            Try
                Dim dtShifts As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM Shifts WHERE ShiftId=@ShiftId", "@ShiftId", objShift.ShiftId)
                If dtShifts.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtShifts.Rows(0), objShift, New Dictionary(Of String, String) From {{"ShiftFName", "ShiftFullName"}, {"ShiftSName", "ShiftShortName"}})
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetShiftIdByShiftSName(ByVal strShiftSName As String, ByRef intShiftId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Shift Lists "

        ''' <summary>strShiftType is "Shift" or "ShiftCalendar".</summary>
        Public Shared Sub GetShiftNamesListByShiftType(ByVal strShiftType As String, ByRef alShifts As ArrayList, ByRef objError As ErrorObj)
            ' "Shift": the shifts; "ShiftCalendar": the shift calendars; each as Id and short name.
            Try
                Dim strSql As String = If(strShiftType = "ShiftCalendar", "SELECT ShiftCalendarId, ShiftCalendarSName FROM ShiftCalendars ORDER BY ShiftCalendarSName", "SELECT ShiftId, ShiftSName FROM Shifts ORDER BY ShiftId")
                For Each drShift As DataRow In DatabaseConnection.GetDataTable(strSql).Rows
                    alShifts.Add(New RecordList With {.Id = CInt(drShift(0)), .Name = drShift(1).ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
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
