Partial Class Utilities_DefaultTest
    Inherits System.Web.UI.Page

End Class
