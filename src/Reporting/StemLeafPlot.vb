' Builds stem-and-leaf displays from a 1-based array of values in ascending order and stores each
' display in a Factors.ReportMetadata record; two small helpers forward up to nine items to
' AutoReportModule. BuildFirstPlot and BuildSecondPlot follow one pipeline: find the hinges and
' fences, set aside the low and high outliers, choose a leaf unit and line step so the line count
' fits, then walk the lines and fill Categories with a depth header, a stem label and leaf digits.
' BuildSecondPlot also reads a group code for each value and keeps separate leaf strings and
' outlier lists for groups. Both take their options (Score, Day, Version, Status, Revision, Year)
' from the record and write their results back into it, so the caller must set those fields before
' the call and read Categories(1..Total) afterwards.
Namespace Reporting

    Module StemLeafPlot

        '****************************************************************
        Public Sub BuildFirstPlot(ByRef no As Integer, ByRef x() As Double, ByRef neten As Factors.ReportMetadata)
            ' Fills neten with one display of x(1..no). Categories(k) holds line k, index 0 of
            ' Names, Keywords and Sizes holds the low outliers, and index 1 holds the high ones.
            ' These arrays are sized before the count check, so a call with fewer than three
            ' values still returns them allocated, along with an empty 2001-slot Categories and
            ' Total 0.
            ReDim neten.Names(1)
            ReDim neten.Keywords(1)
            ReDim neten.Sizes(1)

            Dim stemText As String
            Dim cutValue, eps As Double
            Dim halfFlag, k, cutIndex, halfRound, idx, stemNo, notPastEnd, pos, cut4, cut1, cutPos As Integer
            Dim lastStem, temp2 As Double
            Dim offset As Integer
            Dim logUnit, hextra As Double
            Dim hextras As String
            Dim up As Double
            Dim zw As String
            Dim maxx As Double
            Dim mark As Integer
            Dim minx As Double
            ' sq is the separator placed between the listed outlier values.
            Dim sq As String = Values.PrimaryText & StringTable.ReadString(50523)
            Dim not_empty As Integer
            Dim cuts() As Integer
            Dim width, stepWidth As Double
            Dim count As Integer = no
            neten.Total = 0
            ' Room for up to 2000 lines. Slot 0 is never written because Total is incremented
            ' before each line is stored, and the array is trimmed to Total at the end.
            ReDim neten.Categories(2000)
            If count < 3 Then
                Exit Sub
            End If

            Dim nstem, depthCount, stemCount, leafCount, power As Integer
            Dim half As Single
            Dim depth As Integer
            Dim stepsz As Double
            Dim lhstam As Integer
            Dim stepsh As Double
            Dim answer As String
            Dim maxLeaves, reserved As Integer
            Dim stemStep, leaf_unit As Double
            Dim Bvg, Bvk As String
            Dim temp, tempLow, tempHigh As Double
            Dim y() As Double
            Dim u2 As Integer
            Dim sndcut, extt, tstcut, fstcut, w, hstcut As Double
            Dim i As Integer
            Dim stemTemp As Double
            Dim found As Integer
            Dim stem As Double
            Dim reversed() As Factors.FactorSummary
            Dim arg As Double
            ' Candidate line widths in leaf units: indices 1 to 4 give 1, 2, 5 and 10. cutIndex
            ' indexes this table and also picks the label style later (3 gives two lines per stem,
            ' 2 gives five).
            Dim omrek(4) As Integer
            omrek(0) = 0
            omrek(1) = 1
            omrek(2) = 2
            omrek(3) = 5
            omrek(4) = 10
            cuts = omrek
            ' y keeps three spare slots past the data. After the step search they become counters
            ' of values that scale to zero.
            ReDim y(count + 3)
            eps = 0.000001
            offset = 0
            reserved = offset + 11
            ' The leaf walk stops a line at maxLeaves - 1 leaves. For example, Year 72 gives
            ' maxLeaves 60 and at most 59 leaves per line. Values past the cap still count toward
            ' GroupId but add no digit to Footer.
            maxLeaves = neten.Year - reserved - 1

            ' y is overwritten with scaled values below, while x keeps the raw values that are
            ' used when listing outliers.
            For i = 1 To count
                y(i) = x(i)
            Next i

            ' Hinge depth: Int((n+1)/2 + 1) / 2. For n = 11 this is 3.5, so the lower hinge is
            ' (y(3)+y(4))/2. Rounded up, 3.5 gives 4, which differs from cutPos 3, so the upper value averages y(9)
            ' and y(8). For n = 10, half is 3 and both values are single points, y(3) and y(8).
            half = Int((count + 1) / 2.0F + 1.0F) / 2.0F
            cutPos = CInt(Int(half))

            halfRound = CInt(Int(half + 0.5))
            w = (y(cutPos) + y(halfRound)) / 2

            extt = y(count - cutPos + 1)
            If cutPos <> halfRound Then
                extt = (extt + y(count - cutPos)) / 2
            End If

            ' The fences lie Score hinge-spreads outside the hinges. With hinges 10 and 20 and
            ' Score 1.5, the fences are -5 and 35.
            hstcut = w - neten.Score * (extt - w)
            tstcut = extt + neten.Score * (extt - w)

            ' cut1 becomes the first value at or above the lower fence, searched only within the
            ' lower hinge depth. With ascending data, every value before it is a low outlier. If
            ' none of y(1..cutPos) qualifies, cut1 stays at cutPos.
            cut1 = cutPos
            For i = 1 To cutPos
                If hstcut <= y(i) Then
                    cut1 = i
                    Exit For
                End If
            Next i

            ' This mirrors the cut1 search from the top: scanning downward within the upper hinge
            ' depth, cut4 becomes the last value at or below the upper fence, and count - cutPos +
            ' 1 is the default.
            cut4 = count - cutPos + 1

            For i = count To count - cutPos + 1 Step -1
                If tstcut >= y(i) Then
                    cut4 = i
                    Exit For
                End If
            Next i

            fstcut = y(cut1)
            sndcut = y(cut4)

            ' If the body collapses to a single value, outlier trimming is dropped and the full
            ' range is used, so the plot still has a span.
            If fstcut = sndcut Then
                cut4 = count
                cut1 = 1
                fstcut = y(cut1)
                sndcut = y(cut4)
            End If

            ' Day 0 asks for an automatic line count: 10·log10 of the body size, reduced by
            ' FloorTol. The Sign term replaces a zero argument with eps so that Log10 never
            ' receives zero. Any other Day is taken as the line count as given.
            Select Case neten.Day
                Case 0
                    stemTemp = cut4 - cut1 + 1
                    arg = Math.Abs(stemTemp) + (1 - Math.Abs(Math.Sign(stemTemp))) * eps
                    stemTemp = 10 * SpecialFunctions.Log10(arg)
                    nstem = CInt(ReportRowWriter.FloorTol(stemTemp, eps))
                Case Else
                    nstem = neten.Day
            End Select

            minx = fstcut
            maxx = sndcut
            width = (maxx - minx) / nstem
            ' A zero width happens only when the used range has a single value. Setting maxx one
            ' unit above minx gives a positive width for the log below.
            If width <= 0 Then
                maxx = minx + 1
                width = (maxx - minx) / nstem
            End If
            ' The leaf unit is the power of ten at or below the width. Width 0.37 gives log10
            ' about -0.43, Int gives -1, so the leaf unit is 0.1 and stepsz is 3.7. Width 250
            ' gives power 2, leaf unit 100 and stepsz 2.5. Adding eps keeps an exact power of ten
            ' from landing just below a whole number.
            arg = Math.Abs(width) + (1 - Math.Abs(Math.Sign(width))) * eps
            logUnit = SpecialFunctions.Log10(arg)
            power = CInt(Int(logUnit + eps))
            leaf_unit = 10 ^ power
            stepsz = width / leaf_unit

            cutIndex = 4

            ' Version 0 picks the smallest of 1, 2, 5 and 10 that is at least stepsz, so 3.7 picks
            ' 5 (cutIndex 3). Any other Version is used directly as the index into cuts.
            Select Case neten.Version
                Case 0
                    cutIndex = 4
                    For idx = 1 To 4
                        If stepsz <= cuts(idx) Then
                            cutIndex = idx
                            Exit For
                        End If
                    Next idx
                Case Else
                    cutIndex = neten.Version
            End Select

            ' Starting one above nstem forces at least one pass of the search loop.
            stemCount = nstem + 1

            ' Each pass counts the lines the current step needs: the step bins from minx to maxx,
            ' plus one when the data reach or cross zero, because zero gets separate negative and
            ' positive lines. In automatic mode, too many lines move to the next multiplier, and
            ' going past 10 wraps to 1 with a leaf unit ten times larger. That wrap keeps
            ' stepWidth the same for one pass (10 × 0.1 equals 1 × 1). In fixed mode, nstem grows
            ' until it matches the count, which ends the loop.
            Do While stemCount > nstem
                stepsz = cuts(cutIndex)
                stepWidth = stepsz * leaf_unit
                temp = maxx / stepWidth
                tempLow = minx / stepWidth
                temp = ReportRowWriter.FloorTol(temp, eps)
                tempLow = ReportRowWriter.FloorTol(tempLow, eps)
                stemCount = CInt(temp - tempLow + 1)

                If (maxx = 0 Or maxx * (minx / leaf_unit) < 0) AndAlso nstem <> 1 Then
                    stemCount = stemCount + 1
                End If

                If neten.Version = 0 Then
                    If stemCount > nstem Then
                        cutIndex = cutIndex + 1
                        If cutIndex > 4 Then
                            cutIndex = 1
                            leaf_unit = leaf_unit * 10
                            power = power + 1
                        End If
                    End If
                Else
                    nstem = nstem + 1
                End If
            Loop
            ' The counters sit at count+1, count+2 and count+3. u2 points at the middle one, so u2
            ' + Sign(value) picks the slot for negative, exactly zero or positive values whose
            ' scaled result is 0.
            y(count + 1) = 0
            y(count + 2) = 0
            y(count + 3) = 0

            u2 = count + 2

            ' Each value is replaced by FloorTol of itself divided by the leaf unit. The counter
            ' slot is chosen before y(i) is overwritten, because Sign must see the raw value.
            For i = 1 To count
                arg = y(i) / leaf_unit
                temp = ReportRowWriter.FloorTol(arg, eps)
                If temp = 0 Then y(u2 + Math.Sign(y(i))) += 1
                y(i) = temp
            Next i

            ' From here on, minx, maxx, cutValue and stemStep are all in leaf units, and minx and
            ' maxx are the scaled body ends.
            minx = y(cut1)
            maxx = y(cut4)
            stemStep = stepsz
            ' Reference holds the leaf unit and Location ten times it, the size of one stem unit.
            neten.Reference = leaf_unit.ToString()
            arg = 10 * leaf_unit
            neten.Location = arg.ToString()
            ' Bvg and Bvk are the two sample values shown in the legend. For a leaf unit of 1 or
            ' more, they are FloorTol of 53 and 56 leaf units. A leaf unit of 0.1 uses fixed table
            ' strings. Smaller units build them from table pieces, adding one piece per power of
            ' ten below 0.01 (0.001 adds one).
            If leaf_unit >= 1 Then
                arg = 53 * leaf_unit
                temp = ReportRowWriter.FloorTol(arg, eps)
                Bvg = CStr(temp)
                arg = 56 * leaf_unit
                tempHigh = ReportRowWriter.FloorTol(arg, eps)
                Bvk = CStr(tempHigh)
            ElseIf leaf_unit = 0.1 Then
                Bvg = StringTable.ReadString(1391949)
                Bvk = StringTable.ReadString(1391958)
            Else
                Bvg = StringTable.ReadString(1391967)
                Bvk = StringTable.ReadString(1391967)
                If Math.Abs(power) > 2 Then
                    For i = 1 To Math.Abs(power) - 2
                        Bvg = Bvg & StringTable.ReadString(5922)
                        Bvk = Bvk & StringTable.ReadString(5922)
                    Next i
                End If
                Bvg = Bvg & StringTable.ReadString(108613)
                Bvk = Bvk & StringTable.ReadString(107988)
            End If
            ' Owner receives the legend line, made of table strings around ReportTitle and the two
            ' sample values.
            neten.Owner = StringTable.ReadString(1391974) & neten.ReportTitle & StringTable.ReadString(1391981) & Bvg & StringTable.ReadString(457931) & Bvk & StringTable.ReadString(201514)
            answer = ""
            ' depth starts at the number of low outliers, so the depth headers include them.
            depth = cut1 - 1
            ' temp2 is the index of the step bin that holds minx; the small eps terms keep an
            ' exact boundary from falling into the bin below. The loop adds one step before each
            ' line, so a line's cutValue is its upper edge. For example, minx 23 with step 5 gives
            ' cutValue 20, and the first line, with cutValue 25, holds 20 to 24.
            temp2 = Int((1 + eps) * minx / stemStep + eps)
            cutValue = temp2 * stemStep
            not_empty = 1
            stepsh = cutValue
            ' not_empty = 1 marks a line on the negative side. For nonnegative data it starts at
            ' 0, and stepsh trails cutValue by one step, so the label names the line's lower edge.
            ' For negative data, stepsh equals cutValue and names the upper edge, which keeps
            ' magnitudes aligned: with step 10, scaled -19 to -10 print under the label derived
            ' from -10.
            If minx >= 0 Then
                not_empty = 0 : stepsh = cutValue - stemStep
            End If
            mark = 0
            cutPos = cut1
            pos = cutPos
            ' lhstam is the width of the stem label column. It is the longer text of (first stem +
            ' 1) and (first stem + 11), plus two, and never less than 4. If the first stem is 3,
            ' "4" and "14" give a width of 4.
            arg = stepsh / 10
            temp = ReportRowWriter.FloorTol(arg, eps)
            hextra = temp + 1
            up = hextra + 10
            hextras = Format(hextra, "")
            hextra = Len(Format(hextra, ""))
            zw = Format(up, "")

            If Len(zw) > hextra Then
                hextra = Len(zw)
            End If
            lhstam = CInt(hextra + 2)

            If lhstam < 4 Then lhstam = 4

            ' The raw low outliers go into Keywords(0), separated by sq with none after the last.
            ' Sizes(0) takes their count, and Names(0) gets one copy of Comment per value.
            If depth <> 0 Then
                neten.Names(0) = ""
                neten.Sizes(0) = depth
                For i = 1 To depth
                    neten.Keywords(0) = neten.Keywords(0) & ListSamples.FormatNumberValue(x(i), neten.Author)
                    If i <> depth Then
                        neten.Keywords(0) = neten.Keywords(0) & sq
                    End If
                    neten.Names(0) = neten.Names(0) & neten.Comment
                Next i
            End If

            halfFlag = 0
            lastStem = -1.7E+308
            ' notPastEnd drops to 0 if the leaf walk runs past the last value, which also
            ' suppresses the high outlier list.
            notPastEnd = 1
            ' Each pass builds one line in Categories(Total), with Total counting up from 1.
            For stemNo = 1 To stemCount
                neten.Total = neten.Total + 1
                answer = ""
                cutValue = cutValue + stemStep
                ' stepsh advances with cutValue, with one exception: once it sits at 0 on the
                ' negative side, the next pass keeps it at 0 and only clears not_empty. The zero
                ' stem therefore appears twice, first as negative zero and then as positive zero,
                ' using the extra line the step search reserved.
                If stepsh = 0 Then
                    If not_empty <> 0 Then
                        not_empty = 0
                    Else
                        stepsh = stepsh + stemStep
                    End If
                Else
                    stepsh = stepsh + stemStep
                End If
                leafCount = 0
                depthCount = 0
                found = 0
                ' cutPos becomes the first value that belongs to a later line: one above cutValue,
                ' or equal to it when cutValue is 0 or more. Nonnegative lines therefore exclude
                ' their upper edge, while negative lines include it. found 0 means every remaining
                ' body value fits on this line.
                For cutPos = cut1 To cut4
                    If y(cutPos) > cutValue Then
                        found = 1
                        Exit For
                    End If
                    If cutValue >= 0 AndAlso y(cutPos) = cutValue Then
                        found = 1
                        Exit For
                    End If
                Next cutPos
                Select Case found
                    Case 0
                        cutPos = cut4 + 1
                    Case 1
                        ' On the negative zero line, when the data also go above zero, cutPos
                        ' moves past the values that scaled to 0 from negative raw values, plus
                        ' FloorTol of half the exact zeros. Exact zeros are thus split between the
                        ' -0 and +0 lines. When maxx is 0 or less, everything left goes here.
                        If cutValue = 0 Then
                            If maxx <= 0 Then
                                cutPos = cut4 + 1
                            Else
                                arg = y(u2) / 2
                                temp = ReportRowWriter.FloorTol(arg, eps)
                                cutPos = CInt(cutPos + y(u2 - 1) + temp)
                            End If
                        End If
                End Select
                ' depthCount is the number of values on this line, including any later dropped by
                ' the leaf cap. depth is the running total from the low end.
                depthCount = cutPos - pos
                depth = depth + depthCount
                neten.Categories(neten.Total).GroupId = depthCount
                ' Headers count from the low end until the line holding the median, which shows
                ' its own count between two table strings. Later lines count from the top. With n
                ' = 20 and lines of 3, 5 and 4 values, the depths are 3, 8 and 12. Since 12 ≥
                ' 10.5, the third line shows 4, and the next line shows 20 − 12 = 8. A line ending
                ' exactly at n/2 shows its depth, and counting from the top starts on the next
                ' line.
                If mark <> 0 Then
                    neten.Categories(neten.Total).Header = Format(count - (depth - depthCount), "")
                    stemText = StringTable.ReadString(50523) & Format(count - (depth - depthCount), "")
                    answer = answer & stemText
                ElseIf depth = count / 2 Then
                    mark = 1
                    neten.Categories(neten.Total).Header = Format(depth, "")
                    stemText = CStr(depth)
                    answer = answer & stemText
                ElseIf depth >= (count + 1) / 2 Then
                    neten.Categories(neten.Total).Header = StringTable.ReadString(37525) & Format(depthCount, "") & StringTable.ReadString(37224)
                    answer = answer & StringTable.ReadString(37525) & Format(depthCount, "") & StringTable.ReadString(37224)
                    mark = 1
                Else
                    neten.Categories(neten.Total).Header = Format(depth, "")
                    stemText = CStr(depth)
                End If
                If Len(answer) < 7 Then
                    answer = answer & Space(7 - Len(answer))
                End If
                ' stem is the tens part of stepsh in leaf units, and w is the line's starting leaf
                ' digit from 0 to 9, which selects the sub-line marker. Lines that are not on the
                ' negative side get table prefix 50523.
                arg = stepsh / 10
                stem = ReportRowWriter.FloorTol(arg, eps)
                w = Math.Abs(stepsh - stem * 10)
                stemText = Format(stem, "")
                If not_empty = 0 Then
                    stemText = StringTable.ReadString(50523) & stemText
                End If
                ' Step 5 gives two lines per stem, with w below 5 as the lower half. Status 1 to 3
                ' selects one of three marker sets, and 0 adds none. A stem of 0 on the negative
                ' side gets prefix 295317, since the number 0 alone cannot show its sign.
                Select Case cutIndex
                    Case 3
                        If not_empty = 1 Then
                            halfFlag = 1
                        End If
                        If w < 5 Then
                            If stem = 0 And not_empty = 1 Then
                                stemText = StringTable.ReadString(295317) & stemText
                            End If
                            Select Case neten.Status
                                Case 0
                                Case 1
                                    stemText = stemText & StringTable.ReadString(1392036)
                                Case 2
                                    stemText = stemText & StringTable.ReadString(1392049)
                                Case 3
                                    stemText = stemText & StringTable.ReadString(1122314)
                            End Select
                            lastStem = stem
                        Else
                            If stem = 0 And not_empty = 1 Then
                                stemText = StringTable.ReadString(295317) & stemText
                            End If
                            Select Case neten.Status
                                Case 0
                                Case 1
                                    stemText = stemText & StringTable.ReadString(1392054)
                                Case 2
                                    stemText = stemText & StringTable.ReadString(1392067)
                                Case 3
                                    stemText = stemText & StringTable.ReadString(1392072)
                            End Select
                            lastStem = stem
                        End If
                    Case 2
                        stemText = Trim(stemText)
                        If not_empty = 1 And stem = 0 Then
                            stemText = StringTable.ReadString(295317) & stemText
                        End If
                        arg = w / 2
                        temp = ReportRowWriter.FloorTol(arg, eps)
                        Select Case CInt(temp + 1)
                            Case 1
                                Select Case neten.Status
                                    Case 0
                                    Case 1
                                        stemText = stemText & StringTable.ReadString(1392077)
                                    Case 2
                                        stemText = stemText & StringTable.ReadString(1392049)
                                    Case 3
                                        stemText = stemText & StringTable.ReadString(1122314)
                                End Select
                                lastStem = stem
                            Case 2
                                Select Case neten.Status
                                    Case 0
                                    Case 1
                                        stemText = stemText & StringTable.ReadString(1392090)
                                    Case 2
                                        stemText = stemText & StringTable.ReadString(1392103)
                                    Case 3
                                        stemText = stemText & StringTable.ReadString(1392108)
                                End Select
                                lastStem = stem
                            Case 3
                                Select Case neten.Status
                                    Case 0
                                    Case 1
                                        stemText = stemText & StringTable.ReadString(1392113)
                                    Case 2
                                        stemText = stemText & StringTable.ReadString(1392067)
                                    Case 3
                                        stemText = stemText & StringTable.ReadString(1392126)
                                End Select
                                lastStem = stem
                            Case 4
                                Select Case neten.Status
                                    Case 0
                                    Case 1
                                        stemText = stemText & StringTable.ReadString(1392131)
                                    Case 2
                                        stemText = stemText & StringTable.ReadString(1392144)
                                    Case 3
                                        stemText = stemText & StringTable.ReadString(1392149)
                                End Select
                                lastStem = stem
                            Case 5
                                Select Case neten.Status
                                    Case 0
                                    Case 1
                                        stemText = stemText & StringTable.ReadString(1392154)
                                    Case 2
                                        stemText = stemText & StringTable.ReadString(1392167)
                                    Case 3
                                        stemText = stemText & StringTable.ReadString(1392072)
                                End Select
                                lastStem = stem
                        End Select
                    ' Other steps add no sub-line marker, and the negative zero line takes its
                    ' whole label from table string 1392172.
                    Case Else
                        If stem = 0 And not_empty = 1 Then
                            stemText = StringTable.ReadString(1392172)
                        End If
                End Select
                ' The label is right-aligned to the lhstam column width.
                If Len(stemText) < lhstam Then
                    stemText = Space(lhstam - Len(stemText)) & stemText
                End If
                neten.Categories(neten.Total).Tag = stemText
                ' Each value from pos to cutPos - 1 adds one leaf digit to Footer: y minus ten
                ' times FloorTol(y/10), without its sign.
                If pos <> cutPos Then
                    Do
                        arg = y(pos) / 10
                        temp = ReportRowWriter.FloorTol(arg, eps)
                        stemText = Format(Math.Abs(y(pos) - temp * 10), "")
                        neten.Categories(neten.Total).Footer &= stemText
                        leafCount = leafCount + 1
                        ' When leafCount reaches maxLeaves - 1, jumping pos to cutPos skips the
                        ' rest of this line's values.
                        If leafCount >= maxLeaves - 1 Then
                            pos = cutPos
                        Else
                            pos = pos + 1
                        End If
                        ' Exit For here leaves the stem loop, not just the leaf loop, so later
                        ' lines are not built.
                        If pos > count Then
                            notPastEnd = 0
                            Exit For
                        End If
                    Loop While pos < cutPos
                End If
            Next stemNo

            ' cutPos is the first value the last line did not take. Everything from there to count
            ' is listed as high outliers in slot 1, in the same format as the low ones.
            If notPastEnd = 1 AndAlso cutPos <= count Then
                neten.Names(1) = ""
                neten.Sizes(1) = 0
                For i = cutPos To count
                    neten.Keywords(1) = neten.Keywords(1) & ListSamples.FormatNumberValue(x(i), neten.Author)
                    If i < count Then
                        neten.Keywords(1) = neten.Keywords(1) & sq
                    End If
                    neten.Names(1) = neten.Names(1) & neten.Comment
                    neten.Sizes(1) = neten.Sizes(1) + 1
                Next i
            End If

            ' Categories is trimmed so its upper bound equals the line count; slot 0 stays unused.
            ReDim Preserve neten.Categories(neten.Total)

            If neten.Revision = 1 Then
                ReDim reversed(neten.Total)
                For k = 1 To neten.Total
                    reversed(k) = neten.Categories(k)
                Next k
                idx = neten.Total + 1
                For k = 1 To neten.Total
                    idx = idx - 1
                    neten.Categories(k) = reversed(idx)
                Next k
            End If
            Array.Clear(y, 0, y.Length)
        End Sub

        '****************************************************************
        Public Sub BuildSecondPlot(ByRef no As Integer, ByRef x() As Double, ByRef v() As Integer, ByRef neten As Factors.ReportMetadata)
            ' Builds the same display as BuildFirstPlot, with a group code v(i) for each value.
            ' Every leaf goes into Footer, and also into Description for code 1 or Notes for code
            ' 2. The outliers at each end are split into a code-1 set (Ranks, Sources, Codes) and
            ' a set for the other codes (Cursors, Targets, Aliases). Names, Keywords and Sizes are
            ' sized but not filled here.
            Dim stemText As String
            Dim cutValue, eps As Double
            Dim halfFlag, k, cutIndex, halfRound, idx, stemNo, notPastEnd, pos, cut4, cut1, cutPos As Integer
            Dim lastStem, temp2 As Double
            Dim offset As Integer
            Dim logUnit, hextra As Double
            Dim hextras As String
            Dim up As Double
            Dim zw As String
            Dim maxx As Double
            Dim mark As Integer
            Dim minx As Double
            Dim sq As String = Values.PrimaryText & StringTable.ReadString(50523)
            ' All output arrays are sized 0..1 before the count check, so an early return still
            ' leaves them allocated.
            ReDim neten.Names(1)
            ReDim neten.Keywords(1)
            ReDim neten.Sizes(1)
            ReDim neten.Codes(1)
            ReDim neten.Sources(1)
            ReDim neten.Ranks(1)
            ReDim neten.Aliases(1)
            ReDim neten.Targets(1)
            ReDim neten.Cursors(1)
            Dim not_empty As Integer
            Dim cuts() As Integer
            Dim width, stepWidth As Double
            Dim count As Integer = no
            neten.Total = 0
            ReDim neten.Categories(2000)
            ' With fewer than three values, Total stays 0 and no lines are built.
            If count < 3 Then
                Exit Sub
            End If

            Dim nstem, depthCount, stemCount, leafCount, power As Integer
            Dim half As Single
            Dim depth As Integer
            Dim stepsz As Double
            Dim lhstam As Integer
            Dim stepsh As Double
            Dim answer As String
            Dim maxLeaves, reserved As Integer
            Dim stemStep, leaf_unit As Double
            Dim Bvg, Bvk As String
            Dim temp, tempLow, tempHigh As Double
            Dim y() As Double
            Dim u2 As Integer
            Dim sndcut, extt, tstcut, fstcut, w, hstcut As Double
            Dim i As Integer
            Dim stemTemp As Double
            Dim found As Integer
            Dim stem As Double
            Dim reversed() As Factors.FactorSummary
            Dim arg As Double
            Dim omrek(4) As Integer
            omrek(0) = 0
            omrek(1) = 1
            omrek(2) = 2
            omrek(3) = 5
            omrek(4) = 10
            cuts = omrek
            ' As in BuildFirstPlot, three spare slots after the data become the counters of values
            ' that scale to zero.
            ReDim y(count + 3)
            eps = 0.000001
            offset = 0
            reserved = offset + 11
            ' The same leaf cap applies: at most maxLeaves - 1 leaves per line.
            maxLeaves = neten.Year - reserved - 1

            For i = 1 To count
                y(i) = x(i)
            Next

            half = Int((count + 1) / 2.0F + 1.0F) / 2.0F
            cutPos = CInt(Int(half))

            halfRound = CInt(Int(half + 0.5))
            w = (y(cutPos) + y(halfRound)) / 2

            extt = y(count - cutPos + 1)
            If cutPos <> halfRound Then
                extt = (extt + y(count - cutPos)) / 2
            End If

            ' The fences lie Score hinge-spreads outside the hinges, as in BuildFirstPlot.
            hstcut = w - neten.Score * (extt - w)
            tstcut = extt + neten.Score * (extt - w)

            ' This is the lower body end, the first value at or above the lower fence within the
            ' lower hinge depth.
            cut1 = cutPos
            For i = 1 To cutPos
                If hstcut <= y(i) Then
                    cut1 = i
                    Exit For
                End If
            Next i

            ' This is the upper body end, scanned downward within the upper hinge depth.
            cut4 = count - cutPos + 1

            For i = count To count - cutPos + 1 Step -1
                If tstcut >= y(i) Then
                    cut4 = i
                    Exit For
                End If
            Next i

            fstcut = y(cut1)
            sndcut = y(cut4)

            ' A body that has collapsed to one value falls back to the full range.
            If fstcut = sndcut Then
                cut4 = count
                cut1 = 1
                fstcut = y(cut1)
                sndcut = y(cut4)
            End If

            ' Day 0 asks for the automatic line count, using the same eps guard on Log10. Any
            ' other Day fixes the count.
            Select Case neten.Day
                Case 0
                    stemTemp = cut4 - cut1 + 1
                    arg = Math.Abs(stemTemp) + (1 - Math.Abs(Math.Sign(stemTemp))) * eps
                    stemTemp = 10 * SpecialFunctions.Log10(arg)
                    nstem = CInt(ReportRowWriter.FloorTol(stemTemp, eps))
                Case Else
                    nstem = neten.Day
            End Select

            minx = fstcut
            maxx = sndcut
            width = (maxx - minx) / nstem
            ' A zero width is forced to a one-unit span, so the log below stays finite.
            If width <= 0 Then
                maxx = minx + 1
                width = (maxx - minx) / nstem
            End If

            ' The leaf unit is the power of ten at or below the width; stepsz ends up from 1 to
            ' under 10.
            arg = Math.Abs(width) + (1 - Math.Abs(Math.Sign(width))) * eps
            logUnit = SpecialFunctions.Log10(arg)
            power = CInt(Int(logUnit + eps))
            leaf_unit = 10 ^ power
            stepsz = width / leaf_unit

            cutIndex = 4

            ' Version 0 picks the smallest step multiplier not below stepsz. Other values fix the
            ' index directly.
            Select Case neten.Version
                Case 0
                    cutIndex = 4
                    For idx = 1 To 4
                        If stepsz <= cuts(idx) Then
                            cutIndex = idx
                            Exit For
                        End If
                    Next idx
                Case Else
                    cutIndex = neten.Version
            End Select

            stemCount = nstem + 1

            ' Same line-count search: move to a larger step, or grow nstem in fixed mode, until
            ' the lines fit.
            Do While stemCount > nstem
                stepsz = cuts(cutIndex)
                stepWidth = stepsz * leaf_unit
                temp = maxx / stepWidth
                tempLow = minx / stepWidth
                temp = ReportRowWriter.FloorTol(temp, eps)
                tempLow = ReportRowWriter.FloorTol(tempLow, eps)
                stemCount = CInt(temp - tempLow + 1)

                If (maxx = 0 Or maxx * (minx / leaf_unit) < 0) AndAlso nstem <> 1 Then
                    stemCount = stemCount + 1
                End If

                If neten.Version = 0 Then
                    If stemCount > nstem Then
                        cutIndex = cutIndex + 1
                        If cutIndex > 4 Then
                            cutIndex = 1
                            leaf_unit = leaf_unit * 10
                            power = power + 1
                        End If
                    End If
                Else
                    nstem = nstem + 1
                End If
            Loop
            ' The zero counters are indexed by u2 + Sign(raw value).
            y(count + 1) = 0
            y(count + 2) = 0
            y(count + 3) = 0

            u2 = count + 2

            ' Values are scaled to leaf units through FloorTol, after the counters have seen their
            ' raw sign.
            For i = 1 To count
                arg = y(i) / leaf_unit
                temp = ReportRowWriter.FloorTol(arg, eps)
                If temp = 0 Then y(u2 + Math.Sign(y(i))) += 1
                y(i) = temp
            Next i

            minx = y(cut1)
            maxx = y(cut4)
            stemStep = stepsz
            neten.Reference = leaf_unit.ToString()
            arg = 10 * leaf_unit
            neten.Location = arg.ToString()

            ' The sample legend values are chosen by leaf unit, as in BuildFirstPlot.
            If leaf_unit >= 1 Then
                arg = 53 * leaf_unit
                temp = ReportRowWriter.FloorTol(arg, eps)
                Bvg = CStr(temp)
                arg = 56 * leaf_unit
                tempHigh = ReportRowWriter.FloorTol(arg, eps)
                Bvk = CStr(tempHigh)
            ElseIf leaf_unit = 0.1 Then
                Bvg = StringTable.ReadString(1391949)
                Bvk = StringTable.ReadString(1391958)
            Else
                Bvg = StringTable.ReadString(1391967)
                Bvk = StringTable.ReadString(1391967)

                If Math.Abs(power) > 2 Then
                    For i = 1 To Math.Abs(power) - 2
                        Bvg = Bvg & StringTable.ReadString(5922)
                        Bvk = Bvk & StringTable.ReadString(5922)
                    Next i
                End If
                Bvg = Bvg & StringTable.ReadString(108613)
                Bvk = Bvk & StringTable.ReadString(107988)
            End If

            neten.Owner = StringTable.ReadString(1391974) & neten.ReportTitle & StringTable.ReadString(1391981) & Bvg & StringTable.ReadString(457931) & Bvk & StringTable.ReadString(201514)
            answer = ""

            ' The depth count starts with the low outliers.
            depth = cut1 - 1

            ' cutValue is the lower edge of the bin that holds minx; each pass raises it by one
            ' step to the line's upper edge.
            temp2 = Int((1 + eps) * minx / stemStep + eps)

            cutValue = temp2 * stemStep
            not_empty = 1
            stepsh = cutValue

            ' On the negative side, stepsh names the upper edge. Otherwise it trails by one step
            ' and names the lower edge.
            If minx >= 0 Then
                not_empty = 0 : stepsh = cutValue - stemStep
            End If

            mark = 0
            cutPos = cut1
            pos = cutPos

            ' The label width is the longer text of the first stem + 1 and + 11, plus two, with a
            ' minimum of 4.
            arg = stepsh / 10
            temp = ReportRowWriter.FloorTol(arg, eps)
            hextra = temp + 1
            up = hextra + 10

            hextras = Format(hextra, "")

            hextra = Len(Format(hextra, ""))
            zw = Format(up, "")

            If Len(zw) > hextra Then
                hextra = Len(zw)
            End If

            lhstam = CInt(hextra + 2)

            If lhstam < 4 Then lhstam = 4

            ' Counts and lists at both ends start from zero and from empty text before the
            ' outliers are split by group.
            For i = 0 To 1
                neten.Ranks(i) = 0
                neten.Sources(i) = ""
                neten.Codes(i) = ""
                neten.Cursors(i) = 0
                neten.Targets(i) = ""
                neten.Aliases(i) = ""
            Next

            ' Low outliers are split by v(i): code 1 goes to Ranks, Sources and Codes, and any
            ' other code goes to Cursors, Targets and Aliases. A separator follows every value
            ' except the last low outlier, whatever its group, so a group list can end in sq. Both
            ' lists are then passed through TrimSuffix with sq.
            If depth <> 0 Then
                For i = 1 To depth
                    If v(i) = 1 Then
                        neten.Ranks(0) = neten.Ranks(0) + 1
                        neten.Sources(0) = neten.Sources(0) & ListSamples.FormatNumberValue(x(i), neten.Author)
                        If i <> depth Then
                            neten.Sources(0) = neten.Sources(0) & sq
                        End If
                        neten.Codes(0) = neten.Codes(0) & neten.Comment
                    Else
                        neten.Cursors(0) = neten.Cursors(0) + 1
                        neten.Targets(0) = neten.Targets(0) & ListSamples.FormatNumberValue(x(i), neten.Author)
                        If i <> depth Then
                            neten.Targets(0) = neten.Targets(0) & sq
                        End If
                        neten.Aliases(0) = neten.Aliases(0) & neten.Comment
                    End If
                Next i
                neten.Sources(0) = ListSamples.TrimSuffix(sq, neten.Sources(0))
                neten.Targets(0) = ListSamples.TrimSuffix(sq, neten.Targets(0))
            End If

            halfFlag = 0
            lastStem = -1.7E+308
            notPastEnd = 1
            ' Each pass builds one line in Categories(Total), as in BuildFirstPlot.
            For stemNo = 1 To stemCount
                neten.Total = neten.Total + 1
                answer = ""
                cutValue = cutValue + stemStep
                ' Held at 0 once on the negative side, so the zero stem yields a -0 line and then
                ' a +0 line.
                If stepsh = 0 Then
                    If not_empty <> 0 Then
                        not_empty = 0
                    Else
                        stepsh = stepsh + stemStep
                    End If
                Else
                    stepsh = stepsh + stemStep
                End If
                leafCount = 0
                depthCount = 0
                found = 0
                ' This finds the first value belonging to a later line, with negative lines
                ' including their upper edge.
                For cutPos = cut1 To cut4
                    If y(cutPos) > cutValue Then
                        found = 1
                        Exit For
                    End If
                    If cutValue >= 0 AndAlso y(cutPos) = cutValue Then
                        found = 1
                        Exit For
                    End If
                Next cutPos
                Select Case found
                    Case 0
                        cutPos = cut4 + 1
                    Case 1
                        ' On the negative zero line, negative values that scaled to 0 and half the
                        ' exact zeros stay here.
                        If cutValue = 0 Then
                            If maxx <= 0 Then
                                cutPos = cut4 + 1
                            Else
                                arg = y(u2) / 2
                                temp = ReportRowWriter.FloorTol(arg, eps)
                                cutPos = CInt(cutPos + y(u2 - 1) + temp)
                            End If
                        End If
                End Select
                depthCount = cutPos - pos
                depth = depth + depthCount
                ' Each line starts with empty group leaf strings and zero group counts.
                With neten.Categories(neten.Total)
                    .ItemCount = 0
                    .SortOrder = 0
                    .Description = ""
                    .Notes = ""
                End With
                neten.Categories(neten.Total).GroupId = depthCount
                ' Headers count from the low end until the median line, which shows its own count,
                ' then count from the top.
                If mark <> 0 Then
                    neten.Categories(neten.Total).Header = Format(count - (depth - depthCount), "")
                    stemText = StringTable.ReadString(50523) & Format(count - (depth - depthCount), "")
                    answer = answer & stemText
                ElseIf depth = count / 2 Then
                    mark = 1
                    neten.Categories(neten.Total).Header = Format(depth, "")
                    stemText = CStr(depth)
                    answer = answer & stemText
                ElseIf depth >= (count + 1) / 2 Then
                    neten.Categories(neten.Total).Header = StringTable.ReadString(37525) & Format(depthCount, "") & StringTable.ReadString(37224)
                    answer = answer & StringTable.ReadString(37525) & Format(depthCount, "") & StringTable.ReadString(37224)
                    mark = 1
                Else
                    neten.Categories(neten.Total).Header = Format(depth, "")
                    stemText = CStr(depth)
                End If
                If Len(answer) < 7 Then
                    answer = answer & Space(7 - Len(answer))
                End If
                ' The stem and starting leaf digit of the line select the sub-line marker below.
                arg = stepsh / 10
                stem = ReportRowWriter.FloorTol(arg, eps)
                w = Math.Abs(stepsh - stem * 10)
                stemText = Format(stem, "")
                If not_empty = 0 Then
                    stemText = StringTable.ReadString(50523) & stemText
                End If
                ' The label style depends on the step: two sub-lines per stem for step 5, five for
                ' step 2, and a table label for negative zero otherwise.
                Select Case cutIndex
                    Case 3
                        If not_empty = 1 Then
                            halfFlag = 1
                        End If
                        If w < 5 Then
                            If stem = 0 And not_empty = 1 Then
                                stemText = StringTable.ReadString(295317) & stemText
                            End If
                            Select Case neten.Status
                                Case 0
                                Case 1
                                    stemText = stemText & StringTable.ReadString(1392036)
                                Case 2
                                    stemText = stemText & StringTable.ReadString(1392049)
                                Case 3
                                    stemText = stemText & StringTable.ReadString(1122314)
                            End Select
                            lastStem = stem
                        Else
                            If stem = 0 And not_empty = 1 Then
                                stemText = StringTable.ReadString(295317) & stemText
                            End If
                            Select Case neten.Status
                                Case 0
                                Case 1
                                    stemText = stemText & StringTable.ReadString(1392054)
                                Case 2
                                    stemText = stemText & StringTable.ReadString(1392067)
                                Case 3
                                    stemText = stemText & StringTable.ReadString(1392072)
                            End Select
                            lastStem = stem
                        End If
                    Case 2
                        stemText = Trim(stemText)
                        If not_empty = 1 And stem = 0 Then
                            stemText = StringTable.ReadString(295317) & stemText
                        End If
                        arg = w / 2
                        temp = ReportRowWriter.FloorTol(arg, eps)
                        Select Case CInt(temp + 1)
                            Case 1
                                Select Case neten.Status
                                    Case 0
                                    Case 1
                                        stemText = stemText & StringTable.ReadString(1392077)
                                    Case 2
                                        stemText = stemText & StringTable.ReadString(1392049)
                                    Case 3
                                        stemText = stemText & StringTable.ReadString(1122314)
                                End Select
                                lastStem = stem
                            Case 2
                                Select Case neten.Status
                                    Case 0
                                    Case 1
                                        stemText = stemText & StringTable.ReadString(1392090)
                                    Case 2
                                        stemText = stemText & StringTable.ReadString(1392103)
                                    Case 3
                                        stemText = stemText & StringTable.ReadString(1392108)
                                End Select
                                lastStem = stem
                            Case 3
                                Select Case neten.Status
                                    Case 0
                                    Case 1
                                        stemText = stemText & StringTable.ReadString(1392113)
                                    Case 2
                                        stemText = stemText & StringTable.ReadString(1392067)
                                    Case 3
                                        stemText = stemText & StringTable.ReadString(1392126)
                                End Select
                                lastStem = stem
                            Case 4
                                Select Case neten.Status
                                    Case 0
                                    Case 1
                                        stemText = stemText & StringTable.ReadString(1392131)
                                    Case 2
                                        stemText = stemText & StringTable.ReadString(1392144)
                                    Case 3
                                        stemText = stemText & StringTable.ReadString(1392149)
                                End Select
                                lastStem = stem
                            Case 5
                                Select Case neten.Status
                                    Case 0
                                    Case 1
                                        stemText = stemText & StringTable.ReadString(1392154)
                                    Case 2
                                        stemText = stemText & StringTable.ReadString(1392167)
                                    Case 3
                                        stemText = stemText & StringTable.ReadString(1392072)
                                End Select
                                lastStem = stem
                        End Select
                    Case Else
                        If stem = 0 And not_empty = 1 Then
                            stemText = StringTable.ReadString(1392172)
                        End If
                End Select
                If Len(stemText) < lhstam Then
                    stemText = Space(lhstam - Len(stemText)) & stemText
                End If
                neten.Categories(neten.Total).Tag = stemText
                ' Every leaf goes into Footer. Only code 1 also goes into Description and only
                ' code 2 into Notes, so other codes appear in Footer alone.
                If pos <> cutPos Then
                    With neten.Categories(neten.Total)
                        .ItemCount = 0
                        .SortOrder = 0
                    End With
                    Do
                        arg = y(pos) / 10
                        temp = ReportRowWriter.FloorTol(arg, eps)
                        stemText = Format(Math.Abs(y(pos) - temp * 10), "")
                        With neten.Categories(neten.Total)
                            .Footer = .Footer & stemText
                            If v(pos) = 1 Then
                                .Description = .Description & stemText
                            ElseIf v(pos) = 2 Then
                                .Notes = .Notes & stemText
                            End If
                        End With
                        leafCount = leafCount + 1
                        If leafCount >= maxLeaves - 1 Then
                            pos = cutPos
                        Else
                            pos = pos + 1
                        End If
                        ' The Exit For below skips the update after the loop, so the group leaf
                        ' counts are set here before leaving.
                        If pos > count Then
                            notPastEnd = 0
                            With neten.Categories(neten.Total)
                                .ItemCount = Len(.Description)
                                .SortOrder = Len(.Notes)
                            End With
                            Exit For
                        End If
                    Loop While pos < cutPos
                End If
                ' ItemCount and SortOrder are the lengths of this line's group-1 and group-2 leaf
                ' strings.
                With neten.Categories(neten.Total)
                    .ItemCount = Len(.Description)
                    .SortOrder = Len(.Notes)
                End With
            Next stemNo

            ' High outliers, from the first value the last line did not take up to count, are
            ' split by group like the low ones and then trimmed with TrimSuffix.
            If notPastEnd = 1 AndAlso cutPos <= count Then
                For i = cutPos To count
                    If v(i) = 1 Then
                        neten.Ranks(1) = neten.Ranks(1) + 1
                        neten.Sources(1) = neten.Sources(1) & ListSamples.FormatNumberValue(x(i), neten.Author)
                        If i <> depth Then
                            neten.Sources(1) = neten.Sources(1) & sq
                        End If
                        neten.Codes(1) = neten.Codes(1) & neten.Comment
                    Else
                        neten.Cursors(1) = neten.Cursors(1) + 1
                        neten.Targets(1) = neten.Targets(1) & ListSamples.FormatNumberValue(x(i), neten.Author)
                        If i <> depth Then
                            neten.Targets(1) = neten.Targets(1) & sq
                        End If
                        neten.Aliases(1) = neten.Aliases(1) & neten.Comment
                    End If
                Next i
                neten.Sources(1) = ListSamples.TrimSuffix(sq, neten.Sources(1))
                neten.Targets(1) = ListSamples.TrimSuffix(sq, neten.Targets(1))
            End If

            ' Categories is trimmed to the number of lines built.
            ReDim Preserve neten.Categories(neten.Total)

            ' Revision 1 lists the lines from the highest stem down.
            If neten.Revision = 1 Then
                ReDim reversed(neten.Total)
                For k = 1 To neten.Total
                    reversed(k) = neten.Categories(k)
                Next k
                idx = neten.Total + 1
                For k = 1 To neten.Total
                    idx = idx - 1
                    neten.Categories(k) = reversed(idx)
                Next k
            End If
            Array.Clear(y, 0, y.Length)

        End Sub

        ''' <summary>
        ''' Passes items(1..count) to the AppendValues overload with the matching number of items,
        ''' each followed by 0, then report and an empty string, plus a trailing 0 from two items
        ''' up. items(0) is never read, and a count outside 1 to 9 writes nothing.
        ''' </summary>
        Public Sub WriteLabeledLine(count As Integer, items As Object(), ByRef report As Reporting2.HeType)

            Select Case count

                Case 1
                    AutoReportModule.AppendValues(items(1), 0, report, "")

                Case 2
                    AutoReportModule.AppendValues(items(1), 0, items(2), 0, report, "", 0)

                Case 3
                    AutoReportModule.AppendValues(items(1), 0, items(2), 0, items(3), 0, report, "", 0)

                Case 4
                    AutoReportModule.AppendValues(items(1), 0, items(2), 0, items(3), 0, items(4), 0, report, "", 0)

                Case 5
                    AutoReportModule.AppendValues(items(1), 0, items(2), 0, items(3), 0, items(4), 0, items(5), 0, report, "", 0)

                Case 6
                    AutoReportModule.AppendValues(items(1), 0, items(2), 0, items(3), 0, items(4), 0, items(5), 0, items(6), 0, report, "", 0)

                Case 7
                    AutoReportModule.AppendValues(items(1), 0, items(2), 0, items(3), 0, items(4), 0, items(5), 0, items(6), 0, items(7), 0, report, "", 0)

                Case 8
                    AutoReportModule.AppendValues(items(1), 0, items(2), 0, items(3), 0, items(4), 0, items(5), 0, items(6), 0, items(7), 0, items(8), 0, report, "", 0)

                Case 9
                    AutoReportModule.AppendValues(items(1), 0, items(2), 0, items(3), 0, items(4), 0, items(5), 0, items(6), 0, items(7), 0, items(8), 0, items(9), 0, report, "", 0)
            End Select
        End Sub

        '*********************************************************
        Public Sub WriteLine(count As Integer, items As Object(), ByRef report As Reporting2.HeType)

            ' This uses the same arity dispatch as WriteLabeledLine, calling Invoke with each item
            ' followed by 0 and then report. Nine items go to InvokeWithArguments instead, and
            ' counts outside 1 to 9 do nothing.
            Select Case count
                Case 1
                    AutoReportModule.Invoke(items(1), 0, report)
                Case 2
                    AutoReportModule.Invoke(items(1), 0, items(2), 0, report)
                Case 3
                    AutoReportModule.Invoke(items(1), 0, items(2), 0, items(3), 0, report)
                Case 4
                    AutoReportModule.Invoke(items(1), 0, items(2), 0, items(3), 0, items(4), 0, report)
                Case 5
                    AutoReportModule.Invoke(items(1), 0, items(2), 0, items(3), 0, items(4), 0, items(5), 0, report)
                Case 6
                    AutoReportModule.Invoke(items(1), 0, items(2), 0, items(3), 0, items(4), 0, items(5), 0, items(6), 0, report)
                Case 7
                    AutoReportModule.Invoke(items(1), 0, items(2), 0, items(3), 0, items(4), 0, items(5), 0, items(6), 0, items(7), 0, report)
                Case 8
                    AutoReportModule.Invoke(items(1), 0, items(2), 0, items(3), 0, items(4), 0, items(5), 0, items(6), 0, items(7), 0, items(8), 0, report)
                Case 9
                    AutoReportModule.InvokeWithArguments(items(1), 0, items(2), 0, items(3), 0, items(4), 0, items(5), 0, items(6), 0, items(7), 0, items(8), 0, items(9), 0, report)
            End Select

        End Sub

    End Module
End Namespace
