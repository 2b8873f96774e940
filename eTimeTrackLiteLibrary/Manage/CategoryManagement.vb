Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Employee categories.</summary>
    Public Class CategoryManagement

        Public Shared Sub AddCategory(ByVal objCategory As Category, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateCategoryById(ByVal objCategory As Category, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteCategoryById(ByVal intCategoryId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetCategoryDetails(ByRef dvCategories As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetCategoryDetailsById(ByRef objCategory As Category, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetCategoryNamesList(ByRef arrCategories As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

    End Class
End Namespace
