' Both routines fill the fields of the ByRef structure d. LoadSettings reads panel values at fixed
' slot positions of TempArray and turns them into clustering options, label names and the variable
' list, then gives each data row a group number. LoadTableData copies a matrix of cells into d's
' data arrays, laid out one way or transposed depending on d.Index, and gathers per-variable
' minimum, maximum, count and mean. LoadTableData resizes and replaces d.NumVars and the row
' counts, so its values win over any set earlier.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Module AxisScaling2

    ''' <summary>
    ''' Reads the settings in panel slot order and raises error 33000 if no variable was chosen;
    ''' SpreadArray is never touched here.
    ''' </summary>
    Public Sub LoadSettings(ByRef d As AnalysisModels.DblDendro1Type, ByRef TempArray() As Reporting2.PanelObjType, ByRef SpreadArray() As GroupSequentialModule.PanelItem)

        Dim LabVar As String
        Dim i, g, MaxBr, TempNumCol, bb As Integer
        Dim Temp As String
        Dim LateArgs() As Object
        Dim LateCopyBack() As Boolean

        ' Room for one break entry at index 1, matching MaxBreaks = 1 further down.
        ReDim d.Break(1)
        ReDim d.BreakValues(1, 1)

        ListSamples.LoadDefaultSizes(d.VariableNames, 0)

        ' A panel value of 1 gives mode 0, and any other value gives mode 2; for example, 0
        ' becomes 2.
        d.DoubleMode = CInt(TempArray(18).V(0))
        If d.DoubleMode = 1 Then
            d.DoubleMode = 0
        Else
            d.DoubleMode = 2
        End If

        SpecialFunctions.GetIntegerFromPanel(TempArray(43).V(0), d.MaxItems, TempNumCol)

        d.MaxLinkClusters = CInt(SpecialFunctions.ToDouble2(TempArray(56).V(0)))
        d.ShowTrunk = CInt(TempArray(71).V(0))
        d.ShowClusters = CInt(TempArray(19).V(0))
        d.ShowLinkages = CInt(TempArray(20).V(0))
        d.ShowDistances = CInt(TempArray(40).V(0))
        d.ShowDendrogram = CInt(TempArray(41).V(0))

        d.DistanceType = CInt(TempArray(14).V(0))
        d.ScaleType = 3
        d.LinkType = CInt(TempArray(10).V(0) + 1)

        ' The text in slot 11 goes through a late-bound Strings function whose name comes from the
        ' string table, and the argument is written back to the slot if the call changed it.
        LateArgs = New Object() {TempArray(11).V(0)}
        LateCopyBack = New Boolean() {True}
        Temp = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack))
        If LateCopyBack(0) Then TempArray(11).V(0) = LateArgs(0)
        ' "AUTO" switches on automatic alpha with a value of 0; any other text is parsed as a
        ' fixed number.
        If Temp = "AUTO" Then
            d.AlphaType = 1
            d.Alpha = 0
        Else
            d.AlphaType = 0
            d.Alpha = SpecialFunctions.ToDouble2(Temp)
        End If

        LateArgs = New Object() {TempArray(12).V(0)}
        LateCopyBack = New Boolean() {True}
        Temp = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack))
        If LateCopyBack(0) Then TempArray(12).V(0) = LateArgs(0)
        If Temp = "AUTO" Then
            d.BetaType = 1
            d.Beta = 0
        Else
            d.BetaType = 0
            d.Beta = SpecialFunctions.ToDouble2(Temp)
            ' A fixed beta is clamped to the range -1 to 1, so 1.5 becomes 1 and -3 becomes -1.
            If d.Beta < -1 Then d.Beta = -1
            If d.Beta > 1 Then d.Beta = 1
        End If

        d.Gamma = SpecialFunctions.ToDouble2(TempArray(13).V(0))
        d.MaxClusters = SpecialFunctions.ToDouble2(TempArray(26).V(0))
        d.ReportClusters = CInt(SpecialFunctions.ToDouble2(TempArray(26).V(0)))
        d.NumSteps = 100
        d.Scaling = 1

        d.ClusterInfo.Rightspace = 300

        ' A label variable index of 0 or less means rows are labelled by their own row label, not
        ' by a variable.
        d.LabelVar = SpecParser.ParseSingleIndex(0, TempArray(7).V(0))

        If d.LabelVar > 0 Then
            d.LabVarName = ProcDataHelpers.FormatValueLabel(d.VariableNames, 0, 0, d.LabelVar)
        Else
            d.LabVarName = "ROWLABEL"
        End If

        ChartHelpers.PollForCancel()
        ' Fills d.NumVars and d.Vars from the variable spec in slot 1; the check below depends on
        ' this count.
        ProcDataHelpers.InitializeFactors(TempArray(1).V(0), 0, 0, d.NumVars, d.Vars)

        ' Setting Err.Description before the raise carries the message with error 33000 and ends
        ' the sub.
        If d.NumVars < 1 Then
            Err.Description = "No variable was specified."
            Err.Raise(33000)
        End If

        If d.LabelVar > 0 Then
            LabVar = ProcDataHelpers.FormatValueLabel(d.VariableNames, 0, 0, d.LabelVar)
        Else
            LabVar = "ROWLABEL"
        End If

        d.ClusterInfo.LabelName = ListSamples.ReplaceWithMode(1, d.ClusterInfo.LabelName, "Cluster Label", LabVar)
        d.ClusterInfo.LabelName = ListSamples.ReplaceWithMode(1, d.ClusterInfo.LabelName, "Cluster Name", LabVar)

        ' Only one break level is used, and its input variable comes from slot 72.
        d.BreakParams.MaxBreaks = 1
        For i = 1 To d.BreakParams.MaxBreaks
            d.Break(i).Varin = SpecParser.ParseSingleIndex(0, TempArray(72).V(0))
        Next

        ' MLBreaks fills NumBreaks and BreakValues; row 1 of BreakValues holds the group values
        ' that become the group names below.
        CellClassifier.MLBreaks(d.BreakParams, d.Break, d.BreakValues, False, False, 0, True)

        If d.BreakParams.NumBreaks > 0 Then

            d.NumGroups = d.BreakParams.NumBreaks
            ReDim d.GroupName(d.BreakParams.NumBreaks)

            For g = 1 To d.NumGroups

                d.GroupName(g) = CStr(d.BreakValues(1, g))

            Next

            ' Group is indexed by row number from 1, and MaxBr is forced to at least 1 so the
            ' array still has an element 1 when no rows exist.
            MaxBr = ProcDataHelpers.GetNonEmptyRowCount()
            If MaxBr < 1 Then MaxBr = 1

            ReDim d.Group(MaxBr)

            For bb = 1 To MaxBr

                ' Rows that fail the filter keep the default value left by ReDim and so belong to
                ' no numbered group.
                If FilterEvaluator.CanShowRow(bb, True) Then d.Group(bb) = CellClassifier.ClassifyRowGroup(bb, d.BreakParams, d.Break, d.BreakValues)

            Next

        Else

            ' With no break variable, every row up to MaxBr falls into the single group 1.
            d.NumGroups = 1
            MaxBr = ProcDataHelpers.GetNonEmptyRowCount()
            If MaxBr < 1 Then MaxBr = 1

            ReDim d.Group(MaxBr)

            For bb = 1 To MaxBr

                d.Group(bb) = 1

            Next

        End If

    End Sub

    ''' <summary>
    ''' Copies the matrix in w into d and computes per-variable statistics; if f is given, a note is
    ''' written to its notes box first.
    ''' </summary>
    Public Sub LoadTableData(ByRef d As AnalysisModels.DblDendro1Type, ByRef w As AnalysisModels.ClusterData, ByRef f As ZENDEZO.PanelFrm)

        Dim i, ii, j As Integer
        Dim x As Integer
        Dim r, rr As Integer
        Dim v As Integer

        If Not f Is Nothing Then
            With f
                StyleMapper.AppendLine(.RichTextBox_Notes, "This data consists of a matrix of data." & vbCrLf)
            End With
        End If

        ' Index 1 treats matrix rows as cases and columns as variables; any other value swaps the
        ' two.
        If d.Index = 1 Then

            d.ClusterInfo.NumRows = w.RowTotal
            d.NumRows = d.ClusterInfo.NumRows

            d.NumVars = w.ColTotal
            ReDim d.XVarLab(d.NumVars)
            ReDim d.RowLabIn(d.ClusterInfo.NumRows)
            ReDim d.XData(d.NumVars, d.ClusterInfo.NumRows)
            ReDim d.XRawData(d.NumVars, d.ClusterInfo.NumRows)
            ReDim d.Range(d.NumVars)
            ReDim d.Max(d.NumVars)
            ReDim d.Min(d.NumVars)
            ReDim d.MaxRaw(d.NumVars)
            ReDim d.MinRaw(d.NumVars)
            ReDim d.MeanAry(d.NumVars)
            ReDim d.StandardDeviations(d.NumVars)
            ReDim d.ScaleFactors(d.NumVars)
            ReDim d.CountDbl(d.NumVars)

            ' Minimums start at the largest value and maximums at the most negative, so the first
            ' non-missing cell replaces both.
            d.MinRaw(0) = 1.7E+308
            d.MaxRaw(0) = -1.7E+308

            For i = 1 To d.NumVars
                d.Min(i) = 1.7E+308
                d.Max(i) = -1.7E+308
                d.MinRaw(i) = 1.7E+308   'Min and Max of Raw Data
                d.MaxRaw(i) = -1.7E+308   'Min and Max of Raw Data
                d.XVarLab(i) = w.ColHeads(i)
            Next

            ReDim d.RowNo(d.ClusterInfo.NumRows)
            ReDim d.RowInd(d.ClusterInfo.NumRows)

            For i = 1 To d.ClusterInfo.NumRows

                ' Column 0 of the matrix gives each row's number, and RowInd starts as the
                ' identity order 1..NumRows.
                d.RowNo(i) = CInt(w.Cells(0, i))
                d.RowInd(i) = i
                d.RowLabIn(i) = Trim(w.RowHeads(i))
                ii = Len(d.RowLabIn(i))
                ' MaxLabelChars only grows here and is never reset in this routine, so it keeps
                ' the longest label seen so far.
                If ii > d.MaxLabelChars Then d.MaxLabelChars = ii

                For j = 1 To d.NumVars

                    d.XData(j, i) = w.Cells(j, i)
                    d.XRawData(j, i) = w.Cells(j, i)
                    ' Cells equal to -1.7E+308 are stored but left out of the sum, count, min and
                    ' max; for a column holding 2, 4 and that value, the sum is 6 and the count is
                    ' 2.
                    If w.Cells(j, i) <> -1.7E+308 Then
                        d.MeanAry(j) = d.MeanAry(j) + w.Cells(j, i)
                        d.CountDbl(j) = d.CountDbl(j) + 1
                        If w.Cells(j, i) < d.Min(j) Then d.Min(j) = w.Cells(j, i)
                        If w.Cells(j, i) > d.Max(j) Then d.Max(j) = w.Cells(j, i)
                        If w.Cells(j, i) < d.MinRaw(0) Then d.MinRaw(0) = w.Cells(j, i)      'Min Max for variable 0 contains Min and Max of all the data 
                        If w.Cells(j, i) > d.MaxRaw(0) Then d.MaxRaw(0) = w.Cells(j, i)      'Min Max for variable 0 contains Min and Max of all the data 
                    End If
                Next
            Next

            ChartHelpers.PollForCancel()
            For i = 1 To d.NumVars

                ' The constant-column check runs only when there are more than two variables; with
                ' two, a constant column is allowed and gets a range of 0.
                If d.NumVars > 2 AndAlso d.Min(i) = d.Max(i) Then
                    Err.Description = "Variable " & CStr(i) & " has all identical values. This is usually a mistake."
                    Err.Raise(33000)
                End If

                ' A zero count means every cell in the column was missing, and the error stops the
                ' routine before the division below.
                If d.CountDbl(i) = 0 Then
                    Err.Description = "Variable " & CStr(i) & " has all missing values and can not be used in the analysis."
                    Err.Raise(33000)
                End If

                d.Range(i) = d.Max(i) - d.Min(i)

            Next

            ' Turns the running sum into a mean; using the example above, 6 / 2 gives 3.
            For v = 1 To d.NumVars

                d.MeanAry(v) = d.MeanAry(v) / d.CountDbl(v)

            Next

        Else

            ' Transposed layout: matrix columns become cases and matrix rows become variables.
            d.ClusterInfo.NumRows = w.ColTotal
            d.NumRows = d.ClusterInfo.NumRows

            d.NumVars = w.RowTotal
            ReDim d.XVarLab(d.NumVars)
            ReDim d.RowLabIn(d.ClusterInfo.NumRows)
            ReDim d.XData(d.NumVars, d.ClusterInfo.NumRows)
            ReDim d.XRawData(d.NumVars, d.ClusterInfo.NumRows)
            ReDim d.Range(d.NumVars)
            ReDim d.Max(d.NumVars)
            ReDim d.Min(d.NumVars)
            ReDim d.MaxRaw(d.NumVars)
            ReDim d.MinRaw(d.NumVars)
            ReDim d.MeanAry(d.NumVars)
            ReDim d.StandardDeviations(d.NumVars)
            ReDim d.ScaleFactors(d.NumVars)
            ReDim d.CountDbl(d.NumVars)

            d.MinRaw(0) = 1.7E+308
            d.MaxRaw(0) = -1.7E+308

            For x = 1 To d.NumVars
                d.Min(x) = 1.7E+308
                d.Max(x) = -1.7E+308
                d.MinRaw(x) = 1.7E+308   'Min and Max of Raw Data
                d.MaxRaw(x) = -1.7E+308   'Min and Max of Raw Data
                d.XVarLab(x) = w.RowHeads(x)

            Next

            ReDim d.RowNo(d.ClusterInfo.NumRows)
            ReDim d.RowInd(d.ClusterInfo.NumRows)

            For r = 1 To d.ClusterInfo.NumRows

                ' Row numbers here are plain positions rather than values read from column 0.
                d.RowNo(r) = r
                d.RowInd(r) = r
                d.RowLabIn(r) = w.ColHeads(r)
                rr = Len(d.RowLabIn(r))
                If rr > d.MaxLabelChars Then d.MaxLabelChars = rr

                For v = 1 To d.NumVars

                    ' The first cell index is still the matrix column and the second is the matrix
                    ' row, which is why r comes first.
                    d.XData(v, r) = w.Cells(r, v)
                    d.XRawData(v, r) = w.Cells(r, v)
                    If w.Cells(r, v) <> -1.7E+308 Then
                        d.MeanAry(v) = d.MeanAry(v) + w.Cells(r, v)
                        d.CountDbl(v) = d.CountDbl(v) + 1
                        If w.Cells(r, v) < d.Min(v) Then d.Min(v) = w.Cells(r, v)
                        If w.Cells(r, v) > d.Max(v) Then d.Max(v) = w.Cells(r, v)
                        If w.Cells(r, v) < d.MinRaw(0) Then d.MinRaw(0) = w.Cells(r, v)      'Min Max for variable 0 contains Min and Max of all the data 
                        If w.Cells(r, v) > d.MaxRaw(0) Then d.MaxRaw(0) = w.Cells(r, v)      'Min Max for variable 0 contains Min and Max of all the data 
                    End If
                Next

            Next

            ChartHelpers.PollForCancel()

            ' Unlike the other layout, there is no identical-values check here; only columns with
            ' every value missing raise an error.
            For v = 1 To d.NumVars

                If d.CountDbl(v) = 0 Then
                    Err.Description = "Variable " & CStr(v) & " has all missing values and can not be used in the analysis."
                    Err.Raise(33000)
                End If

                d.Range(v) = d.Max(v) - d.Min(v)

            Next

            ' Every count is nonzero here because a zero count raised error 33000 in the loop
            ' above.
            For v = 1 To d.NumVars

                d.MeanAry(v) = d.MeanAry(v) / d.CountDbl(v)

            Next

        End If

    End Sub

End Module
End Namespace
