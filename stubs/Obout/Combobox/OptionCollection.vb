' Stand-in for the option list of the obout Combobox (what Combobox.Options returns): the options in
' order, with FindByText.

Namespace OboutInc.Combobox

    Public Class OptionCollection
        Inherits Collections.ObjectModel.Collection(Of [Option])

        ''' <summary>
        ''' The first option with this text, or Nothing.
        ''' </summary>
        Public Function FindByText(ByVal Text As String) As [Option]
            For Each objOption As [Option] In Me
                If objOption.Text = Text Then
                    Return objOption
                End If
            Next
            Return Nothing
        End Function

    End Class

End Namespace
