' Fills a report with two titled picture sections, builds a two-column chart table from comparable
' entries, sets up the tab rulers those sections are laid out with, and starts the form data
' storage. InitializeRulers fills _rulerTypes, which both render methods pass to
' WriteHeaderSection, so the rulers must be set first. BuildCompTable sets _levelCount and reads
' _stepCount and _footnoteLines. RenderSecondPictureSection uses the same _stepCount and
' _footnoteLines when it writes its header.
Namespace Reporting
Partial Friend NotInheritable Class ChartPanelState

#Region "Global Declarations"

#End Region


    Private Sub RenderPictureSection()

        ' A zero or negative _endIndex writes nothing and leaves the ReportHandle flags as they
        ' were.
        If _endIndex > 0 Then

            ReportHandle.PictureSizeFlag = 1
            ReportHandle.FirstSectionTitle = 1
            ' With more than one label, the current sheet's first component label is appended to
            ' the title; otherwise a fixed string is used alone.
            If LabelCount > 1 Then
                TitleText = StringTable.ReadString(1378979) & Components(SheetIndex).Label(0)
            Else
                TitleText = StringTable.ReadString(756450)
            End If

            ' _endIndex is the section's row count and _noteLines its notes; the layout comes from
            ' the _rulerTypes set in InitializeRulers.
            AutoReportModule.WriteHeaderSection(_endIndex, TitleText, "", "", 1, 2, 14, _noteLines, _sectionTotal, _columnNames, _rulerTypes, _sections, ReportHandle, 0, Nothing, 0)
        End If

    End Sub


    ''' <summary>
    ''' Column 1 of each row is the adjusted sale price at step _adjustmentSteps minus the sale
    ''' price, and column 2 is AbsDollarAdj, in the order given by _orderArray; e.g. SalePriceAdj
    ''' 105000 and SalePrice 100000 give 5000.
    ''' </summary>
    Private Sub BuildCompTable()


        ' Twice the number of displayed rows, e.g. 3 rows give 6; it is passed to both
        ' ShowPlotEditor calls.
        _levelCount = _displayCount * 2

        Dim messageText As String = StringTable.ReadString(1378368) 'message
        Dim fileName As String = StringTable.ReadString(1378407) 'file_name
        Dim plotTitle As String = ""
        'Get the X axis title
        Dim xAxisTitle As String
        If LabelCount > 1 Then
            xAxisTitle = StringTable.ReadString(1379068) & Components(SheetIndex).Label(0)
        Else
            xAxisTitle = StringTable.ReadString(1379157)
        End If

        Dim yAxisTitle As String

        yAxisTitle = ""

        'Set up the data for the boxplot
        Dim plotData(_displayCount, 2) As Double

        'declare the label variables for the boxplot
        Dim rowLabels(_displayCount) As String

        ' The arrays are 1-based with index 0 unused; the field _currentIndex is the loop counter,
        ' so it ends at _displayCount + 1, or stays 1 when _displayCount is 0.
        For _currentIndex = 1 To _displayCount

            ' _avgLength and _upperBound are fields used as scratch, so after the loop they hold
            ' the last row's values.
            _avgLength = _compDataEntries(_orderArray(_currentIndex)).SalePriceAdj(_adjustmentSteps) - _compDataEntries(_orderArray(_currentIndex)).SalePrice

            plotData(_currentIndex, 1) = _avgLength

            _upperBound = _compDataEntries(_orderArray(_currentIndex)).AbsDollarAdj
            plotData(_currentIndex, 2) = _upperBound

            'Add to the row label array
            rowLabels(_currentIndex) = _compDataEntries(_orderArray(_currentIndex)).Label(0)
        Next

        ' Index 0 stays empty so the labels line up with the 1-based plot columns.
        Dim columnLabels(2) As String
        columnLabels(1) = StringTable.ReadString(1379216)
        columnLabels(2) = StringTable.ReadString(1379245)


        'call the data storage here
        BarChartRenderer.InitTwoWayData(_displayCount, 2, plotData, rowLabels, columnLabels, messageText, fileName, plotTitle, xAxisTitle, yAxisTitle, _boxPlotData, 0)

        'check the flag before trying to update
        If _borderWidth <> 0 Then
            ' Panel object indices 346 and 347 are kept in _priority and _zoomPercent, which still
            ' hold them once the call returns.
            _priority = 346
            _zoomPercent = 347

            BarChartRenderer.ShowPlotEditor(50, 0, _levelCount, _boxPlotData, _stepCount, _footnoteLines, _panelObjects(_priority).V(0), _panelObjects(_zoomPercent).V(0), _panelForm, _isVisible)
        End If

        ' This call is independent of the one above, so when both flags are nonzero the editor is
        ' shown twice, first with mode 0 and then with mode 3 and indices 362 and 363.
        If _shadowOffset <> 0 Then
            _priority = 362
            _zoomPercent = 363

            BarChartRenderer.ShowPlotEditor(50, 3, _levelCount, _boxPlotData, _stepCount, _footnoteLines, _panelObjects(_priority).V(0), _panelObjects(_zoomPercent).V(0), _panelForm, _isVisible)
        End If
    End Sub


    Private Sub RenderSecondPictureSection()

        ' Mirrors RenderPictureSection but is gated by _stepCount and uses _footnoteLines, the
        ' same values BuildCompTable hands to the plot editor.
        If _stepCount > 0 Then

            ReportHandle.PictureSizeFlag = 1
            ReportHandle.FirstSectionTitle = 1
            If LabelCount > 1 Then
                TitleText = StringTable.ReadString(1379278) & Components(SheetIndex).Label(0)
            Else
                TitleText = StringTable.ReadString(756389)
            End If

            AutoReportModule.WriteHeaderSection(_stepCount, TitleText, "", "", 1, 2, 14, _footnoteLines, _sectionTotal, _columnNames, _rulerTypes, _sections, ReportHandle, 0, Nothing, 0)
        End If

    End Sub

    Private Sub InitializeRulers()

        ' ReDim drops any earlier rulers; slots 1 to 15 are filled below and slot 0 is left unset.
        ReDim _rulerTypes(15)

        ' The second argument matches the number of tab positions set, and unused position slots
        ' are zero; the trailing values are per-tab settings.
        AutoReportModule.SetTabs(_rulerTypes(1), 2, 0.5, 2.0, 0, 0, 0, 0, 0, 0 _
                     , 0, 0, 0, 0, 0, 0) 'side borders 7.0 in.

        AutoReportModule.SetNineTabs(_rulerTypes(2), 9, 0.5, 2.4, 3.4, 4.4, 5.4, 6.4, 7.4, 7.7 _
                     , 7.8, 1, 1, 1, 1, 1, 1, 1, 1, 1) 'column heading

        AutoReportModule.SetTabs(_rulerTypes(4), 7, 0.5, 2.25, 3.25, 4.25, 5.25, 6.25, 7.0, 1 _
                       , 1, 1, 1, 1, 1, 1) 'increases

        AutoReportModule.SetNineTabs(_rulerTypes(6), 9, 0.5, 2.0, 3.0, 4.0, 5.0, 6.0, 7.0, 7.5 _
                        , 7.8, 0, 0, 0, 0, 0, 0, 0, 0, 0) 'double line

        ' Slots are filled out of order, which is harmless because each call writes only its own
        ' slot.
        AutoReportModule.SetElevenTabs(_rulerTypes(3), 11, 0.5, 1.5, 2.2, 3.25, 3.3, 4.35, 4.4, 5.45 _
                          , 5.5, 6.55, 6.6, 1, 0, 0, 1, 0, 1, 0 _
                                            , 1, 0, 1, 0) '  for vertical line on left and mid

        AutoReportModule.SetTabs(_rulerTypes(5), 2, 0.5, 4.35, 0, 0, 0, 0, 0, 1 _
                       , 1, 1, 1, 1, 1, 1) 'right border

        AutoReportModule.SetTabs(_rulerTypes(7), 7, 0.5, 2.7, 3.25, 4.25, 5.25, 6.25, 7.0, 0 _
                        , 0, 0, 0, 0, 0, 0) 'double line


        AutoReportModule.SetTabs(_rulerTypes(8), 7, 0.5, 2.4, 3.4, 4.4, 5.4, 6.4, 7, 1 _
                     , 1, 1, 1, 1, 1, 1) 'column heading

        AutoReportModule.SetTabs(_rulerTypes(9), 7, 0.5, 2.6, 4.0, 5.0, 6.0, 6.4, 7.0, 0 _
                        , 0, 0, 0, 0, 0, 0)

        AutoReportModule.SetElevenTabs(_rulerTypes(10), 11, 0.5, 1.7, _
                            2.4, 3.4, 4.65, 4.7, 5.95, 6, 7.25, 7.3, 7.75 _
                            , 1, 0, 0, 0 _
                                  , 1, 0, 1, 0 _
                                  , 1, 0, 1) 'tick border-- center column
        AutoReportModule.SetElevenTabs(_rulerTypes(11), 11, 0.5, 2.4, _
                           2.9, 3.4, 4.05, 4.7, 5.35, 6, 6.65, 7.3, 7.5, 1 _
                           , 0, 2, 0, 2 _
                                 , 0, 2, 0, 2 _
                                 , 0, 0) 'mid line top

        AutoReportModule.SetElevenTabs(_rulerTypes(12), 11, 0.5, 2.4, _
                             2.5, 3.4, 4.65, 4.7, 5.95, 6, 7.25, 7.3, 7.5, 1 _
                             , 0, 0, 0, 1 _
                                   , 0, 1, 0, 1 _
                                   , 0, 0) 'mid line bottom connector

        AutoReportModule.SetTabs(_rulerTypes(13), 7, 0.5, 1.6, 4.0, 5.0, 6.0, 6.4, 7.0, 0 _
                         , 0, 0, 0, 0, 0, 0) '-- right line bottom connector

        AutoReportModule.SetTabs(_rulerTypes(14), 6, 0.5, 2.25, 3.9, 4.4, 5.4, 5.7, 0.0, 0 _
                         , 0, 1, 1, 1, 0, 0) 'bottom ruler

        AutoReportModule.SetElevenTabs(_rulerTypes(15), 11, 0.5, 2.4, _
                            2.9, 4.05, 4.7, 5.35, 6, 6.65, 7.3, 7.5, 7.7, 1 _
                            , 0, 2, 2, 0 _
                                 , 2, 0, 2, 0 _
                                 , 0, 0) 'mid line top


    End Sub

    Private Sub ProcessFormData()

        Dim sectionTitles(4) As String
        Dim sectionNotes(4) As String
        ' OutputMode 0 or 1 picks one title and note pair, and every other mode picks the other.
        Select Case OutputMode
            Case 0, 1
                sectionTitles(1) = StringTable.ReadString(833857)
                sectionNotes(1) = StringTable.ReadString(1379369)

            Case Else
                sectionTitles(1) = StringTable.ReadString(977155)
                sectionNotes(1) = StringTable.ReadString(1379388)

        End Select
        ' Title 2 and notes 2 to 4 stay Nothing, and index 0 is unused in both arrays.
        sectionTitles(3) = StringTable.ReadString(1379419)
        sectionTitles(4) = StringTable.ReadString(1379468)
        GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {497, 498, 499, 500}, Nothing, LabelCount, StringTable.ReadString(1379519) & SheetIndex, StringTable.ReadString(1379530) & Components(SheetIndex).Label(0), 501, 502, 503, 504, 505, 506, 507, 508, sectionTitles, sectionNotes, Nothing, _panelObjects, "")

        ' A non-empty FormError replaces _unitText; otherwise _unitText keeps its earlier value.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then _unitText = GlobalSettings.CurrentProcDataStorage.FormError

    End Sub

End Class
End Namespace
