Partial Class Utilities_BackUpDatabase
    Inherits System.Web.UI.Page

End Class
