' Stand-in for System.Web.UI.DataVisualization.Charting.Chart (System.Web.DataVisualization, which
' Mono lacks). Series and chart areas are declared in markup (<Series>, <ChartAreas>) and filled by
' the page; the control draws each series as plain HTML bars, one per point, with the point's
' label on it and its axis label below, and the axis titles of the first chart area.

Imports System.Drawing

Namespace System.Web.UI.DataVisualization.Charting

    <ParseChildren(True), PersistChildren(False)>
    Public Class Chart
        Inherits WebControl

        Private _Series As New ChartNamedElementCollection(Of Series)
        Private _ChartAreas As New ChartNamedElementCollection(Of ChartArea)

        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property Series() As ChartNamedElementCollection(Of Series)
            Get
                Return _Series
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property ChartAreas() As ChartNamedElementCollection(Of ChartArea)
            Get
                Return _ChartAreas
            End Get
        End Property

#Region "Render"

        Protected Overrides ReadOnly Property TagKey() As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Div
            End Get
        End Property

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            Dim objArea As ChartArea = Nothing
            If _ChartAreas.Count > 0 Then
                objArea = _ChartAreas(0)
            End If
            ' The bars use the control's height less the room for labels.
            Dim PlotHeight As Integer = 200
            If Height.Type = UnitType.Pixel AndAlso Height.Value > 100 Then
                PlotHeight = CInt(Height.Value) - 80
            End If

            For Each objSeries As Series In _Series
                Dim MaxValue As Double = 0
                For Each objPoint As DataPoint In objSeries.Points
                    MaxValue = Math.Max(MaxValue, objPoint.YValues(0))
                Next

                writer.Write("<table cellspacing=""2"" title=""" & HttpUtility.HtmlAttributeEncode(objSeries.Name) & """><tr style=""vertical-align:bottom;height:" & PlotHeight & "px"">")
                If objArea IsNot Nothing Then
                    writer.Write("<td style=""" & TitleStyle(objArea.AxisY) & """>" & HttpUtility.HtmlEncode(objArea.AxisY.Title) & "</td>")
                End If
                For Each objPoint As DataPoint In objSeries.Points
                    Dim Value As Double = objPoint.YValues(0)
                    Dim LabelText As String = objPoint.Label
                    If LabelText = "" AndAlso objSeries.IsValueShownAsLabel Then
                        LabelText = Value.ToString()
                    End If
                    Dim BarColor As Color = objPoint.Color
                    If BarColor.IsEmpty Then
                        BarColor = objSeries.Color
                    End If
                    ' The label sits on the bar; a point of no value shows the label alone.
                    Dim BarStyle As String = ""
                    If MaxValue > 0 AndAlso Value > 0 Then
                        BarStyle = "min-height:14px;height:" & CInt(Value / MaxValue * (PlotHeight - 20)) & "px;background-color:" & ColorTranslator.ToHtml(BarColor) & ";"
                    End If
                    writer.Write("<td style=""text-align:center;min-width:18px""><div title=""" & Value & """ style=""" & BarStyle & "color:" & ColorTranslator.ToHtml(objPoint.LabelForeColor) & FontStyle(objPoint.Font) & """>" & HttpUtility.HtmlEncode(LabelText) & "</div></td>")
                Next
                writer.Write("</tr><tr>")
                If objArea IsNot Nothing Then
                    writer.Write("<td></td>")
                End If
                For Each objPoint As DataPoint In objSeries.Points
                    writer.Write("<td style=""text-align:center;border-top:1px solid " & AxisColor(objArea) & """>" & HttpUtility.HtmlEncode(objPoint.AxisLabel) & "</td>")
                Next
                writer.Write("</tr></table>")
                If objArea IsNot Nothing Then
                    writer.Write("<div style=""text-align:center;" & TitleStyle(objArea.AxisX) & """>" & HttpUtility.HtmlEncode(objArea.AxisX.Title) & "</div>")
                End If
            Next
        End Sub

        Private Function TitleStyle(ByVal objAxis As Axis) As String
            Return "color:" & ColorTranslator.ToHtml(objAxis.TitleForeColor) & FontStyle(objAxis.TitleFont)
        End Function

        Private Function AxisColor(ByVal objArea As ChartArea) As String
            If objArea Is Nothing Then
                Return "black"
            End If
            Return ColorTranslator.ToHtml(objArea.AxisX.LineColor)
        End Function

        Private Function FontStyle(ByVal objFont As Font) As String
            If objFont Is Nothing Then
                Return ""
            End If
            Dim Style As String = ";font-family:" & objFont.Name & ";font-size:" & objFont.SizeInPoints & "pt"
            If objFont.Bold Then
                Style = Style & ";font-weight:bold"
            End If
            Return Style
        End Function

#End Region

    End Class

End Namespace
