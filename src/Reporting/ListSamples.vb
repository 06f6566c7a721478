' Formats numbers and dates for report display, builds the number patterns those formatters
' recognise, and supplies string helpers for replacing, splitting, wrapping and trimming text,
' along with text bar gauges, format preview lists and compressed position ranges. FormatVariant
' dispatches by data kind to SafeFormatDouble, SafeFormatDate or FormatByVariantType, and
' FormatByVariantType hands numbers to FormatNumberValue, where a few exact magnitudes become
' empty or stored text before any pattern applies. The replace helpers converge on
' ReplaceWithMode, the removal helpers on RemoveAllOccurrences, and MeasureLineCount reuses
' WrapTextMeasured. BuildRangeString prepares offsets and labels for BuildRangeText, while
' ParseRanges expands range text into a numbers array. The module keeps no state of its own; it
' reads GlobalSettings and the shared StringTable for patterns, labels and separators.
Namespace Reporting
Module ListSamples
    ''' <summary>
    ''' Formats a cell value according to its data kind. Numeric kinds go through FormatNumberValue,
    ''' and the date kind goes through Format once the value is a Date. An empty pattern returns the
    ''' value untouched.
    ''' </summary>
    Public Function FormatByVariantType(ByRef value As Object, ByRef formatText As String, ByVal kind As Values.DataKind) As Object
        Dim status As Integer, number As Double
        Dim result As Object
        If Len(formatText) > 0 Then
            Select Case kind
                Case Values.DataKind.Primary, Values.DataKind.Secondary
                    ' Non-numeric values of the two numeric kinds are passed back as they came, so
                    ' text cells survive unformatted.
                    If IsNumeric(value) Then
                        ' ConvertToDouble fills number through its ByRef argument before
                        ' FormatNumberValue applies the sentinel checks and pattern rules.
                        SpecialFunctions.ConvertToDouble(value, number, status)
                        result = FormatNumberValue(number, formatText)
                    Else
                        result = value
                    End If

                Case Values.DataKind.Tertiary
                    Dim dateValue As Object = value
                    ' A value that is already a Date is formatted directly. Anything else is first
                    ' run through ConvertCellValue and is formatted only if the result passes
                    ' IsDateValue; otherwise the converted value, not the original, is returned.
                    If VarType(dateValue) <> VariantType.Date Then
                        dateValue = FormatParser.ConvertCellValue(dateValue, Values.DataKind.Tertiary)
                        If ProcDataHelpers.IsDateValue(dateValue) Then
                            result = Format(dateValue, formatText)
                        Else
                            result = dateValue
                        End If
                    Else
                        result = Format(dateValue, formatText)
                    End If

            End Select
            ' A kind outside the listed cases leaves result unassigned, so Nothing is returned for
            ' it.
            Return result
        End If
        result = value
        Return result
    End Function

    ''' <summary>
    ''' Builds a number pattern for a decimal count. A count of 0 picks one of two stored patterns
    ''' (mode 0 versus any other mode), and 1 gives nine '#' plus a stored string. A count of 2 or
    ''' more gives nine '#', another stored string and decimals minus one '0' characters, so 3
    ''' decimals ends in two zeros. A negative count reaches Case Else, where New String throws for
    ''' the negative length.
    ''' </summary>
    Public Function BuildDigitPattern(ByRef decimals As Integer, ByRef mode As Integer) As String

        Select Case decimals
            Case 0
                If mode = 0 Then
                    ' The two decimals-0 patterns are the same stored strings FormatNumberValue
                    ' and FormatScaledValue test for. There they switch to a pattern-free Format
                    ' call in double or single precision instead of applying the text as a
                    ' pattern.
                    BuildDigitPattern = StringTable.ReadString(2885)
                Else
                    BuildDigitPattern = StringTable.ReadString(181898)
                End If
            Case 1
                BuildDigitPattern = New String("#"c, 9) & StringTable.ReadString(5922)
            Case Else
                BuildDigitPattern = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, decimals - 1)
        End Select

    End Function

    ''' <summary>
    ''' Same shape as BuildDigitPattern but keyed by the _Decimals enum. All gives the
    ''' mode-dependent marker patterns, and every other member starts with nine '#' plus a stored
    ''' string. Members valued above 1 add another stored string and further '#' characters, so
    ''' extra places are optional digits rather than fixed zeros.
    ''' </summary>
    Public Function BuildDecimalsPattern(ByRef decimals As ZENDEZO.Enums._Decimals, ByRef mode As Integer) As String

        Select Case decimals
            Case ZENDEZO.Enums._Decimals.All
                If mode = 0 Then
                    BuildDecimalsPattern = StringTable.ReadString(2885)
                Else
                    BuildDecimalsPattern = StringTable.ReadString(181898)
                End If
            Case Else
                BuildDecimalsPattern = New String("#"c, 9) & StringTable.ReadString(5922)
                ' The enum is compared by its underlying number, so a member valued 3 appends two
                ' '#' characters after the stored string.
                If decimals > 1 Then
                    BuildDecimalsPattern = BuildDecimalsPattern & StringTable.ReadString(201514) & New String("#"c, decimals - 1)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Returns a pattern for a level and also writes a decimal count back through the ByRef
    ''' decimals argument, which callers read after the call. Levels 0 and 1 reuse the two marker
    ''' patterns, and level 2 matches BuildDigitPattern's one-decimal result. Level 3 and above
    ''' append level minus two zeros, so level 5 gives three. A negative level makes New String
    ''' throw.
    ''' </summary>
    Public Function BuildPatternForLevel(ByRef level As Integer, ByRef decimals As Integer) As String

        Select Case level
            Case 0
                ' Level 0 reports 2 decimals even though its pattern is the marker that
                ' FormatNumberValue turns into single-precision output without a pattern.
                decimals = 2
                BuildPatternForLevel = StringTable.ReadString(181898)
            Case 1
                decimals = 0
                BuildPatternForLevel = StringTable.ReadString(2885)
            Case 2
                decimals = 2
                BuildPatternForLevel = New String("#"c, 9) & StringTable.ReadString(5922)
            Case Else
                decimals = 2
                BuildPatternForLevel = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, level - 2)
        End Select
    End Function

    ''' <summary>
    ''' Maps indexes 0 to 14 to fixed stored labels, and every other index, including negatives, to
    ''' one fallback label. The first five labels are the same strings FillListBox adds first for
    ''' kind 0 when not extended, so indexes 0 to 4 line up with that list's positions.
    ''' </summary>
    Public Function GetLabelForIndex(ByRef index As Integer) As String
        Dim pattern As String = ""

        Select Case index
            Case 0
                pattern = StringTable.ReadString(5922)
            Case 1
                pattern = StringTable.ReadString(119942)
            Case 2
                pattern = StringTable.ReadString(560258)
            Case 3
                pattern = StringTable.ReadString(293613)
            Case 4
                pattern = StringTable.ReadString(560267)
            Case 5
                pattern = StringTable.ReadString(560280)
            Case 6
                pattern = StringTable.ReadString(560295)
            Case 7
                pattern = StringTable.ReadString(560312)
            Case 8
                pattern = StringTable.ReadString(560331)
            Case 9
                pattern = StringTable.ReadString(560352)
            Case 10
                pattern = StringTable.ReadString(560375)
            Case 11
                pattern = StringTable.ReadString(560400)
            Case 12
                pattern = StringTable.ReadString(560427)
            Case 13
                pattern = StringTable.ReadString(560456)
            Case 14
                pattern = StringTable.ReadString(560487)
            Case Else
                pattern = StringTable.ReadString(560520)
        End Select
        GetLabelForIndex = pattern
    End Function

    ''' <summary>
    ''' For zero decimals, mode 2 selects the single-precision marker and every other mode the
    ''' double-precision marker. BuildDigitPattern instead gives the single-precision marker for any
    ''' non-zero mode, so mode 1 yields different patterns in the two functions. Any non-zero count,
    ''' negative included, is passed on as decimals minus one to CurveFitting.BuildNumberMask.
    ''' </summary>
    Public Function BuildZeroPattern(ByRef decimals As Integer, ByRef mode As Integer) As String
        If decimals = 0 Then
            If mode = 2 Then
                BuildZeroPattern = StringTable.ReadString(181898)
            Else
                BuildZeroPattern = StringTable.ReadString(2885)
            End If
        Else
            BuildZeroPattern = CurveFitting.BuildNumberMask(decimals - 1, 20, True)
        End If
    End Function

    ''' <summary>
    ''' Turns a value into display text through a fixed order of tests. Two magnitude sentinels give
    ''' an empty string, and three other exact values map to stored strings. After that a non-empty
    ''' pattern is applied, with the two marker patterns meaning pattern-free output in single or
    ''' double precision. Magnitudes of 1E+15 and above ignore a custom pattern, so 2E+15 is written
    ''' in general format while 1234.5 gets the pattern. Non-numeric values are formatted without a
    ''' pattern, and DBNull gives an empty string.
    ''' </summary>
    Public Function FormatNumberValue(ByRef value As Object, ByRef formatText As String) As String
        If IsNumeric(value) Then
            ' The Object is converted implicitly, so a string that IsNumeric accepts becomes its
            ' Double value here.
            Dim number As Double = value
            ' These are exact equality tests on Double. Only values stored as exactly these
            ' literals match; a near value such as 1.69E+308 is formatted normally.
            If number = -1.7E+308 Or number = 1.7E+308 Then
                FormatNumberValue = ""
            ElseIf number = 9.876E+300 Then
                FormatNumberValue = StringTable.ReadString(560555)
            ElseIf number = -9.876E+300 Then
                FormatNumberValue = StringTable.ReadString(560574)
            ElseIf number = 9.8888E+300 Then
                FormatNumberValue = StringTable.ReadString(293624)
            ElseIf formatText > "" Then
                If formatText = StringTable.ReadString(181898) Then
                    ' CSng keeps only about seven significant digits before formatting, so this
                    ' marker shortens long fractions.
                    FormatNumberValue = Format(CSng(number), "")
                ElseIf formatText = StringTable.ReadString(2885) Then
                    FormatNumberValue = Format(number, "")
                ElseIf Math.Abs(number) < 1.0E+15 Then
                    FormatNumberValue = Format(number, formatText)
                Else
                    FormatNumberValue = Format(number, "")
                End If
            Else
                ' With no pattern, the implicit assignment converts the Double to String with
                ' default formatting.
                FormatNumberValue = number
            End If
        ElseIf Not IsDBNull(value) Then
            FormatNumberValue = Format(value, "")
        Else
            FormatNumberValue = ""
        End If

    End Function

    ''' <summary>
    ''' Variant of FormatNumberValue in which the caller sets the magnitude cut-off. A value whose
    ''' absolute size exceeds limit is written in single-precision general format instead of with
    ''' the pattern; with limit 1000, the value 1000 uses the pattern and 1000.5 does not. Only the
    ''' negative sentinel -1.7E+308 is blanked here, so +1.7E+308 goes on to the pattern branches.
    ''' </summary>
    Public Function FormatScaledValue(ByVal limit As Double, ByRef value As Object, ByRef formatText As String) As String
        If IsNumeric(value) Then
            Dim number As Double = value
            If number = -1.7E+308 Then
                FormatScaledValue = ""
            ElseIf number = 9.876E+300 Then
                FormatScaledValue = StringTable.ReadString(560555)
            ElseIf number = -9.876E+300 Then
                FormatScaledValue = StringTable.ReadString(560574)
            ElseIf number = 9.8888E+300 Then
                FormatScaledValue = StringTable.ReadString(293624)
            ElseIf formatText > "" Then

                If formatText = StringTable.ReadString(181898) Then
                    FormatScaledValue = Format(CSng(number), "")
                ElseIf formatText = StringTable.ReadString(2885) Then
                    FormatScaledValue = Format(number, "")
                Else
                    If Math.Abs(number) > limit Then
                        FormatScaledValue = Format(CSng(number), "")
                    Else
                        FormatScaledValue = Format(number, formatText)
                    End If
                End If

            Else
                FormatScaledValue = number

            End If
        ElseIf Not IsDBNull(value) Then
            FormatScaledValue = Format(value, "")
        Else
            FormatScaledValue = ""
        End If

    End Function

    ''' <summary>
    ''' Removes one trailing copy of suffix, not repeated copies, so 'abab' with suffix 'ab' gives
    ''' 'ab'. An empty suffix, or a text shorter than the suffix, returns text unchanged.
    ''' </summary>
    Public Function TrimSuffix(ByVal suffix As String, ByVal text As String) As String
        Dim suffixLength As Integer, textLength As Integer

        TrimSuffix = text
        suffixLength = Len(suffix)
        If suffixLength = 0 Then Exit Function
        textLength = Len(TrimSuffix)
        If textLength >= suffixLength Then
            If Right(TrimSuffix, suffixLength) = suffix Then
                If textLength = suffixLength Then
                    TrimSuffix = ""
                Else
                    TrimSuffix = Left(TrimSuffix, textLength - suffixLength)
                End If
            End If
        End If

    End Function

    Public Function ChooseString(ByVal selector As Integer, ByVal whenZero As String, ByVal otherwise As String) As String

        If selector = 0 Then
            Return whenZero
        Else
            Return otherwise
        End If

    End Function

    Public Function ChooseInt(ByVal selector As Integer, ByVal whenZero As Integer, ByVal otherwise As Integer) As Integer

        If selector = 0 Then
            Return whenZero
        Else
            Return otherwise
        End If

    End Function

    ''' <summary>
    ''' Nothing and single characters come back as given. An empty string goes through the array
    ''' path and returns a new empty string.
    ''' </summary>
    Public Function ReverseString(ByVal text As String) As String

        If text Is Nothing Then
            Return text
        End If

        If Len(text) = 1 Then
            Return text
        End If

        Dim characters As Char() = text.ToCharArray()
        System.Array.Reverse(characters)
        Return New String(characters)

    End Function

    ''' <summary>
    ''' Picks between two patterns by magnitude: absolute values below 1 use smallFormat and the
    ''' rest use largeFormat, so 0.25 gets smallFormat and -3 gets largeFormat. The marker tests and
    ''' the empty check look only at smallFormat. Comparisons run late-bound on the Object, so
    ''' numeric strings are compared by value.
    ''' </summary>
    Public Function FormatObjectValue(ByRef value As Object, ByRef smallFormat As String, ByRef largeFormat As String) As String
        If IsNumeric(value) Then
            If value = -1.7E+308 Then
                FormatObjectValue = ""
            ElseIf value = 9.876E+300 Then
                FormatObjectValue = StringTable.ReadString(560555)
            ElseIf value = -9.876E+300 Then
                FormatObjectValue = StringTable.ReadString(560574)
            ElseIf value = 9.8888E+300 Then
                FormatObjectValue = StringTable.ReadString(293624)
            ElseIf CStr(value) > "" Then
                ' With an empty smallFormat the value is returned as its string form, whatever
                ' largeFormat holds.
                If smallFormat > "" Then
                    If smallFormat = StringTable.ReadString(181898) Then
                        FormatObjectValue = Format(CSng(value), "")
                    ElseIf smallFormat = StringTable.ReadString(2885) Then
                        FormatObjectValue = Format(value, "")
                    Else
                        If Math.Abs(value) < 1.0 Then
                            FormatObjectValue = Format(value, smallFormat)
                        Else
                            FormatObjectValue = Format(value, largeFormat)
                        End If
                    End If
                Else
                    FormatObjectValue = value
                End If
            Else
                FormatObjectValue = ""
            End If

        ElseIf Not IsDBNull(value) Then
            ' Non-numeric values other than DBNull are returned as their string form. DBNull
            ' reaches no assignment, so the function returns Nothing for it rather than an empty
            ' string.
            FormatObjectValue = value
        End If

    End Function

    ''' <summary>
    ''' Formats a Double with a pattern and blanks the -1.7E+308 sentinel. On any exception from
    ''' Format it returns the number's default string form instead of propagating the error.
    ''' </summary>
    Public Function SafeFormatDouble(ByVal value As Double, ByVal formatText As String) As String

        Dim result As String = ""
        Try

            If value <> -1.7E+308 Then
                Select Case True

                    Case Else
                        result = Format(value, formatText)

                End Select
            End If
        Catch ex As Exception
            ' Assigning the Double to the String result converts it with default formatting, so a
            ' bad pattern still yields readable text.
            result = value
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Date counterpart of SafeFormatDouble. Date.MinValue, which is also the default of an
    ''' unassigned Date, gives an empty string, and a Format failure falls back to the date's
    ''' default string form.
    ''' </summary>
    Public Function SafeFormatDate(ByVal value As Date, ByVal formatText As String) As String

        Dim result As String = ""
        Try

            If value <> Date.MinValue Then
                Select Case True

                    Case Else
                        result = Format(value, formatText)

                End Select
            End If
        Catch ex As Exception
            result = value
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Chooses a formatter from settings.VarDataType and the output pattern strings. Two stored
    ''' marker values in OutNumberFormatString or OutDateFormatString route to
    ''' LabelFormatter.FormatValueWithLabel or to FormatByVariantType with VarFormat. Any other text
    ''' is used as a pattern through SafeFormatDouble or SafeFormatDate. Unmatched kinds and
    ''' non-numeric Primary values keep the starting text, and any exception returns the value's own
    ''' string form.
    ''' </summary>
    Public Function FormatVariant(ByVal value As Object, ByVal settings As LegendStructures.NumberFormatStructure) As String

        ' The value's implicit string form is the result for every path that does not assign a new
        ' one.
        Dim result As String = value
        Try

            Select Case settings.VarDataType

                Case Values.DataKind.Primary
                    If IsNumeric(value) Then
                        Select Case True

                            Case settings.OutNumberFormatString = StringTable.ReadString(560593)
                                result = LabelFormatter.FormatValueWithLabel(value, settings)
                            Case settings.OutNumberFormatString = StringTable.ReadString(560620)
                                result = FormatByVariantType(value, settings.VarFormat, settings.VarDataType)
                            Case Else
                                result = SafeFormatDouble(value, settings.OutNumberFormatString)

                        End Select

                    End If

                Case Values.DataKind.Tertiary
                    Select Case True

                        Case settings.OutDateFormatString = StringTable.ReadString(560593)
                            result = LabelFormatter.FormatValueWithLabel(value, settings)
                        Case settings.OutDateFormatString = StringTable.ReadString(560620)
                            ' On the VarFormat route, an empty VarFormat falls back to a stored
                            ' default date pattern. FormatByVariantType then receives a Date and
                            ' formats it directly with that pattern.
                            If ProcDataHelpers.IsDateValue(value) Then
                                Dim dateValue As Object = CDate(value)
                                Dim dateFormat As String = If(settings.VarFormat = "", StringTable.ReadString(383032), settings.VarFormat)
                                result = FormatByVariantType(dateValue, dateFormat, settings.VarDataType)
                            ElseIf IsNumeric(value) Then
                                ' Numbers are read as OLE Automation dates: the integer part
                                ' counts days from the standard base day and the fraction is the
                                ' time of day, so a fraction of .5 means noon.
                                Dim dateValue As Object = DateTime.FromOADate(value)
                                Dim dateFormat As String = If(settings.VarFormat = "", StringTable.ReadString(383032), settings.VarFormat)
                                result = FormatByVariantType(dateValue, dateFormat, settings.VarDataType)
                            End If
                        Case Else
                            ' Strings that IsDateValue accepts are passed to SafeFormatDate, whose
                            ' Date parameter converts them implicitly.
                            If ProcDataHelpers.IsDateValue(value) Then
                                result = SafeFormatDate(value, settings.OutDateFormatString)
                            ElseIf IsNumeric(value) Then
                                result = SafeFormatDate(DateTime.FromOADate(value), settings.OutDateFormatString)
                            End If

                    End Select

                Case Values.DataKind.Secondary
                    ' Secondary values are changed only by the label route; with any other output
                    ' pattern, or a non-numeric value, they stay as their original text.
                    If settings.OutNumberFormatString = StringTable.ReadString(560593) Then
                        If IsNumeric(value) Then
                            result = LabelFormatter.FormatValueWithLabel(value, settings)
                        End If
                    End If
            End Select
        Catch ex As Exception
            result = value
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Pattern-only overload without the marker routes. Numeric Primary values go to
    ''' SafeFormatDouble, and Tertiary values that are dates or numbers go to SafeFormatDate, with
    ''' numbers read as OLE Automation dates. Every other case jumps straight to the return, keeping
    ''' the value's string form.
    ''' </summary>
    Public Function FormatVariant(ByVal value As Object, ByVal kind As Values.DataKind, ByVal formatText As String) As String

        Dim result As String = value
        Try

            Select Case kind

                Case Values.DataKind.Primary
                    If IsNumeric(value) Then
                        Select Case True

                            Case Else
                                result = SafeFormatDouble(value, formatText)

                        End Select

                    Else
                        GoTo Finish
                    End If

                Case Values.DataKind.Tertiary
                    If ProcDataHelpers.IsDateValue(value) Then

                        result = SafeFormatDate(value, formatText)
                    ElseIf IsNumeric(value) Then
                        result = SafeFormatDate(DateTime.FromOADate(value), formatText)
                    Else
                        GoTo Finish
                    End If

                Case Values.DataKind.Secondary
                    GoTo Finish
            End Select
        Catch ex As Exception
            result = value
        End Try

Finish:

        Return result

    End Function

    ''' <summary>
    ''' Derives a decimal count from the panel at index and writes the resulting pattern into the
    ''' ByRef pattern argument. The count comes from V(0), or from D(0) when V(0)'s string form is
    ''' empty. A positive count gives a stored prefix followed by that many zeros, zero gives one
    ''' stored string, and a negative count gives an empty pattern.
    ''' </summary>
    Public Sub AppendPanelPadding(ByRef index As Integer, ByRef panels() As Reporting2.PanelObjType, ByRef pattern As String)
        Dim decimals As Integer
        If CStr(panels(index).V(0)) = "" Then
            decimals = SpecialFunctions.ToDouble2(panels(index).D(0))

        Else

            decimals = SpecialFunctions.ToDouble2(panels(index).V(0))

        End If

        If decimals > 0 Then
            pattern = StringTable.ReadString(560651) & New String("0"c, decimals)
        ElseIf decimals = 0 Then
            pattern = StringTable.ReadString(5922)
        Else
            pattern = ""
        End If

    End Sub

    ''' <summary>
    ''' Computes percent and its display text through ByRef outputs, and the order of tests matters.
    ''' A -1.7E+308 newValue is passed on first, mode 0 copies newValue, a -1.7E+308 base is passed
    ''' on, and a zero base copies newValue instead of dividing. Otherwise percent is newValue times
    ''' 100 over baseValue, so base 200 and new 50 give 25.
    ''' </summary>
    Public Sub ComputePercentChange(ByRef baseValue As Double, ByRef newValue As Double, ByRef mode As Integer, ByRef valueIndex As Integer, ByRef percentIndex As Integer, ByRef percent As Double, ByRef display As Object)

        If newValue = -1.7E+308 Then
            percent = -1.7E+308
        ElseIf mode = 0 Then
            percent = newValue
        ElseIf baseValue = -1.7E+308 Then
            percent = -1.7E+308
        ElseIf baseValue = 0 Then
            percent = newValue
        Else
            percent = newValue * 100 / baseValue
        End If

        ' Mode 1 formats with the RowHeaders pattern at percentIndex and adds a stored suffix;
        ' every other mode uses the pattern at valueIndex. FormatNumberValue blanks -1.7E+308, so
        ' a propagated sentinel displays as empty, or as the suffix alone in mode 1.
        If mode = 1 Then
            display = FormatNumberValue(percent, GlobalSettings.RowHeaders(percentIndex)) & StringTable.ReadString(29421)
        Else
            display = FormatNumberValue(percent, GlobalSettings.RowHeaders(valueIndex))
        End If

    End Sub

    ''' <summary>
    ''' StrDup with a String argument repeats only that string's first character. Depth 3 gives the
    ''' stored prefix followed by three copies of that character, depth 0 gives the prefix alone,
    ''' and a negative depth makes StrDup throw.
    ''' </summary>
    Public Function BuildIndent(ByVal depth As Integer) As String
        BuildIndent = StringTable.ReadString(201514) & StrDup(depth, StringTable.ReadString(5922))
    End Function

    Public Function SelectLevel(ByVal useTop As Boolean, ByVal level As Integer) As Integer
        Return If(useTop, 3, level)
    End Function

    Public Function GetYesNoMarker(ByVal isSet As Boolean) As String
        Return If(isSet, StringTable.ReadString(383184), StringTable.ReadString(5922))
    End Function

    ''' <summary>
    ''' Each Replace runs on the previous result, so the nine stored strings are substituted in this
    ''' fixed order. A later target can match text formed by an earlier substitution.
    ''' </summary>
    Public Function StripSpecialCharacters(ByVal text As String) As String

        Dim result As String = text
        result = Replace(result, StringTable.ReadString(28406), StringTable.ReadString(5922))
        result = Replace(result, StringTable.ReadString(20632), StringTable.ReadString(5922))
        result = Replace(result, StringTable.ReadString(20638), StringTable.ReadString(5922))
        result = Replace(result, StringTable.ReadString(28409), StringTable.ReadString(5922))
        result = Replace(result, StringTable.ReadString(20641), StringTable.ReadString(5922))
        result = Replace(result, StringTable.ReadString(28412), StringTable.ReadString(5922))
        result = Replace(result, StringTable.ReadString(28415), StringTable.ReadString(5922))
        result = Replace(result, StringTable.ReadString(20644), StringTable.ReadString(5922))
        result = Replace(result, StringTable.ReadString(93013), StringTable.ReadString(5922))

        Return result

    End Function

    ''' <summary>
    ''' When enabled, text becomes the original text, an opening stored string, the original text
    ''' again and a closing stored string, so the bracketed copy follows the plain one. When
    ''' disabled, text is left as it is.
    ''' </summary>
    Public Sub AppendBracketed(ByVal enabled As Boolean, ByRef text As String)
        If enabled Then
            text = text & StringTable.ReadString(383279) & text & StringTable.ReadString(37224)
        End If

    End Sub

    ''' <summary>
    ''' Joins part to text at the end or the front, with a stored separator when useSeparator is
    ''' set. A part equal to one particular stored string clears both part and separator, so text
    ''' stays unchanged in every branch. That stored string is also the first item FillCurrencyCombo
    ''' adds.
    ''' </summary>
    Public Sub AppendWithSeparator(ByVal part As String, ByVal useSeparator As Boolean, ByVal atEnd As Boolean, ByRef text As String)
        Dim separator As String = StringTable.ReadString(50523)
        If part = StringTable.ReadString(167297) Then
            part = ""
            separator = ""
        End If
        If atEnd Then
            If useSeparator Then
                text = text & separator & part
            Else
                text = text & part
            End If
        Else
            If useSeparator Then
                text = part & separator & text
            Else
                text = part & text
            End If
        End If

    End Sub

    Public Sub AppendSuffix(ByVal enabled As Boolean, ByRef text As String)
        If enabled Then
            text = text & StringTable.ReadString(383284)
        Else
            text = text & StringTable.ReadString(29421)
        End If
    End Sub
    ''' <summary>
    ''' The optional separator is the same stored string the wrapping and splitting routines place
    ''' between words. One of two stored strings is then appended depending on enabled.
    ''' </summary>
    Public Sub AppendFlags(ByVal enabled As Boolean, ByVal useSeparator As Boolean, ByRef text As String)
        If useSeparator Then
            text = text & StringTable.ReadString(50523)
        End If
        If enabled Then
            text = text & StringTable.ReadString(383289)
        Else
            text = text & StringTable.ReadString(383234)
        End If
    End Sub

    Public Sub LoadDefaultSizes(ByRef primarySize As Integer, ByRef secondarySize As Integer)
        primarySize = GlobalSettings.PrimaryFontInfo
        secondarySize = GlobalSettings.SecondaryFontInfo
    End Sub

    ''' <summary>
    ''' Repeats ReplaceWithMode with binary comparison until a pass leaves the text unchanged, so
    ''' shrinking replacements collapse fully. Replacing 'aa' with 'a' turns 'aaaa' into 'aa' on the
    ''' first pass and 'a' on the second, and the third pass confirms stability. There is no pass
    ''' limit, so the loop ends only when the replacement cannot keep recreating find.
    ''' </summary>
    Public Function ReplaceUntilStable(ByRef text As String, ByRef find As String, ByRef replacement As String) As String
        ''Find and replace text with different text repeatedly until the string no longer changes
        Dim mode As Integer
        Dim isStable As Integer
        Dim work As String
        Dim replaced As String
        work = text
        Do
            ' mode is reset before every call because ReplaceWithMode receives it ByRef.
            mode = 0
            ''don't trim - would remove intentional end spaces
            replaced = ReplaceWithMode(mode, work, find, replacement)
            If work = replaced Then
                isStable = 1
            Else
                isStable = 0
            End If
            work = replaced
        Loop While isStable <> 1
        ReplaceUntilStable = replaced
        replaced = ""
        work = ""
        Exit Function

    End Function

    ''' <summary>
    ''' Compares one character at a time, so find matches only when it is a single character;
    ''' replacement may be any length. An empty text is left unchanged; otherwise the rebuilt string
    ''' is written back through the ByRef argument.
    ''' </summary>
    Public Sub ReplaceCharacter(ByRef text As String, ByRef find As String, ByRef replacement As String)

        ''Find and replace a specified character with a different character in a string
        Dim character As String
        Dim result As String
        Dim position As Integer
        Dim textLength As Integer
        Dim work As String = text

        textLength = Len(work)
        If textLength > 0 Then
            result = ""

            For position = 1 To textLength
                character = Mid(work, position, 1)
                If character = find Then
                    character = replacement
                End If
                result = result & character
            Next position
            text = result
        End If
    End Sub

    Public Function ReplaceWithFallback(ByRef text As String, ByRef find As String, ByRef replacement As String, ByRef fallback As String) As String
        ''Find and replace a substring, using the fallback text when the replacement is empty
        Dim mode As Integer

        ' Both branches fix comparison mode 0, which ReplaceWithMode casts to
        ' CompareMethod.Binary, so matching is case-sensitive.
        If 0 < Len(replacement) Then
            mode = 0
            ReplaceWithFallback = ReplaceWithMode(mode, text, find, replacement)
        Else
            mode = 0
            ReplaceWithFallback = ReplaceWithMode(mode, text, find, fallback)
        End If

    End Function

    ''' <summary>
    ''' Works like ReplaceWithMode but takes no comparison argument, so InStr uses its default
    ''' binary comparison. Each search restarts just after the inserted replacement, so replacing
    ''' 'a' with 'aa' in 'aba' gives 'aabaa' rather than matching the new characters again.
    ''' </summary>
    Public Function ReplaceAll(ByRef text As String, ByRef find As String, ByRef replacement As String) As String
        ''Case-sensitive find and replace of every occurrence of a substring
        ''(Passed by reference to improve computation speed)
        Dim work As String = text
        Dim searchFrom As Integer
        Dim replaceLength As Integer
        Dim findLength As Integer
        replaceLength = Len(replacement)
        findLength = Len(find)
        searchFrom = 1
        Dim position As Integer
        position = InStr(searchFrom, work, find)
        ' The second condition stops the loop once fewer than findLength characters remain from
        ' searchFrom, so a match never runs past the end of the string.
        Do While position > 0 And searchFrom <= Len(work) - findLength + 1
            ' Left keeps everything before the match and Right keeps everything after it. For
            ' 'xabx' with find 'ab' at position 2, Right takes 4 - 2 - 2 + 1 = 1 character, giving
            ' 'x' & replacement & 'x'.
            work = Left(work, position - 1) & replacement & Right(work, Len(work) - position - findLength + 1)
            searchFrom = position + replaceLength
            position = InStr(searchFrom, work, find)
        Loop
        ReplaceAll = work
    End Function

    Public Function ReplaceWithMode(ByRef mode As Integer, ByRef text As String, ByRef find As String, ByRef replacement As String) As String
        ''Find and replace text with different text in a string
        ''INPUT:
        ''(Passed by reference to improve computation speed)
        ''Comparison method
        ''Search for text (0-length returns input string)
        ''Replace with text (do not test for null length value)
        ''OUTPUT:
        ''Revised string
        Dim searchFrom As Integer, findLength As Integer, replaceLength As Integer
        Dim position As Integer, work As String
        work = text
        If Len(work) > 0 Then
            findLength = Len(find)
            If findLength > 0 Then
                replaceLength = Len(replacement)
                ' mode is cast straight to CompareMethod, so 0 compares in binary and 1 compares
                ' as text, ignoring case.
                position = InStr(1, work, find, CType(mode, CompareMethod))
                If position > 0 Then
                    searchFrom = 1
                    ''found text must still be within the bounds of the string
                    Do While position > 0 And searchFrom <= (Len(work) - findLength + 1)
                        work = Left(work, position - 1) & replacement & Right(work, Len(work) - position - findLength + 1)
                        ' Starting the next search after the inserted replacement stops a
                        ' replacement that contains find from being matched again on this pass.
                        searchFrom = position + replaceLength
                        ''Find next instance
                        position = InStr(searchFrom, work, find, CType(mode, CompareMethod))
                    Loop
                End If
            End If
        ElseIf Len(find) = 0 Then

            ''main string is empty and so is the text to find
            work = replacement
        End If
        ' A non-empty text with an empty find, or an empty text with a non-empty find, comes back
        ' unchanged.
        ReplaceWithMode = work
        work = ""
        Exit Function

    End Function

    Public Sub RemoveAllOccurrences(ByRef text As String, ByRef find As String)
        ''Delete every occurrence of a substring from text
        Dim position As Integer
        Dim textLength As Integer
        textLength = Len(text)

        ' Empty or Nothing text is normalised to an empty string before any search.
        If textLength < 1 Then
            text = ""
            Exit Sub
        End If

        position = InStr(text, find)
        ' Each pass searches again from the start of the shortened text. An empty find, which
        ' InStr reports at position 1, matches nothing, as in ReplaceWithMode.
        Do Until position < 1 Or Len(find) < 1
            ' Each pass rescans the shortened text, so removals that join the pieces into a new
            ' match are removed too. Taking 'ab' out of 'aabb' leaves 'ab' and then an empty
            ' string.
            text = Left(text, position - 1) & Right(text, Len(text) - position - Len(find) + 1)
            position = InStr(text, find)
        Loop
    End Sub

    Public Sub ReplaceIfContains(ByRef text As String, ByVal find As String, ByVal replacement As String)
        ''Case-insensitive replace, only done when the text contains the find string
        Dim upperFind As String, upperText As String
        upperFind = UCase(find)
        upperText = UCase(text)
        ' The uppercase pre-check skips building a new string when there is nothing to replace.
        ' ReplaceIgnoreCase repeats the same uppercase search itself.
        If InStr(upperText, upperFind) > 0 Then text = ReplaceIgnoreCase(text, find, replacement)
    End Sub

    Public Function ReplaceIgnoreCase(ByVal text As String, ByVal find As String, ByVal replacement As String) As String
        ''Case-insensitive find-and-replace-all in a string using a character buffer
        ''OUTPUT:
        ''New replaced string

        Dim buffer() As Char
        Dim outIndex As Integer, growth As Integer, textLength As Integer
        Dim findLength As Integer = Len(find)
        textLength = Len(text)
        Dim replaceLength As Integer = Len(replacement)
        If findLength <= 0 Then
            Return text
        End If

        If textLength <= 0 Then
            Return text
        End If
        Dim position As Integer, matchIndex As Integer
        Dim upperFind As String
        Dim upperText As String = UCase(text)
        upperFind = UCase(find)
        ' growth estimates the extra room needed if every possible position were replaced, floored
        ' at zero when the replacement is shorter. With text length 4, find length 1 and
        ' replacement length 2, growth is 4, and New Char(8) allocates a buffer of 9 characters.
        growth = (textLength \ findLength) * (replaceLength - findLength)
        buffer = New Char(textLength + Math.Max(0, growth)) {}
        ' Matching runs on uppercase copies while characters are copied from the original text, so
        ' unmatched parts keep their case. IndexOf is zero-based here, unlike the InStr calls
        ' elsewhere in the module.
        matchIndex = upperText.IndexOf(upperFind, position)
        While matchIndex <> -1
            For k As Integer = position To matchIndex - 1
                buffer(outIndex) = text(k)
                outIndex += 1
            Next
            For k As Integer = 0 To replaceLength - 1
                buffer(outIndex) = replacement(k)
                outIndex += 1
            Next
            ' Skipping past the whole match means matches never overlap: 'aaa' with find 'aa'
            ' replaces only the first two characters.
            position = matchIndex + findLength
            matchIndex = upperText.IndexOf(upperFind, position)
        End While
        ' position stays 0 only when nothing matched, because every match moves it forward by at
        ' least the find length.
        If position = 0 Then
            ''Original return value if Find text has not been found once
            Return text
        End If
        For k As Integer = position To textLength - 1
            buffer(outIndex) = text(k)
            outIndex += 1
        Next
        Return New String(buffer, 0, outIndex)
    End Function

    ''' <summary>
    ''' Greedy word wrap by character count. Each word joins the current line with the stored
    ''' separator unless that would exceed maxChars, in which case it starts a new line. A word
    ''' longer than maxChars therefore still gets a line of its own and is never broken. Lines are
    ''' filled from index 1, and the array is sized to the word count without being trimmed, so
    ''' entries past lineCount stay empty.
    ''' </summary>
    Public Sub WrapText(ByRef maxChars As Integer, ByRef text As String, ByRef lineCount As Integer, ByRef lines() As String)
        ''Split sentence into array strings to fit inside a graphic panel size
        ''INPUT:
        ''number characters within graphic
        ''text to display/print
        ''OUTPUT:
        ''number strings return
        ''array strings

        Dim index As Integer, wordCount As Integer
        Dim candidate As String
        Dim work As String
        Dim words As String() = Nothing
        work = Trim(text)
        wordCount = SeriesModule.SplitOnSpaces(work, words)
        ReDim lines(wordCount)
        ' lineCount starts at 1 even when the text contains no words.
        lineCount = 1
        For index = 1 To wordCount
            If Len(lines(lineCount)) = 0 Then
                lines(lineCount) = words(index)
            Else
                candidate = lines(lineCount) & StringTable.ReadString(50523) & words(index)
                If Len(candidate) > maxChars Then
                    lineCount = lineCount + 1
                    lines(lineCount) = words(index)
                Else
                    lines(lineCount) = candidate
                End If
            End If
        Next index
    End Sub

    ''' <summary>
    ''' Same greedy wrap as WrapText, but each candidate's rendered width is tested with
    ''' Graphics.MeasureString in the given font. lines is trimmed afterwards so its upper bound
    ''' equals lineCount.
    ''' </summary>
    Public Sub WrapTextMeasured(ByVal maxWidth As Single, ByRef text As String, ByRef lineCount As Integer, ByRef lines() As String, ByRef canvas As Graphics, ByRef textFont As Font)
        ''Split sentence into array strings to fit inside a graphic panel width
        ''INPUT:
        ''width within graphic
        ''text to display/print
        ''OUTPUT:
        ''number strings return
        ''array strings

        Dim index As Integer
        Dim candidate As String
        Dim work As String
        Dim wordCount As Integer
        Dim words As String() = Nothing
        work = Trim(text)
        ''Find maximum number of array strings which can be built of different text strings
        wordCount = SeriesModule.SplitOnSpaces(work, words)
        ReDim lines(wordCount)
        lineCount = 1
        For index = 1 To wordCount
            If Len(lines(lineCount)) = 0 Then
                lines(lineCount) = words(index)
            Else
                candidate = lines(lineCount) & StringTable.ReadString(50523) & words(index)
                ''Testing with measured graphic width
                If canvas.MeasureString(candidate, textFont).Width > maxWidth Then
                    lineCount = lineCount + 1
                    lines(lineCount) = words(index)
                Else
                    lines(lineCount) = candidate
                End If
            End If
        Next index
        ReDim Preserve lines(lineCount)
    End Sub

    ''' <summary>
    ''' Wraps into a throwaway array and returns only the count, so the measurement follows the same
    ''' rules WrapTextMeasured applies when text is laid out.
    ''' </summary>
    Public Function MeasureLineCount(ByVal maxWidth As Single, ByRef text As String, ByRef canvas As Graphics, ByRef textFont As Font) As Integer
        ''Only the number of lines is needed; no drawing is done
        Dim lines() As String = Nothing
        Dim lineCount As Integer
        WrapTextMeasured(maxWidth, text, lineCount, lines, canvas, textFont)
        Return lineCount
    End Function

    ''' <summary>
    ''' Character-count wrap like WrapText, except that every line after the first begins with a
    ''' stored prefix. The prefix is added after the length test, so the word that opens a new line
    ''' is not checked with it. Later words on that line are measured including the prefix.
    ''' </summary>
    Public Sub WrapTextWithPrefix(ByRef maxChars As Integer, ByRef text As String, ByRef lineCount As Integer, ByRef lines() As String)
        ''Split sentence into array strings to fit inside a graphic panel size
        ''continuation lines start with a prefix
        ''INPUT:
        ''number characters
        ''text to display/print
        ''OUTPUT:
        ''number strings
        ''array strings
        Dim index As Integer
        Dim candidate As String
        Dim work As String
        Dim wordCount As Integer
        Dim words() As String = Nothing
        work = Trim(text)
        ''Find maximum number of array strings which can be built of different text strings
        wordCount = SeriesModule.SplitOnSpaces(work, words)
        ReDim lines(wordCount)
        lineCount = 1
        For index = 1 To wordCount
            If Len(lines(lineCount)) = 0 Then
                lines(lineCount) = words(index)
            Else
                candidate = lines(lineCount) & StringTable.ReadString(50523) & words(index)
                If Len(candidate) > maxChars Then
                    lineCount = lineCount + 1
                    lines(lineCount) = StringTable.ReadString(200780) & words(index)
                Else
                    lines(lineCount) = candidate
                End If
            End If
        Next index
    End Sub

    ''' <summary>
    ''' Splits text into two parts; note the output parameters are declared right then left. Without
    ''' wordPoint, text of 12 characters or fewer goes wholly into rightPart, and longer text is cut
    ''' at half its length. With wordPoint, two pieces split cleanly, keeping wordPoint at the start
    ''' of the right part. More pieces are dealt into leftPart until it reaches half the length.
    ''' </summary>
    Public Sub SplitInHalf(ByRef wordPoint As String, ByRef text As String, ByRef rightPart As String, ByRef leftPart As String)
        ''Return 2 substrings
        ''INPUT:
        ''wordpoint of the string
        ''string (e.g. label text)
        ''OUTPUT:
        ''2 o/p strings (e.g. before and after wordpoint)

        Dim parts() As String = Nothing, partIndex As Integer, partCount As Integer, index As Integer, halfLength As Integer
        If InStr(text, wordPoint, CompareMethod.Binary) = 0 Or wordPoint = "" Then
            ''wordpoint is missing so just shift right overflow text into left hand string
            If Len(text) <= 12 Then
                ''don't shift from right if right len is <= dlen of chars remaining for left
                leftPart = ""
                rightPart = text
            Else
                ' Len / 2 is a Double that the Integer assignment rounds, halves to even. So 13
                ' characters give 6 on the left and 7 on the right, and 15 characters give 8 and
                ' 7.
                halfLength = Len(text) / 2
                leftPart = Left(text, halfLength)
                rightPart = Right(text, Len(text) - halfLength)
            End If
        Else
            ''wordpoint found
            partCount = SeriesModule.SplitByAnyChar(text, wordPoint, parts)
            If partCount = 2 Then
                leftPart = parts(1)
                rightPart = wordPoint & parts(2)
            Else
                ''need to distribute words within the whole line for best quality
                halfLength = Len(text) / 2
                If halfLength = 0 Then
                    halfLength = 1
                End If
                partIndex = 0
                rightPart = ""
                leftPart = ""
                ' Every piece added to leftPart is prefixed with wordPoint, including the first.
                ' The loop stops at the second-to-last piece at the latest, so rightPart always
                ' receives at least the last piece, each also prefixed with wordPoint.
                Do
                    partIndex = partIndex + 1
                    leftPart = leftPart & wordPoint & parts(partIndex)
                Loop Until Len(leftPart) >= halfLength Or partIndex = partCount - 1
                For index = partIndex + 1 To partCount
                    rightPart = rightPart & wordPoint & parts(index)
                Next index
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cuts text at the first occurrence of word and drops the word itself, so 'key=value' split on
    ''' '=' gives 'key' and 'value'. An empty word, an empty text or a word that is not found leaves
    ''' the whole text in rightPart and an empty leftPart.
    ''' </summary>
    Public Sub SplitAroundSubstring(ByRef text As String, ByRef word As String, ByRef leftPart As String, ByRef rightPart As String)
        ''Split a string into the substring before and the substring after a word
        ''INPUT:
        ''copy of line
        ''wordbreak
        ''OUTPUT:
        ''left substring
        ''right substring
        Dim position As Integer, index As Integer, wordLength As Integer, textLength As Integer
        ''Zero-length strings, dont bother only 1 o/p string
        If Len(word) = 0 Or Len(text) = 0 Then
            rightPart = text
            leftPart = ""
            Exit Sub
        End If
        ''If not found, don't bother
        position = InStr(text, word)
        If InStr(text, word) = 0 Then
            rightPart = text
            leftPart = ""
            Exit Sub
        End If
        rightPart = ""
        leftPart = ""
        textLength = Len(text)
        wordLength = Len(word)
        ' The copy goes character by character, sending positions before the match to leftPart and
        ' positions after the match's last character to rightPart.
        For index = 1 To textLength
            If index < position Then
                leftPart = leftPart & Mid(text, index, 1)
            ElseIf index > position + wordLength - 1 Then
                rightPart = rightPart & Mid(text, index, 1)
            End If
        Next index

    End Sub

    ''' <summary>
    ''' Same balancing idea as SplitInHalf, but it splits the trimmed text on the stored word
    ''' separator and trims each side as it grows, so neither part keeps a leading separator.
    ''' Without a separator the whole untrimmed text goes to rightPart, and two pieces split
    ''' directly. More pieces fill the left side until it reaches half the trimmed length, leaving
    ''' at least the last piece on the right.
    ''' </summary>
    Public Sub SplitTextInHalf(ByRef text As Object, ByRef rightPart As Object, ByRef leftPart As Object)
        ''Return 2 strings, split at a space near the middle of the line
        ''INPUT:
        ''labeltext
        ''OUTPUT:
        ''2 o/p strings (e.g. before and after wordpoint)
        Dim parts() As String = Nothing, partIndex As Integer, index As Integer, textLength As Integer, partCount As Integer, halfLength As Integer
        Dim rightText As String, leftText As String
        Dim work As String
        work = Trim(text)
        If InStr(work, StringTable.ReadString(50523)) = 0 Then
            ''First segment of line (before wordpoint) will be empty - affects length count
            leftPart = ""
            rightPart = text
        Else
            textLength = Len(work)
            partCount = SeriesModule.SplitByAnyChar(work, StringTable.ReadString(50523), parts)
            If partCount = 2 Then
                leftPart = parts(1)
                rightPart = parts(2)
            Else
                ''need to distribute words within the whole line for best quality
                halfLength = textLength / 2
                If halfLength = 0 Then
                    halfLength = 1
                End If
                partIndex = 0
                rightText = ""
                leftText = ""
                Do
                    partIndex = partIndex + 1
                    leftText = Trim(leftText & StringTable.ReadString(50523) & parts(partIndex))
                Loop Until Len(leftText) >= halfLength Or partIndex = partCount - 1
                For index = partIndex + 1 To partCount
                    rightText = Trim(rightText & StringTable.ReadString(50523) & parts(index))
                Next index
                rightPart = rightText
                leftPart = leftText

            End If
        End If
    End Sub

    ''' <summary>
    ''' Numbers are returned unchanged, and any mode other than 1 leaves text as it is. In mode 1 a
    ''' single character is uppercased, but longer text keeps its first character as given and
    ''' lowercases the rest, so 'HELLO' becomes 'Hello' while 'hELLO' becomes 'hello'. Nothing or
    ''' empty text yields an empty string.
    ''' </summary>
    Public Function CapitalizeFirst(ByRef mode As Integer, ByRef value As Object) As Object
        Dim firstLetter As String, rest As String, text As String, result As Object
        If IsNumeric(value) Then

            result = value
        Else

            text = value
            Select Case Len(text)

                Case 0

                    result = ""
                Case 1
                    If mode = 1 Then
                        result = UCase(text)
                    Else
                        result = text
                    End If
                Case Else
                    If mode = 1 Then
                        firstLetter = Left(text, 1)
                        rest = LCase(Right(text, Len(text) - 1))
                        result = firstLetter & rest
                        rest = ""
                        firstLetter = ""
                    Else
                        result = text
                    End If
            End Select
        End If

        Return result
    End Function

    ''' <summary>
    ''' Maps 1 to 26 onto 'A' to 'Z' (character codes 65 to 90) and 27 to 52 onto 'a' to 'z' (97 to
    ''' 122), so 28 gives Chr(98), 'b'. Zero, negatives and anything above 52 get a stored prefix
    ''' followed by the number.
    ''' </summary>
    Public Function ColumnLetter(ByRef index As Integer) As String
        Select Case index

            Case 1 To 26
                ColumnLetter = Chr(index + 64)
            Case 27 To 52
                ColumnLetter = Chr(index + 70)
            Case Else
                ColumnLetter = StringTable.ReadString(372941) & index

        End Select

    End Function

    ''' <summary>
    ''' Surrounds text with the same stored string on both sides, or with a second stored string
    ''' when useAlternate is set. WrapWithDelimiter compares against the default string to decide
    ''' whether to add an outer layer.
    ''' </summary>
    Public Function Quote(ByVal text As String, Optional ByVal useAlternate As Boolean = False) As String
        If Not useAlternate Then
            Return StringTable.ReadString(388185) & text & StringTable.ReadString(388185)
        End If
        Return StringTable.ReadString(201028) & text & StringTable.ReadString(201028)
    End Function

    ''' <summary>
    ''' Draws a text gauge exactly width characters long: barLength '|' characters followed by '.'
    ''' padding. A zero Range, or a value equal to 1.7E+308, gives a one-character bar. Otherwise
    ''' values at or below Min give 1, values at or above Max give width, and values between are
    ''' scaled by Range divided by width. width must be at least 1, since every branch draws at
    ''' least one bar and a negative padding count makes New String throw.
    ''' </summary>
    Public Function BuildBarGauge(ByRef value As Double, ByRef limits As LogLinearModels.MinMaxType, ByRef width As Integer) As String
        Dim interval As Double, barLength As Integer
        If limits.Range = 0 Or value = Math.Abs(-1.7E+308) Then
            barLength = 1
            BuildBarGauge = New String("|"c, barLength) & New String("."c, width - barLength)
        Else
            If value <= limits.Min Then
                barLength = 1
            ElseIf value >= limits.Max Then
                barLength = width
            Else
                interval = limits.Range / width
                ' Example: Min 0, Range 100, width 20 and value 37 give an interval of 5 and
                ' Int(7.4) = 7 bars plus 13 dots. The clamps that follow keep the bar between 1
                ' and width.
                barLength = Int((value - limits.Min) / interval)
                If barLength < 1 Then
                    barLength = 1
                End If
                If barLength > width Then
                    barLength = width
                End If
            End If
            If barLength = width Then
                BuildBarGauge = New String("|"c, barLength)
            Else
                BuildBarGauge = New String("|"c, barLength) & New String("."c, width - barLength)
            End If
        End If
    End Function

    ''' <summary>
    ''' Sizes a bar from the absolute value against maximum, rounding any part of an interval up to
    ''' a whole character. It returns that many leading characters of one stored bar string, so that
    ''' string's length caps the bar, and a zero value gives an empty string.
    ''' </summary>
    Public Function BuildScaleBar(ByRef value As Double, ByRef maximum As Double, ByRef width As Integer) As String
        ''1 character = interval - must have a character
        ''INPUT:
        ''value
        ''maximum value (start)
        ''number-of-characters
        ''OUTPUT:
        ''value-string
        Dim result As String, bar As String
        Dim interval As Double, barLength As Integer
        Dim magnitude As Double
        magnitude = Math.Abs(value)
        interval = maximum / width
        If magnitude <= 0 Then
            barLength = 0
        ElseIf magnitude <= interval Then
            barLength = 1
        ElseIf magnitude > maximum Then
            barLength = width
        Else
            barLength = Int(magnitude / interval)
        End If
        ' Rounding up: with maximum 100, width 10 and value -37, the interval is 10 and Int gives
        ' 3; since 3 × 10 < 37, the bar becomes 4 characters. For values above maximum this step
        ' can push the count to width + 1, which the following clamp undoes.
        If barLength * interval < magnitude Then
            barLength = barLength + 1
        End If
        If barLength > width Then
            barLength = width
        End If
        bar = ""
        If barLength > 0 Then
            bar = bar & Left(StringTable.ReadString(560674), barLength)
        End If
        result = bar
        BuildScaleBar = result

    End Function

    ''' <summary>
    ''' The count is characters removed, not occurrences, so removing 'ab' from 'abcab' gives 4. The
    ''' work is done on a copy, leaving text itself unchanged. Because RemoveAllOccurrences rescans,
    ''' 'aabb' loses all 4 characters.
    ''' </summary>
    Public Sub RemoveAndCount(ByRef text As String, ByRef find As String, ByRef removedCount As Integer)
        ''INPUT:
        ''text and text to remove
        ''OUTPUT:
        ''number of removed characters
        Dim originalLength As Integer, newLength As Integer
        Dim work As String
        work = text
        originalLength = Len(work)
        RemoveAllOccurrences(work, find)
        newLength = Len(work)
        removedCount = originalLength - newLength
        work = ""

    End Sub

    ''' <summary>
    ''' The presence test looks at the untrimmed text, while the scan walks the trimmed copy from
    ''' its end, collecting characters until it meets the delimiter. 'a/b/c' with '/' gives 'c', and
    ''' text ending in the delimiter gives an empty string. Without the delimiter, the trimmed text
    ''' is returned whole.
    ''' </summary>
    Public Function TrimAfterLast(ByRef text As String, ByRef delimiter As String) As String

        ''handling one character delimiters

        ''INPUT:

        ''string

        ''delimiter

        ''OUTPUT:

        ''the part of the string after the LAST occurrence of the delimiter

        Dim character As String, position As Integer
        Dim result As String, textLength As Integer
        Dim collected As String
        Dim work As String
        work = Trim(text)
        textLength = Len(work)
        If InStr(text, delimiter) > 0 Then
            collected = ""

            For position = textLength To 1 Step -1
                character = Mid(work, position, 1)
                ' Each step compares a single character, so a delimiter of two or more characters
                ' never stops the scan and the whole trimmed text is collected.
                If character = delimiter Then
                    Exit For
                End If
                collected = character & collected
            Next
            result = collected
        Else
            result = work
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns the leading run of characters whose codes are space (32), comma, hyphen or full stop
    ''' (44 to 46), or digits and colon (48 to 58). Scanning stops at the first other character, so
    ''' '12:30, 5x7' yields '12:30, 5' and everything after it is dropped.
    ''' </summary>
    Public Function KeepAllowedChars(ByRef text As String) As String
        Dim position As Integer
        Dim textLength As Integer = Len(text)
        Dim result As String, character As String
        Dim kept As String = ""
        For position = 1 To textLength
            character = Mid(text, position, 1)
            Select Case Asc(character)
                Case 32, 44 To 46, 48 To 58
                    kept = kept & character
                Case 33 To 43, 47
                    Exit For
                Case Else
                    Exit For
            End Select
        Next
        result = kept
        kept = ""
        Return result
    End Function

    ''' <summary>
    ''' Both numbers are formatted with the first ColumnHeaders pattern through FormatNumberValue,
    ''' so -1.7E+308 on either side becomes an empty string next to the separator.
    ''' </summary>
    Public Function ConcatFormatted(ByRef firstValue As Double, ByRef separator As String, ByRef secondValue As Double) As Object
        Dim firstText As String, middleText As String, secondText As String
        firstText = FormatNumberValue(firstValue, GlobalSettings.ColumnHeaders(0))
        middleText = separator
        secondText = FormatNumberValue(secondValue, GlobalSettings.ColumnHeaders(0))
        Return firstText & middleText & secondText
    End Function

    ''' <summary>
    ''' Parses text, takes the absolute value and clamps it to minimum..maximum only when maximum is
    ''' not below minimum; a reversed range returns the value unclamped. CInt rounds halves to even,
    ''' so '2.5' gives 2 and '-3.6' gives 4. Non-numeric text starts at 0 and is then raised to
    ''' minimum when minimum is positive. Text outside the Integer range makes CInt throw.
    ''' </summary>
    Public Function ClampAbsInteger(ByRef text As String, ByRef minimum As Integer, ByRef maximum As Integer) As Integer
        Dim result As Integer
        If IsNumeric(text) Then
            result = Math.Abs(CInt(text))
        Else
            result = 0
        End If
        If maximum >= minimum Then
            If result < minimum Then
                result = minimum
            End If
            If result > maximum Then
                result = maximum
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Brings the angle into 0 to 360 inclusive by whole turns: 725 becomes 5 and -30 becomes 330.
    ''' 360 stays 360 because the upper loop stops at 360 rather than below it. Non-numeric text
    ''' gives 0.
    ''' </summary>
    Public Function NormalizeAngle(ByRef text As String) As Single
        Dim angle As Single
        If IsNumeric(text) Then
            angle = CSng(text)
        Else
            angle = 0
        End If
        If angle > 360 Then
            Do Until angle <= 360
                angle = angle - 360
            Loop
        End If
        If angle < 0 Then
            Do Until angle >= 0
                angle = angle + 360
            Loop
        End If
        Return angle
    End Function

    ''' <summary>
    ''' Surrounds non-empty text with delimiter. When that delimiter is not the stored string Quote
    ''' uses by default, and text contains a non-empty trigger, that stored string is added around
    ''' the result as an outer layer.
    ''' </summary>
    Public Function WrapWithDelimiter(ByVal text As String, ByVal delimiter As String, ByVal trigger As String) As String
        If text.Length = 0 Then
            Return ""
        End If
        Dim result As String = delimiter & text & delimiter
        If delimiter <> StringTable.ReadString(388185) Then
            ' InStr returns a position, which And combines bitwise with True (-1), so any non-zero
            ' position counts as found.
            If InStr(text, trigger) And Not trigger = "" Then
                result = StringTable.ReadString(388185) & result & StringTable.ReadString(388185)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Rebuilds the list from stored strings: kind 0 has 29 base items plus 13 more when extended,
    ''' and kind 1 has 11 base items plus 2 at the end when extended. Any other kind leaves the list
    ''' empty. In kind 0 the extended items are interleaved, one of them placed first, so item
    ''' positions differ between the two variants and indexes cannot be shared across them.
    ''' </summary>
    Public Sub FillListBox(ByVal kind As Integer, ByVal extended As Boolean, ByRef target As ListBox)
        With target.Items
            .Clear()
            Select Case kind
                Case 0
                    If extended Then
                        .Add(StringTable.ReadString(24607))
                    End If
                    .Add(StringTable.ReadString(5922))
                    .Add(StringTable.ReadString(119942))
                    .Add(StringTable.ReadString(560258))
                    .Add(StringTable.ReadString(293613))
                    .Add(StringTable.ReadString(560267))
                    .Add(StringTable.ReadString(560755))
                    .Add(StringTable.ReadString(560766))
                    .Add(StringTable.ReadString(560783))
                    If extended Then
                        .Add(StringTable.ReadString(560810))
                    End If
                    .Add(StringTable.ReadString(560847))
                    If extended Then
                        .Add(StringTable.ReadString(560886))
                        .Add(StringTable.ReadString(560935))
                        .Add(StringTable.ReadString(560948))
                        .Add(StringTable.ReadString(560989))
                        .Add(StringTable.ReadString(561092))
                        .Add(StringTable.ReadString(561177))
                        .Add(StringTable.ReadString(561276))
                        .Add(StringTable.ReadString(561367))
                    End If
                    .Add(StringTable.ReadString(561531))
                    .Add(StringTable.ReadString(561548))
                    .Add(StringTable.ReadString(561571))
                    If extended Then
                        .Add(StringTable.ReadString(561582))
                    End If
                    .Add(StringTable.ReadString(561615))
                    If extended Then
                        .Add(StringTable.ReadString(561642))
                    End If
                    .Add(StringTable.ReadString(561679))
                    .Add(StringTable.ReadString(561684))
                    If extended Then
                        .Add(StringTable.ReadString(561695))
                    End If
                    .Add(StringTable.ReadString(561740))
                    .Add(StringTable.ReadString(561769))
                    .Add(StringTable.ReadString(561794))
                    .Add(StringTable.ReadString(561825))
                    .Add(StringTable.ReadString(561848))
                    .Add(StringTable.ReadString(561871))
                    .Add(StringTable.ReadString(561894))
                    .Add(StringTable.ReadString(561915))
                    .Add(StringTable.ReadString(561944))
                    .Add(StringTable.ReadString(561969))
                    .Add(StringTable.ReadString(562000))
                    .Add(StringTable.ReadString(562023))
                    .Add(StringTable.ReadString(562046))
                    .Add(StringTable.ReadString(562069))
                Case 1
                    ' Several of these strings are also used as date patterns on the sample date
                    ' in FillListView kind 1.
                    .Add(StringTable.ReadString(562090))
                    .Add(StringTable.ReadString(562107))
                    .Add(StringTable.ReadString(562130))
                    .Add(StringTable.ReadString(562155))
                    .Add(StringTable.ReadString(562172))
                    .Add(StringTable.ReadString(562195))
                    .Add(StringTable.ReadString(562222))
                    .Add(StringTable.ReadString(562229))
                    .Add(StringTable.ReadString(562238))
                    .Add(StringTable.ReadString(562247))
                    .Add(StringTable.ReadString(562264))
                    If extended Then
                        .Add(StringTable.ReadString(562287))
                        .Add(StringTable.ReadString(562344))
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Clears and rebuilds a two-column view with twelve fixed rows of stored text, each a caption
    ''' plus one sub-item. Columns are sized after the rows are added: the first gets half the
    ''' display width plus a scaled allowance, and the second gets the rest, so together they span
    ''' the display rectangle.
    ''' </summary>
    Public Sub SetupTwoColumnListView(ByRef view As ListView)
        Dim item As ListViewItem
        Dim firstWidth As Integer
        With view.Columns
            .Clear()
            .Add(StringTable.ReadString(103058))
            .Add(StringTable.ReadString(75747))
        End With
        With view.Items
            .Clear()
            item = .Add(StringTable.ReadString(562445))
            item.SubItems.Add(StringTable.ReadString(562474))
            item = .Add(StringTable.ReadString(562503))
            item.SubItems.Add(StringTable.ReadString(562532))
            item = .Add(StringTable.ReadString(562557))
            item.SubItems.Add(StringTable.ReadString(562586))
            item = .Add(StringTable.ReadString(562611))
            item.SubItems.Add(StringTable.ReadString(562640))
            item = .Add(StringTable.ReadString(562671))
            item.SubItems.Add(StringTable.ReadString(562688))
            item = .Add(StringTable.ReadString(562699))
            item.SubItems.Add(StringTable.ReadString(562724))
            item = .Add(StringTable.ReadString(562745))
            item.SubItems.Add(StringTable.ReadString(562772))
            item = .Add(StringTable.ReadString(562785))
            item.SubItems.Add(StringTable.ReadString(562812))
            item = .Add(StringTable.ReadString(562827))
            item.SubItems.Add(StringTable.ReadString(562872))
            item = .Add(StringTable.ReadString(562895))
            item.SubItems.Add(StringTable.ReadString(562918))
            item = .Add(StringTable.ReadString(562941))
            item.SubItems.Add(StringTable.ReadString(562964))
            item = .Add(StringTable.ReadString(562987))
            item.SubItems.Add(StringTable.ReadString(563010))
        End With
        With view.Columns
            firstWidth = CInt(view.DisplayRectangle.Width / 2 + ImageFactory.ScaleValue(5))
            .Item(0).Width = firstWidth
            .Item(1).Width = view.DisplayRectangle.Width - firstWidth
        End With
    End Sub

    ''' <summary>
    ''' Builds a two-column preview of date formats on a fixed sample date and time; each row shows
    ''' a caption and the sample rendered by Format. After the opening captioned rows, the caption
    ''' is the pattern itself, so users see each pattern beside its output. Kinds other than 1, 2
    ''' and 3 get the columns but no rows, and column widths are set as in SetupTwoColumnListView.
    ''' </summary>
    Public Sub FillListView(ByVal kind As Integer, ByRef view As ListView)
        Dim item As ListViewItem
        Dim firstWidth As Integer
        With view.Columns
            .Clear()
            .Add(StringTable.ReadString(103058))
            .Add(StringTable.ReadString(75747))
        End With
        With view.Items
            .Clear()
            Select Case kind
                Case 1
                    Dim sampleDate As Date
                    Dim formats() As String
                    Dim index As Integer, formatCount As Integer
                    ' A fixed sample keeps the preview text identical between calls, apart from
                    ' the current culture that Format applies.
                    sampleDate = New Date(2023, 2, 7, 14, 7, 27)
                    formatCount = 100
                    ' formats holds each pattern so the row caption and the Format call use the
                    ' same string; its size is spare room, not a row count.
                    ReDim formats(formatCount)
                    item = .Add(StringTable.ReadString(563031))
                    item.SubItems.Add(Format(sampleDate, StringTable.ReadString(383032)))
                    item = .Add(StringTable.ReadString(563062))
                    item.SubItems.Add(Format(sampleDate, StringTable.ReadString(2885)))
                    index = 1
                    formats(index) = StringTable.ReadString(563091)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563098)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563111)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563128)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563145)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563152)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(562090)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563165)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563182)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563189)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(562155)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563202)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563219)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563230)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563247)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563268)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563279)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563296)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563317)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563330)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563347)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563362)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563381)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563394)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563411)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563426)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563445)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563458)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563475)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563490)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563509)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(562195)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563534)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563559)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563586)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563623)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563662)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563669)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563682)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563699)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563706)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563719)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563736)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563743)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563756)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563773)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563782)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563795)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563808)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563817)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563830)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563843)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563852)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563865)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563878)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563891)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563908)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563929)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563946)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563959)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563976)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(563997)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(564014)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(564027)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(564044)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(564065)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(564082)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(306703)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(564087)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(562222)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(562229)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(564092)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    formats(index) = StringTable.ReadString(562238)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                Case 2
                    Dim sampleDate As Date
                    Dim formats() As String
                    Dim index As Integer, formatCount As Integer
                    sampleDate = New Date(2023, 2, 7, 14, 7, 27)
                    formatCount = 50
                    ReDim formats(formatCount)
                    item = .Add(StringTable.ReadString(564097))
                    item.SubItems.Add(Format(sampleDate, StringTable.ReadString(383035)))
                    item = .Add(StringTable.ReadString(564128))
                    item.SubItems.Add(Format(sampleDate, StringTable.ReadString(306726)))
                    index = 1
                    formats(index) = StringTable.ReadString(564157)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    formats(index) = StringTable.ReadString(564172)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    formats(index) = StringTable.ReadString(564183)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    formats(index) = StringTable.ReadString(564204)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    formats(index) = StringTable.ReadString(564221)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    formats(index) = StringTable.ReadString(564266)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                Case 3
                    Dim sampleDate As Date
                    Dim formats() As String
                    Dim index As Integer, formatCount As Integer
                    sampleDate = New Date(2023, 2, 7, 14, 7, 27)
                    formatCount = 50
                    ReDim formats(formatCount)
                    item = .Add(StringTable.ReadString(564315))
                    item.SubItems.Add(Format(sampleDate, StringTable.ReadString(383038)))
                    item = .Add(StringTable.ReadString(564368))
                    item.SubItems.Add(Format(sampleDate, StringTable.ReadString(372941)))
                    item = .Add(StringTable.ReadString(564419))
                    item.SubItems.Add(Format(sampleDate, StringTable.ReadString(383041)))
                    item = .Add(StringTable.ReadString(564470))
                    item.SubItems.Add(Format(sampleDate, StringTable.ReadString(306711)))
                    index = 1
                    formats(index) = StringTable.ReadString(564519)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
                    formats(index) = StringTable.ReadString(564552)
                    item = .Add(formats(index))
                    item.SubItems.Add(Format(sampleDate, formats(index)))
                    index = index + 1
            End Select
        End With
        With view.Columns
            firstWidth = CInt(view.DisplayRectangle.Width / 2 + ImageFactory.ScaleValue(5))
            .Item(0).Width = firstWidth
            .Item(1).Width = view.DisplayRectangle.Width - firstWidth
        End With
    End Sub

    ''' <summary>
    ''' Adds stored symbol strings without clearing the list first, so a second call duplicates
    ''' them. It selects the first item, then selects instead the first item equal to the text of
    ''' Format(0, Values.NumberFormat.CurrencySymbol). Where a string is listed twice, the first
    ''' copy wins.
    ''' </summary>
    Public Sub FillCurrencyCombo(ByRef combo As ComboBox)
        Dim entry As Object
        With combo
            .Items.Add(StringTable.ReadString(167297))
            .Items.Add(StringTable.ReadString(383243))
            .Items.Add(StringTable.ReadString(564581))
            .Items.Add(StringTable.ReadString(564584))
            .Items.Add(StringTable.ReadString(564587))
            .Items.Add(StringTable.ReadString(564590))
            .Items.Add(StringTable.ReadString(564595))
            .Items.Add(StringTable.ReadString(564602))
            .Items.Add(StringTable.ReadString(564590))
            .Items.Add(StringTable.ReadString(564607))
            .Items.Add(StringTable.ReadString(564610))
            .Items.Add(StringTable.ReadString(564613))
            .Items.Add(StringTable.ReadString(564618))
            .Items.Add(StringTable.ReadString(564623))
            .Items.Add(StringTable.ReadString(564628))
            .Items.Add(StringTable.ReadString(564635))
            .Items.Add(StringTable.ReadString(564640))
            .Items.Add(StringTable.ReadString(564643))
            .Items.Add(StringTable.ReadString(564646))
            .Items.Add(StringTable.ReadString(564655))
            .Items.Add(StringTable.ReadString(564662))
            .Items.Add(StringTable.ReadString(306720))
            .SelectedIndex = 0
            For Each entry In .Items
                If Format(0, Values.NumberFormat.CurrencySymbol) = entry Then
                    .SelectedItem = entry
                    Exit For
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Converts 1-based positions into the zero-based offsets BuildRangeText expects, reading
    ''' positions(1) to positions(count + 1), so the array needs at least count + 2 entries. Labels
    ''' come from a clone of GlobalSettings.ColumnNames with each listed position replaced by
    ''' FormatValueLabel text, so the shared names array is left as it was.
    ''' </summary>
    Public Function BuildRangeString(ByVal count As Integer, ByVal positions() As Integer) As String
        Dim offsets(count + 1) As Integer
        Dim labels() As String
        Dim k As Integer, n As Integer
        For k = 0 To count
            offsets(k) = positions(k + 1) - 1
        Next
        labels = CType(GlobalSettings.ColumnNames.Clone(), String())
        For n = 1 To count
            labels(positions(n)) = ProcDataHelpers.FormatValueLabel(GlobalSettings.PrimaryFontInfo, 0, 0, positions(n))
        Next
        Return BuildRangeText(count, labels, offsets, False, False)
    End Function

    ''' <summary>
    ''' Writes the items as a list in which runs of three or more consecutive positions collapse to
    ''' their first and last. The first item is written alone, and a gap or a run of only two adds
    ''' Values.PrimaryText, the separator and the label. Inner run items are skipped and counted in
    ''' runLength, and the run's last item is added after a stored range string. offsets must have
    ''' an element at index count, because the look-ahead reads offsets(k) even for the last item.
    ''' </summary>
    Public Function BuildRangeText(ByVal count As Integer, ByVal labels() As String, ByVal offsets() As Integer, ByVal useNumbers As Boolean, Optional ByVal startAtCurrent As Boolean = False) As String
        Dim k As Integer, previous As Integer, current As Integer, nextOne As Integer, runLength As Integer
        Dim result As String = ""
        runLength = 0
        If count > 0 Then
            For k = 1 To count
                If k > 1 Then
                    previous = offsets(k - 2) + 1
                Else
                    previous = 1
                End If
                current = offsets(k - 1) + 1
                If k <= count Then
                    nextOne = offsets(k) + 1
                Else
                    nextOne = count
                End If
                ' startAtCurrent makes previous equal current, so no item counts as consecutive
                ' and every item after the first is written with PrimaryText.
                If startAtCurrent Then
                    previous = current
                End If
                If result > "" Then
                    ' Example with useNumbers set and offsets 0, 1, 2, 3, 5, 9 for count 5: the
                    ' result starts as '1', and 2 and 3 are skipped as inner run items. 4 closes
                    ' the run after the range string, and 6 follows a gap, so it is added after
                    ' PrimaryText and the separator.
                    If current - previous = 1 Then
                        If nextOne - current <> 1 Then
                            If runLength = 0 Then
                                If Not useNumbers Then
                                    result = result & Values.PrimaryText & StringTable.ReadString(50523) & Trim(labels(current))
                                Else
                                    result = result & Values.PrimaryText & StringTable.ReadString(50523) & Trim(CStr(current))
                                End If
                            ElseIf Not useNumbers Then
                                result = result & StringTable.ReadString(295317) & Trim(labels(current))
                            Else
                                result = result & StringTable.ReadString(295317) & Trim(CStr(current))
                            End If
                            runLength = 0
                        Else
                            runLength = runLength + 1
                        End If
                    Else
                        If Not useNumbers Then
                            result = result & Values.PrimaryText & StringTable.ReadString(50523) & Trim(labels(current))
                        Else
                            result = result & Values.PrimaryText & StringTable.ReadString(50523) & Trim(CStr(current))
                        End If
                        runLength = 0
                    End If
                Else
                    If Not useNumbers Then
                        result = Trim(labels(current))
                    Else
                        result = Trim(CStr(current))
                    End If
                    runLength = 0
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Same run compression as BuildRangeText, except that positions found in
    ''' mapPositions(1..mapCount) stand alone. A mapped item, or an item right after one, cannot
    ''' continue a run, and an item whose successor is mapped ends its run. Each mapped item gets
    ''' its mapSuffixes entry appended after its label.
    ''' </summary>
    Public Function BuildMappedRangeText(ByVal count As Integer, ByVal labels() As String, ByVal offsets() As Integer, ByVal useNumbers As Boolean, ByVal mapCount As Integer, ByVal mapPositions() As Integer, ByVal mapSuffixes() As String, Optional ByVal startAtCurrent As Boolean = False) As String
        Dim k As Integer, mapped As Integer, previous As Integer, current As Integer, nextOne As Integer, previousMapped As Integer, runLength As Integer
        Dim result As String = ""
        runLength = 0
        If count > 0 Then
            For k = 1 To count
                If k > 1 Then
                    previous = offsets(k - 2) + 1
                Else
                    previous = 1
                End If
                current = offsets(k - 1) + 1
                If k <= count Then
                    nextOne = offsets(k) + 1
                Else
                    nextOne = count
                End If
                ' mapped persists across iterations, so previousMapped records whether the prior
                ' item was mapped; it starts at 0 for the first item.
                previousMapped = mapped
                mapped = 0
                Dim mapIndex As Integer
                For mapIndex = 1 To mapCount
                    If current = mapPositions(mapIndex) Then
                        mapped = mapIndex
                        Exit For
                    End If
                Next
                For mapIndex = 1 To mapCount
                    If nextOne = mapPositions(mapIndex) Then
                        ' Setting nextOne to current makes nextOne - current zero, which the run
                        ' test treats as the end of a run.
                        nextOne = current
                        Exit For
                    End If
                Next
                If startAtCurrent Then
                    previous = current
                End If
                If result > "" Then
                    If current - previous = 1 And mapped = 0 And previousMapped = 0 Then
                        If nextOne - current <> 1 Then
                            If runLength = 0 Then
                                If Not useNumbers Then
                                    result = result & Values.PrimaryText & StringTable.ReadString(50523) & Trim(labels(current))
                                Else
                                    result = result & Values.PrimaryText & StringTable.ReadString(50523) & Trim(CStr(current))
                                End If
                            ElseIf Not useNumbers Then
                                result = result & StringTable.ReadString(295317) & Trim(labels(current))
                            Else
                                result = result & StringTable.ReadString(295317) & Trim(CStr(current))
                            End If
                            runLength = 0
                        Else
                            runLength = runLength + 1
                        End If
                    Else
                        If Not useNumbers Then
                            result = result & Values.PrimaryText & StringTable.ReadString(50523) & Trim(labels(current))
                        Else
                            result = result & Values.PrimaryText & StringTable.ReadString(50523) & Trim(CStr(current))
                        End If
                        runLength = 0
                    End If
                Else
                    If Not useNumbers Then
                        result = Trim(labels(current))
                    Else
                        result = Trim(CStr(current))
                    End If
                    runLength = 0
                End If
                If mapped > 0 Then
                    result = result & mapSuffixes(mapped)
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Parses a list of numbers and ranges into the 1-based numbers array, with count holding how
    ''' many were found. Two stored strings are first turned into Values.PrimaryText, the text is
    ''' split into items, and each item is split on a stored range marker into one or two bounds.
    ''' Items with more parts, or with a first bound below 1, are ignored, while duplicates and
    ''' input order are kept.
    ''' </summary>
    Public Sub ParseRanges(ByVal text As String, ByRef count As Integer, ByRef numbers() As Integer)
        Dim items(0) As String
        Dim bounds(0) As String
        Dim itemCount As Integer, partCount As Integer
        Dim work As String = Trim(text)
        work = Replace(work, StringTable.ReadString(37484), Values.PrimaryText)
        work = Replace(work, StringTable.ReadString(78222), Values.PrimaryText)
        itemCount = SeriesModule.NormalizeAndSplit(work, items)
        count = 0
        ReDim numbers(10)
        Dim first As Integer, last As Integer
        Dim k As Integer, number As Integer
        For k = 1 To itemCount
            work = Trim(items(k))
            If work <> "" Then
                partCount = SeriesModule.SplitByAnyChar(work, StringTable.ReadString(493439), bounds)
                first = 0
                last = 0
                Select Case partCount
                    Case 1
                        If IsNumeric(bounds(1)) Then
                            ' CInt rounds fractional bounds with halves to even, so 2.5 becomes 2.
                            first = CInt(bounds(1))
                        End If
                        last = 0
                    Case 2
                        If IsNumeric(bounds(1)) Then
                            first = CInt(bounds(1))
                        End If
                        If IsNumeric(bounds(2)) Then
                            last = CInt(bounds(2))
                        End If
                    Case Else
                        first = 0
                        last = 0
                End Select
                ' Equal bounds, or a reversed range such as 7 to 5, produce only the first number.
                ' A missing or non-numeric second bound counts as 0 and does the same.
                If first = last Then
                    last = 0
                End If
                If first >= 1 Then
                    If first < last Then
                        For number = first To last
                            count = count + 1
                            ' Whenever the array fills, it grows to ten slots beyond the current
                            ' count, and the final ReDim trims it so UBound equals count with slot
                            ' 0 unused. Items '3' and a range from 5 to 7 give numbers 3, 5, 6, 7
                            ' and count 4.
                            If count > UBound(numbers) Then
                                ReDim Preserve numbers(count + 10)
                            End If
                            numbers(count) = number
                        Next
                    Else
                        count = count + 1
                        If count > UBound(numbers) Then
                            ReDim Preserve numbers(count + 10)
                        End If
                        numbers(count) = first
                    End If
                End If
            End If
        Next
        ReDim Preserve numbers(count)
    End Sub

End Module
End Namespace
