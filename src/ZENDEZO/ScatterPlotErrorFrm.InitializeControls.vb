' Sets up the scatter-plot error dialog's controls. ApplyErrorBarLayout shows, hides, enables and
' positions the Y (index 0) or X (index 1) error-bar widgets from the center type and error-bar
' type stored on _scatterPlot. InitializeLabels fills two 1-based text arrays from StringTable and
' gives each text to a button or PanelLabelTop, using the number parsed from that control's name.
' InitializeControls moves every tab-page control onto BottomBorderPanel and wires SelectButton to
' the ButtonOrange controls. InitializeLabels only reaches labels still on the tab pages, so it
' must run before InitializeControls empties them.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits Form


    ''' <summary>
    ''' PivotErrorIndex 0 lays out the Y section and 1 the X section; any other value changes
    ''' nothing. The method only changes visibility, enabled state, text, position and selection, so
    ''' it can be called again whenever the error-bar settings change.
    ''' </summary>
    Private Sub ApplyErrorBarLayout(ByVal PivotErrorIndex As Integer)
        Select Case PivotErrorIndex
            Case 0 'Y error bar
                ' Stacks the alternative controls on the same spot. GetCombo14 and GetCombo13 take
                ' GetCombo07's Top, GetCombo05 takes its full Location, and GetCombo15 takes
                ' GetCombo06's, so whichever one is shown below appears in the same slot.
                GetCombo14().Top = GetCombo07().Top
                GetCombo13().Top = GetCombo14().Top
                GetCombo05().Location = GetCombo07().Location
                GetCombo15().Location = GetCombo06().Location
                ' A Median center shows GetCombo06 and branches on ErrorBarType. A Mean center
                ' shows GetCombo15 and branches on ErrorBarTypeMedian. For any other center type
                ' only the repositioning and selection reset take effect.
                Select Case _scatterPlot.YErrBar.CenterType
                    Case CalculationType.Median
                        GetCombo15().Visible = False
                        GetCombo06().Visible = True
                        Select Case _scatterPlot.YErrBar.ErrorBarType
                            ' CI shows only GetCombo05 and GetLabel132, and GetLabel062 gets its
                            ' own text.
                            Case Enums._ErrorBarType.CI
                                GetLabel062().Enabled = True
                                GetLabel062().Text = StringTable.ReadString(119956)
                                GetCombo07().Visible = False
                                GetCombo14().Visible = False
                                GetCombo13().Visible = False
                                GetCombo05().Visible = True
                                GetLabel132().Visible = True
                                GetLabel12().Visible = False
                            ' Range keeps GetCombo07 visible but disabled and disables GetLabel062
                            ' as well, so the value can be seen but not edited.
                            Case Enums._ErrorBarType.Range
                                GetLabel062().Enabled = False
                                GetLabel062().Text = StringTable.ReadString(101364)
                                GetCombo05().Visible = False
                                GetCombo07().Enabled = False
                                GetCombo07().Visible = True
                                GetCombo14().Visible = False
                                GetCombo13().Visible = False
                                GetLabel132().Visible = False
                                GetLabel12().Visible = False
                            ' Percentiles swaps the single combo for the GetCombo14/GetCombo13
                            ' pair and shows both GetLabel132 and GetLabel12.
                            Case Enums._ErrorBarType.Percentiles
                                GetLabel062().Enabled = True
                                GetLabel062().Text = StringTable.ReadString(119981)
                                GetCombo05().Visible = False
                                GetCombo07().Visible = False
                                GetCombo14().Visible = True
                                GetCombo13().Visible = True
                                GetLabel132().Visible = True
                                GetLabel12().Visible = True
                            ' GetCombo07 must be enabled again explicitly, because a previous
                            ' Range layout leaves it disabled and that state carries over between
                            ' calls.
                            Case Else
                                GetLabel062().Enabled = True
                                GetLabel062().Text = StringTable.ReadString(101364)
                                GetCombo05().Visible = False
                                GetCombo14().Visible = False
                                GetCombo13().Visible = False
                                GetCombo07().Enabled = True
                                GetCombo07().Visible = True
                                GetLabel132().Visible = False
                                GetLabel12().Visible = False
                        End Select
                    Case CalculationType.Mean
                        GetCombo06().Visible = False
                        GetCombo15().Visible = True
                        ' This inner choice compares ErrorBarTypeMedian against CalculationType
                        ' values. Median reproduces the Range layout and Mean the Percentiles
                        ' layout; any other value leaves the combos as an earlier call set them.
                        Select Case _scatterPlot.YErrBar.ErrorBarTypeMedian
                            Case CalculationType.Median
                                GetLabel062().Enabled = False
                                GetLabel062().Text = StringTable.ReadString(101364)
                                GetCombo05().Visible = False
                                GetCombo07().Enabled = False
                                GetCombo07().Visible = True
                                GetCombo14().Visible = False
                                GetCombo13().Visible = False
                                GetLabel132().Visible = False
                                GetLabel12().Visible = False
                            Case CalculationType.Mean
                                GetLabel062().Enabled = True
                                GetLabel062().Text = StringTable.ReadString(119981)
                                GetCombo05().Visible = False
                                GetCombo07().Visible = False
                                GetCombo14().Visible = True
                                GetCombo13().Visible = True
                                GetLabel132().Visible = True
                                GetLabel12().Visible = True
                        End Select
                End Select
                ' Clearing the selection length removes any highlighted text the combos may show
                ' after being moved or made visible.
                GetCombo05().SelectionLength = 0
                GetCombo07().SelectionLength = 0
                GetCombo14().SelectionLength = 0
                GetCombo13().SelectionLength = 0
            ' Mirrors the Y branch control for control. GetCombo04 stands for GetCombo07,
            ' GetCombo02 for GetCombo05, GetCombo03 for GetCombo06, GetCombo16 for GetCombo15,
            ' GetCombo12/GetCombo11 for GetCombo14/GetCombo13, and GetLabel022, GetLabel114 and
            ' GetLabel10 for GetLabel062, GetLabel132 and GetLabel12.
            Case 1 'X error bar
                GetCombo12().Top = GetCombo04().Top
                GetCombo11().Top = GetCombo12().Top
                GetCombo02().Location = GetCombo04().Location
                GetCombo16().Location = GetCombo03().Location
                Select Case _scatterPlot.XErrBar.CenterType
                    Case CalculationType.Median
                        GetCombo16().Visible = False
                        GetCombo03().Visible = True
                        Select Case _scatterPlot.XErrBar.ErrorBarType
                            Case Enums._ErrorBarType.CI
                                GetLabel022().Enabled = True
                                GetLabel022().Text = StringTable.ReadString(119956)
                                GetCombo04().Visible = False
                                GetCombo12().Visible = False
                                GetCombo11().Visible = False
                                GetCombo02().Visible = True
                                GetLabel114().Visible = True
                                GetLabel10().Visible = False
                            Case Enums._ErrorBarType.Range
                                GetLabel022().Enabled = False
                                GetLabel022().Text = StringTable.ReadString(101364)
                                GetCombo02().Visible = False
                                ' GetCombo04 is disabled here and shown a few lines later. The end
                                ' state matches the Y Range branch.
                                GetCombo04().Enabled = False
                                GetCombo12().Visible = False
                                GetCombo11().Visible = False
                                GetCombo04().Visible = True
                                GetLabel114().Visible = False
                                GetLabel10().Visible = False
                            Case Enums._ErrorBarType.Percentiles
                                GetLabel022().Enabled = True
                                GetLabel022().Text = StringTable.ReadString(119981)
                                GetCombo02().Visible = False
                                GetCombo04().Visible = False
                                GetCombo12().Visible = True
                                GetCombo11().Visible = True
                                GetLabel114().Visible = True
                                GetLabel10().Visible = True
                            Case Else
                                GetLabel022().Enabled = True
                                GetLabel022().Text = StringTable.ReadString(101364)
                                GetCombo02().Visible = False
                                GetCombo12().Visible = False
                                GetCombo11().Visible = False
                                GetCombo04().Enabled = True
                                GetCombo04().Visible = True
                                GetLabel114().Visible = False
                                GetLabel10().Visible = False
                        End Select
                    Case CalculationType.Mean
                        GetCombo03().Visible = False
                        GetCombo16().Visible = True
                        ' As in the Y branch, Median mirrors the Range layout and Mean the
                        ' Percentiles layout.
                        Select Case _scatterPlot.XErrBar.ErrorBarTypeMedian
                            Case CalculationType.Median
                                GetLabel022().Enabled = False
                                GetLabel022().Text = StringTable.ReadString(101364)
                                GetCombo02().Visible = False
                                GetCombo04().Enabled = False
                                GetCombo12().Visible = False
                                GetCombo11().Visible = False
                                GetCombo04().Visible = True
                                GetLabel114().Visible = False
                                GetLabel10().Visible = False
                            Case CalculationType.Mean
                                GetLabel022().Enabled = True
                                GetLabel022().Text = StringTable.ReadString(119981)
                                GetCombo02().Visible = False
                                GetCombo04().Visible = False
                                GetCombo12().Visible = True
                                GetCombo11().Visible = True
                                GetLabel114().Visible = True
                                GetLabel10().Visible = True
                        End Select
                End Select
                GetCombo02().SelectionLength = 0
                GetCombo04().SelectionLength = 0
                GetCombo12().SelectionLength = 0
                GetCombo11().SelectionLength = 0
        End Select
    End Sub


    ''' <summary>
    ''' Reparents all tab-page controls and then puts the button-selection state in place. Because
    ''' the controls leave the tab pages, any later loop over ActiveBox.Controls finds nothing.
    ''' </summary>
    Private Sub InitializeControls()
        Dim ActiveBox As System.Windows.Forms.TabPage
        Dim Ctrl As System.Windows.Forms.Control

        For Each ActiveBox In MainTabControl.TabPages
            ' The ArrayList snapshot is needed because adding a control to BottomBorderPanel
            ' removes it from ActiveBox.Controls. Enumerating that shrinking collection directly
            ' would fail or skip controls.
            For Each Ctrl In New System.Collections.ArrayList(ActiveBox.Controls)
                BottomBorderPanel.Controls.Add(Ctrl)

            Next
        Next

        ' _buttonOrangeCount accumulates without being reset here, so a second call would count
        ' each ButtonOrange twice and attach SelectButton twice.
        For Each Ctrl In GetContentPanel().Controls
            If TypeOf Ctrl Is ButtonOrange Then
                _buttonOrangeCount += 1
                AddHandler Ctrl.MouseDown, AddressOf SelectButton
            End If
        Next
        ' Sends a synthetic single left click at 0,0 through the same handler, so ZoomOutButton
        ' starts selected exactly as if the user had pressed it.
        SelectButton(ZoomOutButton, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

    End Sub

    ''' <summary>
    ''' Both arrays are indexed by the number in a control's name. Buttons read _buttonTexts and
    ''' PanelLabelTop controls read _labelTexts.
    ''' </summary>
    Private Sub InitializeLabels()
        Dim ActiveBox As System.Windows.Forms.TabPage
        Dim Ctrl As System.Windows.Forms.Control
        Dim IndexNumber As Integer

        ' ReDim with 16 gives elements 0 through 16. Only 1 to 16 are filled, so element 0 stays
        ' Nothing.
        _maxIndex = 16
        ReDim _buttonTexts(_maxIndex)
        _buttonTexts(1) = StringTable.ReadString(16507)
        _buttonTexts(2) = StringTable.ReadString(40126)
        _buttonTexts(3) = StringTable.ReadString(6839)
        _buttonTexts(4) = StringTable.ReadString(64107)
        _buttonTexts(5) = StringTable.ReadString(24508)
        _buttonTexts(6) = StringTable.ReadString(82606)
        _buttonTexts(7) = StringTable.ReadString(64153)
        _buttonTexts(8) = StringTable.ReadString(64166)
        _buttonTexts(9) = StringTable.ReadString(63376)
        _buttonTexts(10) = StringTable.ReadString(40772)
        _buttonTexts(11) = StringTable.ReadString(64195)
        _buttonTexts(12) = StringTable.ReadString(64214)
        _buttonTexts(13) = StringTable.ReadString(39563)
        _buttonTexts(14) = StringTable.ReadString(204492)
        _buttonTexts(15) = StringTable.ReadString(64243)
        _buttonTexts(16) = StringTable.ReadString(64268)
        ReDim _labelTexts(_maxIndex)
        _labelTexts(1) = StringTable.ReadString(16507)
        _labelTexts(2) = StringTable.ReadString(40126)
        _labelTexts(3) = StringTable.ReadString(6839)
        ' For Funnel plots, labels 4, 8, 9, 11 and 14 get one extra string from StringTable
        ' appended; other subtypes append an empty string. Labels 6, 7, 10, 12 and 15 use
        ' different string ids from their buttons.
        _labelTexts(4) = StringTable.ReadString(64107) & If(ScatterPlotIn.ScatterParms.PlotSubType = Enums._PlotSubType.Funnel, StringTable.ReadString(356347), "")
        _labelTexts(5) = StringTable.ReadString(24508)
        _labelTexts(6) = StringTable.ReadString(356398)
        _labelTexts(7) = StringTable.ReadString(64310)
        _labelTexts(8) = StringTable.ReadString(64373) & If(ScatterPlotIn.ScatterParms.PlotSubType = Enums._PlotSubType.Funnel, StringTable.ReadString(356347), "")
        _labelTexts(9) = StringTable.ReadString(63376) & If(ScatterPlotIn.ScatterParms.PlotSubType = Enums._PlotSubType.Funnel, StringTable.ReadString(356347), "")
        _labelTexts(10) = StringTable.ReadString(64402)
        _labelTexts(11) = StringTable.ReadString(64471) & If(ScatterPlotIn.ScatterParms.PlotSubType = Enums._PlotSubType.Funnel, StringTable.ReadString(356347), "")
        _labelTexts(12) = StringTable.ReadString(64516)
        _labelTexts(13) = StringTable.ReadString(39563)
        _labelTexts(14) = StringTable.ReadString(52943) & If(ScatterPlotIn.ScatterParms.PlotSubType = Enums._PlotSubType.Funnel, StringTable.ReadString(356347), "")
        _labelTexts(15) = StringTable.ReadString(64581)
        _labelTexts(16) = StringTable.ReadString(64268)

        For Each Ctrl In GetContentPanel().Controls
            If TypeOf Ctrl Is System.Windows.Forms.Button Then
                ' The parsed name number picks the text, so a button whose name parses to 3 gets
                ' _buttonTexts(3). A number outside 0 to 16 raises IndexOutOfRangeException.
                IndexNumber = SeriesModule.ParseIntegerField(Ctrl.Name)
                Ctrl.Text = _buttonTexts(IndexNumber)
            End If
        Next

        ' Only controls placed directly on each tab page are checked, and only while they have not
        ' yet been moved by InitializeControls.
        For Each ActiveBox In MainTabControl.TabPages
            For Each Ctrl In ActiveBox.Controls
                If TypeOf Ctrl Is PanelLabelTop Then
                    IndexNumber = SeriesModule.ParseIntegerField(Ctrl.Name)
                    ' The cast is needed because LabelText belongs to PanelLabelTop, not to the
                    ' Control type of the loop variable.
                    CType(Ctrl, PanelLabelTop).LabelText = _labelTexts(IndexNumber)
                End If
            Next
        Next

    End Sub


End Class
End Namespace
