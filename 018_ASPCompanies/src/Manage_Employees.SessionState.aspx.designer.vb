Partial Public Class Manage_Employees
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

End Class
