' Builds the plot pages, exported data, title page and headers of the correlation report, working
' entirely through shared class state. BuildScatterPlots caps the variable count. For each pair of
' variables it sets the shared Capacity and Index fields and calls AddScatterPlotPage, which reads
' them along with Group, Errors and Aliases to draw one scatter plot into picture slot 1.
' AddIndexPlotPage fills slot 2 from Thresholds and YValues, and AddPlotSections turns each slot
' holding plots into a report section. ExportPlotMatrix runs InitializeProcData first, since a
' storage error it records in _outputLabel stops the export.
Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalyzer

#Region "Variable Declarations"

#End Region

#Region " Controls, Procedures, and Functions Used in Reports"

Private Sub BuildScatterPlots(ByRef wmf As RegressionModule.WmfNameType)
   With _panel
      StyleMapper.AppendLine(.RichTextBox_Notes, Notes(46))
   End With
'Save Old Column Width
   Bin = Tile
   ' Bin is the number of variables to pair: Tile capped at _totalCount, so Tile 5 with
   ' _totalCount 3 plots only three variables.
   If Bin > _totalCount Then Bin = _totalCount
   ' Group is the point count AddScatterPlotPage reads, one point per row.
   Group = _rowCount

   If Bin > 1 Then
      ' Each unordered pair is visited once with Capacity below Index, so Bin 3 gives pages for
      ' (1,2), (1,3) and (2,3), Bin*(Bin-1)/2 pages in all. Capacity and Index are fields, which
      ' is how AddScatterPlotPage learns the current pair.
      For Capacity = 1 To Bin - 1
         For Index = Capacity + 1 To Bin
            AddScatterPlotPage(wmf)
         Next
      Next
   Else
      ' With one variable, or none, a single page still plots variable 1 against itself.
      Capacity = 1 : Index = 1
      AddScatterPlotPage(wmf)
   End If

   ' Walks the same pairs again, copying row ColumnCount of Errors into Gains and row RowCount
   ' into Lengths for indices 1 to _rowCount. Each pair overwrites the one before, so only the
   ' last pair remains afterwards.
   For ColumnCount = 1 To Bin - 1
      For RowCount = ColumnCount + 1 To Bin
         Prefix = StringTable.ReadString(862847) & RowCount
         Source = StringTable.ReadString(862847) & ColumnCount
         ReDim Gains(_rowCount)
         ReDim Lengths(_rowCount)
         _pairLimit = _rowCount
         For _pairIndex = 1 To _rowCount
            Gains(_pairIndex) = Errors(ColumnCount, _pairIndex)
            Lengths(_pairIndex) = Errors(RowCount, _pairIndex)
         Next
      Next
   Next
End Sub

Private Sub AddScatterPlotPage(ByRef wmf As RegressionModule.WmfNameType)
   ' No rows means no page and nothing added to slot 1.
   If Group < 1 Then Exit Sub
   ' Minimum 0 or 1 passes through as the picture size flag; any other value maps to 9.
   Select Case Minimum
      Case 0
         _heOutput.PictureSizeFlag = 0
      Case 1
         _heOutput.PictureSizeFlag = 1
      Case Else
         _heOutput.PictureSizeFlag = 9
   End Select
   ChartHelpers.PollForCancel()
   Dim spIn As LegendStructures.SpInParmsType
   spIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
   spIn.VariableLabels = Level
   spIn.EditInteractive = CInt(_panelObjects(Left).V(0))
   spIn.Overlay = 0
   spIn.NumGroups = 1
   ' Arrays here are 1-based: ReDim to n gives elements 0 to n, and element 0 is left unused.
   ReDim spIn.GroupName(spIn.NumGroups)
   spIn.GroupName(1) = StringTable.ReadString(121486)
   spIn.DataLabelVar = 1
   spIn.Labels.XVar = StringTable.ReadString(862847) & Capacity.ToString
   spIn.Labels.YVar = StringTable.ReadString(862847) & Index.ToString
   spIn.Labels.LabelX = spIn.Labels.XVar
   spIn.Labels.LabelY = spIn.Labels.YVar
   ' The title joins the Y label and the X label, Y first, around two fixed strings.
   spIn.Labels.LabelT = StringTable.ReadString(1206355) & spIn.Labels.LabelY & StringTable.ReadString(536181) & spIn.Labels.LabelX
   spIn.Labels.TextLabel1 = ""
   spIn.Labels.TextLabel2 = ""
   spIn.Labels.GroupLabel = StringTable.ReadString(112786)
   spIn.OutMsg = spIn.Labels.LabelT
   spIn.Labels.LoadVariableInfo(0, 0, 0)
   Dim plotArray() As LegendStructures.PlotArrayType
   With _panelObjects(Cycle)
      spIn.PlotSubType = .PlotSubType
      spIn.ShowRadiusPct = .ShowRadiusPct
      spIn.ShowAlpha = .ShowAlpha
      spIn.ShowNoInt = .ShowNoInt
   End With
   spIn.NumRows = Group
   ReDim plotArray(spIn.NumRows)
   ' Point i takes its label from Aliases(i), and its X and Y from rows Capacity and Index of
   ' Errors at column i.
   For _pairIndex = 1 To Group
      With plotArray(_pairIndex)
         .Text = Aliases(_pairIndex)
         .W = 1
         .F = 1
         .Group = 1
         .X = Errors(Capacity, _pairIndex)
         .Y = Errors(Index, _pairIndex)
      End With
   Next
   If Group > 0 Then
      ' Every scatter page goes to slot 1. AddPlotSections later reads this slot's NumPlots and
      ' WmfName.
      wmf.IdWmf = 1
      With wmf.Wmf(wmf.IdWmf)
         PlotRenderer3.ShowScatterPlotDialog(spIn, plotArray, .NumPlots, .WmfName, _panelObjects(Cycle).V(0), _panel)
      End With
   End If
