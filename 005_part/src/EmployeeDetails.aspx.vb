Partial Class Manage_EmployeeDetails
    Inherits System.Web.UI.Page

End Class
