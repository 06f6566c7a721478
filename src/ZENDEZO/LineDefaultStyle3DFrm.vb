' Lets the user edit the line style of the currently selected group, or, in multi-select mode,
' pick which properties (fill, transparency, width, style, extensions) to change across many
' lines. Load wires the controls, lays out the panels for the mode, syncs the controls from the
' current group and draws a first preview. Every change handler writes into _lineGroups at index
' Grp or into _changeAll, then calls RefreshPreview. In single mode RefreshPreview also pushes the
' groups back to the owning form. On close, OK copies the edited data into _changeAll for
' multi-select, and _applyChanges records which button closed the form.
Imports RENLEVO1
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Public NotInheritable Class LineDefaultStyle3DFrm
    '
    ' This form's purpose is to change defualt line styles of an individual group
    ' or single deafult for all groups
    '

    '
    ' Form Variables
    '
    Private FormRunning As Boolean = False
    ''' <summary>
    ''' Working copy edited in place; every handler reads and writes the group at index Grp.
    ''' </summary>
    Friend _lineGroups As LineGroupsStructure
    Friend _fillGroups As FillGroupsStructure
    Friend _lineAddEnds As LineAddEndsType
    Friend _defaultFillColor As Integer
    ''' <summary>
    ''' OK sets this to False and Cancel to True; it is Friend, so it stays readable on the instance
    ''' after the form closes.
    ''' </summary>
    Friend _applyChanges As Boolean = True
    Friend _formType As Integer
    Friend _isChangeAll As Boolean
    Friend _isMultiSelect As Boolean
    Friend _selectedCountText As String
    ''' <summary>
    ''' In multi-select mode this holds which properties are active and the fill change type, and on
    ''' OK it receives cloned groups and ends.
    ''' </summary>
    Friend _changeAll As AxisHelper.LineChangeAllStructure
    Friend _fillMode As Integer
    ''' <summary>
    ''' Selects what RefreshPreview pushes to the owning form: 0 sends the line groups, 1 sends the
    ''' line ends. It drops back to 0 after every single-mode refresh.
    ''' </summary>
    Private _updateMode As Integer
    ''' <summary>
    ''' Passed to EditColor when the custom colour button of Btn_Fill is clicked.
    ''' </summary>
    Private _colorWindowId As Integer = 67
    Private _linePoints As LinePointsStructure
    ''' <summary>
    ''' Snapshot of the current group's fill, used by the multi-select preview when the
    ''' single-custom fill option is chosen.
    ''' </summary>
    Private _singleFill As FillStructure
    ''' <summary>
    ''' Scratch style rebuilt from fixed defaults before each multi-select preview and each reset.
    ''' </summary>
    Private _allGroupStyle As LineGroupsStructure
    Private _endsStyle As LineAddEndsType

    Private Sub LineDefaultStyle3DFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '
        ' Intitalize form
        '
        If FormRunning = False Then

            AddHandler Btn_Pattern.GetWindowReady, AddressOf LineStyleMain_Btn_GetWindowReady
            AddHandler Btn_Pattern.ButtonClicked, AddressOf PropertiesChanged

            AddHandler Btn_Presets.GetWindowReady, AddressOf LineStyleMain_Btn_GetWindowReady
            AddHandler Btn_Presets.ButtonClicked, AddressOf PropertiesChanged

            AddHandler Btn_StartCaps.GetWindowReady, AddressOf LineStyleMain_Btn_GetWindowReady
            AddHandler Btn_StartCaps.ButtonClicked, AddressOf PropertiesChanged

            AddHandler Btn_EndCaps.GetWindowReady, AddressOf LineStyleMain_Btn_GetWindowReady
            AddHandler Btn_EndCaps.ButtonClicked, AddressOf PropertiesChanged

            AddHandler Btn_Fill.GetWindowReady, AddressOf LineStyleMain_Btn_GetWindowReady
            AddHandler Btn_Fill.ButtonClicked, AddressOf PropertiesChanged
            AddHandler Btn_Fill.CustomButtonClicked, AddressOf Btn_Change_CustomButtonClicked

            AddHandler Btn_Save.Click, AddressOf PropertiesChanged
            AddHandler Btn_ResetChangeAll.Click, AddressOf PropertiesChanged

            AddHandler Btn_OK.Click, AddressOf CloseLineFrm_Click
            AddHandler Btn_Cancel.Click, AddressOf CloseLineFrm_Click

            AddHandler Spin_Width.ValueChanged, AddressOf OnSpinValueChanged
            AddHandler Spin_Transparency.ValueChanged, AddressOf OnSpinValueChanged

            AddHandler Check_Fill.CheckedChanged, AddressOf ControlCheckChange
            AddHandler Check_Transparency.CheckedChanged, AddressOf ControlCheckChange
            AddHandler Check_Width.CheckedChanged, AddressOf ControlCheckChange
            AddHandler Check_Style.CheckedChanged, AddressOf ControlCheckChange
            AddHandler Check_Extensions.CheckedChanged, AddressOf ControlCheckChange

            AddHandler Radio_Groups.CheckedChanged, AddressOf RadioChanged
            AddHandler Radio_SingleCustom.CheckedChanged, AddressOf RadioChanged
            AddHandler Radio_Defaults.CheckedChanged, AddressOf RadioChanged

            ToolTipHelper.ApplyFormSettings(ToolTip1, Me)
        End If

        ' Layout must come before the control sync, because the sync reads the radio and check
        ' states that the layout step sets up.
        Label_ModifySelectedLines()
        Panel_ModifySelectedLines()
        RefreshPreview()

        ' Captures the untouched starting preview before any edit, so it can be shown beside the
        ' live preview.
        PicBox_Current.Image = NewPicBox.Image
        FormRunning = True
    End Sub

    Private Sub CloseLineFrm_Click(sender As Object, e As EventArgs)
        '
        ' Close the form with and without saving all changes
        '
        Me.Hide()

        ' update style to apply to component.
        Application.DoEvents()

        Dim LineStyle As LineStructure
        ' The sender must be a Button or derive from one, or CType throws InvalidCastException.
        ' Both OK and Cancel route here.
        Dim senderName As String = CType(sender, Button).Name
        Select Case senderName
            Case Btn_OK.Name

                _applyChanges = False
                If Not _isMultiSelect Then
                    LineStyle = AxisHelper.GetHighlightedLine(_lineGroups)
                    NumberParser2.MoveLineToFront(LineStyle)
                Else
                    ' Clones detach the result from the form's working copies, so later edits to
                    ' _lineGroups or _lineAddEnds do not change what _changeAll holds.
                    _changeAll.Line = CType(_lineGroups.Clone(), LineGroupsStructure)
                    _changeAll.LineAddEnds = CType(_lineAddEnds.Clone(), LineAddEndsType)
                End If

            Case Btn_Cancel.Name
                ' The form cancels.
                _applyChanges = True

        End Select

        Me.Close()
    End Sub

    Private Sub Btn_Change_CustomButtonClicked(sender As Object, e As EventArgs)
        ' Opens the colour editor on the current group's solid colour. The fill is then
        ' snapshotted again so a multi-select preview shows the new colour.
        PlotRenderer3.EditColor(Btn_Fill, _lineGroups.Group(_lineGroups.Grp).Fill.SolidColor, _colorWindowId)
        Me._singleFill = CType(_lineGroups.Group(_lineGroups.Grp).Fill.Clone(), FillStructure)
        RefreshPreview()
    End Sub

    Private Sub PropertiesChanged(sender As Object, e As EventArgs)
        Dim NewPattern As Enums._3DPatternChoice
        Dim LineStyle As LineStructure
        Dim senderName As String

        ' Events raised during Load are ignored here, but the preview is still redrawn at the end.
        If FormRunning = True Then
            senderName = CType(sender, Button).Name
            Select Case senderName

                Case Btn_Pattern.Name
                    ' Maps dropdown positions 0–4 to patterns. Any other index leaves NewPattern
                    ' at its default enum value, which is still written to the group.
                    Select Case Btn_Pattern.SelectedIndex
                        Case 0
                            NewPattern = Enums._3DPatternChoice.Solid
                        Case 1
                            NewPattern = Enums._3DPatternChoice.Dot
                        Case 2
                            NewPattern = Enums._3DPatternChoice.Dash
                        Case 3
                            NewPattern = Enums._3DPatternChoice.DashDot
                        Case 4
                            NewPattern = Enums._3DPatternChoice.DashDotDot
                    End Select
                    _lineGroups.Group(_lineGroups.Grp).Style.Pattern.PatternChoice = NewPattern
                    PlotRenderer3.ApplyGroupPattern(_lineGroups, Btn_Pattern)

                Case Btn_StartCaps.Name
                    ' StartCaps refreshes through UpdateDropDownImage and EndCaps through
                    ' RefreshDropDownImage; Panel_ModifySelectedLines uses the same pairing.
                    _lineGroups.Group(_lineGroups.Grp).Style.BeginArrow = Btn_StartCaps.SelectedIndex
                    PlotRenderer3.UpdateDropDownImage(_lineGroups.Group(_lineGroups.Grp).Style.BeginArrow, Btn_StartCaps)

                Case Btn_EndCaps.Name
                    _lineGroups.Group(_lineGroups.Grp).Style.EndArrow = Btn_EndCaps.SelectedIndex
                    PlotRenderer3.RefreshDropDownImage(_lineGroups.Group(_lineGroups.Grp).Style.EndArrow, Btn_EndCaps)

                Case Btn_Fill.Name
                    ' The dropdown index is offset by one before being passed as the colour index,
                    ' so position 0 passes 1.
                    PlotRenderer3.RenderColorButton(Btn_Fill.SelectedIndex + 1, Btn_Fill, _lineGroups.Group(_lineGroups.Grp).Fill.SolidColor)
                    Me._singleFill = CType(_lineGroups.Group(_lineGroups.Grp).Fill.Clone(), FillStructure)

                Case Btn_Presets.Name
                    ' Overwrites the current group with preset SelectedIndex + 1, then re-syncs
                    ' every control from the changed group.
                    PlotRenderer3.LoadLinePresetLimited(Btn_Presets.SelectedIndex + 1, _lineGroups.Group(_lineGroups.Grp))
                    Panel_ModifySelectedLines()

                Case Btn_Save.Name
                    LineStyle = AxisHelper.GetHighlightedLine(_lineGroups)
                    ' A clone is handed over so the save dialog cannot alter the group being
                    ' edited. The dialog result is not used.
                    SaveLineFrm.CurrentStyle = CType(LineStyle.Clone(), LineStructure)
                    Dim BtnReturn As DialogResult = SaveLineFrm.ShowDialog()
                    SaveLineFrm.Dispose()

                Case Btn_ResetChangeAll.Name
                    Reset_ReturnAllDefault()
                    Panel_ModifySelectedLines()

            End Select
        End If
        RefreshPreview()
    End Sub

    Private Sub LineStyleMain_Btn_GetWindowReady(sender As Object, e As EventArgs)
        Dim senderName As String = CType(sender, Button).Name

        Select Case senderName
            Case Btn_Pattern.Name
                PlotRenderer3.SetFiveButtonImages(Btn_Pattern)

            Case Btn_StartCaps.Name
                PlotRenderer3.ConfigureNumberedButtons(Btn_StartCaps)

            Case Btn_EndCaps.Name
                PlotRenderer3.ConfigureDropDownButton(Btn_EndCaps)

            Case Btn_Fill.Name
                PlotRenderer3.ConfigureSplitButton(Btn_Fill)

            Case Btn_Presets.Name
                ' _fillMode 1 gets a five-entry preset layout; every other mode gets three.
                If _fillMode = 1 Then
                    PlotRenderer3.ApplyStandardLayout(5, Btn_Presets)
                Else
                    PlotRenderer3.ApplyStandardLayout(3, Btn_Presets)
                End If

        End Select
    End Sub

    Private Sub ControlCheckChange(sender As Object, e As EventArgs)
        Dim SenderName As String = CType(sender, CheckBox).Name
        Select Case SenderName

            Case Check_Fill.Name
                Panel_Fill.Visible = Check_Fill.Checked
                _changeAll.FillActive = Check_Fill.Checked
            Case Check_Transparency.Name
                Panel_Transparency.Visible = Check_Transparency.Checked
                _changeAll.TransparencyActive = Check_Transparency.Checked
            Case Check_Width.Name
                Panel_Width.Visible = Check_Width.Checked
                _changeAll.WidthActive = Check_Width.Checked
            Case Check_Style.Name
                Panel_Style.Visible = Check_Style.Checked
                _changeAll.StyleActive = Check_Style.Checked
            Case Check_Extensions.Name
                ' The extensions choice is only recorded when the lines have active ends, which
                ' matches Check_Extensions being hidden otherwise.
                If _lineAddEnds.Active <> 0 Then
                    _changeAll.ExtensionsActive = Check_Extensions.Checked
                End If
        End Select
        ' Parent panels show when any of their child options is checked. The quick-lines panel and
        ' the reset button show when any of the five boxes is checked.
        Panel_Color.Visible = Check_Fill.Checked Or Check_Transparency.Checked
        Panel_WidthStyle.Visible = Check_Width.Checked Or Check_Style.Checked
        Panel_QuickLines.Visible = Check_Fill.Checked Or Check_Transparency.Checked Or Check_Width.Checked Or Check_Style.Checked Or Check_Extensions.Checked
        Btn_ResetChangeAll.Visible = Panel_QuickLines.Visible
        If FormRunning = True Then
            RefreshPreview()
        End If

    End Sub

    Private Sub OnSpinValueChanged(sender As Object, e As EventArgs)
        '
        ' Modify the line based on changes
        '
        If FormRunning = True Then
            Dim senderName As String = CType(sender, SpinBoxNC).Name
            Select Case senderName
                Case Spin_Width.Name
                    ' Spin values are truncated to Integer by CInt. Changes made while Load sets
                    ' the spins are skipped by the FormRunning test.
                    _lineGroups.Group(_lineGroups.Grp).Style.Width = CInt(Spin_Width.Value)
                Case Spin_Transparency.Name
                    _lineGroups.Group(_lineGroups.Grp).Transparency = CInt(Spin_Transparency.Value)
            End Select
            RefreshPreview()
        End If
    End Sub

    Private Sub RadioChanged(sender As Object, e As EventArgs)
        '
        ' Change the form modes based on radio button selection
        '

        If CType(sender, RadioButton).Checked = True Then
            Dim senderName As String = CType(sender, RadioButton).Name
            Select Case senderName
                Case Radio_Groups.Name
                    ' The fill button is only usable for the single-custom option, because the
                    ' other two options take their fill from the groups or the defaults.
                    Btn_Fill.Enabled = False
                    _changeAll.FillChangeType = Enums._ObjectFillChangeAllType.Groups
                Case Radio_SingleCustom.Name
                    Btn_Fill.Enabled = True
                    _changeAll.FillChangeType = Enums._ObjectFillChangeAllType.SingleCustom
                Case Radio_Defaults.Name
                    Btn_Fill.Enabled = False
                    _changeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
            End Select
            RefreshPreview()
        End If
    End Sub

    Public Sub GhostReset()
        ' update style to apply to component.
        _lineGroups.Group(_lineGroups.Grp).Fill.SolidColor = Color.FromArgb(_defaultFillColor)
        RefreshPreview()
    End Sub

    Friend Sub RefreshPreview()
        If Not _isMultiSelect Then
            AxisHelper.DrawLinePreview(NewPicBox, _lineGroups, _fillGroups)
            ' During Load, FormRunning is still False when passed, so the owner can tell initial
            ' sync from a user edit.
            Select Case _updateMode
                Case 0
                    PlotFormFactory.ApplyLineGroups(FormRunning, CType(_formType, Enums._FormType), _lineGroups)
                Case 1
                    PlotFormFactory.OpenFormWithLineEnds(FormRunning, CType(_formType, Enums._FormType), _lineAddEnds)
            End Select
            _updateMode = 0
        Else
            ' Rebuilding from defaults each time means that unchecked properties always show the
            ' default value rather than a value left over from an earlier preview.
            _allGroupStyle.ConfigureDetailed(Enums._ObjectNumType.One, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
            With _allGroupStyle.Group(_allGroupStyle.Grp)
                If Check_Fill.Checked Then
                    ' Fill is only overridden for the single-custom option; for the groups and
                    ' defaults options, the preview keeps the default fill.
                    If Radio_SingleCustom.Checked Then
                        .Fill = _singleFill
                    End If
                End If
                If Check_Transparency.Checked Then
                    .Transparency = CInt(Spin_Transparency.Value)
                End If
                If Check_Width.Checked Then
                    .Style.Width = CInt(Spin_Width.Value)
                End If
                If Check_Style.Checked Then
                    ' Pattern uses SelectedIndex + 1, the inverse of the PatternChoice - 1 used
                    ' when Panel_ModifySelectedLines syncs the dropdown.
                    .Style.Pattern.PatternChoice = Btn_Pattern.SelectedIndex + 1
                    .Style.BeginArrow = Btn_StartCaps.SelectedIndex
                    .Style.EndArrow = Btn_EndCaps.SelectedIndex
                End If
            End With
            _endsStyle.SetActive(0)
            AxisHelper.DrawLinePreview(NewPicBox, _allGroupStyle, _fillGroups)
        End If
    End Sub

    Private Sub Label_ModifySelectedLines()
        If _lineAddEnds.Active = 0 Then
            Check_Extensions.Visible = False
        Else
            Check_Extensions.Visible = True
        End If
        If _isMultiSelect Then
            Panel_FillChangeAll.Visible = True
            LabelNC5.Visible = False
            PanelBlueBorder3.Visible = False
            Panel_SelectProperties.Visible = True
            Panel_QuickLines.Visible = False
            Panel_Color.Visible = False
            Panel_Fill.Visible = False
            Panel_Transparency.Visible = False
            Panel_WidthStyle.Visible = False
            Panel_Width.Visible = False
            Panel_Style.Visible = False
            Btn_ResetChangeAll.Visible = False
            Btn_Save.Visible = False
            ' _changeAll keeps its choices between openings; it is reset only the first time.
            If Not _changeAll.Initialized Then
                _changeAll.ResetDefaults(_isChangeAll)
            End If
            Check_Fill.Checked = _changeAll.FillActive
            Check_Transparency.Checked = _changeAll.TransparencyActive
            Check_Width.Checked = _changeAll.WidthActive
            Check_Style.Checked = _changeAll.StyleActive
            If _lineAddEnds.Active <> 0 Then
                Check_Extensions.Checked = _changeAll.ExtensionsActive
            End If
            ' Lines the fill option panel up with LabelNC6, 2 pixels higher.
            Panel_FillChangeAll.Top = LabelNC6.Top - 2
            If _isChangeAll Then
                ' The group option label gets the selected-count text appended so it shows how
                ' many lines are affected.
                Radio_Groups.Text = StringTable.ReadString(235116) & _selectedCountText
                Btn_Fill.Location = New Point(Panel_FillChangeAll.Left + Radio_SingleCustom.Right + ImageFactory.ScaleX(5), Panel_FillChangeAll.Top + Radio_SingleCustom.Top - ImageFactory.Get(6))
            Else
                Radio_Groups.Visible = False
                ' Order matters. Defaults takes SingleCustom's old slot before SingleCustom moves
                ' into the hidden Radio_Groups slot. The fill button is then placed from
                ' SingleCustom's new position.
                Radio_Defaults.Top = Radio_SingleCustom.Top
                Radio_SingleCustom.Top = Radio_Groups.Top
                Btn_Fill.Location = New Point(Panel_FillChangeAll.Left + Radio_SingleCustom.Right + ImageFactory.ScaleX(5), Panel_FillChangeAll.Top + Radio_SingleCustom.Top - ImageFactory.Get(6))
            End If
            ' The button is placed over the radio panel, so it is raised to stay on top.
            Btn_Fill.BringToFront()
            Label_NoFillAvailable.Visible = False
        Else
            ' The group at DefaultEndIndex has no fill to edit, so the fill button is hidden and a
            ' message built from two table strings and the count is placed where it was.
            If _lineGroups.Grp = GlobalSettings.DefaultEndIndex Then
                Btn_Fill.Visible = False
                Label_NoFillAvailable.Text = StringTable.ReadString(235153) & _selectedCountText & StringTable.ReadString(37224)
                Label_NoFillAvailable.Left = Btn_Fill.Left - ImageFactory.ScaleX(3)
            Else
                Label_NoFillAvailable.Visible = False
            End If
            Panel_FillChangeAll.Visible = False
            LabelNC5.Visible = True
            PanelBlueBorder3.Visible = True
            Panel_SelectProperties.Visible = False
            Btn_ResetChangeAll.Visible = False
            ' In fill mode 1 the style controls are hidden and the heading is relabelled.
            If _fillMode = 1 Then
                Panel_Style.Visible = False
                HeadingUnderline2.LabelText = "Cover"
            End If
        End If
    End Sub

    Private Sub Panel_ModifySelectedLines()
        Dim ColorIndex As Integer
        ' ColorIndex stays at its default 0 here, while the Fill dropdown handler passes
        ' SelectedIndex + 1, so only this call passes 0.
        PlotRenderer3.RenderColorButton(ColorIndex, Btn_Fill, _lineGroups.Group(_lineGroups.Grp).Fill.SolidColor)
        With _lineGroups.Group(_lineGroups.Grp)
            ' Clamps width to at least 1 in the group data itself before loading the spin, so a
            ' width of 0 is stored back as 1.
            If .Style.Width < 1 Then
                .Style.Width = 1
            End If
            Spin_Width.Value = .Style.Width
            Spin_Transparency.Value = .Transparency
        End With
        PlotRenderer3.ApplyGroupPattern(_lineGroups, Btn_Pattern)
        PlotRenderer3.UpdateDropDownImage(_lineGroups.Group(_lineGroups.Grp).Style.BeginArrow, Btn_StartCaps)
        PlotRenderer3.RefreshDropDownImage(_lineGroups.Group(_lineGroups.Grp).Style.EndArrow, Btn_EndCaps)
        If _isMultiSelect Then
            Me._singleFill = CType(_lineGroups.Group(_lineGroups.Grp).Fill.Clone(), FillStructure)
            ' Setting these indices from the group keeps RefreshPreview's multi-select reads of
            ' SelectedIndex consistent with the data.
            Btn_Pattern.SelectedIndex = _lineGroups.Group(_lineGroups.Grp).Style.Pattern.PatternChoice - 1
            Btn_StartCaps.SelectedIndex = _lineGroups.Group(_lineGroups.Grp).Style.BeginArrow
            Btn_EndCaps.SelectedIndex = _lineGroups.Group(_lineGroups.Grp).Style.EndArrow
            Select Case _changeAll.FillChangeType
                Case Enums._ObjectFillChangeAllType.Groups
                    ' The groups option is hidden unless the change applies to all lines, so in
                    ' that case the choice falls back to the defaults option. Checking a radio
                    ' also runs RadioChanged, which sets FillChangeType again.
                    If _isChangeAll Then
                        Radio_Groups.Checked = True
                    Else
                        Radio_Defaults.Checked = True
                        _changeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
                    End If
                Case Enums._ObjectFillChangeAllType.SingleCustom
                    Radio_SingleCustom.Checked = True
                Case Enums._ObjectFillChangeAllType.Defaults
                    Radio_Defaults.Checked = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Writes the fixed defaults into the current group, but only for the checked properties.
    ''' Unchecked properties keep their edits.
    ''' </summary>
    Private Sub Reset_ReturnAllDefault()
        With _lineGroups.Group(_lineGroups.Grp)
            ' The defaults are built the same way as in the multi-select preview, so a reset
            ' matches what that preview shows for unchecked properties.
            _allGroupStyle.ConfigureDetailed(Enums._ObjectNumType.One, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
            If Check_Fill.Checked Then
                .Fill = _allGroupStyle.Group(_allGroupStyle.Grp).Fill
            End If
            If Check_Transparency.Checked Then
                .Transparency = _allGroupStyle.Group(_allGroupStyle.Grp).Transparency
            End If
            If Check_Width.Checked Then
                .Style.Width = _allGroupStyle.Group(_allGroupStyle.Grp).Style.Width
            End If
            If Check_Style.Checked Then
                .Style.Pattern.PatternChoice = _allGroupStyle.Group(_allGroupStyle.Grp).Style.Pattern.PatternChoice
                .Style.BeginArrow = _allGroupStyle.Group(_allGroupStyle.Grp).Style.BeginArrow
                .Style.EndArrow = _allGroupStyle.Group(_allGroupStyle.Grp).Style.EndArrow
            End If
        End With
        If Check_Extensions.Checked Then
            ' Extensions are reset by deactivating the scratch ends style and copying its start
            ' and end additions into the working line ends.
            _endsStyle.SetActive(0)
            _lineAddEnds.AddToStart = _endsStyle.AddToStart
            _lineAddEnds.AddToEnd = _endsStyle.AddToEnd
        End If
        ' The fill choice goes back to the groups option when all lines are affected, otherwise to
        ' the defaults option, which mirrors the fallback in Panel_ModifySelectedLines.
        If _isChangeAll Then
            _changeAll.FillChangeType = Enums._ObjectFillChangeAllType.Groups
        Else
            _changeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
        End If
    End Sub

End Class
End Namespace
