' Provides the preview and apply logic for a symbol editor form that runs in one of two modes
' chosen by UseChangeAll. In single mode, RefreshPreview draws a highlighted copy of _symbol into
' PictureBox2. In change-all mode, it rebuilds _currentSymbol from the checked CheckBox/value
' pairs and draws that instead. InitializeSymbolEditor seeds the spin boxes, color buttons and
' backup fields that RefreshPreview and ApplyCheckedChanges later read. ApplyCheckedChanges copies
' only the checked properties from _currentSymbol onto _symbol.
Imports RenlevoControls
Imports Reporting
Imports Reporting.LegendStructures
Imports Reporting.AxisHelper


Namespace ZENDEZO
Partial Public NotInheritable Class Symbol3DFrm
  Inherits System.Windows.Forms.Form
#Region " Vars "
#End Region
#Region " Toggle Buttons "
  ''' <summary>
  ''' Each of the three fill radio buttons routes here, and only the button becoming checked acts,
  ''' so one click does one update. The color SplitButton2 is enabled only for the single custom
  ''' fill choice.
  ''' </summary>
  Private Sub OnFillOptionChecked(ByVal d As Object, ByVal e As EventArgs)
    If DirectCast(d, RadioButton).Checked Then
      Select Case DirectCast(d, RadioButton).Name
        Case Me.RadioButton1.Name
          Me.SplitButton2.Enabled = False
          _changeAllSettings.FillChangeType = Enums._ObjectFillChangeAllType.Groups
        Case Me.RadioButton3.Name
          Me.SplitButton2.Enabled = True
          _changeAllSettings.FillChangeType = Enums._ObjectFillChangeAllType.SingleCustom
        Case Me.RadioButton2.Name
          Me.SplitButton2.Enabled = False
          _changeAllSettings.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
      End Select
      ' Passing 0 redraws the preview without the OpenForm call that RefreshPreview makes for 1.
      RefreshPreview(0)
    End If
  End Sub
#End Region
#Region " Ghost Changes "
  ''' <summary>
  ''' Every id ends in RefreshPreview(1), so even id 0, which changes nothing, redraws and, outside
  ''' change-all mode, calls OpenForm.
  ''' </summary>
  Public Sub GhostReset(ByVal id As Integer)
    Select Case id
      Case 0 '// Reset all.
      Case 1 '// Reset User
        _symbol.Shape = _savedShape.Clone
      Case 2 '// Reset Fill
        ' _colorTarget picks which color _colorArgb restores: 1 for the fill, 2 for the border;
        ' any other value restores nothing.
        Select Case _colorTarget
          Case 1
            _symbol.Fill.SolidColor = Color.FromArgb(_colorArgb)
          Case 2
            _symbol.BorderColor = Color.FromArgb(_colorArgb)
        End Select
    End Select
    RefreshPreview(1)
  End Sub
#End Region
#Region " Ghosts "
  ''' <summary>
  ''' The parameter d matters only outside change-all mode, where 1 also triggers
  ''' PlotFormFactory.OpenForm after drawing.
  ''' </summary>
  Friend Sub RefreshPreview(ByVal d As Integer)
    If Not UseChangeAll Then
      Dim _index As Integer = 0
      Dim _sym As SymbolStructure = AxisHelper.HighlightSymbol(_presetIndex, _symbol)
      Dim pb As PictureBoxNC = PictureBox2
      Dim _img As Image = pb.Image
      ' The symbol is drawn into the existing picture box image, and the image is then assigned
      ' back to the box.
      PlotFormFactory.DrawClonedSymbol(_index, _sym, _img)
      pb.Image = _img
      If d = 1 Then
        PlotFormFactory.OpenForm(_isFormReady, CType(_fillTransparency, Enums._FormType), _symbol)
      End If
    Else
      ' _currentSymbol is reset to the Auto shape in DimGray first, so any property whose CheckBox
      ' is unchecked shows that reset value rather than a leftover from an earlier preview.
      AxisHelper.ConfigureSymbol(_currentSymbol, Enums._SymbolShapes.Auto, Color.DimGray)
      If CheckBox6.Checked = True Then _currentSymbol.Shape = _currentShape
      If CheckBox5.Checked = True Then
        ' The backed-up fill is used only when the single custom option is chosen; with CheckBox5
        ' checked under groups or defaults, the fill stays as reset above.
        If RadioButton3.Checked Then _currentSymbol.Fill = _fillBackup
      End If
      ' Size and border width arrive from the spin boxes as Decimal and are converted to Single;
      ' transparencies are assigned directly.
      If CheckBox4.Checked = True Then _currentSymbol.FillTransparency = SpinBox3.Value
      If CheckBox3.Checked = True Then
        _currentSymbol.PcntSize = System.Convert.ToSingle(SpinBox1.Value)
      End If
      If CheckBox2.Checked = True Then
        _currentSymbol.BorderWidth = System.Convert.ToSingle(SpinBox2.Value)
      End If
      If CheckBox1.Checked = True Then
        _currentSymbol.BorderColor = _borderColorBackup
      End If
      If CheckBox7.Checked = True Then
        _currentSymbol.BorderColorTransparency = SpinBox4.Value
      End If
      Dim _index As Integer = 0
      Dim pb As PictureBoxNC = PictureBox2
      Dim _img As Image = pb.Image
      PlotFormFactory.DrawClonedSymbol(_index, _currentSymbol, _img)
      pb.Image = _img
    End If
  End Sub
#End Region
#Region " Enable "
  ''' <summary>
  ''' Only SpinBox2, the border width, changes the result, because both shape cases set the same
  ''' states. For example, a width of 0 disables the border color button and the border transparency
  ''' box, and any other width enables them.
  ''' </summary>
  Private Sub UpdateControlEnablement(ByVal s As SymbolStructure)
    If SpinBox2.Value = 0 Then
      Dim _shape As Integer = s.Shape.Value
      Select Case _shape
        Case Enums._SymbolShapes.Auto
          Me.Label6.Enabled = False
          Me.Label5.Enabled = True
          Me.Label4.Enabled = False
          Me.SplitButton1.Enabled = False
          Me.SpinBox2.Enabled = True
          Me.SpinBox4.Enabled = False
        Case Else
          Me.Label6.Enabled = False
          Me.Label5.Enabled = True
          Me.Label4.Enabled = False
          Me.SplitButton1.Enabled = False
          Me.SpinBox2.Enabled = True
          Me.SpinBox4.Enabled = False
      End Select
    Else
      Dim _shape As Integer = s.Shape.Value
      Select Case _shape
        Case Enums._SymbolShapes.Auto
          Me.Label6.Enabled = True
          Me.Label5.Enabled = True
          Me.Label4.Enabled = True
          Me.SplitButton1.Enabled = True
          Me.SpinBox2.Enabled = True
          Me.SpinBox4.Enabled = True
        Case Else
          Me.Label6.Enabled = True
          Me.Label5.Enabled = True
          Me.Label4.Enabled = True
          Me.SplitButton1.Enabled = True
          Me.SpinBox2.Enabled = True
          Me.SpinBox4.Enabled = True
      End Select
    End If
  End Sub
