' Computes a weighted log-rank Z statistic comparing two groups of subjects at an interim look,
' and declares enums for the reporting module. ComputeWeightedLogRank first cuts each group's
' follow-up at a calendar cutoff and censors anyone still under observation. It then sorts the
' pooled times and folds tied times into one summary row per distinct event time, holding at-risk
' and event counts per group. A second pass walks those rows in time order, weights each one by
' the chosen scheme, and adds up group 1's observed-minus-expected score and its variance before
' dividing them. Besides the returned Z, events1 and events2 receive each group's count of events
' seen before the cutoff.
Imports System.Math

Namespace Reporting
Partial Module PlotFrameLayout
    Public Enum ObservationCode
        Unit = 1
        Sample = 2
        Count = 3
        Rate = 4
        Ratio = 5
        Square = 6
        Root = 7
        Cube = 6
        Power = 7
        Ceiling = 8
        Floor = 9
    End Enum
    Public Enum ToggleState
        Off = 0
        [On] = 1
    End Enum
    Public Enum TieMethod
        Breslow = 0
        Efron = 1
    End Enum
    Public Enum SideChoice
        Left = 0
        Right = 1
    End Enum
    Public Enum TestSide
        OneSided = 0
        TwoSided = 1
    End Enum
    Public Enum GroupIndex
        Group0 = 0
        Group1 = 1
        Group2 = 2
        Group3 = 3
    End Enum
    Public Enum OutcomeFlag
        NoEvent = 0
        [Event] = 1
    End Enum
    ''' <summary>
    ''' Each AltStep member carries the same value as the matching Step member, so both names
    ''' convert to the same integer.
    ''' </summary>
    Public Enum WeightStep
        Step1 = 1
        Step2 = 2
        Step3 = 3
        Step4 = 4
        Step5 = 5
        Step6 = 6
        Step7 = 7
        Step8 = 8
        Step9 = 9

        AltStep1 = 1
        AltStep2 = 2
        AltStep3 = 3
        AltStep4 = 4
        AltStep5 = 5
        AltStep6 = 6
        AltStep7 = 7
        AltStep8 = 8
        AltStep9 = 9
    End Enum
    Public Enum Quadrant
        QuadrantA
        QuadrantB
        QuadrantC
        QuadrantD
    End Enum
    Public Enum StepLimit
        Step1Of90 = 1
        Step2Of90 = 2
        Step3Of90 = 3
        Step4Of90 = 4
        Step5Of90 = 5
        Step6Of90 = 6
        Step7Of90 = 7
        Step8Of90 = 8
        Step9Of90 = 9
        Step10Of90 = 10
        Step11Of90 = 11
        Step12Of90 = 12
        Step13Of90 = 13
        Step14Of90 = 14
        Step15Of90 = 15
        Step16Of90 = 16
        Step17Of90 = 17
        Step18Of90 = 18
        Step19Of90 = 19
        Step20Of90 = 20
        Step21Of90 = 21
        Step22Of90 = 22
        Step23Of90 = 23
        Step24Of90 = 24
        Step25Of90 = 25
        Step26Of90 = 26
        Step27Of90 = 27
        Step28Of90 = 28
        Step29Of90 = 29
        Step30Of90 = 30
        Step31Of90 = 31
        Step32Of90 = 32
        Step33Of90 = 33
        Step34Of90 = 34
        Step35Of90 = 35
        Step36Of90 = 36
        Step37Of90 = 37
        Step38Of90 = 38
        Step39Of90 = 39
        Step40Of90 = 40
        Step41Of90 = 41
        Step42Of90 = 42
        Step43Of90 = 43
        Step44Of90 = 44
        Step45Of90 = 45
        Step46Of90 = 46
        Step47Of90 = 47
        Step48Of90 = 48
        Step49Of90 = 49
        Step50Of90 = 50
        Step51Of90 = 51
        Step52Of90 = 52
        Step53Of90 = 53
        Step54Of90 = 54
        Step55Of90 = 55
        Step56Of90 = 56
        Step57Of90 = 57
        Step58Of90 = 58
        Step59Of90 = 59
        Step60Of90 = 60
        Step61Of90 = 61
        Step62Of90 = 62
        Step63Of90 = 63
        Step64Of90 = 64
        Step65Of90 = 65
        Step66Of90 = 66
        Step67Of90 = 67
        Step68Of90 = 68
        Step69Of90 = 69
        Step70Of90 = 70
        Step71Of90 = 71
        Step72Of90 = 72
        Step73Of90 = 73
        Step74Of90 = 74
        Step75Of90 = 75
        Step76Of90 = 76
        Step77Of90 = 77
        Step78Of90 = 78
        Step79Of90 = 79
        Step80Of90 = 80
        Step81Of90 = 81
        Step82Of90 = 82
        Step83Of90 = 83
        Step84Of90 = 84
        Step85Of90 = 85
        Step86Of90 = 86
        Step87Of90 = 87
        Step88Of90 = 88
        Step89Of90 = 89
        Step90Of90 = 90
    End Enum
    ''' <summary>
    ''' Returns score / sqrt(variance), where a positive value means group 1 had more events than
    ''' expected under equal hazards. Subject arrays are read from index 1, and look selects the
    ''' entry of lookTimes or lookFractions to use. Returns -1.7E+308 when the variance is not
    ''' positive, which includes the case where no events fall before the cutoff.
    ''' </summary>
    Public Function ComputeWeightedLogRank(ByVal timeMode As Integer, ByVal n1 As Integer, ByVal n2 As Integer, ByRef entry1() As Double, ByRef entry2() As Double, ByRef exit1() As Double, ByRef exit2() As Double, ByRef event1() As Double, ByRef event2() As Double, ByRef look As Integer, ByRef lookTimes() As Double, ByRef lookFractions() As Double, ByRef maxTime As Double, ByRef weightType As Integer, ByRef rho As Double, ByVal gamma As Double, ByRef events1 As Double, ByRef events2 As Double)
        ' Slot 0 is unused. Group 1 subjects fill slots 1 to used1 and group 2 subjects follow
        ' them, so the array is later shrunk to the number actually included.
        Dim subjects(0 To n1 + n2) As Distributions.Surv2Type
        Dim varTerm, scoreTerm As Double
        Dim atRisk1, atRisk2 As Integer
        Dim k, count1, count2 As Integer
        Dim tiedEvent As Boolean
        Dim eventCount, remaining1, remaining2 As Integer
        Dim maxDuration As Double
        Dim used1, used2 As Integer
        Dim sorted() As Distributions.Surv2Type
        Dim survival, variance As Double
        Dim order() As Integer
        Dim times(0 To n1 + n2) As Double
        count1 = 0
        events1 = 0
        events2 = 0
        Dim petoSurvival, cutoffTime As Double
        ' The cutoff is either an explicit calendar time or a fraction of maxTime; for example, a
        ' fraction of 0.5 with maxTime 24 gives a cutoff of 12.
        If timeMode = 1 Then
            cutoffTime = lookTimes(look)
        Else
            cutoffTime = lookFractions(look) * maxTime
        End If
        maxDuration = maxTime
        Dim summary() As Distributions.SurvSummaryType
        Dim duration, score As Double
        For k = 1 To n1
            ' An exit of -1.7E+308 marks a subject with no recorded exit. Its duration of maxTime
            ' + 1 carries it past the cutoff whenever entry plus that span is not below it, so it
            ' is censored there.
            If exit1(k) = -1.7E+308 Then
                duration = maxDuration + 1
            Else
                duration = exit1(k) - entry1(k)
            End If
            ' Subjects entering after the cutoff are left out entirely.
            If entry1(k) <= cutoffTime Then
                count1 = count1 + 1
                subjects(count1).Group = 1
                ' Only an exit strictly before the cutoff keeps its own outcome; otherwise
                ' follow-up stops at the cutoff and is censored. With cutoff 12, entry 5 and exit
                ' 20, the stored time is 7 with no event.
                If entry1(k) + duration < cutoffTime Then
                    subjects(count1).Time = duration
                    subjects(count1).Event1Censor0 = CInt(event1(k))
                    If event1(k) = 1 Then events1 = events1 + 1
                Else
                    subjects(count1).Time = cutoffTime - entry1(k)
                    subjects(count1).Event1Censor0 = 0
                End If
                times(count1) = subjects(count1).Time
            End If
        Next
        used1 = count1
        count2 = 0
        For k = 1 To n2
            If exit2(k) = -1.7E+308 Then
                duration = maxDuration + 1
            Else
                duration = exit2(k) - entry2(k)
            End If
            ' Same truncation as group 1, stored after group 1's slots.
            If entry2(k) <= cutoffTime Then
                count2 = count2 + 1
                subjects(count2 + used1).Group = 2
                If entry2(k) + duration < cutoffTime Then
                    subjects(count2 + used1).Time = duration
                    subjects(count2 + used1).Event1Censor0 = CInt(event2(k))
                    If event2(k) = 1 Then events2 = events2 + 1
                Else
                    subjects(count2 + used1).Time = cutoffTime - entry2(k)
                    subjects(count2 + used1).Event1Censor0 = 0
                End If
                times(count2 + used1) = subjects(count2 + used1).Time
            End If
        Next
        used2 = count2
        ' Trims the arrays to the included subjects. sorted, order and summary get freshly
        ' defaulted entries, and the += on d1 and d2 below relies on that.
        ReDim Preserve subjects(0 To used1 + used2)
        ReDim Preserve times(0 To used1 + used2)
        ReDim sorted(0 To used1 + used2)
        ReDim order(0 To used1 + used2)
        ReDim summary(0 To used1 + used2)
        ' order is then used as the index into subjects of the k-th shortest time.
        Call ArraySorter.SortLateBoundInts(used1 + used2, times, order)
        ' remaining1 and remaining2 count the subjects not yet passed in sorted order. atRisk1 and
        ' atRisk2 freeze those counts at the start of each distinct time, so all subjects tied at
        ' that time share the same risk set.
        remaining1 = used1
        remaining2 = used2
        eventCount = 0
        For k = 1 To used1 + used2
            sorted(k).Time = subjects(order(k)).Time
            sorted(k).Event1Censor0 = subjects(order(k)).Event1Censor0
            sorted(k).Group = subjects(order(k)).Group
            If k = 1 Then
                atRisk1 = remaining1
                atRisk2 = remaining2
                If sorted(k).Event1Censor0 = 1 Then
                    tiedEvent = True
                    eventCount = 1
                    summary(eventCount).Time = sorted(k).Time
                    summary(eventCount).Y1 = atRisk1
                    summary(eventCount).Y2 = atRisk2
                    If sorted(k).Group = 1 Then
                        remaining1 -= 1
                        summary(eventCount).d1 = 1
                    Else
                        remaining2 -= 1
                        summary(eventCount).d2 = 1
                    End If
                ElseIf sorted(k).Group = 1 Then
                    remaining1 -= 1
                Else
                    remaining2 -= 1
                End If
            ElseIf Abs(sorted(k).Time - sorted(k - 1).Time) < 0.00000000001 Then
                If tiedEvent Then
                    If sorted(k).Group = 1 Then
                        remaining1 -= 1
                        If sorted(k).Event1Censor0 = 1 Then summary(eventCount).d1 += 1
                    Else
                        remaining2 -= 1
                        If sorted(k).Event1Censor0 = 1 Then summary(eventCount).d2 += 1
                    End If
                ElseIf sorted(k).Event1Censor0 = 1 Then
                    tiedEvent = True
                    eventCount += 1
                    summary(eventCount).Time = sorted(k).Time
                    summary(eventCount).Y1 = atRisk1
                    summary(eventCount).Y2 = atRisk2
                    If sorted(k).Group = 1 Then
                        remaining1 -= 1
                        summary(eventCount).d1 += 1
                    Else
                        remaining2 -= 1
                        summary(eventCount).d2 += 1
                    End If
                ElseIf sorted(k).Group = 1 Then
                    remaining1 -= 1
                Else
                    remaining2 -= 1
                End If
            Else
                ' A new distinct time, so the at-risk counts are refreshed before this subject is
                ' removed.
                atRisk1 = remaining1
                atRisk2 = remaining2
                tiedEvent = False
                If sorted(k).Event1Censor0 = 1 Then
                    tiedEvent = True
                    eventCount += 1
                    summary(eventCount).Time = sorted(k).Time
                    summary(eventCount).Y1 = atRisk1
                    summary(eventCount).Y2 = atRisk2
                    If sorted(k).Group = 1 Then
                        remaining1 -= 1
                        summary(eventCount).d1 += 1
                    Else
                        remaining2 -= 1
                        summary(eventCount).d2 += 1
                    End If
                ElseIf sorted(k).Group = 1 Then
                    remaining1 -= 1
                Else
                    remaining2 -= 1
                End If
            End If
        Next

        ' Keeps only the rows that hold events. With no events the loop below is skipped and the
        ' sentinel is returned.
        ReDim Preserve summary(0 To eventCount)
        score = 0
        variance = 0
        petoSurvival = 1
        survival = 1
        For k = 1 To eventCount
            With summary(k)
                .Y = .Y1 + .Y2
                .d = .d1 + .d2
                ' The Peto survival estimate uses Y + 1 in the denominator and is updated before
                ' the weight is set, so weights 4 and 5 include the current time.
                petoSurvival *= 1 - .d / (.Y + 1)
                ' Case 1 is the plain log-rank, 2 uses the number at risk, 3 uses its square root,
                ' and 11 uses the Fleming-Harrington form S^rho (1-S)^gamma. Any other value
                ' assigns no weight here.
                Select Case weightType
                    Case 1
                        .Weight = 1
                    Case 2
                        .Weight = .Y
                    Case 3
                        .Weight = Sqrt(Abs(.Y))
                    Case 4
                        .Weight = petoSurvival
                    Case 5
                        .Weight = petoSurvival * .Y / (.Y + 1)
                    Case 6
                        .Weight = survival
                    Case 7
                        .Weight = Sqrt(survival) * Sqrt(1 - survival)
                    Case 8
                        .Weight = survival * (1 - survival)
                    Case 9
                        .Weight = 1 - survival
                    Case 10
                        .Weight = Sqrt(survival) * (1 - survival) * (1 - survival)
                    Case 11
                        .Weight = survival ^ rho * (1 - survival) ^ gamma
                End Select
                ' The Kaplan-Meier estimate is updated only after the weight is set, so weights 6
                ' to 11 use survival just before this time.
                If .Y > 0 Then survival *= 1 - .d / .Y
                If .Y > 0 Then
                    ' Observed minus expected events in group 1: with Y1 = 3, Y = 5 and d = 2,
                    ' expected is 1.2, so d1 = 1 adds -0.2 times the weight.
                    scoreTerm = .Weight * (.d1 - .Y1 * .d / .Y)
                    score = score + scoreTerm
                End If
                If .Y > 0 Then
                    ' The (Y - d)/(Y - 1) factor adjusts the hypergeometric variance for tied
                    ' events; continuing the example, it gives w^2 * 0.6 * 0.4 * 0.75 * 2 = 0.36
                    ' w^2. With Y = 1 the factor is dropped, and the term is zero anyway because
                    ' Y1/Y is then 0 or 1.
                    If .Y > 1 Then
                        varTerm = .Weight ^ 2 * (.Y1 / .Y) * (1 - .Y1 / .Y) * ((.Y - .d) / (.Y - 1)) * .d
                    Else
                        varTerm = .Weight ^ 2 * (.Y1 / .Y) * (1 - .Y1 / .Y) * .d
                    End If
                    variance = variance + varTerm
                End If
            End With
        Next
        ' A variance that is not positive cannot standardise the score, so the -1.7E+308 sentinel
        ' is returned instead.
        If variance > 0 Then
            ComputeWeightedLogRank = score / Sqrt(variance)
        Else
            ComputeWeightedLogRank = -1.7E+308
        End If

    End Function
End Module
End Namespace
