' Binds the options window's controls to their stored values and copies user edits back into the
' form's fields. The Bind methods each push a source value into a control and into a ByRef field,
' and attach change handlers only while _isDirty is False. OnSpinBoxValueChanged does nothing
' until _isDirty is True, so the Bind methods set their own storage rather than relying on the
' handler. Five split buttons map by name to five Color fields, which PlotRenderer3 draws and
' edits. OK and Cancel record the outcome in _isSettingsLoaded before closing.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
''' <summary>
''' The OptionsFrm contains several parts. This is the part that binds the option controls to their stored values.
''' </summary>
Partial Public NotInheritable Class OptionsFrm
    Inherits System.Windows.Forms.Form

    '----- Options Management
    ''' <summary>
    ''' Handles spin box changes for the options window.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnSpinBoxValueChanged(sender As Object, e As System.EventArgs)
        'Copy value of control to corresponding variable
        If Not _isDirty Then Exit Sub
        ' The CType throws if sender is not a SpinBoxNC. The sender is matched by Name against
        ' each box in turn, and the first match wins. An unmatched name changes nothing.
        Dim controlName As String = CType(sender, SpinBoxNC).Name
        If controlName = SpinBox5.Name Then
            _autoSaveFrequency = CInt(SpinBox5.Value)
        ElseIf controlName = SpinBox4.Name Then
            _reportFontSize = CInt(SpinBox4.Value)

        ElseIf controlName = SpinBox3.Name Then
            _azeroIndex = CInt(SpinBox3.Value)
            ' The label shows string 243395 followed by ten to the power of the new index,
            ' formatted by FormatScale. The next two branches refresh their labels the same way.
            Label02.Text = StringTable.ReadString(243395) & FormatScale(_azeroIndex)

        ElseIf controlName = SpinBox02.Name Then
            _pcaAzeroIndex = CInt(SpinBox02.Value)
            Label11.Text = StringTable.ReadString(243395) & FormatScale(_pcaAzeroIndex)

        ElseIf controlName = SpinBox1.Name Then
            _maxPoissonN = CInt(SpinBox1.Value)
            Label03.Text = StringTable.ReadString(243395) & FormatScale(_maxPoissonN)

        ElseIf controlName = SpinBox2.Name Then
            _azeroValue = CDbl(SpinBox2.Value)
        ElseIf controlName = SpinBox05.Name Then
            _doubleValue2 = CDbl(SpinBox05.Value)
        ElseIf controlName = SpinBox04.Name Then
            _doubleValue3 = CDbl(SpinBox04.Value)
        ElseIf controlName = SpinBox03.Name Then
            _doubleValue4 = CDbl(SpinBox03.Value)
        ElseIf controlName = SpinBox06.Name Then
            _spinValue6 = CInt(SpinBox06.Value)

        ElseIf controlName = SpinBox01.Name Then
            _floatValue1 = CSng(SpinBox01.Value)
        ElseIf controlName = SpinBox22.Name Then
            _defaultDecimals = Convert.ToInt32(SpinBox22.Value)


        ElseIf controlName = SpinBox12.Name Then
            _maxFontSize = Convert.ToInt32(SpinBox12.Value)
        ElseIf controlName = SpinBox32.Name Then
            _installDirectoryIndex = Convert.ToInt32(SpinBox32.Value)
        ElseIf controlName = SpinBox42.Name Then
            _footnoteFontSize = Convert.ToInt32(SpinBox42.Value)
        ElseIf controlName = SecondarySpinBox.Name Then
            _spinValue11 = Convert.ToInt32(SecondarySpinBox.Value)
        End If
    End Sub

    ''' <summary>
    ''' Formats 10^d with a pattern built from string 260363 plus |d| copies of string 5922. For
    ''' example, d = -3 gives the value 0.001 and a pattern with three copies. A negative d has the
    ''' same number of copies as the matching positive d.
    ''' </summary>
    Private Function FormatScale(d As Integer) As String
        Return Format(10 ^ d, StringTable.ReadString(260363) & StrDup(Math.Abs(d), StringTable.ReadString(5922)))
    End Function

    ''' <summary>
    ''' The flag is set before Close, so it already records the choice when the form closes.
    ''' OnOkClicked mirrors this with True.
    ''' </summary>
    Private Sub OnCancelClicked(sender As System.Object, e As System.EventArgs)
        _isSettingsLoaded = False
        Me.Close()
    End Sub

    Private Sub OnOkClicked(sender As System.Object, e As System.EventArgs)
        _isSettingsLoaded = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Zero means off and any other value means on. For example, v = 0 leaves the box unchecked and
    ''' the panel disabled, while v = 2 checks the box and enables the panel. o receives v
    ''' unchanged, so it is not normalised to 1.
    ''' </summary>
    Private Sub BindCheckBoxWithPanel(ByRef CB As CheckBox, ByRef pnl As Panel, v As Integer, ByRef o As Integer)
        'Copies the value of a checkbox which is associated with a panel.
        'If unchecked disables the associated panel.
        If Not _isDirty Then AddHandler CB.CheckedChanged, AddressOf OnCheckBoxChanged
        o = v
        If o = 0 Then
            CB.Checked = False
            pnl.Enabled = False
        Else
            CB.Checked = True
            pnl.Enabled = True
        End If
    End Sub

    Private Sub BindCheckBox(ByRef CB As CheckBox, v As Integer, ByRef o As Integer)
        'Copies the value of a checkbox.
        If Not _isDirty Then AddHandler CB.CheckedChanged, AddressOf OnCheckBoxChanged
        o = v
        If o = 0 Then
            CB.Checked = False
        Else
            CB.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The handler is attached before the fill and selection, so setting SelectedIndex can raise
    ''' HandleComboBoxChanged. o takes defaultValue directly rather than reading it back from the
    ''' control.
    ''' </summary>
    Private Sub BindComboBox(ByRef c As ComboBoxNC, t As String, defaultValue As Integer, ByRef o As Integer)
        'Copies the value of the combo to a corresponding variable when changed (item selected from menu)
        If Not _isDirty Then AddHandler c.SelectedIndexChanged, AddressOf HandleComboBoxChanged
        ChartHelpers.FillComboFromDelimited(c, t)
        c.SelectedIndex = defaultValue
        o = defaultValue
    End Sub

    ''' <summary>
    ''' Single variant of the range-limiting bind. The source is converted to Decimal for the
    ''' control, and storage is read back from the control.
    ''' </summary>
    Private Sub BindSpinBox(ByRef c As SpinBoxNC, source As Single, ByRef storage As Single)
        'See BindSpinBox(ByRef c As SpinBoxNC, ByVal source As Integer, ByRef storage As Integer)
        If Not _isDirty Then AddHandler c.ValueChanged, AddressOf OnSpinBoxValueChanged
        If source < Convert.ToSingle(c.Minimum) Then
            c.Value = c.Minimum
        ElseIf source > Convert.ToSingle(c.Maximum) Then
            c.Value = c.Maximum
        Else
            c.Value = CDec(source)
        End If
        ' Reading storage from the control makes it hold the limited value, not the raw source.
        storage = Convert.ToSingle(c.Value)
    End Sub

    Private Sub BindSpinBox(ByRef c As SpinBoxNC, source As Double, ByRef storage As Double)
        'See BindSpinBox(ByRef c As SpinBoxNC, ByVal source As Integer, ByRef storage As Integer)
        If Not _isDirty Then AddHandler c.ValueChanged, AddressOf OnSpinBoxValueChanged
        If source < Convert.ToDouble(c.Minimum) Then
            c.Value = c.Minimum
        ElseIf source > Convert.ToDouble(c.Maximum) Then
            c.Value = c.Maximum
        Else
            c.Value = CDec(source)
        End If
        storage = Convert.ToDouble(c.Value)
    End Sub

    ''' <summary>
    ''' Limits source to the box's range before storing. For example, with Minimum 1 and Maximum 10,
    ''' a source of 15 sets Value to 10, and storage becomes 10. A source of 0 gives 1.
    ''' </summary>
    Private Sub BindSpinBox(ByRef c As SpinBoxNC, source As Integer, ByRef storage As Integer)
        'Copies the value of 'source' into the spin box 'c', limited to its range.
        If Not _isDirty Then AddHandler c.ValueChanged, AddressOf OnSpinBoxValueChanged
        If source < c.Minimum Then
            c.Value = c.Minimum
        ElseIf source > c.Maximum Then
            c.Value = c.Maximum
        Else
            c.Value = source
        End If
        storage = CInt(c.Value)
    End Sub

    Private Sub BindTextBox(v As Integer, ByRef TB As TextBoxNC, s As String, ByRef o As String)
        'Copies the value of a Textbox into a corresponding variable when changed (on text change or when leaving the box)
        If Not _isDirty Then
            ' v chooses when edits are picked up. 0 means on leaving the box, and 1 means on every
            ' keystroke. Any other value attaches no handler.
            Select Case v
                Case 0
                    AddHandler TB.Leave, AddressOf HandleTextBoxModified
                Case 1
                    AddHandler TB.TextChanged, AddressOf HandleTextBoxModified
            End Select
        End If
        ' With v = 1, this assignment raises TextChanged and so reaches HandleTextBoxModified.
        TB.Text = s
        o = s
    End Sub
    ''' <summary>
    ''' Labels get no handler, so this is a one-way copy for display.
    ''' </summary>
    Private Sub BindLabel(ByRef TB As Label, s As String, ByRef o As String)
        TB.Text = s
        o = s
    End Sub

    ''' <summary>
    ''' storage holds an ARGB integer that is turned into o through Color.FromArgb. storage itself
    ''' is never written back. The button is drawn with index -1, while the click handler passes
    ''' indices starting at 0.
    ''' </summary>
    Private Sub BindSplitButton(ByRef c As SplitButton, ByRef storage As Integer, ByRef o As Color)
        If Not _isDirty Then
            AddHandler c.ButtonClicked, AddressOf OnSplitButtonClicked
            AddHandler c.CustomButtonClicked, AddressOf OnCustomButtonClicked
            AddHandler c.GetWindowReady, AddressOf OnGetWindowReady
        End If
        o = Color.FromArgb(storage)
        PlotRenderer3.RenderColorButton(-1, c, o)
    End Sub

    Private Sub OnSplitButtonClicked(sender As Object, e As EventArgs)
        Dim button As SplitButton = CType(sender, SplitButton)
        ' Shifts the menu position by one, so the first item (SelectedIndex 0) is passed as 1.
        Dim index As Integer = button.SelectedIndex + 1
        Dim controlName As String = CType(button, SplitButton).Name
        Dim m As Button
        If controlName = SplitButton4.Name Then
            m = SplitButton4
            PlotRenderer3.RenderColorButton(index, m, _pageTitleColor)
            ' The field receives whatever m holds after the call, and the cast throws
            ' InvalidCastException if that is not a SplitButton. The other branches repeat this
            ' pattern for their own button and color.
            SplitButton4 = CType(m, SplitButton)
        ElseIf controlName = SplitButton1.Name Then
            m = SplitButton1
            PlotRenderer3.RenderColorButton(index, m, _pageHeaderColor)
            SplitButton1 = CType(m, SplitButton)
        ElseIf controlName = SplitButton.Name Then
            m = SplitButton
            PlotRenderer3.RenderColorButton(index, m, _tableTextColor)
            SplitButton = CType(m, SplitButton)
        ElseIf controlName = SplitButton3.Name Then
            m = SplitButton3
            PlotRenderer3.RenderColorButton(index, m, _tableLineColor)
            SplitButton3 = CType(m, SplitButton)
        ElseIf controlName = SplitButton2.Name Then
            m = SplitButton2
            PlotRenderer3.RenderColorButton(index, m, _tableTitleColor)
            SplitButton2 = CType(m, SplitButton)
        End If
    End Sub

    Private Sub OnCustomButtonClicked(sender As Object, e As EventArgs)
        Dim button As SplitButton = CType(sender, SplitButton)
        Dim controlName As String = CType(button, SplitButton).Name
        Dim m As Button
        ' Uses the same name-to-color mapping as OnSplitButtonClicked but opens the color editor
        ' instead of applying a menu choice. A sender matching none of the five names is ignored.
        If controlName = SplitButton4.Name Then
            m = SplitButton4
            PlotRenderer3.EditColor(m, _pageTitleColor, 0)
            SplitButton4 = CType(m, SplitButton)
        ElseIf controlName = SplitButton1.Name Then
            m = SplitButton1
            PlotRenderer3.EditColor(m, _pageHeaderColor, 0)
            SplitButton1 = CType(m, SplitButton)
        ElseIf controlName = SplitButton.Name Then
            m = SplitButton
            PlotRenderer3.EditColor(m, _tableTextColor, 0)
            SplitButton = CType(m, SplitButton)
        ElseIf controlName = SplitButton3.Name Then
            m = SplitButton3
            PlotRenderer3.EditColor(m, _tableLineColor, 0)
            SplitButton3 = CType(m, SplitButton)
        ElseIf controlName = SplitButton2.Name Then
            m = SplitButton2
            PlotRenderer3.EditColor(m, _tableTitleColor, 0)
            SplitButton2 = CType(m, SplitButton)
        End If
    End Sub

    Private Sub OnGetWindowReady(sender As Object, e As EventArgs)
        Dim btn As SplitButton = CType(sender, SplitButton)
        ' Hands the button to PlotRenderer3 when it raises GetWindowReady.
        PlotRenderer3.ConfigureSplitButton(btn)
    End Sub

    Private Sub UpdateEnabledState()
        ' SplitButton3 edits _tableLineColor. It and Label9 are enabled only while ComboBox6 has
        ' its first item selected.
        Label9.Enabled = ComboBox6.SelectedIndex = 0
        SplitButton3.Enabled = Label9.Enabled
    End Sub

End Class
End Namespace