#End Region
#Region " Activate Apply All Form Objects "
  ''' <summary>
  ''' Change-all mode hides the per-symbol panels and buttons and shows Panel6 with the fill
  ''' options, with every CheckBox taken from _changeAllSettings.
  ''' </summary>
  Private Sub UpdateLayoutVisibility()
    If UseChangeAll Then
      Me.Panel6.Visible = True
      Me.Label2.Visible = False
      Me.PanelBlueBorder3.Visible = False
      Me.Panel5.Visible = True
      Me.Panel4.Visible = False
      Me.PanelHeadingUnderlineTop1.Visible = False
      Me.Panel9.Visible = False
      Me.Panel8.Visible = False
      Me.Panel10.Visible = False
      Me.Panel7.Visible = False
      Me.PanelHeadingUnderlineTop2.Visible = False
      Me.PanelBorderWidth.Visible = False
      Me.PanelBorderColor.Visible = False
      Me.Panel11.Visible = False
      Me.Button4.Visible = False
      Me.Button3.Visible = False
      ' The settings are given defaults once, before their flags are read into the CheckBoxes.
      If Not _changeAllSettings.Initialized Then _changeAllSettings.ResetDefaults(_isFillEnabled)
      Me.CheckBox6.Checked = _changeAllSettings.SymbolShapeActive
      Me.CheckBox5.Checked = _changeAllSettings.SymbolFillActive
      Me.CheckBox4.Checked = _changeAllSettings.SymbolTransparencyActive
      Me.CheckBox3.Checked = _changeAllSettings.SymbolSizeActive
      Me.CheckBox2.Checked = _changeAllSettings.BorderWidthActive
      Me.CheckBox1.Checked = _changeAllSettings.BorderColorActive
      Me.CheckBox7.Checked = _changeAllSettings.BorderTransparencyActive
      Me.Panel6.Top = Me.Label8.Top - 2
      If _isFillEnabled Then
        Me.RadioButton1.Text = StringTable.ReadString(171866) & _presetName
        Me.SplitButton2.Location = New System.Drawing.Point(Me.Panel6.Left + Me.RadioButton3.Right + ImageFactory.ScaleWidth(5), Me.Panel6.Top + Me.RadioButton3.Top - ImageFactory.Get(6))
      Else
        Me.RadioButton1.Visible = False
        ' RadioButton3.Top is read here before it is overwritten on the next line. The options
        ' move up: RadioButton2 takes RadioButton3's slot and RadioButton3 takes the slot of the
        ' hidden RadioButton1.
        Me.RadioButton2.Top = Me.RadioButton3.Top
        Me.RadioButton3.Top = Me.RadioButton1.Top
        ' SplitButton2 is placed after the moves so it sits right of RadioButton3's new position,
        ' 5 scaled pixels away.
        Me.SplitButton2.Location = New System.Drawing.Point(Me.Panel6.Left + Me.RadioButton3.Right + ImageFactory.ScaleWidth(5), Me.Panel6.Top + Me.RadioButton3.Top - ImageFactory.Get(6))
      End If
      Me.SplitButton2.BringToFront()
      Me.Label12.Visible = False
    Else
      ' For the preset at DefaultEndIndex, the fill color button is hidden and Label12 shows a
      ' text built around _presetName, shifted 3 scaled pixels left of where the button was.
      If _presetIndex = GlobalSettings.DefaultEndIndex Then
        Me.SplitButton2.Visible = False
        Me.Label12.Text = StringTable.ReadString(171901) & _presetName & StringTable.ReadString(37224)
        Me.Label12.Left = Me.SplitButton2.Left - ImageFactory.ScaleWidth(3)
      Else
        Me.Label12.Visible = False
      End If
      Me.Panel6.Visible = False
      Me.Label2.Visible = True
      Me.PanelBlueBorder3.Visible = True
      Me.Panel5.Visible = False
      Me.Button4.Visible = False
    End If
  End Sub
