' Stand-in for the obout combobox option (OboutInc.Combobox.Option): one option of a Combobox (see
' Combobox.vb), with its Text and Value (the Text when no Value is set).

Namespace OboutInc.Combobox

    Public Class [Option]
        Inherits Control

        Private sText As String = ""
        Private sValue As String

#Region "Properties"

        Public Property Text() As String
            Get
                Return sText
            End Get
            Set(ByVal value As String)
                sText = value
            End Set
        End Property

        Public Property Value() As String
            Get
                If sValue Is Nothing Then
                    Return sText
                End If
                Return sValue
            End Get
            Set(ByVal value As String)
                sValue = value
            End Set
        End Property

#End Region

    End Class

End Namespace
