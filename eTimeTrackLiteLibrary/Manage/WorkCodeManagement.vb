Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The work codes punched on the devices.</summary>
    Public Class WorkCodeManagement

        #Region " Work Codes "

        ' A work code is known by the code the device sends with a punch (DeviceLogs.WorkCode): the
        ' pages edit and delete it by that code, and the names lists give it as the Id.

        Public Shared Sub AddWorkCode(ByVal objWorkCode As WorkCode, ByRef objError As ErrorObj)
            Try
                If CInt(DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM WorkCodes WHERE WorkCode=@WorkCode", "@WorkCode", objWorkCode.WorkCode)) > 0 Then
                    objError.Message = "WorkCode " & objWorkCode.WorkCode & " already exists."
                    Exit Sub
                End If
                DatabaseConnection.ExecuteNonQuery("INSERT INTO WorkCodes (WorkCode, WorkCodeName, Description) VALUES (@WorkCode, @WorkCodeName, @Description)",
                    "@WorkCode", objWorkCode.WorkCode, "@WorkCodeName", objWorkCode.WorkCodeName, "@Description", objWorkCode.Description)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateWorkCode(ByVal objWorkCode As WorkCode, ByRef objError As ErrorObj)
            Try
                If DatabaseConnection.ExecuteNonQuery("UPDATE WorkCodes SET WorkCodeName=@WorkCodeName, Description=@Description WHERE WorkCode=@WorkCode",
                        "@WorkCodeName", objWorkCode.WorkCodeName, "@Description", objWorkCode.Description, "@WorkCode", objWorkCode.WorkCode) = 0 Then
                    objError.Message = "WorkCode " & objWorkCode.WorkCode & " does not exist."
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteWorkCode(ByVal strWorkCodeId As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM WorkCodes WHERE WorkCode=@WorkCode", "@WorkCode", strWorkCodeId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetWorkCodeList(ByRef dvWorkCodes As DataView, ByRef objError As ErrorObj)
            Try
                dvWorkCodes = DatabaseConnection.GetDataTable("SELECT WorkCode, WorkCodeName, Description FROM WorkCodes ORDER BY CAST(WorkCode AS UNSIGNED), WorkCode").DefaultView
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The work codes as RecordList items (Id: the code a punch carries, Name: its name).</summary>
        Public Shared Sub GetWorkCodeNamesList(ByRef alWorkCodes As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drWorkCode As DataRow In DatabaseConnection.GetDataTable("SELECT WorkCode, WorkCodeName FROM WorkCodes ORDER BY CAST(WorkCode AS UNSIGNED), WorkCode").Rows
                    alWorkCodes.Add(New RecordList With {.Id = CInt(drWorkCode("WorkCode")), .Name = drWorkCode("WorkCodeName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The work codes (WorkCode, WorkCodeName) the work code reports count the punches of, by code.</summary>
        Public Shared Sub GetWorkCodeForCanteenList(ByRef dvWorkCodes As DataView, ByRef objError As ErrorObj)
            GetWorkCodeList(dvWorkCodes, objError)
        End Sub

        #End Region

        #Region " Work Code Logs "

        ''' <summary>The work codes the punches of the range that the condition selects carry, each once, by code.</summary>
        Public Shared Sub GetDistinctWorkCodeFromDevicelogs(ByRef alWorkCodes As ArrayList, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String)
            Try
                For Each strWorkCode As String In ReportManagement.LogsTable(CDate(strFromDate), CDate(strToDate), "", "", strFilterExpression, " Asc").Rows.Cast(Of DataRow)().Select(Function(dr) dr("WorkCode").ToString()).Distinct().OrderBy(Function(strCode) strCode)
                    alWorkCodes.Add(strWorkCode)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The punches of the range that the condition selects with their employees, devices and the
        ''' name of their work code (WorkCodeName, NULL for a code not in the list); added to
        ''' dsDeviceLogs as a table.
        ''' </summary>
        Public Shared Sub GetLogsforWorkCodeAttCalculation(ByRef dsDeviceLogs As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSortOrder As String)
            Try
                dsDeviceLogs.Tables.Add(ReportManagement.LogsTable(CDate(strFromDate), CDate(strToDate), ", w.WorkCodeName", " LEFT JOIN WorkCodes w ON w.WorkCode=dl.WorkCode", strFilterExpression, strSortOrder))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
