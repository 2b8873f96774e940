Partial Public Class ok
    Inherits System.Web.UI.Page

End Class
