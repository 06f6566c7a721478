' Keeps the probability-plot settings form in step with the _probPlot model. It checks the radio
' button that matches the stored legend placement, and it refills the ordering and border list
' boxes from the index arrays in _probPlot. It also shows, hides, enables or disables dependent
' controls from combo selections, and it rebuilds the legend label arrays when the set of lines
' changes. Event handlers are attached only while _flagThree is False, and StartBackgroundRedraw
' returns at once in that state. When _flagThree is True, FillLineItems ends by handing _probPlot
' and _inputData to CalculationWorker.
Imports System.ComponentModel
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form


#Region "Procedures"


    ''' <summary>
    ''' Maps the pair (Legend.Inside, Legend.Position) to a single radio button. Inside 0 covers
    ''' positions 0–11 and 13–16, and Inside 1 covers positions 0–5, 7, 10 and 12. Any other pair,
    ''' for example Inside 0 with Position 12, checks nothing and leaves the current selection
    ''' alone. When the handlers are attached, setting Checked below raises CheckedChanged, so
    ''' LegendPositionChanged runs for each button this turns on.
    ''' </summary>
    Private Sub InitializeLegendRadioButtons()
        'Used to handle the placement of check marks when form is loaded

        If Not _flagThree Then
            ' All 25 placement buttons route to the same LegendPositionChanged handler.
            AddHandler RadioButton13.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton12.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton11.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton42.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton14.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton07.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton06.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton7.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton32.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton05.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton04.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton03.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton6.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton2.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton02.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton01.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton142.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton5.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton10.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton9.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton8.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton4.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton3.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton22.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton1.CheckedChanged, AddressOf LegendPositionChanged
        End If


        Select Case _probPlot.Legend.Inside
            Case 0
                ' Outside placements. The button names do not follow the position numbers:
                ' Position 3 checks RadioButton10, and Position 6 checks RadioButton42.
                Select Case _probPlot.Legend.Position
                    Case 0
                        RadioButton13.Checked = True
                    Case 1
                        RadioButton12.Checked = True
                    Case 2
                        RadioButton11.Checked = True
                    Case 3
                        RadioButton10.Checked = True
                    Case 4
                        RadioButton9.Checked = True
                    Case 5
                        RadioButton8.Checked = True
                    Case 6
                        RadioButton42.Checked = True
                    Case 7
                        RadioButton32.Checked = True
                    Case 8
                        RadioButton2.Checked = True
                    Case 9
                        RadioButton7.Checked = True
                    Case 10
                        RadioButton6.Checked = True
                    Case 11
                        RadioButton5.Checked = True
                    Case 13
                        RadioButton4.Checked = True
                    Case 14
                        RadioButton3.Checked = True
                    Case 15
                        RadioButton22.Checked = True
                    Case 16
                        RadioButton1.Checked = True

                End Select
            ' Inside placements use their own set of buttons, so Position 3 here checks
            ' RadioButton02 rather than RadioButton10.
            Case 1
                Select Case _probPlot.Legend.Position
                    Case 0
                        RadioButton14.Checked = True
                    Case 1
                        RadioButton07.Checked = True
                    Case 2
                        RadioButton06.Checked = True
                    Case 3
                        RadioButton02.Checked = True
                    Case 4
                        RadioButton01.Checked = True
                    Case 5
                        RadioButton142.Checked = True
                    Case 7
                        RadioButton05.Checked = True
                    Case 10
                        RadioButton03.Checked = True
                    Case 12
                        RadioButton04.Checked = True

                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Type picks when HandleLabelTextChanged fires. Type 0 fires it on Leave, only once focus
    ''' moves away. Type 1 fires it on every TextChanged. Any other Type attaches nothing, but the
    ''' text is still set.
    ''' </summary>
    Private Sub SetTextBoxValue(ByVal Type As Integer,
     ByRef Box As TextBoxNC, ByVal NewString As String)
        'Get text from variables and FillSpread boxes

        If Not _flagThree Then
            Select Case Type
                Case 0 'fillspread boxes
                    AddHandler Box.Leave, AddressOf HandleLabelTextChanged
                Case 1 'Variables
                    AddHandler Box.TextChanged, AddressOf HandleLabelTextChanged
            End Select
        End If

        ' This runs after the wiring, so with a Type 1 handler attached it raises TextChanged and
        ' calls HandleLabelTextChanged whenever NewString differs from the current text.
        Box.Text = NewString

    End Sub

    ''' <summary>
    ''' SelectedIndex 0 shows Combo2, hides Combo3 and returns 0 through Index. Every other value,
    ''' including -1 when nothing is selected, shows Combo3, hides Combo2 and returns 1. Afterwards
    ''' exactly one of the two dependent combos is visible.
    ''' </summary>
    Private Sub UpdateVisibilityFromSelection(ByRef Combo1 As ComboBox,
        ByRef Combo2 As ComboBox, ByRef Combo3 As ComboBox,
         ByRef Index As Integer)
        'Check *Regression line, *resid line, *CI line to show Intercept, Sl or both

        Dim Ind As Integer


        Ind = Combo1.SelectedIndex


        Select Case Ind
            Case 0 'Both

                Index = 0
                Combo2.Visible = True
                Combo3.Visible = False


            Case Else 'Sl

                Index = 1

                Combo2.Visible = False
                Combo3.Visible = True

        End Select

    End Sub

    ''' <summary>
    ''' Toggles Enabled on a single combo. SelectedIndex 0 disables Combo2 and returns Index 0. Any
    ''' other value, including -1, enables it and returns 1.
    ''' </summary>
    Private Sub UpdateEnabledFromSelection(ByRef Combo1 As ComboBox,
        ByRef Combo2 As ComboBox, ByRef Index As Integer)
        'Check *Regression line, *resid line, *CI line to show Intercept, Sl or both

        Dim Ind As Integer


        Ind = Combo1.SelectedIndex


        Select Case Ind
            Case 0 'Off


                Index = 0
                Combo2.Enabled = False


            Case Else 'On


                Index = 1
                Combo2.Enabled = True


        End Select

    End Sub


    ''' <summary>
    ''' Index 0 resets axes 2 and 3 to Scale 1. Index 1 copies the DropDownScaleY choice to axes 0
    ''' and 1. Any other Index leaves the axes unchanged, but UpdateAxisControlsEnabled still runs
    ''' at the end.
    ''' </summary>
    Private Sub ApplyAxisScaleSelection(ByVal Index As Integer)

        Select Case Index
            Case 0

                _probPlot.Axis(3).Scale = 1
                _probPlot.Axis(2).Scale = 1

                ' Axis(2).Scale was set to 1 just above, so Case 1 is the branch expected here.
                Select Case _probPlot.Axis(2).Scale
                    Case 1
                        GetSummaryPanel().Enabled = False
                        ApplyButton.Enabled = True
                        ResetButton.Enabled = True
                End Select


            Case 1
                ' SelectedIndex starts at 0 while Scale starts at 1. Entry 0 gives Scale 1, which
                ' disables PanelNC29 and enables Next/Previous. Entry 1 gives Scale 2, which does
                ' the reverse. Higher entries, or -1 giving Scale 0, match no case below.
                _probPlot.Axis(0).Scale = DropDownScaleY.SelectedIndex + 1
                _probPlot.Axis(1).Scale = DropDownScaleY.SelectedIndex + 1


                Select Case _probPlot.Axis(1).Scale

                    Case 1
                        PanelNC29.Enabled = False
                        NextButton.Enabled = True
                        PreviousButton.Enabled = True


                    Case 2
                        PanelNC29.Enabled = True
                        NextButton.Enabled = False
                        PreviousButton.Enabled = False

                End Select

        End Select

        UpdateAxisControlsEnabled()

    End Sub

    ''' <summary>
    ''' Builds display names for order codes 0–18, then lists them in the sequence stored in
    ''' _probPlot.Order. The array is sized by NumOrder but written up to index 18, so NumOrder must
    ''' be at least 18, and each Order value must be a code from 0 to 18.
    ''' </summary>
    Private Sub FillOrderList(ByVal SelectIndex As Integer)

        ListBoxSlot48.Items.Clear()
        Dim CheckOrder As Integer = _probPlot.NumOrder
        Dim OrderAxisOpt(_probPlot.NumOrder) As String

        OrderAxisOpt(0) = StringTable.ReadString(16507)
        OrderAxisOpt(1) = StringTable.ReadString(8223)
        OrderAxisOpt(2) = StringTable.ReadString(62069)
        OrderAxisOpt(3) = StringTable.ReadString(62114)
        OrderAxisOpt(4) = StringTable.ReadString(62159)
        OrderAxisOpt(5) = StringTable.ReadString(62182)
        OrderAxisOpt(6) = StringTable.ReadString(62209)
        OrderAxisOpt(7) = StringTable.ReadString(62234)
        OrderAxisOpt(8) = StringTable.ReadString(62257)
        OrderAxisOpt(9) = StringTable.ReadString(62284)
        OrderAxisOpt(10) = StringTable.ReadString(14010)
        OrderAxisOpt(11) = StringTable.ReadString(13675)
        OrderAxisOpt(12) = StringTable.ReadString(13590)
        OrderAxisOpt(13) = StringTable.ReadString(9382)
        OrderAxisOpt(14) = StringTable.ReadString(26792)
        OrderAxisOpt(15) = StringTable.ReadString(26815)
        OrderAxisOpt(16) = StringTable.ReadString(38132)
        OrderAxisOpt(17) = StringTable.ReadString(63376)
        OrderAxisOpt(18) = StringTable.ReadString(24508)
        ' Row i shows the name for code Order(i). For example, if Order(0) is 3, the first row
        ' shows OrderAxisOpt(3).
        For i = 0 To CheckOrder
            ListBoxSlot48.Items.Add(OrderAxisOpt(_probPlot.Order(i)))
        Next i

        ' Set after the rows exist, which restores the caller's row. A value past the last row
        ' throws ArgumentOutOfRangeException, and -1 clears the selection.
        ListBoxSlot48.SelectedIndex = SelectIndex

    End Sub


    ''' <summary>
    ''' Follows the same scheme as FillOrderList for legend entries: four names for codes 0–3,
    ''' listed in Legend.EntryOrder sequence. NumEntryOrder must be at least 3, and every EntryOrder
    ''' value must lie between 0 and 3.
    ''' </summary>
    Private Sub FillLegendEntryList(ByVal SelectIndex As Integer)


        ListBoxSlot41.Items.Clear()
        Dim OrderNames(_probPlot.Legend.NumEntryOrder) As String

        OrderNames(0) = StringTable.ReadString(26756)
        OrderNames(1) = StringTable.ReadString(26769)
        OrderNames(2) = StringTable.ReadString(26792)
        OrderNames(3) = StringTable.ReadString(26815)

        For i = 0 To _probPlot.Legend.NumEntryOrder
            ListBoxSlot41.Items.Add(OrderNames(_probPlot.Legend.EntryOrder(i)))
        Next i

        ListBoxSlot41.SelectedIndex = SelectIndex

    End Sub

    ''' <summary>
    ''' Always lists exactly four rows, captioned from _labelTexts3 by the BorderOrderHort codes, so
    ''' BorderOrderHort needs entries 0–3 holding valid _labelTexts3 indexes.
    ''' </summary>
    Private Sub FillHorizontalBorderList(ByVal SelectIndex As Integer)

        ListBox44.Items.Clear()


        For i = 0 To 3
            ListBox44.Items.Add(_labelTexts3(_probPlot.BorderOrderHort(i)))
        Next i

        ListBox44.SelectedIndex = SelectIndex

    End Sub

    ''' <summary>
    ''' The vertical counterpart of FillHorizontalBorderList, filled from BorderOrderVert into
    ''' ListBox39.
    ''' </summary>
    Private Sub FillVerticalBorderList(ByVal SelectIndex As Integer)
        ListBox39.Items.Clear()


        For i = 0 To 3
            ListBox39.Items.Add(_labelTexts3(_probPlot.BorderOrderVert(i)))
        Next i

        ListBox39.SelectedIndex = SelectIndex

    End Sub

    ''' <summary>
    ''' Lists legend text labels only for active line types, in the fixed order regression,
    ''' residual, confidence, connecting. _groupIndexMap(row + 1) records which TextLabels slot
    ''' (1–4) each row stands for, and each row's check mirrors that label's Show flag.
    ''' </summary>
    Private Sub FillLineItems()

        Dim OldNumber, NewNumber1, ComboInd As Integer
        Dim NewLine As Boolean

        ' Read before Clear so the selection can follow its slot to the slot's new row. With no
        ' selection, -1 + 1 reads _groupIndexMap(0).
        OldNumber = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
        GetCheckedListBox1().Items.Clear()
        ComboInd = 0
        Panel04.Enabled = False
        GetPanel8().Enabled = False


        ' ComboInd counts the rows added so far. For example, if only the residual and connecting
        ' lines are active, _groupIndexMap(1) becomes 2 and _groupIndexMap(2) becomes 4.
        If _probPlot.RegLine.Active <> Enums._YesNo.No Then
            ComboInd = ComboInd + 1
            _groupIndexMap(ComboInd) = 1
            If _probPlot.Legend.TextLabels(_groupIndexMap(ComboInd)).Show = False Then
                NewLine = False
            Else
                NewLine = True
            End If
            NewNumber1 = GetCheckedListBox1().Items.Add(StringTable.ReadString(13675), NewLine)
        End If
        If _probPlot.ResidLine.Active <> Enums._YesNo.No Then
            ComboInd = ComboInd + 1
            _groupIndexMap(ComboInd) = 2
            If _probPlot.Legend.TextLabels(_groupIndexMap(ComboInd)).Show = False Then
                NewLine = False
            Else
                NewLine = True
            End If
            NewNumber1 = GetCheckedListBox1().Items.Add(StringTable.ReadString(14010), NewLine)
        End If
        If _probPlot.ConfLineIndicator.Active <> Enums._YesNo.No Then
            ComboInd = ComboInd + 1
            _groupIndexMap(ComboInd) = 3
            If _probPlot.Legend.TextLabels(_groupIndexMap(ComboInd)).Show = False Then
                NewLine = False
            Else
                NewLine = True
            End If

            NewNumber1 = GetCheckedListBox1().Items.Add(
                StringTable.ReadString(320286), NewLine)
        End If
        If _probPlot.ConnLine.Active <> Enums._YesNo.No Then
            ComboInd = ComboInd + 1
            _groupIndexMap(ComboInd) = 4
            If _probPlot.Legend.TextLabels(_groupIndexMap(ComboInd)).Show = False Then
                NewLine = False
            Else
                NewLine = True
            End If

            NewNumber1 = GetCheckedListBox1().Items.Add(StringTable.ReadString(31995), NewLine)

        End If

        ' With no active lines the list stays empty and no redraw is started.
        If ComboInd > 0 Then
            Dim LoadInit As Integer = 0

            ' Looks for the row that now holds the old slot. The row is the map position minus 1,
            ' because the map is 1-based.
            For i = 1 To ComboInd
                If _groupIndexMap(i) = OldNumber Then
                    GetCheckedListBox1().SelectedIndex = i - 1
                    LoadInit = 1

                    Exit For
                End If
            Next i


            ' If the old slot is gone, falls back to the first row. Any exception from this
            ' assignment is swallowed.
            If LoadInit = 0 Then
                Try
                    GetCheckedListBox1().SelectedIndex = 0
                Catch
                End Try
            End If

            ' Reached only when at least one row was added. It does nothing unless _flagThree is
            ' True.
            StartBackgroundRedraw()




        End If

    End Sub

    Private Sub DisableLegendTitleBox()

        Panel09.Enabled = False

    End Sub

    ''' <summary>
    ''' Resizes the legend's symbol labels to match ExtraSymbols.NumRefs, keeping the existing
    ''' entries, then repopulates the reference symbol list with the previously selected symbol
    ''' index.
    ''' </summary>
    Private Sub ApplyLegendSymbolCount()

        Dim Select1 As Integer

        Select1 = GetCheckedListBox2().SelectedIndex + 1

        ' SelectedIndex -1 becomes 0, which skips the _sLabIndexes lookup and is passed on as 0.
        If Select1 > 0 Then Select1 = _sLabIndexes(Select1)

        Panel17.Enabled = False


        _probPlot.Legend.NumSLab = _probPlot.ExtraSymbols.NumRefs

        ' Preserve keeps the entries up to the smaller of the old and new upper bounds. Entries
        ' past a shrunk NumRefs are dropped, and new slots hold the element type's default value.
        ReDim Preserve _probPlot.Legend.SymbolLabels(_probPlot.ExtraSymbols.NumRefs)

        PopulateRefSymbolList(Select1)


    End Sub

    ''' <summary>
    ''' Starts a recalculation only when both _counter20 and _counter19 are 0. In that case it sets
    ''' _counter20 to 1 and clears _counter21. Otherwise no worker starts and _counter21 is set to
    ''' 1.
    ''' </summary>
    Private Sub StartBackgroundRedraw()

        If Not _flagThree Then Exit Sub

        If _counter20 = 0 And _counter19 = 0 Then
            _counter20 = 1

            ' Refreshes the XY data first only when GraphicsInitType is 1 and _counter15 is 1.
            ' Clearing _counter15 keeps this refresh to a single run until something sets it
            ' again.
            If _inputData.SPL.GraphicsInitType = 1 AndAlso _counter15 = 1 Then
                AxisLabelRenderer.PopulateXYData(_probPlot.ExLimits, _inputData)
                _counter15 = 0
            End If

            _counter21 = 0

            Dim Worker As BackgroundWorker = CalculationWorker
            ' The worker receives _probPlot and _inputData together as one two-element Object
            ' array.
            Dim Args(1) As Object
            Args(0) = _probPlot
            Args(1) = _inputData
            ' RunWorkerAsync throws InvalidOperationException if the worker is still busy, and the
            ' counter check above is what gates a second call.
            Worker.RunWorkerAsync(Args)

        Else
            _counter21 = 1
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds Legend.ValueLabels2 as main-line labels (indices 0..NumLines) followed by one label
    ''' per extra line. Old labels are cloned into IN1 first. Extra-line labels are matched to old
    ''' entries by their RefLineLabel text, and unmatched ones get defaults.
    ''' </summary>
    Private Sub RebuildLegendLabels()
        'sets up the axes
        Dim CH As Integer = _probPlot.Legend.NumVLab
        Dim IN1() As LegendStructures.LegendGroupType

        ' IN1 covers the old indices 0 to the old NumVLab, so the old entries survive the ReDim
        ' below.
        ReDim IN1(CH)


        For i = 0 To _probPlot.Legend.NumVLab
            IN1(i) = _probPlot.Legend.ValueLabels2(i).Clone
        Next

        ' For example, NumLines 2 and NumExtraLines 3 give NumVLab 5: slots 0–2 are for main lines
        ' and slots 3–5 for extra lines.
        _probPlot.Legend.NumVLab = _probPlot.NumLines + _probPlot.NumExtraLines
        ReDim _probPlot.Legend.ValueLabels2(_probPlot.Legend.NumVLab)

        ' Copies the main-line labels back from IN1. The old NumVLab must be at least NumLines.
        For j = 0 To _probPlot.NumLines
            _probPlot.Legend.ValueLabels2(j) = IN1(j).Clone
        Next


        Dim ind, tly As Integer
        Dim pannlab As String
        tly = _probPlot.NumLines

        For i = 1 To _probPlot.NumExtraLines
            pannlab = _probPlot.ExtraLines(i).Label
            'seeing if legend has label defined already in _probPlot.Legend.VLab
            ind = 0
            ' Searches only the old extra-line region. With duplicate RefLineLabel texts the last
            ' match wins. ind 0 means no match, which works because the search never visits index
            ' 0 when NumLines is 0 or more.
            For h = _probPlot.NumLines + 1 To CH
                If pannlab = IN1(h).RefLineLabel Then
                    ind = h
                End If
            Next h
            tly = tly + 1
            If ind > 0 Then
                _probPlot.Legend.ValueLabels2(tly) = IN1(ind).Clone
            Else
                ' An unmatched extra line gets a fresh label: its text and reference key are set
                ' to the line's label, it gets a fixed title, length 20 and width 1, it is hidden,
                ' and it uses no custom font, label or layout.
                With _probPlot.Legend.ValueLabels2(tly)
                    .TxT.SetText(1, pannlab)
                    .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, StringTable.ReadString(50523))
                    .Title.ApplyLayoutPreset(1)
                    .CustomFont = 0
                    .CustomLabel = 0
                    .CustomLayout = 0
                    .Length = 20
                    .Show = 0
                    .Width = 1
                    .RefLineLabel = pannlab

                End With
            End If

        Next i

        ' Passes NumVLab - 1. With NumVLab 5 from the example above, this passes 4.
        PopulateLegendLabels(_probPlot.Legend.NumVLab - 1)

    End Sub


#End Region

End Class
End Namespace
