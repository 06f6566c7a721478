' Builds a per-group summary table in _reportBuffer. A title, tab ruler and four heading lines are
' written on the first loop pass only. Then one row is appended per group, holding the group's
' first name, its observation count, three critical-limit values converted with ConvertAngleUnits,
' and three effect-limit values used as stored. When ShowNotes is set, three footer lines follow.
' A final layout call then applies to the whole buffer.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder7

#Region "WriteGroupTable"

        Private Sub WriteGroupTable()
            ' Resetting the flag to 1 makes the header appear in the first pass only; when
            ' NumGroups is below 1 the loop never runs, so no title or headings are written,
            ' though notes and layout still are.
            _firstPass = 1
            ' _groupIndex is a class field, and it indexes both GroupRecords and _dataPoints, so
            ' both need entries 1 through NumGroups.
            For _groupIndex = 1 To _settings.NumGroups
                If _firstPass = 1 Then
                    SetReportTitleOnly(StringTable.ReadString(965715) & _settings.HeadingVar, 0, _reportBuffer)
                    ' Eight tab stops on ruler 2 must be set and justified before the heading
                    ' lines that rely on them.
                    SetEightTabs(_rulers(2), 8, 0.5, 1.8, 2.7, 3.6, 4.6, 5.4, 6.3, 7.2, 0,
                                 1, 1, 1, 1, 1, 1, 1)
                    ApplyRulerJustifications(_rulers(2), _reportBuffer)
                    ' Each heading line passes a first cell plus eight column cells, matching the
                    ' row layout below; the last line puts HeadingGrp in the first cell.
                    Invoke("", 0, "", 0, "", 0, StringTable.ReadString(370220) & _settings.CAlphaStr, 0,
                           StringTable.ReadString(370291) & _settings.CAlphaStr, 0, "", 0, StringTable.ReadString(370220) _
                           & _settings.CAlphaStr, 0, StringTable.ReadString(370291) & _settings.CAlphaStr, 0, _reportBuffer)
                    Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(865795),
                           0, StringTable.ReadString(865795), 0, StringTable.ReadString(965798), 0, StringTable.ReadString(865795), 0,
                           StringTable.ReadString(865795), 0, _reportBuffer)
                    Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(185055), 0, StringTable.ReadString(848905),
                           0, StringTable.ReadString(848905), 0, StringTable.ReadString(965817), 0, StringTable.ReadString(848905), 0,
                           StringTable.ReadString(848905), 0, _reportBuffer)
                    Invoke(_settings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964596), 0,
                           StringTable.ReadString(964611), 0, StringTable.ReadString(964611), 0, StringTable.ReadString(965828), 0,
                           StringTable.ReadString(965843), 0, StringTable.ReadString(965843), 0, _reportBuffer)
                    _firstPass = 0
                End If
                ' ReDim clears the previous row; only slots 1 to 8 are filled, and slot 0 stays
                ' empty.
                ReDim _rowValues(8)
                _rowValues(1) = GroupRecords(_groupIndex).Names(1)
                ' Observations use their own format string from the string table instead of
                ' _valueFormat.
                _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Observations, StringTable.ReadString(5922))
                _rowValues(3) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).CriticalLimit.Value, _settings.DataType), _valueFormat)
                _rowValues(4) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).CriticalLimit.Lower, _settings.DataType), _valueFormat)
                _rowValues(5) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).CriticalLimit.Upper, _settings.DataType), _valueFormat)
                ' Effect-limit columns skip the unit conversion applied to the critical limits
                ' above.
                _rowValues(6) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).EffectLimit.Value, _valueFormat)
                _rowValues(7) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).EffectLimit.Lower, _valueFormat)
                _rowValues(8) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).EffectLimit.Upper, _valueFormat)
                AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding,
                             _rowValues(5), _padding, _rowValues(6), _padding, _rowValues(7), _padding, _rowValues(8), _padding,
                             _reportBuffer, "", 0)
            Next
            ' Any nonzero ShowNotes adds the three footer lines.
            If _settings.ShowNotes <> 0 Then
                AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
                AddFooterText(StringTable.ReadString(1364342), 0, _reportBuffer, 0)
                AddFooterText(StringTable.ReadString(966044), 0, _reportBuffer, 0)
            End If

            ' This runs once, after all rows and notes are in the buffer.
            ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "",
                                    AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double],
                                    1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

#End Region

    End Class
End Namespace
