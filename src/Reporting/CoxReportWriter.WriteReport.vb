' Writes a residual listing for a Cox regression model into the report, one table per group of up
' to three active covariates. WritePages splits the covariates into groups and stores each group's
' bounds in the shared fields _colorIndex, _covariateCount and _lastIndex. It then calls
' WriteReport, which reads those fields to build the table's columns. _sectionCount selects
' whether the ResidS or the ResidSS residual set is printed. WriteRegressionRows sends each active
' covariate to BuildResidualPlot in turn.
Namespace Reporting
Partial Friend NotInheritable Class CoxReportWriter
#Region "Variable Declarations"
#End Region
    ''' <summary>
    ''' Reads the group bounds set by WritePages, so it must run after they are assigned.
    ''' _printedCount is reset on each call, so every covariate group gets its own title and header
    ''' rows.
    ''' </summary>
    Private Sub WriteReport()
        If _sectionCount = 1 Then
            _degreesOfFreedom = 38
        Else
            _degreesOfFreedom = 41
        End If
        _printedCount = 0
        ' Rows are visited in stored order when TimeColumn is 1. Otherwise each row's Order value
        ' gives the row actually printed at that position.
        For _rowIndex = 1 To _parameters.EventColumn
            ' Checks for cancellation once every ten rows, not on every row.
            If _rowIndex Mod 10 = 0 Then ChartHelpers.PollForCancel()
            If _parameters.TimeColumn = 1 Then
                _currentRow = _rowIndex
            Else
                _currentRow = _regressionRows(_rowIndex).Order
            End If
            With _regressionRows(_currentRow)
                _marginLeft = 0

                ' Only rows with Censor equal to 1 are listed. _marginLeft is set to 1 as a flag
                ' once such a row's values are built.
                If .Censor = 1 Then
                    ReDim _rowValues(8)
                    _rowValues(1) = CStr(.Row)
                    If .Censor = 0 Then _
              _rowValues(1) = _rowValues(1) & StringTable.ReadString(393449)
                    _rowValues(2) = ListSamples.FormatNumberValue(.Time, _formats(8))
                    _headerRowIndex = 1
                    ' Each covariate in the group takes two slots: a formatted residual and a bar
                    ' gauge 15 characters wide, scaled by the model's largest residual for that
                    ' covariate. For a full group of three, _headerRowIndex steps through 3, 5 and
                    ' 7, filling slots 3 to 8. A final group of one fills only slots 3 and 4.
                    For _residualIndex = _covariateCount To _lastIndex
                        _headerRowIndex = _headerRowIndex + 2
                        If _sectionCount = 1 Then
                            _rowValues(_headerRowIndex) = ListSamples.FormatNumberValue(.ResidS(_residualIndex), _formats(7))
                            _rowValues(_headerRowIndex + 1) = ListSamples.BuildBarGauge(Math.Abs(.ResidS(_residualIndex)), _coxModel.MaxResidS(_residualIndex), 15)
                        Else
                            _rowValues(_headerRowIndex) = ListSamples.FormatNumberValue(.ResidSS(_residualIndex), _formats(7))
                            _rowValues(_headerRowIndex + 1) = ListSamples.BuildBarGauge(Math.Abs(.ResidSS(_residualIndex)), _coxModel.MaxResidSS(_residualIndex), 15)
                        End If
                    Next _residualIndex
                    _marginLeft = 1
                End If
                If _marginLeft = 1 Then
                    ' The title and the two header rows are written just before the group's first
                    ' listed row. If no row has Censor equal to 1, the group gets no title or
                    ' header.
                    If _printedCount = 0 Then
                        If _sectionCount = 1 Then
                            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(666649))
                            ' Groups after the first (_colorIndex not 1) have an extra string
                            ' added to the report title.
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666649) & If(_colorIndex <> 1, StringTable.ReadString(295487), ""), 0, _heResult)
                        Else
                            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(666690))
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666690) & If(_colorIndex <> 1, StringTable.ReadString(295487), ""), 0, _heResult)
                        End If
                        AutoReportModule.ApplyRulerJustifications(_rulers(16), _heResult)
                        ReDim _headerValues(8)
                        ReDim _columnValues(8)
                        _columnValues(1) = StringTable.ReadString(525881)
                        _headerValues(2) = ""
                        _columnValues(2) = _parameters.Caption
                        _headerRowIndex = 1
                        For _residualIndex = _covariateCount To _lastIndex
                            _headerRowIndex = _headerRowIndex + 2
                            _headerValues(_headerRowIndex) = StringTable.ReadString(58383)
                            ' A covariate label of 10 characters or fewer is used as it stands. A
                            ' longer label is replaced by a fixed string followed by the
                            ' covariate's number.
                            If Len(_parameters.ModelKind.df(_coxModel.XDNum(_residualIndex)).Label) <= 10 Then
                                _columnValues(_headerRowIndex) = _parameters.ModelKind.df(_coxModel.XDNum(_residualIndex)).Label
                            Else
                                _columnValues(_headerRowIndex) = StringTable.ReadString(2942) & CStr(_coxModel.XDNum(_residualIndex))
                            End If
                        Next _residualIndex
                        AutoReportModule.Invoke(_headerValues(1), 0, _headerValues(2), 0, _headerValues(3), 0, _
                        _headerValues(4), 0, _headerValues(5), 0, _headerValues(6), 0, _headerValues(7), 0, _
                        _headerValues(8), 0, _heResult)
                        AutoReportModule.Invoke(_columnValues(1), 0, _columnValues(2), 0, _columnValues(3), 0, _
                        _columnValues(4), 0, _columnValues(5), 0, _columnValues(6), 0, _columnValues(7), 0, _
                        _columnValues(8), 0, _heResult)
                    End If
                    ' The row number and the residual and gauge slots use ValuePrecision; the time
                    ' slot and the first residual slot use 0.
                    AutoReportModule.AppendValues(_rowValues(1), ValuePrecision, _rowValues(2), 0, _rowValues(3), 0, _
                      _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _
                      _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, _heResult, "", 0)
                    _printedCount = _printedCount + 1
                End If
            End With
        Next _rowIndex
        Dim DF(2) As Integer
        DF(0) = 3
        DF(1) = 5
        DF(2) = 7
        AutoReportModule.SetDefaultColumnSpacings(DF, _heResult)
        ' The first group uses the Default2 block layout, and later groups use ResidualStyle. All
        ' other layout arguments are the same.
        If _colorIndex = 1 Then
            AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        Else
            AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.ResidualStyle, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub
    Private Sub WritePages()
        ' Nothing is written when EventColumn is larger than GlobalSettings.DefaultRowHeight.
        If _parameters.EventColumn > GlobalSettings.DefaultRowHeight Then Exit Sub
        _selectedIndex = 3
        _heResult.FirstSectionTitle = 1
        For _colorIndex = 1 To _coxModel.NumActiveXs Step _selectedIndex
            _covariateCount = _colorIndex
            _lastIndex = _covariateCount + _selectedIndex - 1
            If _lastIndex > _coxModel.NumActiveXs Then _lastIndex = _coxModel.NumActiveXs
            WriteReport()
        Next _colorIndex
    End Sub
    ''' <summary>
    ''' Calls BuildResidualPlot once for each active covariate, from 1 to NumActiveXs. NameToSave is
    ''' passed by reference through every call.
    ''' </summary>
    Private Sub WriteRegressionRows(BChar As Integer, EChar As Integer, CharWidth As Integer, WidthInWMF As Integer, _
  ByRef NameToSave As RegressionModule.WmfNameType)
        For X As Integer = 1 To _coxModel.NumActiveXs
            BuildResidualPlot(X, BChar, EChar, CharWidth, WidthInWMF, NameToSave)
        Next X
    End Sub

End Class
End Namespace
