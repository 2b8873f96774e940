Imports System.Data.OleDb
Imports OIMS.AppCodes

Partial Public Class PayRoll_SalaryStructure
    Inherits System.Web.UI.Page
End Class
