Imports System.data
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities
Imports Obout.Grid

Partial Class Manage_CanteenItems
    Inherits System.Web.UI.Page
#Region "Page_Load..."
    ''' <summary>
    ''' Handlers run after Load, so every grid event first passes the referrer check, the
    ''' session-to-cookie AuthToken match and the LoginUser check. Any failure redirects to
    ''' LogOut.aspx or returns early.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Paths containing "Default" skip the referrer test; elsewhere, a missing referrer or an
        ' empty last segment logs the user out.
        If Not Me.Request.FilePath.Contains("Default") Then
            Dim currentpage As String
            currentpage = ""
            If Request.UrlReferrer IsNot Nothing Then
                currentpage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If currentpage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' A missing session token or cookie is handled the same as a value mismatch.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If


        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Return
        End If
        CheckPermission()

        ' The grid is bound only on the first load. Later refreshes come through RebindGrid.
        If Not Page.IsPostBack Then
            PopulateDatagrid()
        End If

    End Sub

    Public Sub CheckPermission()

    End Sub

    ''' <summary>
    ''' Adds and updates share this handler: a hidden id of 0 adds the item, and any other id
    ''' updates that item. The audit entry gets user, IP, time and URL first, and each branch then
    ''' sets the operation and outcome. One audit record is written at the end. The outcome text is
    ''' returned to the grid through e.Record("Error").
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)


        Dim objAuditLog As New AuditLogs()
        objAuditLog.AuditLogType = "AdminAuditLogs"
        objAuditLog.UserName = CType(Session("LoginUser"), User).Login
        GenerateAuditLog(objAuditLog)

        Dim objCanteenItem As CanteenItem
        Dim objError As New ErrorObj
        objCanteenItem = New CanteenItem()

        ' CType on the hidden field throws for empty or non-numeric text.
        objCanteenItem.CanteenItemId = CType(Hdn_CanteenItemId.Value(), Integer)
        objCanteenItem.CanteenItemName = Trim(txt_ItemFullName.Text)
        objCanteenItem.CanteenItemCode = Trim(txt_ItemCode.Text)
        objCanteenItem.EmployeeContribution = txt_EmployeeContribution.Text
        objCanteenItem.EmployerContribution = txt_EmployerContribution.Text
        objCanteenItem.CanteenItemSName = txt_ItemShortName.Text
        ' A blank or whitespace-only contribution is saved as 0.
        If Trim(objCanteenItem.EmployeeContribution) = "" Then
            objCanteenItem.EmployeeContribution = 0
        End If
        If Trim(objCanteenItem.EmployerContribution) = "" Then
            objCanteenItem.EmployerContribution = 0
        End If
        If objCanteenItem.CanteenItemId = 0 Then
            objAuditLog.OperationType = ("Add Canteen Item " + objCanteenItem.CanteenItemName)
            eTimeTrackLiteLibrary.Manage.CanteenItemManagement.AddCanteenItem(objCanteenItem, objError)
            If objError.Message <> "" Then
                objAuditLog.Description = ("Failure.")
                e.Record("Error") = (objError.Message)
            Else
                objAuditLog.Description = ("Success.")
                e.Record("Error") = ("Canteen Item Added Successfully. ")
            End If
        Else
            objAuditLog.OperationType = ("Update Canteen Item " + objCanteenItem.CanteenItemName)
            eTimeTrackLiteLibrary.Manage.CanteenItemManagement.UpdateCanteenItem(objCanteenItem, objError)
            If objError.Message <> "" Then
                objAuditLog.Description = ("Failure.")
                e.Record("Error") = (objError.Message)
            Else
                objAuditLog.Description = ("Success.")
                e.Record("Error") = ("Canteen Item Updated Successfully. ")
            End If
        End If
        eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)


    End Sub


    ''' <summary>
    ''' The id comes from Hdn_CanteenItemId and the audit text uses Hdn_CanteenItemName.
    ''' GenerateAuditLog runs after the delete, so the logged time follows the operation. Both
    ''' branches record the same user and operation and differ only in outcome and message.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)

        Dim objAuditLog As New AuditLogs()
        objAuditLog.AuditLogType = "AdminAuditLogs"

        Dim objError As New ErrorObj
        Dim CanteenItemId As Integer

        CanteenItemId = CType(Hdn_CanteenItemId.Value(), Integer)

        eTimeTrackLiteLibrary.Manage.CanteenItemManagement.DeleteCanteenItem(CanteenItemId, objError)

        If objError.Message <> "" Then
            objAuditLog.UserName = CType(Session("LoginUser"), User).Login
            objAuditLog.OperationType = "Delete Canteen Item " + Hdn_CanteenItemName.Value
            objAuditLog.Description = ("Failure.")
            e.Record("Error") = (objError.Message)
        Else
            objAuditLog.UserName = CType(Session("LoginUser"), User).Login
            objAuditLog.OperationType = "Delete Canteen Item " + Hdn_CanteenItemName.Value
            objAuditLog.Description = ("Success.")
            e.Record("Error") = ("Canteen Item Deleted Successfully. ")
        End If
        GenerateAuditLog(objAuditLog)
        eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)

    End Sub


#End Region

#Region "Private and Public Methods..."

    Private Sub PopulateDatagrid()

        Dim DvCanteenItem As New DataView
        Dim objError As New ErrorObj
        eTimeTrackLiteLibrary.Manage.CanteenItemManagement.GetCanteenItemDetails(DvCanteenItem, objError)

        ' On a library error the message is alerted and binding is skipped, so the grid keeps its
        ' previous data.
        If objError.Message <> "" Then
            Page.ClientScript.RegisterStartupScript(Me.GetType(), "PopulateError", "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(objError.Message) & "');", True)
            Return
        End If
        ' Renames the upper-case columns returned by the library to mixed-case names before
        ' binding. A missing column returns Nothing and the rename fails.
        DvCanteenItem.Table.Columns("CANTEENITEMID").ColumnName = "CanteenItemId"
        DvCanteenItem.Table.Columns("CANTEENITEMNAME").ColumnName = "CanteenItemName"
        DvCanteenItem.Table.Columns("CANTEENITEMSNAME").ColumnName = "CanteenItemSName"
        DvCanteenItem.Table.Columns("CANTEENITEMCODE").ColumnName = "CanteenItemCode"
        DvCanteenItem.Table.Columns("EMPLOYEECONTRIBUTION").ColumnName = "EmployeeContribution"
        DvCanteenItem.Table.Columns("EMPLOYERCONTRIBUTION").ColumnName = "EmployerContribution"

        Dg_CanteenItems.DataSource = DvCanteenItem
        Dg_CanteenItems.DataBind()


    End Sub


    ''' <summary>
    ''' Uses the standard event signature, so it can be attached to grid or control events to reload
    ''' items.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' This Function is called by Add/Update/Delete event of gris. 
    ''' It is used to generate a Audit Entry
    ''' </summary>
    ''' <param name="objAuditLog">the Object of class Audit Log that is passed 
    ''' one by one to set its properties and the details are generated</param>
    ''' <remarks></remarks>
    Private Sub GenerateAuditLog(ByRef objAuditLog As AuditLogs)
        ' Stamps the client IP, the local time as "yyyy-MM-dd HH:mm:ss" text and the full request
        ' URL onto the entry passed in.
        Dim ipAddress As String = eTimeTrackLiteLibrary.Utilities.CommonFunctions.GetIpAddress()
        objAuditLog.IPAddress = ipAddress
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString
    End Sub


#End Region

End Class
