' Runs a two-level factorial analysis over the rows that pass the current filter, with all shared
' state held in class fields. LoadObservations gathers each kept row's value and codes every
' factor as -1 or +1 in _designMatrix, and SortValuePairs requires exactly two distinct values per
' factor, orients those codes by label order and then releases CellMatrix. ComputeGroupCount
' derives ReplicateCount from the 2^FactorCount cells, and ComputeBaseStatistics reads it to get
' the grand mean, per-column effects and, with replicates, residuals and residual variance.
' ExportResults writes those residuals back to the original row positions, so it relies on
' BaseValues having been filled first.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class FactorialAnalyzer

#Region " WAVE Support "

    ''' <summary>
    ''' Computes the grand mean, a raw (uncentred) sum of squares, high and low means per column,
    ''' their difference as the effect, and, when replicated, the residuals left after removing the
    ''' grand mean and every effect.
    ''' </summary>
    Private Sub ComputeBaseStatistics()
        '------------------
        '...initialise...
        '------------------
        SourceValues = New [Double](LevelColumnCount) {}
        ' XValues collects samples whose sign for a column is -1 and YValues those whose sign is
        ' +1, both indexed from 1.
        XValues = New [Double](LevelColumnCount) {}
        YValues = New [Double](LevelColumnCount) {}
        _grandMean = 0.0
        _totalSumOfSquares = 0.0

        '---------------
        '...run list...
        '---------------
        For SampleIndex = 1 To SampleCount
            _totalSumOfSquares += _observations(SampleIndex) * _observations(SampleIndex)
            _grandMean += _observations(SampleIndex)

            '--------------------
            '...logic strings...
            '--------------------
            For CharIndex2 = 1 To LevelColumnCount
                ' The sign of a column is the product of the codes of its factors, so it starts at
                ' +1 and flips once for each factor coded -1.
                CharCount = +1
                ValueDigits = Len(_factorLabels(CharIndex2))
                Candidate = ""

                ' Only the characters before the first delimiter returned by the string table are
                ' kept as the column's factor letters.
                For CharIndex = 1 To ValueDigits
                    DefaultFormat = Mid(_factorLabels(CharIndex2), CharIndex, 1)
                    If DefaultFormat = StringTable.ReadString(393449) Then Exit For
                    Candidate = Candidate & DefaultFormat
                Next CharIndex

                ValueDigits = Len(Candidate)
                For CharIndex = 1 To ValueDigits
                    ' Letters map to factor indexes through their character code minus 64, so 'A'
                    ' is factor 1 and 'C' is factor 3.
                    CharCode = Asc(Mid(Candidate, CharIndex, 1)) - 64
                    If _designMatrix(SampleIndex, CharCode) = -1 Then CharCount = -CharCount
                Next CharIndex

                If CharCount = +1 Then YValues(CharIndex2) = YValues(CharIndex2) + _observations(SampleIndex)
                If CharCount = -1 Then XValues(CharIndex2) = XValues(CharIndex2) + _observations(SampleIndex)
            Next CharIndex2
        Next SampleIndex

        '------------------
        '...compute mean...
        '------------------
        Offset = -1.7E+308
        ' Column sums are divided by SampleCount and doubled, giving the mean over half the runs;
        ' with 8 samples and a high-side sum of 40 the high mean is 40/8*2 = 10.
        _grandMean = _grandMean / SampleCount
        For CharIndex2 = 1 To LevelColumnCount
            XValues(CharIndex2) = XValues(CharIndex2) / SampleCount * 2.0
            YValues(CharIndex2) = YValues(CharIndex2) / SampleCount * 2.0
            ' The effect is the high mean minus the low mean, and it is later halved when
            ' residuals are built.
            SourceValues(CharIndex2) = YValues(CharIndex2) - XValues(CharIndex2)

            '...max abs preditor delta...
            If Abs(XValues(CharIndex2)) > Offset Then Offset = Abs(XValues(CharIndex2))
            ' Offset ends as the largest absolute high or low mean, starting from a value below
            ' any real double.
            If Abs(YValues(CharIndex2)) > Offset Then Offset = Abs(YValues(CharIndex2))
        Next CharIndex2

        '----------------------------
        '...calc residual variance...
        '----------------------------
        _residualVariance = 0.0
        ' With a single replicate there are no degrees of freedom left for error, so
        ' _residualVariance stays 0 and BaseValues is not rebuilt.
        If ReplicateCount > 1 Then
            '...accumulate when required...
            _errorSumOfSquares = 0.0

            BaseValues = New [Double](SampleCount) {}

            '---------------
            '...run list...
            '---------------
            For SampleIndex = 1 To SampleCount

                '...time ticks...
                If SampleIndex Mod 20 = 0 Then ChartHelpers.PollForCancel()

                '...compute raw residual...
                Baseline = _observations(SampleIndex) - _grandMean

                '--------------------
                '...logic strings...
                '--------------------
                For CharIndex2 = 1 To LevelColumnCount
                    CharCount = +2
                    ' This pass reads the letters from _levelCodes without the delimiter cut used
                    ' above for _factorLabels.
                    ValueDigits = Len(_levelCodes(CharIndex2))
                    For CharIndex = 1 To ValueDigits
                        CharCode = Asc(Mid(_levelCodes(CharIndex2), CharIndex, 1)) - 64
                        If _designMatrix(SampleIndex, CharCode) = -1 Then CharCount = -CharCount
                    Next CharIndex

                    Baseline = Baseline - SourceValues(CharIndex2) / CharCount
                Next CharIndex2

                '...store residuals...
                BaseValues(SampleIndex) = Baseline
                ' BaseValues is indexed by sample number, so ExportResults has to map it back to
                ' rows through ColumnOrder.
                _errorSumOfSquares = _errorSumOfSquares + Baseline * Baseline
            Next SampleIndex

            '...variance...
            _residualVariance = _errorSumOfSquares / (LevelColumnCount + 1) / (ReplicateCount - 1)
        End If
    End Sub

    ''' <summary>
    ''' Writes the stored residuals into the procedure's data storage, one value per kept row, and
    ''' then writes the report header.
    ''' </summary>
    Private Sub ExportResults()
        '
        '...called to partition a dependent var and must output to a dep-type environment...
        '
        '...needs 1 proclog if dynamic: cell_logic (dt_Logic_Text)...
        '

        '...exit if one case...
        If ReplicateCount <= 1 Then Return

        '...case of dynamics...
        Call CheckFormError()
        ' ErrorMessage can already hold an earlier failure as well as one set by CheckFormError,
        ' and either one stops the export here.
        If Len(ErrorMessage) > 0 Then Return
        If GlobalSettings.CurrentProcDataStorage.Active = False Then Return

        If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then

            ' ColumnOrder turns the sample number back into the original run index, so rows
            ' removed by the filter receive nothing.
            For SampleIndex = 1 To SampleCount

                '...time ticks...
                If SampleIndex Mod 20 = 0 Then ChartHelpers.PollForCancel()

                '...write raw residual to destination...
                ProcDataHelpers.StoreDouble(BaseValues(SampleIndex), ColumnOrder(SampleIndex), 1, 0)

            Next SampleIndex

        End If

        ProcDataHelpers.WriteReportHeader(PanelForm, CurrentCell, "")

    End Sub
    ''' <summary>
    ''' Re-initializes the current procedure storage with this analysis's fixed arguments and copies
    ''' any form error it reports into ErrorMessage.
    ''' </summary>
    Private Sub CheckFormError()
        '
        '...To avoid problems, we actually invoke an INPUT...
        '...environment so as to ensure all logic and cases...
        '...are UP-TO-DATE...
        '
        '...load up data and logic strings...
        GlobalSettings.CurrentProcDataStorage.InitializeStorage({161}, Nothing, 1, "", "", 162, 163, 164, 165, 166, 167, 168, 169, Nothing, Nothing, Nothing, PanelObjects, "")

        '...local load fail...
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then ErrorMessage = GlobalSettings.CurrentProcDataStorage.FormError

    End Sub

    ''' <summary>
    ''' Collects the dependent value of every row that passes the filter and records, for each
    ''' factor, which distinct value the row holds, coded -1 for the first distinct value seen and
    ''' +1 for any later one.
    ''' </summary>
    Private Sub LoadObservations()
        '
        '...builds data array...
        '...creates a dt_Logic_String...
        '
        '...needs 1 proclog if dynamic: cell_logic (dt_Logic_Text)...
        '
        '...dims data array...
        _observations = New [Double](RunCount) {}
        ' ColumnOrder(n) holds the run index of the nth kept sample, and slots beyond SampleCount
        ' stay 0.
        ColumnOrder = New Integer(RunCount) {}
        '
        '...dims mapping array...
        If DisplayMode > 0 Then
            ' The mapping array is sized per run only when DisplayMode picks a payload column;
            ' otherwise a two-slot placeholder is allocated.
            ColumnPayloads = New [Object](RunCount) {}
        Else
            ColumnPayloads = New [Object](1) {}
        End If
        '
        '...resets the dt_Logic_Strings...
        XIndexes = New Integer(FactorCount) {}
        ' XIndexes counts the distinct values seen per factor, CellMatrix lists them in order of
        ' first appearance, and _designMatrix holds each sample's code.
        _designMatrix = New Integer(RunCount, FactorCount) {}
        '
        '...dims work array...
        CellMatrix = New [Object](RunCount, FactorCount) {}
        '
        '...total number of observations...
        SampleCount = 0
        '
        '...dims boolean validity...
        PayloadItems = New [Object](GlobalSettings.FirstRowIndex) {}
        '
        '...first run list variable reset...
        SampleIndex = 0

        ' A row is counted only when the loader leaves HorizontalAlign at 0, and a row rejected by
        ' the filter gets HorizontalAlign set to 1 so that it is skipped.
        For ColumnIndex = 1 To RunCount
            '
            '...time ticks...
            If ColumnIndex Mod 20 = 0 Then ChartHelpers.PollForCancel()
            '
            '...proceed or not...
            If FilterEvaluator.CanShowRow(ColumnIndex, True) Then
                '
                '...case processing...
                ProcDataHelpers.LoadRowValuesOrBlank(ColumnIndex, IsLocked, ValueEntries, PayloadItems, HorizontalAlign)
            Else
                '
                '...case excluded...
                HorizontalAlign = 1
            End If
            '
            '...case has pased all logic tests...
            If HorizontalAlign = 0 Then
                '
                '...count observations...
                SampleCount = SampleCount + 1
                '
                '...keep track...
                ColumnOrder(SampleCount) = ColumnIndex
                '
                '...pop dt_Logic_Cell mapper...
                SampleIndex = SampleCount
                '
                '...store dependent mapper...
                If DisplayMode > 0 Then ColumnPayloads(SampleCount) = PayloadItems(DisplayMode)

                '...add dependent data...
                _observations(SampleCount) = CDbl(PayloadItems(PanelIndex))
                '
                '...chrono ranges...
                If _observations(SampleCount) < ScatterMode.GrandMin Then ScatterMode.GrandMin = _observations(SampleCount)
                ' The scatter range only widens here and is never reset, so it starts from
                ' whatever values ScatterMode already holds.
                If _observations(SampleCount) > ScatterMode.GrandMax Then ScatterMode.GrandMax = _observations(SampleCount)
                '
                '...store boolean mapper...
                For CharIndex = 1 To FactorCount

                    Anchor = PayloadItems(ValueEntries(CharIndex).VarNo)
                    ' RowSpan is the number of distinct values found so far for this factor, with
                    ' 0 meaning this is the factor's first kept sample.
                    RowSpan = XIndexes(CharIndex)
                    If RowSpan > 0 Then
                        '
                        '...loop thro each unique possible value...
                        ColumnSpan = 0
                        For CharCode = 1 To RowSpan
                            ' A match with the first distinct value gives -1 and a match with any
                            ' later one gives +1; setting CharCode to RowSpan makes this the last
                            ' pass of the loop.
                            If Anchor = CellMatrix(CharCode, CharIndex) Then
                                '
                                '...value matches a used value...
                                ColumnSpan = 1
                                If CharCode = 1 Then
                                    _designMatrix(SampleIndex, CharIndex) = -1
                                Else
                                    _designMatrix(SampleIndex, CharIndex) = 1
                                End If
                                '...terminate at this ranking...
                                CharCode = RowSpan
                            End If
                        Next CharCode
                        '
                        If ColumnSpan = 0 Then
                            '
                            '...add to available values...
                            RowSpan = RowSpan + 1
                            ' A value not seen before is appended, so a third distinct value makes
                            ' XIndexes reach 3, which SortValuePairs rejects.
                            CellMatrix(RowSpan, CharIndex) = Anchor
                            XIndexes(CharIndex) = RowSpan
                            '
                            '...and define the zero state...
                            _designMatrix(SampleIndex, CharIndex) = +1
                        End If
                    Else
                        '
                        '...first case...
                        XIndexes(CharIndex) = +1
                        CellMatrix(1, CharIndex) = Anchor
                        _designMatrix(SampleIndex, CharIndex) = -1
                    End If
                Next CharIndex
            End If
        Next ColumnIndex

    End Sub

    ''' <summary>
    ''' Checks that every factor has exactly two distinct values, then flips codes where needed so
    ''' that the first label in LabelTable sorts before the second after CellClassifier reorders
    ''' them.
    ''' </summary>
    Private Sub SortValuePairs()
        '
        '...needs 1 proclog if dynamic: cell_logic (dt_Logic_Text)...
        '
        '...check logic strings...
        ReferenceLine = 2
        For CharIndex = 1 To FactorCount
            If XIndexes(CharIndex) <> 2 Then
                ' The message reports the distinct-value count of the first factor that does not
                ' have two, for example 3.
                ReferenceLine = XIndexes(CharIndex)
                Exit For
            End If
        Next CharIndex
        '
        '...appropriate error message...
        If ReferenceLine <> 2 Then
            ErrorMessage = StringTable.ReadString(1054375) & CStr(ReferenceLine)
            Return
        End If
        '
        '...dimension...
        LabelTable = New [Object](FactorCount, 2) {}
        '
        '...handle cases differently...

        For CharIndex = 1 To FactorCount
            ' When the first value seen is the larger one the codes are swapped, so -1 always
            ' marks the lower value before labels are reordered.
            If CellMatrix(1, CharIndex) > CellMatrix(2, CharIndex) Then
                '
                '...reverse the dt_Logic_Strings...
                For SampleIndex = 1 To RunCount
                    ' Rows from SampleCount+1 to RunCount hold 0, which neither branch changes.
                    If _designMatrix(SampleIndex, CharIndex) = -1 Then
                        _designMatrix(SampleIndex, CharIndex) = +1
                    ElseIf _designMatrix(SampleIndex, CharIndex) = +1 Then
                        _designMatrix(SampleIndex, CharIndex) = -1
                    End If
                Next SampleIndex

                '...reverse the dt_Logic_Strings...
                LabelTable(CharIndex, 1) = CellMatrix(2, CharIndex)
                LabelTable(CharIndex, 2) = CellMatrix(1, CharIndex)
            Else
                LabelTable(CharIndex, 1) = CellMatrix(1, CharIndex)
                LabelTable(CharIndex, 2) = CellMatrix(2, CharIndex)
            End If

            CellClassifier.ApplyValueOrder(CharIndex, 2, LabelTable, ColumnFactors(CharIndex).Var)
            ' After ApplyValueOrder, labels that are out of order cause a second flip, so the
            ' final -1 and +1 follow LabelTable order.
            If LabelTable(CharIndex, 1) > LabelTable(CharIndex, 2) Then
                '
                '...rearrange the dt_Logic_Strings...
                For SampleIndex = 1 To RunCount
                    If _designMatrix(SampleIndex, CharIndex) = -1 Then
                        _designMatrix(SampleIndex, CharIndex) = +1
                    ElseIf _designMatrix(SampleIndex, CharIndex) = +1 Then
                        _designMatrix(SampleIndex, CharIndex) = -1
                    End If
                Next SampleIndex
            End If
        Next CharIndex

        '...clear assignments...
        CellMatrix = Nothing

    End Sub
    ''' <summary>
    ''' Sets ReplicateCount to the number of complete passes through all 2^FactorCount cells, or to
    ''' 1 when there are fewer samples than cells.
    ''' </summary>
    Private Sub ComputeGroupCount()
        '
        '...called at procruns...
        '...set up default wave level...
        '
        LabelAngle = 2 ^ FactorCount

        '
        '...default Wave size...
        If LabelAngle <= SampleCount Then

            '...compute number waves...
            ReplicateCount = CInt(SampleCount / LabelAngle)

            ' The count must divide exactly: with 3 factors there are 8 cells, so 24 samples give
            ' 3 replicates, while 20 samples round to 2, and since 16 is not 20 an error is
            ' raised.
            If ReplicateCount * LabelAngle <> SampleCount Then

                '...error...
                ErrorMessage = StringTable.ReadString(1054462)
                ' ReplicateCount keeps the rounded value even on this error path.
                Return
            End If
        Else

            '...one case only...
            ReplicateCount = 1
        End If
    End Sub
#End Region

End Class
End Namespace
