Imports System.ComponentModel
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the picked list position through GroupOrder to a GLab index, stores its check state as
    ''' Show, then copies that group's settings into the controls.
    ''' </summary>
    Private Sub LegendGroupCheckChanged(ByVal d As Object, ByVal e As System.EventArgs)
        Dim x As Integer
        Dim TF As Boolean

        ' While _autoScale is set, neither the group's Show flag nor the boxes below it are
        ' touched.
        If _autoScale Then Exit Sub
        'find out which legend group was just checked or unchecked
        x = Plot.Legend.GroupOrder(GetCheckedListTwo().SelectedIndex + 1)
        'get the status the legend group
        TF = GetCheckedListTwo().GetItemChecked(GetCheckedListTwo().SelectedIndex)

        'if the legend group is checked then turn the legend group on otherwise turn it off
        With Plot.Legend.GroupLabels(x)
            ' Show is stored as 0 or 1, and the settings panel is enabled only for a shown group.
            If TF = False Then
                .Show = 0
                GetPanelNc11().Enabled = False
            Else
                .Show = 1
                GetPanelNc11().Enabled = True
            End If

            'at this point, the show check box of the current legend group has been adjusted accordingly. either on or off
            'the following code ajusts the check boxes under the show button based on what is in the legend group structure
            If .CustomFont = 0 Then
                CheckBoxNC2.Checked = False
            Else
                CheckBoxNC2.Checked = True
            End If
            If .CustomLabel = 0 Then
                CheckBoxNC1.Checked = False
            Else
                CheckBoxNC1.Checked = True
            End If
            If .CustomLayout = 0 Then
                CheckBoxNC3.Checked = False
            Else
                CheckBoxNC3.Checked = True
            End If
            If .CustomTitle = 0 Then
                CheckBox12.Checked = False
            Else
                CheckBox12.Checked = True
            End If
            If .CustomSize = 0 Then
                CheckBox15.Checked = False
            Else
                CheckBox15.Checked = True
            End If
            If .NewColumn = 0 Then
                CheckBoxNC4.Checked = False
            Else
                CheckBoxNC4.Checked = True
            End If
            If .ShowVertSpace = 0 Then
                CheckBoxNC8.Checked = False
            Else
                CheckBoxNC8.Checked = True
            End If

            GetTextBox10().Text = .TxT.Text
            GetTextBox12().Text = .Title.Text
            GetSpinBox23().Value = .SymbolSize
            GetSpinBoxNC10().Value = .VerticalSpace
        End With
    End Sub

    ''' <summary>
    ''' List position 0 maps to Plot.Line(1). An item must be selected, because the index goes
    ''' straight into GetItemChecked.
    ''' </summary>
    Private Sub LineItemCheckChanged(ByVal d As Object, ByVal e As System.EventArgs)
        Dim TF As Boolean
        Dim X As Integer
        Dim LineButton As SplitButton

        'find out which active vertical line was just checked or unchecked
        X = GetCheckedListThree().SelectedIndex
        'get the status of active vertical line
        TF = GetCheckedListThree().GetItemChecked(X)

        'if the active vertical line is checked then turn the active vertical line on otherwise turn it off
        With Plot.Line(X + 1)
            If TF = False Then
                .Active = 0
                GetPanel42().Enabled = False
            Else
                .Active = 1
                GetPanel42().Enabled = True
            End If

            'put information of active vertical line in structure to the essential boxes
            GetTextBox42().Text = .X12
            GetTextBox22().Text = .X22
            GetTextBox3().Text = .Y12
            GetTextBox1().Text = .Y22
            LineButton = SplitButton15
            ' The preview of .Line is drawn onto the button, which is then stored back through
            ' SetSplitButton15.
            PlotRenderer3.DrawLinePreview(0, LineButton, .Line)
            SplitButton15 = LineButton
        End With
    End Sub

    Private Sub CommentSelectionChanged(ByVal d As Object, ByVal e As System.EventArgs)

        'if no text line is selected then exit sub and do nothing
        If GetCheckedListFive().SelectedIndex <= -1 Then Exit Sub                                           'no comment selected

        'selected one of the active text lines so the information from the structure that pertains to that text line is put 
        'in to the essential boxes

        With Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1)
            If .Active = 0 Then                                                                             'set corresponding comment text box
                GetPanel62().Enabled = False
            Else
                GetPanel62().Enabled = True
            End If
            GetTextBox5().Text = .Text
            ' Location, rotation and shift are kept per layout type. The boxes show the set for
            ' the comment's current LayType.
            GetTextBox7().Text = .LocationV(.LayType)
            GetTextBox6().Text = .LocationH(.LayType)
            GetSpinBox1().Value = .Rotation(.LayType)
            GetSpinBox2().Value = .ShiftV(.LayType)
            GetSpinBox3().Value = .ShiftH(.LayType)
            ' Every change of comment selection starts a new plot run.
            RunPlotWorker()
        End With
    End Sub

    ''' <summary>
    ''' Loads the title label picked in CheckedListBox1. It fills the title combo with defaults
    ''' built from checkbox captions, stores the check state as Show and copies the label's settings
    ''' into the controls.
    ''' </summary>
    Private Sub LoadLegendItemSettings(ByVal d As Object, ByVal e As System.EventArgs)

        'this block of code is the default text for when then the legend title button is clicked on
        Dim J(9) As String

        ' J(0) stays unused. Slots 1 to 9 line up with the TLab index chosen through
        ' _labelIndexMap.
        J(1) = LegendCheckBox.Text + ")"
        J(2) = CheckBox8.Text + ")"
        J(3) = CheckBox10.Text + ")"
        ' Strings.Left drops the last character of the caption, so a caption of "Range:" gives
        ' "Range:(Range)". Each caption used this way needs at least one character, because
        ' Strings.Left rejects a negative length.
        J(4) = GetCheckBox14().Text + "(" + Strings.Left(GetCheckBox14().Text, GetCheckBox14().Text.Length - 1) + ")"
        J(5) = GetCheckBox122().Text + "(" + Strings.Left(GetCheckBox122().Text, GetCheckBox122().Text.Length - 1) + ")"
        ' Same pattern with a "_1" suffix: "Value:" gives "Value:(Value_1)".
        J(9) = CheckBox2.Text + "(" + Strings.Left(CheckBox2.Text, CheckBox2.Text.Length - 1) + "_1)"
        J(6) = CheckBox6.Text + "{contrast}"
        J(7) = CheckBox4.Text + "{mean}"
        ' Only the ScaleKindThree data type gets the caption-based default for slot 8. Other types
        ' get "Individual".
        If Plot.DataType = ChartPresets.DataKind.ScaleKindThree Then
            J(8) = GetCheckBox29().Text + "(" + Strings.Left(GetCheckBox29().Text, GetCheckBox29().Text.Length - 1) + "_1)"
        Else
            J(8) = GetCheckBox29().Text + "Individual"
        End If

        'load proper legend title according to the group that has been selected in the legend title group selection
        Dim X As Integer = _labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)
        Dim B As Boolean = GetCheckedListBox1().GetItemChecked(GetCheckedListBox1().SelectedIndex)

        ' A mapped index of 0 or less means the picked item has no title label, so nothing is
        ' loaded and no redraw starts. Mapped indexes above 9 would run past the end of J.
        If X > 0 Then
            Dim TitleBox As ComboBox = GetComboBoxNc4()
            ChartHelpers.FillComboFromDelimited(TitleBox, J(X))
            ComboBoxNC4 = TitleBox
            With Plot.Legend.TextLabels(X)
                If B = False Then
                    .Show = 0
                    GetPanelNc10().Enabled = False
                Else
                    .Show = 1
                    GetPanelNc10().Enabled = True
                End If
                If .CustomFont = 0 Then
                    CheckBoxNC5.Checked = False
                Else
                    CheckBoxNC5.Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBoxNC4.Checked = False
                Else
                    CheckBoxNC4.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox26.Checked = False
                Else
                    CheckBox26.Checked = True
                End If
                If .CustomWidth = 0 Then
                    CheckBoxNC7.Checked = False
                Else
                    CheckBoxNC7.Checked = True
                End If
                If .CustomLength = 0 Then
                    CheckBoxNC6.Checked = False
                Else
                    CheckBoxNC6.Checked = True
                End If
                If .NewColumn = 0 Then
                    CheckBoxNC7.Checked = False
                Else
                    CheckBoxNC7.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBoxNC9.Checked = False
                Else
                    CheckBoxNC9.Checked = True
                End If
                GetTextBox2().Text = .Title.Text
                ' Set after the combo is filled, so the stored text is what the box shows.
                GetComboBoxNc4().Text = .TxT.Text
                SpinBoxNC1.Value = .Width
                SpinBoxNC2.Value = .Length
                GetSpinBoxNC11().Value = .VerticalSpace
                RunPlotWorker()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Shows the settings of the VLab mapped from the picked list position through _vLabIndexes.
    ''' </summary>
    Private Sub VLabelCheckChanged(ByVal d As Object, ByVal e As System.EventArgs)
        Dim TF As Boolean
        Dim X, J As Integer

        'find out which item is checked or unchecked
        X = GetCheckedListOne().SelectedIndex
        'get the status of the item
        TF = GetCheckedListOne().GetItemChecked(X)

        J = _vLabIndexes(X + 1)
        ' Indexes outside 1 to NumVLab leave the form unchanged.
        If (J > Plot.Legend.NumVLab) Then Exit Sub
        If (J <= 0) Then Exit Sub

        With Plot.Legend.ValueLabels2(J)
            If .Show = 0 Then
                GetPanelNC3().Enabled = False
            Else
                GetPanelNC3().Enabled = True
            End If

            'this block of code adjusts the legend legend groups to show what is turned on based on the structure
            If .CustomFont = 0 Then
                CheckBoxNC72.Checked = False
            Else
                CheckBoxNC72.Checked = True
            End If
            If .CustomLayout = 0 Then
                CheckBoxNC5.Checked = False
            Else
                CheckBoxNC5.Checked = True
            End If
            If .CustomTitle = 0 Then
                CheckBox32.Checked = False
            Else
                CheckBox32.Checked = True
            End If
            If .CustomWidth = 0 Then
                CheckBoxNC3.Checked = False
            Else
                CheckBoxNC3.Checked = True
            End If
            If .CustomLength = 0 Then
                CheckBoxNC12.Checked = False
            Else
                CheckBoxNC12.Checked = True
            End If
            If .NewColumn = 0 Then
                CheckBoxNC1.Checked = False
            Else
                CheckBoxNC1.Checked = True
            End If
            If .ShowVertSpace = 0 Then
                CheckBoxNC10.Checked = False
            Else
                CheckBoxNC10.Checked = True
            End If

            GetTextBoxNC1().Text = .TxT.Text
            GetTextBox32().Text = .Title.Text
            GetSpinBoxNC3().Value = .Width
            GetSpinBoxNC16().Value = .Length
            GetSpinBoxNC12().Value = .VerticalSpace
        End With
    End Sub

    Private Sub SLabelCheckChanged(ByVal d As Object, ByVal e As System.EventArgs)
        Dim TF As Boolean
        Dim X, J As Integer

        'find out which vertical space is checked or unchecked
        X = GetCheckedListBox2().SelectedIndex
        'get the status of active vertical space
        TF = GetCheckedListBox2().GetItemChecked(X)

        J = _sLabIndexes(X + 1)

        ' Same bounds for SLab: only indexes 1 to NumSLab are shown.
        If J > Plot.Legend.NumSLab Then Exit Sub
        If J <= 0 Then Exit Sub                                       'added 2020 for Gage

        'if the vertical space is checked then turn the vertical space on otherwise turn it off

        With Plot.Legend.SymbolLabels(J)
            If TF = False Then
                .Show = 0
                GetPanelNC11().Enabled = False
            Else
                .Show = 1
                GetPanelNC11().Enabled = True
            End If

            'this block of code adjusts the legend legend groups to show what is turned on based on the structure
            If .CustomFont = 0 Then
                CheckBoxNC112.Checked = False
            Else
                CheckBoxNC112.Checked = True
            End If
            If .CustomLayout = 0 Then
                CheckBoxNC92.Checked = False
            Else
                CheckBoxNC92.Checked = True
            End If
            If .CustomTitle = 0 Then
                CheckBox43.Checked = False
            Else
                CheckBox43.Checked = True
            End If
            If .CustomSize = 0 Then
                CheckBoxNC32.Checked = False
            Else
                CheckBoxNC32.Checked = True
            End If

            GetTextBoxNC3().Text = .TxT.Text
            GetTextBox4().Text = .Title.Text
            ' A SymbolSize of zero or less is replaced by 100 and written back into the structure,
            ' so viewing the item changes the plot settings.
            If .SymbolSize > 0 Then
                GetSpinBoxNC7().Value = .SymbolSize
            Else
                .SymbolSize = 100
                GetSpinBoxNC7().Value = .SymbolSize
            End If
            If .NewColumn = 0 Then
                CheckBoxNC2.Checked = False
            Else
                CheckBoxNC2.Checked = True
            End If
            If .ShowVertSpace = 0 Then
                CheckBoxNC11.Checked = False
            Else
                CheckBoxNC11.Checked = True
            End If
            GetSpinBoxNC132().Value = .VerticalSpace
            ' In preview mode the selection is not applied.
            If Not _isPreviewMode Then ApplyLegendSelection()
        End With
    End Sub

    ''' <summary>
    ''' List position 0 maps to Ref(1) and Group(1). The panel follows the stored Active value.
    ''' </summary>
    Private Sub ExtraSymbolSelected(ByVal d As Object, ByVal e As System.EventArgs)
        Dim x As Integer

        'find out which symbol reference list was selected
        x = GetCheckedListFour().SelectedIndex + 1

        'set the info from the ref structure to the essential box
        With Plot.ExtraSymbols.Ref(x)
            If .Active = 0 Then
                GetPanel7().Enabled = False
            Else
                GetPanel7().Enabled = True
            End If
            GetTextBox9().Text = .LocationX
            GetTextBox8().Text = .LocationY
            ' The symbol of the matching group is drawn into the button's Image.
            PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(x), SplitButton22.Image)
        End With
    End Sub

    Private Sub PlotBackgroundWork(ByVal d As Object, ByVal e As DoWorkEventArgs) Handles PlotWorker.DoWork
        Dim PlotIn As ChartPresets.QCPlotInType
        Dim PlotOut As ChartPresets.QCPlotType
        Dim Worker As BackgroundWorker

        ' Renders from the Clone() results, not the objects passed in. Slot 0 of e.Argument must
        ' hold a QCPlotType and slot 1 a QCPlotInType. SingleValFlag is still read from the form's
        ' own PlotInput field.
        PlotOut = CType(CType(e.Argument(0), ChartPresets.QCPlotType).Clone(), ChartPresets.QCPlotType)
        PlotIn = CType(CType(e.Argument(1), ChartPresets.QCPlotInType).Clone(), ChartPresets.QCPlotInType)

        Worker = PlotWorker
        Call ChartPresets.RenderChart(PlotIn, PlotOut, Worker, PlotInput.SingleValFlag)
        PlotWorker = Worker
    End Sub

    ''' <summary>
    ''' Runs after every plot run, cancelled or not. The picture is reloaded only for a finished
    ''' run, and only while the form is initialized and not minimized.
    ''' </summary>
    Private Sub PlotWorkCompleted(ByVal d As Object, ByVal e As RunWorkerCompletedEventArgs) Handles PlotWorker.RunWorkerCompleted
        If Not e.Cancelled Then
            If _initialized Then
                If Not WindowState = FormWindowState.Minimized Then
                    Dim Pic As PictureBox = PictureBox
                    Call ChartHelpers.LoadImageFile(PlotInput.SPL.MetaFileName, Pic)
                    PictureBox = Pic
                End If
            End If
            ' Counts finished, non-cancelled runs only.
            _maxDecimals += 1
        End If

        ' Reset on every completion, including cancelled runs.
        _legendColumnCount = 0

        ' While _dataPointCount is 1, each completion starts another run, cancelled ones included.
        If _dataPointCount = 1 Then RunPlotWorker()

        If _isLoading2 Then
            ' The metafile is loaded into the picture box above before it is deleted here. During
            ' _isLoading2 it is removed even after a cancelled run, but only when IsEmptyName
            ' returns nonzero.
            If PathHelper.IsEmptyName(PlotInput.SPL.MetaFileName) <> 0 Then Call PathHelper.DeleteFile(PlotInput.SPL.MetaFileName)
        End If
    End Sub

End Class
End Namespace
