' Estimates by simulation how often a t statistic, built from the data already seen at look P plus
' simulated values, crosses efficacy, harm and futility bounds at each look still to come, and
' writes one report table per enabled delta. ComputeBoundaries works in two phases that share the
' array T: it first fills T for every enabled delta, remaining look and replicate, and only then
' walks the looks and compares T with look P's bounds after converting them from z to t. The
' Stopped, StoppedHarm and probability arrays carry counts from look to look inside the second
' phase, so looks must be visited in ascending order. Which bound side counts as a crossing, which
' columns appear and when a replicate stops are all decided by _looks(0).GSDesign, AlternativeHypo
' and the BFE and BFH Binding values. Every report line goes through _reportContext in the order
' the calls are made.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI
#Region " Power Confidence Intervals for Simulation "

    ''' <summary>
    ''' Runs the simulation and writes one crossing-probability table per enabled delta. When P is
    ''' below _lookCount, each of _simulationCount replicates is extended to the last look and a t
    ''' statistic is stored for every look after P. When P is _lookCount or more, nothing is
    ''' simulated and each enabled delta gets only a header and a fixed message. Count is reset for
    ''' each delta, so on return it holds the number of rows written for the last delta processed.
    ''' </summary>
    Private Sub ComputeBoundaries(ByVal P As Integer, ByRef Count As Integer)

        ' Stopped marks replicates that have already crossed a bound that ends them for the
        ' current delta. StoppedHarm does the same for harm alone in designs 2 and 3. Both are
        ' allocated only when _fontSize is 0, and only that mode reads them.
        Dim Stopped() As Integer = Nothing
        Dim StoppedHarm() As Integer = Nothing
        ' Standard error of the simulated mean for one look, equal to the sample standard
        ' deviation divided by the square root of that look's size.
        Dim SDError As Double
        ' T(Del, J, L) holds the t statistic of replicate L at look P + J for delta Del. Index 0
        ' of each dimension is never written, and deltas that are skipped keep zeros.
        Dim T(,,) As Double = Nothing

        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim L As Integer
        Dim Del As Integer
        Dim Look As Integer
        Dim Sim As Integer
        Dim NObs As Integer
        Dim NMax As Integer
        Dim NCriticalP As Integer
        Dim HeaderDone As Integer

        ' Per-look counts of replicates crossing each kind of bound. They are reset at every look
        ' after P and then divided by _simulationCount to give proportions.
        Dim NEfficacy As Integer
        Dim NHarm As Integer
        Dim NFutility As Integer
        Dim NHarmFutility As Integer

        ' ObsX holds the values already observed at look P, indexed from 1, so that every
        ' replicate starts from the same data.
        Dim ObsX() As Double
        Dim X() As Double
        ' Crossing proportions indexed by look number. They are reallocated for each delta, and
        ' the entries for looks up to P are never assigned, so they stay 0.
        Dim ProbEfficacy() As Double
        Dim ProbHarm() As Double
        Dim ProbFutility() As Double
        Dim ProbHarmFutility() As Double

        ' Work values for one look of one replicate: ETotalN becomes the mean of the first
        ' NCriticalP values, SSN their sum of squared deviations, and TSubJ the resulting t
        ' statistic.
        Dim ETotalN As Double
        Dim SSN As Double
        Dim Dev As Double
        Dim MeanSqErrorN As Double
        Dim StDevTN As Double
        Dim Mean2SubJ As Double
        Dim MeanDiffSubJ As Double
        Dim TSubJ As Double

        Dim Prefix As String

        ' The simulation phase runs only when looks remain after P. With P equal to or above
        ' _lookCount there is no later look to simulate.
        If P < _lookCount Then

            ' NMax is look P's planned size at the final look, rounded to an integer, and every
            ' replicate is built out to this length. For example, N1(_lookCount) = 59.6 gives
            ' replicates of 60 values.
            NMax = SpecialFunctions.RoundToInt(_looks(P).N1(_lookCount))
            ' NObs is the number of values already observed at look P, read from the M1 summary.
            ' It must not exceed NMax, because X has no slots beyond NMax to copy them into.
            NObs = CInt(_looks(P).M1.N)
            ReDim ObsX(NObs)
            For I = 1 To NObs
                ObsX(I) = _looks(P).X1(I)
            Next I

            ' The second dimension counts only the looks after P. For example, _lookCount = 4 and
            ' P = 1 give entries 1 to 3, standing for looks 2, 3 and 4.
            ReDim T(_looks(0).NumDels, _lookCount - P, _simulationCount)

            ' Delta 1 is skipped when DelDesignFlag is 0, and delta 2 when DelDataFlag is 0.
            ' Deltas numbered 3 or higher are never skipped. The reporting loops below apply the
            ' same two rules, so they read T only for deltas that were filled here.
            For Del = 1 To _looks(0).NumDels

                If Del = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If

                If Del = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If

                ' Replicates are drawn afresh for each enabled delta, so no random values are
                ' shared between deltas. The sequence of draws follows the order in which deltas
                ' and replicates are visited.
                For L = 1 To _simulationCount
                    ' A progress note is written every 1000 replicates. For example, with
                    ' _simulationCount = 10000 that gives 10 notes for each enabled delta.
                    If L Mod 1000 = 0 Then
                        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, "Current calculation " & L.ToString & " of " & _simulationCount.ToString & vbCrLf)
                    End If

                    ' X is reallocated for each replicate so that no values carry over from the
                    ' previous one. Indices 1 to NObs take the observed data and NObs + 1 to NMax
                    ' are drawn. If NObs equals NMax, no value is drawn.
                    ReDim X(NMax)

                    For I = 1 To NObs
                        X(I) = ObsX(I)
                    Next I

                    ' Each missing value is a standard normal draw that is scaled and shifted. For
                    ' delta 2 with P > 0, both the mean and the standard deviation come from look
                    ' P's observed summary. For any other delta with P > 0, the observed standard
                    ' deviation is paired with the delta's design mean. At P = 0, every delta uses
                    ' _meanType.Sigma1(0) with its design mean.
                    For I = NObs + 1 To NMax
                        If Del = 2 Then
                            If P > 0 Then
                                X(I) = DistributionModule.SampleNormal(1) * _looks(P).M1.StdDev + _looks(P).M1.Mean
                            Else
                                X(I) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + _looks(0).Del(Del).M1
                            End If
                        Else
                            If P > 0 Then
                                X(I) = DistributionModule.SampleNormal(1) * _looks(P).M1.StdDev + _looks(0).Del(Del).M1
                            Else
                                X(I) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + _looks(0).Del(Del).M1
                            End If
                        End If
                    Next I

                    ' Every remaining look reads a prefix of the same replicate, so the statistics
                    ' at successive looks come from nested data: a later look sees all the values
                    ' of an earlier one plus more.
                    For J = 1 To _lookCount - P

                        ' NCriticalP is look P's planned size at look P + J, rounded. It has to
                        ' lie between 1 and NMax, because the two loops below read X(1) through
                        ' X(NCriticalP).
                        NCriticalP = SpecialFunctions.RoundToInt(_looks(P).N1(P + J))
                        ETotalN = 0
                        For K = 1 To NCriticalP
                            ETotalN += X(K)
                        Next K
                        ETotalN /= NCriticalP

                        SSN = 0
                        For K = 1 To NCriticalP
                            Dev = SpecialFunctions.SafeAdd(X(K), -ETotalN)
                            SSN += Dev * Dev
                        Next K
                        ' Sample variance with NCriticalP − 1 as the denominator. With NCriticalP
                        ' = 1, SSN is 0, and the Double division 0/0 gives NaN instead of raising
                        ' an error.
                        MeanSqErrorN = SSN / (NCriticalP - 1.0)
                        StDevTN = Math.Sqrt(MeanSqErrorN)

                        ' The simulated mean is compared with the design mean shifted by the
                        ' margin: NIM is subtracted when AlternativeHypo is 1 and added otherwise.
                        ' Example: values 1, 2, 3, 6 with NCriticalP = 4 give a mean of 3, SSN =
                        ' 14, variance about 4.667, standard deviation about 2.160 and standard
                        ' error about 1.080. With Mean2Design = 1, NIM = 0.5 and AlternativeHypo =
                        ' 1, the difference is 1.5 and T is about 1.389.
                        Mean2SubJ = ETotalN - _looks(0).Mean2Design
                        If _looks(0).AlternativeHypo = 1 Then
                            MeanDiffSubJ = Mean2SubJ - _looks(0).NIM
                        Else
                            MeanDiffSubJ = Mean2SubJ + _looks(0).NIM
                        End If

                        ' The standard error is the sample standard deviation divided by the
                        ' square root of the look's size, so it shrinks as later looks include
                        ' more values.
                        If NCriticalP >= 2 Then
                            SDError = StDevTN / Math.Sqrt(NCriticalP)
                        End If
                        TSubJ = MeanDiffSubJ / SDError
                        ' T is stored by delta, remaining look and replicate so that the counting
                        ' phase can follow the same replicate across all later looks.
                        T(Del, J, L) = TSubJ

                    Next J
                Next L

            Next Del

        End If

        ' Reporting phase: one table per enabled delta, with one row for each look from 1 to
        ' _lookCount, including the looks already reached.
        If P < _lookCount Then

            ' Index 0 of look P's BE.LoSpentCum is set to 0 before any table is built. No other
            ' statement in this method reads or writes it.
            _looks(P).BE.LoSpentCum(0) = 0

            For Del = 1 To _looks(0).NumDels

                If Del = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If

                If Del = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If

                ' HeaderDone and Count restart for each delta, so each delta's table gets its own
                ' header block.
                HeaderDone = 0
                Count = 0
                ' When _fontSize is 0, Stopped and StoppedHarm are reallocated for each delta,
                ' which clears every replicate's flags before the first look. When _fontSize is 1,
                ' the counting loops never read them.
                If _fontSize = 0 Then
                    ReDim Stopped(_simulationCount)
                    ReDim StoppedHarm(_simulationCount)
                End If
                ' The probability arrays are reallocated for each delta, so every entry starts at
                ' 0 and looks up to P stay 0 in the table.
                ReDim ProbEfficacy(_lookCount)
                ReDim ProbHarm(_lookCount)
                ReDim ProbFutility(_lookCount)
                ReDim ProbHarmFutility(_lookCount)

                For Look = 1 To _lookCount

                    ' This test is true only on the first look, because HeaderDone is set to 1
                    ' here and Count becomes 1 just after. The header block is therefore written
                    ' once per table.
                    If Count = 0 Or HeaderDone = 0 Then
                        HeaderDone = 1
                        ' The title joins a string-table text with look P's delta for this delta
                        ' index, formatted with a format string that also comes from the string
                        ' table.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(P).Del(Del).Delta, StringTable.ReadString(181898)), 0, _reportContext)
                        ' The header records the replicate count and the random seed used for the
                        ' draws, so the table shows the settings it was produced with.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, "0"), 0, _reportContext, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, _reportContext, 3)
                        ' The binding rules and design notes both come from look 0 and are the
                        ' same for every delta's table.
                        PlotFrameLayout.AddBindingRules(_looks(0), _reportContext)
                        PlotFrameLayout.WriteDesignNotes(_fontSize, _looks(0), _reportContext)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _reportContext, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _reportContext, 3)
                        ' For delta 2 with P > 0, the header shows look P's observed means and
                        ' look P's delta. In every other case it shows the means and delta stored
                        ' on look 0 for this delta index.
                        If Del = 2 Then
                            If P > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(_looks(P).M1.Mean, StringTable.ReadString(181898)), 0, _reportContext, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(_looks(P).M2.Mean, StringTable.ReadString(181898)), 0, _reportContext, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(P).Del(Del).Delta, StringTable.ReadString(181898)), 0, _reportContext, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(Del).M1, 0, _reportContext, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(Del).M2, 0, _reportContext, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(Del).Delta, 0, _reportContext, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(Del).M1, 0, _reportContext, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(Del).M2, 0, _reportContext, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(Del).Delta, 0, _reportContext, 3)
                        End If
                        ' The standard deviation shown is look P's observed value for every delta,
                        ' including the design deltas.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814512), 0, _looks(P).M1.StdDev, 0, _reportContext, 3)

                        ' Column headings depend on the design code and match the number of values
                        ' appended for each row below. Design 1 has five columns. Designs 2, 3, 4
                        ' and 7 add a second bound and proportion, for seven. Designs 5, 6, 8 and
                        ' 9 have eleven.
                        Select Case _looks(0).GSDesign
                            Case 1
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _reportContext)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _reportContext)
                            Case 2, 3
                                ' Designs 2, 5 and 8 force AlternativeHypo to 2 on _looks(0). This
                                ' runs after every T value has been computed, so it changes only
                                ' which bound sides are shown and compared, and the new value
                                ' stays on _looks(0) after the method returns.
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _reportContext)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _reportContext)
                            Case 4
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _reportContext)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _reportContext)
                            Case 5, 6
                                ' The same override as for design 2, applied here for design 5.
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' The two top labels change places depending on AlternativeHypo.
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _reportContext)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _reportContext)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _reportContext)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _reportContext)
                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _reportContext)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _reportContext)
                            Case 8, 9
                                ' The same override as for design 2, applied here for design 8.
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _reportContext)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _reportContext)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _reportContext)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _reportContext)
                        End Select
                    End If

                    ' Count goes up once per row, so the header test above fails from the second
                    ' look on.
                    Count += 1

                    ' RowValues is reallocated for each row with 21 slots. From slot 4 on, the
                    ' slots are used in pairs: an even slot holds a bound and the next odd slot
                    ' holds its crossing proportion.
                    ReDim RowValues(20)
                    With _looks(P)
                        ' Looks after P get a string-table prefix on their sample sizes, which
                        ' sets those rows apart from looks already reached.
                        If Look > P Then
                            Prefix = StringTable.ReadString(195739)
                        Else
                            Prefix = ""
                        End If
                        RowValues(0) = Look.ToString
                        RowValues(1) = Prefix & ListSamples.FormatNumberValue(.N1(Look), N1Format)
                        RowValues(2) = Prefix & ListSamples.FormatNumberValue(.N2(Look), N1Format)
                        ' For looks up to P, the observed-statistic column shows _looks(Look).Z,
                        ' unless look P's Z equals -1.7E+308, in which case the slot stays empty.
                        ' For later looks it is blank.
                        If Look <= P Then
                            If .Z <> -1.7E+308 Then
                                RowValues(3) = ListSamples.FormatNumberValue(_looks(Look).Z, _footerText)
                            End If
                        Else
                            RowValues(3) = ""
                        End If
                    End With

                    ' In every design, each bound is converted from z to t with look P's degrees
                    ' of freedom at this look. TenToMissing is applied only to the value shown;
                    ' the comparisons use the converted bound without it.
                    Select Case _looks(0).GSDesign
                        Case 1
                            With _looks(P)
                                If _looks(0).AlternativeHypo = 2 Then
                                    ' Design 1 has only an efficacy bound. With AlternativeHypo =
                                    ' 2 it is the upper bound and a replicate crosses when T is
                                    ' above it; otherwise it is the lower bound and a replicate
                                    ' crosses when T is below it.
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        ' With _fontSize = 1, every replicate beyond the bound at
                                        ' this look is counted, whatever it did at earlier looks.
                                        ' The proportion is then the chance of being beyond the
                                        ' bound at this look alone.
                                        If _fontSize = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                End If
                                            Next Sim
                                        Else
                                            ' Flagged mode: replicates already marked in Stopped
                                            ' are skipped, and a replicate is marked when it
                                            ' crosses, so it counts at most once and the
                                            ' proportions add up over the looks. For example, with
                                            ' 1000 replicates, suppose 300 cross at look 2, and at
                                            ' look 3 there are 400 beyond the bound, of which 250
                                            ' crossed before. This mode reports 0.30 and then
                                            ' 0.15, while the unflagged mode reports 0.30 and then
                                            ' 0.40.
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        ' Dividing an Integer by an Integer with / gives a Double,
                                        ' so the count becomes a proportion; for example, 237 of
                                        ' 1000 gives 0.237.
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                    End If
                                Else
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        If _fontSize = 1 Then
                                            For Sim = 1 To _simulationCount
                                                ' The same counting as the upper-bound branch above,
                                                ' with a crossing now meaning T below the lower
                                                ' efficacy bound.
                                                If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                    End If
                                End If
                                RowValues(5) = FormatValue(Look, P, ProbEfficacy(Look), PropsActFormat)
                            End With
                            ' Design 1 rows send five values: look, sample size, observed
                            ' statistic, efficacy bound and efficacy proportion.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, _reportContext, "", 0)

                        Case 2, 3
                            With _looks(P)
                                ' The override to AlternativeHypo = 2 is repeated for every row,
                                ' matching the one made in the header.
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' The harm bound lies on the side opposite efficacy. With
                                ' AlternativeHypo = 2, efficacy means T above BE.HiBndZ and harm
                                ' means T below BH.LoBndZ.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        NHarm = 0
                                        ' In the unflagged mode, efficacy and harm are linked by
                                        ' ElseIf, so a replicate counts under at most one of them
                                        ' at each look.
                                        If _fontSize = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                ElseIf T(Del, Look - P, Sim) < ConvertZtoT(.BH.LoBndZ(Look), .df(Look)) Then
                                                    NHarm += 1
                                                End If
                                            Next Sim
                                        Else
                                            ' In the flagged mode, harm has its own StoppedHarm
                                            ' array. A replicate that crossed efficacy at one look
                                            ' can still be counted for harm at a later look, and
                                            ' the other way round.
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                If StoppedHarm(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) < ConvertZtoT(.BH.LoBndZ(Look), .df(Look)) Then
                                                        NHarm += 1
                                                        StoppedHarm(Sim) = 1
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                        ProbHarm(Look) = NHarm / _simulationCount
                                    End If
                                    RowValues(5) = FormatValue(Look, P, ProbEfficacy(Look), PropsActFormat)
                                    RowValues(7) = FormatValue(Look, P, ProbHarm(Look), PropsActFormat)
                                Else
                                    ' The mirror of the block above for the other direction:
                                    ' efficacy now means T below BE.LoBndZ and harm means T above
                                    ' BH.HiBndZ.
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        NHarm = 0
                                        If _fontSize = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                ElseIf T(Del, Look - P, Sim) > ConvertZtoT(.BH.HiBndZ(Look), .df(Look)) Then
                                                    NHarm += 1
                                                End If
                                            Next Sim
                                        Else
                                            ' The flagged mode keeps efficacy in Stopped and harm
                                            ' in StoppedHarm, as above, with the comparisons
                                            ' reversed.
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                If StoppedHarm(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) > ConvertZtoT(.BH.HiBndZ(Look), .df(Look)) Then
                                                        NHarm += 1
                                                        StoppedHarm(Sim) = 1
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                        ProbHarm(Look) = NHarm / _simulationCount
                                    End If
                                    RowValues(5) = FormatValue(Look, P, ProbEfficacy(Look), PropsActFormat)
                                    RowValues(7) = FormatValue(Look, P, ProbHarm(Look), PropsActFormat)
                                End If
                            End With
                            ' Designs 2 and 3 send seven values: look, size, observed statistic,
                            ' efficacy bound and proportion, then harm bound and proportion.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, _reportContext, "", 0)

                        Case 4
                            With _looks(P)
                                ' Design 4 pairs efficacy with a futility bound from BFE on the
                                ' opposite side, and it leaves AlternativeHypo as it is.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        NFutility = 0
                                        ' In the unflagged mode, efficacy takes precedence over
                                        ' futility through ElseIf, so a replicate beyond both
                                        ' bounds counts only as efficacy.
                                        If _fontSize = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                ElseIf T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                ' With BFE.Binding = 0, a futility crossing also
                                                ' marks the replicate in Stopped, so it cannot be
                                                ' counted again at a later look. With any other
                                                ' Binding value, futility is counted for every
                                                ' replicate beyond the bound, including ones already
                                                ' stopped for efficacy, and nothing is marked.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Stopped(Sim) = 0 Then
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    End If
                                                ElseIf T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                            Next Sim
                                        End If
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                        ProbFutility(Look) = NFutility / _simulationCount
                                    End If
                                    RowValues(5) = FormatValue(Look, P, ProbEfficacy(Look), PropsActFormat)
                                    RowValues(7) = FormatValue(Look, P, ProbFutility(Look), PropsActFormat)
                                Else
                                    ' The mirror for the other direction: efficacy means T below
                                    ' BE.LoBndZ and futility means T above BFE.HiBndZ.
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        NFutility = 0
                                        If _fontSize = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                ElseIf T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                ' The same binding rule as the block above, with
                                                ' futility now meaning T above BFE.HiBndZ.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Stopped(Sim) = 0 Then
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    End If
                                                ElseIf T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                            Next Sim
                                        End If
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                        ProbFutility(Look) = NFutility / _simulationCount
                                    End If
                                    RowValues(5) = FormatValue(Look, P, ProbEfficacy(Look), PropsActFormat)
                                    RowValues(7) = FormatValue(Look, P, ProbFutility(Look), PropsActFormat)
                                End If
                            End With
                            ' Design 4 sends seven values, laid out as for designs 2 and 3 with
                            ' futility where harm was.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, _reportContext, "", 0)

                        Case 5, 6
                            With _looks(P)
                                ' The same override as for design 2, applied here for design 5.
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' Designs 5 and 6 use four bounds per look: efficacy and harm on
                                ' opposite sides, each with its own futility bound, BFE for
                                ' efficacy and BFH for harm. With AlternativeHypo = 2 these are
                                ' efficacy upper, efficacy futility lower, harm lower and harm
                                ' futility upper.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        NFutility = 0
                                        NHarm = 0
                                        NHarmFutility = 0
                                        ' The unflagged mode forms two independent pairs: efficacy
                                        ' against its futility, and harm against its futility. The
                                        ' two members of a pair exclude each other, so one
                                        ' replicate can count once in each pair at the same look.
                                        If _fontSize = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                ElseIf T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                                If T(Del, Look - P, Sim) < ConvertZtoT(.BH.LoBndZ(Look), .df(Look)) Then
                                                    NHarm += 1
                                                ElseIf T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                    NHarmFutility += 1
                                                End If
                                            Next Sim
                                        Else
                                            ' The flagged mode checks efficacy, then harm, then
                                            ' futility, and only replicates not yet marked reach
                                            ' each check. A replicate beyond both the efficacy and
                                            ' the harm bound at the same look is therefore counted
                                            ' as efficacy.
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) < ConvertZtoT(.BH.LoBndZ(Look), .df(Look)) Then
                                                        NHarm += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                ' How futility is counted depends on the two Binding
                                                ' values. Both 0: a replicate stops only when it
                                                ' lies inside both futility regions at once, and it
                                                ' counts under both. BFE 0 and BFH 1: the joint
                                                ' region counts and stops under futility, and harm
                                                ' futility is counted for any T above BFH without
                                                ' stopping. BFE 1 and BFH 0: futility is counted for
                                                ' T below BFE without stopping, and the joint region
                                                ' counts and stops under harm futility. Any other
                                                ' pair counts each side on its own and never stops.
                                                If Stopped(Sim) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        ' For example, with converted bounds BFE = 1.5 and
                                                        ' BFH = −1.0, T = 0.2 lies in both regions and
                                                        ' stops, while T = 1.8 is above BFH but not below
                                                        ' BFE and keeps running.
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            NHarmFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                        End If
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    Else
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                        End If
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                        End If
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        ' All four proportions are divided by the same
                                        ' _simulationCount, so they are shares of all replicates,
                                        ' not of those still running.
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                        ProbFutility(Look) = NFutility / _simulationCount
                                        ProbHarm(Look) = NHarm / _simulationCount
                                        ProbHarmFutility(Look) = NHarmFutility / _simulationCount
                                    End If
                                    RowValues(5) = FormatValue(Look, P, ProbEfficacy(Look), PropsActFormat)
                                    RowValues(7) = FormatValue(Look, P, ProbFutility(Look), PropsActFormat)
                                    RowValues(9) = FormatValue(Look, P, ProbHarm(Look), PropsActFormat)
                                    RowValues(11) = FormatValue(Look, P, ProbHarmFutility(Look), PropsActFormat)
                                Else
                                    ' The mirror for the other direction: efficacy lower, efficacy
                                    ' futility upper, harm upper and harm futility lower.
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        NFutility = 0
                                        NHarm = 0
                                        NHarmFutility = 0
                                        If _fontSize = 1 Then
                                            ' The same two independent pairs as above, with every
                                            ' comparison reversed.
                                            For Sim = 1 To _simulationCount
                                                If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                ElseIf T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                                If T(Del, Look - P, Sim) > ConvertZtoT(.BH.HiBndZ(Look), .df(Look)) Then
                                                    NHarm += 1
                                                ElseIf T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                    NHarmFutility += 1
                                                End If
                                            Next Sim
                                        Else
                                            ' Same order as above with the sides reversed:
                                            ' efficacy below BE.LoBndZ, then harm above BH.HiBndZ,
                                            ' then the futility step, whose joint region is above
                                            ' BFE.HiBndZ and below BFH.LoBndZ.
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) > ConvertZtoT(.BH.HiBndZ(Look), .df(Look)) Then
                                                        NHarm += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                If Stopped(Sim) = 0 Then
                                                    ' The Binding combinations are handled as in the
                                                    ' AlternativeHypo = 2 branch, with each comparison
                                                    ' reversed.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            NHarmFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                        End If
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    Else
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                        End If
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                        End If
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                        ProbFutility(Look) = NFutility / _simulationCount
                                        ProbHarm(Look) = NHarm / _simulationCount
                                        ProbHarmFutility(Look) = NHarmFutility / _simulationCount
                                    End If
                                    RowValues(5) = FormatValue(Look, P, ProbEfficacy(Look), PropsActFormat)
                                    RowValues(7) = FormatValue(Look, P, ProbFutility(Look), PropsActFormat)
                                    RowValues(9) = FormatValue(Look, P, ProbHarm(Look), PropsActFormat)
                                    RowValues(11) = FormatValue(Look, P, ProbHarmFutility(Look), PropsActFormat)
                                End If
                            End With
                            ' Each row sends eleven values: look, size and observed statistic,
                            ' then a bound and its proportion for efficacy, efficacy futility,
                            ' harm and harm futility, in that order.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, RowValues(10), 0, RowValues(11), 0, _reportContext, "", 0)

                        ' Design 7 uses the same header, comparisons and BFE.Binding rule as
                        ' design 4.
                        Case 7
                            With _looks(P)
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        NFutility = 0
                                        If _fontSize = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                ElseIf T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Stopped(Sim) = 0 Then
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    End If
                                                ElseIf T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                            Next Sim
                                        End If
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                        ProbFutility(Look) = NFutility / _simulationCount
                                    End If
                                    RowValues(5) = FormatValue(Look, P, ProbEfficacy(Look), PropsActFormat)
                                    RowValues(7) = FormatValue(Look, P, ProbFutility(Look), PropsActFormat)
                                Else
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        NFutility = 0
                                        If _fontSize = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                ElseIf T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Stopped(Sim) = 0 Then
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    End If
                                                ElseIf T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                            Next Sim
                                        End If
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                        ProbFutility(Look) = NFutility / _simulationCount
                                    End If
                                    RowValues(5) = FormatValue(Look, P, ProbEfficacy(Look), PropsActFormat)
                                    RowValues(7) = FormatValue(Look, P, ProbFutility(Look), PropsActFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, _reportContext, "", 0)

                        ' Designs 8 and 9 repeat the logic of designs 5 and 6 line for line,
                        ' including the override to AlternativeHypo = 2, here for design 8.
                        Case 8, 9
                            With _looks(P)
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        NFutility = 0
                                        NHarm = 0
                                        NHarmFutility = 0
                                        If _fontSize = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                ElseIf T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                                If T(Del, Look - P, Sim) < ConvertZtoT(.BH.LoBndZ(Look), .df(Look)) Then
                                                    NHarm += 1
                                                ElseIf T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                    NHarmFutility += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) > ConvertZtoT(.BE.HiBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) < ConvertZtoT(.BH.LoBndZ(Look), .df(Look)) Then
                                                        NHarm += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                If Stopped(Sim) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            NHarmFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                        End If
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    Else
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFE.LoBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                        End If
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFH.HiBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                        End If
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                        ProbFutility(Look) = NFutility / _simulationCount
                                        ProbHarm(Look) = NHarm / _simulationCount
                                        ProbHarmFutility(Look) = NHarmFutility / _simulationCount
                                    End If
                                    RowValues(5) = FormatValue(Look, P, ProbEfficacy(Look), PropsActFormat)
                                    RowValues(7) = FormatValue(Look, P, ProbFutility(Look), PropsActFormat)
                                    RowValues(9) = FormatValue(Look, P, ProbHarm(Look), PropsActFormat)
                                    RowValues(11) = FormatValue(Look, P, ProbHarmFutility(Look), PropsActFormat)
                                Else
                                    RowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(Look)), .df(Look)), _summaryText)
                                    RowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(Look)), .df(Look)), _summaryText)
                                    If Look > P Then
                                        NEfficacy = 0
                                        NFutility = 0
                                        NHarm = 0
                                        NHarmFutility = 0
                                        If _fontSize = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                    NEfficacy += 1
                                                ElseIf T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                    NFutility += 1
                                                End If
                                                If T(Del, Look - P, Sim) > ConvertZtoT(.BH.HiBndZ(Look), .df(Look)) Then
                                                    NHarm += 1
                                                ElseIf T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                    NHarmFutility += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) < ConvertZtoT(.BE.LoBndZ(Look), .df(Look)) Then
                                                        NEfficacy += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                If Stopped(Sim) = 0 Then
                                                    If T(Del, Look - P, Sim) > ConvertZtoT(.BH.HiBndZ(Look), .df(Look)) Then
                                                        NHarm += 1
                                                        Stopped(Sim) = 1
                                                    End If
                                                End If
                                                If Stopped(Sim) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            NHarmFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                        End If
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) And T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                            Stopped(Sim) = 1
                                                        End If
                                                    Else
                                                        If T(Del, Look - P, Sim) > ConvertZtoT(.BFE.HiBndZ(Look), .df(Look)) Then
                                                            NFutility += 1
                                                        End If
                                                        If T(Del, Look - P, Sim) < ConvertZtoT(.BFH.LoBndZ(Look), .df(Look)) Then
                                                            NHarmFutility += 1
                                                        End If
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        ProbEfficacy(Look) = NEfficacy / _simulationCount
                                        ProbFutility(Look) = NFutility / _simulationCount
                                        ProbHarm(Look) = NHarm / _simulationCount
                                        ProbHarmFutility(Look) = NHarmFutility / _simulationCount
                                    End If
                                    RowValues(5) = FormatValue(Look, P, ProbEfficacy(Look), PropsActFormat)
                                    RowValues(7) = FormatValue(Look, P, ProbFutility(Look), PropsActFormat)
                                    RowValues(9) = FormatValue(Look, P, ProbHarm(Look), PropsActFormat)
                                    RowValues(11) = FormatValue(Look, P, ProbHarmFutility(Look), PropsActFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, RowValues(10), 0, RowValues(11), 0, _reportContext, "", 0)
                    End Select

                Next Look

                ' Each delta's table ends with a footer text from the string table.
                If P < _lookCount Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _reportContext, 0)
                ElseIf P = _lookCount And _lookCount = FinalGroup Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _reportContext, 0)
                End If
                ' The finished table block is laid out to be kept together, centred, with the
                ' fixed float settings passed here.
                AutoReportModule.ApplyKeepTogetherLayout(_reportContext, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            Next Del

        Else

            ' When P is at or beyond _lookCount, the same rules skip deltas 1 and 2. Each
            ' remaining delta gets a title, a fixed text where the replicate count would be, the
            ' hypothesis and margin, and the means with their difference.
            For Del = 1 To _looks(0).NumDels

                If Del = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If

                If Del = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If

                HeaderDone = 0
                Count = 0
                If Count = 0 Or HeaderDone = 0 Then
                    HeaderDone = 1
                    ' For delta 2, the title and the difference shown come from the last look's
                    ' observed means as M1.Mean − M2.Mean; for example, 5.2 and 4.7 give 0.5.
                    ' Other deltas use the delta stored on look P in the title and on look 0 in
                    ' the body.
                    If Del = 2 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean - _looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _reportContext)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(P).Del(Del).Delta, StringTable.ReadString(181898)), 0, _reportContext)
                    End If
                    ' No replicates are run in this branch, so the count line shows a fixed
                    ' string-table text instead of a number.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _reportContext, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _reportContext, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _reportContext, 3)
                    If Del = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean, StringTable.ReadString(181898)), 0, _reportContext, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _reportContext, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean - _looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _reportContext, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(Del).M1, 0, _reportContext, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(Del).M2, 0, _reportContext, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(Del).Delta, 0, _reportContext, 3)
                    End If
                End If
                ' In this branch, Count ends at 1 for each delta.
                Count += 1
                ' A blank line separates the header from the closing message.
                AutoReportModule.AppendFormattedNumber("", 0, _reportContext, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _reportContext, 3)
                ' The block gets the same keep-together layout settings as the simulated tables,
                ' so both kinds of output are laid out alike.
                AutoReportModule.ApplyKeepTogetherLayout(_reportContext, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            Next Del

        End If

    End Sub

#End Region

End Class
End Namespace
