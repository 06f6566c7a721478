' Drives the symbol editor's preview and its two layouts: editing a single symbol, and an
' apply-to-all mode where checkboxes pick which properties change. LoadSymbolSettings fills the
' spin boxes and button images from Symbol and, in apply-to-all mode, seeds the preview fields and
' fill radio buttons from ChangeAll. Handlers then call RefreshPreview, which either draws the
' highlighted Symbol or rebuilds _editSymbol from the checked options. SaveSymbolSettings copies
' those same checked properties back into Symbol. ApplyFormLayout restores the checkboxes from
' ChangeAll using the same checkbox-to-property pairing.
Imports Reporting
Imports Reporting.LegendStructures
Imports RenlevoControls

Namespace ZENDEZO

    Partial Public NotInheritable Class SymbolFrm

        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Shared handler for the three fill-mode radio buttons, matched by control name. Only the
        ''' button that becomes checked acts, so one switch does not run the body twice. Only
        ''' SingleCustom (RadioButton3) enables SplitButton3, the custom fill picker.
        ''' </summary>
        Private Sub OnFillModeChanged(ByVal d As Object, ByVal e As System.EventArgs)
            Dim rd As System.Windows.Forms.RadioButton = d
            If rd.Checked Then
                Select Case rd.Name
                    Case RadioButton1.Name
                        SplitButton3.Enabled = False
                        ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Groups
                    Case RadioButton3.Name
                        SplitButton3.Enabled = True
                        ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.SingleCustom
                    Case RadioButton2.Name
                        SplitButton3.Enabled = False
                        ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
                End Select
                ' Redraws at once, because RefreshPreview applies _previewFill only while
                ' RadioButton3 is checked.
                RefreshPreview(0)
            End If
        End Sub

        ''' <summary>
        ''' Puts one property back to its stored default: 0 for fill, 1 for shape, 2 for border
        ''' color, which is rebuilt from the BorderColorArgb integer. Any other id changes nothing
        ''' but still refreshes.
        ''' </summary>
        Public Sub GhostReset(ByVal id As Integer)
            Select Case id
                Case 0
                    Symbol.Fill = CType(DefaultFill.Clone(), FillStructure)
                Case 1
                    Symbol.Shape = CType(DefaultShape.Clone(), ShapeStructure)
                Case 2
                    Symbol.BorderColor = Color.FromArgb(BorderColorArgb)
            End Select
            ' Passing 1 makes the single-symbol preview also call PlotFormFactory.OpenForm with
            ' the reset Symbol. In apply-to-all mode the argument is ignored.
            RefreshPreview(1)
        End Sub

        ''' <summary>
        ''' In single-symbol mode, draws Symbol as highlighted for ChangeIndex into PictureBox2. In
        ''' apply-to-all mode, starts _editSymbol over through ConfigureSymbol and overlays only the
        ''' checked properties. The pairing is CheckBox6 shape, 5 fill, 4 fill transparency, 3 size,
        ''' 2 border width, 1 border color and 7 border transparency.
        ''' </summary>
        Friend Sub RefreshPreview(ByVal Reset As Integer)
            If Not ApplyToAll Then
                Dim sId As Integer = 0
                Dim newSymbol As SymbolStructure = AxisHelper.HighlightSymbol(ChangeIndex, Symbol)
                PlotFormFactory.DrawSymbolImage(sId, newSymbol, PictureBox2.Image)
                ' Only a Reset value of exactly 1 reaches OpenForm; OnFillModeChanged passes 0.
                If Reset = 1 Then
                    PlotFormFactory.OpenForm(IsEditing, CType(FormType, Enums._FormType), Symbol)
                End If
            Else
                AxisHelper.ConfigureSymbol(_editSymbol, -3, Color.DimGray)
                If CheckBox6.Checked Then _editSymbol.Shape = _previewShape
                If CheckBox5.Checked Then
                    ' The custom fill applies only when fill is checked and the SingleCustom radio
                    ' is selected. With Groups or Defaults selected, the fill that ConfigureSymbol
                    ' set is kept.
                    If RadioButton3.Checked Then _editSymbol.Fill = _previewFill
                End If
                If CheckBox4.Checked Then _editSymbol.FillTransparency = CType(SpinBox3.Value, Integer)
                If CheckBox3.Checked Then _editSymbol.PcntSize = CType(SpinBox1.Value, Single)
                If CheckBox2.Checked Then _editSymbol.BorderWidth = CType(SpinBox2.Value, Single)
                If CheckBox1.Checked Then _editSymbol.BorderColor = _defaultColor
                If CheckBox7.Checked Then _editSymbol.BorderColorTransparency = CType(SpinBox4.Value, Integer)
                PlotFormFactory.DrawSymbolImage(0, _editSymbol, PictureBox2.Image)
            End If
        End Sub

        ''' <summary>
        ''' Enables the border controls from the border width in SpinBox2 and the shape value. For a
        ''' shape in -17..-3 with width 0, only label5 and SpinBox2 are enabled, so the width can be
        ''' raised. For example, shape -5 with width 2 enables all six controls.
        ''' </summary>
        Private Sub UpdateControlStates(ByVal tSymbol As SymbolStructure)
            If SpinBox2.Value = 0 Then
                Select Case tSymbol.Shape.Value
                    Case -17 To -3 'flat
                        label6.Enabled = False
                        label5.Enabled = True
                        label4.Enabled = False
                        SplitButton1.Enabled = False
                        SpinBox2.Enabled = True
                        SpinBox4.Enabled = False
                    ' Shapes outside -17..-3, such as -2 or 4, disable all six controls whatever
                    ' the width.
                    Case Else 'not flat
                        label6.Enabled = False
                        label5.Enabled = False
                        label4.Enabled = False
                        SplitButton1.Enabled = False
                        SpinBox2.Enabled = False
                        SpinBox4.Enabled = False
                End Select
            Else
                Select Case tSymbol.Shape.Value
                    Case -17 To -3 'flat
                        label6.Enabled = True
                        label5.Enabled = True
                        label4.Enabled = True
                        SplitButton1.Enabled = True
                        SpinBox2.Enabled = True
                        SpinBox4.Enabled = True

                    Case Else 'not flat
                        label6.Enabled = False
                        label5.Enabled = False
                        label4.Enabled = False
                        SplitButton1.Enabled = False
                        SpinBox2.Enabled = False
                        SpinBox4.Enabled = False
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Switches between the apply-to-all layout (Panel6 and Panel5 shown, single-symbol panels
        ''' and buttons hidden) and the single-symbol layout.
        ''' </summary>
        Private Sub ApplyFormLayout()
            If ApplyToAll Then
                Panel6.Visible = True
                label2.Visible = False
                PanelBlueBorder3.Visible = False
                Panel5.Visible = True
                panel4.Visible = False
                PanelHeadingUnderlineTop1.Visible = False
                Panel9.Visible = False
                Panel8.Visible = False
                Panel10.Visible = False
                Panel7.Visible = False
                PanelHeadingUnderlineTop2.Visible = False
                PanelBorderWidth.Visible = False
                PanelBorderColor.Visible = False
                Panel11.Visible = False
                Button4.Visible = False
                Button3.Visible = False
                ' ChangeAll is given defaults only once; after that, its stored flags set the
                ' checkboxes, in the same pairing RefreshPreview and SaveSymbolSettings read.
                If Not ChangeAll.Initialized Then ChangeAll.ResetDefaults(HasFill)
                CheckBox6.Checked = ChangeAll.SymbolShapeActive
                CheckBox5.Checked = ChangeAll.SymbolFillActive
                CheckBox4.Checked = ChangeAll.SymbolTransparencyActive
                CheckBox3.Checked = ChangeAll.SymbolSizeActive
                CheckBox2.Checked = ChangeAll.BorderWidthActive
                CheckBox1.Checked = ChangeAll.BorderColorActive
                CheckBox7.Checked = ChangeAll.BorderTransparencyActive
                Panel6.Top = label8.Top - 2
                ' With fill, RadioButton1 shows the group name. SplitButton3 is placed ScaleX(5)
                ' to the right of RadioButton3, inside Panel6's coordinates.
                If HasFill Then
                    RadioButton1.Text = StringTable.ReadString(171866) + GroupName
                    SplitButton3.Location = New Point(Panel6.Left + RadioButton3.Right + ImageFactory.ScaleX(5), Panel6.Top + RadioButton3.Top - ImageFactory.Get(6))
                Else
                    ' Without fill, the Groups option is hidden and the other two move up.
                    ' RadioButton2 takes RadioButton3's old Top before RadioButton3 moves, so this
                    ' order matters.
                    RadioButton1.Visible = False
                    RadioButton2.Top = RadioButton3.Top
                    RadioButton3.Top = RadioButton1.Top
                    ' Computed after the move, so the fill button follows RadioButton3 to its new
                    ' row.
                    SplitButton3.Location = New Point(Panel6.Left + RadioButton3.Right + ImageFactory.ScaleX(5), Panel6.Top + RadioButton3.Top - ImageFactory.Get(6))
                End If
                ' SplitButton3 is placed by Panel6 offsets rather than inside it, so it is raised
                ' above the panel to stay visible.
                SplitButton3.BringToFront()
                label12.Visible = False
            Else
                ' Only the entry at DefaultEndIndex replaces the fill button with a label built
                ' from the group name. The label is placed ScaleX(3) left of where the button was.
                If ChangeIndex = GlobalSettings.DefaultEndIndex Then
                    SplitButton3.Visible = False
                    label12.Text = StringTable.ReadString(171901) + GroupName + StringTable.ReadString(37224)
                    label12.Left = SplitButton3.Left - ImageFactory.ScaleX(3)
                Else
                    label12.Visible = False
                End If
                Panel6.Visible = False
                label2.Visible = True
                PanelBlueBorder3.Visible = True
                Panel5.Visible = False
                Button4.Visible = False
            End If
        End Sub

        Private Sub LoadSymbolSettings()
            ' The shape preview is a copy of Symbol reduced to its shape: default radius, 100%
            ' size, black fill and no border. This keeps size, fill and border out of the
            ' SplitButton2 image.
            _previewSymbol = CType(Symbol.Clone(), SymbolStructure)
            _previewSymbol.Radius = GlobalSettings.DefaultSymbolRadius
            _previewSymbol.PcntSize = 100
            _previewSymbol.Fill.Initialized = False
            _previewSymbol.Fill.Reset(Color.Black)
            _previewSymbol.BorderWidth = 0

            ' The spin boxes are set before UpdateControlStates, which reads SpinBox2.Value.
            SpinBox1.Value = CType(Symbol.PcntSize, Decimal)
            SpinBox2.Value = CType(Symbol.BorderWidth, Decimal)
            SpinBox4.Value = CType(Symbol.BorderColorTransparency, Decimal)
            SpinBox3.Value = CType(Symbol.FillTransparency, Decimal)
            PlotFormFactory.DrawSymbolImage(1, _previewSymbol, SplitButton2.Image)
            Dim fillButton As SplitButton = SplitButton3
            PlotRenderer3.UpdateSplitButtonImage(1, 0, fillButton, Symbol.Fill)
            SplitButton3 = fillButton
            Dim borderButton As System.Windows.Forms.Button = SplitButton1
            PlotRenderer3.RenderColorButton(0, borderButton, Symbol.BorderColor)
            SplitButton1 = CType(borderButton, SplitButton)
            UpdateControlStates(Symbol)

            If ApplyToAll Then
                ' These fields are the starting values RefreshPreview uses for the checked shape,
                ' custom fill and border color.
                _previewFill = CType(Symbol.Fill.Clone, FillStructure)
                _previewShape = CType(Symbol.Shape.Clone, ShapeStructure)
                _defaultColor = Symbol.BorderColor
                Select Case ChangeAll.FillChangeType
                    Case Enums._ObjectFillChangeAllType.Groups
                        ' The Groups radio is hidden when there is no fill, so a stored Groups
                        ' mode falls back to Defaults, and ChangeAll is corrected to match.
                        If HasFill Then
                            RadioButton1.Checked = True
                        Else
                            RadioButton2.Checked = True
                            ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
                        End If
                    Case Enums._ObjectFillChangeAllType.SingleCustom
                        RadioButton3.Checked = True
                    Case Enums._ObjectFillChangeAllType.Defaults
                        RadioButton2.Checked = True
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Writes back only the properties whose checkboxes are checked, read from _editSymbol
        ''' after ConfigureSymbol. Shape also carries FontSize, and size carries both Radius and
        ''' PcntSize.
        ''' </summary>
        Private Sub SaveSymbolSettings()
            AxisHelper.ConfigureSymbol(_editSymbol, -3, Color.Red)
            If CheckBox6.Checked Then
                Symbol.FontSize = _editSymbol.FontSize
                Symbol.Shape = CType(_editSymbol.Shape.Clone(), ShapeStructure)
            End If
            If CheckBox5.Checked Then Symbol.Fill = CType(_editSymbol.Fill.Clone(), FillStructure)
            If CheckBox4.Checked Then Symbol.FillTransparency = _editSymbol.FillTransparency
            If CheckBox3.Checked Then
                Symbol.Radius = _editSymbol.Radius
                Symbol.PcntSize = _editSymbol.PcntSize
            End If
            If CheckBox2.Checked Then Symbol.BorderWidth = _editSymbol.BorderWidth
            If CheckBox1.Checked Then Symbol.BorderColor = _editSymbol.BorderColor
            If CheckBox7.Checked Then Symbol.BorderColorTransparency = _editSymbol.BorderColorTransparency
            ' After saving, the fill mode returns to Groups when there is a fill and to Defaults
            ' otherwise, whichever radio was selected.
            If HasFill Then
                ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Groups
            Else
                ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
            End If
        End Sub
    End Class
End Namespace
