' Keeps a box-plot settings form in step with its _boxPlot model, whose state every method here
' reads or writes. RebuildLegend resizes the legend's value-label array to one slot per line plus
' extra line, reusing old entries where it can. The other methods wire up the form: they move
' tab-page controls into the footer panel, register and order the orange buttons, pick the one
' matching the plot kind, and set visibility and enabled states from model fields. ApplyCaptions
' fills button and label text from the string table, matching each control to a text by the number
' in its name.
Imports System.Math
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits Form

    Private Sub RebuildLegend()

        Dim i As Integer
        ' The old upper index is captured before NumVLab is overwritten, because it bounds both
        ' the backup array and the later search.
        Dim n As Integer = _boxPlot.Legend.NumVLab

        ' VB arrays run from 0 to the given bound, so this holds n + 1 entries, one per old label.
        ' Each is cloned so the ReDim below cannot discard them.
        Dim temp(n) As LegendStructures.LegendGroupType

        For i = 0 To n
            temp(i) = CType(_boxPlot.Legend.ValueLabels2(i).Clone(), LegendStructures.LegendGroupType)
        Next i

        _boxPlot.Legend.NumVLab = _boxPlot.NumLines + _boxPlot.NumExtraLines

        ' ReDim without Preserve drops every old entry. That is why the clones in temp are needed.
        ReDim _boxPlot.Legend.ValueLabels2(_boxPlot.Legend.NumVLab)

        ' Entries 0 to NumLines are copied back by position, so the old array must have had at
        ' least NumLines as its upper index or temp(i) goes out of range.
        For i = 0 To _boxPlot.NumLines
            _boxPlot.Legend.ValueLabels2(i) = CType(temp(i).Clone(), LegendStructures.LegendGroupType)
        Next i

        Dim lineNum = _boxPlot.NumLines

        For ii = 1 To _boxPlot.NumExtraLines

            Dim varLabel As String = _boxPlot.ExtraLines(ii).Label

            Dim loc = 0
            ' Only old entries above NumLines can match an extra line. If several share the label,
            ' the last one wins. Because the search starts at NumLines + 1 (at least 1), loc = 0
            ' safely means "not found".
            For i = _boxPlot.NumLines + 1 To n
                If varLabel = temp(i).RefLineLabel Then loc = i
            Next

            ' Extra lines take slots after the regular lines. With NumLines = 3 and two extra
            ' lines, they land at indices 4 and 5 and NumVLab becomes 5.
            lineNum = lineNum + 1

            If loc > 0 Then
                _boxPlot.Legend.ValueLabels2(lineNum) = CType(temp(loc).Clone(), LegendStructures.LegendGroupType)
            Else

                ' An extra line with no earlier entry gets default settings, hidden (Show = 0),
                ' and keeps its label in RefLineLabel so a later rebuild can match it again.
                With _boxPlot.Legend.ValueLabels2(lineNum)
                    .TxT.SetText(1, varLabel)
                    .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, StringTable.ReadString(50523))
                    .Title.ApplyLayoutPreset(1)
                    .CustomFont = 0
                    .CustomFont = 0
                    .CustomLabel = 0
                    .CustomLayout = 0
                    .Length = 20
                    .Show = 0
                    .Width = 1
                    .RefLineLabel = varLabel
                End With

            End If
        Next ii
        ' Called with one less than the new upper index.
        LoadLegendLabels(_boxPlot.Legend.NumVLab - 1)
    End Sub

    Private Sub ApplyBinType()
        With _boxPlot
            ' Each radio button maps to one BinType (0, 1 or 2) and enables only the panel for
            ' that mode. If none is checked, nothing changes.
            If RadioButton5.Checked Then
                .HP.BinType = 0
                Panel17.Enabled = False
                Panel19.Enabled = False
                Label163.Enabled = True
                GetSpinBox9().Enabled = True
            ElseIf RadioButton9.Checked Then
                .HP.BinType = 1
                Panel17.Enabled = True
                Panel19.Enabled = False
                ' The bin count is read from the spin box only once the form is ready, taken as a
                ' non-negative whole number.
                If _isReady Then
                    .HP.BinCountIn = Abs(CInt(GetSpinBox7().Value))
                End If
                Label163.Enabled = False
                GetSpinBox9().Enabled = False
            ElseIf RadioButton7.Checked Then
                .HP.BinType = 2
                Panel17.Enabled = False
                Panel19.Enabled = True
                Label163.Enabled = False
                GetSpinBox9().Enabled = False
            End If
        End With

    End Sub

    Private Sub InitializeButtons()
        Dim Y As Object
        Dim X As Control
        For Each Y In MainTabs.TabPages
            ' The controls are copied into an ArrayList first, because adding a control to
            ' FooterBorderPanel removes it from its tab page and would change the collection being
            ' enumerated.
            For Each X In New System.Collections.ArrayList(CType(Y, TabPage).Controls)
                FooterBorderPanel.Controls.Add(X)
            Next X
        Next Y
        MainTabs.Enabled = False
        MainTabs.Visible = False
        For Each X In ContentPanel.Controls
            If TypeOf X Is ButtonOrange Then
                ' _buttonCount accumulates with +=. The fixed slots 0 to 17 below therefore need
                ' at least 18 orange buttons in ContentPanel.
                _buttonCount += 1
                AddHandler X.MouseDown, AddressOf SelectButton
            End If
        Next X
        ReDim _buttons(_buttonCount - 1)
        _buttons(0) = ButtonOrange52
        _buttons(1) = GetButtonOrange01()
        _buttons(2) = GetButtonOrange12()
        _buttons(3) = ResetButton
        _buttons(4) = GetButtonOrange3()
        _buttons(5) = GetButtonOrange5()
        _buttons(6) = ShowButton
        _buttons(7) = HideButton
        _buttons(8) = SaveButton
        _buttons(9) = HelpButton
        _buttons(10) = PrintButton
        _buttons(11) = ButtonOrange4
        _buttons(12) = CloseButton2
        _buttons(13) = RefreshButton
        _buttons(14) = ImportButton
        _buttons(15) = ButtonOrange1
        _buttons(16) = ExportButton
        _buttons(17) = ButtonOrange2
        ' Preselects the button for the current plot kind by calling SelectButton with a synthetic
        ' single left click. Kinds not listed select nothing.
        Select Case _boxPlot.PlotType
            Case LegendDrawing.PlotKind.Slot6 : SelectButton(ButtonOrange52, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Case LegendDrawing.PlotKind.Slot0 : SelectButton(GetButtonOrange01(), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Case LegendDrawing.PlotKind.Slot2 : SelectButton(GetButtonOrange12(), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Case LegendDrawing.PlotKind.Slot4 : SelectButton(ResetButton, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Case LegendDrawing.PlotKind.Slot1 : SelectButton(GetButtonOrange3(), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Case LegendDrawing.PlotKind.Slot3 : SelectButton(GetButtonOrange5(), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Case LegendDrawing.PlotKind.Slot5 : SelectButton(ShowButton, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End Select
    End Sub
    Private Sub UpdatePlotVisibility()
        ' In a means plot every kind button is shown. Otherwise only the one matching PlotType is
        ' visible. The = comparison binds tighter than Or.
        ButtonOrange52.Visible = _isMeansPlot
        HeadingLine51.Visible = _isMeansPlot
        GetButtonOrange01().Visible = _boxPlot.PlotType = LegendDrawing.PlotKind.Slot0 Or _isMeansPlot
        GetButtonOrange12().Visible = _boxPlot.PlotType = LegendDrawing.PlotKind.Slot2 Or _isMeansPlot
        ResetButton.Visible = _boxPlot.PlotType = LegendDrawing.PlotKind.Slot4 Or _isMeansPlot
        GetButtonOrange3().Visible = _boxPlot.PlotType = LegendDrawing.PlotKind.Slot1 Or _isMeansPlot
        GetButtonOrange5().Visible = _boxPlot.PlotType = LegendDrawing.PlotKind.Slot3 Or _isMeansPlot
        ShowButton.Visible = _boxPlot.PlotType = LegendDrawing.PlotKind.Slot5 Or _isMeansPlot
    End Sub
    Private Sub LoadErrorBarBorder()
        ' With no border, radio 1 is forced on and radio 3 disabled. With a border, radio 3 is
        ' only re-enabled and the current choice is kept.
        If _boxPlot.ErrBar.ShowBorder = 0 Then
            GetRadioButton1().Checked = True
            GetRadioButton3().Enabled = False
        Else
            GetRadioButton3().Enabled = True
        End If
    End Sub
    Private Sub ApplyCaptions()
        Dim srindex As Integer = 18
        ' The arrays have 19 slots (0 to 18). Slot 0 is never assigned, so a control whose name
        ' yields 0 gets Nothing as its text.
        _buttonCaptions = New String(srindex) {}
        _buttonCaptions(18) = StringTable.ReadString(96252)
        ' For Slot6 plots, captions 1 to 6 get a prefix string in front. The matching _labelTexts
        ' entries never get it.
        _buttonCaptions(1) = If(_boxPlot.PlotType = LegendDrawing.PlotKind.Slot6, StringTable.ReadString(121311), "") + StringTable.ReadString(39289)
        _buttonCaptions(2) = If(_boxPlot.PlotType = LegendDrawing.PlotKind.Slot6, StringTable.ReadString(121311), "") + StringTable.ReadString(96175)
        _buttonCaptions(3) = If(_boxPlot.PlotType = LegendDrawing.PlotKind.Slot6, StringTable.ReadString(121311), "") + StringTable.ReadString(39431)
        _buttonCaptions(4) = If(_boxPlot.PlotType = LegendDrawing.PlotKind.Slot6, StringTable.ReadString(121311), "") + StringTable.ReadString(96144)
        _buttonCaptions(5) = If(_boxPlot.PlotType = LegendDrawing.PlotKind.Slot6, StringTable.ReadString(121311), "") + StringTable.ReadString(39448)
        _buttonCaptions(6) = If(_boxPlot.PlotType = LegendDrawing.PlotKind.Slot6, StringTable.ReadString(121311), "") + StringTable.ReadString(96113)
        _buttonCaptions(7) = StringTable.ReadString(26614)
        _buttonCaptions(8) = StringTable.ReadString(53405)
        _buttonCaptions(9) = StringTable.ReadString(16507)
        _buttonCaptions(10) = StringTable.ReadString(24508)
        _buttonCaptions(11) = StringTable.ReadString(71307)
        _buttonCaptions(12) = StringTable.ReadString(72802)
        _buttonCaptions(13) = StringTable.ReadString(6839)
        _buttonCaptions(14) = StringTable.ReadString(40772)
        _buttonCaptions(15) = StringTable.ReadString(64214)
        _buttonCaptions(16) = StringTable.ReadString(83294)
        _buttonCaptions(17) = StringTable.ReadString(64243)
        _labelTexts = New String(srindex) {}
        _labelTexts(18) = StringTable.ReadString(96252)
        _labelTexts(1) = StringTable.ReadString(39289)
        _labelTexts(2) = StringTable.ReadString(96175)
        _labelTexts(3) = StringTable.ReadString(39431)
        _labelTexts(4) = StringTable.ReadString(96144)
        _labelTexts(5) = StringTable.ReadString(39448)
        _labelTexts(6) = StringTable.ReadString(96113)
        _labelTexts(7) = StringTable.ReadString(26614)
        _labelTexts(8) = StringTable.ReadString(53405)
        _labelTexts(9) = StringTable.ReadString(16507)
        _labelTexts(10) = StringTable.ReadString(24508)
        _labelTexts(11) = StringTable.ReadString(71307)
        _labelTexts(12) = StringTable.ReadString(72802)
        _labelTexts(13) = StringTable.ReadString(6839)
        ' Entries 14 to 17 use different strings from the button captions at the same indices.
        _labelTexts(14) = StringTable.ReadString(64402)
        _labelTexts(15) = StringTable.ReadString(64516)
        _labelTexts(16) = StringTable.ReadString(64310)
        _labelTexts(17) = StringTable.ReadString(64581)
        Dim bpob As Control
        For Each bpob In ContentPanel.Controls
            If TypeOf bpob Is Button Then
                ' The index comes from the integer parsed out of the control's name, so each
                ' button's name must yield a number from 0 to 18.
                Dim x As Integer = SeriesModule.ParseIntegerField(bpob.Name)
                bpob.Text = _buttonCaptions(x)
            End If
        Next bpob
        Dim tab As TabPage
        For Each tab In MainTabs.TabPages
            Dim Y As Control
            For Each Y In tab.Controls
                If TypeOf Y Is PanelLabelTop Then
                    Dim x As Integer = SeriesModule.ParseIntegerField(Y.Name)
                    CType(Y, PanelLabelTop).LabelText = _labelTexts(x)
                End If
            Next Y
        Next tab
    End Sub
    Private Sub HideFourthTab()
        ' Index 3 is the fourth page. A reference is kept in _dataCollection under TabPage12's
        ' name before the page is removed from TabControl.
        _currentTabPage = TabControl.TabPages(3)
        _dataCollection.Add(_currentTabPage, TabPage12.Name)
        TabControl.Controls.Remove(_currentTabPage)
    End Sub
End Class
End Namespace
