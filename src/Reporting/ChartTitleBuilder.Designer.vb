Namespace Reporting
Module ChartTitleBuilder

    Public Enum SwitchState
        Off = 0
        [On] = 1
    End Enum

    Public Function SelectTransformedValue(ByVal index As Integer, ByVal targetIndex As Integer, ByVal mode As Integer, ByVal value As Double) As Double
        If index <> targetIndex Then
            Return value
        End If

        Select Case mode
            Case 0
                Return value
            Case 1
                Return ComplementValue(value)
        End Select
    End Function

    Function ComplementValue(ByVal value As Double) As Double
        If value = -1.7E+308 Then Return -1.7E+308
        Return 1 - value
    End Function

    Function ValueOrZero(ByVal value As Double) As Double
        If value = -1.7E+308 Then Return 0
        Return value
    End Function

    Function ComplementOrZero(ByVal value As Double) As Double
        If value = -1.7E+308 Then Return 0
        Return 1 - value
    End Function

    Public Sub FindTopTwoIndices(ByVal count As Integer, ByRef values As Integer(), ByRef skipIndex As Integer, ByRef firstId As Integer, ByRef secondId As Integer, Optional ByVal avoidIndex As Integer = 0)
        If firstId > 0 And secondId > 0 Then Return

        Dim bestValue As Integer = 0
        Dim nextValue As Integer = 0
        Dim bestIndex As Integer = 0
        Dim nextIndex As Integer = 0

        Dim k As Integer
        For k = 1 To count
            If k <> skipIndex And k <> firstId And k <> secondId Then
                If bestValue < values(k) Then
                    If nextValue < bestValue Then
                        nextValue = bestValue
                        nextIndex = bestIndex
                    End If

                    bestValue = values(k)
                    bestIndex = k
                Else
                    If nextValue < values(k) Then
                        nextValue = values(k)
                        nextIndex = k
                    End If
                End If
            End If
        Next

        If firstId = 0 Then
            If avoidIndex > 0 Then
                If bestIndex = avoidIndex Then
                    firstId = nextIndex
                    If secondId = 0 Then secondId = bestIndex
                Else
                    firstId = bestIndex
                    If secondId = 0 Then secondId = nextIndex
                End If
            Else
                firstId = bestIndex

                If secondId = 0 Then secondId = nextIndex
            End If
        ElseIf secondId = 0 Then
            secondId = bestIndex
        End If
    End Sub

    Public Sub ApplyDisplayDefaults(ByRef chartId As Integer, ByRef chart As Reporting2.PassChartType, ByRef plot As Reporting2.PassPlotType, ByRef panels As Reporting2.PanelObjType())
        chart.Interactive = 25
        chart.PowerDisplay = 26
    End Sub

    Public Sub BuildChartTitle(ByVal titles As Reporting2.PassChartTitlesType, ByVal column As Integer, ByVal counts As Integer(), ByVal formats As Integer(), ByVal yIndex As Integer, ByVal xIndex As Integer, ByVal groupId As Integer, ByVal values As Double(,), ByVal names As String(), ByRef parms As LegendStructures.SpInParmsType, ByVal plot As Reporting2.PassPlotType)
        Dim groupSkip As Integer

        Dim maxLength As Integer = 80

        Dim title As String
        Dim leadTitle As String
        Dim tailTitle As String

        Dim withLength As Integer
        Dim withText As String
        Select Case titles.WithFlag
            Case 3
                withText = ("With Range ")
                withLength = 3
                Exit Select
            Case 2
                withText = ("With Equiv")
                withLength = 1
                Exit Select
            Case 1
                withText = ("With Interval ")
                withLength = 5
                Exit Select
            Case Else
                withText = ("With")
                withLength = 4
                Exit Select
        End Select

        title = ""
        If counts(groupId) = 1 Then
            groupSkip = 0

            title = names(yIndex) & (" vs. ") & names(xIndex) & (" ")
        Else
            groupSkip = groupId
            title = names(yIndex) & (" vs. ") & names(xIndex)
            If Len(names(groupId)) > 0 Then title = title & (" for each ") & names(groupId) & (" ")
        End If

        If titles.LeadFlag = 1 Then title = titles.LeadStr & (" ") & title

        leadTitle = title
        tailTitle = ""
        title = ""

        Dim pctChange As Double
        Dim pctText As Object

        Dim k As Integer
        For k = 1 To plot.NP
            If k <> groupSkip And k <> yIndex And k <> xIndex And values(k, column) <> -1.7E+308 Then
                If Len(names(k)) > 0 Then
                    title = title & (" ") & names(k) & ("=")

                    If k = plot.PowerId Then
                        If plot.PowerDisplay = 0 Then
                            title = title & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.RowHeaders(formats(k)))
                        Else
                            title = title & ListSamples.FormatNumberValue(1 - values(k, column), GlobalSettings.RowHeaders(formats(k)))
                        End If
                    ElseIf titles.KFlag = k Then
                        If values(titles.Kjt, column) < 0 Then

                            If values(titles.Kjt, column) = -1 Then
                                title = title & titles.KStr
                            ElseIf Math.Abs(values(titles.Kjt, column)) = Int(Math.Abs(values(titles.Kjt, column))) Then
                                title = title & ListSamples.FormatNumberValue(Math.Abs(values(titles.Kjt, column)), GlobalSettings.RowHeaders(0)) & titles.KStr
                            Else
                                title = title & ListSamples.FormatNumberValue(Math.Abs(values(titles.Kjt, column)), GlobalSettings.RowHeaders(formats(titles.KFmt))) & titles.KStr
                            End If

                        Else
                            title = title & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.RowHeaders(formats(k)))
                        End If
                    ElseIf titles.MFlag = k Then
                        If values(titles.Mjt, column) < 0 Then
                            If values(titles.Mjt, column) = -1 Then
                                title = title & titles.MStr
                            ElseIf Math.Abs(values(titles.Mjt, column)) = Int(Math.Abs(values(titles.Mjt, column))) Then
                                title = title & ListSamples.FormatNumberValue(Math.Abs(values(titles.Mjt, column)), GlobalSettings.RowHeaders(0)) & titles.MStr
                            Else
                                title = title & ListSamples.FormatNumberValue(Math.Abs(values(titles.Mjt, column)), GlobalSettings.RowHeaders(formats(titles.KFmt))) & titles.MStr
                            End If
                        Else
                            title = title & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.RowHeaders(formats(k)))
                        End If
                    ElseIf titles.ARatio <> 0 And titles.ARatio = k Then

                        Dim ratio As Double
                        If titles.Special <> 1 Then
                            ratio = values(k, column)
                        Else
                            ratio = values(k, column) / values(k - 1, column)
                        End If

                        If Math.Abs(ratio - 1) < 0.0001 Then
                            title = title & titles.S1
                        Else
                            title = title & ListSamples.FormatNumberValue(ratio, GlobalSettings.RowHeaders(titles.Fmt)) & titles.S1
                        End If
                    Else
                        If titles.PctFlag = 0 Then
                            title = title & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.RowHeaders(formats(k)))
                        Else
                            ListSamples.ComputePercentChange(values(1, column), values(k, column), titles.Pct(k), formats(k), formats(k), pctChange, pctText)
                            title = title & pctText
                        End If
                    End If
                End If
            End If
        Next k

        Select Case titles.NumTails
            Case 1
                title = title & (" ~")

            Case 2
                title = title & (" Not Equal")
            Case Else
                title = title & (" ")
        End Select
        title = title & titles.TestName

        title = Trim(Left(title, maxLength))

        If Right(title, withLength) = withText Then title = Trim(Left(title, Len(title) - withLength))

        tailTitle = title

        If Len(withText) > 0 Then
            title = leadTitle & withText & (" ") & tailTitle

        Else
            title = leadTitle & tailTitle
        End If

        parms.Labels.LabelT = title
        parms.Labels.TextLabel1 = leadTitle
        parms.Labels.TextLabel2 = tailTitle

        parms.Labels.LabelX = names(xIndex)
        parms.Labels.LabelY = names(yIndex)
        parms.Labels.GroupLabel = names(groupId)
    End Sub
    Public Sub BuildArrayChartLabels(ByRef titles As Reporting2.PassChartTitlesType, ByRef column As Integer, ByRef counts As Integer(), ByRef formats As Integer(), ByRef powerDisplay As Integer, ByRef labelSet As Integer, ByRef skipFirst As Integer, ByRef yIndex As Integer, ByRef skipSecond As Integer, ByRef xIndex As Integer, ByRef groupId As Integer, ByRef groupNameIndex As Integer, ByRef values As Double(,), ByRef names As String(), ByRef parms As LegendStructures.SpInParmsType, ByRef plot As Reporting2.PassPlotType)
        Dim groupSkip As Integer

        Dim tempStr As String = ""

        Dim leadTitle As String
        If counts(groupId) = 1 Then
            groupSkip = 0

            tempStr = names(yIndex) & (" vs. ") & names(xIndex)
        Else
            groupSkip = groupId

            tempStr = names(yIndex) & (" vs. ") & names(xIndex)
            If Len(names(groupNameIndex)) > 0 Then tempStr = tempStr & (" for each ") & names(groupNameIndex)
        End If

        leadTitle = tempStr
        Dim tailTitle As String = ""
        tempStr = ""

        Dim k As Integer

        For k = 1 To plot.NP
            If k <> groupSkip And k <> skipFirst And k <> skipSecond Then
                If values(k, column) <> -1.7E+308 Then
                    Dim label As String

                    Select Case k
                        Case 3, 4, 5
                            label = names(k)

                        Case 1
                            Select Case labelSet
                                Case 0
                                    label = names(1)

                                Case 1
                                    label = names(8)

                                Case Else
                                    label = names(6)

                            End Select

                        Case Else
                            Select Case labelSet
                                Case 0
                                    label = names(2)

                                Case 1
                                    label = names(7)

                                Case Else
                                    label = names(7)
                            End Select
                    End Select

                    If Len(label) > 0 Then
                        tempStr = tempStr & (" ") & label & ("=")

                        If k = 5 Then

                            If powerDisplay = 0 Then
                                tempStr = tempStr & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.RowHeaders(formats(k)))
                            Else
                                tempStr = tempStr & ListSamples.FormatNumberValue(1 - values(k, column), GlobalSettings.RowHeaders(formats(k)))
                            End If
                        Else
                            tempStr = tempStr & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.RowHeaders(formats(k)))
                        End If
                    End If
                End If
            End If
        Next k

        Select Case titles.NumTails
            Case 1
                tempStr = tempStr & (" ~")

            Case 2
                tempStr = tempStr & (" Not Equal")

            Case Else
                tempStr = tempStr & (" ")
        End Select

        tempStr = tempStr & titles.TestName

        Dim maxLength As Integer = 80
        tempStr = Trim(Left(tempStr, maxLength))

        If Right(tempStr, 4) = ("With") Then tempStr = Trim(Left(tempStr, Len(tempStr) - 4))


        tailTitle = tempStr
        tempStr = leadTitle & ("   n ") & tailTitle

        parms.Labels.LabelT = tempStr

        parms.Labels.TextLabel1 = leadTitle
        parms.Labels.TextLabel2 = tailTitle

        tempStr = ""

        parms.Labels.LabelX = names(xIndex)
        parms.Labels.LabelY = names(yIndex)

        If counts(groupId) > 1 Then
            parms.Labels.GroupLabel = names(groupNameIndex)
        End If
    End Sub

    Sub BuildChartTitleRef(ByRef titles As Reporting2.PassChartTitlesType, ByRef column As Integer, ByRef counts As Integer(), ByRef formats As Integer(), ByRef yIndex As Integer, ByRef xIndex As Integer, ByRef groupId As Integer, ByRef values As Double(,), ByRef valueTexts As String(,), ByRef names As String(), ByRef axisNames As String(), ByRef parms As LegendStructures.SpInParmsType, ByRef plot As Reporting2.PassPlotType)
        Dim ratio As Double
        Dim groupSkip As Integer
        Dim skip As Integer
        Dim k As Integer

        Dim maxLength As Integer = 80

        Dim withLength As Integer
        Dim withText As String
        Select Case titles.WithFlag
            Case 2
                withText = ("With Equiv")
                withLength = 1
                Exit Select
            Case 1
                withText = ("With Interval ")
                withLength = 5
                Exit Select
            Case Else
                withText = ("With")
                withLength = 4
                Exit Select
        End Select


        Dim tempStr As String = ""


        If counts(groupId) = 1 Then
            groupSkip = 0
            tempStr = names(yIndex) & (" vs. ") & names(xIndex) & (" ")
        Else
            groupSkip = groupId
            tempStr = names(yIndex) & (" vs. ") & names(xIndex)
            If Len(names(groupId)) > 0 Then tempStr = tempStr & (" for each ") & names(groupId) & (" ")
        End If

        If titles.LeadFlag = 1 Then tempStr = titles.LeadStr & (" ") & tempStr

        Dim pctChange As Double
        Dim pctText As Object

        Dim leadTitle As String = tempStr
        Dim tailTitle As String = ""

        tempStr = ""
        For k = 1 To plot.NP
            skip = 0
            If k = groupSkip Then skip = 1
            If k = yIndex Then skip = 1
            If k = xIndex Then skip = 1
            If values(k, column) = -1.7E+308 Then skip = 1

            If k = titles.IdSkip Then skip = 1

            If skip = 0 Then
                If Len(names(k)) > 0 Then
                    tempStr = tempStr & (" ") & names(k) & ("=")

                    If k = plot.PowerId Then
                        If plot.PowerDisplay = 0 Then
                            If Len(valueTexts(k, column)) > 0 Then
                                tempStr = tempStr & valueTexts(k, column)
                            Else
                                tempStr = tempStr & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.ColumnHeaders(formats(k)))
                            End If
                        ElseIf Len(valueTexts(k, column)) > 0 Then
                            tempStr = tempStr & valueTexts(k, column)
                        Else
                            tempStr = tempStr & ListSamples.FormatNumberValue(1 - values(k, column), GlobalSettings.ColumnHeaders(formats(k)))
                        End If
                    ElseIf titles.KFlag = k Then
                        If values(titles.Kjt, column) < 0 Then
                            If values(titles.Kjt, column) = -1 Then
                                tempStr = tempStr & titles.KStr
                            ElseIf Math.Abs(values(titles.Kjt, column)) = Int(Math.Abs(values(titles.Kjt, column))) Then
                                tempStr = tempStr & ListSamples.FormatNumberValue(Math.Abs(values(titles.Kjt, column)), GlobalSettings.ColumnHeaders(0)) & titles.KStr
                            Else
                                tempStr = tempStr & ListSamples.FormatNumberValue(Math.Abs(values(titles.Kjt, column)), GlobalSettings.ColumnHeaders(formats(titles.KFmt))) & titles.KStr
                            End If
                        Else
                            tempStr = tempStr & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.ColumnHeaders(formats(k)))
                        End If
                    ElseIf titles.MFlag = k Then
                        If values(titles.Mjt, column) < 0 Then
                            If values(titles.Mjt, column) = -1 Then
                                tempStr = tempStr & titles.MStr
                            ElseIf Math.Abs(values(titles.Mjt, column)) = Int(Math.Abs(values(titles.Mjt, column))) Then
                                tempStr = tempStr & ListSamples.FormatNumberValue(Math.Abs(values(titles.Mjt, column)), GlobalSettings.ColumnHeaders(0)) & titles.MStr
                            Else
                                tempStr = tempStr & ListSamples.FormatNumberValue(Math.Abs(values(titles.Mjt, column)), GlobalSettings.ColumnHeaders(formats(titles.KFmt))) & titles.MStr
                            End If
                        ElseIf Len(valueTexts(k, column)) > 0 Then
                            tempStr = tempStr & valueTexts(k, column)
                        Else
                            tempStr = tempStr & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.ColumnHeaders(formats(k)))
                        End If
                    ElseIf titles.ARatio <> 0 And titles.ARatio = k Then

                        If titles.Special <> 1 Then
                            ratio = values(k, column)
                        Else
                            ratio = values(k, column) / values(k - 1, column)
                        End If

                        If Math.Abs(ratio - 1) < 0.0001 Then
                            tempStr = tempStr & titles.S1
                        Else
                            tempStr = tempStr & ListSamples.FormatNumberValue(ratio, GlobalSettings.ColumnHeaders(titles.Fmt)) & titles.S1
                        End If
                    Else
                        If titles.PctFlag = 0 Then
                            If Len(valueTexts(k, column)) > 0 Then
                                tempStr = tempStr & valueTexts(k, column)
                            Else
                                tempStr = tempStr & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.ColumnHeaders(formats(k)))
                            End If
                        Else
                            ListSamples.ComputePercentChange(values(1, column), values(k, column), titles.Pct(k), formats(k), formats(k), pctChange, pctText)

                            tempStr = tempStr & pctText
                        End If
                    End If
                End If
            End If
        Next k

        Select Case titles.NumTails
            Case 1, 2
                tempStr = tempStr & (" ") & titles.TailStr & (" ")
            Case Else
                tempStr = tempStr & (" ")
        End Select

        tempStr = tempStr & titles.TestName

        tempStr = Trim(Left(tempStr, maxLength))

        If Right(tempStr, withLength) = withText Then tempStr = Trim(Left(tempStr, Len(tempStr) - withLength))

        tailTitle = tempStr

        If Len(withText) > 0 Then
            tempStr = leadTitle & withText & (" ") & tailTitle

        Else
            tempStr = leadTitle & tailTitle

        End If
        parms.Labels.TextLabel1 = leadTitle
        parms.Labels.TextLabel2 = tailTitle

        parms.Labels.LabelT = tempStr

        tempStr = ""


        If xIndex = titles.IdBeta Then
            If plot.PowerDisplay = 0 Then
                parms.Labels.LabelX = axisNames(xIndex)
            Else
                parms.Labels.LabelX = axisNames(xIndex)
            End If
        ElseIf xIndex = titles.IdPower Then
            If plot.PowerDisplay = 0 Then
                parms.Labels.LabelX = axisNames(xIndex)
            Else
                parms.Labels.LabelX = axisNames(xIndex)
            End If
        Else
            parms.Labels.LabelX = axisNames(xIndex)
        End If

        If yIndex = titles.IdBeta Then
            If plot.PowerDisplay = 0 Then
                parms.Labels.LabelY = axisNames(yIndex)
            Else
                parms.Labels.LabelY = axisNames(yIndex)
            End If
        ElseIf yIndex = titles.IdPower Then
            If plot.PowerDisplay = 0 Then
                parms.Labels.LabelY = axisNames(yIndex)
            Else
                parms.Labels.LabelY = axisNames(yIndex)
            End If
        Else
            parms.Labels.LabelY = axisNames(yIndex)
        End If

        If counts(groupId) > 1 Then
            If groupId = titles.IdBeta Then
                If plot.PowerDisplay = 0 Then
                    parms.Labels.GroupLabel = axisNames(groupId)
                Else
                    parms.Labels.GroupLabel = axisNames(groupId)
                End If
            ElseIf groupId = titles.IdPower Then
                If plot.PowerDisplay = 0 Then
                    parms.Labels.GroupLabel = axisNames(groupId)
                Else
                    parms.Labels.GroupLabel = axisNames(groupId)
                End If
            Else
                parms.Labels.GroupLabel = axisNames(groupId)
            End If
        End If
    End Sub

    Sub BuildChartTitleRefCompact(ByRef titles As Reporting2.PassChartTitlesType, ByRef column As Integer, ByRef counts As Integer(), ByRef formats As Integer(), ByRef yIndex As Integer, ByRef xIndex As Integer, ByRef groupId As Integer, ByRef values As Double(,), ByRef valueTexts As String(,), ByRef names As String(), ByRef axisNames As String(), ByRef parms As LegendStructures.SpInParmsType, ByRef plot As Reporting2.PassPlotType)
        Dim ratio As Double

        Dim groupSkip As Integer
        Dim skip As Integer
        Dim k As Integer

        Dim maxLength As Integer = 80


        Dim withLength As Integer
        Dim withText As String

        Select Case titles.WithFlag
            Case 2
                withText = ("With Equiv")
                withLength = 1
                Exit Select
            Case 1
                withText = ("With Interval ")
                withLength = 5
                Exit Select
            Case Else
                withText = ("With")
                withLength = 4
                Exit Select
        End Select


        Dim tempStr As String = ""

        If counts(groupId) = 1 Then
            groupSkip = 0
            tempStr = names(yIndex) & (" vs. ") & names(xIndex) & (" ")

        Else
            groupSkip = groupId
            tempStr = names(yIndex) & (" vs. ") & names(xIndex)

            If Len(names(groupId)) > 0 Then tempStr = tempStr & (" for each ") & names(groupId)

        End If


        If titles.LeadFlag = 1 Then tempStr = titles.LeadStr & (" ") & tempStr

        Dim pctChange As Double
        Dim pctText As Object

        Dim leadTitle As String = tempStr
        Dim tailTitle As String = ""

        tempStr = ""

        For k = 1 To plot.NP
            skip = 0

            If k = groupSkip Then skip = 1

            If k = yIndex Then skip = 1

            If k = xIndex Then skip = 1

            If values(k, column) = -1.7E+308 Then skip = 1

            If k = titles.IdSkip Then skip = 1


            If skip = 0 Then

                If Len(names(k)) > 0 Then

                    tempStr = tempStr & (" ") & names(k) & ("=")
                    If k = plot.PowerId Then

                        If plot.PowerDisplay = 0 Then

                            If Len(valueTexts(k, column)) > 0 Then
                                tempStr = tempStr & valueTexts(k, column)
                            Else
                                tempStr = tempStr & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.RowHeaders(formats(k)))
                            End If


                        ElseIf Len(valueTexts(k, column)) > 0 Then
                            tempStr = tempStr & valueTexts(k, column)
                        Else
                            tempStr = tempStr & ListSamples.FormatNumberValue(1 - values(k, column), GlobalSettings.RowHeaders(formats(k)))
                        End If
                    ElseIf titles.KFlag = k Then

                        If values(titles.Kjt, column) < 0 Then

                            If values(titles.Kjt, column) = -1 Then
                                tempStr = tempStr & titles.KStr
                            ElseIf Math.Abs(values(titles.Kjt, column)) = Int(Math.Abs(values(titles.Kjt, column))) Then
                                tempStr = tempStr & ListSamples.FormatNumberValue(Math.Abs(values(titles.Kjt, column)), GlobalSettings.RowHeaders(0)) & titles.KStr
                            Else
                                tempStr = tempStr & ListSamples.FormatNumberValue(Math.Abs(values(titles.Kjt, column)), GlobalSettings.RowHeaders(formats(titles.KFmt))) & titles.KStr
                            End If
                        Else
                            tempStr = tempStr & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.RowHeaders(formats(k)))
                        End If
                    ElseIf titles.MFlag = k Then

                        If values(titles.Mjt, column) < 0 Then

                            If values(titles.Mjt, column) = -1 Then
                                tempStr = tempStr & titles.MStr
                            ElseIf Math.Abs(values(titles.Mjt, column)) = Int(Math.Abs(values(titles.Mjt, column))) Then
                                tempStr = tempStr & ListSamples.FormatNumberValue(Math.Abs(values(titles.Mjt, column)), GlobalSettings.RowHeaders(0)) & titles.MStr
                            Else
                                tempStr = tempStr & ListSamples.FormatNumberValue(Math.Abs(values(titles.Mjt, column)), GlobalSettings.RowHeaders(formats(titles.KFmt))) & titles.MStr
                            End If
                        ElseIf Len(valueTexts(k, column)) > 0 Then
                            tempStr = tempStr & valueTexts(k, column)
                        Else
                            tempStr = tempStr & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.RowHeaders(formats(k)))
                        End If
                    ElseIf titles.ARatio <> 0 And titles.ARatio = k Then
                        If titles.Special <> 1 Then
                            ratio = values(k, column)
                        Else
                            ratio = values(k, column) / values(k - 1, column)
                        End If

                        If Math.Abs(ratio - 1) < 0.0001 Then
                            tempStr = tempStr & titles.S1
                        Else
                            tempStr = tempStr & ListSamples.FormatNumberValue(ratio, GlobalSettings.RowHeaders(titles.Fmt)) & titles.S1
                        End If
                    Else
                        If titles.PctFlag = 0 Then

                            If Len(valueTexts(k, column)) > 0 Then
                                tempStr = tempStr & valueTexts(k, column)
                            Else
                                tempStr = tempStr & ListSamples.FormatNumberValue(values(k, column), GlobalSettings.RowHeaders(formats(k)))
                            End If
                        Else
                            ListSamples.ComputePercentChange(values(1, column), values(k, column), titles.Pct(k), formats(k), formats(k), pctChange, pctText)

                            tempStr = tempStr & pctText
                        End If
                    End If
                End If
            End If
        Next k
        Select Case titles.NumTails
            Case 1, 2
                tempStr = tempStr & (" ") & titles.TailStr & (" ")

            Case Else
                tempStr = tempStr & (" ")
        End Select

        tempStr = tempStr & titles.TestName

        tempStr = Trim(Left(tempStr, maxLength))
        If Right(tempStr, withLength) = withText Then tempStr = Trim(Left(tempStr, Len(tempStr) - withLength))


        tailTitle = tempStr
        If Len(withText) > 0 Then
            tempStr = leadTitle & withText & (" ") & tailTitle

        Else
            tempStr = leadTitle & tailTitle

        End If

        parms.Labels.TextLabel1 = leadTitle
        parms.Labels.TextLabel2 = tailTitle
        parms.Labels.LabelT = tempStr

        tempStr = ""

        If xIndex = titles.IdBeta Then
            If plot.PowerDisplay = 0 Then
                parms.Labels.LabelX = axisNames(xIndex)
            Else
                parms.Labels.LabelX = axisNames(xIndex)
            End If


        ElseIf xIndex = titles.IdPower Then

            If plot.PowerDisplay = 0 Then
                parms.Labels.LabelX = axisNames(xIndex)
            Else
                parms.Labels.LabelX = axisNames(xIndex)
            End If
        Else
            parms.Labels.LabelX = axisNames(xIndex)

        End If


        If yIndex = titles.IdBeta Then
            If plot.PowerDisplay = 0 Then
                parms.Labels.LabelY = axisNames(yIndex)
            Else
                parms.Labels.LabelY = axisNames(yIndex)
            End If
        ElseIf yIndex = titles.IdPower Then
            If plot.PowerDisplay = 0 Then
                parms.Labels.LabelY = axisNames(yIndex)
            Else
                parms.Labels.LabelY = axisNames(yIndex)
            End If
        Else
            parms.Labels.LabelY = axisNames(yIndex)
        End If

        If counts(groupId) > 1 Then
            If groupId = titles.IdBeta Then
                If plot.PowerDisplay = 0 Then
                    parms.Labels.GroupLabel = axisNames(groupId)
                Else
                    parms.Labels.GroupLabel = axisNames(groupId)
                End If
            ElseIf groupId = titles.IdPower Then
                If plot.PowerDisplay = 0 Then
                    parms.Labels.GroupLabel = axisNames(groupId)
                Else
                    parms.Labels.GroupLabel = axisNames(groupId)
                End If
            Else
                parms.Labels.GroupLabel = axisNames(groupId)
            End If
        End If
    End Sub


End Module
End Namespace
