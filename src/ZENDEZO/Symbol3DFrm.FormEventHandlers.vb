' Wires up and handles the events of a dialog that edits one symbol's shape, fill, border color,
' border width, size and transparencies. The dialog keeps a working copy in _symbol and redraws a
' preview after each change. _isFormReady attaches the handlers only once and makes the value
' handlers skip their updates until loading ends. Part buttons apply a preset and custom buttons
' open an editor, and both kinds refresh the backups _fillBackup, _borderColorBackup and
' _currentShape. OK commits the symbol either through NumberParser2 or into _changeAllSettings,
' depending on UseChangeAll, while Cancel only sets Cancelled.
#Region "Imports"

Imports RENLEVO1
Imports Reporting
Imports Reporting.LegendStructures

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class Symbol3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' OnVisibilityCheckChanged shows or hides these two panels, following CheckBox1 and CheckBox2.
    ''' </summary>
    Friend WithEvents PanelBorderColor As PanelNC
    Friend WithEvents PanelBorderWidth As PanelNC

#Region "Class Variables"
#End Region

#Region " Code for Panel Controls on this dialog "  'Generated in each dialog using the form.

	''' <summary>
	''' The handlers are attached only while _isFormReady is False. A second Load therefore adds no
	''' duplicate handlers, which would make each change run twice. The steps after End If run on
	''' every load.
	''' </summary>
	Private Sub OnFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		BackColor = GlobalSettings.ColorPalette.DialogBackColor

		If _isFormReady = False Then

			' Button4 shares OnPartButtonClick with the drop-down buttons, and that handler tells
			' them apart by Name.
			AddHandler Button1.Click, AddressOf OkClick
            AddHandler Button3.Click, AddressOf SaveSymbolClick
            AddHandler Button2.Click, AddressOf CancelClick
			AddHandler Button4.Click, AddressOf OnPartButtonClick

            'Sets the delegate
			AddHandler SplitButton2.GetWindowReady, AddressOf OnWindowReady
			' All four split and drop-down buttons share the same three handlers, and each handler
			' dispatches on the sender's Name.
			AddHandler DropDownButton1.GetWindowReady, AddressOf OnWindowReady
			AddHandler SplitButton1.GetWindowReady, AddressOf OnWindowReady
			AddHandler DropDownButton2.GetWindowReady, AddressOf OnWindowReady
			AddHandler SplitButton2.ButtonClicked, AddressOf OnPartButtonClick
			AddHandler DropDownButton1.ButtonClicked, AddressOf OnPartButtonClick
			AddHandler SplitButton1.ButtonClicked, AddressOf OnPartButtonClick
			AddHandler DropDownButton2.ButtonClicked, AddressOf OnPartButtonClick
			AddHandler SplitButton2.CustomButtonClicked, AddressOf OnCustomButtonClicked
			AddHandler DropDownButton1.CustomButtonClicked, AddressOf OnCustomButtonClicked
			AddHandler SplitButton1.CustomButtonClicked, AddressOf OnCustomButtonClicked
			AddHandler DropDownButton2.CustomButtonClicked, AddressOf OnCustomButtonClicked

			' Each spin box writes a single field of _symbol.
			AddHandler SpinBox1.ValueChanged, AddressOf OnSizeChanged
			AddHandler SpinBox2.ValueChanged, AddressOf OnBorderWidthChanged
			AddHandler SpinBox4.ValueChanged, AddressOf OnBorderTransparencyChanged
			AddHandler SpinBox3.ValueChanged, AddressOf OnFillTransparencyChanged

			' All seven check boxes share one handler, which finds the box that changed by its
			' Name.
			AddHandler CheckBox6.CheckedChanged, AddressOf OnVisibilityCheckChanged
			AddHandler CheckBox4.CheckedChanged, AddressOf OnVisibilityCheckChanged
			AddHandler CheckBox3.CheckedChanged, AddressOf OnVisibilityCheckChanged
			AddHandler CheckBox5.CheckedChanged, AddressOf OnVisibilityCheckChanged
			AddHandler CheckBox2.CheckedChanged, AddressOf OnVisibilityCheckChanged
			AddHandler CheckBox1.CheckedChanged, AddressOf OnVisibilityCheckChanged
			AddHandler CheckBox7.CheckedChanged, AddressOf OnVisibilityCheckChanged

			AddHandler RadioButton1.CheckedChanged, AddressOf OnFillOptionChecked
			AddHandler RadioButton3.CheckedChanged, AddressOf OnFillOptionChecked
			AddHandler RadioButton2.CheckedChanged, AddressOf OnFillOptionChecked

			ToolTipHelper.SetHelpToolTip(ToolTip1, Me)

		End If

        ' The steps run in this order: set the layout, fill the editor, draw the highlighted
        ' preset into PictureBox1, then refresh the preview. _isFormReady is set last, so value
        ' handlers raised while the controls are filled leave _symbol alone.
        UpdateLayoutVisibility()
        InitializeSymbolEditor()
        PlotFormFactory.DrawClonedSymbol(0, AxisHelper.HighlightSymbol(_presetIndex, _symbol), PictureBox1.Image)
        RefreshPreview(0)
		_isFormReady = True

	End Sub

    ''' <summary>
    ''' Hide and DoEvents let the dialog disappear before the commit work. With UseChangeAll set, a
    ''' clone is stored rather than the working object itself.
    ''' </summary>
    Private Sub OkClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Hide()
        Application.DoEvents()

        Cancelled = False
        If UseChangeAll = False Then
            NumberParser2.MoveSymbolToFront(_symbol)
        Else
            _changeAllSettings.Symbol = CType(_symbol.Clone(), SymbolStructure)
        End If

        Close()
    End Sub

	''' <summary>
	''' Nothing is written back, and Cancelled tells the caller to ignore the edits.
	''' </summary>
	Private Sub CancelClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Hide()
        Application.DoEvents()

		Cancelled = True
        Close()
	End Sub

	''' <summary>
	''' The save dialog gets a clone, not _symbol. Dispose is needed because a form shown with
	''' ShowDialog is not disposed when it closes.
	''' </summary>
	Private Sub SaveSymbolClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim SaveSymbolForm As SaveSymbolFrm = AppHost.Forms.CreateSaveSymbolFrm()
        SaveSymbolForm.SymbolInfo = CType(_symbol.Clone(), SymbolStructure)
        SaveSymbolForm.ShowDialog()
        SaveSymbolForm.Dispose()
        'UPGRADE_NOTE: Object SaveSymbolForm may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        SaveSymbolForm = Nothing

    End Sub

	''' <summary>
	''' The sender is cast to Button and matched by Name, and each of the four controls is prepared
	''' by its own PlotRenderer3 routine.
	''' </summary>
	Private Sub OnWindowReady(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Select Case CType(eventSender, System.Windows.Forms.Button).Name

			Case SplitButton2.Name
				PlotRenderer3.ConfigureSplitButton(SplitButton2)

			Case DropDownButton1.Name
				PlotRenderer3.SetupDropDownWithLabels(DropDownButton1)

			Case SplitButton1.Name
				PlotRenderer3.ConfigureSplitButton(SplitButton1)

			Case DropDownButton2.Name
				PlotRenderer3.LoadBasicButtons(DropDownButton2)

		End Select

	End Sub

	''' <summary>
	''' The selection is shifted by one, so the first entry (SelectedIndex 0) reads ShapeValues(1)
	''' or template 1.
	''' </summary>
	Private Sub OnPartButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        If _isFormReady Then

            Select Case CType(eventSender, Windows.Forms.Button).Name

                Case DropDownButton1.Name
                    ' The shape value goes to both _symbol and _defaultSymbol. _symbol.Shape is
                    ' then replaced by a clone of _defaultSymbol.Shape, and _currentShape keeps a
                    ' further clone as the last chosen shape.
                    _symbol.Shape.Value = GlobalSettings.SubtitleTextFormat.ShapeValues(DropDownButton1.SelectedIndex + 1)
                    _defaultSymbol.Shape.Value = GlobalSettings.SubtitleTextFormat.ShapeValues(DropDownButton1.SelectedIndex + 1)
                    PlotRenderer3.ApplySymbolToButton(DropDownButton1, _defaultSymbol)

                    _symbol.Shape = CType(_defaultSymbol.Shape.Clone(), ShapeStructure)
                    UpdateControlEnablement(_defaultSymbol)
                    _currentShape = CType(_symbol.Shape.Clone(), ShapeStructure)

                Case SplitButton2.Name
                    ' After the color preset is applied, _fillBackup takes a clone of the updated
                    ' fill.
                    PlotRenderer3.RenderColorButton(SplitButton2.SelectedIndex + 1, SplitButton2, _symbol.Fill.SolidColor)
                    _fillBackup = CType(_symbol.Fill.Clone(), FillStructure)

                Case SplitButton1.Name
                    PlotRenderer3.RenderColorButton(SplitButton1.SelectedIndex + 1, SplitButton1, _symbol.BorderColor)
                    _borderColorBackup = _symbol.BorderColor

                Case DropDownButton2.Name
                    ' Loading a template overwrites _symbol, so InitializeSymbolEditor must run
                    ' after it to bring the controls back in line.
                    AxisHelper.LoadSymbolTemplate(DropDownButton2.SelectedIndex + 1, _symbol)
                    InitializeSymbolEditor()

                ' Button4 applies the checked changes and then reloads the editor from the result.
                Case Button4.Name
                    ApplyCheckedChanges()
                    InitializeSymbolEditor()
            End Select

            ' The preview is refreshed after every branch, including a sender that matches no
            ' case.
            RefreshPreview(1)

        End If

    End Sub

    ''' <summary>
    ''' Unlike OnPartButtonClick, this handler is not guarded by _isFormReady.
    ''' </summary>
    Private Sub OnCustomButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim EventSenderN As String
        EventSenderN = CType(eventSender, System.Windows.Forms.Button).Name

        Select Case EventSenderN

            Case DropDownButton1.Name 'Shape
                ' An edited shape is copied back into _defaultSymbol and drawn into
                ' DropDownButton1's image, so the button shows the custom shape.
                PlotRenderer3.EditShape(DropDownButton1, _symbol.Shape, StringTable.ReadString(499819), _defaultSize)
                _defaultSymbol.Shape = CType(_symbol.Shape.Clone(), ShapeStructure)
                PlotFormFactory.DrawClonedSymbol(1, _defaultSymbol, DropDownButton1.Image)
                UpdateControlEnablement(_symbol)
				_currentShape = CType(_symbol.Shape.Clone(), ShapeStructure)

			Case SplitButton2.Name 'Fill
                ' _colorTarget records which color is being edited, 1 for fill and 2 for border,
                ' before the color editor runs.
                _colorTarget = 1
                PlotRenderer3.EditColor(SplitButton2, _symbol.Fill.SolidColor, _defaultSize)
                _fillBackup = CType(_symbol.Fill.Clone(), FillStructure)

            Case SplitButton1.Name 'BorderColor
                _colorTarget = 2
                PlotRenderer3.EditColor(SplitButton1, _symbol.BorderColor, _defaultSize)
                _borderColorBackup = _symbol.BorderColor

        End Select

        RefreshPreview(1)

    End Sub


	Private Sub OnSizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		If _isFormReady Then
			' Size and border width are converted to Single, and the two transparencies to
			' Integer.
			_symbol.PcntSize = CType(SpinBox1.Value, Single)
			RefreshPreview(1)
		End If

    End Sub

	Private Sub OnBorderWidthChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		If _isFormReady Then
			_symbol.BorderWidth = CType(SpinBox2.Value, Single)
			RefreshPreview(1)
		End If
        ' This call sits outside the guard, so it also runs during loading, and it uses
        ' _defaultSymbol rather than _symbol.
        UpdateControlEnablement(_defaultSymbol)

    End Sub

	Private Sub OnBorderTransparencyChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		If _isFormReady Then
			_symbol.BorderColorTransparency = CType(SpinBox4.Value, Integer)
			RefreshPreview(1)
		End If

    End Sub

	Private Sub OnFillTransparencyChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		If _isFormReady Then
			_symbol.FillTransparency = CType(SpinBox3.Value, Integer)
			RefreshPreview(1)
		End If

    End Sub

    ''' <summary>
    ''' Each box shows its own panel and sets the matching Active flag in _changeAllSettings. The
    ''' headings then follow two groups: boxes 6, 5, 4 and 3 for the shape, and boxes 2, 1 and 7 for
    ''' the border.
    ''' </summary>
    Private Sub OnVisibilityCheckChanged(
    ByVal eventSender As System.Object,
    ByVal eventArgs As System.EventArgs
    )

        Dim ShapeVisibility As Boolean
        Dim BorderVisibility As Boolean

		Select Case CType(eventSender, System.Windows.Forms.CheckBox).Name

			Case CheckBox6.Name
				Panel9.Visible = CType(CheckBox6.Checked, Boolean)
                _changeAllSettings.SymbolShapeActive = CheckBox6.Checked

			Case CheckBox3.Name
				Panel7.Visible = CType(CheckBox3.Checked, Boolean)
                _changeAllSettings.SymbolSizeActive = CheckBox3.Checked

            Case CheckBox5.Name
                Panel8.Visible = CType(CheckBox5.Checked, Boolean)
                _changeAllSettings.SymbolFillActive = CheckBox5.Checked

            Case CheckBox1.Name
                PanelBorderColor.Visible = CType(CheckBox1.Checked, Boolean)
                _changeAllSettings.BorderColorActive = CheckBox1.Checked

            Case CheckBox4.Name
                Panel10.Visible = CType(CheckBox4.Checked, Boolean)
                _changeAllSettings.SymbolTransparencyActive = CheckBox4.Checked

            Case CheckBox7.Name
                Panel11.Visible = CType(CheckBox7.Checked, Boolean)
                _changeAllSettings.BorderTransparencyActive = CheckBox7.Checked

            Case CheckBox2.Name
                PanelBorderWidth.Visible = CType(CheckBox2.Checked, Boolean)
                _changeAllSettings.BorderWidthActive = CheckBox2.Checked

        End Select

        ' Take the case where only CheckBox7 is checked. ShapeVisibility is False and
        ' BorderVisibility is True, so only the second underline shows, while Panel4 and Button4
        ' are visible.
        ShapeVisibility = (CheckBox6.Checked Or CheckBox5.Checked Or
                            CheckBox4.Checked Or CheckBox3.Checked)

        BorderVisibility = (CheckBox2.Checked Or CheckBox1.Checked Or
                            CheckBox7.Checked)

        PanelHeadingUnderlineTop1.Visible = ShapeVisibility
        PanelHeadingUnderlineTop2.Visible = BorderVisibility

        Panel4.Visible = (ShapeVisibility Or BorderVisibility)

        Button4.Visible = (ShapeVisibility Or BorderVisibility)

        ' During loading this step is skipped, because OnFormLoad refreshes the preview itself.
        If _isFormReady Then

            RefreshPreview(0)

        End If


    End Sub

#End Region

End Class
End Namespace
