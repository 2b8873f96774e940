Imports System.IO
Imports System.Text
Imports ClosedXML.Excel

''' <summary>
''' The other pages of the utilities (007): the shift schedule import (Utilities/ImportEmployeeShiftSchedule.aspx,
''' which the shift schedule's Import button opens; it reads Excel through OLE DB, which Mono lacks),
''' the restore page that has no server code, the empty leftover pages, and the permission each page asks.
''' </summary>
Public Class UtilitiesPagesTests

    Private Const SchedulePath As String = "/Utilities/ImportEmployeeShiftSchedule.aspx?Month=3&Year=2024"

    <Fact>
    Public Sub ShiftScheduleFileFormat_DownloadsTheTemplate()
        Dim objClient As SiteClient = OpenPage(SchedulePath)
        Assert.Equal("3 / 2024", objClient.Text("lblMonth") & " / " & objClient.Text("lblYear"))

        objClient.PostBack("lnk_FileFormat")

        Assert.Equal("application/octet-stream", objClient.ContentType)
        Using objBook As New XLWorkbook(New MemoryStream(objClient.Content))
            Dim arrHeadings As String() = objBook.Worksheet("EmployeeShift").Row(1).CellsUsed().Select(Function(objCell) objCell.GetString()).ToArray()
            Assert.Equal({"EmployeeCode", "EmployeeName", "Day1"}, arrHeadings.Take(3).ToArray())
            Assert.Equal("Day31", arrHeadings.Last())
        End Using
    End Sub

    ''' <summary>The schedule is read through OLE DB (Jet/ACE), which has no provider under Mono: the page reports the file unreadable.</summary>
    <Fact>
    Public Sub ShiftScheduleImport_CantReadTheWorkbookWithoutOleDb()
        Dim objClient As SiteClient = OpenPage(SchedulePath)
        objClient.PostBack("lnk_FileFormat")
        Dim arrTemplate As Byte() = objClient.Content
        objClient = OpenPage(SchedulePath)

        objClient.PostBackFile("fleup_Employee", "schedule.xls", arrTemplate, "", "btn_OK", "Import")

        Assert.StartsWith("Please check file format.", objClient.Text("tdMessage"))
        Assert.Contains("OleDb is not implemented.", objClient.Text("tdMessage"))
    End Sub

    <Fact>
    Public Sub ShiftScheduleImport_AsksForAFile()
        Dim objClient As SiteClient = OpenPage(SchedulePath)
        objClient.PostBack("", "btn_OK", "Import")
        Assert.Equal("Please select a file.", objClient.Text("tdMessage"))
    End Sub

    ''' <summary>The restore page shows its upload form; its button has no server code, so nothing is restored.</summary>
    <Fact>
    Public Sub RestoreDatabase_ShowsTheFormAndRestoresNothing()
        Dim objClient As SiteClient = OpenPage("/Utilities/RestoreDatabase.aspx")
        Assert.Contains("name=""fleup_Employee""", objClient.Html)

        objClient.PostBackFile("fleup_Employee", "backup.bak", Encoding.ASCII.GetBytes("DROP TABLE Employees;"), "", "btn_OK", "Restore")

        Assert.Equal("/Utilities/RestoreDatabase.aspx", objClient.Url.AbsolutePath)
        Assert.Equal("", objClient.Text("lbl_Error"))
    End Sub

    ''' <summary>The backup and test pages are empty: they show their form and nothing else.</summary>
    <Fact>
    Public Sub LeftoverPages_ShowTheirEmptyForm()
        Dim objClient As New SiteClient
        For Each strPath As String In {"/Utilities/BackUpDatabase.aspx", "/Utilities/DefaultTest.aspx"}
            objClient.Get(strPath)
            Assert.Equal(strPath, objClient.Url.AbsolutePath)
            Assert.Matches("<form [^>]*method=""post""", objClient.Html)
        Next
    End Sub

    ''' <summary>A user without a page's permission is sent to the permissions notice; the shift schedule import asks none.</summary>
    <Fact>
    Public Sub EachPage_AsksItsPermission()
        Dim objClient As SiteClient = UserMain()
        For Each strPath As String In {"/Utilities/ExportEmployeesDetails.aspx?Id=1", "/Utilities/ImportEmployeesOtherDetails.aspx?Id=1", "/Utilities/ImportEmployeeBioPhoto.aspx",
                                       "/Utilities/ImportLeave.aspx", "/Utilities/ExportEmployeesLeaveSummary.aspx", "/Utilities/ImportLogs.aspx", "/Utilities/ExportLogs.aspx",
                                       "/Utilities/ManuallyExportToParallelDB.aspx", "/Utilities/RestoreDatabase.aspx"}
            objClient.Get(strPath)
            Assert.True(objClient.Url.AbsolutePath = "/UserPermissions.aspx", strPath & " opened without its permission.")
        Next
        objClient.Get(SchedulePath)
        Assert.Equal("/Utilities/ImportEmployeeShiftSchedule.aspx", objClient.Url.AbsolutePath)
    End Sub

    Private Function OpenPage(ByVal strPath As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(strPath)
        Assert.Equal(strPath.Split("?"c)(0), objClient.Url.AbsolutePath)
        Return objClient
    End Function

End Class
