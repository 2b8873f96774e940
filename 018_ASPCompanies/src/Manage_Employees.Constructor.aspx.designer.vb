Option Strict On
Option Explicit On

Partial Public Class Manage_Employees
    Inherits System.Web.UI.Page

    Public Sub New()
    End Sub

End Class
