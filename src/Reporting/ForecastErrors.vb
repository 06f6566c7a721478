Option Strict Off
Option Explicit On

Namespace Reporting
    Module ForecastErrors
        '-----------------------------------------------------------------------------
        '   This function computes fidelity based on the smoothing parameter
        '   Alpha for simple exponential smoothing.  The values in S are based on
        '   using Alpha in the smoothing equation.  The function returns the
        '   fidelity.  Fidelity is based on the minimum error criteria.
        '-----------------------------------------------------------------------------
        Public Function SimpleSmoothingError _
          (ByRef criterion As Integer, ByRef alpha As Double, ByRef count As Integer, ByRef values() As Double) As Double
            '-------------------------------------------------------------------------

            '  Declare variables

            'local variables
            Dim index As Integer
            Dim forecastError, level As Double
            Dim total As Double


            '  Algorithm

            If (alpha < 0# Or alpha > 1#) Then
                ' An out-of-range alpha returns a value near Double.MaxValue, so any valid alpha
                ' gives a smaller total than a rejected one.
                SimpleSmoothingError = 1.7E+308

            Else

                total = 0#
                SimpleSmoothingError = 0#

                'initialize (backcast) smoothing equation
                level = values(count)
                ' The series is 1-based and values(0) is never read. Smoothing from the last value
                ' back to the first gives the forward pass a starting level that already reflects
                ' the early data.
                For index = count To 1 Step -1
                    level = alpha * values(index) + (1 - alpha) * level
                Next index

                'loop for each Y value calculating the error
                For index = 1 To count
                    ' This is a one-step-ahead error: the level still holds the forecast made
                    ' before values(index) was seen, and it is updated only after the error is
                    ' taken.
                    forecastError = values(index) - level

                    'update the smoothed value
                    level = alpha * values(index) + (1 - alpha) * level

                    ' Criterion 1 sums squared errors, 2 sums absolute errors, and any other value
                    ' sums absolute percent errors.
                    If (criterion = 1) Then
                        ' least sum of squared errors
                        total = total + (forecastError * forecastError)

                    ElseIf (criterion = 2) Then
                        'least sum of absolute value of errors
                        total = total + Math.Abs(forecastError)

                    Else
                        ' least sum of absolute percent errors
                        If (values(index) = 0) Then
                            ' The function result is used as a scratch holder for this term and is
                            ' overwritten with the total after the loop. A zero actual contributes
                            ' 0 instead of dividing by zero.
                            SimpleSmoothingError = 0#
                        Else
                            SimpleSmoothingError = Math.Abs(100 * forecastError / values(index))
                        End If
                        total = total + SimpleSmoothingError
                    End If
                Next index

                SimpleSmoothingError = total
            End If

        End Function


        '-----------------------------------------------------------------------------
        '   This routine computes the fidelity of the Holt smoothing technique
        '   based on the smoothing parameter Alpha.  The function returns the
        '   fidelity based on the minimum error criteria.
        '-----------------------------------------------------------------------------
        Public Function HoltSmoothingError _
          (ByRef criterion As Integer, ByRef alpha As Double, ByRef count As Integer, ByRef values() As Double) As Double
            '-------------------------------------------------------------------------

            '  Declare variables

            'local variables
            Dim index As Integer
            Dim trend, forecast As Double
            Dim doubleLevel, level As Double
            Dim forecastError As Double, total As Double


            '  Algorithm

            If (alpha < 0 Or alpha > 1) Then                ' << check for invalid alpha >>
                ' An out-of-range alpha returns a value near Double.MaxValue, so any valid alpha
                ' compares smaller.
                HoltSmoothingError = 1.7E+308

            ElseIf (count < 2) Then         'if N is less than 2, it can't be smoothed

            Else

                '  Initialize fidelity
                total = 0.0#

                '  Initialize variables
                ' Run the smoothing equations in the backward direction to initialize
                level = values(count)
                ' This second smoothing pass over the smoothed level is run backward alongside the
                ' first to set both starting values.
                doubleLevel = values(count)
                For index = count To 1 Step -1
                    level = alpha * values(index) + (1 - alpha) * level
                    ' The forecast is 2*level - doubleLevel. For example, level 10 and doubleLevel
                    ' 8 give a forecast of 12.
                    doubleLevel = alpha * level + (1 - alpha) * doubleLevel
                Next index

                'calculate the initial forecast
                forecast = level + level - doubleLevel

                'loop for each Y value calculating the error
                For index = 1 To count
                    'calculate the error
                    forecastError = values(index) - (forecast + trend)

                    'update the smoothed values
                    level = alpha * values(index) + (1 - alpha) * level
                    doubleLevel = alpha * level + (1 - alpha) * doubleLevel
                    forecast = level + level - doubleLevel

                    'calculate delta
                    If (alpha < 1.0#) Then
                        ' With alpha 0.5, level 10 and doubleLevel 8, the trend is 1 * 2 = 2, so
                        ' the next prediction is 12 + 2 = 14. The alpha = 1 branch avoids dividing
                        ' by zero.
                        trend = alpha / (1 - alpha) * (level - doubleLevel)
                    Else
                        trend = 0
                    End If

                    If (criterion = 1) Then
                        'least sum of squared error
                        total = total + (forecastError * forecastError)

                    ElseIf (criterion = 2) Then
                        'least sum of absolute value of errors
                        total = total + Math.Abs(forecastError)

                    Else
                        ' least sum of absolute values of percent errors
                        If (values(index) = 0) Then
                            ' The function result is used as scratch for this term and replaced by
                            ' the total at the end. A zero actual adds 0.
                            HoltSmoothingError = 0.0
                        Else
                            HoltSmoothingError = Math.Abs(100 * forecastError / values(index))
                        End If
                        total = total + HoltSmoothingError
                    End If
                Next index

                HoltSmoothingError = total
            End If

        End Function

    End Module
End Namespace