#End Region
#Region " Load "
  ''' <summary>
  ''' _defaultSymbol is a clone of _symbol reset to the default radius, 100 percent size, a black
  ''' fill and no border, and is drawn into DropDownButton1's image.
  ''' </summary>
  Private Sub InitializeSymbolEditor()
    Me._defaultSymbol = _symbol.Clone
    Me._defaultSymbol.Radius = GlobalSettings.DefaultSymbolRadius
    Me._defaultSymbol.PcntSize = 100
    Me._defaultSymbol.Fill.Initialized = False
    Me._defaultSymbol.Fill.Reset(Color.Black)
    Me._defaultSymbol.BorderWidth = 0
    Me.SpinBox1.Value = _symbol.PcntSize
    Me.SpinBox2.Value = System.Convert.ToDecimal(_symbol.BorderWidth)
    Me.SpinBox4.Value = _symbol.BorderColorTransparency
    Me.SpinBox3.Value = _symbol.FillTransparency
    PlotFormFactory.DrawClonedSymbol(1, Me._defaultSymbol, Me.DropDownButton1.Image)
    ' Each color button is passed through a Button variable and cast back to SplitButton after
    ' rendering.
    Dim _button As Button = Me.SplitButton2
    PlotRenderer3.RenderColorButton(0, _button, _symbol.Fill.SolidColor)
    Me.SplitButton2 = CType(_button, SplitButton)
    _button = Me.SplitButton1
    PlotRenderer3.RenderColorButton(0, _button, _symbol.BorderColor)
    Me.SplitButton1 = CType(_button, SplitButton)
    ' Enablement follows SpinBox2, so the spin boxes are filled before this call.
    UpdateControlEnablement(_symbol)
    If UseChangeAll Then
      ' In change-all mode, the fill, shape and border color backups are taken now, so later
      ' previews use the values the form opened with.
      Me._fillBackup = Me._symbol.Fill.Clone
      Me._currentShape = Me._symbol.Shape.Clone
      Me._borderColorBackup = Me._symbol.BorderColor
      Select Case _changeAllSettings.FillChangeType
        Case Enums._ObjectFillChangeAllType.Groups
          ' A saved groups choice falls back to defaults when fill is not enabled, because
          ' RadioButton1 is hidden then.
          If _isFillEnabled Then
            Me.RadioButton1.Checked = True
          Else
            Me.RadioButton2.Checked = True
            Me._changeAllSettings.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
          End If
        Case Enums._ObjectFillChangeAllType.SingleCustom
          Me.RadioButton3.Checked = True
        Case Enums._ObjectFillChangeAllType.Defaults
          Me.RadioButton2.Checked = True
      End Select
    End If
  End Sub
