' Formats factor values for report cells. ResolveFactorValue picks the variable's format-based
' text, its label, or a label paired with the raw value, depending on displayMode, and returns the
' parts through ByRef parameters. BuildFactorText calls it with label splitting off and joins the
' two parts with a separator string, ordering them by column index. Factors whose inputtype is
' nonzero pass through unchanged. InitializeBuffers sizes the context arrays separately.
Namespace Reporting
Module FactorEvaluator
    Public Sub InitializeBuffers(ByRef context As Constants.PageSetupType)

        ' ReDim without Preserve gives Counts three elements and Indices and Names eighteen each,
        ' discarding any earlier contents.
        ReDim context.Counts(2)
        ReDim context.Indices(17)
        ReDim context.Names(17)

    End Sub
    Public Sub ResolveFactorValue(ByRef value As Object, ByRef factor As Factors.FactorType, ByRef displayMode As Integer, ByRef splitLabel As Integer, ByRef formattedValue As Object, ByRef multiValueStart As Object)

        'returns formatted value and multi-value start

        multiValueStart = Nothing
        If factor.inputtype = 0 Then 'variables and r expressions
            Select Case displayMode
                Case 0 'lev
                    formattedValue = ListSamples.FormatByVariantType(value, factor.Var.Format, factor.Var.DataType)
                Case 1

                    Dim labelText = LabelFormatter.GetFactorLabel(value, factor)
                    ' An empty label falls back to the variable's format-based text.
                    If labelText = "" Then
                        labelText = ListSamples.FormatByVariantType(value, factor.Var.Format, factor.Var.DataType)
                    End If

                    ' When splitLabel is nonzero, SplitTextInHalf fills both outputs; otherwise
                    ' the whole label goes into formattedValue.
                    If splitLabel Then
                        ListSamples.SplitTextInHalf(labelText, formattedValue, multiValueStart)
                    Else
                        multiValueStart = Nothing
                        formattedValue = labelText
                    End If

                Case Else

                    ' The raw value is kept as the second part only while a label exists; with no
                    ' label, the formatted raw value stands alone and multiValueStart is cleared.
                    multiValueStart = value
                    formattedValue = LabelFormatter.GetFactorLabel(value, factor) 'v or r
                    If formattedValue = "" Then
                        formattedValue = ListSamples.FormatByVariantType(value, factor.Var.Format, factor.Var.DataType)
                        multiValueStart = Nothing
                    End If

            End Select

        Else

            formattedValue = value

        End If

    End Sub

    Public Function BuildFactorText(ByRef value As Object, ByRef factor As Factors.FactorType, ByRef displayMode As Integer, ByRef columnIndex As Integer)

        'returns formatted output value for input cell

        Dim formattedValue, multiValueStart

        'the input value must always be text if it contains ""

        If factor.inputtype = 0 Then 'variables and r expressions
            ' splitLabel is passed as 0, so mode 1 never splits here.
            ResolveFactorValue(value, factor, displayMode, 0, formattedValue, multiValueStart)
            Select Case displayMode
                Case 0, 1
                    BuildFactorText = formattedValue
                Case Else
                    ' Column 0 puts the raw value first, e.g. 5, then the separator, then the
                    ' label; other columns put the label first.
                    If columnIndex = 0 Then 'c index is zero
                        If multiValueStart > "" Then
                            BuildFactorText = multiValueStart & StringTable.ReadString(50523) & formattedValue
                        Else
                            BuildFactorText = formattedValue
                        End If
                    Else
                        If multiValueStart > "" Then
                            BuildFactorText = formattedValue & StringTable.ReadString(50523) & multiValueStart
                        Else
                            BuildFactorText = formattedValue
                        End If
                    End If
            End Select

        Else

            BuildFactorText = value 'number text html !

        End If

    End Function

End Module
End Namespace
