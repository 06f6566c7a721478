' Keeps the box-plot editor's controls in step with the selected legend entry or extra symbol, and
' renders the plot on a background worker. Selecting a legend item copies that symbol label's
' flags, texts, size and spacing into the panel controls, then requests a background update. The
' worker renders from the two structures passed in its argument. On completion it loads the
' written metafile into the preview, clears the state flag and starts another update if one is
' pending.
Imports System.ComponentModel
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
	Inherits System.Windows.Forms.Form

    Private Sub OnLegendSelectionChanged(d As Object, e As EventArgs)
        ' SelectedIndex is -1 when no row is selected, so the handler exits without touching any
        ' control.
        Dim IG As Integer = GetCheckedListBox49().SelectedIndex
        If IG < 0 Then Exit Sub
        Dim boo As Boolean = GetCheckedListBox49().GetItemChecked(IG)
        ' List rows are zero-based while the map is read from 1, so row 0 looks up entry 1; a
        ' mapped j outside 1..NumSLab leaves every control unchanged.
        Dim j As Integer = _sLabIndexMap(IG + 1)
        If j <= _boxPlot.Legend.NumSLab And j > 0 Then
            If Not boo Then
                ' Unchecking the row hides the label and disables its settings panel; checking it
                ' does the reverse.
                _boxPlot.Legend.SymbolLabels(j).Show = 0
                GetPanel30().Enabled = False
            Else
                _boxPlot.Legend.SymbolLabels(j).Show = 1
                GetPanel30().Enabled = True
            End If
            If _boxPlot.Legend.SymbolLabels(j).CustomFont = 0 Then
                CheckBox48.Checked = False
            Else
                CheckBox48.Checked = True
            End If
            If _boxPlot.Legend.SymbolLabels(j).CustomLayout = 0 Then
                CheckBox47.Checked = False
            Else
                CheckBox47.Checked = True
            End If
            If _boxPlot.Legend.SymbolLabels(j).CustomTitle = 0 Then
                CheckBox38.Checked = False
            Else
                CheckBox38.Checked = True
            End If
            If _boxPlot.Legend.SymbolLabels(j).CustomSize = 0 Then
                CheckBox44.Checked = False
            Else
                CheckBox44.Checked = True
            End If
            GetTextBox45().Text = _boxPlot.Legend.SymbolLabels(j).TxT.Text
            GetTextBox37().Text = _boxPlot.Legend.SymbolLabels(j).Title.Text
            ' A size of 0 or less is replaced by 100 and stored in the model before display, so
            ' the spin box never receives a non-positive size.
            If _boxPlot.Legend.SymbolLabels(j).SymbolSize > 0 Then
                GetSpinBox42().Value = _boxPlot.Legend.SymbolLabels(j).SymbolSize
            Else
                _boxPlot.Legend.SymbolLabels(j).SymbolSize = 100
                GetSpinBox42().Value = _boxPlot.Legend.SymbolLabels(j).SymbolSize
            End If

            If _boxPlot.Legend.SymbolLabels(j).NewColumn = 0 Then
                CheckBox40.Checked = False
            Else
                CheckBox40.Checked = True
            End If
            If _boxPlot.Legend.SymbolLabels(j).ShowVertSpace = 0 Then
                CheckBox39.Checked = False
            Else
                CheckBox39.Checked = True
            End If
            GetSpinBox31().Value = _boxPlot.Legend.SymbolLabels(j).VerticalSpace
            ' Legend symbols are redrawn here only while outliers are not shown.
            If Not _isOutlierShown Then
                UpdateLegendSymbols()
            End If
            RunBackgroundUpdate()
        End If
    End Sub

	Private Sub OnSymbolSelectionChanged2(d As Object, e As EventArgs)
        ' Adding 1 converts the zero-based row to the index used by Ref and Group, so row 0 reads
        ' entry 1.
        Dim IG As Integer = GetCheckedList3().SelectedIndex + 1
        With _boxPlot.ExtraSymbols.Ref(IG)
            If .Active = 0 Then
                GetPanelSlot20().Enabled = False
            Else
                GetPanelSlot20().Enabled = True
            End If
            GetTextBoxSlot25().Text = .LocationX
            GetTextBoxSlot23().Text = .LocationY
            PlotFormFactory.DrawSymbolImage(3, _boxPlot.ExtraSymbols.Group(IG), SplitButtonSlot29.Image)
        End With
    End Sub

    Private Sub OnBoxPlotDoWork(ByVal d As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles RenderWorker.DoWork
        Dim A As Object = e.Argument
        Dim BPS As LegendDrawing.BoxPlotStructure
        Dim BoxPlotDataIn As LegendDrawing.BoxPlotInStructure
        Dim BPSB As LegendDrawing.BoxPlotStructure
        ' The argument is read as a pair: element 0 holds the plot structure and element 1 the
        ' input data, each cloned before being passed with the worker to RenderBoxPlot.
        BPSB = CType(A(0), LegendDrawing.BoxPlotStructure)
        BPS = CType(BPSB.Clone(), LegendDrawing.BoxPlotStructure)
        Dim BPSIN As LegendDrawing.BoxPlotInStructure
        Dim B As Object = e.Argument
        BPSIN = CType(B(1), LegendDrawing.BoxPlotInStructure)
        BoxPlotDataIn = CType(BPSIN.Clone(), LegendDrawing.BoxPlotInStructure)
        LegendDrawing.RenderBoxPlot(BoxPlotDataIn, BPS, RenderWorker)
    End Sub

	Private Sub OnBoxPlotWorkCompleted(ByVal d As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles RenderWorker.RunWorkerCompleted
		' A cancelled run neither loads the preview nor counts toward _completedCount.
		If e.Cancelled = False Then
            If _isReady Then
                If Me.WindowState <> FormWindowState.Minimized Then
                    ChartHelpers.LoadImageFile(InputData.SPL.MetaFileName, PreviewPictureBox)
                End If
            End If
			_completedCount += 1
		End If
        ' The state flag is cleared whether or not the run was cancelled, before a pending refresh
        ' starts the next run.
        _backgroundState = 0
        If _pendingRefresh = 1 Then RunBackgroundUpdate()
        ' The metafile is deleted only when this flag is set and IsEmptyName returns nonzero.
        If _deleteMetaFile Then
            If PathHelper.IsEmptyName(InputData.SPL.MetaFileName) <> 0 Then
                PathHelper.DeleteFile(InputData.SPL.MetaFileName)
            End If
        End If
    End Sub
End Class
End Namespace
