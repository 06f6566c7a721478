' Turns report panel settings into tab stops for two rulers. Both routines read start, spacing,
' offset, width and two style codes from the V(0) slot of the panelObjects entries at the given
' indexes, falling back to defaults for zero or negative numbers. They then build up to thirteen
' evenly spaced positions and count how many fit within the width. Each kept position is written
' into both rulers as a style code and a scaled TB value. The two routines differ only in how a
' missing width is filled in.
Namespace Reporting
Module RulerTickLayout
''' <summary>
''' Both rulers are reset by InitRuler before being filled. The width ends up in
''' GlobalSettings.HighlightOpacity. A style index of zero or less leaves that style at 0.
''' </summary>
Public Sub LayoutRulerTicks(ByRef startIndex As Integer, ByRef widthIndex As Integer, ByRef spacingIndex As Integer, ByRef offsetIndex As Integer, ByRef firstStyleIndex As Integer, ByRef secondStyleIndex As Integer, ByRef firstRuler As Reporting2.RulerType, ByRef secondRuler As Reporting2.RulerType, ByRef panelObjects() As Reporting2.PanelObjType)

    Dim firstStyle, secondStyle As Integer
    Dim idx, tabCount, itemCount As Integer
    Dim spacing, stepSize, offset As Single
    Dim maxWidth As Single
    ' Object slots hold Single or Double values, so the arithmetic below is late-bound. Only slots
    ' 2 through itemCount are used in the output.
    Dim positions(13) As Object

    AutoReportModule.InitRuler(firstRuler)

    AutoReportModule.InitRuler(secondRuler)


    If (firstStyleIndex > 0) Then firstStyle = CInt(panelObjects(firstStyleIndex).V(0))
    If (secondStyleIndex > 0) Then secondStyle = CInt(panelObjects(secondStyleIndex).V(0))
    ' Zero or negative spacing becomes 1.0. This keeps the positions strictly increasing, so the
    ' fit count below can stop growing but never resume.
    spacing = SpecialFunctions.ToDouble2(panelObjects(spacingIndex).V(0))

    If (spacing <= 0) Then spacing = 1.0#

    If (firstStyle = 0 Or secondStyle = 0) Then
        stepSize = spacing
    Else
        stepSize = spacing
    End If
    offset = SpecialFunctions.ToDouble2(panelObjects(offsetIndex).V(0))
    If (offset <= 0) Then offset = 0.15
    maxWidth = SpecialFunctions.ToDouble2(panelObjects(widthIndex).V(0))
    ' With no width given, the default depends on orientation and paper. An unmatched orientation
    ' or template leaves the width at 0, which allows only the starting tick.
    If (maxWidth <= 0) Then
        Select Case GlobalSettings.CurrentTemplateStyle
            Case AutoReportModule.Orientation2.Portrait
                Select Case GlobalSettings.CurrentTemplate
                    Case AutoReportModule.ReportSettings.PaperA4
                        maxWidth = 6.3
                    Case AutoReportModule.ReportSettings.PaperLegal, AutoReportModule.ReportSettings.PaperLetter
                        maxWidth = 6.5
                End Select

            Case AutoReportModule.Orientation2.Landscape
                Select Case GlobalSettings.CurrentTemplate
                    Case AutoReportModule.ReportSettings.PaperA4
                        maxWidth = 9.7
                    Case AutoReportModule.ReportSettings.PaperLegal
                        maxWidth = 12.0
                    Case AutoReportModule.ReportSettings.PaperLetter
                        maxWidth = 9
                End Select
        End Select
    End If
    GlobalSettings.HighlightOpacity = maxWidth

    ' The start position defaults to 1.5 when missing or not positive.
    positions(2) = SpecialFunctions.ToDouble2(panelObjects(startIndex).V(0))
    If (positions(2) <= 0) Then positions(2) = 1.5
    positions(1) = 0.5

    tabCount = 2
    itemCount = 2
    ' Each slot is the previous one plus spacing. The test compares the new slot's value against
    ' the width, so itemCount ends as 2 plus the count of slots 3 to 13 that are at or below
    ' maxWidth, with a most of 13. For example, start 1.5, spacing 1 and width 6.5 fill slots 3 to
    ' 7 with 2.5 to 6.5 and give itemCount 7.
    For idx = 3 To 13
        positions(idx) = positions(idx - 1) + spacing
        tabCount = tabCount + 1
        If ((positions(idx - 1) + stepSize) <= maxWidth) Then itemCount = itemCount + 1
    Next
    ' Both rulers get the same count, even though the loop below fills TB and Style only at
    ' indexes 0 to itemCount-2.
    firstRuler.NumItems = itemCount
    secondRuler.NumItems = itemCount

    For idx = 2 To itemCount
        ' Positions above 0.5 are shifted left by 0.5 before scaling, so a start of 1.5 becomes
        ' 1.0 and then TB 1450.
        If (positions(idx) > 0.5) Then positions(idx) = positions(idx) - 0.5
        Select Case firstStyle
            Case 0
                firstRuler.Style(idx - 2) = 1

                ' Positions below 23 are scaled by 1450 and rounded by CInt. Anything larger is
                ' clamped to 32625, which keeps the result within a 16-bit signed range.
                If (positions(idx) < 23) Then
                    firstRuler.TB(idx - 2) = CInt(positions(idx) * 1450)
                Else
                    firstRuler.TB(idx - 2) = 32625
                End If

            Case Else
                firstRuler.Style(idx - 2) = 2

                If (positions(idx) < 23) Then
                    firstRuler.TB(idx - 2) = CInt(positions(idx) * 1450)
                Else
                    firstRuler.TB(idx - 2) = 32625
                End If

        End Select
        ' Second-ruler style 0 maps to 1 and style 1 maps to 2. Any other value maps to 4 and adds
        ' the offset before scaling.
        Select Case secondStyle
            Case 0
                secondRuler.Style(idx - 2) = 1

                If (positions(idx) < 23) Then
                    secondRuler.TB(idx - 2) = CInt(positions(idx) * 1450)
                Else
                    secondRuler.TB(idx - 2) = 32625
                End If

            Case 1
                secondRuler.Style(idx - 2) = 2

                If (positions(idx) < 23) Then
                    secondRuler.TB(idx - 2) = CInt(positions(idx) * 1450)
                Else
                    secondRuler.TB(idx - 2) = 32625
                End If

            Case Else
                secondRuler.Style(idx - 2) = 4
                If (positions(idx) < 23) Then
                    ' With the 0.15 default offset, a shifted position of 1.0 gives CInt(1.15 *
                    ' 1450) = 1668.
                    secondRuler.TB(idx - 2) = CInt((positions(idx) + offset) * 1450)
                Else
                    secondRuler.TB(idx - 2) = 32625
                End If
        End Select

    Next
