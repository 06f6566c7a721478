' Writes bootstrap confidence-interval tables for a regression report, plus a per-predictor
' summary of variance inflation and inverse-diagonal values. WriteReport picks one table by ID: 0
' for coefficients, 1 for YCL values and 2 for YPL values of the rows listed by NumRows.YMissing.
' It sends every row through RegressionReport3.WriteBootSummaryRows with the same percentage
' levels, then adds footers, lays the block out and may add a chart section. Both methods share
' class fields such as _reportWriter, TableRowCount, _dataPath and the loop-counter fields, so
' each resets TableRowCount before writing.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

   Private Sub WriteReport(ByVal ID As Integer)
      ' IDs 1 and 2 list only the YMissing rows, so with none of them nothing is written, not even
      ' the note.
      If (ID=1 Or ID=2) And _model.NumRows.YMissing<=0 Then Exit Sub
      Dim Alpha1() As Double
      Dim SRes As String

      StyleMapper.AppendLine(_panel.RichTextBox_Notes,StringTable.ReadString(1214631))

      _alphaTicks=SpecialFunctions.Add(6,_model.BT.NAlphas)
      TableRowCount=0

      ' Alpha1 is filled from index 1 to NAlphas, matching BT.Alpha, and element 0 is left unused.
      ReDim Alpha1(_model.BT.NAlphas)
      For _decimalPlaces = 1 To _model.BT.NAlphas
         ' Only an alpha strictly between 0 and 1 becomes a percentage, so 0.05 gives 95. Any
         ' other value is stored as -1.7E+308 instead.
         If _model.BT.Alpha(_decimalPlaces) > 0.0 And _model.BT.Alpha(_decimalPlaces) < 1.0 Then
            Alpha1(_decimalPlaces) = (1.0 - _model.BT.Alpha(_decimalPlaces)) * 100.0
         Else
            Alpha1(_decimalPlaces) = -1.7E+308
         End If
      Next
      Select Case ID
         Case Is = 0
            WriteTitlePage(StringTable.ReadString(1165951))
            ' When BT.Trouble is nonzero, only the message is written and laid out, and the method
            ' returns before the footers and the chart section.
            If _model.BT.Trouble <> 0 Then
               AutoReportModule.AppendFormattedNumber("",0,_reportWriter,3)
               AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1164993),0,_reportWriter,3)
               AutoReportModule.ApplyKeepTogetherLayout(_reportWriter,MatrixPrintHelpers.Defaults.Left,True,"","",AutoReportModule.BlockKind.Default2,ZENDEZO.Enums._Precision.Double,1.0F,0.25F,0.5F,1,0.5F,0.5F,0.5F,0.5F,0.25F,0.25F,0.25F,0.5F,0.5F)
               Exit Sub
            End If
            ' Position 0 uses B(0) and is written only when BT.NoInt is 0. Positions 1 to NAX map
            ' through Indices to the model column, which also picks the XLab label.
            For _blockIndex = 0 To _model.NAX
               If _blockIndex = 0 Then
                  If _model.BT.NoInt=0 Then
                     SRes = StringTable.ReadString(341265)
                     RegressionReport3.WriteBootSummaryRows(SRes,_model.Fmt(1),_model.Fmt(8),_model.Fmt(7),_model.BT.MRB.B(0),_model.BT.NAlphas,Alpha1,ZeroPad,_reportWriter)
                     TableRowCount = TableRowCount+1
                  End If
               Else
                  _rowIndex = _model.Indices(_blockIndex)
                  _dataPath = StringTable.ReadString(1268968) & _model.Mdl.XLab(_rowIndex) & StringTable.ReadString(37224)
                  RegressionReport3.WriteBootSummaryRows(_dataPath,_model.Fmt(1),_model.Fmt(8),_model.Fmt(7),_model.BT.MRB.B(_rowIndex),_model.BT.NAlphas,Alpha1,ZeroPad,_reportWriter)
                  TableRowCount = TableRowCount+1
               End If
            Next
         Case Is = 1
            WriteTitlePage(StringTable.ReadString(1268973))
            ' Each row is labelled with its number from RowNY and uses format Fmt(14) where the
            ' coefficient table uses Fmt(1). The field _decimalPlaces serves here as the loop
            ' counter.
            For _decimalPlaces = 1 To _model.NumRows.YMissing
               _dataPath = StringTable.ReadString(1165373) & _model.Mdl.VLab(_model.YPos) & StringTable.ReadString(1266665) & CStr(_model.ArrayData.RowNY(_decimalPlaces))
               RegressionReport3.WriteBootSummaryRows(_dataPath,_model.Fmt(14),_model.Fmt(8),_model.Fmt(7),_model.BT.MRB.YCL(_decimalPlaces),_model.BT.NAlphas,Alpha1,ZeroPad,_reportWriter)
               TableRowCount = TableRowCount+1
            Next
         Case Is = 2
            WriteTitlePage(StringTable.ReadString(1269074))
            For _decimalPlaces = 1 To _model.NumRows.YMissing
               _dataPath = StringTable.ReadString(1050181) & _model.Mdl.VLab(_model.YPos) & StringTable.ReadString(1266665) & CStr(_model.ArrayData.RowNY(_decimalPlaces))
               RegressionReport3.WriteBootSummaryRows(_dataPath,_model.Fmt(14),_model.Fmt(8),_model.Fmt(7),_model.BT.MRB.YPL(_decimalPlaces),_model.BT.NAlphas,Alpha1,ZeroPad,_reportWriter)
               TableRowCount = TableRowCount+1
            Next
      End Select

      If _model.BT.Method=0 Then
         _dataPath = StringTable.ReadString(868294)
      Else
         _dataPath = StringTable.ReadString(58383)
      End If

      If _model.BT.CL_Type=0 Then
         _outputPath = StringTable.ReadString(148695)
      Else
         _outputPath = StringTable.ReadString(954008)
      End If

      ' The seven parts alternate fixed text with the replicate count Nb, the method text picked
      ' from BT.Method and the interval text picked from BT.CL_Type.
      Dim Info() As String = New String(6) {}
      Info(0) = StringTable.ReadString(1165410)
      Info(1) = CStr(_model.BT.Nb)
      Info(2) = StringTable.ReadString(1165471)
      Info(3) = _dataPath
      Info(4) = StringTable.ReadString(1165512)
      Info(5) = _outputPath
      Info(6) = StringTable.ReadString(37484)
      _dataPath = String.Concat(Info)
      AutoReportModule.AddFooterText(_dataPath,0,_reportWriter,0)

      _dataPath = TextBuilder.FormatSeed(_model.BT.RandomSeed,_model.BT.SeedWasGenerated,StringTable.ReadString(566560)) & StringTable.ReadString(201514)
      AutoReportModule.AddFooterText(_dataPath,0,_reportWriter,0)

      ' The shared path fields are cleared so that later writers sharing them do not pick up
      ' footer text.
      _dataPath = ""
      _outputPath = ""
      Dim t() As Integer
      ' Columns 2 and 3 have their spacing scaled by 0.5.
      ReDim t(1)
      t(0) = 2
      t(1) = 3
      AutoReportModule.ScaleColumnSpacings(t,0.5F,_reportWriter)
      AutoReportModule.SetColumnFormats(4,AutoReportModule.AutoDecimalFormatSpec.None2,_reportWriter)

      AutoReportModule.ApplyKeepTogetherLayout(_reportWriter,MatrixPrintHelpers.Defaults.Left,False,"","",AutoReportModule.BlockKind.Default2,ZENDEZO.Enums._Precision.Double,1.0F,0.25F,0.5F,1,0.5F,0.5F,0.5F,0.5F,0.25F,0.25F,0.25F,0.5F,0.5F)
      ' The chart section is built only when the first value of panel object 3 is nonzero.
      ' SyncState runs only if WriteSection left _lineCount2 above zero.
      If _panelObjects(3).V(0) <> 0 Then
         ReDim _labelNames(4)
         WriteSection(ID)
         If _lineCount2 > 0 Then
            _reportWriter.PictureSizeFlag=_model.PictureSizeFlag
            _reportWriter.FirstSectionTitle=1
            ' The three cases differ only in the title string passed to SyncState.
            Select Case ID
               Case Is = 0
                  SRes = StringTable.ReadString(1165575)
                  AutoReportModule.SyncState(_lineCount2,SRes,212,212,3,_labelNames,_sectionCount,_labels,_rulers,_sections,_reportWriter)
               Case Is = 1
                  SRes = StringTable.ReadString(1269187)
                  AutoReportModule.SyncState(_lineCount2,SRes,212,212,3,_labelNames,_sectionCount,_labels,_rulers,_sections,_reportWriter)
               Case Is = 2
                  SRes = StringTable.ReadString(1269266)
                  AutoReportModule.SyncState(_lineCount2,SRes,212,212,3,_labelNames,_sectionCount,_labels,_rulers,_sections,_reportWriter)
            End Select
         End If
      End If
   End Sub
   Private Sub WriteSummary()

      StyleMapper.AppendLine(_panel.RichTextBox_Notes,StringTable.ReadString(887352))
      TableRowCount=0

      ' Counting starts at 1, so this table has no position-0 row.
      For _blockIndex = 1 To _model.NAX
         _rowIndex = _model.Indices(_blockIndex)
         ' Because TableRowCount was reset to 0 above, the title and the three header rows are
         ' written once, before the first predictor. If NAX is below 1, no header is written, but
         ' the layout below still runs.
         If TableRowCount=0 Then
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887352),0,_reportWriter)
            AutoReportModule.Invoke("",0,StringTable.ReadString(423052),0,StringTable.ReadString(656345),0,"",0,StringTable.ReadString(888635),0,_reportWriter)
            AutoReportModule.Invoke(StringTable.ReadString(856006),0,StringTable.ReadString(877102),0,StringTable.ReadString(1214778),0,"",0,StringTable.ReadString(1060780),0,_reportWriter)
            AutoReportModule.Invoke(StringTable.ReadString(1211891),0,StringTable.ReadString(843851),0,StringTable.ReadString(1211952),0,StringTable.ReadString(877146),0,StringTable.ReadString(1214816),0,_reportWriter)
         End If
         TableRowCount = TableRowCount+1
         ' Slots 0 and 6 stay Nothing, and slot 1 holds the predictor label.
         _rowValues2 = New Object(6) {}
         _rowValues2(1) = _model.Mdl.XLab(_rowIndex)
         _rowValues2(2) = ListSamples.FormatNumberValue(_model.Mat.VarianceInflation(_rowIndex),_model.Fmt(8))
         ' The guard avoids dividing by zero or a negative value, and such rows leave columns 3
         ' and 4 empty. For a value of 4, column 3 is 1 − 1/4 = 0.75 and column 4 works out to 1/4
         ' = 0.25.
         If _model.Mat.VarianceInflation(_rowIndex) > 0.0 Then
            _rowValues2(3) = ListSamples.FormatNumberValue(1.0 - 1.0 / _model.Mat.VarianceInflation(_rowIndex),_model.Fmt(2))
            _rowValues2(4) = ListSamples.FormatNumberValue(1.0 - (1.0 - 1.0 / _model.Mat.VarianceInflation(_rowIndex)),_model.Fmt(2))
         End If
         _rowValues2(5) = ListSamples.FormatNumberValue(_model.Mat.InvDiag(_rowIndex),_model.Fmt(13))
         AutoReportModule.AddModelRow(5,_model.SkipChars,_rowValues2,ZeroPad,_reportWriter)
      Next
      AutoReportModule.ApplyKeepTogetherLayout(_reportWriter,MatrixPrintHelpers.Defaults.Center,True,"","",AutoReportModule.BlockKind.Default2,ZENDEZO.Enums._Precision.Double,1.0F,0.25F,0.5F,1,0.5F,0.5F,0.5F,0.5F,0.25F,0.25F,0.25F,0.5F,0.5F)
   End Sub
End Class
End Namespace
