' Copies the settings of the selected legend group, extra symbol or X/Y reference value from the
' shared Plot model into the editing controls, and renders the chart on a background worker.
' Rendering works on clones of the plot and its input, taken from e.Argument, so edits made while
' the worker runs do not reach the render in progress. On completion the metafile image is
' reloaded unless the run was cancelled or the form is minimized. After that, _countH is reset, a
' redraw may be restarted, and the metafile may be deleted.
Imports Reporting
Imports Reporting.KMPlotFileModule

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
	Inherits System.Windows.Forms.Form

	Private Sub LegendGroupSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim indexflag As Boolean
        i = GetCheckedList2().SelectedIndex
        indexflag = GetCheckedList2().GetItemChecked(i)
        ' The list row is zero-based while _intArrayB is read at i + 1, mapping the row to a
        ' symbol-label number. For example, row 0 with _intArrayB(1) = 3 edits SymbolLabels(3).
        Dim coutnum As Integer = _intArrayB(i + 1)
        ' Only label numbers from 1 to NumSLab are handled; any other value leaves the model and
        ' controls untouched.
        If coutnum <= Plot.Legend.NumSLab _
            And coutnum > 0 Then
            With Plot.Legend.SymbolLabels(coutnum)
                ' The check state is written into the model first, so toggling the item both shows
                ' or hides the label and enables or disables its editing panel.
                If Not indexflag Then 'selected not to show
                    .Show = 0
                    PanelSlot45().Enabled = False
                Else 'it is true, selected to show
                    .Show = 1
                    PanelSlot45().Enabled = True
                End If
                If .CustomFont = 0 Then
                    CheckBoxSlot50().Checked = False
                Else
                    CheckBoxSlot50().Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBoxSlot49().Checked = False
                Else
                    CheckBoxSlot49().Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox1().Checked = False
                Else
                    CheckBox1().Checked = True
                End If
                If .CustomSize = 0 Then
                    CheckBox63.Checked = False
                Else
                    CheckBox63.Checked = True
                End If
                TextBoxSlot55().Text = .TxT.Text
                TextBox1().Text = .Title.Text
                ' A size of zero or less is replaced by 100 in the model itself, so merely
                ' selecting such a label changes the stored value.
                If .SymbolSize > 0 Then
                    GetSpinBox11().Value = .SymbolSize
                Else
                    .SymbolSize = 100
                    GetSpinBox11().Value = .SymbolSize
                End If
                If .NewColumn = 0 Then
                    CheckBox42.Checked = False
                Else
                    CheckBox42.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBox8.Checked = False
                Else
                    CheckBox8.Checked = True
                End If
                SpinBox4.Value = .VerticalSpace
                'refreshes the form every time.
                If Not _isFlagD Then
                    ApplyLegendSymbols()
                End If
            End With

        End If
    End Sub

	Private Sub ExtraSymbolSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim symindex As Integer
        ' Rows are zero-based but Ref and Group are read one-based, so row 0 maps to Ref(1).
        symindex = CheckedList6.SelectedIndex + 1
        With Plot.ExtraSymbols.Ref(symindex)
            If .Active = 0 Then
                Panel12.Enabled = False
            Else
                Panel12.Enabled = True
            End If
            TextBox2.Text = .LocationX
            ' LocationY is shown in TextBox1, the same box that LegendGroupSelected fills with the
            ' legend title.
            TextBox1.Text = .LocationY
            PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(symindex), GetSplitButton13().Image)
        End With
    End Sub

	Private Sub XRefValSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim inval As Integer
        ' Same one-based mapping as the other lists: row 0 reads RefVals(1).
        inval = CheckedListBox40.SelectedIndex + 1
        With Plot.XRefValsLabs.RefVals(inval)
            ' Only an Active value of exactly 1 enables the panel; every other value disables it.
            If .RefValTxt.Active = 1 Then
                Panel332.Enabled = True
            Else
                Panel332.Enabled = False
            End If

            TextBox36.Text = .RefValTxt.Text

            If .CustomLabel = Enums._YesNo.Yes Then
                CheckBox37.Checked = True
            Else
                CheckBox37.Checked = False
            End If

            If .CustomFont = Enums._YesNo.Yes Then
                CheckBox39.Checked = True
            Else
                CheckBox39.Checked = False
            End If

            If .CustomLayout = Enums._YesNo.Yes Then
                CheckBox38.Checked = True
            Else
                CheckBox38.Checked = False
            End If
        End With
    End Sub

	''' <summary>
	''' Mirrors XRefValSelected for the Y axis, using its own list, panel and controls.
	''' </summary>
	Private Sub YRefValSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim inval As Integer
        inval = CheckedListBox31.SelectedIndex + 1
        With Plot.YRefValsLabs.RefVals(inval)
            If .RefValTxt.Active = 1 Then
                Panel25.Enabled = True
            Else
                Panel25.Enabled = False
            End If

            TextBox27.Text = .RefValTxt.Text

            If .CustomLabel = Enums._YesNo.Yes Then
                CheckBox28.Checked = True
            Else
                CheckBox28.Checked = False
            End If

            If .CustomFont = Enums._YesNo.Yes Then
                CheckBox30.Checked = True
            Else
                CheckBox30.Checked = False
            End If

            If .CustomLayout = Enums._YesNo.Yes Then
                CheckBox29.Checked = True
            Else
                CheckBox29.Checked = False
            End If
        End With
    End Sub

	Private Sub PlotWorkerDoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles PlotWorker.DoWork
		Dim pinCopy As KMPlotInType
		Dim plotCopy As KMPlotType
		' Argument is read as an array holding the plot at 0 and the plot input at 1; both are
		' cloned before rendering.
		plotCopy = CType(CType(e.Argument(0), KMPlotType).Clone(), KMPlotType)
		pinCopy = CType(CType(e.Argument(1), KMPlotInType).Clone(), KMPlotInType)
		Dim worker As System.ComponentModel.BackgroundWorker = PlotWorker
		' RenderPlot receives the worker through a local, and whatever the local holds afterwards
		' is stored back in PlotWorker.
		KMPlotFileModule.RenderPlot(pinCopy, plotCopy, worker)
		PlotWorker = worker
	End Sub

	Private Sub PlotWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles PlotWorker.RunWorkerCompleted
		' A cancelled run skips the image reload and does not increment _countD, but the reset and
		' cleanup below still run.
		If Not e.Cancelled Then
			If Me._isLoaded Then
				If Me.WindowState <> FormWindowState.Minimized Then
					Dim pic As PictureBox = PlotPictureBox
					' The image path comes from the form's current PlotInput, not from the clone
					' the worker rendered with.
					ChartHelpers.LoadImageFile(PlotInput.SPL.MetaFileName, pic)
					PlotPictureBox = pic
				End If
			End If
			Me._countD = Me._countD + 1
		End If
		Me._countH = 0
		' When _countI equals 1, another background redraw starts as soon as this one finishes.
		If Me._countI = 1 Then
			StartBackgroundRedraw()
		End If

		If Me._isFlagA Then
			' The metafile is deleted only when _isFlagA is set and IsEmptyName returns nonzero
			' for its name.
			If PathHelper.IsEmptyName(PlotInput.SPL.MetaFileName) <> 0 Then
				PathHelper.DeleteFile(PlotInput.SPL.MetaFileName)
			End If
		End If
	End Sub
End Class
End Namespace
