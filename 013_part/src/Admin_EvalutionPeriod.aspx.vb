#Region "Imports"
Imports System.IO
Imports eTimeTrackLiteLibrary
#End Region


Partial Class Admin_EvalutionPeriod
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs only on the first request, so the message built here is not rebuilt on postbacks, such
    ''' as the click on the OK button.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Not Page.IsPostBack) Then

            ' Query string values are read by position rather than by name: the first is the
            ' number shown to the user and the second selects the wording. Both must be present,
            ' or indexing the collection throws.
            Dim strArr As String = Request.QueryString(0)
            Dim data As String = Request.QueryString(1)

            If data = "LoginCount" Then
                ' The count comes from the query string, so it is HTML-encoded before being placed
                ' into the label.
                lbl_Evalution.Text = "You have " + Server.HtmlEncode(strArr) + " login attempts remaining,before your software expires!"
            Else
                lbl_Evalution.Text = "Evaluation period will be expired in " + Server.HtmlEncode(strArr) & " days."
            End If
            ' The window is made visible both as a server control and through its own show-on-load
            ' setting, so it opens as soon as the page loads.
            CType(wnd_EvalutionPeriodMessageWindow, System.Web.UI.Control).Visible = True
            wnd_EvalutionPeriodMessageWindow.VisibleOnLoad = True
        End If
    End Sub

    Protected Sub btn_EvalutionOk_Click(sender As Object, e As EventArgs) Handles btn_EvalutionOk.Click

        Try
            ' The login count is only updated when LEmployees equals 200, and that same 200 is
            ' passed on as the default login count. A missing session entry or any file error is
            ' swallowed by the surrounding Try.
            If CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees = 200 Then
                Dim trialdaysleft As Integer = 0
                Dim loginsleft As Integer = 0
                Dim strErr As String = ""
                WriteTrialLicenseFile(trialdaysleft, loginsleft, 200, strErr)

                If strErr <> "" Then
                    ShowMessage(strErr)
                End If
            End If

        Catch ex As Exception

        End Try
        ' Runs whether or not the count was updated, so every click of OK marks the session as a
        ' trial and leaves for the main page.
        CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = True
        Response.Redirect("~/Main.aspx")
    End Sub

    Public Sub ShowMessage(ByVal Msg As String)
        Dim strScript As String = "<script language=JavaScript> alert('" + Msg + "'); </script>"
        Me.Page.RegisterStartupScript("regJSval", strScript)
    End Sub
    ''' <summary>
    ''' Spends one login from the stored count, using ReadTrialLicenseFile to load or create the
    ''' file first. All three ByRef outputs are reset so callers never see stale values.
    ''' </summary>
    Private Sub WriteTrialLicenseFile(ByRef nLeftTrialDays As Integer, ByRef nLeftLoginAttempts As Integer, ByVal nDefaultLoginAttempts As Integer, ByRef strError As String)
        Dim strTrialFilePath As String = AppDomain.CurrentDomain.BaseDirectory + "\Random.dat"
        Dim wLine As String = ""
        strError = ""
        nLeftLoginAttempts = 0
        nLeftTrialDays = 0

        Dim details As String = ""
        ReadTrialLicenseFile(nLeftTrialDays, nLeftLoginAttempts, nDefaultLoginAttempts, strError, details)

        ' A freshly created file reports 7 days, so a first run writes nothing. Once fewer than
        ' one day is left, each call lowers the count by one and floors it at zero. For example,
        ' 200 is rewritten as "<date>_199".
        If (nLeftTrialDays <= 0) Or (nLeftTrialDays > 7) Then

            If nLeftLoginAttempts > 0 Then
                nLeftLoginAttempts -= 1
            Else
                nLeftLoginAttempts = 0
            End If

            Try
                Dim strArr() As String = (details).Split("_"c)

                ' The stored expiry date is kept as it is and only the count part changes. If the
                ' read failed, details may be empty, and CDate then throws into the empty Catch,
                ' so nothing is written.
                wLine = CDate(strArr(0)).ToString("yyyy-MM-dd") + "_" + nLeftLoginAttempts.ToString

                wLine = eTimeTrackLiteLibrary.Utilities.Encryption64.Encrypt(wLine, "<encryption-key>")

                ' The hidden flag is cleared first because .NET refuses to overwrite a hidden file
                ' in create mode. It is set again after writing.
                IO.File.SetAttributes(strTrialFilePath, FileAttributes.Normal)
                Dim objwStream As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strTrialFilePath, False)
                objwStream.WriteLine(wLine)
                objwStream.Close()
                IO.File.SetAttributes(strTrialFilePath, FileAttributes.Hidden)
            Catch ex As Exception

            End Try
        Else
            nLeftLoginAttempts = nLeftLoginAttempts
        End If
    End Sub

    ''' <summary>
    ''' Keeps one encrypted line in the format "yyyy-MM-dd_count" in Random.dat under the
    ''' application base directory. If the file does not exist, a seven-day record is created. If it
    ''' does, the record is decoded into the days and logins left, and the decrypted text is handed
    ''' back through StoredLicenseDetails.
    ''' </summary>
    Private Sub ReadTrialLicenseFile(ByRef nLeftTrialDays As Integer, ByRef nLeftLoginAttempts As Integer, ByVal nDefaultLoginAttempts As Integer, ByRef strError As String, Optional ByRef StoredLicenseDetails As String = "")
        Dim strTrialFilePath As String = AppDomain.CurrentDomain.BaseDirectory + "\Random.dat"
        Dim wLine As String = ""
        strError = ""
        If IO.File.Exists(strTrialFilePath) = False Then
            wLine = Now.AddDays(7).ToString("yyyy-MM-dd") + "_" + nDefaultLoginAttempts.ToString
            StoredLicenseDetails = wLine
            wLine = eTimeTrackLiteLibrary.Utilities.Encryption64.Encrypt(wLine, "<encryption-key>")

            ' The stream returned by Create is disposed at once so its handle is released before
            ' the writer opens the same path.
            IO.File.Create(strTrialFilePath).Dispose()
            Dim objwStream As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strTrialFilePath, False)
            objwStream.WriteLine(wLine)
            objwStream.Close()
            IO.File.SetAttributes(strTrialFilePath, FileAttributes.Hidden)
            nLeftTrialDays = 7
            nLeftLoginAttempts = nDefaultLoginAttempts
        Else
            IO.File.SetAttributes(strTrialFilePath, FileAttributes.Normal)
            nLeftLoginAttempts = 0
            nLeftTrialDays = 0
            Try
                ' A valid file has exactly one line. More lines are reported as tampering, and an
                ' empty file makes ReadLine return Nothing, which the next check catches.
                Dim nReadLine As Integer = IO.File.ReadAllLines(strTrialFilePath).Length
                If (nReadLine <= 1) Then
                    Dim objrStream As StreamReader = IO.File.OpenText(strTrialFilePath)
                    Dim rLine As String = objrStream.ReadLine()
                    objrStream.Close()
                    objrStream.Dispose()
                    If String.IsNullOrEmpty(rLine) Or String.IsNullOrWhiteSpace(rLine) Then
                        nLeftLoginAttempts = 0
                        nLeftTrialDays = 0
                        strError = "File manipulation detected."
                    Else
                        Try
                            Dim strArr() As String
                            Dim nNoOfDays As Integer
                            Dim rDecryptedLine As String = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(rLine, "<encryption-key>")
                            StoredLicenseDetails = rDecryptedLine
                            strArr = (rDecryptedLine).Split("_"c)

                            ' Gives the whole days between the stored date and today's midnight.
                            ' For example, a date three days ahead gives 3. A date two days past
                            ' gives 2 from Abs, but the next check turns it to 0.
                            nNoOfDays = CInt(Math.Abs(DateDiff(DateInterval.Day, CDate(strArr(0).ToString), CDate(Now.ToString("yyyy-MM-dd")))))
                            ' Stored dates parse to midnight, so a date equal to today is already
                            ' earlier than Now and counts as 0 days left.
                            If CDate(strArr(0).ToString) < Now Then
                                nNoOfDays = 0
                            End If
                            nLeftTrialDays = nNoOfDays
                            nLeftLoginAttempts = CInt(strArr(1))
                        Catch ex As Exception
                            strError = "File manipulation detected."
                        End Try
                    End If
                Else
                    strError = "File manipulation detected."
                End If
                IO.File.SetAttributes(strTrialFilePath, FileAttributes.Hidden)
            Catch ex As Exception

            Finally
                ' The Finally re-hides the file even when parsing throws, because the file was
                ' made visible before reading.
                IO.File.SetAttributes(strTrialFilePath, FileAttributes.Hidden)
            End Try
        End If

    End Sub

End Class
