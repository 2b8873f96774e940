Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Data.Common

Namespace Utilities
    ''' <summary>Helpers the pages share: drop-down loading, input checks, conversions and formatting.</summary>
    Public Module CommonFunctions

#Region "Load Drop Downs"
        ''' <summary>
        ''' Fills year (1900 to ten years ahead), month and day lists, with today selected. Texts are
        ''' two digits; values are two digits in HtmlSelect lists ("05", as the pages that set them
        ''' pad) and without a leading zero in DropDownList lists ("5", as Now.Month gives it).
        ''' </summary>
        Public Sub LoadCalender(ByVal drpYear As HtmlSelect, ByVal drpMonth As HtmlSelect, ByVal drpDay As HtmlSelect)
            FillCalenderItems(drpYear.Items, drpMonth.Items, drpDay.Items, "00")
        End Sub

        Public Sub LoadCalender(ByVal drpYear As DropDownList, ByVal drpMonth As DropDownList, ByVal drpDay As DropDownList)
            FillCalenderItems(drpYear.Items, drpMonth.Items, drpDay.Items, "0")
        End Sub

        Private Sub FillCalenderItems(ByVal lstYears As ListItemCollection, ByVal lstMonths As ListItemCollection, ByVal lstDays As ListItemCollection, ByVal strValueFormat As String)
            Dim intCount As Integer
            lstYears.Clear()
            lstMonths.Clear()
            lstDays.Clear()
            For intCount = 1900 To Now.Year + 10
                lstYears.Add(New ListItem(CStr(intCount), CStr(intCount)))
            Next
            For intCount = 1 To 12
                lstMonths.Add(New ListItem(intCount.ToString("00"), intCount.ToString(strValueFormat)))
            Next
            For intCount = 1 To 31
                lstDays.Add(New ListItem(intCount.ToString("00"), intCount.ToString(strValueFormat)))
            Next
            lstYears(Now.Year - 1900).Selected = True
            lstMonths(Now.Month - 1).Selected = True
            lstDays(Now.Day - 1).Selected = True
        End Sub

        ''' <summary>Fills an hour list "00" to "23" and a minute list "00" to "59", so that "HH:mm" is built from their values.</summary>
        Public Sub LoadTime(ByVal drpHour As DropDownList, ByVal drpMinute As DropDownList)
            LoadNumbers(drpHour, 0, 23)
            LoadNumbers(drpMinute, 0, 59)
        End Sub

        ''' <summary>Fills a list with the numbers from intFrom to intTo, written with at least two digits.</summary>
        Public Sub LoadNumbers(ByVal drpNumbers As DropDownList, ByVal intFrom As Integer, ByVal intTo As Integer)
            Dim intCount As Integer
            drpNumbers.Items.Clear()
            For intCount = intFrom To intTo
                drpNumbers.Items.Add(New ListItem(intCount.ToString("00"), intCount.ToString("00")))
            Next
        End Sub

        ''' <summary>Fills a year list from ten years back to next year, with this year selected.</summary>
        Public Sub LoadYearsDropDown(ByVal drpYear As DropDownList)
            Dim intYear As Integer
            drpYear.Items.Clear()
            For intYear = Now.Year - 10 To Now.Year + 1
                drpYear.Items.Add(New ListItem(CStr(intYear), CStr(intYear)))
            Next
            drpYear.SelectedValue = CStr(Now.Year)
        End Sub

        ''' <summary>Fills a month list: the month's name as text, its number (1 to 12) as value.</summary>
        Public Sub LoadMonthsDropDown(ByVal drpMonth As DropDownList)
            Dim intMonth As Integer
            drpMonth.Items.Clear()
            For intMonth = 1 To 12
                drpMonth.Items.Add(New ListItem(MonthName(intMonth), CStr(intMonth)))
            Next
        End Sub

        ''' <summary>Fills a list with the days of the week: the day's name as text, its DayOfWeek number (Sunday = 0) as value.</summary>
        Public Sub LoadDayofWeekDropDown(ByVal drpDayOfWeek As DropDownList)
            Dim intDay As Integer
            drpDayOfWeek.Items.Clear()
            For intDay = 0 To 6
                drpDayOfWeek.Items.Add(New ListItem(CType(intDay, DayOfWeek).ToString(), CStr(intDay)))
            Next
        End Sub
#End Region

#Region "Validations"
        ''' <summary>True when the text is a valid date, time or date and time (e.g. "2024-2-29", "2024-5-3 09:30", "09:30").</summary>
        Public Function ValidateTime(ByVal strDateTime As String) As Boolean
            Dim dtResult As Date
            Return Date.TryParse(strDateTime, dtResult)
        End Function

        ''' <summary>True when the text is a whole number.</summary>
        Public Function ValidateInteger(ByVal strValue As String) As Boolean
            Dim intResult As Integer
            Return Integer.TryParse(strValue, intResult)
        End Function

        ''' <summary>True when the text is made of digits only.</summary>
        Public Function ValidateNumeric(ByVal strValue As String) As Boolean
            Return Regex.IsMatch(strValue, "^[0-9]+$")
        End Function

        ''' <summary>
        ''' Checks that a password has at least 8 characters with an upper case letter, a lower case
        ''' letter, a digit and a special character; strMessage says what is missing, or stays empty.
        ''' </summary>
        Public Sub ValidateStrongPassword(ByVal strPassword As String, ByRef strMessage As String)
            strMessage = ""
            If strPassword.Length < 8 OrElse Not Regex.IsMatch(strPassword, "[A-Z]") OrElse Not Regex.IsMatch(strPassword, "[a-z]") _
                OrElse Not Regex.IsMatch(strPassword, "[0-9]") OrElse Not Regex.IsMatch(strPassword, "[^A-Za-z0-9]") Then
                strMessage = "Password must have at least 8 characters, with an upper case letter, a lower case letter, a digit and a special character."
            End If
        End Sub

        Public Function IsValidEMailAddress(ByVal strEMail As String) As Boolean
            Return Regex.IsMatch(strEMail, "^[A-Za-z0-9._%+\-]+@[A-Za-z0-9\-]+(\.[A-Za-z0-9\-]+)*\.[A-Za-z]{2,}$")
        End Function

        ''' <summary>True when the text holds one of the characters the login forbids: [ ] ' ! @ % #</summary>
        Public Function CheckSpecialCharacters(ByVal strText As String) As Boolean
            Return Regex.IsMatch(strText, "[\[\]'!@%#]")
        End Function
#End Region

#Region "Conversions"
        ''' <summary>The address of the client of the current request (the first forwarded address when a proxy passed one).</summary>
        Public Function GetIpAddress() As String
            Dim strIpAddress As String = HttpContext.Current.Request.ServerVariables("HTTP_X_FORWARDED_FOR")
            If String.IsNullOrEmpty(strIpAddress) Then
                strIpAddress = HttpContext.Current.Request.ServerVariables("REMOTE_ADDR")
            Else
                strIpAddress = strIpAddress.Split(","c)(0).Trim()
            End If
            Return strIpAddress
        End Function

        ''' <summary>The UTF-8 bytes of the text in Base64, as devices read user codes and names.</summary>
        Public Function Base64Encode(ByVal strText As String) As String
            Return Convert.ToBase64String(Encoding.UTF8.GetBytes(strText))
        End Function

        ''' <summary>Writes the number in hexadecimal (upper case) to strHex.</summary>
        Public Sub ConvertToHex(ByVal lngNumber As Long, ByRef strHex As String)
            strHex = Hex(lngNumber)
        End Sub

        ''' <summary>Pads the text on the left with zeros to the given length.</summary>
        Public Sub PrefixZeroInString(ByRef strValue As String, ByVal intLength As Integer)
            strValue = strValue.PadLeft(intLength, "0"c)
        End Sub

        ''' <summary>
        ''' An amount in words as a pay slip prints it, grouped in crores, lakhs and thousands, e.g.
        ''' 125000.5 gives "One Lakh Twenty Five Thousand and Fifty Paise Only".
        ''' </summary>
        Public Function ConvertNumberInWords(ByVal dblAmount As Double) As String
            Dim dblRounded As Double = Math.Round(dblAmount, 2)
            Dim lngRupees As Long = CLng(Math.Floor(dblRounded))
            Dim intPaise As Integer = CInt(Math.Round((dblRounded - lngRupees) * 100))
            Dim strWords As String = ""
            If lngRupees = 0 Then
                strWords = "Zero"
            Else
                strWords = ConvertWholeNumberInWords(lngRupees)
            End If
            If intPaise > 0 Then
                strWords = strWords & " and " & ConvertWholeNumberInWords(intPaise) & " Paise"
            End If
            Return strWords & " Only"
        End Function

        Private Function ConvertWholeNumberInWords(ByVal lngNumber As Long) As String
            Dim strWords As String = ""
            If lngNumber >= 10000000 Then
                strWords &= ConvertWholeNumberInWords(lngNumber \ 10000000) & " Crore "
                lngNumber = lngNumber Mod 10000000
            End If
            If lngNumber >= 100000 Then
                strWords &= ConvertWholeNumberInWords(lngNumber \ 100000) & " Lakh "
                lngNumber = lngNumber Mod 100000
            End If
            If lngNumber >= 1000 Then
                strWords &= ConvertWholeNumberInWords(lngNumber \ 1000) & " Thousand "
                lngNumber = lngNumber Mod 1000
            End If
            If lngNumber >= 100 Then
                strWords &= ConvertWholeNumberInWords(lngNumber \ 100) & " Hundred "
                lngNumber = lngNumber Mod 100
            End If
            If lngNumber > 0 Then
                Dim arrUnits() As String = {"", "One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten",
                    "Eleven", "Twelve", "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen"}
                Dim arrTens() As String = {"", "", "Twenty", "Thirty", "Forty", "Fifty", "Sixty", "Seventy", "Eighty", "Ninety"}
                If lngNumber < 20 Then
                    strWords &= arrUnits(CInt(lngNumber))
                Else
                    strWords &= arrTens(CInt(lngNumber \ 10)) & " " & arrUnits(CInt(lngNumber Mod 10))
                End If
            End If
            Return strWords.Trim()
        End Function

        ''' <summary>Resizes an image so that its longer side is at most intSize pixels; a smaller image is returned as it is.</summary>
        Public Sub ResizeImage(ByVal imgSource As System.Drawing.Image, ByRef imgResized As System.Drawing.Image, ByVal intSize As Integer, ByRef objError As ErrorObj)
            Try
                If imgSource.Width <= intSize AndAlso imgSource.Height <= intSize Then
                    imgResized = imgSource
                    Exit Sub
                End If
                Dim dblScale As Double = intSize / Math.Max(imgSource.Width, imgSource.Height)
                Dim bmpResized As New Bitmap(Math.Max(1, CInt(imgSource.Width * dblScale)), Math.Max(1, CInt(imgSource.Height * dblScale)))
                Using objGraphics As Graphics = Graphics.FromImage(bmpResized)
                    objGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic
                    objGraphics.DrawImage(imgSource, 0, 0, bmpResized.Width, bmpResized.Height)
                End Using
                imgResized = bmpResized
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Replaces the SQL Server OLE DB provider name with a newer one when that provider is
        ''' registered on this machine; otherwise the name passed in is kept.
        ''' </summary>
        Public Sub GetSQLProviderType(ByRef strProviderType As String)
            Try
                For Each strProvider As String In New String() {"MSOLEDBSQL", "SQLNCLI11", "SQLNCLI10", "SQLNCLI"}
                    Using objKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(strProvider)
                        If objKey IsNot Nothing Then
                            strProviderType = strProvider
                            Exit Sub
                        End If
                    End Using
                Next
            Catch ex As Exception
            End Try
        End Sub
#End Region

#Region "Dates"
        ''' <summary>Which occurrence in its month the date's weekday is (days 1-7 give 1, 8-14 give 2, ...).</summary>
        Public Function GetWeekNumber(ByVal dtDate As Date) As Integer
            Return (dtDate.Day - 1) \ 7 + 1
        End Function

        ''' <summary>GetWeekNumber as a label: "1st", "2nd", "3rd", "4th" or "5th", as category weekly offs name the weeks.</summary>
        Public Function CalculateWeekNumber(ByVal dtDate As Date) As String
            Dim arrLabels() As String = {"1st", "2nd", "3rd", "4th", "5th"}
            Return arrLabels(GetWeekNumber(dtDate) - 1)
        End Function

        ''' <summary>GetWeekNumber as text ("1" to "5"), as the week lists of weekly offs hold it.</summary>
        Public Function CalculateWeekNumberForAtt(ByVal dtDate As Date) As String
            Return CStr(GetWeekNumber(dtDate))
        End Function

        Public Function LastDayOfMonth(ByVal dtDate As Date) As Date
            Return New Date(dtDate.Year, dtDate.Month, Date.DaysInMonth(dtDate.Year, dtDate.Month))
        End Function
#End Region

    End Module
End Namespace
