' Builds two table sections in the shared Document, one row per record, walking records 1 through
' _dataSet.EventColumn. Each sub picks a record by loop position, or through its Order field when
' _dataSet.TimeColumn is not 1, formats its fields into the class-level _rowValues array and
' passes the row to AutoReportModule.AppendValues. Header rows are written only while PageNumber
' is still 0, so they come once, before the first data row. Both subs end by applying the same
' keep-together layout to the Document.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class AnalysisState
    ''' <summary>
    ''' The first header row of the residual table, sized to indexes 0 to 8 with index 0 unused;
    ''' slots never assigned reach AutoReportModule.Invoke as Nothing.
    ''' </summary>
    Private CachedValues As Object()
    ''' <summary>
    ''' The second header row of the residual table, laid out like CachedValues.
    ''' </summary>
    Private ExtraValues As Object()

''' <summary>
''' Writes one row per record with three residual values, each followed by a bar gauge.
''' </summary>
Private Sub WriteRecords()

             REM Print Report Section  
             PageNumber = 0  
             ' PageNumber is reset above, so the header block below runs only on the first pass of
             ' this loop.
             For BarCount = 1 To _dataSet.EventColumn  
                 ' Cancellation is polled on every tenth row, for example at BarCount 10, 20 and
                 ' 30, and not on every row.
                 If ((BarCount Mod 10) = 0) Then
                    Call ChartHelpers.PollForCancel()
                 End If
                
                 ' When TimeColumn is 1, rows print in stored order; otherwise record BarCount
                 ' supplies, through Order, the index of the record to print.
                 If (_dataSet.TimeColumn = 1) Then 
                     _rowIndex = BarCount  
                 Else 
                     _rowIndex = _records(BarCount).Order 
                 End If

                 With _records(_rowIndex)
                     ReDim _rowValues(8)
                     _rowValues(1) = .Row
                     ' A Censor value of 0 appends a fixed marker string to the row label.
                     If (.Censor = 0) Then
                        _rowValues(1) = _rowValues(1) & StringTable.ReadString(393449)
                     End If

                     _rowValues(2) = ListSamples.FormatNumberValue(.Time, _formatStrings(8))

                     _rowValues(3) = ListSamples.FormatNumberValue(.ResidC, _formatStrings(2))

                     ' The gauge is built from the absolute residual, so negative and positive
                     ' residuals of the same size get the same gauge, measured against the model's
                     ' maximum for that residual kind.
                     _rowValues(4) = ListSamples.BuildBarGauge(Abs(.ResidC), _model.MaxResidC, 15)

                     _rowValues(5) = ListSamples.FormatNumberValue(.ResidM, _formatStrings(2))
                     _rowValues(6) = ListSamples.BuildBarGauge(Abs(.ResidM), _model.MaxResidM, 15)

                     _rowValues(7) = ListSamples.FormatNumberValue(.ResidD, _formatStrings(2))
                     _rowValues(8) = ListSamples.BuildBarGauge(Abs(.ResidD), _model.MaxResidD, 15)
                 End With

                 If (PageNumber = 0) Then

                 Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(989435))
                 Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, Document)
                 Call AutoReportModule.ApplyRulerJustifications(_rulers(16), Document)

                 ' The arrays are rebuilt here so that no values from an earlier call carry over
                 ' into this header.
                 ReDim CachedValues(8)
                 ReDim ExtraValues(8)
		          ExtraValues(1) = StringTable.ReadString(525881)   
                  CachedValues(2) = ""
                  ExtraValues(2) = _dataSet.Caption

                 PageNumber2 = 3
		    CachedValues(3) = StringTable.ReadString(989468)   
                 ExtraValues(3) = StringTable.ReadString(58383)   

		    CachedValues(5) = StringTable.ReadString(989414)   
                 ExtraValues(5) = StringTable.ReadString(58383)   

		    CachedValues(7) = StringTable.ReadString(979461)   
                 ExtraValues(7) = StringTable.ReadString(58383)   

                 ' The two header rows are written in order: CachedValues first, then ExtraValues.
                 Call AutoReportModule.Invoke(CachedValues(1), 0, CachedValues(2), 0, CachedValues(3), 0, CachedValues(4), 0, CachedValues(5), 0, CachedValues(6), 0, CachedValues(7), 0, CachedValues(8), 0, Document)
                 Call AutoReportModule.Invoke(ExtraValues(1), 0, ExtraValues(2), 0, ExtraValues(3), 0, ExtraValues(4), 0, ExtraValues(5), 0, ExtraValues(6), 0, ExtraValues(7), 0, ExtraValues(8), 0, Document)
             End If

             ' Runs for every record, after the header has been written on the first pass.
             Call AutoReportModule.AppendValues(_rowValues(1), ValuePrecision, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, Document, "", 0) 
             PageNumber = PageNumber + 1  
           Next BarCount

           Dim Spacings(2) As Integer
           Spacings(0) = 3
           Spacings(1) = 5
           Spacings(2) = 7
           ' These spacings are set after all rows have been appended.
           Call AutoReportModule.SetDefaultColumnSpacings(Spacings, Document)
           ' The layout is applied once, after the whole table is complete.
           Call AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
       
    
    REM END OF PRINT REPORT SECTION 
 End Sub

