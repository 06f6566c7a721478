' Builds the text of one filter condition from a FilterConditionType, choosing its shape by
' ConditionType: Equals lists values, Range writes one or two comparisons, and List returns
' AdvancedString. The bracket choice sets how the variable name is written in every branch.
' Unicode uses VarName as is, Ansi passes it through ChartHelpers.TruncateToDefaultLength with 20,
' and Utf8 and Ascii leave it out and trim the operator text. All operator and joining text comes
' from StringTable.ReadString entries, so the output depends on that table's contents.
Namespace Reporting
Module FilterEvaluator

    ''' <summary>
    ''' With bracket omitted the Unicode form is used, which keeps the full VarName in the output.
    ''' </summary>
    Public Function BuildConditionText(ByVal x As AppEnums.FilterConditionType, Optional ByVal bracket As AppEnums.EncodingChoice = AppEnums.EncodingChoice.Unicode) As String
        'This function writes a conditional statement based on the settings in FilterConditionType

        Dim retval As String = ""
        ' Holds the name-plus-operator prefix for a complete Equals condition, before the list
        ' values are appended.
        Dim setstring As String = ""
        Dim reststring As String = ""
        ' Despite its name, this collects the converted list values for a complete Equals
        ' condition.
        Dim beginbracket As String = ""
        Dim rangeval1 As String = ""
        ' Receives the And or Or joining text, used only when both range values are present.
        Dim rangelogic As String = ""

        ' A ConditionType other than Equals, Range or List matches no case, so retval stays "" and
        ' an empty string is returned.
        Select Case x.ConditionType

            Case AppEnums.ConditionKind.Equals
                ' Only LessThan and EqualTo give Equals an operator; any other ListLogic leaves
                ' reststring empty, so the values follow the name directly. Under LessThan, Utf8
                ' also gets an empty operator.
                If x.ListLogic = AppEnums.RangeOperator.LessThan Then
                    Select Case bracket
                        Case AppEnums.EncodingChoice.Unicode
                            reststring = StringTable.ReadString(566560)
                        Case AppEnums.EncodingChoice.Ansi
                            reststring = StringTable.ReadString(566560)
                        Case AppEnums.EncodingChoice.Utf8
                            reststring = ""
                        Case AppEnums.EncodingChoice.Ascii
                            reststring = StringTable.ReadString(566560)
                    End Select

                ElseIf x.ListLogic = AppEnums.RangeOperator.EqualTo Then
                    reststring = StringTable.ReadString(1415700)

                End If

                ' A complete condition appends the listed values; an incomplete one appends a
                ' fixed string-table entry after the operator instead.
                If x.ConditionComplete Then
                    'Complete list conditional
                    Select Case bracket
                        Case AppEnums.EncodingChoice.Unicode
                            setstring = x.VarName & reststring
                        Case AppEnums.EncodingChoice.Ansi
                            setstring = ChartHelpers.TruncateToDefaultLength(x.VarName, 20) & reststring
                        ' Utf8 and Ascii drop the variable name entirely, and Trim strips spaces
                        ' around the operator text.
                        Case AppEnums.EncodingChoice.Utf8, AppEnums.EncodingChoice.Ascii
                            setstring = Trim(reststring)
                    End Select

                    ' Len returns 0 for both an empty and an unset ListValues, so either case
                    ' skips the values and leaves only the prefix.
                    If Len(x.ListValues) > 0 Then
                        'Make sure no extra separators are at the end of the string
                        beginbracket += Replace(x.ListValues, StringTable.ReadString(293509), Values.PrimaryText, 1, -1, CompareMethod.Binary)

                        ' Each pass removes one trailing character while it equals PrimaryText. A
                        ' converted list ending in two PrimaryText characters therefore loses
                        ' both, not just the last.
                        Do While Right(beginbracket, 1) = Values.PrimaryText
                            'Do if the last character is a separator
                            beginbracket = Left(beginbracket, Len(beginbracket) - 1)
                        Loop
                    End If

                    ' For a complete Equals condition, the prefix is followed directly by the
                    ' cleaned values.
                    retval = setstring & beginbracket

                Else
                    'Incomplete list conditional

                    Select Case bracket
                        Case AppEnums.EncodingChoice.Unicode
                            ' The incomplete form keeps the same name and operator prefix as the
                            ' complete form but ends with entry 244240 in place of values.
                            retval = x.VarName & reststring & StringTable.ReadString(244240)

                        Case AppEnums.EncodingChoice.Ansi
                            retval = ChartHelpers.TruncateToDefaultLength(x.VarName, 20) & reststring & StringTable.ReadString(244240)

                        Case AppEnums.EncodingChoice.Utf8, AppEnums.EncodingChoice.Ascii
                            retval = Trim(reststring) & StringTable.ReadString(244240)
                    End Select

                End If

            ' The two range operators are looked up independently from the same six-way table. A
            ' RangeLogic value outside these six cases leaves its operator text empty.
            Case AppEnums.ConditionKind.Range

                Select Case x.RangeLogic1
                    Case AppEnums.RangeOperator.LessThan
                        reststring = StringTable.ReadString(566560)

                    Case AppEnums.RangeOperator.EqualTo
                        reststring = StringTable.ReadString(1415700)

                    Case AppEnums.RangeOperator.Between
                        reststring = StringTable.ReadString(997037)

                    Case AppEnums.RangeOperator.GreaterThan
                        reststring = StringTable.ReadString(1415709)

                    Case AppEnums.RangeOperator.NotEqualTo
                        reststring = StringTable.ReadString(306230)

                    Case AppEnums.RangeOperator.Contains
                        reststring = StringTable.ReadString(1415718)
                End Select

                ' This maps RangeLogic2 with the same entries as RangeLogic1. Its result is used
                ' for the second comparison, and also alone when only RangeValue2 is set.
                Select Case x.RangeLogic2
                    Case AppEnums.RangeOperator.LessThan
                        rangeval1 = StringTable.ReadString(566560)

                    Case AppEnums.RangeOperator.EqualTo
                        rangeval1 = StringTable.ReadString(1415700)

                    Case AppEnums.RangeOperator.Between
                        rangeval1 = StringTable.ReadString(997037)

                    Case AppEnums.RangeOperator.GreaterThan
                        rangeval1 = StringTable.ReadString(1415709)

                    Case AppEnums.RangeOperator.NotEqualTo
                        rangeval1 = StringTable.ReadString(306230)

                    Case AppEnums.RangeOperator.Contains
                        rangeval1 = StringTable.ReadString(1415718)
                End Select

                'Complete range conditional
                If x.RangeValue1 <> "" Or x.RangeValue2 <> "" Then
                    ' When RangeValue1 is set, the first comparison is built from it; otherwise
                    ' the branch below builds only the second comparison.
                    If x.RangeValue1 <> "" Then
                        Select Case bracket
                            Case AppEnums.EncodingChoice.Unicode
                                retval = x.VarName & reststring
                            Case AppEnums.EncodingChoice.Ansi
                                retval = ChartHelpers.TruncateToDefaultLength(x.VarName, 20) & reststring
                            Case AppEnums.EncodingChoice.Utf8, AppEnums.EncodingChoice.Ascii
                                retval = Trim(reststring)
                        End Select

                        retval &= x.RangeValue1

                        ' A RangeCombineType that is neither And nor Or returns the first
                        ' comparison alone, even if RangeValue2 is also set.
                        If x.RangeCombineType = AppEnums.CombineType.And Then
                            rangelogic = StringTable.ReadString(1382009) 'Use And

                        ElseIf x.RangeCombineType = AppEnums.CombineType.Or Then
                            rangelogic = StringTable.ReadString(1415567) 'Use Or

                        Else
                            Return retval

                        End If

                        ' When RangeValue2 is also set, the two comparisons are joined. For
                        ' example, with Unicode, VarName "Age", values "18" and "65", and And, the
                        ' result is entry 37525, then "Age" with op1 and "18", then entry 37224
                        ' and the And text. It continues with entry 37525, "Age" with op2 and
                        ' "65", and entry 37224. If RangeValue2 is empty, the first comparison is
                        ' returned unwrapped.
                        If x.RangeValue2 <> "" Then
                            Select Case bracket
                                Case AppEnums.EncodingChoice.Unicode
                                    retval = StringTable.ReadString(37525) & retval & StringTable.ReadString(37224) & rangelogic & StringTable.ReadString(37525) & x.VarName & rangeval1 & x.RangeValue2 & StringTable.ReadString(37224)
                                Case AppEnums.EncodingChoice.Ansi
                                    retval = StringTable.ReadString(37525) & retval & StringTable.ReadString(37224) & rangelogic & StringTable.ReadString(37525) & ChartHelpers.TruncateToDefaultLength(x.VarName, 20) & rangeval1 & x.RangeValue2 & StringTable.ReadString(37224)
                                Case AppEnums.EncodingChoice.Utf8, AppEnums.EncodingChoice.Ascii
                                    ' In the Utf8/Ascii form the name is also left out of the
                                    ' second comparison, and the combine text is trimmed as well.
                                    retval = StringTable.ReadString(37525) & retval & StringTable.ReadString(37224) & Trim(rangelogic) & StringTable.ReadString(37525) & Trim(rangeval1) & x.RangeValue2 & StringTable.ReadString(37224)
                            End Select
                        End If

                    Else
                        ' When only RangeValue2 is set, a single comparison is written with the
                        ' second operator, with no wrapping or combine text.
                        Select Case bracket
                            Case AppEnums.EncodingChoice.Unicode
                                retval = x.VarName & rangeval1
                            Case AppEnums.EncodingChoice.Ansi
                                retval = ChartHelpers.TruncateToDefaultLength(x.VarName, 20) & rangeval1
                            Case AppEnums.EncodingChoice.Utf8, AppEnums.EncodingChoice.Ascii
                                retval = Trim(rangeval1)
                        End Select

                        retval &= x.RangeValue2

                    End If

                Else
                    'Incomplete range conditional
                    Select Case bracket
                        ' An incomplete range uses only the first operator, followed by the same
                        ' trailing entry as an incomplete Equals.
                        Case AppEnums.EncodingChoice.Unicode
                            retval = x.VarName & reststring & StringTable.ReadString(244240)
                        Case AppEnums.EncodingChoice.Ansi
                            retval = ChartHelpers.TruncateToDefaultLength(x.VarName, 20) & reststring & StringTable.ReadString(244240)
                        Case AppEnums.EncodingChoice.Utf8, AppEnums.EncodingChoice.Ascii
                            retval = Trim(reststring) & StringTable.ReadString(244240)
                    End Select
                End If

            ' Ansi is the only choice that replaces a blank or whitespace-only AdvancedString with
            ' a string-table entry; the other choices return AdvancedString unchanged.
            Case AppEnums.ConditionKind.List
                'We just take the string from Advanced String unless it is blank
                Select Case bracket
                    Case AppEnums.EncodingChoice.Unicode
                        retval = x.AdvancedString
                    Case AppEnums.EncodingChoice.Ansi
                        If Trim(x.AdvancedString) = "" Then
                            retval = StringTable.ReadString(1415727)
                        Else
                            retval = x.AdvancedString
                        End If
                    Case AppEnums.EncodingChoice.Utf8
                        retval = x.AdvancedString
                    Case AppEnums.EncodingChoice.Ascii
                        retval = x.AdvancedString
                End Select

        End Select

        ' Branches that matched no inner case reach here with whatever retval held, which may be
        ' "".
        Return retval

    End Function

End Module
End Namespace
