' Loads the settings of a 3D view dialog into its controls and pushes edits back to the chart form
' that opened it. InitializeControls copies CurrentView fields into check boxes, scroll bars and
' spin boxes, and attaches change handlers only while Initialized is false, so repeated calls just
' reload values. _isCanceled stays true for that whole pass, which makes RefreshChart return at
' once. RefreshChart redraws the local preview, then hands a clone of CurrentView to the owner
' form chosen by _formType and reloads that form's layout. UpdateControlStates and
' HasAnyChartOption turn radio and check box states into panel enablement and timer running.
Imports RenlevoControls
Imports Nevron.Chart
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class MetaDisplay3DFrm
    Inherits Form

    Friend Sub InitializeControls()
        ' Raised before any value is set so RefreshChart does nothing during setup; it is cleared
        ' only at the end of this method.
        _isCanceled = True
        ' Radios are set first because UpdateControlStates below reads ContourRadio.Checked.
        WireRadioButtons()

        ' =====================================================================
        ' Check box, scroll bar and spin box controls
        ' =====================================================================
        BindCheckBox(CheckBoxShadow, CurrentView.Decision)
        ' Each scroll bar shares its CurrentView field with the spin box bound right after it, so
        ' both start at the same value.
        BindScrollBar(ScrollBarDepth, CurrentView.Median)
        BindSpinBox(SpinBoxAngle, CurrentView.Median)
        BindScrollBar(ScrollBarTilt, CurrentView.Height)
        BindSpinBox(SpinBoxFov, CurrentView.Height)
        ' Labels and grid are forced off only on the first pass; later calls keep whatever the
        ' user chose.
        If Not Initialized Then
            BindCheckBox(CheckBoxLabels, 0)
            BindCheckBox(CheckBoxGrid, 0)
        End If

        ' Runs once the shadow box and radios hold their values, since panel enablement depends on
        ' them.
        UpdateControlStates()

        BindScrollBar(ScrollBarZoom, CurrentView.Minimum)
        BindScrollBar(ScrollBarPan, CurrentView.Maximum)
        BindScrollBar(ScrollBarRoll, CurrentView.Mean)
        BindSpinBox(SpinBoxZoom, CurrentView.Minimum)
        BindSpinBox(SpinBoxElevation, CurrentView.Maximum)
        BindSpinBox(SpinBoxDistance, CurrentView.Mean)
        If Not Initialized Then
            BindCheckBox(CheckBoxAxisZ, 0)
            BindCheckBox(CheckBoxAxisY, 0)
            BindCheckBox(CheckBoxAxisX, 0)
        End If

        ' Same pairing again: Gap, Scale and Depth each feed one scroll bar and one spin box.
        BindScrollBar(LightScrollBar, CurrentView.Gap)
        BindScrollBar(DepthScrollBar, CurrentView.Scale)
        BindScrollBar(ScaleScrollBar, CurrentView.Depth)
        BindSpinBox(SpinBoxScale, CurrentView.Gap)
        BindSpinBox(SpinBoxOffset, CurrentView.Scale)
        BindSpinBox(SpinBoxSpacing, CurrentView.Depth)

        ' =====================================================================
        ' Button controls
        ' =====================================================================
        If Not Initialized Then
            BindButton(ButtonExport)
            BindButton(ButtonClose)
            BindButton(ButtonReset)
            ' Only the bar chart form types get these captions from the string table; other types
            ' keep the designer text.
            Select Case _formType
                Case Enums._FormType.BarChart3DFrm1, Enums._FormType.BarChart3DFrm2
                    ButtonClose.Text = StringTable.ReadString(67236)
                    ButtonReset.Text = StringTable.ReadString(66980)
            End Select
        End If
        _isCanceled = False
    End Sub

    ''' <summary>
    ''' Show_2D selects SurfaceRadio; any other Display value selects ContourRadio.
    ''' </summary>
    Private Sub WireRadioButtons()
        If Not Initialized Then
            AddHandler ContourRadio.CheckedChanged, AddressOf OnDisplayModeChanged
            AddHandler SurfaceRadio.CheckedChanged, AddressOf OnDisplayModeChanged
        End If
        If CurrentView.Display = Enums._Display.Show_2D Then
            SurfaceRadio.Checked = True
        Else
            ContourRadio.Checked = True
        End If

    End Sub

    Private Sub BindSpinBox(ByRef UD As SpinBoxNC, ByVal DefaultValue As Double)
        If Not Initialized Then
            AddHandler UD.ValueChanged, AddressOf OnSpinBoxValueChanged
        End If
        UD.Value = DefaultValue
    End Sub

    ''' <summary>
    ''' CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4. A result outside the bar's
    ''' Minimum..Maximum throws. Setting Value in code does not raise Scroll.
    ''' </summary>
    Private Sub BindScrollBar(ByRef HS As HScrollBar, ByVal DefaultValue As Double)
        If Not Initialized Then
            AddHandler HS.Scroll, AddressOf OnScrollBarScroll
        End If
        HS.Value = CInt(DefaultValue)
    End Sub

    ''' <summary>
    ''' Any non-zero value checks the box, so 1, -1 and 5 all give Checked = True.
    ''' </summary>
    Private Sub BindCheckBox(ByRef Cb As CheckBox, ByRef DefaultValue As Integer)
        If Not Initialized Then
            AddHandler Cb.CheckedChanged, AddressOf OnCheckBoxCheckedChanged
        End If
        If DefaultValue = 0 Then
            Cb.Checked = False
        Else
            Cb.Checked = True
        End If
    End Sub

    Private Sub BindButton(ByRef Bt As Button)
        If Not Initialized Then
            AddHandler Bt.Click, AddressOf OnFormButtonClick
        End If
    End Sub

    Public Sub UpdateOrientationControls()

        ' Each spin box is paired with the same CurrentView field it was bound to in
        ' InitializeControls.
        ChartBuilder.WrapAngleRange(SpinBoxZoom.Minimum, SpinBoxZoom.Maximum, CurrentView.Minimum, SpinBoxZoom.Value)
        ChartBuilder.WrapAngleRange(SpinBoxElevation.Minimum, SpinBoxElevation.Maximum, CurrentView.Maximum, SpinBoxElevation.Value)
        ChartBuilder.WrapAngleRange(SpinBoxDistance.Minimum, SpinBoxDistance.Maximum, CurrentView.Mean, SpinBoxDistance.Value)
    End Sub

    ''' <summary>
    ''' Trace: with auto spinning off, shadow checked and ContourRadio checked, SidePanel is
    ''' disabled; clearing either one enables it. With auto spinning on, the shadow box alone
    ''' decides.
    ''' </summary>
    Private Sub UpdateControlStates()
        Dim b As Boolean

        If _isAutoSpinning Then
            b = Not (CheckBoxShadow.Checked)
        Else
            b = Not (CheckBoxShadow.Checked And ContourRadio.Checked)
        End If
        SidePanel.Enabled = b

        ' ContourRadio drives HeaderPanel when auto spinning, otherwise the shadow box and three
        ' panels; ToolbarPanel follows it either way.
        b = ContourRadio.Checked
        If _isAutoSpinning Then
            HeaderPanel.Enabled = b
        Else
            CheckBoxShadow.Enabled = b
            PreviewPanel.Enabled = b
            ChartPanel.Enabled = b
            StatusPanel.Enabled = b
        End If
        ToolbarPanel.Enabled = b
    End Sub

    ''' <summary>
    ''' In surface mode the X axis box counts alone, while Z or Y count only with auto spinning. So
    ''' Y alone gives False without spinning and True with it. In contour mode any of the three
    ''' boxes gives True.
    ''' </summary>
    Private Function HasAnyChartOption() As Boolean

        Dim Flag As Boolean = False

        If SurfaceRadio.Checked = True Then
            If (CheckBoxAxisX.Checked = True) Or (_isAutoSpinning And (CheckBoxAxisZ.Checked Or CheckBoxAxisY.Checked)) Then
                Flag = True
            End If
        Else
            If (CheckBoxAxisZ.Checked = True) Or (CheckBoxAxisY.Checked = True) Or (CheckBoxAxisX.Checked = True) Then
                Flag = True
            End If
        End If
        Return Flag
    End Function

    ''' <summary>
    ''' With ReloadLayout True the local preview is left as is, but the owner form is still updated.
    ''' </summary>
    Private Sub RefreshChart(Optional ByVal ReloadLayout As Boolean = False)
        If _isCanceled Then
            Exit Sub
        End If

        If Not ReloadLayout Then
            ChartBuilder.ApplyProjectionSettings(CurrentView, _isAutoSpinning, ChartView.Charts(0))
            ChartView.Refresh()
        End If

        Select Case _formType
            Case Enums._FormType.ScatterPlot3DFrm
                ' The owner gets CurrentView.Clone() instead of CurrentView itself. Its load flag
                ' is set to 1 around the layout reload and back to 0 after it.
                My.Forms.ScatterPlot3DFrm.Plot.Layout3D = CurrentView.Clone()
                My.Forms.ScatterPlot3DFrm._intValue23 = 1
                My.Forms.ScatterPlot3DFrm.ApplyLayout3D()
                My.Forms.ScatterPlot3DFrm._intValue23 = 0

                ChartBuilder.ApplyProjectionSettings(CurrentView, _isAutoSpinning, My.Forms.ScatterPlot3DFrm.Chart1.Charts(0))
                My.Forms.ScatterPlot3DFrm.Chart1.Refresh()

            Case Enums._FormType.SurfacePlot3DFrm
                My.Forms.SurfacePlot3DFrm.SurfacePlot.Layout3D = CurrentView.Clone()
                My.Forms.SurfacePlot3DFrm._loadState = 1
                My.Forms.SurfacePlot3DFrm.ApplyLayout3DSettings()
                My.Forms.SurfacePlot3DFrm._loadState = 0

                ChartBuilder.ApplyProjectionSettings(CurrentView, _isAutoSpinning, My.Forms.SurfacePlot3DFrm.ChartControl.Charts(0))
                My.Forms.SurfacePlot3DFrm.ChartControl.Refresh()

            ' Both bar chart form types update the same BarChart3DFrm instance.
            Case Enums._FormType.BarChart3DFrm1, Enums._FormType.BarChart3DFrm2
                My.Forms.BarChart3DFrm.Chart.Layout3D = CurrentView.Clone()
                My.Forms.BarChart3DFrm.LoadStage = 1
                My.Forms.BarChart3DFrm.LoadLayoutValues()
                My.Forms.BarChart3DFrm.LoadStage = 0

                ChartBuilder.ApplyProjectionSettings(CurrentView, _isAutoSpinning, My.Forms.BarChart3DFrm.ChartControl.Charts(0))
                My.Forms.BarChart3DFrm.ChartControl.Refresh()
        End Select
    End Sub


    ''' <summary>
    ''' The timer runs only while at least one chart option applies under the current mode.
    ''' </summary>
    Private Sub UpdateTimer()
        If HasAnyChartOption() Then
            RefreshTimer.Start()
        Else
            RefreshTimer.Stop()
        End If
    End Sub

    ''' <summary>
    ''' On the first checked pass each label's VisibilityMode is saved in its Tag before mode 2 is
    ''' forced. _labelModesSaved keeps later passes from overwriting the saved value with 2. The
    ''' unchecked branch restores the modes from Tag.
    ''' </summary>
    Friend Sub ToggleLabelVisibility()

        If CheckBoxLabels.Checked Then
            For Each P As NPanel In ChartView.Panels
                If P IsNot Nothing AndAlso TypeOf (P) Is NLabel Then
                    Dim T As NLabel
                    T = DirectCast(P, NLabel)

                    If Not _labelModesSaved Then
                        ' Store the visibility mode in the tag of the Label
                        T.Tag = T.VisibilityMode
                    End If
                    T.VisibilityMode = CType(2, VisibilityMode)
                End If
            Next
            ' Never reset in this method, so the first saved modes remain the ones restored after
            ' every later toggle.
            _labelModesSaved = True
        Else
            For Each P As NPanel In ChartView.Panels
                If TypeOf (P) Is NLabel Then
                    Dim T As NLabel =
               DirectCast(P, NLabel)

                    T.VisibilityMode = CType(T.Tag, VisibilityMode)
                End If
            Next
        End If
    End Sub
End Class
End Namespace
