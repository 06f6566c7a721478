' Estimates by Monte Carlo how often the looks after d cross their z boundaries when the data seen
' up to look d are kept, and writes the results as report tables. Two passes run over the enabled
' delta cases. The first fills TestsResults(k, j, i) with a z statistic for each case, future-look
' offset and iteration. The second reads those statistics look by look, counts crossings and turns
' the counts into proportions, so the first pass must finish before the second starts. GSDesign
' selects the header, the bounds compared and the row layout, and ValueTypeIndex selects whether
' each look is counted on its own or an iteration stops at its first crossing.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM

    ''' <summary>
    ''' Runs the simulation for look d and writes one report block for each delta case. When d &lt;
    ''' LastIndex, each of SimulationCount iterations keeps the observed values from look d and
    ''' draws the rest of the sample. A one-sample z statistic is then found at every look after d
    ''' and compared with the boundaries. When d &gt;= LastIndex nothing is simulated, and each case
    ''' gets only a header and a note. err restarts at 0 for each delta case written and goes up by
    ''' one per row, so on return it holds the row count of the last case written.
    ''' </summary>
    Private Sub RunGroupSequentialSimulation(ByVal d As Integer, ByRef err As Integer)
        Dim i As Integer                      'simulation iteration counter
        Dim j As Integer                      'temporary shared integer
        Dim k As Integer                      'delta case counter
        Dim m As Integer
        Dim z As Integer                      'interim look counter
        Dim i2 As Integer                     'a second temp integer

        ' FixN(i) becomes 1 once iteration i has crossed a bound that stops it, so later looks
        ' skip that iteration when ValueTypeIndex is not 1. FixN2 does the same for the second
        ' bound in designs 2 and 3, where each bound keeps its own stop flag.
        Dim FixN() As Integer
        Dim FixN2() As Integer
        Dim count1() As Integer
        Dim HoldCounter() As Integer
        Dim nY As Integer
        Dim nY2 As Integer

        Dim count As Integer
        Dim TestsResults(,,) As Double 'Temporary storage for test results
        Dim Temp As Integer
        Dim Temp1 As Integer
        Dim Temp2 As Integer
        Dim Temp3 As Integer
        Dim Sum1 As Double
        Dim Pz0 As String
        Dim str9 As String
        Dim Ctemp As Double
        Dim Zdelta As Double
        Dim Zstat As Double
        Dim SDu As Double
        Dim VarU As Double
        Dim Cohenf As Double
        Dim n1 As Integer
        Dim n2 As Integer
        Dim n1FixN As Integer
        Dim n2FixN As Integer

        ' Per-look crossing proportions for the current delta case, indexed by look 1 to
        ' LastIndex. LoCum holds .BE crossings, UpCum .BH crossings, FELoCum .BFE crossings and
        ' FEUpCum .BFH crossings. Entries for looks at or before d stay 0 because they are only
        ' set when z > d.
        Dim LoCum() As Double
        Dim UpCum() As Double
        Dim FELoCum() As Double
        Dim FEUpCum() As Double

        Dim TempX() As Double
        Dim tempy1() As Double
        Dim TempY() As Double
        Dim tempy2() As Double

        Dim Delta_Lbl As Object
        Dim Sum3 As Integer
        Dim nperiterator As Integer

        If d < LastIndex Then
            ' n1FixN is the planned sample size at the final look under look d's plan, and n2FixN
            ' is how many observations look d already holds. With N1(LastIndex) = 100 and M1.N =
            ' 40, every iteration reuses the same 40 values and draws 60 new ones.
            n1FixN = SpecialFunctions.ToWholeNumber(Looks(d).N1(LastIndex))
            n2FixN = CInt(Looks(d).M1.N)
            ' TempX is used from index 1, matching how X1 is read here, and slot 0 is left at 0.
            ' It is filled once and shared by every delta case and every iteration.
            ReDim TempX(n2FixN)
            ReDim TempY(nY)

            For j = 1 To n2FixN
                TempX(j) = Looks(d).X1(j)
            Next j
            ' TestsResults(k, j, i) holds the z statistic for delta case k, look d + j and
            ' iteration i. All three indices start at 1, so slot 0 of each dimension is never
            ' written. A skipped delta case leaves its slice at 0, and the report pass skips the
            ' same cases, so that slice is never read.
            ReDim TestsResults(Looks(0).NumDels, LastIndex - d, SimulationCount)

            ' The same two skip rules appear again in the report pass, and both passes must agree
            ' on which delta cases exist. Case 1 runs only when DelDesignFlag is nonzero, case 2
            ' only when DelDataFlag is nonzero, and cases 3 and up always run.
            For k = 1 To Looks(0).NumDels
                If k = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                If k = 2 And Looks(0).DelDataFlag = 0 Then Continue For
                For i = 1 To SimulationCount
                    ' Writes a progress line to the notes panel on every 1000th iteration. With
                    ' SimulationCount = 2500 that gives lines at 1000 and 2000, and there are none
                    ' when SimulationCount is below 1000.
                    If i Mod 1000 = 0 Then
                        StyleMapper.AppendLine(OwnerPanel.RichTextBox_Notes, StringTable.ReadString(1124510) & i.ToString & StringTable.ReadString(49839) & SimulationCount.ToString & StringTable.ReadString(37224))
                    End If
                    ' ReDim gives a fresh zeroed array of n1FixN + 1 slots each iteration, so no
                    ' drawn value from the previous iteration carries into this one. A look whose
                    ' N1 exceeds n1FixN would index past the end, so the planned sizes must not
                    ' grow beyond the final look's.
                    ReDim tempy1(n1FixN)
                    ReDim tempy2(nY2)
                    '**********************
                    'Generate the sample
                    For j = 1 To n2FixN
                        ' The observed values from look d are copied unchanged into every
                        ' iteration, so only positions after n2FixN differ between iterations.
                        tempy1(j) = TempX(j)
                    Next j
                    ' Draws the unseen observations at positions n2FixN + 1 to n1FixN. If n2FixN
                    ' is already n1FixN or more, the loop does not run and every iteration uses
                    ' the same observed sample.
                    For j = n2FixN + 1 To n1FixN
                        ' The value from DistributionModule.SampleNormal(1) is scaled by Sigma1(0)
                        ' and shifted by a mean chosen per case. For case 2 after at least one
                        ' look (d > 0), the shift is the mean observed at look d. For case 2 at d
                        ' = 0, and for every other case, it is the design mean Looks(0).Del(k).M1.
                        ' The report header below picks the means it shows by the same rule.
                        If k = 2 Then
                            If d > 0 Then
                                tempy1(j) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + Looks(d).M1.Mean
                            Else
                                tempy1(j) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + Looks(0).Del(k).M1
                            End If
                        Else
                            tempy1(j) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + Looks(0).Del(k).M1
                        End If
                    Next j

                    'find statistic
                    For j = 1 To LastIndex - d
                        ' n1 is the cumulative sample size at look d + j under look d's plan. Each
                        ' look averages a prefix of the same simulated sample, so the statistics
                        ' at successive looks within one iteration rest on nested data.
                        n1 = SpecialFunctions.ToWholeNumber(Looks(d).N1(d + j))
                        n2 = SpecialFunctions.ToWholeNumber(Looks(d).N2(d + j))

                        ' Sample mean of the first n1 values. When n1 is 0 the division is 0/0,
                        ' which gives NaN for Double rather than raising an error, and every later
                        ' comparison of NaN against a bound is false.
                        Dim Sum As Double = 0
                        For m = 1 To n1
                            Sum += tempy1(m)
                        Next
                        Sum /= n1

                        'Find the standard error assuming null pop SD is known.
                        SDu = _meanType.Sigma1(0)

                        'Codes for the z test of the mean
                        'Hypothesis:  1) H0: Mean = Mean2Design   vs.  Ha: Mean > Mean2Design
                        '            2) H0: Mean = Mean2Design   vs.  Ha: Mean < Mean2Design

                        Ctemp = Sum - Looks(0).Mean2Design
                        ' Shifts the mean difference by the margin NIM in a direction set by
                        ' AlternativeHypo: NIM is added for hypothesis 1 and subtracted for any
                        ' other value. With Sum = 10.5, Mean2Design = 10 and NIM = 0.2, Zdelta is
                        ' 0.7 under hypothesis 1 and 0.3 otherwise.
                        Select Case Looks(0).AlternativeHypo
                            Case 1
                                Zdelta = Ctemp + Looks(0).NIM
                            Case Else
                                Zdelta = Ctemp - Looks(0).NIM
                        End Select

                        ' Standard error of the mean with known SD. With Sigma1(0) = 2 and n1 =
                        ' 16, VarU = 0.25 and Cohenf = 0.5, so the Zdelta of 0.7 above gives Zstat
                        ' = 1.4. When n1 is 0 this block is skipped and Cohenf keeps its value
                        ' from the previous look or iteration, or 0 on the first pass.
                        If n1 > 0 Then
                            VarU = SDu * SDu / n1
                            Cohenf = Math.Sqrt(Math.Abs(VarU))
                        End If
                        'Find the Test Statistic
                        Zstat = Zdelta / Cohenf
                        ' j is the offset from look d, so the report pass reads look z back as
                        ' TestsResults(k, z - d, i).
                        TestsResults(k, j, i) = Zstat
                    Next j
                Next i
            Next k
        End If

        '**********************
        'Cycle through all design cases (tests and delta)
        If d < LastIndex Then
            ' Sets the first entry of look d's .BE cumulative spent array to 0 before any rows are
            ' written. Nothing else in this method reads or writes that array.
            Looks(d).BE.LoSpentCum(0) = 0

            Delta_Lbl = SpecialFunctions.CountCombinations(d, LastIndex - 1)
            Sum3 = 0

            For k = 1 To Looks(0).NumDels
                If k = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                If k = 2 And Looks(0).DelDataFlag = 0 Then Continue For
                ' count = 0 makes the header block below run on the first look of this case. After
                ' that count stays 1 and err is nonzero, so the header is written once per case.
                count = 0
                err = 0
                ' The stop flags are reallocated and zeroed for each delta case, so an iteration
                ' stopped in one case starts unstopped in the next. With ValueTypeIndex = 1 the
                ' counting code never touches them, because every look counts all iterations.
                If ValueTypeIndex = 0 Then
                    ReDim FixN(SimulationCount)
                    ReDim FixN2(SimulationCount)
                    ReDim count1(SimulationCount)
                    ReDim HoldCounter(SimulationCount)
                End If
                ' The proportion arrays are cleared for each case, so a look at or before d
                ' reports 0 and no value carries over from the previous delta case.
                ReDim LoCum(LastIndex)
                ReDim UpCum(LastIndex)
                ReDim FELoCum(LastIndex)
                ReDim FEUpCum(LastIndex)

                Sum1 = 0
                ' Writes one row per look from 1 to LastIndex. Looks at or before d are included
                ' and show observed values instead of simulated proportions.
                For z = 1 To LastIndex

                    If (err = 0) Or (count = 0) Then
                        count = 1
                        ' The case header lists, in order: the delta being simulated, the
                        ' iteration count, the seed text from FormatSeed, the binding rules and
                        ' the design notes. The hypothesis and the margin follow.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(d).Del(k).Delta, StringTable.ReadString(181898)), 0, Cursor)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, 0), 0, Cursor, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, Cursor, 3)
                        PlotFrameLayout.AddBindingRules(Looks(0), Cursor)
                        PlotFrameLayout.WriteDesignNotes(ValueTypeIndex, Looks(0), Cursor)

                        ' The hypothesis text and the margin NIM from Looks(0) appear for every
                        ' case. NIM is the same margin added to or subtracted from the mean
                        ' difference in the first pass.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Cursor, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, Looks(0).NIM, 0, Cursor, 3)

                        ' Header means follow the rule used when drawing the sample. Case 2 after
                        ' a look shows look d's observed M1 and M2 means and its delta, formatted
                        ' here. Otherwise the design values from Looks(0).Del(k) are passed as raw
                        ' numbers.
                        If k = 2 Then
                            If d > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(Looks(d).M1.Mean, StringTable.ReadString(181898)), 0, Cursor, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(Looks(d).M2.Mean, StringTable.ReadString(181898)), 0, Cursor, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(Looks(d).Del(k).Delta, StringTable.ReadString(181898)), 0, Cursor, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, Looks(0).Del(k).M1, 0, Cursor, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Del(k).M2, 0, Cursor, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(k).Delta, 0, Cursor, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, Looks(0).Del(k).M1, 0, Cursor, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Del(k).M2, 0, Cursor, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(k).Delta, 0, Cursor, 3)
                        End If

                        ' Sigma1(0) is the SD used both to draw observations and in the standard
                        ' error of every simulated statistic.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814512), 0, _meanType.Sigma1(0), 0, Cursor, 3)

                        ' Writes the two column-header rows. The number of header cells must match
                        ' the AppendValues call for the same design in the row loop: five cells
                        ' for design 1, seven for designs 2, 3, 4 and 7, and eleven for designs 5,
                        ' 6, 8 and 9. GSDesign values outside 1 to 9 get no header.
                        Select Case Looks(0).GSDesign

                            Case 1
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, Cursor)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Cursor)

                            Case 2, 3
                                ' Design 2 overwrites AlternativeHypo on Looks(0), so the
                                ' direction is fixed to 2 for the rest of this run and stays
                                ' changed after the method returns. Design 3 keeps whatever
                                ' direction was set, and the row loop repeats the same assignment.
                                If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, Cursor)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Cursor)

                            Case 4
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Cursor)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Cursor)

                            Case 5, 6 'Group Sequential
                                ' Design 5 fixes the direction to 2 in the same way design 2 does.
                                ' The first header row then places its two StringTable cells at
                                ' swapped positions depending on the direction.
                                If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
                                If (Looks(0).AlternativeHypo = 2) Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Cursor)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Cursor)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Cursor)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Cursor)

                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Cursor)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Cursor)

                            Case 8, 9 'Crossing Probabilities Report
                                ' Designs 8 and 9 write the same headers as designs 5 and 6, with
                                ' design 8 fixing the direction to 2.
                                If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
                                If (Looks(0).AlternativeHypo = 2) Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Cursor)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Cursor)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Cursor)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Cursor)
                        End Select
                    End If

                    ' Counts this row. Because err is now nonzero, the header is not written again
                    ' for later looks of this case.
                    err = err + 1

                    If (d = LastIndex And z = LastIndex And LastIndex = FirstIndex) Then
                        Pz0 = StringTable.ReadString(195739)
                    Else
                        Pz0 = ""
                    End If

                    ' RowValues is reset to 21 empty slots for each row, so any cell a design does
                    ' not fill is Nothing rather than a value left from the previous look.
                    ReDim RowValues(20)

                    With Looks(d)
                        ' Looks after d get a prefix string from StringTable before their sample
                        ' size, and looks up to d get none.
                        If z > d Then
                            str9 = StringTable.ReadString(195739)
                        Else
                            str9 = ""
                        End If
                        RowValues(0) = z.ToString
                        ' Sample sizes come from look d's plan, Looks(d).N1, for every z,
                        ' including looks before d.
                        RowValues(1) = str9 & ListSamples.FormatNumberValue(.N1(z), N1Format)

                        ' For looks already observed, column 3 shows the stored z value of
                        ' Looks(z). The test against -1.7E+308 is made on Looks(d).Z, and when it
                        ' matches the cell stays Nothing. Future looks get an empty string,
                        ' because their statistics appear only as proportions.
                        If z <= d Then
                            If .Z <> -1.7E+308 Then
                                RowValues(3) = ListSamples.FormatNumberValue(Looks(z).Z, ExportFileName)
                            End If
                        Else
                            RowValues(3) = ""
                        End If
                    End With

                    ' Row content follows the same GSDesign cases as the header. A value outside 1
                    ' to 9 matches no case, so no row is appended, although err has already
                    ' counted the look.
                    Select Case Looks(0).GSDesign
                        Case 1 'One-sided tests with Futility and Efficacy Bounds
                            With Looks(d)
                                ' Direction 2 compares the simulated statistic with the upper .BE
                                ' bound and counts values above it. Any other direction uses the
                                ' lower bound and counts values below it. The bound shown goes
                                ' through TenToMissing before formatting, while the comparison
                                ' uses the raw bound.
                                If Looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(z)), ErrorMessage)

                                    ' Only looks after d have simulated statistics. z - d turns
                                    ' the look number into the offset stored in the first pass, so
                                    ' with d = 2, look z = 4 reads offset 2.
                                    If z > d Then
                                        Temp = 0
                                        ' ValueTypeIndex 1 counts every iteration at each look on
                                        ' its own. One iteration can then add to several looks,
                                        ' and LoCum(z) is the crossing rate at look z alone.
                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then Temp += 1
                                            Next i2
                                        Else
                                            ' Otherwise each iteration counts at most once, at the
                                            ' first look where it crosses, and FixN keeps it out
                                            ' of later looks. With SimulationCount = 1000, if 50
                                            ' iterations cross at look 3 and 80 of the rest at
                                            ' look 4, LoCum is 0.05 and 0.08, and their sum 0.13
                                            ' is the share stopped by look 4.
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If
                                            Next i2
                                        End If
                                        ' In Visual Basic, the / operator on two Integers yields a
                                        ' Double, so the proportion is not truncated.
                                        LoCum(z) = Temp / SimulationCount
                                    End If
                                Else
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(z)), ErrorMessage)

                                    If z > d Then
                                        Temp = 0
                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then Temp += 1
                                            Next i2
                                        Else
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If
                                            Next i2
                                        End If
                                        LoCum(z) = Temp / SimulationCount
                                    End If
                                End If

                                ' FormatCell receives z and d along with the value. For z <= d the
                                ' value passed is the 0 left by the reset above.
                                RowValues(5) = FormatCell(z, d, LoCum(z), PropsFormat)
                            End With
                            ' Sends five cells per row, matching design 1's header. RowValues(2)
                            ' is not sent by any design.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Cursor, "", 0)

                        ' Designs 2 and 3 track two bounds, .BE and .BH, each with its own stop
                        ' flag. In the stop-once mode, an iteration stopped by one bound can still
                        ' be counted later for the other.
                        Case 2, 3 'Equivalence with Futility and Efficacy Bounds
                            With Looks(d)
                                If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                                If Looks(0).AlternativeHypo = 2 Then
                                    ' Column 4 shows the upper .BE bound and column 6 the lower
                                    ' .BH bound. These are the same bounds the simulated
                                    ' statistics are compared with below.
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(z)), ErrorMessage)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(z)), ErrorMessage)

                                    If z > d Then
                                        Temp = 0
                                        Temp2 = 0
                                        ' In per-look mode the ElseIf lets each iteration count
                                        ' for at most one bound per look, with .BE checked first.
                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then
                                                    Temp += 1
                                                ElseIf TestsResults(k, z - d, i2) < .BH.LoBndZ(z) Then
                                                    Temp2 += 1
                                                End If
                                            Next
                                        Else
                                            ' FixN and FixN2 are checked separately, so a single
                                            ' iteration can add to both Temp and Temp2, at the
                                            ' same look or at different looks.
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If

                                                If FixN2(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) < .BH.LoBndZ(z) Then
                                                        Temp2 += 1
                                                        FixN2(i2) = 1
                                                    End If
                                                End If
                                            Next
                                        End If
                                        ' LoCum holds the .BE proportion and UpCum the .BH
                                        ' proportion. They are shown in columns 5 and 7, next to
                                        ' their bounds in columns 4 and 6.
                                        LoCum(z) = Temp / SimulationCount
                                        UpCum(z) = Temp2 / SimulationCount
                                    End If

                                    RowValues(5) = FormatCell(z, d, LoCum(z), PropsFormat)
                                    RowValues(7) = FormatCell(z, d, UpCum(z), PropsFormat)
                                Else
                                    ' The other direction mirrors the branch above. .BE uses its
                                    ' lower bound and counts values below it, and .BH uses its
                                    ' upper bound and counts values above it.
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(z)), ErrorMessage)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(z)), ErrorMessage)

                                    If z > d Then
                                        Temp = 0
                                        Temp2 = 0
                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then
                                                    Temp += 1
                                                ElseIf TestsResults(k, z - d, i2) > .BH.HiBndZ(z) Then
                                                    Temp2 += 1
                                                End If
                                            Next
                                        Else
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If
                                                If FixN2(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) > .BH.HiBndZ(z) Then
                                                        Temp2 += 1
                                                        FixN2(i2) = 1
                                                    End If
                                                End If
                                            Next
                                        End If
                                        LoCum(z) = Temp / SimulationCount
                                        UpCum(z) = Temp2 / SimulationCount
                                    End If

                                    RowValues(5) = FormatCell(z, d, LoCum(z), PropsFormat)
                                    RowValues(7) = FormatCell(z, d, UpCum(z), PropsFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Cursor, "", 0)

                        ' Design 4 pairs the .BE bound with a .BFE bound. Whether a .BFE crossing
                        ' stops an iteration depends on Looks(0).BFE.Binding.
                        Case 4 'Equivalence with Futility and Efficacy Bounds
                            With Looks(d)
                                If Looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(z)), ErrorMessage)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(z)), ErrorMessage)

                                    If z > d Then
                                        Temp = 0
                                        Temp1 = 0
                                        ' In per-look mode, an iteration above .BE is not also
                                        ' counted below .BFE at the same look, because of the
                                        ' ElseIf.
                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then
                                                    Temp += 1
                                                ElseIf TestsResults(k, z - d, i2) < .BFE.LoBndZ(z) Then
                                                    Temp1 += 1
                                                End If
                                            Next i2
                                        Else
                                            ' The .BE test runs first. An iteration that crosses
                                            ' .BE at this look is already flagged, so it is not
                                            ' counted for .BFE when Binding is 0.
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If

                                                ' With Binding 0, a .BFE crossing also stops the
                                                ' iteration and counts only iterations not yet
                                                ' stopped. This gives first-crossing shares that can
                                                ' be summed across looks alongside the .BE shares.
                                                If Looks(0).BFE.Binding = 0 Then
                                                    If FixN(i2) = 0 Then
                                                        If TestsResults(k, z - d, i2) < .BFE.LoBndZ(z) Then
                                                            Temp1 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    End If
                                                Else
                                                    ' With any other Binding value, a .BFE crossing
                                                    ' neither checks nor sets FixN. An iteration already
                                                    ' stopped by .BE at an earlier look is still counted
                                                    ' here, so FELoCum(z) is the share below the bound
                                                    ' at look z among all iterations.
                                                    If TestsResults(k, z - d, i2) < .BFE.LoBndZ(z) Then
                                                        Temp1 += 1
                                                    End If
                                                End If
                                            Next i2
                                        End If
                                        ' LoCum gets the .BE share and FELoCum the .BFE share.
                                        ' UpCum and FEUpCum stay 0 for this design and are not
                                        ' shown.
                                        LoCum(z) = Temp / SimulationCount
                                        FELoCum(z) = Temp1 / SimulationCount
                                    End If
                                    RowValues(5) = FormatCell(z, d, LoCum(z), PropsFormat)
                                    RowValues(7) = FormatCell(z, d, FELoCum(z), PropsFormat)

                                Else
                                    ' Mirror of the branch above for the other direction. The
                                    ' lower .BE bound is counted below, the upper .BFE bound is
                                    ' counted above, and the same Binding rule applies.
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(z)), ErrorMessage)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(z)), ErrorMessage)

                                    If z > d Then
                                        Temp = 0
                                        Temp1 = 0

                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then
                                                    Temp += 1
                                                ElseIf TestsResults(k, z - d, i2) > .BFE.HiBndZ(z) Then
                                                    Temp1 += 1
                                                End If
                                            Next
                                        Else
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If

                                                If Looks(0).BFE.Binding = 0 Then
                                                    If FixN(i2) = 0 Then
                                                        If TestsResults(k, z - d, i2) > .BFE.HiBndZ(z) Then
                                                            Temp1 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    End If
                                                Else
                                                    If TestsResults(k, z - d, i2) > .BFE.HiBndZ(z) Then
                                                        Temp1 += 1
                                                    End If
                                                End If

                                            Next i2
                                        End If

                                        LoCum(z) = Temp / SimulationCount
                                        FELoCum(z) = Temp1 / SimulationCount
                                    End If

                                    RowValues(5) = FormatCell(z, d, LoCum(z), PropsFormat)
                                    RowValues(7) = FormatCell(z, d, FELoCum(z), PropsFormat)
                                End If
                            End With
                            ' Sends seven cells, matching the design 4 header.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Cursor, "", 0)

                        ' Designs 5 and 6 use four bounds. In stop-once mode, .BE and .BH always
                        ' stop an iteration, while stopping on .BFE and .BFH depends on both
                        ' Binding values. Design 5 fixes the direction to 2.
                        Case 5, 6 'Equivalence with Futility and Efficacy Bounds
                            With Looks(d)
                                If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
                                If Looks(0).AlternativeHypo = 2 Then
                                    'Z...Z BE Z BFE
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(z)), ErrorMessage)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(z)), ErrorMessage)

                                    'Z...Z BH BFH
                                    RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(z)), ErrorMessage)
                                    RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(z)), ErrorMessage)

                                    If z > d Then
                                        Temp = 0
                                        Temp1 = 0
                                        Temp2 = 0
                                        Temp3 = 0
                                        ' Per-look mode treats the two pairs independently. Within
                                        ' each pair the ElseIf allows one count, but one iteration
                                        ' can count in both pairs at the same look.
                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then
                                                    Temp += 1
                                                ElseIf TestsResults(k, z - d, i2) < .BFE.LoBndZ(z) Then
                                                    Temp1 += 1
                                                End If

                                                If TestsResults(k, z - d, i2) < .BH.LoBndZ(z) Then
                                                    Temp2 += 1
                                                ElseIf TestsResults(k, z - d, i2) > .BFH.HiBndZ(z) Then
                                                    Temp3 += 1
                                                End If
                                            Next i2
                                        Else
                                            ' The stop-once order is .BE, then .BH, then the .BFE
                                            ' and .BFH pair, and each test is skipped once FixN is
                                            ' set. An iteration therefore counts for at most one
                                            ' of Temp and Temp2, and for neither futility count
                                            ' after either.
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) < .BH.LoBndZ(z) Then
                                                        Temp2 += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If
                                                If FixN(i2) = 0 Then
                                                    ' When both Binding values are 0, an iteration
                                                    ' counts for the futility pair only when it is
                                                    ' beyond both bounds at once: below the lower .BFE
                                                    ' bound and above the upper .BFH bound. It then adds
                                                    ' to Temp1 and Temp3 together and stops.
                                                    If (Looks(0).BFE.Binding = 0) And (Looks(0).BFH.Binding = 0) Then
                                                        If (TestsResults(k, z - d, i2) < .BFE.LoBndZ(z)) And (TestsResults(k, z - d, i2) > .BFH.HiBndZ(z)) Then
                                                            Temp1 += 1
                                                            Temp3 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    ElseIf (Looks(0).BFE.Binding = 0) And (Looks(0).BFH.Binding = 1) Then
                                                        ' With only .BFH Binding 1, the joint region still
                                                        ' adds to Temp1 and stops the iteration. Temp3
                                                        ' counts every iteration reaching this test that
                                                        ' lies above the upper .BFH bound, without stopping
                                                        ' it.
                                                        If (TestsResults(k, z - d, i2) < .BFE.LoBndZ(z)) And (TestsResults(k, z - d, i2) > .BFH.HiBndZ(z)) Then
                                                            Temp1 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                        If (TestsResults(k, z - d, i2) > .BFH.HiBndZ(z)) Then Temp3 += 1
                                                    ElseIf (Looks(0).BFE.Binding = 1) And (Looks(0).BFH.Binding = 0) Then
                                                        ' With only .BFE Binding 1, Temp1 counts every
                                                        ' iteration reaching this test that lies below the
                                                        ' lower .BFE bound, without stopping it. The joint
                                                        ' region adds to Temp3 and stops the iteration.
                                                        If (TestsResults(k, z - d, i2) < .BFE.LoBndZ(z)) Then Temp1 += 1
                                                        If (TestsResults(k, z - d, i2) < .BFE.LoBndZ(z)) And (TestsResults(k, z - d, i2) > .BFH.HiBndZ(z)) Then
                                                            Temp3 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    Else
                                                        ' This branch covers every combination other than
                                                        ' the three above, including values other than 0 and
                                                        ' 1. Each futility bound is counted on its own and
                                                        ' neither stops the iteration.
                                                        If (TestsResults(k, z - d, i2) < .BFE.LoBndZ(z)) Then Temp1 += 1
                                                        If (TestsResults(k, z - d, i2) > .BFH.HiBndZ(z)) Then Temp3 += 1
                                                    End If
                                                End If
                                            Next i2
                                        End If
                                        ' The four shares go to columns 5, 7, 9 and 11, next to
                                        ' the bounds in columns 4, 6, 8 and 10.
                                        LoCum(z) = Temp / SimulationCount
                                        FELoCum(z) = Temp1 / SimulationCount
                                        UpCum(z) = Temp2 / SimulationCount
                                        FEUpCum(z) = Temp3 / SimulationCount
                                    End If

                                    RowValues(5) = FormatCell(z, d, LoCum(z), PropsFormat)
                                    RowValues(7) = FormatCell(z, d, FELoCum(z), PropsFormat)
                                    RowValues(9) = FormatCell(z, d, UpCum(z), PropsFormat)
                                    RowValues(11) = FormatCell(z, d, FEUpCum(z), PropsFormat)

                                Else
                                    'Z...Z BE Z BFE
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(z)), ErrorMessage)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(z)), ErrorMessage)

                                    'Z...Z BH BFH
                                    RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(z)), ErrorMessage)
                                    RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(z)), ErrorMessage)

                                    ' This is the opposite direction: .BE and .BFH use their lower
                                    ' bounds and .BH and .BFE their upper bounds. The stop order
                                    ' and the Binding branches match the other direction, with
                                    ' each comparison reversed.
                                    If z > d Then
                                        Temp = 0
                                        Temp1 = 0
                                        Temp2 = 0
                                        Temp3 = 0

                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then
                                                    Temp += 1
                                                ElseIf TestsResults(k, z - d, i2) > .BFE.HiBndZ(z) Then
                                                    Temp1 += 1
                                                End If

                                                If TestsResults(k, z - d, i2) > .BH.HiBndZ(z) Then
                                                    Temp2 += 1
                                                ElseIf TestsResults(k, z - d, i2) < .BFH.LoBndZ(z) Then
                                                    Temp3 += 1
                                                End If
                                            Next i2
                                        Else
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) > .BH.HiBndZ(z) Then
                                                        Temp2 += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If
                                                If FixN(i2) = 0 Then
                                                    ' In this direction the joint futility region lies
                                                    ' above the upper .BFE bound and below the lower
                                                    ' .BFH bound. The four Binding branches follow the
                                                    ' same pattern as the other direction.
                                                    If (Looks(0).BFE.Binding = 0) And (Looks(0).BFH.Binding = 0) Then
                                                        If (TestsResults(k, z - d, i2) > .BFE.HiBndZ(z)) And (TestsResults(k, z - d, i2) < .BFH.LoBndZ(z)) Then
                                                            Temp1 += 1
                                                            Temp3 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    ElseIf (Looks(0).BFE.Binding = 0) And (Looks(0).BFH.Binding = 1) Then
                                                        If (TestsResults(k, z - d, i2) > .BFE.HiBndZ(z)) And (TestsResults(k, z - d, i2) < .BFH.LoBndZ(z)) Then
                                                            Temp1 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                        If (TestsResults(k, z - d, i2) < .BFH.LoBndZ(z)) Then Temp3 += 1
                                                    ElseIf (Looks(0).BFE.Binding = 1) And (Looks(0).BFH.Binding = 0) Then
                                                        If (TestsResults(k, z - d, i2) > .BFE.HiBndZ(z)) Then Temp1 += 1
                                                        If (TestsResults(k, z - d, i2) > .BFE.HiBndZ(z)) And (TestsResults(k, z - d, i2) < .BFH.LoBndZ(z)) Then
                                                            Temp3 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    Else
                                                        If (TestsResults(k, z - d, i2) > .BFE.HiBndZ(z)) Then Temp1 += 1
                                                        If (TestsResults(k, z - d, i2) < .BFH.LoBndZ(z)) Then Temp3 += 1
                                                    End If
                                                End If
                                            Next i2
                                        End If
                                        LoCum(z) = Temp / SimulationCount
                                        FELoCum(z) = Temp1 / SimulationCount
                                        UpCum(z) = Temp2 / SimulationCount
                                        FEUpCum(z) = Temp3 / SimulationCount
                                    End If

                                    RowValues(5) = FormatCell(z, d, LoCum(z), PropsFormat)
                                    RowValues(7) = FormatCell(z, d, FELoCum(z), PropsFormat)
                                    RowValues(9) = FormatCell(z, d, UpCum(z), PropsFormat)
                                    RowValues(11) = FormatCell(z, d, FEUpCum(z), PropsFormat)
                                End If
                            End With
                            ' Sends eleven cells, matching the header written for designs 5, 6, 8
                            ' and 9.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, RowValues(10), 0, RowValues(11), 0, Cursor, "", 0)

                        ' Design 7 counts exactly as design 4 does, with the same .BFE Binding
                        ' rule, but never changes AlternativeHypo.
                        Case 7 'Equivalence One-Sided Test with Lower Symmetric bounds
                            With Looks(d)
                                If Looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(z)), ErrorMessage)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(z)), ErrorMessage)

                                    If z > d Then
                                        Temp = 0
                                        Temp1 = 0
                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then
                                                    Temp += 1
                                                ElseIf TestsResults(k, z - d, i2) < .BFE.LoBndZ(z) Then
                                                    Temp1 += 1
                                                End If
                                            Next i2
                                        Else
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If

                                                If Looks(0).BFE.Binding = 0 Then
                                                    If FixN(i2) = 0 Then
                                                        If TestsResults(k, z - d, i2) < .BFE.LoBndZ(z) Then
                                                            Temp1 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    End If
                                                Else
                                                    If TestsResults(k, z - d, i2) < .BFE.LoBndZ(z) Then
                                                        Temp1 += 1
                                                    End If
                                                End If

                                            Next i2
                                        End If
                                        ' Design 7 stores only LoCum and FELoCum, which are shown
                                        ' in columns 5 and 7.
                                        LoCum(z) = Temp / SimulationCount
                                        FELoCum(z) = Temp1 / SimulationCount

                                    End If
                                    RowValues(5) = FormatCell(z, d, LoCum(z), PropsFormat)
                                    RowValues(7) = FormatCell(z, d, FELoCum(z), PropsFormat)
                                Else
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(z)), ErrorMessage)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(z)), ErrorMessage)

                                    If z > d Then

                                        Temp = 0
                                        Temp1 = 0

                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then
                                                    Temp += 1
                                                ElseIf TestsResults(k, z - d, i2) > .BFE.HiBndZ(z) Then
                                                    Temp1 += 1
                                                End If
                                            Next
                                        Else
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If

                                                If Looks(0).BFE.Binding = 0 Then
                                                    If FixN(i2) = 0 Then
                                                        If TestsResults(k, z - d, i2) > .BFE.HiBndZ(z) Then
                                                            Temp1 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    End If
                                                Else
                                                    If TestsResults(k, z - d, i2) > .BFE.HiBndZ(z) Then
                                                        Temp1 += 1
                                                    End If
                                                End If

                                            Next i2
                                        End If

                                        LoCum(z) = Temp / SimulationCount
                                        FELoCum(z) = Temp1 / SimulationCount

                                    End If

                                    RowValues(5) = FormatCell(z, d, LoCum(z), PropsFormat)
                                    RowValues(7) = FormatCell(z, d, FELoCum(z), PropsFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Cursor, "", 0)

                        ' Designs 8 and 9 repeat the counting of designs 5 and 6, with design 8
                        ' fixing the direction to 2.
                        Case 8, 9 'Crossing probabilities with upper and lower bounds
                            With Looks(d)
                                If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
                                If Looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(z)), ErrorMessage)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(z)), ErrorMessage)

                                    RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(z)), ErrorMessage)
                                    RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(z)), ErrorMessage)

                                    If z > d Then
                                        Temp = 0
                                        Temp1 = 0
                                        Temp2 = 0
                                        Temp3 = 0
                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then
                                                    Temp += 1
                                                ElseIf TestsResults(k, z - d, i2) < .BFE.LoBndZ(z) Then
                                                    Temp1 += 1
                                                End If
                                                If TestsResults(k, z - d, i2) < .BH.LoBndZ(z) Then
                                                    Temp2 += 1
                                                ElseIf TestsResults(k, z - d, i2) > .BFH.HiBndZ(z) Then
                                                    Temp3 += 1
                                                End If
                                            Next
                                        Else
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) > .BE.HiBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) < .BH.LoBndZ(z) Then
                                                        Temp2 += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If
                                                ' These are the same Binding branches as in designs
                                                ' 5 and 6. With both values 0, an iteration stops
                                                ' only in the joint region. A nonzero Binding on one
                                                ' bound lets that bound be counted without stopping,
                                                ' while the joint region still stops the iteration.
                                                If FixN(i2) = 0 Then
                                                    If (Looks(0).BFE.Binding = 0) And (Looks(0).BFH.Binding = 0) Then
                                                        If (TestsResults(k, z - d, i2) < .BFE.LoBndZ(z)) And (TestsResults(k, z - d, i2) > .BFH.HiBndZ(z)) Then
                                                            Temp1 += 1
                                                            Temp3 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    ElseIf (Looks(0).BFE.Binding = 0) And (Looks(0).BFH.Binding = 1) Then
                                                        If (TestsResults(k, z - d, i2) < .BFE.LoBndZ(z)) And (TestsResults(k, z - d, i2) > .BFH.HiBndZ(z)) Then
                                                            Temp1 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                        If (TestsResults(k, z - d, i2) > .BFH.HiBndZ(z)) Then Temp3 += 1
                                                    ElseIf (Looks(0).BFE.Binding = 1) And (Looks(0).BFH.Binding = 0) Then
                                                        If (TestsResults(k, z - d, i2) < .BFE.LoBndZ(z)) Then Temp1 += 1
                                                        If (TestsResults(k, z - d, i2) < .BFE.LoBndZ(z)) And (TestsResults(k, z - d, i2) > .BFH.HiBndZ(z)) Then
                                                            Temp3 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    Else
                                                        If (TestsResults(k, z - d, i2) < .BFE.LoBndZ(z)) Then Temp1 += 1
                                                        If (TestsResults(k, z - d, i2) > .BFH.HiBndZ(z)) Then Temp3 += 1
                                                    End If
                                                End If
                                            Next
                                        End If

                                        LoCum(z) = Temp / SimulationCount
                                        FELoCum(z) = Temp1 / SimulationCount
                                        UpCum(z) = Temp2 / SimulationCount
                                        FEUpCum(z) = Temp3 / SimulationCount

                                    End If

                                    RowValues(5) = FormatCell(z, d, LoCum(z), PropsFormat)
                                    RowValues(7) = FormatCell(z, d, FELoCum(z), PropsFormat)
                                    RowValues(9) = FormatCell(z, d, UpCum(z), PropsFormat)
                                    RowValues(11) = FormatCell(z, d, FEUpCum(z), PropsFormat)

                                Else
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(z)), ErrorMessage)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(z)), ErrorMessage)

                                    RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(z)), ErrorMessage)
                                    RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(z)), ErrorMessage)

                                    If z > d Then
                                        Temp = 0
                                        Temp1 = 0
                                        Temp2 = 0
                                        Temp3 = 0
                                        If ValueTypeIndex = 1 Then
                                            For i2 = 1 To SimulationCount
                                                If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then
                                                    Temp += 1
                                                ElseIf TestsResults(k, z - d, i2) > .BFE.HiBndZ(z) Then
                                                    Temp1 += 1
                                                End If
                                                If TestsResults(k, z - d, i2) > .BH.HiBndZ(z) Then
                                                    Temp2 += 1
                                                ElseIf TestsResults(k, z - d, i2) < .BFH.LoBndZ(z) Then
                                                    Temp3 += 1
                                                End If
                                            Next i2
                                        Else
                                            For i2 = 1 To SimulationCount
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) < .BE.LoBndZ(z) Then
                                                        Temp += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If
                                                If FixN(i2) = 0 Then
                                                    If TestsResults(k, z - d, i2) > .BH.HiBndZ(z) Then
                                                        Temp2 += 1
                                                        FixN(i2) = 1
                                                    End If
                                                End If
                                                ' These are the reversed comparisons for the other
                                                ' direction, with the same stop order and Binding
                                                ' branches.
                                                If FixN(i2) = 0 Then
                                                    If (Looks(0).BFE.Binding = 0) And (Looks(0).BFH.Binding = 0) Then
                                                        If (TestsResults(k, z - d, i2) > .BFE.HiBndZ(z)) And (TestsResults(k, z - d, i2) < .BFH.LoBndZ(z)) Then
                                                            Temp1 += 1
                                                            Temp3 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    ElseIf (Looks(0).BFE.Binding = 0) And (Looks(0).BFH.Binding = 1) Then
                                                        If (TestsResults(k, z - d, i2) > .BFE.HiBndZ(z)) And (TestsResults(k, z - d, i2) < .BFH.LoBndZ(z)) Then
                                                            Temp1 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                        If (TestsResults(k, z - d, i2) < .BFH.LoBndZ(z)) Then Temp3 += 1
                                                    ElseIf (Looks(0).BFE.Binding = 1) And (Looks(0).BFH.Binding = 0) Then
                                                        If (TestsResults(k, z - d, i2) > .BFE.HiBndZ(z)) Then Temp1 += 1
                                                        If (TestsResults(k, z - d, i2) > .BFE.HiBndZ(z)) And (TestsResults(k, z - d, i2) < .BFH.LoBndZ(z)) Then
                                                            Temp3 += 1
                                                            FixN(i2) = 1
                                                        End If
                                                    Else
                                                        If (TestsResults(k, z - d, i2) > .BFE.HiBndZ(z)) Then Temp1 += 1
                                                        If (TestsResults(k, z - d, i2) < .BFH.LoBndZ(z)) Then Temp3 += 1
                                                    End If
                                                End If
                                            Next
                                        End If

                                        ' Shares for designs 8 and 9 fill the same four columns as
                                        ' those for designs 5 and 6.
                                        LoCum(z) = Temp / SimulationCount
                                        FELoCum(z) = Temp1 / SimulationCount
                                        UpCum(z) = Temp2 / SimulationCount
                                        FEUpCum(z) = Temp3 / SimulationCount
                                    End If
                                    RowValues(5) = FormatCell(z, d, LoCum(z), PropsFormat)
                                    RowValues(7) = FormatCell(z, d, FELoCum(z), PropsFormat)
                                    RowValues(9) = FormatCell(z, d, UpCum(z), PropsFormat)
                                    RowValues(11) = FormatCell(z, d, FEUpCum(z), PropsFormat)

                                End If
                            End With
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, RowValues(10), 0, RowValues(11), 0, Cursor, "", 0)
                    End Select
                Next z

                If d < LastIndex Then
                    ' A footer note from StringTable follows each simulated case's table.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, Cursor, 0)
                ElseIf d = LastIndex And LastIndex = FirstIndex Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, Cursor, 0)
                End If

                ' Called once per delta case after its rows, with the same arguments as the call
                ' in the no-simulation branch. Both kinds of block therefore get the same layout
                ' settings.
                AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next k

        Else
            ' No looks remain after d, so each enabled case gets only a header and a note. No
            ' TestsResults, proportions or stop flags are built.
            nperiterator = 0
            For k = 1 To Looks(0).NumDels
                If k = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                If k = 2 And Looks(0).DelDataFlag = 0 Then Continue For

                ' Both counters were just reset, so the header block below runs for every enabled
                ' case.
                count = 0
                err = 0

                If err = 0 Or count = 0 Then

                    count = 1
                    ' For case 2 the title uses the difference of the last look's means, M1.Mean -
                    ' M2.Mean, so means of 12.5 and 10 give 2.5. Other cases use the design delta
                    ' of Looks(d).Del(k).
                    If k = 2 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(LastIndex).M1.Mean - Looks(LastIndex).M2.Mean, StringTable.ReadString(181898)), 0, Cursor)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(d).Del(k).Delta, StringTable.ReadString(181898)), 0, Cursor)
                    End If
                    ' The iteration field gets a fixed StringTable text instead of
                    ' SimulationCount. No seed, binding rules or design notes are written in this
                    ' branch.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, Cursor, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Cursor, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, Looks(0).NIM, 0, Cursor, 3)

                    If k = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(Looks(LastIndex).M1.Mean, StringTable.ReadString(181898)), 0, Cursor, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(Looks(LastIndex).M2.Mean, StringTable.ReadString(181898)), 0, Cursor, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(Looks(LastIndex).M1.Mean - Looks(LastIndex).M2.Mean, StringTable.ReadString(181898)), 0, Cursor, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, Looks(0).Del(k).M1, 0, Cursor, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Del(k).M2, 0, Cursor, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, Looks(0).Del(k).Delta, 0, Cursor, 3)
                    End If
                End If

                ' err ends at 1 for each case in this branch.
                err = err + 1
                ' A blank line and a StringTable note replace the table.
                AutoReportModule.AppendFormattedNumber("", 0, Cursor, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, Cursor, 3)
                ' The same layout call as in the simulated branch, made once per case.
                AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next k

        End If

    End Sub

End Class
End Namespace
