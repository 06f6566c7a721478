' Event handlers for the scatter plot form's split buttons and numeric context menus. Each split
' button handler finds the raising button by comparing the sender's Name with known controls, then
' passes the matching style object on _scatterPlot (a line, fill or symbol) to a helper in
' AxisHelper, PlotRenderer3 or PlotFormFactory. Most edit handlers store a numeric code in
' _ghostAction before the helper runs, always together with _editorFlags. The line, fill and
' symbol handlers end with StartBackgroundRedraw so the plot reflects the edit. The two menu
' handlers copy a menu item's number into the NumericUpDown that opened the menu.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Math
Imports RenlevoControls
Imports Reporting
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.GraphicsCore
Imports Nevron.Presentation
Imports Nevron.System

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Opens the line style dialog for whichever split button raised the event. Each case sets its
  ''' own code in _ghostAction before the dialog runs.
  ''' </summary>
  Private Sub OnItemEditRequested(sender As Object, e As EventArgs)
    ' Under Option Strict Off this assignment is a late-bound cast, so the handler expects a
    ' SplitButton sender; any other control fails here with an invalid cast.
    Dim Selected As RenlevoControls.SplitButton
    Selected = sender
    Dim I As Integer

    ' Dispatch relies on control names being distinct. A sender matching no case opens no dialog
    ' but still reaches the redraw below.
    Select Case Selected.Name

      ' The _ghostAction codes are tied to the edited target, not to case order: case 8 uses 309
      ' while case 10 uses 307.
      Case ApplySplitButton.Name '1
        _ghostAction = 300
        Call AxisHelper.ShowLineStyleDialog(GridLinesCheckBox.Text & StringTable.ReadString(55239), ApplySplitButton, _scatterPlot.Line45.Line, _scatterPlot.Line45.LineAddEnds, _editorFlags)

      Case SplitButton1.Name '2
        _ghostAction = 301
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55254), SplitButton1, _scatterPlot.Axis(0).Line, _scatterPlot.Axis(0).LineAddEnds, _editorFlags)

      Case SplitButtonSlot08.Name '3
        _ghostAction = 302
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55297), SplitButtonSlot08, _scatterPlot.Axis(1).Line, _scatterPlot.Axis(1).LineAddEnds, _editorFlags)

      Case SplitButtonSlot09.Name '4
        _ghostAction = 303
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55342), SplitButtonSlot09, _scatterPlot.Axis(2).Line, _scatterPlot.Axis(2).LineAddEnds, _editorFlags)

      Case SplitButton2.Name '5
        _ghostAction = 304
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55383), SplitButton2, _scatterPlot.Axis(3).Line, _scatterPlot.Axis(3).LineAddEnds, _editorFlags)

      Case SplitButton6.Name '6
        _ghostAction = 305
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55430), SplitButton6, _scatterPlot.Axis(0).GridMajor.Line, _scatterPlot.Axis(0).GridMajor.LineAddEnds, _editorFlags)
        ' Axis 1's major grid line takes a Clone() of axis 0's only after the dialog returns. This
        ' line must stay after the call or axis 1 would keep the old style.
        _scatterPlot.Axis(1).GridMajor.Line = _scatterPlot.Axis(0).GridMajor.Line.Clone()

      Case SplitButton5.Name '7
        _ghostAction = 306
        ' Minor grid lines follow the same pattern: axis 0 is edited and axis 1 is then given a
        ' Clone() of it.
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55499), SplitButton5, _scatterPlot.Axis(0).GridMinor.Line, _scatterPlot.Axis(0).GridMinor.LineAddEnds, _editorFlags)
        _scatterPlot.Axis(1).GridMinor.Line = _scatterPlot.Axis(0).GridMinor.Line.Clone()


      Case SplitButton4.Name '8
        _ghostAction = 309
        ' This case and case 12 share title string 55568 and differ only in the GridLine1 index, 1
        ' here and 0 there.
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55568), SplitButton4, _scatterPlot.GridLine1(1).Line, _scatterPlot.GridLine1(1).LineAddEnds, _editorFlags)

      Case SplitButton3.Name '9
        _ghostAction = 310
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55635), SplitButton3, _scatterPlot.GridLine2(1).Line, _scatterPlot.GridLine2(1).LineAddEnds, _editorFlags)


      Case SplitButton10.Name '10
        _ghostAction = 307
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55702), SplitButton10, _scatterPlot.Axis(3).GridMajor.Line, _scatterPlot.Axis(3).GridMajor.LineAddEnds, _editorFlags)
        ' Axes 3 and 2 pair up the same way as axes 0 and 1, with axis 3 edited and axis 2
        ' following.
        _scatterPlot.Axis(2).GridMajor.Line = _scatterPlot.Axis(3).GridMajor.Line.Clone()


      Case SplitButton9.Name '11
        _ghostAction = 308
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55771), SplitButton9, _scatterPlot.Axis(3).GridMinor.Line, _scatterPlot.Axis(3).GridMinor.LineAddEnds, _editorFlags)
        _scatterPlot.Axis(2).GridMinor.Line = _scatterPlot.Axis(3).GridMinor.Line.Clone()


      Case SplitButton8.Name '12
        _ghostAction = 311
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55568), SplitButton8, _scatterPlot.GridLine1(0).Line, _scatterPlot.GridLine1(0).LineAddEnds, _editorFlags)

      Case SplitButton7.Name '13
        _ghostAction = 312
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55840), SplitButton7, _scatterPlot.GridLine2(0).Line, _scatterPlot.GridLine2(0).LineAddEnds, _editorFlags)

      Case SplitButton12.Name '14
        _ghostAction = 329
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), SplitButton12, _scatterPlot.PD.BackgroundFrame, _scatterPlot.PD.BackgroundFrameAddEnds, _editorFlags)

      Case ExportSplitButton.Name '15
        _ghostAction = 319
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), ExportSplitButton, _scatterPlot.Legend.Frame, _scatterPlot.Legend.FrameAddEnds, _editorFlags)

      Case SplitA.Name '16
        I = SelectedSeriesListBox.SelectedIndex + 1
        _ghostAction = 320
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) & I.ToString & StringTable.ReadString(55239), SplitA, _scatterPlot.Line(I).Line, _scatterPlot.Line(I).LineAddEnds, _editorFlags)

      Case SplitButtonA.Name '17
        _ghostAction = 328
        Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56044), SplitButtonA, _scatterPlot.Sun.Line, _scatterPlot.Sun.LineAddEnds, _editorFlags)

    End Select

    ' Runs after every branch, including a sender that matched no case.
    StartBackgroundRedraw()
  End Sub

  Private Sub ClearButtonSelection(sender As Object, e As EventArgs)
    Dim I As Integer = 0
    Dim Selected As RenlevoControls.SplitButton
    Selected = sender
    ' The first argument is always 0 here, whatever button raised the event.
    Call PlotRenderer3.ConfigureSplitButtonVariant(I, Selected)
  End Sub

  ''' <summary>
  ''' Applies the fill chosen from a button's drop-down list. Unlike PickFillColorForButton, no
  ''' _ghostAction code is set.
  ''' </summary>
  Private Sub ApplyFillColorFromButton(sender As Object, e As EventArgs)
    Dim Selected As RenlevoControls.SplitButton
    Selected = sender
    ' The button's own SelectedIndex plus 1 gives the one-based entry passed to
    ' UpdateSplitButtonImage with the fixed first argument 1.
    Dim I As Integer = Selected.SelectedIndex + 1

    Select Case Selected.Name
      Case SplitButton02.Name
        Call PlotRenderer3.UpdateSplitButtonImage(1, I, SplitButton02, _scatterPlot.PD.BackgroundFill)

      Case SplitButton01.Name
        Call PlotRenderer3.UpdateSplitButtonImage(1, I, SplitButton01, _scatterPlot.PD.InteriorFill)

      Case PrintSplitButton.Name
        Call PlotRenderer3.UpdateSplitButtonImage(1, I, PrintSplitButton, _scatterPlot.Legend.Fill)

      Case ExportSplitButton2.Name
        Call PlotRenderer3.UpdateSplitButtonImage(1, I, ExportSplitButton2, _scatterPlot.Line45Fill)
    End Select

    StartBackgroundRedraw()
  End Sub

  ''' <summary>
  ''' Handles the same four buttons as ApplyFillColorFromButton, but opens the fill editor for the
  ''' fill object instead of applying a list entry.
  ''' </summary>
  Private Sub PickFillColorForButton(sender As Object, e As EventArgs)
    Dim Selected As RenlevoControls.SplitButton
    Selected = sender
    Select Case Selected.Name
      Case SplitButton02.Name
        _ghostAction = 44
        Call PlotRenderer3.EditFill(SplitButton02, _scatterPlot.PD.BackgroundFill, _editorFlags)

      Case SplitButton01.Name
        _ghostAction = 45
        Call PlotRenderer3.EditFill(SplitButton01, _scatterPlot.PD.InteriorFill, _editorFlags)


      Case PrintSplitButton.Name
        _ghostAction = 43
        Call PlotRenderer3.EditFill(PrintSplitButton, _scatterPlot.Legend.Fill, _editorFlags)


      Case ExportSplitButton2.Name
        _ghostAction = 50
        Call PlotRenderer3.EditFill(ExportSplitButton2, _scatterPlot.Line45Fill, _editorFlags)
    End Select

    StartBackgroundRedraw()
  End Sub

  Private Sub SelectFillColorButton(sender As Object, e As EventArgs)
    Dim Selected As RenlevoControls.SplitButton
    Selected = sender
    ' Fills the button's drop-down with its images. The sender is cast the same way as in the
    ' other handlers.
    Call PlotRenderer3.PopulateSplitButtonImages(Selected)
  End Sub

  Private Sub ApplySymbolImage(sender As Object, e As EventArgs)

    Dim Selected As RenlevoControls.SplitButton
    Selected = sender

    Dim I As Integer = Selected.SelectedIndex + 1
    Dim Z As Integer

    Select Case Selected.Name
      Case SplitB.Name
        Z = AvailableSeriesListBox.SelectedIndex + 1
        Call AxisHelper.LoadSymbolStructureByIndex(I, _scatterPlot.ExtraSymbols.Group(Z))

        ' Redraws SplitB's image from the group just loaded, so the button shows the symbol now
        ' stored in Group(Z).
        Call PlotFormFactory.DrawSymbolImage(3, _scatterPlot.ExtraSymbols.Group(Z), SplitB.Image)

    End Select

    StartBackgroundRedraw()
  End Sub

  ''' <summary>
  ''' Opens the symbol editor for the extra symbol group selected in AvailableSeriesListBox, then
  ''' refreshes SplitB's image from that group.
  ''' </summary>
  Private Sub UpdateExtraSymbolImage(sender As Object, e As EventArgs)

    Dim Selected As RenlevoControls.SplitButton
    Selected = sender
    Select Case Selected.Name
      Case SplitB.Name
        ' Z is the list selection plus 1, as in ApplySymbolImage, so Group(Z) and the title both
        ' use the one-based number.
        Dim Z As Integer = AvailableSeriesListBox.SelectedIndex + 1
        _ghostAction = 46
        ' _intFieldK keeps the group number next to the code in _ghostAction for the symbol edit.
        _intFieldK = Z

        Call PlotRenderer3.EditSymbol(_scatterPlot.ExtraSymbols.Group(Z), StringTable.ReadString(56079) & Z.ToString, _editorFlags)

        ' Runs after EditSymbol returns, so the image reflects whatever the editor left in the
        ' group.
        Call PlotFormFactory.DrawSymbolImage(3, _scatterPlot.ExtraSymbols.Group(Z), SplitB.Image)

    End Select

    StartBackgroundRedraw()
  End Sub


  Private Sub PickSymbolImage(sender As Object, e As EventArgs)
    Dim Selected As RenlevoControls.SplitButton
    Selected = sender
    ' Only forwards the button to LoadExtendedButtons and, unlike the edit handlers, does not
    ' start a redraw.
    Call PlotRenderer3.LoadExtendedButtons(Selected)
  End Sub

  ''' <summary>
  ''' Owner is the ContextMenuStrip holding the item, and its SourceControl is the control that
  ''' opened the menu, which must be a NumericUpDown. CInt fails on non-numeric text, and a value
  ''' outside the control's Minimum..Maximum raises ArgumentOutOfRangeException.
  ''' </summary>
  Private Sub SetUpDownFromMenuItem(sender As Object, e As EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click

    Dim menuItem As System.Windows.Forms.ToolStripMenuItem = sender
    Dim parent As ContextMenuStrip = menuItem.Owner
    Dim Nud As NumericUpDown = parent.SourceControl
    Nud.Value = CInt(menuItem.Text)

  End Sub

  ''' <summary>
  ''' Same body as SetUpDownFromMenuItem; the two differ only in the menu items listed in their
  ''' Handles clauses.
  ''' </summary>
  Private Sub SetUpDownFromMenuText(sender As Object, e As EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click

    Dim menuItem As System.Windows.Forms.ToolStripMenuItem = sender
    Dim parent As ContextMenuStrip = menuItem.Owner
    Dim Nud As NumericUpDown = parent.SourceControl
    Nud.Value = CInt(menuItem.Text)

  End Sub


End Class
End Namespace
