' Sets default formatting for a forest plot bar and lays out axis labels to suit the plot's
' orientation. Both methods change the caller's structure in place through ByRef, share no state
' and can be called in either order.
Option Strict Off
Option Explicit On

Imports ZENDEZO.Enums

Namespace Reporting
Partial Module ForestPlotRenderer

    Public Sub ApplyBarDefaults(ByVal barType As Integer, ByRef bar As LegendDrawing.BarStructure)

        'Default format for Forest Plot Bars

        With bar
            .Active = 0
            .PercentWidth = 100
            .BarOrDot = _BarOrDot.Dot
            .ShowBorder = 1
            .ShowFill = 1
            .ShowBorder = 1
            .ShowSymbol = 1
            .ShowLine = 1
            .Stack = 0

            'Default line formats
            AxisHelper.InitLineStyle(_LineDirection.Vertical, Color.Black, .Border)
            AxisHelper.InitLineStyle(_LineDirection.Vertical, Color.Blue, .Line)

            If barType = 1 Then
                'Series.
                .FillGroups.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Multiple, Color.Yellow, 0)
            Else
                'Group.
                .FillGroups.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Multiple, Color.Yellow, 0)
            End If

            ' The trailing comment marks this as the dot symbol, which matches the Dot setting
            ' made above.
            .SymGroups.Initialize(0, _ObjectNumType.Group, _ObjectFormatSource.Multiple, 0, Color.Red, 100, 0, 140, 80) 'Dot

        End With

    End Sub


    Public Sub SetForestPlotLabelLayout(ByRef plot As ForestPlotStructure)

        'Check for orientation and set label left / right position

        Select Case plot.PlotData.Orientation
            Case _VertHort.Horizontal
                plot.Axis(0).Label.LayType = _VertHort.Horizontal
                plot.Axis(1).Label.LayType = _VertHort.Horizontal
                plot.Axis(3).Label.LayType = _VertHort.Vertical
                plot.Axis(2).Label.LayType = _VertHort.Vertical
                plot.Axis(0).Ref.Label.LayType = _VertHort.Horizontal
                plot.Axis(1).Ref.Label.LayType = _VertHort.Horizontal
                plot.Axis(3).Ref.Label.LayType = _VertHort.Vertical
                plot.Axis(2).Ref.Label.LayType = _VertHort.Vertical

            Case _VertHort.Vertical
                plot.Axis(0).Label.LayType = _VertHort.Vertical
                plot.Axis(1).Label.LayType = _VertHort.Vertical
                plot.Axis(3).Label.LayType = _VertHort.Horizontal
                plot.Axis(2).Label.LayType = _VertHort.Horizontal
                plot.Axis(0).Ref.Label.LayType = _VertHort.Vertical
                plot.Axis(1).Ref.Label.LayType = _VertHort.Vertical
                plot.Axis(3).Ref.Label.LayType = _VertHort.Horizontal
                plot.Axis(2).Ref.Label.LayType = _VertHort.Horizontal
        End Select

    End Sub

End Module
End Namespace
