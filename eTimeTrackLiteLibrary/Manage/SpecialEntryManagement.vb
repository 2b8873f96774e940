Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The out door (special) entries of employees.</summary>
    Public Class SpecialEntryManagement

        #Region " Special Entries "

        Public Shared Sub AddSpecialEntry(ByVal objSpecialEntry As SpecialEntry, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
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
