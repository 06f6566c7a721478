' Event handlers for a scatter-plot settings form. Radio buttons and combo boxes write their
' selection straight into properties of _scatterPlot, and every change ends in
' StartBackgroundRedraw. The File menu items reset, load or save the plot spec, and OK or Cancel
' close the form. Input handlers do nothing until _initialized is set. The New and Load paths
' raise _isLoading only while InitializeEventHandlers re-syncs the controls. OK hands the
' serialized plot back through _plotInput.InString.
Imports System.IO

Namespace ZENDEZO
    Partial Public NotInheritable Class CFPlotFrm
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Each legend radio button maps to a fixed pair of Legend.Inside and Legend.Position
        ''' codes. For example, MarkerRadio gives Inside 1 and Position 2, while ScatterRadio gives
        ''' Inside 0 and Position 2.
        ''' </summary>
        Private Sub LegendPositionChanged(ByVal d As Object, ByVal e As System.EventArgs)
            If _initialized Then
                ' Switching between radio buttons raises this handler for the button losing its
                ' check and for the button gaining it, so only the newly checked one applies its
                ' codes and triggers a redraw.
                If CType(d, RadioButton).Checked = True Then
                    Dim W As String
                    W = CType(d, RadioButton).Name
                    If W = BarRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 0
                    ElseIf W = LineRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 1
                    ElseIf W = ScatterRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 2
                    ElseIf W = DottedRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 3
                    ElseIf W = DashedRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 4
                    ElseIf W = SolidRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 5
                    ElseIf W = LeftRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 6
                    ElseIf W = GridRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 7
                    ElseIf W = LogRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 8
                    ElseIf W = BottomRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 9
                    ElseIf W = TopRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 10
                    ElseIf W = RightRadio.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 11
                    ElseIf W = RadioButton4.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 13
                    ElseIf W = RadioButton3.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 14
                    ElseIf W = RadioButton2.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 15
                    ElseIf W = RadioButton1.Name Then
                        _scatterPlot.Legend.Inside = 0
                        _scatterPlot.Legend.Position = 16
                    ElseIf W = LinearRadio.Name Then
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 0
                    ElseIf W = ErrorRadio.Name Then
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 1
                    ElseIf W = MarkerRadio.Name Then
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 2
                    ElseIf W = ArcRadio.Name Then
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 3
                    ElseIf W = PieRadio.Name Then
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 4
                    ElseIf W = AreaRadio.Name Then
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 5
                    ElseIf W = HistogramRadio.Name Then
                        ' The inside codes do not follow button order. Histogram uses 7, Box uses
                        ' 12 and Radar uses 10, and 6, 8, 9 and 11 have no inside button here.
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 7
                    ElseIf W = BoxRadio.Name Then
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 12
                    ElseIf W = RadarRadio.Name Then
                        _scatterPlot.Legend.Inside = 1
                        _scatterPlot.Legend.Position = 10
                    End If
                    ' This runs even when the sender's name matched no branch; in that case the
                    ' legend is unchanged and the plot is only redrawn.
                    StartBackgroundRedraw()
                End If
            End If
        End Sub
        ''' <summary>
        ''' Only RadioExampleAuto is read, so the result is the same whichever radio button of the
        ''' pair raised the event.
        ''' </summary>
        Private Sub OnCustomChanged(ByVal d As Object, ByVal e As System.EventArgs)
            If _initialized Then
                If RadioExampleAuto.Checked = True Then
                    _scatterPlot.Ex.Custom = 0
                    ' Both branches set _exUpdateFlag to 1 before the redraw; only Ex.Custom and
                    ' the enabled state of PanelNC6 differ.
                    _exUpdateFlag = 1
                    PanelNC6.Enabled = False
                Else
                    _scatterPlot.Ex.Custom = 1
                    _exUpdateFlag = 1
                    PanelNC6.Enabled = True
                End If
                StartBackgroundRedraw()
            End If
        End Sub
        ''' <summary>
        ''' The sender's name selects the setting, and SelectedIndex is stored unchanged as that
        ''' setting's numeric code. Each combo's item order must therefore match the codes the plot
        ''' expects, and a cleared selection would store -1.
        ''' </summary>
        Private Sub ComboBoxChanged2(ByVal d As Object, ByVal e As System.EventArgs)
            Dim ID As Integer
            Dim Q As Integer
            If _initialized Then
                ' Cases are tested top to bottom, so the Case lines that call ComboBoxSix() and
                ' similar functions invoke those functions until a name matches.
                Select Case CType(d, ComboBox).Name
                    Case DropDownFillToConnect.Name : _scatterPlot.ConnFill.FillDirection = DropDownFillToConnect.SelectedIndex
                    Case DropDownFillToLinReg.Name : _scatterPlot.RegFill.FillDirection = DropDownFillToLinReg.SelectedIndex
                    Case DropDownFillToLoess.Name : _scatterPlot.LoessFill.FillDirection = DropDownFillToLoess.SelectedIndex
                    Case DropDownFillToSpline.Name : _scatterPlot.SplineFill.FillDirection = DropDownFillToSpline.SelectedIndex
                    Case FontComboBox.Name : _scatterPlot.ConnLine.Option1 = FontComboBox.SelectedIndex
                    Case ComboBox39.Name : _scatterPlot.Legend.VLabColorSource = ComboBox39.SelectedIndex
                    Case ComboBox1.Name : _scatterPlot.Legend.VLabWidthSource = ComboBox1.SelectedIndex
                        ' A width source of 0 disables Panel43; any other index enables it.
                        If _scatterPlot.Legend.VLabWidthSource = 0 Then
                            Panel43.Enabled = False
                        Else
                            Panel43.Enabled = True
                        End If
                    Case ComboBox45.Name : _scatterPlot.Legend.SLabColorSource = ComboBox45.SelectedIndex
                    Case PlotTypeComboBox.Name : _scatterPlot.Legend.ActiveOnlyIfMultiGroups = PlotTypeComboBox.SelectedIndex
                    Case ComboBoxSix().Name
                        ' The per-group label settings target the group chosen in CheckedList1,
                        ' with the list index shifted by one into _groupIds. Selecting list item 0
                        ' reads _groupIds(1).
                        Q = _groupIds(CheckedList1.SelectedIndex + 1)
                        _scatterPlot.Legend.TextLabels(Q).ShowSymbols = ComboBoxSix().SelectedIndex
                    Case ComboBoxSeven().Name
                        ID = _groupIds(CheckedList1.SelectedIndex + 1)
                        _scatterPlot.Legend.TextLabels(ID).LabelOrder = ComboBoxSeven().SelectedIndex
                    Case ComboBoxNine().Name
                        _scatterPlot.Legend.EntryDirection = ComboBoxNine().SelectedIndex
                    Case ComboBoxEight().Name
                        _scatterPlot.Legend.NumColumns = ComboBoxEight().SelectedIndex
                    Case ComboBox082.Name
                        _scatterPlot.Legend.TLabColorSource = ComboBox082.SelectedIndex
                    Case ComboBox062.Name
                        _scatterPlot.Legend.TLabWidthSource = ComboBox062.SelectedIndex
                        ' This follows the same rule as the VLab width source: index 0 disables
                        ' Panel21, any other index enables it.
                        If _scatterPlot.Legend.TLabWidthSource = 0 Then
                            Panel21.Enabled = False
                        Else
                            Panel21.Enabled = True
                        End If
                    Case ComboBox012.Name : _scatterPlot.Legend.GLabColorSource = ComboBox012.SelectedIndex
                    Case ComboBoxTwo().Name : _scatterPlot.Legend.GLabUseActualSymSize = ComboBoxTwo().SelectedIndex
                    Case ComboBoxThree().Name : _scatterPlot.Legend.GLabSymDisplayType = ComboBoxThree().SelectedIndex
                    Case ComboBoxFive().Name : _scatterPlot.Legend.SLabUseActualSymSize = ComboBoxFive().SelectedIndex
                    Case ComboBoxFour().Name : _scatterPlot.Legend.SLabDisplayAsSquares = ComboBoxFour().SelectedIndex
                    Case ComboBoxOne().Name : _scatterPlot.Legend.VertSpacingType = ComboBoxOne().SelectedIndex
                    Case ComboBox01.Name
                        ' Axes 2 and 3 always receive the same log base, with axis 3 copying axis
                        ' 2's new value. The ComboBox04 and ComboBox05 cases do the same for axes
                        ' 0 and 1.
                        _scatterPlot.Axis(2).LogBaseId = ComboBox01.SelectedIndex
                        _scatterPlot.Axis(3).LogBaseId = _scatterPlot.Axis(2).LogBaseId
                    Case ComboBox022.Name
                        _scatterPlot.Axis(2).LogFormat = ComboBox022.SelectedIndex
                        _scatterPlot.Axis(3).LogFormat = _scatterPlot.Axis(2).LogFormat
                    ' ComboBox12 passes 0 and ComboBox03 passes 1 to ApplyAxisScale, which does
                    ' the work for these two combos.
                    Case ComboBox12.Name : ApplyAxisScale(0)
                    Case ComboBox04.Name
                        _scatterPlot.Axis(0).LogBaseId = ComboBox04.SelectedIndex
                        _scatterPlot.Axis(1).LogBaseId = _scatterPlot.Axis(0).LogBaseId
                    Case ComboBox05.Name
                        _scatterPlot.Axis(0).LogFormat = ComboBox05.SelectedIndex
                        _scatterPlot.Axis(1).LogFormat = _scatterPlot.Axis(0).LogFormat
                    Case ComboBox03.Name : ApplyAxisScale(1)
                End Select
                StartBackgroundRedraw()
            End If
        End Sub
        ''' <summary>
        ''' Resets the plot to defaults for the current subtype from _plotInput. It then reapplies
        ''' the axis labels, refreshes the label controls and re-syncs every control from the reset
        ''' plot.
        ''' </summary>
        Private Sub OnPlotClicked(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click
            ' Pending window messages are processed before the wait cursor is shown.
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
            _scatterPlot.Initialize(_plotInput.ScatterParms.PlotSubType)
            Reporting.AxisHelper.ApplyAxisLabels(_scatterPlot.Axis, _plotInput.ScatterParms.Labels)
            InitLabels()
            ' _isLoading is 1 only while the controls are being reloaded from the plot's values.
            _isLoading = 1
            InitializeEventHandlers()
            _isLoading = 0
            Cursor.Current = Cursors.Default
            StartBackgroundRedraw()
        End Sub
        ''' <summary>
        ''' Reads a saved spec file and replaces the plot's settings with it. A cancelled dialog
        ''' changes nothing.
        ''' </summary>
        Private Sub OnOpenClicked(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click
            Dim O As New OpenFileDialog
            Dim Str As StreamReader
            Dim Txt As String
            With O
                .Filter = "RENLEVO files (*.RENLEVO)|*.renlevo|All Files (*.*)|*.*"
                .Title = "Open RENLEVO Scatter Plot Graph (.RENLEVO) File"
                .InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The chosen file's folder is saved in GlobalSettings.CategoryNameFormat,
                    ' which both file dialogs use as their starting folder next time.
                    Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.GetDirectory(.FileName)
                    Str = New StreamReader(O.FileName)
                    ' The whole file is read into memory and the reader is closed before any
                    ' parsing starts.
                    Txt = Str.ReadToEnd
                    Str.Close()
                    ' The subtype comes from _plotInput and is set before parsing, not taken from
                    ' the file.
                    _scatterPlot.PlotSubType = _plotInput.ScatterParms.PlotSubType
                    _scatterPlot.ParseDelimitedSpecAlt(Reporting.FormatTextConverter.FromFileText(Txt))
                    _isLoading = 1
                    ' Finally guarantees _isLoading drops back to 0 even when
                    ' InitializeEventHandlers throws.
                    Try
                        InitializeEventHandlers()
                    Finally
                        _isLoading = 0
                    End Try
                    StartBackgroundRedraw()
                End If
            End With
        End Sub
        ''' <summary>
        ''' The suggested file name is "SPLPlot" followed by GlobalSettings.MinimumTrialCount. The
        ''' counter rises only after a confirmed save, so a count of 3 suggests SPLPlot3 and the
        ''' next save suggests SPLPlot4.
        ''' </summary>
        Private Sub OnSaveClicked(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
            Dim O As New System.Windows.Forms.SaveFileDialog()
            Dim Str As StreamWriter
            With O
                .Filter = "RENLEVO files (*.RENLEVO)|*.renlevo|All Files (*.*)|*.*"
                .Title = "Save RENLEVO Scatter Plot Graph (.RENLEVO) File"
                .FileName = "SPLPlot" & Reporting.GlobalSettings.MinimumTrialCount
                .InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.GetDirectory(.FileName)
                    Reporting.GlobalSettings.MinimumTrialCount += 1
                    ' The append flag False makes this overwrite an existing file rather than add
                    ' to it.
                    Str = New StreamWriter(O.FileName, False)
                    ' The plot is written through SerializeBasic and FormatTextConverter, which
                    ' pairs with the FromFileText and ParseDelimitedSpecAlt calls in
                    ' OnOpenClicked.
                    Str.Write(Reporting.FormatTextConverter.ToFileText(_scatterPlot.SerializeBasic()))
                    Str.Close()
                End If
            End With
        End Sub
        ''' <summary>
        ''' Both the button and the menu item end here. _isInteractive is set to False and the
        ''' serialized plot is stored in _plotInput.InString before the form closes.
        ''' </summary>
        Private Sub OnOkClicked(ByVal d As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
            _isInteractive = False
            _plotInput.InString = _scatterPlot.SerializeBasic()
            Me.Close()
        End Sub
        ''' <summary>
        ''' Cancel sets _isInteractive to True and closes without writing _plotInput.InString, so
        ''' any earlier value there stays as it was.
        ''' </summary>
        Private Sub OnCancelClicked(ByVal d As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
            _isInteractive = True
            Me.Close()
        End Sub
        Private Sub OnFirstHelpClicked(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_Help_Plot.Click
            ' Each help menu item opens one fixed topic name, always with 0 as the second
            ' argument.
            Reporting.HelpLauncher.OpenHelpTopic("&Connected_Line_Fill", 0)
        End Sub
        Private Sub OnSecondHelpClicked(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_Help_CommonComponents.Click
            Reporting.HelpLauncher.OpenHelpTopic("&Regression_Fill", 0)
        End Sub
        ''' <summary>
        ''' Any SplitButton wired to this handler is passed to PlotRenderer3.ConfigureSplitButton.
        ''' The cast fails if the sender is of another type.
        ''' </summary>
        Private Sub OnSplitButtonClicked(ByVal d As Object, ByVal e As System.EventArgs)
            Dim T As RenlevoControls.SplitButton
            T = CType(d, RenlevoControls.SplitButton)
            Reporting.PlotRenderer3.ConfigureSplitButton(T)
        End Sub
    End Class
End Namespace