''' <summary>
''' Writes one row per record with H0, Xb and ExpXB, plus two values derived from them.
''' </summary>
Private Sub WriteRiskRecords()

              ' If the record count exceeds GlobalSettings.DefaultRowHeight, this section is
              ' skipped entirely and the Document is left untouched.
              If (_dataSet.EventColumn > GlobalSettings.DefaultRowHeight) Then
                  Exit Sub
              End If

              PageNumber = 0  
              For BarCount = 1 To _dataSet.EventColumn  
                  If ((BarCount Mod 10) = 0) Then
                    Call ChartHelpers.PollForCancel()
                  End If
                
                  If (_dataSet.TimeColumn = 1) Then 
                      _rowIndex = BarCount  
                  Else 
                      _rowIndex = _records(BarCount).Order 
                  End If

                  ' Three header rows are written before the first record, and the cancel check
                  ' also runs here on top of the check every ten rows.
                  If (PageNumber = 0) Then
                      Call ChartHelpers.PollForCancel()
                      Call AutoReportModule.ApplyRulerJustifications(_rulers(9), Document)
                      Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(587377), 0, Document)

                      Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(828412), 0, StringTable.ReadString(167493), _
                                     0, StringTable.ReadString(102302), 0, StringTable.ReadString(828412), _
                                     0, StringTable.ReadString(828412), 0, Document)
                      Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(633428), _
                                     0, StringTable.ReadString(989487), _
                                     0, StringTable.ReadString(911510), _
                                     0, StringTable.ReadString(938649), _
                                     0, StringTable.ReadString(225716), 0, Document)
                      Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, _
                                     _dataSet.Caption, 0, _
                                     StringTable.ReadString(938649), 0, _
                                     StringTable.ReadString(667385), 0, _
                                     StringTable.ReadString(667390), 0, _
                                     StringTable.ReadString(989506), 0, _
                                     StringTable.ReadString(989519), 0, Document)
                  End If
                  PageNumber = PageNumber + 1  

                  ' _rowValues is rebuilt for each row, so no value from the previous record
                  ' carries over.
                  ReDim _rowValues(8)
                  With _records(_rowIndex)
                      _rowValues(1) = .Row
                      _rowValues(2) = ListSamples.FormatNumberValue(.Time, _formatStrings(8))
                      If (.Censor = 0) Then
                         _rowValues(1) = _rowValues(1) & StringTable.ReadString(393449)
                      End If
                      _rowValues(3) = ListSamples.FormatNumberValue(.H0, _formatStrings(7))
                      _rowValues(4) = ListSamples.FormatNumberValue(.Xb, _formatStrings(7))
                      _rowValues(5) = ListSamples.FormatNumberValue(.ExpXB, _formatStrings(7))
                      ' The product is taken inside the With block, while H0 and ExpXB are in
                      ' scope. For example, H0 = 0.5 and ExpXB = 2 give 1.0.
                      Exposure = .H0 * .ExpXB
                  End With
                  _rowValues(6) = ListSamples.FormatNumberValue(Exposure, _formatStrings(7))
                  ' Exposure is reused to hold Exp of the negated product. For the example above,
                  ' Exp(-1.0) is about 0.3679, which fills column 7.
                  Exposure = Exp(-Exposure)
                  _rowValues(7) = ListSamples.FormatNumberValue(Exposure, _formatStrings(7))

                  Call AutoReportModule.AppendValues(_rowValues(1), ValuePrecision, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Document, "", 0) 
              Next BarCount

           ' Applied after the loop, so the layout covers every appended row.
           Call AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
       
    
    REM END OF PRINT REPORT SECTION 
 End Sub


End Class
End Namespace
