Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The out door (special) entries of employees.</summary>
    Public Class SpecialEntryManagement

        #Region " Special Entries "

        ''' <summary>Adds the entry for each employee of EmployeeList, or for EmployeeId when the list is empty.</summary>
        Public Shared Sub AddSpecialEntry(ByVal objSpecialEntry As SpecialEntry, ByRef objError As ErrorObj)
            Try
                Dim arrEmployeeIds As ArrayList = If(objSpecialEntry.EmployeeList.Count > 0, objSpecialEntry.EmployeeList, New ArrayList From {objSpecialEntry.EmployeeId})
                For Each objEmployeeId As Object In arrEmployeeIds
                    objSpecialEntry.SpecialEntryId = DatabaseConnection.ExecuteInsert("INSERT INTO SpecialEntries (EmployeeId, FromDate, ToDate, SpecialType, BeginTime, EndTime, BeginTime2, EndTime2, Duration, Remarks, IsApproved, ApprovedBy, LastModifiedBy, CreatedDate)" &
                        " VALUES (@EmployeeId, @FromDate, @ToDate, @SpecialType, @BeginTime, @EndTime, @BeginTime2, @EndTime2, @Duration, @Remarks, @IsApproved, @ApprovedBy, @LastModifiedBy, @CreatedDate)",
                        "@EmployeeId", CInt(objEmployeeId), "@FromDate", objSpecialEntry.FromDate.Date, "@ToDate", objSpecialEntry.ToDate.Date, "@SpecialType", If(objSpecialEntry.SpecialType = "", "OD", objSpecialEntry.SpecialType),
                        "@BeginTime", objSpecialEntry.BeginTime, "@EndTime", objSpecialEntry.EndTime, "@BeginTime2", objSpecialEntry.BeginTime2, "@EndTime2", objSpecialEntry.EndTime2, "@Duration", objSpecialEntry.Duration,
                        "@Remarks", objSpecialEntry.Remarks, "@IsApproved", objSpecialEntry.IsApproved, "@ApprovedBy", objSpecialEntry.ApprovedBy, "@LastModifiedBy", objSpecialEntry.LastModifiedBy, "@CreatedDate", Now)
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