End Sub

''' <summary>
''' Same layout as LayoutRulerTicks, except that a missing width comes from
''' MatrixPrintHelpers.GetRulerOffset instead of the paper and orientation table.
''' </summary>
Public Sub LayoutRulerTicksForMode(ByRef startIndex As Integer, ByRef widthIndex As Integer, ByRef spacingIndex As Integer, ByRef offsetIndex As Integer, ByRef firstStyleIndex As Integer, ByRef secondStyleIndex As Integer, ByRef firstRuler As Reporting2.RulerType, ByRef secondRuler As Reporting2.RulerType, ByRef panelObjects() As Reporting2.PanelObjType)


    Dim secondStyle As Integer
    Dim firstStyle As Integer
    Dim idx, tabCount, itemCount As Integer
    Dim spacing, stepSize, offset, maxWidth As Single
    Dim positions(13) As Object

    AutoReportModule.InitRuler(firstRuler)

    AutoReportModule.InitRuler(secondRuler)


    If (firstStyleIndex > 0) Then firstStyle = CInt(panelObjects(firstStyleIndex).V(0))
    If (secondStyleIndex > 0) Then secondStyle = CInt(panelObjects(secondStyleIndex).V(0))
    spacing = SpecialFunctions.ToDouble2(panelObjects(spacingIndex).V(0))
    If (spacing <= 0) Then spacing = 1.0#

    If (firstStyle = 0 Or secondStyle = 0) Then
        stepSize = spacing
    Else
        stepSize = spacing
    End If
    offset = SpecialFunctions.ToDouble2(panelObjects(offsetIndex).V(0))
    If (offset <= 0) Then offset = 0.15
    maxWidth = SpecialFunctions.ToDouble2(panelObjects(widthIndex).V(0))
    ' The flag passed is True only when both style codes equal 1.
    If (maxWidth <= 0) Then maxWidth = MatrixPrintHelpers.GetRulerOffset((firstStyle = 1) And (secondStyle = 1))
    GlobalSettings.HighlightOpacity = maxWidth
    positions(2) = SpecialFunctions.ToDouble2(panelObjects(startIndex).V(0))
    If (positions(2) <= 0) Then positions(2) = 1.5
    positions(1) = 0.5

    tabCount = 2
    itemCount = 2
    For idx = 3 To 13
        positions(idx) = positions(idx - 1) + spacing
        tabCount = tabCount + 1
        ' Counting works as in the first routine: itemCount is 2 plus the count of generated slots
        ' that do not exceed maxWidth.
        If ((positions(idx - 1) + stepSize) <= maxWidth) Then itemCount = itemCount + 1
    Next
    firstRuler.NumItems = itemCount
    secondRuler.NumItems = itemCount

    ' Output slot idx-2 receives position idx, so slot 0 always comes from the start position.
    For idx = 2 To itemCount
        If (positions(idx) > 0.5) Then positions(idx) = positions(idx) - 0.5
        Select Case firstStyle
            Case 0
                firstRuler.Style(idx - 2) = 1

                If (positions(idx) < 23) Then
                    firstRuler.TB(idx - 2) = CInt(positions(idx) * 1450)
                Else
                    firstRuler.TB(idx - 2) = 32625
                End If

            Case Else
                firstRuler.Style(idx - 2) = 2

                If (positions(idx) < 23) Then
                    firstRuler.TB(idx - 2) = CInt(positions(idx) * 1450)
                Else
                    firstRuler.TB(idx - 2) = 32625
                End If

        End Select
        Select Case secondStyle
            Case 0
                secondRuler.Style(idx - 2) = 1

                If (positions(idx) < 23) Then
                    secondRuler.TB(idx - 2) = CInt(positions(idx) * 1450)
                Else
                    secondRuler.TB(idx - 2) = 32625
                End If

            Case 1
                secondRuler.Style(idx - 2) = 2

                If (positions(idx) < 23) Then
                    secondRuler.TB(idx - 2) = CInt(positions(idx) * 1450)
                Else
                    secondRuler.TB(idx - 2) = 32625
                End If

            ' Codes other than 0 and 1 produce style 4, shifted right by the offset unless the
            ' position is clamped.
            Case Else
                secondRuler.Style(idx - 2) = 4
                If (positions(idx) < 23) Then
                    secondRuler.TB(idx - 2) = CInt((positions(idx) + offset) * 1450)
                Else
                    secondRuler.TB(idx - 2) = 32625
                End If
        End Select

    Next
End Sub
End Module
End Namespace
