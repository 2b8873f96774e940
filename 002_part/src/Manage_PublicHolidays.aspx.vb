' Lists the public holidays that apply to the signed-in employee's company and holiday group.
' Page_Load runs the same session/cookie token check as the other pages and builds the grid on the
' first load. PopulateDatagrid gets a SQL-style filter from GenerateFilterExpression, fetches the
' holidays, and then rechecks each row's comma-separated HolidayGroups for an exact match. This
' recheck is needed because the filter's LIKE test also matches groups that merely contain the
' employee's group. Rows that fail the check are removed through a NOT IN view before binding.
#Region "Using"

Imports Obout.Grid

Imports System.Data

Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Transaction
Imports eTimeTrackLiteLibrary.Manage

#End Region

Partial Class Manage_PublicHolidays
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Replaced with a new ErrorObj on every PopulateDatagrid call, so errors from earlier calls do
    ''' not carry over.
    ''' </summary>
    Private objError As New ErrorObj
    ''' <summary>
    ''' Reset and rebuilt on each call to GenerateFilterExpression.
    ''' </summary>
    Private FilterExpression As String = ""

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Added for Cross verification of Cookie and Session Value

        If ((Not Session("AuthToken") Is Nothing) AndAlso (Not Request.Cookies("AuthToken") Is Nothing)) Then
            If (Not Session("AuthToken").ToString().Equals((Request.Cookies("AuthToken").Value.ToString()))) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        '---------------------------------------------

        If (Session("LoginEmployee") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If (Not Page.IsPostBack) Then
                PopulateDatagrid()
            End If
        End If
    End Sub

    Private Sub PopulateDatagrid()

        FilterExpression = ""
        FilterExpression = GenerateFilterExpression()
        Dim Holiday As New DataView
        objError = New ErrorObj
        HolidayManagement.GetHolidayDetailsWithFilterExperession(Holiday, True, CStr((DirectCast(Session("LoginEmployee"), Employee)).CompanyId), FilterExpression, objError)
        If objError.Message <> "" Then
            ' The message is JavaScript-encoded so quotes in it cannot break the alert string.
            ClientScript.RegisterStartupScript(Me.GetType(), "HolidayError", "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(objError.Message) & "');", True)
        Else
            Dim HolidayView As DataView
            Dim Empgroup As String = ""
            Empgroup = CStr((DirectCast(Session("LoginEmployee"), Employee)).HolidayGroup)
            Dim count As Integer = 0
            Dim delholidayids As String = ""
            ' flag starts True, meaning exclude. It becomes False when HolidayGroups is blank
            ' (holiday applies to everyone) or when one comma-separated entry equals the
            ' employee's group. Example: group "5" and "15,25," is trimmed and split to
            ' ["15","25"], so the row is excluded even though LIKE '%5%' fetched it.
            While (Holiday.Count > count)
                Dim flag As Boolean = True
                Try
                    If (Holiday.Item(count)("HolidayGroups").ToString.Trim <> "") Then
                        Dim tmp As String = Holiday.Item(count)("HolidayGroups").ToString
                        Dim strh As String
                        strh = tmp.TrimEnd(CChar(","))
                        Dim values As String = strh.ToString
                        Dim holidayGroups As String() = values.Split(CChar(","))
                        Dim i As Integer = 0
                        For i = 0 To (holidayGroups.Length - 1)
                            If holidayGroups(i).ToString = Empgroup Then
                                flag = False
                                Exit For
                            End If
                        Next
                    Else
                        flag = False
                    End If
                Catch ex As Exception
                End Try
                If flag = True Then
                    delholidayids = delholidayids & Holiday.Item(count)("HolidayId").ToString & ","
                End If
                count += 1
            End While
            Dim str As String
            str = delholidayids
            ' Drops the trailing comma; an empty list means every fetched row is kept.
            delholidayids = str.TrimEnd(CChar(","))
            If delholidayids = "" Then
                HolidayView = Holiday
            Else
                ' Builds a new view over a copy of the table, keeping only ids not in the excluded
                ' list.
                HolidayView = New DataView(Holiday.ToTable, " HolidayId Not In(" & delholidayids & ")", "", DataViewRowState.CurrentRows)
            End If
            Dg_Holiday.DataSource = HolidayView
            Me.Dg_Holiday.DataBind()
        End If



    End Sub

    ''' <summary>
    ''' A group of -1 restricts the list to holidays with no groups; any other group also allows a
    ''' LIKE match on its text. CDbl needs HolidayGroup to be numeric text. Example: company 3 and
    ''' group 5 give "(Holidays.CompanyId = 3 or Holidays.CompanyId=0) and ( HolidayGroups='' or
    ''' HolidayGroups Like '%5%') and HolidayId &gt;0".
    ''' </summary>
    Function GenerateFilterExpression() As String

        FilterExpression = ""
        Dim EmployeeHolidayGroup As String = ""
        EmployeeHolidayGroup = CStr((DirectCast(Session("LoginEmployee"), Employee)).HolidayGroup)
        If CDbl(EmployeeHolidayGroup) = -1 Then
            FilterExpression = FilterExpression & " (Holidays.CompanyId = " & CStr((DirectCast(Session("LoginEmployee"), Employee)).CompanyId) & " or Holidays.CompanyId=0) and HolidayGroups='' and "

        Else

            FilterExpression = FilterExpression & " (Holidays.CompanyId = " & CStr((DirectCast(Session("LoginEmployee"), Employee)).CompanyId) & " or Holidays.CompanyId=0) and ( HolidayGroups='' or  HolidayGroups Like '%" & EmployeeHolidayGroup & "%') and "
        End If
        ' Completes the trailing "and" left by both branches.
        FilterExpression += " HolidayId >0 "
        GenerateFilterExpression = FilterExpression
    End Function
End Class
