Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Departments and their heads.</summary>
    Public Class DepartmentManagement

#Region "Departments"
        Public Shared Sub AddDepartment(ByVal objDepartment As Department, ByRef objError As ErrorObj)
            Try
                objDepartment.DepartmentId = DatabaseConnection.ExecuteInsert("INSERT INTO Departments (DepartmentFName, DepartmentSName, Description) VALUES (@DepartmentFName, @DepartmentSName, @Description)",
                    "@DepartmentFName", objDepartment.DepartmentFullName, "@DepartmentSName", objDepartment.DepartmentShortName, "@Description", objDepartment.Description)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateDepartment(ByVal objDepartment As Department, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Departments SET DepartmentFName=@DepartmentFName, DepartmentSName=@DepartmentSName, Description=@Description WHERE DepartmentId=@DepartmentId",
                    "@DepartmentFName", objDepartment.DepartmentFullName, "@DepartmentSName", objDepartment.DepartmentShortName, "@Description", objDepartment.Description, "@DepartmentId", objDepartment.DepartmentId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The department leaves the lists and its heads lose it; its employees keep its id.</summary>
        Public Shared Sub DeleteDepartment(ByVal intDepartmentId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Departments SET RecordStatus=0 WHERE DepartmentId=@DepartmentId", "@DepartmentId", intDepartmentId)
                DatabaseConnection.ExecuteNonQuery("DELETE FROM DepartmentHeads WHERE DepartmentId=@DepartmentId", "@DepartmentId", intDepartmentId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Fills the department with its DepartmentId from the database; one that isn't there stays as it is.</summary>
        Public Shared Sub GetDepartmentDetailsById(ByRef objDepartment As Department, ByRef objError As ErrorObj)
            Try
                Dim dtDepartments As DataTable = DatabaseConnection.GetDataTable("SELECT DepartmentId, DepartmentFName AS DepartmentFullName, DepartmentSName AS DepartmentShortName, Description FROM Departments WHERE DepartmentId=@DepartmentId", "@DepartmentId", objDepartment.DepartmentId)
                If dtDepartments.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtDepartments.Rows(0), objDepartment, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Every department (DepartmentId, DepartmentFName, DepartmentSName, Description), by short name.</summary>
        Public Shared Sub GetDepartmentList(ByRef dvDepartments As DataView, ByRef objError As ErrorObj)
            Try
                dvDepartments = New DataView(DatabaseConnection.GetDataTable("SELECT DepartmentId, DepartmentFName, DepartmentSName, Description FROM Departments WHERE RecordStatus=1 ORDER BY DepartmentSName"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Every department as a RecordList item (Id, Name: the full name).</summary>
        Public Shared Sub GetDepartmentNamesList(ByRef arrDepartments As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drDepartment As DataRow In DatabaseConnection.GetDataTable("SELECT DepartmentId, DepartmentFName FROM Departments WHERE RecordStatus=1 ORDER BY DepartmentFName").Rows
                    arrDepartments.Add(New RecordList With {.Id = CInt(drDepartment("DepartmentId")), .Name = drDepartment("DepartmentFName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetDepartmentNamesListESS(ByRef arrDepartments As ArrayList, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            ' The departments the condition selects, as GetDepartmentNamesList gives them.
            Try
                For Each drDepartment As DataRow In DatabaseConnection.GetDataTable("SELECT DepartmentId, DepartmentFName FROM Departments WHERE RecordStatus=1 AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ") ORDER BY DepartmentFName").Rows
                    arrDepartments.Add(New RecordList With {.Id = CInt(drDepartment("DepartmentId")), .Name = drDepartment("DepartmentFName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Department Heads"
        Public Shared Sub AddEditDepartmentHeads(ByVal strDepartmentId As String, ByVal intEmployeeId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT IGNORE INTO DepartmentHeads (DepartmentId, EmployeeId) VALUES (@DepartmentId, @EmployeeId)", "@DepartmentId", CInt(strDepartmentId), "@EmployeeId", intEmployeeId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteDepartmentHeads(ByVal strDepartmentId As String, ByVal strEmployeeId As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM DepartmentHeads WHERE DepartmentId=@DepartmentId AND EmployeeId=@EmployeeId", "@DepartmentId", CInt(strDepartmentId), "@EmployeeId", CInt(strEmployeeId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The heads of the department, with their code, name, designation and contacts, by code.</summary>
        Public Shared Sub GetDepartmentHeadsWeb(ByVal strDepartmentId As String, ByRef dvDepartmentHeads As DataView, ByRef objError As ErrorObj)
            Try
                dvDepartmentHeads = New DataView(DatabaseConnection.GetDataTable("SELECT dh.DepartmentId, dh.EmployeeId, d.DepartmentSName, e.EmployeeCode, e.EmployeeName, e.Designation, e.Email, e.ContactNo, e.LoginName" &
                    " FROM DepartmentHeads dh INNER JOIN Employees e ON e.EmployeeId=dh.EmployeeId INNER JOIN Departments d ON d.DepartmentId=dh.DepartmentId WHERE dh.DepartmentId=@DepartmentId AND e.RecordStatus=1 ORDER BY e.EmployeeCode",
                    "@DepartmentId", CInt(strDepartmentId)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

    End Class
End Namespace
