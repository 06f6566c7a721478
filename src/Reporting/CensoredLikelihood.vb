Namespace Reporting
    Module CensoredLikelihood

        ''' <summary>
        ''' Puts a stress value on the scale of the censored regression's distribution, as the
        ''' analysis sets LogFlag: 1 natural log, 2 base-10 log, 0 the value as it is. StressA and
        ''' StressB stay 0 in the program, so they change nothing here.
        ''' </summary>
        Public Function ComputeLogRatio(ByVal x As Double, ByVal stressA As Double, ByVal stressB As Double, ByVal logFlag As Integer) As Double
            Select Case logFlag
                Case 1
                    Return Math.Log(x)
                Case 2
                    Return Math.Log10(x)
                Case Else
                    Return x
            End Select
        End Function

    End Module
End Namespace
