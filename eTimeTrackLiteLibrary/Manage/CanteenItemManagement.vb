Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Items served by the canteen.</summary>
    Public Class CanteenItemManagement

        Public Shared Sub AddCanteenItem(ByVal objCanteenItem As CanteenItem, ByRef objError As ErrorObj)
            Try
                objCanteenItem.CanteenItemId = DatabaseConnection.ExecuteInsert("INSERT INTO CanteenItems (CanteenItemName, CanteenItemSName, CanteenItemCode, EmployeeContribution, EmployerContribution) VALUES (@CanteenItemName, @CanteenItemSName, @CanteenItemCode, @EmployeeContribution, @EmployerContribution)",
                    "@CanteenItemName", objCanteenItem.CanteenItemName, "@CanteenItemSName", objCanteenItem.CanteenItemSName, "@CanteenItemCode", objCanteenItem.CanteenItemCode,
                    "@EmployeeContribution", Val(objCanteenItem.EmployeeContribution), "@EmployerContribution", Val(objCanteenItem.EmployerContribution))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateCanteenItem(ByVal objCanteenItem As CanteenItem, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteCanteenItem(ByVal intCanteenItemId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetCanteenItemDetails(ByRef dvCanteenItems As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetCanteenItemNamesList(ByRef arrCanteenItems As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

    End Class
End Namespace
