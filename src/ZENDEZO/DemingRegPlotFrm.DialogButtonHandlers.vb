' Handles the dialog's buttons and menu items for the Deming regression plot form: saving the plot
' settings to a file, closing with OK or Cancel, opening help topics, and styling line split
' buttons. Both OK and Save serialize the current Plot through ToSettingsString, so each one
' captures every edit made up to that moment. _flagA records the way the dialog closed and is set
' just before Close. The line selection handler applies the chosen style to the matching part of
' Plot, then calls CheckFormCode.
Imports System.IO
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
  Inherits System.Windows.Forms.Form

  Private Sub SaveDataClick(sender As Object, e As System.EventArgs) Handles Menu_File_Save.Click

    Dim dlg As New SaveFileDialog()

    With dlg

      ' Subtypes 33 and 32 share a title and a default name prefix but use different filters, and
      ' every other subtype uses a third set. The default name appends the running counter, so a
      ' counter of 4 gives the prefix followed by "4".
      If _plotInput.SPL.PlotSubType = 33 Then
        .Filter = StringTable.ReadString(158168)
        .Title = StringTable.ReadString(158625)
        .FileName = StringTable.ReadString(158724) & GlobalSettings.MinimumTrialCount
      ElseIf _plotInput.SPL.PlotSubType = 32 Then
        .Filter = StringTable.ReadString(158364)
        .Title = StringTable.ReadString(158625)
        .FileName = StringTable.ReadString(158724) & GlobalSettings.MinimumTrialCount
      Else
        .Filter = StringTable.ReadString(158461)
        .Title = StringTable.ReadString(158763)
        .FileName = StringTable.ReadString(158846) & GlobalSettings.MinimumTrialCount
      End If

      ' The dialog opens in the last folder remembered in GlobalSettings, which only a confirmed
      ' save updates.
      .InitialDirectory = GlobalSettings.CategoryNameFormat

      If .ShowDialog() = Windows.Forms.DialogResult.OK Then

        ' These run only on OK, so cancelling leaves both the folder and the counter unchanged; a
        ' save with counter 4 leaves it at 5, and the next default name differs.
        GlobalSettings.CategoryNameFormat = PathHelper.GetDirectoryPath(.FileName)
        GlobalSettings.MinimumTrialCount += 1

        ' False opens the file for overwrite, not append, so an existing file is replaced by the
        ' converted settings text.
        Dim filePath As New StreamWriter(CStr(dlg.FileName), False)
        filePath.Write(FormatTextConverter.ToFileText(Plot.ToSettingsString()))
        filePath.Close()

      End If

    End With

  End Sub

  Private Sub OnOkClick(sender As Object, e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click

    ' False marks the dialog as accepted, and the settings string is stored in _plotInput before
    ' the form closes.
    _flagA = False

    _plotInput.InString = Plot.ToSettingsString()

    Me.Close()

  End Sub

  Private Sub OnCancelClick(sender As Object, e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click

    ' True marks the dialog as cancelled, and _plotInput.InString is left untouched, so it keeps
    ' whatever value it had before.
    _flagA = True
    Me.Close()

  End Sub

  Private Sub ShowFirstHelp( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs _
    )

    ' Opens a help topic looked up by string-table key, passing 0 as the second argument, as the
    ' other help handler does.
    HelpLauncher.OpenHelpTopic(StringTable.ReadString(158889), 0)

  End Sub

  Private Sub ShowSecondHelp( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs _
    )

    HelpLauncher.OpenHelpTopic(StringTable.ReadString(55222), 0)

  End Sub

  Private Sub FormatSplitButton(sender As Object, e As EventArgs)

    ' The sender is cast to SplitButton, so this handler only works when attached to SplitButton
    ' controls.
    Dim tempButton As SplitButton = CType(sender, SplitButton)
    PlotRenderer3.ConfigureSplitButton(tempButton)

  End Sub

  Private Sub ApplyLineSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Dim tempIndex As Integer

    Dim tempButton As SplitButton = CType(sender, SplitButton)
    ' SelectedIndex is zero-based, and adding one gives the style index passed to DrawLinePreview,
    ' so the first item (0) becomes 1.
    tempIndex = tempButton.SelectedIndex + 1
    Dim lineButton As SplitButton
    ' Buttons are matched by Name, so each one needs a distinct name; a sender matching no case
    ' changes nothing, but CheckFormCode still runs.
    Select Case tempButton.Name

      Case GetSplitButton14().Name
        lineButton = GetSplitButton14()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.PlotData.BackgroundFrame)
        SplitButton2 = lineButton

      Case GetSplitButton13().Name
        lineButton = GetSplitButton13()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.Line45.Line)
        SplitButton1 = lineButton

      Case ExportSplitButton().Name
        lineButton = ExportSplitButton()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.Axis(0).Line)
        ExportSplitButton = lineButton

      Case GetSplitButton1().Name
        lineButton = GetSplitButton1()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.Axis(1).Line)
        SplitButton12 = lineButton

      Case GetSplitButton2().Name
        lineButton = GetSplitButton2()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.Axis(2).Line)
        SplitButton22 = lineButton

      Case PrintSplitButton().Name
        lineButton = PrintSplitButton()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.Axis(3).Line)
        PrintSplitButton = lineButton

      Case GetSplitButton32().Name
        lineButton = GetSplitButton32()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.Legend.Frame)
        SplitButton33 = lineButton

      Case ViewSplitButton().Name
        lineButton = ViewSplitButton()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.Axis(0).GridMajor.Line)
        ViewSplitButton = lineButton
        ' After the preview call on axis 0's major grid line, axis 1 receives a clone of it, so
        ' both axes' major grids carry the chosen style; the minor grid case below does the same.
        Plot.Axis(1).GridMajor.Line = CType(Plot.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

      Case ZoomSplitButton().Name
        lineButton = ZoomSplitButton()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.Axis(0).GridMinor.Line)
        ZoomSplitButton = lineButton
        Plot.Axis(1).GridMinor.Line = CType(Plot.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

      Case LayoutSplitButton().Name
        lineButton = LayoutSplitButton()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.Axis(3).GridMajor.Line)
        LayoutSplitButton = lineButton
        ' Here axis 3 drives the style and axis 2 takes the clone, the reverse of the axis 0 and 1
        ' pairing above.
        Plot.Axis(2).GridMajor.Line = CType(Plot.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

      Case HistorySplitButton().Name
        lineButton = HistorySplitButton()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.Axis(3).GridMinor.Line)
        HistorySplitButton = lineButton
        Plot.Axis(2).GridMinor.Line = CType(Plot.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

      Case CopySplitButton().Name
        lineButton = CopySplitButton()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.GridLine1(1).Line)
        CopySplitButton = lineButton

      Case SaveSplitButton().Name
        lineButton = SaveSplitButton()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.GridLine2(1).Line)
        SaveSplitButton = lineButton

      Case HelpSplitButton().Name
        lineButton = HelpSplitButton()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.GridLine1(0).Line)
        HelpSplitButton = lineButton

      Case ToolsSplitButton().Name
        lineButton = ToolsSplitButton()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.GridLine2(0).Line)
        ToolsSplitButton = lineButton

      Case GetSplitButton12().Name
        lineButton = GetSplitButton12()
        ' The target line follows the list selection, shifted by one: selecting item 0 edits
        ' Plot.Line(1).
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.Line(GetCheckedListBox05().SelectedIndex + 1).Line)
        SplitButton13 = lineButton

      Case SplitButton1().Name
        lineButton = SplitButton1()
        PlotRenderer3.DrawLinePreview(tempIndex, lineButton, Plot.SunFlower.Line)
        SplitButton1 = lineButton

    End Select

    ' Runs after every branch, including when no case matched.
    CheckFormCode()

  End Sub

End Class
End Namespace
