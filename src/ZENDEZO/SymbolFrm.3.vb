Imports Reporting
Imports Reporting.LegendStructures
Imports RenlevoControls

Namespace ZENDEZO

    Partial Public NotInheritable Class SymbolFrm

        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Radio buttons raise CheckedChanged both when cleared and when set, so acting only on the
        ''' checked one runs each fill-mode change once. The fill split button is usable only for a
        ''' single custom fill.
        ''' </summary>
        Private Sub OnFillModeChanged(ByVal d As Object, ByVal e As System.EventArgs)
            Dim rd As System.Windows.Forms.RadioButton = d
            If rd.Checked Then
                Select Case rd.Name
                    Case GetRadioButton1().Name
                        GetSplitButton3().Enabled = False
                        ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Groups
                    Case GetRadioButton3().Name
                        GetSplitButton3().Enabled = True
                        ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.SingleCustom
                    Case GetRadioButton2().Name
                        GetSplitButton3().Enabled = False
                        ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
                End Select
                ' Passing 0 redraws the preview without reopening the plot form.
                RefreshPreview(0)
            End If
        End Sub

        ''' <summary>
        ''' Id 0 resets the fill, 1 the shape and 2 the border colour; any other id changes nothing
        ''' but still refreshes.
        ''' </summary>
        Public Sub GhostReset(ByVal id As Integer)
            Select Case id
                Case 0
                    ' Cloning keeps Symbol from sharing the default fill object, so later edits
                    ' leave DefaultFill unchanged.
                    Symbol.Fill = CType(DefaultFill.Clone(), FillStructure)
                Case 1
                    Symbol.Shape = CType(DefaultShape.Clone(), ShapeStructure)
                Case 2
                    Symbol.BorderColor = Color.FromArgb(BorderColorArgb)
            End Select
            RefreshPreview(1)
        End Sub

        ''' <summary>
        ''' Reset = 1 also reopens the plot form with Symbol, and only in single-series mode.
        ''' </summary>
        Friend Sub RefreshPreview(ByVal Reset As Integer)
            If Not ApplyToAll Then
                Dim sId As Integer = 0
                Dim newSymbol As SymbolStructure = AxisHelper.HighlightSymbol(ChangeIndex, Symbol)
                PlotFormFactory.DrawSymbolImage(sId, newSymbol, GetPictureBox2().Image)
                If Reset = 1 Then
                    PlotFormFactory.OpenForm(IsEditing, CType(FormType, Enums._FormType), Symbol)
                End If
            Else
                ' Each refresh rebuilds _editSymbol from a fixed base, so unticked properties show
                ' the base value rather than the previous preview.
                AxisHelper.ConfigureSymbol(_editSymbol, -3, Color.DimGray)
                If GetCheckBox6().Checked Then _editSymbol.Shape = _previewShape
                If GetCheckBox5().Checked Then
                    ' The Groups and Defaults fill modes keep the base fill in the preview. Only
                    ' the custom mode shows the chosen fill.
                    If GetRadioButton3().Checked Then _editSymbol.Fill = _previewFill
                End If
                If GetCheckBox4().Checked Then _editSymbol.FillTransparency = CType(GetSpinBox3().Value, Integer)
                If GetCheckBox3().Checked Then _editSymbol.PcntSize = CType(GetSpinBox1().Value, Single)
                If GetCheckBox2().Checked Then _editSymbol.BorderWidth = CType(GetSpinBox2().Value, Single)
                If GetCheckBox1().Checked Then _editSymbol.BorderColor = _defaultColor
                If GetCheckBox7().Checked Then _editSymbol.BorderColorTransparency = CType(GetSpinBox4().Value, Integer)
                PlotFormFactory.DrawSymbolImage(0, _editSymbol, GetPictureBox2().Image)
            End If
        End Sub

        ''' <summary>
        ''' Reads the border width from SpinBox2 rather than from tSymbol, so that spin box must be
        ''' set before this is called.
        ''' </summary>
        Private Sub UpdateControlStates(ByVal tSymbol As SymbolStructure)
            If GetSpinBox2().Value = 0 Then
                Select Case tSymbol.Shape.Value
                    ' For flat shapes with zero border width, only the width spin box stays
                    ' enabled, so a border can still be added. Non-flat shapes disable all border
                    ' controls.
                    Case -17 To -3 'flat
                        GetLabel6().Enabled = False
                        GetLabel5().Enabled = True
                        GetLabel4().Enabled = False
                        GetSplitButton1().Enabled = False
                        GetSpinBox2().Enabled = True
                        GetSpinBox4().Enabled = False
                    Case Else 'not flat
                        GetLabel6().Enabled = False
                        GetLabel5().Enabled = False
                        GetLabel4().Enabled = False
                        GetSplitButton1().Enabled = False
                        GetSpinBox2().Enabled = False
                        GetSpinBox4().Enabled = False
                End Select
            Else
                Select Case tSymbol.Shape.Value
                    Case -17 To -3 'flat
                        GetLabel6().Enabled = True
                        GetLabel5().Enabled = True
                        GetLabel4().Enabled = True
                        GetSplitButton1().Enabled = True
                        GetSpinBox2().Enabled = True
                        GetSpinBox4().Enabled = True

                    Case Else 'not flat
                        GetLabel6().Enabled = False
                        GetLabel5().Enabled = False
                        GetLabel4().Enabled = False
                        GetSplitButton1().Enabled = False
                        GetSpinBox2().Enabled = False
                        GetSpinBox4().Enabled = False
                End Select
            End If
        End Sub

        Private Sub ApplyFormLayout()
            If ApplyToAll Then
                GetPanel6().Visible = True
                GetLabel2().Visible = False
                GetPanelBlueBorder3().Visible = False
                GetPanel5().Visible = True
                GetPanel4().Visible = False
                GetPanelHeadingUnderlineTop1().Visible = False
                GetPanel9().Visible = False
                GetPanel8().Visible = False
                GetPanel10().Visible = False
                GetPanel7().Visible = False
                GetPanelHeadingUnderlineTop2().Visible = False
                PanelBorderWidth.Visible = False
                PanelBorderColor.Visible = False
                GetPanel11().Visible = False
                GetButton4().Visible = False
                GetButton3().Visible = False
                ' Defaults are loaded only the first time, so ticks made on earlier opens are
                ' kept.
                If Not ChangeAll.Initialized Then ChangeAll.ResetDefaults(HasFill)
                GetCheckBox6().Checked = ChangeAll.SymbolShapeActive
                GetCheckBox5().Checked = ChangeAll.SymbolFillActive
                GetCheckBox4().Checked = ChangeAll.SymbolTransparencyActive
                GetCheckBox3().Checked = ChangeAll.SymbolSizeActive
                GetCheckBox2().Checked = ChangeAll.BorderWidthActive
                GetCheckBox1().Checked = ChangeAll.BorderColorActive
                GetCheckBox7().Checked = ChangeAll.BorderTransparencyActive
                GetPanel6().Top = GetLabel8().Top - 2
                If HasFill Then
                    GetRadioButton1().Text = StringTable.ReadString(171866) + GroupName
                    GetSplitButton3().Location = New Point(GetPanel6().Left + GetRadioButton3().Right + ImageFactory.ScaleX(5), GetPanel6().Top + GetRadioButton3().Top - ImageFactory.Get(6))
                Else
                    ' Without fill, the group option is hidden and the remaining two radios move
                    ' up into its place.
                    GetRadioButton1().Visible = False
                    ' This must run before the next line, because it reads RadioButton3's position
                    ' before RadioButton3 is moved.
                    GetRadioButton2().Top = GetRadioButton3().Top
                    GetRadioButton3().Top = GetRadioButton1().Top
                    ' Placed after the move so the split button sits beside RadioButton3's new
                    ' position.
                    GetSplitButton3().Location = New Point(GetPanel6().Left + GetRadioButton3().Right + ImageFactory.ScaleX(5), GetPanel6().Top + GetRadioButton3().Top - ImageFactory.Get(6))
                End If
                GetSplitButton3().BringToFront()
                GetLabel12().Visible = False
            Else
                ' For the default-end series, a text label replaces the fill split button at its
                ' position.
                If ChangeIndex = GlobalSettings.DefaultEndIndex Then
                    GetSplitButton3().Visible = False
                    GetLabel12().Text = StringTable.ReadString(171901) + GroupName + StringTable.ReadString(37224)
                    GetLabel12().Left = GetSplitButton3().Left - ImageFactory.ScaleX(3)
                Else
                    GetLabel12().Visible = False
                End If
                GetPanel6().Visible = False
                GetLabel2().Visible = True
                GetPanelBlueBorder3().Visible = True
                GetPanel5().Visible = False
                GetButton4().Visible = False
            End If
        End Sub

        Private Sub LoadSymbolSettings()
            ' The shape button shows only the shape: standard radius, 100% size, black fill and no
            ' border. Cloning leaves Symbol unaltered.
            _previewSymbol = CType(Symbol.Clone(), SymbolStructure)
            _previewSymbol.Radius = GlobalSettings.DefaultSymbolRadius
            _previewSymbol.PcntSize = 100
            _previewSymbol.Fill.Initialized = False
            _previewSymbol.Fill.Reset(Color.Black)
            _previewSymbol.BorderWidth = 0

            GetSpinBox1().Value = CType(Symbol.PcntSize, Decimal)
            GetSpinBox2().Value = CType(Symbol.BorderWidth, Decimal)
            GetSpinBox4().Value = CType(Symbol.BorderColorTransparency, Decimal)
            GetSpinBox3().Value = CType(Symbol.FillTransparency, Decimal)
            PlotFormFactory.DrawSymbolImage(1, _previewSymbol, GetSplitButton2().Image)
            Dim fillButton As SplitButton = GetSplitButton3()
            PlotRenderer3.UpdateSplitButtonImage(1, 0, fillButton, Symbol.Fill)
            SetSplitButton3(fillButton)
            Dim borderButton As System.Windows.Forms.Button = GetSplitButton1()
            PlotRenderer3.RenderColorButton(0, borderButton, Symbol.BorderColor)
            SetSplitButton1(CType(borderButton, SplitButton))
            ' Runs after SpinBox2 is set, because UpdateControlStates reads the border width from
            ' it.
            UpdateControlStates(Symbol)

            If ApplyToAll Then
                _previewFill = CType(Symbol.Fill.Clone, FillStructure)
                _previewShape = CType(Symbol.Shape.Clone, ShapeStructure)
                _defaultColor = Symbol.BorderColor
                Select Case ChangeAll.FillChangeType
                    Case Enums._ObjectFillChangeAllType.Groups
                        ' A stored Groups mode falls back to Defaults when there is no fill, since
                        ' the group option is hidden.
                        If HasFill Then
                            GetRadioButton1().Checked = True
                        Else
                            GetRadioButton2().Checked = True
                            ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
                        End If
                    Case Enums._ObjectFillChangeAllType.SingleCustom
                        GetRadioButton3().Checked = True
                    Case Enums._ObjectFillChangeAllType.Defaults
                        GetRadioButton2().Checked = True
                End Select
            End If
        End Sub

        Private Sub SaveSymbolSettings()
            AxisHelper.ConfigureSymbol(_editSymbol, -3, Color.Red)
            ' Shape and font size are copied together, and so are radius and percent size.
            ' Unticked properties keep Symbol's current values.
            If GetCheckBox6().Checked Then
                Symbol.FontSize = _editSymbol.FontSize
                ' Cloned so Symbol does not share objects with _editSymbol.
                Symbol.Shape = CType(_editSymbol.Shape.Clone(), ShapeStructure)
            End If
            If GetCheckBox5().Checked Then Symbol.Fill = CType(_editSymbol.Fill.Clone(), FillStructure)
            If GetCheckBox4().Checked Then Symbol.FillTransparency = _editSymbol.FillTransparency
            If GetCheckBox3().Checked Then
                Symbol.Radius = _editSymbol.Radius
                Symbol.PcntSize = _editSymbol.PcntSize
            End If
            If GetCheckBox2().Checked Then Symbol.BorderWidth = _editSymbol.BorderWidth
            If GetCheckBox1().Checked Then Symbol.BorderColor = _editSymbol.BorderColor
            If GetCheckBox7().Checked Then Symbol.BorderColorTransparency = _editSymbol.BorderColorTransparency
            ' The fill mode is set back to Groups, or Defaults without fill, so a single custom
            ' mode never carries over to the next time the dialog opens.
            If HasFill Then
                ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Groups
            Else
                ChangeAll.FillChangeType = Enums._ObjectFillChangeAllType.Defaults
            End If
        End Sub
    End Class
End Namespace
