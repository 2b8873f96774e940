Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The out door (special) entries of employees.</summary>
    Public Class SpecialEntryManagement

        #Region " Special Entries "

        ''' <summary>Adds the entry for each employee of EmployeeList (or EmployeeId when the list is empty).</summary>
        Public Shared Sub AddSpecialEntry(ByVal objSpecialEntry As SpecialEntry, ByRef objError As ErrorObj)
            Try
                Dim arrEmployeeIds As New ArrayList(objSpecialEntry.EmployeeList)
                If arrEmployeeIds.Count = 0 Then
                    arrEmployeeIds.Add(objSpecialEntry.EmployeeId)
                End If
                Dim dtCreated As Date = If(objSpecialEntry.CreatedDate = "", Now, CDate(objSpecialEntry.CreatedDate))
                For Each objEmployeeId As Object In arrEmployeeIds
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO SpecialEntries (EmployeeId, FromDate, ToDate, SpecialType, BeginTime, EndTime, BeginTime2, EndTime2, Duration, Remarks, IsApproved, ApprovedBy, LastModifiedBy, CreatedDate)" &
                        " VALUES (@EmployeeId, @FromDate, @ToDate, @SpecialType, @BeginTime, @EndTime, @BeginTime2, @EndTime2, @Duration, @Remarks, @IsApproved, @ApprovedBy, @LastModifiedBy, @CreatedDate)",
                        "@EmployeeId", CInt(objEmployeeId), "@FromDate", objSpecialEntry.FromDate.Date, "@ToDate", objSpecialEntry.ToDate.Date, "@SpecialType", objSpecialEntry.SpecialType,
                        "@BeginTime", objSpecialEntry.BeginTime, "@EndTime", objSpecialEntry.EndTime, "@BeginTime2", objSpecialEntry.BeginTime2, "@EndTime2", objSpecialEntry.EndTime2,
                        "@Duration", objSpecialEntry.Duration, "@Remarks", objSpecialEntry.Remarks, "@IsApproved", objSpecialEntry.IsApproved, "@ApprovedBy", objSpecialEntry.ApprovedBy,
                        "@LastModifiedBy", objSpecialEntry.LastModifiedBy, "@CreatedDate", dtCreated)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateSpecialEntryById(ByVal objSpecialEntry As SpecialEntry, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteSpecialEntryById(ByVal alSpecialEntryIds As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetSpecialEntryDetailsWithFilterExperession(ByRef dvSpecialEntries As DataView, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
