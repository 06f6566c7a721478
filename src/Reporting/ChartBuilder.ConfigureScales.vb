' Configures chart axes from an axis-parameter record: the scale routines set tick positions,
' label formatting and minor ticks on a linear or logarithmic scale configurator, and the anchor
' routine decides where an axis is placed. In each scale routine the record's data kind picks
' numeric or date-time formatters, and its output format string picks a default, variable-based,
' literal or custom-label formatter. The anchor routine parses the record's crossing text into up
' to two positions, then builds either a cross anchor against two other standard axes or a dock
' anchor in a zone picked from the plane and the parsed alignments. The routines share no state;
' each writes only to the objects passed in.
Imports Nevron.GraphicsCore
Namespace Reporting
Partial Module ChartBuilder
    '==================================================================================
    Public Sub ConfigureLinearScale(ByVal axisParms As LegendStructures.AxisParmsType, ByRef scale As Nevron.Chart.NLinearScaleConfigurator)
        '******************************************************************************
        scale.MajorTickMode = Nevron.Chart.MajorTickMode.CustomTicks
        ' The loop is one-based and runs to NumRefs, so each reference value becomes a major tick;
        ' with NumRefs of 0 the custom tick list gets nothing added.
        For refIndex As Integer = 1 To axisParms.Ref.NumRefs
            scale.CustomMajorTicks.Add(axisParms.Ref.RefValue(refIndex))
        Next
        ' Both ends of the scale are rounded out to the nearest tick, so the axis range starts and
        ' ends on a tick.
        scale.RoundToTickMin = True
        scale.RoundToTickMax = True
        ' This sets the first value of AutoLabels, and the custom-label case below may set it back
        ' to False.
        scale.AutoLabels = CBool(axisParms.Ref.Label.Active)
        '-------------------------------------------------------------------------------
        Select Case axisParms.Ref.Format.VarDataType
            ' Only primary and secondary data get numeric formatters and only tertiary data gets
            ' date-time formatters; any other data kind leaves the formatter and labels as they
            ' were.
            Case Values.DataKind.Primary, Values.DataKind.Secondary
                If axisParms.Ref.Format.OutNumberFormatString <> "" Then
                    Select Case axisParms.Ref.Format.OutNumberFormatString
                        ' When the output format matches this table entry and labels are active,
                        ' automatic labels are turned off and one custom label is placed at each
                        ' reference value, with its text from RefLab and the same index. When
                        ' labels are inactive, nothing is changed here.
                        Case StringTable.ReadString(560593)
                            If axisParms.Ref.Label.Active Then
                                scale.AutoLabels = False
                                scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter()
                                For labelIndex As Integer = 1 To axisParms.Ref.NumRefs
                                    ' Value and text share an index, so RefValue and RefLab must
                                    ' each have entries 1 to NumRefs.
                                    Dim valueLabel As New Nevron.Chart.NCustomValueLabel(axisParms.Ref.RefValue(labelIndex), axisParms.Ref.RefLab(labelIndex))
                                    ApplyLabelStyle(axisParms.Ref.Label, valueLabel.Style)
                                    scale.CustomLabels.Add(valueLabel)
                                Next
                            End If
                        ' This table entry means "use the variable's own format": VarFormat is
                        ' used if it is set, and otherwise the default numeric formatter.
                        Case StringTable.ReadString(560620)
                            If axisParms.Ref.Format.VarFormat <> "" Then
                                scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter(axisParms.Ref.Format.VarFormat)
                            Else
                                scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter()
                            End If
                        Case Else
                            ' Any other non-empty string is used directly as the numeric format
                            ' pattern.
                            scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter(axisParms.Ref.Format.OutNumberFormatString)
                    End Select
                Else
                    scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter()
                End If
                '...............................................................................
            Case Values.DataKind.Tertiary
                ' The tertiary branch follows the numeric branch step for step, but it reads
                ' OutDateFormatString and builds date-time formatters.
                If axisParms.Ref.Format.OutDateFormatString <> "" Then
                    Select Case axisParms.Ref.Format.OutDateFormatString
                        Case StringTable.ReadString(560593)
                            If axisParms.Ref.Label.Active Then
                                scale.AutoLabels = False
                                scale.LabelValueFormatter = New Nevron.Dom.NDateTimeValueFormatter()
                                For refIndex As Integer = 1 To axisParms.Ref.NumRefs
                                    Dim valueLabel As New Nevron.Chart.NCustomValueLabel(axisParms.Ref.RefValue(refIndex), axisParms.Ref.RefLab(refIndex))
                                    ApplyLabelStyle(axisParms.Ref.Label, valueLabel.Style)
                                    scale.CustomLabels.Add(valueLabel)
                                Next
                            End If
                        Case StringTable.ReadString(560620)
                            If axisParms.Ref.Format.VarFormat <> "" Then
                                scale.LabelValueFormatter = New Nevron.Dom.NDateTimeValueFormatter(axisParms.Ref.Format.VarFormat)
                            Else
                                scale.LabelValueFormatter = New Nevron.Dom.NDateTimeValueFormatter()
                            End If
                        Case Else
                            scale.LabelValueFormatter = New Nevron.Dom.NDateTimeValueFormatter(axisParms.Ref.Format.OutDateFormatString)
                    End Select
                Else
                    scale.LabelValueFormatter = New Nevron.Dom.NDateTimeValueFormatter()
                End If
        End Select
        '-------------------------------------------------------------------------------
        For minorIndex As Integer = 1 To axisParms.Ref.NumMinorValues
            ' Each minor value becomes an explicit minor tick, and with NumMinorValues of 0 none
            ' are added.
            scale.CustomMinorTicks.Add(axisParms.Ref.MinorValue(minorIndex))
        Next
        ' Automatic minor ticks are turned off, so only the values added above appear.
        scale.AutoMinorTicks = False
    End Sub
    '==================================================================================
    Public Sub ConfigureLogarithmicScale(ByVal axisParms As LegendStructures.AxisParmsType, ByRef scale As Nevron.Chart.NLogarithmicScaleConfigurator)
        '******************************************************************************
        scale.LogarithmBase = axisParms.LogBaseId + 2
        scale.RoundToTickMin = True
        scale.RoundToTickMax = True
        ' Unlike the linear scale, major ticks here come from a fixed custom step of 1, and the
        ' reference values are not used as tick positions.
        scale.MajorTickMode = Nevron.Chart.MajorTickMode.CustomStep
        scale.CustomStep = 1
        scale.AutoLabels = CBool(axisParms.Ref.Label.Active)
        '-------------------------------------------------------------------------------
        Select Case axisParms.Ref.Format.VarDataType
            Case Values.DataKind.Primary, Values.DataKind.Secondary
                ' LogFormat 0 uses the same format-string rules as the linear scale, and 1 uses a
                ' fixed numeric pattern from the string table. Any other value leaves the
                ' formatter unchanged.
                Select Case axisParms.LogFormat
                    Case 0
                        If axisParms.Ref.Format.OutNumberFormatString <> "" Then
                            Select Case axisParms.Ref.Format.OutNumberFormatString
                                ' On a log scale this table entry only picks the default
                                ' formatter, and no custom labels are built.
                                Case StringTable.ReadString(560593)
                                    scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter()
                                Case StringTable.ReadString(560620)
                                    If axisParms.Ref.Format.VarFormat <> "" Then
                                        scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter(axisParms.Ref.Format.VarFormat)
                                    Else
                                        scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter()
                                    End If
                                Case Else
                                    scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter(axisParms.Ref.Format.OutNumberFormatString)
                            End Select
                        Else
                            scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter()
                        End If
                    ' The fixed pattern is a numeric formatter and applies to both data kinds.
                    Case 1
                        scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter(StringTable.ReadString(569997))
                End Select
                '...............................................................................
            Case Values.DataKind.Tertiary
                Select Case axisParms.LogFormat
                    Case 0
                        If axisParms.Ref.Format.OutDateFormatString <> "" Then
                            Select Case axisParms.Ref.Format.OutDateFormatString
                                Case StringTable.ReadString(560593)
                                    scale.LabelValueFormatter = New Nevron.Dom.NDateTimeValueFormatter()
                                Case StringTable.ReadString(560620)
                                    If axisParms.Ref.Format.VarFormat <> "" Then
                                        scale.LabelValueFormatter = New Nevron.Dom.NDateTimeValueFormatter(axisParms.Ref.Format.VarFormat)
                                    Else
                                        scale.LabelValueFormatter = New Nevron.Dom.NDateTimeValueFormatter()
                                    End If
                                Case Else
                                    scale.LabelValueFormatter = New Nevron.Dom.NDateTimeValueFormatter(axisParms.Ref.Format.OutDateFormatString)
                            End Select
                        Else
                            scale.LabelValueFormatter = New Nevron.Dom.NDateTimeValueFormatter()
                        End If
                    Case 1
                        scale.LabelValueFormatter = New Nevron.Dom.NNumericValueFormatter(StringTable.ReadString(569997))
                End Select
        End Select
        '-------------------------------------------------------------------------------
        scale.MinorTickCount = axisParms.Ref.MinorCount
    End Sub
    '==================================================================================
    Public Sub ConfigureOrdinalScale(ByVal axisParms As LegendStructures.AxisParmsType, ByRef scale As Nevron.Chart.NOrdinalScaleConfigurator)
        '******************************************************************************
    End Sub
    '==================================================================================
    Public Sub ConfigureAxisAnchor(ByVal plane As AxisPlane, ByVal axisParms As LegendStructures.AxisParmsType, ByRef axis As Nevron.Chart.NAxis, ByRef axes As Nevron.Chart.NAxisCollection)
        '******************************************************************************
        '******************************************************************************
        Dim defaultAlign As Nevron.HorzAlign
        ' The split fills this array, and the loop below reads parts from index 1 on, so only the
        ' first two pieces of the crossing text are used.
        Dim parts(0) As String
        Dim partCount As Integer = SeriesModule.SplitByAnyChar(axisParms.CrossesAxis, StringTable.ReadString(78222), parts)
        ' Index 0 of these arrays is unused; indexes 1 and 2 hold the settings for the first and
        ' second crossed axis.
        Dim crossValues(2) As Double
        Dim crossAligns(2) As Nevron.HorzAlign
        ' A zero-length offset is passed to every model crossing, so aligned crossings sit exactly
        ' at the chosen side or centre.
        Dim offset As New Nevron.GraphicsCore.NLength(0)
        '-------------------------------------------------------------------------------
        Dim needsCross As Boolean = False
        ' hasPosition records that any part was understood, and needsCross records that at least
        ' one part needs a true crossing (a number or centre), which a dock zone cannot express.
        Dim hasPosition As Boolean = False
        ' Parts are uppercased before lookup and compared exactly, so a word matches only if its
        ' table entry is stored in uppercase.
        Dim centerWords As String() = {StringTable.ReadString(570030), StringTable.ReadString(570043)}
        Dim lowWords As String() = {StringTable.ReadString(570056), StringTable.ReadString(570071), StringTable.ReadString(533327), StringTable.ReadString(570078)}
        Dim highWords As String() = {StringTable.ReadString(570091), StringTable.ReadString(570106), StringTable.ReadString(533316), StringTable.ReadString(570113)}
        For index As Integer = 1 To 2
            ' The value -1.7E+308 marks "no numeric crossing", and -1 marks "no alignment"; both
            ' are tested for later.
            crossValues(index) = -1.7E+308
            crossAligns(index) = -1
            If partCount >= index Then
                parts(index) = UCase(parts(index))
                ' The numeric test comes first, so numeric text never reaches the word lists. For
                ' example, if the first part is 5, then crossValues(1) becomes 5 and a cross
                ' anchor is built.
                If IsNumeric(parts(index)) Then
                    crossValues(index) = SpecialFunctions.ToDouble(parts(index))
                    needsCross = True
                    hasPosition = True
                ElseIf centerWords.Contains(parts(index)) Then
                    crossAligns(index) = Nevron.HorzAlign.Center
                    needsCross = True
                    hasPosition = True
                ElseIf lowWords.Contains(parts(index)) Then
                    crossAligns(index) = Nevron.HorzAlign.Left
                    hasPosition = True
                ElseIf highWords.Contains(parts(index)) Then
                    crossAligns(index) = Nevron.HorzAlign.Right
                    hasPosition = True
                End If
            End If
        Next
        '-------------------------------------------------------------------------------
        If hasPosition Then
            If needsCross Then
                Dim anchor As Object = New Nevron.Chart.NCrossAxisAnchor()
                Dim crossings(2) As Object
                Dim crossAxes(2) As Nevron.Chart.StandardAxis
                ' The plane picks the anchor orientation and the two standard axes the crossings
                ' are measured on; for example, the lowest and low planes are horizontal and cross
                ' SecondaryY and Depth.
                Select Case plane
                    Case AxisPlane.Lowest, AxisPlane.Low
                        anchor = New Nevron.Chart.NCrossAxisAnchor(Nevron.Chart.AxisOrientation.Horizontal)
                        crossAxes(1) = Nevron.Chart.StandardAxis.SecondaryY
                        crossAxes(2) = Nevron.Chart.StandardAxis.Depth
                    Case AxisPlane.Middle, AxisPlane.High
                        anchor = New Nevron.Chart.NCrossAxisAnchor(Nevron.Chart.AxisOrientation.Vertical)
                        crossAxes(1) = Nevron.Chart.StandardAxis.PrimaryY
                        crossAxes(2) = Nevron.Chart.StandardAxis.Depth
                    Case AxisPlane.Highest
                        anchor = New Nevron.Chart.NCrossAxisAnchor(Nevron.Chart.AxisOrientation.Depth)
                        crossAxes(1) = Nevron.Chart.StandardAxis.SecondaryY
                        crossAxes(2) = Nevron.Chart.StandardAxis.PrimaryY
                End Select
                ' Parts with no value or word fall back to Left on the lowest, middle and highest
                ' planes and to Right on the low and high planes.
                Select Case plane
                    Case AxisPlane.Lowest, AxisPlane.Middle, AxisPlane.Highest
                        defaultAlign = Nevron.HorzAlign.Left
                    Case AxisPlane.Low, AxisPlane.High
                        defaultAlign = Nevron.HorzAlign.Right
                End Select
                For crossIndex As Integer = 1 To 2
                    If crossValues(crossIndex) <> -1.7E+308 Then
                        ' Numeric crossings are placed at that value on the crossed axis, and the
                        ' axis is looked up in the collection by the enum's integer value.
                        crossings(crossIndex) = New Nevron.Chart.NValueAxisCrossing(axes(CInt(crossAxes(crossIndex))), crossValues(crossIndex))
                    ElseIf crossAligns(crossIndex) <> -1 Then
                        crossings(crossIndex) = New Nevron.Chart.NModelAxisCrossing(axes(CInt(crossAxes(crossIndex))), crossAligns(crossIndex), offset)
                    Else
                        crossings(crossIndex) = New Nevron.Chart.NModelAxisCrossing(axes(CInt(crossAxes(crossIndex))), defaultAlign, offset)
                    End If
                    ' This is a late-bound call, because anchor is typed Object. It reads a
                    ' property of the anchor by name and calls a method on it by name, passing the
                    ' crossing. Both names come from the string table, so they are resolved only
                    ' at run time.
                    CallByName(CallByName(anchor, StringTable.ReadString(570120), CallType.Get), StringTable.ReadString(490193), CallType.Method, crossings(crossIndex))
                Next
                axis.Anchor = anchor
            Else
                Select Case plane
                    Case AxisPlane.Lowest, AxisPlane.Middle, AxisPlane.Highest
                        defaultAlign = Nevron.HorzAlign.Left
                    Case AxisPlane.Low, AxisPlane.High
                        defaultAlign = Nevron.HorzAlign.Right
                End Select
                ' In this branch no part was numeric or centre, so after defaulting both
                ' alignments are Left or Right and one of the four pairs below always matches.
                If crossAligns(1) = -1 Then crossAligns(1) = defaultAlign
                If crossAligns(2) = -1 Then crossAligns(2) = defaultAlign
                Dim dockZone As Nevron.Chart.AxisDockZone
                Select Case plane
                    Case AxisPlane.Lowest, AxisPlane.Low
                        ' Each plane maps the four left/right pairs to its own zones. For example,
                        ' on the lowest plane the pair Left then Right gives BackTop, and Right
                        ' then Right gives FrontTop.
                        If crossAligns(1) = Nevron.HorzAlign.Left And crossAligns(2) = Nevron.HorzAlign.Left Then
                            dockZone = Nevron.Chart.AxisDockZone.FrontBottom
                        ElseIf crossAligns(1) = Nevron.HorzAlign.Left And crossAligns(2) = Nevron.HorzAlign.Right Then
                            dockZone = Nevron.Chart.AxisDockZone.BackTop
                        ElseIf crossAligns(1) = Nevron.HorzAlign.Right And crossAligns(2) = Nevron.HorzAlign.Left Then
                            dockZone = Nevron.Chart.AxisDockZone.BackBottom
                        ElseIf crossAligns(1) = Nevron.HorzAlign.Right And crossAligns(2) = Nevron.HorzAlign.Right Then
                            dockZone = Nevron.Chart.AxisDockZone.FrontTop
                        End If
                    Case AxisPlane.Middle, AxisPlane.High
                        If crossAligns(1) = Nevron.HorzAlign.Left And crossAligns(2) = Nevron.HorzAlign.Left Then
                            dockZone = Nevron.Chart.AxisDockZone.FrontLeft
                        ElseIf crossAligns(1) = Nevron.HorzAlign.Left And crossAligns(2) = Nevron.HorzAlign.Right Then
                            dockZone = Nevron.Chart.AxisDockZone.BackRight
                        ElseIf crossAligns(1) = Nevron.HorzAlign.Right And crossAligns(2) = Nevron.HorzAlign.Left Then
                            dockZone = Nevron.Chart.AxisDockZone.BackLeft
                        ElseIf crossAligns(1) = Nevron.HorzAlign.Right And crossAligns(2) = Nevron.HorzAlign.Right Then
                            dockZone = Nevron.Chart.AxisDockZone.FrontRight
                        End If
                    Case AxisPlane.Highest
                        If crossAligns(1) = Nevron.HorzAlign.Left And crossAligns(2) = Nevron.HorzAlign.Left Then
                            dockZone = Nevron.Chart.AxisDockZone.TopRight
                        ElseIf crossAligns(1) = Nevron.HorzAlign.Left And crossAligns(2) = Nevron.HorzAlign.Right Then
                            dockZone = Nevron.Chart.AxisDockZone.TopLeft
                        ElseIf crossAligns(1) = Nevron.HorzAlign.Right And crossAligns(2) = Nevron.HorzAlign.Left Then
                            dockZone = Nevron.Chart.AxisDockZone.BottomLeft
                        ElseIf crossAligns(1) = Nevron.HorzAlign.Right And crossAligns(2) = Nevron.HorzAlign.Right Then
                            dockZone = Nevron.Chart.AxisDockZone.BottomRight
                        End If
                End Select
                axis.Anchor = New Nevron.Chart.NDockAxisAnchor(dockZone, True)
            End If
        Else
            ' If nothing in the crossing text was understood, each plane gets a fixed front or
            ' bottom dock zone; for example, the middle plane docks at FrontLeft.
            Dim dockZone As Nevron.Chart.AxisDockZone
            Select Case plane
                Case AxisPlane.Lowest
                    dockZone = Nevron.Chart.AxisDockZone.FrontBottom
                Case AxisPlane.Low
                    dockZone = Nevron.Chart.AxisDockZone.FrontTop
                Case AxisPlane.Middle
                    dockZone = Nevron.Chart.AxisDockZone.FrontLeft
                Case AxisPlane.High
                    dockZone = Nevron.Chart.AxisDockZone.FrontRight
                Case AxisPlane.Highest
                    dockZone = Nevron.Chart.AxisDockZone.BottomLeft
            End Select
            axis.Anchor = New Nevron.Chart.NDockAxisAnchor(dockZone, True)
        End If
    End Sub
End Module
End Namespace
