' Builds a chart of daily worked hours for the logged-in employee across one fixed month. On each
' load, LoadGraph fetches that employee's attendance rows for the range, sorts them by date and
' styles the chart. It then walks the range one calendar day at a time, adding one point per day.
' A day that has a row takes its height from Duration, converted by ConvertMinutesToHour, and its
' label from StatusCode, colored by whichever status flag is set. It relies on
' Session("LoginEmployee") holding an Employee.
Imports System.Drawing
Imports System.Web.UI.DataVisualization.Charting

Public Partial Class Default2
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadGraph()
    End Sub
    Private Sub LoadGraph()
        ' An interval of 1 gives every day its own axis label instead of letting the chart skip
        ' some.
        Chart1.ChartAreas("ChartArea1").AxisX.Interval = 1


        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim dtAttendance As DataTable
        Dim FilterExp As String
        Dim StartDate As String = ""
        Dim EndDate As String = ""
        Dim totalCount As Integer
        Dim dv As New DataView

        ' Keeps only this employee's rows with a positive AttendanceLogId; the same session
        ' Employee also supplies the company id for the fetch below.
        FilterExp = "EmployeeId=" & CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeId & " and   AttendanceLogId >0 "

        '******** To get Selected  month Start and End Date ******
        StartDate = "2018-05-1"


        EndDate = "2018-05-31"
        '*****************************************************
        Call eTimeTrackLiteLibrary.Manage.AttendenceManagement.GetEmployeeAttendenceDetails(CDate(StartDate), CDate(EndDate), dv, CType(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).CompanyId, FilterExp, True, objErr)
        dv.Sort = "AttendanceDate Asc"
        dtAttendance = New DataTable

        dtAttendance = dv.ToTable

        Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
        Chart1.ChartAreas(0).AxisX.Title = "Days"
        Chart1.ChartAreas(0).AxisY.Title = "Hours"
        Chart1.ChartAreas(0).AxisX.TitleFont = New Drawing.Font("Georgia, serif", 10)
        Chart1.ChartAreas(0).AxisX.TitleForeColor = System.Drawing.Color.DarkBlue
        Chart1.ChartAreas(0).AxisY.TitleFont = New Drawing.Font("Georgia, serif", 10)
        Chart1.ChartAreas(0).AxisY.TitleForeColor = System.Drawing.Color.DarkBlue
        Chart1.Series("Series1").LabelAngle = -90
        Chart1.Series("Series1").SmartLabelStyle.Enabled = True
        Chart1.Series("Series1").Color = System.Drawing.Color.SteelBlue

        '************OutLine Border**************
        Chart1.ChartAreas(0).AxisX.LineColor = Color.DarkSlateGray
        Chart1.ChartAreas(0).AxisY.LineColor = Color.DarkSlateGray
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = Color.Silver


        Dim MonthStartDate As Date = CDate(StartDate)
        Dim MonthEndDate As Date = CDate(EndDate)
        totalCount = 0
        ' One pass per calendar day, end date included, so a 31-day range makes 31 points. Points
        ' are addressed by totalCount, which must rise in step with each Points.Add.
        Do While (MonthStartDate <= CDate(EndDate))


            ' Every day starts with zero Y values, so days without a record still hold a slot on
            ' the axis.
            Chart1.Series("Series1").Points.Add(New Double() {0, 0})


            Chart1.Series("Series1").Points(totalCount).LabelForeColor = System.Drawing.Color.Black

            Chart1.Series("Series1").Points(totalCount).Font = New Drawing.Font("Cambria,Georgia,serif", 8)
            Chart1.Series("Series1").Points(totalCount).AxisLabel = MonthStartDate.ToString("dd")

            ' Matches AttendanceDate against the day as yyyy-MM-dd text; if several rows share a
            ' date, only the first is used.
            Dim dr() As DataRow = dtAttendance.Select("AttendanceDate='" & MonthStartDate.ToString("yyyy-MM-dd") & "'")

            If dr.Length > 0 Then
                ' Example: a Duration of "480" becomes "8.0" and then 8 hours on the Y axis.
                Chart1.Series("Series1").Points(totalCount).SetValueY(CDbl(ConvertMinutesToHour(dr(0)("Duration").ToString)))
                Chart1.Series("Series1").Points(totalCount).Label = dr(0)("StatusCode").ToString
                Chart1.Series("Series1").IsValueShownAsLabel = True

                ' The flags are tested in this order, so a row marked both Absent and Present gets
                ' the Absent color. WeeklyOff and Holiday share a color, and leave is detected by
                ' "-1" rather than "1". If no flag matches, the black set earlier stays.
                If Trim(dr(0)("Absent").ToString) = "1" Then
                    Chart1.Series("Series1").Points(totalCount).LabelForeColor = System.Drawing.Color.OrangeRed
                ElseIf Trim(dr(0)("Present").ToString) = "1" Then
                    Chart1.Series("Series1").Points(totalCount).LabelForeColor = System.Drawing.Color.Teal
                ElseIf Trim(dr(0)("WeeklyOff").ToString) = "1" Then
                    Chart1.Series("Series1").Points(totalCount).LabelForeColor = System.Drawing.Color.DarkViolet
                ElseIf Trim(dr(0)("Holiday").ToString) = "1" Then
                    Chart1.Series("Series1").Points(totalCount).LabelForeColor = System.Drawing.Color.DarkViolet
                ElseIf Trim(dr(0)("IsOnLeave").ToString) = "-1" Then
                    Chart1.Series("Series1").Points(totalCount).LabelForeColor = System.Drawing.Color.SaddleBrown
                End If
            Else

                ' A single space overrides the shown value, so empty days print no "0" label.
                Chart1.Series("Series1").Points(totalCount).Label = " "
                Chart1.Series("Series1").IsValueShownAsLabel = True
            End If

            MonthStartDate = DateAdd(DateInterval.Day, 1, MonthStartDate)

            totalCount = totalCount + 1

        Loop
    End Sub

    ''' <summary>
    ''' Returns decimal hours. For example, 90 minutes gives "1.5". A non-numeric input throws.
    ''' </summary>
    Public Function ConvertMinutesToHour(DurationInMinutes As String) As String
        Dim ts As TimeSpan
        Dim DurationInHour As String
        ' Minutes above 59 roll into Hours and then Days; for example, 90 gives 1 hour and 30
        ' minutes.
        ts = New TimeSpan(0, DurationInMinutes, 0)
        ' From 1440 minutes the whole days are held in Days, not Hours, so 24 a day is added back.
        ' For example, 1500 minutes gives "25.0".
        If CDbl(DurationInMinutes) >= 1440 Then
            DurationInHour = (ts.Days * 24 + ts.Hours + ts.Minutes / 60.0).ToString("0.0#")
        Else
            ' Below 1440 minutes, Days is 0, so Hours plus Minutes/60 is the whole total. For
            ' example, 100 minutes gives 1 + 40/60 = 1.666…, which "0.0#" formats as "1.67".
            DurationInHour = (ts.Hours + ts.Minutes / 60.0).ToString("0.0#")
        End If
        Return DurationInHour
    End Function

End Class
