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
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Holidays SET HolidayName=@HolidayName, HolidayDate=@HolidayDate, CompanyId=@CompanyId, HolidayGroups=@HolidayGroups, Description=@Description WHERE HolidayId=@HolidayId", HolidayParameters(objHoliday))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteHoliday(ByVal intHolidayId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM Holidays WHERE HolidayId=@HolidayId", "@HolidayId", intHolidayId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteHolidayByDateAndCompanyId(ByVal objHoliday As Holiday, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>
        ''' The holidays of the listed companies and of company 0 (every company's) that the condition
        ''' selects, by date, with their company's short name; the condition names the table Holidays.
        ''' </summary>
        Public Shared Sub GetHolidayDetailsWithFilterExperession(ByRef dvHolidays As DataView, ByVal blnAccessInvisible As Boolean, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT Holidays.*, Companies.CompanySName FROM Holidays LEFT JOIN Companies ON Companies.CompanyId=Holidays.CompanyId" &
                    " WHERE (Holidays.CompanyId=0 OR Holidays.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & "))"
                If Not blnAccessInvisible Then
                    strSql &= " AND (Companies.IsVisible IS NULL OR Companies.IsVisible<>0)"
                End If
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")"
                End If
                dvHolidays = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY Holidays.HolidayDate"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Private Shared Function HolidayParameters(ByVal objHoliday As Holiday) As Object()
            Return {"@HolidayId", objHoliday.HolidayId, "@HolidayName", objHoliday.HolidayName, "@HolidayDate", CDate(objHoliday.HolidayDate), "@CompanyId", objHoliday.CompanyId,
                "@HolidayGroups", objHoliday.HolidayGroups, "@Description", objHoliday.Description}
        End Function

        ''' <summary>Checks a holiday before it is saved; returns "" or what is wrong with it.</summary>
        Public Shared Function ValidateHoliday(ByVal objHoliday As Holiday) As String
            Throw New NotImplementedException()
        End Function

        #End Region

    End Class

End Namespace
