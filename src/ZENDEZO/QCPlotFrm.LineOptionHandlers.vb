' Routes clicks on the form's line-option split buttons to a line-style dialog, choosing for each
' button which line of Plot it edits, the dialog title read from StringTable, and the
' HelpContextId. OnLineOptionClick dispatches on the sender's Name and sets HelpContextId, plus
' the PlotTarget field for point-symbol lines, before opening the dialog. It then calls
' RunPlotWorker. Paired grid settings are kept in step by cloning one axis's grid line into its
' partner after the dialog call. OnSplitButtonClick hands the clicked button to
' PlotRenderer3.ConfigureSplitButtonVariant with a variant argument of zero.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits Form

    ''' <summary>
    ''' Handles clicks for all line-option buttons, so the sender must be a SplitButton; CType
    ''' throws InvalidCastException for any other type. A button whose Name matches no case opens no
    ''' dialog but still reaches RunPlotWorker.
    ''' </summary>
    Private Sub OnLineOptionClick(ByVal d As Object, ByVal e As EventArgs)
        Dim CB As SplitButton = CType(d, SplitButton)
        Dim Index As Integer

        ' Cases are tested in order and the first matching Name wins, so two buttons sharing a
        ' Name would always take the earlier branch.
        Select Case CB.Name
            Case SaveSplitButton.Name
                ' All point-symbol line cases share help context 590. The button-to-line mapping
                ' comes from the cases, not the control numbering: SplitButton13 edits
                ' PointSymbolFour, while SplitButton11 edits PointSymbolThree.
                HelpContextId = 590
                ' PlotTarget is assigned first so that the Line and LineAddEnds arguments both
                ' index the same PlotLines entry. It stays set after the handler returns.
                PlotTarget = ChartPresets.PlotLineIndex.PointSymbolOne
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(240690), SaveSplitButton, Plot.PlotLines(PlotTarget).PlotLine.Line, Plot.PlotLines(PlotTarget).PlotLine.LineAddEnds, LineVariant)
            Case SplitButton142.Name
                HelpContextId = 590
                PlotTarget = ChartPresets.PlotLineIndex.PointSymbolTwo
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(240690), SplitButton142, Plot.PlotLines(PlotTarget).PlotLine.Line, Plot.PlotLines(PlotTarget).PlotLine.LineAddEnds, LineVariant)
            Case SplitButton13.Name
                HelpContextId = 590
                PlotTarget = ChartPresets.PlotLineIndex.PointSymbolFour
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(240690), SplitButton13, Plot.PlotLines(PlotTarget).PlotLine.Line, Plot.PlotLines(PlotTarget).PlotLine.LineAddEnds, LineVariant)
            Case SplitButton12.Name
                HelpContextId = 590
                PlotTarget = ChartPresets.PlotLineIndex.PointSymbolFive
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(240690), SplitButton12, Plot.PlotLines(PlotTarget).PlotLine.Line, Plot.PlotLines(PlotTarget).PlotLine.LineAddEnds, LineVariant)
            Case SplitButton14.Name
                HelpContextId = 590
                PlotTarget = ChartPresets.PlotLineIndex.PointSymbolNine
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(240690), SplitButton14, Plot.PlotLines(PlotTarget).PlotLine.Line, Plot.PlotLines(PlotTarget).PlotLine.LineAddEnds, LineVariant)
            Case SplitButton11.Name
                HelpContextId = 590
                PlotTarget = ChartPresets.PlotLineIndex.PointSymbolThree
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(240690), SplitButton11, Plot.PlotLines(PlotTarget).PlotLine.Line, Plot.PlotLines(PlotTarget).PlotLine.LineAddEnds, LineVariant)
            Case SplitButton10.Name
                HelpContextId = 590
                PlotTarget = ChartPresets.PlotLineIndex.PointSymbolSix
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(240690), SplitButton10, Plot.PlotLines(PlotTarget).PlotLine.Line, Plot.PlotLines(PlotTarget).PlotLine.LineAddEnds, LineVariant)
            Case SplitButton9.Name
                HelpContextId = 590
                PlotTarget = ChartPresets.PlotLineIndex.PointSymbolSeven
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(240690), SplitButton9, Plot.PlotLines(PlotTarget).PlotLine.Line, Plot.PlotLines(PlotTarget).PlotLine.LineAddEnds, LineVariant)
            Case SplitButton8.Name
                HelpContextId = 590
                PlotTarget = ChartPresets.PlotLineIndex.PointSymbolEight
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(240690), SplitButton8, Plot.PlotLines(PlotTarget).PlotLine.Line, Plot.PlotLines(PlotTarget).PlotLine.LineAddEnds, LineVariant)
            ' The axis and grid cases below leave PlotTarget alone, so it keeps whatever value an
            ' earlier point-symbol click gave it. Axis indexes 0 through 3 are reached in turn by
            ' XAxisCB, YAxisCB, XAxisTB and YAxisRB.
            Case XAxisCB.Name
                HelpContextId = 301
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55254), XAxisCB, Me.Plot.Axis(0).Line, Me.Plot.Axis(0).LineAddEnds, LineVariant)
            Case YAxisCB.Name
                HelpContextId = 302
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55297), YAxisCB, Me.Plot.Axis(1).Line, Me.Plot.Axis(1).LineAddEnds, LineVariant)
            Case XAxisTB.Name
                HelpContextId = 303
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55342), XAxisTB, Me.Plot.Axis(2).Line, Me.Plot.Axis(2).LineAddEnds, LineVariant)
            Case YAxisRB.Name
                HelpContextId = 304
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55383), YAxisRB, Me.Plot.Axis(3).Line, Me.Plot.Axis(3).LineAddEnds, LineVariant)
            Case XGridMajorCB.Name
                HelpContextId = 305
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55430), XGridMajorCB, Me.Plot.Axis(0).GridMajor.Line, Me.Plot.Axis(0).GridMajor.LineAddEnds, LineVariant)
                ' After the dialog call, axis 1's major grid line is replaced with axis 0's, so
                ' this one button sets both. The copy goes through Clone rather than assigning
                ' axis 0's object directly.
                Me.Plot.Axis(1).GridMajor.Line = CType(Me.Plot.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
            Case XGridMinorCB.Name
                HelpContextId = 306
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55499), XGridMinorCB, Me.Plot.Axis(0).GridMinor.Line, Me.Plot.Axis(0).GridMinor.LineAddEnds, LineVariant)
                ' Same pairing for the minor grid: axis 0 is edited and axis 1 receives a Clone of
                ' the result.
                Me.Plot.Axis(1).GridMinor.Line = CType(Me.Plot.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
            Case XGridLine1.Name
                HelpContextId = 309
                ' X grid lines use index 1 of GridLine1 and GridLine2, while the Y grid lines
                ' further down use index 0.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55568), XGridLine1, Me.Plot.GridLine1(1).Line, Me.Plot.GridLine1(1).LineAddEnds, LineVariant)
            Case XGridLine2.Name
                HelpContextId = 310
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55635), XGridLine2, Me.Plot.GridLine2(1).Line, Me.Plot.GridLine2(1).LineAddEnds, LineVariant)
            Case YGridMajorCB.Name
                HelpContextId = 307
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55702), YGridMajorCB, Me.Plot.Axis(3).GridMajor.Line, Me.Plot.Axis(3).GridMajor.LineAddEnds, LineVariant)
                ' Mirrors the X grid pattern the other way round: axis 3 is edited and axis 2
                ' receives the clone, so only axis 3's grid line is ever shown in the dialog.
                Me.Plot.Axis(2).GridMajor.Line = CType(Me.Plot.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
            Case YGridMinorCB.Name
                HelpContextId = 308
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55771), YGridMinorCB, Me.Plot.Axis(3).GridMinor.Line, Me.Plot.Axis(3).GridMinor.LineAddEnds, LineVariant)
                Me.Plot.Axis(2).GridMinor.Line = CType(Me.Plot.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
            Case YGridLine1.Name
                HelpContextId = 311
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(325521), YGridLine1, Me.Plot.GridLine1(0).Line, Me.Plot.GridLine1(0).LineAddEnds, LineVariant)
            Case YGridLine2.Name
                HelpContextId = 312
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55840), YGridLine2, Me.Plot.GridLine2(0).Line, Me.Plot.GridLine2(0).LineAddEnds, LineVariant)
            Case SplitButton3.Name
                HelpContextId = 330
                ' Only stage 0 of GridLineStage is reachable from this handler.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(325588), SplitButton3, Me.Plot.GridLineStage(0).Line, Me.Plot.GridLineStage(0).LineAddEnds, LineVariant)
            Case BackFrameButton.Name
                HelpContextId = 329
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), BackFrameButton, Me.Plot.PD.BackgroundFrame, Me.Plot.PD.BackgroundFrameAddEnds, LineVariant)
            Case SplitButtonSlot32.Name
                HelpContextId = 319
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), SplitButtonSlot32, Me.Plot.Legend.Frame, Me.Plot.Legend.FrameAddEnds, LineVariant)
            Case SplitButton15.Name
                ' SelectedIndex is zero-based and the Line collection is addressed one higher. For
                ' example, selecting the third item (2) gives Index 3, and the title becomes
                ' string 56013, then "3", then string 55239. With nothing selected, SelectedIndex
                ' is -1, which gives Index 0.
                Index = CheckedListThree.SelectedIndex + 1
                HelpContextId = 320
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) + Index.ToString + StringTable.ReadString(55239), SplitButton15, Me.Plot.Line(Index).Line, Me.Plot.Line(Index).LineAddEnds, LineVariant)
        End Select

        ' Runs after every click, including one matching no case, so whatever state the dialog
        ' call left is handed on to RunPlotWorker.
        Call RunPlotWorker()

    End Sub

    ''' <summary>
    ''' Forwards the clicked button to PlotRenderer3.ConfigureSplitButtonVariant. The sender must be
    ''' a SplitButton or the cast throws.
    ''' </summary>
    Private Sub OnSplitButtonClick(ByVal SND As Object, ByVal E As System.EventArgs)

        Dim I As Integer = 0

        PlotRenderer3.ConfigureSplitButtonVariant(I, CType(SND, SplitButton))

    End Sub

End Class
End Namespace
