' Runs the probability-plot rendering on a background worker and handles its completion. The
' DoWork handler reads a two-element argument, applies distribution settings for some subtypes,
' and passes the worker to RenderProbPlot. The completion handler may reload the image from the
' metafile, update counters, start a redraw and delete the metafile.
Imports System.ComponentModel
Imports RenlevoControls
Imports Reporting
Imports Reporting.AxisLabelRenderer
Imports Reporting.ChartHelpers
Imports Reporting.PathHelper

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits Form

    Private Sub DoProbPlotWork(ByVal d As Object, ByVal e As DoWorkEventArgs) Handles CalculationWorker.DoWork

        Dim PPL As ProbPlotType
        Dim PPL1 As ProbPlotInType

        Dim Params As Object

        Params = e.Argument

        ' Params(0) must be a ProbPlotType and Params(1) a ProbPlotInType, or these casts throw.
        PPL = CType(CType(Params(0), ProbPlotType).Clone, ProbPlotType)
        PPL1 = CType(CType(Params(1), ProbPlotInType).Clone, ProbPlotInType)

        ' For subtypes 20 and above, the distribution and shape parameter come from the input's
        ' SPL settings instead.
        If PPL.ProbPlotSubType >= 20 Then
            PPL.ProbParams.Distribution = PPL1.SPL.ProbPlotParms.Distribution
            PPL.ProbParams.ShapeParm = PPL1.SPL.ProbPlotParms.ShapeParm
        End If

        Dim Worker As BackgroundWorker
        Worker = CalculationWorker

        RenderProbPlot(PPL1, PPL, Worker)

        CalculationWorker = Worker

    End Sub

    Private Sub OnProbPlotCompleted(ByVal d As Object, ByVal e As RunWorkerCompletedEventArgs) Handles CalculationWorker.RunWorkerCompleted

        ' When cancelled, only the image reload and the _counter16 increment are skipped; the
        ' steps below still run.
        If Not e.Cancelled Then

            If _flagThree AndAlso WindowState <> FormWindowState.Minimized Then

                Dim PlotPictureBox As PictureBox
                PlotPictureBox = PictureBox01
                LoadImageFile(_inputData.SPL.MetaFileName, PlotPictureBox)
                PictureBox01 = CType(PlotPictureBox, PictureBoxNC)

            End If

            _counter16 += 1

        End If


        _counter20 = 0

        If _counter21 = 1 Then
            StartBackgroundRedraw()
        End If

        If _flagTwo Then
            ' Runs after any image load above, so the metafile is read before it is deleted.
            If IsEmptyName(_inputData.SPL.MetaFileName) <> 0 Then KillFile(_inputData.SPL.MetaFileName)
        End If

    End Sub

End Class
End Namespace
