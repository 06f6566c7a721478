' Handles clicks and selection changes on the violin plot form's split buttons by matching the
' sending button's Name against known controls and passing the matching part of _violinPlot to a
' helper in AxisHelper, PlotRenderer3 or PlotFormFactory. Editing handlers first record a numeric
' code in _ghostAction, and the symbol handler also sets _pendingDraws. They then call
' RunPlotWorker, so the plot is redrawn only after the model and button image have been handled.
' ClearSelectionClick, HandleSelectionClick and HandleItemClick only hand the button to
' PlotRenderer3 and do not call RunPlotWorker. FormType is passed to every dialog or editor call.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on the button's Name through one If/ElseIf chain, so only the first matching
    ''' branch runs. Each branch sets its own _ghostAction code before opening the line style
    ''' dialog. If no name matches, no dialog opens, but RunPlotWorker still runs.
    ''' </summary>
    Private Sub OnSplitButtonClick(sender As Object, e As EventArgs)
        Dim P As SplitButton = CType(sender, SplitButton)
        Dim Nam As String = P.Name

        If Nam = FirstAxisLineButton.Name Then
            _ghostAction = 301
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55254), FirstAxisLineButton, _violinPlot.Axis(0).Line, _violinPlot.Axis(0).LineAddEnds, FormType)
        ElseIf Nam = SecondAxisLineButton.Name Then
            _ghostAction = 302
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55297), SecondAxisLineButton, _violinPlot.Axis(1).Line, _violinPlot.Axis(1).LineAddEnds, FormType)
        ElseIf Nam = ThirdAxisLineButton.Name Then
            _ghostAction = 303
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55342), ThirdAxisLineButton, _violinPlot.Axis(2).Line, _violinPlot.Axis(2).LineAddEnds, FormType)
        ElseIf Nam = FourthAxisLineButton.Name Then
            _ghostAction = 304
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55383), FourthAxisLineButton, _violinPlot.Axis(3).Line, _violinPlot.Axis(3).LineAddEnds, FormType)

        ElseIf Nam = FirstBoxSideConnectButton.Name Then
            _ghostAction = 570
            ' The connect-between branches reset the line's Grp to 0 before opening the dialog;
            ' the axis, grid, frame and numbered-line branches leave Grp as it is.
            _violinPlot.Box.Side(0).ConnectBetween.Line.Grp = 0
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(114575), FirstBoxSideConnectButton, _violinPlot.Box.Side(0).ConnectBetween.Line, _violinPlot.Box.Side(0).ConnectBetween.LineAddEnds, FormType)
        ElseIf Nam = BoxConnectBetween50Button.Name Then
            _ghostAction = 571
            _violinPlot.Box.ConnectBetween50.Line.Grp = 0
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(114664), BoxConnectBetween50Button, _violinPlot.Box.ConnectBetween50.Line, _violinPlot.Box.ConnectBetween50.LineAddEnds, FormType)
        ElseIf Nam = SecondBoxSideConnectButton.Name Then
            _ghostAction = 572
            _violinPlot.Box.Side(1).ConnectBetween.Line.Grp = 0
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(114745), SecondBoxSideConnectButton, _violinPlot.Box.Side(1).ConnectBetween.Line, _violinPlot.Box.Side(1).ConnectBetween.LineAddEnds, FormType)
        ElseIf Nam = BoxConnectBetweenMeansButton.Name Then
            _ghostAction = 573
            _violinPlot.Box.ConnectBetweenMeans.Line.Grp = 0
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88694), BoxConnectBetweenMeansButton, _violinPlot.Box.ConnectBetweenMeans.Line, _violinPlot.Box.ConnectBetweenMeans.LineAddEnds, FormType)

        ElseIf Nam = FirstAxisGridMajorButton.Name Then
            _ghostAction = 305
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88771), FirstAxisGridMajorButton, _violinPlot.Axis(0).GridMajor.Line, _violinPlot.Axis(0).GridMajor.LineAddEnds, FormType)
            ' After the dialog, axis 1's major grid line is replaced by a clone of axis 0's, so
            ' both axes carry the same style in separate objects rather than one shared object.
            _violinPlot.Axis(1).GridMajor.Line = CType(_violinPlot.Axis(0).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)

        ElseIf Nam = FirstAxisGridMinorButton.Name Then
            _ghostAction = 306
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88852), FirstAxisGridMinorButton, _violinPlot.Axis(0).GridMinor.Line, _violinPlot.Axis(0).GridMinor.LineAddEnds, FormType)
            ' Copies the minor grid style from axis 0 to axis 1 in the same way as the major grid
            ' line above.
            _violinPlot.Axis(1).GridMinor.Line = CType(_violinPlot.Axis(0).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)

        ElseIf Nam = FourthAxisGridMajorButton.Name Then
            _ghostAction = 307
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88933), FourthAxisGridMajorButton, _violinPlot.Axis(3).GridMajor.Line, _violinPlot.Axis(3).GridMajor.LineAddEnds, FormType)
            ' The copy runs the other way for this pair: axis 3 is edited and axis 2 receives a
            ' clone of its line.
            _violinPlot.Axis(2).GridMajor.Line = CType(_violinPlot.Axis(3).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)

        ElseIf Nam = FourthAxisGridMinorButton.Name Then
            _ghostAction = 308
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88990), FourthAxisGridMinorButton, _violinPlot.Axis(3).GridMinor.Line, _violinPlot.Axis(3).GridMinor.LineAddEnds, FormType)
            ' Axis 2's minor grid line becomes a clone of axis 3's after the dialog closes.
            _violinPlot.Axis(2).GridMinor.Line = CType(_violinPlot.Axis(3).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)

        ElseIf Nam = SecondGridLine1Button.Name Then
            _ghostAction = 309
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), SecondGridLine1Button, _violinPlot.GridLine1(1).Line, _violinPlot.GridLine1(1).LineAddEnds, FormType)
        ElseIf Nam = SecondGridLine2Button.Name Then
            _ghostAction = 310
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89211), SecondGridLine2Button, _violinPlot.GridLine2(1).Line, _violinPlot.GridLine2(1).LineAddEnds, FormType)
        ElseIf Nam = FirstGridLine1Button.Name Then
            _ghostAction = 311
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), FirstGridLine1Button, _violinPlot.GridLine1(0).Line, _violinPlot.GridLine1(0).LineAddEnds, FormType)
        ElseIf Nam = FirstGridLine2Button.Name Then
            _ghostAction = 312
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89290), FirstGridLine2Button, _violinPlot.GridLine2(0).Line, _violinPlot.GridLine2(0).LineAddEnds, FormType)

            'Background frame  

        ElseIf Nam = PdBackgroundFrameButton.Name Then
            _ghostAction = 329
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), PdBackgroundFrameButton, _violinPlot.PD.BackgroundFrame, _violinPlot.PD.BackgroundFrameAddEnds, FormType)

            ' Legend
        ElseIf Nam = LegendFrameButton.Name Then
            _ghostAction = 319
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), LegendFrameButton, _violinPlot.Legend.Frame, _violinPlot.Legend.FrameAddEnds, FormType)


        ElseIf Nam = LineButton.Name Then
            Dim Index As Integer
            ' Line entries are indexed one above the list position. For example, the third list
            ' row (SelectedIndex 2) edits Line(3), and the dialog title is string 56013, then "3",
            ' then string 55239. If SelectedIndex reports -1 for no selection, Index becomes 0.
            Index = LabelListBox.SelectedIndex + 1
            _ghostAction = 320
            Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) + Index.ToString + StringTable.ReadString(55239), LineButton, _violinPlot.Line(Index).Line, _violinPlot.Line(Index).LineAddEnds, FormType)
        End If
        ' Runs after every branch, including when no button name matched.
        RunPlotWorker()
    End Sub

    ''' <summary>
    ''' Passes a local Result of 0 with the button; nothing reads Result afterwards, so any value
    ''' the call writes back is discarded.
    ''' </summary>
    Private Sub ClearSelectionClick(sender As Object, e As EventArgs)
        Dim Result As Integer = 0
        Dim P As SplitButton = CType(sender, SplitButton)
        Call PlotRenderer3.ConfigureSplitButtonVariant(Result, P)
    End Sub

    Private Sub HandleFillIndexChanged(sender As Object, e As EventArgs)
        Dim P As SplitButton = CType(sender, SplitButton)
        ' Converts the picked entry to a one-based index, so the first entry is passed as 1.
        Dim Index As Integer = P.SelectedIndex + 1
        Dim Nam As String = P.Name

        If Nam = BackgroundFillSplitBut.Name Then
            ' Each fill button maps to a different fill in the model, and the first argument is
            ' always 1. PrintSplitButton maps to the legend fill, not to a PD fill.
            Call PlotRenderer3.UpdateSplitButtonImage(1, Index, BackgroundFillSplitBut, _violinPlot.PD.BackgroundFill)
        ElseIf Nam = InteriorFillSplitBut.Name Then
            Call PlotRenderer3.UpdateSplitButtonImage(1, Index, InteriorFillSplitBut, _violinPlot.PD.InteriorFill)
        ElseIf Nam = PrintSplitButton.Name Then
            Call PlotRenderer3.UpdateSplitButtonImage(1, Index, PrintSplitButton, _violinPlot.Legend.Fill)
        End If
        RunPlotWorker()

    End Sub

    ''' <summary>
    ''' Uses the same three buttons as HandleFillIndexChanged but opens the fill editor through
    ''' EditFill, recording codes 44, 45 and 43.
    ''' </summary>
    Private Sub HandleFillColorClick(sender As Object, e As EventArgs)
        Dim P As SplitButton = CType(sender, SplitButton)
        Dim NewOptionProc As String = P.Name
        If NewOptionProc = BackgroundFillSplitBut.Name Then
            _ghostAction = 44
            Call PlotRenderer3.EditFill(BackgroundFillSplitBut, _violinPlot.PD.BackgroundFill, FormType)
        ElseIf NewOptionProc = InteriorFillSplitBut.Name Then
            _ghostAction = 45
            Call PlotRenderer3.EditFill(InteriorFillSplitBut, _violinPlot.PD.InteriorFill, FormType)
        ElseIf NewOptionProc = PrintSplitButton.Name Then
            _ghostAction = 43
            Call PlotRenderer3.EditFill(PrintSplitButton, _violinPlot.Legend.Fill, FormType)
        End If
        RunPlotWorker()

    End Sub

    ''' <summary>
    ''' Only fills the button's image list; the plot is not rerun here.
    ''' </summary>
    Private Sub HandleSelectionClick(sender As Object, e As EventArgs)
        Dim P As SplitButton = CType(sender, SplitButton)
        Call PlotRenderer3.PopulateSplitButtonImages(P)

    End Sub

    ''' <summary>
    ''' Has two paths. SplitButton58 edits and redraws the extra symbol group chosen in the checked
    ''' list. Any other button has Item taken from its Name by SeriesModule.SplitTrailingInteger and
    ''' records code 47 with no editor call.
    ''' </summary>
    Private Sub ExtraSymbolColor_Click_1(sender As Object, e As EventArgs)
        Dim P As SplitButton = CType(sender, SplitButton)
        Dim Index As Integer
        Dim ItemName As String
        Dim Item As Integer

        If P.Name = SplitButton58.Name Then
            ' Groups are one-based: list item 0 edits Group(1).
            Index = GetCheckedList03().SelectedIndex + 1
            _ghostAction = 46
            ' _pendingDraws receives the same one-based group number that is edited below.
            _pendingDraws = Index

            Call PlotRenderer3.EditSymbol(_violinPlot.ExtraSymbols.Group(Index), StringTable.ReadString(56079) + Index.ToString, FormType)
            ' Redraws SplitButton58's image from the edited group so the button matches the new
            ' symbol.
            Call PlotFormFactory.DrawSymbolImage(3, _violinPlot.ExtraSymbols.Group(Index), SplitButton58.Image)

        Else
            SeriesModule.SplitTrailingInteger(P.Name, ItemName, Item)
            ' ItemName becomes string 89365 when Item is 0, and otherwise string 89408 followed by
            ' Item. For example, Item 2 appends "2".
            If Item = 0 Then ItemName = StringTable.ReadString(89365) Else ItemName = StringTable.ReadString(89408) + Item.ToString

            _ghostAction = 47
            ' In this branch _pendingDraws holds the parsed Item, not a list position.
            _pendingDraws = Item
        End If
        RunPlotWorker()
    End Sub

    Private Sub HandleItemClick(sender As Object, e As EventArgs)
        Dim P As SplitButton = CType(sender, SplitButton)
        ' Hands the button to PlotRenderer3 without rerunning the plot.
        Call PlotRenderer3.LoadExtendedButtons(P)
    End Sub

    Private Sub HandleSymbolImageChanged(sender As Object, e As EventArgs)
        Dim P As SplitButton = CType(sender, SplitButton)
        ' Index is the picked entry made one-based; the group it applies to comes from the extra
        ' symbol list, not from this button.
        Dim Index As Integer = P.SelectedIndex + 1
        Dim Nam As String = P.Name

        If Nam = SplitButton58.Name Then
            ' Index2 is the group number from the list, one-based like Index.
            Dim Index2 As Integer = GetCheckedList03().SelectedIndex + 1
            ' For example, picking the fourth image entry while list row 1 is selected loads
            ' symbol structure 4+1=5 into Group(2).
            AxisHelper.LoadSymbolStructureByIndex(Index, _violinPlot.ExtraSymbols.Group(Index2))
            ' Refreshes the button image from the group just loaded, so it shows the new choice
            ' before the plot reruns.
            PlotFormFactory.DrawSymbolImage(3, _violinPlot.ExtraSymbols.Group(Index2), SplitButton58.Image)

        End If
        ' Runs even when the sender is not SplitButton58, and this handler sets no _ghostAction
        ' code.
        RunPlotWorker()

    End Sub

End Class
End Namespace
