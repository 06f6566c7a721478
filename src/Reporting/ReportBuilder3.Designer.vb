Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder3

    Private Sub WriteReport3()
        If Joint + Support + Member + Connection = 0 Then Return
        Dim isSquare As Boolean = (_columnCount = 3 + Iterations And _rowCount = 3 + Grade)
        AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1411149), _sheetName, 0, HeKind)
        If GlobalSettings.LegendFontSize Then AutoReportModule.SetReportSubTitleIndexed(StringTable.ReadString(37525) & _sheetName & StringTable.ReadString(37224), 0, HeKind)
        If LastColumn - Iterations <= 1 Or LastRow - Grade <= 1 Then
            AutoReportModule.WriteRow3(StringTable.ReadString(1411216), 0, HeKind, False, False, "", StringTable.ReadString(50523), 0)
        Else
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1303799) & ListSamples.Quote(CaptionSuffix, False) & StringTable.ReadString(457931) & ListSamples.Quote(Heading, False) & StringTable.ReadString(1411297), 0, HeKind, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1355824) & ListSamples.Quote(CaptionSuffix, False) & StringTable.ReadString(457931) & ListSamples.Quote(Heading, False) & StringTable.ReadString(1411332), 0, HeKind, 3)
            AutoReportModule.ApplyRulerJustifications(_rulers(11), HeKind)
            AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(316863), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(822485), 0, HeKind)
            AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(455684), 0, StringTable.ReadString(976463), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & _threshold & StringTable.ReadString(244240), 0, HeKind)
            If Joint Then
                _rowValues = New Object(6) {}
                _rowValues(1) = StringTable.ReadString(1411401) & If(Notes <> "", StringTable.ReadString(911208), "")
                _rowValues(2) = StringTable.ReadString(975538)
                _rowValues(3) = ListSamples.FormatNumberValue(Margin, Subtitle)
                _rowValues(4) = ListSamples.FormatNumberValue(Strain, 0)
                _rowValues(5) = ListSamples.FormatNumberValue(Elevation, Summary)
                If Elevation <> -1.7E+308 Then
                    Name = If(Elevation < _threshold, StringTable.ReadString(202321), StringTable.ReadString(202328))
                    _rowValues(6) = Name
                End If
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), DecimalPlaces, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)
            End If
            If Support Then
                _rowValues = New Object(6) {}
                _rowValues(1) = StringTable.ReadString(1411442)
                If isSquare Then
                    _rowValues(2) = StringTable.ReadString(975538)
                    _rowValues(3) = ListSamples.FormatNumberValue(Depth, Subtitle)
                    _rowValues(4) = ListSamples.FormatNumberValue(Strain, 0)
                    _rowValues(5) = ListSamples.FormatNumberValue(Span, Summary)
                    If Span <> -1.7E+308 Then
                        Name = If(Span < _threshold, StringTable.ReadString(202321), StringTable.ReadString(202328))
                        _rowValues(6) = Name
                    End If
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), DecimalPlaces, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)
                Else
                    _rowValues(1) &= StringTable.ReadString(195739)
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)
                End If
            End If
            If Member Then
                _rowValues = New Object(6) {}
                _rowValues(1) = StringTable.ReadString(733815)
                _rowValues(2) = StringTable.ReadString(975538)
                _rowValues(3) = ListSamples.FormatNumberValue(Tolerance, Subtitle)
                _rowValues(4) = ListSamples.FormatNumberValue(Strain, 0)
                _rowValues(5) = ListSamples.FormatNumberValue(Pressure, Summary)
                If Pressure <> -1.7E+308 Then
                    Name = If(Pressure < _threshold, StringTable.ReadString(202321), StringTable.ReadString(202328))
                    _rowValues(6) = Name
                End If
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), DecimalPlaces, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)
            End If
            If Connection Then
                _rowValues = New Object(6) {}
                If isSquare Then
                    _rowValues(1) = StringTable.ReadString(733848)
                    _rowValues(2) = StringTable.ReadString(975538)
                    _rowValues(3) = ""
                    _rowValues(4) = ""
                    If Profile.Status <> 1 Then
                        Name = If(Profile.TwoSidedProbability < _threshold, StringTable.ReadString(202321), StringTable.ReadString(202328))
                        _rowValues(5) = ListSamples.FormatNumberValue(Profile.TwoSidedProbability, Summary)
                        _rowValues(6) = Name
                    End If
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)
                    _rowValues(1) = StringTable.ReadString(1411489)
                    _rowValues(2) = StringTable.ReadString(1329901)
                    _rowValues(3) = ""
                    _rowValues(4) = ""
                    If Profile.Status <> 1 Then
                        Name = If(Profile.LowerProbability < _threshold, StringTable.ReadString(202321), StringTable.ReadString(202328))
                        _rowValues(5) = ListSamples.FormatNumberValue(Profile.LowerProbability, Summary)
                        _rowValues(6) = Name
                    End If
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)
                    _rowValues(1) = StringTable.ReadString(1411534)
                    _rowValues(2) = StringTable.ReadString(1329901)
                    _rowValues(3) = ""
                    _rowValues(4) = ""
                    If Profile.Status <> 1 Then
                        Name = If(Profile.UpperProbability < _threshold, StringTable.ReadString(202321), StringTable.ReadString(202328))
                        _rowValues(5) = ListSamples.FormatNumberValue(Profile.UpperProbability, Summary)
                        _rowValues(6) = Name
                    End If
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)
                Else
                    _rowValues(1) = StringTable.ReadString(1411579)
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)
                End If
            End If
            If Not Notes = "" And Not Joint = 0 Then AutoReportModule.AddFooterText(StringTable.ReadString(1411610) & Notes, 0, HeKind, 0)
            If (Not Connection = 0 Or Not Support = 0) AndAlso Not isSquare Then AutoReportModule.AddFooterText(StringTable.ReadString(1409645), 0, HeKind, 0)
        End If
        AutoReportModule.ApplyKeepTogetherLayout(HeKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

End Class
End Namespace
