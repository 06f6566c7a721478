' Handles option changes on a contour plot form and runs the plot rendering on a background
' worker. Each radio handler acts only once _initialized is set and only for the button becoming
' checked. It toggles the related inputs, stores the chosen mode on ContourPlot, then calls
' StartPlotWorker. DoWork clones the two parameter objects from e.Argument and hands them to
' ContourRenderer.DrawContourPlot. Completion loads the resulting metafile into the preview, then
' may restart the worker or delete the file.
Imports System.ComponentModel
Imports Reporting
Imports Reporting.ContourRenderer

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

#Region " Routines "

    Private Sub OnZSliceChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles RadioButton22.CheckedChanged, RadioButton21.CheckedChanged

        If _initialized Then
            With CType(Sender, System.Windows.Forms.RadioButton)
                ' CheckedChanged fires for both the button being cleared and the one being set, so
                ' this test keeps a switch to a single render request.
                If .Checked Then
                    Select Case .Name
                        Case RadioButton22.Name
                            Panel26.Enabled = True
                            TextBox24.Enabled = False
                            Me.ContourPlot.PlotData.ZSliceType = ZSliceMode.Automatic
                        Case RadioButton21.Name
                            Panel26.Enabled = False
                            TextBox24.Enabled = True
                            Me.ContourPlot.PlotData.ZSliceType = ZSliceMode.Manual
                    End Select

                    StartPlotWorker()
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Gradient modes map to 0, 1 and 2, and only mode 2 enables the panel returned by
    ''' GetPanelNCSlot46.
    ''' </summary>
    Private Sub OnGradientRangeChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles RadioButtonNCSlot44.CheckedChanged, RadioButtonNCSlot42.CheckedChanged, RadioButtonNCSlot38.CheckedChanged
        If _initialized Then

            With CType(Sender, System.Windows.Forms.RadioButton)
                If .Checked Then
                    Select Case .Name
                        Case RadioButtonNCSlot44.Name
                            GetPanelNCSlot46().Enabled = False
                            Me.ContourPlot.GradientRangeType = 0
                        Case RadioButtonNCSlot42.Name
                            GetPanelNCSlot46().Enabled = False
                            Me.ContourPlot.GradientRangeType = 1
                        Case RadioButtonNCSlot38.Name
                            GetPanelNCSlot46().Enabled = True
                            Me.ContourPlot.GradientRangeType = 2
                    End Select
                    StartPlotWorker()
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Label type 0 enables PanelNCSlot62, while type 1 enables the text box instead.
    ''' </summary>
    Private Sub OnLabelTypeChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles RadioButtonNCSlot58.CheckedChanged, RadioButtonNCSlot56.CheckedChanged

        If _initialized Then

            With CType(Sender, System.Windows.Forms.RadioButton)
                If .Checked Then
                    Select Case .Name
                        Case RadioButtonNCSlot58.Name
                            PanelNCSlot62.Enabled = True
                            GetTextBoxNCSlot60().Enabled = False
                            Me.ContourPlot.GradientLegend.LabelType = 0
                        Case RadioButtonNCSlot56.Name
                            PanelNCSlot62.Enabled = False
                            GetTextBoxNCSlot60().Enabled = True
                            Me.ContourPlot.GradientLegend.LabelType = 1
                    End Select

                    StartPlotWorker()
                End If
            End With
        End If

    End Sub

    Private Sub ComputeContour(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles RenderWorker.DoWork

        Dim Params As Object = e.Argument

        ' e.Argument is indexed late-bound, so element 0 must be a ContourPlotType and element 1 a
        ' ContourPlotInType, or the cast fails on the worker thread.
        Dim OutParams As ContourPlotType = CType(Params(0), ContourPlotType).Clone
        Dim InParams As ContourPlotInType = CType(Params(1), ContourPlotInType).Clone

        ' The worker goes through a local that is written back after the call, so whatever
        ' DrawContourPlot leaves in that variable becomes RenderWorker.
        Dim worker As BackgroundWorker = RenderWorker
        ContourRenderer.DrawContourPlot(InParams, OutParams, worker)
        RenderWorker = worker

    End Sub

    Private Sub OnComputeCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles RenderWorker.RunWorkerCompleted

        ' A cancelled run skips the preview load and the run count, but still reaches the reset
        ' and cleanup at ExitSub.
        If e.Cancelled Then GoTo ExitSub

        If _initialized Then
            If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then

                Dim previewBox As PictureBox = PreviewPictureBox
                ChartHelpers.LoadImageFile(PlotInput.SPL.MetaFileName, previewBox)
                ' The local is cast back to PictureBoxNC before it is stored, so the assignment
                ' fails if LoadImageFile left another type in it.
                PreviewPictureBox = CType(previewBox, RenlevoControls.PictureBoxNC)

            End If
        End If

        'This variable counts how often the background worker completed successfully
        _completedRuns += 1

ExitSub:
        ' When _dataOffset is 1, a new render starts right after this one finishes, cancelled or
        ' not.
        _currentLevel = 0
        If _dataOffset = 1 Then StartPlotWorker()

        If _boolSetting2 Then
            ' The metafile is removed only after the preview has already read it, and only when
            ' _boolSetting2 is set and IsEmptyName returns nonzero.
            If PathHelper.IsEmptyName(PlotInput.SPL.MetaFileName) <> 0 Then
                PathHelper.DeleteFile(PlotInput.SPL.MetaFileName)
            End If
        End If
        Exit Sub

    End Sub

#End Region

End Class
End Namespace
