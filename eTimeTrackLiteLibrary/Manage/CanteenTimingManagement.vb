Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Canteen timings: when each canteen item is served.</summary>
    Public Class CanteenTimingManagement

        Public Shared Sub AddCanteenTiming(ByVal objCanteenTiming As CanteenTiming, ByRef objError As ErrorObj)
            Try
                objCanteenTiming.CanteenTimingId = DatabaseConnection.ExecuteInsert("INSERT INTO CanteenTimings (CanteenTimingName, CanteenTimingCode, BeginTime, EndTime, DefaultItem) VALUES (@CanteenTimingName, @CanteenTimingCode, @BeginTime, @EndTime, @DefaultItem)",
                    "@CanteenTimingName", objCanteenTiming.CanteenTimingName, "@CanteenTimingCode", objCanteenTiming.CanteenTimingCode, "@BeginTime", objCanteenTiming.BeginTime, "@EndTime", objCanteenTiming.EndTime, "@DefaultItem", objCanteenTiming.DefaultItem)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateCanteenTiming(ByVal objCanteenTiming As CanteenTiming, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE CanteenTimings SET CanteenTimingName=@CanteenTimingName, CanteenTimingCode=@CanteenTimingCode, BeginTime=@BeginTime, EndTime=@EndTime, DefaultItem=@DefaultItem WHERE CanteenTimingId=@CanteenTimingId",
                    "@CanteenTimingName", objCanteenTiming.CanteenTimingName, "@CanteenTimingCode", objCanteenTiming.CanteenTimingCode, "@BeginTime", objCanteenTiming.BeginTime, "@EndTime", objCanteenTiming.EndTime,
                    "@DefaultItem", objCanteenTiming.DefaultItem, "@CanteenTimingId", objCanteenTiming.CanteenTimingId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteCanteenTiming(ByVal intCanteenTimingId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM CanteenTimings WHERE CanteenTimingId=@CanteenTimingId", "@CanteenTimingId", intCanteenTimingId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The timings by begin time, with their default item's short name and contributions.</summary>
        Public Shared Sub GetCanteenTimingDetails(ByRef dvCanteenTimings As DataView, ByRef objError As ErrorObj)
            Try
                dvCanteenTimings = DatabaseConnection.GetDataTable("SELECT t.*, i.CanteenItemName, i.CanteenItemSName, COALESCE(i.EmployeeContribution, 0) AS EmployeeContribution, COALESCE(i.EmployerContribution, 0) AS EmployerContribution" &
                    " FROM CanteenTimings t LEFT JOIN CanteenItems i ON i.CanteenItemId=t.DefaultItem ORDER BY t.BeginTime").DefaultView
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

    End Class
End Namespace
