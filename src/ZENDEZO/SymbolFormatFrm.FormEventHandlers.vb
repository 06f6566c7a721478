' Handles the events of a symbol-format dialog that shows one split button per symbol group index,
' from 0 to GlobalSettings.DefaultEndIndex. InitializeSplitButtons fills the _splitButtons array,
' and a later timer tick wires each button's events and redraws every button image. The
' UseAltImages switch decides throughout whether the 3D or the plain variant of each editor,
' drawing routine and default set is used. Several handlers end in RefreshState, which rebuilds
' the plot form from the shared SymbolGroups and resets _fillGroupIndex.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SymbolFormatFrm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Attached to every button at run time in OnFormLoad. The group to edit comes from the
    ''' trailing number of the sender's Name, not from its position in _splitButtons, so renaming a
    ''' button changes which group it edits.
    ''' </summary>
    Private Sub OnCustomButtonClicked(ByVal sender As Object, ByVal e As EventArgs)

        Dim SB As RenlevoControls.SplitButton
        Dim SearchTest, tStr As String

        SB = CType(sender, RenlevoControls.SplitButton)

        tStr = ""
        SearchTest = ""
        SeriesModule.SplitTrailingInteger(SB.Name, tStr, SymbolGroups.Grp)

        ' Both branches build the same search string and differ only in the editor they open.
        ' Group 0 and the last group get fixed suffixes. Any other group embeds its index between
        ' two table strings: group 5 yields the source name, then string 179990, then "5", then
        ' string 37224.
        If UseAltImages Then
            If SymbolGroups.Grp = 0 Then
                SearchTest = _sourceFileName & StringTable.ReadString(179960)
            ElseIf SymbolGroups.Grp = GlobalSettings.DefaultEndIndex Then
                SearchTest = _sourceFileName & StringTable.ReadString(179973)
            Else
                SearchTest = _sourceFileName & StringTable.ReadString(179990) & CStr(SymbolGroups.Grp) & StringTable.ReadString(37224)
            End If
            AxisHelper.ShowSymbol3DFormForButton(SearchTest, SB, SymbolGroups, _formFileName, _fillGroups, False, _selectedSymbolIndex)
        Else
            If SymbolGroups.Grp = 0 Then
                SearchTest = _sourceFileName & StringTable.ReadString(179960)
            ElseIf SymbolGroups.Grp = GlobalSettings.DefaultEndIndex Then
                SearchTest = _sourceFileName & StringTable.ReadString(179973)
            Else
                SearchTest = _sourceFileName & StringTable.ReadString(179990) & CStr(SymbolGroups.Grp) & StringTable.ReadString(37224)
            End If
            AxisHelper.ShowSymbolFormForButton(SearchTest, SB, SymbolGroups, _formFileName, _fillGroups, False, _selectedSymbolIndex)
        End If

        ' Called after the editor returns, so the plot is rebuilt from whatever the editor left in
        ' SymbolGroups.
        RefreshState()

    End Sub
	
	''' <summary>
	''' Fills the sender's drop-down with the basic button set when UseAltImages is on and with the
	''' extended set otherwise. The cast is identical in both branches.
	''' </summary>
	Private Sub OnGetWindowReady(ByVal sender As Object, ByVal e As System.EventArgs)
		
		Dim SB As RenlevoControls.SplitButton
		
		If UseAltImages Then
			SB = CType(sender, RenlevoControls.SplitButton)
			PlotRenderer3.LoadBasicButtons(SB)
		Else
			SB = CType(sender, RenlevoControls.SplitButton)
			PlotRenderer3.LoadExtendedButtons(SB)
		End If
		
	End Sub

	Private Sub OnCloseClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
		' The flag is cleared before Close, so it is already false while the closing events run.
		_isLoaded = False
		Me.Close()
	End Sub
	
	''' <summary>
	''' Rebuilds the plot form from the loading flag, the form type and the current SymbolGroups. It
	''' then sets _fillGroupIndex back to 0, so every caller leaves the fill-group selection at its
	''' first entry.
	''' </summary>
	Private Sub RefreshState()
		
		PlotFormFactory.CreatePlotForm(_isLoading, _formType, SymbolGroups)
		_fillGroupIndex = 0
		
	End Sub
	
	Public Sub GhostReset()
		' Stores a clone rather than _currentSymbol itself, so the restored group and
		' _currentSymbol stay separate objects and later edits to the group do not reach the saved
		' symbol.
		SymbolGroups.Group(SymbolGroups.Grp) = CType(_currentSymbol.Clone(), LegendStructures.SymbolStructure)
		RefreshState()
	End Sub
	
	Private Sub UpdateButtonImages()
		
		Dim i As Integer
        
		' Needs _splitButtons to be sized by InitializeSplitButtons first. Each index from 0 to
		' DefaultEndIndex is read, and a missing slot would fail here.
		For i = 0 To GlobalSettings.DefaultEndIndex
            If UseAltImages Then
                PlotFormFactory.DrawClonedSymbol(3, AxisHelper.GetHighlightedSymbol(i, SymbolGroups), _splitButtons(i).Image)
            Else
                PlotFormFactory.DrawSymbolImage(3, AxisHelper.GetHighlightedSymbol(i, SymbolGroups), _splitButtons(i).Image)
            End If
            ' Lets the UI repaint and handle input at indices 0, 12, 24 and so on, so a long
            ' redraw of every button does not freeze the window.
            If i Mod 12 = 0 Then
                System.Windows.Forms.Application.DoEvents()
            End If
        Next i
        RefreshState()
		
    End Sub
	
    ''' <summary>
    ''' On each resize, the collapse state is reapplied from the last distance saved in _symbolIndex
    ''' rather than from the splitter's current position.
    ''' </summary>
    Private Sub ApplySplitterLayout(ByVal sender As Object, e As EventArgs) Handles Me.Resize
        Dim splitter As SplitContainer = MainSplitter
        ChartHelpers.SetSplitPanelCollapse(_symbolIndex, splitter)
        MainSplitter = splitter
    End Sub

    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs) Handles MainSplitter.SplitterMoved
	
        ' Acts only while _isLoading is set. _lineIndex is the upper bound. For example, a drag to
        ' 300 with _lineIndex at 250 snaps back to 250, and 250 is saved in _symbolIndex for later
        ' resizes.
        If _isLoading Then
            If MainSplitter.SplitterDistance > _lineIndex Then
                MainSplitter.SplitterDistance = _lineIndex
            End If
            _symbolIndex = MainSplitter.SplitterDistance
            Dim splitter As SplitContainer = MainSplitter
            ChartHelpers.SetSplitPanelCollapse(_symbolIndex, splitter)
            MainSplitter = splitter

        End If

    End Sub

    ''' <summary>
    ''' The order here maps each group index to the control that draws it and receives its events.
    ''' The array is sized to DefaultEndIndex, and this listing fills slots 0 to 101. It must run
    ''' before the timer tick, because OnFormLoad and UpdateButtonImages index this array.
    ''' </summary>
    Private Sub InitializeSplitButtons()

        ReDim _splitButtons(GlobalSettings.DefaultEndIndex)
        _splitButtons(0) = SplitButton1
        _splitButtons(1) = SplitButton2
        _splitButtons(2) = SplitButton132
        _splitButtons(3) = SplitButton262
        _splitButtons(4) = SplitButton24
        _splitButtons(5) = SplitButton123
        _splitButtons(6) = SplitButton42
        _splitButtons(7) = SplitButton92
        _splitButtons(8) = SplitButton16
        _splitButtons(9) = ActionButton02
        _splitButtons(10) = SplitButton15
        _splitButtons(11) = SplitButton72
        _splitButtons(12) = SplitButton5
        _splitButtons(13) = SplitButton143
        _splitButtons(14) = SplitButton282
        _splitButtons(15) = SplitButton203
        _splitButtons(16) = SplitButton113
        _splitButtons(17) = SplitButton33
        _splitButtons(18) = SplitButton10
        _splitButtons(19) = SplitButton173
        _splitButtons(20) = SplitButton222
        _splitButtons(21) = ActionButton14
        _splitButtons(22) = ActionButton22
        _splitButtons(23) = ActionButton18
        _splitButtons(24) = ActionButton12
        _splitButtons(25) = ActionButton08
        _splitButtons(26) = ActionButton10
        _splitButtons(27) = ActionButton16
        _splitButtons(28) = ActionButton20
        _splitButtons(29) = SplitButton103
        _splitButtons(30) = SplitButton163
        _splitButtons(31) = SplitButton14
        _splitButtons(32) = SplitButton93
        _splitButtons(33) = SplitButton62
        _splitButtons(34) = SplitButton7
        _splitButtons(35) = SplitButton122
        _splitButtons(36) = SplitButton152
        _splitButtons(37) = SplitButton183
        _splitButtons(38) = SplitButton4
        _splitButtons(39) = SplitButton28
        _splitButtons(40) = SplitButton242
        _splitButtons(41) = SplitButton202
        _splitButtons(42) = SplitButton22
        _splitButtons(43) = SplitButton26
        _splitButtons(44) = SplitButton210
        _splitButtons(45) = SplitButton12
        _splitButtons(46) = SplitButton20
        _splitButtons(47) = SplitButton162
        _splitButtons(48) = SplitButton102
        _splitButtons(49) = SplitButton6
        _splitButtons(50) = SplitButton83
        _splitButtons(51) = SplitButton142
        _splitButtons(52) = SplitButton182
        _splitButtons(53) = SplitButton13
        _splitButtons(54) = SplitButton52
        _splitButtons(55) = SplitButton9
        _splitButtons(56) = SplitButton153
        _splitButtons(57) = SplitButton192
        _splitButtons(58) = SplitButton172
        _splitButtons(59) = SplitButton112
        _splitButtons(60) = SplitButton73
        _splitButtons(61) = SplitButton25
        _splitButtons(62) = SplitButton17
        _splitButtons(63) = SplitButton21
        _splitButtons(64) = SplitButton272
        _splitButtons(65) = SplitButton32
        _splitButtons(66) = SplitButton110
        _splitButtons(67) = SplitButton23
        _splitButtons(68) = SplitButton19
        _splitButtons(69) = SplitButton11
        _splitButtons(70) = SplitButton53
        _splitButtons(71) = SplitButton82
        _splitButtons(72) = SplitButton133
        _splitButtons(73) = SplitButton43
        _splitButtons(74) = SplitButton3
        _splitButtons(75) = SplitButton211
        _splitButtons(76) = SplitButton18
        _splitButtons(77) = ActionButton15
        _splitButtons(78) = ActionButton07
        _splitButtons(79) = ActionButton11
        _splitButtons(80) = ActionButton17
        _splitButtons(81) = ActionButton21
        _splitButtons(82) = ActionButton19
        _splitButtons(83) = ActionButton13
        _splitButtons(84) = ActionButton09
        _splitButtons(85) = ActionButton06
        _splitButtons(86) = ActionButton05
        _splitButtons(87) = ActionButton04
        _splitButtons(88) = ActionButton03
        _splitButtons(89) = SplitButton252
        _splitButtons(90) = SplitButton184
        _splitButtons(91) = SplitButton212
        _splitButtons(92) = SplitButton27
        _splitButtons(93) = ActionButton01
        _splitButtons(94) = SplitButton29
        _splitButtons(95) = SplitButton232
        _splitButtons(96) = SplitButton193
        _splitButtons(97) = label82
        _splitButtons(98) = label73
        _splitButtons(99) = SplitButton8
        _splitButtons(100) = SplitButton63
        _splitButtons(101) = SplitButton
		
	End Sub
	
	Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick
		' This static flag survives between ticks, so the three handlers are attached only on the
		' first tick. Enabling the timer again redraws the images without adding duplicate
		' handlers, which would otherwise run each click more than once.
		Static _isDirty As Boolean
		Dim i As Integer
        ' Disabling the timer first makes each enable produce a single pass.
        Timer.Enabled = False
        If Not _isDirty Then
            For i = 0 To GlobalSettings.DefaultEndIndex
                AddHandler _splitButtons(i).ButtonClicked, AddressOf SymbolButtonClick
                AddHandler _splitButtons(i).CustomButtonClicked, AddressOf OnCustomButtonClicked
                AddHandler _splitButtons(i).GetWindowReady, AddressOf OnGetWindowReady
            Next i
        End If
        _isDirty = True

        UpdateButtonImages()
		
	End Sub
	
	Private Sub OnRadiusValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		
		' Changes are ignored unless _isLoading is set. The sender is identified by Name: the
		' width box sets RadiusPctMax and the height box sets RadiusPctMin. CInt rounds a
		' fractional value to an integer, and a sender with any other name still triggers a
		' refresh.
		If _isLoading Then
			If CType(sender, RenlevoControls.SpinBoxNC).Name = WidthSpinBox.Name Then
				SymbolGroups.RadiusPctMax = CInt(WidthSpinBox.Value)
			ElseIf CType(sender, RenlevoControls.SpinBoxNC).Name = HeightSpinBox.Name Then
				SymbolGroups.RadiusPctMin = CInt(HeightSpinBox.Value)
			End If
			RefreshState()
		End If
		
	End Sub
	
    ''' <summary>
    ''' Opens the editor for all buttons at once, passing the whole _splitButtons array with a fixed
    ''' description read from the string table. The plain or 3D variant is chosen by UseAltImages.
    ''' </summary>
    Private Sub OnApplyClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_ChangeAll.Click
		
        Dim FillDescription As String

        FillDescription = StringTable.ReadString(503644)

		If UseAltImages Then
			AxisHelper.ShowSymbol3DFormForImages(FillDescription, _splitButtons, SymbolGroups, _formFileName, _fillGroups, _isSymbolChanged, _selectedSymbolIndex)
		Else
			AxisHelper.ShowSymbolFormForImages(FillDescription, _splitButtons, SymbolGroups, _formFileName, _fillGroups, _isSymbolChanged, _selectedSymbolIndex)
		End If
		
		RefreshState()
		
	End Sub
	
	Private Sub SyncGroupSymbols(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Btn_CopyToDefaults.Click
		
		Dim i As Integer
		
		' Copies a clone of each group into the chart or page defaults, then saves that set. The
		' loop bound is the target set's MaxSymbolIndex, so SymbolGroups.Group must hold at least
		' that many entries. The clones keep later edits in the dialog out of the saved defaults.
		If UseAltImages Then
			For i = 0 To GlobalSettings.ChartDimension.MaxSymbolIndex
				
				GlobalSettings.ChartDimension.Symbols(i) = CType(SymbolGroups.Group(i).Clone(), LegendStructures.SymbolStructure)
				
			Next i
			GlobalSettings.ChartDimension.SaveDefaults()
		Else
			For i = 0 To GlobalSettings.PageDimension.MaxSymbolIndex
				
				GlobalSettings.PageDimension.Symbols(i) = CType(SymbolGroups.Group(i).Clone(), LegendStructures.SymbolStructure)
				
			Next i
			GlobalSettings.PageDimension.StoreDefaults()
		End If
		
	End Sub
	
End Class
End Namespace
