' Applies a plot's background settings to a Nevron chart and its control, and adds title labels.
' The first ApplyBackground sets three things in order: the control's background fill, then the
' control's frame, then the chart's interior fill, and it finishes with the root panel margins.
' The contour overload copies its settings into a PlotDataType and hands off to the first
' overload, so both share one path. ApplyTextLine creates a header or footer label, then styles,
' aligns, pads and shifts it.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports Extreme
Imports Extreme.Mathematics
Imports Extreme.Mathematics.SpecialFunctions
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.GraphicsCore

Namespace Reporting
    Partial Module ChartBuilder

        Public Sub ApplyBackground(ByVal d As LegendStructures.PlotDataType, ByRef e As NChart, ByRef g As NChartControl)
            'The procedure sets background of the element

            Dim k1 As Color
            Dim k2 As Integer

            If (d.ShowBackgroundFill) Then
                ' Color.FromArgb(alpha, baseColor) keeps the RGB of SolidColor and replaces only
                ' its alpha, which is derived from the transparency percentage.
                k1 = Color.FromArgb(PlotFormFactory.PercentToAlpha(d.BackgroundTransparency), d.BackgroundFill.SolidColor)
                k2 = d.BackgroundTransparency
            Else
                ' A hidden fill becomes a fully transparent color with transparency 100.
                k1 = Color.FromArgb(0, Color.Transparent)
                k2 = 100
            End If
            CreateColorFill(k1, k2, g.BackgroundStyle.FillStyle)

            'Background frame
            Dim k3 As Integer
            If (d.ShowBackgroundFrame) Then
                ' The frame width comes from the line group selected by Grp, and a hidden frame
                ' gets width 0.
                k3 = d.BackgroundFrame.Group(d.BackgroundFrame.Grp).Style.Width
            Else
                k3 = 0
            End If
            ' The selected group's color and transparency are passed even when the frame is
            ' hidden, so only the width of 0 removes the frame.
            CreateFrameStyle(d.BackgroundFrame.Group(d.BackgroundFrame.Grp).Fill.SolidColor, d.BackgroundFrame.Group(d.BackgroundFrame.Grp).Transparency, k3, g.BackgroundStyle.FrameStyle)

            'Interior fill
            Dim k4 As Color
            Dim k5 As Integer

            If (d.ShowInteriorFill) Then
                k4 = d.InteriorFill.SolidColor
                k5 = d.InteriorTransparency
            Else
                k4 = Color.Transparent
                k5 = 100
            End If
            ' This fill targets the chart e, whereas the background fill and frame above target
            ' the control g.
            CreateColorFill(k4, k5, e.BackgroundFillStyle)

            ' Margin is read at indices 0, 3, 1 and 2 in that order, so it needs at least four
            ' entries.
            g.Document.RootPanel.Margins = CreateMargins(d.Margin(0), d.Margin(3), d.Margin(1), d.Margin(2))

        End Sub

        ''' <summary>
        ''' Each setting is copied field by field into a fresh PlotDataType, and the fill, frame and
        ''' margin values come from Clone.
        ''' </summary>
        Public Sub ApplyBackground(ByVal d As ContourRenderer.ContourPlotDataType, ByRef e As NChart, ByRef g As NChartControl)
            'The procedure sets background of the element

            Dim h As New LegendStructures.PlotDataType

            'Reset default PlotDataType
            h.AllocateArrays()

            'Background fill
            h.ShowBackgroundFill = d.ShowBackgroundFill
            h.BackgroundTransparency = d.BackgroundTransparency
            h.BackgroundFill = DirectCast(d.BackgroundFill.Clone, LegendStructures.FillStructure)

            'Background frame
            h.ShowBackgroundFrame = d.ShowBackgroundFrame
            h.BackgroundFrame = DirectCast(d.BackgroundFrame.Clone, LegendStructures.LineGroupsStructure)

            'Interior fill 
            h.ShowInteriorFill = d.ShowInteriorFill
            h.InteriorTransparency = d.InteriorTransparency
            h.InteriorFill = DirectCast(d.InteriorFill.Clone, LegendStructures.FillStructure)

            'Margins
            If Not d.Margin Is Nothing Then
                ' When d.Margin is Nothing, h keeps the array prepared by AllocateArrays.
                h.Margin = DirectCast(d.Margin.Clone, Integer())
            End If

            ApplyBackground(h, e, g)

        End Sub

        Public Sub ApplyTextLine(ByVal d As TitleKind, ByVal e As LegendStructures.TextLineStructure, ByRef g As NLabel, ByRef i As NChartControl)
            'The procedure adds one title

            If e.Active Then
                If Trim(e.Text) <> "" Then

                    ' Disabled adds a header docked at the top, and Enabled adds a footer docked
                    ' at the bottom.
                    If d = TitleKind.Disabled Then
                        g = i.Labels.AddHeader(e.Text)
                        g.DockMode = PanelDockMode.Top

                    ElseIf d = TitleKind.Enabled Then
                        g = i.Labels.AddFooter(e.Text)
                        g.DockMode = PanelDockMode.Bottom
                    End If

                    ApplyTextLineStyle(e, g.TextStyle)

                    'Align
                    Select Case e.HortAlign(0)
                        Case 0
                            g.FitAlignment = ContentAlignment.MiddleLeft
                        Case 1
                            g.FitAlignment = ContentAlignment.MiddleCenter
                        Case 2
                            g.FitAlignment = ContentAlignment.MiddleRight
                    End Select

                    ' The fixed value 5 fills the first and third padding slots. The later margins
                    ' negate ShiftV, so a ShiftV of 3 becomes -3.
                    g.Padding = CreateMargins(CDbl(5), e.MarginAbove(0), CDbl(5), e.MarginBelow(0))

                    'Shift
                    g.Margins = CreateMargins(e.ShiftH(0), -e.ShiftV(0), 0, 0)

                End If
            End If

        End Sub


    End Module
End Namespace
