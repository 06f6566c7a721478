' Provides a dialog for editing one text line's layout: shifts, locations, margins, rotation,
' horizontal alignment and flip, all held in _textLine. The load handler shows, hides or relabels
' controls according to _layoutMode and fills the drop-downs. It then copies the structure's
' values into the controls. Load reads the Friend fields, so they must be set before the form
' loads. Once loading ends, each change handler writes its control's value back into _textLine and
' calls ShowSample to redraw a preview. UpdateFormHeight sizes the form using the same mode
' groups.
Imports Reporting

Namespace ZENDEZO
Public NotInheritable Class TextLayout3DFrm
    ''' <summary>
    ''' Only Button2 sets this to False, so closing through Button1 or any other route leaves it
    ''' True.
    ''' </summary>
    Friend _isAccepted As Boolean = True
    Friend _formType As Enums._FormType
    Friend _layoutIndex As Integer
    ''' <summary>
    ''' Each property is indexed, and this form uses slot 0, except Rotation: slot 0 holds the
    ''' drop-down's selected index and slot 1 holds the angle in degrees.
    ''' </summary>
    Friend _textLine As LegendStructures.TextLineStructure
    Friend _caption As String
    Friend _layoutMode As ChartBuilder.LabelTarget
    ''' <summary>
    ''' False while Load fills the controls, so the change handlers ignore those programmatic
    ''' changes instead of writing back and redrawing. Load sets it True at the end, and ShowSample
    ''' passes it to CreateForm.
    ''' </summary>
    Dim InSub As Boolean = False

    Private Sub TextLayout3DFrm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        InSub = False

        BackColor = GlobalSettings.ColorPalette.BackColor

        ' A mode not listed in any case leaves the panels and labels as designed.
        Select Case _layoutMode
            Case ChartBuilder.LabelTarget.Rank0
                Panel_Margin.Visible = True
                Panel_Location.Visible = False
                Panel_Rotation.Visible = False
                LabelNC2.Text = "Margin Left Of Resampled Ys:"
                LabelNC1.Text = "Margin Right Of Resampled Ys: "
                HeadingUnderline3.LabelText = "Box Dimensions"
                Call ChartHelpers.FillComboFromDelimited(DropDown_HAlign, "Horizontal Justification")
            Case ChartBuilder.LabelTarget.Rank7
                Panel_Margin.Visible = True
                Panel_Location.Visible = False
                Panel_Rotation.Visible = True
                Panel_Shift.Visible = False
                LabelNC2.Text = "Numbers "
                ' Places the spin box a converted 8 pixels past the relabelled label's right edge.
                Spin_MarginAbove.Left = LabelNC2.Right + ImageFactory.PixelConverter(8)
                LabelNC1.Visible = False
                Spin_MarginBelow.Visible = False
                Call ChartHelpers.FillComboFromDelimited(DropDown_HAlign, "Horizontal Justification")
                Label8.Text = "Angle" & vbNewLine & "(degrees)"
                Label8.Top = Label7.Top
                ' Moves the angle spin up onto the row of the rotation drop-down, which this mode
                ' hides.
                Spin_Angle.Top = DropDown_Rotation.Top + ImageFactory.Get(1)
                Label7.Visible = False
                DropDown_Rotation.Visible = False
                Check_TextFlip.Visible = False
            Case ChartBuilder.LabelTarget.Rank1, ChartBuilder.LabelTarget.Rank2, ChartBuilder.LabelTarget.Rank3
                Panel_Margin.Visible = True
                Panel_Location.Visible = False
                Dim S As String
                S = "Rotation"
                Call ChartHelpers.FillComboFromDelimited(DropDown_Rotation, S)
                ' Must follow the fill, because the stored index points into the list just loaded.
                ' InSub is still False, so the rotation handler does not run.
                DropDown_Rotation.SelectedIndex = _textLine.Rotation(0)
                Label2.Visible = False
                Spin_ShiftV.Visible = False
                LabelNC1.Visible = False
                Spin_MarginBelow.Visible = False
                LabelNC2.Text = "Shift Horizontal" & vbNewLine & "(Up To 200%):"
                HeadingUnderline3.LabelText = "Font Height AND Width"
                Spin_MarginAbove.Left = LabelNC2.Right + ImageFactory.PixelConverter(8)
                ' Rank2 differs from Rank1 and Rank3 only in Label1's caption. Both branches load
                ' the same justification list.
                If _layoutMode = ChartBuilder.LabelTarget.Rank2 Then
                    Label1.Text = "X-Bar Chart"
                    Call ChartHelpers.FillComboFromDelimited(DropDown_HAlign, "Horizontal Justification")
                Else
                    Label1.Text = "Normal Q-Q Plot"
                    Call ChartHelpers.FillComboFromDelimited(DropDown_HAlign, "Horizontal Justification")
                End If
            Case ChartBuilder.LabelTarget.Rank4, ChartBuilder.LabelTarget.Rank5, ChartBuilder.LabelTarget.Rank6
                Panel_Margin.Visible = True
                Panel_Location.Visible = False
                Panel_Shift.Visible = False
                Dim S As String
                S = "Rotation"
                Call ChartHelpers.FillComboFromDelimited(DropDown_Rotation, S)
                DropDown_Rotation.SelectedIndex = _textLine.Rotation(0)
                LabelNC1.Visible = False
                Spin_MarginBelow.Visible = False
                LabelNC2.Text = "Shift Horizontal" & vbNewLine & "(Up To 200%):"
                HeadingUnderline3.LabelText = "Font Height AND Width"
                Spin_MarginAbove.Left = LabelNC2.Right + ImageFactory.PixelConverter(8)
                ' Only this group fills the alignment drop-down from the "Horizontal Alignment"
                ' list; every other mode uses "Horizontal Justification".
                Call ChartHelpers.FillComboFromDelimited(DropDown_HAlign, "Horizontal Alignment")
        End Select
        ' Every value is loaded whatever the mode, including values for hidden controls, so
        ' settings this mode cannot edit keep their values. This block runs after the combos are
        ' filled, so the SelectedIndex assignments have items to index.
        Me.Text = _caption
        Spin_ShiftV.Value = _textLine.ShiftV(0)
        Spin_ShiftH.Value = _textLine.ShiftH(0)
        TextBox_LocationV.Text = _textLine.LocationV(0)
        TextBox_LocationH.Text = _textLine.LocationH(0)
        Spin_MarginAbove.Value = _textLine.MarginAbove(0)
        Spin_MarginBelow.Value = _textLine.MarginBelow(0)
        Spin_Angle.Value = _textLine.Rotation(1)
        DropDown_HAlign.SelectedIndex = _textLine.HortAlign(0)
        ' Any nonzero LayType shows as checked.
        Check_TextFlip.Checked = (_textLine.LayType <> 0)

        ' From here on, user edits reach _textLine and the preview.
        InSub = True
    End Sub

    Private Sub Spin_ShiftV_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Spin_ShiftV.ValueChanged
        If InSub Then
            _textLine.ShiftV(0) = CType(Spin_ShiftV.Value, Integer)
            ShowSample()
        End If
    End Sub

    Private Sub Spin_ShiftH_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Spin_ShiftH.ValueChanged
        If InSub Then
            _textLine.ShiftH(0) = CType(Spin_ShiftH.Value, Integer)
            ShowSample()
        End If
    End Sub

    Private Sub Spin_Angle_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Spin_Angle.ValueChanged
        If InSub Then
            _textLine.Rotation(1) = CType(Spin_Angle.Value, Integer)
            ShowSample()
        End If
    End Sub

    Private Sub Spin_MarginAbove_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Spin_MarginAbove.ValueChanged
        If InSub Then
            _textLine.MarginAbove(0) = CType(Spin_MarginAbove.Value, Integer)
            ShowSample()
        End If
    End Sub

    Private Sub Spin_MarginBelow_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Spin_MarginBelow.ValueChanged
        If InSub Then
            _textLine.MarginBelow(0) = CType(Spin_MarginBelow.Value, Integer)
            ShowSample()
        End If
    End Sub

    ''' <summary>
    ''' Marks the dialog as not accepted. Edits already written into _textLine by the handlers are
    ''' not undone here.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        _isAccepted = False
        Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub DropDown_HAlign_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DropDown_HAlign.SelectedIndexChanged
        If InSub Then
            _textLine.HortAlign(0) = DropDown_HAlign.SelectedIndex
            ShowSample()
        End If
    End Sub

    Private Sub DropDown_Rotation_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DropDown_Rotation.SelectedIndexChanged
        If InSub Then
            _textLine.Rotation(0) = DropDown_Rotation.SelectedIndex
            ShowSample()
        End If
    End Sub

    Private Sub Check_TextFlip_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Check_TextFlip.CheckedChanged
        If InSub Then
            ' In VB, CInt(True) is -1, so checking the box stores -1 and clearing it stores 0.
            ' Load treats both -1 and any other nonzero value as checked.
            _textLine.LayType = CInt(Check_TextFlip.Checked)
            ShowSample()
        End If
    End Sub

    ''' <summary>
    ''' Every handler calls this after storing a change, so the preview is rebuilt from the whole
    ''' current structure each time.
    ''' </summary>
    Private Sub ShowSample()
        PlotFormFactory.CreateForm(InSub, _formType, _textLine)
    End Sub

    Private Sub TextBox_LocationH_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_LocationH.TextChanged
        If InSub Then
            ' Fires on each keystroke, storing the entire current text without checking it and
            ' redrawing the preview.
            _textLine.LocationH(0) = TextBox_LocationH.Text
            ShowSample()
        End If
    End Sub

    Private Sub TextBox_LocationV_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_LocationV.TextChanged
        If InSub Then
            _textLine.LocationV(0) = TextBox_LocationV.Text
            ShowSample()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same mode groups as Load. Rank0 and Rank4 to Rank6 share 380, and a mode outside
    ''' these cases leaves Height unchanged.
    ''' </summary>
    Friend Sub UpdateFormHeight()
        Select Case _layoutMode
            Case ChartBuilder.LabelTarget.Rank0
                Height = 380
            Case ChartBuilder.LabelTarget.Rank7
                Height = 320
            Case ChartBuilder.LabelTarget.Rank1, ChartBuilder.LabelTarget.Rank2, ChartBuilder.LabelTarget.Rank3
                Height = 455
            Case ChartBuilder.LabelTarget.Rank4, ChartBuilder.LabelTarget.Rank5, ChartBuilder.LabelTarget.Rank6
                Height = 380
        End Select
    End Sub

End Class
End Namespace
