' Keeps the plot settings dialog's controls in step with the Plot object. It maps the legend's
' Inside/Position codes onto radio buttons, fills list boxes in the display order stored on Plot,
' and enables or disables panels and buttons from axis scales. Change handlers are attached only
' while _isLoaded is False, so the init routines must run before that flag is set, or later calls
' would stack duplicate handlers. RefreshPlotLineList ends by calling StartBackgroundRedraw, which
' hands Plot and PlotInput to PlotWorker unless a redraw is already flagged in _countH or
' IsLoading is nonzero.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

#Region " SetDlgBox EVENT HANDLERS"
    ''' <summary>
    ''' Wires all 25 legend radio buttons to the one LegendPositionRadioChecked handler before load,
    ''' then checks the button matching the current legend settings. Once handlers are attached,
    ''' setting Checked raises CheckedChanged, so this sync also runs the handler.
    ''' </summary>
    Private Sub InitLegendRadios()
        If Not _isLoaded Then
            AddHandler RadioButtonSlot28.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot26.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot24.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot10.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot4.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot44.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot42.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot16.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot8.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot40.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot38.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot36.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot14.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot6.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot34.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot32.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot30.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot12.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot22.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot20.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButtonSlot18.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButton4.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButton3.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButton2.CheckedChanged, AddressOf LegendPositionRadioChecked
            AddHandler RadioButton1.CheckedChanged, AddressOf LegendPositionRadioChecked
        End If

        ' Inside 0 handles Position 0–11 and 13–16; Inside 1 handles 0–5, 7, 10 and 12. Any other
        ' pair, including Inside 0 with Position 12, leaves the radio buttons as they were. For
        ' example, Inside 1 with Position 7 checks RadioButtonSlot40.
        Select Case Plot.Legend.Inside
            Case 0
                Select Case Plot.Legend.Position
                    Case 0
                        RadioButtonSlot28.Checked = True
                    Case 1
                        RadioButtonSlot26.Checked = True
                    Case 2
                        RadioButtonSlot24.Checked = True
                    Case 3
                        RadioButtonSlot22.Checked = True
                    Case 4
                        RadioButtonSlot20.Checked = True
                    Case 5
                        RadioButtonSlot18.Checked = True
                    Case 6
                        RadioButtonSlot10.Checked = True
                    Case 7
                        RadioButtonSlot8.Checked = True
                    Case 8
                        RadioButtonSlot6.Checked = True
                    Case 9
                        RadioButtonSlot16.Checked = True
                    Case 10
                        RadioButtonSlot14.Checked = True
                    Case 11
                        RadioButtonSlot12.Checked = True
                    Case 13
                        RadioButton4.Checked = True
                    Case 14
                        RadioButton3.Checked = True
                    Case 15
                        RadioButton2.Checked = True
                    Case 16
                        RadioButton1.Checked = True
                End Select
            Case 1
                Select Case Plot.Legend.Position
                    Case 0
                        RadioButtonSlot4.Checked = True
                    Case 1
                        RadioButtonSlot44.Checked = True
                    Case 2
                        RadioButtonSlot42.Checked = True
                    Case 3
                        RadioButtonSlot34.Checked = True
                    Case 4
                        RadioButtonSlot32.Checked = True
                    Case 5
                        RadioButtonSlot30.Checked = True
                    Case 7
                        RadioButtonSlot40.Checked = True
                    Case 12
                        RadioButtonSlot38.Checked = True
                    Case 10
                        RadioButtonSlot36.Checked = True
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' A UseChanged of 0 commits the edit through OnEditorTextChanged2 when the box loses focus,
    ''' and 1 commits it on every keystroke; other values attach nothing. The handler is attached
    ''' before the text is assigned, so with UseChanged 1 the assignment itself fires
    ''' OnEditorTextChanged2.
    ''' </summary>
    Private Sub SetTextBoxValue(ByVal UseChanged As Integer, ByRef tb As TextBoxNC, ByVal AssignText As String)
        If Not _isLoaded Then
            Select Case UseChanged
                Case 0
                    AddHandler tb.Leave, AddressOf OnEditorTextChanged2
                Case 1
                    AddHandler tb.TextChanged, AddressOf OnEditorTextChanged2
            End Select
        End If

        tb.Text = AssignText
    End Sub

    ''' <summary>
    ''' Returns the scale through the ByRef Scale argument. Index 0 gives 0 and disables cmb2; any
    ''' other index, including -1 for no selection, gives 1 and enables it.
    ''' </summary>
    Private Sub UpdateComboEnabled(ByRef cmb1 As ComboBox, ByRef cmb2 As ComboBox, ByRef Scale As Integer)
        Select Case cmb1.SelectedIndex
            Case 0
                Scale = 0
                cmb2.Enabled = False
            Case Else
                Scale = 1
                cmb2.Enabled = True
        End Select
    End Sub

#End Region

#Region " NumericUpDownScaleChanged"
    ''' <summary>
    ''' WhichAxis 0 sets axes 3 and 2 from ComboBox1, and 1 sets axes 0 and 1 from ComboBox4, each
    ''' as combo index + 1. Index 0 gives scale 1 and index 1 gives scale 2. Scale 1 disables the
    ''' panel and enables the two buttons; scale 2 does the reverse. Any other scale leaves their
    ''' state unchanged.
    ''' </summary>
    Private Sub ApplyAxisScale(ByVal WhichAxis As Integer)
        Select Case WhichAxis
            Case 0
                Plot.Axis(3).Scale = ComboBox1().SelectedIndex + 1
                Plot.Axis(2).Scale = ComboBox1().SelectedIndex + 1
                Select Case Plot.Axis(2).Scale
                    Case 1
                        Panel5().Enabled = False
                        Button32.Enabled = True
                        Button42.Enabled = True
                    Case 2
                        Panel5().Enabled = True
                        Button32.Enabled = False
                        Button42.Enabled = False
                End Select
            Case 1
                Plot.Axis(0).Scale = ComboBox4().SelectedIndex + 1
                Plot.Axis(1).Scale = ComboBox4().SelectedIndex + 1
                Select Case Plot.Axis(1).Scale
                    Case 1
                        Panel8().Enabled = False
                        Button17.Enabled = True
                        Button24.Enabled = True
                    Case 2
                        Panel8().Enabled = True
                        Button17.Enabled = False
                        Button24.Enabled = False
                End Select
        End Select
        UpdateAxisControls()
    End Sub
#End Region

#Region " SetUpDnPlotLineItems "
    ''' <summary>
    ''' Builds a name table indexed by line-kind code, then lists the names in the order given by
    ''' Plot.SubOrder. The fixed entries fill codes 0–26, plus 27 when there is an at-risk table.
    ''' Plot.NumOrder must therefore be at least that last code, or the assignments overrun the
    ''' array.
    ''' </summary>
    Private Sub FillSubOrderList(ByVal InSelPlotLine As Integer)
        Dim nn As Integer
        ListBox2.Items.Clear()
        Dim SelLinName(Plot.NumOrder) As Object
        nn = 0
        SelLinName(nn) = Reporting.StringTable.ReadString(16507)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(8223)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(62069)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(62114)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(62159)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(62182)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(62209)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(62234)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(62257)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(62284)
        nn = nn + 1
        SelLinName(nn) = _textG + Reporting.StringTable.ReadString(233762)
        nn = nn + 1
        SelLinName(nn) = _textG + Reporting.StringTable.ReadString(233783)
        nn = nn + 1
        SelLinName(nn) = _textF + Reporting.StringTable.ReadString(233762)
        nn = nn + 1
        SelLinName(nn) = _textF + Reporting.StringTable.ReadString(233783)
        ' Code 14 depends on the data kind: background data gets one label, every other kind gets
        ' another.
        Select Case Plot.DataType
            Case Reporting.KMPlotFileModule.DataKind.Background
                nn = nn + 1
                SelLinName(nn) = Reporting.StringTable.ReadString(207878)
            Case Else
                nn = nn + 1
                SelLinName(nn) = Reporting.StringTable.ReadString(90278)
        End Select
        nn = nn + 1
        SelLinName(nn) = _textG + Reporting.StringTable.ReadString(233804)
        nn = nn + 1
        SelLinName(nn) = _textG + Reporting.StringTable.ReadString(221614)
        nn = nn + 1
        SelLinName(nn) = _textF + Reporting.StringTable.ReadString(233804)
        nn = nn + 1
        SelLinName(nn) = _textF + Reporting.StringTable.ReadString(221614)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(233815)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(233840)
        ' Code 21 uses the censor-symbol label only when censor symbols exist and the data is not
        ' a confidence band. Both operands of And are evaluated either way.
        If Plot.HasCensorSyms And Plot.DataType <> Reporting.KMPlotFileModule.DataKind.ConfidenceBand Then
            nn = nn + 1
            SelLinName(nn) = Reporting.StringTable.ReadString(233869)
        Else
            nn = nn + 1
            SelLinName(nn) = Reporting.StringTable.ReadString(212089)
        End If
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(78191)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(26792)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(26815)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(38132)
        nn = nn + 1
        SelLinName(nn) = Reporting.StringTable.ReadString(24508)
        ' Code 27 exists only with an at-risk table, so a SubOrder value of 27 is valid only then.
        If Plot.HasAtRiskTable Then
            nn = nn + 1
            SelLinName(nn) = Reporting.StringTable.ReadString(207736)
        End If
        ' Trims the table to exactly the codes filled: 27 or 28 elements.
        ReDim Preserve SelLinName(nn)
        Dim LoopVar As Integer = 0
        ' Every SubOrder value from 0 to NumOrderDisplayed must fall inside the trimmed table. If
        ' SubOrder(0) is 14, the first row shows the data-kind label.
        For LoopVar = 0 To Plot.NumOrderDisplayed
            Dim CountVar = ListBox2.Items.Add(SelLinName(Plot.SubOrder(LoopVar)))
        Next LoopVar
        ' InSelPlotLine must be -1 or a listed row, or the ListBox raises
        ' ArgumentOutOfRangeException.
        ListBox2.SelectedIndex = InSelPlotLine
    End Sub

#End Region

#Region " SetUpDnEntryList"
    ''' <summary>
    ''' Four fixed entry names, codes 0–3, are listed in the order given by Plot.Legend.EntryOrder.
    ''' NumEntryOrder must be at least 3 so that every name fits in the array.
    ''' </summary>
    Private Sub FillLegendEntries(ByVal InSelCurve As Integer)
        Dim nn As Integer
        ListBox1.Items.Clear()
        Dim ChoiceName(Plot.Legend.NumEntryOrder) As String
        ChoiceName(0) = Reporting.StringTable.ReadString(26756)
        ChoiceName(1) = Reporting.StringTable.ReadString(9495)
        ChoiceName(2) = Reporting.StringTable.ReadString(26792)
        ChoiceName(3) = Reporting.StringTable.ReadString(26815)
        For nn = 0 To Plot.Legend.NumEntryOrder
            Dim CountVar = ListBox1.Items.Add(ChoiceName(Plot.Legend.EntryOrder(nn)))
        Next nn
        ListBox1.SelectedIndex = InSelCurve
    End Sub

#End Region

#Region " SetUpCmbPlotLine"
    Private Sub RefreshPlotLineList()
        Dim TextFound As Boolean
        ' Read before Clear, because clearing drops the selection. With nothing selected,
        ' SelectedIndex is -1, so map(0) is read.
        Dim LineNumber = _groupIndexMap(GetCheckedList1().SelectedIndex + 1)
        GetCheckedList1().Items.Clear()
        Dim LoopCounter As Integer = 0
        ' Both panels start disabled on every rebuild, and nothing in this method enables them.
        PanelSlot09().Enabled = False
        Panel32.Enabled = False
        If Plot.PlotLines(1).CLLine.Active Then
            LoopCounter += 1
            _groupIndexMap(LoopCounter) = 1
            If Plot.Legend.TextLabels(_groupIndexMap(LoopCounter)).Show = 0 Then
                TextFound = False
            Else
                TextFound = True
            End If
            Dim ItemIndex As Integer = GetCheckedList1().Items.Add(_textF + Reporting.StringTable.ReadString(233804), TextFound)
        End If
        ' The second line's entries are considered only when at least two plot lines are
        ' displayed.
        If Plot.NumPlotLinesDisplayed >= 2 Then
            If Plot.PlotLines(2).PlotLine.Active Then
                LoopCounter += 1
                _groupIndexMap(LoopCounter) = 2
                If Plot.Legend.TextLabels(_groupIndexMap(LoopCounter)).Show = 0 Then
                    TextFound = False
                Else
                    TextFound = True
                End If
                Dim ItemIndex As Integer = GetCheckedList1().Items.Add(_textG + Reporting.StringTable.ReadString(221614), TextFound)
            End If
            If Plot.PlotLines(2).CLLine.Active Then
                LoopCounter += 1
                _groupIndexMap(LoopCounter) = 3
                If Plot.Legend.TextLabels(_groupIndexMap(LoopCounter)).Show = 0 Then
                    TextFound = False
                Else
                    TextFound = True
                End If
                Dim ItemIndex As Integer = GetCheckedList1().Items.Add(_textG + Reporting.StringTable.ReadString(233804), TextFound)
            End If
        End If

        ' Reselects the row whose code matches the previous selection. If code 3 was selected and
        ' now sits at map(2), row 1 is selected.
        If LoopCounter > 0 Then 'Find the Old User Entry
            Dim Found As Integer = 0
            Dim LoopVar As Integer
            For LoopVar = 1 To LoopCounter
                If _groupIndexMap(LoopVar) = LineNumber Then
                    GetCheckedList1().SelectedIndex = LoopVar - 1
                    Found = 1
                    Exit For
                End If
            Next LoopVar
            ' Falls back to the first row, and any exception from setting the index is discarded.
            If Found = 0 Then
                Try
                    GetCheckedList1().SelectedIndex = 0
                Catch
                End Try
            End If
            ' A redraw starts only when at least one line was listed; an empty list triggers none.
            StartBackgroundRedraw()
        End If
    End Sub

    Private Sub DisableLabelControl()
        PanelSlot24().Enabled = False
    End Sub

#End Region

#Region " SetUpCmbLegSym"
    ''' <summary>
    ''' A list position + 1 is mapped through _intArrayB only when something is selected, so no
    ''' selection passes 0 to PopulateRefSymbolList.
    ''' </summary>
    Private Sub ApplyLegendSymbols()
        Dim LineNumber As Integer = GetCheckedList2().SelectedIndex + 1
        If LineNumber > 0 Then
            LineNumber = _intArrayB(LineNumber)
        End If
        PanelSlot45().Enabled = False
        ' Keeps the legend's symbol-label count equal to the number of extra symbol references.
        Plot.Legend.NumSLab = Plot.ExtraSymbols.NumRefs
        ' Preserve keeps the existing labels, adds empty slots for new references and drops the
        ' trailing ones when there are fewer.
        ReDim Preserve Plot.Legend.SymbolLabels(Plot.ExtraSymbols.NumRefs)
        Call PopulateRefSymbolList(LineNumber)
    End Sub

#End Region

#Region " SetScale"
    ''' <summary>
    ''' Does nothing before load. _countH works as a busy flag: it is set to 1 here and not cleared
    ''' in this method. While it is set or loading is under way, a call only records a pending
    ''' request by setting _countI to 1.
    ''' </summary>
    Private Sub StartBackgroundRedraw()
        If Not _isLoaded Then Exit Sub

        If _countH = 0 And IsLoading = 0 Then
            _countH = 1
            ' With GraphicsInitType 1 and changed data limits, the plot data is regenerated on
            ' this thread before the worker starts. The flag is then cleared so this happens once
            ' per change.
            If Me.PlotInput.SPL.GraphicsInitType = 1 Then
                If _dataLimitsChanged Then
                    Call Reporting.KMPlotFileModule.FillPlotData(Me.Plot, Me.PlotInput)
                    _dataLimitsChanged = False
                End If
            End If

            _countI = 0
            ' _countI is zeroed because this call satisfies any pending request. Plot and
            ' PlotInput go to the worker together as one object array.
            PlotWorker.RunWorkerAsync(New Object() {Plot, PlotInput})
        Else
            _countI = 1
        End If
        ' The cursor is reset whether or not a redraw was started.
        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
End Namespace
