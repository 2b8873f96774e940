#Region "Namespace Reffered"
Imports System.Web.UI.WebControls
Imports System.Data
Imports Microsoft.VisualBasic
Imports eTimeTrackLiteLibrary


#End Region

''' <summary>
''' Maintains work codes. A grid lists them, a dropdown offers codes 0 to 254, and grid events add,
''' update or delete records through WorkCodeManagement.
''' </summary>
Public Class Manage_WorkCode
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents MyHeader As header
    Protected Column2 As Global.Obout.Grid.Column
    Protected Column1 As Global.Obout.Grid.Column
    Protected Column7 As Global.Obout.Grid.Column
    Protected WithEvents tplEditBtn As Global.Obout.Grid.GridTemplate
    Protected WithEvents tplAddBtn As Global.Obout.Grid.GridTemplate
    Protected WithEvents Dg_WorkCode As Global.Obout.Grid.Grid
    Protected WithEvents drp_WorkCode As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txt_WorkCodeName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Description As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Hdn_WorkCodeId As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents Flyout1 As Global.OboutInc.Flyout2.Flyout
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm


#Region "Variable Declaration..."


#End Region

#Region "PageLoad Event"
    ''' <summary>
    ''' After the same referrer and token checks as the other pages, the first request checks the
    ''' permission, fills the dropdown and binds the grid, in that order.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Request.FilePath.Contains("Default") Then
            Dim UrlRefPageName As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                UrlRefPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If UrlRefPageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not IsPostBack Then
                'Page Setting
                Me.CheckPermission()
                LoadWorkCode()
                ''Load grid on page load
                PopulateDatagrid()
            End If
        End If

    End Sub
#End Region

#Region "Load Datagrid(Check permission)"
    ''' <summary>
    ''' Runs only after Page_Load has confirmed that Session("LoginUser") is set. A user without
    ''' "ManageWorkCode" in PermissionNameList is redirected to UserPermissions.aspx.
    ''' </summary>
    Public Sub CheckPermission()

        Dim ObjLoginUser As Data.Admin.User
        ObjLoginUser = Session("LoginUser")

        If Not ObjLoginUser.PermissionNameList.Contains("ManageWorkCode") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If

    End Sub
#End Region


    ''' <summary>
    ''' Adds 255 items with values 0 through 254. Each item's text and value are the same number.
    ''' </summary>
    Public Sub LoadWorkCode()
        For i = 0 To 254
            drp_WorkCode.Items.Add(i)
        Next
    End Sub



#Region "Populate Datagrid"
    ''' <summary>
    ''' On failure, the error is shown as a browser alert through ShowMessage and the grid is left
    ''' unbound.
    ''' </summary>
    Private Sub PopulateDatagrid()

        Dim DtView As New DataView
        Dim objErrorObj As New Data.Common.ErrorObj
        Manage.WorkCodeManagement.GetWorkCodeList(DtView, objErrorObj)

        If objErrorObj.Message <> "" Then
            Me.ShowMessage(objErrorObj.Message)
            Exit Sub
        End If
        Dg_WorkCode.DataSource = DtView
        Dg_WorkCode.DataBind()
    End Sub
#End Region

#Region "Insert Datagrid Record"
    ''' <summary>
    ''' Handles the grid's insert or update. The record is built from the selected dropdown code,
    ''' the trimmed name and the description as typed. An empty Hdn_WorkCodeId means a new record;
    ''' any other value means an update. The outcome text, success or failure, is written into the
    ''' record's "Error" field.
    ''' </summary>
    Public Sub InsertRecord(sender As Object, e As Obout.Grid.GridRecordEventArgs)


        Dim objErrorObj As New Data.Common.ErrorObj
        Dim objWorkCode As New Data.Master.WorkCode

        objWorkCode.WorkCode = drp_WorkCode.SelectedValue
        objWorkCode.WorkCodeName = Trim(txt_WorkCodeName.Text)
        objWorkCode.Description = txt_Description.Text


        If Hdn_WorkCodeId.Value = "" Then
            Manage.WorkCodeManagement.AddWorkCode(objWorkCode, objErrorObj)

            If objErrorObj.Message <> "" Then
                e.Record("Error") = objErrorObj.Message
            Else
                ' Only the label colour changes here; the success message itself travels back
                ' through e.Record.
                Lbl_InvalidError.ForeColor = System.Drawing.Color.Blue
                e.Record("Error") = "WorkCode Added Successfully. "
            End If
        Else
            Manage.WorkCodeManagement.UpdateWorkCode(objWorkCode, objErrorObj)

            If objErrorObj.Message <> "" Then
                e.Record("Error") = objErrorObj.Message
            Else
                Lbl_InvalidError.ForeColor = System.Drawing.Color.Blue
                e.Record("Error") = "WorkCode Updated Successfully. "
            End If
        End If

    End Sub
#End Region


#Region "Rebind Grid.."
    ''' <summary>
    ''' Re-reads the work-code list from WorkCodeManagement and binds it again.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        'Populate Datagrid(Rebind Grid)
        PopulateDatagrid()

    End Sub
#End Region


#Region "Delete Record"
    ''' <summary>
    ''' Takes the id from Hdn_WorkCodeId, not from e.Record. The field must hold a whole number,
    ''' because the implicit Integer conversion raises an error on empty or non-numeric text.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim objErrorObj As New Data.Common.ErrorObj
        Dim iWorkCode As Integer = Hdn_WorkCodeId.Value
        Dim sID As String = iWorkCode

        Manage.WorkCodeManagement.DeleteWorkCode(sID, objErrorObj)

        iWorkCode = sID

        If objErrorObj.Message <> "" Then
            e.Record("Error") = objErrorObj.Message
        Else
            e.Record("Error") = "Work Code Deleted Successfully. "
        End If

    End Sub
#End Region


#Region " Show Message "

    ''' <summary>
    ''' Removes single quotes and then JavaScript-string-encodes the message, so it cannot end the
    ''' alert's quoted literal. For example, "Can't save" is shown as "Cant save". The script key
    ''' "regJSval" allows one alert per request.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As String)

        Msg = Msg.Replace("'", "")
        Dim strScript As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        Me.Page.RegisterStartupScript("regJSval", strScript)

    End Sub
#End Region

End Class
