Imports System.Data.SqlClient
Imports System.Web.HttpContext
Imports eTimeTrackLiteLibrary.DailyPunch
Imports System.Web
Imports System.Web.UI

Partial Class Reports_ReportFilter1
    Inherits System.Web.UI.Page

    ' global objects 
    Dim osm As OboutInc.SlideMenu.SlideMenu

    ' -------------------------------------------------------------------------------------
    ' Page Object Events
    ' -------------------------------------------------------------------------------------
    Protected Sub Page_Init(ByVal o As Object, ByVal e As EventArgs)
        ' create the slidemenu control and add to SMPlaceholder control on Page
        osm = New OboutInc.SlideMenu.SlideMenu()
        ' set this property to the corresponding folder name (under styles folder) for the style to load
        osm.ID = "xp_silver"
        ' The menu is added during Init so it is in the control tree before view state and
        ' postback data are processed.
        SMPlaceholder.Controls.Add(osm)
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Only paths containing "Default" skip this check, so this page needs a referrer. Any
        ' referrer with a non-empty last path segment passes.
        If Not Request.FilePath.Contains("Default") Then
            Dim PageName As String = ""
            If Not (Request.UrlReferrer Is Nothing) Then
                ' The last path segment, e.g. "ReportList.aspx" for a referrer ending in
                ' "/Reports/ReportList.aspx".
                PageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If PageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token and the cookie token must both exist and match. Response.Redirect ends
        ' the response, so nothing below runs for a rejected request.
        If (Session("AuthToken") IsNot Nothing) AndAlso (Request.Cookies("AuthToken") IsNot Nothing) Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' The script sets window.parent, so when this page is framed the whole parent window goes
        ' to the login page.
        If Session("LoginUser") Is Nothing Then
            'User Must login from the Default Page 
            'Redirect to the Default Page
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            If Not Page.IsPostBack Then
                ' set slidemenu for first time use
                ' 1. set preserver postback from menu (when false, postback only from hyperlinks, use eventargs to find out the id of menu item clicked)
                osm.AutoPostBack = True

                ' 2. set style folder property (defines the appearence and behavior of the menu)
                osm.StyleFolder = "styles/xp_silver"

                ' 3. create the menu items for page menu
                osm.AddParent("systasks", "System Tasks")
                osm.AddChild("viewsysinfo", "<img src='styles/xp_silver/xp_check.gif' class='SMChildImage'>View system information")
                osm.AddChild("addremove", "<img src='styles/xp_silver/xp_programs.gif' class='SMChildImage'>Add or remove programs")

                osm.AddParent("other", "Other Places")
                osm.AddChild("mydocs", "<img src='styles/xp_silver/xp_documents.gif' class='SMChildImage'>My Documents")
                osm.AddChild("shareddocs", "<img src='styles/xp_silver/xp_sdocuments.gif' class='SMChildImage'>Shared Documents")
                osm.AddChild("cpanel", "<img src='styles/xp_silver/xp_setting.gif' class='SMChildImage'>Control Panel")

                osm.AddParent("filetasks", "File and Folder Tasks")
                osm.AddChild("newfolder", "<img src='styles/xp_silver/xp_newfolder.gif' class='SMChildImage'>Make a new folder")
                osm.AddChild("sharefolder", "<img src='styles/xp_silver/xp_share.gif' class='SMChildImage'>Share this folder")

            End If

        End If
    End Sub
End Class
