' Fills the scatter plot options form's legend, axis-scale and ordering controls from the settings
' in _scatterPlot, and writes combo-box choices back to it. Event handlers are attached only while
' _isInitialized is false, so a later call only refreshes control values and does not stack
' duplicate handlers. ApplyAxisScale stores an axis pair's scale, switches the related panel and
' navigation buttons, then calls UpdateAxisControls. Each Fill method rebuilds a list box from an
' order array whose entry at slot i is the index of the label shown there, then reselects the slot
' passed in as xtraOrder.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits Form

    ''' <summary>
    ''' Maps the stored legend placement, a pair of Legend.Inside and Legend.Position, to exactly
    ''' one radio button; all 25 radios share OnLegendPositionChecked.
    ''' </summary>
    Private Sub BindLegendRadios()

        '--------------------------------------------------------------------------------------------
        ' Legend Page
        '--------------------------------------------------------------------------------------------

        ' Setup " Legend In Plot? " RadioButtons
        If Not _isInitialized Then

            ' Handlers are attached only on the first pass; attaching them again would run
            ' OnLegendPositionChecked once per duplicate on every change.
            AddHandler LegendRadio01.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio02.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio03.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio04.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio05.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio06.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio07.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio08.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio09.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio10.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio11.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio12.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio13.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio14.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio15.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio16.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio17.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio18.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio19.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio20.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler LegendRadio21.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonNC104().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonNC102().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonNC100().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonNC98().CheckedChanged, AddressOf OnLegendPositionChecked

        End If

        ' Radio numbers do not follow position order: with Inside 0, Position 3 checks
        ' LegendRadio19 and Position 6 checks LegendRadio04. Inside 0 covers positions 0 to 11 and
        ' 13 to 16, and Inside 1 covers only 0 to 5, 7, 10 and 12. Any other pair, such as Inside
        ' 0 with Position 12 or an Inside value of 2, checks nothing here and leaves the current
        ' radio as it was. Setting Checked to True can raise CheckedChanged, which runs the shared
        ' handler once it is attached.
        Select Case _scatterPlot.Legend.Inside
            Case 0
                Select Case _scatterPlot.Legend.Position
                    Case 0 : LegendRadio01.Checked = True
                    Case 1 : LegendRadio02.Checked = True
                    Case 2 : LegendRadio03.Checked = True
                    Case 3 : LegendRadio19.Checked = True
                    Case 4 : LegendRadio20.Checked = True
                    Case 5 : LegendRadio21.Checked = True
                    Case 6 : LegendRadio04.Checked = True
                    Case 7 : LegendRadio09.Checked = True
                    Case 8 : LegendRadio14.Checked = True
                    Case 9 : LegendRadio08.Checked = True
                    Case 10 : LegendRadio13.Checked = True
                    Case 11 : LegendRadio18.Checked = True
                    Case 13 : GetRadioButtonNC104().Checked = True
                    Case 14 : GetRadioButtonNC102().Checked = True
                    Case 15 : GetRadioButtonNC100().Checked = True
                    Case 16 : GetRadioButtonNC98().Checked = True
                End Select
            Case 1
                Select Case _scatterPlot.Legend.Position
                    Case 0 : LegendRadio05.Checked = True
                    Case 1 : LegendRadio06.Checked = True
                    Case 2 : LegendRadio07.Checked = True
                    Case 3 : LegendRadio15.Checked = True
                    Case 4 : LegendRadio16.Checked = True
                    Case 5 : LegendRadio17.Checked = True
                    Case 7 : LegendRadio10.Checked = True
                    ' Case order does not matter here because every case value is distinct, so 12
                    ' listed before 10 changes nothing.
                    Case 12 : LegendRadio11.Checked = True
                    Case 10 : LegendRadio12.Checked = True
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' The index picks the event that reports edits: 0 hooks Leave, which fires once when focus
    ''' leaves the box, and 1 hooks TextChanged, which fires on every change. Any other index
    ''' attaches nothing, and the text is still set.
    ''' </summary>
    Private Sub SetTextBoxValue(ByVal index As Integer, ByRef CurrBorder As RenlevoControls.TextBoxNC, ByVal value As String)
        If Not _isInitialized Then
            Select Case index
                Case 0
                    AddHandler CurrBorder.Leave, AddressOf OnTextBoxModified
                Case 1 ' Note: These WANT a change flag.
                    AddHandler CurrBorder.TextChanged, AddressOf OnTextBoxModified
            End Select
        End If
        ' The text is set after the handler is attached, so for index 1 during initialization this
        ' assignment raises TextChanged when the value differs, and OnTextBoxModified runs.
        CurrBorder.Text = value
    End Sub


    ''' <summary>
    ''' Outer selection 0 shows the inner combo and hides the scale combo; any other index,
    ''' including -1 for no selection, does the reverse. The caller's vert_hort receives 0 or 1 to
    ''' match.
    ''' </summary>
    Private Sub ToggleComboVisibility(ByRef cOuter As ComboBox, ByRef cInner As ComboBox, ByRef cScale As ComboBox, ByRef vert_hort As Integer)

        Select Case cOuter.SelectedIndex
            Case 0   ' Inner
                vert_hort = 0
                cInner.Visible = True
                cScale.Visible = False
            Case Else   '  Scale
                vert_hort = 1
                cInner.Visible = False
                cScale.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Uses the same 0-or-other rule as ToggleComboVisibility but changes Enabled: the inner combo
    ''' is disabled when the outer combo is at index 0.
    ''' </summary>
    Private Sub ToggleEnabledByIndex(ByRef cOuter As ComboBox, ByRef cInner As ComboBox, ByRef vert_hort As Integer)

        Select Case cOuter.SelectedIndex
            Case 0   ' Inner
                vert_hort = 0
                cInner.Enabled = False
            Case Else   '  Scale
                vert_hort = 1
                cInner.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Index 0 copies ComboBoxA's choice to axes 3 and 2, and index 1 copies ComboBox02's choice to
    ''' axes 0 and 1. Scale is the selected index plus one, so the first item gives 1 and the second
    ''' gives 2. Scale 1 disables the panel and enables the two navigation buttons, and scale 2
    ''' reverses that. Any other result, such as 0 when nothing is selected, stores the value but
    ''' leaves the panel and buttons unchanged.
    ''' </summary>
    Private Sub ApplyAxisScale(ByVal index As Integer)

        Select Case index
            Case 0
                _scatterPlot.Axis(3).Scale = GetComboBoxA().SelectedIndex + 1
                _scatterPlot.Axis(2).Scale = GetComboBoxA().SelectedIndex + 1
                Select Case _scatterPlot.Axis(2).Scale
                    Case 1
                        PanelF2.Enabled = False
                        ThirdNavButton.Enabled = True
                        FourthNavButton.Enabled = True
                    Case 2
                        PanelF2.Enabled = True
                        ThirdNavButton.Enabled = False
                        FourthNavButton.Enabled = False
                End Select
            Case 1
                _scatterPlot.Axis(0).Scale = GetComboBox02().SelectedIndex + 1
                _scatterPlot.Axis(1).Scale = GetComboBox02().SelectedIndex + 1
                Select Case _scatterPlot.Axis(1).Scale
                    Case 1
                        Panel05.Enabled = False
                        FirstNavButton.Enabled = True
                        SecondNavButton.Enabled = True
                    Case 2
                        Panel05.Enabled = True
                        FirstNavButton.Enabled = False
                        SecondNavButton.Enabled = False
                End Select
        End Select

        ' Runs for every index, including values other than 0 and 1 that change nothing above.
        UpdateAxisControls()
    End Sub

    ''' <summary>
    ''' PaintListBoxOrder(i) holds the label index shown at list slot i, so reordering the list
    ''' means permuting that array, not the label table.
    ''' </summary>
    Private Sub FillPaintListBox(ByVal xtraOrder As Integer)

        ' NumPaintListBoxOrder is an upper bound, not a count: Dim ListOrderLabels(48) creates 49
        ' elements, indices 0 to 48.
        _scatterPlot.NumPaintListBoxOrder = 48
        Dim ListOrderLabels(_scatterPlot.NumPaintListBoxOrder) As String
        ListOrderLabels(0) = Reporting.StringTable.ReadString(16507)
        ListOrderLabels(1) = Reporting.StringTable.ReadString(8223)
        ListOrderLabels(2) = Reporting.StringTable.ReadString(62069)
        ListOrderLabels(3) = Reporting.StringTable.ReadString(62114)
        ListOrderLabels(4) = Reporting.StringTable.ReadString(62159)
        ListOrderLabels(5) = Reporting.StringTable.ReadString(62182)
        ListOrderLabels(6) = Reporting.StringTable.ReadString(62209)
        ListOrderLabels(7) = Reporting.StringTable.ReadString(62234)
        ListOrderLabels(8) = Reporting.StringTable.ReadString(62257)
        ListOrderLabels(9) = Reporting.StringTable.ReadString(62284)
        ListOrderLabels(10) = Reporting.StringTable.ReadString(62309)
        ListOrderLabels(11) = Reporting.StringTable.ReadString(62336)
        ListOrderLabels(12) = Reporting.StringTable.ReadString(62367)
        ListOrderLabels(13) = Reporting.StringTable.ReadString(62412)
        ListOrderLabels(14) = Reporting.StringTable.ReadString(62455)
        ListOrderLabels(15) = Reporting.StringTable.ReadString(62496)
        ListOrderLabels(16) = Reporting.StringTable.ReadString(62541)
        ListOrderLabels(17) = Reporting.StringTable.ReadString(62590)
        ListOrderLabels(18) = Reporting.StringTable.ReadString(62633)
        ListOrderLabels(19) = Reporting.StringTable.ReadString(62668)
        ListOrderLabels(20) = Reporting.StringTable.ReadString(62705)
        ListOrderLabels(21) = Reporting.StringTable.ReadString(9991)
        ListOrderLabels(22) = Reporting.StringTable.ReadString(42458)
        ListOrderLabels(23) = Reporting.StringTable.ReadString(62742)
        ListOrderLabels(24) = Reporting.StringTable.ReadString(62773)
        ListOrderLabels(25) = Reporting.StringTable.ReadString(62792)
        ListOrderLabels(26) = Reporting.StringTable.ReadString(62813)
        ListOrderLabels(27) = Reporting.StringTable.ReadString(14010)
        ListOrderLabels(28) = Reporting.StringTable.ReadString(62834)
        ListOrderLabels(29) = Reporting.StringTable.ReadString(62879)
        ListOrderLabels(30) = Reporting.StringTable.ReadString(62924)
        ListOrderLabels(31) = Reporting.StringTable.ReadString(62973)
        ListOrderLabels(32) = Reporting.StringTable.ReadString(63014)
        ListOrderLabels(33) = Reporting.StringTable.ReadString(63057)
        ListOrderLabels(34) = Reporting.StringTable.ReadString(63102)
        ListOrderLabels(35) = Reporting.StringTable.ReadString(53767)
        ListOrderLabels(36) = Reporting.StringTable.ReadString(63145)
        ListOrderLabels(37) = Reporting.StringTable.ReadString(9382)
        ListOrderLabels(38) = Reporting.StringTable.ReadString(63194)
        ListOrderLabels(39) = Reporting.StringTable.ReadString(63209)
        ListOrderLabels(40) = Reporting.StringTable.ReadString(63224)
        ListOrderLabels(41) = Reporting.StringTable.ReadString(63267)
        ListOrderLabels(42) = Reporting.StringTable.ReadString(63302)
        ListOrderLabels(43) = Reporting.StringTable.ReadString(63339)
        ListOrderLabels(44) = Reporting.StringTable.ReadString(26792)
        ListOrderLabels(45) = Reporting.StringTable.ReadString(26815)
        ListOrderLabels(46) = Reporting.StringTable.ReadString(38132)
        ListOrderLabels(47) = Reporting.StringTable.ReadString(63376)
        ListOrderLabels(48) = Reporting.StringTable.ReadString(24508)

        GetListBox03().Items.Clear()


        Dim i As Integer
        Dim j As Integer

        ' Extends a stored order array that is shorter than the label table and gives each new
        ' slot its own index. For example, an array of length 45 gives i = 44, is resized to
        ' 0..48, and slots 45 to 48 receive 45 to 48 while the existing custom order is preserved.
        If _scatterPlot.PaintListBoxOrder.Length - 1 < _scatterPlot.NumPaintListBoxOrder Then
            i = _scatterPlot.PaintListBoxOrder.Length - 1
            ReDim Preserve _scatterPlot.PaintListBoxOrder(_scatterPlot.NumPaintListBoxOrder)
            For j = i + 1 To _scatterPlot.NumPaintListBoxOrder
                _scatterPlot.PaintListBoxOrder(j) = j
            Next
        End If
        ' Each order value must lie in 0 to 48, or the label lookup throws
        ' IndexOutOfRangeException; a repeated value shows the same label twice.
        For i = 0 To _scatterPlot.NumPaintListBoxOrder
            Dim temp = GetListBox03().Items.Add(ListOrderLabels(_scatterPlot.PaintListBoxOrder(i)))
        Next i
        ' xtraOrder must be -1, which clears the selection, or a valid slot from 0 to 48, or the
        ' ListBox throws ArgumentOutOfRangeException.
        GetListBox03().SelectedIndex = xtraOrder
    End Sub

    ''' <summary>
    ''' Only label indices 0 to 3 are filled. If NumEntryOrder is above 3, the extra array elements
    ''' stay Nothing, and any EntryOrder value pointing to them adds a Nothing item.
    ''' </summary>
    Private Sub FillLegendEntryList(ByVal xtraOrder As Integer)

        GetListBox01().Items.Clear()
        ' The array size follows NumEntryOrder, so EntryOrder values above that bound throw when
        ' used as indices in the loop below.
        Dim ListOrderLabelsLeg(_scatterPlot.Legend.NumEntryOrder) As String
        ListOrderLabelsLeg(0) = Reporting.StringTable.ReadString(26756)
        ListOrderLabelsLeg(1) = Reporting.StringTable.ReadString(26769)
        ListOrderLabelsLeg(2) = Reporting.StringTable.ReadString(26792)
        ListOrderLabelsLeg(3) = Reporting.StringTable.ReadString(26815)

        Dim i As Integer
        For i = 0 To _scatterPlot.Legend.NumEntryOrder
            Dim temp = GetListBox01().Items.Add(ListOrderLabelsLeg(_scatterPlot.Legend.EntryOrder(i)))
        Next i
        GetListBox01().SelectedIndex = xtraOrder
    End Sub

    ''' <summary>
    ''' Always lists exactly four slots, taking labels from _stringArrayC through BorderOrderHort,
    ''' so BorderOrderHort must have at least four entries that are valid indices into
    ''' _stringArrayC.
    ''' </summary>
    Private Sub FillBorderHortList(ByVal xtraOrder As Integer)

        GetListBoxA().Items.Clear()
        Dim i As Integer
        For i = 0 To 3
            Dim temp = GetListBoxA().Items.Add(_stringArrayC(_scatterPlot.BorderOrderHort(i)))
        Next
        GetListBoxA().SelectedIndex = xtraOrder
    End Sub

    ''' <summary>
    ''' Vertical counterpart of FillBorderHortList: it reads BorderOrderVert and fills GetListBox1
    ''' under the same four-slot rule.
    ''' </summary>
    Private Sub FillBorderVertList(ByVal xtraOrder As Integer)

        GetListBox1().Items.Clear()
        Dim i As Integer
        For i = 0 To 3
            Dim temp = GetListBox1().Items.Add(_stringArrayC(_scatterPlot.BorderOrderVert(i)))
        Next
        GetListBox1().SelectedIndex = xtraOrder
    End Sub

End Class
End Namespace
