Namespace Reporting
Partial Friend NotInheritable Class NonlinearFitter

#Region " Temporary variables "

    ' working variables

#End Region

#Region " ClampBetaToBounds "

    ' CFIT5
    Private Sub ClampBetaToBounds()

        ' set number of parameters
        _fitState.FPT.NumParmsNotMasked = _fitState.FPT.NumParms

        ' go through parameters
        For _innerIndex = 1 To _fitState.FPT.NumParms
            ' if not masked, treat as free
            If _fitState.FPT.FixedBound(_innerIndex) <> 0 Then
                ' mark as free
                _fitState.FPT.FixedBound(_innerIndex) = 1.0

                ' cancel masking
                _fitState.FPT.NumParmsNotMasked = _fitState.FPT.NumParmsNotMasked - 1

                ' check lower bound violation
                If _fitState.FPT.Beta(_innerIndex) <= _upperBoundVector(_innerIndex) Then

                    ' alert user to violation
                    If _verboseMode = 1 Then
                        ' The message is built before the reset, so it shows the pre-reset
                        ' estimate. An estimate equal to the bound also counts as a violation.
                        AutoReportModule.WriteRow3(_labelLines(_innerIndex) & " violates lower bound, being reset to " & CStr(CSng(_fitState.FPT.Beta(_innerIndex))) & " from " & CStr(CSng(_upperBoundVector(_innerIndex))), 0, _heState, False, False, "", "bound violation", 0)
                    End If

                    ' adjust parameter to lower bound
                    _fitState.FPT.Beta(_innerIndex) = _upperBoundVector(_innerIndex)

                    ' mark as interior to lower bound
                    _fitState.FPT.FixedBound(_innerIndex) = -2.0
                End If


                ' check upper bound violation
                If _fitState.FPT.Beta(_innerIndex) >= _altVector(_innerIndex) Then

                    ' alert the user to violation
                    If _verboseMode = 1 Then
                        AutoReportModule.WriteRow3(_labelLines(_innerIndex) & " violates lower bound, being reset to " & CStr(CSng(_fitState.FPT.Beta(_innerIndex))) & " from " & CStr(CSng(_altVector(_innerIndex))), 0, _heState, False, False, "", "bound violation", 0)
                    End If

                    ' adjust parameter to upper bound, swith corresponding flags, and adjust cancelled parameter 
                    If _fitState.FPT.FixedBound(_innerIndex) > -2.0 Then
                        ' An estimate at or above its upper bound is moved onto that bound and
                        ' flagged -1. For example, a bound of 5 and an estimate of 7.2 give 5.
                        _fitState.FPT.Beta(_innerIndex) = _altVector(_innerIndex)
                        _fitState.FPT.FixedBound(_innerIndex) = -1.0
                    Else
                        ' This branch runs only when the estimate was already set to the lower
                        ' bound and still reaches the upper one, so lower >= upper. The value
                        ' stays at the lower bound, the flag becomes 0, and the parameter counts
                        ' again toward NumParmsNotMasked.
                        _fitState.FPT.FixedBound(_innerIndex) = 0.0
                        _fitState.FPT.NumParmsNotMasked = _fitState.FPT.NumParmsNotMasked + 1
                        If _verboseMode = 1 Then
                            AutoReportModule.WriteRow3(StringTable.ReadString(954858) & _labelLines(_innerIndex) & " fixed at upper bound, " & CStr(CSng(_altVector(_innerIndex))), 0, _heState, False, False, "", "bound violation", 0)
                        End If
                    End If
                End If
            End If

            ' fill in beta (estimates to be used for bounding function)
            _startBeta(_innerIndex) = _fitState.FPT.Beta(_innerIndex)
        Next _innerIndex

        Return

    End Sub 'ClampBetaToBounds

#End Region

End Class
End Namespace
