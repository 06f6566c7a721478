' Runs a Monte Carlo check of a two-group design with interim looks and per-look boundaries, and
' writes the results as report blocks. For each enabled difference it completes every simulated
' path from the outcomes observed at look iMainStart, drawing the missing ones with
' PlotFrameLayout.SampleBinaryOutcome. It stores one Z statistic per later look in a
' three-dimensional array. A second pass walks all looks, compares those statistics with the
' bounds held on _looks(iMainStart) and writes one row per look through AutoReportModule. The
' bound sets, headers and row widths depend on _looks(0).GSDesign and AlternativeHypo, and some
' design values overwrite AlternativeHypo on _looks(0), so the change persists after the call.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps
   ''' <summary>
   ''' Builds one report block per enabled difference. While looks remain (iMainStart &lt; Size), it
   ''' simulates _simulationCount paths from the data observed at look iMainStart to the final look. For
   ''' every look it shows sample sizes, boundaries and crossing proportions. Otherwise it writes
   ''' only a header with the final observed proportions. CurrentRow is reset per difference and
   ''' returns the row count of the last one written.
   ''' </summary>
   Private Sub BuildDesignReport(iMainStart As Integer, ByRef CurrentRow As Integer)
      Dim j As Integer 'Deletion subscript
      Dim A As Integer 'Sample path subscript
      Dim GSPow(,,) As Double 'Test statistic by difference, look and sample path
      Dim particip() As Integer 'Flags sample paths already counted
      Dim particip1() As Integer 'Flags sample paths counted on the second boundary
      Dim particip2() As Integer
      Dim particip3() As Integer
      Dim Nn As Integer, Nn0 As Integer, Nn1 As Integer, Nn2 As Integer 'Boundary crossing counts
      Dim k As Integer, q As Integer 'Loop controls
      Dim n1 As Integer, n2 As Integer
      Dim N1Total As Integer, N2Total As Integer 'Group sample sizes at the final look
      Dim N1Look As Integer, N2Look As Integer 'Group sample sizes at the current look
      Dim M1Cur As Integer, M2Cur As Integer 'Number of elements of M1 & M2
      ' Copies of the outcomes observed at look iMainStart, 1-based like the source, so index 0 is
      ' never filled; every simulated path starts from these same values.
      Dim X1Cur() As Double, X2Cur() As Double
      ' Per-path outcome vectors sized to the final-look group sizes; the first M1Cur or M2Cur
      ' slots hold observed outcomes and the rest are simulated.
      Dim X1() As Double, X2() As Double
      Dim ZValue As Double
      Dim CumPow As Double 'Cumulative power
      Dim StartEnd As String
      Dim Marker As String
      ' Set to 1 once a difference's header has been written, so the header block runs only at the
      ' first look of each difference.
      Dim JPCur As Integer
      Dim IKnt As Integer, A1 As Integer
      Dim NumCombos As Object
      Dim kk As Integer
      ' Per-look crossing proportions for one difference, indexed 1 to Size; only looks after
      ' iMainStart receive values, and the rest stay 0 from the ReDim.
      Dim PowE() As Double, PowH() As Double, PowFE() As Double, PowFH() As Double

      ' With iMainStart equal to or beyond Size every look has already happened, so no paths are
      ' simulated and the Else branch of the second block writes a header-only block instead.
      If iMainStart < Size Then

         ' Both totals come from the look record at iMainStart, evaluated at the final look and
         ' rounded, and they fix the length of every simulated vector. Example: N1(Size) of 100
         ' means each path holds 100 group-1 outcomes.
         N1Total = SpecialFunctions.RoundToInteger(_looks(iMainStart).N1(Size))
         N2Total = SpecialFunctions.RoundToInteger(_looks(iMainStart).N2(Size))

         ' M1.N and M2.N are the counts already observed; they must not exceed N1Total and
         ' N2Total, or the copy loops into X1 and X2 below index past the arrays.
         M1Cur = CInt(_looks(iMainStart).M1.N)
         M2Cur = CInt(_looks(iMainStart).M2.N)
         ' ReDim with upper bound M1Cur gives M1Cur+1 slots, so the 1-based copy fits and slot 0
         ' stays 0.
         ReDim X1Cur(M1Cur)
         ReDim X2Cur(M2Cur)
         ' The copy is made once before the path loop, so each path copies from X1Cur and X2Cur
         ' rather than rereading _looks.
         For q = 1 To M1Cur : X1Cur(q) = _looks(iMainStart).X1(q) : Next q
         For q = 1 To M2Cur : X2Cur(q) = _looks(iMainStart).X2(q) : Next q

         ' GSPow is indexed by (difference, look minus iMainStart, path), and index 0 of each
         ' dimension is unused. With iMainStart 2 and Size 5, looks 3, 4 and 5 sit at 1, 2 and 3.
         ' It holds (NumDels+1)(Size-iMainStart+1)(_simulationCount+1) doubles. For example, 2
         ' differences, 4 remaining looks and 100000 paths need about 1.5 million doubles, some 12
         ' MB.
         ReDim GSPow(_looks(0).NumDels, Size - iMainStart, _simulationCount)
         ' Differences are numbered 1 to NumDels; only numbers 1 and 2 can be switched off, by
         ' DelDesignFlag and DelDataFlag, and any higher number is always simulated.
         For j = 1 To _looks(0).NumDels
            ' A skipped difference leaves its GSPow slice at zero; the second block skips the same
            ' numbers by the same tests, so those zeros are never read.
            If (j = 1) And (_looks(0).DelDesignFlag = 0) Then GoTo JLoop
            If (j = 2) And (_looks(0).DelDataFlag = 0) Then GoTo JLoop
            ' Each path A is independent: it copies the observed data, draws the rest and records
            ' one Z value for every remaining look.
            For A = 1 To _simulationCount
               ' Progress goes to the notes box every 1000 paths; a run with fewer than 1000 paths
               ' writes no progress line.
               If A Mod 1000 = 0 Then
                  StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(1124510) & A.ToString() & StringTable.ReadString(49839) & _simulationCount.ToString() & StringTable.ReadString(37224))
               End If
               ' ReDim on each path clears the vectors, so no outcome from the previous path
               ' carries over.
               ReDim X1(N1Total) : ReDim X2(N2Total) 'Current sample size vectors
               For n1 = 1 To M1Cur : X1(n1) = X1Cur(n1) : Next n1
               ' Fills the unobserved part of group 1. Example: 40 observed and N1Total 100 give
               ' 60 draws at indices 41 to 100; if M1Cur equals N1Total the loop does not run.
               For n1 = M1Cur + 1 To N1Total
                  ' Difference 2 after at least one look draws with the mean observed at look
                  ' iMainStart; difference 2 before any look, and every other difference, draws
                  ' with the group mean stored on that difference in _looks(0).
                  If j = 2 Then
                     If iMainStart > 0 Then
                        X1(n1) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(iMainStart).M1.Mean)) 'If Delta varies with size, differing mean needed
                     Else
                        X1(n1) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(j).M1))
                     End If
                  Else
                     X1(n1) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(j).M1))
                  End If
               Next n1
               ' Group 2 follows the same rule as group 1, drawing with M2 means instead of M1.
               For n2 = 1 To M2Cur : X2(n2) = X2Cur(n2) : Next n2
               For n2 = M2Cur + 1 To N2Total
                  If j = 2 Then
                     If iMainStart > 0 Then
                        X2(n2) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(iMainStart).M2.Mean)) 'If Delta varies with size, differing mean needed
                     Else
                        X2(n2) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(j).M2))
                     End If
                  Else
                     X2(n2) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(j).M2))
                  End If
               Next n2
               ' k counts looks after iMainStart, so k=1 is look iMainStart+1 and
               ' k=Size-iMainStart is the final look; this offset is why the second block reads
               ' GSPow at kk-iMainStart.
               For k = 1 To Size - iMainStart
                  ' Sizes for each later look are read from look iMainStart's record and rounded
                  ' the same way as the totals.
                  N1Look = SpecialFunctions.RoundToInteger(_looks(iMainStart).N1(iMainStart + k))
                  N2Look = SpecialFunctions.RoundToInteger(_looks(iMainStart).N2(iMainStart + k))
                  ' Every look of a path receives the same X1 and X2 arrays with only N1Look and
                  ' N2Look changing, and the test options come from MeanResults, so all looks and
                  ' paths share one test setting.
                  ZValue = CDbl(PlotFrameLayout.ComputeZScore(MeanResults.VarEstType, MeanResults.CCType, MeanResults.ZeroMethod, MeanResults.ZeroValue, N1Look, N2Look, X1, X2, MeanResults.AltHypoBasic))
                  ' Slot (j, k, A) is written for every enabled difference, remaining look and
                  ' path, so every counting loop below reads a filled value.
                  GSPow(j, k, A) = ZValue
               Next k
            Next A
JLoop:
         Next j
      End If

      ' The reporting pass runs only when paths were simulated; the Else branch further down
      ' covers the case where no looks remain.
      If iMainStart < Size Then
         'Zero Cumulative Boundary Error
         _looks(iMainStart).BE.LoSpentCum(0) = 0.0
         NumCombos = SpecialFunctions.CountCombinations(iMainStart, Size - 1)
         IKnt = 0
         ' The enable tests repeat those of the simulation loop, so a difference is reported
         ' exactly when its GSPow slice was filled.
         For j = 1 To _looks(0).NumDels
            If (j = 1) And (_looks(0).DelDesignFlag = 0) Then GoTo JLoop2
            If (j = 2) And (_looks(0).DelDataFlag = 0) Then GoTo JLoop2
            ' Both counters are reset per difference, so each difference gets its own header and
            ' CurrentRow restarts at 0.
            JPCur = 0
            CurrentRow = 0
            ' The marking arrays are cleared per difference, so a path counted under one
            ' difference can be counted again under the next. They are allocated only for
            ' _rowSpacing 0, while the counting code reads them in every branch where _rowSpacing
            ' is not 1, so the code relies on _rowSpacing being 0 or 1.
            If _rowSpacing = 0 Then
               ReDim particip(_simulationCount), particip1(_simulationCount), particip2(_simulationCount), particip3(_simulationCount)
            End If
            ' Fresh arrays per difference, so proportions from the previous difference never
            ' appear in this block.
            ReDim PowE(Size), PowH(Size), PowFE(Size), PowFH(Size)

            CumPow = 0.0
            ' kk runs over all looks, including those at or before iMainStart; those rows show
            ' recorded sizes and Z values but get no simulated proportion.
            For kk = 1 To Size
               ' JPCur is 0 on the first pass of each difference, so the header is written once at
               ' the top of its block.
               If (CurrentRow = 0) Or (JPCur = 0) Then
                  JPCur = 1
                  ' The title carries the difference's Delta from look iMainStart, while the
                  ' detail lines below read M1, M2 and Delta from _looks(0) unless the difference
                  ' is number 2 after a look.
                  AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(iMainStart).Del(j).Delta, StringTable.ReadString(181898)), 0, Output)
                  AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, 0), 0, Output, 3)
                  AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, Output, 3)
                  PlotFrameLayout.AddBindingRules(_looks(0), Output)
                  PlotFrameLayout.WriteDesignNotes(_rowSpacing, _looks(0), Output)
                  AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, 3)

                  ' The means shown are the ones the simulation drew from: observed means at look
                  ' iMainStart for difference 2 after a look, otherwise the values stored on the
                  ' difference in _looks(0).
                  If j = 2 Then
                     If iMainStart > 0 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, ListSamples.FormatNumberValue(_looks(iMainStart).M1.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, ListSamples.FormatNumberValue(_looks(iMainStart).M2.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(iMainStart).Del(j).Delta, StringTable.ReadString(181898)), 0, Output, 3)
                     Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, _looks(0).Del(j).M1, 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, _looks(0).Del(j).M2, 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(j).Delta, 0, Output, 3)
                     End If
                  Else
                     AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, _looks(0).Del(j).M1, 0, Output, 3)
                     AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, _looks(0).Del(j).M2, 0, Output, 3)
                     AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(j).Delta, 0, Output, 3)
                  End If

                  ' A GSDesign outside 1 to 9 writes no header here and no rows below, though
                  ' CurrentRow still counts each look.
                  Select Case _looks(0).GSDesign
                     Case 1
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, Output)
                        ' Each design writes a two-line header whose second line has one entry per
                        ' row cell: six for design 1, eight for designs 2, 3, 4 and 7, and twelve
                        ' for designs 5, 6, 8 and 9.
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Output)
                     Case 2, 3
                        ' Design 2 forces AlternativeHypo to 2 on _looks(0); the change stays
                        ' after this call and also decides which bound sides the rows below use.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Output)
                     Case 4
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Output)
                     Case 5, 6
                        ' For designs 5 and 6 the two labels swap places with the side: with
                        ' AlternativeHypo 2 entry 1124788 leads and 1124825 trails, otherwise the
                        ' order is reversed, matching the swapped bound columns in the rows.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                           AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Output)
                        Else
                           AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Output)
                        End If
                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Output)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Output)
                     Case 7
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Output)
                     Case 8, 9
                        ' As for designs 5 and 6: design 8 forces AlternativeHypo to 2 and the
                        ' label order follows the side.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                           AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Output)
                        Else
                           AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Output)
                        End If
                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Output)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Output)
                  End Select
               End If
               ' Counted once per look, so after the loop CurrentRow equals Size; being ByRef, the
               ' caller sees the count of the last difference written, or its own value if no
               ' difference is enabled. Example: Size 5 gives CurrentRow 5.
               CurrentRow += 1

               If (iMainStart = Size) And (kk = Size) And (Size = Pivot) Then
                  StartEnd = StringTable.ReadString(195739)
               Else
                  StartEnd = ""
               End If

               ' A new 21-slot array per row; slots beyond the design's width stay Nothing and are
               ' never passed to the writer.
               RowBuffer = New Object(20) {}
               With _looks(iMainStart)
                  ' Looks after iMainStart get string 195739 in front of their sizes, setting
                  ' planned looks apart from those already reached.
                  If kk > iMainStart Then
                     Marker = StringTable.ReadString(195739)
                  Else
                     Marker = ""
                  End If
                  RowBuffer(0) = kk.ToString()
                  ' Sizes for every look, past or future, come from look iMainStart's record,
                  ' formatted with NormFormat.
                  RowBuffer(1) = Marker & ListSamples.FormatNumberValue(.N1(kk), NormFormat)
                  RowBuffer(2) = Marker & ListSamples.FormatNumberValue(.N2(kk), NormFormat)
                  ' Only looks already reached show a Z value, read from each look's own record;
                  ' the cell stays Nothing when look iMainStart's Z equals -1.7E+308, and is blank
                  ' for later looks.
                  If kk <= iMainStart Then
                     If .Z <> -1.7E+308 Then
                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(kk).Z, _legendText)
                     End If
                  Else
                     RowBuffer(3) = ""
                  End If
               End With

               ' Each case fills bound and proportion cells in pairs: slot 4 with 5, 6 with 7, 8
               ' with 9 and 10 with 11.
               Select Case _looks(0).GSDesign
                  Case 1
                     With _looks(iMainStart)
                        ' With AlternativeHypo 2 a path counts when its Z rises above the BE upper
                        ' bound; any other value mirrors this with the BE lower bound and a
                        ' less-than test.
                        If _looks(0).AlternativeHypo = 2 Then
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(kk)), _commentText)
                           ' Looks at or before iMainStart have no simulated Z, so their PowE
                           ' entry stays 0 from the ReDim.
                           If kk > iMainStart Then
                              Nn = 0
                              ' With _rowSpacing 1 every path beyond the bound at this look
                              ' counts, even if it crossed earlier, so each look's proportion
                              ' stands alone. Otherwise particip marks a path at its first
                              ' crossing and later looks skip it, giving first-crossing shares
                              ' that can be summed over looks. Example: a path above the bound at
                              ' looks 3 and 4 counts at both in the first mode and only at look 3
                              ' in the second.
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then Nn += 1
                                 Next A
                              Else
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                 Next A
                              End If
                              ' The proportion is of all paths, not of those still running: 250
                              ' crossings out of 10000 paths give 0.025. With _simulationCount 0 the
                              ' loops are skipped and 0/0 gives NaN rather than an exception,
                              ' since / works in Double.
                              PowE(kk) = Nn / _simulationCount
                           End If
                        Else
                           ' Lower-side mirror of the block above: same two counting modes, with
                           ' the BE lower bound and a less-than test.
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(kk)), _commentText)
                           If kk > iMainStart Then
                              Nn = 0
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then Nn += 1
                                 Next A
                              Else
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                 Next A
                              End If
                              PowE(kk) = Nn / _simulationCount
                           End If
                        End If
                     End With
                     ' Design 1 writes six cells: look, two sizes, Z, bound and proportion.
                     RowBuffer(5) = FormatCell(kk, iMainStart, PowE(kk), PropsActFormat)
                     AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Output, "", 0)
                  Case 2, 3
                     With _looks(iMainStart)
                        ' Repeats the header's override, so rows for design 2 always use the BE
                        ' upper bound and the BH lower bound.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                           ' Two bounds are shown, BE upper in slot 4 and BH lower in slot 6, each
                           ' followed by its proportion.
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(kk)), _commentText)
                           RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(kk)), _commentText)
                           If kk > iMainStart Then
                              Nn = 0 'Counts paths rejects right boundary
                              Nn1 = 0 'Counts paths rejects left boundary
                              ' ElseIf lets a path add to at most one of Nn and Nn1 at a given
                              ' look, with the BE test taking precedence if a Z satisfies both.
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then
                                       Nn += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) < .BH.LoBndZ(kk) Then
                                       Nn1 += 1
                                    End If
                                 Next A
                              Else
                                 ' The two sides keep separate marks, particip for BE and
                                 ' particip1 for BH, so one path can be counted once on each side
                                 ' at different looks. Example: a path above BE at look 2 and
                                 ' below BH at look 4 adds 1 to Nn at look 2 and 1 to Nn1 at look
                                 ' 4.
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    If particip1(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) < .BH.LoBndZ(kk) Then
                                          Nn1 += 1
                                          particip1(A) = 1
                                       End If
                                    End If
                                 Next A
                              End If
                              ' With _rowSpacing 0, summing PowE over looks gives the share of
                              ' paths that ever crossed BE, since each path is counted there at
                              ' most once.
                              PowE(kk) = Nn / _simulationCount
                              PowH(kk) = Nn1 / _simulationCount
                           End If
                           RowBuffer(5) = FormatCell(kk, iMainStart, PowE(kk), PropsActFormat)
                           RowBuffer(7) = FormatCell(kk, iMainStart, PowH(kk), PropsActFormat)
                        Else
                           ' Mirror of the branch above with BE lower and BH upper bounds and
                           ' reversed comparisons; the separate marking arrays work the same way.
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(kk)), _commentText)
                           RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(kk)), _commentText)
                           If kk > iMainStart Then
                              Nn = 0 'Counts paths rejects left boundary
                              Nn1 = 0 'Counts paths rejects right boundary
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then
                                       Nn += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) > .BH.HiBndZ(kk) Then
                                       Nn1 += 1
                                    End If
                                 Next A
                              Else
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    If particip1(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) > .BH.HiBndZ(kk) Then
                                          Nn1 += 1
                                          particip1(A) = 1
                                       End If
                                    End If
                                 Next A
                              End If
                              PowE(kk) = Nn / _simulationCount
                              PowH(kk) = Nn1 / _simulationCount
                           End If
                           RowBuffer(5) = FormatCell(kk, iMainStart, PowE(kk), PropsActFormat)
                           RowBuffer(7) = FormatCell(kk, iMainStart, PowH(kk), PropsActFormat)
                        End If
                     End With
                     AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Output, "", 0)
                  Case 4
                     ' Design 4 compares against BE and BFE; the row layout matches designs 2 and
                     ' 3, with BFE in slots 6 and 7.
                     With _looks(iMainStart)
                        If _looks(0).AlternativeHypo = 2 Then
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(kk)), _commentText)
                           RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(kk)), _commentText)
                           If kk > iMainStart Then
                              Nn = 0 'Counts paths rejects right boundary
                              Nn0 = 0 'Counts paths rejects left boundary
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then
                                       Nn += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk) Then
                                       Nn0 += 1
                                    End If
                                 Next A
                              Else
                                 ' Within one pass the BE test runs first, so a path crossing BE
                                 ' at this look is marked before the BFE test and cannot be
                                 ' counted for both.
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    ' With BFE.Binding 0 a BFE crossing also marks the path, so
                                    ' later looks skip it. With any other value the crossing is
                                    ' counted at every look it occurs without marking, so the path
                                    ' can add to Nn0 at several looks and still reach BE later.
                                    ' Example: Z below BFE at looks 2 and 3, then above BE at 4,
                                    ' adds 2 to Nn0 and 1 to Nn.
                                    If _looks(0).BFE.Binding = 0 Then
                                       If particip(A) = 0 Then
                                          If GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk) Then
                                             Nn0 += 1
                                             particip(A) = 1
                                          End If
                                       End If
                                    Else
                                       If GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk) Then Nn0 += 1
                                    End If
                                 Next A
                              End If
                              PowE(kk) = Nn / _simulationCount
                              ' When BFE.Binding is not 0, one path can add to PowFE at several
                              ' looks, so its sum over looks is not a share of paths.
                              PowFE(kk) = Nn0 / _simulationCount
                           End If
                           RowBuffer(5) = FormatCell(kk, iMainStart, PowE(kk), PropsActFormat)
                           RowBuffer(7) = FormatCell(kk, iMainStart, PowFE(kk), PropsActFormat)
                        Else
                           ' Mirror branch: BE lower bound and BFE upper bound, with the same
                           ' Binding rule.
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(kk)), _commentText)
                           RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(kk)), _commentText)
                           If kk > iMainStart Then
                              Nn = 0 'Counts paths rejects left boundary
                              Nn0 = 0 'Counts paths rejects right boundary
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then
                                       Nn += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk) Then
                                       Nn0 += 1
                                    End If
                                 Next A
                              Else
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    If _looks(0).BFE.Binding = 0 Then
                                       If particip(A) = 0 Then
                                          If GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk) Then
                                             Nn0 += 1
                                             particip(A) = 1
                                          End If
                                       End If
                                    Else
                                       If GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk) Then Nn0 += 1
                                    End If
                                 Next A
                              End If
                              PowE(kk) = Nn / _simulationCount
                              PowFE(kk) = Nn0 / _simulationCount
                           End If
                           RowBuffer(5) = FormatCell(kk, iMainStart, PowE(kk), PropsActFormat)
                           RowBuffer(7) = FormatCell(kk, iMainStart, PowFE(kk), PropsActFormat)
                        End If
                     End With
                     ' Same eight-cell layout as designs 2 and 3.
                     AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Output, "", 0)
                  Case 5, 6
                     With _looks(iMainStart)
                        ' Design 5 forces AlternativeHypo to 2 here too, so its rows use the upper
                        ' side whatever the earlier value.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                           ' Four bounds: BE upper in slot 4, BFE lower in 6, BH lower in 8 and
                           ' BFH upper in 10, each followed by its proportion.
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(kk)), _commentText)
                           RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(kk)), _commentText)
                           RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(kk)), _commentText)
                           RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(kk)), _commentText)
                           If kk > iMainStart Then
                              Nn = 0 'Counts paths rejects rt boundary
                              Nn0 = 0 'Counts paths rejects lf outer bndry
                              Nn1 = 0 'Counts paths rejects lf boundary
                              Nn2 = 0 'Counts paths rejects rt outer bndry
                              ' In this mode the two ElseIf pairs are independent, BE against BFE
                              ' and BH against BFH, so one path at one look can add to one counter
                              ' of each pair.
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then
                                       Nn += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk) Then
                                       Nn0 += 1
                                    End If
                                    If GSPow(j, kk - iMainStart, A) < .BH.LoBndZ(kk) Then
                                       Nn1 += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk) Then
                                       Nn2 += 1
                                    End If
                                 Next A
                              Else
                                 ' All four tests share particip, so the first crossing of any
                                 ' marking bound ends the path for later looks and later tests. BE
                                 ' is checked before BH, so a Z beyond both at one look counts
                                 ' only toward Nn.
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) < .BH.LoBndZ(kk) Then
                                          Nn1 += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    ' The outer bounds are checked only for paths still unmarked
                                    ' after the BE and BH tests; which crossings mark the path
                                    ' depends on the two Binding values.
                                    If particip(A) = 0 Then
                                       ' With both Binding values 0 a path counts only when its Z
                                       ' is below BFE and above BFH at the same look; it then adds
                                       ' to both Nn0 and Nn2 and is marked.
                                       If (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 0) Then
                                          If (GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk)) And (GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk)) Then
                                             Nn0 += 1
                                             Nn2 += 1
                                             particip(A) = 1
                                          End If
                                       ElseIf (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 1) Then
                                          If (GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk)) And (GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk)) Then
                                             Nn0 += 1
                                             particip(A) = 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk)) Then
                                             Nn2 += 1
                                          End If
                                       ElseIf (_looks(0).BFE.Binding = 1) And (_looks(0).BFH.Binding = 0) Then
                                          If (GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk)) Then
                                             Nn0 += 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk)) And (GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk)) Then
                                             Nn2 += 1
                                             particip(A) = 1
                                          End If
                                       Else
                                          If (GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk)) Then
                                             Nn0 += 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk)) Then
                                             Nn2 += 1
                                          End If
                                       End If
                                    End If
                                 Next A
                              End If
                              ' Each share is taken over all paths, so the four need not add up to
                              ' 1 and a path counted under several bounds appears in each.
                              PowE(kk) = Nn / _simulationCount
                              PowFE(kk) = Nn0 / _simulationCount
                              PowH(kk) = Nn1 / _simulationCount
                              PowFH(kk) = Nn2 / _simulationCount
                           End If
                           RowBuffer(5) = FormatCell(kk, iMainStart, PowE(kk), PropsActFormat)
                           RowBuffer(7) = FormatCell(kk, iMainStart, PowFE(kk), PropsActFormat)
                           RowBuffer(9) = FormatCell(kk, iMainStart, PowH(kk), PropsActFormat)
                           RowBuffer(11) = FormatCell(kk, iMainStart, PowFH(kk), PropsActFormat)
                        Else
                           ' Mirror branch: BE lower, BFE upper, BH upper and BFH lower, with
                           ' every comparison reversed; the marking rules per Binding pair are the
                           ' same.
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(kk)), _commentText)
                           RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(kk)), _commentText)
                           RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(kk)), _commentText)
                           RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(kk)), _commentText)
                           If kk > iMainStart Then
                              Nn = 0 'Counts paths rejects left boundary
                              Nn0 = 0 'Counts paths rejects rt outer bndry
                              Nn1 = 0 'Counts paths rejects rt boundary
                              Nn2 = 0 'Counts paths rejects left outer bndry
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then
                                       Nn += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk) Then
                                       Nn0 += 1
                                    End If
                                    If GSPow(j, kk - iMainStart, A) > .BH.HiBndZ(kk) Then
                                       Nn1 += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk) Then
                                       Nn2 += 1
                                    End If
                                 Next A
                              Else
                                 ' As above, BE is tested before BH, so a Z beyond both at one
                                 ' look counts only toward Nn.
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) > .BH.HiBndZ(kk) Then
                                          Nn1 += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    ' Same four Binding cases as the upper-side branch, with the
                                    ' joint condition now Z above BFE and below BFH.
                                    If particip(A) = 0 Then
                                       If (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 0) Then
                                          If (GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk)) And (GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk)) Then
                                             Nn0 += 1
                                             Nn2 += 1
                                             particip(A) = 1
                                          End If
                                       ElseIf (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 1) Then
                                          If (GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk)) And (GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk)) Then
                                             Nn0 += 1
                                             particip(A) = 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk)) Then
                                             Nn2 += 1
                                          End If
                                       ElseIf (_looks(0).BFE.Binding = 1) And (_looks(0).BFH.Binding = 0) Then
                                          If (GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk)) Then
                                             Nn0 += 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk)) And (GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk)) Then
                                             Nn2 += 1
                                             particip(A) = 1
                                          End If
                                       Else
                                          If (GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk)) Then
                                             Nn0 += 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk)) Then
                                             Nn2 += 1
                                          End If
                                       End If
                                    End If
                                 Next A
                              End If
                              PowE(kk) = Nn / _simulationCount
                              PowFE(kk) = Nn0 / _simulationCount
                              PowH(kk) = Nn1 / _simulationCount
                              PowFH(kk) = Nn2 / _simulationCount
                           End If
                           RowBuffer(5) = FormatCell(kk, iMainStart, PowE(kk), PropsActFormat)
                           RowBuffer(7) = FormatCell(kk, iMainStart, PowFE(kk), PropsActFormat)
                           RowBuffer(9) = FormatCell(kk, iMainStart, PowH(kk), PropsActFormat)
                           RowBuffer(11) = FormatCell(kk, iMainStart, PowFH(kk), PropsActFormat)
                        End If
                     End With
                     ' Four-bound designs write twelve cells through WriteFormattedValues rather
                     ' than AppendValues.
                     AutoReportModule.WriteFormattedValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, Output, "", 0)
                  ' Design 7 repeats design 4 step for step: BE and BFE bounds, the same Binding
                  ' rule and the same eight-cell row.
                  Case 7
                     With _looks(iMainStart)
                        If _looks(0).AlternativeHypo = 2 Then
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(kk)), _commentText)
                           RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(kk)), _commentText)
                           If kk > iMainStart Then
                              Nn = 0 'Counts paths rejects right boundary
                              Nn0 = 0 'Counts paths rejects left boundary
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then
                                       Nn += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk) Then
                                       Nn0 += 1
                                    End If
                                 Next A
                              Else
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    If _looks(0).BFE.Binding = 0 Then
                                       If particip(A) = 0 Then
                                          If GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk) Then
                                             Nn0 += 1
                                             particip(A) = 1
                                          End If
                                       End If
                                    Else
                                       If GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk) Then Nn0 += 1
                                    End If
                                 Next A
                              End If
                              PowE(kk) = Nn / _simulationCount
                              PowFE(kk) = Nn0 / _simulationCount
                           End If
                           RowBuffer(5) = FormatCell(kk, iMainStart, PowE(kk), PropsActFormat)
                           RowBuffer(7) = FormatCell(kk, iMainStart, PowFE(kk), PropsActFormat)
                        Else
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(kk)), _commentText)
                           RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(kk)), _commentText)
                           If kk > iMainStart Then
                              Nn = 0 'Counts paths rejects left boundary
                              Nn0 = 0 'Counts paths rejects right boundary
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then
                                       Nn += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk) Then
                                       Nn0 += 1
                                    End If
                                 Next A
                              Else
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    If _looks(0).BFE.Binding = 0 Then
                                       If particip(A) = 0 Then
                                          If GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk) Then
                                             Nn0 += 1
                                             particip(A) = 1
                                          End If
                                       End If
                                    Else
                                       If GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk) Then Nn0 += 1
                                    End If
                                 Next A
                              End If
                              PowE(kk) = Nn / _simulationCount
                              PowFE(kk) = Nn0 / _simulationCount
                           End If
                           RowBuffer(5) = FormatCell(kk, iMainStart, PowE(kk), PropsActFormat)
                           RowBuffer(7) = FormatCell(kk, iMainStart, PowFE(kk), PropsActFormat)
                        End If
                     End With
                     AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Output, "", 0)
                  ' Designs 8 and 9 repeat designs 5 and 6 step for step, including the override
                  ' of AlternativeHypo for design 8.
                  Case 8, 9
                     With _looks(iMainStart)
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                        If _looks(0).AlternativeHypo = 2 Then
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(kk)), _commentText)
                           RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(kk)), _commentText)
                           RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(kk)), _commentText)
                           RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(kk)), _commentText)
                           If kk > iMainStart Then
                              Nn = 0 'Counts paths rejects rt boundary
                              Nn0 = 0 'Counts paths rejects lf outer bndry
                              Nn1 = 0 'Counts paths rejects lf boundary
                              Nn2 = 0 'Counts paths rejects rt outer bndry
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then
                                       Nn += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk) Then
                                       Nn0 += 1
                                    End If
                                    If GSPow(j, kk - iMainStart, A) < .BH.LoBndZ(kk) Then
                                       Nn1 += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk) Then
                                       Nn2 += 1
                                    End If
                                 Next A
                              Else
                                 ' Marking follows the same order and Binding cases as designs 5
                                 ' and 6.
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) > .BE.HiBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) < .BH.LoBndZ(kk) Then
                                          Nn1 += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    If particip(A) = 0 Then
                                       If (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 0) Then
                                          If (GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk)) And (GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk)) Then
                                             Nn0 += 1
                                             Nn2 += 1
                                             particip(A) = 1
                                          End If
                                       ElseIf (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 1) Then
                                          If (GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk)) And (GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk)) Then
                                             Nn0 += 1
                                             particip(A) = 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk)) Then
                                             Nn2 += 1
                                          End If
                                       ElseIf (_looks(0).BFE.Binding = 1) And (_looks(0).BFH.Binding = 0) Then
                                          If (GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk)) Then
                                             Nn0 += 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk)) And (GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk)) Then
                                             Nn2 += 1
                                             particip(A) = 1
                                          End If
                                       Else
                                          If (GSPow(j, kk - iMainStart, A) < .BFE.LoBndZ(kk)) Then
                                             Nn0 += 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) > .BFH.HiBndZ(kk)) Then
                                             Nn2 += 1
                                          End If
                                       End If
                                    End If
                                 Next A
                              End If
                              PowE(kk) = Nn / _simulationCount
                              PowFE(kk) = Nn0 / _simulationCount
                              PowH(kk) = Nn1 / _simulationCount
                              PowFH(kk) = Nn2 / _simulationCount
                           End If
                           RowBuffer(5) = FormatCell(kk, iMainStart, PowE(kk), PropsActFormat)
                           RowBuffer(7) = FormatCell(kk, iMainStart, PowFE(kk), PropsActFormat)
                           RowBuffer(9) = FormatCell(kk, iMainStart, PowH(kk), PropsActFormat)
                           RowBuffer(11) = FormatCell(kk, iMainStart, PowFH(kk), PropsActFormat)
                        Else
                           RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(kk)), _commentText)
                           RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(kk)), _commentText)
                           RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(kk)), _commentText)
                           RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(kk)), _commentText)
                           If kk > iMainStart Then
                              Nn = 0 'Counts paths rejects left boundary
                              Nn0 = 0 'Counts paths rejects rt outer bndry
                              Nn1 = 0 'Counts paths rejects rt boundary
                              Nn2 = 0 'Counts paths rejects left outer bndry
                              If _rowSpacing = 1 Then
                                 For A = 1 To _simulationCount
                                    If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then
                                       Nn += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk) Then
                                       Nn0 += 1
                                    End If
                                    If GSPow(j, kk - iMainStart, A) > .BH.HiBndZ(kk) Then
                                       Nn1 += 1
                                    ElseIf GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk) Then
                                       Nn2 += 1
                                    End If
                                 Next A
                              Else
                                 For A = 1 To _simulationCount
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) < .BE.LoBndZ(kk) Then
                                          Nn += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    If particip(A) = 0 Then
                                       If GSPow(j, kk - iMainStart, A) > .BH.HiBndZ(kk) Then
                                          Nn1 += 1
                                          particip(A) = 1
                                       End If
                                    End If
                                    If particip(A) = 0 Then
                                       If (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 0) Then
                                          If (GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk)) And (GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk)) Then
                                             Nn0 += 1
                                             Nn2 += 1
                                             particip(A) = 1
                                          End If
                                       ElseIf (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 1) Then
                                          If (GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk)) And (GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk)) Then
                                             Nn0 += 1
                                             particip(A) = 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk)) Then
                                             Nn2 += 1
                                          End If
                                       ElseIf (_looks(0).BFE.Binding = 1) And (_looks(0).BFH.Binding = 0) Then
                                          If (GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk)) Then
                                             Nn0 += 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk)) And (GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk)) Then
                                             Nn2 += 1
                                             particip(A) = 1
                                          End If
                                       Else
                                          If (GSPow(j, kk - iMainStart, A) > .BFE.HiBndZ(kk)) Then
                                             Nn0 += 1
                                          End If
                                          If (GSPow(j, kk - iMainStart, A) < .BFH.LoBndZ(kk)) Then
                                             Nn2 += 1
                                          End If
                                       End If
                                    End If
                                 Next A
                              End If
                              PowE(kk) = Nn / _simulationCount
                              PowFE(kk) = Nn0 / _simulationCount
                              PowH(kk) = Nn1 / _simulationCount
                              PowFH(kk) = Nn2 / _simulationCount
                           End If
                           RowBuffer(5) = FormatCell(kk, iMainStart, PowE(kk), PropsActFormat)
                           RowBuffer(7) = FormatCell(kk, iMainStart, PowFE(kk), PropsActFormat)
                           RowBuffer(9) = FormatCell(kk, iMainStart, PowH(kk), PropsActFormat)
                           RowBuffer(11) = FormatCell(kk, iMainStart, PowFH(kk), PropsActFormat)
                        End If
                     End With
                     ' Same twelve-cell row as designs 5 and 6.
                     AutoReportModule.WriteFormattedValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, Output, "", 0)
               End Select
            Next kk

            ' A footer line closes each simulated block before the layout call.
            If iMainStart < Size Then
               AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, Output, 0)
            ElseIf (iMainStart = Size) And (Size = Pivot) Then
               AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, Output, 0)
            End If
            ' The layout call follows the footer and groups each difference's rows as one block;
            ' the header-only branch below passes the same arguments.
            AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
JLoop2:
         Next j
      Else
         ' Reached when iMainStart is at or past Size: no paths exist, so each enabled difference
         ' gets a header and one text line but no table.
         A1 = 0
         For j = 1 To _looks(0).NumDels
            If (j = 1) And (_looks(0).DelDesignFlag = 0) Then GoTo JLoop3
            If (j = 2) And (_looks(0).DelDataFlag = 0) Then GoTo JLoop3
            ' CurrentRow is reset per difference and ends at 1, so the caller sees 1 after this
            ' branch when any difference is enabled.
            JPCur = 0
            CurrentRow = 0
            If (CurrentRow = 0) Or (JPCur = 0) Then
               JPCur = 1
               If j = 2 Then
                  ' Difference 2 takes its title from the difference of the observed means at the
                  ' final look; other differences use the stored Delta from look iMainStart.
                  ' Example: means 0.42 and 0.30 give a title value of 0.12.
                  AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(Size).M1.Mean - _looks(Size).M2.Mean, StringTable.ReadString(181898)), 0, Output)
               Else
                  AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(iMainStart).Del(j).Delta, StringTable.ReadString(181898)), 0, Output)
               End If
               ' The simulation-count line shows the fixed text of entry 167297 instead of a
               ' number, and no seed, binding rules or design notes are written.
               AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, Output, 3)
               AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, 3)
               ' Difference 2 reports the means observed at the final look and their difference;
               ' others report the values stored on the difference in _looks(0).
               If j = 2 Then
                  AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, ListSamples.FormatNumberValue(_looks(Size).M1.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                  AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, ListSamples.FormatNumberValue(_looks(Size).M2.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                  AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(Size).M1.Mean - _looks(Size).M2.Mean, StringTable.ReadString(181898)), 0, Output, 3)
               Else
                  AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, _looks(0).Del(j).M1, 0, Output, 3)
                  AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, _looks(0).Del(j).M2, 0, Output, 3)
                  AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(j).Delta, 0, Output, 3)
               End If
            End If
            CurrentRow += 1
            ' A blank line and then the single text line of entry 1125261 replace the table that
            ' the simulated branch writes.
            AutoReportModule.AppendFormattedNumber("", 0, Output, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, Output, 3)
            ' Same layout call as the simulated branch, so both kinds of block are laid out alike.
            AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
JLoop3:
         Next j
      End If
   End Sub

End Class
End Namespace
