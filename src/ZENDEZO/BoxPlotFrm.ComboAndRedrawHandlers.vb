' Turns user choices on the box-plot options form into settings on the shared _boxPlot object,
' then starts a background redraw with RunBackgroundUpdate. The combo box handler finds the sender
' by its Name, stores its SelectedIndex in the matching property, and sometimes enables or
' disables a panel or realigns controls. The redraw and template handlers rebuild or replace the
' whole settings object, refill every control through LoadSettingsIntoControls, and then redraw.
' While controls are refilled, _errBarPhase is 1, so the combo handler's calls to AlignControls
' are skipped. _isReady stops combo changes from being applied at all until the form allows it.
#Region "Imports"
Imports System.IO
Imports Reporting
#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
   Inherits System.Windows.Forms.Form

#Region " Class Data"
#End Region

#Region " Combo Box Changes"
   Private Sub OnComboSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

      ' When _isReady is False, nothing is written and no redraw starts, so index changes raised
      ' while the form is not ready are ignored.
      If _isReady Then
         Dim ip As Integer
         Dim ip2 As Integer
         Dim Temp As Object

         ' Each branch compares the sender's Name with a control's Name, and Select Case runs only
         ' the first Case that matches.
         Select Case CType(sender, ComboBox).Name
            Case ComboBoxSlot2.Name
               _boxPlot.Density.SmoothMethod = ComboBoxSlot2.SelectedIndex
            Case ComboBoxControl35.Name
               _boxPlot.Density.Shape = ComboBoxControl35.SelectedIndex
            Case ComboBox52.Name
               _boxPlot.HP.Shape = ComboBox52.SelectedIndex
            Case ComboBoxSlot48.Name
               _boxPlot.Legend.VLabColorSource = ComboBoxSlot48.SelectedIndex
            Case ComboBoxSlot26.Name
               _boxPlot.Legend.VLabWidthSource = ComboBoxSlot26.SelectedIndex
               ' A width source of 0 disables the panel from GetPanelSlot14, and any other index
               ' enables it, so the panel tracks the stored setting.
               If _boxPlot.Legend.VLabWidthSource = 0 Then
                  Me.GetPanelSlot14().Enabled = False
               Else
                  Me.GetPanelSlot14().Enabled = True
               End If
            Case ComboBoxSlot54.Name
               _boxPlot.Legend.SLabColorSource = ComboBoxSlot54.SelectedIndex
            Case GroupComboBox2.Name
               _boxPlot.Legend.ActiveOnlyIfMultiGroups = GroupComboBox2.SelectedIndex
            Case ComboBoxControl46.Name
               ' The list's SelectedIndex is zero-based and _boxLabIndexes is read one place
               ' higher, so list item 0 reads _boxLabIndexes(1). With no selection, SelectedIndex
               ' is -1 and entry 0 is read.
               ip = Me._boxLabIndexes(Me.GetCheckedListBoxControl58().SelectedIndex + 1)
               _boxPlot.LegendBP.Lab(ip).ShowSymbols = ComboBoxControl46.SelectedIndex
            Case ComboBoxControl52.Name
               ip2 = Me._boxLabIndexes(Me.GetCheckedListBoxControl58().SelectedIndex + 1)
               _boxPlot.LegendBP.Lab(ip2).LabelOrder = ComboBoxControl52.SelectedIndex
            Case ComboBox34.Name
               _boxPlot.Legend.EntryDirection = ComboBox34.SelectedIndex
            Case ComboBox22.Name
               _boxPlot.Legend.NumColumns = ComboBox22.SelectedIndex
            Case ComboBoxSlot1.Name
               _boxPlot.Legend.TLabColorSource = ComboBoxSlot1.SelectedIndex
            Case ComboBoxControl96.Name
               _boxPlot.LegendBP.LabColorSource = ComboBoxControl96.SelectedIndex
            Case ComboBoxControl106.Name
               _boxPlot.LegendBP.DisplayAs = ComboBoxControl106.SelectedIndex
            Case ComboBoxNC106.Name
               _boxPlot.Legend.TLabWidthSource = ComboBoxNC106.SelectedIndex
               ' Same enable rule as the vertical label width: index 0 disables the panel from
               ' GetPanelNC94, and any other index enables it.
               If _boxPlot.Legend.TLabWidthSource = 0 Then
                  Me.GetPanelNC94().Enabled = False
               Else
                  Me.GetPanelNC94().Enabled = True
               End If
            Case Me.GetComboBoxSlot41().Name
               _boxPlot.Legend.GLabColorSource = Me.GetComboBoxSlot41().SelectedIndex
            Case Me.GetComboBoxSlot92().Name
               _boxPlot.Legend.GLabUseActualSymSize = Me.GetComboBoxSlot92().SelectedIndex
            Case Me.GetComboBoxSlot96().Name

               ' Only for PlotKind.Slot1 is the combo index translated into a GLabSymDisplayType
               ' code, and the list order depends on the input type. For example, index 3 gives 1
               ' for Summary, MeansPlot and the DiffsPlot types, but 7 for other input types. An
               ' index with no mapped Case leaves the stored value unchanged.
               Select Case _boxPlot.PlotType
                  Case LegendDrawing.PlotKind.Slot1
                     Select Case CurrentDataInputType
                        ' For these input types only indexes 0 to 6 are mapped, so codes 7 and 8
                        ' are never produced here.
                        Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                           Select Case Me.GetComboBoxSlot96().SelectedIndex
                              Case 0
                                 _boxPlot.Legend.GLabSymDisplayType = 0
                              Case 1
                                 _boxPlot.Legend.GLabSymDisplayType = 3
                              Case 2
                                 _boxPlot.Legend.GLabSymDisplayType = 5
                              Case 3
                                 _boxPlot.Legend.GLabSymDisplayType = 1
                              Case 4
                                 _boxPlot.Legend.GLabSymDisplayType = 4
                              Case 5
                                 _boxPlot.Legend.GLabSymDisplayType = 6
                              Case 6
                                 _boxPlot.Legend.GLabSymDisplayType = 2
                           End Select
                        Case Else
                           Select Case GetComboBoxSlot96().SelectedIndex
                              Case 0
                                 _boxPlot.Legend.GLabSymDisplayType = 0
                              Case 1
                                 _boxPlot.Legend.GLabSymDisplayType = 3
                              Case 2
                                 _boxPlot.Legend.GLabSymDisplayType = 5
                              Case 3
                                 _boxPlot.Legend.GLabSymDisplayType = 7
                              Case 4
                                 _boxPlot.Legend.GLabSymDisplayType = 1
                              Case 5
                                 _boxPlot.Legend.GLabSymDisplayType = 4
                              Case 6
                                 _boxPlot.Legend.GLabSymDisplayType = 6
                              Case 7
                                 _boxPlot.Legend.GLabSymDisplayType = 8
                              Case 8
                                 _boxPlot.Legend.GLabSymDisplayType = 2
                           End Select
                     End Select
                  ' Other plot kinds store the combo index directly as the display type.
                  Case Else
                     _boxPlot.Legend.GLabSymDisplayType = Me.GetComboBoxSlot96().SelectedIndex
               End Select
            Case ComboBoxSlot108.Name
               _boxPlot.Legend.SLabUseActualSymSize = ComboBoxSlot108.SelectedIndex
            Case ComboBoxSlot104.Name
               _boxPlot.Legend.SLabDisplayAsSquares = ComboBoxSlot104.SelectedIndex
            Case ComboBoxSlot88.Name
               _boxPlot.Legend.VertSpacingType = ComboBoxSlot88.SelectedIndex
            Case ComboBox2.Name
               ' The log base is copied from axis 0 to axis 1, so both axes share the setting
               ' chosen here.
               _boxPlot.Axis(0).LogBaseId = ComboBox2.SelectedIndex
               _boxPlot.Axis(1).LogBaseId = _boxPlot.Axis(0).LogBaseId
            Case ComboBox33.Name
               _boxPlot.Axis(0).LogFormat = ComboBox33.SelectedIndex
               _boxPlot.Axis(1).LogFormat = _boxPlot.Axis(0).LogFormat
            Case Me.GetComboBox12().Name
               ' No property is written here, and OnAxisScaleChanged is called with 1.
               OnAxisScaleChanged(1)
            Case ComboBoxControl31.Name
               ' These combo boxes feed percentile segments 1 through 15 in turn, and each sets
               ' only that segment's Shape.
               _boxPlot.PTile.Seg(1).Shape = ComboBoxControl31.SelectedIndex
            Case ComboBoxControl20.Name
               _boxPlot.PTile.Seg(2).Shape = ComboBoxControl20.SelectedIndex
            Case ComboBoxControl13.Name
               _boxPlot.PTile.Seg(3).Shape = ComboBoxControl13.SelectedIndex
            Case ComboBoxControl06.Name
               _boxPlot.PTile.Seg(4).Shape = ComboBoxControl06.SelectedIndex
            Case ComboBox8.Name
               _boxPlot.PTile.Seg(5).Shape = ComboBox8.SelectedIndex
            Case ComboBox7.Name
               _boxPlot.PTile.Seg(6).Shape = ComboBox7.SelectedIndex
            Case ComboBox6.Name
               _boxPlot.PTile.Seg(7).Shape = ComboBox6.SelectedIndex
            Case ComboBox5.Name
               _boxPlot.PTile.Seg(8).Shape = ComboBox5.SelectedIndex
            Case ComboBox4.Name
               _boxPlot.PTile.Seg(9).Shape = ComboBox4.SelectedIndex
            Case ComboBox3.Name
               _boxPlot.PTile.Seg(10).Shape = ComboBox3.SelectedIndex
            Case ComboBox2.Name
               _boxPlot.PTile.Seg(11).Shape = ComboBox2.SelectedIndex
            Case ComboBox1.Name
               _boxPlot.PTile.Seg(12).Shape = ComboBox1.SelectedIndex
            Case ComboBoxSlot5.Name
               _boxPlot.PTile.Seg(13).Shape = ComboBoxSlot5.SelectedIndex
            Case ComboBoxSlot4.Name
               _boxPlot.PTile.Seg(14).Shape = ComboBoxSlot4.SelectedIndex
            Case ComboBoxSlot3.Name
               _boxPlot.PTile.Seg(15).Shape = ComboBoxSlot3.SelectedIndex
            Case ComboBoxControl5.Name
               _boxPlot.ErrBar.CenterType = ComboBoxControl5.SelectedIndex
               ' AlignControls runs only when _errBarPhase is 0, so it is skipped while controls
               ' are being refilled.
               If Me._errBarPhase = 0 Then
                  AlignControls()
               End If
            Case Me.GetComboBoxControl462().Name
               _boxPlot.ErrBar.LineDirection = Me.GetComboBoxControl462().SelectedIndex
            Case Me.GetComboBoxControl47().Name
               _boxPlot.ErrBar.ErrorBarType = Me.GetComboBoxControl47().SelectedIndex
               ' With CenterType 0, error bar type 3 forces the median combo to index 0 and type 4
               ' forces it to 1. Setting that SelectedIndex can re-enter this handler, and
               ' _errBarPhase is 1 during the change, so the nested call skips AlignControls. The
               ' earlier phase, held in Temp, is then restored.
               If _boxPlot.ErrBar.CenterType = 0 Then
                  Temp = _errBarPhase
                  _errBarPhase = 1
                  Select Case _boxPlot.ErrBar.ErrorBarType
                     Case 3
                        Me.GetComboBoxControl8().SelectedIndex = 0
                        _errBarPhase = Temp
                     Case 4
                        Me.GetComboBoxControl8().SelectedIndex = 1
                  End Select
                  _errBarPhase = Temp
               End If
               ' After any forced median change, controls are aligned once here, provided no
               ' refill is in progress.
               If Me._errBarPhase = 0 Then
                  AlignControls()
               End If
            Case Me.GetComboBoxControl8().Name
               _boxPlot.ErrBar.ErrorBarTypeMedian = Me.GetComboBoxControl8().SelectedIndex
               If Me._errBarPhase = 0 Then
                  AlignControls()
               End If
            Case ComboBox1.Name
               _boxPlot.HP.BinUnitType = ComboBox1.SelectedIndex
            Case ComboBoxControl3.Name
               _boxPlot.DataLabelPosition = ComboBoxControl3.SelectedIndex
         End Select

         ' Every change accepted while ready ends here, including a Name that matched no Case, so
         ' the plot is redrawn from the updated settings.
         Call RunBackgroundUpdate()
      End If
   End Sub
