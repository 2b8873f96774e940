Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>The company's other details (018): a tab strip of the departments and the titles (designations) in use.</summary>
Public Class CompanyOtherDetailsTests

    ''' <summary>
    ''' Each tab of a strip shows the view at its own position and hides the others (in the browser);
    ''' the page opens on the first view of each strip.
    ''' </summary>
    <Fact>
    Public Sub Tabs_OpenOnTheDepartments_AndTheTitlesTabHoldsTheTitlesInUse()
        Dim strDepartment As String = UniqueName("Dept")
        MakeDepartment(strDepartment)
        Dim strTitle As String = UniqueName("Title")
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(New Employee With {.EmployeeName = "Titled", .EmployeeCode = UniqueName("t"), .Designation = strTitle}, objError)
        Assert.Equal("", objError.Message)

        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/CompanyOtherDetails.aspx")

        Assert.Equal({"Company Employee Info"}, Tabs(objClient, "tabControlTop"))
        Assert.Equal({"Departments", "Titles", "User Defined Info"}, Tabs(objClient, "tabControlBott"))
        Dim arrViews As List(Of Match) = Views(objClient, "tabControlBott")
        Assert.Equal(3, arrViews.Count)
        Assert.DoesNotContain("display:none", arrViews(0).Groups(1).Value)
        Assert.Contains("<li>" & strDepartment & "</li>", arrViews(0).Groups(2).Value)
        Assert.Contains("display:none", arrViews(1).Groups(1).Value)
        Assert.Contains("<li>" & strTitle & "</li>", arrViews(1).Groups(2).Value)
        Assert.DoesNotContain(strTitle, arrViews(0).Groups(2).Value)
        Assert.Contains("display:none", arrViews(2).Groups(1).Value)
    End Sub

    ''' <summary>The texts of a strip's tabs, in order.</summary>
    Private Shared Function Tabs(ByVal objClient As SiteClient, ByVal strStripId As String) As String()
        Dim strTabs As String = Regex.Match(objClient.Html, "<div id=""" & strStripId & """>\s*<div class=""ob_tabs"">(.*?)</div>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Matches(strTabs, "<a[^>]*>(.*?)</a>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) m.Groups(1).Value.Trim()).ToArray()
    End Function

    ''' <summary>The views of a strip, one after the other (they hold no div of their own): attributes in group 1, content in group 2.</summary>
    Private Shared Function Views(ByVal objClient As SiteClient, ByVal strStripId As String) As List(Of Match)
        Dim strStart As String = "<div id=""" & strStripId & "_views"">"
        Dim strViews As String = objClient.Html.Substring(objClient.Html.IndexOf(strStart) + strStart.Length)
        Return Regex.Matches(strViews, "\G\s*<div([^>]*)>(.*?)</div>", RegexOptions.Singleline).Cast(Of Match)().ToList()
    End Function

End Class
