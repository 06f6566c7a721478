' Collects each distinct non-Nothing value of ColumnPayloads into TempValues in first-seen order,
' counts them in ModelOrder, and sets EndOffset to the exponent when that count is a power of two.
' With a positive DisplayMode, the levels are reordered through CellClassifier.BuildOrderIndex.
' ModelIndexMap then gives each sample the 1-based position of its value among those levels.
' Otherwise one level is assumed and no map is built.
Namespace Reporting
    Partial Friend NotInheritable Class FactorialAnalyzer

#Region "Setup Routines"
        Private Sub BuildEffectLevels()
            ModelOrder = 0
            ReDim TempValues(SampleCount)
            Dim OrderIndex() As Integer
            If DisplayMode > 0 Then
                For SampleIndex = 1 To SampleCount
                    If ColumnPayloads(SampleIndex) IsNot Nothing Then
                        Anchor = ColumnPayloads(SampleIndex)
                        RowSpan = ModelOrder
                        If RowSpan > 0 Then
                            ColumnSpan = 0
                            For CharCode = 1 To RowSpan
                                If Anchor = TempValues(CharCode) Then
                                    ColumnSpan = 1
                                    ' Setting the loop variable to its limit ends the search after
                                    ' this pass once a match is found.
                                    CharCode = RowSpan
                                End If
                            Next CharCode
                            If ColumnSpan = 0 Then
                                RowSpan = RowSpan + 1
                                TempValues(RowSpan) = Anchor
                                ModelOrder = RowSpan
                            End If
                        Else
                            ModelOrder = 1
                            TempValues(1) = Anchor
                        End If
                    End If
                Next SampleIndex
                EndOffset = 0
                For CharCode = 0 To ModelOrder
                    ' With 4 levels, 2^2 = 4 gives EndOffset 2; with 3 levels nothing matches and
                    ' EndOffset stays 0.
                    If 2 ^ CharCode = ModelOrder Then
                        EndOffset = CharCode
                        CharCode = ModelOrder
                    End If
                Next CharCode
                MaxRows = ModelOrder - 1
            Else
                EndOffset = 0
                ModelOrder = 1
            End If
            If DisplayMode > 0 Then
                ReDim ExtraValues(ModelOrder)
                ReDim OrderIndex(ModelOrder)
                For CharCode = 1 To ModelOrder
                    ExtraValues(CharCode) = TempValues(CharCode)
                Next CharCode
                CellClassifier.BuildOrderIndex(ModelOrder, ExtraValues, OrderIndex, ValueEntries(DisplayMode))
                ' ReDim discards the old contents, so the levels are copied back from ExtraValues
                ' in the order OrderIndex gives.
                ReDim TempValues(ModelOrder)
                For CharCode = 1 To ModelOrder
                    TempValues(CharCode) = ExtraValues(OrderIndex(CharCode))
                Next CharCode
                Erase ExtraValues
                Array.Clear(OrderIndex, 0, OrderIndex.Length)
                ReDim ModelIndexMap(SampleCount)
                For SampleIndex = 1 To SampleCount
                    ' Polls for cancellation once every 20 samples.
                    If SampleIndex Mod 20 = 0 Then
                        ChartHelpers.PollForCancel()
                    End If
                    For StartOffset = 1 To ModelOrder
                        If TempValues(StartOffset) = ColumnPayloads(SampleIndex) Then
                            ModelIndexMap(SampleIndex) = StartOffset
                            StartOffset = ModelOrder
                        End If
                    Next StartOffset
                    ' A zero entry means no level matched, as happens for a Nothing payload; the
                    ' routine then stops with ErrorMessage set.
                    If ModelIndexMap(SampleIndex) = 0 Then
                        ErrorMessage = StringTable.ReadString(1054555)
                        Exit Sub
                    End If
                Next SampleIndex
            End If
        End Sub
#End Region

    End Class
End Namespace
