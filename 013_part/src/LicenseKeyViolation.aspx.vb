Partial Class LicenseKeyViolation
    Inherits System.Web.UI.Page

End Class
