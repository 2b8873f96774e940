Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary
Imports Obout.Grid

''' <summary>
''' Code-behind for a page that lists a department's heads in an Obout grid and lets them be
''' deleted, keyed by the department code carried in a hidden field across postbacks.
''' </summary>
Public Class Manage_AddEditDepartmentHeads
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents MyHeader As header
    Protected WithEvents lbl_DepartmentName As System.Web.UI.WebControls.Label
    Protected Column0 As Obout.Grid.Column
    Protected Column3 As Obout.Grid.Column
    Protected Column4 As Obout.Grid.Column
    Protected Column5 As Obout.Grid.Column
    Protected Column6 As Obout.Grid.Column
    Protected Column7 As Obout.Grid.Column
    Protected Column8 As Obout.Grid.Column
    Protected Column9 As Obout.Grid.Column
    Protected Column1 As Obout.Grid.Column
    Protected Column2 As Obout.Grid.Column
    Protected WithEvents tplAddBtn As Obout.Grid.GridTemplate
    Protected WithEvents Dg_DepartmentHeads As Obout.Grid.Grid
    Protected WithEvents Lbl_InvalidError As System.Web.UI.WebControls.Label
    Protected WithEvents hdn_DepartmentId As System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_DepartmentName As System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_EmployeeId As System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_LoginEmpName As System.Web.UI.WebControls.HiddenField
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Runs the access checks in sequence before any data work: referrer, then auth-token pairing,
    ''' then logged-in user. Response.Redirect(url) ends the response, so a failed check stops the
    ''' rest of the method.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Outside pages whose path contains "Default", a request with no referrer leaves pathShort
        ' empty and is sent to logout.
        If Not Request.FilePath.Contains("Default") Then
            Dim pathShort As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                pathShort = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If String.Compare(pathShort, "", False) = 0 Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token and the AuthToken cookie must both exist and hold the same string. A
        ' missing session token, a missing cookie or a mismatch all log out.
        If Not (Session("AuthToken") Is Nothing) Then
            If Not (Request.Cookies("AuthToken") Is Nothing) Then
                If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If

        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' Sets the parent window's location rather than redirecting, so a page hosted in a
            ' frame sends the whole window to the login page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If
        If Not Page.IsPostBack Then

            ' Defaults to 0 so that a missing query string still leaves a usable department id.
            ' The empty Catch swallows the resulting exception, and if Name exists but Code does
            ' not, the label is set while the id stays 0.
            hdn_DepartmentId.Value = 0
            Try
                lbl_DepartmentName.Text = Server.HtmlEncode(Request.QueryString("Name").ToString())
                hdn_DepartmentId.Value = Request.QueryString("Code").ToString()

                hdn_DepartmentName.Value = Request.QueryString("Name").ToString()
            Catch ex As Exception

            End Try

            PopulateDatagrid()
            hdn_LoginEmpName.Value = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login

        End If
    End Sub
    ''' <summary>
    ''' Loads heads for the department in hdn_DepartmentId. If the library reports a non-empty error
    ''' message, only the encoded message is shown and the grid keeps its previous binding.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim dvDg As New DataView
        Dim errObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Manage.DepartmentManagement.GetDepartmentHeadsWeb(hdn_DepartmentId.Value, dvDg, errObj)
        If String.Compare(errObj.Message, "", False) <> 0 Then
            Lbl_InvalidError.Text = Server.HtmlEncode(errObj.Message)
        Else

            ' Renames the upper-case columns returned by the library to these exact spellings
            ' before binding. If any column is absent, the indexer returns Nothing and the rename
            ' throws.
            dvDg.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
            dvDg.Table.Columns("DEPARTMENTID").ColumnName = "DepartmentId"
            dvDg.Table.Columns("DEPARTMENTSNAME").ColumnName = "DepartmentSName"


            Dg_DepartmentHeads.DataSource = dvDg
            Dg_DepartmentHeads.DataBind()
        End If
    End Sub


    ''' <summary>
    ''' Event handler that reloads the grid from the stored department id.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, _
                              ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
    Public Sub DeleteRecord(ByVal sender As Object, _
                            ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim errObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' Takes the employee from hdn_EmployeeId, not from e.Record. The outcome text, whether the
        ' library error or a success message, is written into the record's "Error" field.
        Manage.DepartmentManagement.DeleteDepartmentHeads(hdn_DepartmentId.Value, hdn_EmployeeId.Value, errObj)
        If String.Compare(errObj.Message, "", False) <> 0 Then
            e.Record.Item("Error") = errObj.Message
        Else
            e.Record.Item("Error") = "Department Head Deleted Successfully. "
        End If
    End Sub
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

    End Sub

End Class
