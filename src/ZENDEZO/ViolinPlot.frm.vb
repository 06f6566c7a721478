Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
   Inherits System.Windows.Forms.Form

   ' =========================General form declarations===========================


   ''' <summary>
   ''' Writes the changed drop-down's index into _violinPlot and then redraws. The sender must be a
   ''' ComboBox. Until _isReady is True, changes are ignored and nothing is redrawn.
   ''' </summary>
   Private Sub HandleSettingChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

      If _isReady Then
         Dim symbolLabIndex, orderLabIndex As Integer
         Dim savedDepth As Object

         Select Case CType(eventSender, System.Windows.Forms.ComboBox).Name
            Case GetDropDownDensitySmoothType().Name
               _violinPlot.Density.SmoothMethod = GetDropDownDensitySmoothType().SelectedIndex
            Case GetDropDownDensityShape().Name
               _violinPlot.Density.Shape = GetDropDownDensityShape().SelectedIndex
            Case GetComboBox56().Name
               _violinPlot.HP.Shape = GetComboBox56().SelectedIndex
            Case GetComboBox96().Name
               _violinPlot.Legend.VLabColorSource = GetComboBox96().SelectedIndex
            Case GetComboBox14().Name
               _violinPlot.Legend.VLabWidthSource = GetComboBox14().SelectedIndex
               ' A width source of 0 disables the panel of width settings, and any other source
               ' enables it.
               If _violinPlot.Legend.VLabWidthSource = 0 Then
                  GetPanel88().Enabled = False
               Else
                  GetPanel88().Enabled = True
               End If
            Case GetComboBox108().Name
               _violinPlot.Legend.SLabColorSource = GetComboBox108().SelectedIndex
            Case GetGroupComboBox().Name
               _violinPlot.Legend.ActiveOnlyIfMultiGroups = GetGroupComboBox().SelectedIndex
            Case get_MethodComboBox().Name
               ' The list box index is shifted by one into _bpLabIndexMap, so the first group
               ' (index 0) reads _bpLabIndexMap(1). With nothing selected, SelectedIndex is -1 and
               ' entry 0 is read.
               symbolLabIndex = _bpLabIndexMap(get_GroupsListBox().SelectedIndex + 1)
               _violinPlot.LegendBP.Lab(symbolLabIndex).ShowSymbols = get_MethodComboBox().SelectedIndex
            Case get_ColorComboBox().Name
               orderLabIndex = _bpLabIndexMap(get_GroupsListBox().SelectedIndex + 1)
               _violinPlot.LegendBP.Lab(orderLabIndex).LabelOrder = get_ColorComboBox().SelectedIndex
            Case GetComboBox03().Name
               _violinPlot.Legend.EntryDirection = GetComboBox03().SelectedIndex
            Case GetComboBox02().Name
               _violinPlot.Legend.NumColumns = GetComboBox02().SelectedIndex
            Case GetComboBox12().Name
               _violinPlot.Legend.TLabColorSource = GetComboBox12().SelectedIndex
            Case get_PaletteComboBox().Name
               _violinPlot.LegendBP.LabColorSource = get_PaletteComboBox().SelectedIndex
            Case get_ScaleComboBox().Name
               _violinPlot.LegendBP.DisplayAs = get_ScaleComboBox().SelectedIndex
            Case GetComboBoxSlot52().Name
               _violinPlot.Legend.TLabWidthSource = GetComboBoxSlot52().SelectedIndex
               If _violinPlot.Legend.TLabWidthSource = 0 Then
                  GetPanelSlot46().Enabled = False
               Else
                  GetPanelSlot46().Enabled = True
               End If
            Case GetComboBox82().Name
               _violinPlot.Legend.GLabColorSource = GetComboBox82().SelectedIndex
            Case GetComboBox47().Name
               _violinPlot.Legend.GLabUseActualSymSize = GetComboBox47().SelectedIndex
            Case GetComboBox49().Name
               ' For PlotKind.Second, the drop-down order differs from the stored
               ' GLabSymDisplayType codes, so each entry is remapped. An index outside the listed
               ' cases leaves the stored value unchanged.
               Select Case _violinPlot.PlotType
                  Case Enums.PlotKind.Second
                     Select Case DataInputType
                        ' Summary-style inputs offer seven entries, with codes 0 to 6. The other
                        ' inputs offer nine, with codes 0 to 8. For example, entry 3 stores 1 here
                        ' but 7 in the branch below.
                        Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                           Select Case GetComboBox49().SelectedIndex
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
                        Case Else
                           Select Case GetComboBox49().SelectedIndex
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
                  ' Other plot types store the drop-down index unchanged.
                  Case Else
                     _violinPlot.Legend.GLabSymDisplayType = GetComboBox49().SelectedIndex
               End Select
            Case GetComboBox55().Name
               _violinPlot.Legend.SLabUseActualSymSize = GetComboBox55().SelectedIndex
            Case GetComboBox532().Name
               _violinPlot.Legend.SLabDisplayAsSquares = GetComboBox532().SelectedIndex
            Case GetComboBox45().Name
               _violinPlot.Legend.VertSpacingType = GetComboBox45().SelectedIndex
            Case GetComboBoxControl2().Name
               ' Both axes share one log base, so axis 1 always mirrors axis 0.
               _violinPlot.Axis(0).LogBaseId = GetComboBoxControl2().SelectedIndex
               _violinPlot.Axis(1).LogBaseId = _violinPlot.Axis(0).LogBaseId
            Case GetComboBoxControl3().Name
               ' Both axes also share one log format.
               _violinPlot.Axis(0).LogFormat = GetComboBoxControl3().SelectedIndex
               _violinPlot.Axis(1).LogFormat = _violinPlot.Axis(0).LogFormat
            Case GetComboBoxControl1().Name
               ApplyAxisScale(1)
            Case GetComboBoxControl152().Name
               _violinPlot.PTile.Seg(1).Shape = GetComboBoxControl152().SelectedIndex
            Case GetComboBoxControl42().Name
               _violinPlot.PTile.Seg(2).Shape = GetComboBoxControl42().SelectedIndex
            Case GetComboBox8().Name
               _violinPlot.PTile.Seg(3).Shape = GetComboBox8().SelectedIndex
            Case GetComboBox7().Name
               _violinPlot.PTile.Seg(4).Shape = GetComboBox7().SelectedIndex
            Case GetComboBox63().Name
               _violinPlot.PTile.Seg(5).Shape = GetComboBox63().SelectedIndex
            Case GetComboBox52().Name
               _violinPlot.PTile.Seg(6).Shape = GetComboBox52().SelectedIndex
            Case GetComboBox43().Name
               _violinPlot.PTile.Seg(7).Shape = GetComboBox43().SelectedIndex
            Case GetComboBox33().Name
               _violinPlot.PTile.Seg(8).Shape = GetComboBox33().SelectedIndex
            Case GetComboBox23().Name
               _violinPlot.PTile.Seg(9).Shape = GetComboBox23().SelectedIndex
            Case GetComboBox13().Name
               _violinPlot.PTile.Seg(10).Shape = GetComboBox13().SelectedIndex
            Case GetComboBox6().Name
               _violinPlot.PTile.Seg(11).Shape = GetComboBox6().SelectedIndex
            Case GetComboBox5().Name
               _violinPlot.PTile.Seg(12).Shape = GetComboBox5().SelectedIndex
            Case GetComboBox42().Name
               _violinPlot.PTile.Seg(13).Shape = GetComboBox42().SelectedIndex
            Case GetComboBox3().Name
               _violinPlot.PTile.Seg(14).Shape = GetComboBox3().SelectedIndex
            Case GetComboBox2().Name
               _violinPlot.PTile.Seg(15).Shape = GetComboBox2().SelectedIndex
            Case GetComboBox32().Name
               _violinPlot.ErrBar.CenterType = GetComboBox32().SelectedIndex
               ' ArrangeErrorBarControls runs only when _errorBarDepth is 0. While settings are
               ' being loaded into the controls, the depth is 1 and per-control rearranging is
               ' skipped.
               If _errorBarDepth = 0 Then
                  ArrangeErrorBarControls()
               End If
            Case GetComboBoxControl27().Name
               _violinPlot.ErrBar.LineDirection = GetComboBoxControl27().SelectedIndex
            Case GetComboBoxControl28().Name
               _violinPlot.ErrBar.ErrorBarType = GetComboBoxControl28().SelectedIndex
               ' Only with center type 0 does the error bar type pick the median entry: type 3
               ' selects entry 0 and type 4 selects entry 1 in GetComboBox62. The depth of 1 set
               ' here makes any re-entry of this handler skip ArrangeErrorBarControls. The
               ' controls are then arranged once below, after the depth is restored.
               If _violinPlot.ErrBar.CenterType = 0 Then
                  savedDepth = _errorBarDepth
                  _errorBarDepth = 1
                  Select Case _violinPlot.ErrBar.ErrorBarType
                     Case 3
                        GetComboBox62().SelectedIndex = 0
                        _errorBarDepth = CInt(savedDepth)
                     Case 4
                        GetComboBox62().SelectedIndex = 1
                  End Select
                  _errorBarDepth = CInt(savedDepth)
               End If
               If _errorBarDepth = 0 Then
                  ArrangeErrorBarControls()
               End If
            Case GetComboBox62().Name
               _violinPlot.ErrBar.ErrorBarTypeMedian = GetComboBox62().SelectedIndex
               If _errorBarDepth = 0 Then
                  ArrangeErrorBarControls()
               End If
            Case GetComboBox36().Name
               _violinPlot.HP.BinUnitType = GetComboBox36().SelectedIndex
            Case GetComboBox1().Name
               _violinPlot.DataLabelPosition = GetComboBox1().SelectedIndex
         End Select

         ' Every handled change redraws the plot, even when the sender matched no case.
         RunPlotWorker()
      End If
   End Sub

   Private Sub OnRefreshClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

      ' Pending messages are processed before the wait cursor is shown.
      System.Windows.Forms.Application.DoEvents()
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      _violinPlot.Initialize(FormType, DataInputType)
      ' The axis labels come from the plot input and are applied after the reset to defaults.
      Reporting.AxisHelper.AssignAxisLabels(_violinPlot.Axis, PlotInput.SPL.Labels)
      ' Loading defaults sets many controls, so the depth of 1 stops error bar rearranging for
      ' each one. The depth goes back to 0 before the redraw.
      _errorBarDepth = 1
      LoadSettingsIntoControls()
      _errorBarDepth = 0
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      RunPlotWorker()
   End Sub


   '=======================Get Files And Transfer Proc===========================
   Private Sub OnOpenDataClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

      Dim OpenDialog As New System.Windows.Forms.OpenFileDialog
      Dim MyReader As System.IO.StreamReader
      Dim ReadString As String

      With OpenDialog
         ' The filter and the title differ depending on whether NumFactors is 2.
         .Filter = _violinPlot.PlotTitle + If(_violinPlot.NumFactors = 2, Reporting.StringTable.ReadString(78260), Reporting.StringTable.ReadString(50523)) + Reporting.StringTable.ReadString(78285) + _captionOne + CStr(_violinPlot.NumFactors) + Reporting.StringTable.ReadString(78322) + _captionOne + CStr(_violinPlot.NumFactors)
         .Title = Reporting.StringTable.ReadString(78403) + _violinPlot.PlotTitle + If(_violinPlot.NumFactors = 2, Reporting.StringTable.ReadString(78260), Reporting.StringTable.ReadString(50523)) + Reporting.StringTable.ReadString(78376)
         .InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat
         If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' The folder of the chosen file is stored, so the next dialog opens in that folder.
            Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.GetParentPath(.FileName)

            'Open the file and read the data into a string...
            MyReader = New System.IO.StreamReader(OpenDialog.FileName)
            ' The whole template is read as one string, converted, and then applied to _violinPlot
            ' before the controls are reloaded.
            ReadString = MyReader.ReadToEnd

            'Transfer file internals
            _violinPlot.SetMemberValues(FormType, DataInputType, Reporting.FormatTextConverter.F10F10F10(ReadString))
            ' Same suppression as in the refresh handler, while the loaded template is pushed into
            ' the controls.
            _errorBarDepth = 1
            LoadSettingsIntoControls()
            _errorBarDepth = 0

            RunPlotWorker()
            'Close stream reader
            MyReader.Close()
         End If
      End With
   End Sub

End Class
End Namespace
