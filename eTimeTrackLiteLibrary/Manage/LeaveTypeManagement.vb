Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The leave types and their yearly limits.</summary>
    Public Class LeaveTypeManagement

        #Region " Leave Types "

        ' The columns of LeaveTypes, named as the LeaveType properties.
        Private Shared ReadOnly arrLeaveTypeColumns As String() = {"LeaveTypeFName", "LeaveTypeSName", "YearlyLimit", "CarryforwardLimit", "Gender", "MarkedAs", "ConsiderWeeklyOff", "ConsiderHoliday", "IsAllowNegativeBalance", "Description"}

        Public Shared Sub AddLeaveType(ByVal objLeaveType As LeaveType, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("LeaveTypes", GetType(LeaveType), Nothing).Where(Function(strColumn) strColumn <> "LeaveTypeId").ToArray()
                objLeaveType.LeaveTypeId = DatabaseConnection.ExecuteInsert("INSERT INTO LeaveTypes (" & String.Join(", ", arrColumns) & ") VALUES (@" & String.Join(", @", arrColumns) & ")", DatabaseConnection.ObjectParameters(objLeaveType, arrColumns, Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateLeaveType(ByVal objLeaveType As LeaveType, ByRef objError As ErrorObj)
            Try
                Dim arrParameters As New List(Of Object)(DatabaseConnection.ObjectParameters(objLeaveType, arrLeaveTypeColumns, Nothing))
                arrParameters.AddRange({"@LeaveTypeId", objLeaveType.LeaveTypeId})
                DatabaseConnection.ExecuteNonQuery("UPDATE LeaveTypes SET " & String.Join(", ", arrLeaveTypeColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE LeaveTypeId=@LeaveTypeId", arrParameters.ToArray())
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteLeaveType(ByVal intLeaveTypeId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM LeaveTypes WHERE LeaveTypeId=@LeaveTypeId", "@LeaveTypeId", intLeaveTypeId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Every leave type with its rules (the LeaveTypes row), by short name.</summary>
        Public Shared Sub GetLeaveTypeDetails(ByRef dvLeaveTypes As DataView, ByRef objError As ErrorObj)
            Try
                dvLeaveTypes = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM LeaveTypes ORDER BY LeaveTypeSName"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetLeaveTypeDetailsById(ByRef objLeaveType As LeaveType, ByRef objError As ErrorObj)
            Try
                Dim dtLeaveTypes As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM LeaveTypes WHERE LeaveTypeId=@LeaveTypeId", "@LeaveTypeId", objLeaveType.LeaveTypeId)
                If dtLeaveTypes.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtLeaveTypes.Rows(0), objLeaveType, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Sets LeaveTypeId of the leave type whose short name objLeaveType carries.</summary>
        Public Shared Sub getLeaveTypeIdbyLeaveTypeSName(ByRef objLeaveType As LeaveType, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Every leave type as a RecordList item (Id, Name: the short name, which names its column in the leave summary).</summary>
        Public Shared Sub GetLeaveTypeNamesList(ByRef alLeaveTypes As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drLeaveType As DataRow In DatabaseConnection.GetDataTable("SELECT LeaveTypeId, LeaveTypeSName FROM LeaveTypes ORDER BY LeaveTypeSName").Rows
                    alLeaveTypes.Add(New RecordList With {.Id = CInt(drLeaveType("LeaveTypeId")), .Name = drLeaveType("LeaveTypeSName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
