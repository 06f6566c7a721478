' Resets a contour plot's per-axis scaling arrays and maps data dimensions to x and y by
' orientation.
Option Strict Off
Option Explicit On

Imports Reporting.LegendStructures
Imports System.Math
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports VBMath = Microsoft.VisualBasic.VBMath
Imports System.Data.OleDb
Namespace Reporting
Partial Module ContourRenderer

    Friend Sub InitializeAxes(ByRef d As MetaType, ByRef e As ContourPlotDataType)
        'Initialize the axis scaling arrays and the axis indices for the contour plot

        ReDim d.Intercept(1), d.Slope(1), d.Max(1), d.Min(1)
        ' Each ReDim clears earlier values and leaves two slots, indexed by axis.
        ReDim e.LogScale(1)
        ' Orientation 1 swaps the axes; values other than 0 or 1 leave the existing indices
        ' unchanged.
        If e.Orientation = 0 Then
            d.XAxisIndex = 0
            d.YAxisIndex = 1
            e.iX = 0
            e.iY = 1
        ElseIf e.Orientation = 1 Then
            d.XAxisIndex = 1
            d.YAxisIndex = 0
            e.iX = 1
            e.iY = 0
        End If

    End Sub
End Module
End Namespace
