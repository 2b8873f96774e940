' Stand-in for the obout Dialog control (OboutInc.Window.Dialog): the modal form of the Window; here
' it is the same box (see Window.vb), tagged <obout:Dialog ...> with the same properties.

Namespace OboutInc.Window

    Public Class Dialog
        Inherits Window

    End Class

End Namespace