End Sub

Private Sub AddIndexPlotPage(ByRef wmf As RegressionModule.WmfNameType)
   ' Unlike the scatter pages, the point count comes from Style, replacing whatever
   ' BuildScatterPlots left in Group.
   Group = Style
   If Group < 1 Then Exit Sub
   Select Case Minimum
      Case 0
         _heOutput.PictureSizeFlag = 0
      Case 1
         _heOutput.PictureSizeFlag = 1
      Case Else
         _heOutput.PictureSizeFlag = 9
   End Select
   Dim spIn As LegendStructures.SpInParmsType
   spIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
   spIn.VariableLabels = Level
   spIn.EditInteractive = CInt(_panelObjects(Left).V(0))
   spIn.Overlay = 0
   spIn.NumGroups = 1
   ReDim spIn.GroupName(spIn.NumGroups)
   spIn.GroupName(1) = StringTable.ReadString(121486)
   spIn.DataLabelVar = 0
   spIn.Labels.XVar = StringTable.ReadString(833857)
   spIn.Labels.YVar = StringTable.ReadString(1206372)
   spIn.Labels.LabelX = spIn.Labels.XVar
   spIn.Labels.LabelY = spIn.Labels.YVar
   spIn.Labels.LabelT = StringTable.ReadString(1206403)
   spIn.Labels.TextLabel1 = ""
   spIn.Labels.TextLabel2 = ""
   spIn.Labels.GroupLabel = StringTable.ReadString(112786)
   spIn.OutMsg = spIn.Labels.LabelT
   spIn.Labels.LoadVariableInfo(0, 0, 0)
   Dim plotArray() As LegendStructures.PlotArrayType
   With _panelObjects(Cycle)
      spIn.PlotSubType = .PlotSubType
      spIn.ShowRadiusPct = .ShowRadiusPct
      spIn.ShowAlpha = .ShowAlpha
      spIn.ShowNoInt = .ShowNoInt
   End With
   spIn.NumRows = Group
   ReDim plotArray(spIn.NumRows)
   ' Points are labelled by their position and take X from Thresholds and Y from YValues.
   For _pairIndex = 1 To Group
      With plotArray(_pairIndex)
         .Text = _pairIndex.ToString
         .W = 1
         .F = 1
         .Group = 1
         .X = Thresholds(_pairIndex)
         .Y = YValues(_pairIndex)
      End With
   Next
   If Group > 0 Then
      ' Slot 2 keeps the index plot apart from the scatter pages in slot 1.
      wmf.IdWmf = 2
      With wmf.Wmf(wmf.IdWmf)
         PlotRenderer3.ShowScatterPlotDialog(spIn, plotArray, .NumPlots, .WmfName, _panelObjects(Cycle).V(0), _panel)
      End With
   End If
End Sub

