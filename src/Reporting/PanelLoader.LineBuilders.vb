' Builds the delimited definition strings for single panel controls: text, numeric and decimal
' list lines, text boxes, check boxes, radio buttons and labels. Each builder first gets a top
' coordinate from GetButtonSpacing. When IsStacked is false it may then shift Padding and
' LabelWidth according to Mode. It increments the Sequence counter of Steps(ColumnCount), fills a
' 1-based array of fields and joins them with the separator returned by
' StringTable.ReadString(78222). Most builders then pass a field kind with Mode, IsFirstRow,
' spacing and IsWide to UpdateState, which changes the shared state the next call reads. The many
' Build...Line functions only fix defaults and reorder arguments before calling BuildScript.
Imports ZENDEZO

Namespace Reporting
Partial Module PanelLoader
    Partial Public Structure LayoutState

        ''' <summary>
        ''' Shared worker behind every Build...Line wrapper. Its parameter order puts tag right
        ''' after itemId and appends extra1 and extra2, so wrappers must pass arguments positionally
        ''' in this order rather than their own. It produces 14 fields, or 13 for footer kinds.
        ''' </summary>
        Private Function BuildScript(buttonType As Enums._ButtonType, text As String, value As String, linkId As Integer, itemId As Integer, Optional tag As String = "", Optional height As Integer = 0, Optional leftPos As Integer = 0, Optional offset As Integer = 0, Optional width As Integer = 0, Optional spacing As Integer = 0, Optional spacing2 As Integer = 0, Optional extra1 As Integer = 0, Optional extra2 As Integer = 0) As String

            Dim result As String
            ' The kind is derived from the button type here but used only at the end, to pick
            ' whether linkId is emitted and what UpdateState receives.
            Dim kind As FieldKind = StateFromButtonType(buttonType)
            Dim count As Integer
            Dim parts() As String
            ' The top is computed before Padding or LabelWidth change below, so that adjustment
            ' does not affect it; width is passed through so the spacing can take it into account.
            Dim top As Integer = GetButtonSpacing(buttonType, spacing, spacing2, width, False)

            ' When controls are not stacked, Indented mode moves Padding right by 10, and Grouped
            ' mode moves it by 7 and narrows LabelWidth by 10. These run before parts(5) is built,
            ' so the emitted left position and label width already include them.
            If Not IsStacked Then
                Select Case Mode
                    Case FieldKind.Indented
                        Padding += 10
                    Case FieldKind.Grouped
                        Padding += 7 : LabelWidth -= 10
                End Select
            End If

            ' Build String
            Dim k As Integer
            ' The counter is incremented before it is read, so a column whose Sequence starts at 0
            ' emits 1 for its first control.
            Steps(ColumnCount).Sequence += 1

            count = 14
            ' ReDim parts(14) creates indexes 0 to 14. Index 0 is never filled or joined, which
            ' keeps the field numbers 1-based.
            ReDim parts(count)
            parts(1) = CStr(Steps(ColumnCount).Sequence)
            parts(2) = CInt(buttonType).ToString
            parts(3) = CStr(ColumnCount - 1)
            parts(4) = CStr(top)
            ' Two values share one field, joined by the string from ReadString(50523): the left
            ' position, which falls back to Padding when leftPos is 0, and the offset, which falls
            ' back to LabelWidth when offset is 0. For example, leftPos 0, Padding 20 and offset
            ' 90 give 20, that string, then 90.
            parts(5) = CStr(If(leftPos = 0, Padding, leftPos)) & StringTable.ReadString(50523) & CStr(If(offset = 0, LabelWidth, offset))
            parts(6) = CStr(width)
            ' A height of 0 means use RowHeight, so callers cannot request a literal zero height
            ' through this path.
            parts(7) = CStr(If(height = 0, RowHeight, height))
            parts(8) = itemId.ToString
            parts(9) = value.ToString
            parts(10) = linkId.ToString
            parts(11) = text
            parts(12) = tag
            parts(13) = extra1.ToString
            parts(14) = extra2.ToString

            For k = 1 To count
                ' For a Footer kind, field 10 (linkId) is skipped together with the separator it
                ' would add. Field 9's separator still joins directly to field 11, so the string
                ' carries 13 fields instead of 14. Only the last field, k = 14, gets no trailing
                ' separator.
                If k <> 10 OrElse kind <> FieldKind.Footer Then
                    result = result & parts(k) & If(k < count, StringTable.ReadString(78222), "")
                End If
            Next

            ' State is updated only after the string is complete, so this control is described
            ' with the values from before the update.
            UpdateState(kind, Mode, IsFirstRow, spacing, IsWide)
            Return result
        End Function

        Public Function BuildTextLine(buttonType As Enums._ButtonType, text As String, value As String, linkId As Integer, itemId As Integer, Optional height As Integer = 0, Optional leftPos As Integer = 0, Optional offset As Integer = 0, Optional tag As String = "", Optional width As Integer = 0, Optional spacing As Integer = 0, Optional spacing2 As Integer = 0) As String
            ' Fills extra1 and extra2 with 0 and moves tag into BuildScript's sixth position.
            Return BuildScript(buttonType, text, value, linkId, itemId, tag, height, leftPos, offset, width, spacing, spacing2, 0, 0)
        End Function

        Public Function BuildNumericLine(buttonType As Enums._ButtonType, text As String, value As Integer, linkId As Integer, itemId As Integer, Optional height As Integer = 0, Optional leftPos As Integer = 0, Optional offset As Integer = 0, Optional tag As String = "", Optional width As Integer = 0, Optional spacing As Integer = 0, Optional spacing2 As Integer = 0) As String
            ' Converts the integer value to text so numeric lines share the string-valued worker.
            Return BuildScript(buttonType, text, value.ToString, linkId, itemId, tag, height, leftPos, offset, width, spacing, spacing2, 0, 0)
        End Function

        ''' <summary>
        ''' The chosen enum member's integer becomes the value field, and the list button type is
        ''' fixed. It differs from BuildFixedDecimalLine only in its default itemId (1602 against
        ''' 1589).
        ''' </summary>
        Public Function BuildDecimalLine(text As String, Optional decimals As Enums._Decimals = Enums._Decimals.Four, Optional linkId As Integer = 132, Optional itemId As Integer = 1602, Optional height As Integer = 0, Optional leftPos As Integer = 0, Optional offset As Integer = 0) As String
            Return BuildNumericLine(Enums._ButtonType.List_1, text, CInt(decimals), linkId, itemId, height, leftPos, offset, "", 0, 0, 0)
        End Function

        ''' <summary>
        ''' Same as BuildDecimalLine but takes the _DecimalsNew enum and defaults to linkId 1607 and
        ''' itemId 76.
        ''' </summary>
        Public Function BuildAutoDecimalLine(text As String, Optional decimals As Enums._DecimalsNew = Enums._DecimalsNew.Auto_Single, Optional linkId As Integer = 1607, Optional itemId As Integer = 76, Optional height As Integer = 0, Optional leftPos As Integer = 0, Optional offset As Integer = 0) As String
            Return BuildNumericLine(Enums._ButtonType.List_1, text, CInt(decimals), linkId, itemId, height, leftPos, offset, "", 0, 0, 0)
        End Function

        Public Function BuildFixedDecimalLine(text As String, Optional decimals As Enums._Decimals = Enums._Decimals.Four, Optional linkId As Integer = 132, Optional itemId As Integer = 1589, Optional height As Integer = 0, Optional leftPos As Integer = 0, Optional offset As Integer = 0) As String
            Return BuildNumericLine(Enums._ButtonType.List_1, text, CInt(decimals), linkId, itemId, height, leftPos, offset, "", 0, 0, 0)
        End Function

        ''' <summary>
        ''' Calls BuildScript directly with a default value of 5 and width 0, so no width is
        ''' reserved for the control.
        ''' </summary>
        Public Function BuildCountLine(text As String, Optional value As Integer = 5, Optional linkId As Integer = 1747, Optional itemId As Integer = 1121, Optional height As Integer = 0, Optional leftPos As Integer = 0, Optional offset As Integer = 0) As String
            Return BuildScript(Enums._ButtonType.List_1, text, value.ToString, linkId, itemId, "", height, leftPos, offset, 0, 0, 0, 0, 0)
        End Function

        Public Function BuildPositionedLine(buttonType As Enums._ButtonType, text As String, value As String, itemId As Integer, Optional columns As Integer = 0, Optional height As Integer = 0, Optional leftPos As Integer = 0, Optional offset As Integer = 0, Optional tag As String = "", Optional spacing As Integer = 0, Optional spacing2 As Integer = 0, Optional extra1 As Integer = 0, Optional extra2 As Integer = 0) As String
            ' Width is derived from a column count through ScaleWidth rather than taken in pixels.
            ' linkId is fixed at 0, and this is the only wrapper that forwards extra1 and extra2.
            Return BuildScript(buttonType, text, value, 0, itemId, tag, height, leftPos, offset, ScaleWidth(columns), spacing, spacing2, extra1, extra2)
        End Function

        Public Function BuildTextBoxLine(buttonType As Enums._ButtonType, text As String, value As String, itemId As Integer, Optional height As Integer = 0, Optional leftPos As Integer = 0, Optional offset As Integer = 0, Optional tag As String = "", Optional width As Integer = 0, Optional spacing As Integer = 0, Optional spacing2 As Integer = 0) As String
            ' Like BuildTextLine but with linkId fixed at 0 and no extras.
            Return BuildScript(buttonType, text, value, 0, itemId, tag, height, leftPos, offset, width, spacing, spacing2, 0, 0)
        End Function

        Public Function BuildSizedLine(buttonType As Enums._ButtonType, text As String, value As String, itemId As Integer, Optional columns As Integer = 0, Optional height As Integer = 0, Optional leftPos As Integer = 0, Optional offset As Integer = 0, Optional tag As String = "", Optional spacing As Integer = 0, Optional spacing2 As Integer = 0) As String
            ' Same as BuildPositionedLine without the extras: the width comes from
            ' ScaleWidth(columns), so columns 0 leaves the width at 0.
            Return BuildScript(buttonType, text, value, 0, itemId, tag, height, leftPos, offset, ScaleWidth(columns), spacing, spacing2, 0, 0)
        End Function

        Public Function BuildDatabaseTextBox(text As String, value As String, itemId As Integer, Optional height As Integer = 0, Optional leftPos As Integer = 0, Optional offset As Integer = 0, Optional tag As String = "", Optional width As Integer = 0, Optional spacing As Integer = 0, Optional spacing2 As Integer = 0) As String
            ' Fixes the button type to TextBoxDataBaseName_32 and linkId to 0, and forwards
            ' everything else unchanged.
            Return BuildScript(Enums._ButtonType.TextBoxDataBaseName_32, text, value, 0, itemId, tag, height, leftPos, offset, width, spacing, spacing2, 0, 0)
        End Function

        ''' <summary>
        ''' Converts a unit count to pixels as 16 per unit plus 8, for example 3 units gives 16*3+8
        ''' = 56. Zero gives 0, and a negative count is clamped to 1 by Math.Max, giving 24.
        ''' </summary>
        Public Function ScaleWidth(units As Integer) As Integer
            Dim result As Integer
            If units = 0 Then
                result = 0
            Else
                result = 16 * Math.Max(units, 1) + 8
            End If
            Return result
        End Function

        ''' <summary>
        ''' Same scheme with 18 per unit plus 4, for example 2 units gives 40. Zero gives 0, and a
        ''' negative count gives 22.
        ''' </summary>
        Public Function ScaleHeight(units As Integer) As Integer
            Dim result As Integer
            If units = 0 Then
                result = 0
            Else
                result = 18 * Math.Max(units, 1) + 4
            End If
            Return result
        End Function

        ''' <summary>
        ''' Emits 11 fields. There are no linkId or extras fields, the text sits in field 10, and
        ''' the width is fixed at 0. The default left position is Padding + 4, taken after the mode
        ''' adjustment below.
        ''' </summary>
        Public Function BuildCheckBox(text As String, value As Integer, itemId As Integer, Optional leftPos As Integer = 0, Optional tag As String = "", Optional spacing As Integer = 0, Optional spacing2 As Integer = 0) As String

            Dim result As String
            Dim count As Integer
            Dim parts() As String
            Dim top As Integer = GetButtonSpacing(Enums._ButtonType.CheckBox_2, spacing, spacing2, 0, False)

            If Not IsStacked Then
                Select Case Mode
                    Case FieldKind.Indented
                        Padding += 10
                    Case FieldKind.Grouped
                        Padding += 7 : LabelWidth -= 10
                End Select
            End If

            ' Build String
            Dim k As Integer
            Steps(ColumnCount).Sequence += 1

            count = 11
            ReDim parts(count)
            parts(1) = CStr(Steps(ColumnCount).Sequence)
            parts(2) = CInt(Enums._ButtonType.CheckBox_2).ToString
            parts(3) = CStr(ColumnCount - 1)
            parts(4) = CStr(top)
            parts(5) = CStr(If(leftPos = 0, Padding + 4, leftPos))
            parts(6) = CStr(0)
            ' Field 7 comes from the string table rather than from RowHeight. Radio buttons and
            ' labels use the same entry.
            parts(7) = StringTable.ReadString(6235)
            parts(8) = CStr(itemId)
            parts(9) = CStr(value)
            parts(10) = text
            parts(11) = tag

            For k = 1 To count
                result = result & parts(k) & If(k < count, StringTable.ReadString(78222), "")
            Next

            ' Reports FieldKind.Checkbox regardless of Mode.
            UpdateState(FieldKind.Checkbox, Mode, IsFirstRow, spacing, IsWide)
            Return result
        End Function

        ''' <summary>
        ''' Unlike the other builders, the left base is chosen per Mode. Indented and Grouped use
        ''' Padding after their adjustment (only when not stacked), and Radio uses Padding + 5
        ''' without touching Padding. Any other mode leaves leftBase at 0, so the default left
        ''' becomes 3.
        ''' </summary>
        Public Function BuildCheckBoxButton(text As String, value As Integer, itemId As Integer, Optional leftPos As Integer = 0, Optional height As Integer = 0, Optional tag As String = "", Optional spacing As Integer = 0, Optional spacing2 As Integer = 0) As String

            Dim leftBase, count As Integer
            Dim result As String
            Dim parts() As String
            Dim top As Integer = GetButtonSpacing(Enums._ButtonType.CheckBoxButton_29, spacing, spacing2, 0, False)

            Select Case Mode
                Case FieldKind.Indented
                    If Not IsStacked Then
                        Padding += 10
                    End If
                    leftBase = Padding
                Case FieldKind.Grouped
                    If Not IsStacked Then
                        Padding += 7 : LabelWidth -= 10
                    End If
                    leftBase = Padding
                Case FieldKind.Radio
                    leftBase = Padding + 5
            End Select

            ' Build String
            Dim k As Integer
            Steps(ColumnCount).Sequence += 1

            count = 11
            ReDim parts(count)
            parts(1) = CStr(Steps(ColumnCount).Sequence)
            parts(2) = CInt(Enums._ButtonType.CheckBoxButton_29).ToString
            parts(3) = CStr(ColumnCount - 1)
            parts(4) = CStr(top)
            parts(5) = CStr(If(leftPos = 0, leftBase + 3, leftPos))
            parts(6) = CStr(0)
            ' Height is emitted as given, 0 included. It does not fall back to RowHeight as in
            ' BuildScript.
            parts(7) = CStr(If(height = 0, 0, height))
            parts(8) = CStr(itemId)
            parts(9) = CStr(value)
            ' Field 10 is always empty here, so the text argument never reaches the output string.
            parts(10) = ""
            parts(11) = tag

            For k = 1 To count
                result = result & parts(k) & If(k < count, StringTable.ReadString(78222), "")
            Next

            ' Inside Radio mode no state update happens, so consecutive buttons in that mode see
            ' the same layout state apart from the Sequence counter.
            If Mode <> FieldKind.Radio Then
                UpdateState(FieldKind.Group, Mode, IsFirstRow, spacing, IsWide)
            End If
            Return result
        End Function

        Public Function BuildDefaultCheckBoxButton(Optional leftPos As Integer = 0) As String
            ' Uses an empty caption, value 0, itemId 1045 and zero spacing; only the left position
            ' can be chosen.
            Return BuildCheckBoxButton("", 0, 1045, leftPos, 0, "", 0, 0)
        End Function

        ''' <summary>
        ''' Has the same field layout as BuildCheckBox apart from the button type and the kind
        ''' passed to UpdateState. CStr on the enum yields its numeric value, as CInt(...).ToString
        ''' does elsewhere.
        ''' </summary>
        Public Function BuildRadioButton(text As String, value As Integer, itemId As Integer, Optional leftPos As Integer = 0, Optional tag As String = "", Optional spacing As Integer = 0, Optional spacing2 As Integer = 0) As String

            Dim result As String
            Dim count As Integer
            Dim parts() As String
            Dim top As Integer = GetButtonSpacing(Enums._ButtonType.RadioButton_25, spacing, spacing2, 0, False)

            If Not IsStacked Then
                Select Case Mode
                    Case FieldKind.Indented
                        Padding += 10
                    Case FieldKind.Grouped
                        Padding += 7 : LabelWidth -= 10
                End Select
            End If

            ' Build String
            Dim k As Integer
            Steps(ColumnCount).Sequence += 1

            count = 11
            ReDim parts(count)
            parts(1) = CStr(Steps(ColumnCount).Sequence)
            parts(2) = CStr(Enums._ButtonType.RadioButton_25)
            parts(3) = CStr(ColumnCount - 1)
            parts(4) = CStr(top)
            parts(5) = CStr(If(leftPos = 0, Padding + 4, leftPos))
            parts(6) = CStr(0)
            parts(7) = StringTable.ReadString(6235)
            parts(8) = CStr(itemId)
            parts(9) = CStr(value)
            parts(10) = text
            parts(11) = tag

            For k = 1 To count
                result = result & parts(k) & If(k < count, StringTable.ReadString(78222), "")
            Next

            ' Passes FieldKind.Label to UpdateState for a radio button.
            UpdateState(FieldKind.Label, Mode, IsFirstRow, spacing, IsWide)
            Return result
        End Function

        ''' <summary>
        ''' Emits 10 fields and has no itemId or tag. The style argument only selects between two
        ''' string-table entries: 0 picks one entry and any other value, negatives included, picks
        ''' the other.
        ''' </summary>
        Public Function BuildLabel(text As String, Optional leftPos As Integer = 0, Optional spacing As Integer = 0, Optional spacing2 As Integer = 0, Optional style As Integer = 0) As String

            Dim result As String
            Dim count As Integer
            Dim parts() As String
            Dim styleText As String
            Dim top As Integer = GetButtonSpacing(Enums._ButtonType.Label_6, spacing, spacing2, 0, False)

            If Not IsStacked Then
                Select Case Mode
                    Case FieldKind.Indented
                        Padding += 10
                    Case FieldKind.Grouped
                        Padding += 7 : LabelWidth -= 10
                End Select
            End If

            ' Build String
            Dim k As Integer
            Steps(ColumnCount).Sequence += 1

            count = 10
            ReDim parts(count)
            parts(1) = CStr(Steps(ColumnCount).Sequence)
            parts(2) = CStr(Enums._ButtonType.Label_6)
            parts(3) = CStr(ColumnCount - 1)
            parts(4) = CStr(top)
            parts(5) = CStr(If(leftPos = 0, Padding, leftPos))
            parts(6) = CStr(0)
            parts(7) = StringTable.ReadString(6235)
            Select Case style
                Case 0
                    styleText = StringTable.ReadString(15362)
                Case Else
                    styleText = StringTable.ReadString(38637)
            End Select
            parts(8) = styleText
            ' Field 9 is a fixed string-table entry rather than a caller value.
            parts(9) = StringTable.ReadString(28406)
            parts(10) = text

            For k = 1 To count
                result = result & parts(k) & If(k < count, StringTable.ReadString(78222), "")
            Next

            ' Passes FieldKind.TextBox to UpdateState for a label.
            UpdateState(FieldKind.TextBox, Mode, IsFirstRow, spacing, IsWide)
            Return result
        End Function

        ''' <summary>
        ''' Same field layout and style rule as BuildLabel. Only the button type in field 2 and the
        ''' kind passed to UpdateState differ.
        ''' </summary>
        Public Function BuildLabelTitle(text As String, Optional leftPos As Integer = 0, Optional spacing As Integer = 0, Optional spacing2 As Integer = 0, Optional style As Integer = 0) As String

            Dim result As String
            Dim count As Integer
            Dim parts() As String
            Dim styleText As String
            Dim top As Integer = GetButtonSpacing(Enums._ButtonType.LabelTitle_27, spacing, spacing2, 0, False)

            If Not IsStacked Then
                Select Case Mode
                    Case FieldKind.Indented
                        Padding += 10
                    Case FieldKind.Grouped
                        Padding += 7 : LabelWidth -= 10
                End Select
            End If

            ' Build String
            Dim k As Integer
            Steps(ColumnCount).Sequence += 1

            count = 10
            ReDim parts(count)
            parts(1) = CStr(Steps(ColumnCount).Sequence)
            parts(2) = CStr(Enums._ButtonType.LabelTitle_27)
            parts(3) = CStr(ColumnCount - 1)
            parts(4) = CStr(top)
            parts(5) = CStr(If(leftPos = 0, Padding, leftPos))
            parts(6) = CStr(0)
            parts(7) = StringTable.ReadString(6235)
            Select Case style
                Case 0
                    styleText = StringTable.ReadString(15362)
                Case Else
                    styleText = StringTable.ReadString(38637)
            End Select
            parts(8) = styleText
            parts(9) = StringTable.ReadString(28406)
            parts(10) = text

            For k = 1 To count
                result = result & parts(k) & If(k < count, StringTable.ReadString(78222), "")
            Next

            ' Passes FieldKind.Dropdown to UpdateState for a title label.
            UpdateState(FieldKind.Dropdown, Mode, IsFirstRow, spacing, IsWide)
            Return result
        End Function

    End Structure
End Module
End Namespace
