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
			CommandPanel.Visible = True
			Height = ImageFactory.Get(685)
		Else
			CommandPanel.Visible = False
			Height = ImageFactory.Get(620)
		End If

		'Set the format source to the object.
		ButtonPanel.Visible = False
		' All three panels start hidden so the Select shows exactly one; an unmatched FormatSource
		' leaves all hidden.
		FooterPanel.Visible = False
		FormatPanel.Visible = False

		If Not _isSymbolChanged Then
			' Without a changed symbol the Group source is not offered, so a Group setting becomes
			' SingleBase before the Select below; the hidden third radio is then never checked.
			If SymbolGroups.FormatSource = Enums._ObjectFormatSource.Group Then SymbolGroups.FormatSource = Enums._ObjectFormatSource.SingleBase
			RadioThree.Visible = False

			' Switch these two
			RadioOne.Top = RadioTwo.Top
			' Order matters: radio one takes radio two's old position first, then radio two fills
			' the gap left by the hidden radio three.
			RadioTwo.Top = RadioThree.Top
		End If

		Select Case SymbolGroups.FormatSource
			Case Enums._ObjectFormatSource.Group
				ButtonPanel.Visible = True
				RadioThree.Checked = True
			Case Enums._ObjectFormatSource.SingleBase
				FooterPanel.Visible = True
				RadioTwo.Checked = True
			Case Enums._ObjectFormatSource.Multiple
				FormatPanel.Visible = True
				RadioOne.Checked = True
		End Select

		' Display symbol and group info at bottom of dialog
		RadioThree.Text = StringTable.ReadString(240619) & _formFileName

		' This timer waits for the dialog to pop up.
		Timer.Interval = 10
		Timer.Enabled = True

		' Configure the spin boxes.
		Dim spinBox As SpinBoxNC = WidthSpinBox
		' The width box holds the maximum radius percent and the height box the minimum.
		SetSpinBoxValue(spinBox, SymbolGroups.RadiusPctMax)
		WidthSpinBox = spinBox
		spinBox = HeightSpinBox
		SetSpinBoxValue(spinBox, SymbolGroups.RadiusPctMin)
		HeightSpinBox = spinBox


		'Add the handlers for when the menu items and radiobuttons change.
		If Not _isLoading Then
			AddHandler ExportMenuItem.Click, AddressOf OnMenuItemClick
			AddHandler PrintMenuItem.Click, AddressOf OnMenuItemClick
			AddHandler ExitMenuItem.Click, AddressOf OnMenuItemClick
			AddHandler OpenMenuItem.Click, AddressOf OnMenuItemClick
			AddHandler SaveMenuItem.Click, AddressOf OnMenuItemClick
			AddHandler HelpMenuItem.Click, AddressOf OnMenuItemClick

			AddHandler RadioTwo.CheckedChanged, AddressOf FormatSourceChanged
			AddHandler RadioOne.CheckedChanged, AddressOf FormatSourceChanged
			AddHandler RadioThree.CheckedChanged, AddressOf FormatSourceChanged

			Call StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)

			_lineIndex = ImageFactory.ScaleValue(MainSplitter.SplitterDistance)
			_symbolIndex = _lineIndex
			MainSplitter.SplitterDistance = _lineIndex
			MainSplitter.IsSplitterFixed = False
		End If

		Call InitializeSplitButtons()

		' Set only after the first run, so a later Load event skips the block above and the
		' handlers are not attached twice.
		_isLoading = True
	End Sub


End Class
End Namespace
