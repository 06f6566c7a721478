' Lists a scatter plot's active fitted-line groups in a checked list, keeps legend symbol and
' value-label arrays the same size as the plot's objects, and starts a background render.
' PopulateSeriesList rebuilds CheckedList1 from the plot's Active flags and records each row's
' fixed group number in _groupIndexes. It then restores the earlier selection and calls
' StartRenderWorker. StartRenderWorker runs only once the form is loaded, not busy and not
' loading. RebuildLegendLabels resizes Legend.ValueLabels2 to NumLines plus NumExtraLines and
' reuses old entries whose RefLineLabel matches an extra line's label.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Private Sub PopulateSeriesList()
        ' _groupIndexes is 1-based: element k holds the group number of list row k-1. The selected
        ' group is read before the list is cleared so it can be found again. With no selection,
        ' SelectedIndex is -1 and element 0 is read.
        Dim oldind As Integer = _groupIndexes(CheckedList1.SelectedIndex + 1)
        Dim i As Integer
        Dim j As Integer
        Dim show_it As Boolean
        CheckedList1.Items.Clear()
        j = 0
        ' Both panels are disabled at the start of every rebuild, and nothing in this method
        ' enables them again.
        GetPanel16().Enabled = False
        Panel7.Enabled = False
        ' Each block below repeats one pattern for a fixed group number from 1 to 17. When the
        ' group is active, j grows and the row is mapped to that number. For example, if only
        ' ResidLine and Loess are active, row 0 maps to 2 and row 1 maps to 6.
        If _scatterPlot.RegLine.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 1
            ' The row's check state copies the legend text label's Show flag: 0 leaves the row
            ' unchecked, and any other value checks it.
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            ' The index returned by Add is not used before i is reset further down.
            i = CheckedList1.Items.Add(StringTable.ReadString(63637), show_it)
        End If

        If _scatterPlot.ResidLine.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 2
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(14010), show_it)
        End If

        If _scatterPlot.CLInd.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 3
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(63670), show_it)
        End If

        If _scatterPlot.CLMean.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 4
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(63703), show_it)
        End If

        If _scatterPlot.Poly.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 5
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(12794), show_it)
        End If

        If _scatterPlot.Loess.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 6
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(31916), show_it)
        End If

        If _scatterPlot.MedSmooth.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 7
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(31941), show_it)
        End If

        If _scatterPlot.Spline.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 8
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(31968), show_it)
        End If

        If _scatterPlot.ConnLine.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 9
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(31995), show_it)
        End If

        If _scatterPlot.MeanLineVert.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 10
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(63738), show_it)
        End If

        If _scatterPlot.MeanLineHort.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 11
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(63751), show_it)
        End If

        If _scatterPlot.LinRegXY.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 12
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(63764), show_it)
        End If

        If _scatterPlot.OrthReg.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 13
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(63797), show_it)
        End If

        If _scatterPlot.ConBand.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 14
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(13947), show_it)
        End If

        If _scatterPlot.ProbEllipse.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 15
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(63830), show_it)
        End If

        If _scatterPlot.RobRegM.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 16
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(63861), show_it)
        End If

        If _scatterPlot.RobRegQ.Active <> 0 Then
            j = j + 1
            _groupIndexes(j) = 17
            If _scatterPlot.Legend.TextLabels(_groupIndexes(j)).Show = 0 Then
                show_it = False
            Else
                show_it = True
            End If
            i = CheckedList1.Items.Add(StringTable.ReadString(63902), show_it)
        End If

        ' Selection and rendering happen only when at least one group is active, so an empty list
        ' never starts a render.
        If j > 0 Then
            i = 0
            For k As Integer = 1 To j
                ' k - 1 turns the 1-based mapping position back into the 0-based list row.
                If _groupIndexes(k) = oldind Then
                    CheckedList1.SelectedIndex = k - 1
                    i = 1
                    Exit For
                End If
            Next k
            ' When the earlier group is no longer listed, the first row is selected. Any exception
            ' from setting the selection is swallowed.
            If i = 0 Then
                Try
                    CheckedList1.SelectedIndex = 0
                Catch
                End Try
            End If
            StartRenderWorker()
        End If
    End Sub

    Private Sub DisableSecondaryControl()
        GetPanelNcSlot3().Enabled = False
    End Sub

    Private Sub UpdateLegendSymbols()
        ' The 0-based selection becomes 1-based and is mapped through _sLabIndexes. With no
        ' selection the value stays 0 and is passed on as 0.
        Dim selected As Integer = CheckedList2.SelectedIndex + 1
        If selected > 0 Then
            selected = _sLabIndexes(selected)
        End If
        GetPanelNcSlot11().Enabled = False
        ' The legend symbol count is set to match ExtraSymbols.NumRefs. ReDim Preserve keeps
        ' existing labels while slots 0 through NumRefs are made available.
        _scatterPlot.Legend.NumSLab = _scatterPlot.ExtraSymbols.NumRefs
        ReDim Preserve _scatterPlot.Legend.SymbolLabels(_scatterPlot.ExtraSymbols.NumRefs)
        PopulateExtraSymbolList(selected)
    End Sub

    Private Sub StartRenderWorker()
        ' Calls made before the form has finished loading are ignored.
        If Not _isLoaded Then
            Return
        End If
        ' And evaluates both flags. The worker starts only when both are 0, and _busyState is set
        ' to 1 at once, so a later call takes the else branch. This method never clears
        ' _busyState.
        If _busyState = 0 And _loadingFlag = 0 Then
            _busyState = 1
            ' Error data is rebuilt only when GraphicsInitType is 1 and the Ex range has changed.
            ' Clearing the flag means later renders skip this work until the flag is set again.
            If ScatterPlotIn.ScatterParms.GraphicsInitType = 1 AndAlso _exRangeChanged = 1 Then
                PlotFormFactory.InitScatterPlotErrorData(_scatterPlot.Ex, ScatterPlotIn)
                _exRangeChanged = 0
            End If
            ' _markerSize is 0 after a started render and 1 after a request that arrived while
            ' busy or loading.
            _markerSize = 0
            Dim worker As System.ComponentModel.BackgroundWorker = BackgroundWorker01
            ' The two-element array carries the plot and its input to the DoWork handler through
            ' e.Argument. BackgroundWorker.RunWorkerAsync throws InvalidOperationException if the
            ' worker is already running.
            Dim args(1) As Object
            args(0) = _scatterPlot
            args(1) = ScatterPlotIn
            worker.RunWorkerAsync(args)
        Else
            _markerSize = 1
        End If
    End Sub

    Private Sub RebuildLegendLabels()
        Dim i As Integer
        Dim nvlabelold As Integer
        Dim k As Integer
        Dim overwriteit As Integer
        Dim olabel As String
        Dim j As Integer
        Dim X As Integer
        ' Copy old VLab information into temporary array
        nvlabelold = _scatterPlot.Legend.NumVLab
        ' The snapshot has bounds 0 to the old count. Entries are cloned because the plain ReDim
        ' below throws away every existing element.
        Dim vlab_old(nvlabelold) As LegendStructures.LegendGroupType
        X = 0
        For k = X To _scatterPlot.Legend.NumVLab
            vlab_old(k) = CType(_scatterPlot.Legend.ValueLabels2(k).Clone(), LegendStructures.LegendGroupType)
        Next k

        ' The new label count is the base lines plus the extra lines, and slot 0 is kept as well.
        _scatterPlot.Legend.NumVLab = _scatterPlot.NumLines + _scatterPlot.NumExtraLines
        ReDim _scatterPlot.Legend.ValueLabels2(_scatterPlot.Legend.NumVLab)
        X = 0
        ' Slots 0 through NumLines are copied from the same positions in the snapshot.
        For k = X To _scatterPlot.NumLines
            _scatterPlot.Legend.ValueLabels2(k) = CType(vlab_old(k).Clone(), LegendStructures.LegendGroupType)
        Next k
        i = _scatterPlot.NumLines
        ' Extra lines take the slots after NumLines, in ExtraLines order.
        For k = 1 To _scatterPlot.NumExtraLines
            olabel = _scatterPlot.ExtraLines(k).Label
            ' Now look to see whether the same label was defined previously
            overwriteit = 0
            X = _scatterPlot.NumLines + 1
            ' Only old slots after the base lines are searched. The loop does not exit early, so
            ' the last matching slot wins. For example, with NumLines 3 and an old count of 5, a
            ' label found in old slot 5 is cloned into new slot 4 for the first extra line.
            For j = X To nvlabelold
                If olabel = vlab_old(j).RefLineLabel Then
                    overwriteit = j
                End If
            Next j
            i = i + 1
            If overwriteit > 0 Then
                _scatterPlot.Legend.ValueLabels2(i) = CType(vlab_old(overwriteit).Clone(), LegendStructures.LegendGroupType)
            Else
                ' An unmatched extra line gets a hidden default entry with length 20, width 1 and
                ' no custom font, label or layout. RefLineLabel stores the label so the next
                ' rebuild can match it.
                With _scatterPlot.Legend.ValueLabels2(i)
                    .TxT.SetText(1, olabel)
                    .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, StringTable.ReadString(50523))
                    .Title.ApplyLayoutPreset(1)
                    .CustomFont = 0
                    .CustomLabel = 0
                    .CustomLayout = 0
                    .Length = 20
                    .Show = 0
                    .Width = 1
                    .RefLineLabel = olabel
                End With
            End If

        Next k

        PopulateLegendLabelList(_scatterPlot.Legend.NumVLab - 1)
    End Sub

End Class
End Namespace
