Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Employee categories.</summary>
    Public Class CategoryManagement

        Public Shared Sub AddCategory(ByVal objCategory As Category, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("Categories", GetType(Category), Nothing).Where(Function(strColumn) strColumn <> "CategoryId").ToArray()
                objCategory.CategoryId = DatabaseConnection.ExecuteInsert("INSERT INTO Categories (" & String.Join(", ", arrColumns) & ") VALUES (@" & String.Join(", @", arrColumns) & ")", DatabaseConnection.ObjectParameters(objCategory, arrColumns, Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateCategoryById(ByVal objCategory As Category, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("Categories", GetType(Category), Nothing).Where(Function(strColumn) strColumn <> "CategoryId").ToArray()
                Dim arrParameters As New List(Of Object)(DatabaseConnection.ObjectParameters(objCategory, arrColumns, Nothing))
                arrParameters.AddRange({"@CategoryId", objCategory.CategoryId})
                DatabaseConnection.ExecuteNonQuery("UPDATE Categories SET " & String.Join(", ", arrColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE CategoryId=@CategoryId", arrParameters.ToArray())
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteCategoryById(ByVal intCategoryId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM Categories WHERE CategoryId=@CategoryId", "@CategoryId", intCategoryId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetCategoryDetails(ByRef dvCategories As DataView, ByRef objError As ErrorObj)
            Try
                dvCategories = DatabaseConnection.GetDataTable("SELECT * FROM Categories ORDER BY CategoryId").DefaultView
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetCategoryDetailsById(ByRef objCategory As Category, ByRef objError As ErrorObj)
            Try
                Dim dtCategories As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM Categories WHERE CategoryId=@CategoryId", "@CategoryId", objCategory.CategoryId)
                If dtCategories.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtCategories.Rows(0), objCategory, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Every category as a RecordList item (Id, Name: the full name), added after what the list holds.</summary>
        Public Shared Sub GetCategoryNamesList(ByRef arrCategories As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drCategory As DataRow In DatabaseConnection.GetDataTable("SELECT CategoryId, CategoryFName FROM Categories ORDER BY CategoryFName").Rows
                    arrCategories.Add(New RecordList With {.Id = CInt(drCategory("CategoryId")), .Name = drCategory("CategoryFName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

    End Class
End Namespace