#End Region
#Region " Constant Changes "
  ''' <summary>
  ''' _currentSymbol is first passed to ConfigureSymbol with the Auto shape and Red, and every copy
  ''' below reads it after that call.
  ''' </summary>
  Private Sub ApplyCheckedChanges()
    AxisHelper.ConfigureSymbol(_currentSymbol, Enums._SymbolShapes.Auto, Color.Red)
    If CheckBox6.Checked Then
      ' The shape carries FontSize with it, and size carries both Radius and PcntSize, so each
      ' checked group moves as a unit.
      _symbol.FontSize = _currentSymbol.FontSize
      _symbol.Shape = _currentSymbol.Shape.Clone
    End If
    If CheckBox5.Checked Then _symbol.Fill = _currentSymbol.Fill.Clone
    If CheckBox4.Checked Then _symbol.FillTransparency = _currentSymbol.FillTransparency
    If CheckBox3.Checked Then
      _symbol.Radius = _currentSymbol.Radius
      _symbol.PcntSize = _currentSymbol.PcntSize
    End If
    If CheckBox2.Checked Then _symbol.BorderWidth = _currentSymbol.BorderWidth
    If CheckBox1.Checked Then _symbol.BorderColor = _currentSymbol.BorderColor
    If CheckBox7.Checked Then _symbol.BorderColorTransparency = _currentSymbol.BorderColorTransparency
    ' Afterwards the fill change type returns to groups when fill is enabled, or to defaults
    ' otherwise, whatever option was chosen.
    If _isFillEnabled Then
      _changeAllSettings.FillChangeType = Enums._ObjectFillChangeAllType.Groups
    Else
      _changeAllSettings.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
    End If
  End Sub
#End Region
End Class
End Namespace
