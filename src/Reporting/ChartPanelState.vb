' Drives one report run: PrintReport stores the caller's panel objects and form, loads column
' names, reads configuration and computes statistics, then loops once per component, processing
' form data and adjustments and emitting whichever tables and picture sections the flag fields
' select. The fields are shared state between PrintReport and the members it calls, so the loop
' index, flags and _unitText carry between steps instead of being passed as arguments. A non-empty
' _unitText after any checked step ends the run with a fatal message. Runtime errors raised after
' the handler is armed go to one error path that also restores the output view.
Namespace Reporting
Partial Friend NotInheritable Class ChartPanelState
   Dim SubtitleFlag As Integer
   Dim _minValue As Double
   Dim EndDate As Double
   Dim _meanValue As Double
   Dim _sampleName As String
   Dim _rowCount As Integer
   Dim _stdDeviation As Double
   Dim _medianValue As Double
   Dim _minAbsAdjustment As Double
   Dim _baseDistance As Double
   Dim _columnCount As Integer
   Dim _pageIndex As Integer
   Dim _adjustmentMode As Integer
   Dim _pageWidth As Integer
   Dim _fileName As String
   Dim _lineCount As Integer
   Dim _scaleFactor As Double
   Dim _difference As Double
   Dim _marginRight As Double
   Dim _marginTop As Double
   Dim _footerText As String
   Dim _headerHeight As Integer
   Dim _totalWidth As Double
   Dim _selectedValue As Values.ValueType
   Dim _selectedIndex As Integer
   Dim DateFormat As String
   Dim FooterSuffix As String
   Dim _fontSize As Integer
   Dim _gridRows As Integer
   Dim _euclidFormatIndex As Integer
   Dim FirstFormatIndex As Integer
   Dim TimeFormatIndex As Integer
   Dim SecondFormatIndex As Integer
   Dim _endColumn As Integer
   Dim _ratio As Double
   Dim _euclideanDistances() As Double
   Dim _minkowskiDistances() As Double
   Dim OutputMode As Integer
   Dim RecordCount As Integer
   Dim _averageCount As Integer
   Dim _residualsArray() As Double
   Dim _maxDistance As Double
   Dim TitleVariant As Integer
   Dim _formatText As String
   ''' <summary>
   ''' PrintReport uses any non-empty text here as a stop signal, checking it after
   ''' ReadConfiguration, ComputeStatistics and each ProcessFormData call.
   ''' </summary>
   Dim _unitText As String
   Dim _lowerBound As Double
   Dim _upperBound As Double
   Dim ReportHandle As Reporting2.HeType
   Dim _captionText As String
   Dim _itemCount As Integer
   Dim _cellTexts(,) As String
   Dim _cellValues(,) As Double
   Dim _exportPath As String
   Dim _exportFormat As Integer
   Dim _headerTexts(,) As String
   Dim _headerValues2(,) As Double
   Dim _groupCount As Integer
   Dim _boxPlotData As LegendDrawing.BoxPlotInStructure
   Dim _colorIndex As Integer
   Dim _dpi As Integer
   Dim _zoomPercent As Integer
   Dim _offsetX As Integer
   Dim _currentIndex As Integer
   Dim _lineWidth As Integer
   Dim _hitIndex As Integer
   Dim _selectionStart As Integer
   Dim RowIndex As Integer
   ''' <summary>
   ''' This is a field rather than a local, so the current sheet number stays visible to the other
   ''' members of this class while each pass of the PrintReport loop runs.
   ''' </summary>
   Dim SheetIndex As Integer
   Dim _scrollOffset As Integer
   Dim _pairIndex As Integer
   Dim RowMap() As Integer
   Dim _currentItemIndex As Integer
   Dim _varInfo As AppEnums.VarInfoType
   Dim _sortOrder As Integer
   Dim ValueSeries() As Double
   Dim _leftOffset As Double
   Dim _topOffset As Double
   Dim _minGroupSize As Integer
   Dim _maxGroupSize As Integer
   Dim _pendingCount As Integer
   Dim _rangeCount As Integer
   Dim _widthRatio As Double
   Dim _priority As Integer
   Dim _heightRatio As Double
   Dim _avgLength As Double
   Dim _levelCount As Integer
   Dim _activeCount As Integer
   Dim _revisionNumber As Integer
   Dim _threshold As Double
   Dim _startIndex As Integer
   Dim _endIndex As Integer
   Dim _stepCount As Integer
   ''' <summary>
   ''' This is the upper bound of the sheet loop, so Components must hold entries 1 through this
   ''' count; a value of 0 skips the loop while the header and section list are still written.
   ''' </summary>
   Dim LabelCount As Integer
   Dim _maxComparables As Integer
   Dim _colIndex As Integer
   Dim _pageRowIndex As Integer
   Dim _displayCount As Integer
   Dim _depthLimit As Integer
   Dim PageNumber As Integer
   Dim _labelDecimalsA As Integer
   Dim _entryCount As Integer
   Dim _tickCount As Integer
   Dim _adjustmentSteps As Integer
   Dim LastRowIndex As Integer
   Dim _marker As Integer
   Dim _maxDepth As Integer
   Dim _minDepth As Integer
   Dim _codeLines As Integer
   Dim _commentLines As Integer
   Dim _sourceName As String
   Dim _logLevel As Integer
   Dim _logTexts(,) As String
   Dim _logValues(,) As Double
   Dim _lastError As String
   Dim _errorCode As Integer
   Dim _reportTexts(,) As String
   Dim _reportValues(,) As Double
   ''' <summary>
   ''' LoadStringTable fills this array; element 1 becomes the page title, and the whole array is
   ''' later passed to ReadSectionList.
   ''' </summary>
   Dim _columnNames() As String
   Dim _rulerTypes() As Reporting2.RulerType
   Dim _monthlyRate As Double
   Dim SuffixText As String
   Dim _cellPadding As Double
   Dim _sectionTotal As Integer
   ''' <summary>
   ''' Declared with bounds 0 to 1, so it starts with two entries before ReadSectionList receives it
   ''' by reference.
   ''' </summary>
   Dim _sections(1) As Reporting2.SectionListType
   Dim _headerRows As Integer
   Dim _footerRows As Integer
   Dim _bodyRows As Integer
   Dim _leftMargin As Integer
   Dim _rightMargin As Integer
   Dim _topMargin As Integer
   Dim _bottomMargin As Integer
   Dim _borderWidth As Integer
   Dim _shadowOffset As Integer
   Dim ShowHeader As Integer
   Dim _focusIndex As Integer
   Dim _anchorIndex As Integer
   Dim _tabIndex As Integer
   Dim _groupIndex As Integer
   Dim _isVisible As Boolean = True
   Dim _rowSpan As Integer
   Dim _columnSpan As Integer
   ''' <summary>
   ''' This field and _maxHeight, _focusIndex, _tabIndex and _bodyRows act as switches: a section is
   ''' written only when the value is exactly 1, so a value of 2 skips it just as 0 does.
   ''' </summary>
   Dim _maxWidth As Integer
   Dim _maxHeight As Integer
   Dim ExtraValues() As Double
   Dim _orderArray() As Integer
   Dim _indexArray() As Integer
   Dim _maxRecords As Integer
   Dim _countArray() As Integer
   Dim _extraCount As Integer
   Dim TimeSuffix As String
   Dim _viewMode As Integer
   Dim _layoutMode As Integer
   Dim _selectedCount As Integer
   Dim _opacity As Double
   Dim _lineSpacing As Integer
   Dim _scaleX As Double
   Dim _scaleY As Double
   Dim IsInitialized As Integer
   Dim _stackDepth As Integer
   Dim _tileSize As Integer
   Dim _frameCount As Integer
   Dim StartColumn As Integer
   Dim EndColumn As Integer
   Dim _bufferSize As Integer
   Dim _bufferOffset As Integer
   Dim TitleText As String
   Dim HasDates As Integer
   Dim _fieldNames() As String
   Dim _labelNames() As String
   Dim _fontWeight As Integer
   Dim CurrentRow As Integer
   Dim _adjustments() As RegressionMatrices.AdjustmentItem
   Dim _primaryComp As RegressionMatrices.AdjustmentItem
   Dim _secondaryValue As Values.ValueType
   Dim _secondaryComp As RegressionMatrices.AdjustmentItem
   Dim _compFlags As Integer
   Dim _compNodeA As RegressionMatrices.AdjustmentItem
   Dim _compNodeB As RegressionMatrices.AdjustmentItem
   Dim _leftValue As Values.ValueType
   Dim _rightValue As Values.ValueType
   Dim _compNodeC As RegressionMatrices.AdjustmentItem
   Dim _compNodeD As RegressionMatrices.AdjustmentItem
   Dim _compIndex As Integer
   Dim _compCount As Integer
   Dim FirstRecord As RegressionMatrices.AdjustmentItem
   Dim _compNodeList() As RegressionMatrices.AdjustmentItem
   Dim _compNodeListB() As RegressionMatrices.AdjustmentItem
   Dim Records() As RegressionMatrices.AdjustmentItem
   Dim LastRecord As RegressionMatrices.AdjustmentItem
   Dim _compCurrent As RegressionMatrices.AdjustmentItem
   Dim _pivotValue As Values.ValueType
   Dim _pivotValues() As Values.ValueType
   Dim _titleLines(3) As String
   Dim _noteLines(3) As String
   Dim _footnoteLines(3) As String
   Dim _compDataEntries() As RegressionMatrices.CompDataType2
   Dim _totalScore As Double
   Dim _extraItems() As Object
   Dim Components() As RegressionMatrices.CompDataType2
   Dim _pageSizes() As Integer
   Dim _panelObjects() As Reporting2.PanelObjType
   Dim _panelForm As ZENDEZO.PanelFrm
   Dim _lastIndex As Integer


   ''' <summary>
   ''' Every parameter is ByRef, but only Num_Treats is read, and only PanelObj and f are stored
   ''' into fields for later steps.
   ''' </summary>
   Friend Sub PrintReport( _
   ByRef Num_Treats As Integer, _
   ByRef PanelObj() As Reporting2.PanelObjType, _
   ByRef f As ZENDEZO.PanelFrm _
   )
      Dim ierr As Integer

      ' Both references are kept in fields because the helper methods called below are
      ' parameterless and rely on them.
      _panelObjects = PanelObj
      _panelForm = f

      AutoReportModule.InitRuler(ReportHandle.TitleRuler)

      GlobalSettings.UpdateErrorCode = False
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      GlobalSettings.UpdateErrorCode = False
      ' This note is written before On Error is armed, so a failure here or on any earlier line is
      ' not routed to PROC_ERR.
      StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(53))
      On Error GoTo PROC_ERR

      ' This fills _columnNames, which the title assignment and ReadSectionList both depend on, so
      ' it must run before either of them.
      StringTables2.LoadStringTable(Num_Treats, _columnNames)

      ChartHelpers.PollForCancel()

      ReadConfiguration()

      ' The same text check follows ComputeStatistics and each ProcessFormData call, so whichever
      ' step first sets _unitText stops the run before any later step.
      If Len(_unitText) > 0 Then GoTo PROC_MSG

      ComputeStatistics()

      If Len(_unitText) > 0 Then GoTo PROC_MSG

      ' Rulers, document state and sheet format are reset once, before the loop, so every sheet is
      ' written into the same document.
      InitializeRulers()
      AutoReportModule.ResetDocumentState(ReportHandle)
      GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
      GlobalSettings.CurrentSheetFormat.Anchored = False

      AutoReportModule.ResetPageTitle(ReportHandle.Ptt)
      ReportHandle.Ptt.Title = _columnNames(1)

      For SheetIndex = 1 To LabelCount
         ' Set Document Content
         ReportHandle.Ptt.Line1a = StringTable.ReadString(1371341)
         ' Each sheet's second title line is the first label of its component, so
         ' Components(SheetIndex) must have a Label array starting at index 0.
         ReportHandle.Ptt.Line1b = Components(SheetIndex).Label(0)
         StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(976629) & CStr(SheetIndex))

         ProcessFormData()

         If Len(_unitText) > 0 Then GoTo PROC_MSG

         ComputeAdjustments()

         If _maxWidth = 1 Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1371374) & CStr(SheetIndex))
            WriteData()
         End If

         If _maxHeight = 1 Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1371443) & CStr(SheetIndex))
            WriteSeriesRows()
         End If

         If _focusIndex = 1 Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(976749) & CStr(SheetIndex))
            WriteComparison()
         End If

         If _tabIndex = 1 Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1371514) & CStr(SheetIndex))
            WriteRecords()
         End If

         If _bodyRows = 1 Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(976798) & CStr(SheetIndex))
            WriteAllCombinations()
         End If

         ' The three picture sections run when either value of their pair is non-zero; for
         ' example, _leftMargin = 0 and _rightMargin = 2 still builds the box plot, while both at
         ' 0 skips it.
         If (_leftMargin <> 0) Or (_rightMargin <> 0) Then
            ' The index is cleared on every pass so the builder starts from zero for each sheet
            ' instead of continuing from the previous sheet's count.
            _startIndex = 0 'Initialize for this row
            BuildBoxPlotData()
            ApplyPictureSettings()
         End If

         If (_borderWidth <> 0) Or (_shadowOffset <> 0) Then
            _stepCount = 0 'Initialize for this row
            BuildCompTable()
            RenderSecondPictureSection()
         End If

         If (_topMargin <> 0) Or (_bottomMargin <> 0) Then
            _endIndex = 0 'Initialize for this row
            BuildSecondTable()
            RenderPictureSection()
         End If
      Next SheetIndex

      ' The header is written only once, after all sheets are done, and a checked stop jumps past
      ' it.
      ProcDataHelpers.WriteReportHeader(_panelForm, ReportHandle, "")

      ' Set Document Content
      '-----------------------------------------------------

      ierr = 0
      ' ierr is set to 0 just before this call, which receives it by reference along with the
      ' section count and the arrays.
      AutoReportModule.ReadSectionList(ierr, _sectionTotal, _sections, _columnNames)

      ' Send the Document
      _panelForm.BuildProcSettingsReport(1, ReportHandle)

' Both the normal path and PROC_ERR end here, so the output view is restored and the cursor is
' reset on either route.
PROC_EXIT:

      Call AutoReportModule.RestoreOutputView(True)

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      Exit Sub

' After the error message, Resume jumps to PROC_EXIT, which clears the pending error and runs the
' shared cleanup.
PROC_ERR:

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      SeriesModule.ShowErrorMessage()
      Resume PROC_EXIT

' Reached only by the explicit GoTo checks; after the message, control reaches End Sub without
' passing through PROC_EXIT.
PROC_MSG:

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      SeriesModule.ShowFatalMessage(_unitText)

End Sub

End Class
End Namespace
