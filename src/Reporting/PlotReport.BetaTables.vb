' Writes several report sections onto the shared _printState by calling AutoReportModule: a
' settings header, a row per level, a lag sequence with growing steps, a table of betas with their
' bounds, and a list of flagged rows. Each section fills rows into the same print state and then
' closes its block with ApplyKeepTogetherLayout. Most table writers reset _headerWritten to 0 and
' emit their title and column heads only when the first row is reached. A section whose loop
' yields no rows therefore gets no title, but its closing layout call still runs. The sections
' share _loopIndex, _precision and _markerSize as loop state, so they must not run nested within
' one another.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class PlotReport

#Region " Variables "

#End Region

#Region " How To Do Printing For This Report "

    ''' <summary>
    ''' Prints the method summary as label and value pairs, then the lag and count settings, and
    ''' closes the block with the keep-together flag set to True. The Dimension line joins Dimension
    ''' and Dimension - 1, so a Dimension of 3 prints 3 and then 2 between the fixed texts.
    ''' </summary>
    Private Sub WriteHeader()

        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _printState)
        Call AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, _printState)
        Call AutoReportModule.AppendValues(StringTable.ReadString(757630), 0, StringTable.ReadString(1146865) & _reportName & StringTable.ReadString(566560) & _settings.Method, 0, _printState, "", 0)
        Call AutoReportModule.AppendValues(StringTable.ReadString(1144898), 0, _settings.Label29 & StringTable.ReadString(49839) & _settings.Caption & StringTable.ReadString(37224), 0, _printState, "", 0)
        Call AutoReportModule.AppendValues(StringTable.ReadString(1144933) & _settings.Caption, 0, ListSamples.FormatNumberValue(_settings.LowerBound4, _decimalFormat), _noneFlag, _printState, "", 0)
        ' When Slope is zero or negative, the label gets an extra suffix, and two footer notes are
        ' added further down, so both places test the same condition.
        Call AutoReportModule.AppendValues(StringTable.ReadString(1146894) & If(_settings.Slope <= 0, StringTable.ReadString(195739), ""), 0, _settings.Slope, _noneFlag, _printState, "", 0)
        Call AutoReportModule.AppendValues(StringTable.ReadString(526117), 0, _meanValue, 0, _printState, "", 0)
        Call AutoReportModule.AppendRow(_printState)
        Call AutoReportModule.AppendValues(StringTable.ReadString(1146957), 0, CStr(_settings.Dimension) & StringTable.ReadString(1147002) & CStr(_settings.Dimension - 1) & StringTable.ReadString(1147061), 0, _printState, "", 0)
        Call AutoReportModule.AppendValues(StringTable.ReadString(1145103), 0, _settings.Flags, 0, _printState, "", 0)
        Call AutoReportModule.AppendValues(StringTable.ReadString(1147110), 0, _settings.Count, 0, _printState, "", 0)
        Call AutoReportModule.AppendValues(StringTable.ReadString(1147159), 0, _settings.Level, 0, _printState, "", 0)
        Call AutoReportModule.AppendValues(StringTable.ReadString(1147222), 0, _settings.MaxLag, 0, _printState, "", 0)

        If _settings.Slope <= 0 Then
            Call AutoReportModule.AddFooterText(StringTable.ReadString(1145303), 0, _printState, 0)
            Call AutoReportModule.AddFooterText(StringTable.ReadString(1147287), 0, _printState, 0)
        End If

        Call AutoReportModule.ApplyKeepTogetherLayout(_printState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F,
                                0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Prints one row per level from 0 through _settings.Level, pairing _yValues with _labels at
    ''' the same index. Both arrays must therefore hold at least Level + 1 entries.
    ''' </summary>
    Private Sub WriteValues()

        _headerWritten = 0

        For _loopIndex = 0 To _settings.Level

            ' Title, column heads and the cancel poll run once, on the first row only, because
            ' _headerWritten is then set to 1.
            If _headerWritten = 0 Then
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1144531), 0, _printState)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1147583), 0, _printState, 3)
                Call AutoReportModule.Invoke(StringTable.ReadString(834550), 0, StringTable.ReadString(825901), 0, _printState)
                Call AutoReportModule.Invoke(StringTable.ReadString(132686), 0, StringTable.ReadString(1144615), 0, StringTable.ReadString(1144644), 0, _printState)
                _headerWritten = 1
            End If

            Call AutoReportModule.AppendValues(_loopIndex, 0, _yValues(_loopIndex), _noneFlag, StringTable.ReadString(979436) & _labels(_loopIndex), 0, _printState, "", 0)

        Next

        ' The bottom text comes from _caption, which is cleared after the layout call so a later
        ' section does not print it again.
        Call AutoReportModule.AddBottomInfo1Parts(_caption, 0, _printState, 0)

        Call AutoReportModule.ApplyKeepTogetherLayout(_printState, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F,
                                0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        _caption = ""

    End Sub

    ''' <summary>
    ''' Prints _baseValues at lags that begin dense and grow sparse, and always ends on MaxLag
    ''' itself. _precision is used here as the step size, starting at 1, and _loopIndex starts at -1
    ''' so the first row is lag 0.
    ''' </summary>
    Private Sub WriteSequence()

        _headerWritten = 0
        _precision = 1
        _loopIndex = -1

        Do
            ' The step is added before printing, and any overshoot is clamped to MaxLag. With
            ' MaxLag 12 the lags are 0 through 5, then 10, then 12 in place of 15, and the loop
            ' stops there.
            _loopIndex = _loopIndex + _precision
            If _loopIndex > _settings.MaxLag Then
                _loopIndex = _settings.MaxLag
            End If

            If _headerWritten = 0 Then
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1144413), 0, _printState)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1147666) & _settings.Footer & StringTable.ReadString(49839) & _settings.Caption & StringTable.ReadString(37224), 0, _printState, 3)
                Call AutoReportModule.Invoke(StringTable.ReadString(834550), 0, StringTable.ReadString(953225), 0, _printState)
                Call AutoReportModule.Invoke(StringTable.ReadString(132686), 0, _settings.Caption, 0, _printState)
                _headerWritten = 1
            End If

            Call AutoReportModule.AppendValues(_loopIndex, 0, _baseValues(_loopIndex), _noneFlag, _printState, "", 0)

            ' The step is raised after each row. Index 5 switches to step 5 (10, 15 … 50), 50 to
            ' step 10 (60 … 100), 100 to step 20 (120 … 200), and 200 to step 50 (250 …). The
            ' later checks override the earlier ones because they run in ascending order.
            If _loopIndex >= 5 Then
                _precision = 5
            End If
            If _loopIndex >= 50 Then
                _precision = 10
            End If
            If _loopIndex >= 100 Then
                _precision = 20
            End If
            If _loopIndex >= 200 Then
                _precision = 50
            End If
        Loop While _loopIndex < _settings.MaxLag

        Call AutoReportModule.ApplyKeepTogetherLayout(_printState, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F,
                                0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Prints one row per beta, indexed from 1 through _settings.Flags, so the Betas array is read
    ''' from index 1. If Flags is below 1 no row or title is written.
    ''' </summary>
    Private Sub WriteBetaTable()

        _headerWritten = 0

        For _markerSize = 1 To _settings.Flags

            If _headerWritten = 0 Then
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1145708), 0, _printState)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1147707), 0, _reportName & StringTable.ReadString(566560) & _settings.Method, 0, _printState, 3)
                Call AutoReportModule.SetTableSubTitle(StringTable.ReadString(1145793), _printState)
                Call AutoReportModule.Invoke(StringTable.ReadString(1147754), 0, "", 0, "", 0, StringTable.ReadString(1147765), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(1145832), 0, StringTable.ReadString(822346), 0, _printState)
                Call AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(878299), 0, StringTable.ReadString(455684), 0, StringTable.ReadString(825464), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1145849), 0, _printState)
                _headerWritten = 1
            End If

            With _settings.Betas(_markerSize)
                ' A bound of exactly -1e9 or +1e9 is printed as a fixed text in place of the
                ' number. _rightValue holds the lower bound, and _leftValue first holds the upper
                ' bound and is then overwritten with lower, separator and upper joined into one
                ' cell.
                If .LowerBound = -1000000000.0 Then
                    _rightValue = StringTable.ReadString(951252)
                Else
                    _rightValue = .LowerBound
                End If
                If .UpperBound = 1000000000.0 Then
                    _leftValue = StringTable.ReadString(2942)
                Else
                    _leftValue = .UpperBound
                End If
                _leftValue = _rightValue & StringTable.ReadString(946523) & _leftValue

                Call AutoReportModule.AppendValues(.BetaName, 0, .NameComp, 0, .NameType, 0, .XVar.VarNameLabel, 0, .Beta, _noneFlag, .StartValue, _noneFlag, _leftValue, _noneFlag, _printState, "", 0)
            End With

        Next

        Call AutoReportModule.ApplyKeepTogetherLayout(_printState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Parameters, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F,
                                0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        ' The cancel check runs after the whole table is laid out, not on the first row as in the
        ' value and sequence sections.
        Call ChartHelpers.PollForCancel()

    End Sub

    ''' <summary>
    ''' Lists the name and title of each row from 0 through LastRow whose _pageIndexes entry equals
    ''' exactly 1. Any other value is skipped, and if no row matches, the block has no title or
    ''' heading.
    ''' </summary>
    Private Sub WriteFlaggedRows()

        _headerWritten = 0

        For _loopIndex = 0 To _settings.LastRow

            If _pageIndexes(_loopIndex) = 1 Then
                If _headerWritten = 0 Then
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1145708), 0, _printState)
                    Call AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(1147784), 0, _printState)
                    Call AutoReportModule.AddFooterText(StringTable.ReadString(1147845) & _reportName & StringTable.ReadString(566560) & _settings.Method, 0, _printState, 0)
                    Call AutoReportModule.Invoke(StringTable.ReadString(878299), 0, StringTable.ReadString(1145862), 0, _printState)
                    _headerWritten = 1
                End If

                Call AutoReportModule.AppendValues(_settings.Names(_loopIndex), 0, StringTable.ReadString(1147894) & _titles(_loopIndex), 0, _printState, "", 0)
            End If

        Next

        Call AutoReportModule.ApplyKeepTogetherLayout(_printState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Listing, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F,
                                0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region

End Class
End Namespace
