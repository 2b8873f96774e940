' Stand-in for the obout combobox option (OboutInc.Combobox.Option): one option of a Combobox (see
' Combobox.vb), with its Text and Value (the Text when no Value is set). GetHashCode gives the
' option's position in its Combobox, which pages hand to SelectedIndex.

Namespace OboutInc.Combobox

    Public Class [Option]
        Inherits Control

        Private sText As String = ""
        Private sValue As String
        Friend Owner As OptionCollection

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

        Public Overrides Function GetHashCode() As Integer
            If Owner Is Nothing Then
                Return MyBase.GetHashCode()
            End If
            Return Owner.IndexOf(Me)
        End Function

    End Class

End Namespace
