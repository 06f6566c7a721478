' These handlers keep the form's editing controls in step with entries of PlotStructure (group,
' text, value and symbol legend labels, lines, comments, extra symbols) and finish off the
' background plot render. Each selection handler turns a list's zero-based SelectedIndex into a
' one-based entry index, either directly or through an order array. Where the list is a checked
' list, the handler writes the row's check state into that entry's Show or Active flag and enables
' or disables the matching panel. It then copies the entry's 0/1 flags into check boxes and its
' text and numbers into text and spin boxes. The worker handlers draw from a clone of the
' structure, then load the resulting metafile into the picture box and update the form's counters.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports Reporting
Imports Reporting.ForestPlotRenderer
Imports RenlevoControls


Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The clicked control is handed to PlotRenderer3.LoadExtendedButtons. The handler must only be
    ''' wired to SplitButton instances, or the CType throws InvalidCastException.
    ''' </summary>
    Private Sub OnSplitButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim UserButton As SplitButton
        UserButton = CType(sender, SplitButton)

        PlotRenderer3.LoadExtendedButtons(UserButton)
    End Sub

    ''' <summary>
    ''' The ContextMenuStrip that owns the clicked item reports, through SourceControl, the
    ''' NumericUpDown it was opened on. The item's caption is parsed as a number into that control,
    ''' so an item captioned "12" sets the value to 12. A non-numeric caption makes CInt throw, and
    ''' a number outside the control's Minimum..Maximum makes Value throw.
    ''' </summary>
    Private Sub OnFontSizeMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tmsMenu1.Click, _tmsMenu2.Click, _tmsMenu3.Click, _tmsMenu4.Click, _tmsMenu5.Click, _tmsMenu6.Click, _tmsMenu7.Click, _tmsMenu8.Click, _tmsMenu9.Click, _tmsMenu10.Click, _tmsMenu11.Click
        Dim iCD As ContextMenuStrip
        iCD = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
        Dim iT As NumericUpDown = CType(iCD.SourceControl, NumericUpDown)

        iT.Value = CInt(CType(sender, ToolStripMenuItem).Text)  'Set NumericUpDown value
    End Sub

    ''' <summary>
    ''' Same logic as the font size handler, for the second set of menu items: the owning menu's
    ''' source NumericUpDown takes the clicked item's caption as its value.
    ''' </summary>
    Private Sub OnSizeMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tsmMenu1.Click, _tsmMenu2.Click, _tsmMenu3.Click, _tsmMenu4.Click, _tsmMenu5.Click, _tsmMenu6.Click, _tsmMenu7.Click, _tsmMenu8.Click, _tsmMenu9.Click, _tsmMenu10.Click, _tsmMenu11.Click
        Dim iCD As ContextMenuStrip
        iCD = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
        Dim iT As NumericUpDown = CType(iCD.SourceControl, NumericUpDown)

        iT.Value = CInt(CType(sender, ToolStripMenuItem).Text)  'Set NumericUpDown value
    End Sub

    Private Sub OnGroupCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer, V As Boolean

        ' GroupOrder is one-based and maps a list row to a GroupLabels index. For example, the
        ' third row (SelectedIndex 2) reads GroupOrder(3). With no selection, SelectedIndex is -1
        ' and GetItemChecked(-1) throws.
        i = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
        V = GetCheckedListBox18().GetItemChecked(GetCheckedListBox18().SelectedIndex)

        With PlotStructure.Legend.GroupLabels(i)
            ' Show is stored as an Integer, 0 or 1, and panel11 is editable only while the group
            ' is shown.
            If Not V Then
                .Show = 0
                panel11.Enabled = False
            Else
                .Show = 1
                panel11.Enabled = True
            End If

            ' The Custom* and layout flags are Integers, where 0 means off and any other value
            ' means on.
            If .CustomFont = 0 Then CheckBox023.Checked = False Else CheckBox023.Checked = True
            If .CustomLabel = 0 Then CheckBox013.Checked = False Else CheckBox013.Checked = True
            If .CustomLayout = 0 Then CheckBox03.Checked = False Else CheckBox03.Checked = True
            If .CustomTitle = 0 Then CheckBox262.Checked = False Else CheckBox262.Checked = True
            If .CustomSize = 0 Then CheckBox26.Checked = False Else CheckBox26.Checked = True

            If .NewColumn = 0 Then CheckBox49.Checked = False Else CheckBox49.Checked = True
            If .ShowVertSpace = 0 Then CheckBox7.Checked = False Else CheckBox7.Checked = True

            GetTextBox06().Text = .TxT.Text
            GetTextBox25().Text = .Title.Text

            ' Assigning to NumericUpDown.Value throws if the stored size or spacing lies outside
            ' the spin box's range.
            GetForestSpinBoxTwo().Value = .SymbolSize
            GetSpinBox6().Value = .VerticalSpace
        End With
    End Sub

    Private Sub OnLineSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Selected As Integer, V As Boolean

        ' Line rows map straight to Line(Selected + 1), with no order array, so row 0 edits
        ' Line(1).
        Selected = GetCheckedListBox20().SelectedIndex
        V = GetCheckedListBox20().GetItemChecked(Selected)

        ' Active toggle
        With PlotStructure.Line(Selected + 1)
            If Not V Then
                .Active = 0
                GetForestPanelSeven().Enabled = False
            Else
                .Active = 1
                GetForestPanelSeven().Enabled = True
            End If

            GetForestTextBox4().Text = .X12
            GetForestTextBox2().Text = .X22
            GetForestTextBox3().Text = .Y12
            GetForestTextBox1().Text = .Y22

            ' The split button is fetched through its getter, gets a preview of the line style
            ' drawn on it, and is assigned back through ForestSplitButton.
            Dim Num1 As Integer = 0
            Dim LineButton As SplitButton = GetForestSplitButton()
            PlotRenderer3.DrawLinePreview(Num1, LineButton, .Line)
            ForestSplitButton = LineButton
        End With

        ' After the line's Active state and fields are shown, the legend label list is refilled,
        ' option controls are disabled and a redraw is started.
        FillLegendLabelList(PlotStructure.NumLines - 1)

        DisableOptionControl()
        StartRedraw()
    End Sub

    Private Sub OnCommentSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This handler checks for -1 before indexing. It only reads Active to set the panel and
        ' does not write the check state back.
        If GetCheckedListBox22().SelectedIndex > -1 Then
            With PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1)
                If .Active = 0 Then
                    GetPanel022().Enabled = False
                Else
                    GetPanel022().Enabled = True
                End If

                GetTextBox01().Text = .Text

                ' Location, rotation and shift are arrays indexed by LayType, so the boxes show
                ' the values for the comment's current layout type.
                GetTextBox03().Text = .LocationV(.LayType)
                GetTextBox022().Text = .LocationH(.LayType)

                GetSpinBox01().Value = .Rotation(.LayType)
                GetSpinBox022().Value = .ShiftV(.LayType)
                GetSpinBox03().Value = .ShiftH(.LayType)

                StartRedraw()
            End With
        End If
    End Sub


    Private Sub LegendItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim LabelText As String()
        Dim i As Integer, V As Boolean

        ' The combo choices depend on the factor count: four delimited strings for a single
        ' factor, otherwise eight. The last two of the eight read the same string-table entry as
        ' the fourth single-factor string.
        If PlotStructure.NumFactors = 1 Then
            ReDim LabelText(3)
            LabelText(0) = StringTable.ReadString(116041)
            LabelText(1) = StringTable.ReadString(116072)
            LabelText(2) = StringTable.ReadString(116117)
            LabelText(3) = StringTable.ReadString(116148)
        Else
            ReDim LabelText(7)
            LabelText(0) = StringTable.ReadString(182380)
            LabelText(1) = StringTable.ReadString(182459)
            LabelText(2) = StringTable.ReadString(182593)
            LabelText(3) = StringTable.ReadString(182672)
            LabelText(4) = StringTable.ReadString(182745)
            LabelText(5) = StringTable.ReadString(182866)
            LabelText(6) = StringTable.ReadString(116148)
            LabelText(7) = StringTable.ReadString(116148)
        End If

        ' _legendIndexMap maps a list row to a TextLabels index, and 0 means the row has no text
        ' label, so nothing is updated. Otherwise LabelText(i - 1) is used: i = 2 fills the combo
        ' from LabelText(1). With one factor, i must stay at 4 or below to stay inside the array.
        i = _legendIndexMap(GetCheckedListBox1().SelectedIndex + 1)
        V = GetCheckedListBox1().GetItemChecked(GetCheckedListBox1().SelectedIndex)

        If i > 0 Then
            Dim LabelCombo As ComboBox = GetTrendLineLabelCombo()
            ChartHelpers.FillComboFromDelimited(LabelCombo, LabelText(i - 1))
            ' The combo is filled through the getter's ComboBox, then assigned back to
            ' TrendLineLabelCombo as a ComboBoxNC.
            TrendLineLabelCombo = CType(LabelCombo, ComboBoxNC)
            With PlotStructure.Legend.TextLabels(i)
                If Not V Then
                    .Show = 0
                    GetPanel82().Enabled = False
                    GetPanel6().Enabled = False
                Else
                    .Show = 1
                    GetPanel82().Enabled = True
                    GetPanel6().Enabled = True
                End If

                If .ShowByGroups = 0 Then CheckBox8.Checked = False Else CheckBox8.Checked = True
                If .CustomFont = 0 Then CustomFontCheck.Checked = False Else CustomFontCheck.Checked = True
                If .CustomLayout = 0 Then CustomLayoutCheck.Checked = False Else CustomLayoutCheck.Checked = True
                If .CustomWidth = 0 Then CustomWidthCheck.Checked = False Else CustomWidthCheck.Checked = True
                If .CustomLength = 0 Then CustomLengthCheck.Checked = False Else CustomLengthCheck.Checked = True
                If .CustomTitle = 0 Then CustomTitleCheck.Checked = False Else CustomTitleCheck.Checked = True

                ' ShowSymbols and LabelOrder are used directly as SelectedIndex values, so each
                ' must be -1 or below the combo's item count, or the assignment throws.
                ComboBox6.SelectedIndex = .ShowSymbols
                ComboBox72.SelectedIndex = .LabelOrder

                GetTextBox1().Text = .CombiningText

                GetTrendLineLabelCombo().Text = .TxT.Text

                If .NewColumn = 0 Then CheckBox112.Checked = False Else CheckBox112.Checked = True
                If .ShowVertSpace = 0 Then CheckBox103.Checked = False Else CheckBox103.Checked = True

                GetTextBox2().Text = .Title.Text
                GetTrendLineLabelCombo().Text = .TxT.Text

                ' Width, Length and VerticalSpace must fall within the ranges of their spin boxes,
                ' since assigning Value outside them throws.
                GetLabelWidthSpin().Value = .Width
                GetLabelLengthSpin().Value = .Length

                GetSpinBox3().Value = .VerticalSpace

                StartRedraw()
            End With
        End If
    End Sub

    Private Sub OnVerticalLabelSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer, V As Boolean

        i = GetCheckedListBox17().SelectedIndex

        V = GetCheckedListBox17().GetItemChecked(i)
        ' _vLabOrder maps a list row to a ValueLabels2 index. Only values from 1 to NumVLab are
        ' used, so rows mapped to 0 or past the count change nothing, including their Show flag.
        If _vLabOrder(i + 1) <= PlotStructure.Legend.NumVLab And _vLabOrder(i + 1) > 0 Then
            With PlotStructure.Legend.ValueLabels2(_vLabOrder(i + 1))
                If Not V Then
                    .Show = 0
                    GetPanel03().Enabled = False
                Else
                    .Show = 1
                    GetPanel03().Enabled = True
                End If

                If .CustomFont = 0 Then CheckBox042.Checked = False Else CheckBox042.Checked = True
                If .CustomLayout = 0 Then CheckBox032.Checked = False Else CheckBox032.Checked = True

                If .CustomTitle = 0 Then CheckBox33.Checked = False Else CheckBox33.Checked = True
                If .CustomWidth = 0 Then CheckBox022.Checked = False Else CheckBox022.Checked = True
                If .CustomLength = 0 Then CheckBox01.Checked = False Else CheckBox01.Checked = True

                If .NewColumn = 0 Then CheckBox28.Checked = False Else CheckBox28.Checked = True
                If .ShowVertSpace = 0 Then CheckBox10.Checked = False Else CheckBox10.Checked = True

                GetTextBox012().Text = .TxT.Text
                GetTextBox32().Text = .Title.Text

                GetSpinBox02().Value = .Width
                GetSpinBox013().Value = .Length

                GetSpinBox9().Value = .VerticalSpace
            End With
        End If
    End Sub

    Private Sub OnSymbolLabelSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer, V As Boolean

        i = GetCheckedListBox16().SelectedIndex

        V = GetCheckedListBox16().GetItemChecked(i)
        ' _sLabOrder plays the same role for SymbolLabels, bounded by NumSLab. A row mapped
        ' outside 1..NumSLab leaves every control untouched.
        If _sLabOrder(i + 1) <= PlotStructure.Legend.NumSLab And _sLabOrder(i + 1) > 0 Then
            With PlotStructure.Legend.SymbolLabels(_sLabOrder(i + 1))
                If Not V Then
                    .Show = 0
                    GetPanel114().Enabled = False
                Else
                    .Show = 1
                    GetPanel114().Enabled = True
                End If

                If .CustomFont = 0 Then CheckBox06.Checked = False Else CheckBox06.Checked = True
                If .CustomLayout = 0 Then CheckBox05.Checked = False Else CheckBox05.Checked = True

                If .CustomTitle = 0 Then CheckBox38.Checked = False Else CheckBox38.Checked = True
                If .CustomSize = 0 Then CheckBox35.Checked = False Else CheckBox35.Checked = True

                GetTextBox02().Text = .TxT.Text
                GetTextBox37().Text = .Title.Text

                ' A SymbolSize of 0 or less is replaced with 100 in the structure itself before it
                ' is shown, so the spin box never gets a non-positive size from here.
                If .SymbolSize > 0 Then
                    GetSpinBox33().Value = .SymbolSize
                Else
                    .SymbolSize = 100
                    GetSpinBox33().Value = .SymbolSize
                End If

                If .NewColumn = 0 Then CheckBox29.Checked = False Else CheckBox29.Checked = True
                If .ShowVertSpace = 0 Then CheckBox13.Checked = False Else CheckBox13.Checked = True

                GetSpinBox12().Value = .VerticalSpace

                ' While _isLoading is set, the legend symbols are not reapplied; the fields are
                ' still copied and a redraw still starts.
                If Not _isLoading Then ApplyLegendSymbols()

                StartRedraw()
            End With
        End If
    End Sub

    Private Sub OnExtraSymbolSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Selected As Integer

        ' Selected is one-based and indexes both Ref and Group. The group's symbol is drawn into
        ' the split button's current Image.
        Selected = GetCheckedListBox21().SelectedIndex() + 1
        With PlotStructure.ExtraSymbols.Ref(Selected)
            If .Active = 0 Then
                GetPanel032().Enabled = False
            Else
                GetPanel032().Enabled = True
            End If
            GetTextBox05().Text = .LocationX
            GetTextBox04().Text = .LocationY
            PlotFormFactory.DrawSymbolImage(3, PlotStructure.ExtraSymbols.Group(Selected), GetSplitButton012().Image)
        End With


    End Sub

    ''' <summary>
    ''' This runs on the worker thread. e.Argument holds the plot structure at position 0 and the
    ''' input at position 1, indexed late-bound under Option Strict Off. The structure is cloned, so
    ''' drawing works on a copy and is unaffected by edits the UI thread makes meanwhile. The worker
    ''' object is fetched through its getter and assigned back after drawing.
    ''' </summary>
    Private Sub OnPlotWorkerDoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker01.DoWork

        Dim Plot1 As ForestPlotStructure = CType(e.Argument(0), ForestPlotStructure).Clone
        Dim DoClick As ForestPlotInStructure = CType(e.Argument(1), ForestPlotInStructure)
        Dim PlotWorker As BackgroundWorker = BackgroundWorker01()
        ForestPlotRenderer.DrawForestPlot(DoClick, Plot1, PlotWorker, ForestData, Y2Values)
        BackgroundWorker01 = PlotWorker

    End Sub

    Private Sub OnPlotWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker01.RunWorkerCompleted
        ' A cancelled run skips loading the image and does not advance _groupIndex. _markerCount
        ' is reset either way.
        If e.Cancelled Then
        Else
            If _isInitialized2 Then
                ' The metafile is loaded into the picture box only after _isInitialized2 is set
                ' and while the form is not minimized. The box is then assigned back as a
                ' PictureBoxNC.
                If WindowState <> FormWindowState.Minimized Then
                    Dim PlotPicture As PictureBox = PictureBox01()
                    ChartHelpers.LoadImageFile(PlotInput.SPL.MetaFileName, PlotPicture)
                    PictureBox01 = CType(PlotPicture, PictureBoxNC)
                End If
            End If
            _groupIndex = _groupIndex + 1
        End If
        _markerCount = 0

        ' When _lineCount equals 1, a further redraw starts as soon as this one completes.
        If _lineCount = 1 Then
            StartRedraw()
        End If

        ' While _isBusy is set, a nonzero result from IsEmptyName for the metafile name leads to
        ' ChangeMetafileDim being called on that file.
        If _isBusy Then
            If PathHelper.IsEmptyName(PlotInput.SPL.MetaFileName) <> 0 Then
                PathHelper.ChangeMetafileDim(PlotInput.SPL.MetaFileName)
            End If
        End If
    End Sub

End Class
End Namespace
