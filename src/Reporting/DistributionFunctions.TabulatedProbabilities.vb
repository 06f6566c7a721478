' Collects standalone numeric routines for the reporting code. They cover a four-digit probability
' table keyed by a group size and a count, log-space helpers that build factorial and binomial
' terms by summing logarithms, and a scale factor built from a running product of ratios. Two
' critical-value lookups read a caller's table up to size 25 and switch to fitted formulas above
' it. A dispatcher sends a probability through one of several quantile transforms, and a Gauss
' quadrature routine evaluates the OwensTFunction integral. The functions share no state and need
' no call order, and several return fixed values instead of raising on out-of-range input.
Imports System.Math

Namespace Reporting
Partial Module DistributionFunctions

    ''' <summary>
    ''' Returns a four-digit table entry divided by 10000 for group size d and count e. Out-of-range
    ''' inputs get fixed values before any lookup: d outside 2..25 gives -1.7E+308, e below 1 gives
    ''' 0.0 and e above d - 1 gives 1.0. The last two coincide with the table's own extreme entries.
    ''' </summary>
    Public Function LookupTabulatedProbability(ByVal d As Double, ByVal e As Double) As Double

        ' -1.7E+308 is close to the most negative Double, so it cannot be confused with a
        ' probability.
        If d > 25 Or d < 2 Then
            ' ERROR must be 2 <= Group Size <= 25
            LookupTabulatedProbability = -1.7E+308
            Exit Function
        End If
        If e < 1 Then
            ' ERROR: Number of those in group < 1
            LookupTabulatedProbability = 0.0
            Exit Function
        End If
        ' For d = 5 the accepted counts are 1 to 4; e = 5 returns 1.0, the same value the table
        ' holds for e = 4.
        If e > d - 1 Then
            ' ERROR: Number of those in group > (Group Size - 1)
            LookupTabulatedProbability = 1.0
            Exit Function
        End If

        ' gvs starts at 0. Any d or e that passes the checks but matches no Case, such as a
        ' fractional d = 4.5, falls through to a result of 0.0.
        Dim gvs As Integer
        ' Each row d holds entries for e = 1 to d - 1. Within a row the entries never decrease as
        ' e grows, and the last one is always 10000. Example: d = 4, e = 2 selects 5833, returned
        ' as 0.5833.
        Select Case d
            Case 2
                Select Case e
                    Case 1
                        gvs = 10000

                End Select


            Case 3
                Select Case e
                    Case 1
                        gvs = 3333

                    Case 2
                        gvs = 10000

                End Select


            Case 4
                Select Case e
                    Case 1
                        gvs = 833

                    Case 2
                        gvs = 5833

                    Case 3
                        gvs = 10000

                End Select


            Case 5
                Select Case e
                    Case 1
                        gvs = 167

                    Case 2
                        gvs = 2500

                    Case 3
                        gvs = 7333

                    Case 4
                        gvs = 10000

                End Select


            Case 6
                Select Case e
                    Case 1
                        gvs = 28

                    Case 2
                        gvs = 861

                    Case 3
                        gvs = 4139

                    Case 4
                        gvs = 8306

                    Case 5
                        gvs = 10000

                End Select


            Case 7
                Select Case e
                    Case 1
                        gvs = 4

                    Case 2
                        gvs = 250

                    Case 3
                        gvs = 1909

                    Case 4
                        gvs = 5583

                    Case 5
                        gvs = 8921

                    Case 6
                        gvs = 10000

                End Select


            Case 8
                Select Case e
                    Case 1
                        gvs = 0

                    Case 2
                        gvs = 63

                    Case 3
                        gvs = 749

                    Case 4
                        gvs = 3124

                    Case 5
                        gvs = 6750

                    Case 6
                        gvs = 9313

                    Case 7
                        gvs = 10000

                End Select


            Case 9
                Select Case e
                    Case 1
                        gvs = 0

                    Case 2
                        gvs = 14

                    Case 3
                        gvs = 257

                    Case 4
                        gvs = 1500

                    Case 5
                        gvs = 4347

                    Case 6
                        gvs = 7653

                    Case 7
                        gvs = 9563

                    Case 8
                        gvs = 10000

                End Select


            Case 10
                Select Case e
                    Case 1
                        gvs = 0

                    Case 2
                        gvs = 3

                    Case 3
                        gvs = 79

                    Case 4
                        gvs = 633

                    Case 5
                        gvs = 2427

                    Case 6
                        gvs = 5476

                    Case 7
                        gvs = 8329

                    Case 8
                        gvs = 9722

                    Case 9
                        gvs = 10000

                End Select


            Case 11
                Select Case e
                    Case 1
                        gvs = 0

                    Case 2
                        gvs = 1

                    Case 3
                        gvs = 22

                    Case 4
                        gvs = 239

                    Case 5
                        gvs = 1196

                    Case 6
                        gvs = 3438

                    Case 7
                        gvs = 6460

                    Case 8
                        gvs = 8823

                    Case 9
                        gvs = 9823

                    Case 10
                        gvs = 10000

                End Select


            Case 12
                Select Case e
                    Case 1, 2
                        gvs = 0

                    Case 3
                        gvs = 5

                    Case 4
                        gvs = 82

                    Case 5
                        gvs = 529

                    Case 6
                        gvs = 1918

                    Case 7
                        gvs = 4453

                    Case 8
                        gvs = 7280

                    Case 9
                        gvs = 9179

                    Case 10
                        gvs = 9887

                    Case 11
                        gvs = 10000

                End Select


            Case 13
                Select Case e
                    Case 1, 2
                        gvs = 0

                    Case 3
                        gvs = 1

                    Case 4
                        gvs = 26

                    Case 5
                        gvs = 213

                    Case 6
                        gvs = 964

                    Case 7
                        gvs = 2749

                    Case 8
                        gvs = 5413

                    Case 9
                        gvs = 7942

                    Case 10
                        gvs = 9432

                    Case 11
                        gvs = 9928

                    Case 12
                        gvs = 10000

                End Select


            Case 14
                Select Case e
                    ' Leading zero entries are merged into one Case range here and in the later
                    ' rows, so a fractional e inside the range, like 2.5 under Case 1 To 3, also
                    ' selects 0.
                    Case 1 To 3
                        gvs = 0

                    Case 4
                        gvs = 7

                    Case 5
                        gvs = 79

                    Case 6
                        gvs = 441

                    Case 7
                        gvs = 1534

                    Case 8
                        gvs = 3633

                    Case 9
                        gvs = 6278

                    Case 10
                        gvs = 8464

                    Case 11
                        gvs = 9609

                    Case 12
                        gvs = 9954

                    Case 13
                        gvs = 10000

                End Select


            Case 15
                Select Case e
                    Case 1 To 3
                        gvs = 0

                    Case 4
                        gvs = 2

                    Case 5
                        gvs = 27

                    Case 6
                        gvs = 186

                    Case 7
                        gvs = 782

                    Case 8
                        gvs = 2216

                    Case 9
                        gvs = 4520

                    Case 10
                        gvs = 7030

                    Case 11
                        gvs = 8866

                    Case 12
                        gvs = 9733

                    Case 13
                        gvs = 9971

                    Case 14
                        gvs = 10000

                End Select


            Case 16
                Select Case e
                    Case 1 To 3
                        gvs = 0

                    Case 4
                        gvs = 1

                    Case 5
                        gvs = 9

                    Case 6
                        gvs = 72

                    Case 7
                        gvs = 367

                    Case 8
                        gvs = 1238

                    Case 9
                        gvs = 2975

                    Case 10
                        gvs = 5369

                    Case 11
                        gvs = 7665

                    Case 12
                        gvs = 9172

                    Case 13
                        gvs = 9818

                    Case 14
                        gvs = 9981

                    Case 15
                        gvs = 10000

                End Select


            Case 17
                Select Case e
                    Case 1 To 4
                        gvs = 0

                    Case 5
                        gvs = 3

                    Case 6
                        gvs = 26

                    Case 7
                        gvs = 160

                    Case 8
                        gvs = 638

                    Case 9
                        gvs = 1799

                    Case 10
                        gvs = 3770

                    Case 11
                        gvs = 6150

                    Case 12
                        gvs = 8188

                    Case 13
                        gvs = 9400

                    Case 14
                        gvs = 9877

                    Case 15
                        gvs = 9988

                    Case 16
                        gvs = 10000

                End Select


            Case 18
                Select Case e
                    Case 1 To 4
                        gvs = 0

                    Case 5
                        gvs = 1

                    Case 6
                        gvs = 9

                    Case 7
                        gvs = 65

                    Case 8
                        gvs = 306

                    Case 9
                        gvs = 1006

                    Case 10
                        gvs = 2443

                    Case 11
                        gvs = 4568

                    Case 12
                        gvs = 6848

                    Case 13
                        gvs = 8611

                    Case 14
                        gvs = 9569

                    Case 15
                        gvs = 9917

                    Case 16
                        gvs = 9992

                    Case 17
                        gvs = 10000

                End Select


            Case 19
                Select Case e
                    Case 1 To 5
                        gvs = 0

                    Case 6
                        gvs = 3

                    Case 7
                        gvs = 25

                    Case 8
                        gvs = 137

                    Case 9
                        gvs = 523

                    Case 10
                        gvs = 1467

                    Case 11
                        gvs = 3144

                    Case 12
                        gvs = 5337

                    Case 13
                        gvs = 7454

                    Case 14
                        gvs = 8945

                    Case 15
                        gvs = 9692

                    Case 16
                        gvs = 9944

                    Case 17
                        gvs = 9995

                    Case 18
                        gvs = 10000

                End Select


            Case 20
                Select Case e
                    Case 1 To 5
                        gvs = 0

                    Case 6
                        gvs = 1

                    Case 7
                        gvs = 9

                    Case 8
                        gvs = 58

                    Case 9
                        gvs = 255

                    Case 10
                        gvs = 821

                    Case 11
                        gvs = 2012

                    Case 12
                        gvs = 3873

                    Case 13
                        gvs = 6055

                    Case 14
                        gvs = 7969

                    Case 15
                        gvs = 9207

                    Case 16
                        gvs = 9782

                    Case 17
                        gvs = 9962

                    Case 18
                        gvs = 9997

                    Case 19
                        gvs = 10000

                End Select


            Case 21
                Select Case e
                    Case 1 To 6
                        gvs = 0

                    Case 7
                        gvs = 3

                    Case 8
                        gvs = 23

                    Case 9
                        gvs = 117

                    Case 10
                        gvs = 431

                    Case 11
                        gvs = 1202

                    Case 12
                        gvs = 2622

                    Case 13
                        gvs = 4603

                    Case 14
                        gvs = 6707

                    Case 15
                        gvs = 8398

                    Case 16
                        gvs = 9409

                    Case 17
                        gvs = 9846

                    Case 18
                        gvs = 9975

                    Case 19
                        gvs = 9998

                    Case 20
                        gvs = 10000

                End Select


            Case 22
                Select Case e
                    Case 1 To 6
                        gvs = 0

                    Case 7
                        gvs = 1

                    Case 8
                        gvs = 9

                    Case 9
                        gvs = 50

                    Case 10
                        gvs = 213

                    Case 11
                        gvs = 674

                    Case 12
                        gvs = 1661

                    Case 13
                        gvs = 3276

                    Case 14
                        gvs = 5312

                    Case 15
                        gvs = 7286

                    Case 16
                        gvs = 8749

                    Case 17
                        gvs = 9563

                    Case 18
                        gvs = 9892

                    Case 19
                        gvs = 9983

                    Case 20
                        gvs = 9999

                    Case 21
                        gvs = 10000

                End Select


            Case 23
                Select Case e
                    Case 1 To 7
                        gvs = 0

                    Case 8
                        gvs = 3

                    Case 9
                        gvs = 21

                    Case 10
                        gvs = 99

                    Case 11
                        gvs = 356

                    Case 12
                        gvs = 988

                    Case 13
                        gvs = 2188

                    Case 14
                        gvs = 3953

                    Case 15
                        gvs = 5980

                    Case 16
                        gvs = 7789

                    Case 17
                        gvs = 9032

                    Case 18
                        gvs = 9679

                    Case 19
                        gvs = 9924

                    Case 20
                        gvs = 9989

                    Case 21
                        gvs = 9999

                    Case 22
                        gvs = 10000

                End Select


            Case 24
                Select Case e
                    Case 1 To 7
                        gvs = 0

                    Case 8
                        gvs = 1

                    Case 9
                        gvs = 8

                    Case 10
                        gvs = 44

                    Case 11
                        gvs = 177

                    Case 12
                        gvs = 554

                    Case 13
                        gvs = 1374

                    Case 14
                        gvs = 2768

                    Case 15
                        gvs = 4631

                    Case 16
                        gvs = 6595

                    Case 17
                        gvs = 8217

                    Case 18
                        gvs = 9258

                    Case 19
                        gvs = 9765

                    Case 20
                        gvs = 9947

                    Case 21
                        gvs = 9993

                    ' Both e = 22 and e = 23 map to 10000, so this row reaches 1.0 one step before
                    ' its end; d = 25 does the same with 23 and 24.
                    Case 22, 23
                        gvs = 10000

                End Select


            Case 25
                Select Case e
                    Case 1 To 8
                        gvs = 0

                    Case 9
                        gvs = 3

                    Case 10
                        gvs = 18

                    Case 11
                        gvs = 84

                    Case 12
                        gvs = 294

                    Case 13
                        gvs = 815

                    Case 14
                        gvs = 1827

                    Case 15
                        gvs = 3384

                    Case 16
                        gvs = 5292

                    Case 17
                        gvs = 7148

                    Case 18
                        gvs = 8577

                    Case 19
                        gvs = 9436

                    Case 20
                        gvs = 9830

                    Case 21
                        gvs = 9963

                    Case 22
                        gvs = 9995

                    Case 23, 24
                        gvs = 10000

                End Select


        End Select

        ' Scales the stored integer back to a probability with four decimal places, e.g. 749
        ' becomes 0.0749.
        LookupTabulatedProbability = gvs / 10000.0

    End Function

    ''' <summary>
    ''' Returns (2 + 2(d - e)(e + 1)) / (e + 2)!, computed in log space. The factorial is built as a
    ''' sum of logarithms and subtracted from the log of the numerator, so large e does not overflow
    ''' before the final Exp. Example: d = 5, e = 1 gives ln 18 - ln 6, and Exp returns 3.
    ''' </summary>
    Public Function ExpLogFactorialSeries(ByVal d As Double, ByVal e As Double) As Double

        Dim g, z, nr As Double, i As Integer

        g = 0.0
        ' The counter is an Integer, so the Double bound e + 2 is converted to Integer, with
        ' rounding, once before the loop runs.
        For i = 1 To e + 2
            g = g + Log(CDbl(i))
        Next i

        ' A numerator of 0 makes Log return negative infinity, which Exp turns into 0; a negative
        ' numerator yields NaN.
        z = Log(2.0 + 2 * (d - e) * (e + 1)) - g
        nr = Exp(z)
        ExpLogFactorialSeries = nr

    End Function

    ''' <summary>
    ''' Returns ln C(d, e) as the sum over y = 1..e of ln(d - y + 1) - ln y, so the large product is
    ''' never formed. Example: d = 5, e = 2 gives (ln 5 - ln 1) + (ln 4 - ln 2) = ln 10.
    ''' </summary>
    Public Function LogBinomialCoefficientSum(ByVal d As Double, ByVal e As Double) As Double

        Dim g As Double, y As Integer

        LogBinomialCoefficientSum = 0.0
        g = 0.0
        ' For e of 0 or below the loop is skipped and the result is 0, which matches ln C(d, 0) =
        ' ln 1. The Double bound e is converted to the Integer counter's type before iterating.
        If e > 0 Then

            For y = 1 To e
                g = g + (Log(d - y + 1) - Log(CDbl(y)))
            Next y

        End If

        LogBinomialCoefficientSum = g

    End Function

    ''' <summary>
    ''' Computes Sqrt(2 / (d - 1)) times a product y. The starting value and the factors of y depend
    ''' on whether (d - 2) / 2 is a whole number. d is passed ByRef but only read.
    ''' </summary>
    Public Function GammaRatioScale(ByRef d As Double) As Double

        Dim e As Double, g As Double, y As Double, z As Double

        ' d = 2 is answered directly. The general branch would give e = 0 and y = 1 / g there, so
        ' Sqrt(2) / g, which differs from Sqrt(2 / 3.14159265358979). d below 2 returns 0.
        If d = 2 Then
            GammaRatioScale = Sqrt(2.0 / 3.14159265358979)
        Else
            If d < 2 Then
                GammaRatioScale = 0.0
            Else
                e = (d - 2.0) / 2.0
                g = 0.886226925452758
                ' For a whole-number e (even d), y starts from 1 / g and is multiplied by z / (z -
                ' 0.5) for z = 2..e. Example: d = 6 gives e = 2 and y = (1 / g) * (2 / 1.5). For d
                ' = 4, e = 1 and the loop runs zero times.
                If e = CInt(e) Then

                    y = 1.0 / g
                    For z = 2 To e
                        y = y * (z / (z - 0.5))
                    Next z

                Else
                    ' For a non-whole e (odd d), y starts from g and is multiplied by (z + 0.5) /
                    ' z while z <= e. Example: d = 5 gives e = 1.5, one pass with z = 1 and y =
                    ' 1.5 * g. d = 3 gives e = 0.5, makes no pass, and returns Sqrt(2 / 2) * g =
                    ' g.
                    y = g
                    For z = 1 To e
                        y = y * ((z + 0.5) / z)
                    Next z
                End If
                GammaRatioScale = Sqrt(2.0 / (d - 1.0)) * y
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns a critical value for size d. For d from 2 to 25 the caller's array e is indexed
    ''' directly by d, so it must reach index 25, and entries 0 and 1 are never read. Above 25 a
    ''' cubic in ln d is used instead, and d of 1 or less returns 0.
    ''' </summary>
    Public Function CriticalValueLookup(ByRef d As Integer, ByRef e() As Double) As Double

        Dim g As Double

        If d <= 25 And d > 1 Then
            g = e(d)
        ElseIf d > 25 Then

            g = Log(CDbl(d))
            ' Example: d = 100 gives ln d ≈ 4.6052, and g ≈ 0.0586 + 7.7028 - 3.9101 + 1.1672 ≈
            ' 5.018.
            g = 0.05857215 + 1.672633 * g - 0.1843744 * g * g + 0.01195142 * g * g * g

        Else
            g = 0.0
        End If

        CriticalValueLookup = g

    End Function

    ''' <summary>
    ''' Uses the same table contract as CriticalValueLookup: e(2) to e(25) are read directly and d
    ''' &lt;= 1 gives 0. Above 25 the value is Exp(0.05352445 - 0.1231331 ln d), a power of d that
    ''' shrinks slowly as d grows.
    ''' </summary>
    Public Function ApproximateCriticalValue(ByRef d As Integer, ByRef e() As Double) As Double

        Dim g As Double

        If d <= 25 And d > 1 Then
            g = e(d)
        ElseIf d > 25 Then

            ' Example: d = 100 gives 0.05352445 - 0.5670 ≈ -0.5135, and Exp gives about 0.598.
            g = 0.05352445 - 0.1231331 * Log(CDbl(d))
            g = Exp(g)

        Else
            g = 0.0
        End If

        ApproximateCriticalValue = g

    End Function

    ''' <summary>
    ''' Returns Sqrt(1 - e^2) for |e| &lt; 1 and 0 when |e| &gt;= 1, so Sqrt never receives a
    ''' negative argument. Example: e = 0.6 gives Sqrt(0.64) = 0.8.
    ''' </summary>
    Public Function SqrtOneMinusSquare(ByRef d As Integer, ByRef e As Double) As Double

        Dim g As Double

        g = 1.0 - e * e
        ' When g is exactly 0 neither branch changes it. A NaN e makes both comparisons false, so
        ' NaN is returned.
        If g > 0 Then
            g = Sqrt(g)
        Else
            If g < 0 Then g = 0.0
        End If

        SqrtOneMinusSquare = g


    End Function

    ''' <summary>
    ''' Maps a probability e through the transform chosen by code d. g is used only for codes 5 and
    ''' 6, as the second argument to InverseRegularizedGamma. Codes 1 and 8 share the NormalQuantile
    ''' path, and code 3 and any unlisted code return e unchanged.
    ''' </summary>
    Public Function ApplyDistributionTransform(ByVal d As Integer, ByVal e As Double, ByVal g As Double) As Double

        Dim y As Double

        Select Case d

            Case 1, 8

                ApplyDistributionTransform = NormalQuantile(e)

            Case 2

                ApplyDistributionTransform = ExtremeValueQuantile(e)

            Case 3

                ApplyDistributionTransform = e

            Case 4

                ' Code 4 returns -ln(1 - e): e = 0 gives exactly 0 and e = 0.5 gives ln 2 ≈ 0.693.
                ' For e of 1 or more, Log would receive 0 or a negative number, so the fixed value
                ' -Log(1e-8) ≈ 18.42 is returned instead.
                If e = 0 Then
                    ApplyDistributionTransform = 0.0
                ElseIf e < 1 Then
                    ApplyDistributionTransform = -Log(1 - e)
                Else
                    ' Overflow
                    ApplyDistributionTransform = -Log(0.00000001)
                End If

            Case 5

                ApplyDistributionTransform = InverseRegularizedGamma(e, g)

            Case 6

                ' Code 6 returns twice the code-5 value for the same e and g.
                ApplyDistributionTransform = InverseRegularizedGamma(e, g) * 2

            Case 7

                ' Code 7 maps e from [0, 1] onto [0.5, 1] before calling NormalQuantile; e.g. e =
                ' 0.95 becomes 0.975.
                y = (e + 1.0) / 2.0
                ApplyDistributionTransform = NormalQuantile(y)

            Case Else

                ApplyDistributionTransform = e

        End Select

    End Function

    ''' <summary>
    ''' Integrates Exp(-h^2 (1 + x^2) / 2) / (1 + x^2) over x from 0 to a slope, with h = d and the
    ''' slope |e|, using ten Gauss points. Slopes above 1 are first replaced by their reciprocal,
    ''' and label 30 rebuilds the result from NormalCdf values. Small arguments use a short series,
    ''' while a large |h| or a near-zero slope give 0 before that rebuild. d and e are ByRef but
    ''' only read.
    ''' </summary>
    Public Function OwensTFunction(ByRef d As Double, ByRef e As Double) As Double

        Dim g, y, z, k1, k2, i As Double
        Dim x As Integer
        Dim m As Integer = 5
        Dim n() As Double
        Dim o() As Double

        Dim r As Double
        Dim c4value, n5, crit6, gamma, bessel7, v As Double
        Dim u, a1, b1, p, q, h As Double


        ' n holds five node offsets from 0.5 and o the matching weights, with index 0 unused. The
        ' weights sum to 0.5, and each is used twice, at 0.5 + u and 0.5 - u, so together they
        ' total 1, the length of the unit interval.
        ReDim n(m)
        ReDim o(m)
        n(1) = 0.0744371694908155
        n(2) = 0.216697697064624
        n(3) = 0.339704784149512
        n(4) = 0.432531683344493
        n(5) = 0.486953264258586
        o(1) = 0.147762112357377
        o(2) = 0.134633359654998
        o(3) = 0.109543181257991
        o(4) = 0.0747256745752905
        o(5) = 0.033335672154344
        ' c4value scales the final integral, and n5 is the smallest slope still integrated. crit6
        ' is the largest |h| still integrated, and gamma the log drop at which the integrand
        ' counts as negligible. bessel7 is the relative tolerance of the cutoff search, and v the
        ' exponent below which Exp is skipped.
        c4value = 0.159154943091895
        n5 = 1.0E-19
        crit6 = 13.0
        gamma = 15.0
        bessel7 = 0.00001
        v = -84.5

        Dim t As Integer

        r = d
        z = Abs(e)
        ' t = -1 marks a slope of at most 1, which is used as is. Otherwise h becomes |e| * h and
        ' the slope becomes 1 / |e|, so the quadrature only ever handles slopes in [0, 1]; label
        ' 30 undoes the swap.
        t = If(z <= 1, -1, 0)
        If t <> -1 Then
            r = z * r
            z = 1.0 / z
        End If

        ' k1 holds the slope squared. y keeps the reduced slope because the cutoff search may
        ' overwrite z, and label 30 needs y to recover the original h as y * r.
        k1 = z * z
        y = z

        Dim w, k4 As Double

        k4 = r * r
        ' When h^2 (1 + slope^2) is at most 0.01, the integrand is nearly flat, so a short series
        ' replaces the quadrature. The series is the ArcTangent2 term corrected by a term in z *
        ' h^2. This path jumps to 30 and still passes through the swap correction there.
        If k4 * (1.0 + k1) <= 0.01 Then
            u = 1.0
            g = SpecialFunctions.ArcTangent2(z, u)
            k2 = c4value * (g - 0.5 * z * k4 * (1 - k4 * (1 + k1 / 3.0) / 4.0))
            GoTo 30
        End If

        ' An |h| above 13 goes to label 10 and yields 0 before the swap correction. A slope below
        ' 1e-19 falls through to label 10 as well, and every other case continues at label 20.
        If Abs(r) > crit6 Then GoTo 10
        If Abs(z) >= n5 Then GoTo 20

