' Stand-in for the obout AJAX page base class (OboutInc.oboutAJAXPage). The pages that inherit it
' use only what System.Web.UI.Page gives (Load, Session, IsPostBack), so it adds nothing.

Namespace OboutInc

    Public Class oboutAJAXPage
        Inherits System.Web.UI.Page

    End Class

End Namespace
