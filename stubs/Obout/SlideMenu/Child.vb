' Stand-in for the obout slide menu item (OboutInc.SlideMenu.Child): an item of a SlideMenu (see
' SlideMenu.vb), its text the tag's content, opening Url and running OnClientClick.

Namespace OboutInc.SlideMenu

    <ParseChildren(False), PersistChildren(True)> _
    Public Class Child
        Inherits WebControl

#Region "Properties"

        Public Property Url() As String
            Get
                Dim objValue As Object = ViewState("Url")
                If objValue Is Nothing Then
                    Return ""
                End If
                Return CStr(objValue)
            End Get
            Set(ByVal value As String)
                ViewState("Url") = value
            End Set
        End Property

        Public Property OnClientClick() As String
            Get
                Dim objValue As Object = ViewState("OnClientClick")
                If objValue Is Nothing Then
                    Return ""
                End If
                Return CStr(objValue)
            End Get
            Set(ByVal value As String)
                ViewState("OnClientClick") = value
            End Set
        End Property

#End Region

    End Class

End Namespace
