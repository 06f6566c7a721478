' Builds the pieces of a Box-Cox style transform for reports: a text label, transformed samples,
' and shifted data with its geometric mean. A zero power means natural log, and any other power
' raises values to it. Each routine keeps only positive shifted values, packs them from index 1
' upward and sorts that prefix with ArraySorter.
Namespace Reporting
Module BoxCoxFunctions
    Public Function BuildLabel(ByVal Response As String, ByVal Power As Double, ByVal Offset As Double, ByVal PowerFormat As String, _
                              ByVal OffsetFormat As String) As String

        Dim PowerTitle As String
        Dim Title As String = ""

        ' A zero offset leaves the response bare; otherwise the sum is bracketed so the power or
        ' log applies to all of it.
        If (Offset <> 0) Then
            PowerTitle = "(" & Response & " + " & ListSamples.FormatNumberValue(Offset, OffsetFormat) & ")"
        Else
            PowerTitle = Response
        End If

        If (Power = 0) Then
            Title = "Log(" & PowerTitle & ")"
        Else
            Title = PowerTitle & "^" & ListSamples.FormatNumberValue(Power, PowerFormat)
        End If

        Return Title
    End Function


    Public Sub ComputeBoxCoxValues(ByVal YMean As Double, ByVal YSD As Double, ByVal NumberPoints As Integer, ByVal TransY() As Double, _
                             ByRef SampleSize As Integer, ByRef OutTransY() As Double)
        Dim Y As Double
        Dim I As Integer

        ReDim OutTransY(NumberPoints)

        SampleSize = 0

        ' Non-positive sums are dropped, so SampleSize can be below NumberPoints and the slots
        ' past it stay zero.
        For I = 1 To NumberPoints
            Y = TransY(I) + YMean
            If (Y > 0) Then
                SampleSize = SampleSize + 1
                If (YSD <> 0) Then
                    OutTransY(SampleSize) = Y ^ YSD
                Else
                    OutTransY(SampleSize) = Math.Log(Y)
                End If
            End If
        Next I

        ArraySorter.SortLeadingDoubles(SampleSize, OutTransY)
    End Sub

    Public Sub ComputeGeometricMean(ByVal TransY() As Double, ByRef BoxCox() As Double, ByRef Analysis As Factors.BoxCoxType)
        Dim I As Integer
        Dim X As Double
        Dim Range As Double
        Dim Adjust As Double

        ' Sorting before the shift still leaves BoxCox ascending, since the same Delta is added to
        ' every value.
        Call ArraySorter.SortLeadingDoubles(Analysis.NumNotMissing, TransY)

        ReDim BoxCox(Analysis.NumNotMissing)

        Analysis.GeoCnt = 0
        Analysis.GeoMean = 0

        If (Analysis.NumNotMissing <= 0) Then
            Exit Sub

        End If

        Select Case Analysis.DeltaType

            Case 0
                Analysis.Delta = 0

            ' DeltaType 1 keeps whatever Delta the caller already set.
            Case 1

            Case 2

                ' Moves the minimum to one percent of the range above zero, e.g. minimum -2 and
                ' maximum 8 give Delta 2.1, so the smallest value becomes 0.1.
                If (Analysis.YMinimum <= 0) Then
                    Range = Analysis.YMaximum - Analysis.YMinimum
                    If (Range = 0) Then Range = 1
                    Analysis.Delta = -Analysis.YMinimum + Range * 0.01
                Else
                    Analysis.Delta = 0
                End If

        End Select

        For I = 1 To Analysis.NumNotMissing
            X = TransY(I) + Analysis.Delta
            If (X > 0) Then
                Analysis.GeoCnt = Analysis.GeoCnt + 1
                BoxCox(CInt(Analysis.GeoCnt)) = X
                Analysis.GeoMean = Analysis.GeoMean + Math.Log(X)
            End If
        Next I

        ' Geometric mean is exp of the mean log, e.g. values 1 and 4 give 2.
        If (Analysis.GeoCnt > 0) Then
            Adjust = Analysis.GeoMean / Analysis.GeoCnt
            Analysis.GeoMean = Math.Exp(Adjust)
        Else
            Analysis.GeoMean = 0
        End If

        ' NumNotMissing is overwritten with the count of positive shifted values.
        Analysis.NumNotMissing = CInt(Analysis.GeoCnt)

        ReDim Preserve BoxCox(CInt(Analysis.GeoCnt))
    End Sub

    Public Sub SetPlotPoint(ByVal GroupNumber As Integer, ByVal XValue As Double, ByVal YValue As Double, ByVal Label As String, ByRef OutPlot As LegendStructures.PlotArrayType)

        OutPlot.Group = GroupNumber
        OutPlot.X = XValue
        OutPlot.Y = YValue
        OutPlot.Text = Label
        OutPlot.F = 1
        OutPlot.W = 1
    End Sub

End Module
End Namespace
