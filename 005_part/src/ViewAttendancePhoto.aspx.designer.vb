Option Strict On
Option Explicit On

Imports eTimeTrackLiteLibrary

Partial Public Class Manage_ViewAttendancePhoto

    '''<summary>
    '''img_Photo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_Photo As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
