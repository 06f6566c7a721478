' Pushes choices from the violin plot form's drop-down lists and File menu into the shared
' _violinPlot settings object, then redraws with RunPlotWorker. HandleSettingChanged finds which
' combo box fired by its Name and copies its SelectedIndex into the matching setting.
' OnRefreshClick and OnOpenDataClick reset or load a whole settings set and then refill the
' controls with LoadSettingsIntoControls. The _errorBarDepth field is the shared guard: it is 1
' while code changes controls itself, so the change events this raises skip
' ArrangeErrorBarControls, and it returns to 0 afterwards.
Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
   Inherits System.Windows.Forms.Form

   ' =========================General form declarations===========================


   Private Sub HandleSettingChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

      ' Nothing is stored or redrawn until _isReady is set, so change events raised while the form
      ' fills its controls are ignored.
      If _isReady Then
         Dim symbolLabIndex, orderLabIndex As Integer
         Dim savedDepth As Object

         ' The sender is cast to ComboBox and matched by its Name string; a sender whose name
         ' matches no case stores nothing but still reaches the redraw below.
         Select Case CType(eventSender, System.Windows.Forms.ComboBox).Name
            Case DropDownDensitySmoothType.Name
               _violinPlot.Density.SmoothMethod = DropDownDensitySmoothType.SelectedIndex
            Case DropDownDensityShape.Name
               _violinPlot.Density.Shape = DropDownDensityShape.SelectedIndex
            Case ComboBox56.Name
               _violinPlot.HP.Shape = ComboBox56.SelectedIndex
            Case ComboBox96.Name
               _violinPlot.Legend.VLabColorSource = ComboBox96.SelectedIndex
            Case ComboBox14.Name
               _violinPlot.Legend.VLabWidthSource = ComboBox14.SelectedIndex
               ' A width source of 0 disables Panel88; any other index enables it.
               If _violinPlot.Legend.VLabWidthSource = 0 Then
                  Panel88.Enabled = False
               Else
                  Panel88.Enabled = True
               End If
            Case ComboBox108.Name
               _violinPlot.Legend.SLabColorSource = ComboBox108.SelectedIndex
            Case GroupComboBox.Name
               _violinPlot.Legend.ActiveOnlyIfMultiGroups = GroupComboBox.SelectedIndex
            Case MethodComboBox.Name
               ' GroupsListBox is zero-based while _bpLabIndexMap is read at SelectedIndex + 1, so
               ' the first list entry uses map slot 1 and no selection (-1) reads slot 0.
               symbolLabIndex = _bpLabIndexMap(GroupsListBox.SelectedIndex + 1)
               _violinPlot.LegendBP.Lab(symbolLabIndex).ShowSymbols = MethodComboBox.SelectedIndex
            Case ColorComboBox.Name
               orderLabIndex = _bpLabIndexMap(GroupsListBox.SelectedIndex + 1)
               _violinPlot.LegendBP.Lab(orderLabIndex).LabelOrder = ColorComboBox.SelectedIndex
            Case ComboBox03.Name
               _violinPlot.Legend.EntryDirection = ComboBox03.SelectedIndex
            Case ComboBox02.Name
               _violinPlot.Legend.NumColumns = ComboBox02.SelectedIndex
            Case ComboBox12.Name
               _violinPlot.Legend.TLabColorSource = ComboBox12.SelectedIndex
            Case PaletteComboBox.Name
               _violinPlot.LegendBP.LabColorSource = PaletteComboBox.SelectedIndex
            Case ScaleComboBox.Name
               _violinPlot.LegendBP.DisplayAs = ScaleComboBox.SelectedIndex
            Case ComboBoxSlot52.Name
               _violinPlot.Legend.TLabWidthSource = ComboBoxSlot52.SelectedIndex
               If _violinPlot.Legend.TLabWidthSource = 0 Then
                  PanelSlot46.Enabled = False
               Else
                  PanelSlot46.Enabled = True
               End If
            Case ComboBox82.Name
               _violinPlot.Legend.GLabColorSource = ComboBox82.SelectedIndex
            Case ComboBox47.Name
               _violinPlot.Legend.GLabUseActualSymSize = ComboBox47.SelectedIndex
            Case ComboBox49.Name
               ' For the Second plot kind the list position is translated into a stored
               ' display-type code, because the combo box lists the codes in a different order;
               ' other plot kinds store the index unchanged.
               Select Case _violinPlot.PlotType
                  Case Enums.PlotKind.Second
                     Select Case DataInputType
                        ' These four input types offer seven choices and never produce codes 7 or
                        ' 8; for example, index 3 stores 1 and index 6 stores 2.
                        Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                           Select Case ComboBox49.SelectedIndex
                              Case 0
                                 _violinPlot.Legend.GLabSymDisplayType = 0
                              Case 1
                                 _violinPlot.Legend.GLabSymDisplayType = 3
                              Case 2
                                 _violinPlot.Legend.GLabSymDisplayType = 5
                              Case 3
                                 _violinPlot.Legend.GLabSymDisplayType = 1
                              Case 4
                                 _violinPlot.Legend.GLabSymDisplayType = 4
                              Case 5
                                 _violinPlot.Legend.GLabSymDisplayType = 6
                              Case 6
                                 _violinPlot.Legend.GLabSymDisplayType = 2
                           End Select
                        ' All other input types offer nine choices covering codes 0 to 8; for
                        ' example, index 3 stores 7 and index 8 stores 2. An index outside the
                        ' listed cases leaves the stored value unchanged.
                        Case Else
                           Select Case ComboBox49.SelectedIndex
                              Case 0
                                 _violinPlot.Legend.GLabSymDisplayType = 0
                              Case 1
                                 _violinPlot.Legend.GLabSymDisplayType = 3
                              Case 2
                                 _violinPlot.Legend.GLabSymDisplayType = 5
                              Case 3
                                 _violinPlot.Legend.GLabSymDisplayType = 7
                              Case 4
                                 _violinPlot.Legend.GLabSymDisplayType = 1
                              Case 5
                                 _violinPlot.Legend.GLabSymDisplayType = 4
                              Case 6
                                 _violinPlot.Legend.GLabSymDisplayType = 6
                              Case 7
                                 _violinPlot.Legend.GLabSymDisplayType = 8
                              Case 8
                                 _violinPlot.Legend.GLabSymDisplayType = 2
                           End Select
                     End Select
                  Case Else
                     _violinPlot.Legend.GLabSymDisplayType = ComboBox49.SelectedIndex
               End Select
            Case ComboBox55.Name
               _violinPlot.Legend.SLabUseActualSymSize = ComboBox55.SelectedIndex
            Case ComboBox532.Name
               _violinPlot.Legend.SLabDisplayAsSquares = ComboBox532.SelectedIndex
            Case ComboBox45.Name
               _violinPlot.Legend.VertSpacingType = ComboBox45.SelectedIndex
            Case ComboBoxControl2.Name
               ' Both axes share one log base: the choice is written to axis 0 and copied to axis
               ' 1.
               _violinPlot.Axis(0).LogBaseId = ComboBoxControl2.SelectedIndex
               _violinPlot.Axis(1).LogBaseId = _violinPlot.Axis(0).LogBaseId
            Case ComboBoxControl3.Name
               ' Log format is mirrored from axis 0 to axis 1 in the same way.
               _violinPlot.Axis(0).LogFormat = ComboBoxControl3.SelectedIndex
               _violinPlot.Axis(1).LogFormat = _violinPlot.Axis(0).LogFormat
            Case ComboBoxControl1.Name
               ' This choice is not stored directly here but handed to ApplyAxisScale with
               ' argument 1.
               ApplyAxisScale(1)
            Case ComboBoxControl152.Name
               ' Each of these fifteen combo boxes sets the shape of one PTile segment, numbered 1
               ' to 15 in order.
               _violinPlot.PTile.Seg(1).Shape = ComboBoxControl152.SelectedIndex
            Case ComboBoxControl42.Name
               _violinPlot.PTile.Seg(2).Shape = ComboBoxControl42.SelectedIndex
            Case ComboBox8.Name
               _violinPlot.PTile.Seg(3).Shape = ComboBox8.SelectedIndex
            Case ComboBox7.Name
               _violinPlot.PTile.Seg(4).Shape = ComboBox7.SelectedIndex
            Case ComboBox63.Name
               _violinPlot.PTile.Seg(5).Shape = ComboBox63.SelectedIndex
            Case ComboBox52.Name
               _violinPlot.PTile.Seg(6).Shape = ComboBox52.SelectedIndex
            Case ComboBox43.Name
               _violinPlot.PTile.Seg(7).Shape = ComboBox43.SelectedIndex
            Case ComboBox33.Name
               _violinPlot.PTile.Seg(8).Shape = ComboBox33.SelectedIndex
            Case ComboBox23.Name
               _violinPlot.PTile.Seg(9).Shape = ComboBox23.SelectedIndex
            Case ComboBox13.Name
               _violinPlot.PTile.Seg(10).Shape = ComboBox13.SelectedIndex
            Case ComboBox6.Name
               _violinPlot.PTile.Seg(11).Shape = ComboBox6.SelectedIndex
            Case ComboBox5.Name
               _violinPlot.PTile.Seg(12).Shape = ComboBox5.SelectedIndex
            Case ComboBox42.Name
               _violinPlot.PTile.Seg(13).Shape = ComboBox42.SelectedIndex
            Case ComboBox3.Name
               _violinPlot.PTile.Seg(14).Shape = ComboBox3.SelectedIndex
            Case ComboBox2.Name
               _violinPlot.PTile.Seg(15).Shape = ComboBox2.SelectedIndex
            Case ComboBox32.Name
               _violinPlot.ErrBar.CenterType = ComboBox32.SelectedIndex
               ' Controls are rearranged only when _errorBarDepth is 0, so this is skipped while
               ' code is setting the control.
               If _errorBarDepth = 0 Then
                  ArrangeErrorBarControls()
               End If
            Case ComboBoxControl27.Name
               _violinPlot.ErrBar.LineDirection = ComboBoxControl27.SelectedIndex
            Case ComboBoxControl28.Name
               _violinPlot.ErrBar.ErrorBarType = ComboBoxControl28.SelectedIndex
               ' With CenterType 0, error bar types 3 and 4 also set ComboBox62 to index 0 or 1.
               ' Depth is raised to 1 first, so any nested change event for ComboBox62 stores
               ' ErrorBarTypeMedian and redraws but skips ArrangeErrorBarControls.
               If _violinPlot.ErrBar.CenterType = 0 Then
                  ' The previous depth is kept rather than forced back to 0, so a call made while
                  ' depth is already 1 leaves it at 1.
                  savedDepth = _errorBarDepth
                  _errorBarDepth = 1
                  Select Case _violinPlot.ErrBar.ErrorBarType
                     Case 3
                        ComboBox62.SelectedIndex = 0
                        _errorBarDepth = CInt(savedDepth)
                     Case 4
                        ComboBox62.SelectedIndex = 1
                  End Select
                  _errorBarDepth = CInt(savedDepth)
               End If
               ' Controls are rearranged once, after any ComboBox62 update, and only when depth is
               ' 0.
               If _errorBarDepth = 0 Then
                  ArrangeErrorBarControls()
               End If
            Case ComboBox62.Name
               _violinPlot.ErrBar.ErrorBarTypeMedian = ComboBox62.SelectedIndex
               If _errorBarDepth = 0 Then
                  ArrangeErrorBarControls()
               End If
            Case ComboBox36.Name
               _violinPlot.HP.BinUnitType = ComboBox36.SelectedIndex
            Case ComboBox1.Name
               _violinPlot.DataLabelPosition = ComboBox1.SelectedIndex
         End Select

         ' Every accepted change ends with one redraw, whether or not a case matched.
         RunPlotWorker()
      End If
   End Sub

   Private Sub OnRefreshClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_File_New.Click

      ' DoEvents lets pending window messages be processed before the wait cursor is shown and the
      ' reset begins.
      System.Windows.Forms.Application.DoEvents()
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      ' Settings are reset for the current form type and data input type, and axis labels are then
      ' reapplied from PlotInput.SPL.Labels.
      _violinPlot.Initialize(FormType, DataInputType)
      Reporting.AxisHelper.ApplyAxisLabels(_violinPlot.Axis, PlotInput.SPL.Labels)
      ' Depth is 1 while LoadSettingsIntoControls sets the controls, so the change events this
      ' raises skip ArrangeErrorBarControls.
      _errorBarDepth = 1
      LoadSettingsIntoControls()
      _errorBarDepth = 0
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      ' The redraw comes after the cursor is restored and the guard is cleared.
      RunPlotWorker()
   End Sub


   '=======================Get Files And Transfer Proc===========================
   Private Sub OnOpenDataClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_File_Load.Click

      Dim OpenDialog As New System.Windows.Forms.OpenFileDialog
      Dim MyReader As System.IO.StreamReader
      Dim ReadString As String

      With OpenDialog
         ' The filter and title are built from StringTable entries, the plot title, and
         ' _captionOne followed by the factor count; a different entry is chosen when NumFactors
         ' is 2.
         .Filter = _violinPlot.PlotTitle + If(_violinPlot.NumFactors = 2, Reporting.StringTable.ReadString(78260), Reporting.StringTable.ReadString(50523)) + Reporting.StringTable.ReadString(78285) + _captionOne + CStr(_violinPlot.NumFactors) + Reporting.StringTable.ReadString(78322) + _captionOne + CStr(_violinPlot.NumFactors)
         .Title = Reporting.StringTable.ReadString(78403) + _violinPlot.PlotTitle + If(_violinPlot.NumFactors = 2, Reporting.StringTable.ReadString(78260), Reporting.StringTable.ReadString(50523)) + Reporting.StringTable.ReadString(78376)
         ' The dialog starts in the folder stored in GlobalSettings.CategoryNameFormat. After a
         ' file is chosen, that file's parent folder is saved back, so the next open starts there.
         .InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat
         If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.GetParentPath(.FileName)

            'Open the file and read the data into a string...
            MyReader = New System.IO.StreamReader(OpenDialog.FileName)
            ' The whole file is read into one string, which is converted by
            ' FormatTextConverter.F10F10F10 and applied to the settings by SetMemberValues.
            ReadString = MyReader.ReadToEnd
            MyReader.Close()

            'Transfer file internals
            _violinPlot.SetMemberValues(FormType, DataInputType, Reporting.FormatTextConverter.F10F10F10(ReadString))
            ' The guard is raised while the controls are refilled, and the Finally block returns
            ' it to 0 even if LoadSettingsIntoControls throws.
            _errorBarDepth = 1
            Try
               LoadSettingsIntoControls()
            Finally
               _errorBarDepth = 0
            End Try

            ' The redraw runs only after a file was confirmed; cancelling the dialog changes
            ' nothing.
            RunPlotWorker()
         End If
      End With
   End Sub

End Class
End Namespace
