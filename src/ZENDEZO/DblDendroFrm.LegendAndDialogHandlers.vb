' Event handlers for the dendrogram settings form copy choices from radio buttons, combo boxes and
' menu items into the shared _dendroStructure and then call StartBackgroundWork so the plot is
' rebuilt. Most control handlers return at once until _isInitialized is set. The New and Load menu
' handlers replace the settings and then push them back into the controls through
' LoadControlStates, with _lineIndex set to 1 for the length of that call. The OK handler writes
' the serialized settings to DendroInput.InString and closes the form, while Cancel closes it
' without writing them.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Maps the checked legend radio button to a pair of values, Legend.Inside and Legend.Position.
	''' The ubaFLegIn and RadioButton1 to 4 group uses Inside 0, and the ubaFLegInPIn group uses
	''' Inside 1. RadioButton4 to RadioButton1 take codes 13 to 16, so ubaFLegInRB (11) is the last
	''' code in the Inside 0 group before them. For example, ubaFLegInPInRB gives Inside 1 and
	''' Position 12.
	''' </summary>
	Private Sub LegendPositionChanged(ByVal d As Object, ByVal e As System.EventArgs)
		If _isInitialized = False Then Return
		' A radio change fires once for the button that is cleared and once for the one that is
		' set, so only the set button's event updates the settings and redraws.
		If CType(d, System.Windows.Forms.RadioButton).Checked = True Then
			
			Select Case CType(d, System.Windows.Forms.RadioButton).Name
				Case ubaFLegInTL.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 0
				Case ubaFLegInTC.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 1
				Case ubaFLegInTR.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 2
				Case ubaFLegInLT.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 3
				Case ubaFLegInLC.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 4
				Case ubaFLegInLB.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 5
				Case ubaFLegInBL.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 6
				Case ubaFLegInBC.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 7
				Case ubaFLegInBR.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 8
				Case ubaFLegInRT.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 9
				Case ubaFLegInRC.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 10
				Case ubaFLegInRB.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 11
				Case RadioButton4.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 13
				Case RadioButton3.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 14
				Case RadioButton2.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 15
				Case RadioButton1.Name
					_dendroStructure.Legend.Inside = 0
					_dendroStructure.Legend.Position = 16
				Case ubaFLegInPInTL.Name
					_dendroStructure.Legend.Inside = 1
					_dendroStructure.Legend.Position = 0
				Case ubaFLegInPInTC.Name
					_dendroStructure.Legend.Inside = 1
					_dendroStructure.Legend.Position = 1
				Case ubaFLegInPInTR.Name
					_dendroStructure.Legend.Inside = 1
					_dendroStructure.Legend.Position = 2
				Case ubaFLegInPInLT.Name
					_dendroStructure.Legend.Inside = 1
					_dendroStructure.Legend.Position = 3
				Case ubaFLegInPInLC.Name
					_dendroStructure.Legend.Inside = 1
					_dendroStructure.Legend.Position = 4
				Case ubaFLegInPInLB.Name
					_dendroStructure.Legend.Inside = 1
					_dendroStructure.Legend.Position = 5
				Case ubaFLegInPInBL.Name
					_dendroStructure.Legend.Inside = 1
					_dendroStructure.Legend.Position = 7
				Case ubaFLegInPInRB.Name
					_dendroStructure.Legend.Inside = 1
					_dendroStructure.Legend.Position = 12
				Case ubaFLegInPInRC.Name
					_dendroStructure.Legend.Inside = 1
					_dendroStructure.Legend.Position = 10
			End Select
			' This runs whenever the button is checked, even if its name matches no case and the
			' legend fields keep their old values.
			StartBackgroundWork()
			
		End If
	End Sub
	
	''' <summary>
	''' Unlike the other handlers, this one still forwards to OnRadioCheckedChanged before
	''' initialization. After initialization, a newly checked button sets Parms.iLayOut to a value
	''' from 0 to 7 and reapplies the axis label layout. A button that has been unchecked goes to
	''' DendroOptionChanged instead.
	''' </summary>
	Private Sub LayoutChanged(ByVal d As Object, ByVal e As System.EventArgs)
		If _isInitialized = False Then
			OnRadioCheckedChanged(d, e)
			Return
		End If
		If CType(d, System.Windows.Forms.RadioButton).Checked = True Then
			
			' The buttons are fetched through getter functions and matched by Name. For example,
			' GetRadioButtonNC1 gives iLayOut 6.
			Select Case CType(d, System.Windows.Forms.RadioButton).Name
				Case GetRadioButton05().Name
					_dendroStructure.Parms.iLayOut = 0
					ApplyAxisLabelLayout()
				Case GetRadioButton07().Name
					_dendroStructure.Parms.iLayOut = 1
					ApplyAxisLabelLayout()
				Case GetRadioButton02().Name
					_dendroStructure.Parms.iLayOut = 2
					ApplyAxisLabelLayout()
				Case GetRadioButton03().Name
					_dendroStructure.Parms.iLayOut = 3
					ApplyAxisLabelLayout()
				Case GetRadioButton06().Name
					_dendroStructure.Parms.iLayOut = 4
					ApplyAxisLabelLayout()
				Case GetRadioButton04().Name
					_dendroStructure.Parms.iLayOut = 5
					ApplyAxisLabelLayout()
				Case GetRadioButtonNC1().Name
					_dendroStructure.Parms.iLayOut = 6
					ApplyAxisLabelLayout()
				Case GetRadioButtonNC2().Name
					_dendroStructure.Parms.iLayOut = 7
					ApplyAxisLabelLayout()
			End Select
			
			' The shared radio handler runs only after iLayOut and the axis labels have been
			' updated.
			OnRadioCheckedChanged(d, e)
			StartBackgroundWork()
		Else
			DendroOptionChanged(d, e)
		End If
	End Sub
	
	''' <summary>
	''' Sets GradientRangeType to 0, 1 or 2. Panel09 is enabled only for type 2 (RadioButton08) and
	''' disabled for the other two types.
	''' </summary>
	Private Sub GradientRangeChanged(ByVal d As Object, ByVal e As System.EventArgs) Handles RadioButton10.CheckedChanged, RadioButton09.CheckedChanged, RadioButton08.CheckedChanged
		If _isInitialized = False Then Return
		If CType(d, System.Windows.Forms.RadioButton).Checked = True Then
			
			Select Case CType(d, System.Windows.Forms.RadioButton).Name
				Case RadioButton10.Name
					GetPanel09().Enabled = False
					_dendroStructure.GradientRangeType = 0
				Case RadioButton09.Name
					GetPanel09().Enabled = False
					_dendroStructure.GradientRangeType = 1
				Case RadioButton08.Name
					GetPanel09().Enabled = True
					_dendroStructure.GradientRangeType = 2
			End Select
			StartBackgroundWork()
			
		End If
	End Sub
	
	''' <summary>
	''' Stores the SelectedIndex of whichever combo box raised the event into the matching legend,
	''' axis or GL field. The new value is read straight from the combo, so the index must follow
	''' the order of the combo's items.
	''' </summary>
	Private Sub LegendSettingChanged(ByVal d As Object, ByVal e As System.EventArgs)
		If _isInitialized = False Then Return
		' This is an implicit conversion, so a sender that is not a ComboBox throws here.
		Dim cmb As System.Windows.Forms.ComboBox = d
		
		Select Case cmb.Name
			Case ComboBox1.Name
				_dendroStructure.Legend.VLabColorSource = ComboBox1.SelectedIndex
			Case ComboBox3.Name
				_dendroStructure.Legend.VLabWidthSource = ComboBox3.SelectedIndex
				' Panel9 is enabled only when the width source index is not 0.
				If _dendroStructure.Legend.VLabWidthSource = 0 Then
					GetPanel9().Enabled = False
				Else
					GetPanel9().Enabled = True
				End If
			Case ComboBox2.Name
				_dendroStructure.Legend.SLabColorSource = ComboBox2.SelectedIndex
			Case SelectorComboBox.Name
				_dendroStructure.Legend.ActiveOnlyIfMultiGroups = SelectorComboBox.SelectedIndex
			Case ComboBoxSlot51.Name
				_dendroStructure.Legend.EntryDirection = ComboBoxSlot51.SelectedIndex
			Case ComboBoxSlot48.Name
				_dendroStructure.Legend.NumColumns = ComboBoxSlot48.SelectedIndex
			Case ComboBox92.Name
				_dendroStructure.Legend.GLabColorSource = ComboBox92.SelectedIndex
			Case ComboBoxSlot25.Name
				_dendroStructure.Legend.GLabUseActualSymSize = ComboBoxSlot25.SelectedIndex
			Case ComboBoxSlot27.Name
				_dendroStructure.Legend.GLabSymDisplayType = ComboBoxSlot27.SelectedIndex
			Case ComboBoxSlot41.Name
				_dendroStructure.Legend.SLabUseActualSymSize = ComboBoxSlot41.SelectedIndex
			Case ComboBoxSlot39.Name
				_dendroStructure.Legend.SLabDisplayAsSquares = ComboBoxSlot39.SelectedIndex
			Case ComboBoxSlot23.Name
				_dendroStructure.Legend.VertSpacingType = ComboBoxSlot23.SelectedIndex
			Case ComboBox5.Name
				' The log base is written to axis 0 and then copied to axis 1, so both axes always
				' share it. LogFormat below follows the same pattern.
				_dendroStructure.Axis(0).LogBaseId = ComboBox5.SelectedIndex
				_dendroStructure.Axis(1).LogBaseId = _dendroStructure.Axis(0).LogBaseId
			Case ComboBox6.Name
				_dendroStructure.Axis(0).LogFormat = ComboBox6.SelectedIndex
				_dendroStructure.Axis(1).LogFormat = _dendroStructure.Axis(0).LogFormat
			Case ComboBox04.Name
				_dendroStructure.GL.Location = ComboBox04.SelectedIndex
				
				' Locations 0 and 1 show the title orientation combo and its label, and locations
				' 2 and 3 hide them. Any other index leaves their visibility as it was.
				Select Case _dendroStructure.GL.Location
					Case 0, 1
						GetComboBox02().Visible = True
						GetLabel032().Visible = True
					Case 2, 3
						GetComboBox02().Visible = False
						GetLabel032().Visible = False
				End Select
			Case GetComboBox02().Name
				_dendroStructure.GL.TitleOrientation = GetComboBox02().SelectedIndex
			Case ComboBox01.Name
				_dendroStructure.GL.TitleLocation = ComboBox01.SelectedIndex
			Case ComboBoxNc34.Name
				_dendroStructure.GL.LabelLocation = ComboBoxNc34.SelectedIndex
				
		End Select
				
		' This is reached for every combo, including one whose name matched no case.
		StartBackgroundWork()
		
	End Sub
	
	Private Sub NoOp2()
	End Sub
	
	''' <summary>
	''' Handles File New by restoring defaults and reapplying the axis labels from
	''' DendroInput.SPL.Labels. It then refreshes every control while _lineIndex is 1 and redraws.
	''' DoEvents lets pending UI messages run before the wait cursor is shown.
	''' </summary>
	Private Sub RecalculateDendrogram(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click
		System.Windows.Forms.Application.DoEvents()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		_dendroStructure.SetDefaults()
		AxisHelper.ApplyAxisLabels(_dendroStructure.Axis, DendroInput.SPL.Labels)
		_lineIndex = 1
		LoadControlStates()

		_lineIndex = 0
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		StartBackgroundWork()
		
	End Sub
	
	
	''' <summary>
	''' Loads settings from a text file. The file is read in full, converted from storage text and
	''' passed to LoadFields. The controls are then refreshed and the plot is redrawn.
	''' </summary>
	Private Sub OpenFileClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click
		Dim myStream As IO.StreamReader
		Dim Fil1 As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
		Dim sInput As String
		
		With Fil1
			.Filter = StringTable.ReadString(152347)
			.Title = StringTable.ReadString(152466)
			.InitialDirectory = GlobalSettings.CategoryNameFormat
			If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
				' The stored path becomes the InitialDirectory of the next open or save dialog.
				GlobalSettings.CategoryNameFormat = PathHelper.CShrtPath(.FileName)
				myStream = New IO.StreamReader(Fil1.FileName)
				sInput = myStream.ReadToEnd
				myStream.Close()
				_dendroStructure.LoadFields(FormatTextConverter.FromStorageText(sInput))
				_lineIndex = 1
				' Finally puts _lineIndex back to 0 even if LoadControlStates throws.
				Try
					LoadControlStates()
				Finally
					_lineIndex = 0
				End Try
				StartBackgroundWork()
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' The default file name is a string-table prefix followed by GlobalSettings.MinimumTrialCount.
	''' The counter rises only after a confirmed save, so a prefix plus 3 is followed next time by
	''' the prefix plus 4.
	''' </summary>
	Private Sub SaveFileClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
		Dim FilW As New System.Windows.Forms.SaveFileDialog
		Dim wStream As IO.StreamWriter
		
		With FilW
			.Filter = StringTable.ReadString(152347)
			.Title = StringTable.ReadString(152541)
			.FileName = StringTable.ReadString(152616) & GlobalSettings.MinimumTrialCount
			.InitialDirectory = GlobalSettings.CategoryNameFormat
			If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
				GlobalSettings.CategoryNameFormat = PathHelper.CShrtPath(.FileName)
				GlobalSettings.MinimumTrialCount = GlobalSettings.MinimumTrialCount + 1
				' False makes the writer overwrite an existing file instead of appending to it.
				wStream = New IO.StreamWriter(FilW.FileName, False)
				wStream.Write(FormatTextConverter.ToStorageText(_dendroStructure.Serialize()))
				wStream.Close()
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' The serialized settings are stored in DendroInput.InString before the form closes, and
	''' _isInitialized2 is set to False on this path.
	''' </summary>
	Private Sub OkClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
		_isInitialized2 = False
		DendroInput.InString = _dendroStructure.Serialize()
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Cancel sets _isInitialized2 to True and leaves DendroInput.InString untouched.
	''' </summary>
	Private Sub CancelClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
		_isInitialized2 = True
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Opens the help topic whose name is read from the string table, passing 0 as the second
	''' argument.
	''' </summary>
	Private Sub HelpClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_Help_Plot.Click
		Dim topic As String = StringTable.ReadString(152623)
		HelpLauncher.OpenHelpTopic(topic, 0)
		
	End Sub
	
	''' <summary>
	''' Same as the plot help handler, but with a different string-table entry for the topic.
	''' </summary>
	Private Sub HelpLinkClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_Help_CommonComponents.Click
		Dim topic As String = StringTable.ReadString(55222)
		HelpLauncher.OpenHelpTopic(topic, 0)
		
	End Sub
	
End Class
End Namespace
