Namespace Global

    ''' <summary>
    ''' The Departments tab of CompanyOtherDetails (Companies/Department.ascx).
    ''' </summary>
    Partial Public Class Companies_Department
        Inherits System.Web.UI.UserControl

    End Class

End Namespace
