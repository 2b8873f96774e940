Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The public holidays of the companies.</summary>
    Public Class HolidayManagement

        #Region " Holidays "

        Public Shared Sub AddHoliday(ByVal objHoliday As Holiday, ByRef objError As ErrorObj)
            Try
                objHoliday.HolidayId = DatabaseConnection.ExecuteInsert("INSERT INTO Holidays (HolidayName, HolidayDate, CompanyId, HolidayGroups, Description) VALUES (@HolidayName, @HolidayDate, @CompanyId, @HolidayGroups, @Description)",
                    "@HolidayName", objHoliday.HolidayName, "@HolidayDate", CDate(objHoliday.HolidayDate).Date, "@CompanyId", objHoliday.CompanyId, "@HolidayGroups", objHoliday.HolidayGroups, "@Description", objHoliday.Description)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateHoliday(ByVal objHoliday As Holiday, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteHoliday(ByVal intHolidayId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteHolidayByDateAndCompanyId(ByVal objHoliday As Holiday, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetHolidayDetailsWithFilterExperession(ByRef dvHolidays As DataView, ByVal blnAccessInvisible As Boolean, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            ' The holidays of the given companies and of every company (0) that the condition selects, by
            ' date; the condition names the table Holidays.
            Try
                Dim strSql As String = "SELECT Holidays.*, c.CompanySName FROM Holidays LEFT JOIN Companies c ON c.CompanyId=Holidays.CompanyId WHERE (Holidays.CompanyId=0 OR Holidays.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & "))"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")"
                End If
                dvHolidays = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY Holidays.HolidayDate"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Checks a holiday before it is saved; returns "" or what is wrong with it.</summary>
        Public Shared Function ValidateHoliday(ByVal objHoliday As Holiday) As String
            Throw New NotImplementedException()
        End Function

        #End Region

    End Class

End Namespace
