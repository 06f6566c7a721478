' Builds two per-look report tables for a two-mean design with interim looks and writes them
' through AutoReportModule. Both read the shared _looks array, where index 0 holds design-wide
' values and index i holds the state at look i. Each method writes a title and headers once,
' appends one row per stage, then applies the same keep-together layout, so one table must be
' finished before the next begins. Rows are staged in the shared _rowValues field, which each row
' replaces, and howmany returns the number of rows written.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI



    ''' <summary>
    ''' For look i, writes one row for each stage k = 1..i. Counts come from look i, while means,
    ''' standard deviations and difference statistics come from look k. With i = 3 the table has
    ''' rows 1, 2 and 3 and howmany ends at 3. With i below 1 no title, header or row is written and
    ''' howmany stays 0, yet the layout is still applied.
    ''' </summary>
    Private Sub FillFirstTable(ByVal i As Integer, ByRef howmany As Integer)
        Dim k As Integer
        Dim j As Integer
        Dim wascalled As Integer

        wascalled = 0
        howmany = 0
        For k = 1 To i
            ' Both flags are zero only on the first pass and both change during that pass, so the
            ' title and headers are written once per call.
            If howmany = 0 Or wascalled = 0 Then
                wascalled = 1

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & i.ToString(), 0, _heType)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1134505), 0, "", 0, StringTable.ReadString(1134574), 0, "", 0, StringTable.ReadString(1134613), 0, "", 0, StringTable.ReadString(1134696), 0, _heType)

                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(1134757), 0, StringTable.ReadString(1134770), 0, _
                                       StringTable.ReadString(1134783), 0, StringTable.ReadString(1134788), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1134793), 0, _heType)
            End If


            ' The array has eleven slots, 0 through 10. j is raised before each write, so values
            ' fill slots 1 through 9 and slot 0 stays unused.
            _rowValues = New Object(10) {}
            j = 0
            With _looks(i)
                j = j + 1
                _rowValues(j) = k.ToString()
                j = j + 1
                _rowValues(j) = ListSamples.FormatNumberValue(.N1(k), 0)
                j = j + 1
                _rowValues(j) = ListSamples.FormatNumberValue(.N2(k), 0)
                j = j + 1
                ' Inside the With block the dotted members read look i, whereas these lines index
                ' look k explicitly.
                _rowValues(j) = ListSamples.FormatNumberValue(_looks(k).M1.Mean, _diffFormat)
                j = j + 1
                _rowValues(j) = ListSamples.FormatNumberValue(_looks(k).M2.Mean, _diffFormat)
                j = j + 1
                _rowValues(j) = ListSamples.FormatNumberValue(_looks(k).M1.StdDev, _stdDevFormat)
                j = j + 1
                _rowValues(j) = ListSamples.FormatNumberValue(_looks(k).M2.StdDev, _stdDevFormat)
                j = j + 1
                _rowValues(j) = ListSamples.FormatNumberValue(_looks(k).Diff, _diffFormat)
                j = j + 1
                _rowValues(j) = ListSamples.FormatNumberValue(_looks(k).Dif.StdDev, _stdDevFormat)
            End With

            howmany = howmany + 1

            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _
                                        _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _heType, "", 0)

        Next
        ' Runs after the loop so the title, headers and all rows are laid out together as one
        ' block.
        AutoReportModule.ApplyKeepTogetherLayout(_heType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Lists every stage 1..StageCount for look i and puts a marker string before the cells of
    ''' stages past i. The header prints look i's maximum value, then the hypothesis text, NIM and
    ''' _previousValue. Example with StageCount = 3 and i = 2: rows 1 and 2 are plain, row 3 carries
    ''' the marker, and the first footer is added because 2 &lt; 3.
    ''' </summary>
    Private Sub FillSecondTable(ByVal i As Integer, ByRef howmany As Integer)
        Dim k As Integer
        Dim j As Integer
        Dim wascalled As Integer


        Dim relv As Double
        Dim howk As String


        wascalled = 0
        howmany = 0
        For k = 1 To StageCount
            If howmany = 0 Or wascalled = 0 Then
                wascalled = 1

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & i.ToString(), 0, _heType)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(i).InfoMaxVal(i), _formatPattern), 0, _heType, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _heType, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _heType, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_previousValue, _powerFormat), 0, _heType, 3)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1121140), 0, "", 0, "", 0, _heType)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1121193), 0, "", 0, StringTable.ReadString(1121230), 0, _heType)
                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(911476), 0, StringTable.ReadString(1121269), 0, StringTable.ReadString(911476), 0, StringTable.ReadString(1121269), 0, _
                                     StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(1134783), 0, StringTable.ReadString(1134788), 0, StringTable.ReadString(847122), 0, _heType)
            End If

                _rowValues = New Object(10) {}
                j = 0
                With _looks(i)
                ' Stages after the current look get the marker prefix, while stages at or before i
                ' print without it.
                If k > i Then
                    howk = StringTable.ReadString(195739)
                Else
                    howk = ""
                End If


                j = j + 1
                _rowValues(j) = k.ToString()
                j = j + 1
                ' This column is look 0's proportion with no marker, so it reads the same in every
                ' look's table.
                _rowValues(j) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(k), _propsFormat)
                ' This case applies only on the last row of the last look, when the final stage is
                ' the baseline. There the cell shows the marker and the ratio of look StageCount's
                ' information at that stage to look 0's, in place of the look's proportion.
                If i = StageCount And k = StageCount And StageCount = _baselineIndex Then
                    j = j + 1
                    _rowValues(j) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(StageCount).InfoVal(StageCount) / _looks(0).InfoVal(StageCount), _propsFormat)
                Else
                    j = j + 1
                    _rowValues(j) = howk & ListSamples.FormatNumberValue(.InfoPropsAct(k), _propsFormat)
                End If

                ' The sentinel stays when look 0 has no positive maximum at stage k or has a
                ' negative proportion. Otherwise the value is look 0's proportion at k times look
                ' 0's maximum at look i, for example 0.5 × 40 = 20.
                relv = -1.7E+308
                If _looks(0).InfoMaxVal(k) > 0 And _looks(0).InfoPropsAct(k) >= 0 Then
                    relv = _looks(0).InfoPropsAct(k) * _looks(0).InfoMaxVal(i)
                End If

                j = j + 1
                _rowValues(j) = ListSamples.FormatNumberValue(relv, _formatPattern)
                j = j + 1
                _rowValues(j) = howk & ListSamples.FormatNumberValue(.InfoVal(k), _formatPattern)

                j = j + 1
                _rowValues(j) = howk & ListSamples.FormatNumberValue(.N1(k), _countFormat)
                j = j + 1
                _rowValues(j) = howk & ListSamples.FormatNumberValue(.N2(k), _countFormat)

                j = j + 1
                _rowValues(j) = howk & ListSamples.FormatNumberValue(.Sig1Stg(k), _stdDevFormat)
                j = j + 1
                _rowValues(j) = howk & ListSamples.FormatNumberValue(.Sig2Stg(k), _stdDevFormat)
                j = j + 1
                _rowValues(j) = howk & ListSamples.FormatNumberValue(.df(k), _dfFormat)
                End With

                howmany = howmany + 1

            ' Ten values go out here, one more than in the first table, matching the ten header
            ' labels written above.
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _
                                        _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _heType, "", 0)

        Next

        ' A footer is added only when look i comes before the last stage, or when it is the last
        ' stage and that stage is the baseline. Any other case gets no footer.
        If i < StageCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _heType, 0)
        ElseIf i = StageCount And StageCount = _baselineIndex Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _heType, 0)
        End If

        AutoReportModule.ApplyKeepTogetherLayout(_heType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub



End Class
End Namespace
