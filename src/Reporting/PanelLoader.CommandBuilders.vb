' Builds delimited command strings for a panel layout: toolbar buttons, plot buttons, action
' buttons and general controls. Each string is a list of fields numbered from 1 and joined by a
' separator read from the string table. Each builder increments the current column's sequence
' counter and computes a default top from Mode and Padding. It gets a spacing value from
' GetButtonSpacing, fills the fields, then calls UpdateState so the next builder works from the
' advanced layout state. The typed plot wrappers fix a button type and forward to
' BuildPlotCommand, and BuildCommand forwards to BuildCommandText. Calls must follow layout order,
' because Padding, LabelWidth and the sequence numbers carry over from one call to the next.
Imports ZENDEZO.Enums
Namespace Reporting
Partial Module PanelLoader
    Partial Public Structure LayoutState

        ''' <summary>
        ''' Produces a ten-field command for one of five statistics tools, at a fixed 27 by 27 size
        ''' with the fixed ButtonTools_24 type; only the tool text and the default help id depend on
        ''' the tool.
        ''' </summary>
        Public Function BuildToolbarCommand(ByVal tool As _ToolButton,
                                            Optional ByVal top As Integer = 0,
                                            Optional ByVal helpId As Integer = 0,
                                            Optional ByVal spacing As Integer = 0,
                                            Optional ByVal spacing2 As Integer = 0) As String
            Dim buttonWidth, buttonHeight, lastIndex, defaultTop, spacingValue, k As Integer
            Dim result, toolText As String
            Dim ot() As String
            ' Default top is 611 in Indented mode and 601 in Grouped mode, then 4 is added below,
            ' giving 615 or 605; any other mode leaves it at 0, so the default becomes 4.
            Select Case Mode
                Case FieldKind.Indented
                    defaultTop = 611
                Case FieldKind.Grouped
                    defaultTop = 601
            End Select
            buttonWidth = 27
            buttonHeight = 27
            Dim buttonEnum As _ButtonType = _ButtonType.ButtonTools_24
            defaultTop += 4
            ' Spacing is computed for the fixed toolbar button type, with zero width.
            spacingValue = GetButtonSpacing(buttonEnum, spacing, spacing2, 0, False)
            Select Case tool
                Case _ToolButton.ChiSquare
                    toolText = StringTable.ReadString(290890)
                    ' A nonzero helpId from the caller is kept; only zero is replaced by the
                    ' tool's own default.
                    If helpId = 0 Then helpId = 1777
                Case _ToolButton.OddsRatio
                    toolText = StringTable.ReadString(290960)
                    If helpId = 0 Then helpId = 1460
                Case _ToolButton.Survival
                    toolText = StringTable.ReadString(291079)
                    If helpId = 0 Then helpId = 2146
                Case _ToolButton.SDMeans             'Std Dev of Means
                    toolText = StringTable.ReadString(291148)
                    If helpId = 0 Then helpId = 1425
                Case _ToolButton.StdDev
                    toolText = StringTable.ReadString(291233)
                    If helpId = 0 Then helpId = 1424
            End Select
            ' The counter is incremented before it is written, so every command built in the same
            ' column gets the next sequence number; field 3 carries the column as ColumnCount
            ' minus one.
            Steps(ColumnCount).Sequence += 1
            lastIndex = 10
            ReDim ot(lastIndex)
            ot(1) = CStr(Steps(ColumnCount).Sequence)
            ot(2) = CInt(buttonEnum).ToString
            ot(3) = CStr(ColumnCount - 1)
            ot(4) = CStr(spacingValue)
            ' A nonzero top overrides the mode-based default.
            ot(5) = CStr(If(top = 0, defaultTop, top))
            ot(6) = buttonWidth.ToString
            ot(7) = buttonHeight.ToString
            ot(8) = helpId.ToString
            ot(9) = StringTable.ReadString(28406)
            ot(10) = toolText
            ' Index 0 of ot is never filled; fields 1 to lastIndex are joined with the separator
            ' between them and none after the last, so ten fields give nine separators.
            For k = 1 To lastIndex
                result += ot(k) & If(k < lastIndex, StringTable.ReadString(78222), "")
            Next
            ' Called only after every field is captured, so the returned string reflects the
            ' layout before this update, and the next command sees the state this call records as
            ' Numeric.
            UpdateState(FieldKind.Numeric, Mode, IsFirstRow, spacing, IsWide)
            Return result
        End Function

        ''' <summary>
        ''' Shared builder behind every plot wrapper below; it writes 11, 12 or 14 fields depending
        ''' on buttonType and may also fill one slot of the caller's buttons array.
        ''' </summary>
        Public Function BuildPlotCommand(ByVal buttonType As _ButtonType, ByVal buttonNumber As Integer, ByRef buttons() As String,
                                         Optional ByVal subType As Integer = 0,
                                         Optional ByVal top As Integer = 0,
                                         Optional ByVal extra1 As Integer = 0,
                                         Optional ByVal extra2 As Integer = 1, Optional ByVal extra3 As Integer = 1,
                                         Optional ByVal helpId As Integer = 0,
                                         Optional ByVal spacing As Integer = 0,
                                         Optional ByVal spacing2 As Integer = 0) As String
            Dim defaultTop As Integer
            Dim result As String
            Dim ot() As String
            Dim k As Integer

            Dim spacingValue As Integer = GetButtonSpacing(buttonType, spacing, spacing2, 0, False)
            ' In Indented mode Padding itself grows by 10 before use, so Padding 50 becomes 60 and
            ' the default top is 63. The other header-like kinds use Padding plus 3, and every
            ' remaining mode uses Padding plus 10.
            Select Case Mode
                Case FieldKind.Indented
                    Padding += 10
                    defaultTop = Padding + 3
                Case FieldKind.Header, FieldKind.Checkbox, FieldKind.Dropdown, FieldKind.Radio, FieldKind.Group
                    defaultTop = Padding + 3
                Case FieldKind.Grouped
                    defaultTop = Padding + 10
                Case FieldKind.Footer, FieldKind.Numeric, FieldKind.TextBox, FieldKind.Label, FieldKind.VertSpacer
                    defaultTop = Padding + 10
                Case Else
                    defaultTop = Padding + 10
            End Select

            ' Zero helpId falls back to 1423 for every plot type.
            If helpId = 0 Then helpId = 1423
            Steps(ColumnCount).Sequence += 1
            Dim lastIndex As Integer = 11
            ReDim ot(lastIndex)
            ot(1) = CStr(Steps(ColumnCount).Sequence)
            ot(2) = CInt(buttonType).ToString
            ot(3) = CStr(ColumnCount - 1)
            ot(4) = CStr(spacingValue)
            ot(5) = CStr(If(top = 0, defaultTop, top))
            ot(6) = StringTable.ReadString(6104)
            ot(7) = StringTable.ReadString(6104)
            ot(8) = helpId.ToString
            ot(9) = StringTable.ReadString(47331)
            ot(10) = CStr(buttonNumber) 'Button Number
            ' Scatter-style types append subType and three extras as fields 11 to 14. Probability
            ' and CF plots append subType and extra1 as fields 11 and 12. The listed chart types
            ' write only subType in field 11. Any other type ends with an empty field 11.
            Select Case buttonType
                Case _ButtonType.ButtonScatterPlot_46, _ButtonType.ButtonScatterPlot3D_52, _ButtonType.ButtonScatterPlotError_54, _ButtonType.ButtonDemingRegPlot_58, _ButtonType.ButtonBlandAltman_59, _ButtonType.ButtonGrpSeq_74
                    lastIndex = 14
                    ReDim Preserve ot(lastIndex)
                    ot(11) = subType.ToString
                    ot(12) = extra1.ToString
                    ot(13) = extra2.ToString
                    ot(14) = extra3.ToString
                Case _ButtonType.ButtonHistogram_47, _ButtonType.ButtonSurfacePlot3D_53, _ButtonType.Button3DBarChart1_56, _ButtonType.Button3DBarChart2_57, _ButtonType.ButtonBarChart1_71, _ButtonType.ButtonBarChart2_72, _ButtonType.ButtonDblDendro_75, _ButtonType.ButtonContourPlot_78, _ButtonType.ButtonLinePlot_79, _ButtonType.ButtonForestPlot_84, _ButtonType.ButtonQCPlot_85, _ButtonType.ButtonMosaicPlot_86
                    ot(11) = subType.ToString
                Case _ButtonType.ButtonProbPlot_60, _ButtonType.ButtonCFPlot_94
                    lastIndex = 12
                    ReDim Preserve ot(lastIndex)
                    ot(11) = subType.ToString
                    ot(12) = extra1.ToString
                Case Else
                    ot(11) = ""
            End Select
            ' lastIndex here is the value the Select chose, so the join stops at 11, 12 or 14
            ' fields.
            For k = 1 To lastIndex
                result += ot(k) & If(k < lastIndex, StringTable.ReadString(78222), "")
            Next k
            ' The plot's layout is recorded as the Radio kind, regardless of buttonType.
            UpdateState(FieldKind.Radio, Mode, IsFirstRow, spacing, IsWide)
            ' A positive buttonNumber writes a default checkbox button into that index of buttons,
            ' so the array must reach it. Its position is top plus field 6 (a table string that
            ' must parse as an integer) minus 24. For example, top 120 with field 6 reading 30
            ' gives 126. Zero or negative skips this.
            If buttonNumber > 0 Then buttons(buttonNumber) = BuildDefaultCheckBoxButton(CInt(ot(5)) + CInt(ot(6)) - 24)
            Return result
        End Function

        ''' <summary>
        ''' Histogram plots write subType in field 11 only, so no extra arguments are forwarded.
        ''' </summary>
        Public Function BuildHistogramCommand(ByVal subType As _HistoPlotSubType, ByVal buttonNumber As Integer,
                                              ByRef buttons() As String, Optional ByVal top As Integer = 0) As String
            Return BuildPlotCommand(_ButtonType.ButtonHistogram_47, buttonNumber, buttons, subType, top)
        End Function

        ''' <summary>
        ''' Scatter plots write all four of subType, extra1, extra2 and extra3; extra2 and extra3
        ''' default to 1.
        ''' </summary>
        Public Function BuildScatterCommand(ByVal subType As _PlotSubType, ByVal buttonNumber As Integer, ByRef buttons() As String,
                                            Optional ByVal top As Integer = 0,
                                            Optional ByVal extra1 As Integer = 0,
                                            Optional ByVal extra2 As Integer = 1,
                                            Optional ByVal extra3 As Integer = 1) As String
            Return BuildPlotCommand(_ButtonType.ButtonScatterPlot_46, buttonNumber, buttons, subType, top, extra1, extra2, extra3)
        End Function

        Public Function BuildScatterErrorCommand(ByVal subType As _PlotSubType, ByVal buttonNumber As Integer, ByRef buttons() As String,
                                                 Optional ByVal top As Integer = 0,
                                                 Optional ByVal extra1 As Integer = 0,
                                                 Optional ByVal extra2 As Integer = 1,
                                                 Optional ByVal extra3 As Integer = 1) As String
            Return BuildPlotCommand(_ButtonType.ButtonScatterPlotError_54, buttonNumber, buttons, subType, top, extra1, extra2, extra3)
        End Function

        Public Function BuildGroupSeqCommand(ByVal subType As _PlotSubType, ByVal buttonNumber As Integer, ByRef buttons() As String,
                                             Optional ByVal top As Integer = 0,
                                             Optional ByVal extra1 As Integer = 0,
                                             Optional ByVal extra2 As Integer = 1,
                                             Optional ByVal extra3 As Integer = 1) As String
            'GrpSeq
            Return BuildPlotCommand(_ButtonType.ButtonGrpSeq_74, buttonNumber, buttons, subType, top, extra1, extra2, extra3)
        End Function

        Public Function BuildBlandAltmanCommand(ByVal subType As _PlotSubType, ByVal buttonNumber As Integer, ByRef buttons() As String,
                                                Optional ByVal top As Integer = 0,
                                                Optional ByVal extra1 As Integer = 0,
                                                Optional ByVal extra2 As Integer = 1,
                                                Optional ByVal extra3 As Integer = 1) As String
            Return BuildPlotCommand(_ButtonType.ButtonBlandAltman_59, buttonNumber, buttons, subType, top, extra1, extra2, extra3)
        End Function

        Public Function BuildDemingCommand(ByVal subType As _PlotSubType, ByVal buttonNumber As Integer, ByRef buttons() As String,
                                           Optional ByVal top As Integer = 0, Optional ByVal extra1 As Integer = 0,
                                           Optional ByVal extra2 As Integer = 1, Optional ByVal extra3 As Integer = 1) As String
            Return BuildPlotCommand(_ButtonType.ButtonDemingRegPlot_58, buttonNumber, buttons, subType, top, extra1, extra2, extra3)
        End Function

        ''' <summary>
        ''' The 0, 1, 1 extras equal the defaults and are not written for line plots, which stop at
        ''' field 11; the same holds for the forest, contour and dendrogram wrappers below.
        ''' </summary>
        Public Function BuildLineCommand(ByVal subType As KMPlotFileModule.PlotKind, ByVal buttonNumber As Integer,
                                         ByRef buttons() As String, Optional ByVal top As Integer = 0) As String
            Return BuildPlotCommand(_ButtonType.ButtonLinePlot_79, buttonNumber, buttons, subType, top, 0, 1, 1)
        End Function

        Public Function BuildForestCommand(ByVal subType As _ForestSubType, ByVal buttonNumber As Integer,
                                           ByRef buttons() As String, Optional ByVal top As Integer = 0) As String
            Return BuildPlotCommand(_ButtonType.ButtonForestPlot_84, buttonNumber, buttons, subType, top, 0, 1, 1)
        End Function

        ''' <summary>
        ''' The only wrapper that forwards helpId; CF plots write extra1 as field 12.
        ''' </summary>
        Public Function BuildCFCommand(ByVal subType As _PlotSubType, ByVal buttonNumber As Integer,
                                       ByRef buttons() As String, Optional ByVal top As Integer = 0,
                                       Optional ByVal extra1 As Integer = 0, Optional ByVal helpId As Integer = 0) As String
            Return BuildPlotCommand(_ButtonType.ButtonCFPlot_94, buttonNumber, buttons, subType, top, extra1, 1, 1, helpId)
        End Function

        ''' <summary>
        ''' Probability plots write extra1 as field 12, while the fixed 1, 1 extras are dropped.
        ''' </summary>
        Public Function BuildProbCommand(ByVal subType As _ProbPlotSubType, ByVal buttonNumber As Integer,
                                         ByRef buttons() As String, Optional ByVal top As Integer = 0, Optional ByVal extra1 As Integer = 0) As String
            Return BuildPlotCommand(_ButtonType.ButtonProbPlot_60, buttonNumber, buttons, subType, top, extra1, 1, 1)
        End Function

        Public Function BuildContourCommand(ByVal subType As _ContourSubType, ByVal buttonNumber As Integer,
                                            ByRef buttons() As String, Optional ByVal top As Integer = 0) As String
            Return BuildPlotCommand(_ButtonType.ButtonContourPlot_78, buttonNumber, buttons, subType, top, 0, 1, 1)
        End Function

        Public Function BuildDendroCommand(ByVal subType As _DDenSubType, ByVal buttonNumber As Integer,
                                           ByRef buttons() As String, Optional ByVal top As Integer = 0) As String
            'DualDendro
            Return BuildPlotCommand(_ButtonType.ButtonDblDendro_75, buttonNumber, buttons, subType, top, 0, 1, 1)
        End Function

        ''' <summary>
        ''' The chart kind enum is passed as the integer subType and lands in field 11.
        ''' </summary>
        Public Function BuildQCCommand(ByVal subType As ChartPresets.ChartKind, ByVal buttonNumber As Integer,
                                       ByRef buttons() As String, Optional ByVal top As Integer = 0) As String
            Return BuildPlotCommand(_ButtonType.ButtonQCPlot_85, buttonNumber, buttons, subType, top)
        End Function

        ''' <summary>
        ''' Builds an eleven-field action button command with a caller-chosen width, height and help
        ''' id; the width also feeds GetButtonSpacing.
        ''' </summary>
        Public Function BuildActionCommand(ByVal text As String, ByVal helpId As Integer,
                                           Optional ByVal top As Integer = 0, Optional ByVal width As Integer = 0,
                                           Optional ByVal height As Integer = 0, Optional ByVal spacing As Integer = 0,
                                           Optional ByVal spacing2 As Integer = 0) As String
            Dim buttonId, lastIndex, spacingValue, k As Integer
            Dim result As String
            Dim ot() As String
            spacingValue = GetButtonSpacing(_ButtonType.ButtonAction_97, spacing, spacing2, width, False)
            ' Padding is shifted only when controls are not stacked: by 10 in Indented mode, or by
            ' 7 in Grouped mode, which also narrows LabelWidth by 10. These changes persist for
            ' later builders.
            If Not IsStacked Then
                Select Case Mode
                    Case FieldKind.Indented
                        Padding += 10
                    Case FieldKind.Grouped
                        Padding += 7
                        LabelWidth -= 10
                End Select
            End If
            Steps(ColumnCount).Sequence += 1
            lastIndex = 11
            ReDim ot(lastIndex)
            ot(1) = CStr(Steps(ColumnCount).Sequence)
            buttonId = 97                 'Doesnt depend on type
            ot(2) = buttonId.ToString
            ot(3) = CStr(ColumnCount - 1)
            ot(4) = CStr(spacingValue)
            ' The default top is read after the shift above, so Grouped mode with Padding 40 gives
            ' 50.
            ot(5) = CStr(If(top = 0, Padding + 3, top))
            ot(6) = CStr(width)
            ot(7) = CStr(height)
            ot(8) = CStr(helpId)
            ot(9) = StringTable.ReadString(5922)
            ot(10) = text
            For k = 1 To lastIndex
                result += ot(k) & If(k < lastIndex, StringTable.ReadString(78222), "")
            Next k
            ' The state is recorded as Submit after the string is built.
            UpdateState(FieldKind.Submit, Mode, IsFirstRow, spacing, IsWide)
            Return result
        End Function

        ''' <summary>
        ''' General control builder writing up to 14 fields. The layout kind is derived from
        ''' buttonType, and each zero optional override falls back to the current Padding,
        ''' LabelWidth or RowHeight.
        ''' </summary>
        Private Function BuildCommandText(
                 ByVal buttonType As _ButtonType, ByVal text As String,
                 ByVal helpId As Integer, ByVal ty As Integer, ByVal buttonViewId As Integer, Optional ByVal helpfile As String = "",
                 Optional ByVal yf As Integer = 0, Optional ByVal ws As Integer = 0, Optional ByVal tyf As Integer = 0, Optional ByVal wsf As Integer = 0,
                 Optional ByVal vsb As Integer = 0, Optional ByVal ty2 As Integer = 0,
                 Optional ByVal posNeg As Integer = 0, Optional ByVal defButton As Integer = 0) As String

            ' ct drives both the picker field skip below and the kind passed to UpdateState.
            Dim ct As FieldKind = StateFromButtonType(buttonType)
            Dim result As String
            Dim spacingValue, k As Integer
            Dim lastIndex As Integer
            Dim ot() As String
            ' vsb and ty2 act as the two spacing inputs and wsf as the width, matching the order
            ' used by the other builders.
            spacingValue = GetButtonSpacing(buttonType, vsb, ty2, wsf, False)
            If Not IsStacked Then
                Select Case Mode
                    Case FieldKind.Indented
                        Padding += 10
                    Case FieldKind.Grouped
                        Padding += 7
                        LabelWidth -= 10
                    Case Else
                End Select
            End If

            Steps(ColumnCount).Sequence += 1
            lastIndex = 14
            ReDim ot(lastIndex)
            ot(1) = CStr(Steps(ColumnCount).Sequence)
            ot(2) = CInt(buttonType).ToString
            ot(3) = CStr(ColumnCount - 1)
            ot(4) = CStr(spacingValue)
            ' Field 5 packs two values around a table string: the padding (ws overrides it) and
            ' the label width (tyf overrides it). With Padding 40, LabelWidth 120 and both
            ' overrides zero, it holds 40 and 120.
            ot(5) = CStr(If(ws = 0, Padding, ws)) & StringTable.ReadString(50523) & CStr(If(tyf = 0, LabelWidth, tyf))
            ot(6) = CStr(wsf)
            ' A zero yf takes the current RowHeight.
            ot(7) = CStr(If(yf = 0, RowHeight, yf))
            ot(8) = buttonViewId.ToString
            ot(9) = helpId.ToString 'Context help
            ot(10) = ty.ToString
            ot(11) = text
            ot(12) = helpfile
            ot(13) = posNeg.ToString
            ot(14) = defButton.ToString
            For k = 1 To lastIndex
                ' For the Picker kind, field 10 (ty) is dropped entirely along with its separator,
                ' so picker commands carry 13 fields and every later field moves up one position.
                If k = 10 AndAlso ct = FieldKind.Picker Then Continue For
                result += ot(k) & If(k < lastIndex, StringTable.ReadString(78222), "")
            Next k
            ' vsb is handed on as the spacing for the state update.
            UpdateState(ct, Mode, IsFirstRow, vsb, IsWide)
            Return result
        End Function

        ''' <summary>
        ''' Public entry point for general controls; it fixes ty at 0 and passes the frame index
        ''' through ScaleWidth.
        ''' </summary>
        Public Function BuildCommand(ByVal buttonType As _ButtonType,
                     ByVal text As String,
                     ByVal helpId As Integer,
                     ByVal BtnNumber As Integer,
                     Optional ByVal framei As Integer = 0,
                     Optional ByVal Y As Integer = 0,
                     Optional ByVal X As Integer = 0,
                     Optional ByVal width As Integer = 0,
                     Optional ByVal helpfile As String = "",
                     Optional ByVal yf As Integer = 0,
                     Optional ByVal ws As Integer = 0,
                     Optional ByVal tyf As Integer = 0,
                     Optional ByVal wsf As Integer = 0) As String
            ' Arguments bind by position. Y becomes yf, X becomes ws and width becomes tyf.
            ' ScaleWidth(framei) becomes wsf, and this method's own yf, ws, tyf and wsf land in
            ' vsb, ty2, posNeg and defButton.
            Return BuildCommandText(buttonType, text, helpId, 0, BtnNumber, helpfile, Y, X, width,
               ScaleWidth(framei), yf, ws, tyf, wsf)
        End Function
    End Structure

End Module
End Namespace
