' Collects one series' valid points into a curve entry, then draws them as symbols and number
' labels. CollectSeriesPoints reads each raw point's X and the Y field picked by the series
' number, drops points that fail to read or equal the -1.7E+308 sentinel, unscales the rest and
' appends them to entry 1 of a run. DrawSeriesPoints reads that entry back, mapping LineBaselines
' through axis 2 and GlyphAdvances through axis 0. Drawing depends on the LineCount and arrays
' that collection sets, so collection must run first.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module PlotFrameLayout
    Private Sub DrawSeriesPoints(ByVal d As Integer, ByRef e As GroupSequentialPlotSetup.GSPlotType, ByRef g As LegendStructures.CurveHolder, ByRef i As Drawing.Graphics)
        Dim j As Integer
        Dim k As Double
        Dim m, n, o, r As LegendStructures.SymbolStructure
        Dim x As LegendStructures.TextLineStructure
        Dim y, [as] As Integer
        Dim ca As String
        Dim ck, cl As Single
        Dim cf As Integer
        Dim cg As Boolean
        Dim ci As Double

        ' cf stays 0 unless the series' ShowSym flag is nonzero; when it is 0, labels can still be
        ' drawn but symbols are not.
        cf = 0
        ' Series numbers 1 to 5 map to the Z, Eff1, Eff2, Fut1 and Fut2 settings. Only series 1
        ' fills the base and alternate symbols n, o and r.
        Select Case d
            Case 1
                j = e.LineZ.ID
                If e.ShowSym(1) <> 0 Then cf = 1
                m = e.SymZ.Clone
                n = e.SymZ.Clone
                x = e.TextZ.Clone
                [as] = e.TextPositionZ
                y = e.TextDecimalsZ
                ' With ShowCrossedSyms 0, all three point codes draw the same Z symbol. With 1,
                ' codes 1 and 2 use the Zeff and Zfut symbols.
                Select Case e.ShowCrossedSyms
                    Case 0
                        o = e.SymZ.Clone
                        r = e.SymZ.Clone
                    Case 1
                        o = e.SymZeff.Clone
                        r = e.SymZfut.Clone
                End Select
            Case 2
                j = e.LineEff1.ID
                If e.ShowSym(2) <> 0 Then cf = 1
                m = e.SymEff1.Clone
                x = e.TextEff1.Clone
                [as] = e.TextPositionEff1
                y = e.TextDecimalsEff1
            Case 3
                j = e.LineEff2.ID
                If e.ShowSym(3) <> 0 Then cf = 1
                m = e.SymEff2.Clone
                x = e.TextEff2.Clone
                [as] = e.TextPositionEff2
                y = e.TextDecimalsEff2
            Case 4
                j = e.LineFut1.ID
                If e.ShowSym(4) <> 0 Then cf = 1
                m = e.SymFut1.Clone
                x = e.TextFut1.Clone
                [as] = e.TextPositionFut1
                y = e.TextDecimalsFut1
            Case 5
                j = e.LineFut2.ID
                If e.ShowSym(5) <> 0 Then cf = 1
                m = e.SymFut2.Clone
                x = e.TextFut2.Clone
                [as] = e.TextPositionFut2
                y = e.TextDecimalsFut2
        End Select

        Dim tmp_i As Integer
        Dim tmp_Count_i As Integer
        Dim tmp_Point_j As Integer
        tmp_Count_i = 1
        ' The loop condition is checked after the first pass, so the body runs exactly once, for
        ' entry 1.
        Do
            With g.Runs(j).Entries(tmp_Count_i)
                tmp_i = .LineCount
                For tmp_Point_j = 1 To tmp_i
                    cg = True
                    ci = .GlyphAdvances(tmp_Point_j)
                    ' For run 1, each point's SpanWidths code picks its symbol: 0 gives n, 1 gives
                    ' o and 2 gives r. Any other code keeps the symbol used for the previous
                    ' point.
                    If (j = 1) Then
                        If Not .SpanWidths Is Nothing Then
                            k = .SpanWidths(tmp_Point_j)
                            If k = 0 Then
                                m = n.Clone
                            ElseIf k = 1 Then
                                m = o.Clone
                            ElseIf k = 2 Then
                                m = r.Clone
                            End If
                        Else
                            m = n.Clone
                        End If
                    End If

                    ' A point is drawn only if its baseline lies within axis 3's range and its
                    ' value lies within axis 0's range. Points that fail are skipped without
                    ' ending the loop.
                    If Not GeometryMath.IsInRange(.LineBaselines(tmp_Point_j), e.Axis(3).Ref.Minimum, e.Axis(3).Ref.Maximum) Then cg = False

                    If Not GeometryMath.IsInRange(ci, e.Axis(0).Ref.Minimum, e.Axis(0).Ref.Maximum) Then cg = False

                    If cg Then
                        ' Device positions come from axis intercept and slope: the baseline uses
                        ' axis 2 and the value uses axis 0.
                        ck = CSng(ChartRenderer2.LinearValue(.LineBaselines(tmp_Point_j), .LineBaselines(tmp_Point_j), e.Axis(2).Intercept, e.Axis(2).Slope))
                        cl = CSng(ChartRenderer2.LinearValue(ci, ci, e.Axis(0).Intercept, e.Axis(0).Slope))
                        If cf = 1 Then
                            AxisHelper.DrawSymbol(m, ck, cl, i)
                        End If
                        If x.Active = 1 Then
                            ' The label format pattern is built from the decimals setting plus
                            ' one, and the point's value is formatted with it.
                            ca = ListSamples.BuildDigitPattern(y + 1, 0)
                            x.Text = ListSamples.FormatNumberValue(ci, ca)
                            AxisHelper.DrawDataLabel(ck, cl, x, [as], i)
                        End If
                    End If
                Next
            End With
            tmp_Count_i += 1
        Loop Until tmp_Count_i > 1
    End Sub

    ''' <summary>
    ''' Fills entry 1 of run e from g raw points. The extremes in m, n, o, r, x and y are only ever
    ''' widened, so the caller's starting values act as seeds.
    ''' </summary>
    Private Sub CollectSeriesPoints(ByRef d As Integer, ByRef e As Integer, ByRef g As Integer, ByRef i As LegendStructures.CurveEntry(), ByRef j As LegendStructures.PlotArrayType(), ByRef m() As Double, ByRef n() As Double, ByRef o As Double, ByRef r As Double, ByRef x As Double, ByRef y As Double, ByRef [as] As Integer, ByRef by As Integer, ByRef bz As Integer, ByRef ca As Integer)
        Dim cc, cd, ce, cf, cg, cj As Double
        Dim ch, ci As Boolean

        Dim tmp_Count_i As Integer
        Dim tmp_i As Integer
        tmp_Count_i = 1
        Do
            With i(e).Entries(tmp_Count_i)
                ' Each call clears the entry: LineCount returns to 0 and every array is
                ' reallocated for g points.
                .LineCount = 0
                ' Points are stored from index 1, so index 0 of each array is never used.
                ReDim .LineBaselines(g)
                ReDim .GlyphAdvances(g)
                ReDim .SpanWidths(g)
                ReDim .LineWidths(g)
                ReDim .LineHeights(g)
                ReDim .LineTexts(g)

                For tmp_i = 1 To g
                    ch = False
                    ci = False
                    PlotRenderer3.TryReadValue(j(tmp_i).X, [as], cc, ch)
                    cf = 0
                    ' Series 1 reads Y and also keeps the point's ZType code, which later selects
                    ' its symbol when drawn. Series 2 to 5 read their own GS(0) field, and their
                    ' code stays 0.
                    Select Case d
                        Case 1
                            cg = j(tmp_i).Y
                            cf = j(tmp_i).GS(0).ZType
                        Case 2
                            cg = j(tmp_i).GS(0).Eff1
                        Case 3
                            cg = j(tmp_i).GS(0).Eff2
                        Case 4
                            cg = j(tmp_i).GS(0).Fut1
                        Case 5
                            cg = j(tmp_i).GS(0).Fut2
                    End Select

                    PlotRenderer3.TryReadValue(cg, by, cd, ci)
                    ' A point is kept only if both reads succeed and no raw or unscaled value
                    ' equals the sentinel.
                    If ci And ch Then
                        If Not cc = -1.7E+308 Then
                            If Not cd = -1.7E+308 Then
                                ce = PlotFormFactory.UnscaleValue(cc, [as], bz)
                                cj = PlotFormFactory.UnscaleValue(cd, by, ca)
                                If Not ce = -1.7E+308 Then
                                    If Not cj = -1.7E+308 Then
                                        With i(e).Entries(tmp_Count_i)
                                            ' Kept points are packed without gaps. For example,
                                            ' with g = 3 and point 2 rejected, points 1 and 3 land
                                            ' at slots 1 and 2 and LineCount ends at 2.
                                            .LineCount += 1
                                            .LineBaselines(.LineCount) = ce
                                            .GlyphAdvances(.LineCount) = cj
                                            If e = 1 Then
                                                If Not .SpanWidths Is Nothing Then .SpanWidths(.LineCount) = cf
                                            End If
                                            .LineWidths(.LineCount) = 1
                                            .LineHeights(.LineCount) = 1
                                            ' n and m track the unscaled X range for this entry.
                                            If ce > n(tmp_Count_i) Then n(tmp_Count_i) = ce
                                            If ce < m(tmp_Count_i) Then m(tmp_Count_i) = ce
                                            .LineTexts(.LineCount) = j(tmp_i).Text
                                            ' r, o, y and x track the raw values before unscaling,
                                            ' unlike n and m.
                                            If cc > r Then r = cc
                                            If cc < o Then o = cc
                                            If cd > y Then y = cd
                                            If cd < x Then x = cd
                                        End With
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End With
            tmp_Count_i += 1
        Loop Until tmp_Count_i > 1
    End Sub

End Module
End Namespace
