Imports System.Data.SqlClient
Partial Class DepartmentEntries_EmployeeMessages
    Inherits System.Web.UI.Page


End Class
