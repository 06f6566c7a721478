Namespace ZENDEZO
''' <summary>
''' The 2D line style dialog, the counterpart of LineDefaultStyle3DFrm. AxisHelper.ShowLineStyleDialog
''' opens it on one line group (single mode); AxisHelper.ShowLineDefaultStyle opens it with
''' _isMultiSelect set, where the ticked properties of the edited group are applied to all groups
''' through _changeAll. The caller reads _lineGroups, _lineAddEnds and _changeAll back after
''' ShowDialog; _applyChanges ends False on OK and stays True on Cancel or when the form is closed.
''' </summary>
Public NotInheritable Class LineDefaultStyleFrm

    Private FormRunning As Boolean = False
    Friend _lineGroups As LegendStructures.LineGroupsStructure
    Friend _fillGroups As LegendStructures.FillGroupsStructure
    Friend _lineAddEnds As LegendStructures.LineAddEndsType
    Friend _applyChanges As Boolean = True
    Friend _formType As Integer
    Friend _isChangeAll As Boolean
    Friend _isMultiSelect As Boolean
    Friend _selectedCountText As String
    Friend _changeAll As AxisHelper.LineChangeAllStructure
    ''' <summary>The fill handed in by PlotFormFactory.ApplyFillStructure; GhostReset gives it to the edited group.</summary>
    Friend Fill As LegendStructures.FillStructure
    Private _colorWindowId As Integer = Enums._FormType.LineDefaultStyleFrm

    Private Sub LineDefaultStyleFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Checks and radios are set while FormRunning is still False, so loading them does not
        ' refresh through the guarded handlers.
        Check_Extensions.Visible = _isMultiSelect And _lineAddEnds.Active <> 0
        Check_Fill.Visible = _isMultiSelect
        Check_Transparency.Visible = _isMultiSelect
        Check_Width.Visible = _isMultiSelect
        Check_Style.Visible = _isMultiSelect
        Panel_FillChangeAll.Visible = _isMultiSelect
        If _isMultiSelect Then
            ' Stored selections are reset only on first use, as in LineDefaultStyle3DFrm.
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
            If _isChangeAll Then
                Radio_Groups.Text = StringTable.ReadString(235116) & _selectedCountText
            Else
                Radio_Groups.Visible = False
            End If
            ' The Groups choice exists only when changing all groups; otherwise it becomes Defaults.
            Select Case _changeAll.FillChangeType
                Case Enums._ObjectFillChangeAllType.Groups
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
            Btn_Fill.Enabled = Radio_SingleCustom.Checked
        End If

        With _lineGroups.Group(_lineGroups.Grp)
            ' Spin_Width has Minimum 1, so the group's width is raised to 1 first.
            If .Style.Width < 1 Then
                .Style.Width = 1
            End If
            Spin_Width.Value = .Style.Width
            Spin_Transparency.Value = .Transparency
        End With
        PlotRenderer3.RenderColorButton(0, Btn_Fill, _lineGroups.Group(_lineGroups.Grp).Fill.SolidColor)
        PlotRenderer3.ApplyGroupPattern(_lineGroups, Btn_Pattern)
        RefreshPreview()
        FormRunning = True
    End Sub

    Private Sub CloseLineFrm_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click, Btn_Cancel.Click
        Dim LineStyle As LegendStructures.LineStructure
        If sender Is Btn_OK Then
            ' _applyChanges ends False on OK and True on Cancel.
            _applyChanges = False
            If Not _isMultiSelect Then
                LineStyle = AxisHelper.GetHighlightedLine(_lineGroups)
                NumberParser2.MoveLineToFront(LineStyle)
            Else
                _changeAll.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
                _changeAll.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
            End If
        Else
            _applyChanges = True
        End If
        Me.Close()
    End Sub

    Private Sub Btn_GetWindowReady(sender As Object, e As EventArgs) Handles Btn_Pattern.GetWindowReady, Btn_Fill.GetWindowReady
        If sender Is Btn_Pattern Then
            PlotRenderer3.SetFiveButtonImages(Btn_Pattern)
        Else
            PlotRenderer3.ConfigureSplitButton(Btn_Fill)
        End If
    End Sub

    Private Sub Btn_Pattern_ButtonClicked(sender As Object, e As EventArgs) Handles Btn_Pattern.ButtonClicked
        Dim NewPattern As Enums._3DPatternChoice
        ' The five pictures of SetFiveButtonImages, in their order.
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
        RefreshPreview()
    End Sub

    Private Sub Btn_Fill_ButtonClicked(sender As Object, e As EventArgs) Handles Btn_Fill.ButtonClicked
        ' Colour indexes are one-based: dropdown index 0 gives colour 1.
        PlotRenderer3.RenderColorButton(Btn_Fill.SelectedIndex + 1, Btn_Fill, _lineGroups.Group(_lineGroups.Grp).Fill.SolidColor)
        RefreshPreview()
    End Sub

    Private Sub Btn_Fill_CustomButtonClicked(sender As Object, e As EventArgs) Handles Btn_Fill.CustomButtonClicked
        PlotRenderer3.EditColor(Btn_Fill, _lineGroups.Group(_lineGroups.Grp).Fill.SolidColor, _colorWindowId)
        RefreshPreview()
    End Sub

    Private Sub OnSpinValueChanged(sender As Object, e As EventArgs) Handles Spin_Width.ValueChanged, Spin_Transparency.ValueChanged
        If FormRunning = True Then
            If sender Is Spin_Width Then
                _lineGroups.Group(_lineGroups.Grp).Style.Width = CInt(Spin_Width.Value)
            Else
                _lineGroups.Group(_lineGroups.Grp).Transparency = CInt(Spin_Transparency.Value)
            End If
            RefreshPreview()
        End If
    End Sub

    Private Sub ControlCheckChange(sender As Object, e As EventArgs) Handles Check_Fill.CheckedChanged, Check_Transparency.CheckedChanged, Check_Width.CheckedChanged, Check_Style.CheckedChanged, Check_Extensions.CheckedChanged
        If sender Is Check_Fill Then
            _changeAll.FillActive = Check_Fill.Checked
        ElseIf sender Is Check_Transparency Then
            _changeAll.TransparencyActive = Check_Transparency.Checked
        ElseIf sender Is Check_Width Then
            _changeAll.WidthActive = Check_Width.Checked
        ElseIf sender Is Check_Style Then
            _changeAll.StyleActive = Check_Style.Checked
        ElseIf _lineAddEnds.Active <> 0 Then
            ' The extensions choice is recorded only when the line has ends to extend.
            _changeAll.ExtensionsActive = Check_Extensions.Checked
        End If
    End Sub

    Private Sub RadioChanged(sender As Object, e As EventArgs) Handles Radio_Groups.CheckedChanged, Radio_SingleCustom.CheckedChanged, Radio_Defaults.CheckedChanged
        If CType(sender, RadioButton).Checked = True Then
            ' Btn_Fill is enabled only for the single custom option; the other two take their
            ' colours from the groups or the defaults.
            Btn_Fill.Enabled = sender Is Radio_SingleCustom
            If sender Is Radio_Groups Then
                _changeAll.FillChangeType = Enums._ObjectFillChangeAllType.Groups
            ElseIf sender Is Radio_SingleCustom Then
                _changeAll.FillChangeType = Enums._ObjectFillChangeAllType.SingleCustom
            Else
                _changeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
            End If
        End If
    End Sub

    Public Sub GhostReset()
        _lineGroups.Group(_lineGroups.Grp).Fill = Fill.Clone
        PlotRenderer3.RenderColorButton(0, Btn_Fill, _lineGroups.Group(_lineGroups.Grp).Fill.SolidColor)
        RefreshPreview()
    End Sub

    Friend Sub RefreshPreview()
        AxisHelper.DrawLinePreview(NewPicBox, _lineGroups, _fillGroups)
        ' A single line is also pushed to the dialog that opened this form, as in
        ' LineDefaultStyle3DFrm; the change-all settings are applied by the caller after OK.
        If Not _isMultiSelect Then
            PlotFormFactory.ApplyLineGroups(FormRunning, CType(_formType, Enums._FormType), _lineGroups)
        End If
    End Sub

End Class
End Namespace
