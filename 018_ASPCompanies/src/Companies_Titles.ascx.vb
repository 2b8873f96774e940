Namespace Global

    ''' <summary>
    ''' The Titles tab of CompanyOtherDetails (Companies/Titles.ascx).
    ''' </summary>
    Partial Public Class Companies_Titles
        Inherits System.Web.UI.UserControl

    End Class

End Namespace
