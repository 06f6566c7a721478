' These handlers back the pie chart form's style split buttons. Clicking a button opens a line,
' fill or symbol editor on one part of _pieChart, and choosing from a button's dropdown applies a
' preset fill or symbol and refreshes the button's image. The handlers that open editors or apply
' a choice branch on the sender's Name, and most of them store a numeric code in _ghostAction
' before calling an AxisHelper or PlotRenderer3 helper with _dialogMode. Those handlers then call
' StartBackgroundRender so the chart is redrawn with the change. CheckedListBox16,
' CheckedListBox18 and CheckedList96 select which numbered line, symbol group or connecting line
' is edited.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

#Region " Variables "
    '------------------------------------------------------------------
    'Variables
    '------------------------------------------------------------------

#End Region

#Region " PD Events "

    ''' <summary>
    ''' Each case pairs one split button with a dialog title from StringTable and the chart line
    ''' structure that button edits, then hands both to AxisHelper.ShowLineStyleDialog.
    ''' </summary>
    Private Sub ShowLineFormatDialog(ByVal sender As Object, ByVal e As EventArgs)
        Dim I, J As Integer
        Dim A As String

        ' CType throws if the sender is not a SplitButton, so this handler must only be wired to
        ' SplitButton events.
        Select Case CType(sender, SplitButton).Name
            Case SplitButton01.Name
                _ghostAction = 301
                A = StringTable.ReadString(55254)
                AxisHelper.ShowLineStyleDialog(A, SplitButton01, _pieChart.Axis(0).Line, _pieChart.Axis(0).LineAddEnds, _dialogMode)

            Case SplitButton11.Name
                _ghostAction = 302
                A = StringTable.ReadString(55297)
                AxisHelper.ShowLineStyleDialog(A, SplitButton11, _pieChart.Axis(1).Line, _pieChart.Axis(1).LineAddEnds, _dialogMode)

            Case SplitButton12.Name
                _ghostAction = 303
                A = StringTable.ReadString(55342)
                AxisHelper.ShowLineStyleDialog(A, SplitButton12, _pieChart.Axis(2).Line, _pieChart.Axis(2).LineAddEnds, _dialogMode)

            Case SplitButton02.Name
                _ghostAction = 304
                A = StringTable.ReadString(55383)
                AxisHelper.ShowLineStyleDialog(A, SplitButton02, _pieChart.Axis(3).Line, _pieChart.Axis(3).LineAddEnds, _dialogMode)

            Case SplitButton06.Name
                _ghostAction = 305
                A = StringTable.ReadString(55430)
                AxisHelper.ShowLineStyleDialog(A, SplitButton06, _pieChart.Axis(0).GridMajor.Line, _pieChart.Axis(0).GridMajor.LineAddEnds, _dialogMode)
                ' After the dialog edits axis 0's major grid line, axis 1 is given the Clone of
                ' that line, so both major grids carry the same style.
                _pieChart.Axis(1).GridMajor.Line = CType(_pieChart.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case SplitButton05.Name
                _ghostAction = 306
                A = StringTable.ReadString(55499)
                AxisHelper.ShowLineStyleDialog(A, SplitButton05, _pieChart.Axis(0).GridMinor.Line, _pieChart.Axis(0).GridMinor.LineAddEnds, _dialogMode)
                ' The minor grid follows the same pattern: axis 1 receives a clone of axis 0's
                ' edited minor grid line.
                _pieChart.Axis(1).GridMinor.Line = CType(_pieChart.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case SplitButton04.Name
                _ghostAction = 309
                A = StringTable.ReadString(55568)
                AxisHelper.ShowLineStyleDialog(A, SplitButton04, _pieChart.GridLine1(1).Line, _pieChart.GridLine1(1).LineAddEnds, _dialogMode)

            Case SplitButton03.Name
                _ghostAction = 310
                A = StringTable.ReadString(55635)
                AxisHelper.ShowLineStyleDialog(A, SplitButton03, _pieChart.GridLine2(1).Line, _pieChart.GridLine2(1).LineAddEnds, _dialogMode)

            Case SplitButton10.Name
                _ghostAction = 307
                A = StringTable.ReadString(55702)
                AxisHelper.ShowLineStyleDialog(A, SplitButton10, _pieChart.Axis(3).GridMajor.Line, _pieChart.Axis(3).GridMajor.LineAddEnds, _dialogMode)
                ' Here the direction is from axis 3 to axis 2: the edited major grid of axis 3 is
                ' cloned onto axis 2.
                _pieChart.Axis(2).GridMajor.Line = CType(_pieChart.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case SplitButton09.Name
                _ghostAction = 308
                A = StringTable.ReadString(55771)
                AxisHelper.ShowLineStyleDialog(A, SplitButton09, _pieChart.Axis(3).GridMinor.Line, _pieChart.Axis(3).GridMinor.LineAddEnds, _dialogMode)
                _pieChart.Axis(2).GridMinor.Line = CType(_pieChart.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case SplitButton08.Name
                _ghostAction = 311
                A = StringTable.ReadString(55568)
                AxisHelper.ShowLineStyleDialog(A, SplitButton08, _pieChart.GridLine1(0).Line, _pieChart.GridLine1(0).LineAddEnds, _dialogMode)

            Case SplitButton07.Name
                _ghostAction = 312
                A = StringTable.ReadString(55840)
                AxisHelper.ShowLineStyleDialog(A, SplitButton07, _pieChart.GridLine2(0).Line, _pieChart.GridLine2(0).LineAddEnds, _dialogMode)

            Case SplitButtonFirst.Name
                _ghostAction = 329
                A = StringTable.ReadString(55907)
                AxisHelper.ShowLineStyleDialog(A, SplitButtonFirst, _pieChart.PlotData.BackgroundFrame, _pieChart.PlotData.BackgroundFrameAddEnds, _dialogMode)

            Case ExportSplitButton.Name
                _ghostAction = 319
                A = StringTable.ReadString(55964)
                AxisHelper.ShowLineStyleDialog(A, ExportSplitButton, _pieChart.Legend.Frame, _pieChart.Legend.FrameAddEnds, _dialogMode)

            Case SplitButtonMain.Name
                I = CheckedListBox16.SelectedIndex + 1
                _ghostAction = 320
                A = StringTable.ReadString(56013) & I.ToString & StringTable.ReadString(55239)
                AxisHelper.ShowLineStyleDialog(A, SplitButtonMain, _pieChart.Line(I).Line, _pieChart.Line(I).LineAddEnds, _dialogMode)

            Case BtnConnectingLineFormat.Name
                _ghostAction = 829
                A = StringTable.ReadString(52759)
                ' This overload takes no AddEnds argument. It always edits GLine(0), while the
                ' custom button below reaches the other entries.
                AxisHelper.ShowLineStyleDialog(A, BtnConnectingLineFormat, _pieChart.ConnectingLines.GLine(0).LineFormat, _dialogMode)

            Case BtnGLineCustomConnectingLineFormat.Name
                ' The first entry of CheckedList96 maps to GLine(1), so selecting an item never
                ' reaches GLine(0) from this branch.
                J = CheckedList96.SelectedIndex + 1
                _ghostAction = 830
                A = StringTable.ReadString(314555) & J.ToString & StringTable.ReadString(55239)
                AxisHelper.ShowLineStyleDialog(A, BtnGLineCustomConnectingLineFormat, _pieChart.ConnectingLines.GLine(J).LineFormat, _dialogMode)

        End Select
        ' The render runs after every call, including when the sender's name matches none of the
        ' cases.
        StartBackgroundRender()

    End Sub

    ''' <summary>
    ''' This handler resets the sender's dropdown with variant 0 and starts no render.
    ''' </summary>
    Private Sub ResetFillColor(ByVal sender As Object, ByVal e As EventArgs)
        Dim I As Integer = 0
        PlotRenderer3.ConfigureSplitButtonVariant(I, CType(sender, SplitButton))

    End Sub

    Private Sub ApplyFillColor(ByVal sender As Object, ByVal e As EventArgs)
        ' The dropdown's SelectedIndex is shifted by one before use. Picking the first entry
        ' passes 1 to UpdateSplitButtonImage, which applies it to the matching fill and the button
        ' image.
        Dim I As Integer = CType(sender, SplitButton).SelectedIndex + 1
        Select Case CType(sender, SplitButton).Name
            Case SplitButton022.Name
                PlotRenderer3.UpdateSplitButtonImage(1, I, SplitButton022, _pieChart.PlotData.BackgroundFill)

            Case SplitButton012.Name
                PlotRenderer3.UpdateSplitButtonImage(1, I, SplitButton012, _pieChart.PlotData.InteriorFill)

            Case PrintSplitButton.Name
                PlotRenderer3.UpdateSplitButtonImage(1, I, PrintSplitButton, _pieChart.Legend.Fill)

        End Select
        StartBackgroundRender()

    End Sub

    ''' <summary>
    ''' Opens the full fill editor for the same three buttons ApplyFillColor handles, recording
    ''' action codes 44, 45 and 43 respectively.
    ''' </summary>
    Private Sub PickFillColor(ByVal sender As Object, ByVal e As EventArgs)
        Select Case CType(sender, SplitButton).Name
            Case SplitButton022.Name
                _ghostAction = 44
                PlotRenderer3.EditFill(SplitButton022, _pieChart.PlotData.BackgroundFill, _dialogMode)
            Case SplitButton012.Name
                _ghostAction = 45
                PlotRenderer3.EditFill(SplitButton012, _pieChart.PlotData.InteriorFill, _dialogMode)
            Case PrintSplitButton.Name
                _ghostAction = 43
                PlotRenderer3.EditFill(PrintSplitButton, _pieChart.Legend.Fill, _dialogMode)
        End Select

        StartBackgroundRender()

    End Sub

    ''' <summary>
    ''' This handler only fills the sender's dropdown with fill preview images and starts no render.
    ''' </summary>
    Private Sub ShowFillPicker(ByVal sender As Object, ByVal e As EventArgs)
        PlotRenderer3.PopulateSplitButtonImages(CType(sender, SplitButton))

    End Sub

    ''' <summary>
    ''' This handler applies a preset symbol chosen from the dropdown to the symbol group selected
    ''' in CheckedListBox18. Both indexes are shifted by one, so the first preset and the first
    ''' group are each 1.
    ''' </summary>
    Private Sub ApplySymbolImage(ByVal sender As Object, ByVal e As EventArgs)
        Dim F As SplitButton = CType(sender, SplitButton)
        Dim I As Integer = F.SelectedIndex + 1
        Dim N As Integer

        Select Case F.Name
            Case SplitButtonSecond.Name
                N = CheckedListBox18.SelectedIndex + 1
                AxisHelper.LoadSymbolStructureByIndex(I, _pieChart.ExtraSymbols.Group(N))
                ' The button image is redrawn from the updated group, so the button shows the
                ' preset just applied.
                PlotFormFactory.DrawSymbolImage(3, _pieChart.ExtraSymbols.Group(N), SplitButtonSecond.Image)
        End Select
        StartBackgroundRender()

    End Sub

    ''' <summary>
    ''' This handler opens the symbol editor for the group selected in CheckedListBox18. It stores
    ''' that 1-based group number in _pieFieldA before the dialog, and the title ends with the same
    ''' number.
    ''' </summary>
    Private Sub ApplySymbolLabel(ByVal sender As Object, ByVal e As EventArgs)

        Select Case CType(sender, SplitButton).Name
            Case SplitButtonSecond.Name
                Dim I As Integer = CheckedListBox18.SelectedIndex + 1
                _ghostAction = 46
                _pieFieldA = I
                PlotRenderer3.EditSymbol(_pieChart.ExtraSymbols.Group(I), StringTable.ReadString(56079) & I.ToString, _dialogMode)
                ' The button image is redrawn after the editor returns, so it reflects whatever
                ' the dialog left in the group.
                PlotFormFactory.DrawSymbolImage(3, _pieChart.ExtraSymbols.Group(I), SplitButtonSecond.Image)
        End Select
        StartBackgroundRender()

    End Sub

    ''' <summary>
    ''' Loads the symbol choices into the sender's dropdown without changing the chart or starting a
    ''' render.
    ''' </summary>
    Private Sub ShowSymbolPicker(ByVal sender As Object, ByVal e As EventArgs)
        PlotRenderer3.LoadExtendedButtons(CType(sender, SplitButton))

    End Sub

    Private Sub UpdatePreviewPicture(sender As Object, e As EventArgs) Handles CheckBoxFifth.CheckedChanged
        ' The _isLoaded guard skips changes to the checkbox before the form has finished loading,
        ' so setting its initial state does not alter PictureBoxFirst.
        If _isLoaded Then
            ChartHelpers.ApplyPictureDisplayMode(CType(CheckBoxFifth, CheckBox).Checked, PictureBoxFirst, 0)

        End If

    End Sub
#End Region


End Class
End Namespace