10:
        k2 = 0.0
        GoTo 30

20:
        ' w = -h^2 / 2. Relative to its value at x = 0, the integrand is Exp(w x^2) / (1 + x^2),
        ' so ln(1 + z^2) - w z^2 is its log drop at the end of the range. If that drop is under
        ' gamma (15), the whole range [0, z] is integrated.
        w = -0.5 * k4
        If Log(1.0 + k1) - w * k1 < gamma Then GoTo 50
        ' Otherwise Newton's method searches for the slope where the drop equals gamma, starting
        ' from half the current slope, and the integration range is cut back to that slope. k1
        ' always holds the square of the current estimate.
        i = 0.5 * z
        k1 = 0.25 * k1

40:
        k2 = k1 + 1.0
        ' Newton step for f(x) = ln(1 + x^2) - w x^2 - gamma. With k2 = 1 + i^2, f'(i) = 2i (1 /
        ' k2 - w), and the step adds -f(i) / f'(i). The loop stops once successive estimates
        ' differ by less than bessel7 times the new estimate.
        z = i + (w * k1 + gamma - Log(k2)) / (2.0 * i * (1.0 / k2 - w))
        k1 = z * z
        If Abs(z - i) < bessel7 * z Then GoTo 50
        i = z
        GoTo 40

50:
        k2 = 0.0

        ' z is now the upper limit, possibly shortened. Each node pair evaluates the integrand at
        ' x = z(0.5 + u) and x = z(0.5 - u), and a1 and b1 are the two values of 1 + x^2.
        For x = 1 To m
            u = n(x)
            a1 = 1.0 + k1 * (0.5 + u) * (0.5 + u)
            b1 = 1.0 + k1 * (0.5 - u) * (0.5 - u)
            p = w * a1
            q = w * b1
            g = 0.0
            ' Terms whose exponent p or q falls below v (-84.5) are counted as 0 without calling
            ' Exp.
            If p >= v Then g = Exp(p) / a1
            h = 0.0
            If q >= v Then h = Exp(q) / b1
            k2 = k2 + o(x) * (g + h)
        Next x

        ' Multiplying by z stretches the unit-interval weights to the range [0, z], and c4value
        ' applies the integral's fixed scale.
        k2 = k2 * z * c4value

30:
        ' After a swap, r is |e| * h and y * r recovers the original h, so k1 = NormalCdf(|e| h)
        ' and i = NormalCdf(h). The result becomes 0.5 (k1 + i) - k1 i minus the value computed
        ' for the reciprocal slope, so a 0 from label 10 can still end up nonzero here.
        If t <> -1 Then
            k1 = NormalCdf(r)
            z = y * r
            i = NormalCdf(z)
            k2 = 0.5 * (k1 + i) - k1 * i - k2
        End If
        ' All the work above used |e|, so the sign of e is applied only here, and negating e
        ' negates the result.
        If e < 0.0 Then
            OwensTFunction = -k2
        Else
            OwensTFunction = k2
        End If

    End Function

End Module
End Namespace
