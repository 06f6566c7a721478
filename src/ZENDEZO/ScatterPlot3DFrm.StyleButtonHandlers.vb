' Event handlers for a 3D scatter plot form's style controls, which write user choices into the
' shared Plot settings and then refresh the form. Most handlers cast the sender to a
' RenlevoControls.SplitButton and use Select Case on its Name to pick which part of Plot to
' change: background, interior, legend, 45-degree line, the six walls, the custom light and the
' three fill strips. Editor-opening handlers set _ghostAction (and, for symbols,
' SelectedSymbolIndex) before calling into PlotRenderer3. The checked-list handlers copy the
' selected item's stored values into the panel's text boxes and spin boxes and enable or disable
' the editing panel.
Imports System.Math
Imports RenlevoControls
Imports Microsoft.VisualBasic.PowerPacks
Imports Nevron.Chart.WinForm
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.UpDownCellType
Imports FarPoint.Win.Spread.Model
Imports Nevron
Imports Nevron.Chart
Imports Nevron.Presentation
Imports Nevron.Editors
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Applies the entry picked from a colour drop-down to the matching fill's SolidColor. The
    ''' sender's zero-based SelectedIndex becomes a one-based Index, so the first entry is passed as
    ''' 1. A sender whose Name matches no case changes nothing, but the chart is still redrawn.
    ''' </summary>
    Private Sub OnFillTargetClicked(sender As Object, e As EventArgs)
        Dim CD As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Dim Index As Integer = CD.SelectedIndex + 1
        Select Case CD.Name
            Case SplitButton032.Name : PlotRenderer3.RenderColorButton(Index, SplitButton032, Plot.PlotData.BackgroundFill.SolidColor)
            Case SplitButton012.Name : PlotRenderer3.RenderColorButton(Index, SplitButton012, Plot.PlotData.InteriorFill.SolidColor)
            Case SplitButtonB.Name : PlotRenderer3.RenderColorButton(Index, SplitButtonB, Plot.Legend.Fill.SolidColor)
            Case SplitButton22.Name : PlotRenderer3.RenderColorButton(Index, SplitButton22, Plot.Line45Fill.SolidColor)
            ' Wall(0) to Wall(5) each have their own button, and FillStrip(0) to FillStrip(2) do
            ' too; the order of the cases has no effect.
            Case SplitButton106.Name : PlotRenderer3.RenderColorButton(Index, SplitButton106, Plot.Wall(0).FillFormat.Fill.SolidColor)
            Case SplitButton90.Name : PlotRenderer3.RenderColorButton(Index, SplitButton90, Plot.Wall(1).FillFormat.Fill.SolidColor)
            Case SplitButton66.Name : PlotRenderer3.RenderColorButton(Index, SplitButton66, Plot.Wall(2).FillFormat.Fill.SolidColor)
            Case SplitButton50.Name : PlotRenderer3.RenderColorButton(Index, SplitButton50, Plot.Wall(3).FillFormat.Fill.SolidColor)
            Case SplitButton222.Name : PlotRenderer3.RenderColorButton(Index, SplitButton222, Plot.Wall(4).FillFormat.Fill.SolidColor)
            Case SplitButton38.Name : PlotRenderer3.RenderColorButton(Index, SplitButton38, Plot.Wall(5).FillFormat.Fill.SolidColor)
            Case SplitButton662.Name : PlotRenderer3.RenderColorButton(Index, SplitButton662, Plot.CustomLightColor.SolidColor)
            Case SplitButton78.Name : PlotRenderer3.RenderColorButton(Index, SplitButton78, Plot.FillStrip(0).FillFormat.Fill.SolidColor)
            Case SplitButton100.Name : PlotRenderer3.RenderColorButton(Index, SplitButton100, Plot.FillStrip(1).FillFormat.Fill.SolidColor)
            Case SplitButton92.Name : PlotRenderer3.RenderColorButton(Index, SplitButton92, Plot.FillStrip(2).FillFormat.Fill.SolidColor)
        End Select
        ' Redraws whatever colour was written above.
        RedrawChart(False)
    End Sub
    ''' <summary>
    ''' _ghostAction is set before the editor opens. Each target has its own value.
    ''' </summary>
    Private Sub OnFillTargetSelected(sender As Object, e As EventArgs)
        ' The codes are 43 to 45 and 50 for legend, background, interior and line, and 70 to 79
        ' for walls, light and strips. Every case also passes the form type as an Integer to the
        ' colour editor.
        Dim CD As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Select Case CD.Name
            Case SplitButtonB.Name : _ghostAction = 43 : PlotRenderer3.EditColor(SplitButtonB, Plot.Legend.Fill.SolidColor, CInt(_formType))
            Case SplitButton032.Name : _ghostAction = 44 : PlotRenderer3.EditColor(SplitButton032, Plot.PlotData.BackgroundFill.SolidColor, CInt(_formType))
            Case SplitButton012.Name : _ghostAction = 45 : PlotRenderer3.EditColor(SplitButton012, Plot.PlotData.InteriorFill.SolidColor, CInt(_formType))
            Case SplitButton22.Name : _ghostAction = 50 : PlotRenderer3.EditColor(SplitButton22, Plot.Line45Fill.SolidColor, CInt(_formType))
            Case SplitButton106.Name : _ghostAction = 70 : PlotRenderer3.EditColor(SplitButton106, Plot.Wall(0).FillFormat.Fill.SolidColor, CInt(_formType))
            Case SplitButton90.Name : _ghostAction = 71 : PlotRenderer3.EditColor(SplitButton90, Plot.Wall(1).FillFormat.Fill.SolidColor, CInt(_formType))
            Case SplitButton66.Name : _ghostAction = 72 : PlotRenderer3.EditColor(SplitButton66, Plot.Wall(2).FillFormat.Fill.SolidColor, CInt(_formType))
            Case SplitButton50.Name : _ghostAction = 73 : PlotRenderer3.EditColor(SplitButton50, Plot.Wall(3).FillFormat.Fill.SolidColor, CInt(_formType))
            Case SplitButton222.Name : _ghostAction = 74 : PlotRenderer3.EditColor(SplitButton222, Plot.Wall(4).FillFormat.Fill.SolidColor, CInt(_formType))
            Case SplitButton38.Name : _ghostAction = 75 : PlotRenderer3.EditColor(SplitButton38, Plot.Wall(5).FillFormat.Fill.SolidColor, CInt(_formType))
            Case SplitButton662.Name : _ghostAction = 76 : PlotRenderer3.EditColor(SplitButton662, Plot.CustomLightColor.SolidColor, CInt(_formType))
            Case SplitButton78.Name : _ghostAction = 77 : PlotRenderer3.EditColor(SplitButton78, Plot.FillStrip(0).FillFormat.Fill.SolidColor, CInt(_formType))
            Case SplitButton100.Name : _ghostAction = 78 : PlotRenderer3.EditColor(SplitButton100, Plot.FillStrip(1).FillFormat.Fill.SolidColor, CInt(_formType))
            Case SplitButton92.Name : _ghostAction = 79 : PlotRenderer3.EditColor(SplitButton92, Plot.FillStrip(2).FillFormat.Fill.SolidColor, CInt(_formType))
        End Select
        ' Runs after EditColor returns, so the chart shows the colour chosen in the editor.
        RedrawChart(False)
    End Sub
    ''' <summary>
    ''' Only SplitButton2 is handled. Two one-based indexes are combined: the symbol index comes
    ''' from the button's drop-down, and the group index comes from the selected row of
    ''' CheckedListBoxNc6.
    ''' </summary>
    Private Sub OnExtraSymbolImageChanged(sender As Object, e As EventArgs)
        Dim CD As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Dim Index As Integer = CD.SelectedIndex + 1, GIndex As Integer
        Select Case CD.Name
            Case SplitButton2.Name
                GIndex = CheckedListBoxNc6.SelectedIndex + 1
                ' The symbol is loaded into the group before DrawSymbolImage runs, so the button
                ' image shows the new symbol.
                AxisHelper.LoadSymbolStructureByIndex(Index, Plot.ExtraSymbols.Group(GIndex))
                PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(GIndex), SplitButton2.Image)
        End Select
        RedrawChart(False)
    End Sub
    ''' <summary>
    ''' Unlike the image-changed handler, Index here comes from the list row, not from the button.
    ''' For example, selecting the third row gives Index 3, which edits Group(3) and puts "3" at the
    ''' end of the editor title.
    ''' </summary>
    Private Sub OnExtraSymbolSelected(sender As Object, e As EventArgs)
        Dim CD As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Dim Index As Integer
        Select Case CD.Name
            Case SplitButton2.Name : Index = CheckedListBoxNc6.SelectedIndex + 1
                ' _ghostAction and SelectedSymbolIndex are both set before the symbol editor
                ' opens.
                _ghostAction = 46 : SelectedSymbolIndex = Index
                PlotRenderer3.EditSymbol(Plot.ExtraSymbols.Group(Index), StringTable.ReadString(56079) + Index.ToString, CInt(_formType))
                ' Redraws the button image after editing so it matches the group's updated symbol.
                PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(Index), SplitButton2.Image)
        End Select
        RedrawChart(False)
    End Sub
    ''' <summary>
    ''' Hands the whole colour split button to PlotRenderer3 to set up.
    ''' </summary>
    Private Sub PickColorForButton(sender As Object, e As EventArgs)
        Dim CD As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        PlotRenderer3.ConfigureSplitButton(CD)
    End Sub
    ''' <summary>
    ''' Hands the whole symbol split button to PlotRenderer3 to fill its extended entries.
    ''' </summary>
    Private Sub ChooseSymbolForButton(sender As Object, e As EventArgs)
        Dim CD As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        PlotRenderer3.LoadExtendedButtons(CD)
    End Sub
    ''' <summary>
    ''' Copies the clicked menu item's caption into the NumericUpDown that opened the context menu,
    ''' found through SourceControl. The caption must convert to an Integer, and the result must lie
    ''' within that control's Minimum and Maximum, or the assignment throws.
    ''' </summary>
    Private Sub OnMenuItemValueSelected(sender As Object, e As EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
        Dim CMS As System.Windows.Forms.ContextMenuStrip = CType(CType(sender, System.Windows.Forms.ToolStripMenuItem).Owner, System.Windows.Forms.ContextMenuStrip)
        Dim Col As System.Windows.Forms.NumericUpDown = CType(CMS.SourceControl, System.Windows.Forms.NumericUpDown)
        Col.Value = CInt(CType(sender, System.Windows.Forms.ToolStripMenuItem).Text)
    End Sub
    ''' <summary>
    ''' Has the same body as OnMenuItemValueSelected but is wired to the TSM2 items, so the same
    ''' rules on captions and ranges apply.
    ''' </summary>
    Private Sub OnMenuItemValueChosen(sender As Object, e As EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
        Dim CMS As System.Windows.Forms.ContextMenuStrip = CType(CType(sender, System.Windows.Forms.ToolStripMenuItem).Owner, System.Windows.Forms.ContextMenuStrip)
        Dim Col As System.Windows.Forms.NumericUpDown = CType(CMS.SourceControl, System.Windows.Forms.NumericUpDown)
        Col.Value = CInt(CType(sender, System.Windows.Forms.ToolStripMenuItem).Text)
    End Sub
    Private Sub OnLegendGroupChecked(sender As Object, e As EventArgs)
        ' The list row is mapped through the one-based GroupOrder to the stored group, so the
        ' displayed order can differ from storage order. For example, row 0 reads GroupOrder(1).
        Dim GIndex As Integer = Plot.Legend.GroupOrder(CheckedListBoxNc4.SelectedIndex + 1)
        Dim Check As Boolean = CheckedListBoxNc4.GetItemChecked(CheckedListBoxNc4.SelectedIndex)
        ' The checked state is stored as Show 0 or 1, and PanelL is enabled only while the group
        ' is shown.
        If Check = False Then
            Plot.Legend.GroupLabels(GIndex).Show = 0
            PanelL.Enabled = False
        Else
            Plot.Legend.GroupLabels(GIndex).Show = 1
            PanelL.Enabled = True
        End If
        ' Any nonzero CustomFont or CustomLabel value ticks its check box. No redraw happens in
        ' this handler.
        If Plot.Legend.GroupLabels(GIndex).CustomFont = 0 Then CheckBox2.Checked = False Else CheckBox2.Checked = True
        If Plot.Legend.GroupLabels(GIndex).CustomLabel = 0 Then CheckBox1.Checked = False Else CheckBox1.Checked = True
        TextBox10.Text = Plot.Legend.GroupLabels(GIndex).TxT.Text
    End Sub
    Private Sub OnLineItemChecked(sender As Object, e As EventArgs)
        Dim Index As Integer = CheckedListBoxNc5.SelectedIndex : Dim Check As Boolean = CheckedListBoxNc5.GetItemChecked(Index)
        Dim LS As LegendStructures.ActiveLineStructure() = Plot.Line
        ' In this single-line If, both statements after Then run when unchecked and both after
        ' Else run when checked. Active and Panel2.Enabled therefore always change together.
        If Check = False Then LS(Index + 1).Active = 0 : Panel2.Enabled = False Else LS(Index + 1).Active = 1 : Panel2.Enabled = True
        ' Copies the line's endpoint fields into the text boxes: X12 and X22 into TextBox4 and
        ' TextBox2, and Y12 and Y22 into TextBox3 and TextBox1.
        TextBox4.Text = LS(Index + 1).X12
        TextBox2.Text = LS(Index + 1).X22
        TextBox3.Text = LS(Index + 1).Y12
        TextBox1.Text = LS(Index + 1).Y22
        PlotRenderer3.DrawLinePreview(0, SplitButton1, LS(Index + 1).Line)
    End Sub
    Private Sub OnCommentSelectionChanged(sender As Object, e As EventArgs)
        ' Does nothing when no row is selected, which avoids reading Comments at index 0.
        If CheckedListBoxNc7.SelectedIndex > -1 Then
            Dim CS As LegendStructures.TextLineStructure() = Plot.Labs.Comments
            Dim Index As Integer = CheckedListBoxNc7.SelectedIndex + 1
            ' The panel reflects the comment's stored Active flag, not the row's check mark.
            If CS(Index).Active = 0 Then Panel4.Enabled = False Else Panel4.Enabled = True
            TextBox5.Text = CS(Index).Text
            ' Position, rotation and shift are arrays indexed by the comment's LayType, so only
            ' the values for its current layout are shown.
            TextBox7.Text = CS(Index).LocationV(CS(Index).LayType)
            TextBox6.Text = CS(Index).LocationH(CS(Index).LayType)
            SpinBox1.Value = CS(Index).Rotation(CS(Index).LayType)
            SpinBox2.Value = CS(Index).ShiftV(CS(Index).LayType)
            SpinBox3.Value = CS(Index).ShiftH(CS(Index).LayType)
            RedrawChart(False)
        End If
    End Sub
End Class
End Namespace
