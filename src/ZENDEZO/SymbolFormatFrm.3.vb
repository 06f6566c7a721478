Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SymbolFormatFrm
	Inherits System.Windows.Forms.Form

	'Input variables that need to be set by the calling routine.

	'Internal variables.

	Private Sub InitializeFormState(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		Me.BackColor = GlobalSettings.ColorPalette.ControlBackColor

		Text = _sourceFileName

		If SymbolGroups.ShowRadiusPct Then
			GetCommandPanel().Visible = True
			Height = ImageFactory.Get(685)
		Else
			GetCommandPanel().Visible = False
			Height = ImageFactory.Get(620)
		End If

		'Set the format source to the object.
		GetButtonPanel().Visible = False
		' All three panels start hidden so the Select shows exactly one; an unmatched FormatSource
		' leaves all hidden.
		GetFooterPanel().Visible = False
		GetFormatPanel().Visible = False

		If Not _isSymbolChanged Then
			' Without a changed symbol the Group source is not offered, so a Group setting becomes
			' SingleBase before the Select below; the hidden third radio is then never checked.
			If SymbolGroups.FormatSource = Enums._ObjectFormatSource.Group Then SymbolGroups.FormatSource = Enums._ObjectFormatSource.SingleBase
			GetRadioThree().Visible = False

			' Switch these two
			GetRadioOne().Top = GetRadioTwo().Top
			' Order matters: radio one takes radio two's old position first, then radio two fills
			' the gap left by the hidden radio three.
			GetRadioTwo().Top = GetRadioThree().Top
		End If

		Select Case SymbolGroups.FormatSource
			Case Enums._ObjectFormatSource.Group
				GetButtonPanel().Visible = True
				GetRadioThree().Checked = True
			Case Enums._ObjectFormatSource.SingleBase
				GetFooterPanel().Visible = True
				GetRadioTwo().Checked = True
			Case Enums._ObjectFormatSource.Multiple
				GetFormatPanel().Visible = True
				GetRadioOne().Checked = True
		End Select

		' Display symbol and group info at bottom of dialog
		GetRadioThree().Text = StringTable.ReadString(240619) & _formFileName

		' This timer waits for the dialog to pop up.
		GetTimer().Interval = 10
		GetTimer().Enabled = True

		' Configure the spin boxes.
		Dim spinBox As SpinBoxNC = GetWidthSpinBox()
		' The width box holds the maximum radius percent and the height box the minimum.
		SetSpinBoxValue(spinBox, SymbolGroups.RadiusPctMax)
		SetWidthSpinBox(spinBox)
		spinBox = GetHeightSpinBox()
		SetSpinBoxValue(spinBox, SymbolGroups.RadiusPctMin)
		SetHeightSpinBox(spinBox)


		'Add the handlers for when the menu items and radiobuttons change.
		If Not _isLoading Then
			AddHandler GetExportMenuItem().Click, AddressOf OnMenuItemClick
			AddHandler GetPrintMenuItem().Click, AddressOf OnMenuItemClick
			AddHandler GetExitMenuItem().Click, AddressOf OnMenuItemClick
			AddHandler GetOpenMenuItem().Click, AddressOf OnMenuItemClick
			AddHandler GetSaveMenuItem().Click, AddressOf OnMenuItemClick
			AddHandler GetHelpMenuItem().Click, AddressOf OnMenuItemClick

			AddHandler GetRadioTwo().CheckedChanged, AddressOf FormatSourceChanged
			AddHandler GetRadioOne().CheckedChanged, AddressOf FormatSourceChanged
			AddHandler GetRadioThree().CheckedChanged, AddressOf FormatSourceChanged

			Call StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)

			_lineIndex = ImageFactory.ScaleValue(GetMainSplitter().SplitterDistance)
			_symbolIndex = _lineIndex
			GetMainSplitter().SplitterDistance = _lineIndex
			GetMainSplitter().IsSplitterFixed = False
		End If

		Call InitializeSplitButtons()

		' Set only after the first run, so a later Load event skips the block above and the
		' handlers are not attached twice.
		_isLoading = True
	End Sub


End Class
End Namespace
