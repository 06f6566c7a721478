' Keeps the editing controls in step with the selected legend entry or extra symbol, and redraws
' the violin plot on a background worker. The two selection handlers copy the chosen item's
' settings into checkboxes, text boxes and spin boxes, and the legend handler also requests a
' redraw. The DoWork handler draws from clones of the two structures it is handed. The completion
' handler loads the resulting metafile into the chart picture and may start another run.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Extreme.Numerics
Imports Extreme.Mathematics
Imports Extreme.Statistics
Imports System.Globalization.CultureInfo
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Security
Imports System.Runtime.CompilerServices
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub LegendItemCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim LagNum As Integer = GetCheckedListBox01().SelectedIndex
        Dim Checked As Boolean = GetCheckedListBox01().GetItemChecked(LagNum)
        ' The list index is zero-based but the map is keyed from one, so selecting the first item
        ' looks up key 1. A mapped value outside 1 to NumSLab exits before any control is touched.
        Dim LagNum2 As Integer = _sLabIndexMap(LagNum + 1)
        If LagNum2 > _violinPlot.Legend.NumSLab Or LagNum2 <= 0 Then Exit Sub
        With _violinPlot.Legend.SymbolLabels(LagNum2)
            If Checked = False Then
                .Show = Enums._YesNo.No
                Panel022.Enabled = False
            Else
                .Show = Enums._YesNo.Yes
                Panel022.Enabled = True
            End If
            If .CustomFont = Enums._YesNo.No Then
                CheckBox123.Checked = False
            Else
                CheckBox123.Checked = True
            End If
            If .CustomLayout = Enums._YesNo.No Then
                CheckBox112.Checked = False
            Else
                CheckBox112.Checked = True
            End If
            If .CustomTitle = Enums._YesNo.No Then
                CheckBox07.Checked = False
            Else
                CheckBox07.Checked = True
            End If
            If .CustomSize = Enums._YesNo.No Then
                CheckBox102.Checked = False
            Else
                CheckBox102.Checked = True
            End If
            TextBox03.Text = .TxT.Text
            TextBox02.Text = .Title.Text
            ' A size of zero or less is replaced by 100 in the stored entry itself, so the spin
            ' box is never given a non-positive size.
            If .SymbolSize > 0 Then
                GetSpinBox02().Value = .SymbolSize
            Else
                .SymbolSize = 100
                GetSpinBox02().Value = .SymbolSize
            End If
            If .NewColumn = Enums._YesNo.No Then
                CheckBox09.Checked = False
            Else
                CheckBox09.Checked = True
            End If
            If .ShowVertSpace = Enums._YesNo.No Then
                CheckBox08.Checked = False
            Else
                CheckBox08.Checked = True
            End If
            SpinBox01.Value = .VerticalSpace
            ' Legend symbols are rebuilt only while _isFormLoaded is False; the redraw request
            ' below runs in either case.
            If _isFormLoaded = False Then
                Call RefreshLegendSymbols()
            End If
            Call RunPlotWorker()
        End With
    End Sub

    Private Sub ExtraSymbolSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The selection index is shifted by one, so the first list item addresses extra symbol 1.
        Dim LagNum As Integer = GetCheckedList03().SelectedIndex + 1
        With _violinPlot.ExtraSymbols.Ref(LagNum)
            If .Active = Enums._YesNo.No Then
                Panel40.Enabled = False
            Else
                Panel40.Enabled = True
            End If
            TextBox50.Text = .LocationX
            TextBox46.Text = .LocationY
        End With
        ' The preview image is drawn from the symbol's group rather than from the entry returned
        ' by Ref.
        Call PlotFormFactory.DrawSymbolImage(3, _violinPlot.ExtraSymbols.Group(LagNum), SplitButton58.Image)
    End Sub


    Private Sub RunPlotWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles PlotWorker.DoWork
        ' e.Argument is read as a pair: the plot structure at index 0 and the input structure at
        ' index 1. Drawing works on the Clone results, not on the objects that were passed in.
        Dim TempData As LegendRenderer.ViolinPlotStructure = CType(e.Argument(0), LegendRenderer.ViolinPlotStructure).Clone
        Dim StartData As LegendRenderer.ViolinPlotInStructure = CType(e.Argument(1), LegendRenderer.ViolinPlotInStructure).Clone
        Dim Worker As BackgroundWorker = PlotWorker
        Call LegendRenderer.DrawViolinPlot(StartData, TempData, Worker)
        PlotWorker = Worker
    End Sub

    Private Sub OnPlotWorkCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles PlotWorker.RunWorkerCompleted
        If e.Cancelled = False Then
            If _isReady = True Then
                ' The metafile is loaded only when the form is ready and not minimized. A
                ' cancelled run skips this step and leaves _formIndex unchanged.
                If Me.WindowState <> FormWindowState.Minimized Then
                    Dim Picture As PictureBox = ChartPicture
                    Call ChartHelpers.LoadImageFile(PlotInput.SPL.MetaFileName, Picture)
                    ChartPicture = CType(Picture, RenlevoControls.PictureBoxNC)
                End If
            End If
            _formIndex += 1
        End If
        _segmentCount = 0
        ' The segment count is reset after every run, and one follow-up redraw starts when
        ' _drawCount is exactly 1.
        If _drawCount = 1 Then Call RunPlotWorker()
        If _isDirty = True Then
            ' When _isDirty is set, the metafile is shown only if IsEmptyName returns a nonzero
            ' result for its name.
            If PathHelper.IsEmptyName(PlotInput.SPL.MetaFileName) <> 0 Then
                PathHelper.ShowPlot(PlotInput.SPL.MetaFileName)
            End If
        End If
    End Sub


End Class
End Namespace
