' Copies the plot's legend, layout, axis-scale and list-order settings from Plot into the form's
' controls, and enables or shows the dependent controls to match. Event handlers are attached only
' while _isInitialized is false, so later loads just set values on controls that are already
' wired. Legend placement is chosen from Plot.Legend.Inside together with Plot.Legend.Position.
' Axis-scale changes go the other way: combo indexes are written back into Plot.Axis, and then
' UpdateGridControls runs. The two list fillers build arrays of string-table captions and list
' them in the order Plot stores.
Option Strict Off
Option Explicit On

Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form
#Region "ScatterPlot3DFrm"

    ''' <summary>
    ''' Attaches the handlers before setting Checked, so once it is wired, checking a button here
    ''' raises CheckedChanged and runs OnLegendPositionChecked during the load itself.
    ''' </summary>
    Private Sub SyncLegendRadioButtons()
        If Not _isInitialized Then
            AddHandler RadioOptionThirteen.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionTwelve.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionEleven.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionFour.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionOne.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionTwentyOne.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionTwenty.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionSeven.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionThree.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionNineteen.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionEighteen.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionSeventeen.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionSix.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionTwo.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionSixteen.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionFifteen.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionFourteen.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionFive.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionTen.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionNine.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioOptionEight.CheckedChanged, AddressOf OnLegendPositionChecked
        End If

		' Outside the plot (No), positions 0 to 11 each map to one button. Inside (Yes), only 0 to
		' 5, 7, 10 and 12 are mapped. A position with no case leaves every button as it was. For
		' example, Inside=Yes with Position=12 checks RadioOptionEighteen, but Inside=No with
		' Position=12 checks nothing.
		Select Case Plot.Legend.Inside
			Case Enums._YesNo.No
				Select Case Plot.Legend.Position
					Case 0 : RadioOptionThirteen.Checked = True
					Case 1 : RadioOptionTwelve.Checked = True
					Case 2 : RadioOptionEleven.Checked = True
					Case 3 : RadioOptionTen.Checked = True
					Case 4 : RadioOptionNine.Checked = True
					Case 5 : RadioOptionEight.Checked = True
					Case 6 : RadioOptionFour.Checked = True
					Case 7 : RadioOptionThree.Checked = True
					Case 8 : RadioOptionTwo.Checked = True
					Case 9 : RadioOptionSeven.Checked = True
					Case 10 : RadioOptionSix.Checked = True
					Case 11 : RadioOptionFive.Checked = True
				End Select
			Case Enums._YesNo.Yes
				Select Case Plot.Legend.Position
					Case 0 : RadioOptionOne.Checked = True
					Case 1 : RadioOptionTwentyOne.Checked = True
					Case 2 : RadioOptionTwenty.Checked = True
					Case 3 : RadioOptionSixteen.Checked = True
					Case 4 : RadioOptionFifteen.Checked = True
					Case 5 : RadioOptionFourteen.Checked = True
					Case 7 : RadioOptionNineteen.Checked = True
					Case 12 : RadioOptionEighteen.Checked = True
					Case 10 : RadioOptionSeventeen.Checked = True
				End Select
		End Select
	End Sub
    ''' <summary>
    ''' Show_2D checks RadioButton1, and every other Display value checks the second button, so
    ''' exactly one of the pair ends up checked.
    ''' </summary>
    Private Sub LoadLayoutRadios()
        If Not _isInitialized Then
            AddHandler GetRadioButton2().CheckedChanged, AddressOf LayoutRadioChanged
            AddHandler RadioButton1.CheckedChanged, AddressOf LayoutRadioChanged
        End If
        If Plot.Layout3D.Display = Enums._Display.Show_2D Then
            RadioButton1.Checked = True
        Else
            GetRadioButton2().Checked = True
        End If

    End Sub
    ''' <summary>
    ''' Mode 0 fires OnEditorModified when focus leaves the box, mode 1 fires it on every text
    ''' change, and any other mode attaches nothing. Because the text is assigned after wiring, with
    ''' mode 1 on the first load this assignment can itself raise OnEditorModified.
    ''' </summary>
    Private Sub SetTextBoxValue(ByVal mode As Integer, ByRef textBox As TextBoxNC, ByVal value As String)
        If Not _isInitialized Then
            Select Case mode
                Case 0
                    AddHandler textBox.Leave, AddressOf OnEditorModified
                Case 1
                    AddHandler textBox.TextChanged, AddressOf OnEditorModified
            End Select
        End If
        textBox.Text = value
    End Sub
    ''' <summary>
    ''' Only index 0 shows firstCombo and sets formatIndex to 0. Every other index, including -1
    ''' when nothing is selected, shows secondCombo and sets formatIndex to 1.
    ''' </summary>
    Private Sub ToggleComboVisibility(ByRef selector As ComboBox, ByRef firstCombo As ComboBox, ByRef secondCombo As ComboBox, ByRef formatIndex As Integer)
        Dim j As Integer = selector.SelectedIndex
        Select Case j
            Case 0
                formatIndex = 0
                firstCombo.Visible = True
                secondCombo.Visible = False
            Case Else 'All the rest
                formatIndex = 1
                firstCombo.Visible = False
                secondCombo.Visible = True
        End Select
    End Sub
    ''' <summary>
    ''' Index 0 disables the target and sets formatIndex to 0. Any other index, including -1,
    ''' enables it and sets formatIndex to 1.
    ''' </summary>
    Private Sub ToggleComboEnabled(ByRef selector As ComboBox, ByRef target As ComboBox, ByRef formatIndex As Integer)
        Dim j As Integer = selector.SelectedIndex
        Select Case j
            Case 0
                formatIndex = 0
                target.Enabled = False
            Case Else 'All the rest
                formatIndex = 1
                target.Enabled = True
        End Select
    End Sub
    ''' <summary>
    ''' Group 0 drives axes 2 and 3, group 1 drives axes 0 and 1, and group 2 drives axis 4 alone.
    ''' The scale is the combo index plus one, so index 0 gives 1 and index 1 gives 2.
    ''' </summary>
    Private Sub UpdateAxisScale(ByVal axisGroup As Integer)
        Select Case axisGroup
            Case 0
                Plot.Axis(2).Scale = GetScatterComboBox1().SelectedIndex + 1
                Plot.Axis(3).Scale = GetScatterComboBox1().SelectedIndex + 1
                ' Both axes of the pair were just set to the same value, so testing one covers
                ' both. The log-format check reads the other axis of the pair. Any scale other
                ' than 1 or 2 leaves the panel and buttons unchanged. For example, with no
                ' selection, -1 + 1 gives 0.
                Select Case Plot.Axis(3).Scale
                    Case 1
                        ScatterPanel5.Enabled = False
                        GetButton04().Enabled = True
                        GetButton03().Enabled = True
                    ' At scale 2 the panel is enabled, and the two buttons stay usable only when
                    ' LogFormat is 0.
                    Case 2
                        ScatterPanel5.Enabled = True
                        If Plot.Axis(2).LogFormat = 0 Then
                            GetButton04().Enabled = True
                            GetButton03().Enabled = True
                        Else
                            GetButton04().Enabled = False
                            GetButton03().Enabled = False
                        End If
                End Select
            Case 1
                Plot.Axis(0).Scale = GetComboBoxFirst().SelectedIndex + 1
                Plot.Axis(1).Scale = GetComboBoxFirst().SelectedIndex + 1
                Select Case Plot.Axis(1).Scale
                    Case 1
                        PanelFirst.Enabled = False
                        GetButton012().Enabled = True
                        GetButton022().Enabled = True
                    Case 2
                        PanelFirst.Enabled = True
                        If Plot.Axis(0).LogFormat = 0 Then
                            GetButton012().Enabled = True
                            GetButton022().Enabled = True
                        Else
                            GetButton012().Enabled = False
                            GetButton022().Enabled = False
                        End If
                End Select
            ' Axis 4 has a single button, but it follows the same scale-1 and scale-2 rules as the
            ' paired groups.
            Case 2
                Plot.Axis(4).Scale = ComboBoxSlot49.SelectedIndex + 1
                Select Case Plot.Axis(4).Scale
                    Case 1
                        PanelSlot50.Enabled = False
                        GetButtonSlot28().Enabled = True
                    Case 2
                        PanelSlot50.Enabled = True
                        If Plot.Axis(4).LogFormat = 0 Then
                            GetButtonSlot28().Enabled = True
                        Else
                            GetButtonSlot28().Enabled = False
                        End If
                End Select
        End Select
        ' Runs for every axisGroup value, including ones that match no case above.
        UpdateGridControls()
    End Sub
    Private Sub FillPaintListBox(ByVal selectedIndex As Integer)
        ' NumPaintListBoxOrder is used as an upper bound, so the caption array below has 49 slots,
        ' 0 to 48.
        Plot.NumPaintListBoxOrder = 48
        Dim s(Plot.NumPaintListBoxOrder) As String

        s(0) = StringTable.ReadString(16507)
        s(1) = StringTable.ReadString(8223)
        s(2) = StringTable.ReadString(62069)
        s(3) = StringTable.ReadString(62114)
        s(4) = StringTable.ReadString(62159)
        s(5) = StringTable.ReadString(62182)
        s(6) = StringTable.ReadString(62209)
        s(7) = StringTable.ReadString(62234)
        s(8) = StringTable.ReadString(62257)
        s(9) = StringTable.ReadString(62284)
        s(10) = StringTable.ReadString(62309)
        s(11) = StringTable.ReadString(62336)
        s(12) = StringTable.ReadString(62367)
        s(13) = StringTable.ReadString(62412)
        s(14) = StringTable.ReadString(62455)
        s(15) = StringTable.ReadString(62496)
        s(16) = StringTable.ReadString(62541)
        s(17) = StringTable.ReadString(62590)
        s(18) = StringTable.ReadString(62633)
        s(19) = StringTable.ReadString(62668)
        s(20) = StringTable.ReadString(62705)
        s(21) = StringTable.ReadString(9991)
        s(22) = StringTable.ReadString(42458)
        s(23) = StringTable.ReadString(62742)
        s(24) = StringTable.ReadString(62773)
        s(25) = StringTable.ReadString(62792)
        s(26) = StringTable.ReadString(62813)
        s(27) = StringTable.ReadString(14010)
        s(28) = StringTable.ReadString(62834)
        s(29) = StringTable.ReadString(62879)
        s(30) = StringTable.ReadString(62924)
        s(31) = StringTable.ReadString(62973)
        s(32) = StringTable.ReadString(63014)
        s(33) = StringTable.ReadString(63057)
        s(34) = StringTable.ReadString(63102)
        s(35) = StringTable.ReadString(53767)
        s(36) = StringTable.ReadString(63145)
        s(37) = StringTable.ReadString(9382)
        s(38) = StringTable.ReadString(63194)
        s(39) = StringTable.ReadString(63209)
        s(40) = StringTable.ReadString(63224)
        s(41) = StringTable.ReadString(63267)
        s(42) = StringTable.ReadString(63302)
        s(43) = StringTable.ReadString(63339)
        s(44) = StringTable.ReadString(26792)
        s(45) = StringTable.ReadString(26815)
        s(46) = StringTable.ReadString(38132)
        s(47) = StringTable.ReadString(63376)
        s(48) = StringTable.ReadString(24508)

        ListBoxSecond.Items.Clear()


		Dim k As Integer
		Dim i As Integer

		' Extends an order saved with fewer entries. For example, if its upper bound is 45, it is
		' resized to 48 with entries 0 to 45 kept, and 46, 47 and 48 get their own index as their
		' position.
		If UBound(Plot.PaintListBoxOrder) < Plot.NumPaintListBoxOrder Then
			k = UBound(Plot.PaintListBoxOrder)
			ReDim Preserve Plot.PaintListBoxOrder(Plot.NumPaintListBoxOrder)
			For i = k + 1 To Plot.NumPaintListBoxOrder
				Plot.PaintListBoxOrder(i) = i
			Next i
		End If

		Dim j As Integer
		' Row j shows the caption at index PaintListBoxOrder(j), so the list follows the saved
		' order, and every stored value has to lie between 0 and 48.
		For j = 0 To Plot.NumPaintListBoxOrder
			k = ListBoxSecond.Items.Add(s(Plot.PaintListBoxOrder(j)))
        Next
		' selectedIndex has to be -1 or a row from 0 to 48.
		ListBoxSecond.SelectedIndex = selectedIndex
	End Sub
    Private Sub FillLegendEntryList(ByVal selectedIndex As Integer)
        ListBoxFirst.Items.Clear()
        ' Only captions 0 to 3 are filled, so each EntryOrder value picks one of these four.
        ' Unlike the paint list, the order array is not extended here.
        Dim s(Plot.Legend.NumEntryOrder) As String
        s(0) = StringTable.ReadString(26756)
        s(1) = StringTable.ReadString(26769)
        s(2) = StringTable.ReadString(26792)
        s(3) = StringTable.ReadString(26815)
		Dim j As Integer
		Dim k As Integer
        ' Row j shows the caption at index EntryOrder(j), following the legend's stored entry
        ' order.
        For j = 0 To Plot.Legend.NumEntryOrder : k = ListBoxFirst.Items.Add(s(Plot.Legend.EntryOrder(j))) : Next
        ListBoxFirst.SelectedIndex = selectedIndex
	End Sub
    Private Sub EmptyHandler()
    End Sub
    ''' <summary>
    ''' Only the panel is disabled; no plot setting is changed.
    ''' </summary>
    Private Sub DisableLegendControl()
        GetPanelP().Enabled = False
	End Sub
    Private Sub UpdateLegendSlabs()

		' Adding one turns "no selection" (-1) into 0, which skips the row lookup, so 0 is passed
		' on unchanged. Selecting the first item gives 1, which is then looked up in _intArray2.
		Dim NewIndex As Integer = GetCheckedListBoxNc2().SelectedIndex + 1
		If NewIndex > 0 Then NewIndex = _intArray2(NewIndex) 'Get corresponding Row Index
		GetPanel062().Enabled = False
		' Sets the legend's symbol-label count to the reference count. The label array is then
		' resized to that upper bound, keeping existing labels, before FillRefList is called.
		Plot.Legend.NumSLab = Plot.ExtraSymbols.NumRefs
		ReDim Preserve Plot.Legend.SymbolLabels(Plot.ExtraSymbols.NumRefs)
		FillRefList(NewIndex)
    End Sub
#End Region
End Class
End Namespace
