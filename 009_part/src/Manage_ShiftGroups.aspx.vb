Partial Class Manage_ShiftGroups
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Outside paths containing "Default", a request without a referrer leaves surl empty and
        ' is sent to LogOut.aspx, so the page can only be reached by following a link from another
        ' page.
        If Not Request.FilePath.Contains("Default") Then
            Dim surl As String = ""
            If Request.UrlReferrer Is Nothing = False Then
                ' Keeps only the last path segment of the referring URL; for example, a referrer
                ' ending in "/Home.aspx" yields "Home.aspx".
                surl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If surl = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' Both the session value and the AuthToken cookie must exist and match exactly; a missing
        ' value on either side, or a mismatch, ends the request at LogOut.aspx.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' Sets the location of the parent window to the login page rather than redirecting
            ' server-side, so a page shown inside a frame sends the whole window back.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()
            ' The grid is bound only on the first load; later rebinds happen in the add, save and
            ' delete paths after data changes.
            If Me.Page.IsPostBack = False Then
                wnd_ShiftGroupDeatils.Visible = False

                wnd_ShiftGroupDeatils.Visible = False
                PopulateDatagrid()
            End If
            ' Runs on every request, including postbacks, and Page_Load runs before click
            ' handlers, so each handler starts with the available list freshly bound and the
            ' allowed list cleared.
            LoadShiftList()
        End If
    End Sub
    Public Sub CheckPermission()
        ' Page_Load has already checked that Session("LoginUser") is set before it calls this, so
        ' the cast has a value to convert.
        Dim ologinuser As eTimeTrackLiteLibrary.Data.Admin.User = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)
        If ologinuser.PermissionNameList.Contains("ViewShifts") = False Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    Private Sub PopulateDatagrid()
        Dim oErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim odvShiftGroup As New Data.DataView
        ' The library fills the DataView and reports failure only through oErrorObj.Message; a
        ' non-empty message skips binding, so the grid keeps its previous rows.
        eTimeTrackLiteLibrary.Manage.ShiftGroupManagement.GetShiftGroupList(odvShiftGroup, oErrorObj)
        If oErrorObj.Message <> "" Then
            ShowMessage(oErrorObj.Message)
            Exit Sub
        End If
        Dg_ShiftGroup.DataSource = odvShiftGroup
        Dg_ShiftGroup.DataBind()
    End Sub
    Private Sub LoadShiftList()
        Dim oErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arlShift As New ArrayList
        ' A failure returns silently, and an empty result leaves both list boxes as they were;
        ' items bind through the Id and Name properties of each entry.
        eTimeTrackLiteLibrary.Manage.ShiftManagement.GetShiftNamesListByShiftTypewithoutWeeklyOff("Shift", arlShift, oErrorObj)
        If oErrorObj.Message <> "" Then
            Exit Sub
        End If
        If arlShift.Count > 0 Then
            Me.lst_AvailableShift.DataSource = arlShift
            lst_AvailableShift.DataValueField = "Id"
            lst_AvailableShift.DataTextField = "Name"
            lst_AvailableShift.DataBind()
            Me.lst_AllowedShift.Items.Clear()
        End If
    End Sub
    Protected Sub lnkAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' An id of 0 marks a new group; btn_OK_Click reads it to choose AddShiftGroup and to
        ' require the "AddShifts" permission.
        Me.Hdn_ShiftGroupId.Value = 0
        ' Clearing the selection keeps a later Edit or Delete from acting on a row chosen before
        ' the dialog opened.
        Me.Dg_ShiftGroup.SelectedRecords = Nothing
        wnd_ShiftGroupDeatils.Visible = True
        wnd_ShiftGroupDeatils.Title = "Add Shift Group"
        wnd_ShiftGroupDeatils.VisibleOnLoad = True
        Hdn_ShiftGroupId.Value = 0
        txt_ShiftGroupName.Text = ""
        txt_Shortname.Text = ""

    End Sub

    Protected Sub lnkEdit_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Me.Dg_ShiftGroup.SelectedRecords IsNot Nothing Then

            wnd_ShiftGroupDeatils.Visible = True
            wnd_ShiftGroupDeatils.Title = "Edit Shift Group"
            wnd_ShiftGroupDeatils.VisibleOnLoad = True


            Dim oShiftGroup As New eTimeTrackLiteLibrary.Data.Master.ShiftGroup
            ' Only the first selected row is used; its Hashtable key "ShiftGroupId" must match the
            ' grid's field name.
            Me.Hdn_ShiftGroupId.Value = CInt(CType(Dg_ShiftGroup.SelectedRecords(0), Hashtable)("ShiftGroupId"))
            oShiftGroup.ShiftGroupId = Hdn_ShiftGroupId.Value

            ' Deselects every available item so that items moved into the allowed list below do
            ' not keep a selected state.
            If Not Me.lst_AvailableShift.Items Is Nothing Then
                For Each oList As System.Web.UI.WebControls.ListItem In Me.lst_AvailableShift.Items
                    oList.Selected = False
                Next
            End If
            Dim oErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            ' Fills oShiftGroup by the id set above; on failure the window is hidden and the
            ' selection cleared, so no half-loaded form is shown.
            eTimeTrackLiteLibrary.Manage.ShiftGroupManagement.GetShiftGroupDetailsById(oShiftGroup, oErrorObj)
            If oErrorObj.Message <> "" Then
                ShowMessage(oErrorObj.Message)
                wnd_ShiftGroupDeatils.Visible = False
                Me.Dg_ShiftGroup.SelectedRecords = Nothing
                Exit Sub
            End If
            txt_ShiftGroupName.Text = oShiftGroup.ShiftGroupFName
            txt_Shortname.Text = oShiftGroup.ShiftGroupSName

            Dim iCounter As Integer = 0
            ' For each shift id in the group, scans the available list and moves a matching item
            ' to the allowed list; the integer is compared with the string Value through implicit
            ' conversion.
            For Each iItem As Integer In oShiftGroup.ShiftList
                iCounter = 0
                While iCounter < lst_AvailableShift.Items.Count
                    If iItem = Me.lst_AvailableShift.Items(iCounter).Value Then
                        Me.lst_AllowedShift.Items.Add(lst_AvailableShift.Items(iCounter))
                        Me.lst_AvailableShift.Items.RemoveAt(iCounter)
                    End If
                    iCounter = iCounter + 1
                End While
            Next

        End If
        ' Cleared on every path, so each Edit or Delete needs a fresh selection in the grid.
        Me.Dg_ShiftGroup.SelectedRecords = Nothing
    End Sub

    Protected Sub lnkDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Permission is checked before the selection, so a user without "DeleteShifts" gets the
        ' message even when no row is selected.
        If CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("DeleteShifts") = False Then
            ShowMessage("You do not have permission to delete shift groups. ")
            Exit Sub
        End If
        If Me.Dg_ShiftGroup.SelectedRecords IsNot Nothing Then
            Dim ShiftGroupId As Integer
            Dim oErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            ShiftGroupId = CInt(CType(Dg_ShiftGroup.SelectedRecords(0), Hashtable)("ShiftGroupId"))
            eTimeTrackLiteLibrary.Manage.ShiftGroupManagement.DeleteShiftGroup(ShiftGroupId, oErrorObj)
            If oErrorObj.Message <> "" Then
                ShowMessage(oErrorObj.Message)
            Else
                ShowMessage("Shift Group Deleted Successfully. ")
                PopulateDatagrid()
            End If
        End If
        Me.Dg_ShiftGroup.SelectedRecords = Nothing
    End Sub

    Sub ShowMessage(ByVal Msg As String)
        Dim sScript As String
        ' The message is JavaScript-encoded so quotes or line breaks in it cannot end the alert
        ' string early.
        sScript = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        ' The fixed key "regJSval" means a second call within the same response is not registered
        ' again, so only the first message is shown.
        Page.RegisterStartupScript("regJSval", sScript)
    End Sub

    Protected Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim strSCGID As String()
        Dim strSCGVal As String()
        Dim strSCGSID As String()
        Dim strSCGSVal As String()
        Dim oErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim oShiftGrroup As New eTimeTrackLiteLibrary.Data.Master.ShiftGroup
        oShiftGrroup.ShiftGroupFName = Trim(txt_ShiftGroupName.Text)
        oShiftGrroup.ShiftGroupSName = txt_Shortname.Text
        oShiftGrroup.ShiftGroupId = CInt(Hdn_ShiftGroupId.Value)
        ' Id 0 (new group) requires "AddShifts"; any other id requires "EditShifts". Either
        ' failure exits before anything is read or saved.
        If oShiftGrroup.ShiftGroupId = 0 AndAlso CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("AddShifts") = False Then
            ShowMessage("You do not have permission to add shift groups. ")
            Exit Sub
        ElseIf oShiftGrroup.ShiftGroupId <> 0 AndAlso CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("EditShifts") = False Then
            ShowMessage("You do not have permission to edit shift groups. ")
            Exit Sub
        End If

        ' The value field holds shift ids and the name field holds display texts, paired by
        ' position in the comma-separated lists.
        strSCGVal = Hdn_ExportValueName.Value.Split(",")
        strSCGID = Hdn_ExportName.Value.Split(",")
        Dim iCounter As Integer = 0
        Dim oList As System.Web.UI.WebControls.ListItem
        Dim oRecordList As eTimeTrackLiteLibrary.Data.Common.RecordList
        lst_AllowedShift.Items.Clear()
        Dim arlST As New ArrayList
        ' Stops one short of the split count: "3,5," splits into "3", "5", "", so ids 3 and 5 are
        ' read and the empty last piece is skipped.
        While iCounter < strSCGVal.Length - 1
            oList = New System.Web.UI.WebControls.ListItem
            oRecordList = New eTimeTrackLiteLibrary.Data.Common.RecordList
            oList.Value = strSCGVal(iCounter)
            oList.Text = strSCGID(iCounter)
            ' Each RecordList pairs an id with a name; the collected list becomes the group's
            ' ShiftList passed to the library.
            oRecordList.Id = oList.Value
            oRecordList.Name = oList.Text
            Me.lst_AllowedShift.Items.Add(oList)
            arlST.Add(oRecordList)
            iCounter = iCounter + 1
        End While
        strSCGSVal = Hdn_SourceExportValueName.Value.Split(",")
        strSCGSID = Hdn_SourceExportName.Value.Split(",")
        ' Rebuilds the available list from the hidden fields, replacing what Page_Load bound, so
        ' both boxes show the arrangement that was submitted.
        lst_AvailableShift.Items.Clear()
        iCounter = 0
        While iCounter < strSCGSVal.Length - 1
            oList = New System.Web.UI.WebControls.ListItem
            oList.Value = strSCGSVal(iCounter)
            oList.Text = strSCGSID(iCounter)
            Me.lst_AvailableShift.Items.Add(oList)
            iCounter = iCounter + 1
        End While

        oShiftGrroup.ShiftList = arlST

        ' The id decides the operation: 0 adds a new group, anything else updates the group with
        ' that id.
        If oShiftGrroup.ShiftGroupId = 0 Then
            eTimeTrackLiteLibrary.Manage.ShiftGroupManagement.AddShiftGroup(oShiftGrroup, oErrorObj)


        Else
            eTimeTrackLiteLibrary.Manage.ShiftGroupManagement.UpdateShiftGroup(oShiftGrroup, oErrorObj)
        End If

        If oErrorObj.Message <> "" Then
            ShowMessage(oErrorObj.Message)
        Else
            ' The grid is refreshed only when the save succeeded; on failure the message is shown
            ' and the grid is left as it was.
            PopulateDatagrid()
            ShowMessage("Shift Group Saved Successfully. ")
        End If
    End Sub
End Class
