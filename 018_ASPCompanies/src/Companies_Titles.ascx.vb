Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage

Namespace Global

    ''' <summary>
    ''' The Titles tab of CompanyOtherDetails (Companies/Titles.ascx).
    ''' </summary>
    Partial Public Class Companies_Titles
        Inherits System.Web.UI.UserControl

        ''' <summary>
        ''' Lists the designations employees hold on the first load; the list keeps its items in view
        ''' state after that.
        ''' </summary>
        Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
            If Not IsPostBack Then
                Dim objError As New ErrorObj
                Dim arrTitles As New ArrayList
                EmployeeManagement.GetDesignationFromEmployee(arrTitles, objError)
                If objError.Message = "" Then
                    lstTitles.DataSource = arrTitles
                    lstTitles.DataBind()
                End If
            End If
        End Sub

    End Class

End Namespace
