' Computes the numeric parts of a mixed model fit for reporting. These are a pooled least squares
' residual variance, estimability flags, least squares mean coefficient rows, contrast matrices,
' per-group G and R parameters, the Hessian and gradient, and an adjusted fixed-effects
' covariance. Most routines share one MixedModelData.ModelState passed ByRef. They read subject
' records in order from d.SubjectFile after seeking it to the start, and write results into
' d.Pools(K).Hy, d.CovarianceInfo and d.Model. Matrices are 1-based, so loops start at 1 and index
' 0 is left alone. ComputeHessianAndGradient and InitializeModelMatrices both call FillGStructure
' and then BuildGroupDesigns before they walk the subjects.
Imports System.Math

Namespace Reporting
Module MixedModelCalculator

    ''' <summary>
    ''' Reads only the diagonal and lower triangle (row index at least column index) of Cov, so its
    ''' upper triangle is ignored. CovRed is reallocated to (Degree, Degree), which drops its old
    ''' contents. For Degree 2 with Cov(2,1) = 3, both CovRed(2,1) and CovRed(1,2) become 3.
    ''' </summary>
    Public Sub CopySymmetricMatrix(ByRef Degree As Integer, ByRef Cov As Double(,), ByRef CovRed As Double(,))
        Dim i As Integer
        Dim j As Integer

        'Copies the lower triangle of Cov into both triangles of CovRed.

        CovRed = New Double(Degree, Degree) {}

        For j = 1 To Degree
            CovRed(j, j) = Cov(j, j)

            ' Starting at j + 1 skips the diagonal, which is copied once just above.
            For i = j + 1 To Degree
                CovRed(i, j) = Cov(i, j)
                CovRed(j, i) = Cov(i, j)
            Next i
        Next j

    End Sub

    ''' <summary>
    ''' Pools X'X, X'Y and Y'Y over every subject and solves for Beta with a rank-aware inverse. The
    ''' error sum of squares is then Y'Y - 2 Beta'X'Y + Beta'X'X Beta. The residual variance divides
    ''' this by total observations minus the rank of X. XtXInv times XtX is stored in
    ''' d.CovarianceInfo with MatrixScale 1e-5, the tolerance CheckEstimability applies to a
    ''' MatrixInfo of this kind.
    ''' </summary>
    Public Sub ComputeTestStatistic(ByRef d As MixedModelData.ModelState)

        Dim Beta As Double()
        Dim BXB, BXY As Double
        Dim j, m, n, o, Ni, NTotal, NXs, RankX As Integer
        ' A one-element array serves as the read buffer that ReadObject refills for each subject.
        Dim SData As MixedModelData.MxM_SDataType() = New MixedModelData.MxM_SDataType(0) {}
        Dim SSE As Double
        Dim NumSingular As Integer
        Dim Det As Double
        Dim XtX As Double(,)
        Dim XiXi As Double(,)
        Dim XtXInv As Double(,)
        Dim XtY As Double()
        Dim XiYi As Double()
        Dim YtY As Double

        'Computes the residual variance of the fixed effects model from the subject data.

        Call PathHelper.OpenDataFile(1, StringTable.ReadString(1245531), StringTable.ReadString(566682), d.DataFilePath, d.SubjectFile, PathHelper.OpenMode.Input)
        ' Records are read strictly in sequence, so the file is rewound and record j must pair
        ' with d.SubjectInfo(j).
        d.SubjectFile.Seek(0L, IO.SeekOrigin.Begin)
        NXs = d.Model.NumXs
        XtX = New Double(NXs, NXs) {}
        XtY = New Double(NXs) {}
        YtY = 0.0#
        NTotal = 0

        For j = 1 To d.NumSubjects
            d.SubjectFile.ReadObject(SData(0))
            ' MatrixId gives the subject's observation count Ni, which sets the rows of Xi and the
            ' length of Yi used below.
            Ni = d.SubjectInfo(j).MatrixId
            NTotal = NTotal + Ni
            With SData(0)
                ' XiXi is the subject's NXs by NXs cross-product and XiYi its length-NXs product
                ' with Yi. Both are added into the pooled totals.
                Call MatrixPrintHelpers.CrossGramMatrix(Ni, NXs, .Xi, XiXi)
                Call MatrixPrintHelpers.MultiplyVectorByMatrix(1, Ni, NXs, .Xi, .Yi, XiYi)
                For o = 1 To Ni
                    YtY = YtY + .Yi(o) * .Yi(o)
                Next o
            End With
            ' Only the lower triangle (m >= n) is summed here. The mirroring loop after the
            ' subject loop fills the upper half, so XtX is symmetric before inversion.
            For n = 1 To NXs
                XtY(n) = XtY(n) + XiYi(n)
                For m = n To NXs
                    XtX(m, n) = XtX(m, n) + XiXi(m, n)
                Next m
            Next n
        Next j

        For n = 1 To NXs
            For m = n + 1 To NXs
                XtX(n, m) = XtX(m, n)
            Next m
        Next n

        ' NumSingular counts the columns the inverse finds dependent under d.Tolerance, which
        ' gives the rank used for the degrees of freedom.
        Call MatrixPrintHelpers.InvertWithRank(0, XtX, XtXInv, NXs, Det, NumSingular, d.Tolerance)
        Call MatrixPrintHelpers.MultiplyVectorByMatrix(0, NXs, NXs, XtXInv, XtY, Beta)
        Call MatrixPrintHelpers.QuadraticFormSparse(NXs, Beta, XtX, BXB)
        Call MatrixPrintHelpers.DotProduct(NXs, Beta, XtY, BXY)
        ' Worked example: YtY = 10, BXY = 6, BXB = 6 gives SSE = 10 - 12 + 6 = 4. With NTotal = 6
        ' and RankX = 2 the variance is 4 / 4 = 1.
        SSE = YtY - 2.0# * BXY + BXB
        RankX = NXs - NumSingular
        ' When the observations do not exceed the rank, no residual degrees of freedom remain and
        ' the variance falls back to 1 instead of dividing by zero or a negative count.
        If NTotal - RankX > 0 Then
            d.ResidualVariance = SSE / (NTotal - RankX)
        Else
            d.ResidualVariance = 1.0#
        End If

        ' MatrixId records the dimension NXs of the product stored in MatrixValues.
        d.CovarianceInfo.MatrixId = NXs
        d.CovarianceInfo.MatrixScale = 0.00001
        Call MatrixPrintHelpers.MultiplyMatricesSum(0, NXs, NXs, NXs, XtXInv, XtX, d.CovarianceInfo.MatrixValues)
        Dim Closed As Boolean = d.SubjectFile.Close()

    End Sub

    ''' <summary>
    ''' Multiplies the estimable-function rows d.X by XTV.MatrixValues and compares each result with
    ''' the original entry. A row stays estimable only if every entry is reproduced. Zero entries
    ''' are compared against MatrixScale directly and nonzero entries relative to their size. For
    ''' example, with X = 2, Vc = 2.00001 and scale 1e-5, the difference 1e-5 is below 2e-5, so the
    ''' entry passes.
    ''' </summary>
    Public Sub CheckEstimability(ByRef d As LogLinearModels.CDetailType, ByRef XTV As MixedModelData.MatrixInfo)

        Dim i As Integer
        Dim Vc As Double(,)
        Dim j As Integer

        'Checks the estimable function X matrix and indicates which
        'rows of the X matrix could not be estimated.  If all rows could be estimated d.Estimable(0)=1.

        ReDim d.Estimable(d.Nrows)
        ' The product needs XTV.MatrixId to equal d.NCols so that Vc has the same Nrows by NCols
        ' shape as d.X.
        Call MatrixPrintHelpers.MultiplyMatricesSum(0, d.Nrows, d.NCols, XTV.MatrixId, d.X, XTV.MatrixValues, Vc)
        ' Estimable(0) is a summary flag. It starts at 1 and is cleared by the first failing entry
        ' in any row.
        d.Estimable(0) = 1
        For j = 1 To d.Nrows
            d.Estimable(j) = 1
            For i = 1 To d.NCols
                If d.X(j, i) = 0.0# Then
                    If Abs(d.X(j, i) - Vc(j, i)) >= XTV.MatrixScale Then
                        d.Estimable(j) = 0
                        d.Estimable(0) = 0
                    End If
                ElseIf Abs(d.X(j, i) - Vc(j, i)) >= XTV.MatrixScale * Abs(d.X(j, i)) Then
                    d.Estimable(j) = 0
                    d.Estimable(0) = 0
                End If
            Next i
        Next j
    End Sub

    ''' <summary>
    ''' Builds a single row of Mdl.NumXs coefficients for the least squares mean stored at DF K,
    ''' evaluated at that DF's class levels for the class variables of term ID. Columns without
    ''' class variables get 1. Columns sharing no variable with the term are averaged over their
    ''' levels. Columns whose variables all belong to the term act as 0/1 indicators. Other columns
    ''' get fractional weights from the levels of their extra variables. An ID outside 1..NumTerms
    ''' returns with nothing changed.
    ''' </summary>
    Public Sub ComputeLsMeanContrast(ByRef ID As Integer, ByRef K As Integer, ByRef Alpha As Double, ByRef Mdl As LogLinearModels.MdlModelType)

        Dim i, j, l, Loc, NTerms, LocId, Id1, Id2, Num As Integer
        Dim Num1, Num2 As Double
        Dim Sw1, Sw2 As Integer
        Dim MNum() As Integer
        Dim NumMu() As Integer
        Dim MCVId() As Integer
        Dim MuLvl() As Integer
        Dim NLvls() As Integer
        Dim M As LogLinearModels.LinTestType

        'Assigns a linear test to the least squares mean specified by K.

        If ID < 1 Or ID > Mdl.NumTerms Then
            Exit Sub
        End If

        ' The test is built on a clone, so DF(K).LSMean(0) is replaced only by the final
        ' assignment.
        M = Mdl.DF(K).LSMean(0).Clone
        M.Ls.Alpha = Alpha
        M.Name = Mdl.DF(K).Label
        NTerms = Mdl.DF(K).V.NumClassVars
        ReDim MuLvl(NTerms), MCVId(NTerms), NLvls(NTerms)

        ' MuLvl and MCVId pair up by position: the j-th class variable of term ID is taken at the
        ' j-th class level of DF K.
        For j = 1 To NTerms
            MuLvl(j) = Mdl.DF(K).V.ClassLvl(j)
            MCVId(j) = Mdl.Terms(ID).V.ClassVarId(j)
            NLvls(j) = Mdl.Vars(MCVId(j)).NumLevels
        Next j
        M.L.Nrows = 1
        M.L.NCols = Mdl.NumXs
        ReDim M.L.X(M.L.Nrows, M.L.NCols)

        For j = 1 To Mdl.NumXs
            Num = Mdl.DF(j).V.NumClassVars
            If Num = 0 Then
                M.L.X(1, j) = 1.0#
            Else
                ' MNum records which term variables occur in column j. Id1 counts them and Id2
                ' counts how many sit at the mean's level. The inner Exit For takes only the first
                ' match per term variable.
                ReDim MNum(NTerms), NumMu(NTerms)
                Id1 = 0
                Id2 = 0
                For i = 1 To NTerms
                    For l = 1 To Num
                        If MCVId(i) = Mdl.DF(j).V.ClassVarId(l) Then
                            MNum(i) = Mdl.DF(j).V.ClassVarId(l)
                            Id1 = Id1 + 1
                            If MuLvl(i) = Mdl.DF(j).V.ClassLvl(l) Then
                                NumMu(i) = l
                                Id2 = Id2 + 1
                            End If
                            Exit For
                        End If
                    Next l
                Next i

                ' No shared variable: the column is averaged over its own levels. For example,
                ' NumLevels 3 gives 1/3.
                If Id1 = 0 Then
                    M.L.X(1, j) = 1.0# / Mdl.DF(j).V.NumLevels
                ElseIf Id1 = Num Then

                    ' Every variable of the column belongs to the term, so the column is 1 only
                    ' when all of them are at the mean's levels.
                    If Id2 = Id1 Then
                        M.L.X(1, j) = 1.0#
                    Else
                        M.L.X(1, j) = 0.0#
                    End If

                ElseIf Id1 = NTerms Then

                    ' Reached only when the column holds every term variable plus others, because
                    ' the case Id1 = Num was tested first. With matching levels the weight is 1
                    ' over the product of the extra variables' levels. For example, term A and
                    ' column A*B with B at 4 levels gives 1/4.
                    If Id2 = Id1 Then
                        Num1 = 1.0#
                        For l = 1 To Num
                            LocId = 0
                            For Loc = 1 To Id1
                                ' Since Id1 equals NTerms here, every MNum slot holds a term
                                ' variable, and any column variable not found among them is an
                                ' extra one.
                                If MNum(Loc) = Mdl.DF(j).V.ClassVarId(l) Then
                                    LocId = 1
                                    Exit For
                                End If
                            Next Loc
                            If LocId = 0 Then
                                Num1 = Num1 * Mdl.Vars(Mdl.DF(j).V.ClassVarId(l)).NumLevels
                            End If
                        Next l
                        M.L.X(1, j) = 1.0# / Num1
                    Else
                        M.L.X(1, j) = 0.0#
                    End If

                Else
                    ' Partial overlap: the counts are redone per column variable, and Num2
                    ' multiplies the levels of column variables absent from the term. For example,
                    ' term A*B at (a1, b2) and column A*C at a1 with C at 3 levels gives Id1 = Id2
                    ' = 1 and Num2 = 3, so the weight is 1/3.
                    Num2 = 1.0#
                    Id1 = 0
                    Id2 = 0

                    For l = 1 To Num
                        Sw1 = 0
                        Sw2 = 0
                        For i = 1 To NTerms
                            If MCVId(i) = Mdl.DF(j).V.ClassVarId(l) Then
                                Id1 = Id1 + 1
                                Sw1 = 1
                                If MuLvl(i) = Mdl.DF(j).V.ClassLvl(l) Then
                                    Id2 = Id2 + 1
                                    Sw2 = 1
                                End If
                            End If
                        Next i
                        If Sw1 = 0 Then Num2 = Num2 * Mdl.Vars(Mdl.DF(j).V.ClassVarId(l)).NumLevels
                    Next l

                    ' The weight is set only when at least one variable overlaps, all overlapping
                    ' variables match, and some extra variable has more than one level; otherwise
                    ' it is 0.
                    If Id1 > 0 And Id1 = Id2 And Num2 > 1 Then
                        M.L.X(1, j) = 1.0# / Num2
                    Else
                        M.L.X(1, j) = 0.0#
                    End If
                End If
            End If

        Next j

        Mdl.DF(K).LSMean(0) = M.Clone

    End Sub

    ''' <summary>
    ''' Gives each mean-hypothesis variable a 1 by NumLevels row of ones, or 1 by 1 for a
    ''' single-level variable. The Kronecker product built from these rows then sums over all level
    ''' combinations. M.C.V is resized to NumMuCols entries, discarding earlier matrices.
    ''' </summary>
    Public Sub InitMuContrasts(ByRef M As LogLinearModels.LinTestType, ByRef NullHypo As LogLinearModels.HypoTestType, ByRef Vars() As Factors.FactorType)
        Dim j, k, l As Integer
        Dim VarId As Integer
        Dim NRows As Integer
        Dim NCols As Integer

        M.C.NumVars = NullHypo.NumMuCols
        ReDim M.C.V(NullHypo.NumMuCols)

        For j = 1 To NullHypo.NumMuCols
            VarId = NullHypo.VarId(j)
            If Vars(VarId).NumLevels > 1 Then
                NRows = 1
                NCols = Vars(VarId).NumLevels
            Else
                NRows = 1
                NCols = 1
            End If
            With M.C.V(j)
                .NCols = NCols
                .Nrows = NRows
                ReDim .X(NRows, NCols)
                For k = 1 To NRows
                    For l = 1 To NCols
                        .X(k, l) = 1.0#
                    Next l
                Next k
            End With
        Next j

    End Sub

    ''' <summary>
    ''' Copies the full NRows1 by NCols1 block and reports those sizes through NRows2 and NCols2. X2
    ''' is reallocated first, so nothing from its previous contents survives.
    ''' </summary>
    Public Sub CopyMatrixSubset(ByRef NRows1 As Integer, ByRef NCols1 As Integer, ByRef X1 As Double(,), ByRef NRows2 As Integer, ByRef NCols2 As Integer, ByRef X2 As Double(,))

        Dim j, k As Integer

        NRows2 = NRows1
        NCols2 = NCols1
        ReDim X2(NRows2, NCols1)
        For j = 1 To NRows2
            For k = 1 To NCols2
                X2(j, k) = X1(j, k)
            Next k
        Next j

    End Sub

    Public Sub AccumulateCrossProduct(ByRef I As Integer, ByRef J As Integer, ByRef NRows As Integer, ByRef NCols As Integer, ByRef W1 As Double(,), ByRef W2 As Double(,))
        Dim p, q As Integer
        Dim v2, r1 As Double

        ReDim W2(NRows, NRows)
        If I = J Then
            For p = 1 To NRows
                For q = p To NRows
                    r1 = W1(p, I) * W1(q, J)

                    W2(p, q) = W2(p, q) + r1
                    ' Mirroring right after each update lets the loops visit only q >= p.
                    W2(q, p) = W2(p, q)
                Next q
            Next p

        Else
            For p = 1 To NRows
                For q = p To NRows
                    r1 = W1(p, I) * W1(q, J)
                    v2 = W1(p, J) * W1(q, I)

                    W2(p, q) = W2(p, q) + r1 + v2
                    W2(q, p) = W2(p, q)
                Next q
            Next p

        End If

    End Sub

    ''' <summary>
    ''' Produces a label whose measured width fits MaxWidth. With Id = 0 and named variables, every
    ''' name is cut to the same length, starting at 9 characters and dropping one at a time, until
    ''' the joined label fits. If even one-character names are too wide, the one-character version
    ''' is returned. With Id other than 0, Label is trimmed from the right one character at a time
    ''' instead.
    ''' </summary>
    Public Function BuildAbbreviatedLabel(ByRef Id As Integer, ByRef MaxWidth As Integer, ByRef Label As String, ByRef DF As LogLinearModels.MLDFType) As String

        Dim Len1 As Integer
        Dim TrmString As String
        Dim j As Integer
        Dim ErrorFlag As Integer
        Dim DE As String
        Dim Len2 As Integer

        'Generates the label of a degree of freedom so that it fits in MaxWidth.

        If Id = 0 Then
            'Generates individual terms
            If DF.NumVars = 0 Then
                ' A DF with no variables uses its stored label as is, without any width check.
                DE = DF.Label
            Else
                DE = ""
                For j = 1 To DF.NumVars
                    TrmString = DF.NameVars(j)
                    ' Empty names are skipped so the separator never appears twice in a row or at
                    ' the start.
                    If Len(TrmString) > 0 Then
                        If Len(DE) = 0 Then
                            DE = TrmString
                        Else
                            DE = DE & StringTable.ReadString(195739) & TrmString
                        End If
                    End If
                Next j

                'Make sure that the string is not too long
                ErrorFlag = 0
                ' Len1 is decremented before use, so the first shortened attempt keeps 9
                ' characters of each name.
                Len1 = 10
                Len2 = AutoReportModule.MeasureTextWidth(DE)
                Do While Len2 > MaxWidth And ErrorFlag = 0
                    Len1 = Len1 - 1
                    If Len1 < 1 Then
                        ErrorFlag = 1
                    Else
                        DE = ""
                        For j = 1 To DF.NumVars
                            TrmString = DF.NameVars(j)
                            If Len(TrmString) > 0 Then
                                If Len(DE) = 0 Then
                                    DE = Left(TrmString, Len1)
                                Else
                                    DE = DE & StringTable.ReadString(195739) & Left(TrmString, Len1)
                                End If
                            End If
                        Next j
                        Len2 = AutoReportModule.MeasureTextWidth(DE)
                    End If
                Loop
            End If
        Else
            DE = Label
            ' MaxWidth is first applied as a character count, which bounds the trimming loop
            ' before measured widths are compared.
            If Len(DE) > MaxWidth Then
                DE = Left(DE, MaxWidth)
            End If
            Len1 = Len(DE)
            Len2 = AutoReportModule.MeasureTextWidth(DE)
            Do While Len2 > MaxWidth
                Len1 = Len1 - 1
                If Len1 < 1 Then
                    ' Setting Len2 to -1 ends the loop and keeps the one-character string from the
                    ' previous pass.
                    Len2 = -1
                Else
                    DE = Left(DE, Len1)
                    Len2 = AutoReportModule.MeasureTextWidth(DE)
                End If
            Loop
        End If

        BuildAbbreviatedLabel = DE
    End Function

    ''' <summary>
    ''' For each group, creates one NXs by NXs matrix per G parameter, with NXs taken from that
    ''' group's own model. The matrix holds 1 at every (GRow, GCol) nonzero position belonging to
    ''' that parameter, mirrored across the diagonal. Arrays are reallocated on each call, so
    ''' repeated calls rebuild rather than accumulate.
    ''' </summary>
    Public Sub BuildGroupDesigns(ByRef d As MixedModelData.ModelState)

        Dim i, j, k, m, n, NGU, NXs As Integer

        'Builds the indicator matrix of each G parameter for each group.

        For i = 1 To d.NumGroups
            NGU = d.Groups(i).NumGU
            NXs = d.GroupModels(i).NumXs
            ReDim d.Groups(i).GD(NGU)

            For j = 1 To NGU
                ReDim d.Groups(i).GD(j).Data(NXs, NXs)

                With d.Groups(i)
                    For k = 1 To .Gnz.NumNonZero
                        ' Each parameter scans the whole nonzero list, costing NumGU times
                        ' NumNonZero per group.
                        If j = .Gnz.NonZero(k).GUid Then
                            n = .Gnz.NonZero(k).GRow
                            m = .Gnz.NonZero(k).GCol

                            d.Groups(i).GD(j).Data(n, m) = 1.0#

                            If n <> m Then
                                d.Groups(i).GD(j).Data(m, n) = 1.0#
                            End If

                        End If
                    Next k
                End With

            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Unpacks the parameter vector d.Pools(K).T into G parameters per group and level, then R
    ''' parameters per repeated-measures pool, and computes the likelihood. Num is a running cursor
    ''' into T, so the loop order fixes the layout of T: group, level, diagonal entries,
    ''' off-diagonal entries, then R diagonal and correlation entries. With TransformOn = 0,
    ''' diagonals default to 1 and off-diagonals and correlations take d.StartValues(d.StartIndex)
    ''' without moving the cursor.
    ''' </summary>
    Public Sub FitModelGroups(ByRef K As Integer, ByRef d As MixedModelData.ModelState, ByRef SF As ZENDEZO.PanelFrm)

        Dim j, l, m, n, Sz, Num, GrpId As Integer
        Dim G As Double
        Dim GMat As Double(,)
        Dim GCache As Double(,)
        Dim R As Double
        Dim GuId As Integer
        Dim GrpVal As Integer
        Dim Det As Double
        Dim DetSign As Integer
        Dim MaxGroup As Integer

        'Get pools of parameters, reference the parameters from the parameter vector
        'and place them in the G matrix.

        d.Pools(K).GOkay = 1
        Num = 0
        For j = 1 To d.NumGroups
            For l = 1 To d.Groups(j).NumGrpLevels

                For Sz = 1 To d.NumSizes
                    'Estimate G for each group, group level and subject size specified.
                    ReDim GCache(d.Groups(j).NumGUDiag, d.Groups(j).NumGUDiag)
                    For m = 1 To d.Groups(j).NumGU

                        'For diagonal matrices
                        If d.Groups(j).GuidTerms(m).NumTrms = 1 Then
                            If d.TransformOn = 0 Then
                                G = 1.0#
                            Else
                                Num = Num + 1
                                G = d.Pools(K).T(Num)
                            End If
                            G = MixedModelBuilder.TransformParameter(2, 1, G)

                            GuId = d.Groups(j).GuidTerms(m).Trm(1).GUid
                            d.Pools(K).GR(j).Grp(l).ParmG(GuId) = G
                            GCache(GuId, GuId) = MixedModelBuilder.TransformParameter(2, 0, G)
                        End If

                    Next m

                    If d.Groups(j).OffDiag = 1 Then
                        'Estimate off-diagonal matrix parameter(s)
                        For m = 1 To d.Groups(j).NumGU

                            With d.Groups(j).GuidTerms(m)
                                ' Entries with two terms couple parameters Trm(1) and Trm(2), and
                                ' CorrType decides whether transform code 4 or 3 is applied.
                                If .NumTrms = 2 Then
                                    GuId = .Trm(1).GUid
                                    n = .Trm(2).GUid
                                    With d.Pools(K).GR(j).Grp(l)
                                        If d.CorrType <> 0 Then

                                            If d.TransformOn = 0 Then
                                                G = d.StartValues(d.StartIndex)
                                            Else
                                                Num = Num + 1
                                                G = d.Pools(K).T(Num)
                                            End If
                                            .ParmG(m) = MixedModelBuilder.TransformParameter(4, 1, G)
                                        Else
                                            If d.TransformOn = 0 Then
                                                G = d.StartValues(d.StartIndex)
                                            Else
                                                Num = Num + 1
                                                G = d.Pools(K).T(Num)
                                            End If
                                            .ParmG(m) = MixedModelBuilder.TransformParameter(3, 1, G)
                                        End If
                                    End With

                                    ' The off-diagonal cache entry takes G before transformation
                                    ' and is mirrored, so GCache stays symmetric.
                                    GCache(GuId, n) = G
                                    GCache(n, GuId) = GCache(GuId, n)
                                End If
                            End With

                        Next m
                    End If

                    With d.Pools(K).GR(j).Grp(l)
                        .GOkay = 1
                        If d.Groups(j).OffDiag = 1 Then
                            'As a check estimate G for this group and level
                            Call MatrixPrintHelpers.InvertWithRank(0, GCache, GMat, d.Groups(j).NumGUDiag, Det, DetSign, d.Tolerance)
                            If Det < 0.0# Then
                                .GOkay = 0
                                d.Pools(K).GOkay = 0
                            End If
                        End If
                        ' The size loop stops at the first size whose G passes, so later sizes are
                        ' tried only after a failure.
                        If .GOkay = 1 Then Exit For
                    End With
                Next Sz

                If d.Pools(K).GR(j).Grp(l).GOkay = 0 Then
                    d.Pools(K).GOkay = 0
                End If
            Next l
        Next j

        'Get pools of parameters, reference the parameters from the parameter vector
        'and place them in the R matrix.

        For Sz = 1 To d.NumSizes

            ' Each R pool group gets RDim, diagonal values through transform code 2, and
            ' correlations through code 1 when CorrType is nonzero or code 0 otherwise.
            ' ComputeRepeatedMatrix then builds its R matrix from them.
            For m = 1 To d.NumRParms
                For GrpVal = 1 To d.Pools(K).ParmR(m).NGrps
                    With d.Pools(K).ParmR(m).Grp(GrpVal)
                        .RDim = d.RDim
                        For l = 1 To .NDiag
                            If d.TransformOn = 0 Then
                                R = 1.0#
                            Else
                                Num = Num + 1
                                R = d.Pools(K).T(Num)
                            End If
                            .Diag(l) = MixedModelBuilder.TransformParameter(2, 1, R)
                        Next l

                        If d.CorrType <> 0 Then
                            For l = 1 To .NCorr
                                If d.TransformOn = 0 Then
                                    R = d.StartValues(d.StartIndex)
                                Else
                                    Num = Num + 1
                                    R = d.Pools(K).T(Num)
                                End If
                                .Corr(l) = MixedModelBuilder.TransformParameter(1, 1, R)
                            Next l
                        Else
                            For l = 1 To .NCorr
                                If d.TransformOn = 0 Then
                                    R = d.StartValues(d.StartIndex)
                                Else
                                    Num = Num + 1
                                    R = d.Pools(K).T(Num)
                                End If
                                .Corr(l) = MixedModelBuilder.TransformParameter(0, 1, R)
                            Next l
                        End If

                        Call CorrelationMatrixBuilder.ComputeRepeatedMatrix(d.CorrType, d.Pools(K).ParmR(m).Grp(GrpVal), d.RDim, d.RValues)
                    End With
                Next GrpVal
            Next m

            Call MixedModelBuilder.ValidatePoolRoots(d.Pools(K))
            ' Sizes are tried in turn until ValidatePoolRoots leaves ROKay at 1 for this pool.
            If d.Pools(K).ROKay = 1 Then Exit For 'Size
        Next Sz

        ' The likelihood is computed only after both G and R have been filled for pool K.
        Call ModelEstimator.ComputeLikelihood(K, d, SF)

        'Make the current pool the maximum likelihood pool.

        d.MaxLikePool = d.Pools(K).Clone

        'Figure out which group has the highest likelihood
        d.MaxLikeIndex = MaxGroup

        d.History.H_Like = d.Pools(K).Likelihood

        d.Pools(MaxGroup) = d.Pools(K).Clone
        GrpId = MaxGroup
        If d.Pools(GrpId).Likelihood > d.History.H_Like Then
            d.History.H_Like = d.Pools(GrpId).Likelihood
            d.MaxLikeIndex = GrpId
            d.MaxLikePool = d.Pools(GrpId).Clone
        End If

        d.MaxLikelihood = d.History.H_Like

    End Sub

    ''' <summary>
    ''' Rebuilds the G structure and group designs and allocates the per-parameter (Pvec) and
    ''' pairwise (Pmat) work arrays of pool K. For every subject it builds V, inverts it and forms
    ''' V^-1 X, then passes these to ComputeDerivativeMatrices, which fills the terms used
    ''' afterwards. The gradient and Hessian are assembled according to MethodId and Converge. The
    ''' Hessian is inverted into Vc, and HessWarning is set when that inverse is poor.
    ''' </summary>
    Public Sub ComputeHessianAndGradient(ByRef K As Integer, ByRef Converge As Integer, ByRef d As MixedModelData.ModelState, ByRef SF As ZENDEZO.PanelFrm)

        Dim i, j, NNZ As Integer
        Dim Trace As Double
        Dim XvX As MatrixPrintHelpers.MatrixType(,)
        Dim H2rsTemp As Double(,)
        Dim H3rsTemp As Double(,)
        Dim RankW As Integer
        Dim NzVal() As Double
        Dim NzRow(), NzCol() As Integer
        Dim det As Double
        Dim LnDetHess As Integer
        Dim Tol As Double
        Dim OpError, Msg As String
        Dim H_N, RtNi As Integer
        Dim SData As MixedModelData.MxM_SDataType() = New MixedModelData.MxM_SDataType(0) {}

        'Computes the Hessian matrix and the gradient.
        Call MixedModelBuilder.FillGStructure(K, d, SF)
        Call BuildGroupDesigns(d)

        d.SubjectFile.Seek(0L, IO.SeekOrigin.Begin)
        RtNi = d.Model.NumXs
        Tol = d.Tolerance

        Call ChartHelpers.PollForCancel()
        ' Hy starts as a clone of d.SData2, and its arrays are then resized for the current
        ' parameter count and fixed-effect width.
        d.Pools(K).Hy = d.SData2.Clone
        With d.Pools(K)
            ReDim .Hy.Pvec(d.NumParms)
            ReDim .Hy.Pmat(d.NumParms, d.NumParms)
            ReDim .Hy.H(d.NumParms, d.NumParms)
            For i = 1 To d.NumParms
                With .Hy.Pvec(i)
                    ReDim .P(RtNi, RtNi), .H2r(RtNi, 1), .H3r(RtNi, RtNi)
                    For j = 1 To d.NumParms
                        ReDim d.Pools(K).Hy.Pmat(i, j).Hrs2(1, 1), d.Pools(K).Hy.Pmat(i, j).Hrs3(RtNi, RtNi)
                    Next j
                End With
            Next i
            ' A pool with LikeTrouble = 1 returns after allocation, before any subject is read, so
            ' this call never allocates its Hessian and gradient.
            If d.Pools(K).LikeTrouble = 1 Then
                Return
            End If
            Call RationalFunctions.DecomposeAndReconstruct(RtNi, d.Pools(K).XvX1, .Hy.C, .Hy.CP, d.Tolerance)

            ' Each progress line joins the notes text captured before the loop with the subject
            ' number.
            OpError = SF.RichTextBox_Notes.Text
            For i = 1 To d.NumSubjects
                Msg = OpError & StringTable.ReadString(1247431) & i
                With SF
                    Call StyleMapper.AppendLine(.RichTextBox_Notes, Msg)
                End With

                d.SubjectFile.ReadObject(SData(0))
                ' H_N, the subject's observation count, sets the size of V, V1 and the rows of
                ' V1X.
                H_N = d.SubjectInfo(i).MatrixId

                .Hy.Ni = H_N

                ' The sparse index NzRow, NzCol and NzVal for this subject is what
                ' BuildInformationMatrix uses to fill the H_N by H_N matrix V.
                Call ModelEstimator.BuildNonZeroIndex(K, i, NNZ, NzRow, NzCol, NzVal, d, SF)

                Call ModelEstimator.BuildInformationMatrix(H_N, d.NumGroups, SData(0), d.Pools(K).GR, .Hy.V, NNZ, NzRow, NzCol, NzVal)

                'Subject G computations

                Call MatrixPrintHelpers.InvertWithRank(0, .Hy.V, .Hy.V1, H_N, det, LnDetHess, Tol)
                Call MatrixPrintHelpers.MultiplyMatricesSum(1, H_N, H_N, RtNi, .Hy.V1, SData(0).Xi, .Hy.V1X)
                Call MixedModelBuilder.BuildZMatrices(d, SData(0), XvX)
                Call MixedModelBuilder.ComputeDerivativeMatrices(K, Converge, i, d, SData(0), XvX)
            Next i

            ReDim .Hy.Hessian(d.NumParms, d.NumParms), .Hy.Gradient(d.NumParms)
            For j = 1 To d.NumParms
                ' G3 is reduced by the trace of H3r once all subjects are done, before any
                ' gradient uses it.
                .Hy.Pvec(j).G3 = .Hy.Pvec(j).G3 - MatrixPrintHelpers.Trace(RtNi, .Hy.Pvec(j).H3r)
                ' MethodId 0 leaves out the G3 and H3 terms, while other methods include them.
                ' Converge 0 uses -G2 alone and every other value sums the terms.
                If d.MethodId = 0 Then
                    Select Case Converge
                        Case 0
                            .Hy.Gradient(j) = -.Hy.Pvec(j).G2
                        Case Else
                            .Hy.Gradient(j) = .Hy.Pvec(j).G1 + .Hy.Pvec(j).G2
                    End Select
                Else
                    Select Case Converge
                        Case 0
                            .Hy.Gradient(j) = -.Hy.Pvec(j).G2
                        Case Else
                            .Hy.Gradient(j) = .Hy.Pvec(j).G1 + .Hy.Pvec(j).G2 + .Hy.Pvec(j).G3
                    End Select
                End If

            Next j
            For i = 1 To d.NumParms
                For j = 1 To d.NumParms
                    Call MatrixPrintHelpers.MultiplyMatricesSum(1, RtNi, 1, 1, .Hy.Pvec(i).H2r, .Hy.Pvec(j).H2r, H2rsTemp)
                    Call MatrixPrintHelpers.MultiplyMatricesSum(0, RtNi, RtNi, RtNi, .Hy.Pvec(i).H3r, .Hy.Pvec(j).H3r, H3rsTemp)
                    With d.Pools(K).Hy.Pmat(i, j)
                        ' H2rs is the accumulated Hrs2(1,1) minus twice the 1 by 1 product of the
                        ' two parameters' H2r vectors.
                        .H2rs = .Hrs2(1, 1) - H2rsTemp(1, 1) * 2.0#
                        .H3rs = MatrixPrintHelpers.Trace(RtNi, .Hrs3)
                        .H3rs = .H3rs - MatrixPrintHelpers.Trace(RtNi, H3rsTemp)
                        ' Worked example: MethodId 0, Converge 2, H1rs = 4 and H2rs = -2 give (4 -
                        ' 2) * 0.5 = 1. Converge 1 would give -4 * 0.5 = -2.
                        If d.MethodId = 0 Then
                            Select Case Converge
                                Case 0
                                    .Hessian = -.H1rs
                                Case 1
                                    .Hessian = -.H1rs * 0.5#
                                Case Else
                                    .Hessian = (.H1rs + .H2rs) * 0.5#
                            End Select
                        Else
                            Select Case Converge
                                Case 0
                                    .Hessian = -(.H1rs + .H3rs)
                                Case 1
                                    .Hessian = -(.H1rs + .H3rs) * 0.5#
                                Case Else
                                    .Hessian = (.H1rs + .H2rs + .H3rs) * 0.5#
                            End Select
                        End If
                        d.Pools(K).Hy.Hessian(i, j) = .Hessian
                    End With
                Next j
            Next i
        End With

        With d.Pools(K)
            ' HessWarning becomes 1 when the determinant is at or below Tol, and 2 when any
            ' diagonal of the inverse is at or below Tol. The second check runs after the first,
            ' so 2 takes precedence.
            Call MatrixPrintHelpers.InvertWithRank(0, .Hy.Hessian, .Hy.Vc, d.NumParms, det, LnDetHess, Tol)
            .Hy.HessWarning = 0
            If det <= Tol Then
                .Hy.HessWarning = 1
            End If

            For i = 1 To d.NumParms
                If .Hy.Vc(i, i) <= Tol Then
                    .Hy.HessWarning = 2
                End If
            Next i

            ' Rows and columns of parameters with a nonpositive variance are zeroed, and the
            ' Hessian is inverted again so Vc reflects only informative parameters.
            If .Hy.HessWarning > 0 Then
                For i = 1 To d.NumParms
                    If .Hy.Vc(i, i) <= Tol Then
                        'Zero the row and column of a parameter without information
                        For j = 1 To d.NumParms
                            .Hy.Hessian(i, j) = 0.0#
                            .Hy.Hessian(j, i) = 0.0#
                        Next j
                    End If
                Next i
                Call MatrixPrintHelpers.InvertWithRank(0, .Hy.Hessian, .Hy.Vc, d.NumParms, det, LnDetHess, Tol)
            End If

            Msg = StringTable.ReadString(1247472)
            With SF
                Call StyleMapper.AppendLine(.RichTextBox_Notes, Msg)
            End With
            Call ChartHelpers.PollForCancel()

            ' Separately inverts .Hy.H into .Hy.W, with Trace and RankW receiving the determinant
            ' and singular-count outputs.
            Call MatrixPrintHelpers.InvertWithRank(0, .Hy.H, .Hy.W, d.NumParms, Trace, RankW, d.Tolerance)
        End With
    End Sub

    ''' <summary>
    ''' Starts from the 1 by 1 matrix [1] and combines it with each variable's contrast matrix, last
    ''' variable first. Row and column counts multiply at each step, so ones rows of 1 by 3 and 1 by
    ''' 2 give a 1 by 6 result. With NumVars = 0 the output stays [1].
    ''' </summary>
    Public Sub BuildContrastProduct(
    ByRef DF As Integer, ByRef C As LogLinearModels.ContrastType, ByRef NRows As Integer, ByRef NCols As Integer, ByRef X As Double(,))
        'Builds the Kronecker product of the contrast matrices of the variables in X.

        Dim i, j, NRows1, NCols1 As Integer
        Dim X1 As Double(,)
        Dim NRows2, NCols2 As Integer
        Dim X2 As Double(,)


        NRows = 1
        NCols = 1
        ReDim X1(NRows, NCols)
        X1(1, 1) = 1.0#

        For i = C.NumVars To 1 Step -1 'variables
            NRows2 = C.V(i).Nrows
            NCols2 = C.V(i).NCols
            Call MatrixPrintHelpers.KroneckerProductSparse(NRows, NCols, X1, NRows2, NCols2, C.V(i).X, NRows1, NCols1, X2)
            NRows = NRows1
            NCols = NCols1
            ' Copies the product back into the accumulator, because X1 is both an input and the
            ' running result of the next product.
            Call CopyMatrixSubset(NRows1, NCols1, X2, NRows, NCols, X1)

        Next i

        ReDim X(NRows, NCols)
        For i = 1 To NRows
            For j = 1 To NCols
                X(i, j) = X1(i, j)
            Next j
        Next i
    End Sub


    ''' <summary>
    ''' Builds contrast test 0 with one row per contrast variable. Entry (i, j) is read from row j
    ''' of variable i's data column. The test name joins the variable names with a separator between
    ''' them and none after the last. The test is then computed against pool 0 and d.CovarianceInfo.
    ''' With no contrast rows, nothing is changed.
    ''' </summary>
    Public Sub BuildContrastRows(ByRef d As MixedModelData.ModelState)

        Dim i, j As Integer
        Dim Value As Double

        'Sets up the linear test given by the contrast variables and computes it.

        If d.NumContrastRows > 0 Then
            d.ContrastTests(0).Active = 1
            d.ContrastTests(0).L.NCols = d.Model.NumXs
            d.ContrastTests(0).L.Nrows = d.NumContrastRows
            ReDim d.ContrastTests(0).L.X(d.ContrastTests(0).L.Nrows, d.ContrastTests(0).L.NCols)
            d.ContrastTests(0).Name = ""

            For i = 1 To d.ContrastTests(0).L.Nrows
                d.ContrastTests(0).Name = d.ContrastTests(0).Name & d.ContrastVars(i).VarName

                If i < d.NumContrastRows Then
                    d.ContrastTests(0).Name = d.ContrastTests(0).Name & StringTable.ReadString(193492)
                End If

                For j = 1 To d.ContrastTests(0).L.NCols
                    ' The cell row is moved before each read, so the column is read down its first
                    ' Model.NumXs rows.
                    d.ContrastVars(i).Var.Row = j

                    Value = ProcDataHelpers.GetCellDouble(d.ContrastVars(i).Var)

                    ' A cell returning -1.7E+308 contributes 0 to the contrast row.
                    If Value = -1.7E+308 Then
                        Value = 0.0#
                    End If

                    d.ContrastTests(0).L.X(i, j) = Value
                Next j
            Next i

            Dim LSOption As Integer = 0
            Call MixedModelKernel.ComputeLinearTest(LSOption, d.ContrastTests(0), d.Pools(0), d.CovarianceInfo, d.Tolerance, d.NumParms)
        End If
    End Sub

    ''' <summary>
    ''' Walks the subjects as ComputeHessianAndGradient does, but AccumulateInformation fills the
    ''' per-parameter P, S and Q arrays. From these it forms CP, CPC and a correction weighted by W,
    ''' giving an adjusted covariance CStar. It then derives classification contrasts, the covariate
    ''' value table, and the mean-hypothesis design DMat in d.Model.
    ''' </summary>
    Public Sub InitializeModelMatrices(ByRef K As Integer, ByRef d As MixedModelData.ModelState, ByRef SF As ZENDEZO.PanelFrm)

        Dim i, j, n, Q1, Q2, Q3, RtNi, H_N, S, Size, RepUse, NB, NNZ, LvlId As Integer
        Dim a1, a2 As Integer
        Dim B3, B4, B5 As Double
        Dim theta As Double
        Dim DetSign As Integer
        Dim XvX As MatrixPrintHelpers.MatrixType(,)
        Dim NzVal() As Double
        Dim NzRow(), NzCol() As Integer
        Dim SData As MixedModelData.MxM_SDataType() = New MixedModelData.MxM_SDataType(0) {}
        Dim XvVm1AVm1T As Double(,)
        Dim XvVm1Cor As Double(,)
        Dim XvVm1CorT As Double(,)
        Dim OpError As String
        Dim Tol As Double
        Dim ErrorFlag As Integer

        'Computes the information matrix and the design information of the model.
        Call MixedModelBuilder.FillGStructure(K, d, SF)
        Call BuildGroupDesigns(d)

        d.SubjectFile.Seek(0L, IO.SeekOrigin.Begin)
        RtNi = d.Model.NumXs
        Tol = d.Tolerance

        With d.Pools(K)
            ReDim .Hy.Pvec(d.NumParms), .Hy.Pmat(d.NumParms, d.NumParms), .Hy.H(d.NumParms, d.NumParms)

            For i = 1 To d.NumParms
                ReDim d.Pools(K).Hy.Pvec(i).P(RtNi, RtNi)
                For j = i To d.NumParms
                    ReDim d.Pools(K).Hy.Pmat(i, j).S(RtNi, RtNi)
                    ReDim d.Pools(K).Hy.Pmat(i, j).Q(RtNi, RtNi)
                    ' Pmat(j, i) receives its own clone of the freshly allocated Pmat(i, j), so
                    ' both triangles hold separate arrays.
                    If i <> j Then .Hy.Pmat(j, i) = .Hy.Pmat(i, j).Clone
                Next j
            Next i

            ' Q1 counts total observations here, but it is reused later as a loop index and
            ' counter.
            Q1 = 0

            For i = 1 To d.NumSubjects
                OpError = StringTable.ReadString(1247527) & i
                With SF
                    Call StyleMapper.AppendLine(.RichTextBox_Notes, OpError)
                End With
                Call ChartHelpers.PollForCancel()
                d.SubjectFile.ReadObject(SData(0))

                H_N = d.SubjectInfo(i).MatrixId
                d.SData2.Ni = H_N
                .Hy.Ni = H_N
                Q1 = Q1 + H_N
                Call ModelEstimator.BuildNonZeroIndex(K, i, NNZ, NzRow, NzCol, NzVal, d, SF)

                Call ModelEstimator.BuildInformationMatrix(H_N, d.NumGroups, SData(0), d.Pools(K).GR, .Hy.V, NNZ, NzRow, NzCol, NzVal)

                Call MatrixPrintHelpers.InvertWithRank(0, .Hy.V, .Hy.V1, H_N, theta, DetSign, Tol)
                Call MatrixPrintHelpers.MultiplyMatricesSum(1, H_N, H_N, RtNi, .Hy.V1, SData(0).Xi, .Hy.V1X)
                Call MixedModelBuilder.BuildZMatrices(d, SData(0), XvX)
                Call MixedModelKernel.AccumulateInformation(i, K, d, SData(0), XvX)
            Next i

            For j = 1 To d.NumParms
                Call MatrixPrintHelpers.MultiplyMatricesSum(0, RtNi, RtNi, RtNi, d.Pools(K).XvX1, .Hy.Pvec(j).P, .Hy.Pvec(j).CP)
                Call MatrixPrintHelpers.MultiplyMatricesSum(0, RtNi, RtNi, RtNi, .Hy.Pvec(j).CP, d.Pools(K).XvX1, .Hy.Pvec(j).CPC)
            Next j

            ' W is copied from .Hy.Vc, the inverted Hessian that ComputeHessianAndGradient leaves
            ' in this pool, and provides the pair weights below.
            Call MatrixPrintHelpers.CopySymmetricRange(d.NumParms, d.NumParms, .Hy.Hessian, .Hy.H)
            Call MatrixPrintHelpers.CopySymmetricRange(d.NumParms, d.NumParms, .Hy.Vc, .Hy.W)
            ReDim .Hy.CStar(RtNi, RtNi), XvVm1Cor(RtNi, RtNi)

            For i = 1 To d.NumParms

                For j = 1 To d.NumParms
                    ' The term matrix is cleared for each parameter pair. Each entry is Q - P*CP -
                    ' S/4; for example Q = 1, P*CP = 0.5 and S = 2 give 0. It is then added into
                    ' XvVm1Cor scaled by W(i, j).
                    ReDim XvVm1CorT(RtNi, RtNi)

                    Call MatrixPrintHelpers.MultiplyMatricesSum(0, RtNi, RtNi, RtNi, .Hy.Pvec(i).P, .Hy.Pvec(j).CP, XvVm1AVm1T)

                    For a1 = 1 To RtNi
                        For a2 = 1 To RtNi
                            B3 = .Hy.Pmat(i, j).Q(a1, a2)
                            B4 = XvVm1AVm1T(a1, a2)
                            B5 = .Hy.Pmat(i, j).S(a1, a2)

                            XvVm1CorT(a1, a2) = XvVm1CorT(a1, a2) + B3 - B4 - B5 / 4.0#
                        Next a2
                    Next a1

                    Call MatrixPrintHelpers.ScaledAdd(RtNi, RtNi, .Hy.W(i, j), XvVm1CorT, XvVm1Cor)
                Next j
            Next i

            OpError = StringTable.ReadString(1247584)
            With SF
                Call StyleMapper.AppendLine(.RichTextBox_Notes, OpError)
            End With
            Call ChartHelpers.PollForCancel()

            ' CStar receives the product formed from XvX1 and the summed correction. Each entry
            ' then becomes XvX1 plus twice that product, mirrored so CStar stays symmetric.
            Call MatrixPrintHelpers.SandwichProductWithProgress(1, RtNi, RtNi, d.Pools(K).XvX1, XvVm1Cor, .Hy.CStar, SF)
            For i = 1 To RtNi
                For j = i To RtNi
                    .Hy.CStar(i, j) = d.Pools(K).XvX1(i, j) + 2.0# * .Hy.CStar(i, j)
                    .Hy.CStar(j, i) = .Hy.CStar(i, j)
                Next j
            Next i
        End With

        'Figure out the contrasts of each classification variable

        For i = 1 To d.Model.NumXVars
            With d.Model.Vars(i)
                ' Classification variables with more than one level that are not subject variables
                ' get NumLevels - 1 contrasts, each comparing level 1 with level j + 1. For
                ' example, 3 levels give rows (1, -1, 0) and (1, 0, -1).
                If .NumLevels > 1 And .SubjectType = 0 Then
                    .NumMixedContrasts = .NumLevels - 1
                    ReDim .MixedContrast(.NumMixedContrasts, .NumLevels)
                    For j = 1 To (.NumLevels - 1)

                        .MixedContrast(j, 1) = 1.0#
                        For n = 2 To .NumLevels
                            If n = j + 1 Then
                                .MixedContrast(j, n) = -1.0#
                            Else
                                .MixedContrast(j, n) = 0.0#
                            End If
                        Next n
                    Next j
                End If
            End With
        Next i

        'Figure Covariance parameters
        d.Model.COV.CovVarId = New Integer(d.Model.NumXVars) {}
        ' Collects the distinct variables with zero levels that appear in any term. ErrorFlag
        ' marks one already listed, so each is stored once, and the array is trimmed to the count
        ' afterwards.
        d.Model.COV.NumCovVars = 0
        For i = 1 To d.Model.NumTerms
            For j = 1 To d.Model.Terms(i).NumVars
                n = d.Model.Terms(i).VarId(j)
                If d.Model.Vars(n).NumLevels = 0 Then
                    ErrorFlag = 0
                    For Q1 = 1 To d.Model.COV.NumCovVars
                        If n = d.Model.COV.CovVarId(Q1) Then
                            ErrorFlag = 1
                            Exit For
                        End If
                    Next Q1
                    If ErrorFlag = 0 Then
                        d.Model.COV.NumCovVars = d.Model.COV.NumCovVars + 1
                        d.Model.COV.CovVarId(d.Model.COV.NumCovVars) = n
                    End If
                End If
            Next j
        Next i
        ReDim Preserve d.Model.COV.CovVarId(d.Model.COV.NumCovVars)

        If d.Model.COV.NumCovVars > 0 Then
            ' NumCombos is the product of every listed variable's NumCovItems. Items of type 0
            ' take the variable's mean as their value.
            d.Model.COV.NumCombos = 1
            For j = 1 To d.Model.COV.NumCovVars
                n = d.Model.COV.CovVarId(j)
                d.Model.COV.NumCombos = d.Model.COV.NumCombos * d.Model.Vars(n).MxM.COV.NumCovItems
                For i = 1 To d.Model.Vars(n).MxM.COV.NumCovItems

                    If d.Model.Vars(n).MxM.COV.CovItem(i).Type = 0 Then 'Mean
                        d.Model.Vars(n).MxM.COV.CovItem(i).Value = d.Model.Vars(n).Mean
                    End If
                Next i
            Next j

            ReDim d.Model.COV.Value(d.Model.COV.NumCombos, d.Model.COV.NumCovVars)
            ' Fills Value as a full factorial table with the last variable varying fastest. For
            ' items (a, b) and (x, y, z), the last column is x y z x y z and the first is a a a b
            ' b b over 6 rows.
            NB = 1
            For j = d.Model.COV.NumCovVars To 1 Step -1
                n = d.Model.COV.CovVarId(j)
                Q1 = d.Model.COV.NumCombos / (NB * d.Model.Vars(n).MxM.COV.NumCovItems)
                Q2 = 0
                For S = 1 To Q1
                    For i = 1 To d.Model.Vars(n).MxM.COV.NumCovItems
                        For Size = 1 To NB
                            Q2 = Q2 + 1
                            d.Model.COV.Value(Q2, j) = d.Model.Vars(n).MxM.COV.CovItem(i).Value
                        Next Size
                    Next i
                Next S
                NB = NB * d.Model.Vars(n).MxM.COV.NumCovItems
            Next j
        End If

        ' Lists each distinct variable with more than one level across the terms, with its level
        ' count, to define the columns of the mean hypothesis.
        d.Model.H.VarId = New Integer(d.Model.NumXVars) {}
        d.Model.H.Levels = New Integer(d.Model.NumXVars) {}
        d.Model.H.NumMuCols = 0
        d.Model.H.NumDfs = d.Model.NumXs

        'Figure out the classification variables having more than one level
        For i = 1 To d.Model.NumTerms
            For j = 1 To d.Model.Terms(i).NumVars
                n = d.Model.Terms(i).VarId(j)
                If d.Model.Vars(n).NumLevels > 1 Then
                    ErrorFlag = 0
                    For Q1 = 1 To d.Model.H.NumMuCols
                        If n = d.Model.H.VarId(Q1) Then
                            ErrorFlag = 1
                            Exit For
                        End If
                    Next Q1

                    If ErrorFlag = 0 Then
                        d.Model.H.NumMuCols = d.Model.H.NumMuCols + 1
                        d.Model.H.VarId(d.Model.H.NumMuCols) = n
                        d.Model.H.Levels(d.Model.H.NumMuCols) = d.Model.Vars(n).NumLevels

                    End If
                End If
            Next j
        Next i
        'Create things for H- mean hypothesis model
        ReDim d.Model.H.Vars(d.Model.H.NumMuCols)
        For Q1 = 1 To d.Model.H.NumMuCols
            d.Model.H.Vars(Q1) = d.Model.Vars(d.Model.H.VarId(Q1)).Clone
        Next Q1

        OpError = StringTable.ReadString(1247639)
        With SF
            Call StyleMapper.AppendLine(.RichTextBox_Notes, OpError)
        End With
        Call ChartHelpers.PollForCancel()
        ' Produces NumMuRows level combinations, with Mu(S, j) giving the level of mean column S
        ' in row j.
        Call CorrelationMatrixBuilder.BuildCombinationIndex(d.Model.H.NumMuCols, d.Model.H.Levels, d.Model.H.NumMuRows, d.Model.H.Mu)

        OpError = StringTable.ReadString(1247694)
        With SF
            Call StyleMapper.AppendLine(.RichTextBox_Notes, OpError)
        End With
        Call ChartHelpers.PollForCancel()

        ReDim d.Model.H.DMat(d.Model.H.NumMuRows, d.Model.H.NumDfs)

        ' DMat(j, i) is 1 when DF i has no multi-level variable, or when every multi-level
        ' variable of DF i is at row j's level. Otherwise it keeps the 0 from ReDim. For a row
        ' with A = 2 and B = 1, DF A2 and DF A2*B1 get 1 while DF A1 gets 0.
        For j = 1 To d.Model.H.NumMuRows

            For i = 1 To d.Model.H.NumDfs
                ErrorFlag = 0

                RepUse = 0

                Q3 = 0

                Q1 = 0

                RepUse = 0

                For n = 1 To d.Model.df(i).NumVars

                    Q2 = d.Model.df(i).VarId(n)

                    If d.Model.Vars(Q2).NumLevels <= 1 Then
                        Q3 = Q3 + 1
                    Else
                        LvlId = d.Model.df(i).Lvl(n)
                        Q1 = Q1 + 1
                        ErrorFlag = 0
                        For S = 1 To d.Model.H.NumMuCols
                            If Q2 = d.Model.H.VarId(S) Then

                                If LvlId = d.Model.H.Mu(S, j) Then
                                    ErrorFlag = 1
                                    Exit For
                                End If
                            End If
                        Next S
                        If ErrorFlag = 1 Then
                            RepUse = RepUse + 1
                        End If
                    End If
                Next n

                If Q1 = 0 Then
                    d.Model.H.DMat(j, i) = 1.0#

                ElseIf Q1 = RepUse Then
                    d.Model.H.DMat(j, i) = 1.0#
                End If
            Next i
        Next j

        ' With at most one covariate combination, requests for covariate-level means and plots are
        ' turned into the plain requests.
        If d.Model.COV.NumCombos <= 1 Then

            If d.CovLsMeans = 1 Then
                d.LsMeans = 1
                d.CovLsMeans = 0
            End If

            If d.CovMeanPlots = 1 Then
                d.MeanPlots = 1
                d.CovMeanPlots = 0
            End If

        End If

    End Sub
End Module
End Namespace
