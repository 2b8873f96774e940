Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage

Namespace Global

    ''' <summary>
    ''' The Departments tab of CompanyOtherDetails (Companies/Department.ascx).
    ''' </summary>
    Partial Public Class Companies_Department
        Inherits System.Web.UI.UserControl

        ''' <summary>
        ''' Lists the departments on the first load; the list keeps its items in view state after that.
        ''' </summary>
        Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
            If Not IsPostBack Then
                Dim objError As New ErrorObj
                Dim arrDepartments As New ArrayList
                DepartmentManagement.GetDepartmentNamesList(arrDepartments, objError)
                If objError.Message = "" Then
                    lstDepartments.DataSource = arrDepartments
                    lstDepartments.DataBind()
                End If
            End If
        End Sub

    End Class

End Namespace
