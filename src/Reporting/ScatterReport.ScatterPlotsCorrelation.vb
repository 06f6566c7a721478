' Builds two scatter plots from the per-point records, turns the packed triangular ResultMatrix
' into a symmetric correlation matrix with its eigenvalues, and checks the chosen variables before
' any of that is used. Both plot builders fill one LegendStructures.SpInParmsType and a 1-based
' row array, then hand them to PlotRenderer3.ShowScatterPlotDialog. All methods share class-level
' state such as PointCount, SampleTotal, CurrentColumn, Records, ResultMatrix and loop counters.
' ValidateVariables reports failure by leaving MaxIterations at -1 and success by leaving it at 0.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class ScatterReport
#Region "Scatter Plot"

    ''' <summary>
    ''' Plots each record's RecordDeviations against the record's position value, one row per
    ''' sample. The panel settings come from PanelObjects(44), and the edit state comes from
    ''' PanelObjects(45).
    ''' </summary>
    Private Sub BuildScatterPlotByX()
        Dim sp As LegendStructures.SpInParmsType
        sp.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1

        'Set Variable Labels
        Call ListSamples.LoadDefaultSizes(sp.VariableLabels, 0)

        sp.EditInteractive = CInt(PanelObjects(45).V(0))        'Set the edit state

        sp.PlotSubType = PanelObjects(44).PlotSubType
        sp.ShowRadiusPct = PanelObjects(44).ShowRadiusPct
        sp.ShowAlpha = PanelObjects(44).ShowAlpha
        sp.ShowNoInt = PanelObjects(44).ShowNoInt

        'Set number of active rows
        PlotRowCount = (PointCount + 1) * SampleTotal
        sp.Overlay = 0      'No overlay for two variable Scatter

        'Assign Group Labels (GROUP NAME(G))
        sp.NumGroups = SampleTotal
        ' The array holds SampleTotal + 1 entries so that group numbers 1..SampleTotal index it
        ' directly; slot 0 is left empty.
        sp.GroupName = New String(SampleTotal) {}
        Dim i As Integer
        For i = 1 To SampleTotal
            sp.GroupName(i) = VariableNames(i)
        Next i
        sp.NumRows = PlotRowCount

        sp.OutMsg = "Scatter Plot"

        'XVar
        sp.Labels.XVar = "X Variable"
        'YVar
        sp.Labels.YVar = "Y Variable"
        'Axes
        sp.Labels.LabelX = sp.Labels.XVar
        sp.Labels.LabelY = sp.Labels.YVar
        'Title
        sp.Labels.LabelT = "Scatter Plot of " & VariableNames(VariableCount)
        'Groups
        sp.Labels.GroupLabel = "Group"
        sp.Labels.TextLabel1 = ""
        sp.Labels.TextLabel2 = ""

        sp.Labels.LoadVariableInfo(0, 0, 0)

        Dim pArray() As LegendStructures.PlotArrayType
        ' Rows are filled from index 1, so an upper bound of NumRows exactly fits (PointCount + 1)
        ' * SampleTotal rows. For example, PointCount 3 and SampleTotal 2 give 8 rows in slots
        ' 1..8.
        ReDim pArray(sp.NumRows)
        OutputCount = 0

        For ItemCursor = 0 To PointCount
            If ItemCursor = 0 Then
                ' Point 0 has no position of its own, so it is placed at one tenth of point 1's
                ' value. For example, a value of 5 puts point 0 at X = 0.5.
                LogBase = Records(1).ItemCursor / 10.0#
            Else
                LogBase = Records(ItemCursor).ItemCursor
            End If
            ' Each point yields one row per sample, with Group set to the sample number, so
            ' OutputCount ends equal to PlotRowCount.
            For LoopIndex = 1 To SampleTotal
                OutputCount = OutputCount + 1
                pArray(OutputCount).X = LogBase
                pArray(OutputCount).Group = LoopIndex
                pArray(OutputCount).Y = Records(ItemCursor).RecordDeviations(LoopIndex)
                pArray(OutputCount).W = 1.0#
                pArray(OutputCount).F = 1.0#
                pArray(OutputCount).Text = ""
            Next LoopIndex
        Next ItemCursor

        Call ChartHelpers.PollForCancel()

        'Now Plot Them
        If OutputCount > 0 Then
            ' NumRows is reset to the rows actually filled. When SampleTotal is zero, nothing is
            ' filled and the If skips the dialog.
            sp.NumRows = OutputCount
            Call PlotRenderer3.ShowScatterPlotDialog(sp, pArray, ResultCount, _
                            LabelsA, _
                            PanelObjects(44).V(0), _
                            PanelForm)
        End If

    End Sub

    'Plots the means
    Private Sub BuildScatterPlotByY()
        ' Same layout as BuildScatterPlotByX but uses RecordMeans, panels 52 and 53, SpacingRows
        ' and LabelsC. The Y axis is named after the last variable.
        Dim sp As LegendStructures.SpInParmsType
        sp.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1

        'Set Variable Labels
        Call ListSamples.LoadDefaultSizes(sp.VariableLabels, 0)

        sp.EditInteractive = CInt(PanelObjects(53).V(0))        'Set the edit state

        sp.PlotSubType = PanelObjects(52).PlotSubType
        sp.ShowRadiusPct = PanelObjects(52).ShowRadiusPct
        sp.ShowAlpha = PanelObjects(52).ShowAlpha
        sp.ShowNoInt = PanelObjects(52).ShowNoInt

        'Set number of active rows
        PlotRowCount = (PointCount + 1) * SampleTotal
        sp.Overlay = 0      'No overlay for two variable Scatter

        'Assign Group Labels (GROUP NAME(G))
        sp.NumGroups = SampleTotal
        sp.GroupName = New String(SampleTotal) {}
        Dim i As Integer
        For i = 1 To SampleTotal
            sp.GroupName(i) = VariableNames(i)
        Next i
        sp.NumRows = PlotRowCount

        sp.OutMsg = "Scatter Plot of Means"

        'XVar
        sp.Labels.XVar = "X Variable"
        'YVar
        sp.Labels.YVar = VariableNames(VariableCount)
        'Axes
        sp.Labels.LabelX = sp.Labels.XVar
        sp.Labels.LabelY = sp.Labels.YVar
        'Title
        sp.Labels.LabelT = "Scatter Plot of Means for " & sp.Labels.YVar
        'Groups
        sp.Labels.GroupLabel = "Group"
        sp.Labels.TextLabel1 = ""
        sp.Labels.TextLabel2 = ""

        sp.Labels.LoadVariableInfo(0, 0, 0)

        Dim pArray() As LegendStructures.PlotArrayType
        ReDim pArray(sp.NumRows)
        OutputCount = 0

        For ItemCursor = 0 To PointCount
            If ItemCursor = 0 Then
                LogBase = Records(1).ItemCursor / 10.0#
            Else
                LogBase = Records(ItemCursor).ItemCursor
            End If
            For LoopIndex = 1 To SampleTotal
                OutputCount = OutputCount + 1
                pArray(OutputCount).X = LogBase
                pArray(OutputCount).Group = LoopIndex
                pArray(OutputCount).Y = Records(ItemCursor).RecordMeans(LoopIndex)
                pArray(OutputCount).W = 1.0#
                pArray(OutputCount).F = 1.0#
                pArray(OutputCount).Text = ""
            Next LoopIndex
        Next ItemCursor

        Call ChartHelpers.PollForCancel()

        'Now Plot Them
        If OutputCount > 0 Then
            sp.NumRows = OutputCount
            Call PlotRenderer3.ShowScatterPlotDialog(sp, pArray, SpacingRows, _
                            LabelsC, _
                            PanelObjects(52).V(0), _
                            PanelForm)
        End If

    End Sub

    ''' <summary>
    ''' Each off-diagonal entry becomes c(i,j) / sqrt(c(i,i) * c(j,j)), reading the packed entries
    ''' through MapTriangularIndex. For example, c11 = 4, c22 = 9 and c12 = 3 give 3 / sqrt(36) =
    ''' 0.5. A diagonal entry at or above ChartScale yields 1.
    ''' </summary>
    Private Sub ComputeCorrelationMatrix()
        ' ReDim zeroes both arrays, so any pair skipped because its variance product is zero keeps
        ' a correlation of 0.
        ReDim DesignMatrix(CurrentColumn, CurrentColumn), ColumnWeights(CurrentColumn)

        Call StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Messages(16))

        For LevelCount = 1 To CurrentColumn
            Call MatrixPrintHelpers.MapTriangularIndex(LevelCount, LevelCount, FactorCount, FactorIndex)
            ' Polls for cancel only on every 50th column, which keeps the overhead low on wide
            ' matrices.
            If LevelCount Mod 50 = 0 Then Call ChartHelpers.PollForCancel()

            ScaleFactor = ResultMatrix(FactorCount, FactorIndex)
            ' Diagonal values below ChartScale count as zero variance. ColumnWeights keeps these
            ' clamped diagonals.
            If ScaleFactor < GlobalSettings.ChartScale Then ScaleFactor = 0.0#
            ColumnWeights(LevelCount) = ScaleFactor

            For RowSpan = LevelCount To CurrentColumn
                Call MatrixPrintHelpers.MapTriangularIndex(LevelCount, RowSpan, RowTarget, ColumnCursor)
                Call MatrixPrintHelpers.MapTriangularIndex(RowSpan, RowSpan, ClusterIndex, ClusterCount)
                ' Only the last diagonal element, taken unclamped, is saved into
                ' DegreesFreedomAdjusted.
                If LevelCount = CurrentColumn And RowSpan = CurrentColumn Then
                    DegreesFreedomAdjusted = ResultMatrix(RowTarget, ColumnCursor)
                End If

                MinY = ResultMatrix(ClusterIndex, ClusterCount)
                If MinY < GlobalSettings.ChartScale Then MinY = 0.0#
                MaxX = ScaleFactor * MinY
                If MaxX < GlobalSettings.ChartScale Then
                    MaxX = 0.0#
                Else
                    MaxX = Math.Sqrt(MaxX)
                End If

                MinX = ResultMatrix(RowTarget, ColumnCursor)
                ' The covariance can be negative, so the threshold is tested on its magnitude.
                If Math.Abs(MinX) < GlobalSettings.ChartScale Then MinX = 0.0#

                If MaxX > 0.0# Then
                    DesignMatrix(LevelCount, RowSpan) = MinX / MaxX
                    DesignMatrix(RowSpan, LevelCount) = DesignMatrix(LevelCount, RowSpan)
                End If
            Next RowSpan
        Next LevelCount

        Call ChartHelpers.PollForCancel()

        'Compute the eigenvalues and eigenvectors
        ReDim Weights(SampleTotal), ProjectionMatrix(SampleTotal, SampleTotal)
        ' Eigenvalues go into Weights and eigenvectors into ProjectionMatrix, both sized by
        ' SampleTotal.
        Call MatrixPrintHelpers.EigenDecomposition(SampleTotal, 1, DesignMatrix, Weights, ProjectionMatrix)

        'Negative eigenvalues are set to zero and flagged
        For LoopIndex = 1 To SampleTotal
            If Weights(LoopIndex) < 0.0# Then
                Weights(LoopIndex) = 0.0#
                ' SeriesIndex is only ever set to 1 here and is never cleared in this method, so
                ' it keeps any earlier value.
                SeriesIndex = 1
            End If
        Next LoopIndex
        Call ChartHelpers.PollForCancel()
    End Sub