Private Sub AddPlotSections(ByRef wmf As RegressionModule.WmfNameType)
   ' A slot gets a section only when its plot count is above zero. Both sections take the size
   ' flag from _scatPlotIn rather than the value the page builders set.
   With wmf.Wmf(1)
      If (.NumPlots > 0) Then
         _heOutput.FirstSectionTitle = 1
         _heOutput.PictureSizeFlag = _scatPlotIn.PictureSizeFlag
         AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(613466), 36, 56, 10, .WmfName, Delay, Notes, _rulers, _sectionLists, _heOutput)
      End If
   End With
   With wmf.Wmf(2)
      If (.NumPlots > 0) Then
         _heOutput.FirstSectionTitle = 1
         _heOutput.PictureSizeFlag = _scatPlotIn.PictureSizeFlag
         AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(1206403), 36, 56, 10, .WmfName, Delay, Notes, _rulers, _sectionLists, _heOutput)
      End If
   End With
End Sub

Private Sub ExportPlotMatrix()
   InitializeProcData()
   ' _outputLabel is nonempty when InitializeProcData recorded a storage error; any earlier
   ' nonempty value also stops the export.
   If _outputLabel <> "" Then Exit Sub
   If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub
   ' Each row stores one Errors value for each of the first Tile variables, with the variable
   ' index shifted to start at 0.
   For _pairIndex = 1 To _rowCount
      For _iIndex = 1 To Tile
         ProcDataHelpers.StoreDouble(Errors(_iIndex, _pairIndex), _pairIndex, 1, _iIndex - 1)
      Next
   Next
   ProcDataHelpers.WriteReportHeader(_panel, _heOutput, "")
End Sub

Private Sub InitializeProcData()
   Dim intArray(1) As Integer
   intArray(1) = Tile
   Dim sheetNameArray(1), sheetCaptionArray(1) As String
   ' All variables are concatenated into element 1 of each array, so a single sheet name and
   ' caption cover every variable. Both arrays start as Nothing, which & treats as an empty
   ' string.
   For VarNum As Integer = 1 To Tile
      sheetNameArray(1) = sheetNameArray(1) & StringTable.ReadString(1206448) & VarNum & StringTable.ReadString(279731)
      sheetCaptionArray(1) = sheetCaptionArray(1) & StringTable.ReadString(1206479) & VarNum & StringTable.ReadString(279731)
   Next
   With GlobalSettings.CurrentProcDataStorage
      Call .InitializeStorage(New Integer() {109}, intArray, 1, "", "", 110, 111, 112, 113, 114, 115, 116, 117, sheetNameArray, sheetCaptionArray, Nothing, _panelObjects, "")
   End With
   ' A nonempty FormError is copied to _outputLabel, which is what ExportPlotMatrix checks.
   If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then _outputLabel = GlobalSettings.CurrentProcDataStorage.FormError
End Sub

'*********************
'*  Define the Report Titlepage
'*********************
Private Sub SetPageTitles()
   GlobalSettings.CurrentSheetFormat.Anchored = 0
   _heOutput.Ptt.Title = Notes(1)
   _heOutput.Ptt.Line1a = Notes(10)
   ' Names the span from Aliases(1) to Aliases(_totalCount), with Notes(11) between them inside
   ' separators.
   _heOutput.Ptt.Line1b = Aliases(1) + StringTable.ReadString(50523) + Notes(11) + StringTable.ReadString(50523) + Aliases(_totalCount)
   _heOutput.Ptt.Line2a = Notes(12)
   _heOutput.Ptt.Line2b = Notes(13)
   _heOutput.Ptt.Line3a = ""
   _heOutput.Ptt.Line3b = ""
End Sub

Private Sub SetNotesFootnote()
   With _panel
      StyleMapper.AppendLine(.RichTextBox_Notes, Notes(33))
   End With
End Sub

Private Sub WriteStandardHeaders()
   AutoReportModule.SetReportTitleOnly(Notes(2), 0, _heOutput)
   ' Justifications come from _rulers(9) and are applied after the title and before the two header
   ' rows.
   AutoReportModule.ApplyRulerJustifications(_rulers(9), _heOutput)
   AutoReportModule.Invoke(Notes(16), 0, "", 0, Notes(5), 0, Notes(6), 0, _heOutput)
   AutoReportModule.Invoke(Notes(54), 0, Notes(4), 0, Notes(7), 0, Notes(7), 0, Notes(9), 0, _heOutput)
End Sub

#End Region

End Class
End Namespace
