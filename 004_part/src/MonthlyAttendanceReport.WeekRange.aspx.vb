' Supports a monthly attendance report page. It fills the employee-type drop-down with an "All"
' entry followed by the types the library returns, and it loads the year, month and day drop-downs
' for the from-date. WeekDays splits a date span into Sunday-to-Saturday weeks that are cut at
' month boundaries. Each week becomes a WeekRange holding its start, end, printable range, month,
' year and its number within the month. On unload the page disposes the report viewer and ignores
' any failure.
Imports System.Collections.Generic
Imports Microsoft.Reporting.WebForms
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Partial Public Class Reports_MonthlyAttendanceReport
    Inherits System.Web.UI.Page

#Region "HELPER FUNCTIONS"
    ''' <summary>
    ''' Load Employee Type to Drop down
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadEmployeeType()
        Dim Err As New ErrorObj
        Dim AL_Elements As ArrayList
        AL_Elements = New ArrayList

        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(AL_Elements, Err)
        ' The library fills AL_Elements and reports failure through Err, and an empty Err.Message
        ' is the only success signal, so on failure or an empty list the drop-down is left
        ' untouched.
        If Err.Message = "" Then
            If AL_Elements.Count > 0 Then
                Dim strLocationName As String
                drp_EmployeeType.DataSource = AL_Elements

                ' "All" is added first so it sits above every returned type.
                drp_EmployeeType.Items.Add("All")
                For Each strLocationName In AL_Elements
                    drp_EmployeeType.Items.Add(strLocationName)
                Next
            End If
        End If
        AL_Elements.Clear()
        AL_Elements = Nothing
    End Sub

    ''' <summary>
    ''' Load the Current Date in the Drop down
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDateInFromDateDrp()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
    End Sub
    ''' <summary>
    ''' Method To Get the Week Days
    ''' </summary>
    ''' <param name="startDate">The Start Date (From Date)</param>
    ''' <param name="endDate">The End Date (To Date)</param>
    ''' <returns>The Week Days - List</returns>
    ''' <remarks></remarks>
    Public Function WeekDays(ByVal startDate As DateTime, ByVal endDate As DateTime) As List(Of WeekRange)

        Dim dtFrom As DateTime = startDate
        Dim currentDate As DateTime = startDate
        Dim dtFirstDayOfFirstWeek As DateTime = currentDate
        Dim dtLastDayOfLastWeek As DateTime = endDate

        Dim MonthWeeks As New List(Of WeekRange)
        Dim objWeekRange As New WeekRange()

        ' The outer loop walks month by month from startDate's month to endDate's month, and
        ' comparing the year before the month lets a span cross a year end. It stops once
        ' currentDate passes endDate, so a startDate after endDate yields an empty list.
        While (dtFrom.Year < endDate.Year OrElse (dtFrom.Year = endDate.Year AndAlso dtFrom.Month <= endDate.Month)) AndAlso currentDate <= endDate
            Dim RowIndex As Integer = 0

            ' Each pass emits one week inside dtFrom's month. Because weeks are cut at month end
            ' and currentDate jumps to the day after each week, currentDate lands on the 1st of
            ' the next month and the loop exits. RowIndex restarts at 1 for each month.
            While dtFrom.Month = currentDate.Month AndAlso currentDate <= endDate
                RowIndex += 1
                ' DayOfWeek counts Sunday as 0, so these give the Sunday and the Saturday around
                ' currentDate; a Wednesday the 10th gives the 7th and the 13th.
                dtFirstDayOfFirstWeek = currentDate.AddDays(0 - CInt(currentDate.DayOfWeek))
                dtLastDayOfLastWeek = currentDate.AddDays(6 - CInt(currentDate.DayOfWeek))

                ' A week reaching back into the previous month starts at currentDate instead.
                ' Otherwise the first week keeps its Sunday, even when that Sunday falls before
                ' startDate.
                If dtFirstDayOfFirstWeek.Date < currentDate Then
                    If dtFirstDayOfFirstWeek.Date.Month <> currentDate.Month Then
                        dtFirstDayOfFirstWeek = New DateTime(currentDate.Year, currentDate.Month, currentDate.Day)
                    End If
                End If

                ' A week running into the next month ends on this month's last day, found as the
                ' 1st plus one month minus one day. In a 31-day month, a Saturday falling on the
                ' 2nd of the next month becomes the 31st.
                If dtLastDayOfLastWeek.Date > currentDate Then
                    If dtLastDayOfLastWeek.Date.Month <> currentDate.Month Then
                        Dim previousMonePrevdate As DateTime = New DateTime(currentDate.Year, currentDate.Month, 1)
                        previousMonePrevdate = previousMonePrevdate.AddMonths(1)
                        dtLastDayOfLastWeek = previousMonePrevdate.AddDays(0 - previousMonePrevdate.Day)
                    End If
                End If

                ' This can only happen in endDate's own month, so taking endDate.Day while keeping
                ' the month ends the last week on endDate.
                If dtLastDayOfLastWeek.Date > endDate Then
                    dtLastDayOfLastWeek = New DateTime(dtLastDayOfLastWeek.Year, dtLastDayOfLastWeek.Month, endDate.Day)
                End If

                Dim objWeek As New WeekRange()
                objWeek.StartDate = dtFirstDayOfFirstWeek
                objWeek.EndDate = dtLastDayOfLastWeek
                objWeek.Range = dtFirstDayOfFirstWeek.Date.ToShortDateString() & "-" & dtLastDayOfLastWeek.Date.ToShortDateString()
                objWeek.Month = currentDate.Month
                objWeek.Year = currentDate.Year
                objWeek.Week = RowIndex
                objWeekRange = objWeek

                MonthWeeks.Add(objWeekRange)
                ' Stepping past the end of the clipped week moves the loop into the next week or
                ' month.
                currentDate = dtLastDayOfLastWeek.AddDays(1)
            End While

            dtFrom = dtFrom.AddMonths(1)
        End While

        Return MonthWeeks
    End Function

    ''' <summary>
    ''' Dispose Objects
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        ' Any exception raised during disposal is caught and discarded, so unloading does not
        ' fail.
        Try
            MyBase.Dispose()
            ReportViewer1.Dispose()
            MyBase.Dispose()
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class

''' <summary>
''' Holds one week produced by WeekDays. Range is the two dates in short date form, which follows
''' the current culture, joined by a hyphen.
''' </summary>
Public Class WeekRange


#Region "STUDENT DEFAULT METHODS"

    Public Sub New()

    End Sub

    Private _Range As String

    Public Property Range() As String
        Get
            Return _Range
        End Get
        Set(ByVal value As String)
            _Range = value
        End Set
    End Property

    Private _StartDate As DateTime

    Public Property StartDate() As DateTime
        Get
            Return _StartDate
        End Get
        Set(ByVal value As DateTime)
            _StartDate = value
        End Set
    End Property

    Private _EndDate As DateTime

    Public Property EndDate() As DateTime
        Get
            Return _EndDate
        End Get
        Set(ByVal value As DateTime)
            _EndDate = value
        End Set
    End Property


    Private _Week As Int32

    Public Property Week() As Int32
        Get
            Return _Week
        End Get
        Set(ByVal value As Int32)
            _Week = value
        End Set
    End Property
    Private _Month As Int32

    Public Property Month() As Int32
        Get
            Return _Month
        End Get
        Set(ByVal value As Int32)
            _Month = value
        End Set
    End Property
    Private _Year As Int32

    Public Property Year() As Int32
        Get
            Return _Year
        End Get
        Set(ByVal value As Int32)
            _Year = value
        End Set
    End Property
#End Region

End Class