#End Region

    ''' <summary>
    ''' Maps each FactorsB entry's VarNo to the index of its first FactorsB entry. It rejects
    ''' duplicates, unmatched numbers and zero-variance columns, each time showing a message and
    ''' returning with MaxIterations = -1.
    ''' </summary>
    Private Sub ValidateVariables()
        MaxIterations = 0
        YAxisTitle = StringTable.ReadString(193410)
        XAxisTitle = StringTable.ReadString(193410)

        'Find the variable numbers associated with the names from the names file.
        GroupIndices = New Integer(VariableCount) {}
        For LoopIndex = 1 To SampleTotal
            SelectedIndices(LoopIndex) = 0
            ' GroupIndices takes the variable numbers in FactorsB order. SelectedIndices is
            ' cleared first, so that 0 can mean "not found".
            GroupIndices(LoopIndex) = FactorsB(LoopIndex).Var.VarNo
        Next LoopIndex

        'Store the column numbers into SelectedIndices so we can extract them in the correct 
        ' order.
        For LoopIndex = 1 To SampleTotal
            ExtraIndex = GroupIndices(LoopIndex)
            InnerIndex = 0

            'Find where this variable is in the SelectedIndices array
            If LoopIndex > 1 Then
                For InnerCursor = 1 To LoopIndex - 1
                    ' Catches duplicates. With VarNos [7, 7], pass 1 sets SelectedIndices(1) = 1.
                    ' Pass 2 then finds FactorsB(1).VarNo = 7 equal to its own number and fails.
                    If FactorsB(SelectedIndices(InnerCursor)).Var.VarNo = ExtraIndex Then
                        InnerIndex = 1
                        ' Pushing the counter past the upper bound ends the For loop early. The
                        ' same trick is used in the lookup below.
                        InnerCursor = LoopIndex + 1
                    End If
                Next InnerCursor
            End If
            If InnerIndex = 1 Then
                Dim ar(4) As String
                ar(0) = Messages(5)
                ar(1) = StringTable.ReadString(50523)
                ' The message places the offending variable number between two copies of the same
                ' table string.
                ar(2) = CStr(ExtraIndex)
                ar(3) = StringTable.ReadString(50523)
                ar(4) = Messages(14)
                MsgBox(String.Concat(ar))
                MaxIterations = -1
                Exit Sub
            End If

            '   Find the variable associated with variable number 
            For InnerCursor = 1 To SampleTotal
                If ExtraIndex = FactorsB(InnerCursor).Var.VarNo Then
                    ' Records the first FactorsB index whose VarNo matches, which is why a
                    ' repeated number maps back to an earlier slot.
                    SelectedIndices(LoopIndex) = InnerCursor
                    InnerCursor = SampleTotal + 1
                End If
            Next InnerCursor
            If SelectedIndices(LoopIndex) = 0 Then
                Dim ar(4) As String
                ar(0) = Messages(5)
                ar(1) = StringTable.ReadString(50523)
                ar(2) = CStr(ExtraIndex)
                ar(3) = StringTable.ReadString(50523)
                ar(4) = Messages(14)
                MsgBox(String.Concat(ar))
                MaxIterations = -1
                Exit Sub
            End If
        Next LoopIndex
        Call ChartHelpers.PollForCancel()

        'A variable with a zero variance cannot be used
        For LoopIndex = 1 To CurrentColumn
            Call MatrixPrintHelpers.MapTriangularIndex(LoopIndex, LoopIndex, HeaderRows, ColumnTotal)

            ' The diagonal entry of each column serves as its variance. Anything below ChartScale
            ' is rejected, and the message reports that column's VarNo.
            If ResultMatrix(HeaderRows, ColumnTotal) < GlobalSettings.ChartScale Then
                Dim ar(4) As String
                ar(0) = Messages(5)
                ar(1) = StringTable.ReadString(50523)
                ar(2) = CStr(FactorsB(LoopIndex).Var.VarNo)
                ar(3) = StringTable.ReadString(50523)
                ar(4) = Messages(8)
                MsgBox(String.Concat(ar))
                MaxIterations = -1
                Exit Sub
            End If
        Next LoopIndex

        Call ChartHelpers.PollForCancel()

        Call MatrixPrintHelpers.MapTriangularIndexSafe(CurrentColumn, CurrentColumn, ColumnEnd, ColumnStart)
        Call ChartHelpers.PollForCancel()

        ' Stores the packed position of the last diagonal element in SeriesCount and ItemCount.
        Call MatrixPrintHelpers.MapTriangularIndex(CurrentColumn, CurrentColumn, SeriesCount, ItemCount)
    End Sub
End Class
End Namespace
