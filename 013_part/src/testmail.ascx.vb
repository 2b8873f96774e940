Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebParts
Imports System.Web.UI.HtmlControls
Imports wc = System.Web.HttpContext

Partial Public Class test
    Inherits System.Web.UI.UserControl
End Class
