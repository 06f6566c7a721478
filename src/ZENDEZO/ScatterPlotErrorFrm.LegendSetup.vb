' Fills the scatter plot form's controls from the current state of `_scatterPlot`: the legend
' position radios, the bound text boxes, the axis scale combos, and the order list boxes. Event
' handlers are wired only while `_isLoaded` is False, so repeated calls refresh values without
' stacking duplicate handlers. Handlers are attached before the control values are set. Setting a
' value through a TextChanged or CheckedChanged control can therefore run its handler straight
' away. `ApplyAxisScale` writes back to the plot's axes and then calls `UpdateControlStates`. The
' list-filling methods only read the plot's stored orderings, except `LoadPaintOrderList`, which
' also extends them.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
	Partial Public Class ScatterPlotErrorFrm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Hooks every legend position radio to one shared handler, then checks the radio that
        ''' matches the legend's `Inside` flag and `Position` pair.
        ''' </summary>
        Private Sub InitLegendRadios()


            ' The guard keeps later calls from adding the same handler again, which would make
            ' each CheckedChanged run `OnLegendPositionChecked` more than once.
            If Not _isLoaded Then
                AddHandler RadioButtonThirteen.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonTwelve.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonEleven.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonFour.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonOne.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonTwentyOne.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonTwenty.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonSeven.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonThree.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonNineteen.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonEighteen.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonSeventeen.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonSix.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonTwo.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonSixteen.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonFifteen.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonFourteen.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonFive.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonTen.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonNine.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonEight.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonNcSlot4.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonNcSlot3.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonNcSlot2.CheckedChanged, AddressOf OnLegendPositionChecked
                AddHandler RadioButtonNcSlot1.CheckedChanged, AddressOf OnLegendPositionChecked
            End If

            ' Because the handlers are already attached, checking a radio below that was not yet
            ' checked raises CheckedChanged and so runs `OnLegendPositionChecked` during setup.
            With _scatterPlot
                'display the current LegendPosition

                If .Legend.Inside = 0 Then

                    ' Outside the plot area, positions 0 to 11 and 13 to 16 each map to one radio.
                    ' Position 12, any other value, or an `Inside` value other than 0 or 1 leaves
                    ' every radio as it was.
                    Select Case .Legend.Position
                        Case 0
                            RadioButtonThirteen.Checked = True
                        Case 1
                            RadioButtonTwelve.Checked = True
                        Case 2
                            RadioButtonEleven.Checked = True
                        Case 3
                            RadioButtonTen.Checked = True
                        Case 4
                            RadioButtonNine.Checked = True
                        Case 5
                            RadioButtonEight.Checked = True
                        Case 6
                            RadioButtonFour.Checked = True
                        Case 7
                            RadioButtonThree.Checked = True
                        Case 8
                            RadioButtonTwo.Checked = True
                        Case 9
                            RadioButtonSeven.Checked = True
                        Case 10
                            RadioButtonSix.Checked = True
                        Case 11
                            RadioButtonFive.Checked = True
                        Case 13
                            RadioButtonNcSlot4.Checked = True
                        Case 14
                            RadioButtonNcSlot3.Checked = True
                        Case 15
                            RadioButtonNcSlot2.Checked = True
                        Case 16
                            RadioButtonNcSlot1.Checked = True
                    End Select

                ' Inside the plot area only positions 0 to 5, 7, 10 and 12 have a radio. For
                ' example, `Inside` = 1 with `Position` = 12 checks `RadioButtonEighteen`, while
                ' `Position` = 6 checks nothing.
                ElseIf .Legend.Inside = 1 Then

                    Select Case .Legend.Position
                        Case 0
                            RadioButtonOne.Checked = True
                        Case 1
                            RadioButtonTwentyOne.Checked = True
                        Case 2
                            RadioButtonTwenty.Checked = True
                        Case 3
                            RadioButtonSixteen.Checked = True
                        Case 4
                            RadioButtonFifteen.Checked = True
                        Case 5
                            RadioButtonFourteen.Checked = True
                        Case 7
                            RadioButtonNineteen.Checked = True
                        Case 12
                            RadioButtonEighteen.Checked = True
                        Case 10
                            RadioButtonSeventeen.Checked = True
                    End Select


                End If

            End With

        End Sub

		''' <summary>
		''' Optionally hooks `OnTextBoxModified` to the box and then loads its text. `nDestroy` 0
		''' hooks Leave, 1 hooks TextChanged, and any other value hooks nothing.
		''' </summary>
		Private Sub BindTextBox(ByVal nDestroy As Integer, ByRef TB As RenlevoControls.TextBoxNC, ByVal sString As String)
			If _isLoaded = False Then
				Select Case nDestroy
					Case 0
                        AddHandler TB.Leave, AddressOf OnTextBoxModified
					Case 1
                        AddHandler TB.TextChanged, AddressOf OnTextBoxModified
				End Select
			End If
			' With the TextChanged hook in place this assignment fires `OnTextBoxModified`
			' whenever the text actually changes. With the Leave hook it does not fire until focus
			' leaves the box.
			TB.Text = sString
		End Sub

		''' <summary>
		''' Turns the scale combo's choice into a style number via `RetStyle` and shows exactly one
		''' of the two axis combos.
		''' </summary>
		Private Sub SyncComboVisibility(ByRef nScale As System.Windows.Forms.ComboBox, ByRef Axis0 As System.Windows.Forms.ComboBox, _
		ByRef Axis1 As System.Windows.Forms.ComboBox, ByRef RetStyle As Integer)
			Dim Selected As Integer

            Selected = nScale.SelectedIndex()

            ' Only index 0 gives style 0. Every other index, including -1 when nothing is
            ' selected, gives style 1 and shows `Axis1`.
            If Selected = 0 Then
                RetStyle = 0
                Axis0.Visible = True
                Axis1.Visible = False
            Else
                RetStyle = 1
                Axis0.Visible = False
                Axis1.Visible = True
            End If
        End Sub

        ''' <summary>
        ''' Same index-to-style rule as `SyncComboVisibility`, but it toggles whether the one axis
        ''' combo is enabled instead of swapping visibility: index 0 disables it, anything else
        ''' enables it.
        ''' </summary>
        Private Sub SyncComboEnabled(ByRef nScale As System.Windows.Forms.ComboBox, ByRef Axis0 As System.Windows.Forms.ComboBox, ByRef RetStyle As Integer)
            Dim Selected As Integer

            Selected = nScale.SelectedIndex()

            If Selected = 0 Then
                RetStyle = 0
                Axis0.Enabled = False
            Else
                RetStyle = 1
                Axis0.Enabled = True
            End If
        End Sub

        ''' <summary>
        ''' `nDirection` 0 sets axes 3 and 2 from `ComboBox01`; 1 sets axes 0 and 1 from
        ''' `ComboBox22`. Any other value changes no axis but still refreshes control states.
        ''' </summary>
        Private Sub ApplyAxisScale(ByVal nDirection As Integer)

            'changes a single axis scale
            With _scatterPlot

                Select Case nDirection
                    Case 0
                        ' Scale is the combo index plus one. For example, index 1 gives scale 2 on
                        ' both axes of the pair, so the pair always shares one scale.
                        .Axis(3).Scale = ComboBox01.SelectedIndex() + 1
                        .Axis(2).Scale = ComboBox01.SelectedIndex() + 1

                        ' The branch reads the scale back from the axis. Scale 1 disables the
                        ' panel and enables the two buttons, scale 2 does the reverse, and any
                        ' other value (e.g. 0 from no selection) leaves all three as they were.
                        Select Case .Axis(2).Scale
                            Case 1
                                Panel062.Enabled = False
                                ExportButton2.Enabled = True
                                PrintButton.Enabled = True
                            Case 2
                                Panel062.Enabled = True
                                ExportButton2.Enabled = False
                                PrintButton.Enabled = False
                        End Select

                    Case 1
                        .Axis(0).Scale = ComboBox22.SelectedIndex() + 1
                        .Axis(1).Scale = ComboBox22.SelectedIndex() + 1

                        ' Same pattern for the other axis pair: scale 1 disables `Panel33` and
                        ' enables the refresh and reset buttons, scale 2 reverses that.
                        Select Case .Axis(1).Scale
                            Case 1
                                Panel33.Enabled = False
                                RefreshButton.Enabled = True
                                ResetButton.Enabled = True
                            Case 2
                                Panel33.Enabled = True
                                RefreshButton.Enabled = False
                                ResetButton.Enabled = False
                        End Select
                End Select

            End With

            ' Runs after the axis scales are written so that it sees the new values.
            UpdateControlStates()
        End Sub

        ''' <summary>
        ''' Lists the 52 paint items (indices 0 to 51) in the order stored in `PaintListBoxOrder`,
        ''' then selects row `nOrder`.
        ''' </summary>
        Private Sub LoadPaintOrderList(ByVal nOrder As Integer)
            Dim lItem, lItem2 As Integer
            Dim cTemp() As String


            ' Fixing the count at 51 defines the upper index used below. `cTemp` therefore has 52
            ' slots, and every value in `PaintListBoxOrder` must fall in 0 to 51.
            _scatterPlot.NumPaintListBoxOrder = 51

            ReDim cTemp(_scatterPlot.NumPaintListBoxOrder)
            cTemp(0) = StringTable.ReadString(16507)
            cTemp(1) = StringTable.ReadString(8223)
            cTemp(2) = StringTable.ReadString(62069)
            cTemp(3) = StringTable.ReadString(62114)
            cTemp(4) = StringTable.ReadString(62159)
            cTemp(5) = StringTable.ReadString(62182)
            cTemp(6) = StringTable.ReadString(62209)
            cTemp(7) = StringTable.ReadString(62234)
            cTemp(8) = StringTable.ReadString(62257)
            cTemp(9) = StringTable.ReadString(62284)
            cTemp(10) = StringTable.ReadString(62309)
            cTemp(11) = StringTable.ReadString(62336)
            cTemp(12) = StringTable.ReadString(62367)
            cTemp(13) = StringTable.ReadString(62412)
            cTemp(14) = StringTable.ReadString(62455)
            cTemp(15) = StringTable.ReadString(62496)
            cTemp(16) = StringTable.ReadString(62541)
            cTemp(17) = StringTable.ReadString(62590)
            cTemp(18) = StringTable.ReadString(62633)
            cTemp(19) = StringTable.ReadString(62668)
            cTemp(20) = StringTable.ReadString(62705)
            cTemp(21) = StringTable.ReadString(9991)
            cTemp(22) = StringTable.ReadString(42458)
            cTemp(23) = StringTable.ReadString(62742)
            cTemp(24) = StringTable.ReadString(62773)
            cTemp(25) = StringTable.ReadString(62792)
            cTemp(26) = StringTable.ReadString(62813)
            cTemp(27) = StringTable.ReadString(14010)
            cTemp(28) = StringTable.ReadString(62834)
            cTemp(29) = StringTable.ReadString(62879)
            cTemp(30) = StringTable.ReadString(62924)
            cTemp(31) = StringTable.ReadString(62973)
            cTemp(32) = StringTable.ReadString(63014)
            cTemp(33) = StringTable.ReadString(63057)
            cTemp(34) = StringTable.ReadString(63102)
            cTemp(35) = StringTable.ReadString(53767)
            cTemp(36) = StringTable.ReadString(63145)
            cTemp(37) = StringTable.ReadString(9382)
            cTemp(38) = StringTable.ReadString(63194)
            cTemp(39) = StringTable.ReadString(63209)
            cTemp(40) = StringTable.ReadString(63224)
            cTemp(41) = StringTable.ReadString(63267)
            cTemp(42) = StringTable.ReadString(63302)
            cTemp(43) = StringTable.ReadString(63339)
            cTemp(44) = StringTable.ReadString(26792)
            cTemp(45) = StringTable.ReadString(26815)
            cTemp(46) = StringTable.ReadString(38132)
            cTemp(47) = StringTable.ReadString(63376)
            cTemp(48) = StringTable.ReadString(24508)
            cTemp(49) = StringTable.ReadString(356297)
            cTemp(50) = StringTable.ReadString(356322)
            cTemp(51) = StringTable.ReadString(114366)

            'fill the box
            ListBox2.Items.Clear()

            With _scatterPlot
                'if points and other tthings have been added, add to list
                If UBound(.PaintListBoxOrder) < .NumPaintListBoxOrder Then
                    ' A stored order shorter than the item set is extended rather than rebuilt, so
                    ' the user's existing order is kept and new items land at the end.
                    lItem2 = UBound(.PaintListBoxOrder)
                    ReDim Preserve .PaintListBoxOrder(.NumPaintListBoxOrder)
                    ' New slots hold their own index. For example, an old upper bound of 47 gives
                    ' slots 48 to 51 the values 48 to 51. A longer stored order is left as is and
                    ' its extra entries are not listed.
                    For lItem = lItem2 + 1 To .NumPaintListBoxOrder
                        .PaintListBoxOrder(lItem) = lItem
                    Next lItem
                End If


            End With

            ' Row `lItem` shows the name whose index is stored at `PaintListBoxOrder(lItem)`, so
            ' the list reflects paint order rather than `cTemp` order.
            For lItem = 0 To _scatterPlot.NumPaintListBoxOrder
                lItem2 = ListBox2.Items.Add(cTemp(_scatterPlot.PaintListBoxOrder(lItem)))
            Next lItem
            ' `nOrder` must be -1 to 51. Any other value makes the ListBox setter throw.
            ListBox2.SelectedIndex = nOrder
        End Sub

        ''' <summary>
        ''' Lists the legend entries in `EntryOrder` order and selects row `nOrder`. Each value in
        ''' `EntryOrder` picks one of the labels in `cLegendNames`.
        ''' </summary>
        Private Sub FillLegendEntryList(ByVal nOrder As Integer)
            Dim lItem As Integer

            ListBox1.Items.Clear()

            ' The array's upper bound is `NumEntryOrder`, but only indices 0 to 3 receive labels
            ' below.
            Dim cLegendNames(_scatterPlot.Legend.NumEntryOrder) As String

            'fill the labels with default strings
            cLegendNames(0) = StringTable.ReadString(26756)
            cLegendNames(1) = StringTable.ReadString(26769)
            cLegendNames(2) = StringTable.ReadString(26792)
            cLegendNames(3) = StringTable.ReadString(26815)

            'fill the box
            For lItem = 0 To _scatterPlot.Legend.NumEntryOrder
                ' Row `lItem` shows the label at the index stored in `EntryOrder(lItem)`, not the
                ' label at `lItem` itself.
                ListBox1.Items.Add(cLegendNames(_scatterPlot.Legend.EntryOrder(lItem)))
            Next lItem
            ListBox1.SelectedIndex = nOrder
        End Sub

        ''' <summary>
        ''' Shows the four horizontal border entries in `BorderOrderHort` order, using `_axisLabels`
        ''' for their text. It shares `ListBox01` with `FillBorderVertList`, so whichever runs last
        ''' decides the list's contents.
        ''' </summary>
        Private Sub FillBorderHortList(ByVal nOrder As Integer)
            Dim lItem As Integer

            'fill the box
            ListBox01.Items.Clear()
            For lItem = 0 To 3
                ' Each value in `BorderOrderHort` is an index into `_axisLabels`, so the four
                ' stored values set both the text and the order of the rows.
                ListBox01.Items.Add(_axisLabels(_scatterPlot.BorderOrderHort(lItem)))
            Next lItem
            ListBox01.SelectedIndex = nOrder
        End Sub

        ''' <summary>
        ''' Vertical counterpart of `FillBorderHortList`. It clears and refills the same
        ''' `ListBox01`, here from `BorderOrderVert`.
        ''' </summary>
        Private Sub FillBorderVertList(ByVal nOrder As Integer)
            Dim lItem As Integer

            'fill the box
            ListBox01.Items.Clear()
            For lItem = 0 To 3
                ListBox01.Items.Add(_axisLabels(_scatterPlot.BorderOrderVert(lItem)))
            Next lItem
            ListBox01.SelectedIndex = nOrder
        End Sub
    End Class
End Namespace
