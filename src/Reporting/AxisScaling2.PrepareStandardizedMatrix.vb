' Turns a finished clustering and raw data into inputs for drawing a dendrogram.
' PrepareStandardizedMatrix copies the filtered rows of the chosen variables into a cells matrix,
' keeps each row's source row number in column 0 and a label per row, then can rescale per column
' and then per row, leaving missing-value cells as they are. ComputeRowLayout takes a merge
' sequence (Order, Count, Distance) and builds one PrevLink entry per merge with its horizontal
' ends, its height, its children's heights, a shared group number and a leaf label, plus a final
' entry holding the topmost point.
Namespace Reporting
Partial Module AxisScaling2

    ''' <summary>
    ''' Order holds one row per merge step, 1 to NumVars-1, listing leaf ids; Count(R) gives how
    ''' many entries of row R are used, and a 0 entry ends the list. The last row must list every
    ''' leaf in display order. All results go back through the ByRef arrays.
    ''' </summary>
    Friend Sub ComputeRowLayout(ByVal NumVars As Integer, ByVal Mode As Integer, ByRef Distance() As Double, ByRef Order(,) As Integer, ByRef Count() As Integer, ByRef Ancestor() As Integer, ByRef OrderAny() As Integer, ByRef Groups() As String, ByRef GroupsNumeric() As Integer, ByRef GroupInOrder() As Integer, ByRef NumGroup As Integer, ByRef PrevLink() As DendrogramRenderer.DendroRowStructure)
        Dim K As Integer, Top As Double, R As Integer, I As Integer
        Dim A As Integer
        Dim X1 As Double, Y1 As Double
        Dim YCoeff As Double, Col2 As Integer, Col3 As Integer, C As Integer
        Dim Column As Integer, Start As Double, I2 As Integer
        Dim j As Integer
        Dim TX(,) As Object
        Dim ColX2() As Object, ColY2() As Object, ColY3() As Object
        Dim CentersX() As Object, CentersY As Double
        Dim CenterGroup() As Object
        Dim NumVars2 As Integer


        Dim TempOrder = New Integer(NumVars) {}

        Dim TopX, TopY As Double

        I2 = 0
        ' TempOrder receives the indices of GroupsNumeric in sorted order; the loop below relies
        ' on equal codes lying next to each other in it.
        Call ArraySorter.ArgSortInts(I2, NumVars, GroupsNumeric, TempOrder)

        GroupInOrder = New Integer(NumVars) {}
        A = GroupsNumeric(TempOrder(1))
        ' A new group number is handed out each time the code changes along TempOrder. A smallest
        ' code of 0 keeps number 0; otherwise numbering starts at 1. Example: codes 5,0,2,5
        ' visited as 0,2,5,5 give group numbers 0,1,2,2.
        If A = 0 Then
            NumGroup = 0
        Else
            NumGroup = 1
        End If
        For j = 1 To NumVars
            K = TempOrder(j)
            If GroupsNumeric(K) = A Then
                GroupInOrder(K) = NumGroup
            Else
                NumGroup = NumGroup + 1
                A = GroupsNumeric(K)
                GroupInOrder(K) = NumGroup
            End If
        Next j

        ' A tree over NumVars leaves has NumVars-1 merges, one per row of Order.
        NumVars2 = NumVars - 1

        PrevLink = New DendrogramRenderer.DendroRowStructure(NumVars) {}

        ReDim ColY2(NumVars), ColY3(NumVars), CentersX(NumVars), ColX2(NumVars), CenterGroup(NumVars)
        ReDim OrderAny(NumVars)

        ' TX is Object rather than Integer so its entries can later hold fractional midpoints in
        ' place of whole column positions.
        ReDim TX(NumVars2, NumVars + 1)

        For R = 1 To NumVars2
            For C = 1 To NumVars
                TX(R, C) = Order(R, C)
            Next C
        Next R
        ' The last merge row lists every leaf, so it fixes the display order: ColX2 maps a leaf id
        ' to its column, and OrderAny maps a column back to its leaf id.
        For C = 1 To NumVars
            CenterGroup(C) = 0
            ColX2(TX(NumVars2, C)) = C
            OrderAny(C) = TX(NumVars2, C)
        Next C
        ' Every merge row is rewritten from leaf ids into column positions, so later steps work
        ' only with horizontal coordinates.
        For R = 1 To NumVars2
            For C = 1 To Count(R)
                TX(R, C) = ColX2(TX(R, C))
            Next C
        Next R
        YCoeff = 1.0#
        ' Mode 1 negates every height, so the tree is drawn on the other side of the axis.
        If Mode = 1 Then YCoeff = -1.0#
        For R = 1 To NumVars2
            X1 = CDbl(TX(R, 1))
            Y1 = CDbl(TX(R, 2))
            ' Rounds half up to the nearest column; for example 2.5 gives 3 and 2.4 gives 2. Col2
            ' and Col3 locate the two joined clusters in CenterGroup.
            Top = X1 - Int(X1)
            If Top < 0.5 Then
                Col2 = CInt(Int(X1))
            Else
                Col2 = CInt(Int(X1) + 1)
            End If
            TopY = Y1 - Int(Y1)
            If TopY < 0.5 Then
                Col3 = CInt(Int(Y1))
            Else
                Col3 = CInt(Int(Y1) + 1)
            End If
            ' ColX2 is reused from here on as the left end of each merge; the leaf-to-column
            ' mapping is no longer needed once TX has been rewritten.
            ColX2(R) = X1 : ColY2(R) = Y1
            ' CenterGroup holds the height of the cluster whose rounded centre lies in a column,
            ' and stays 0 for a plain leaf, so these give the heights of the two children.
            ColY3(R) = CenterGroup(Col2)
            CentersX(R) = CenterGroup(Col3)

            ' The merged cluster is represented by the midpoint of its two ends; for example X1=2
            ' and Y1=3 give 2.5, which rounds to column 3, where this merge's height is stored.
            CentersY = (X1 + Y1) / 2
            Top = CentersY - Int(CentersY)
            If Top < 0.5 Then
                Column = CInt(Int(CentersY))
            Else
                Column = CInt(Int(CentersY) + 1)
            End If
            CenterGroup(Column) = Distance(R) * YCoeff

            ' In every row, the first entry equal to X1 among the first Count(C)-1 slots becomes
            ' the midpoint, and the entries after it shift left over the next slot, so later
            ' merges see the joined pair as one entry at its midpoint.
            For C = 1 To NumVars2
                Start = X1
                I = 0
                Do
                    I = I + 1
                    If TX(C, I) = Start Then
                        TX(C, I) = (X1 + Y1) / 2
                        For I2 = I + 1 To Count(C) - 1
                            TX(C, I2) = TX(C, I2 + 1)
                        Next I2
                        Exit Do
                    End If
                Loop While I < Count(C) - 1
            Next C
        Next R
        ReDim PrevLink(NumVars)
        ' TopY served above as a scratch fractional part, so it is reset here before it tracks the
        ' extreme height.
        TopX = 0.0# : TopY = 0.0#
        ' X1 and X2 are the horizontal ends, Y1 the merge height, and Y2 and Y3 the heights of the
        ' two children.
        For R = 1 To NumVars2
            PrevLink(R).X1 = ColX2(R)
            PrevLink(R).X2 = ColY2(R)
            PrevLink(R).Y1 = Distance(R) * YCoeff
            PrevLink(R).Y2 = ColY3(R)
            PrevLink(R).Y3 = CentersX(R)

            ' Group is the shared group number of all members of the merge, or 0 as soon as one
            ' member differs; the scan stops at the first 0 entry.
            PrevLink(R).Group = GroupInOrder(Order(R, 1))
            For C = 2 To NumVars
                If Order(R, C) = 0 Then Exit For
                If GroupInOrder(Order(R, C)) <> PrevLink(R).Group Then
                    PrevLink(R).Group = 0
                    Exit For
                End If
            Next C
            ' The label belongs to the leaf shown in column R, not to the merge itself; the last
            ' column's leaf label goes in slot NumVars below.
            PrevLink(R).Label = Groups(OrderAny(R))
            ' For positive heights the largest of the three values is kept and for negative
            ' heights the smallest, so TopY ends at the point farthest from the axis, with TopX at
            ' the centre of that merge.
            If Distance(R) * YCoeff >= 0.0# Then
                If TopY < PrevLink(R).Y1 Then TopY = PrevLink(R).Y1 : TopX = (PrevLink(R).X1 + PrevLink(R).X2) / 2
                If TopY < PrevLink(R).Y2 Then TopY = PrevLink(R).Y2 : TopX = (PrevLink(R).X1 + PrevLink(R).X2) / 2
                If TopY < PrevLink(R).Y3 Then TopY = PrevLink(R).Y3 : TopX = (PrevLink(R).X1 + PrevLink(R).X2) / 2
            Else
                If TopY > PrevLink(R).Y1 Then TopY = PrevLink(R).Y1 : TopX = (PrevLink(R).X1 + PrevLink(R).X2) / 2
                If TopY > PrevLink(R).Y2 Then TopY = PrevLink(R).Y2 : TopX = (PrevLink(R).X1 + PrevLink(R).X2) / 2
                If TopY > PrevLink(R).Y3 Then TopY = PrevLink(R).Y3 : TopX = (PrevLink(R).X1 + PrevLink(R).X2) / 2
            End If
        Next R
        ' The extra slot NumVars holds no merge, only the topmost point and the last leaf's label,
        ' with group 0.
        PrevLink(NumVars).Label = Groups(OrderAny(NumVars))
        PrevLink(NumVars).X1 = TopX : PrevLink(NumVars).Y1 = TopY
        PrevLink(NumVars).Group = 0
    End Sub


    ''' <summary>
    ''' Builds Dendro1Var.Cells as (variable, kept row) from Dendro1Data's variables. LastIndex then
    ''' selects a per-column rescale and FirstIndex a per-row rescale.
    ''' </summary>
    Public Sub PrepareStandardizedMatrix(ByRef Dendro1Data As AnalysisModels.DblDendro1Type, ByRef Dendro1Var As AnalysisModels.ClusterData)
        Dim J As Integer
        Dim jvar As Integer, irow As Integer
        Dim X As Integer, CountNonNumeric As Integer
        Dim K As Integer, MinimumN As Integer
        Dim newcol As Values.ValueType

        GlobalSettings.ScaleFactor = 0.0#

        Dendro1Var.ColTotal = Dendro1Data.NumVars
        ReDim Dendro1Var.ColHeads(Dendro1Var.ColTotal)
        ' MinRows ends as the smallest of GetNonEmptyRowCount and each variable's
        ' FindLastFilledRow result, and only rows up to it are read.
        MinimumN = ProcDataHelpers.GetNonEmptyRowCount()
        Dendro1Data.MinRows = MinimumN
        For J = 1 To Dendro1Var.ColTotal
            K = ProcDataHelpers.FindLastFilledRow(Dendro1Data.Vars(J).Var.VarNo, MinimumN)
            If K < Dendro1Data.MinRows Then Dendro1Data.MinRows = K
            Dendro1Var.ColHeads(J) = ProcDataHelpers.GetVarDisplayName(Dendro1Data.Vars(J), Dendro1Data.VariableNames, 0)
        Next J
        ' newcol reads the label variable as text; its Row is set per kept row below.
        If Dendro1Data.LabelVar > 0 Then
            newcol.VarNo = Dendro1Data.LabelVar
            newcol.InternalType = ZENDEZO.Enums._InternalType.Text
        End If

        ' Column 0 is kept for the source row number. The matrix is sized for every candidate row
        ' and trimmed once the kept count is known.
        ReDim Dendro1Var.Cells(Dendro1Var.ColTotal, Dendro1Data.MinRows)
        Dim Rowvalues = New Double(Dendro1Var.ColTotal) {}
        ReDim Dendro1Var.RowHeads(Dendro1Data.MinRows)

        CountNonNumeric = 0

        ' Only rows passing the filter are copied; CountNonNumeric counts them and serves as the
        ' next write position.
        For irow = 1 To Dendro1Data.MinRows
            If FilterEvaluator.CanShowRow(irow, True) Then
                Dim R As Integer = 0
                For jvar = 1 To Dendro1Var.ColTotal
                    Dendro1Data.Vars(jvar).Var.Row = irow
                    Rowvalues(jvar) = CDbl(ProcDataHelpers.GetCellString(Dendro1Data.Vars(jvar).Var))
                    ' The value -1.7E+308 marks a missing cell, and the rescaling steps below skip
                    ' it.
                    If Rowvalues(jvar) = -1.7E+308 Then R = R + 1
                Next jvar
                CountNonNumeric = CountNonNumeric + 1
                For K = 1 To Dendro1Var.ColTotal
                    Dendro1Var.Cells(K, CountNonNumeric) = Rowvalues(K)
                Next K
                Dendro1Var.Cells(0, CountNonNumeric) = irow
                If Dendro1Data.LabelVar > 0 Then
                    newcol.Row = irow
                    Dendro1Var.RowHeads(CountNonNumeric) = ProcDataHelpers.FormatValue(ProcDataHelpers.GetCellString(newcol), Dendro1Data.LabelVar)
                Else
                    Dendro1Var.RowHeads(CountNonNumeric) = irow
                End If
            End If
        Next irow

        Dendro1Var.RowTotal = CountNonNumeric
        Dendro1Data.NumRows = CountNonNumeric

        ' ReDim Preserve can only change the last dimension, which is the row dimension in both
        ' arrays.
        ReDim Preserve Dendro1Var.RowHeads(Dendro1Var.RowTotal)
        ReDim Preserve Dendro1Var.Cells(Dendro1Var.ColTotal, Dendro1Var.RowTotal)

        ' No rows survived the filter, so an error is raised with text from the string table.
        If Dendro1Var.RowTotal = 0 Then
            Err().Description = StringTable.ReadString(971936)
            Err().Raise(33000)
        End If

        'IN CASE Standardization is requested. Only against valid rows, not missing ones
        If Dendro1Var.LastIndex <> 0 And Dendro1Var.RowTotal > 1 Then
            ' Case 1 turns each column into z-scores over its non-missing cells. Example: 2,4,6
            ' have mean 4 and sample standard deviation sqrt((4+0+4)/2)=2, giving -1,0,1.
            Select Case Dendro1Var.LastIndex
                Case 1
                    Dim Avg = New Double(Dendro1Var.ColTotal) {}, Rowstotal = New Double(Dendro1Var.ColTotal) {}, SD = New Double(Dendro1Var.ColTotal) {}
                    For K = 1 To Dendro1Var.RowTotal
                        For X = 1 To Dendro1Var.ColTotal
                            If Dendro1Var.Cells(X, K) <> -1.7E+308 Then Rowstotal(X) += Dendro1Var.Cells(X, K) : Avg(X) += 1.0#
                        Next X
                    Next K
                    For X = 1 To Dendro1Var.ColTotal
                        Rowstotal(X) /= Avg(X)
                        For K = 1 To Dendro1Var.RowTotal
                            If Dendro1Var.Cells(X, K) <> -1.7E+308 Then SD(X) += Math.Pow(Dendro1Var.Cells(X, K) - Rowstotal(X), 2)
                        Next K
                        SD(X) /= (Avg(X) - 1.0#)
                        SD(X) = Math.Sqrt(SD(X))
                        For K = 1 To Dendro1Var.RowTotal
                            If Dendro1Var.Cells(X, K) <> -1.7E+308 Then
                                ' A column with zero spread becomes all 0; missing cells keep
                                ' their marker.
                                If SD(X) > 0.0# Then Dendro1Var.Cells(X, K) = (Dendro1Var.Cells(X, K) - Rowstotal(X)) / SD(X) Else Dendro1Var.Cells(X, K) = 0.0#
                            End If
                        Next K
                    Next X
                ' Case 2 scales each column to 0..1. As written, max(X) ends as the smallest value
                ' and min(X) as the largest, because each starts at the opposite extreme.
                Case 2
                    Dim max = New Double(Dendro1Var.ColTotal) {}, min = New Double(Dendro1Var.ColTotal) {}, Diff = New Double(Dendro1Var.ColTotal) {}
                    For X = 1 To Dendro1Var.ColTotal
                        max(X) = Double.MaxValue : min(X) = Double.MinValue
                        For K = 1 To Dendro1Var.RowTotal
                            If Dendro1Var.Cells(X, K) <> -1.7E+308 Then
                                max(X) = Math.Min(Dendro1Var.Cells(X, K), max(X))
                                min(X) = Math.Max(Dendro1Var.Cells(X, K), min(X))
                            End If
                        Next K
                        ' Diff is the range; example: 2,4,6 have range 4 and become 0, 0.5, 1.
                        Diff(X) = min(X) - max(X)
                        For K = 1 To Dendro1Var.RowTotal
                            If Dendro1Var.Cells(X, K) <> -1.7E+308 Then
                                If Diff(X) > 0.0# Then
                                    Dendro1Var.Cells(X, K) = (Dendro1Var.Cells(X, K) - max(X)) / Diff(X)
                                Else
                                    Dendro1Var.Cells(X, K) = 0.0#
                                End If
                            End If
                        Next K
                    Next X
            End Select
        End If

        'IN CASE STANDARDIZATION OF COLUMNS IS REQUESTED
        If Dendro1Var.FirstIndex <> 0 And Dendro1Var.ColTotal > 1 Then
            ' Works along each row across its columns, with X indexing rows and K columns here. It
            ' runs after the per-column pass, so it sees those rescaled values.
            Select Case Dendro1Var.FirstIndex
                Case 1
                    ' Sum of each row
                    Dim Avg = New Double(Dendro1Var.RowTotal) {}, Rowstotal = New Double(Dendro1Var.RowTotal) {}, SD = New Double(Dendro1Var.RowTotal) {}
                    For K = 1 To Dendro1Var.ColTotal
                        For X = 1 To Dendro1Var.RowTotal
                            If Dendro1Var.Cells(K, X) <> -1.7E+308 Then Rowstotal(X) += Dendro1Var.Cells(K, X) : Avg(X) += 1.0#
                        Next X
                    Next K
                    For X = 1 To Dendro1Var.RowTotal
                        Rowstotal(X) /= Avg(X)
                        For K = 1 To Dendro1Var.ColTotal
                            If Dendro1Var.Cells(K, X) <> -1.7E+308 Then SD(X) += Math.Pow(Dendro1Var.Cells(K, X) - Rowstotal(X), 2)
                        Next K
                        ' Same sample standard deviation as the column case, taken over the
                        ' non-missing cells of one row.
                        SD(X) /= (Avg(X) - 1.0#)
                        SD(X) = Math.Sqrt(SD(X))
                        For K = 1 To Dendro1Var.ColTotal
                            If Dendro1Var.Cells(K, X) <> -1.7E+308 Then
                                If SD(X) > 0.0# Then Dendro1Var.Cells(K, X) = (Dendro1Var.Cells(K, X) - Rowstotal(X)) / SD(X) Else Dendro1Var.Cells(K, X) = 0.0#
                            End If
                        Next K
                    Next X
                Case 2
                    Dim max = New Double(Dendro1Var.RowTotal) {}, min = New Double(Dendro1Var.RowTotal) {}, Diff = New Double(Dendro1Var.RowTotal) {}
                    For X = 1 To Dendro1Var.RowTotal
                        ' As in the column case, max(X) collects the row minimum and min(X) the
                        ' row maximum.
                        max(X) = Double.MaxValue : min(X) = Double.MinValue
                        For K = 1 To Dendro1Var.ColTotal
                            If Dendro1Var.Cells(K, X) <> -1.7E+308 Then
                                max(X) = Math.Min(Dendro1Var.Cells(K, X), max(X))
                                min(X) = Math.Max(Dendro1Var.Cells(K, X), min(X))
                            End If
                        Next K
                        ' A row whose non-missing values are all equal gets Diff 0, and those
                        ' cells become 0.
                        Diff(X) = min(X) - max(X)
                        For K = 1 To Dendro1Var.ColTotal
                            If Dendro1Var.Cells(K, X) <> -1.7E+308 Then
                                If Diff(X) > 0.0# Then
                                    Dendro1Var.Cells(K, X) = (Dendro1Var.Cells(K, X) - max(X)) / Diff(X)
                                Else
                                    Dendro1Var.Cells(K, X) = 0.0#
                                End If
                            End If
                        Next K
                    Next X
            End Select
        End If
    End Sub

End Module
End Namespace
