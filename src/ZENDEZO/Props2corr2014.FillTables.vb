' Turns four cell counts held in _options (m11, m12, m21, m22) into 2x2 percentage tables for a
' report, and builds the tab rulers the report lays out with. ComputeProportions derives the row
' sums mt1 and mt2, the sums oagreet and eagreet, and the grand total mnum, and stores them back
' in _options. FillFirstTable and FillThirdTable only read those stored totals, so they rely on
' ComputeProportions having run on the current counts. Each fill method writes either formatted
' text (the number followed by _sourceName) or raw doubles into caller-owned arrays, chosen by
' pcounts.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014

    ''' <summary>
    ''' Expresses every cell, row sum and the oagreet and eagreet totals as a percentage of the
    ''' grand total mnum, with qtotal set to 100. For example, with counts 30, 10, 20 and 40 (mnum
    ''' 100), the cells become 30, 10, 20 and 40, qAgree becomes 40 and 60, and qKappa becomes 50
    ''' and 50. The arrays are indexed from 1 to 2, so they must be sized for that.
    ''' </summary>
    Private Sub FillFirstTable(ByRef qresults(,) As Object, ByRef qtotal As Object, ByRef qAgree() As Object, ByRef qKappa() As Object, Optional ByVal pcounts As Boolean = True)

        Dim Kappa1 As Double
        Dim Kappa2 As Double
        Dim pcnt1 As Double = 0
        Dim pcnt2 As Double = 0
        Dim pcnt11 As Double = 0
        Dim pcnt12 As Double = 0
        Dim tpcnt1 As Double = 0
        Dim tpcnt2 As Double = 0
        Dim ctotal As Double

        Kappa1 = 0
        Kappa2 = 0
        ctotal = 0

        ' When mnum is zero or less, every output stays 0 instead of dividing by zero, including
        ' the total.
        If _options.mnum > 0 Then
            pcnt1 = 100 * _options.m11 / _options.mnum
            pcnt2 = 100 * _options.m12 / _options.mnum
            pcnt11 = 100 * _options.m21 / _options.mnum
            pcnt12 = 100 * _options.m22 / _options.mnum
            tpcnt1 = 100 * _options.mt1 / _options.mnum
            tpcnt2 = 100 * _options.mt2 / _options.mnum
            Kappa1 = 100 * _options.oagreet / _options.mnum
            Kappa2 = 100 * _options.eagreet / _options.mnum
            ctotal = 100
        End If

        ' In text mode each value is formatted with the Numler setting and _sourceName is
        ' appended. Otherwise the unrounded doubles are stored, so the caller can use them in
        ' further arithmetic.
        If pcounts Then
            qresults(1, 1) = ListSamples.
                FormatNumberValue(pcnt1, _options.Numler) + _sourceName
            qresults(1, 2) = ListSamples.
                FormatNumberValue(pcnt2, _options.Numler) + _sourceName
            qresults(2, 1) = ListSamples.
                FormatNumberValue(pcnt11, _options.Numler) + _sourceName
            qresults(2, 2) = ListSamples.
                FormatNumberValue(pcnt12, _options.Numler) + _sourceName
            qAgree(1) = ListSamples.
                FormatNumberValue(tpcnt1, _options.Numler) + _sourceName
            qAgree(2) = ListSamples.
                FormatNumberValue(tpcnt2, _options.Numler) + _sourceName
            qKappa(1) = ListSamples.
                FormatNumberValue(Kappa1, _options.Numler) + _sourceName
            qKappa(2) = ListSamples.
                FormatNumberValue(Kappa2, _options.Numler) + _sourceName
            qtotal = ListSamples.
                FormatNumberValue(ctotal, _options.Numler) + _sourceName
        Else
            qresults(1, 1) = pcnt1
            qresults(1, 2) = pcnt2
            qresults(2, 1) = pcnt11
            qresults(2, 2) = pcnt12
            qAgree(1) = tpcnt1
            qAgree(2) = tpcnt2
            qKappa(1) = Kappa1
            qKappa(2) = Kappa2
            qtotal = ctotal
        End If
    End Sub

    ''' <summary>
    ''' Derives the totals into _options and then gives row percentages: each cell is divided by its
    ''' own row sum. With 30, 10, 20 and 40, row 1 gives 75 and 25, and row 2 gives 33.33 and 66.67.
    ''' Both qAgree entries are 100, and qKappa holds oagreet and eagreet as a share of mnum (50 and
    ''' 50).
    ''' </summary>
    Private Sub ComputeProportions(ByRef qresults(,) As Object, ByRef qtotal As Object, ByRef qAgree() As Object, ByRef qKappa() As Object, Optional ByVal pcounts As Boolean = True)

        Dim Kappa1 As Double
        Dim Kappa2 As Double
        Dim pcnt1 As Double = 0
        Dim pcnt2 As Double = 0
        Dim pcnt11 As Double = 0
        Dim pcnt12 As Double = 0
        Dim tpcnt1 As Double = 0
        Dim tpcnt2 As Double = 0
        Dim ctotal As Double

        Kappa1 = 0
        Kappa2 = 0
        ctotal = 0

        ' These totals are written into the shared _options before anything else, because
        ' FillFirstTable and FillThirdTable read them from there.
        _options.mt1 = _options.m11 + _options.m12
        _options.mt2 = _options.m21 + _options.m22
        _options.oagreet = _options.m11 + _options.m21
        _options.eagreet = _options.m12 + _options.m22
        _options.mnum = _options.mt1 + _options.mt2
        ' Each row is guarded separately, so an empty row yields 0 percentages while the other row
        ' is still computed.
        If _options.mt1 > 0 Then
            pcnt1 = 100 * _options.m11 / _options.mt1
            pcnt2 = 100 * _options.m12 / _options.mt1
        End If

        If _options.mt2 > 0 Then
            pcnt11 = 100 * _options.m21 / _options.mt2
            pcnt12 = 100 * _options.m22 / _options.mt2

        End If
        ' Row totals are 100 only when there is data, and otherwise they stay 0, like the grand
        ' total.
        If _options.mnum > 0 Then
            tpcnt1 = 100
            tpcnt2 = 100
            Kappa1 = 100 * _options.oagreet / _options.mnum
            Kappa2 = 100 * _options.eagreet / _options.mnum
            ctotal = 100
        End If
        If pcounts Then
            qresults(1, 1) = ListSamples.
                FormatNumberValue(pcnt1, _options.Numler) + _sourceName
            qresults(1, 2) = ListSamples.
                FormatNumberValue(pcnt2, _options.Numler) + _sourceName
            qresults(2, 1) = ListSamples.
                FormatNumberValue(pcnt11, _options.Numler) + _sourceName
            qresults(2, 2) = ListSamples.
                FormatNumberValue(pcnt12, _options.Numler) + _sourceName
            qAgree(1) = ListSamples.
                FormatNumberValue(tpcnt1, _options.Numler) + _sourceName
            qAgree(2) = ListSamples.
                FormatNumberValue(tpcnt2, _options.Numler) + _sourceName
            qKappa(1) = ListSamples.
                FormatNumberValue(Kappa1, _options.Numler) + _sourceName
            qKappa(2) = ListSamples.
                FormatNumberValue(Kappa2, _options.Numler) + _sourceName
            qtotal = ListSamples.
                FormatNumberValue(ctotal, _options.Numler) + _sourceName
        Else
            ' In raw mode the cells are replaced rather than kept as row percentages. They become
            ' fractions between 0 and 1 of mnum: the row sums in row 1 and oagreet and eagreet in
            ' row 2. In the example these are 0.4, 0.6, 0.5 and 0.5. If mnum is 0, they keep the
            ' row-percentage values computed above, which are then also 0.
            If _options.mnum > 0 Then
                pcnt1 = _options.mt1 / _options.mnum
                pcnt2 = _options.mt2 / _options.mnum
                pcnt11 = _options.oagreet / _options.mnum
                pcnt12 = _options.eagreet / _options.mnum
            End If
            qresults(1, 1) = pcnt1
            qresults(1, 2) = pcnt2
            qresults(2, 1) = pcnt11
            qresults(2, 2) = pcnt12
            qAgree(1) = tpcnt1
            qAgree(2) = tpcnt2
            qKappa(1) = Kappa1
            qKappa(2) = Kappa2
            qtotal = ctotal
        End If

    End Sub
    ''' <summary>
    ''' Gives column-wise percentages. Column 1 cells (m11, m21) are divided by oagreet, and column
    ''' 2 cells (m12, m22) by eagreet. With 30, 10, 20 and 40 this gives 60 and 40 in column 1, and
    ''' 20 and 80 in column 2.
    ''' </summary>
    Private Sub FillThirdTable(ByRef qresults(,) As Object, ByRef qtotal As Object, ByRef qAgree() As Object, ByRef qKappa() As Object, Optional ByVal pcounts As Boolean = True)

        Dim Kappa1 As Double
        Dim Kappa2 As Double
        Dim pcnt1 As Double = 0
        Dim pcnt2 As Double = 0
        Dim pcnt11 As Double = 0
        Dim pcnt12 As Double = 0
        Dim tpcnt1 As Double = 0
        Dim tpcnt2 As Double = 0
        Dim ctotal As Double

        Kappa1 = 0
        Kappa2 = 0
        ctotal = 0

        ' Each divisor is guarded separately, so a zero total zeroes only its own pair of cells.
        If _options.oagreet > 0 Then
            pcnt1 = 100 * _options.m11 / _options.oagreet
            pcnt11 = 100 * _options.m21 / _options.oagreet
        End If

        If _options.eagreet > 0 Then
            pcnt2 = 100 * _options.m12 / _options.eagreet
            pcnt12 = 100 * _options.m22 / _options.eagreet
        End If
        ' Here the qKappa pair is fixed at 100 and the row sums become percentages of mnum (40 and
        ' 60 in the example). This mirrors the role that qAgree plays in ComputeProportions.
        If _options.mnum > 0 Then
            Kappa1 = 100
            Kappa2 = 100
            tpcnt1 = 100 * _options.mt1 / _options.mnum
            tpcnt2 = 100 * _options.mt2 / _options.mnum
            ctotal = 100
        End If
        If pcounts Then
            qresults(1, 1) = ListSamples.
                FormatNumberValue(pcnt1, _options.Numler) + _sourceName
            qresults(1, 2) = ListSamples.
                FormatNumberValue(pcnt2, _options.Numler) + _sourceName
            qresults(2, 1) = ListSamples.
                FormatNumberValue(pcnt11, _options.Numler) + _sourceName
            qresults(2, 2) = ListSamples.
                FormatNumberValue(pcnt12, _options.Numler) + _sourceName
            qAgree(1) = ListSamples.
                FormatNumberValue(tpcnt1, _options.Numler) + _sourceName
            qAgree(2) = ListSamples.
                FormatNumberValue(tpcnt2, _options.Numler) + _sourceName
            qKappa(1) = ListSamples.
                FormatNumberValue(Kappa1, _options.Numler) + _sourceName
            qKappa(2) = ListSamples.
                FormatNumberValue(Kappa2, _options.Numler) + _sourceName
            qtotal = ListSamples.
                FormatNumberValue(ctotal, _options.Numler) + _sourceName
        Else
            qresults(1, 1) = pcnt1
            qresults(1, 2) = pcnt2
            qresults(2, 1) = pcnt11
            qresults(2, 2) = pcnt12
            qAgree(1) = tpcnt1
            qAgree(2) = tpcnt2
            qKappa(1) = Kappa1
            qKappa(2) = Kappa2
            qtotal = ctotal
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the whole _rulers array on each call.
    ''' </summary>
    Private Sub InitRulers()

        ' ReDim without Preserve throws away any earlier rulers and allocates slots 0 to 15. Slots
        ' 0 and 9 receive no layout below, so they hold only the element type's default.
        ReDim _rulers(15)

        AutoReportModule.SetTabs(_rulers(1), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
        AutoReportModule.SetTabs(_rulers(2), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
        AutoReportModule.SetTabs(_rulers(3), 7, 0.5, 2, 3.1, 4.2, 5, 5.8, 6.5, 0, 1, 1, 1, 1, 1, 1)
        AutoReportModule.SetTabs(_rulers(4), 7, 0.5, 2.75, 4, 5.25, 5.75, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
        AutoReportModule.SetTabs(_rulers(5), 7, 0.5, 1.75, 3, 4.25, 5.5, 6, 6.5, 0, 0, 0, 0, 0, 0, 0)
        ' Rulers 7, 12 and 15 use the eleven-tab and eight-tab helpers instead of SetTabs, so
        ' their argument lists are longer than the rest.
        AutoReportModule.SetElevenTabs(_rulers(7), 9, 0.5, 2, 3, 3.8, 4.5, 5.4, 6.3, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)
        AutoReportModule.SetTabs(_rulers(8), 5, 0.5, 3, 5.4, 7, 7.1, 7.2, 1, 1, 1, 1, 1, 1, 1, 1)
        AutoReportModule.SetTabs(_rulers(6), 7, 0.5, 1.5, 2.6, 4.2, 5, 5.3, 7, 0, 0, 0, 1, 1, 0, 1)
        AutoReportModule.SetTabs(_rulers(10), 7, 0.5, 3.5, 4.5, 5.5, 6.5, 6.6, 6.7, 0, 1, 1, 1, 1, 1, 1)
        AutoReportModule.SetTabs(_rulers(11), 7, 0.5, 1.7, 2.6, 3.5, 4.6, 5.7, 6.2, 1, 1, 1, 1, 1, 1, 1)
        AutoReportModule.SetEightTabs(_rulers(12), 8, 0.5, 2.5, 3.35, 4.2, 5.05, 5.9, 6.2, 7, 0, 1, 1, 1, 1, 1, 0, 0)
        AutoReportModule.SetTabs(_rulers(13), 7, 0.5, 3.1, 4.2, 5.4, 6.6, 6.9, 7, 0, 1, 1, 1, 1, 1, 1)
        AutoReportModule.SetTabs(_rulers(14), 7, 0.5, 1.6, 2.65, 4.2, 5, 5.3, 7, 0, 0, 0, 1, 1, 0, 1)
        AutoReportModule.SetEightTabs(_rulers(15), 8, 0.5, 2.3, 3.15, 4, 4.85, 5.7, 6, 7, 0, 1, 1, 1, 1, 1, 0, 0)

    End Sub

End Class
End Namespace
