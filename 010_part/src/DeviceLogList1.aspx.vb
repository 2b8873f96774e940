Imports System.Data
Imports eTimeTrackLiteLibrary.Manage
Imports System.Windows.Forms
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports eTimeTrackLiteLibrary.helpers
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Utilities

Partial Class Manage_DeviceLogList1
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Total row count for the current filter. PopulatePager sets it on each call, and LoadLogs
    ''' then reads it in the same request to size the last page. It is not kept in ViewState, so it
    ''' is 0 until PopulatePager has run.
    ''' </summary>
    Private intTotalRecords As Int64 = 0

    ''' <summary>
    ''' Current 1-based page number, kept in ViewState so it survives postbacks. It reads as 0
    ''' before the first load sets it to 1.
    ''' </summary>
    Private Property intPageIndx() As Integer
        Get
            If ViewState("PageIndx") Is Nothing Then
                Return 0
            End If
            Return CInt(ViewState("PageIndx"))
        End Get
        Set(ByVal value As Integer)
            ViewState("PageIndx") = value
        End Set
    End Property

    ''' <summary>
    ''' Page size as text, kept in ViewState and mirrored in Session("PageSize"). A size chosen here
    ''' carries over to later visits in the same session.
    ''' </summary>
    Private Property strPageSize() As String
        Get
            Return CStr(ViewState("PageSizeValue"))
        End Get
        Set(ByVal value As String)
            ViewState("PageSizeValue") = value
        End Set
    End Property

#Region "Events"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strPrevPage As String
        ' Any page outside Default must be reached from another page. A request with no referrer,
        ' or one whose last URL segment is empty, is sent to LogOut.
        If Not Request.FilePath.Contains("Default") Then
            strPrevPage = ""
            If (Request.UrlReferrer IsNot Nothing) Then
                strPrevPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strPrevPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token and the AuthToken cookie must both exist and match. Otherwise the user
        ' is logged out.
        If (Session("AuthToken") IsNot Nothing) AndAlso (Request.Cookies("AuthToken") IsNot Nothing) Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If (Session("LoginUser") Is Nothing) Then
            ' Changes the parent window, not this frame, so the whole shell returns to the login
            ' page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If
        ' The year and month filters default to today. The device list must be bound before
        ' LoadLogs, because both the count and the log query read drp_Devices.SelectedValue.
        If Not IsPostBack Then
            txtYear.Text = Now.Year.ToString
            ddlMonth.SelectedValue = Now.Month.ToString
            LoadDevice()
            intPageIndx = 1
            If Session("PageSize") <> Nothing Then
                strPageSize = Session("PageSize").ToString
            Else
                strPageSize = ddlPageSize.SelectedItem.Value.ToString
                Session("PageSize") = strPageSize
            End If
            LoadLogs(intPageIndx)
        End If
    End Sub

    Private Sub LoadDevice()
        Dim lst As ArrayList
        Dim objErr As New ErrorObj

        lst = New ArrayList()
        DeviceManagement.GetDeviceNamesList(lst, objErr)
        If objErr.Message <> "" Then
            Exit Sub
        End If
        ' An "All" entry with Id 0 is placed first. If the list is empty or the call fails, the
        ' dropdown is left unbound.
        If lst.Count > 0 Then
            Dim objrec As New eTimeTrackLiteLibrary.Data.Common.RecordList
            objrec.Id = 0
            objrec.Name = "All"
            lst.Insert(0, objrec)

            drp_Devices.DataSource = lst
            drp_Devices.DataValueField = "Id"
            drp_Devices.DataTextField = "Name"
            drp_Devices.DataBind()
        End If
    End Sub

    Private Sub LoadLogs(ByVal intPageIndex As Integer)
        Dim dv As New DataView
        Dim objErr As ErrorObj
        Dim strMsg As String
        Dim pgCount As Integer

        Dim s As String = strPageSize
        ' PopulatePager must run first: it both renders the pager and fills intTotalRecords, which
        ' the last-page size below depends on.
        pgCount = PopulatePager(intPageIndex)
        If intPageIndex = pgCount Then
            Dim pagesize As Int64
            ' The last page fetches only the rows that remain. For example, 45 records with a page
            ' size of 20 give 3 pages, so page 3 asks for 45 - 2*20 = 5 rows.
            pagesize = intTotalRecords - ((System.Convert.ToInt64(pgCount) - 1) * (System.Convert.ToInt64(strPageSize)))
            s = Convert.ToString(pagesize)
        Else
            s = strPageSize
        End If

        objErr = New ErrorObj()
        strMsg = ""

        DeviceManagement.GetDeviceLogList1(dv, ddlMonth.SelectedValue.ToString, txtYear.Text, drp_Devices.SelectedValue.ToString, objErr, intPageIndex, System.Convert.ToInt16(strPageSize), System.Convert.ToInt16(s))
        If objErr.Message <> "" Then
            Dg_DeviceLogs.DataSource = Nothing
            Dg_DeviceLogs.DataBind()
            ' On error the grid is cleared and the message is shown in a browser alert. It is
            ' JavaScript-encoded so that quotes cannot break the script.
            ClientScript.RegisterStartupScript(Me.GetType(), "LogListError", "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(objErr.Message) & "');", True)
            Exit Sub
        End If
        Dg_DeviceLogs.DataSource = dv
        Dg_DeviceLogs.DataBind()
    End Sub

    Protected Sub PageNumber_Changing(ByVal sender As Object, ByVal e As EventArgs)
        ' The CommandArgument is "Prev", "Next", or a page number. The First, Last and "..." links
        ' all carry numbers.
        Dim strPage As String = (TryCast(sender, LinkButton)).CommandArgument

        If Not (strPage = "Prev" OrElse strPage = "Next") Then
            intPageIndx = Integer.Parse((TryCast(sender, LinkButton)).CommandArgument)
        ElseIf strPage = "Prev" Then
            intPageIndx = intPageIndx - 1
        Else
            intPageIndx = intPageIndx + 1
        End If
        LoadLogs(intPageIndx)
    End Sub

    Private ReadOnly Property ButtonsCount() As Integer
        Get
            Dim PagingButtonsCount As Integer = 10
            Return PagingButtonsCount
        End Get
    End Property

    Private Function PopulatePager(ByVal intPageIndex As Integer) As Integer
        Dim sb As String = String.Empty
        Dim noOfRecords As Int64 = DeviceManagement.GetDevicesCount(ddlMonth.SelectedValue.ToString, txtYear.Text, drp_Devices.SelectedValue.ToString)
        intTotalRecords = noOfRecords
        Dim d As Double = CType(decimal.Divide(noOfRecords, decimal.Parse(strPageSize)), Double)
        Dim noOfPages As Integer = CInt(Math.Ceiling(d))
        Dim ButtonStartNumber, ButtonEndNumber As Integer
        ' Buttons are shown in blocks of ButtonsCount. For example, page 13 gives 12 - 12 Mod 10 =
        ' 10, so the block runs from 11 to 20.
        ButtonStartNumber = (intPageIndx - 1) - (intPageIndx - 1) Mod ButtonsCount
        ButtonStartNumber = ButtonStartNumber + 1
        ButtonEndNumber = ButtonStartNumber + (ButtonsCount - 1)
        Dim pages As New List(Of ListItem)()
        If noOfPages > 0 Then
            Dim intIndx As Integer = 0
            pages.Add(New ListItem("First", "1", (intPageIndex > 1)))
            pages.Add(New ListItem("Prev", "Prev", (intPageIndex > 1)))
            ' A leading "..." appears only from the second block on, because the start is then at
            ' least 11. It jumps to the page just before the block, such as 10.
            If ButtonStartNumber > ButtonsCount - 1 Then
                pages.Add(New ListItem("...", (ButtonStartNumber - 1).ToString(), (intPageIndex <= noOfPages)))
            End If
            For intIndx = ButtonStartNumber To ButtonEndNumber
                ' Only page numbers up to noOfPages are added, so the last block may be short. The
                ' current page's button is disabled.
                If intIndx < noOfPages Then
                    pages.Add(New ListItem(intIndx.ToString(), intIndx.ToString(), Not intIndx = intPageIndex))
                ElseIf intIndx = noOfPages Then
                    pages.Add(New ListItem(intIndx.ToString(), intIndx.ToString(), Not intIndx = intPageIndex))
                End If
            Next
            If noOfPages > ButtonEndNumber Then
                ' After the loop, intIndx is one past ButtonEndNumber (21 in the example), so this
                ' "..." opens the first page of the next block.
                pages.Add(New ListItem("...", intIndx.ToString(), (intPageIndex < noOfPages)))
            End If
            pages.Add(New ListItem("Next", "Next", (intPageIndex < noOfPages)))
            pages.Add(New ListItem("Last", noOfPages.ToString(), (intPageIndex < noOfPages)))
        End If
        repPaging.DataSource = pages
        repPaging.DataBind()
        Return noOfPages
    End Function

    Protected Sub btnGo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGo.Click
        ' A new filter always restarts at page 1.
        intPageIndx = 1
        LoadLogs(1)
    End Sub
    Protected Sub ddlPageSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ddlPageSize.SelectedIndexChanged
        strPageSize = ddlPageSize.SelectedValue.ToString
        Session("PageSize") = strPageSize
        intPageIndx = 1
        LoadLogs(1)
    End Sub
#End Region


End Class
