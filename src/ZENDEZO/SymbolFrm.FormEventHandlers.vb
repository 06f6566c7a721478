' Handles the events of a symbol-editing dialog. The Load handler wires the buttons, spin boxes,
' check boxes and radio buttons to the handlers below, fills the controls from the current symbol
' and draws the first image before setting IsEditing. The spin-box and button-click handlers write
' straight into Symbol and redraw through RefreshPreview, but only once IsEditing is True. Shape,
' fill and border-colour choices are also copied into the _previewShape, _previewFill and
' _defaultColor snapshots. Check boxes choose which properties ChangeAll applies, and the accept
' and cancel buttons record Cancelled and close the form.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SymbolFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both panels are shown or hidden in HandleActiveCheckChanged: PanelBorderColor follows
    ''' CheckBox1 and PanelBorderWidth follows CheckBox2.
    ''' </summary>
    Friend WithEvents PanelBorderColor As PanelNC
    Friend WithEvents PanelBorderWidth As PanelNC

    ''' <summary>
    ''' Handlers are attached only when the form loads with IsEditing False. IsEditing is set True
    ''' only after LoadSymbolSettings and the first preview, so any value events fired while the
    ''' controls are filled pass through the guarded handlers without changing Symbol.
    ''' </summary>
    Private Sub HandleLoad(sender As Object, e As EventArgs) Handles MyBase.Load

        BackColor = GlobalSettings.ColorPalette.MainMenuBackColor

        If Not IsEditing Then
            AddHandler Button1.Click, AddressOf AcceptAndClose
            AddHandler Button3.Click, AddressOf ShowSaveDialog
            AddHandler Button2.Click, AddressOf CancelAndClose
            AddHandler Button4.Click, AddressOf HandleButtonClicked

            AddHandler SplitButton3.GetWindowReady, AddressOf HandleWindowReady
            AddHandler SplitButton2.GetWindowReady, AddressOf HandleWindowReady
            AddHandler SplitButton1.GetWindowReady, AddressOf HandleWindowReady
            AddHandler DropDownButton1.GetWindowReady, AddressOf HandleWindowReady

            AddHandler SplitButton3.ButtonClicked, AddressOf HandleButtonClicked
            AddHandler SplitButton2.ButtonClicked, AddressOf HandleButtonClicked
            AddHandler SplitButton1.ButtonClicked, AddressOf HandleButtonClicked
            AddHandler DropDownButton1.ButtonClicked, AddressOf HandleButtonClicked

            AddHandler SplitButton3.CustomButtonClicked, AddressOf HandleCustomButtonClicked
            AddHandler SplitButton2.CustomButtonClicked, AddressOf HandleCustomButtonClicked
            AddHandler SplitButton1.CustomButtonClicked, AddressOf HandleCustomButtonClicked
            AddHandler DropDownButton1.CustomButtonClicked, AddressOf HandleCustomButtonClicked

            AddHandler SpinBox1.ValueChanged, AddressOf HandlePcntSizeChanged
            AddHandler SpinBox2.ValueChanged, AddressOf HandleBorderWidthChanged
            AddHandler SpinBox4.ValueChanged, AddressOf HandleBorderTransparencyChanged
            AddHandler SpinBox3.ValueChanged, AddressOf HandleFillTransparencyChanged

            AddHandler CheckBox6.CheckedChanged, AddressOf HandleActiveCheckChanged
            AddHandler CheckBox4.CheckedChanged, AddressOf HandleActiveCheckChanged
            AddHandler CheckBox3.CheckedChanged, AddressOf HandleActiveCheckChanged
            AddHandler CheckBox5.CheckedChanged, AddressOf HandleActiveCheckChanged
            AddHandler CheckBox2.CheckedChanged, AddressOf HandleActiveCheckChanged
            AddHandler CheckBox1.CheckedChanged, AddressOf HandleActiveCheckChanged
            AddHandler CheckBox7.CheckedChanged, AddressOf HandleActiveCheckChanged

            AddHandler RadioButton1.CheckedChanged, AddressOf OnFillModeChanged
            AddHandler RadioButton3.CheckedChanged, AddressOf OnFillModeChanged
            AddHandler RadioButton2.CheckedChanged, AddressOf OnFillModeChanged

            ToolTipHelper.ApplyToolTips(ToolTip1, Me)
        End If

        ApplyFormLayout()
        LoadSymbolSettings()

        ' Draws the symbol that AxisHelper.HighlightSymbol returns for ChangeIndex into
        ' PictureBox1's existing image.
        PlotFormFactory.DrawSymbolImage(0, AxisHelper.HighlightSymbol(ChangeIndex, Symbol), PictureBox1.Image)

        RefreshPreview(0)
        ' From here on the guarded handlers copy control changes into Symbol.
        IsEditing = True

    End Sub

    ''' <summary>
    ''' The form is hidden and pending messages are pumped, so the dialog leaves the screen before
    ''' the result is stored; Cancelled is False only on this path.
    ''' </summary>
    Private Sub AcceptAndClose(sender As Object, e As EventArgs)

        Me.Hide()
        Application.DoEvents()

        Cancelled = False

        ' Without ApplyToAll the edited Symbol itself is passed on. With it, ChangeAll receives a
        ' clone rather than the same object.
        If ApplyToAll = False Then
            NumberParser2.MoveSymbolToFront(Symbol)
        Else
            ChangeAll.Symbol = CType(Symbol.Clone, LegendStructures.SymbolStructure)
        End If

        Close()
    End Sub

    Private Sub CancelAndClose(sender As Object, e As EventArgs)

        Me.Hide()
        Application.DoEvents()

        Cancelled = True

        Close()
    End Sub

    ''' <summary>
    ''' The save form gets a clone of Symbol rather than Symbol itself, and it is disposed once
    ''' ShowDialog returns, whatever the result.
    ''' </summary>
    Private Sub ShowSaveDialog(sender As Object, e As EventArgs)

        Dim MySaveSymbol As SaveSymbolFrm = AppHost.Forms.SaveSymbolFrm
        MySaveSymbol.Symbol = CType(Symbol.Clone, LegendStructures.SymbolStructure)
        Dim ReturnValue As DialogResult = MySaveSymbol.ShowDialog
        MySaveSymbol.Dispose()
        MySaveSymbol = Nothing

    End Sub

    ''' <summary>
    ''' Routes each button's GetWindowReady event by the sender's Name to the PlotRenderer3 call
    ''' that fills that button. The sender must be a Button or CType throws InvalidCastException,
    ''' and a name that matches none of the four does nothing.
    ''' </summary>
    Private Sub HandleWindowReady(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Name As String
        Name = CType(sender, Button).Name

        If Name = SplitButton3.Name Then
            Call PlotRenderer3.PopulateSplitButtonImages(SplitButton3)
        ElseIf Name = SplitButton2.Name Then
            Call PlotRenderer3.ApplySymbolLayout(SplitButton2)
        ElseIf Name = SplitButton1.Name Then
            Call PlotRenderer3.ConfigureSplitButton(SplitButton1)
        ElseIf Name = DropDownButton1.Name Then
            Call PlotRenderer3.LoadExtendedButtons(DropDownButton1)
        End If

    End Sub

    ''' <summary>
    ''' Ignored until Load has finished. Every branch adds 1 to the zero-based SelectedIndex, so
    ''' picking the first entry (index 0) reads entry 1.
    ''' </summary>
    Private Sub HandleButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If IsEditing Then
            Dim Name As String
            Name = CType(sender, Button).Name

            If Name = SplitButton2.Name Then
                ' The shape value is set on both Symbol and the preview symbol, and
                ' ApplySymbolToButton updates the button from the preview. The preview's shape is
                ' then copied back into Symbol, so both hold the same shape before the control
                ' states and the _previewShape snapshot are refreshed.
                Symbol.Shape.Value = GlobalSettings.PrimaryCodeTable.ShapeValues(SplitButton2.SelectedIndex + 1)
                _previewSymbol.Shape.Value = GlobalSettings.PrimaryCodeTable.ShapeValues(SplitButton2.SelectedIndex + 1)
                Call PlotRenderer3.ApplySymbolToButton(SplitButton2, _previewSymbol)
                Symbol.Shape = CType(_previewSymbol.Shape.Clone, LegendStructures.ShapeStructure)
                Call UpdateControlStates(_previewSymbol)
                _previewShape = CType(Symbol.Shape.Clone, LegendStructures.ShapeStructure)
            ElseIf Name = SplitButton3.Name Then
                Call PlotRenderer3.UpdateSplitButtonImage(1, SplitButton3.SelectedIndex + 1, SplitButton3, Symbol.Fill)
                _previewFill = CType(Symbol.Fill.Clone, LegendStructures.FillStructure)
            ElseIf Name = SplitButton1.Name Then
                Call PlotRenderer3.RenderColorButton(SplitButton1.SelectedIndex + 1, SplitButton1, Symbol.BorderColor)
                _defaultColor = Symbol.BorderColor
            ElseIf Name = DropDownButton1.Name Then
                ' Replaces Symbol with the stored symbol at this position, then reloads the
                ' controls so they show its values.
                Call AxisHelper.LoadSymbolStructureByIndex(DropDownButton1.SelectedIndex + 1, Symbol)
                Call LoadSymbolSettings()
            ElseIf Name = Button4.Name Then
                ' Saves the current settings and reads them straight back, so the controls show
                ' what was stored.
                Call SaveSymbolSettings()
                Call LoadSymbolSettings()
            End If
            RefreshPreview(1)
        End If

    End Sub

    ''' <summary>
    ''' Unlike HandleButtonClicked, this handler is not gated on IsEditing. Each editor receives
    ''' Symbol's own part (shape, fill or border colour) together with _fillIndex, and that part is
    ''' then copied into the matching snapshot.
    ''' </summary>
    Private Sub HandleCustomButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Name As String
        Name = CType(sender, Button).Name

        If Name = SplitButton2.Name Then
            Call PlotRenderer3.EditShape(SplitButton2, Symbol.Shape, StringTable.ReadString(499819), _fillIndex)
            _previewSymbol.Shape = CType(Symbol.Shape.Clone, LegendStructures.ShapeStructure)
            Call PlotFormFactory.DrawSymbolImage(1, _previewSymbol, SplitButton2.Image)
            ' Control states are updated from Symbol here, whereas the list branch uses
            ' _previewSymbol; both hold the same shape at this point.
            Call UpdateControlStates(Symbol)
            _previewShape = CType(Symbol.Shape.Clone, LegendStructures.ShapeStructure)
        ElseIf Name = SplitButton3.Name Then
            Call PlotRenderer3.EditFill(SplitButton3, Symbol.Fill, _fillIndex)
            _previewFill = CType(Symbol.Fill.Clone, LegendStructures.FillStructure)
        ElseIf Name = SplitButton1.Name Then
            Call PlotRenderer3.EditColor(SplitButton1, Symbol.BorderColor, _fillIndex)
            _defaultColor = Symbol.BorderColor
        End If
        RefreshPreview(1)

    End Sub

    Private Sub HandlePcntSizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If IsEditing Then

            Symbol.PcntSize = Convert.ToSingle(SpinBox1.Value)

            RefreshPreview(1)

        End If
    End Sub

    Private Sub HandleBorderWidthChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If IsEditing Then
            Symbol.BorderWidth = Convert.ToSingle(SpinBox2.Value)
            RefreshPreview(1)
        End If

        ' This call runs even before IsEditing is set, so the control states follow _previewSymbol
        ' whenever SpinBox2 changes.
        Call UpdateControlStates(_previewSymbol)

    End Sub

    Private Sub HandleBorderTransparencyChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If IsEditing Then
            ' If the spin value has a fraction, Convert.ToInt32 rounds it to the nearest integer,
            ' with halves going to even (2.5 gives 2).
            Symbol.BorderColorTransparency = Convert.ToInt32(SpinBox4.Value)
            RefreshPreview(1)
        End If

    End Sub

    Private Sub HandleFillTransparencyChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If IsEditing Then
            Symbol.FillTransparency = Convert.ToInt32(SpinBox3.Value)
            RefreshPreview(1)
        End If

    End Sub

    ''' <summary>
    ''' Runs whether or not IsEditing is set, so the panels and ChangeAll's flags follow the check
    ''' boxes from the first change on; only the preview redraw waits for editing.
    ''' </summary>
    Private Sub HandleActiveCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Active, ActiveLine As Boolean

        Dim Name As String
        Name = CType(sender, CheckBox).Name

        If Name = CheckBox6.Name Then
            Panel9.Visible = CheckBox6.Checked
            ChangeAll.SymbolShapeActive = CheckBox6.Checked
        ElseIf Name = CheckBox4.Name Then
            Panel10.Visible = CheckBox4.Checked
            ChangeAll.SymbolTransparencyActive = CheckBox4.Checked
        ElseIf Name = CheckBox3.Name Then
            Panel7.Visible = CheckBox3.Checked
            ChangeAll.SymbolSizeActive = CheckBox3.Checked
        ElseIf Name = CheckBox5.Name Then
            Panel8.Visible = CheckBox5.Checked
            ChangeAll.SymbolFillActive = CheckBox5.Checked
        ElseIf Name = CheckBox2.Name Then
            PanelBorderWidth.Visible = CheckBox2.Checked
            ChangeAll.BorderWidthActive = CheckBox2.Checked
        ElseIf Name = CheckBox1.Name Then
            PanelBorderColor.Visible = CheckBox1.Checked
            ChangeAll.BorderColorActive = CheckBox1.Checked
        ElseIf Name = CheckBox7.Name Then
            Panel11.Visible = CheckBox7.Checked
            ChangeAll.BorderTransparencyActive = CheckBox7.Checked
        End If

        ' The symbol boxes (6, 5, 4 and 3) drive the upper heading and the border boxes (2, 1 and
        ' 7) drive the second. For example, with only CheckBox2 checked, Active is False and
        ' ActiveLine is True, so Top1 is hidden while Top2, Panel4 and Button4 are shown.
        Active = CheckBox6.Checked Or CheckBox5.Checked Or CheckBox4.Checked Or CheckBox3.Checked
        ActiveLine = CheckBox2.Checked Or CheckBox1.Checked Or CheckBox7.Checked

        PanelHeadingUnderlineTop1.Visible = Active
        PanelHeadingUnderlineTop2.Visible = ActiveLine
        Panel4.Visible = Active Or ActiveLine
        Button4.Visible = Active Or ActiveLine

        If IsEditing Then
            RefreshPreview(0)
        End If

    End Sub

End Class
End Namespace
