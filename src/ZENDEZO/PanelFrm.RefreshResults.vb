' Turns four non-negative counts from the panel objects into row and column totals, proportions, a
' difference and two ratios, and writes them as formatted text into the Label1 array. Six caption
' labels are filled first, then the counts are read, derived, formatted and placed. A sentinel
' value marks ratios whose divisor is zero so they show "n/a". When the grand total is zero, every
' proportion label shows "n/a" and the hypothesis lines become an explanation instead of figures.
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits Form



    ''' <summary>
    ''' Works only for the four listed ProcIdNum values and only while PanelObjects(108) holds zero;
    ''' otherwise no label is touched.
    ''' </summary>
    Private Sub RefreshResults()
        Select Case ProcIdNum
            Case 339, 349, 350, 351
                Dim I As Integer
                Dim N1, N2, N, Sum, Sum2, Area1, Area2, Area12, AreaS As Double
                Dim R1, R2, R1U, R2U, R1S, R1T, R2T As Double
                Dim StR1, StR2, StArea1, StArea2, StArea12, StRatio1, StRatio2, StR1S, StR1T, StR2T As String
                Dim StAlpha, StSampleN, StSampleN2, StR1U, StR2U As Object
                Dim NAvail As Integer

                ' Maximum length given to TruncateWithEllipsis for each caption label below.
                I = 12
                If PanelObjects(108).V(0) = 0 Then
                    Label1(14).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(64).V(0)), I)
                    Label1(16).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(65).V(0)), I)
                    Label1(10).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(68).V(0)), I)
                    Label1(11).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(69).V(0)), I)
                    Label1(8).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(66).V(0)), I)
                    Label1(9).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(67).V(0)), I)


                    ' NAvail counts labels set to "n/a" and decides which summary text is shown at
                    ' the end.
                    NAvail = 0
                    ' Math.Abs keeps every count non-negative, so each total below is at least
                    ' zero and N is zero only when all four counts are zero.
                    Area1 = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(1).V(0)))
                    Area2 = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(2).V(0)))
                    Area12 = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(3).V(0)))
                    AreaS = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(4).V(0)))
                    ' Worked example: counts 10, 30, 20, 40 give N1 = 40, N2 = 60, N = 100, Sum =
                    ' 30 and Sum2 = 70.
                    N1 = Area1 + Area2
                    N2 = Area12 + AreaS
                    N = N1 + N2
                    Sum = Area1 + Area12
                    Sum2 = Area2 + AreaS
                    ' A positive N1 implies a positive N, so the division cannot be by zero; with
                    ' the example, R1 = 0.4, R2 = 0.6, R1U = 0.3 and R2U = 0.7.
                    If N1 > 0.0# Then
                        R1 = N1 / N
                    Else
                        R1 = 0
                    End If
                    If N2 > 0.0# Then
                        R2 = N2 / N
                    Else
                        R2 = 0
                    End If
                    If Sum > 0.0# Then
                        R1U = Sum / N
                    Else
                        R1U = 0
                    End If
                    If Sum2 > 0.0# Then
                        R2U = Sum2 / N
                    Else
                        R2U = 0
                    End If

                    ' With the example, R1S = 0.4 - 0.3 = 0.1, R1T = 0.4 / 0.3 ≈ 1.333 and R2T =
                    ' 30 / 20 = 1.5.
                    R1S = R1 - R1U
                    If R1U > 0.0# Then
                        R1T = R1 / R1U
                    Else
                        ' -1.7E+308 is a sentinel for an undefined ratio; the checks further down
                        ' compare against this exact value to print "n/a".
                        R1T = -1.7E+308
                    End If
                    If Area12 > 0.0# Then
                        R2T = Area2 / Area12
                    Else
                        R2T = -1.7E+308
                    End If
                    ' Counts and totals share one format string, and the proportions and ratios
                    ' share another, both read from StringTable.
                    StAlpha = ListSamples.FormatNumberValue(Sum, StringTable.ReadString(181898))
                    StSampleN = ListSamples.FormatNumberValue(Sum2, StringTable.ReadString(181898))
                    StSampleN2 = ListSamples.FormatNumberValue(N, StringTable.ReadString(181898))
                    StR1 = ListSamples.FormatNumberValue(N1, StringTable.ReadString(181898))
                    StArea1 = ListSamples.FormatNumberValue(Area1, StringTable.ReadString(181898))
                    StR2 = ListSamples.FormatNumberValue(N2, StringTable.ReadString(181898))
                    StArea12 = ListSamples.FormatNumberValue(Area12, StringTable.ReadString(181898))
                    StArea2 = ListSamples.FormatNumberValue(Area2, StringTable.ReadString(181898))
                    StRatio1 = ListSamples.FormatNumberValue(R1, StringTable.ReadString(293613))
                    StRatio2 = ListSamples.FormatNumberValue(R2, StringTable.ReadString(293613))
                    StR1U = ListSamples.FormatNumberValue(R1U, StringTable.ReadString(293613))
                    StR2U = ListSamples.FormatNumberValue(R2U, StringTable.ReadString(293613))
                    StR1S = ListSamples.FormatNumberValue(R1S, StringTable.ReadString(293613))
                    If R1T <> -1.7E+308 Then
                        StR1T = ListSamples.FormatNumberValue(R1T, StringTable.ReadString(293613))
                    Else
                        StR1T = "n/a"
                    End If
                    If R2T <> -1.7E+308 Then
                        StR2T = ListSamples.FormatNumberValue(R2T, StringTable.ReadString(293613))
                    Else
                        StR2T = "n/a"
                    End If

                    Label1(12).Text = StR1
                    Label1(13).Text = StR2

                    Label1(27).Text = StAlpha
                    Label1(37).Text = StSampleN
                    Label1(38).Text = StSampleN2

                    ' Only when N is zero are the four proportion labels replaced by "n/a", which
                    ' raises NAvail to 4.
                    If N > 0 Then
                        Label1(140).Text = StRatio1 & " ( n "
                        Label1(141).Text = StRatio2
                        Label1(52).Text = StR1U & StringTable.ReadString(294065)
                        Label1(53).Text = StR2U
                    Else
                        Label1(140).Text = "n/a  ( n = 0"
                        NAvail = NAvail + 1
                        Label1(141).Text = "n/a"
                        NAvail = NAvail + 1
                        Label1(52).Text = "(may not apply)"
                        NAvail = NAvail + 1
                        Label1(53).Text = "n/a"
                        NAvail = NAvail + 1
                    End If
                    ' NAvail is above zero exactly when N is zero, so a positive total always
                    ' shows the difference and the two ratios (with "n/a" for any undefined one).
                    If NAvail > 0 Then
                        Label1(128).Text = "Valid estimates were not found."
                        Label1(223).Text = "Reasons:"
                        Label1(224).Text = "Sample size = 0 or had non-positive degrees of freedom."
                    Else
                        Label1(128).Text = "One sided hypothesis: " & StR1S
                        Label1(223).Text = "Other sided hypothesis: " & StR1T
                        Label1(224).Text = "Heterogeneity: " & StR2T
                    End If
                End If

        End Select

    End Sub

End Class
End Namespace
