' Prepares and lays out the correlation report for the X variables held in a CorrMatType.
' RunCorrelationProcedure builds per-variable text fragments and passes them, with fixed integer
' codes and the shared panel objects, to the current procedure data storage. It records any form
' error in _reportTitle. WriteCorrelationTable fills a MatrixSource with one square grid per
' requested statistic, choosing grid M's statistic from N(M), then hands it with _reportSink to
' FillPrintSettings. Correlations equal to -1.7E+308 act as missing: any cell derived from one
' keeps that value instead of being computed.
Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis

    ''' <summary>
    ''' Sets up the data storage for the correlation procedure from DS, leaving the outcome in
    ''' GlobalSettings.CurrentProcDataStorage or, on failure, its error text in _reportTitle.
    ''' </summary>
    Private Sub RunCorrelationProcedure(ByRef DS As RegressionUtilities.CorrMatType)
        Dim J As Integer, SubType(2) As Integer, Vars() As String = Nothing, Source() As String = Nothing
        Dim G As String

        ' Both sub-type slots get the same count, so the storage treats the two lists as equal in
        ' size; slot 0 is never used.
        For J = 1 To 2
            SubType(J) = DS.NumXVars
        Next J

        ' Arrays are 1-based here; concatenating onto an element that is still Nothing gives a
        ' plain string in Visual Basic, so the first pass needs no initial empty value.
        ReDim Vars(2), Source(2)
        For J = 1 To DS.NumXVars
            G = ProcDataHelpers.FormatValueLabel(0, 0, 0, DS.Vars(J))
            ' Each variable's formatted label G is wrapped in two different fixed prefixes and one
            ' shared suffix, and appended to the running text for each of the four strings, so all
            ' four grow in step over the variables.
            Vars(1) = Vars(1) & StringTable.ReadString(985312) & G & StringTable.ReadString(279731)
            Source(1) = Source(1) & StringTable.ReadString(985339) & G & StringTable.ReadString(279731)
            Vars(2) = Vars(2) & StringTable.ReadString(985396) & G & StringTable.ReadString(279731)
            Source(2) = Source(2) & StringTable.ReadString(985425) & G & StringTable.ReadString(279731)
        Next J
        ' The call depends on Vars and Source already holding text for every X variable, and on
        ' _panelObjects being set before this point.
        With GlobalSettings.CurrentProcDataStorage
            .InitializeStorage(New Integer() {110, 111}, SubType, 1, "", "", _
                          112, 113, 114, 115, 116, 117, 118, 0, _
                          Vars, Source, Nothing, _panelObjects, "")
        End With

        ' A non-empty FormError means setup failed; its text becomes the report title so the
        ' failure appears where the heading would be.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            _reportTitle = GlobalSettings.CurrentProcDataStorage.FormError
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Builds PType grids of NumXVars by NumXVars cells, where grid M shows the statistic coded by
    ''' N(M) (1 to 10), then sends the finished layout to the report sink.
    ''' </summary>
    Private Sub WriteCorrelationTable(ByVal PType As Integer, ByVal N() As Integer, ByRef DS As RegressionUtilities.CorrMatType)
        Dim Temp As MatrixPrintHelpers.MatrixSource
        Dim I As Integer, J As Integer, M As Integer, A As Double, B As Double
        Dim I1 As Integer, I2 As Integer, G As Double, H As Double
        Dim Stat As Double, Prob As Double, DF As Double

        Temp.SetBoldFlags(True, False)
        Temp.SectionTitle2 = StringTable.ReadString(985484) & DS.CorrName & StringTable.ReadString(922877)
        Temp.CornerTextCount = 1
        ReDim Temp.CornerTexts(1)
        ' The first corner line depends only on whether MissValDeletion is zero, giving one of two
        ' fixed texts.
        If DS.MissValDeletion = 0 Then
            Temp.CornerTexts(1) = StringTable.ReadString(985503)
        Else
            Temp.CornerTexts(1) = StringTable.ReadString(985566)
        End If
        ' Partial variables are labelled in Collab after the X variables, so partial variable J
        ' sits at index J + NumXVars.
        If DS.NumParVars > 0 Then
            Temp.CornerTextCount = 2
            ReDim Preserve Temp.CornerTexts(2)
            Temp.CornerTexts(2) = StringTable.ReadString(985631)
            For J = _
                1 To DS.NumParVars
                Temp.CornerTexts(2) = Temp.CornerTexts(2) & _
                    DS.Collab(J + DS.NumXVars)
                ' A separator goes between names but not after the last one: with three partial
                ' variables, two separators are added.
                If J < DS.NumParVars Then Temp.CornerTexts(2) = _
                    Temp.CornerTexts(2) & StringTable.ReadString(193492)
            Next J
        End If

        Temp.HeaderStyle = DS.ValueLabels
        Temp.Justify = DS.ColumnJustifyType
        Temp.WidthMode = DS.ColumnWidthType
        Temp.CustomWidthSpec = DS.CustomColumnWidthString
        Temp.HeaderFlag = DS.SplitColumnHeadings

        ' One grid is produced per requested table, and each table gets its own row label slot.
        Temp.DoubleSpaced = True
        Temp.HeadingText = StringTable.ReadString(145225)
        Temp.RowHeading = ""
        Temp.TableCount = PType
        ReDim Temp.RowLabelSource(PType)
        Temp.Resize(PType, DS.NumXVars, DS.NumXVars)

        ' Header labels are rewritten on every pass over M with identical values, so each grid
        ' shares the same column headings.
        For M = 1 To PType
            With Temp.CellGrids(M)
                For J = 1 To DS.NumXVars
                    Temp.HeaderRow(J) = DS.Collab(J)
                    Temp.ColumnHeaders(J) = Temp.HeaderRow(J)
                    For I = 1 To DS.NumXVars
                        MatrixPrintHelpers.MapTriangularIndex(J, I, I1, I2)
                        ' A code outside 1 to 10 leaves that grid's cells and row label as they
                        ' were.
                        Select Case N(M)
                            Case 1
                                .Cells(J, I) = _
                                    ListSamples.FormatNumberValue(DS.CorrP(I1, I2), DS.DFmt.Corr)
                                If DS.NumParVars = 0 Then
                                    Temp.RowLabelSource(M) = StringTable.ReadString(759776)
                                Else
                                    Temp.RowLabelSource(M) = StringTable.ReadString(985664)
                                End If
                            Case 2
                                .Cells(J, I) = _
                                    ListSamples.FormatNumberValue(DS.CorrS(I1, I2), DS.DFmt.Corr)
                                If DS.NumParVars = 0 Then
                                    Temp.RowLabelSource(M) = StringTable.ReadString(985719)
                                Else
                                    Temp.RowLabelSource(M) = StringTable.ReadString(985760)
                                End If
                            Case 3
                                ' Difference of the two correlation kinds, e.g. 0.80 - 0.75 gives
                                ' 0.05; if either value is missing the cell keeps the missing
                                ' marker.
                                G = -1.7E+308
                                A = DS.CorrP(I1, I2)
                                H = DS.CorrS(I1, I2)
                                If A <> -1.7E+308 And H <> -1.7E+308 Then _
                                    G = A - H
                                .Cells(J, I) = _
                                   ListSamples.FormatNumberValue(G, DS.DFmt.Corr)
                                Temp.RowLabelSource(M) = StringTable.ReadString(985817)
                            Case 4
                                ' Absolute value is taken only of a present value, so the missing
                                ' marker is not turned positive.
                                B = -1.7E+308
                                If DS.CorrP(I1, I2) <> -1.7E+308 Then _
                                    B = Math.Abs(DS.CorrP(I1, I2))
                                .Cells(J, I) = ListSamples.FormatNumberValue(B, DS.DFmt.Corr)
                                If DS.NumParVars = 0 Then
                                    Temp.RowLabelSource(M) = StringTable.ReadString(985854)
                                Else
                                    Temp.RowLabelSource(M) = _
                                        StringTable.ReadString(985897)
                                End If
                            Case 5
                                B = -1.7E+308
                                If DS.CorrS(I1, I2) <> -1.7E+308 Then _
                                    B = Math.Abs(DS.CorrS(I1, I2))
                                .Cells(J, I) = ListSamples.FormatNumberValue(B, DS.DFmt.Corr)
                                If DS.NumParVars = 0 Then
                                    Temp.RowLabelSource(M) = StringTable.ReadString(985956)
                                Else
                                    Temp.RowLabelSource(M) = _
                                        StringTable.ReadString(986001)
                                End If
                            Case 6
                                ' Squares the magnitude, e.g. -0.6 gives 0.36; Abs before Pow does
                                ' not change the result of squaring.
                                A = -1.7E+308
                                If DS.CorrP(I1, I2) <> -1.7E+308 Then _
                                    A = Math.Pow(Math.Abs(DS.CorrP(I1, I2)), 2)
                                .Cells(J, I) = _
                                   ListSamples.FormatNumberValue(A, DS.DFmt.Corr)
                                If DS.NumParVars = 0 Then
                                    Temp.RowLabelSource(M) = StringTable.ReadString(986062)
                                Else
                                    Temp.RowLabelSource(M) = _
                                       StringTable.ReadString(986117)
                                End If
                            Case 7
                                A = -1.7E+308
                                If DS.CorrS(I1, I2) <> -1.7E+308 Then _
                                    A = Math.Pow(Math.Abs(DS.CorrS(I1, I2)), 2)
                                .Cells(J, I) = _
                                   ListSamples.FormatNumberValue(A, DS.DFmt.Corr)
                                If DS.NumParVars = 0 Then
                                    Temp.RowLabelSource(M) = StringTable.ReadString(986188)
                                Else
                                    Temp.RowLabelSource(M) = _
                                        StringTable.ReadString(986245)
                                End If
                            ' Diagonal cells are left blank, since a variable's test against
                            ' itself has no meaning here.
                            Case 8
                                If I = J Then
                                    .Cells(J, I) = ""
                                Else
                                    B = DS.CorrP(I1, I2)
                                    ' Degrees of freedom lose two plus one per partial variable,
                                    ' e.g. 15 observations with one partial variable gives 12.
                                    DF = DS.NumObs(J, I) - 2 - DS.NumParVars
                                    Stat = -1.7E+308
                                    If DF > 0 And B <> -1.7E+308 Then
                                        'correlation to t
                                        If Math.Abs(B) < 0.999999 Then
                                            ' t = |r| * sqrt(DF / (1 - r^2)) and the two-sided p
                                            ' is 2 * (1 - CDF(t)); e.g. r = 0.5, DF = 12 gives
                                            ' sqrt(16) = 4, t = 2.
                                            G = _
                                                Math.Abs(B * Math.Sqrt(DF / (1 - B * B)))
                                            Stat = _
                                                (1 - DistributionFunctions.StudentTCdf(G, DF)) * 2
                                        Else
                                            ' Near-perfect correlations skip the formula to avoid
                                            ' dividing by zero or near zero, and report a
                                            ' probability of 0.
                                            Stat = 0
                                        End If
                                    End If
                                    .Cells(J, I) = _
                                        ListSamples.FormatNumberValue(Stat, DS.DFmt.Prob)
                                End If
                                Temp.RowLabelSource(M) = StringTable.ReadString(986318)
                            ' Same two-sided t-based probability as code 8, computed from CorrP
                            ' with the same degrees of freedom and guards.
                            Case 9
                                If I = J Then
                                    .Cells(J, I) = ""
                                Else
                                    A = DS.CorrP(I1, I2)
                                    DF = DS.NumObs(J, I) - 2 - DS.NumParVars
                                    Prob = -1.7E+308
                                    If DF > 0 And A <> -1.7E+308 Then
                                        'correlation to t
                                        If Math.Abs(A) < 0.999999 Then
                                            G = _
                                                Math.Abs(A * Math.Sqrt(DF / (1 - A * A)))
                                            Prob = _
                                                (1 - DistributionFunctions.StudentTCdf(G, DF)) * 2
                                        Else
                                            Prob = 0
                                        End If
                                    End If
                                    .Cells(J, I) = ListSamples.FormatNumberValue(Prob, DS.DFmt.Prob)
                                End If
                                Temp.RowLabelSource(M) = StringTable.ReadString(986349)
                            ' Pairwise observation counts are written as plain integers without
                            ' the numeric format.
                            Case 10
                                .Cells(J, I) = DS.NumObs(J, I).ToString()
                                Temp.RowLabelSource(M) = StringTable.ReadString(623568)
                            Case Else
                        End Select
                    Next I
                Next J
            End With
        Next M

        ' When Cronbach's alpha is requested, five bottom lines are added: the raw and
        ' standardized alpha values, each formatted with the Cronbach format, between fixed texts.
        If DS.CronbachsFlag <> 0 Then
            Temp.BottomInfo1Count = 5
            ReDim Temp.BottomInfo1Items(Temp.BottomInfo1Count)
            Temp.BottomInfo1Items(1) = StringTable.ReadString(986382)
            Temp.BottomInfo1Items(2) = StringTable.ReadString(295317)
            Temp.BottomInfo1Items(3) = StringTable.ReadString(986429) & ListSamples.FormatNumberValue(DS.CronbachsAlpha, DS.DFmt.Cronbach)
            Temp.BottomInfo1Items(4) = StringTable.ReadString(986464) & ListSamples.FormatNumberValue(DS.StdCronbachsAlpha, DS.DFmt.Cronbach)
            Temp.BottomInfo1Items(5) = StringTable.ReadString(295317)
        End If
        ' Hands the completed layout to the shared sink; nothing is written before this call.
        MatrixPrintHelpers.FillPrintSettings(Temp, _reportSink)
    End Sub

End Class
End Namespace