#End Region

#Region " Update Button Processing"
   Private Sub OnRedrawClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click
      ' Pending window messages are handled before the wait cursor is set and the settings are
      ' rebuilt.
      System.Windows.Forms.Application.DoEvents()
      Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      ' The settings are rebuilt for the current form type and data input type, and the axis
      ' labels are then taken from the input data's SPL labels.
      Call _boxPlot.Configure(CurrentFormType, Me.CurrentDataInputType)
      Call AxisHelper.ApplyAxisLabels(_boxPlot.Axis, InputData.SPL.Labels)
      ' Raising the phase to 1 while LoadSettingsIntoControls fills the combo boxes keeps the
      ' handler above from calling AlignControls for each filled value. The phase drops back to 0
      ' before the redraw.
      Me._errBarPhase = 1
      Call LoadSettingsIntoControls()
      Me._errBarPhase = 0
      Cursor.Current = System.Windows.Forms.Cursors.Default
      Call RunBackgroundUpdate()
   End Sub
#End Region

#Region " Open Template "
   Private Sub OnOpenFileClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click
      Dim dlg As New System.Windows.Forms.OpenFileDialog()

      With dlg
         ' The filter and title are built from the plot title, a string table entry chosen by
         ' whether NumFactors is 2, _xLabel and the factor count. This keeps templates for
         ' different factor counts apart.
         .Filter = _boxPlot.PlotTitle & If(_boxPlot.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & _
                   StringTable.ReadString(78285) & _xLabel & _boxPlot.NumFactors & _
                   StringTable.ReadString(78322) & _xLabel & _boxPlot.NumFactors

         .Title = StringTable.ReadString(78403) & _boxPlot.PlotTitle & If(_boxPlot.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78376)
         ' The dialog starts in the folder kept in GlobalSettings.CategoryNameFormat. After OK,
         ' that folder is replaced with the chosen file's directory, so the next open starts
         ' there.
         .InitialDirectory = GlobalSettings.CategoryNameFormat
         If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            GlobalSettings.CategoryNameFormat = PathHelper.StripFileName(.FileName)
            ' The whole template is read as text and deserialized with FormatTextConverter.
            ' ChangeFromStructure then applies it for the current form and input type.
            Dim sr As New System.IO.StreamReader(.FileName)
            Dim s As String = sr.ReadToEnd()
            sr.Close()
            Call _boxPlot.ChangeFromStructure(Me.CurrentFormType, Me.CurrentDataInputType, FormatTextConverter.DeserializeObject(s))
            Me._errBarPhase = 1
            ' The Finally resets _errBarPhase to 0 even if refilling the controls throws, so later
            ' combo changes can still call AlignControls.
            Try
               Call LoadSettingsIntoControls()
            Finally
               Me._errBarPhase = 0
            End Try
            Call RunBackgroundUpdate()
         End If
      End With

      ' If the dialog is cancelled, no settings change and no redraw starts; the dialog reference
      ' is simply cleared.
      dlg = Nothing
   End Sub
#End Region
End Class
End Namespace
