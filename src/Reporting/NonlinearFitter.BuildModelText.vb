' Builds the text of a fitted model in two passes over shared class fields. BuildModelText reads
' which of ten term slots are switched on, records them in Model1 and writes two model templates,
' Mdl and Model, in which each chosen term leaves a marker letter. BuildCoefficientLabels must run
' after the fit has filled Beta. It finds those marker letters in Mdl to walk Beta in the same
' term order and writes an equation with numeric coefficients.
Namespace Reporting
Partial Friend NotInheritable Class NonlinearFitter

    ''' <summary>
    ''' Turns the selected power terms (slots 1–5) and lag terms (slots 6–10) into model text, label
    ''' lines and the Model1 term list.
    ''' </summary>
    Private Sub BuildModelText()

        _predictorCount = 0
        ' Twelve slots cover index 0, up to ten predictors and the closing value 11 written after
        ' the loop.
        _fitState.FPT.Model1 = New Integer(11) {}
        _labelLines(1) = StringTable.ReadString(956260)
        _xModelText = _labelLines(1)
        _modelTextX = StringTable.ReadString(28406)
        _yModelText = StringTable.ReadString(2962) 'initial model line
        _modelTextY = StringTable.ReadString(28406)

        ' MaxPower starts at 1, so it stays at least 1 even when nothing is selected.
        _fitState.FPT.MaxPower = 1
        _maxModelPower = 0
        _maxLagCount = 0

        _termIndex = 1
        Do
            ' A non-zero value in the panel object at offset termIndex + 7 means that term slot is
            ' selected.
            _innerIndex = CInt(_panelObjects(_termIndex + 7).V(0))
            If _innerIndex <> 0 Then
                _predictorCount = _predictorCount + 1
                If _termIndex <= 5 Then
                    If _termIndex > _fitState.FPT.MaxPower Then _fitState.FPT.MaxPower = _termIndex
                    If _termIndex > _maxModelPower Then _maxModelPower = _termIndex
                    ' Chr(65 + termIndex) puts the marker letter 'B' to 'F' into the template.
                    ' Chr(48 + termIndex) appends the digit '1' to '5'.
                    _yModelText = _yModelText & StringTable.ReadString(393449) & Chr(65 + _termIndex) & StringTable.ReadString(306732) & Chr(48 + _termIndex)
                    _xModelText = _xModelText & StringTable.ReadString(956265) & _termIndex & StringTable.ReadString(956270) & Chr(48 + _termIndex)

                    _labelLines(_predictorCount + 1) = StringTable.ReadString(2962) & _termIndex
                Else
                    ' Lag slots 6–10 map to lag 1–5. Their markers are 'G' to 'K' because Chr
                    ' still uses the unshifted termIndex.
                    If (_termIndex - 5) > _fitState.FPT.MaxPower Then _fitState.FPT.MaxPower = _termIndex - 5
                    If (_termIndex - 5) > _maxLagCount Then _maxLagCount = _termIndex - 5
                    _modelTextX = _modelTextX & StringTable.ReadString(956275) & (_termIndex - 5) & StringTable.ReadString(956270) & Chr(48 + _termIndex - 5)
                    _labelLines(_predictorCount + 1) = StringTable.ReadString(2942) & (_termIndex - 5)
                    _modelTextY = _modelTextY & StringTable.ReadString(393449) & Chr(65 + _termIndex) & StringTable.ReadString(306732) & Chr(48 + _termIndex - 5)

                End If
                ' Predictors are counted in ascending slot order. Example: slots 2 and 7 give
                ' Model1(1)=2, Model1(2)=7, Model1(3)=11, MaxPower=2 and the markers 'C' and 'H'.
                _fitState.FPT.Model1(_predictorCount) = _termIndex
            End If
            _termIndex = _termIndex + 1
        Loop Until _termIndex > 10

        _fitState.FPT.Mdl = StringTable.ReadString(37525) & _yModelText & StringTable.ReadString(956280) & _modelTextY & StringTable.ReadString(37224)

        ' The partial strings are cleared once the templates are built. BuildCoefficientLabels
        ' reuses these fields.
        _modelTextY = ""
        _yModelText = ""
        _fitState.FPT.Model = StringTable.ReadString(37525) & _xModelText & StringTable.ReadString(954597) & _modelTextX & StringTable.ReadString(37224)
        _modelTextX = ""
        _xModelText = ""
        _fitState.FPT.Model1(_predictorCount + 1) = 11


        ' If no slot is selected, an error message is set instead of polling for cancel.
        If (_predictorCount = 0) Then
            _errorMessage = StringTable.ReadString(956287)  '   message about no values to fit


        Else : ChartHelpers.PollForCancel()

        End If
    End Sub
    ''' <summary>
    ''' Beta(1) is the leading coefficient. Each later Beta is matched to a term by finding that
    ''' term's marker letter in Mdl, so Beta must follow the same power-then-lag order as Model1.
    ''' </summary>
    Private Sub BuildCoefficientLabels()


        ' Precision mode 2 formats every coefficient through Single, which gives shorter text.
        If _precisionMode = 2 Then

            _xModelText = CStr(CSng(_fitState.FPT.Beta(1)))
        Else
            _xModelText = CStr(_fitState.FPT.Beta(1))
        End If

        _modelTextX = StringTable.ReadString(28406)


        ' innerIndex is not reset between the two loops, so the lag coefficients continue the Beta
        ' numbering after the power coefficients.
        _innerIndex = 1

        _termIndex = 1
        Do

            If InStr(_fitState.FPT.Mdl, Chr(65 + _termIndex)) > 0 Then

                _innerIndex = _innerIndex + 1
                ' A negative coefficient is written as its absolute value after a different
                ' joining string, so no sign is doubled.
                If _fitState.FPT.Beta(_innerIndex) < 0 Then


                    If _precisionMode = 2 Then
                        _betaText = Trim(CStr(Math.Abs(CSng(_fitState.FPT.Beta(_innerIndex)))))
                    Else
                        _betaText = Trim(CStr(Math.Abs(_fitState.FPT.Beta(_innerIndex))))
                    End If

                    ' Term 1 gets a suffix without a digit, and higher terms append their number.
                    If _termIndex = 1 Then
                        _xModelText = _xModelText & StringTable.ReadString(954615) & _betaText & StringTable.ReadString(956338)
                    Else : _xModelText = _xModelText & StringTable.ReadString(954615) & _betaText & StringTable.ReadString(956345) & Chr(48 + _termIndex)

                    End If
                Else
                    If _precisionMode = 2 Then
                        _betaText = Trim(CStr(CSng(_fitState.FPT.Beta(_innerIndex))))
                    Else
                        _betaText = Trim(CStr(_fitState.FPT.Beta(_innerIndex)))
                    End If
                    If _termIndex = 1 Then
                        _xModelText = _xModelText & StringTable.ReadString(954573) & _betaText & StringTable.ReadString(956338)
                    Else : _xModelText = _xModelText & StringTable.ReadString(954573) & _betaText & StringTable.ReadString(956345) & Chr(48 + _termIndex)

                    End If

                End If

            End If
            _termIndex = _termIndex + 1
        Loop Until _termIndex > 5

        ChartHelpers.PollForCancel()

        _termIndex = 1
        Do

            ' Chr(70 + termIndex) finds the lag markers 'G' to 'K'. In the example, 'H' is found
            ' at termIndex 2 and takes Beta(3).
            If InStr(_fitState.FPT.Mdl, Chr(70 + _termIndex)) > 0 Then

                _innerIndex = _innerIndex + 1
                If _fitState.FPT.Beta(_innerIndex) < 0 Then

                    If _precisionMode = 2 Then
                        _betaText = Trim(CStr(Math.Abs(CSng(_fitState.FPT.Beta(_innerIndex)))))
                    Else
                        _betaText = Trim(CStr(Math.Abs(_fitState.FPT.Beta(_innerIndex))))
                    End If

                    If _termIndex = 1 Then
                        _modelTextX = _modelTextX & StringTable.ReadString(954615) & _betaText & StringTable.ReadString(956338)
                    Else : _modelTextX = _modelTextX & StringTable.ReadString(954615) & _betaText & StringTable.ReadString(956345) & Chr(48 + _termIndex)

                    End If
                Else
                    If _precisionMode = 2 Then
                        _betaText = Trim(CStr(CSng(_fitState.FPT.Beta(_innerIndex))))
                    Else
                        _betaText = Trim(CStr(_fitState.FPT.Beta(_innerIndex)))
                    End If
                    If _termIndex = 1 Then
                        _modelTextX = _modelTextX & StringTable.ReadString(954573) & _betaText & StringTable.ReadString(956338)
                    Else : _modelTextX = _modelTextX & StringTable.ReadString(954573) & _betaText & StringTable.ReadString(956345) & Chr(48 + _termIndex)

                    End If

                End If

            End If
            _termIndex = _termIndex + 1
        Loop Until _termIndex > 5

        ChartHelpers.PollForCancel()

        ' The lag part is combined and bracketed only if at least one lag coefficient was
        ' appended.
        If _modelTextX <> StringTable.ReadString(28406) Then
            _xModelText = StringTable.ReadString(37525) & _xModelText & StringTable.ReadString(956280) & _modelTextX & StringTable.ReadString(37224)
        End If

        _betaText = ""
        _modelTextX = ""
        _labelText = StringTable.ReadString(37525) & _fitState.FPT.LabTranX & StringTable.ReadString(37224)

        ' Replaces the placeholder string in the equation with the bracketed LabTranX text.
        _equationText = ListSamples.ReplaceWithMode(0, _xModelText, StringTable.ReadString(4258), _labelText)
        _labelText = ""
        _equationText = StringTable.ReadString(37525) & _equationText & StringTable.ReadString(37224)
        ' The string returned by ReplaceWithMode is wrapped, and then every occurrence of one
        ' fixed string is removed from it.
        ListSamples.RemoveAllOccurrences(_equationText, StringTable.ReadString(50523))

        _xModelText = ""

    End Sub

End Class
End Namespace
