' Keeps the scatter plot form's legend and extra-symbol controls in step with the selected entry,
' and draws the plot on a background worker. Selecting a legend row copies that symbol label's
' flags, texts and sizes into the editing controls, then refreshes the legend symbols. Selecting
' an extra symbol shows its location and draws its symbol onto the symbol button. DoWork expects a
' two-element argument (plot, input) and draws from their clones. On completion the form reloads
' the metafile image, counts the run and clears the busy state.
Imports System.ComponentModel
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial NotInheritable Class ScatterPlotErrorFrm
   Inherits System.Windows.Forms.Form

#Region " Extra Legend Group Combo Changed Method for Scatter Plots with Vary Extra Legend Functionality"

   Private Sub LegendSelectionChanged(sender As Object, e As EventArgs)

      Dim LegSelect As Integer, B As Boolean

      LegSelect = CheckedList2.SelectedIndex

      B = CheckedList2.GetItemChecked(LegSelect)

      'Determine Label Group                                  
      Dim LabGroup As Integer = _sLabIndexes(LegSelect + 1)

      ' Groups outside 1..NumSLab leave every control untouched and skip the legend refresh.
      If LabGroup <= _scatterPlot.Legend.NumSLab And LabGroup > 0 Then

         With _scatterPlot.Legend.SymbolLabels(LabGroup)

            If B = False Then

               .Show = 0

               Me.GetPanelNcSlot11().Enabled = False

            Else

               .Show = 1

               Me.GetPanelNcSlot11().Enabled = True

            End If

            If .CustomFont = 0 Then

               Me.CheckBoxNcSlot6.Checked = False

            Else

               Me.CheckBoxNcSlot6.Checked = True

            End If

            If .CustomLayout = 0 Then

               Me.CheckBoxNcSlot5.Checked = False

            Else

               Me.CheckBoxNcSlot5.Checked = True

            End If

            If .CustomTitle = 0 Then

               Me.CheckBox012.Checked = False

            Else

               Me.CheckBox012.Checked = True

            End If

            If .CustomSize = 0 Then

               Me.CheckBoxControl74.Checked = False

            Else

               Me.CheckBoxControl74.Checked = True

            End If

            TextBoxNcSlot2.Text = .TxT.Text
            TextBox01.Text = .Title.Text

            If .SymbolSize > 0 Then

               GetSpinBoxControl70().Value = .SymbolSize

            Else

               ' A zero or negative size is replaced by 100 and written back to the label, so the
               ' spin box always gets a positive value.
               .SymbolSize = 100

               GetSpinBoxControl70().Value = .SymbolSize

            End If

            If .NewColumn = 0 Then

               Me.CheckBoxControl62.Checked = False

            Else

               Me.CheckBoxControl62.Checked = True

            End If

            If .ShowVertSpace = 0 Then

               Me.CheckBox8.Checked = False

            Else

               Me.CheckBox8.Checked = True

            End If

            Me.SpinBox4.Value = .VerticalSpace

         End With

         ' The legend is redrawn here only while the form is not marked dirty.
         If Me._isDirty = False Then Me.UpdateLegendSymbols()

      End If

   End Sub

#End Region

#Region " Extra Symbol Pass to Color Symbol Frm on Extra Symbol (Used in  Vary by Symbol per Group per Row)"

   Private Sub ExtraSymbolSelectionChanged(sender As Object, e As EventArgs)
      ' ExtraSymbols is 1-based, so row 0 maps to entry 1.
      Dim EL As Integer = (CheckedList6.SelectedIndex + 1)
      With _scatterPlot.ExtraSymbols.Ref(EL)

         If .Active = 0 Then

            Me.Panel6().Enabled = False

         Else

            Me.Panel6().Enabled = True

         End If
         Me.TextBox9().Text = .LocationX

         Me.TextBox8().Text = .LocationY

      End With

      Call PlotFormFactory.DrawSymbolImage(3, _scatterPlot.ExtraSymbols.Group(EL), SymbolButton.Image)

   End Sub

#End Region

#Region " Background Worker do Work Method"

   Private Sub PlotWorkerDoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker01.DoWork

      Dim x1 As ScatterPlotInType
      Dim x2 As ScatterPlotType

      Dim Args As Object = e.Argument

      Dim SP As ScatterPlotType = CType(Args(0), ScatterPlotType)

      ' The worker draws from the Clone results rather than the objects passed in Args.
      x2 = SP.Clone

      Dim IN_1 As ScatterPlotInType = CType(e.Argument(1), ScatterPlotInType)

      x1 = IN_1.Clone

      'Run Scatter Plot Sub 
      Call PlotFormFactory.DrawScatterPlot(x1, x2, Me.BackgroundWorker01)

   End Sub

#End Region

#Region " Background Worker RunWorkCompleted Event"

   Private Sub PlotWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker01.RunWorkerCompleted

      If e.Cancelled = True Then

      Else
         ' The image is reloaded only once the form has loaded and while it is not minimized.
         If Me._isLoaded = True Then

            If Me.WindowState <> FormWindowState.Minimized Then

               Call ChartHelpers.LoadImageFile(ScatterPlotIn.ScatterParms.MetaFileName, PictureBox01)

            End If

         End If

         ' Only runs that were not cancelled are counted.
         _completedRuns = _completedRuns + 1

      End If
      ' The busy state is cleared whether or not the run was cancelled, before any follow-up
      ' render starts.
      Me._busyState = 0
      If Me._markerSize = 1 Then Call StartRenderWorker()

      If Me.SaveMetaOnComplete = True Then
         If PathHelper.IsEmptyName(ScatterPlotIn.ScatterParms.MetaFileName) Then
            Call PathHelper.DeleteMetaFile(ScatterPlotIn.ScatterParms.MetaFileName)
         End If
      End If

   End Sub

#End Region

End Class
End Namespace
