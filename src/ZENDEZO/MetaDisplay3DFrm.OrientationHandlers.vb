' Keeps the view values in CurrentView, the spin boxes, the scroll bars and the chart's projection
' in step, and redraws the chart after changes. A spin box edit writes CurrentView and its paired
' scroll bar. A scroll bar scroll writes only its paired spin box, which then carries the change
' on. A left-button drag sets _isDragging, which mutes both handlers until mouse up copies the
' final projection angles back into CurrentView and the controls. A timer tick steps up to three
' stored angles, and button clicks are routed to the plot object that matches _formType.
Namespace ZENDEZO
Partial Public NotInheritable Class MetaDisplay3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Spin boxes are matched by Name, not by reference. The pairings don't follow the names:
    ''' SpinBoxZoom feeds CurrentView.Minimum and ScrollBarZoom, and SpinBoxElevation feeds Maximum
    ''' and ScrollBarPan. Nothing happens, not even the redraw, before Initialized is set or during
    ''' a drag.
    ''' </summary>
    Private Sub OnSpinBoxValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If (Initialized And Not _isDragging) Then
            Select Case CType(sender, RenlevoControls.SpinBoxNC).Name
                Case SpinBoxZoom.Name
                    CurrentView.Minimum = SpinBoxZoom.Value
                    ' Setting a scroll bar's Value in code does not raise its Scroll event, so
                    ' this write never re-enters OnScrollBarScroll. The value must lie within the
                    ' scroll bar's Minimum to Maximum, or the assignment throws.
                    ScrollBarZoom.Value = SpinBoxZoom.Value
                Case SpinBoxElevation.Name
                    CurrentView.Maximum = SpinBoxElevation.Value
                    ScrollBarPan.Value = SpinBoxElevation.Value
                Case SpinBoxDistance.Name
                    CurrentView.Mean = SpinBoxDistance.Value
                    ScrollBarRoll.Value = SpinBoxDistance.Value
                Case SpinBoxAngle.Name
                    CurrentView.Median = SpinBoxAngle.Value
                    ScrollBarDepth.Value = SpinBoxAngle.Value
                Case SpinBoxFov.Name
                    CurrentView.Height = SpinBoxFov.Value
                    ScrollBarTilt.Value = SpinBoxFov.Value
                Case SpinBoxOffset.Name
                    CurrentView.Scale = SpinBoxOffset.Value
                    DepthScrollBar.Value = SpinBoxOffset.Value
                Case SpinBoxScale.Name
                    CurrentView.Gap = SpinBoxScale.Value
                    LightScrollBar.Value = SpinBoxScale.Value
                Case SpinBoxSpacing.Name
                    CurrentView.Depth = SpinBoxSpacing.Value
                    ScaleScrollBar.Value = SpinBoxSpacing.Value
            End Select
            ' This redraw runs for any sender, including one whose name matches no case.
            RefreshChart(False)
        End If
    End Sub

    Private Sub OnCheckBoxCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


        If (Initialized) Then
            Select Case CType(sender, CheckBox).Name
                Case CheckBoxShadow.Name
                    ' The shadow box's state and CurrentView.Decision go together to
                    ' SetFlagFromCheckBox. This is the only checkbox case that also refreshes
                    ' other controls' states.
                    Reporting.PlotRenderer3.SetFlagFromCheckBox(CheckBoxShadow, CurrentView.Decision)
                    UpdateControlStates()
                ' These three boxes decide which angles ApplyIncrements steps on each tick, so
                ' UpdateTimer runs whenever one of them changes.
                Case CheckBoxAxisZ.Name, CheckBoxAxisY.Name, CheckBoxAxisX.Name
                    UpdateTimer()
                Case CheckBoxLabels.Name
                    ToggleLabelVisibility()
                Case CheckBoxGrid.Name
                    ToggleLegendVisibility()
            End Select
            RefreshChart(False)
        End If

    End Sub

    Private Sub OnDisplayModeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Initialized Then
            ' A radio switch raises the change on both the cleared button and the newly set one.
            ' This guard lets only the checked one act, so the work below runs once per switch.
            If CType(sender, RadioButton).Checked Then
                If ContourRadio.Checked Then
                    CurrentView.Display = Enums._Display.Show_3D
                Else
                    CurrentView.Display = Enums._Display.Show_2D
                    ' Leaving 3D while auto spinning turns auto fit off on the active surface plot
                    ' before the redraw.
                    If _isAutoSpinning Then
                        Reporting.AppHost.ActiveDataFactory.Surface3D.SetAutoFit(False)
                    End If
                End If

                UpdateControlStates()
                RefreshChart(False)
                ' The surface plot is refreshed only while auto spinning, and only after the
                ' form's own chart has been redrawn.
                If _isAutoSpinning Then
                    Reporting.AppHost.ActiveDataFactory.Surface3D.RefreshPlot(False)
                End If
                UpdateTimer()
            End If
        End If
    End Sub

    Private Sub OnScrollBarScroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        If Initialized Then
            If Not _isDragging Then
                ' Each scroll bar writes only its paired spin box. That spin box's handler then
                ' updates CurrentView and redraws, so these pairings must mirror
                ' OnSpinBoxValueChanged.
                Select Case CType(sender, HScrollBar).Name
                    Case ScrollBarDepth.Name
                        ' Focus() tries to give the scroll bar input focus and returns whether it
                        ' succeeded. The spin box is updated only when it did.
                        If ScrollBarDepth.Focus Then
                            SpinBoxAngle.Value = ScrollBarDepth.Value
                        End If
                    Case ScrollBarTilt.Name
                        If ScrollBarTilt.Focus Then
                            SpinBoxFov.Value = ScrollBarTilt.Value
                        End If
                    Case ScrollBarZoom.Name
                        If ScrollBarZoom.Focus Then
                            SpinBoxZoom.Value = ScrollBarZoom.Value
                        End If
                    Case ScrollBarPan.Name
                        If ScrollBarPan.Focus Then
                            SpinBoxElevation.Value = ScrollBarPan.Value
                        End If
                    Case ScrollBarRoll.Name
                        If ScrollBarRoll.Focus Then
                            SpinBoxDistance.Value = ScrollBarRoll.Value
                        End If
                    Case LightScrollBar.Name
                        If LightScrollBar.Focus Then
                            SpinBoxScale.Value = LightScrollBar.Value
                        End If
                    Case DepthScrollBar.Name
                        If DepthScrollBar.Focus Then
                            SpinBoxOffset.Value = DepthScrollBar.Value
                        End If
                    Case ScaleScrollBar.Name
                        If ScaleScrollBar.Focus Then
                            SpinBoxSpacing.Value = ScaleScrollBar.Value
                        End If
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on each RefreshTimer tick. The Z and Y steps apply only when ContourRadio is checked or
    ''' auto spinning is on. Index 0 of each direction combo adds the step and any other index
    ''' subtracts it. For example, Minimum 350 with ScrollBarSpeed 15 and ComboBoxTheme at 0 becomes
    ''' 365 before going to WrapAngleRange.
    ''' </summary>
    Private Sub ApplyIncrements(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshTimer.Tick

        If CType(CheckBoxAxisZ, CheckBox).Checked Then

            If ContourRadio.Checked Or _isAutoSpinning Then
                If ComboBoxTheme.SelectedIndex = 0 Then
                    CurrentView.Minimum = CurrentView.Minimum + ScrollBarSpeed.Value
                Else
                    CurrentView.Minimum = CurrentView.Minimum - ScrollBarSpeed.Value
                End If
            End If

            ' WrapAngleRange gets the spin box's Minimum and Maximum, the stored value and the
            ' spin box value. It is called whenever the box is checked, even when no step was
            ' added above.
            Reporting.ChartBuilder.WrapAngleRange(SpinBoxZoom.Minimum, SpinBoxZoom.Maximum, CurrentView.Minimum, SpinBoxZoom.Value)


        End If

        If CType(CheckBoxAxisY, CheckBox).Checked Then
            If ContourRadio.Checked Or _isAutoSpinning Then
                If ComboBoxType.SelectedIndex = 0 Then
                    CurrentView.Maximum = CurrentView.Maximum + RotateScrollBar.Value
                Else
                    CurrentView.Maximum = CurrentView.Maximum - RotateScrollBar.Value
                End If
            End If

            Reporting.ChartBuilder.WrapAngleRange(SpinBoxElevation.Minimum, SpinBoxElevation.Maximum, CurrentView.Maximum, SpinBoxElevation.Value)


        End If

        If CType(CheckBoxAxisX, CheckBox).Checked Then

            ' Unlike the Z and Y steps, this X step does not depend on the display mode or on auto
            ' spinning.
            If ComboBoxSeries.SelectedIndex = 0 Then
                CurrentView.Mean = CurrentView.Mean + ZoomScrollBar.Value
            Else
                CurrentView.Mean = CurrentView.Mean - ZoomScrollBar.Value
            End If


            Reporting.ChartBuilder.WrapAngleRange(SpinBoxDistance.Minimum, SpinBoxDistance.Maximum, CurrentView.Mean, SpinBoxDistance.Value)

        End If

    End Sub

    ''' <summary>
    ''' Reads the chart's projection back after a drag: Rotation goes into Minimum, Elevation into
    ''' Maximum and ViewerRotation into Mean. This is the same mapping used on mouse down.
    ''' </summary>
    Private Sub OnChartMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartView.MouseUp

        Dim orient As Nevron.GraphicsCore.NProjection
        orient = ChartView.Charts(0).Projection
        CurrentView.Minimum = orient.Rotation
        CurrentView.Maximum = orient.Elevation
        CurrentView.Mean = orient.ViewerRotation
        orient = Nothing
        ' Pushes the new angles into the spin boxes and scroll bars.
        UpdateOrientationControls()
        _isDragging = False ' Because the above causes a rotation event.
        ' Redraws with True, unlike the False used by the control handlers.
        RefreshChart(True)
    End Sub

    Private Sub OnChartMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartView.MouseDown


        ' Only the left button starts a drag. The starting projection is captured so that
        ' CurrentView matches the chart before any move.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            _isDragging = True
            Dim orient As Nevron.GraphicsCore.NProjection
            orient = ChartView.Charts(0).Projection
            CurrentView.Minimum = orient.Rotation
            CurrentView.Maximum = orient.Elevation
            CurrentView.Mean = orient.ViewerRotation
            orient = Nothing
            UpdateOrientationControls()


        Else
            ' Other buttons hit-test at the cursor and let SetCursorForElement choose the cursor
            ' for the element found. This path leaves _isDragging unchanged.
            With ChartView.HitTest(e.X, e.Y)

                Reporting.ChartBuilder.SetCursorForElement(.ChartElement, ChartView)

            End With
        End If
    End Sub

    ''' <summary>
    ''' Buttons are matched by Name within the current _formType. Each one calls a method, passing
    ''' True, on that form type's plot object from ActiveDataFactory. Form types not listed ignore
    ''' the click.
    ''' </summary>
    Private Sub OnFormButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Initialized Then

            Select Case _formType
                Case Enums._FormType.ScatterPlot3DFrm
                    Select Case CType(sender, Button).Name
                        Case ButtonExport.Name
                            Reporting.AppHost.ActiveDataFactory.Scat3D.SetDefaultControls(True)
                        Case ButtonClose.Name
                            Reporting.AppHost.ActiveDataFactory.Scat3D.SetAlternateControls(True)
                        Case ButtonReset.Name
                            Reporting.AppHost.ActiveDataFactory.Scat3D.LoadLayoutValues(True)

                    End Select

                Case Enums._FormType.SurfacePlot3DFrm
                    Select Case CType(sender, Button).Name
                        Case ButtonExport.Name
                            Reporting.AppHost.ActiveDataFactory.Surface3D.ResetControls(True)
                        Case ButtonClose.Name
                            Reporting.AppHost.ActiveDataFactory.Surface3D.ApplyDefaultControls(True)
                        Case ButtonReset.Name
                            Reporting.AppHost.ActiveDataFactory.Surface3D.LoadLayoutIntoControls(True)

                    End Select

                ' Both bar chart form types share this branch.
                Case Enums._FormType.BarChart3DFrm1, Enums._FormType.BarChart3DFrm2
                    Select Case CType(sender, Button).Name
                        Case ButtonExport.Name
                            Reporting.AppHost.ActiveDataFactory.Bar3D.ExportChart(True)
                        Case ButtonClose.Name
                            Reporting.AppHost.ActiveDataFactory.Bar3D.CloseBarChart(True)
                        Case ButtonReset.Name
                            Reporting.AppHost.ActiveDataFactory.Bar3D.ResetBarChart(True)

                    End Select
            End Select
        End If
    End Sub

End Class
End Namespace
