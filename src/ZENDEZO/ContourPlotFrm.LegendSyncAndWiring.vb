' Keeps the contour plot's legend, axis and ordering settings in step with the form's controls,
' and starts the background render. Methods that wire events do so only while _initialized is
' False, so later calls just refresh control values. Values flow from ContourPlot into radio
' buttons, combo boxes and list boxes, and axis scales and value labels are written back into
' ContourPlot. StartPlotWorker starts RenderWorker only when _currentLevel and _loadPhase are both
' 0, and records in _dataOffset whether the run was started (0) or not (1).
Imports RenlevoControls
Imports Reporting
Imports Reporting.ContourRenderer
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form


    'Internal vars

    Private Sub LoadLegendPosition()

        ' Handlers are attached only while _initialized is False, so a later call does not attach
        ' them again and make each CheckedChanged run OnLegendPositionRadioChanged more than once.
        If Not _initialized Then
            AddHandler GetRadioButton5().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton42().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton32().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton04().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton01().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton13().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton12().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton07().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton03().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton11().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton10().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton9().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton06().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton02().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton8().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton7().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton6().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton05().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton2().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton1().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton08().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton4().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton3().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton22().CheckedChanged, AddressOf OnLegendPositionRadioChanged
            AddHandler GetRadioButton14().CheckedChanged, AddressOf OnLegendPositionRadioChanged
        End If

        ' Inside picks one of two groups of buttons, and Position picks the button within it; for
        ' example Inside 1 with Position 10 checks RadioButton9. Positions with no case (12 for
        ' Inside 0; 6, 8, 9 and 11 for Inside 1) and any other Inside value leave the current
        ' check unchanged.
        Select Case ContourPlot.Legend.Inside
            Case 0
                Select Case ContourPlot.Legend.Position
                    ' Setting Checked raises CheckedChanged, so once the handlers above are
                    ' attached, OnLegendPositionRadioChanged also runs during this load.
                    Case 0 : GetRadioButton5().Checked = True
                    Case 1 : GetRadioButton42().Checked = True
                    Case 2 : GetRadioButton32().Checked = True
                    Case 3 : GetRadioButton2().Checked = True
                    Case 4 : GetRadioButton1().Checked = True
                    Case 5 : GetRadioButton08().Checked = True
                    Case 6 : GetRadioButton04().Checked = True
                    Case 7 : GetRadioButton03().Checked = True
                    Case 8 : GetRadioButton02().Checked = True
                    Case 9 : GetRadioButton07().Checked = True
                    Case 10 : GetRadioButton06().Checked = True
                    Case 11 : GetRadioButton05().Checked = True
                    Case 13 : GetRadioButton4().Checked = True
                    Case 14 : GetRadioButton3().Checked = True
                    Case 15 : GetRadioButton22().Checked = True
                    Case 16 : GetRadioButton14().Checked = True
                End Select

            Case 1
                Select Case ContourPlot.Legend.Position
                    Case 0 : GetRadioButton01().Checked = True
                    Case 1 : GetRadioButton13().Checked = True
                    Case 2 : GetRadioButton12().Checked = True
                    Case 3 : GetRadioButton8().Checked = True
                    Case 4 : GetRadioButton7().Checked = True
                    Case 5 : GetRadioButton6().Checked = True
                    Case 7 : GetRadioButton11().Checked = True
                    Case 10 : GetRadioButton9().Checked = True
                    Case 12 : GetRadioButton10().Checked = True
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' TxT picks the event: 0 reacts when focus leaves the box, 1 reacts on every text change, and
    ''' any other value attaches nothing.
    ''' </summary>
    Private Sub SetTextBoxValue(ByVal TxT As Int32, ByRef TB As RenlevoControls.TextBoxNC, ByVal Val As String)
        If Not _initialized Then
            Select Case TxT
                Case 0
                    AddHandler TB.Leave, AddressOf OnEditorTextModified

                Case 1
                    AddHandler TB.TextChanged, AddressOf OnEditorTextModified

            End Select
        End If
        ' The text is set after wiring, so with TxT 1 a changed value can already raise
        ' OnEditorTextModified here.
        TB.Text = Val

    End Sub

    ''' <summary>
    ''' An index of 0 gives AxisScale 0 and disables CBScale; any other index, including -1 for no
    ''' selection, gives 1 and enables it. AxisScale is ByRef, so the caller's variable receives the
    ''' result.
    ''' </summary>
    Private Sub SyncComboBoxToggle(ByRef CBOrig As ComboBox, ByRef CBScale As ComboBox, ByRef AxisScale As Int32)
        Dim I As Int32
        I = CBOrig.SelectedIndex


        Select Case I
            Case 0
                AxisScale = 0
                CBScale.Enabled = False
            Case Else
                AxisScale = 1
                CBScale.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' NumAxis 0 sets axes 3 and 2 from ComboBox13, and NumAxis 1 sets axes 0 and 1 from
    ''' ComboBox43. Scale is SelectedIndex + 1, so the first item gives 1 and the second gives 2.
    ''' With no selection the scale is 0, which matches neither inner case and leaves the panels and
    ''' buttons as they were.
    ''' </summary>
    Private Sub ApplyAxisScale(ByVal NumAxis As Int32)

        Select Case NumAxis
            Case 0

                ContourPlot.Axis(3).Scale = GetComboBox13().SelectedIndex + 1
                ContourPlot.Axis(2).Scale = GetComboBox13().SelectedIndex + 1

                Select Case ContourPlot.Axis(2).Scale
                    Case 1
                        Panel54.Enabled = False
                        GetButtonThree2().Enabled = True
                        GetButtonFour().Enabled = True
                    Case 2
                        Panel54.Enabled = True
                        GetButtonThree2().Enabled = False
                        GetButtonFour().Enabled = False

                End Select

            Case 1

                ContourPlot.Axis(0).Scale = GetComboBox43().SelectedIndex + 1
                ContourPlot.Axis(1).Scale = GetComboBox43().SelectedIndex + 1

                Select Case ContourPlot.Axis(1).Scale
                    Case 1
                        Panel83.Enabled = False
                        GetButtonOne().Enabled = True
                        GetButtonTwo2().Enabled = True
                    Case 2
                        Panel83.Enabled = True
                        GetButtonOne().Enabled = False
                        GetButtonTwo2().Enabled = False

                End Select

        End Select

        ' This runs for every NumAxis, including values that changed no axis.
        Call UpdateControlStates()

    End Sub

    ''' <summary>
    ''' The array has NumOrder + 1 slots but indexes 0 to 17 are filled, so NumOrder must be at
    ''' least 17.
    ''' </summary>
    Private Sub FillOrderListBox(ByVal GNum As Int32)

        GetListBoxB().Items.Clear()
        Dim EnO As Object() = New Object(ContourPlot.NumOrder) {}
        EnO(0) = StringTable.ReadString(16507)
        EnO(1) = StringTable.ReadString(8223)
        EnO(2) = StringTable.ReadString(132508)
        EnO(3) = StringTable.ReadString(62069)
        EnO(4) = StringTable.ReadString(62114)
        EnO(5) = StringTable.ReadString(62159)
        EnO(6) = StringTable.ReadString(62182)
        EnO(7) = StringTable.ReadString(62209)
        EnO(8) = StringTable.ReadString(62234)
        EnO(9) = StringTable.ReadString(62257)
        EnO(10) = StringTable.ReadString(62284)
        EnO(11) = StringTable.ReadString(139272)
        EnO(12) = StringTable.ReadString(133321)
        EnO(13) = StringTable.ReadString(139305)
        EnO(14) = StringTable.ReadString(26792)
        EnO(15) = StringTable.ReadString(26815)
        EnO(16) = StringTable.ReadString(38132)
        EnO(17) = StringTable.ReadString(24508)

        For I As Int32 = 0 To ContourPlot.NumOrder
            GetListBoxB().Items.Add(EnO(ContourPlot.Order(I)))
        Next

        ' GNum must be a valid row; ListBox throws ArgumentOutOfRangeException otherwise.
        GetListBoxB().SelectedIndex = GNum

    End Sub

    Private Sub FillLegendEntryList(ByVal GNum As Int32)

        GetListBox().Items.Clear()
        Dim EnO(ContourPlot.Legend.NumEntryOrder) As String
        EnO(0) = StringTable.ReadString(26756)
        EnO(1) = StringTable.ReadString(139334)
        EnO(2) = StringTable.ReadString(26792)
        EnO(3) = StringTable.ReadString(26815)
        For I As Int32 = 0 To ContourPlot.Legend.NumEntryOrder
            GetListBox().Items.Add(EnO(ContourPlot.Legend.EntryOrder(I)))
        Next

        GetListBox().SelectedIndex = GNum

    End Sub

    Private Sub DisableLegendTitleBox()

        ContourPanel09.Enabled = False

    End Sub

    Private Sub SyncSymbolLabels()

        Dim SymbolType As Int32
        ' With no selection, SelectedIndex + 1 is 0; that skips the _sLabOrder lookup and passes 0
        ' on. Otherwise the 1-based position is mapped through _sLabOrder.
        SymbolType = CheckedList01().SelectedIndex + 1
        If SymbolType > 0 Then SymbolType = _sLabOrder(SymbolType)
        GetPanel24().Enabled = False

        ContourPlot.Legend.NumSLab = ContourPlot.ExtraSymbols.NumRefs
        ' ReDim Preserve keeps the existing labels and makes NumRefs + 1 slots, dropping trailing
        ' labels when there are fewer references.
        ReDim Preserve ContourPlot.Legend.SymbolLabels(ContourPlot.ExtraSymbols.NumRefs)
        Call PopulateRefSymbolList(SymbolType)

    End Sub

    Private Sub StartPlotWorker()

        ' Nothing is started before the form is initialized, so setting control values during load
        ' does not start a render.
        If Not _initialized Then Exit Sub

        ' _currentLevel = 1 marks a render as running; this guard also keeps RunWorkerAsync from
        ' being called while the worker is busy, which would throw InvalidOperationException.
        If _currentLevel = 0 And _loadPhase = 0 Then
            _currentLevel = 1

            If PlotInput.SPL.GraphicsInitType = 1 Then
                ' When GraphicsInitType is 1 and the limits were flagged as changed, the data is
                ' regenerated before rendering and the flag is cleared so the next run reuses it.
                If _dataLimitsChanged = 1 Then
                    FillRandomContourData(ContourPlot.DataLimits, PlotInput)
                    _dataLimitsChanged = 0
                End If
            End If

            _dataOffset = 0
            ' The plot and its input go to the worker as one object array argument.
            RenderWorker.RunWorkerAsync(New Object() {ContourPlot, PlotInput})
        Else
            _dataOffset = 1
        End If

    End Sub

    Private Sub RebuildVerticalLabels()

        Dim MaxRef As Int32
        Dim MultiRefStored As Int32
        Dim II As Int32
        Dim K As Int32
        Dim Lab As String
        Dim VLabIndex As Int32

        ' MaxRef keeps the old upper bound, and the deep clones keep the old labels after the
        ' array is replaced below.
        MaxRef = ContourPlot.Legend.NumVLab
        Dim VLabTemp(MaxRef) As LegendGroupType
        For II = 0 To ContourPlot.Legend.NumVLab

            VLabTemp(II) = CType(ContourPlot.Legend.ValueLabels2(II).Clone(), LegendGroupType)
        Next

        'Find number of variables stored
        ContourPlot.Legend.NumVLab = ContourPlot.NumLines + ContourPlot.NumExtraLines
        ' ReDim without Preserve discards the old entries, so everything below comes from the
        ' VLabTemp snapshot.
        ReDim ContourPlot.Legend.ValueLabels2(ContourPlot.Legend.NumVLab)

        'Copy into legend structure
        For II = 0 To ContourPlot.NumLines
            ContourPlot.Legend.ValueLabels2(II) = CType(VLabTemp(II).Clone(), LegendGroupType)
        Next II

        'Now need to take care of additional reflines
        VLabIndex = ContourPlot.NumLines
        ' Extra lines are 1-based, and each one takes slot NumLines + II.
        For II = 1 To ContourPlot.NumExtraLines


            'See if the RefLine is currently stored
            Lab = ContourPlot.ExtraLines(II).Label
            MultiRefStored = 0
            ' Only the old extra-line slots are searched; the last match wins, and 0 means no
            ' match, since the search starts above index 0.
            For K = ContourPlot.NumLines + 1 To MaxRef
                If Lab = VLabTemp(K).RefLineLabel Then MultiRefStored = K
            Next K

            VLabIndex = VLabIndex + 1
            ' Example: NumLines = 2, old slots 3 and 4 labelled "A" and "B", and new extra lines
            ' "B" and "C". Slot 3 gets a copy of old slot 4, and slot 4 gets defaults for "C".
            If MultiRefStored > 0 Then
                ContourPlot.Legend.ValueLabels2(VLabIndex) = CType(VLabTemp(MultiRefStored).Clone(), LegendGroupType)
            Else
                ' A new reference line gets a hidden label (Show 0) with length 20, width 1 and no
                ' custom font, label or layout. Its RefLineLabel is set so the next rebuild can
                ' find it.
                With ContourPlot.Legend.ValueLabels2(VLabIndex)
                    .TxT.SetText(1, Lab)
                    .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, StringTable.ReadString(50523))
                    .Title.ApplyLayoutPreset(1)
                    .CustomFont = 0
                    .CustomLabel = 0
                    .CustomLayout = 0
                    .Length = 20
                    .Show = 0
                    .Width = 1
                    .RefLineLabel = Lab
                End With
            End If

        Next II

        Call PopulateLegendLabelList(ContourPlot.Legend.NumVLab - 1)

    End Sub

    Private Sub WireUpControls()

        Dim TP As TabPage
        Dim CTL As Control
        For Each TP In ContourTabControl.TabPages
            ' The controls are copied into an ArrayList first, because adding a control to another
            ' container removes it from TP.Controls, and that would break an enumeration over that
            ' collection.
            For Each CTL In New System.Collections.ArrayList(TP.Controls)
                SecondBlueBorderPanel.Controls.Add(CTL)
            Next
        Next

        For Each CTL2 As Control In NcPanel.Controls
            If TypeOf CTL2 Is ButtonOrange Then
                ' _buttonOrangeCount is not reset here, so it adds to whatever count it already
                ' holds.
                _buttonOrangeCount = _buttonOrangeCount + 1
                AddHandler CTL2.MouseDown, AddressOf OnButtonMouseDown
            End If
        Next

        ' Calling the handler directly with a left-button click puts the form in the same state as
        ' if FourthOrangeButton had been pressed.
        Call OnButtonMouseDown(FourthOrangeButton, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

    End Sub

End Class
End Namespace
