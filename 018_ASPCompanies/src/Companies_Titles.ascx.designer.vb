Option Strict On
Option Explicit On


Namespace Global

    Partial Public Class Companies_Titles

        '''<summary>
        '''lstTitles control.
        '''</summary>
        '''<remarks>
        '''Auto-generated field.
        '''To modify move field declaration from designer file to code-behind file.
        '''</remarks>
        Protected WithEvents lstTitles As Global.System.Web.UI.WebControls.BulletedList
    End Class

End Namespace
