Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Canteen timings: when each canteen item is served.</summary>
    Public Class CanteenTimingManagement

        Public Shared Sub AddCanteenTiming(ByVal objCanteenTiming As CanteenTiming, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateCanteenTiming(ByVal objCanteenTiming As CanteenTiming, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteCanteenTiming(ByVal intCanteenTimingId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetCanteenTimingDetails(ByRef dvCanteenTimings As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

    End Class
End Namespace
