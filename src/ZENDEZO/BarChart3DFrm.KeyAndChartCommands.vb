Imports RenlevoControls
Imports Nevron.Chart
Imports Nevron.GraphicsCore
Imports Reporting

Namespace ZENDEZO

    Partial Public NotInheritable Class BarChart3DFrm
        Inherits System.Windows.Forms.Form

        '================================================================================

        '================================================================================

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            Dim DataGridFocus As Boolean
            DataGridFocus = False
            If keyData = Keys.Up Or keyData = Keys.Down Then
                If _buttonOrange.Focused Then
                    Select Case keyData
                        Case Keys.Up
                            For Each MyControl As System.Windows.Forms.Control In GetPanelNC1().Controls
                                If Not MyControl Is _buttonOrange And MyControl.Visible = True Then
                                    If TypeOf MyControl Is ButtonOrange Then
                                        If MyControl.Bottom <= _buttonOrange.Top And MyControl.Bottom >= (_buttonOrange.Top - HeadingLineFourth.Height) Then
                                            Me.OnButtonMouseDown(MyControl, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                            MyControl.Focus()
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next MyControl
                        Case Keys.Down
                            For Each MyControl As System.Windows.Forms.Control In GetPanelNC1().Controls
                                If Not MyControl Is _buttonOrange And MyControl.Visible = True Then
                                    If TypeOf MyControl Is ButtonOrange Then
                                        If MyControl.Top >= _buttonOrange.Bottom And MyControl.Top <= (_buttonOrange.Bottom + HeadingLineFourth.Height) Then
                                            Me.OnButtonMouseDown(MyControl, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                            MyControl.Focus()
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next MyControl


                    End Select
                    DataGridFocus = True
                End If
            Else
                If keyData = Keys.Tab And GetActionButton().Focused AndAlso GlobalSettings.PlotWidth = 0 Then
                    ButtonNC2.Focus()
                    DataGridFocus = True
                End If
            End If

            'Add this code and you can handle non-standard arrow-key input.
            If Not DataGridFocus Then DataGridFocus = MyBase.ProcessCmdKey(msg, keyData)

            Return DataGridFocus

        End Function

        Private Sub OnResetButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles ActionButton.MouseLeave
            Dim actionButton As Button = GetActionButton()
            ChartHelpers.ApplyToggleButtonStyle(False, actionButton)
            SetActionButton(CType(actionButton, ButtonNC))

        End Sub

        Private Sub OnPreviewMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ActionButton.MouseDown

            If e.Button = MouseButtons.Left Then
                Dim isUnlocked As Boolean = GlobalSettings.PlotWidth = 0
                Dim actionButton As Button = GetActionButton()
                Dim curvedPanel As Panel = Me.CurvedPanel
                Dim contentPanel As Panel = Me.ContentPanel
                Dim splitter As SplitContainer = GetSplitContainer()
                ChartHelpers.TogglePanelCollapse(isUnlocked, actionButton, curvedPanel, contentPanel, splitter)
                SetSplitContainer(splitter)
                ContentPanel = CType(contentPanel, PanelNC)
                CurvedPanel = CType(curvedPanel, PanelCurvedNC)
                SetActionButton(CType(actionButton, ButtonNC))

            End If
        End Sub

        Private Sub OnKeyDownActivate(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ActionButton.KeyDown
            If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then
                Call OnPreviewMouseDown(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            End If
        End Sub

        Private Sub OnOpenMetaDisplayClick(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Detach.Click
            GlobalSettings.LegendColumns = 1
            MetaDisplay3DFrm.CurrentView = CType(Chart.Layout3D.Clone, ChartBuilder.Layout3DSettings)
            MetaDisplay3DFrm._formType = FormType
            ChartHelpers.ShowAndRestoreForm(MetaDisplay3DFrm)

            ImageFactory.SaveSettings(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(76553), CStr(GlobalSettings.LegendColumns), True)
            RenderChart(True)

            MetaDisplay3DFrm.DisplayWidth = Chart.PlotWidth
            MetaDisplay3DFrm.DisplayHeight = Chart.PlotHeight

            MetaDisplay3DFrm.ModeCheckBox.Checked = GetChartCheckBox().Checked

        End Sub

        Private Sub OnClickHiddenButton(ByVal sender As Object, ByVal e As System.EventArgs)
            ClickButton.PerformClick()
        End Sub

        Private Sub OnOrientationMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl.MouseUp

            UpdateOrientationControls()

            RenderChart(True)
        End Sub


        Private Sub OnChartMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl.MouseDown
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                UpdateOrientationControls()
            Else
                Dim hitElement As ChartElement = ChartControl.HitTest(e.X, e.Y).ChartElement
                ChartBuilder.SetCursorForElement(hitElement, ChartControl)
            End If
        End Sub

        Private Sub OnRefreshChart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartCheckBox.CheckedChanged
            If _eventsWired Then
                Call ChartBuilder.FitChartToContent(Chart.PD, Chart.Legend, Chart.PlotWidth, Chart.PlotHeight, ChartControl, True)
                ChartHelpers.ApplyChartDock(GetChartCheckBox().Checked, ChartControl, True, 0)
            End If
        End Sub

        '=============================================================================

        Public Sub UpdateOrientationControls()


            Dim proj As NProjection = Me.ChartControl.Charts(0).Projection

            _isDirty = False

            ChartBuilder.WrapAngleRange(CSng(GetDepthSpinBox().Minimum), CSng(GetDepthSpinBox().Maximum), proj.Rotation, GetDepthSpinBox().Value)
            ChartBuilder.WrapAngleRange(CSng(GetWidthSpinBox().Minimum), CSng(GetWidthSpinBox().Maximum), proj.Elevation, GetWidthSpinBox().Value)


            _isDirty = True
        End Sub

        Private Sub OnHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ResourceParser.LoadTextEntries()
        End Sub


        Private Sub OnGraphicsTypeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
            Select Case BoxPlotData.SPL.GraphicsInitType
                Case Enums._GraphicsInitType.Base, Enums._GraphicsInitType.Develop
                    GlobalSettings.IsPrinting = CheckBox1.Checked

                Case Enums._GraphicsInitType.AdditionalR

                    GlobalSettings.IsSaved = CheckBox1.Checked
            End Select
        End Sub

        Friend Sub ApplyDefaultSettings(ByVal TF As Boolean)
            'Next two lines should remain here
            _isDirty = False

            LoadLayoutValues(False)

            GetShowAxesCheckBox().Checked = True
            GetCheckBox02().Checked = True
            GetShowValuesCheckBox().Checked = True
            GetEnableGradientCheckBox().Checked = True
            GetShowGridCheckBox().Checked = Chart.Axis(0).TickMinor.Active = 1
            GetColorSchemeComboBox().Text = StringTable.ReadString(83264)
            GetShowBorderCheckBox().Checked = False
            GetCheckBox01().Checked = False
            GetEnableShadowCheckBox().Checked = False
            GetShowTitleCheckBox().Checked = False
            GetShowLegendCheckBox().Checked = False
            GetWidthSpinBox().Value = 17
            GetDepthSpinBox().Value = 15
            GetHeightSpinBox().Value = -95

            CheckBoxControl04.Checked = True
            CheckBoxControl03.Checked = False
            CheckBoxControl01.Checked = False


            CheckBoxControl02.Checked = True
            CheckBox2.Checked = True

            CheckBox3.Checked = False

            Select Case Chart.LightingScheme

                Case ChartBuilder.LightingSchemeKind.Level1
                    GetComboBox2().SelectedIndex = 2

            End Select

            Dim changename As Integer = CInt(SpinBoxControl08.Value)
            Dim otherValue As Integer = CInt(SpinBoxControl09.Value)
            SpinBoxControl08.Value = otherValue
            SpinBoxControl09.Value = changename

            _isDirty = True

            If TF = True Then
                RenderChart(False)
            End If
        End Sub

        Friend Sub ApplyAlternateSettings(ByVal TF As Boolean)


            _isDirty = False

            LoadLayoutValues(False)

            GetShowBorderCheckBox().Checked = True
            GetCheckBox01().Checked = True
            GetEnableShadowCheckBox().Checked = True
            GetShowTitleCheckBox().Checked = True
            GetShowLegendCheckBox().Checked = Chart.Axis(1).TickMinor.Active = 1
            GetShowAxesCheckBox().Checked = False
            GetCheckBox02().Checked = False
            GetShowValuesCheckBox().Checked = False
            GetEnableGradientCheckBox().Checked = False
            GetShowGridCheckBox().Checked = False
            GetColorSchemeComboBox().Text = StringTable.ReadString(83279)
            CheckBoxControl04.Checked = True
            CheckBoxControl03.Checked = False
            CheckBoxControl01.Checked = True
            CheckBoxControl02.Checked = False
            CheckBox2.Checked = True
            CheckBox3.Checked = False

            Select Case Chart.LightingScheme
                Case ChartBuilder.LightingSchemeKind.Level2
                    GetComboBox2().SelectedIndex = 1
            End Select

            _isDirty = True
            If TF = True Then RenderChart(False)

        End Sub


        Friend Sub LoadLayoutValues(ByVal TF As Boolean)
            _isDirty = False


            Chart.Layout3D.SetBarOrDotDefaults(Chart.BarS.BarOrDot, Chart.NumFactors, False)


            GetDepthSpinBox().Value = Chart.Layout3D.Minimum
            GetWidthSpinBox().Value = Chart.Layout3D.Maximum
            GetHeightSpinBox().Value = Chart.Layout3D.Mean

            SpinBoxControl06.Value = Chart.Layout3D.Median
            SpinBoxControl05.Value = Chart.Layout3D.Height
            SpinBoxControl07.Value = Chart.Layout3D.Depth
            SpinBoxControl08.Value = Chart.Layout3D.Scale
            SpinBoxControl09.Value = Chart.Layout3D.Gap


            _isDirty = True
            If TF = True Then
                RenderChart(False)
            End If

        End Sub

        ''' <summary>
        ''' The floating 3-D display's three preset buttons, in its order (top to bottom), reach the
        ''' form's three presets in theirs: defaults, the alternate set, and the layout values.
        ''' True redraws the chart afterwards.
        ''' </summary>
        Friend Sub ExportChart(ByVal TF As Boolean)
            ApplyDefaultSettings(TF)
        End Sub

        Friend Sub CloseBarChart(ByVal TF As Boolean)
            ApplyAlternateSettings(TF)
        End Sub

        Friend Sub ResetBarChart(ByVal TF As Boolean)
            LoadLayoutValues(TF)
        End Sub

    End Class

End Namespace
