Imports System.Web.UI
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data

Partial Class Manage_RegisterEmployeeFinger
    Inherits System.Web.UI.Page

#Region " Page Events "
    ''' <summary>
    ''' Checks run in this order: a request to a path without "Default" must carry a referrer, then
    ''' the session and cookie AuthToken must both exist and match, then a LoginUser must be in
    ''' session. A failed check sends the user to the logout page, or reloads the parent window to
    ''' Default.aspx.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Request.FilePath.Contains("Default") Then
            Dim strUrlReferer As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                ' Only the last path segment of the referrer is kept. For example, a referrer
                ' ending in "/Manage/Employees.aspx" gives "Employees.aspx", and a bare site root
                ' gives "/", which is not empty.
                Dim arrSegments() As String = Request.UrlReferrer.Segments()
                strUrlReferer = arrSegments(arrSegments.Length - 1)
            End If
            If strUrlReferer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' If either the session token or the cookie is missing, the user goes to logout, as they
        ' do on a mismatch.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' A script is written instead of a redirect so the parent window, not only this hosted
            ' page, goes to the login page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            Call CheckPermission()
            If IsPostBack = False Then
                fingerTemplate10DB.Value = ""
                fingerIdDB.Value = ""
                ' The name comes from the query string and is HTML-encoded, so it is shown as
                ' text.
                lbl_EmpName.Text = Server.HtmlEncode(Request.QueryString("EmployeeName"))
                LoadExistingTemplatesFromDB()
            End If
        End If
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' Reads the employee's stored Fingerprint rows into two parallel comma-separated lists, Bio
    ''' values in fingerTemplate10DB and BioId values in fingerIdDB. Both follow the same row order,
    ''' so position n in one matches position n in the other.
    ''' </summary>
    Private Sub LoadExistingTemplatesFromDB()
        Dim strFingerTemplate10 As String = ""
        Dim strFingerId As String = ""
        Dim dv As New System.Data.DataView
        Dim oErrorObj As New Common.ErrorObj
        Dim sFilter As String = ""
        Dim intEmployeeId As Integer
        ' If the query value is not a number, TryParse leaves intEmployeeId at 0, and the filter
        ' then matches employee 0.
        Integer.TryParse(Request.QueryString("EmployeeId").ToString(), intEmployeeId)
        sFilter = " EmployeesBio.EmployeeId" & "=" & intEmployeeId.ToString() & " and BioType='" & "Fingerprint" & "' "
        Manage.DeviceManagement.GetEmployeeBioWithFilterExperession(dv, sFilter, oErrorObj)

        If dv.Count > 0 Then
            strFingerTemplate10 = ""
            strFingerId = ""
            Dim alFingerTemplate10 As New ArrayList()
            Dim alFingerId As New ArrayList()
            Dim cnt As Integer = 0
            Do While dv.Count > cnt
                alFingerTemplate10.Add(dv(cnt)("Bio").ToString())
                strFingerTemplate10 = strFingerTemplate10 & dv(cnt)("Bio").ToString() & ","
                alFingerId.Add(dv(cnt)("BioId").ToString())
                strFingerId = strFingerId & dv(cnt)("BioId").ToString() & ","
                cnt = cnt + 1
            Loop
            ' The loop leaves a trailing comma after each value, and it is removed here. For
            ' example, BioIds 3 and 7 build "3,7,", which becomes "3,7".
            strFingerTemplate10 = strFingerTemplate10.TrimEnd(","c)
            strFingerId = strFingerId.TrimEnd(","c)   'Get Finger Id from database here

            fingerTemplate10DB.Value = strFingerTemplate10
            fingerIdDB.Value = strFingerId
        Else
            'Finger template does not exists in DB
            fingerTemplate10DB.Value = ""
            fingerIdDB.Value = ""
        End If
    End Sub

    Public Sub CheckPermission()
        If Not (CType(Session("LoginUser"), Admin.User)).PermissionNameList.Contains("DeviceManagement") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Save replaces the stored data instead of merging it. It deletes every Fingerprint row for
    ''' the employee, inserts one row for each posted template, then reloads the DB fields so the
    ''' page shows what was stored.
    ''' </summary>
    Protected Sub btn_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Save.Click
        Dim strFilter As String
        Dim cnt As Integer
        Dim objError As Common.ErrorObj
        Dim ArrTemplate1 As String()
        Dim ArrTemplate2 As String()
        Dim fingerTemplate10Info As String = fingerTemplate10.Value.ToString()
        Dim fingerIdInfo As String = fingerId.Value.ToString()
        ' Posted values come as bracketed lists. The brackets are stripped and the text is split
        ' on commas, so "[a,b]" with "[1,2]" gives templates {a,b} paired by index with ids {1,2}.
        ' There must be an id for every template.
        fingerTemplate10Info = fingerTemplate10Info.TrimStart("["c).TrimEnd("]"c)
        fingerIdInfo = fingerIdInfo.TrimStart("["c).TrimEnd("]"c)
        ArrTemplate1 = fingerTemplate10Info.Split(","c)
        ArrTemplate2 = fingerIdInfo.Split(","c)
        cnt = 0
        objError = New Common.ErrorObj

        Dim intEmployeeId As Integer
        Integer.TryParse(Request.QueryString("EmployeeId").ToString(), intEmployeeId)
        strFilter = ""
        strFilter = " EmployeeId" & "=" & intEmployeeId.ToString() & "  and BioType='" & "Fingerprint" & "' "
        ' The delete runs first, and if it fails the method stops before any insert.
        eTimeTrackLiteLibrary.Manage.DeviceManagement.DeleteEmployeeFingerBioFromWeb(strFilter, objError)
        If Not objError.Message = "" Then
            lblResult.Text = objError.Message
            Exit Sub
        End If
        'Save only newly coming templates
        If Not (fingerTemplate10Info = "") And Not (fingerTemplate10Info = " ") Then
            objError = New Common.ErrorObj
            ' Each template is passed in its own one-item list, with "10" and its paired id. One
            ' objError is shared by all the calls, and the message is checked only after the loop.
            For cnt = 0 To ArrTemplate1.Length - 1
                Dim ar As New ArrayList
                ar.Add(ArrTemplate1(cnt).ToString())

                eTimeTrackLiteLibrary.Manage.DeviceManagement.SaveEmployeeBioSensorFromWeb(CInt(Request.QueryString("EmployeeId").ToString()), "", "", 0, ar, "", "10", objError, CInt(ArrTemplate2(cnt).ToString()))
            Next
            If Not objError.Message = "" Then
                lblResult.Text = objError.Message
            Else
                LoadExistingTemplatesFromDB()
                lblResult.Text = "Finger templates saved successfully."
            End If
        Else
            'No templates captured OR previously got registered were cleared.
            LoadExistingTemplatesFromDB()
            lblResult.Text = "Finger templates got cleared from DB."
        End If
    End Sub
End Class
