' Renders a scatter plot on a background worker and shows the resulting image file in the form.
' The worker's argument array must hold the plot type at index 0 and the plot input at index 1. On
' completion the form updates its counters and may start another render or delete the image file.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Nevron.Chart.WinForm
Imports Reporting

Namespace ZENDEZO
Partial Public Class CFPlotFrm
	Inherits System.Windows.Forms.Form

#Region "'Arguments Passed In'"
#End Region

#Region "'Help Variables'"

#End Region

#Region "'Window and Form Procedures'"

    Private Sub PlotDoWork(ByVal d As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles PlotWorker.DoWork
        ' Both arguments are cloned, so rendering works on copies rather than the objects the
        ' caller passed in.
        Dim arg1 As LegendStructures.ScatterPlotType = CType(e.Argument(0), LegendStructures.ScatterPlotType).Clone
        Dim arg2 As LegendStructures.ScatterPlotInType = CType(e.Argument(1), LegendStructures.ScatterPlotInType).Clone

        CurveModels.RenderScatterPlot(arg2, arg1, PlotWorker)
    End Sub


    Private Sub PlotWorkCompleted(ByVal d As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles PlotWorker.RunWorkerCompleted
        If Not e.Cancelled Then

            If _initialized Then
                'adding check for minimized state needed for taskbar viewing of multiple spreadsheets
                If Me.WindowState <> FormWindowState.Minimized Then
                    ChartHelpers.LoadImageFile(_plotInput.ScatterParms.MetaFileName, ImageBox1)
                End If
            End If

            ' Only runs that were not cancelled are counted here.
            _pendingChangeCount += 1

        End If

        _minWidth = 0


        ' When this is 1, another background render starts as soon as this one ends.
        If _minHeight = 1 Then
            StartBackgroundRedraw()
        End If

        If _isLoading2 Then
            ' The temp file is deleted only when IsEmptyName returns nonzero for the image path.
            If PathHelper.IsEmptyName(_plotInput.ScatterParms.MetaFileName) <> 0 Then
                PathHelper.KillTemp(_plotInput.ScatterParms.MetaFileName)
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
