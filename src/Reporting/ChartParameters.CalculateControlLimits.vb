' Computes control limits per subgroup for a mean chart and a range or standard-deviation chart,
' writes each subgroup's range or SD to procedure data storage, and counts rule exceptions.
' PrintXbarRows first calls CheckProcedureError, which sets up storage and copies any storage
' error into ReportTitle; a non-empty ReportTitle then stops the write. CalculateControlLimits and
' CountRunExceptions walk XbarItems from 1 to obscount. They use each item's absolute Segment as a
' row index into the shared matrices and into _chartParams.Mean. Each pass over the items polls
' for cancel and posts a progress note every 1000 items.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class ChartParameters
	
	'Variable Declarations
	
	Private Sub PrintXbarRows()
        ' This must run before the ReportTitle check, because a storage error is passed back only
        ' through ReportTitle.
        Call CheckProcedureError()


        ' Any non-empty ReportTitle skips the write, whether it came from the storage error or was
        ' already set.
        If ReportTitle <> "" Then Exit Sub

        If GlobalSettings.CurrentProcDataStorage.Active = False Then Exit Sub

        With PanelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, Headers(49))
        End With


        For MarkerSize = 1 To _chartParams.obscount
            ' Mod 1000 is zero at items 1000, 2000 and so on, so progress notes and cancel polls
            ' stay infrequent on large data sets.
            If (MarkerSize Mod 1000) = 0 Then
                Call ChartHelpers.PollForCancel()
                With PanelForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1019038) & CStr(MarkerSize))
                End With
            End If

            ' RangeChart 0 stores the subgroup range, and any other value stores its SD, always in
            ' column 1 of the item's own Row.
            If _chartParams.RangeChart = 0 Then
                Call ProcDataHelpers.StoreDouble(XbarItems(MarkerSize).Range, XbarItems(MarkerSize).Row, 1, 0)
            Else
                Call ProcDataHelpers.StoreDouble(XbarItems(MarkerSize).SD, XbarItems(MarkerSize).Row, 1, 0)
            End If
        Next MarkerSize
    End Sub
	
    '** Initialize the Subroutine
    Private Sub CheckProcedureError()
        Dim ColumnList(0) As Integer

        ColumnList(0) = 253

        With GlobalSettings.CurrentProcDataStorage

            .InitializeStorage(ColumnList, Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, Nothing, Nothing, Nothing, PanelObjects, "")

            ' Copying the error into ReportTitle is what makes PrintXbarRows exit without writing.
            If .FormError <> "" Then
                ReportTitle = .FormError
            End If

        End With

    End Sub
	
    '** Initialize a few things for Graphics and Reporting
    Private Sub SetReportTitles()
        HeSettings.Ptt.Title = Headers(1)
        HeSettings.Ptt.Line1a = Headers(19)
        HeSettings.Ptt.Line1b = Caption

        ' A string compares greater than "" whenever it is non-empty, so a blank subtitle leaves
        ' the Line2 fields unchanged.
        If _chartParams.ReportSubTitle > "" Then
            HeSettings.Ptt.Line2a = Headers(122)
            HeSettings.Ptt.Line2b = _chartParams.ReportSubTitle
        End If

        HeSettings.Ptt.Line3a = ""
        HeSettings.Ptt.Line3b = ""

    End Sub

    Private Sub CalculateControlLimits()

        ' With both flag values zero there is nothing to compute, so every existing limit stays as
        ' it is.
        If _chartParams.PrimaryFlag + _chartParams.SecondaryFlag = 0 Then Exit Sub

        ' These values lie near the Double extremes. Factor and Ratio go with every mean-chart
        ' limit into AdjustLimit, and LearningRate and Momentum go with every range or SD limit.
        Ratio = -1.7E+308
        Factor = -Ratio
        Momentum = -1.7E+308
        LearningRate = -Momentum

        For LabelIndex = 1 To _chartParams.obscount
            If (LabelIndex Mod 1000) = 0 Then
                Call ChartHelpers.PollForCancel()
                With PanelForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(LabelIndex))
                End With
            End If

            ' Abs lets a negative Segment share its row with the positive one. A Segment of 0
            ' fails the next test, so that item is skipped.
            ViewIndex = Abs(XbarItems(LabelIndex).Segment)

            If XbarItems(LabelIndex).Count > 0 And ViewIndex > 0 Then

                ' Divides by the square root of the subgroup size, so a value of 2.0 with Count 4
                ' gives 1.0.
                Exponent = DesignMatrix(ViewIndex, _columnIndex) / Sqrt(XbarItems(LabelIndex).Count)

                'Add value for means fixed.
                If _chartParams.FixedMeanInt = 0 Then
                    ' FixedMeanInt 0 takes column 1 of StiffnessMatrix, and any other value takes
                    ' column 0.
                    _chartParams.Mean(ViewIndex) = StiffnessMatrix(ViewIndex, 1)
                Else
                    _chartParams.Mean(ViewIndex) = StiffnessMatrix(ViewIndex, 0)
                End If


                If _chartParams.PrimaryFlag = 1 Then
                    ' With a mean of 10, PrimaryMult 3 and Exponent 1, the limits are 13 and 7.
                    Pressure = _chartParams.PrimaryMult * Exponent
                    XbarItems(LabelIndex).XPriLimits.Upper = _chartParams.Mean(ViewIndex) + Pressure
                    XbarItems(LabelIndex).XPriLimits.Lower = _chartParams.Mean(ViewIndex) - Pressure
                    SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).XPriLimits.Upper, Factor, Ratio)
                    SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).XPriLimits.Lower, Factor, Ratio)
                End If

                If _chartParams.SecondaryFlag = 1 Then
                    Pressure = _chartParams.SecondaryMult * Exponent
                    XbarItems(LabelIndex).XSecLimits.Upper = _chartParams.Mean(ViewIndex) + Pressure
                    XbarItems(LabelIndex).XSecLimits.Lower = _chartParams.Mean(ViewIndex) - Pressure
                    SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).XSecLimits.Upper, Factor, Ratio)
                    SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).XSecLimits.Lower, Factor, Ratio)
                End If

                ' Mean(ViewIndex) is overwritten here for the second chart, so the mean-chart
                ' limits above must already be set.
                If _chartParams.RangeChart = 0 Then
                    _chartParams.Mean(ViewIndex) = MatrixA(ViewIndex, _columnIndex)

                    ' A subgroup of the maximum size uses the stored factor. Smaller subgroups get
                    ' a factor computed for their own Count.
                    If XbarItems(LabelIndex).Count = _chartParams.MaxCount Then
                        CorrelationValue = _chartParams.MeanFactorD3
                    Else
                        CorrelationValue = DistributionFunctions.ApproximateCriticalValue(XbarItems(LabelIndex).Count, FittedValues)
                    End If

                    Exponent = CorrelationValue * DesignMatrix(ViewIndex, _columnIndex)
                Else ' S Chart
                    If XbarItems(LabelIndex).Count = _chartParams.MaxCount Then
                        ShiftY = _chartParams.MeanFactorF1
                    Else
                        ' The S-chart factor for an uneven subgroup size is built in two steps
                        ' from Count.
                        AxisScale = DistributionFunctions.GammaRatioScale(XbarItems(LabelIndex).Count)
                        ShiftY = DistributionFunctions.SqrtOneMinusSquare(XbarItems(LabelIndex).Count, AxisScale)
                    End If

                    _chartParams.Mean(ViewIndex) = CovarianceMatrix(ViewIndex, _columnIndex)
                    Exponent = ShiftY * DesignMatrix(ViewIndex, _columnIndex)
                End If

                If _chartParams.PrimaryFlag = 1 Then
                    Pressure = _chartParams.PrimaryMult * Exponent
                    XbarItems(LabelIndex).Rprilimits.Upper = _chartParams.Mean(ViewIndex) + Pressure
                    ' A negative lower limit is clamped to zero, so a mean of 2 with Pressure 3
                    ' gives 0.
                    If _chartParams.Mean(ViewIndex) - Pressure < 0 Then
                        XbarItems(LabelIndex).Rprilimits.Lower = 0
                    Else
                        XbarItems(LabelIndex).Rprilimits.Lower = _chartParams.Mean(ViewIndex) - Pressure
                    End If
                    SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).Rprilimits.Upper, LearningRate, Momentum)
                    SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).Rprilimits.Lower, LearningRate, Momentum)
                End If

                If _chartParams.SecondaryFlag = 1 Then
                    Pressure = _chartParams.SecondaryMult * Exponent
                    XbarItems(LabelIndex).RSecLimits.Upper = _chartParams.Mean(ViewIndex) + Pressure
                    If _chartParams.Mean(ViewIndex) - Pressure < 0 Then
                        XbarItems(LabelIndex).RSecLimits.Lower = 0
                    Else
                        XbarItems(LabelIndex).RSecLimits.Lower = _chartParams.Mean(ViewIndex) - Pressure
                    End If
                    SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).RSecLimits.Upper, LearningRate, Momentum)
                    SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).RSecLimits.Lower, LearningRate, Momentum)
                End If

            End If
        Next LabelIndex

        ' Polls once more so a cancel made during the last items is still caught.
        Call ChartHelpers.PollForCancel()
    End Sub
	
    '** Calculate Exceptions in a pretty straight forward way
    Private Sub CountRunExceptions()
        With PanelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, Headers(136))
        End With

        ' NumExceptions is reset on every call, so the count never builds up across calls.
        _chartParams.NumExceptions = 0

        ' RowHeight is the number of OrderIndexes slots examined: 1 without runs rules and 7 with
        ' them.
        If _chartParams.UseRuns = 0 Then
            RowHeight = 1
        Else
            RowHeight = 7
        End If

        ' The EWMA and moving-average state is cleared for each segment, so it never carries over
        ' from one segment into the next.
        For ViewIndex = 1 To FilterMode
            _chartParams.EwmaFirstFlag = 0
            _chartParams.Newma = 0
            _chartParams.NewmaR = 0
            _chartParams.MovingAverageCount = 0

            For LabelIndex = 1 To _chartParams.obscount
                If (LabelIndex Mod 1000) = 0 Then
                    Call ChartHelpers.PollForCancel()
                    With PanelForm
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(LabelIndex))
                    End With
                End If

                ' Each item is visited once per segment but evaluated only in the pass whose
                ' ViewIndex matches its absolute Segment.
                If ViewIndex <> Abs(XbarItems(LabelIndex).Segment) Then GoTo NextSubg

                Call EvaluateRules(ViewIndex, LabelIndex, _columnIndex, _chartParams, StiffnessMatrix, DesignMatrix, MatrixA, CovarianceMatrix, XbarItems, OrderIndexes, PanelForm)

                ' The first nonzero slot becomes the item's rule number: ChartType 1 writes it to
                ' Xruns, and any other type writes it to Rruns.
                For LineCount = 1 To RowHeight
                    If OrderIndexes(LineCount) <> 0 Then
                        If _chartParams.ChartType = 1 Then
                            XbarItems(LabelIndex).Xruns = LineCount
                        Else
                            XbarItems(LabelIndex).Rruns = LineCount
                        End If
                        Exit For
                    End If
                Next LineCount

                ' An item adds one exception if either runs field is nonzero, and it counts once
                ' even when both are set.
                If XbarItems(LabelIndex).Xruns <> 0 Or XbarItems(LabelIndex).Rruns <> 0 Then
                    _chartParams.NumExceptions = _chartParams.NumExceptions + 1
                End If

NextSubg:
            Next LabelIndex

            ' Polls after each segment, including segments that have no items.
            Call ChartHelpers.PollForCancel()
        Next ViewIndex

    End Sub

End Class
End Namespace
