' Produces delimited text records for the rows and panels of a report layout, and keeps running
' layout state in the LayoutState structure. BuildRow and the two panel builders each increment
' the sequence counter of the current column in Steps. Each then fills a 1-based string array,
' joins it with a separator read from StringTable, and calls UpdateState so that Mode and
' IsFirstRow reflect the element just emitted. The panel builders also reset or shift Padding,
' LabelWidth, IsStacked and IsSpaced, so the order of calls decides the offsets that later panels
' get. StateFromButtonType maps a button type to the FieldKind that UpdateState consumes, and
' SetGap and SetCursorTop override RowHeight and Padding only with nonzero values.
Imports ZENDEZO

Namespace Reporting
    Partial Friend Module PanelLoader
        Partial Public Structure LayoutState

            ''' <summary>
            ''' Advances the layout mode in place. lastKind is overwritten with kind only when that
            ''' kind's rule allows it, and otherwise keeps its old value. startNewRow is cleared for
            ''' Default, Indented, Grouped, Line and Numeric. It is set only in the Header group's
            ''' narrow, offset-0 branch, and is otherwise left as passed in.
            ''' </summary>
            Public Sub UpdateState(ByVal kind As FieldKind, ByRef lastKind As FieldKind, ByRef startNewRow As Boolean, ByVal offset As Integer, ByVal wide As Boolean)
                Dim newKind As FieldKind = lastKind
                ' Kinds with no Case here, such as VertSpacer, fall through and change neither
                ' argument.
                Select Case kind
                    ' None also changes nothing, so an unmapped button type from
                    ' StateFromButtonType leaves the state as it was.
                    Case FieldKind.None
                    Case FieldKind.[Default], FieldKind.Indented, FieldKind.Grouped, FieldKind.Line
                        newKind = kind
                        startNewRow = False
                    ' Radio is adopted unconditionally, whatever the offset or width, and
                    ' startNewRow keeps its value.
                    Case FieldKind.Radio
                        newKind = kind
                    ' Dropdown and TextBox take over only on a wide layout at offset 0, and the
                    ' new-row flag is never touched.
                    Case FieldKind.Dropdown, FieldKind.TextBox
                        If wide And offset = 0 Then
                            newKind = kind
                        End If
                    ' Example: with wide = False, offset = 0 and lastKind = TextBox, lastKind
                    ' becomes kind and startNewRow becomes True. The same call with lastKind =
                    ' Radio changes nothing, and any nonzero offset also changes nothing.
                    Case FieldKind.Header, FieldKind.Footer, FieldKind.Submit, FieldKind.Spreadsheet, FieldKind.Picker, FieldKind.Link
                        If wide And offset = 0 Then
                            newKind = kind
                        ElseIf offset = 0 Then
                            Select Case lastKind
                                Case FieldKind.Checkbox, FieldKind.Dropdown, FieldKind.TextBox, FieldKind.Label, FieldKind.Group
                                    newKind = kind
                                    startNewRow = True
                            End Select
                        End If
                    ' On a narrow layout these kinds are adopted only directly after a TextBox,
                    ' and startNewRow is left untouched in every branch.
                    Case FieldKind.Checkbox, FieldKind.Label, FieldKind.Group
                        If wide And offset = 0 Then
                            newKind = kind
                        ElseIf offset = 0 Then
                            If lastKind = FieldKind.TextBox Then
                                newKind = kind
                            End If
                        End If
                    ' Numeric resets the new-row flag but keeps the previous kind.
                    Case FieldKind.Numeric
                        startNewRow = False
                End Select
                lastKind = newKind
            End Sub

            ''' <summary>
            ''' Pure lookup from a button type to the FieldKind that is fed into UpdateState. Types
            ''' not listed fall out of the Select and return None.
            ''' </summary>
            Friend Function StateFromButtonType(ByVal buttonType As Enums._ButtonType) As FieldKind
                Dim kind As FieldKind = FieldKind.None
                Select Case buttonType
                    Case Enums._ButtonType.TextBoxVarsMultiLine_0, Enums._ButtonType.TextBox_3, Enums._ButtonType.TextBoxSingleVar_5, Enums._ButtonType.Spin_7,
                         Enums._ButtonType.TextBoxSingleVar_13, Enums._ButtonType.TextBox_15, Enums._ButtonType.TextBoxVarsMultiLine_30, Enums._ButtonType.TextBoxSingleVar_31,
                         Enums._ButtonType.TextBoxDataBaseName_32, Enums._ButtonType.TextBoxScroll_33, Enums._ButtonType.TextBoxSingleVarOutput_49, Enums._ButtonType.TextBoxVarsMultiLineOutput_99
                        kind = FieldKind.Footer
                    Case Enums._ButtonType.List_1, Enums._ButtonType.Combo_4, Enums._ButtonType.List_40, Enums._ButtonType.Combo_41,
                         Enums._ButtonType.List_42, Enums._ButtonType.ComboVarSel_43, Enums._ButtonType.ComboVarSel_44, Enums._ButtonType.Combo_45
                        kind = FieldKind.Header
                    Case Enums._ButtonType.HeadingPanel_36
                        kind = FieldKind.Indented
                    Case Enums._ButtonType.SubHeadingPanel_26
                        kind = FieldKind.Grouped
                    Case Enums._ButtonType.Line_51
                        kind = FieldKind.Line
                    Case Enums._ButtonType.SolveForList_100
                        kind = FieldKind.[Default]
                    Case Enums._ButtonType.CheckBox_2
                        kind = FieldKind.Checkbox
                    Case Enums._ButtonType.CheckBoxButton_29
                        kind = FieldKind.Group
                    Case Enums._ButtonType.ButtonAction_97
                        kind = FieldKind.Submit
                    Case Enums._ButtonType.Label_6
                        kind = FieldKind.TextBox
                    Case Enums._ButtonType.LabelTitle_27
                        kind = FieldKind.Dropdown
                    Case Enums._ButtonType.VertSpacer_28
                        kind = FieldKind.VertSpacer
                    Case Enums._ButtonType.RadioButton_25
                        kind = FieldKind.Label
                    Case Enums._ButtonType.ButtonTools_24, Enums._ButtonType.ButtonSpreadSheet_48
                        kind = FieldKind.Numeric
                    Case Enums._ButtonType.Spreadsheet_101
                        kind = FieldKind.Spreadsheet
                    Case Enums._ButtonType.CheckedListBox_102
                        kind = FieldKind.Link
                    ' Every listed plot and chart button shares the Radio kind, which UpdateState
                    ' adopts without conditions.
                    Case Enums._ButtonType.ButtonScatterPlot_46, Enums._ButtonType.ButtonHistogram_47, Enums._ButtonType.ButtonScatterPlotGS_50,
                         Enums._ButtonType.ButtonScatterPlot3D_52, Enums._ButtonType.ButtonSurfacePlot3D_53, Enums._ButtonType.ButtonScatterPlotError_54,
                         Enums._ButtonType.Button3DBarChart1_56, Enums._ButtonType.Button3DBarChart2_57, Enums._ButtonType.ButtonDemingRegPlot_58,
                         Enums._ButtonType.ButtonBlandAltman_59, Enums._ButtonType.ButtonProbPlot_60, Enums._ButtonType.ButtonBoxPlot1_61,
                         Enums._ButtonType.ButtonBoxPlot2_62, Enums._ButtonType.ButtonDensityPlot1_63, Enums._ButtonType.ButtonDensityPlot2_64,
                         Enums._ButtonType.ButtonDotPlot1_65, Enums._ButtonType.ButtonDotPlot2_66, Enums._ButtonType.ButtonErrorBarPlot1_67,
                         Enums._ButtonType.ButtonErrorBarPlot2_68, Enums._ButtonType.ButtonPercentilePlot1_69, Enums._ButtonType.ButtonPercentilePlot2_70,
                         Enums._ButtonType.ButtonBarChart1_71, Enums._ButtonType.ButtonBarChart2_72, Enums._ButtonType.ButtonParetoChart_73,
                         Enums._ButtonType.ButtonGrpSeq_74, Enums._ButtonType.ButtonDblDendro_75, Enums._ButtonType.ButtonPieChart_77,
                         Enums._ButtonType.ButtonContourPlot_78, Enums._ButtonType.ButtonLinePlot_79, Enums._ButtonType.ButtonRosePlot_80,
                         Enums._ButtonType.ButtonHistogram1_81, Enums._ButtonType.ButtonHistogram2_82, Enums._ButtonType.ButtonDendrogram_83,
                         Enums._ButtonType.ButtonForestPlot_84, Enums._ButtonType.ButtonQCPlot_85, Enums._ButtonType.ButtonMosaicPlot_86,
                         Enums._ButtonType.ButtonCFPlot_94, Enums._ButtonType.ButtonComboPlot1_95, Enums._ButtonType.ButtonComboPlot2_96,
                         Enums._ButtonType.ButtonErrorBarMeansPlot1_103, Enums._ButtonType.ButtonErrorBarMeansPlot2_104, Enums._ButtonType.ButtonErrorBarDiffsPlot1_105,
                         Enums._ButtonType.ButtonErrorBarDiffsPlot2_106, Enums._ButtonType.ButtonErrorBarDiffsPlot2G1_107, Enums._ButtonType.ButtonViolinPlot1_108,
                         Enums._ButtonType.ButtonViolinPlot2_109
                        kind = FieldKind.Radio
                    Case Enums._ButtonType.DateTimeBox_98
                        kind = FieldKind.Picker
                End Select
                Return kind
            End Function

            ''' <summary>
            ''' A zero gap is ignored, so zero cannot be used to clear RowHeight.
            ''' </summary>
            Public Sub SetGap(ByVal gap As Integer)
                RowHeight = If(gap <> 0, gap, RowHeight)
            End Sub

            ''' <summary>
            ''' A zero top is ignored, so Padding keeps its current value in that case.
            ''' </summary>
            Public Sub SetCursorTop(ByVal top As Integer)
                Padding = If(top <> 0, top, Padding)
            End Sub

            ''' <summary>
            ''' Core row builder that returns 12 fields joined by the StringTable separator, with no
            ''' trailing separator. additionalParam, moreParam and lastParam arrive as text and go
            ''' through CDbl, so each must be numeric text, and a zero value selects a default.
            ''' </summary>
            Function BuildRow(ByVal nextName As String, ByVal buttonType As Integer, ByVal left As Integer, ByVal top As Integer, ByVal userText As String, ByVal additionalParam As String, ByVal moreParam As String, ByVal lastParam As String, ByVal outputIndex As Integer) As String
                Dim defaultHeight As Integer = 50
                ' A zero height falls back to 50; any other value is converted with CInt, which
                ' rounds a fractional value.
                Dim controlHeight As Integer = CInt(If(CDbl(lastParam) = 0, defaultHeight, lastParam))
                ' Example: height 50 gives 6 and 80 gives 21, while 55 gives 8.5, which CInt
                ' rounds to the even value 8.
                Dim centerOffset As Integer = CInt((controlHeight - 50) / 2 + 6)
                ' RunningOffset grows by every row's height, including the default 50.
                RunningOffset += controlHeight
                Dim ReturnString As String = ""

                ' The counter is incremented before it is used, so the record carries the new
                ' value. ColumnCount must be a valid index into Steps.
                Steps(ColumnCount).Sequence += 1

                ' Index 0 stays unused, and fields 1 to 12 form the record.
                Dim tempArray(12) As String
                tempArray(1) = Steps(ColumnCount).Sequence
                tempArray(2) = 100
                tempArray(3) = ColumnCount - 1
                ' Field 4 is moreParam when it is nonzero, and otherwise the centring offset
                ' computed above.
                tempArray(4) = If(CDbl(moreParam) = 0, centerOffset, moreParam)
                tempArray(5) = StringTable.ReadString(1436413) & outputIndex.ToString()
                tempArray(6) = controlHeight
                tempArray(7) = If(CDbl(additionalParam) = 0, 200, additionalParam)
                ' A top of 0 selects 1022, so callers cannot request a literal 0.
                tempArray(8) = If(top = 0, 1022, top)
                tempArray(9) = buttonType.ToString()
                tempArray(10) = left.ToString()
                tempArray(11) = nextName
                tempArray(12) = userText

                ' The separator goes only after fields 1 to 11.
                For nextOutput As Integer = 1 To 12
                    ReturnString += tempArray(nextOutput) & If(nextOutput < 12, StringTable.ReadString(78222), "")
                Next

                ' Records the row as Default, which sets Mode to Default and clears IsFirstRow.
                ' BuildSubHeadingPanel reads Mode to choose its padding step.
                UpdateState(FieldKind.[Default], Mode, IsFirstRow, 0, IsWide)

                Return ReturnString
            End Function

            ''' <summary>
            ''' The short overloads pass zeros, which the core BuildRow turns into its defaults: top
            ''' 1022, width 200, centred offset and height 50.
            ''' </summary>
            Function BuildRow(ByVal nextName As String, ByVal buttonType As Integer, ByVal left As Integer, ByVal userText As String, ByVal outputIndex As Integer) As String
                Return BuildRow(nextName, buttonType, left, 0, userText, CStr(0), CStr(0), CStr(0), outputIndex)
            End Function

            Function BuildRow(ByVal nextName As String, ByVal buttonType As Integer, ByVal left As Integer, ByVal userText As String, ByVal outputIndex As Integer, ByVal additionalParam As Integer) As String
                Return BuildRow(nextName, buttonType, left, 0, userText, CStr(additionalParam), CStr(0), CStr(0), outputIndex)
            End Function

            ''' <summary>
            ''' In this overload lastParam becomes the control height and therefore drives the
            ''' centring offset.
            ''' </summary>
            Function BuildRow(ByVal nextName As String, ByVal buttonType As Integer, ByVal left As Integer, ByVal userText As String, ByVal outputIndex As Integer, ByVal additionalParam As Integer, ByVal lastParam As Integer) As String
                Return BuildRow(nextName, buttonType, left, 0, userText, CStr(additionalParam), CStr(0), CStr(lastParam), outputIndex)
            End Function

            ''' <summary>
            ''' Here top comes before userText and additionalParam comes after outputIndex, so this
            ''' overload is told apart from the one taking left, userText, outputIndex and
            ''' additionalParam only by its parameter types.
            ''' </summary>
            Function BuildRow(ByVal nextName As String, ByVal buttonType As Integer, ByVal left As Integer, ByVal top As Integer, ByVal userText As String, ByVal outputIndex As Integer, ByVal additionalParam As Integer) As String
                Return BuildRow(nextName, buttonType, left, top, userText, CStr(additionalParam), CStr(0), CStr(0), outputIndex)
            End Function

            Function BuildRow(ByVal nextName As String, ByVal buttonType As Integer, ByVal left As Integer, ByVal top As Integer, ByVal userText As String, ByVal outputIndex As Integer) As String
                Return BuildRow(nextName, buttonType, left, top, userText, CStr(0), CStr(0), CStr(0), outputIndex)
            End Function

            ''' <summary>
            ''' Emits a 10-field heading record and resets Padding to 25, so later sub-headings
            ''' start from a known value. Only additionalParam and moreParam can override fields;
            ''' the others are fixed.
            ''' </summary>
            Function BuildHeadingPanel(ByVal userText As String, Optional ByVal additionalParam As Integer = 0, Optional ByVal moreParam As Integer = 0, Optional ByVal outputIndex As Integer = 0) As String
                Dim param4 As Integer
                Dim ReturnString As String = ""

                ' Field 4 is the spacing returned by GetButtonSpacing, with outputIndex passed as
                ' its third argument.
                param4 = GetButtonSpacing(Enums._ButtonType.HeadingPanel_36, 0, outputIndex, 0, False)
                Padding = 25
                LabelWidth = ButtonWidth
                IsStacked = False

                Steps(ColumnCount).Sequence += 1

                Dim tempArray(10) As String
                tempArray(1) = Steps(ColumnCount).Sequence
                tempArray(2) = "VP"
                tempArray(3) = ColumnCount - 1
                tempArray(4) = param4
                ' A nonzero moreParam replaces this field, but Padding itself stays 25.
                tempArray(5) = If(moreParam = 0, Padding, moreParam)
                tempArray(6) = 0
                tempArray(7) = If(additionalParam = 0, 600, additionalParam)
                tempArray(8) = "545"
                tempArray(9) = "1022"
                tempArray(10) = userText & StringTable.ReadString(1436420)

                For nextOutput As Integer = 1 To 10
                    ReturnString += tempArray(nextOutput) & If(nextOutput < 10, StringTable.ReadString(78222), "")
                Next

                ' Sets Mode to Indented so that a following sub-heading adds 13 to Padding.
                ' IsSpaced is cleared, so a sub-heading that comes after a row adds 3 instead of
                ' subtracting 7.
                UpdateState(FieldKind.Indented, Mode, IsFirstRow, 0, IsWide)
                IsSpaced = False

                Return ReturnString
            End Function

            ''' <summary>
            ''' Emits a 10-field sub-heading record whose vertical field follows Padding, which is
            ''' shifted according to what was emitted before.
            ''' </summary>
            Function BuildSubHeadingPanel(ByVal userText As String, Optional ByVal additionalParam As Integer = 0, Optional ByVal moreParam As Integer = 0, Optional ByVal outputIndex As Integer = 0, Optional ByVal evenLessParam As Integer = 0) As String
                Dim param4 As Integer
                Dim ReturnString As String = ""

                ' outputIndex and evenLessParam are passed in the second and third argument
                ' positions, unlike in the heading builder.
                param4 = GetButtonSpacing(Enums._ButtonType.SubHeadingPanel_26, outputIndex, evenLessParam, 0, False)

                ' Example: a heading then a sub-heading gives Padding 25 + 13 = 38. Consecutive
                ' sub-headings keep Padding unchanged. A sub-heading, a row, then a sub-heading
                ' steps by -7, and a heading, a row, then a sub-heading steps by +3.
                Select Case Mode
                    Case FieldKind.Indented
                        Padding += 13
                    Case FieldKind.Grouped
                    Case Else
                        If IsSpaced = False Then
                            Padding += 3
                        Else
                            Padding += -7
                        End If
                End Select

                LabelWidth = ButtonWidth
                IsStacked = False

                Steps(ColumnCount).Sequence += 1

                Dim tempArray(10) As String
                tempArray(1) = Steps(ColumnCount).Sequence
                tempArray(2) = "VP"
                tempArray(3) = ColumnCount - 1
                tempArray(4) = param4
                ' Padding is shifted even when moreParam overrides this field, so the shift still
                ' carries over to later panels.
                tempArray(5) = If(moreParam = 0, Padding, moreParam)
                tempArray(6) = 0
                tempArray(7) = If(additionalParam = 0, 595, additionalParam)
                tempArray(8) = "545"
                tempArray(9) = "290"
                tempArray(10) = userText & StringTable.ReadString(291290)

                For nextOutput As Integer = 1 To 10
                    ReturnString += tempArray(nextOutput) & If(nextOutput < 10, StringTable.ReadString(78222), "")
                Next

                ' The offset has no effect for Grouped, so this only sets Mode to Grouped and
                ' clears IsFirstRow. IsSpaced is then set, so a later sub-heading that follows a
                ' row steps back by 7.
                UpdateState(FieldKind.Grouped, Mode, IsFirstRow, outputIndex, IsWide)
                IsSpaced = True

                Return ReturnString
            End Function

        End Structure
    End Module
End Namespace
