' Stand-in for the obout slide menu heading (OboutInc.SlideMenu.Parent): a heading of a SlideMenu (see
' SlideMenu.vb), its text the tag's content; the Child tags after it are its items.

Namespace OboutInc.SlideMenu

    <ParseChildren(False), PersistChildren(True)> _
    Public Class Parent
        Inherits WebControl

    End Class

End Namespace
