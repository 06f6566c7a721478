' Writes one observation-level table of a regression report, chosen by SectionMode, into the
' shared _reportState through AutoReportModule. BuildReport2 first exits when the observation
' count is too large, then registers the section list. It then walks every used observation, lets
' RegressionCalculations.ComputeObservationStats fill _currentObservation, and appends a formatted
' row for each observation the mode's filter accepts. Headers are written only when the first row
' is accepted, the number of rows is capped by a limit taken from _model.AllRows, and the layout
' is applied last. The loop position and the current row are kept in class fields rather than
' locals.
Namespace Reporting
  Partial Friend NotInheritable Class RegressionReport5
    Private Sub BuildReport2()

      'Summary:
      '  This subroutine handles all the output.

      'Declare Local Variables
      Dim J, RowCount As Integer
      ' R1 and C1 are only set and passed to WriteSectionList; a SectionMode outside 1 to 5 leaves
      ' both at zero and writes no section list.
      Dim R1, C1 As Integer

      ' This note is appended before the size check, so it appears even when the method exits
      ' early.
      StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1265990))

      ' Mode 5 scales the observation count by Rob.WCut, so Nobs 40 with WCut 3 gives 120 to
      ' compare with DefaultRowHeight. Exceeding the limit skips the section list, headers, rows
      ' and layout.
      If SectionMode = 5 Then
        If (_model.Nobs * _model.Rob.WCut) > GlobalSettings.DefaultRowHeight Then Exit Sub
      Else
        If _model.Nobs > GlobalSettings.DefaultRowHeight Then Exit Sub
      End If

      ' HeaderCount is reset so that the title and header lines are written again on the first
      ' accepted row of this call; after that it counts appended rows.
      HeaderCount = 0
      Select Case SectionMode
        Case 1
          R1 = 149
          C1 = 95
          AutoReportModule.WriteSectionList(R1, C1, SectionIndex, _sectionLists)
        Case 2
          R1 = 150
          C1 = 96
          AutoReportModule.WriteSectionList(R1, C1, SectionIndex, _sectionLists)
        Case 3
          R1 = 134
          C1 = 103
          AutoReportModule.WriteSectionList(R1, C1, SectionIndex, _sectionLists)
        Case 4
          R1 = 151
          C1 = 106
          AutoReportModule.WriteSectionList(R1, C1, SectionIndex, _sectionLists)
        Case 5
          R1 = 172
          C1 = 172
          AutoReportModule.WriteSectionList(R1, C1, SectionIndex, _sectionLists)
      End Select

      ' A DfBetasFlag of zero is replaced by 2 before any observation is computed; other values
      ' are kept.
      If _model.DfBetasFlag = 0 Then _model.DfBetasFlag = 2

      ' RowCount caps the number of accepted rows, not the number of observations visited. AllRows
      ' 0 or 1 allows all Nobs, 2 allows 50, 3 allows 100, and any other value allows 500.
      Select Case _model.AllRows
        Case 0, 1
          RowCount = _model.Nobs
        Case 2
          RowCount = 50
        Case 3
          RowCount = 100
        Case Else
          RowCount = 500
      End Select
      ' J counts accepted rows only; observations rejected by a mode's filter do not advance it.
      J = 0
      For _columnIndex = 1 To _model.Nobs

        ' Every 100th observation (100, 200, ...) polls for cancellation and appends a progress
        ' note giving the mode, the current index and Nobs.
        If (_columnIndex Mod 100) = 0 Then
          ChartHelpers.PollForCancel()
          StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1266037) & SectionMode & StringTable.ReadString(1266084) & _columnIndex & StringTable.ReadString(278327) & _model.Nobs)
        End If

        ' RowUsed maps the loop index to a data row; the number is shown later through Math.Abs,
        ' so its sign never reaches the table.
        _rowNumber = _model.ArrayData.RowUsed(_columnIndex)
        RegressionCalculations.ComputeObservationStats(_rowNumber, _currentObservation, _model)
        ' A fresh array for each observation keeps cells left blank, such as a skipped percentage,
        ' from carrying values over from the previous row; index 0 is never filled.
        _rowValues = New Object(7) {}

        ' SectionMode 5 has no branch here, so it writes its section list and layout but appends
        ' no rows.
        Select Case SectionMode
          Case 1
            ' VB Or evaluates both sides; a row is accepted when AllRows is at least 1 or when
            ' Estimate equals the -1.7E+308 marker.
            If _model.AllRows >= 1 Or _currentObservation.Estimate = -1.7E+308 Then
              J = J + 1
              ' The check comes after the increment, so with RowCount 50 the 51st accepted
              ' observation ends the loop and exactly 50 rows are written.
              If J > RowCount Then Exit For
              If HeaderCount = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(758975), 0, _reportState)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _model.ConfLevelStr & StringTable.ReadString(991125), 0, "", 0, _reportState)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(869781), 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1266214), 0, "", 0, _reportState)
                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, _model.Mdl.VLab(_model.YPos), 0, _model.Mdl.VLab(_model.YPos), 0, StringTable.ReadString(869781), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportState)
              End If
              HeaderCount = HeaderCount + 1
              _rowValues(1) = System.Math.Abs(_rowNumber)
              _rowValues(2) = ListSamples.FormatNumberValue(_currentObservation.Estimate, _model.Fmt(14))
              _rowValues(3) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.StandardError, _model.Fmt(14))
              ' Cases 1 and 2 differ only in their header text and in reading RangeBounds here
              ' versus RangeLimits.
              _rowValues(4) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.RangeBounds.SE, _model.Fmt(11))
              _rowValues(5) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.RangeBounds.Lower, _model.Fmt(14))
              _rowValues(6) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.RangeBounds.Upper, _model.Fmt(14))
              AutoReportModule.AppendValues(_rowValues(1), DefaultInt, _rowValues(2), DefaultInt, _rowValues(3), DefaultInt,
                                            _rowValues(4), DefaultInt, _rowValues(5), DefaultInt, _rowValues(6), DefaultInt, _reportState, "", 0)
            End If

          Case 2
            If _model.AllRows >= 1 Or _currentObservation.Estimate = -1.7E+308 Then
              J = J + 1
              If J > RowCount Then Exit For
              If HeaderCount = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(758975), 0, _reportState)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _model.ConfLevelStr & StringTable.ReadString(991125), 0, "", 0, _reportState)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _model.Mdl.VLab(_model.YPos), 0, "", 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1269666), 0, "", 0, _reportState)
                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(869781), 0, StringTable.ReadString(869781), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportState)
              End If
              HeaderCount = HeaderCount + 1
              _rowValues(1) = System.Math.Abs(_rowNumber)
              _rowValues(2) = ListSamples.FormatNumberValue(_currentObservation.Estimate, _model.Fmt(14))
              _rowValues(3) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.StandardError, _model.Fmt(14))
              _rowValues(4) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.RangeLimits.SE, _model.Fmt(11))
              _rowValues(5) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.RangeLimits.Lower, _model.Fmt(14))
              _rowValues(6) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.RangeLimits.Upper, _model.Fmt(14))
              AutoReportModule.AppendValues(_rowValues(1), DefaultInt, _rowValues(2), DefaultInt, _rowValues(3), DefaultInt,
                                            _rowValues(4), DefaultInt, _rowValues(5), DefaultInt, _rowValues(6), DefaultInt, _reportState, "", 0)
            End If

          Case 3
            If _model.AllRows >= 1 Or _currentObservation.Estimate = -1.7E+308 Then
              J = J + 1
              If J > RowCount Then Exit For
              If HeaderCount = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1269695), 0, _reportState)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(102285), 0, _reportState)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _model.Mdl.VLab(_model.YPos), 0, "", 0, "", 0, StringTable.ReadString(830375), 0, _reportState)
                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(869781), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(294830), 0, _reportState)
              End If
              HeaderCount = HeaderCount + 1
              _rowValues(1) = System.Math.Abs(_rowNumber)
              _rowValues(2) = ListSamples.FormatNumberValue(_currentObservation.Estimate, _model.Fmt(14))
              _rowValues(3) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.StandardError, _model.Fmt(14))
              _rowValues(4) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.Deviation, _model.Fmt(14))
              If _currentObservation.ObservationData.Variance >= 0.0# Then
                ' The root is taken only for a non-negative Variance; otherwise cell 6 stays
                ' Nothing.
                _rowValues(6) = ListSamples.FormatNumberValue(System.Math.Sqrt(System.Math.Abs(_currentObservation.ObservationData.Variance)), _model.Fmt(6))
              End If

              ' The percentage is computed only for an Estimate whose magnitude exceeds ChartScale
              ' and when neither value is the marker. Deviation 2 with Estimate 40 gives 5.
              If System.Math.Abs(_currentObservation.Estimate) > GlobalSettings.ChartScale And _currentObservation.Estimate <> -1.7E+308 And _currentObservation.ObservationData.Deviation <> -1.7E+308 Then
                _rowValues(5) = System.Math.Abs(_currentObservation.ObservationData.Deviation / _currentObservation.Estimate) * 100.0#
                ' Cell 5 first holds the raw Double and is then overwritten with its formatted
                ' text.
                _rowValues(5) = ListSamples.FormatNumberValue(_rowValues(5), _model.Fmt(2))
              End If
              ' Only cells 1 to 5 are passed in this mode.
              AutoReportModule.AppendValues(_rowValues(1), DefaultInt, _rowValues(2), DefaultInt, _rowValues(3), DefaultInt,
                                            _rowValues(4), DefaultInt, _rowValues(5), DefaultInt, _reportState, "", 0)
            End If

          Case 4
            ' And binds tighter than Or, so a row is accepted when AllRows is at least 1, or when
            ' the studentized residual exceeds 2 in magnitude and is not the marker. A value of
            ' -2.5 qualifies; a value of 1.9 does not.
            If _model.AllRows >= 1 Or System.Math.Abs(_currentObservation.ObservationData.StudentResidual) > 2.0# And _currentObservation.ObservationData.StudentResidual <> -1.7E+308 Then
              J = J + 1
              If J > RowCount Then Exit For
              If HeaderCount = 0 Then
                ' This mode writes a title and two header lines, where the other modes write
                ' three.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(649835), 0, _reportState)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(853738), 0, "", 0, StringTable.ReadString(888628), 0, _reportState)
                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(651509), 0, StringTable.ReadString(888635), 0, StringTable.ReadString(648392), 0, StringTable.ReadString(648366), 0, StringTable.ReadString(648349), 0, _reportState)
              End If
              HeaderCount = HeaderCount + 1
              _rowValues(1) = System.Math.Abs(_rowNumber)
              _rowValues(2) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.Residual, _model.Fmt(14))
              _rowValues(3) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.StudentResidual, _model.Fmt(14))
              _rowValues(4) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.Leverage, _model.Fmt(2))
              _rowValues(5) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.Distance, _model.Fmt(2))
              _rowValues(6) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.Influence, _model.Fmt(14))
              ' This mode fills all seven cells, with leverage, distance and ratio formatted using
              ' Fmt(2).
              _rowValues(7) = ListSamples.FormatNumberValue(_currentObservation.ObservationData.Ratio, _model.Fmt(2))
              AutoReportModule.AppendValues(_rowValues(1), DefaultInt, _rowValues(2), DefaultInt, _rowValues(3), DefaultInt,
                                            _rowValues(4), DefaultInt, _rowValues(5), DefaultInt, _rowValues(6), DefaultInt,
                                            _rowValues(7), DefaultInt, _reportState, "", 0)
            End If

        End Select

      Next

      ' The layout is applied even when no row was accepted and no header was written.
      AutoReportModule.ApplyReportLayout(_reportState, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.None2, "", "",
                                         AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double,
                                         1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
  End Class
End Namespace
