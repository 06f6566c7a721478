' Event handlers for the plot-options dialog. Radio buttons and combo boxes write the user's
' choice into the Plot settings object and then repaint through RunPlotWorker. Menu items reset
' Plot to defaults, load settings from a text file, save them, or close the dialog. Handlers that
' react to control changes do nothing until _initialized is set. Reset and load set _isLoading to
' 1 around BindPlotSettingsControls and back to 0 afterwards. OK hands the serialized Plot back
' through PlotInput.InString.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Namespace ZENDEZO
Partial Public Class QCPlotFrm
	Inherits System.Windows.Forms.Form
	'This module sets the limits for the graph and graph options.  It should
	'come up with reasonable defaults.  Use the plot type variable to
	'check the type of graph being controlled.
	
	Private Sub LegendPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		
		' Control changes made before _initialized is set neither touch Plot nor repaint.
		If (_initialized) Then
			
			' Only the newly checked button acts, so a button being unchecked cannot overwrite the
			' new choice.
			If CType(sender, System.Windows.Forms.RadioButton).Checked = True Then
				' Buttons are matched by Name, so every button needs a distinct Name. With Inside
				' = 0 the positions are 0–11 and 13–16; with Inside = 1 they are 0–5, 7, 10 and
				' 12. For example, RadioButtonNC7 gives Inside 0 and Position 13. A sender that
				' matches no case leaves Plot unchanged, but the chart is still repainted.
				Select Case CType(sender, System.Windows.Forms.RadioButton).Name
					Case GetRadioOptionThirteen().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 0
					Case GetRadioOptionTwelve().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 1
					Case GetRadioOptionEleven().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 2
					Case GetRadioOptionTen().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 3
					Case GetRadioOptionNine().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 4
					Case GetRadioOptionEight().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 5
					Case GetRadioOptionFour().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 6
					Case GetRadioOptionThree().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 7
					Case GetRadioOptionTwo().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 8
					Case GetRadioOptionSeven().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 9
					Case GetRadioOptionSix().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 10
					Case GetRadioOptionFive().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 11
					Case GetRadioButtonNC7().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 13
					Case GetRadioButtonNC5().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 14
					Case GetRadioButtonNC3().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 15
					Case GetRadioButtonNC1().Name
						Plot.Legend.Inside = 0
						Plot.Legend.Position = 16
					' From here on, every case sets Inside to 1. Position 12 appears only in this
					' group.
					Case GetRadioOptionOne().Name
						Plot.Legend.Inside = 1
						Plot.Legend.Position = 0
					Case GetRadioButton4().Name
						Plot.Legend.Inside = 1
						Plot.Legend.Position = 1
					Case GetRadioButton3().Name
						Plot.Legend.Inside = 1
						Plot.Legend.Position = 2
					Case GetRadioOptionSixteen().Name
						Plot.Legend.Inside = 1
						Plot.Legend.Position = 3
					Case GetRadioOptionFifteen().Name
						Plot.Legend.Inside = 1
						Plot.Legend.Position = 4
					Case GetRadioOptionFourteen().Name
						Plot.Legend.Inside = 1
						Plot.Legend.Position = 5
					Case GetRadioButton2().Name
						Plot.Legend.Inside = 1
						Plot.Legend.Position = 7
					Case GetRadioButton1().Name
						Plot.Legend.Inside = 1
						Plot.Legend.Position = 12
					Case GetRadioOptionSeventeen().Name
						Plot.Legend.Inside = 1
						Plot.Legend.Position = 10
				End Select
				'Repaint the chart
				RunPlotWorker()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Reads RadioButton22 whatever the sender is. Checked gives Custom = 0 and disables Panel34;
	''' unchecked gives Custom = 1 and enables Panel34. Both branches set _isInitialized, which is a
	''' separate field from the _initialized guard.
	''' </summary>
	Private Sub CustomLegendChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		
		If (_initialized) Then
			If (RadioButton22.Checked = True) Then
				Plot.Ex.Custom = 0
				_isInitialized = True
				Panel34.Enabled = False
			Else
				Plot.Ex.Custom = 1
				_isInitialized = True
				Panel34.Enabled = True
			End If
			'Repaint the chart
			RunPlotWorker()
		End If
		
	End Sub
	
	''' <summary>
	''' Each combo's SelectedIndex is stored directly as the setting value, so the order of a
	''' combo's items fixes the numeric codes. If nothing is selected, SelectedIndex is -1 and that
	''' value is stored as is.
	''' </summary>
	Private Sub ComboBoxSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		
		If (_initialized) Then
			Select Case CType(sender, System.Windows.Forms.ComboBox).Name
				Case GetComboBox13().Name
					Plot.DataLabelPosition = GetComboBox13().SelectedIndex
				Case ComboBox3.Name
					Plot.DataPointLabelPosition = ComboBox3.SelectedIndex
				Case ComboBox23.Name
					Plot.LineValLabs.RefType = ComboBox23.SelectedIndex
				Case ComboBoxNc5Alt.Name
					Plot.Legend.VLabColorSource = ComboBoxNc5Alt.SelectedIndex
				Case ComboBoxNC12.Name
					Plot.Legend.VLabWidthSource = ComboBoxNC12.SelectedIndex
					' Width source 0 disables PanelNC7; any other index enables it.
					If Plot.Legend.VLabWidthSource = 0 Then
						PanelNC7.Enabled = False
					Else
						PanelNC7.Enabled = True
					End If
				Case ComboBoxNc6Alt.Name
					Plot.Legend.SLabColorSource = ComboBoxNc6Alt.SelectedIndex
				Case ComboBoxNC6.Name
					Plot.Legend.EntryDirection = ComboBoxNC6.SelectedIndex
				Case ComboBoxNC5.Name
					Plot.Legend.NumColumns = ComboBoxNC5.SelectedIndex
				Case ComboBoxNc3Alt.Name
					Plot.Legend.TLabColorSource = ComboBoxNc3Alt.SelectedIndex
				Case ComboBoxNc2Alt.Name
					Plot.Legend.TLabWidthSource = ComboBoxNc2Alt.SelectedIndex
					' Same rule as the value-label width: 0 disables PanelNc7Alt, and anything
					' else enables it.
					If Plot.Legend.TLabWidthSource = 0 Then
						PanelNc7Alt.Enabled = False
					Else
						PanelNc7Alt.Enabled = True
					End If
				Case ComboBoxNc1Alt.Name
					Plot.Legend.GLabColorSource = ComboBoxNc1Alt.SelectedIndex
				Case ComboBoxNC2.Name
					Plot.Legend.GLabSymDisplayType = ComboBoxNC2.SelectedIndex
					' Panel122 is enabled only for 0. A value outside 0–2 leaves the panel as it
					' was.
					Select Case Plot.Legend.GLabSymDisplayType
						Case 0        'If Auto set
							GetPanel122().Enabled = True
						Case 1        'If Actual set
							GetPanel122().Enabled = False
						Case 2        'If Defined set
							GetPanel122().Enabled = False
					End Select
					
				Case ChartTypeComboBox.Name
					Plot.Legend.GLabUseActualSymSize = ChartTypeComboBox.SelectedIndex
				Case ComboBoxNC4.Name
					Plot.Legend.SLabUseActualSymSize = ComboBoxNC4.SelectedIndex
				Case ComboBoxNC3.Name
					Plot.Legend.SLabDisplayAsSquares = ComboBoxNC3.SelectedIndex
				Case ComboBoxNC1.Name
					Plot.Legend.VertSpacingType = ComboBoxNC1.SelectedIndex
					
			End Select
			'Repaint the chart
			RunPlotWorker()
		End If
		
	End Sub
	
	Private Sub ComboTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		
		' Only records the text of whichever combo raised the event. There is no _initialized
		' check and no repaint.
		_lastComboText = CType(sender, System.Windows.Forms.ComboBox).Text
		
	End Sub
	
	''' <summary>
	''' Handles File &gt; New. It resets Plot to defaults, rebinds the controls from Plot, and
	''' repaints. _isLoading is restored to 0 only if BindPlotSettingsControls returns normally,
	''' since there is no Try/Finally here.
	''' </summary>
	Private Sub RefreshPlot(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click
		
		' Lets pending paint messages run before the wait cursor appears and the work starts.
		System.Windows.Forms.Application.DoEvents()        'Repaint the screen.
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		Plot.ApplyDefaults()
		
		' Axis labels are applied after ApplyDefaults, so the defaults do not replace the labels
		' taken from PlotInput.SPL.Labels.
		Reporting.AxisHelper.ApplyAxisLabels(Plot.Axis, PlotInput.SPL.Labels)
		
		'Set up the loading flag so that we update the label value.
		_isLoading = 1
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		BindPlotSettingsControls()
		
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		_isLoading = 0
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
		'Repaint the chart
		RunPlotWorker()
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	''' <summary>
	''' Handles File &gt; Load. Cancelling the dialog changes nothing. After OK, the remembered
	''' folder is updated from CleanUpDir of the chosen path. The whole file is read, converted by
	''' FromFileText and parsed into Plot; then the controls are rebound and the chart is repainted.
	''' </summary>
	Private Sub OpenDataFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click
		
		Dim shotdlg As System.Windows.Forms.OpenFileDialog
		shotdlg = New System.Windows.Forms.OpenFileDialog()
		
		Dim sa As System.IO.StreamReader
		Dim st As String
		
		'Read in the options file.
		
		With shotdlg
			.Filter = Reporting.StringTable.ReadString(325122)
			.Title = Reporting.StringTable.ReadString(325193)
			.InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat
			
			If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
				Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.CleanUpDir(.FileName)
				sa = New System.IO.StreamReader(shotdlg.FileName)
				st = sa.ReadToEnd()
				' The reader is closed only if ReadToEnd completes.
				sa.Close()
				Plot.ParseSettings(Reporting.FormatTextConverter.FromFileText(st))
				_isLoading = 1
				' Finally restores _isLoading to 0 even if binding throws, although in that case
				' RunPlotWorker is not reached.
				Try
					BindPlotSettingsControls()
				Finally
					_isLoading = 0
				End Try
				'Repaint the chart
				RunPlotWorker()
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' Handles File &gt; Save. It writes Plot.Serialize passed through ToFileText, the reverse of
	''' the load path, which uses FromFileText and ParseSettings. The file is overwritten, because
	''' the append argument is False.
	''' </summary>
	Private Sub SaveDataFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
		
		Dim shotdlg As System.Windows.Forms.SaveFileDialog
		shotdlg = New System.Windows.Forms.SaveFileDialog()
		
		Dim sw As System.IO.StreamWriter
		
		With shotdlg
			.Filter = Reporting.StringTable.ReadString(325122)
			.Title = Reporting.StringTable.ReadString(325248)
			' The suggested name is a string-table prefix followed by MinimumTrialCount. For
			' example, a count of 3 suggests the prefix plus "3".
			.FileName = Reporting.StringTable.ReadString(325303) & CStr(Reporting.GlobalSettings.MinimumTrialCount)
			
			.InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat
			
			If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
				Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.CleanUpDir(.FileName)
				' Incremented only after OK, so the next save suggests the prefix plus "4".
				' Cancelling leaves the counter unchanged.
				Reporting.GlobalSettings.MinimumTrialCount = Reporting.GlobalSettings.MinimumTrialCount + 1
				sw = New System.IO.StreamWriter(shotdlg.FileName, False)
				sw.Write(Reporting.FormatTextConverter.ToFileText(Plot.Serialize()))
				sw.Close()
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' Clears _hasChanges and stores the serialized Plot in PlotInput.InString before closing.
	''' </summary>
	Private Sub OkButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
		
		_hasChanges = False
		PlotInput.InString = Plot.Serialize()
		Close()
		
	End Sub
	
	''' <summary>
	''' Leaves PlotInput.InString untouched and sets _hasChanges to True before closing.
	''' </summary>
	Private Sub CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
		
		_hasChanges = True
		Close()
		
	End Sub
	
	''' <summary>
	''' Despite its name, this opens a help topic chosen by Plot.PlotType. RunRuleOne and
	''' RunRuleFive share topic 325351. A plot kind not listed here opens no help.
	''' </summary>
	Private Sub SetPlotTitle(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_Help_Plot.Click
		Dim topic As String
		Select Case Plot.PlotType
			Case Reporting.ChartPresets.ChartKind.RunRuleNone
				topic = Reporting.StringTable.ReadString(325334)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
			Case Reporting.ChartPresets.ChartKind.RunRuleOne
				topic = Reporting.StringTable.ReadString(325351)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
			Case Reporting.ChartPresets.ChartKind.RunRuleTwo
				topic = Reporting.StringTable.ReadString(325368)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
			Case Reporting.ChartPresets.ChartKind.RunRuleThree
				topic = Reporting.StringTable.ReadString(325385)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
			Case Reporting.ChartPresets.ChartKind.RunRuleFour
				topic = Reporting.StringTable.ReadString(325402)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
			Case Reporting.ChartPresets.ChartKind.RunRuleFive
				topic = Reporting.StringTable.ReadString(325351)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
			Case Reporting.ChartPresets.ChartKind.RunRuleNine
				topic = Reporting.StringTable.ReadString(325419)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
			Case Reporting.ChartPresets.ChartKind.RunRuleTen
				topic = Reporting.StringTable.ReadString(325436)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
			Case Reporting.ChartPresets.ChartKind.RunRuleEleven
				topic = Reporting.StringTable.ReadString(325453)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
			Case Reporting.ChartPresets.ChartKind.RunRuleTwelve
				topic = Reporting.StringTable.ReadString(325470)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
			Case Reporting.ChartPresets.ChartKind.RunRuleSeven
				topic = Reporting.StringTable.ReadString(325487)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
			Case Reporting.ChartPresets.ChartKind.RunRuleEight
				topic = Reporting.StringTable.ReadString(325504)
				Reporting.HelpLauncher.OpenHelpTopic(topic, 0)
		End Select
	End Sub
End Class
End Namespace
