' Keeps the legend, axis-scale and list controls of the plot form in step with the Plot object,
' and sends edits back into it. Legend position radios and text boxes are wired to their handlers
' only while _initialized is False, so that repeat calls do not stack duplicate handlers. The
' order and entry lists show localized titles arranged by Plot.SubOrder and
' Plot.Legend.EntryOrder. The line list keeps a row-to-line map in _labelIndexMap, and
' RunPlotWorker starts the background redraw only when the form is initialized, idle and not
' loading. RebuildLegendLabels resizes the value-label array to match the current extra lines,
' keeping existing settings where labels match.
Imports RenlevoControls
Imports Reporting
Imports Reporting.ChartPresets
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checking a radio here raises CheckedChanged when its value changes, so once the handlers are
    ''' wired, syncing the radio from Plot also runs LegendPositionChanged.
    ''' </summary>
    Private Sub InitializeLegendRadios()
        ' Each AddHandler adds another subscription, so without this guard a second call would
        ' make LegendPositionChanged run several times per click.
        If _initialized = False Then
            AddHandler GetRadioOptionThirteen().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionTwelve().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionEleven().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionFour().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionOne().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButton4().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButton3().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionSeven().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionThree().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButton2().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButton1().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionSeventeen().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionSix().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionTwo().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionSixteen().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionFifteen().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionFourteen().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionFive().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionTen().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionNine().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioOptionEight().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonNC7().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonNC5().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonNC3().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonNC1().CheckedChanged, AddressOf LegendPositionChanged
        End If

        ' Inside 0 and Inside 1 use separate radio sets. Combinations with no case, such as Inside
        ' 0 with Position 12, Inside 1 with Position 6, or any Inside other than 0 or 1, leave
        ' every radio as it was.
        Select Case Plot.Legend.Inside
            Case 0
                Select Case Plot.Legend.Position
                    Case 0
                        GetRadioOptionThirteen().Checked = True
                    Case 1
                        GetRadioOptionTwelve().Checked = True
                    Case 2
                        GetRadioOptionEleven().Checked = True
                    Case 3
                        GetRadioOptionTen().Checked = True
                    Case 4
                        GetRadioOptionNine().Checked = True
                    Case 5
                        GetRadioOptionEight().Checked = True
                    Case 6
                        GetRadioOptionFour().Checked = True
                    Case 7
                        GetRadioOptionThree().Checked = True
                    Case 8
                        GetRadioOptionTwo().Checked = True
                    Case 9
                        GetRadioOptionSeven().Checked = True
                    Case 10
                        GetRadioOptionSix().Checked = True
                    Case 11
                        GetRadioOptionFive().Checked = True
                    Case 13
                        GetRadioButtonNC7().Checked = True
                    Case 14
                        GetRadioButtonNC5().Checked = True
                    Case 15
                        GetRadioButtonNC3().Checked = True
                    Case 16
                        GetRadioButtonNC1().Checked = True
                End Select
            Case 1
                Select Case Plot.Legend.Position
                    Case 0
                        GetRadioOptionOne().Checked = True
                    Case 1
                        GetRadioButton4().Checked = True
                    Case 2
                        GetRadioButton3().Checked = True
                    Case 3
                        GetRadioOptionSixteen().Checked = True
                    Case 4
                        GetRadioOptionFifteen().Checked = True
                    Case 5
                        GetRadioOptionFourteen().Checked = True
                    Case 7
                        GetRadioButton2().Checked = True
                    Case 12
                        GetRadioButton1().Checked = True
                    Case 10
                        GetRadioOptionSeventeen().Checked = True
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' b chooses the event that triggers ApplyEditedText: 0 uses Leave, so it fires once focus
    ''' moves away, and 1 uses TextChanged. Any other value wires nothing, but the text is still
    ''' assigned.
    ''' </summary>
    Private Sub SetTextBoxValue(ByVal b As Integer, ByRef TB As TextBoxNC, ByVal b1 As String)
        If _initialized = False Then
            Select Case b
                Case 0
                    AddHandler TB.Leave, AddressOf ApplyEditedText
                Case 1
                    AddHandler TB.TextChanged, AddressOf ApplyEditedText
            End Select
        End If

        TB.Text = b1
    End Sub

    ''' <summary>
    ''' Index 0 sets Ax to 0 and disables YList. Every other index, including -1 when nothing is
    ''' selected, sets Ax to 1 and enables YList. Ax is ByRef, so the caller's variable receives the
    ''' result.
    ''' </summary>
    Private Sub ToggleComboEnabled(ByRef XList As Windows.Forms.ComboBox, ByRef YList As Windows.Forms.ComboBox, ByRef Ax As Integer)
        Dim ind As Integer
        ind = XList.SelectedIndex
        Select Case ind
            Case 0
                Ax = 0
                YList.Enabled = False
            Case Else
                Ax = 1
                YList.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Ind 0 sets axes 2 and 3 from ComboBox15, and Ind 1 sets axes 0 and 1 from ComboBox4, so each
    ''' pair always shares one scale. For example, selected index 1 gives scale 2, which enables the
    ''' panel and disables the two buttons.
    ''' </summary>
    Private Sub ApplyAxisScale(ByVal Ind As Integer)
        Select Case Ind
            Case 0
                Plot.Axis(3).Scale = ComboBox15.SelectedIndex + 1
                Plot.Axis(2).Scale = ComboBox15.SelectedIndex + 1
                ' Only scales 1 and 2 change the panel and buttons. A scale of 0 (no selection) or
                ' above 2 leaves them as they were, but RefreshAxisControls still runs.
                Select Case Plot.Axis(2).Scale
                    Case 1
                        Panel33.Enabled = False
                        CancelButton.Enabled = True
                        OkButton.Enabled = True
                    Case 2
                        Panel33.Enabled = True
                        CancelButton.Enabled = False
                        OkButton.Enabled = False
                End Select
            Case 1
                Plot.Axis(0).Scale = ComboBox4.SelectedIndex + 1
                Plot.Axis(1).Scale = ComboBox4.SelectedIndex + 1
                Select Case Plot.Axis(1).Scale
                    Case 1
                        Panel64.Enabled = False
                        ResetButton.Enabled = True
                        ApplyButton.Enabled = True
                    Case 2
                        Panel64.Enabled = True
                        ResetButton.Enabled = False
                        ApplyButton.Enabled = False
                End Select
        End Select
        RefreshAxisControls()
    End Sub

    ''' <summary>
    ''' Titles are built in a fixed catalogue order, and list row i shows the title at
    ''' Plot.SubOrder(i). b1 is selected after the list is filled.
    ''' </summary>
    Private Sub FillOrderList(ByVal b1 As Integer)
        Dim Ind As Integer
        GetListBox2().Items.Clear()
        Dim ItemTitle(Plot.NumOrder) As Object
        Ind = 0
        ItemTitle(Ind) = StringTable.ReadString(16507)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(8223)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(62069)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(62114)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(62159)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(62182)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(62209)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(62234)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(62257)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(62284)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(328543)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(185447)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(328584)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(328617)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(114366)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(324126)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(26792)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(26815)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(38132)
        Ind += 1
        ItemTitle(Ind) = StringTable.ReadString(24508)
        ' Trims the array to indices 0 through 19, exactly the twenty titles, so any SubOrder
        ' value outside 0–19 throws when it is looked up.
        ReDim Preserve ItemTitle(Ind)
        ' The bound is inclusive, so NumOrderDisplayed + 1 rows are added. For example,
        ' NumOrderDisplayed 4 lists SubOrder(0) through SubOrder(4).
        For i As Integer = 0 To Plot.NumOrderDisplayed
            Dim ij As Integer = GetListBox2().Items.Add(ItemTitle(Plot.SubOrder(i)))
        Next
        GetListBox2().SelectedIndex = b1
    End Sub

    ''' <summary>
    ''' Works the same way as FillOrderList but with four entry titles, so every EntryOrder value
    ''' read here must be 0–3.
    ''' </summary>
    Private Sub FillEntryOrderList(ByVal b1 As Integer)
        Dim Ind As Integer
        GetListBox1().Items.Clear()
        Dim NEnR(Plot.Legend.NumEntryOrder) As String
        NEnR(0) = StringTable.ReadString(9382)
        NEnR(1) = StringTable.ReadString(9495)
        NEnR(2) = StringTable.ReadString(26792)
        NEnR(3) = StringTable.ReadString(26815)
        For Ind = 0 To Plot.Legend.NumEntryOrder
            Dim ij As Integer = GetListBox1().Items.Add(NEnR(Plot.Legend.EntryOrder(Ind)))
        Next
        GetListBox1().SelectedIndex = b1
    End Sub

    Private Sub RefreshLineList()
        Dim SIn As Boolean
        Dim OldEnt As Integer
        ' The map is 1-based, so when no row is selected this reads slot 0, which this method
        ' never writes.
        OldEnt = _labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)
        GetCheckedListBox1().Items.Clear()
        Dim QSLine As Integer = 0 : GetPanelNc10().Enabled = False
        ' Captions are indexed by the PlotLineIndex value 1–9, reusing the matching checkbox
        ' texts; slot 0 is unused.
        Dim NEnR(9) As String
        NEnR(1) = LegendCheckBox.Text
        NEnR(2) = CheckBox8.Text
        NEnR(4) = GetCheckBox14().Text
        NEnR(5) = GetCheckBox122().Text
        NEnR(3) = CheckBox10.Text
        NEnR(6) = CheckBox6.Text
        NEnR(7) = CheckBox4.Text
        NEnR(8) = GetCheckBox29().Text
        NEnR(9) = CheckBox2.Text
        For Ind As PlotLineIndex = CType(1, PlotLineIndex) To CType(Plot.MaxDataIndex, PlotLineIndex)
            If Not (Plot.PlotLines(Ind).PlotLine.Active = 0) And Plot.ActiveLines.Contains(CInt(Ind)) Then
                QSLine += 1 : _labelIndexMap(QSLine) = Ind
                Select Case Plot.Legend.TextLabels(_labelIndexMap(QSLine)).Show
                    Case 0
                        SIn = False
                    Case Else
                        SIn = True
                End Select
                Dim ij As Integer = GetCheckedListBox1().Items.Add(NEnR(Ind), SIn)
            End If
        Next
        ' With no qualifying lines, nothing is selected and no redraw is started.
        If QSLine > 0 Then
            Dim ily As Integer = 0
            For i = 1 To QSLine
                If _labelIndexMap(i) = OldEnt Then
                    GetCheckedListBox1().SelectedIndex = i - 1
                    ily = 1
                    Exit For
                End If
            Next
            If ily = 0 Then
                Try
                    GetCheckedListBox1().SelectedIndex = 0
                Catch
                End Try
            End If
            RunPlotWorker()
        End If
    End Sub

    Private Sub DisableLegendSlabControl()
        GetPanelNC3().Enabled = False
    End Sub

    ''' <summary>
    ''' Selection is turned into a 1-based number, so 0 means nothing is selected and is passed
    ''' unchanged; other values go through _sLabIndexes. SymbolLabels is resized with Preserve
    ''' before FillRefsList, so the refilled list covers every reference without losing existing
    ''' labels.
    ''' </summary>
    Private Sub ApplyLegendSelection()
        Dim UGi As Integer = GetCheckedListBox2().SelectedIndex + 1
        If UGi > 0 Then UGi = _sLabIndexes(UGi)
        GetPanelNC11().Enabled = False
        Plot.Legend.NumSLab = Plot.ExtraSymbols.NumRefs
        ReDim Preserve Plot.Legend.SymbolLabels(Plot.ExtraSymbols.NumRefs)
        FillRefsList(UGi)
    End Sub

    ''' <summary>
    ''' _legendColumnCount 0 means no run has been started. Starting the same BackgroundWorker again
    ''' while it is busy throws InvalidOperationException, so a busy or loading state only sets
    ''' _dataPointCount to 1.
    ''' </summary>
    Private Sub RunPlotWorker()
        If _initialized = False Then Return
        If _legendColumnCount = 0 And _isLoading = 0 Then
            _legendColumnCount = 1
            ' FillPlotData runs once, when GraphicsInitType is 1 and _isInitialized is True.
            ' Clearing the flag makes later calls skip it.
            If PlotInput.SPL.GraphicsInitType = 1 Then
                If _isInitialized = True Then
                    FillPlotData(Plot, PlotInput)
                    _isInitialized = False
                End If
            End If
            _dataPointCount = 0
            ' Plot and PlotInput travel together as a single object-array argument to the worker's
            ' DoWork.
            PlotWorker.RunWorkerAsync(New Object() {Plot, PlotInput})
        Else
            _dataPointCount = 1
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Existing labels are cloned before the ReDim, which discards the array contents; without the
    ''' snapshot every setting would be lost.
    ''' </summary>
    Private Sub RebuildLegendLabels()
        Dim NV As Integer = Plot.Legend.NumVLab
        Dim TemV(NV) As LegendGroupType
        For i = 0 To Plot.Legend.NumVLab
            TemV(i) = DirectCast(Plot.Legend.ValueLabels2(i).Clone(), LegendGroupType)
        Next
        Dim NE As Integer
        Plot.Legend.NumVLab = Plot.NumLines + Plot.NumExtraLines
        ReDim Plot.Legend.ValueLabels2(Plot.Legend.NumVLab)
        ' Entries 0 through NumLines keep their positions; only the extra-line entries after them
        ' are rematched.
        For i = 0 To Plot.NumLines
            Plot.Legend.ValueLabels2(i) = DirectCast(TemV(i).Clone(), LegendGroupType)
        Next
        NE = Plot.NumLines
        ' For example, with NumLines 3 and old entries 4 and 5 referring to labels A and B, new
        ' extra lines B and C give entry 4 a clone of old entry 5. Entry 5 gets defaults with
        ' RefLineLabel C.
        For i = 1 To Plot.NumExtraLines
            Dim tl As String = Plot.ExtraLines(i).Label
            Dim is1 As Integer = 0
            ' The search starts after the main lines, so only old extra-line entries can match. If
            ' several have the same label, the last one wins.
            For j = Plot.NumLines + 1 To NV
                If tl = TemV(j).RefLineLabel Then is1 = j
            Next
            NE += 1
            If is1 > 0 Then
                Plot.Legend.ValueLabels2(NE) = DirectCast(TemV(is1).Clone(), LegendGroupType)
            Else
                With Plot.Legend.ValueLabels2(NE)
                    .TxT.SetText(1, tl) : .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, StringTable.ReadString(50523)) : .Title.ApplyLayoutPreset(1)
                    .CustomFont = 0 : .CustomLabel = 0 : .CustomLayout = 0
                    ' New extra-line labels start hidden (Show 0), with no custom font, label or
                    ' layout.
                    .Length = 20 : .Show = 0 : .Width = 1
                    .RefLineLabel = tl
                End With
            End If
        Next

        FillLegendList(Plot.Legend.NumVLab - 1)
    End Sub

End Class

End Namespace
