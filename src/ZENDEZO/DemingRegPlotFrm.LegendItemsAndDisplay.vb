' Builds the legend-related lists of the Deming regression plot form and hands redraws to a
' BackgroundWorker. FillLegendItems rebuilds the first checked list from the active line objects.
' It stores each row's legend group code in GroupIndexes, so a row index can be turned back into a
' TextLabels index, and ends by calling CheckFormCode. CheckFormCode starts a run only when no run
' is marked busy and no load is in progress, passing Plot and _plotInput together.
' UpdateSymbolLegend and FillSigLineList resize legend label arrays to the current reference and
' extra-line counts before repopulating their lists, keeping existing entries where they still
' apply.
Imports System.ComponentModel
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    'Main Form Data

    'Purpose: fills the checked list with the line types that are active
    'on the plot and shown in the legend
    Private Sub FillLegendItems()
        ' OldPlotArea holds the group code (1 to 19) of the row selected before the rebuild; with
        ' no selection SelectedIndex is -1, so GroupIndexes(0) is read.
        Dim OldPlotArea As Integer
        Dim TempChoice As Boolean

        'Get the old choice
        OldPlotArea = GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)

        'Blank out the list the available objects
        GetCheckedListBox01().Items.Clear()

        ' count is both the number of rows added so far and the 1-based slot in GroupIndexes for
        ' the next row, so list row r (0-based) maps to GroupIndexes(r + 1).
        Dim count As Integer
        count = 0

        GetPanel154().Enabled = False
        GetPanel072().Enabled = False

        'Fill up the list with the quantities to choose from
        If Plot.DemingRegLine.Active <> 0 Then
            ' Each block below appends one row and stores its fixed group code, which is also its
            ' index into Plot.Legend.TextLabels; e.g. if only RegLine and Poly are active,
            ' GroupIndexes(1) = 4 and GroupIndexes(2) = 13, so row 1 reads TextLabels(13).Show.
            count += 1
            GroupIndexes(count) = 1
            ' A Show value of 0 leaves the row unchecked; any other value checks it.
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            ' Plot subtypes 32 and 33 give the Deming line a different caption, but its group code
            ' stays 1.
            If _plotInput.SPL.PlotSubType = 32 Or _plotInput.SPL.PlotSubType = 33 Then
                GetCheckedListBox01().Items.Add(StringTable.ReadString(156837), TempChoice)
            Else
                GetCheckedListBox01().Items.Add(StringTable.ReadString(156648), TempChoice)
            End If
        End If

        If Plot.DemingResidLine.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 2
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(14010), TempChoice)
        End If

        If Plot.DemingCLMeanLine.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 3
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(13590), TempChoice)
        End If

        If Plot.RegLine.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 4
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(161623), TempChoice)
        End If

        If Plot.CLInd.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 5
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(161676), TempChoice)
        End If

        If Plot.ConBand.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 6
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(161717), TempChoice)
        End If

        If Plot.CLMean.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 7
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(161754), TempChoice)
        End If

        If Plot.ProbEllipse.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 8
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(161795), TempChoice)
        End If

        If Plot.LinRegXY.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 9
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(161840), TempChoice)
        End If

        If Plot.OrthReg.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 10
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(63014), TempChoice)
        End If

        If Plot.RobRegM.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 11
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(161893), TempChoice)
        End If

        If Plot.RobRegQ.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 12
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(161948), TempChoice)
        End If

        If Plot.Poly.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 13
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(12794), TempChoice)
        End If

        If Plot.Loess.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 14
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(31916), TempChoice)
        End If

        If Plot.MedSmooth.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 15
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(31941), TempChoice)
        End If

        If Plot.Spline.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 16
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(31968), TempChoice)
        End If

        If Plot.ConnLine.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 17
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(31995), TempChoice)
        End If

        If Plot.MeanLineVert.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 18
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(63738), TempChoice)
        End If

        If Plot.MeanLineHort.Active <> 0 Then
            count += 1
            GroupIndexes(count) = 19
            If Plot.Legend.TextLabels(GroupIndexes(count)).Show = 0 Then TempChoice = False Else TempChoice = True
            GetCheckedListBox01().Items.Add(StringTable.ReadString(63751), TempChoice)
        End If

        ' With no active line types the list stays empty and no redraw is requested.
        If count > 0 Then
            Dim SignalFound As Integer = 0
            For c As Integer = 1 To count
                ' The previous selection is found by group code rather than by row, because rows
                ' shift as line types become active or inactive.
                If GroupIndexes(c) = OldPlotArea Then
                    GetCheckedListBox01().SelectedIndex = c - 1
                    SignalFound = 1
                    Exit For
                End If
            Next
            If SignalFound = 0 Then
                ' Falls back to the first row; any exception from setting the selection is
                ' swallowed.
                Try
                    GetCheckedListBox01().SelectedIndex = 0
                Catch
                End Try
            End If
            CheckFormCode()
        End If

    End Sub

    Private Sub DisablePanel05()
        ReadPanel05().Enabled = False
    End Sub

    'Purpose: resizes the symbol legend labels and refills the reference list
    Private Sub UpdateSymbolLegend()
        Dim SymbolIndex As Integer
        ' The 0-based selection is shifted to 1-based and mapped through _indexArrayB; with no
        ' selection it stays 0 and is passed on unmapped.
        SymbolIndex = GetCheckedListBox02().SelectedIndex + 1
        If SymbolIndex > 0 Then
            SymbolIndex = _indexArrayB(SymbolIndex)
        End If

        ReadPanel30().Enabled = False

        Plot.Legend.NumSLab = Plot.ExtraSymbols.NumRefs
        ' Preserve keeps existing labels whose indexes are still in range; the upper bound is
        ' NumRefs, so the array holds entries 0 to NumRefs.
        ReDim Preserve Plot.Legend.SymbolLabels(Plot.ExtraSymbols.NumRefs)

        PopulateRefList(SymbolIndex)

    End Sub

    'Purpose: starts the background redraw of the plot
    Private Sub CheckFormCode()
        ' While _eventsEnabled is false the request is dropped completely and _valueV is left
        ' unchanged.
        If Not _eventsEnabled Then
            Exit Sub
        End If
        ' _valueU is set before the worker starts, so a later call takes the Else branch instead
        ' of calling RunWorkerAsync again, which throws InvalidOperationException while the worker
        ' is busy.
        If _valueU = 0 And _loadingDepth = 0 Then
            _valueU = 1
            ' Plot data is refilled from DataLimits only for GraphicsInitType 1 after a range
            ' change, and the flag is cleared so the next run does not refill again.
            If _plotInput.SPL.GraphicsInitType = 1 AndAlso _exRangeChanged = 1 Then
                PlotTypes.FillPlotData(Plot.DataLimits, _plotInput)
                _exRangeChanged = 0
            End If
            _valueV = 0
            Dim worker As BackgroundWorker = BackgroundWorker1
            ' Plot and _plotInput travel to the worker as one two-element object array.
            Dim args(1) As Object
            args(0) = Plot
            args(1) = _plotInput
            worker.RunWorkerAsync(args)
        Else
            ' When a run is marked busy or a load is in progress, the request is only recorded in
            ' _valueV.
            _valueV = 1
        End If
    End Sub

    Private Sub FillSigLineList()
        Dim SeriesCount, i, j As Integer

        'Save the current legend labels
        Dim SaveNumVLab As Integer
        SaveNumVLab = Plot.Legend.NumVLab
        ' Clones of entries 0 to NumVLab are kept because the ReDim below replaces the array
        ' without Preserve.
        Dim OldVLab(SaveNumVLab) As LegendStructures.LegendGroupType
        For j = 0 To Plot.Legend.NumVLab
            OldVLab(j) = CType(Plot.Legend.ValueLabels2(j).Clone, LegendStructures.LegendGroupType)
        Next

        'Save series number information
        Plot.Legend.NumVLab = Plot.NumLines + Plot.NumExtraLines
        ReDim Plot.Legend.ValueLabels2(Plot.Legend.NumVLab)

        'Set the standard series information
        For i = 0 To Plot.NumLines
            ' Standard series entries are copied by position, which needs Plot.NumLines to be no
            ' larger than the old NumVLab.
            Plot.Legend.ValueLabels2(i) = CType(OldVLab(i).Clone, LegendStructures.LegendGroupType)
        Next i
        'Set the extra series information
        SeriesCount = Plot.NumLines

        'loop through extra lines
        For i = 1 To Plot.NumExtraLines
            'set the label
            ' First, search for the label among the unused series 
            Dim ItemLabel As String = Plot.ExtraLines(i).Label
            Dim OldItemIndex As Integer = 0
            ' Only old extra-line slots are searched and the loop never exits early, so if several
            ' match, the last one is used. For example, with NumLines = 2, old extras "A" and "B"
            ' in slots 3 and 4, and new extras "B" and "C": "B" is cloned from slot 4 into slot 3,
            ' and "C" gets a fresh entry in slot 4.
            For j = Plot.NumLines + 1 To SaveNumVLab
                'if the label already existed in variable VLab 
                If ItemLabel = OldVLab(j).RefLineLabel Then
                    OldItemIndex = j
                End If
            Next
            SeriesCount += 1
            ' OldItemIndex of 0 means no match, since the search starts at NumLines + 1, which is
            ' at least 1.
            If OldItemIndex > 0 Then
                'This is an unused series with different attributes
                Plot.Legend.ValueLabels2(SeriesCount) = CType(OldVLab(OldItemIndex).Clone, LegendStructures.LegendGroupType)
            Else
                'This is a new series 
                With Plot.Legend.ValueLabels2(SeriesCount)
                    ' A new extra line gets its own label text, the default title, no custom font,
                    ' label or layout, length 20, width 1, and is hidden in the legend.
                    .TxT.SetText(1, ItemLabel)
                    .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, StringTable.ReadString(50523))
                    .Title.ApplyLayoutPreset(1)
                    .CustomFont = 0
                    .CustomLabel = 0
                    .CustomLayout = 0
                    .Length = 20
                    .Show = 0
                    .Width = 1
                    .RefLineLabel = ItemLabel
                End With
            End If
        Next
        ' The list is populated with NumVLab - 1 rather than NumVLab.
        PopulateVLabelList(Plot.Legend.NumVLab - 1)
    End Sub


    Private Sub ChangeDisplayProps()

        Dim ctl As TabPage
        Dim c As Control
        For Each ctl In MainTabControl.TabPages
            ' The controls are copied to an ArrayList first because adding a control to another
            ' parent removes it from ctl.Controls, which would change the collection during
            ' enumeration.
            For Each c In New System.Collections.ArrayList(ctl.Controls)
                SecondBlueBorderPanel.Controls.Add(c)
            Next c
        Next ctl
        For Each c In NcPanel.Controls
            ' Only ButtonOrange controls in NcPanel get the MouseDown handler, and _pendingIndex
            ' is increased once for each of them.
            If TypeOf c Is RenlevoControls.ButtonOrange Then
                _pendingIndex = _pendingIndex + 1
                AddHandler c.MouseDown, AddressOf SelectButton
            End If
        Next c

        ' SelectButton is called directly with a synthetic left-button press so ZoomOutButton
        ' starts selected as if it had been clicked.
        SelectButton(ZoomOutButton, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

    End Sub
End Class
End Namespace
