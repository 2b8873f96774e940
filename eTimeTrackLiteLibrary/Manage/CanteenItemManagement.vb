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
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE CanteenItems SET CanteenItemName=@CanteenItemName, CanteenItemSName=@CanteenItemSName, CanteenItemCode=@CanteenItemCode, EmployeeContribution=@EmployeeContribution, EmployerContribution=@EmployerContribution WHERE CanteenItemId=@CanteenItemId",
                    "@CanteenItemName", objCanteenItem.CanteenItemName, "@CanteenItemSName", objCanteenItem.CanteenItemSName, "@CanteenItemCode", objCanteenItem.CanteenItemCode,
                    "@EmployeeContribution", Val(objCanteenItem.EmployeeContribution), "@EmployerContribution", Val(objCanteenItem.EmployerContribution), "@CanteenItemId", objCanteenItem.CanteenItemId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteCanteenItem(ByVal intCanteenItemId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM CanteenItems WHERE CanteenItemId=@CanteenItemId", "@CanteenItemId", intCanteenItemId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetCanteenItemDetails(ByRef dvCanteenItems As DataView, ByRef objError As ErrorObj)
            Try
                dvCanteenItems = DatabaseConnection.GetDataTable("SELECT CanteenItemId, CanteenItemName, CanteenItemSName, CanteenItemCode, EmployeeContribution, EmployerContribution FROM CanteenItems ORDER BY CanteenItemName").DefaultView
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The items as RecordList (Id, Name: the item's name).</summary>
        Public Shared Sub GetCanteenItemNamesList(ByRef arrCanteenItems As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drItem As DataRow In DatabaseConnection.GetDataTable("SELECT CanteenItemId, CanteenItemName FROM CanteenItems ORDER BY CanteenItemName").Rows
                    arrCanteenItems.Add(New RecordList With {.Id = CInt(drItem("CanteenItemId")), .Name = drItem("CanteenItemName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

    End Class
End Namespace
