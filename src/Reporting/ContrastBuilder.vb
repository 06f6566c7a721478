' Builds the contrast rows and linear tests for model terms with one or two class variables, and
' computes least-squares means. InitTermTestInfo fills each term's TestInfo, and
' AddSingleVarContrasts and AddTwoVarContrasts only run when it has set NumVars to 1 or 2. Those
' routines form one level-weight vector per test, advance the shared test counter t, write a
' progress line to the notes box, and pass the vector to AddTestContrast, which builds the
' contrast and runs the test. ComputeLsMeans fills each df column's LSMean slots, which
' BuildTermContrasts then reads as the rows it combines.
Namespace Reporting
Module ContrastBuilder
    ''' <summary>
    ''' Fills Test(t, tt).L by combining the LSMean(tt).L rows of the term's df columns, so those LS
    ''' means must already be filled. With one variable, each row compares the first df column with
    ''' one later column. With two variables, the row weights come from a Kronecker product of the
    ''' two variables' MixedContrast matrices.
    ''' </summary>
    Public Sub BuildTermContrasts(ByRef nVars As Integer, ByRef t As Integer, ByRef tt As Integer, ByRef Term As Integer, ByRef Model As LogLinearModels.MdlModelType)
        Dim s As Integer
        Dim d(,) As Double
        Dim dfv, i, r1, r2, NumDF, NumDF1, c, z, sc, t1, t2, NumDF2, SVt, STN_Levels, V1, V2 As Integer

        Dim pos1 As Double = 1.0
        Dim neg1 As Double = -1.0

        ' NumDF is used only in the two-variable branch, as the number of df columns each row
        ' weights.
        NumDF = Model.Terms(Term).NumDF
        Select Case nVars
            Case 1
                STN_Levels = Model.Terms(Term).TestInfo.NumLevels(1) 'number of levels (2 levels compared with each other 2-1)
                V1 = Model.Terms(Term).TestInfo.VarId(1)
                s = 1
                With Model.Terms(Term).Test(t, tt).L
                    ' Each level after the first gets one row, so 4 levels give 3 rows.
                    .Nrows = STN_Levels - 1
                    .NCols = Model.NumXs
                End With
                ' ReDim discards any earlier contents and zero-fills with bounds 0..Nrows by
                ' 0..NCols. The loops use indices from 1.
                ReDim Model.Terms(Term).Test(t, tt).L.X(Model.Terms(Term).Test(t, tt).L.Nrows, Model.Terms(Term).Test(t, tt).L.NCols)
                ' For level i, row i - 1 gets +1 times df column df(1) and -1 times df column
                ' df(i). With i = 3, row 2 contrasts the first level with the third.
                For i = 2 To STN_Levels
                    sc = i - 1
                    r1 = 1
                    dfv = Model.Terms(Term).df(r1)
                    c = 1
                    MixedModelBuilder.AddScaledDetailRow(pos1, sc, c, Model.Terms(Term).Test(t, tt).L, Model.df(dfv).LSMean(tt).L)
                    r2 = i
                    dfv = Model.Terms(Term).df(r2)
                    c = 1
                    MixedModelBuilder.AddScaledDetailRow(neg1, sc, c, Model.Terms(Term).Test(t, tt).L, Model.df(dfv).LSMean(tt).L)
                Next i

            Case 2
                ' t1 counts the levels of the second variable and t2 those of the first, so V2's
                ' contrast is the left factor of the product. For example, 3 and 2 levels give
                ' NumDF1 = 2, NumDF2 = 1, z = 2 rows and SVt = 6 columns in d.
                V2 = Model.Terms(Term).VarId(2)
                V1 = Model.Terms(Term).VarId(1)
                t1 = Model.Vars(V2).NumLevels
                t2 = Model.Vars(V1).NumLevels
                NumDF1 = t1 - 1
                NumDF2 = t2 - 1
                z = NumDF1 * NumDF2
                SVt = t1 * t2
                ' d receives a z by SVt weight matrix. The loop below reads columns 1..NumDF of
                ' it, so the term's NumDF must not exceed SVt.
                MatrixPrintHelpers.KroneckerProductSparse(NumDF1, t1, Model.Vars(V2).MixedContrast, NumDF2, t2, Model.Vars(V1).MixedContrast, z, SVt, d)
                With Model.Terms(Term).Test(t, tt).L
                    .Nrows = z
                    .NCols = Model.NumXs
                End With
                ReDim Model.Terms(Term).Test(t, tt).L.X(Model.Terms(Term).Test(t, tt).L.Nrows, Model.Terms(Term).Test(t, tt).L.NCols)
                ' Row r1 of L is the sum, over the term's df columns r2, of each column's LS-mean
                ' row scaled by d(r1, r2).
                For r1 = 1 To z
                    For r2 = 1 To NumDF
                        dfv = Model.Terms(Term).df(r2)
                        c = 1
                        MixedModelBuilder.AddScaledDetailRow(d(r1, r2), r1, c, Model.Terms(Term).Test(t, tt).L, Model.df(dfv).LSMean(tt).L)
                    Next r2
                Next r1
        End Select
    End Sub

    ''' <summary>
    ''' Builds the contrast from the level weights in x, then sets alpha and the Bonferroni count to
    ''' the size of the test family. The linear test then runs against pool 0, so the contrast must
    ''' be built first. NumDF here is the family size, not a count of degrees of freedom.
    ''' </summary>
    Public Sub AddTestContrast(ByRef t As Integer, ByRef tt As Integer, ByRef Term As Integer, ByRef NumDF As Integer, ByRef x As Double(), ByRef e As MixedModelData.ModelState)
        CorrelationMatrixBuilder.BuildTermContrast(e.Model.Terms(Term).NumVars, t, tt, Term, x, e.Model)
        e.Model.Terms(Term).Test(t, tt).Ls.Alpha = e.Alpha
        e.Model.Terms(Term).Test(t, tt).NumBonferroni = NumDF
        MixedModelKernel.ComputeLinearTest(0, e.Model.Terms(Term).Test(t, tt), e.Pools(0), e.CovStructure, e.ScaleFactor, e.DfMethod)
    End Sub

    ''' <summary>
    ''' Runs only when testing is on and InitTermTestInfo found exactly one class variable for the
    ''' term. Each test advances t, so t must enter holding the last used test index. The weight
    ''' vector x is indexed by level from 1, with index 0 unused.
    ''' </summary>
    Public Sub AddSingleVarContrasts(ByRef t As Integer, ByRef tt As Integer, ByRef Term As Integer, ByRef e As MixedModelData.ModelState, ByRef c As ZENDEZO.PanelFrm)
        If e.TestTerms <> 0 And e.Model.Terms(Term).TestInfo.NumVars = 1 Then
            ' THIS IS A SIMPLE TEST OF MAIN EFFECT MEANS
            Dim V1 As Integer
            Dim V2 As Integer
            Dim v As Integer
            Dim NumDF As Integer
            Dim x As Double()
            Dim s As Integer
            Dim i As Integer
            Dim k, c2, c2d, q1 As String
            ' V1 indexes the TestInfo arrays, V2 is the model variable whose level labels are
            ' shown, and v is the reference level used by contrast types 0 to 4.
            V1 = e.Model.Terms(Term).TestInfo.V1
            V2 = e.Model.Terms(Term).TestInfo.VarId(1)
            v = e.Model.Terms(Term).TestInfo.BaseId(V1)
            q1 = e.Model.Terms(Term).NameCase
            Select Case e.Model.Terms(Term).TestInfo.C_Type(V1)
                Case 0, 1, 2, 3, 4
                    ' Types 0 to 4 compare the reference level with every other level, a family of
                    ' NumLevels - 1. With 4 levels and reference 2, the tests are 2 vs 1, 2 vs 3
                    ' and 2 vs 4.
                    NumDF = e.Model.Terms(Term).TestInfo.NumLevels(V1) - 1
                    For s = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                        If s <> v Then
                            t = t + 1
                            ' The progress line carries the test number after it has been
                            ' advanced.
                            k = StringTable.ReadString(1233436) & e.Model.Terms(Term).NameCase & StringTable.ReadString(1245538) & t
                            With c
                                StyleMapper.AppendLine(.RichTextBox_Notes, k)
                            End With
                            c2 = ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(e.Proc.Mdl.Vars(V2).MxM.Class_Item.Cat(v), e.Proc.Mdl.Vars(V2)))
                            c2d = ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(e.Proc.Mdl.Vars(V2).MxM.Class_Item.Cat(s), e.Proc.Mdl.Vars(V2)))
                            ' ReDim zero-fills x each pass, so only the reference and the compared
                            ' level get nonzero weights.
                            ReDim x(e.Model.Terms(Term).TestInfo.NumLevels(V1))
                            e.Model.Terms(Term).Test(t, tt).Name = q1 & StringTable.ReadString(437982) & c2 & StringTable.ReadString(1753) & c2d
                            x(v) = 1.0
                            x(s) = -1.0
                            AddTestContrast(t, tt, Term, NumDF, x, e)
                        End If
                    Next
                ' One test per level, so the family size is NumLevels. Every level gets weight 1
                ' and level s gets -(n - 1), so the weights sum to zero. With 4 levels and s = 2,
                ' x is (1, -3, 1, 1): three times the mean of the other levels minus level s.
                Case 5  ' TYPE POLYNOMIAL
                    NumDF = e.Model.Terms(Term).TestInfo.NumLevels(V1)
                    For s = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                        t = t + 1
                        k = StringTable.ReadString(1233436) & e.Model.Terms(Term).NameCase & StringTable.ReadString(1245538) & t
                        With c
                            StyleMapper.AppendLine(.RichTextBox_Notes, k)
                        End With
                        ' The first side of the name is a fixed string, not a level label.
                        c2 = StringTable.ReadString(1250967)
                        c2d = ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(e.Proc.Mdl.Vars(V2).MxM.Class_Item.Cat(s), e.Proc.Mdl.Vars(V2)))
                        ReDim x(e.Model.Terms(Term).TestInfo.NumLevels(V1))
                        e.Model.Terms(Term).Test(t, tt).Name = q1 & StringTable.ReadString(437982) & c2 & StringTable.ReadString(1753) & c2d
                        For i = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                            x(i) = 1.0
                        Next
                        x(s) = -(e.Model.Terms(Term).TestInfo.NumLevels(V1) - 1.0)
                        AddTestContrast(t, tt, Term, NumDF, x, e)
                    Next
                ' All pairwise comparisons, a family of n(n - 1)/2. With 4 levels that is 6 tests,
                ' from 1 vs 2 through 3 vs 4. The product of two consecutive integers is even, so
                ' the division gives a whole number before it is stored back as Integer.
                Case 6
                    NumDF = e.Model.Terms(Term).TestInfo.NumLevels(V1)
                    NumDF = (NumDF * (NumDF - 1)) / 2

                    For s = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1) - 1
                        For i = s + 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                            t = t + 1
                            k = StringTable.ReadString(1233436) & e.Model.Terms(Term).NameCase & StringTable.ReadString(1245538) & t
                            With c
                                StyleMapper.AppendLine(.RichTextBox_Notes, k)
                            End With
                            c2d = ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(e.Proc.Mdl.Vars(V2).MxM.Class_Item.Cat(s), e.Proc.Mdl.Vars(V2)))
                            c2 = ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(e.Proc.Mdl.Vars(V2).MxM.Class_Item.Cat(i), e.Proc.Mdl.Vars(V2)))
                            e.Model.Terms(Term).Test(t, tt).Name = q1 & StringTable.ReadString(437982) & c2d & StringTable.ReadString(1753) & c2
                            ReDim x(e.Model.Terms(Term).TestInfo.NumLevels(V1))
                            x(s) = 1.0
                            x(i) = -1.0
                            AddTestContrast(t, tt, Term, NumDF, x, e)

                        Next
                    Next
                ' Up to two custom contrasts, taken from the variable's Cust1 and Cust2 weight
                ' lists. The family size is how many lists are present: 0, 1 or 2.
                Case 7
                    NumDF = 0
                    ' i and s hold the lengths of the two lists here, not loop indices.
                    i = e.Model.Vars(e.Model.Terms(Term).TestInfo.VarId(V1)).MxM.Class_Item.NCust1
                    s = e.Model.Vars(e.Model.Terms(Term).TestInfo.VarId(V1)).MxM.Class_Item.NCust2
                    If i > 0 Then NumDF = NumDF + 1
                    If s > 0 Then NumDF = NumDF + 1
                    If i > 0 Then
                        t = t + 1
                        k = StringTable.ReadString(1233436) & e.Model.Terms(Term).NameCase & StringTable.ReadString(1245538) & t
                        With c
                            StyleMapper.AppendLine(.RichTextBox_Notes, k)
                        End With
                        e.Model.Terms(Term).Test(t, tt).Name = q1 & StringTable.ReadString(1250976)
                        ReDim x(e.Model.Terms(Term).TestInfo.NumLevels(V1))
                        ' Weights past the list length stay zero. List entries beyond NumLevels
                        ' are not read.
                        For iqi = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                            If iqi <= i Then
                                x(iqi) = e.Model.Vars(e.Model.Terms(Term).TestInfo.VarId(V1)).MxM.Class_Item.Cust1(iqi)
                            End If
                        Next
                        AddTestContrast(t, tt, Term, NumDF, x, e)
                    End If
                    If s > 0 Then
                        t = t + 1
                        k = StringTable.ReadString(1233436) & e.Model.Terms(Term).NameCase & StringTable.ReadString(1245538) & t
                        With c
                            StyleMapper.AppendLine(.RichTextBox_Notes, k)
                        End With
                        e.Model.Terms(Term).Test(t, tt).Name = q1 & StringTable.ReadString(1250997)
                        ReDim x(e.Model.Terms(Term).TestInfo.NumLevels(V1))
                        For iqi = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                            If iqi <= s Then
                                x(iqi) = e.Model.Vars(e.Model.Terms(Term).TestInfo.VarId(V1)).MxM.Class_Item.Cust2(iqi)
                            End If
                        Next
                        AddTestContrast(t, tt, Term, NumDF, x, e)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Simple-effect tests. For each level t2 of the second variable, it repeats the
    ''' single-variable contrast family on the first variable. Each family size is multiplied by
    ''' that variable's level count: 3 and 4 levels under types 0 to 4 give NumDF = 4 × 2 = 8.
    ''' </summary>
    Public Sub AddTwoVarContrasts(ByRef t As Integer, ByRef tt As Integer, ByRef Term As Integer, ByRef e As MixedModelData.ModelState, ByRef c As ZENDEZO.PanelFrm)
        If e.TestTerms <> 0 And e.Model.Terms(Term).TestInfo.NumVars = 2 Then
            Dim k As String
            Dim V1 As Integer
            Dim V2 As Integer
            Dim VSample As Integer
            Dim B2 As Integer
            Dim NumDF As Integer
            Dim NumLevels2 As Integer
            Dim x As Double()
            Dim s As Integer
            Dim i As Integer
            Dim q1, q2 As String
            V1 = e.Model.Terms(Term).TestInfo.V1
            V2 = e.Model.Terms(Term).TestInfo.V2
            ' VSample is the model variable being contrasted and B2 the variable whose level is
            ' held fixed. q1 and q2 hold their label parts for the test names.
            VSample = e.Model.Terms(Term).TestInfo.VarId(V1)
            B2 = e.Model.Terms(Term).TestInfo.VarId(V2)
            q1 = e.Proc.Mdl.Vars(VSample).VarNameLabel
            NumLevels2 = e.Model.Terms(Term).TestInfo.NumLevels(V2)
            For t2 = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V2)
                ' The weight vectors below do not depend on t2. Between passes, only this shared
                ' Level2 value and the test names change.
                e.Model.Terms(Term).TestInfo.Level2 = t2
                ' q2 joins the second variable's label with the value of its current level t2.
                q2 = e.Proc.Mdl.Vars(B2).VarNameLabel & StringTable.ReadString(566560) & ProcDataHelpers.FormatValue(e.Proc.Mdl.Vars(B2).MxM.Class_Item.Cat(t2), e.Proc.Mdl.Vars(B2))
                Dim lbl1 As String
                Dim lbl2 As String
                Select Case e.Model.Terms(Term).TestInfo.C_Type(V1)
                    Case 0, 1, 2, 3, 4
                        ' These are the same reference-level comparisons as in the single-variable
                        ' case, counted once for each level of the second variable.
                        NumDF = NumLevels2 * (e.Model.Terms(Term).TestInfo.NumLevels(V1) - 1)
                        For s = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                            If s <> e.Model.Terms(Term).TestInfo.BaseId(V1) Then
                                t = t + 1
                                k = StringTable.ReadString(1233436) & e.Model.Terms(Term).NameCase & StringTable.ReadString(1245538) & t
                                With c
                                    StyleMapper.AppendLine(.RichTextBox_Notes, k)
                                End With

                                ' lbl1 is the reference level's value and lbl2 the compared
                                ' level's, each with its first letter capitalized.
                                lbl1 = ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(e.Model.Vars(VSample).MxM.Class_Item.Cat(e.Model.Terms(Term).TestInfo.BaseId(V1)), e.Model.Vars(VSample)))
                                lbl2 = ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(e.Proc.Mdl.Vars(VSample).MxM.Class_Item.Cat(s), e.Proc.Mdl.Vars(VSample)))
                                e.Model.Terms(Term).Test(t, tt).Name = q2 & StringTable.ReadString(193492) & q1 & StringTable.ReadString(437982) & lbl1 & StringTable.ReadString(1753) & lbl2

                                ReDim x(e.Model.Terms(Term).TestInfo.NumLevels(V1))
                                x(e.Model.Terms(Term).TestInfo.BaseId(V1)) = 1.0
                                x(s) = -1.0
                                AddTestContrast(t, tt, Term, NumDF, x, e)
                            End If
                        Next
                    Case 5
                        ' Each level against the others, as in the single-variable case. With 3
                        ' first-variable levels and 2 second-variable levels, the family is 6.
                        NumDF = NumLevels2 * e.Model.Terms(Term).TestInfo.NumLevels(V1)
                        For s = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                            t = t + 1
                            k = StringTable.ReadString(1233436) & e.Model.Terms(Term).NameCase & StringTable.ReadString(1245538) & t
                            With c
                                StyleMapper.AppendLine(.RichTextBox_Notes, k)
                            End With
                            lbl1 = StringTable.ReadString(1250967)
                            lbl2 = ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(e.Proc.Mdl.Vars(VSample).MxM.Class_Item.Cat(s), e.Proc.Mdl.Vars(VSample)))
                            e.Model.Terms(Term).Test(t, tt).Name = q2 & StringTable.ReadString(193492) & q1 & StringTable.ReadString(437982) & lbl1 & StringTable.ReadString(1753) & lbl2
                            ReDim x(e.Model.Terms(Term).TestInfo.NumLevels(V1))
                            For i = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                                x(i) = 1.0
                            Next
                            ' With 3 levels and s = 1, x is (-2, 1, 1).
                            x(s) = -(e.Model.Terms(Term).TestInfo.NumLevels(V1) - 1)
                            AddTestContrast(t, tt, Term, NumDF, x, e)
                        Next
                    Case 6
                        NumDF = e.Model.Terms(Term).TestInfo.NumLevels(V1)
                        ' With 3 levels there are 3 pairs, and 2 levels of the second variable
                        ' give a family of 6.
                        NumDF = (NumDF * (NumDF - 1)) / 2
                        NumDF = NumLevels2 * NumDF
                        For s = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1) - 1
                            For i = s + 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                                t = t + 1
                                k = StringTable.ReadString(1233436) & e.Model.Terms(Term).NameCase & StringTable.ReadString(1245538) & t
                                With c
                                    StyleMapper.AppendLine(.RichTextBox_Notes, k)
                                End With
                                lbl1 = ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(e.Proc.Mdl.Vars(VSample).MxM.Class_Item.Cat(s), e.Proc.Mdl.Vars(VSample)))
                                lbl2 = ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(e.Proc.Mdl.Vars(VSample).MxM.Class_Item.Cat(i), e.Proc.Mdl.Vars(VSample)))
                                e.Model.Terms(Term).Test(t, tt).Name = q2 & StringTable.ReadString(193492) & q1 & StringTable.ReadString(437982) & lbl1 & StringTable.ReadString(1753) & lbl2
                                ReDim x(e.Model.Terms(Term).TestInfo.NumLevels(V1))
                                x(s) = 1.0
                                x(i) = -1.0
                                AddTestContrast(t, tt, Term, NumDF, x, e)
                            Next
                        Next
                    Case 7
                        ' The number of custom lists present, 0 to 2, is multiplied by the second
                        ' variable's level count.
                        NumDF = 0
                        ' i and s again hold the Cust1 and Cust2 list lengths.
                        i = e.Model.Vars(e.Model.Terms(Term).TestInfo.VarId(V1)).MxM.Class_Item.NCust1
                        s = e.Model.Vars(e.Model.Terms(Term).TestInfo.VarId(V1)).MxM.Class_Item.NCust2
                        If i > 0 Then NumDF = NumDF + 1
                        If s > 0 Then NumDF = NumDF + 1
                        NumDF = NumLevels2 * NumDF
                        If i > 0 Then
                            t = t + 1
                            k = StringTable.ReadString(1233436) & e.Model.Terms(Term).NameCase & StringTable.ReadString(1245538) & t
                            With c
                                StyleMapper.AppendLine(.RichTextBox_Notes, k)
                            End With
                            e.Model.Terms(Term).Test(t, tt).Name = q2 & StringTable.ReadString(193492) & q1 & StringTable.ReadString(1250976)
                            ReDim x(e.Model.Terms(Term).TestInfo.NumLevels(V1))
                            ' Weights past the list length stay zero.
                            For iqi = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                                If iqi <= i Then
                                    x(iqi) = e.Model.Vars(e.Model.Terms(Term).TestInfo.VarId(V1)).MxM.Class_Item.Cust1(iqi)
                                End If
                            Next
                            AddTestContrast(t, tt, Term, NumDF, x, e)
                        End If
                        If s > 0 Then
                            t = t + 1
                            e.Model.Terms(Term).Test(t, tt).Name = q2 & StringTable.ReadString(193492) & q1 & StringTable.ReadString(1250997)
                            ReDim x(e.Model.Terms(Term).TestInfo.NumLevels(V1))
                            ' Only the first s entries come from Cust2, and the rest stay zero.
                            For iqi = 1 To e.Model.Terms(Term).TestInfo.NumLevels(V1)
                                If iqi <= s Then
                                    x(iqi) = e.Model.Vars(e.Model.Terms(Term).TestInfo.VarId(V1)).MxM.Class_Item.Cust2(iqi)
                                End If
                            Next
                            AddTestContrast(t, tt, Term, NumDF, x, e)
                        End If
                End Select
            Next
        End If
    End Sub

    ''' <summary>
    ''' Resets the term's TestInfo, then fills it only for terms with no continuous variables and
    ''' one or two class variables. Terms that do not match keep NumVars = 0, so
    ''' AddSingleVarContrasts and AddTwoVarContrasts skip them.
    ''' </summary>
    Public Sub InitTermTestInfo(ByRef Term As Integer, ByRef e As MixedModelData.ModelState)

        Dim V1, V2 As Integer
        With e.Model.Terms(Term)
            .TestInfo.NumVars = 0
            .TestInfo.NumTests = 0
            .TestInfo.VarId(1) = 0
            .TestInfo.VarId(2) = 0
            .TestInfo.NumLevels(1) = 0
            .TestInfo.NumLevels(2) = 0
            If .V.NumContinuousVars = 0 Then
                If .NumVars = 1 Then
                    ' Copies the variable's id, level count, reference level and contrast type
                    ' into slot 1.
                    .TestInfo.VarId(1) = .V.ClassVarId(1)
                    .TestInfo.NumLevels(1) = e.Model.Vars(.TestInfo.VarId(1)).NumLevels
                    .NumTestVar1 = .TestInfo.NumLevels(1)
                    .TestInfo.BaseId(1) = e.Model.Vars(.TestInfo.VarId(1)).MxM.Class_Item.BaseId
                    .TestInfo.C_Type(1) = e.Model.Vars(.TestInfo.VarId(1)).MxM.Class_Item.C_Type
                    ' V1 counts the custom lists present, starting from the local's default of 0.
                    ' Cust2 alone gives 1, and both lists give 2.
                    If e.Model.Vars(.TestInfo.VarId(1)).MxM.Class_Item.NCust1 > 0 Then V1 = 1
                    If e.Model.Vars(.TestInfo.VarId(1)).MxM.Class_Item.NCust2 > 0 Then V1 = V1 + 1
                    .TestInfo.NumVars = 1
                    ' The test count comes from the contrast type, the level count and the
                    ' custom-list count, with zeros standing in for the absent second variable.
                    .TestInfo.NumTests = ReportBuilder2.EvaluateWeighted(.TestInfo.C_Type(1), 0, .TestInfo.NumLevels(1), 0, V1, 0)
                ElseIf .NumVars = 2 Then
                    .TestInfo.VarId(1) = .V.ClassVarId(1)
                    .TestInfo.VarId(2) = .V.ClassVarId(2)
                    .TestInfo.NumLevels(1) = e.Model.Vars(.TestInfo.VarId(1)).NumLevels
                    .TestInfo.NumLevels(2) = e.Model.Vars(.TestInfo.VarId(2)).NumLevels
                    .TestInfo.BaseId(1) = e.Model.Vars(.TestInfo.VarId(1)).MxM.Class_Item.BaseId
                    .TestInfo.BaseId(2) = e.Model.Vars(.TestInfo.VarId(2)).MxM.Class_Item.BaseId
                    .TestInfo.C_Type(1) = e.Model.Vars(.TestInfo.VarId(1)).MxM.Class_Item.C_Type
                    .TestInfo.C_Type(2) = e.Model.Vars(.TestInfo.VarId(2)).MxM.Class_Item.C_Type
                    ' V1 and V2 count the custom lists for each variable separately, 0 to 2 each.
                    If e.Model.Vars(.TestInfo.VarId(1)).MxM.Class_Item.NCust1 > 0 Then V1 = 1
                    If e.Model.Vars(.TestInfo.VarId(1)).MxM.Class_Item.NCust2 > 0 Then V1 = V1 + 1
                    If e.Model.Vars(.TestInfo.VarId(2)).MxM.Class_Item.NCust1 > 0 Then V2 = 1
                    If e.Model.Vars(.TestInfo.VarId(2)).MxM.Class_Item.NCust2 > 0 Then V2 = V2 + 1
                    .NumTestVar1 = .TestInfo.NumLevels(1)
                    .NumTestVar2 = .TestInfo.NumLevels(2)
                    .TestInfo.NumTests = ReportBuilder2.EvaluateWeighted(.TestInfo.C_Type(1), .TestInfo.C_Type(2), .TestInfo.NumLevels(1), .TestInfo.NumLevels(2), V1, V2)
                    .TestInfo.NumVars = 2
                End If
            End If
            ' These are set on every path, so a term that was skipped gets the zero level counts
            ' from the reset.
            .NumTestVar1 = .TestInfo.NumLevels(1)
            .NumTestVar2 = .TestInfo.NumLevels(2)
        End With
    End Sub


    ''' <summary>
    ''' Computes LS means for every term made only of class variables, and for each covariate
    ''' combination when any exist. It also tracks the smallest and largest mean for plotting. It
    ''' runs when LS means are to be reported or terms tested, since the contrast builders read
    ''' these means.
    ''' </summary>
    Public Sub ComputeLsMeans(ByRef e As MixedModelData.ModelState, ByRef c As ZENDEZO.PanelFrm)

        ' The range starts inverted so the first mean computed replaces both bounds. If no mean is
        ' computed, Min stays above Max.
        e.PlotRange.Min = 1.7E+308
        e.PlotRange.Max = -1.7E+308
        If e.ReportLsMeans = 1 Or e.TestTerms = 1 Then
            Dim v As Integer
            Dim k As String
            Dim t As Integer
            Dim i As Integer
            Dim i2 As Integer
            Dim V2 As Integer
            Dim covIdx As Integer
            Dim a As Double

            For j = 1 To e.Model.NumXVars
                If e.Model.Vars(j).MxM.COV.NumCovItems > 0 Then
                    For i2 = 1 To e.Model.Vars(j).MxM.COV.NumCovItems
                        ' Covariate items of type 0 are set to the variable's mean. Items of other
                        ' types keep their stored values.
                        If e.Model.Vars(j).MxM.COV.CovItem(i2).Type = 0 Then e.Model.Vars(j).MxM.COV.CovItem(i2).Value = e.Model.Vars(j).Mean
                    Next
                End If
            Next
            With e.Model
                For t = 1 To .NumTerms
                    If .Terms(t).V.NumContinuousVars = 0 Then
                        k = StringTable.ReadString(1251018) & .Terms(t).NameCase
                        With c
                            StyleMapper.AppendLine(.RichTextBox_Notes, k)
                        End With
                        ' Called once per term, before its df columns are processed.
                        ChartHelpers.PollForCancel()
                        For df_i = 1 To .Terms(t).NumDF
                            v = .Terms(t).df(df_i)
                            k = StringTable.ReadString(1251018) & .Terms(t).NameCase & StringTable.ReadString(1152839) & v
                            With c
                                StyleMapper.AppendLine(.RichTextBox_Notes, k)
                            End With

                            ' After this call, the steps below use .df(v).LSMean(0) as the
                            ' unscaled template.
                            MixedModelCalculator.ComputeLsMeanContrast(t, v, e.Alpha, e.Model)
                            ' With covariate combinations, slots 1..NumCombos are filled from the
                            ' template and slot 0 itself is not tested. With none, the loop runs
                            ' only for slot 0.
                            If .COV.NumCombos > 0 Then
                                ReDim Preserve .df(v).LSMean(.COV.NumCombos)
                                i = 1
                            Else
                                i = 0
                            End If

                            For i1 = i To .COV.NumCombos
                                ' Each combination slot is reset from the template before its own
                                ' scaling, so scalings from different combinations do not add up.
                                If .COV.NumCombos > 0 Then .df(v).LSMean(i1) = CType(.df(v).LSMean(0).Clone, LogLinearModels.LinTestType)
                                For j = 1 To .NumXs
                                    ' Reusing i does not change the i1 loop's range, since For
                                    ' evaluates its start value once.
                                    For i = 1 To .df(j).V.NumContinuousVars
                                        V2 = .df(j).V.ContinuousVarId(i)
                                        ' Turns the model variable id into its position among the
                                        ' covariates, which is the column used in COV.Value.
                                        For covIdx = 1 To .COV.NumCovVars
                                            If V2 = .COV.CovVarId(covIdx) Then
                                                V2 = covIdx
                                                Exit For
                                            End If
                                        Next
                                        a = .COV.Value(i1, V2)
                                        ' Each continuous variable in column j multiplies that
                                        ' column's entry by the combination's covariate value. A
                                        ' value of 2.5 scales the entry by 2.5, and an interaction
                                        ' of two covariates scales it by both values.
                                        .df(v).LSMean(i1).L.X(1, j) = .df(v).LSMean(i1).L.X(1, j) * a
                                    Next
                                Next
                                ' The first argument is 1 here, where AddTestContrast passes 0.
                                MixedModelKernel.ComputeLinearTest(1, .df(v).LSMean(i1), e.Pools(0), e.CovStructure, e.ScaleFactor, e.DfMethod)

                                If e.MakePlots = 1 Then
                                    With e.Model.df(v)
                                        ' The range spans every term, df column and covariate
                                        ' combination, and is updated only when plots are
                                        ' requested.
                                        If .LSMean(i1).Ls.Mean < e.PlotRange.Min Then e.PlotRange.Min = .LSMean(i1).Ls.Mean
                                        If .LSMean(i1).Ls.Mean > e.PlotRange.Max Then e.PlotRange.Max = .LSMean(i1).Ls.Mean
                                    End With
                                End If
                            Next
                        Next

                    End If
                Next
            End With

        End If

    End Sub
End Module
End Namespace
