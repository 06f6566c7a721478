' Builds the working structures of a mixed linear model and the quantities that fitting and
' reporting read from them. These are term tests for class-only terms, the random-effect G
' structures and repeated-measure R structures kept in each pool, per-block derivative sums,
' design rows, parsed term formulas and covariate lists. BuildGroupStructures sets NumGU, GDim,
' GuidTerms and the Gnz list, which InitializeModelPools, BuildGroupCovariance, FillGStructure and
' BuildZMatrices then read. BuildGroupCovariance consumes a flat parameter vector in a fixed
' order: G diagonals, then G off-diagonals, then repeated variances and correlations. It stores
' transformed values that FillGStructure maps back into G, and TransformParameter is the only
' place those scale changes happen. ComputeDesignValues produces the sparse random-effect columns
' that BuildZMatrices spreads into dense Z before forming the matrices used as XV in
' ComputeDerivativeMatrices.
Namespace Reporting
    Module MixedModelBuilder

#Region "Tests"

        ''' <summary>
        ''' Builds and evaluates the hypothesis tests of every fixed term made only of class
        ''' variables, once per covariate combination, and writes one note line per term and
        ''' combination to the panel; does nothing when RunTests is 0.
        ''' </summary>
        Public Sub BuildTermTests(ByRef MLm As MixedModelData.ModelState, ByRef P As ZENDEZO.PanelFrm)

            ' Any nonzero RunTests value enables the tests.
            If MLm.RunTests = 0 Then Exit Sub

            ' Nc is the number of covariate combinations; the test array gets one column per
            ' combination, with column 0 used only when there are none.
            Dim Nc As Integer = MLm.Model.COV.NumCombos
            Dim Msg As String
            Dim t As Integer
            Dim z As Integer

            For x = 1 To MLm.Model.NumTerms

                ' Terms with no variables (the intercept) and terms holding any continuous
                ' variable are skipped, so their Test arrays are left as they were.
                If MLm.Model.Terms(x).NumVars > 0 And MLm.Model.Terms(x).V.NumContinuousVars = 0 Then

                    ChartHelpers.PollForCancel()

                    ' Set up the test information of the term
                    Call ContrastBuilder.InitTermTestInfo(x, MLm)

                    Dim Nt As Integer = MLm.Model.Terms(x).TestInfo.NumTests
                    ' The bound Nt comes from InitTermTestInfo, so the contrast routines below
                    ' must not fill more than Nt tests for this term; ReDim discards any earlier
                    ' tests of the term.
                    ReDim MLm.Model.Terms(x).Test(Nt, Nc)

                    ' With no combinations the single pass uses column 0; otherwise columns 1..Nc
                    ' are filled and column 0 is left unused, e.g. Nc = 3 runs c = 1, 2, 3.
                    If Nc = 0 Then
                        z = 0
                    Else
                        z = 1
                    End If

                    For c = z To Nc

                        ' t is reset for every combination because NumTests is later taken from t,
                        ' so t acts as the running count of tests placed in row positions of
                        ' Test(., c).
                        t = 0
                        ' Build the contrasts of the term.
                        ContrastBuilder.BuildTermContrasts(MLm.Model.Terms(x).NumVars, t, c, x, MLm.Model)

                        ' Set the basic info of the test
                        MLm.Model.Terms(x).Test(t, c).Ls.Alpha = MLm.Alpha
                        MLm.Model.Terms(x).Test(t, c).NumBonferroni = 1
                        MLm.Model.Terms(x).Test(t, c).Name = MLm.Model.Terms(x).NameCase

                        ' The overall test of the term is evaluated against pool 0 with a single
                        ' Bonferroni factor, before the per-variable contrasts are appended.
                        Call MixedModelKernel.ComputeLinearTest(0, MLm.Model.Terms(x).Test(t, c), MLm.Pools(0), MLm.TestOptions, MLm.ZeroTolerance, MLm.NumParms)

                        ' NumTests is overwritten after each step from t, so its final value
                        ' reflects the last branch taken for the last combination.
                        MLm.Model.Terms(x).TestInfo.NumTests = t

                        ' The note combines two string-table fragments with the term name and the
                        ' current test count t.
                        Msg = StringTable.ReadString(1233436) & MLm.Model.Terms(x).NameCase & StringTable.ReadString(1245538) & t

                        Call StyleMapper.AppendLine(P.RichTextBox_Notes, Msg)

                        ' A single class variable gets its contrasts appended after the overall
                        ' test, continuing from the current t.
                        If MLm.Model.Terms(x).TestInfo.NumVars = 1 Then
                            MLm.Model.Terms(x).TestInfo.V1 = 1

                            Call ContrastBuilder.AddSingleVarContrasts(t, c, x, MLm, P)

                            MLm.Model.Terms(x).TestInfo.NumTests = t

                        ElseIf MLm.Model.Terms(x).TestInfo.NumVars = 2 Then
                            ' For two variables t restarts at 0, so these contrasts are written
                            ' from the start of the column rather than after the overall test
                            ' computed above.
                            t = 0
                            ' first variable
                            MLm.Model.Terms(x).TestInfo.V1 = 2
                            MLm.Model.Terms(x).TestInfo.V2 = 1
                            ' The first pass uses V1 = 2, V2 = 1 and the second swaps them; the
                            ' test at t after the first pass is flagged with SkipLine so a blank
                            ' line separates the two groups in the report.
                            Call ContrastBuilder.AddTwoVarContrasts(t, c, x, MLm, P)

                            ' Add a skip line after categories for the same variable.
                            MLm.Model.Terms(x).Test(t, c).SkipLine = 1

                            ' second variable
                            MLm.Model.Terms(x).TestInfo.V1 = 1
                            MLm.Model.Terms(x).TestInfo.V2 = 2
                            Call ContrastBuilder.AddTwoVarContrasts(t, c, x, MLm, P)

                            ' NumTests now counts both passes of two-variable contrasts.
                            MLm.Model.Terms(x).TestInfo.NumTests = t

                        End If

                    Next c

                End If

            Next x

        End Sub

#End Region

#Region "G Matrix"

        ''' <summary>
        ''' Unpacks the parameter vector ML for pool Cr into per-level G parameters and repeated R
        ''' parameters, then rebuilds and checks the R matrices; GOkay drops to 0 when any level's G
        ''' matrix has a negative determinant, and in that case the repeated parameters are not
        ''' unpacked.
        ''' </summary>
        Public Sub BuildGroupCovariance(ByRef Cr As Integer, ByRef M As MixedModelData.ModelState, ByRef ML() As Double)

            Dim TrnParm As Double
            Dim Gi As Integer
            Dim Gj As Integer
            Dim VarDet As Double
            Dim VarMat(,) As Double
            Dim VarInv(,) As Double
            Dim Rank As Integer
            Dim p As Integer

            With M.Pools(Cr)

                ' Both flags start at 1 and are only lowered by the checks below; ROKay is reset
                ' again inside ValidatePoolRoots.
                .GOkay = 1
                .ROKay = 1

                ' p walks ML from index 1 in a fixed order, so the layout of ML must match: for
                ' each random factor and each of its levels, diagonal terms then off-diagonal
                ' terms, then for each repeated statement and group, variances then correlations.
                p = 0

                ' Set the variance parameters of each grouping factor.
                For i = 1 To M.NumRandom

                    For lv = 1 To M.RandomGroups(i).NumGrpLevels

                        ' VarMat is a fresh dense matrix per level, sized by NumGUDiag, used only
                        ' for the determinant check.
                        VarMat = New Double(M.RandomGroups(i).NumGUDiag, M.RandomGroups(i).NumGUDiag) {}

                        For gu = 1 To M.RandomGroups(i).NumGU

                            ' Entries with one term are variances; each consumes one ML value.
                            If M.RandomGroups(i).GuidTerms(gu).NumTrms = 1 Then
                                p = p + 1
                                ' ML holds the natural-scale variance; kind 2 with direction 1
                                ' stores its logarithm, e.g. ML(p) = 4 gives ParmG = ln 4 ≈ 1.386.
                                TrnParm = TransformParameter(2, 1, ML(p))
                                Gi = M.RandomGroups(i).GuidTerms(gu).Trm(1).GUid
                                .GR(i).Grp(lv).ParmG(Gi) = TrnParm
                                ' Mapping back with kind 2 direction 0 gives exp(ln 4) = 4, so
                                ' VarMat holds the variance as given in ML when it is positive.
                                VarMat(Gi, Gi) = TransformParameter(2, 0, TrnParm)
                            End If

                        Next gu

                        ' Now the covariances or correlations
                        If M.RandomGroups(i).OffDiag = 1 Then

                            ' Off-diagonal entries exist only when OffDiag is 1, which
                            ' BuildGroupStructures sets when it adds pair entries.
                            For gu = 1 To M.RandomGroups(i).NumGU

                                If M.RandomGroups(i).GuidTerms(gu).NumTrms = 2 Then

                                    Gi = M.RandomGroups(i).GuidTerms(gu).Trm(1).GUid
                                    Gj = M.RandomGroups(i).GuidTerms(gu).Trm(2).GUid

                                    With M.Pools(Cr).GR(i).Grp(lv)
                                        ' Nonzero UseCovariance reads a covariance through kind 4,
                                        ' which replaces a negative value by 0.00001; otherwise
                                        ' kind 3 passes the value through unchanged.
                                        If M.UseCovariance <> 0 Then
                                            p = p + 1
                                            TrnParm = TransformParameter(4, 1, ML(p))
                                            .ParmG(gu) = TrnParm
                                        Else
                                            p = p + 1
                                            TrnParm = TransformParameter(3, 1, ML(p))
                                            .ParmG(gu) = TrnParm
                                        End If
                                    End With

                                    ' The covariance is mirrored so VarMat stays symmetric for the
                                    ' inversion.
                                    VarMat(Gi, Gj) = TrnParm
                                    VarMat(Gj, Gi) = VarMat(Gi, Gj)

                                End If

                            Next gu

                        End If

                        ' Each level is assumed acceptable until the determinant test below says
                        ' otherwise.
                        .GR(i).Grp(lv).GOkay = 1

                        If M.RandomGroups(i).OffDiag = 1 Then

                            ' Only matrices with off-diagonal terms are inverted; a purely
                            ' diagonal VarMat built from exponentials cannot have a negative
                            ' determinant.
                            Call MatrixPrintHelpers.InvertWithRank(0, VarMat, VarInv, M.RandomGroups(i).NumGUDiag, VarDet, Rank, M.ZeroTolerance)

                            If VarDet < 0.0 Then
                                .GR(i).Grp(lv).GOkay = 0
                                .GOkay = 0
                            End If

                        End If

                        ' A failing level also marks the whole pool as not acceptable.
                        If .GR(i).Grp(lv).GOkay = 0 Then .GOkay = 0

                    Next lv

                Next i

                ' Leaving here skips the repeated parameters and ValidatePoolRoots, so the R side
                ' of the pool keeps its previous values.
                If .GOkay = 0 Then
                    Exit Sub
                End If

                ' Set the parameters of the repeated matrices
                For j = 1 To M.NumRepeated

                    ' Each group of each repeated statement consumes NDiag variances followed by
                    ' NCorr correlations from ML.
                    For Gs = 1 To .ParmR(j).NGrps

                        With M.Pools(Cr).ParmR(j).Grp(Gs)

                            ' The group's dimension is refreshed from the model before the
                            ' repeated matrix is computed.
                            .RDim = M.RDim

                            ' Variances go to the log scale through kind 2, as on the G side.
                            For k = 1 To .NDiag
                                p = p + 1
                                .Diag(k) = TransformParameter(2, 1, ML(p))
                            Next k

                            ' Now set the correlations
                            If M.UseCovariance <> 0 Then

                                ' With covariances in use the values go through kind 1, the logit
                                ' map, e.g. 0.75 becomes ln 3 ≈ 1.099.
                                For k = 1 To .NCorr
                                    p = p + 1
                                    .Corr(k) = TransformParameter(1, 1, ML(p))
                                Next k

                            Else

                                ' Otherwise kind 0 is used, the log((1+r)/(1-r)) map, e.g. r = 0.5
                                ' becomes ln 3 ≈ 1.099.
                                For k = 1 To .NCorr
                                    p = p + 1
                                    .Corr(k) = TransformParameter(0, 1, ML(p))
                                Next k

                            End If

                            ' Now set the repeated model
                            Call CorrelationMatrixBuilder.ComputeRepeatedMatrix(M.UseCovariance, M.Pools(Cr).ParmR(j).Grp(Gs), M.RDim, M.RepeatedTimes)

                        End With

                    Next Gs

                Next j

            End With

            ' Rebuilds every permutation's R matrix from the parameters just set and lowers ROKay
            ' on a negative determinant.
            Call ValidatePoolRoots(M.Pools(Cr))

        End Sub

        ''' <summary>
        ''' Expands the stored G parameters of pool Cr into a full symmetric G matrix for each level
        ''' of each random factor, using the nonzero pattern in Gnz; ParmG must already hold
        ''' transformed values, as written by BuildGroupCovariance.
        ''' </summary>
        Public Sub FillGStructure(ByRef Cr As Integer, ByRef M As MixedModelData.ModelState, ByRef P As ZENDEZO.PanelFrm)

            Dim g As Double
            Dim n As Integer

            For i = 1 To M.NumRandom

                With M.RandomGroups(i)
                    ' The structure code and dimension are copied from the model's random group
                    ' into the pool before any level is filled.
                    M.Pools(Cr).GR(i).iStructure = .iStructure
                    M.Pools(Cr).GR(i).N = .GDim
                    n = .GDim
                End With

                ' A random factor with no design columns gets no G matrices.
                If n > 0 Then

                    For j = 1 To M.RandomGroups(i).NumGrpLevels

                        ' ReDim clears G, so only positions listed in Gnz end up nonzero.
                        ReDim M.Pools(Cr).GR(i).Grp(j).G(n, n)

                        ' GOkay is reset here and is set again by BuildGroupCovariance.
                        M.Pools(Cr).GR(i).Grp(j).GOkay = 0

                        ' Fill in the nonzero elements of G
                        With M.RandomGroups(i)

                            ' Each Gnz entry names a row, a column and the GUid whose stored
                            ' parameter fills that cell.
                            For k = 1 To .Gnz.NumNonZero

                                Dim Row As Integer = .Gnz.NonZero(k).GRow
                                Dim Col As Integer = .Gnz.NonZero(k).GCol
                                Dim Gu As Integer = .Gnz.NonZero(k).GUid

                                With M.Pools(Cr).GR(i).Grp(j)

                                    If Row = Col Then

                                        ' Diagonal cells undo the log transform, e.g. a stored
                                        ' 1.386 gives a variance of 4.
                                        .G(Row, Col) = TransformParameter(2, 0, .ParmG(Gu))

                                    Else

                                        ' Make up the off diagonal
                                        If M.UseCovariance = 1 Then
                                            ' Off-diagonal cells undo kind 4 or kind 3; kind 4
                                            ' ignores the direction and maps negative values to
                                            ' 0.00001, while kind 3 returns the value unchanged.
                                            g = TransformParameter(4, 0, .ParmG(Gu))
                                        Else
                                            g = TransformParameter(3, 0, .ParmG(Gu))
                                        End If

                                        ' Gnz lists only one triangle of the pairs, so each
                                        ' off-diagonal value is written to both cells to keep G
                                        ' symmetric.
                                        .G(Row, Col) = g
                                        .G(Col, Row) = g

                                    End If

                                End With

                            Next k

                        End With

                    Next j

                End If

            Next i

        End Sub

        ''' <summary>
        ''' Derives, for every random factor, the distinct G parameters (GuidTerms), their pair
        ''' terms and the list of nonzero G positions (Gnz) from the factor's design columns; three
        ''' passes run in order because the second and third read the GUids set by the first.
        ''' </summary>
        Public Sub BuildGroupStructures(ByRef M As MixedModelData.ModelState, ByRef P As ZENDEZO.PanelFrm)

            Dim Id As Integer
            Dim u As Integer
            Dim Diff As Integer
            Dim NumGu As Integer
            Dim NameFlag As Integer
            Dim Label As String
            Dim TermName As String
            Dim NumVars As Integer

            ' Set the single terms of each grouping factor
            For i = 1 To M.NumRandom

                With M.RandomGroups(i)

                    ' GDim is the number of design columns of the random factor's model and
                    ' becomes the size of G.
                    .GDim = M.GroupModels(i).NumXs
                    .NumGU = 0
                    .MaxG = 100
                    ' Slots 0..100 are allocated, and slot 0 gets a three-element Trm array that
                    ' serves as the template cloned into every other slot.
                    .GuidTerms = New MixedModelData.MxM_GuidType(.MaxG) {}
                    M.RandomGroups(i).GuidTerms(0).Trm = New MixedModelData.MxM_GMatrixType(2) {}

                    ' Cloning gives each slot its own Trm array, so writing one slot's terms does
                    ' not change another's.
                    For r = 1 To .MaxG
                        .GuidTerms(r) = .GuidTerms(0).Clone
                    Next r

                    NumGu = 0

                    ' Columns whose variable id lists match share one G parameter; e.g. two
                    ' columns for different levels of the same factor map to the same GUid.
                    For k = 1 To M.GroupModels(i).NumXs

                        ' Is this column already in the list?
                        Id = 0

                        ' The search compares against every single-term entry found so far; Id
                        ' stays 0 when none matches.
                        For u = 1 To .NumGU

                            Diff = 0

                            With M.RandomGroups(i).GuidTerms(u).Trm(1)

                                ' A match needs the same variable count and the same ids in the
                                ' same order; levels are not compared.
                                If .NumVars = M.GroupModels(i).df(k).NumVars Then

                                    For v = 1 To .NumVars
                                        If .Var(v).Id <> M.GroupModels(i).df(k).VarId(v) Then
                                            Diff = 1
                                            Exit For
                                        End If
                                    Next v

                                Else

                                    Diff = 1

                                End If

                            End With

                            ' The first matching entry wins.
                            If Diff = 0 Then
                                Id = u
                                Exit For
                            End If

                        Next u

                        ' When no entry matches, u points at the slot the new entry will take,
                        ' which equals Id after NumGU is incremented below.
                        If Id = 0 Then u = .NumGU + 1

                        If Id = 0 Then

                            .NumGU = .NumGU + 1
                            ' NumGUDiag counts single-term entries, which later sizes the
                            ' per-level matrix checked in BuildGroupCovariance.
                            .NumGUDiag = .NumGUDiag + 1
                            Id = .NumGU

                            ' Growth adds 10 slots, and every slot's Trm array is re-dimensioned
                            ' so new slots have a three-element Trm like the originals.
                            If Id > .MaxG Then
                                .MaxG = Id + 10
                                ReDim Preserve M.RandomGroups(i).GuidTerms(.MaxG)
                                For r = 0 To .MaxG
                                    ReDim Preserve M.RandomGroups(i).GuidTerms(r).Trm(2)
                                Next r
                            End If

                            ' The design column records which G parameter it uses; Gnz and the
                            ' derivative code rely on this link.
                            M.GroupModels(i).df(k).GUid = .NumGU

                            With M.RandomGroups(i).GuidTerms(u)
                                .NumTrms = 1
                                ' The entry carries a copy of the random term's grouping variable.
                                .GroupVar = M.RandomTerms(i).Variable.Clone
                            End With

                            With M.RandomGroups(i).GuidTerms(u).Trm(1)
                                .NumVars = M.GroupModels(i).df(k).NumVars
                                .Var = New MixedModelData.MxM_Varttype(.NumVars) {}
                                For v = 1 To .NumVars
                                    .Var(v).Id = M.GroupModels(i).df(k).VarId(v)
                                    .Var(v).Level = M.GroupModels(i).df(k).Lvl(v)
                                Next v
                            End With

                            TermName = M.GroupModels(i).Terms(M.GroupModels(i).df(k).Term).NameCase
                            Label = M.GroupModels(i).df(k).Label
                            NumVars = M.GroupModels(i).df(k).NumVars

                            ' The display name is joined from the column label, term name and
                            ' variable ids by JoinSelectedNames.
                            .GuidTerms(u).Name = CorrelationMatrixBuilder.JoinSelectedNames(Label, TermName, NumVars, M.GroupModels(i).df(k).VarId, NameFlag)
                            .GuidTerms(u).Trm(1).GUid = Id

                        Else

                            ' A matching entry reuses the existing GUid for this column.
                            M.GroupModels(i).df(k).GUid = Id
                            .GuidTerms(u).Trm(1).GUid = Id

                        End If

                    Next k

                End With

            Next i

            ' Add the pairs of terms
            For i = 1 To M.NumRandom

                ' Pair entries are created only when TermStart is positive; otherwise the random
                ' factor keeps a diagonal G structure.
                If M.RandomTerms(i).TermStart > 0 Then

                    With M.RandomGroups(i)

                        NumGu = .NumGU

                        ' Every unordered pair of single-term entries gets a covariance entry,
                        ' e.g. 3 single entries add pairs (1,2), (1,3), (2,3) for NumGU = 6; pairs
                        ' are appended after all single entries, matching the order in which
                        ' BuildGroupCovariance reads ML.
                        For u1 = 1 To NumGu - 1

                            For u2 = u1 + 1 To NumGu

                                .NumGU = .NumGU + 1

                                If .NumGU > .MaxG Then
                                    .MaxG = .NumGU + 100
                                    ReDim Preserve M.RandomGroups(i).GuidTerms(.MaxG)
                                    For r = 0 To .MaxG
                                        ReDim Preserve M.RandomGroups(i).GuidTerms(r).Trm(2)
                                    Next r
                                End If

                                ' The pair entry copies the first term of each member entry and
                                ' names itself by joining their names with a string-table
                                ' separator.
                                With M.RandomGroups(i).GuidTerms(M.RandomGroups(i).NumGU)
                                    .Name = M.RandomGroups(i).GuidTerms(u1).Name & StringTable.ReadString(193492) & M.RandomGroups(i).GuidTerms(u2).Name
                                    .NumTrms = 2
                                    .GroupVar = M.RandomTerms(i).Variable.Clone
                                    .Trm(1) = M.RandomGroups(i).GuidTerms(u1).Trm(1).Clone
                                    .Trm(2) = M.RandomGroups(i).GuidTerms(u2).Trm(1).Clone
                                End With

                                ' OffDiag tells BuildGroupCovariance and FillGStructure to expect
                                ' covariance parameters for this factor.
                                M.RandomGroups(i).OffDiag = 1

                            Next u2

                        Next u1

                        ' The array is trimmed to exactly NumGU entries.
                        ReDim Preserve M.RandomGroups(i).GuidTerms(.NumGU)

                    End With

                End If

            Next i

            ' Set the nonzero elements of G
            For i = 1 To M.NumRandom

                With M.RandomGroups(i)

                    ' Gnz is rebuilt from scratch with room for 100 entries and grows by 100 when
                    ' full.
                    .Gnz.NumNonZero = 0
                    .Gnz.MaxNZ = 100
                    .Gnz.NonZero = New DerivativeConstants.MxM_GElementType(.Gnz.MaxNZ) {}

                    ' Every design column contributes a diagonal entry whose parameter is that
                    ' column's GUid.
                    For g = 1 To M.GroupModels(i).NumXs

                        .Gnz.NumNonZero = .Gnz.NumNonZero + 1

                        If .Gnz.NumNonZero > .Gnz.MaxNZ Then
                            .Gnz.MaxNZ = .Gnz.NumNonZero + 100
                            ReDim Preserve M.RandomGroups(i).Gnz.NonZero(.Gnz.MaxNZ)
                        End If

                        .Gnz.NonZero(.Gnz.NumNonZero).GCol = g
                        .Gnz.NonZero(.Gnz.NumNonZero).GRow = g
                        .Gnz.NonZero(.Gnz.NumNonZero).GUid = M.GroupModels(i).df(g).GUid

                    Next g

                    ' Off-diagonal entries are added only under the same TermStart condition that
                    ' created the pair parameters.
                    If M.RandomTerms(i).TermStart > 0 Then

                        For g = 1 To M.GroupModels(i).NumXs

                            ' Only pairs with j greater than g are visited, so one triangle is
                            ' stored and FillGStructure mirrors it.
                            For j = g + 1 To M.GroupModels(i).NumXs

                                ' FindSharedGroup returns the GUid of the covariance parameter
                                ' linking columns g and j, or a value below 1 when the cell stays
                                ' zero.
                                Id = CorrelationMatrixBuilder.FindSharedGroup(i, g, j, M)

                                If Id >= 1 Then

                                    .Gnz.NumNonZero = .Gnz.NumNonZero + 1

                                    If .Gnz.NumNonZero > .Gnz.MaxNZ Then
                                        .Gnz.MaxNZ = .Gnz.NumNonZero + 100
                                        ReDim Preserve M.RandomGroups(i).Gnz.NonZero(.Gnz.MaxNZ)
                                    End If

                                    ' The entry is stored with row j and column g, i.e. below the
                                    ' diagonal.
                                    .Gnz.NonZero(.Gnz.NumNonZero).GCol = g
                                    .Gnz.NonZero(.Gnz.NumNonZero).GRow = j
                                    .Gnz.NonZero(.Gnz.NumNonZero).GUid = Id

                                End If

                            Next j

                        Next g

                    End If

                    ' The list is trimmed to its used length so later loops can rely on its upper
                    ' bound.
                    ReDim Preserve M.RandomGroups(i).Gnz.NonZero(.Gnz.NumNonZero)

                End With

            Next i

        End Sub

#End Region

#Region "Derivatives"

        ''' <summary>
        ''' Adds one block's share of the first and second derivative sums of the fit to the
        ''' accumulators in pool g's Hy, one term per parameter and per parameter pair; callers must
        ''' clear those accumulators before the first block and call once per block.
        ''' </summary>
        Public Sub ComputeDerivativeMatrices(ByRef g As Integer, ByRef Xj As Integer, ByRef Blk As Integer, ByRef Mdl As MixedModelData.ModelState,
                                             ByRef S As MixedModelData.MxM_SDataType, ByRef XV As MatrixPrintHelpers.MatrixType(,))

            Dim EiVVrV(,) As Double
            Dim EiQ1(,) As Double
            Dim EiQ2(,) As Double
            Dim D2(,) As Double
            Dim EiVVrVEi(,) As Double
            Dim Gs As Integer
            Dim Work As MixedModelData.MxM_SData2Type
            Dim Differ As Integer
            Dim Offk As Integer
            Dim Offl As Integer
            Dim Permk As Integer
            Dim Perml As Integer
            Dim j As Integer
            Dim Gu As Integer
            Dim TrVal As Double
            Dim D1(,) As Double
            Dim XVVrV(,) As Double
            Dim XQ1(,) As Double
            Dim XQ2(,) As Double
            Dim Within As Integer

            ' Size of the block
            Dim Nb As Integer = Mdl.Blocks(Blk).BlockId

            ' Work is a copy of Hy used as scratch space, so per-block products can be formed
            ' without disturbing the running sums in Hy.
            Work = Mdl.Pools(g).Hy.Clone

            ' Get the number of X variables in the data set
            Dim Nx As Integer = Mdl.Model.NumXs

            ' Residuals for this block are computed into S before the products below use S.EI.
            Call ModelEstimator.ComputeResiduals(Mdl.Pools(g), S)

            ' XCi is the block's Xi multiplied by Hy.C; it is Nb by Nx and stands in for X in
            ' every X-side product below.
            Call MatrixPrintHelpers.MultiplyMatricesSum(0, Nb, Nx, Nx, S.Xi, Mdl.Pools(g).Hy.C, S.XCi)

            ' First order parts for each parameter
            For Pr = 1 To Mdl.NumParms

                ' D1 is the derivative matrix of the block's covariance for parameter Pr, rebuilt
                ' for each parameter.
                D1 = New Double(Nb, Nb) {}

                Within = Mdl.ParmList(Pr).Within

                ' Parameters with Within = 0 belong to a random factor, and their derivative is
                ' read whole from XV at the parameter's group and GU indexes.
                If Within = 0 Then

                    ' Only the leading Nb by Nb part of the XV matrix is copied.
                    j = Mdl.ParmList(Pr).GroupIndex
                    Gu = Mdl.ParmList(Pr).GuIndex

                    For k = 1 To Nb
                        For l = 1 To Nb
                            D1(k, l) = XV(j, Gu).Data(k, l)
                        Next l
                    Next k

                Else

                    With Mdl.Blocks(Blk)

                        ' For repeated parameters, only row pairs within the block whose
                        ' BlockStart permutation ids are equal get contributions.
                        For k = 1 To Nb

                            Offk = .BlockOffsets(k)
                            Permk = .BlockStart(k)

                            For l = k To Nb

                                Offl = .BlockOffsets(l)
                                Perml = .BlockStart(l)

                                ' Rows in different permutations contribute nothing, so their
                                ' cells stay zero.
                                If Permk = Perml Then

                                    For j = 1 To Mdl.NumRepeated

                                        ' Gs is the group this permutation uses for repeated
                                        ' statement j, which selects the parameter set whose
                                        ' gradients apply.
                                        Gs = Mdl.Pools(g).Perm(Permk).Grp(j)

                                        With Mdl.Pools(g).ParmR(j).Grp(Gs).V(k, l)

                                            ' A cell can depend on up to three parameters; each
                                            ' one whose list id equals Pr adds its first-row
                                            ' gradient value, and the sums over all repeated
                                            ' statements are accumulated.
                                            If Pr = .Parm(1).PListId Then
                                                D1(k, l) = D1(k, l) + .Gradient(0, 1)
                                            End If
                                            If Pr = .Parm(2).PListId Then
                                                D1(k, l) = D1(k, l) + .Gradient(0, 2)
                                            End If
                                            If Pr = .Parm(3).PListId Then
                                                D1(k, l) = D1(k, l) + .Gradient(0, 3)
                                            End If

                                        End With

                                    Next j

                                End If

                                ' Only the upper triangle is computed, then copied across to keep
                                ' D1 symmetric.
                                D1(l, k) = D1(k, l)

                            Next l

                        Next k

                    End With

                End If

                ' VVr = V1 times D1, and its trace feeds G1 below.
                Call MatrixPrintHelpers.MultiplyMatricesSum(0, Nb, Nb, Nb, Mdl.Pools(g).Hy.V1, D1, Work.Pvec(Pr).VVr)
                ' VVrV = V1 times D1 times V1, reused for both the X-side and residual-side
                ' products.
                Call MatrixPrintHelpers.MultiplyMatricesSum(0, Nb, Nb, Nb, Work.Pvec(Pr).VVr, Mdl.Pools(g).Hy.V1, Work.Pvec(Pr).VVrV)
                ' The first flag makes XCi enter transposed, giving an Nx by Nb result that the
                ' next call multiplies by the residual vector.
                Call MatrixPrintHelpers.MultiplyMatricesSum(1, Nb, Nx, Nb, S.XCi, Work.Pvec(Pr).VVrV, XVVrV)
                ' H2r for this block is an Nx by 1 vector that is added into the running H2r of
                ' Hy.
                Call MatrixPrintHelpers.MultiplyMatricesSum(0, Nx, Nb, 1, XVVrV, S.EI, Work.Pvec(Pr).H2r)
                Call MatrixPrintHelpers.ScaledAdd(Nx, 1, 1.0, Work.Pvec(Pr).H2r, Mdl.Pools(g).Hy.Pvec(Pr).H2r)
                ' H3r for this block is the Nx by Nx product of XVVrV and XCi, added into the
                ' running H3r.
                Call MatrixPrintHelpers.MultiplyMatricesSum(0, Nx, Nb, Nx, XVVrV, S.XCi, Work.Pvec(Pr).H3r)
                Call MatrixPrintHelpers.ScaledAdd(Nx, Nx, 1.0, Work.Pvec(Pr).H3r, Mdl.Pools(g).Hy.Pvec(Pr).H3r)

                With Mdl.Pools(g).Hy.Pvec(Pr)

                    ' G1 accumulates the trace of V1 times D1 over blocks.
                    .G1 += MatrixPrintHelpers.Trace(Nb, Work.Pvec(Pr).VVr)

                    ' These two products form the scalar EI' VVrV EI.
                    Call MatrixPrintHelpers.MultiplyMatricesSum(1, Nb, 1, Nb, S.EI, Work.Pvec(Pr).VVrV, EiVVrV)
                    Call MatrixPrintHelpers.MultiplyMatricesSum(0, 1, Nb, 1, EiVVrV, S.EI, EiVVrVEi)

                    ' G2 accumulates minus that quadratic form, so more blocks make it more
                    ' negative when each form is positive.
                    .G2 = .G2 - EiVVrVEi(1, 1)

                End With

            Next Pr

            ' Second order parts for each pair of parameters
            For Pr = 1 To Mdl.NumParms

                For Ps = 1 To Mdl.NumParms

                    ' D2 is a fresh zero matrix per pair and stays zero unless both parameters are
                    ' repeated parameters of the same group and repeated statement.
                    D2 = New Double(Nb, Nb) {}

                    Differ = 0

                    ' Differ becomes 1 when the parameters differ in Within, GroupIndex or
                    ' RepeatedIndex; then only the cross products of first derivatives contribute.
                    If Mdl.ParmList(Pr).Within = Mdl.ParmList(Ps).Within Then
                        If Mdl.ParmList(Pr).GroupIndex = Mdl.ParmList(Ps).GroupIndex Then
                            If Mdl.ParmList(Pr).RepeatedIndex <> Mdl.ParmList(Ps).RepeatedIndex Then
                                Differ = 1
                            End If
                        Else
                            Differ = 1
                        End If
                    Else
                        Differ = 1
                    End If

                    ' Random-factor parameters (Within = 0) never receive a second-order matrix
                    ' here.
                    If Differ = 0 AndAlso Mdl.ParmList(Pr).Within <> 0 Then

                        With Mdl.Blocks(Blk)

                            For k = 1 To Nb

                                Offk = .BlockOffsets(k)
                                Permk = .BlockStart(k)

                                For l = k To Nb

                                    Offl = .BlockOffsets(l)
                                    Perml = .BlockStart(l)

                                    If Permk = Perml Then

                                        For j = 1 To Mdl.NumRepeated

                                            Gs = Mdl.Pools(g).Perm(Permk).Grp(j)

                                            With Mdl.Pools(g).ParmR(j).Grp(Gs).V(k, l)

                                                ' Every pairing of the cell's three parameter slots
                                                ' is checked, so Gradient(a, b) is added whenever
                                                ' slot a belongs to Pr and slot b to Ps.
                                                For a = 1 To 3
                                                    If Pr = .Parm(a).PListId Then
                                                        For b = 1 To 3
                                                            If Ps = .Parm(b).PListId Then
                                                                D2(k, l) = D2(k, l) + .Gradient(a, b)
                                                            End If
                                                        Next b
                                                    End If
                                                Next a

                                                ' Mirroring happens inside the repeated-statement
                                                ' loop so both triangles get the same running sum.
                                                If k <> l Then
                                                    D2(l, k) = D2(k, l)
                                                End If

                                            End With

                                        Next j

                                    End If

                                Next l

                            Next k

                        End With

                    End If

                    ' VVrs and VVrsV carry the second-derivative term; VVrVVs and VVrVVsV carry
                    ' the product of the two first-derivative terms.
                    Call MatrixPrintHelpers.MultiplyMatricesSum(0, Nb, Nb, Nb, Mdl.Pools(g).Hy.V1, D2, Work.Pmat(Pr, Ps).VVrs)
                    Call MatrixPrintHelpers.MultiplyMatricesSum(0, Nb, Nb, Nb, Work.Pmat(Pr, Ps).VVrs, Mdl.Pools(g).Hy.V1, Work.Pmat(Pr, Ps).VVrsV)
                    Call MatrixPrintHelpers.MultiplyMatricesSum(0, Nb, Nb, Nb, Work.Pvec(Pr).VVr, Work.Pvec(Ps).VVr, Work.Pmat(Pr, Ps).VVrVVs)
                    Call MatrixPrintHelpers.MultiplyMatricesSum(0, Nb, Nb, Nb, Work.Pmat(Pr, Ps).VVrVVs, Mdl.Pools(g).Hy.V1, Work.Pmat(Pr, Ps).VVrVVsV)

                    ' EiQ1 and EiQ2 are the residual quadratic forms of the two products, each a 1
                    ' by 1 result.
                    Call MatrixPrintHelpers.SandwichProduct(1, Nb, 1, S.EI, Work.Pmat(Pr, Ps).VVrVVsV, EiQ1)
                    Call MatrixPrintHelpers.SandwichProduct(1, Nb, 1, S.EI, Work.Pmat(Pr, Ps).VVrsV, EiQ2)

                    With Mdl.Pools(g).Hy.Pmat(Pr, Ps)
                        ' Hrs2 adds twice the product form and subtracts the second-derivative
                        ' form, e.g. EiQ1 = 3 and EiQ2 = 1 add 5.
                        .Hrs2(1, 1) = .Hrs2(1, 1) + 2.0 * EiQ1(1, 1) - EiQ2(1, 1)
                        ' H1rs gains tr(V1 D2) and then loses tr(VVrVVs); that trace is also
                        ' summed on its own in TrVVrVVs.
                        .H1rs += MatrixPrintHelpers.Trace(Nb, Work.Pmat(Pr, Ps).VVrs)
                        TrVal = CDbl(MatrixPrintHelpers.Trace(Nb, Work.Pmat(Pr, Ps).VVrVVs))
                        .TrVVrVVs = .TrVVrVVs + TrVal
                        .H1rs = .H1rs - TrVal
                    End With

                    ' The same two products are sandwiched by XCi to give Nx by Nx matrices.
                    Call MatrixPrintHelpers.SandwichProduct(1, Nb, Nx, S.XCi, Work.Pmat(Pr, Ps).VVrVVsV, XQ1)
                    Call MatrixPrintHelpers.SandwichProduct(1, Nb, Nx, S.XCi, Work.Pmat(Pr, Ps).VVrsV, XQ2)

                    ' Hrs3 gains twice XQ1 and loses XQ2, mirroring the weights used for Hrs2.
                    Call MatrixPrintHelpers.ScaledAdd(Nx, Nx, 2.0, XQ1, Mdl.Pools(g).Hy.Pmat(Pr, Ps).Hrs3)
                    Call MatrixPrintHelpers.ScaledAdd(Nx, Nx, -1.0, XQ2, Mdl.Pools(g).Hy.Pmat(Pr, Ps).Hrs3)

                Next Ps

            Next Pr

        End Sub

#End Region

#Region "Covariate list"

        ''' <summary>
        ''' Turns a user list into typed covariate items: type 0 for empty or unusable entries, type
        ''' 1 for a fixed numeric value, type 2 for a percentile stored as a fraction.
        ''' </summary>
        Public Sub ParseCovItems(ByRef list As String, ByRef cov As Reporting2.CovItemType)

            ' This routine parses the list provided by the user and converts it to a
            ' CovItemType.
            Dim S As String = Trim(UCase(list))
            ' An empty or blank list is replaced by a default list from the string table, so at
            ' least that default is parsed.
            If Len(S) = 0 Then
                S = StringTable.ReadString(1245555)
            End If

            Dim Temp As String
            Dim xPtr() As String
            Dim i As Integer

            ' NormalizeAndSplit returns the item count and fills xPtr from index 1; CovItem is
            ' sized to match, leaving index 0 unused.
            cov.NumCovItems = SeriesModule.NormalizeAndSplit(S, xPtr)

            ' Redim the CovItem array.
            ReDim cov.CovItem(cov.NumCovItems)

            ' Now process the list
            For i = 1 To cov.NumCovItems

                Dim Number As Double

                Temp = Trim(xPtr(i))

                ' Blank items get type 0 and no value.
                If Len(Temp) = 0 Then

                    cov.CovItem(i).Type = 0

                ElseIf InStr(Temp, StringTable.ReadString(29421)) > 0 Then

                    ' percentile
                    Call ListSamples.RemoveAllOccurrences(Temp, StringTable.ReadString(29421))

                    ' A marker with no number, or with a non-numeric remainder, falls back to a
                    ' default number from the string table.
                    If Len(Temp) = 0 Then Temp = StringTable.ReadString(5938)

                    If Not IsNumeric(Temp) Then
                        Temp = StringTable.ReadString(5938)
                    End If

                    ' The sign is dropped, so a negative percentile is read as positive.
                    Number = Math.Abs(SpecialFunctions.ParseDouble(Temp))

                    ' Percentiles are clamped to 1..99 before scaling, e.g. 150 becomes 99 and 0.5
                    ' becomes 1.
                    If Number < 1.0 Then Number = 1.0
                    If Number > 99.0 Then Number = 99.0
                    ' The stored percentile is a fraction, e.g. 25 becomes 0.25.
                    Number = Number / 100.0

                    cov.CovItem(i).Type = 2
                    cov.CovItem(i).Percentile = Number

                ElseIf Not IsNumeric(Temp) Then

                    ' Text that is neither a percentile nor a number is kept as an empty type 0
                    ' item rather than raising an error.
                    cov.CovItem(i).Type = 0

                Else

                    ' Plain numbers keep their sign and are stored as a fixed covariate value.
                    Number = SpecialFunctions.ParseDouble(Temp)
                    cov.CovItem(i).Type = 1
                    cov.CovItem(i).Value = Number

                End If

            Next i

        End Sub

#End Region

#Region "Model"

        ''' <summary>
        ''' Builds the contrast matrix L in a term's Test0 that estimates the term's means:
        ''' class-variable contrasts multiplied through the design mapping, with columns for
        ''' continuous variables zeroed, or a single averaging row for terms without class
        ''' variables; every row is then scaled so its largest entry has absolute value 1.
        ''' </summary>
        Public Sub SetupTermContrast(ByRef Term As Integer, ByRef Mdl As LogLinearModels.MdlModelType)

            ' For a term index outside 1..NumTerms, the L sizes of Terms(Term) are set to zero
            ' before leaving.
            If Term < 1 Or Term > Mdl.NumTerms Then
                ' Free up memory.
                Mdl.Terms(Term).Test0.L.Nrows = 0
                Mdl.Terms(Term).Test0.L.NCols = 0
                Exit Sub
            End If

            ' InitMuContrasts prepares Test0 from the model's H and variable tables before the
            ' class contrasts are copied in.
            Call MixedModelCalculator.InitMuContrasts(Mdl.Terms(Term).Test0, Mdl.H, Mdl.Vars)

            Dim Level As Double
            Dim C As Double(,)
            Dim ok As Integer

            '----------------------------------------------------------------------
            ' Class Variables
            '----------------------------------------------------------------------

            Mdl.Terms(Term).Test0.Name = Mdl.Terms(Term).NameCase

            ' Each class variable's contrast block is placed at the column position k that
            ' FindIndexOf gives for the variable in H.VarId.
            For i = 1 To Mdl.Terms(Term).V.NumClassVars

                Dim v As Integer = Mdl.Terms(Term).V.ClassVarId(i)

                ' k is the position of variable v among the NumMuCols ids of H.
                Dim k As Integer = CorrelationMatrixBuilder.FindIndexOf(Mdl.H.NumMuCols, v, Mdl.H.VarId)

                Mdl.Terms(Term).Test0.C.V(k).Nrows = Mdl.Vars(v).NumMixedContrasts
                Mdl.Terms(Term).Test0.C.V(k).NCols = Mdl.Vars(v).NumLevels

                ' The block is NumMixedContrasts by NumLevels, copied from the variable's
                ' MixedContrast.
                Call MixedModelCalculator.CopyMatrixSubset(Mdl.Terms(Term).Test0.C.V(k).Nrows, Mdl.Terms(Term).Test0.C.V(k).NCols, Mdl.Vars(v).MixedContrast, Mdl.Terms(Term).Test0.L.Nrows, Mdl.Terms(Term).Test0.L.NCols, Mdl.Terms(Term).Test0.C.V(k).X)

            Next i

            If Mdl.Terms(Term).V.NumClassVars > 0 Then

                ' BuildContrastProduct combines the per-variable blocks into C and reports its row
                ' and column counts through L.Nrows and L.NCols.
                Call MixedModelCalculator.BuildContrastProduct(Mdl.NoInt, Mdl.Terms(Term).Test0.C, Mdl.Terms(Term).Test0.L.Nrows, Mdl.Terms(Term).Test0.L.NCols, C)

                ' Now multiply L=C*DMat
                ok = 0

                ' L = C times DMat maps contrasts on cell means onto the NumDfs design columns.
                MatrixPrintHelpers.MultiplyMatricesSum(ok, Mdl.Terms(Term).Test0.L.Nrows, Mdl.Terms(Term).Test0.L.NCols, Mdl.H.NumDfs, C, Mdl.H.DMat, Mdl.Terms(Term).Test0.L.X)

                ' Reset the number of columns to the right size.
                Mdl.Terms(Term).Test0.L.NCols = Mdl.H.NumDfs

                '-------------------------------------------------------------------
                ' Now the continuous variables
                '-------------------------------------------------------------------
                If Mdl.Terms(Term).V.NumContinuousVars > 0 Then

                    ' For a term with continuous variables, a column is zeroed when
                    ' HasContinuousVars returns 0 for that column and term.
                    For x = 1 To Mdl.NumXs

                        ok = 0
                        ' ok is reset before each call and is not read afterwards.
                        If ContinuousOps.HasContinuousVars(ok, Term, x, Mdl) = 0 Then

                            For j = 1 To Mdl.Terms(Term).Test0.L.Nrows
                                Mdl.Terms(Term).Test0.L.X(j, x) = 0.0
                            Next j

                        End If

                    Next x

                Else   ' No continuous variables in term, but there may be other terms with continuous variables

                    ' For a term with no continuous variables, every design column that involves
                    ' any continuous variable is zeroed, so slopes do not enter the class-variable
                    ' means.
                    For x = 1 To Mdl.NumXs

                        ' The check is on the design column's own continuous count, not on the
                        ' term's.
                        If Mdl.df(x).V.NumContinuousVars > 0 Then

                            ' Zero out all of the columns for continuous variables
                            For j = 1 To Mdl.Terms(Term).Test0.L.Nrows
                                Mdl.Terms(Term).Test0.L.X(j, x) = 0.0
                            Next j

                        End If

                    Next x

                End If

            Else

                ' Set to 1 row and NumDfs columns
                Mdl.Terms(Term).Test0.L.Nrows = 1
                ' A term without class variables gets a one-row L across all design columns.
                Mdl.Terms(Term).Test0.L.NCols = Mdl.H.NumDfs

                ' Clear the matrix.
                Mdl.Terms(Term).Test0.L.X = New Double(Mdl.Terms(Term).Test0.L.Nrows, Mdl.Terms(Term).Test0.L.NCols) {}

                ' Get the number of continuous variables
                Dim NumV As Integer = Mdl.Terms(Term).V.NumContinuousVars

                ' Columns with exactly the term's continuous variables get 1/NumLevels, e.g. a
                ' column spread over 4 levels gets 0.25, and after that the term's first design
                ' column is set to 1.
                For x = 1 To Mdl.NumXs

                    If Mdl.df(x).V.NumContinuousVars = NumV Then

                        ' Make sure the same continuous variables are in the columns
                        ok = 0
                        ' CountMatchingCont must match all NumV variables, so a column with the
                        ' same count but different variables is left at zero.
                        If NumV = ContinuousOps.CountMatchingCont(ok, Mdl.df(x).V.ContinuousVarId, Mdl.Terms(Term).V.ContinuousVarId) Then

                            Level = 1.0 / Mdl.df(x).V.NumLevels

                            Mdl.Terms(Term).Test0.L.X(1, x) = Level

                        End If

                    End If

                Next x

                ' Put the last 1 down for the intercept
                Mdl.Terms(Term).Test0.L.X(1, Mdl.Terms(Term).df(1)) = 1.0

            End If

            ' Scale each row by its largest absolute value
            For i = 1 To Mdl.Terms(Term).Test0.L.Nrows

                ' Level ends as the largest absolute entry of row i.
                Level = 0.0

                For x = 1 To Mdl.Terms(Term).Test0.L.NCols

                    If Level < Math.Abs(Mdl.Terms(Term).Test0.L.X(i, x)) Then Level = Math.Abs(Mdl.Terms(Term).Test0.L.X(i, x))

                Next x

                ' All-zero rows and rows already peaking at 1 are left unchanged; otherwise each
                ' entry is divided, e.g. (0.5, -2, 1) becomes (0.25, -1, 0.5).
                If Level <> 0.0 And Level <> 1.0 Then

                    ' Now adjust the level
                    For x = 1 To Mdl.Terms(Term).Test0.L.NCols

                        Mdl.Terms(Term).Test0.L.X(i, x) = Mdl.Terms(Term).Test0.L.X(i, x) / Level

                    Next x

                End If

            Next i

        End Sub

        ''' <summary>
        ''' Parses a term formula into a deduplicated, order-sorted list of terms, each split into
        ''' items matched against the factor list; any error message is left in TermName, so callers
        ''' treat a nonempty TermName as failure and an empty label as zero terms.
        ''' </summary>
        Public Sub ParseEffectsFormula(ByRef Term As MixedModelData.ModelTerm, ByRef NumFactors As Integer, ByRef FactorList As Factors.FactorType())

            ' TermName is cleared first because it doubles as the error message checked at every
            ' stage below.
            Term.TermName = ""
            Term.TermLabel = Trim(Term.TermLabel)
            ' An empty label is not an error; it yields zero terms.
            If Len(Term.TermLabel) = 0 Then
                Term.TermCount = 0
                Exit Sub
            End If

            Dim Level As Integer
            Dim NumRandomNames As Integer = 0
            Dim RandomNames(NumFactors) As String
            Dim VarNames(NumFactors) As String
            Dim VarNos(NumFactors) As Integer
            Dim FixedFlags(NumFactors) As Integer
            Dim VarTypes(NumFactors) As Integer
            Dim NextKey As String
            Dim TermList() As String
            Dim Parts() As String
            Dim Unique() As String
            Dim NumList As Integer
            Dim NumParts As Integer
            Dim NumItems As Integer
            Dim Order As Integer
            Dim MaxOrder As Integer
            Dim k As Integer
            Dim Found As Integer

            ' Factor names are upper-cased so they can be compared with the upper-cased term key.
            For m = 1 To NumFactors
                VarNames(m) = UCase(FactorList(m).VarName)
                VarNos(m) = FactorList(m).Var.VarNo
                FixedFlags(m) = FactorList(m).Fixed
                VarTypes(m) = CInt(FactorList(m).Var.InternalType)
                ' Factors with Fixed = 2 are collected as random names, used below when filtering
                ' interaction items.
                If FactorList(m).Fixed = 2 Then
                    NumRandomNames = NumRandomNames + 1
                    RandomNames(NumRandomNames) = UCase(FactorList(m).VarName)
                End If
            Next m

            ' The key is compared in upper case throughout.
            Term.TermKey = UCase(Term.TermLabel)
            ' A fixed series of string-table substitutions collapses several source tokens onto a
            ' few target tokens; the later code splits terms on token 393449 and joins items
            ' within a term with token 195739.
            Term.TermKey = ListSamples.ReplaceUntilStable(Term.TermKey, StringTable.ReadString(78222), StringTable.ReadString(393449))
            Term.TermKey = ListSamples.ReplaceUntilStable(Term.TermKey, StringTable.ReadString(927947), StringTable.ReadString(244252))
            Term.TermKey = ListSamples.ReplaceUntilStable(Term.TermKey, StringTable.ReadString(1245564), StringTable.ReadString(244252))
            Term.TermKey = ListSamples.ReplaceUntilStable(Term.TermKey, StringTable.ReadString(975553), StringTable.ReadString(195739))
            Term.TermKey = ListSamples.ReplaceUntilStable(Term.TermKey, StringTable.ReadString(1122314), StringTable.ReadString(195739))
            Term.TermKey = ListSamples.ReplaceUntilStable(Term.TermKey, StringTable.ReadString(1245569), StringTable.ReadString(393449))
            Term.TermKey = ListSamples.ReplaceUntilStable(Term.TermKey, StringTable.ReadString(990534), StringTable.ReadString(393449))
            Term.TermKey = ListSamples.ReplaceAll(Term.TermKey, StringTable.ReadString(50523), StringTable.ReadString(393449))
            Term.TermKey = ListSamples.ReplaceUntilStable(Term.TermKey, StringTable.ReadString(1061151), StringTable.ReadString(393449))
            Term.TermKey = ListSamples.ReplaceUntilStable(Term.TermKey, StringTable.ReadString(1061141), StringTable.ReadString(956993))
            Term.TermKey = ListSamples.ReplaceUntilStable(Term.TermKey, StringTable.ReadString(1061146), StringTable.ReadString(956993))

            ' ExpandFormula may report an error through TermName, which ends parsing.
            Term.TermKey = DesignMatrixBuilder2.ExpandFormula(Term.TermKey, Term.TermOrder, Level, Term.TermName)
            ' Parsing stops as soon as any expansion step sets TermName.
            If Len(Term.TermName) > 0 Then Exit Sub

            Term.TermKey = DesignMatrixBuilder2.StripBracketPairs(Term.TermKey)
            ' A negative Level returned by the expansion ends parsing without a message.
            If Level < 0 Then Exit Sub

            ' The key is normalized and stripped of bracket pairs before the repeated expansion.
            Term.TermKey = DesignMatrixBuilder2.NormalizeFormula(Term.TermKey)
            Term.TermKey = DesignMatrixBuilder2.StripBracketPairs(Term.TermKey)

            ' Expand the formula until it no longer changes
            Do
                ' The user can cancel during the expansion loop.
                ChartHelpers.PollForCancel()
                NextKey = DesignMatrixBuilder2.ExtractTerm(Term.TermKey, Term.TermOrder, Level, Term.TermName)
                If Len(Term.TermName) > 0 Then Exit Sub
                NextKey = DesignMatrixBuilder2.StripBracketPairs(NextKey)
                NextKey = DesignMatrixBuilder2.NormalizeFormula(NextKey)
                NextKey = DesignMatrixBuilder2.StripBracketPairs(NextKey)
                ' The loop ends when a pass returns the same key, or when ExtractTerm itself sets
                ' Level to 0 or below.
                If NextKey = Term.TermKey Then Level = 0
                Term.TermKey = NextKey
            Loop While Level > 0

            ' Remove leading and trailing separators
            Do
                ' Leading separators are removed one at a time until the key no longer starts with
                ' one.
                If Left(Term.TermKey, 1) = StringTable.ReadString(393449) Then
                    Term.TermKey = Right(Term.TermKey, Len(Term.TermKey) - 1)
                End If
            Loop While Left(Term.TermKey, 1) = StringTable.ReadString(393449)

            ' Trailing separators are removed the same way.
            Do
                If Right(Term.TermKey, 1) = StringTable.ReadString(393449) Then
                    Term.TermKey = Left(Term.TermKey, Len(Term.TermKey) - 1)
                End If
            Loop While Right(Term.TermKey, 1) = StringTable.ReadString(393449)

            ' Keep the terms up to the maximum order
            ReDim TermList(1)
            ' SplitByAnyChar fills TermList from index 1 and returns the number of terms.
            NumList = SeriesModule.SplitByAnyChar(Term.TermKey, StringTable.ReadString(393449), TermList)
            MaxOrder = 1
            k = 0
            For m = 1 To NumList
                ReDim Parts(1)
                NumParts = SeriesModule.SplitByAnyChar(TermList(m), StringTable.ReadString(195739), Parts)
                ' Terms with more items than TermOrder are dropped, and the kept ones are packed
                ' to the front of TermList.
                If NumParts <= Term.TermOrder Then
                    k = k + 1
                    If NumParts > MaxOrder Then MaxOrder = NumParts
                    ' Only interactions are filtered, and only when random factors exist;
                    ' FilterDuplicateLabels may change NumParts and Parts before the term is
                    ' rejoined.
                    If NumParts > 1 And NumRandomNames > 0 Then
                        Call ModelFitting.FilterDuplicateLabels(NumParts, Parts, NumRandomNames, RandomNames)
                    End If
                    ' The kept term is rebuilt from its items with the item joiner, so its
                    ' spelling after filtering is what gets stored.
                    TermList(k) = Parts(1)
                    For x = 2 To NumParts
                        TermList(k) = TermList(k) & StringTable.ReadString(195739) & Parts(x)
                    Next x
                End If
            Next m
            ' NumList now counts only the kept terms.
            NumList = k

            ' Sort the terms by order
            ReDim Parts(NumList)
            k = 0
            NumParts = 0
            ' The terms are regrouped by order: all single-item terms first, then two-item terms,
            ' and so on, keeping input order within each order, e.g. an interaction followed by
            ' two single items becomes the two single items then the interaction.
            For m = 1 To MaxOrder
                For x = 1 To NumList
                    ' The order is the number of item joiners in the term plus 1.
                    Order = CInt(DesignMatrixBuilder2.CountOccurrences(TermList(x), StringTable.ReadString(195739), MaxOrder) + 1)
                    If Order = m And Order <= Term.TermOrder Then
                        k = k + 1
                        ' NumParts ends as the count of first-order terms, but it is reused for
                        ' item counts below.
                        If m = 1 Then NumParts = k
                        Parts(k) = TermList(x)
                    End If
                Next x
            Next m

            ' Remove duplicate terms
            ReDim Unique(NumList)
            ' The first term is always kept; later ones are kept only when no earlier kept term
            ' has exactly the same text, e.g. three terms with the second repeating the first
            ' leave two.
            k = 1
            Unique(k) = Parts(k)
            For m = 2 To NumList
                Found = 0
                For n = 1 To k
                    ' The comparison is exact string equality, so items in another order count as
                    ' a different term.
                    If Parts(m) = Unique(n) Then
                        Found = 1
                        Exit For
                    End If
                Next n
                If Found = 0 Then
                    k = k + 1
                    Unique(k) = Parts(m)
                End If
            Next m
            NumList = k

            ChartHelpers.PollForCancel()

            ' TermItems gets one entry per unique term, with index 0 unused.
            Term.TermCount = NumList
            Term.TermItems = New MixedModelData.LevelInfo(Term.TermCount) {}

            ' TermKey is rebuilt from the unique terms with the term separator, replacing the
            ' expanded key.
            For m = 1 To NumList

                If m = 1 Then
                    Term.TermKey = Unique(m)
                Else
                    Term.TermKey = Term.TermKey & StringTable.ReadString(393449) & Unique(m)
                End If

                ' Each unique term is split into its items using the item joiner.
                NumItems = SeriesModule.SplitByAnyChar(Unique(m), StringTable.ReadString(195739), Parts)

                With Term.TermItems(m)

                    .LevelCount = NumItems
                    .Items = New MixedModelData.ItemInfo(NumItems) {}

                    For x = 1 To NumItems

                        .Items(x).ItemName = Trim(Parts(x))

                        ' Every factor is checked, so if two factors share a name the last one
                        ' wins.
                        For k = 1 To NumFactors
                            If VarNames(k) = .Items(x).ItemName Then
                                .Items(x).ItemIndex = VarNos(k)
                                .Items(x).ItemLength = FixedFlags(k)
                                .Items(x).ItemFlags = VarTypes(k)
                            End If
                        Next k

                        ' An item still having ItemLength 0 after the search means no factor with
                        ' a nonzero Fixed flag matched it; the message names the item and parsing
                        ' stops with TermItems partly filled.
                        If .Items(x).ItemLength = 0 Then
                            Term.TermName = StringTable.ReadString(149670) & .Items(x).ItemName & StringTable.ReadString(1245574)
                            Exit Sub
                        End If

                    Next x

                End With

            Next m

            ' The final key is trimmed and upper-cased.
            Term.TermKey = UCase(Trim(Term.TermKey))

        End Sub

        ''' <summary>
        ''' Sets the setup dimensions and index tables used for the model matrices: MC columns, the
        ''' identity index vector, and the IR/IC tables that map each (row, column) pair to a
        ''' triangular position.
        ''' </summary>
        Public Sub SetupDimensions(ByRef M As MixedModelData.ModelState, ByRef P As ZENDEZO.PanelFrm)

            Dim i As Integer
            Dim Col As Integer

            With M.Setup

                ' With an intercept (NoInt = 0) MC equals NumXs; without one an extra column is
                ' added, e.g. 4 design columns give MC = 4 or 5.
                If .Mdl.NoInt = 0 Then
                    .MC = .Mdl.NumXs
                Else
                    .MC = .Mdl.NumXs + 1
                End If

                ' NX and NAX are one less than MC, and NAX1 and MCY return to MC.
                .NX = .MC - 1
                .NAX = .NX
                .MCY = .MC
                .NAX1 = .NAX + 1

                ' The identity vector .i maps position k to k for k = 1..NAX1, with slot 0 left at
                ' 0.
                .i = New Integer(.NAX1) {}
                For i = 1 To .NAX1
                    .i(i) = i
                Next i

                ' MapTriangularIndexSafe sets the largest row and column indexes for an MC by MC
                ' triangular layout.
                Call MatrixPrintHelpers.MapTriangularIndexSafe(.MC, .MC, .MaxRIndex, .MaxCIndex)

                .IC = New Integer(.MC, .MC) {}
                .IR = New Integer(.MC, .MC) {}

                ' Both tables cover indexes 0..MC, and each cell holds the row and column that
                ' MapTriangularIndex gives for (g, j).
                For g = 0 To .MC
                    For j = 0 To .MC
                        Call MatrixPrintHelpers.MapTriangularIndex(g, j, i, Col)
                        .IR(g, j) = i
                        .IC(g, j) = Col
                    Next j
                Next g

            End With

        End Sub

#End Region

#Region "Cmatrix"

        ''' <summary>
        ''' Adds FactorIn times row RowIn of Cin into row RowOut of Cout across Cout's columns; a
        ''' zero factor leaves Cout untouched, and Cin must have at least Cout.NCols columns.
        ''' </summary>
        Public Sub AddScaledDetailRow(ByRef FactorIn As Double, ByRef RowOut As Integer, ByRef RowIn As Integer,
                                      ByRef Cout As LogLinearModels.CDetailType, ByRef Cin As LogLinearModels.CDetailType)

            '  Add FactorIn times row RowIn of Cin onto row RowOut of Cout

            If FactorIn = 0.0 Then Exit Sub

            ' Example: factor 2, Cin row (1, 0, 3) and Cout row (1, 1, 1) give (3, 1, 7).
            For c = 1 To Cout.NCols

                Cout.X(RowOut, c) = Cout.X(RowOut, c) + FactorIn * Cin.X(RowIn, c)

            Next c

        End Sub

#End Region

#Region "R Matrix"

        ''' <summary>
        ''' ROKay stays 1 when every R matrix is acceptable and drops to 0 at the first permutation
        ''' whose R determinant is negative.
        ''' </summary>
        Public Sub ValidatePoolRoots(ByRef P As MixedModelData.MxM_PoolType)

            '-------------------------------------------------------------------------
            ' Build the R matrix of each permutation and check that its
            ' determinant is not negative.
            '-------------------------------------------------------------------------
            P.ROKay = 1

            Dim g As Integer
            Dim Si As Integer  ' structure of the j^th repeated measure
            Dim RDet As Double
            Dim UpperTriangle As Double(,)
            Dim Rank As Integer

            ' Each permutation is one combination of repeated-statement groups, so each needs its
            ' own R matrix.
            For i = 1 To P.NumPerms

                ' ReDim clears RMat, so the repeated contributions below are summed from zero.
                ReDim P.Perm(i).RMat(P.RDim, P.RDim)

                For j = 1 To P.NumRepeated

                    ' Find the group of the repeated statement in this permutation
                    g = P.Perm(i).Grp(j)
                    ' The group's pattern code tells AccumulateReplicateMatrix how to build that
                    ' statement's covariance block.
                    Si = P.ParmR(j).Grp(g).Pattern

                    ' Add the covariance of the repeated term
                    Call MixedModelKernel.AccumulateReplicateMatrix(P.RDim, Si, P.Perm(i), P.ParmR(j).Grp(g))

                Next j

                ' When every repeated pattern is diagonal (RAllDiag = 1), the determinant check is
                ' skipped.
                If P.RAllDiag = 0 Then

                    Dim Flag As Integer = 0
                    Call MatrixPrintHelpers.InvertWithRank(Flag, P.Perm(i).RMat, UpperTriangle, P.RDim, RDet, Rank, P.Azero)
                    ' A negative determinant stops the scan, so later permutations keep their RMat
                    ' from earlier calls.
                    If RDet < 0.0 Then
                        ' Indication of an incomplete R Matrix.
                        P.ROKay = 0
                        Exit Sub
                    End If

                End If

            Next i

        End Sub

        ''' <summary>
        ''' Prepares pool 0 from the model: unit scale and weights, a template parameter layout for
        ''' each repeated statement cloned to each of its groups, the table of group permutations
        ''' with each block row mapped to one, and copies of the random groups with ParmG storage
        ''' per level.
        ''' </summary>
        Public Sub InitializeModelPools(ByRef m As MixedModelData.ModelState)

            Dim Scale0 As Double
            Dim PermTable(,) As Integer
            Dim IGrps() As Integer
            Dim Gu As Integer
            Dim Index1 As Integer
            Dim PermId As Integer
            Dim NumPerms As Integer
            Dim ok As Integer
            Dim z As Integer

            ' Scale and every design-column weight start at 1.
            m.Scale = 1.0
            ReDim m.XWeights(m.Model.NumXs)
            For i = 1 To m.Model.NumXs
                m.XWeights(i) = 1.0
            Next i

            Scale0 = m.InitialScale

            ' Pool 0 takes the R dimension, zero tolerance and repeated count that
            ' ValidatePoolRoots and the derivative code read from the pool.
            m.Pools(0).RDim = m.RDim
            m.Pools(0).Azero = m.ZeroTolerance
            m.Pools(0).NumRepeated = m.NumRepeated

            ' ParmR has one entry per repeated statement, and G collects each statement's group
            ' count for the permutation table.
            ReDim m.Pools(0).ParmR(m.NumRepeated)
            Dim G(m.NumRepeated) As Integer

            ' RAllDiag starts at 1 and drops to 0 as soon as any pattern other than 1 is seen.
            m.Pools(0).RAllDiag = 1
            m.Pools(0).ROKay = 1

            ' Traverse thru the repeated variables and set the model of the group data
            For m2 = 1 To m.NumRepeated

                With m.Pools(0).ParmR(m2)

                    ' Set the model details.
                    .Rp = m.Repeated(m2).Clone

                    ' A grouping variable with no levels is treated as one group, so each
                    ' statement has at least one group.
                    .NGrps = .Rp.GroupVar.NumLevels

                    If .NGrps = 0 Then .NGrps = 1

                    G(m2) = .NGrps

                    ReDim m.Pools(0).ParmR(m2).Grp(.NGrps)

                    ' Set the specifics for the groups.
                    With m.Pools(0).ParmR(m2).Grp(0)

                        .RDim = m.RDim
                        .Pattern = m.Repeated(m2).Pattern
                        ' Pattern 1 is the only pattern with no correlation parameters.
                        If .Pattern <> 1 Then m.Pools(0).RAllDiag = 0
                        ' The variance count is RDim for Heterogeneous = 1 and 1 for Heterogeneous
                        ' = 0, e.g. RDim = 4 gives 4 or 1; Math.Abs keeps it non-negative.
                        .Hetero = Math.Abs(m.Repeated(m2).Heterogeneous * m.RDim)
                        If .Hetero = 0 Then .Hetero = 1

                        ' The number of correlation parameters depends only on the pattern; all
                        ' patterns except unknown codes use Hetero variances.
                        Select Case .Pattern

                            Case Is = 1
                                .NCorr = 0
                                .NDiag = .Hetero
                            Case Is = 2
                                .NCorr = 1
                                .NDiag = .Hetero
                            Case Is = 3
                                .NCorr = 1
                                .NDiag = .Hetero
                            Case Is = 4
                                .NCorr = 1
                                .NDiag = .Hetero
                            Case Is = 5
                                ' Pattern 5 has RDim - 1 correlations, e.g. 3 for RDim = 4.
                                .NCorr = .RDim - 1
                                .NDiag = .Hetero
                            Case Is = 6
                                .NCorr = 1
                                .NDiag = .Hetero
                            Case Is = 7
                                .NCorr = 2
                                .NDiag = .Hetero
                            Case Is = 8
                                .NCorr = 3
                                .NDiag = .Hetero
                            Case Is = 9
                                .NCorr = 4
                                .NDiag = .Hetero
                            Case 10, 11, 12, 13
                                .NCorr = 1
                                .NDiag = .Hetero
                            Case Is = 14
                                ' Pattern 14 has one correlation per unordered pair of positions,
                                ' e.g. RDim = 4 gives 4 * 3 / 2 = 6; the product of consecutive
                                ' integers is even, so the division is exact.
                                .NCorr = m.RDim * (m.RDim - 1) / 2
                                .NDiag = .Hetero
                            ' Unknown pattern codes get no parameters at all.
                            Case Else
                                .NDiag = 0
                                .NCorr = 0

                        End Select

                        ' Slot 0 is the template whose value arrays and parameter-list arrays are
                        ' sized by the counts above.
                        ReDim m.Pools(0).ParmR(m2).Grp(0).Diag(.NDiag)
                        ReDim m.Pools(0).ParmR(m2).Grp(0).Corr(.NCorr)

                        ReDim m.Pools(0).ParmR(m2).Grp(0).PListDiag(.NDiag)
                        ReDim m.Pools(0).ParmR(m2).Grp(0).PListCorr(.NCorr)

                    End With

                    ' Each group receives its own clone of the template, so groups can later hold
                    ' different values.
                    For i = 1 To .NGrps
                        .Grp(i) = .Grp(0).Clone
                    Next i

                End With

            Next m2

            ' Set the permutations of the groups.
            With m.Pools(0)

                ' BuildCombinationIndex gives the permutation count and PermTable(statement,
                ' permutation), the group each statement takes in each permutation.
                Call CorrelationMatrixBuilder.BuildCombinationIndex(m.NumRepeated, G, .NumPerms, PermTable)

                NumPerms = .NumPerms

                ' Allocate the individual permutations.
                ReDim m.Pools(0).Perm(.NumPerms)
                ' Each permutation copies its column of PermTable into its Grp array.
                For p = 1 To .NumPerms

                    ReDim m.Pools(0).Perm(p).Grp(m.NumRepeated)

                    For m2 = 1 To m.NumRepeated
                        m.Pools(0).Perm(p).Grp(m2) = PermTable(m2, p)
                    Next m2

                Next p

            End With

            ' Set the permutation index of each row of the blocks
            For g1 = 1 To m.NumBlocks

                ' BlockId is used as the number of rows in the block, and BlockStart gets one
                ' permutation id per row.
                Gu = m.Blocks(g1).BlockId
                ReDim m.Blocks(g1).BlockStart(Gu)

                ReDim IGrps(m.NumRepeated)

                For g12 = 1 To Gu

                    Index1 = m.Blocks(g1).BlockRows(g12)

                    For p12 = 1 To m.NumRepeated
                        ' The row's raw level of each repeated grouping variable is read as the
                        ' group it belongs to.
                        IGrps(p12) = m.Rows(Index1).Levels(m.Repeated(p12).GroupVar.IRawPos)
                    Next p12

                    ' Match this with a pattern in the permutations
                    PermId = 0
                    ' The first permutation whose groups equal the row's groups for every
                    ' statement is chosen.
                    For p = 1 To NumPerms

                        ok = 0

                        For z = 1 To m.NumRepeated
                            If IGrps(z) <> PermTable(z, p) Then
                                ok = 1
                                Exit For
                            End If
                        Next z

                        If ok = 0 Then
                            PermId = p
                            Exit For
                        End If

                    Next p

                    ' Rows whose level combination matches no permutation fall back to permutation
                    ' 1.
                    If PermId = 0 Then PermId = 1
                    m.Rows(Index1).PermIndex = PermId
                    m.Blocks(g1).BlockStart(g12) = PermId

                Next g12

            Next g1

            '-----------------------------------------------------------------------------
            ' Now copy the G structures of the grouping factors.

            ReDim m.Pools(0).GR(m.NumRandom)

            ' Each pool random group starts as a copy of the model's random group, with N set to
            ' its G dimension.
            For g1 = 1 To m.NumRandom

                m.Pools(0).GR(g1) = m.RandomGroups(g1).Clone
                m.Pools(0).GR(g1).N = m.RandomGroups(g1).GDim

                ReDim m.Pools(0).GR(g1).Grp(m.RandomGroups(g1).NumGrpLevels)
                Dim Nz As Integer = m.RandomGroups(g1).GDim

                ' ParmG is allocated per level, sized by NumGU, only for factors with design
                ' columns.
                If Nz > 0 Then

                    For gp = 1 To m.RandomGroups(g1).NumGrpLevels

                        ReDim m.Pools(0).GR(g1).Grp(gp).ParmG(m.RandomGroups(g1).NumGU)

                    Next gp

                End If

            Next g1

        End Sub

#End Region

#Region "Functions"

        ''' <summary>
        ''' Draws a random perturbation whose magnitude is at least 0.4, for use as a nonzero random
        ''' step.
        ''' </summary>
        Public Function NextRandomPerturbation() As Double
            ' Return a number between -1.0 and -0.4 or between 0.4 and 1.0

            Dim X As Double

            ' Assuming NextUniform returns values in [0, 1), X starts in [0, 1.2).
            X = TextBuilder.NextUniform() * 1.2

            ' Values above 0.6 shift down by 0.2 into (0.4, 1.0); the rest shift down by 1 into
            ' [-1.0, -0.4], e.g. 0.9 gives 0.7 and 0.3 gives -0.7.
            If X > 0.6 Then
                X = X - 0.2
            Else
                X = X - 1.0
            End If

            Return X

        End Function

        ''' <summary>
        ''' Picks two random indexes in 1..Nc that differ from Except1, Except2 and each other; with
        ''' fewer than 4 categories both are 1.
        ''' </summary>
        Public Sub PickDistinctIndexes(ByRef Nc As Integer, ByRef Except1 As Integer, ByRef Except2 As Integer,
                                       ByRef T1 As Integer, ByRef T2 As Integer)
            Dim Nt As Integer = 100
            Dim i As Integer
            Dim t As Integer
            Dim Z As Integer

            ' With fewer than 4 values there may be no two indexes left after removing the
            ' exceptions, so the first index is returned twice.
            If Nc < 4 Then

                ' Too few categories: use the first one
                T1 = 1
                T2 = 1

            Else
                ' Up to 100 draws are made, and if none qualifies the last draw is kept anyway.
                For i = 1 To Nt

                    ' Int(u * Nc) + 1 maps a uniform draw to 1..Nc, e.g. Nc = 5 and u = 0.43 give
                    ' Int(2.15) + 1 = 3.
                    t = CInt(Int(TextBuilder.NextUniform() * Nc) + 1)
                    If t <> Except1 AndAlso t <> Except2 Then Exit For

                Next i

                ' The second index must also differ from the first.
                For i = 1 To Nt

                    Z = CInt(Int(TextBuilder.NextUniform() * Nc) + 1)

                    If Z <> Except1 AndAlso Z <> Except2 AndAlso Z <> t Then Exit For

                Next i

                ' T1 and T2 are written only here, after both searches.
                T1 = t
                T2 = Z

            End If

        End Sub

        ''' <summary>
        ''' Maps a parameter between its natural scale and an unconstrained scale: kind 0 is
        ''' log((1+r)/(1-r)) for correlations, kind 1 the logit, kind 2 the logarithm, kind 3 the
        ''' identity and kind 4 a floor at a small positive value; Direction 0 maps back to the
        ''' natural scale.
        ''' </summary>
        Public Function TransformParameter(ByRef Kind As Integer, ByRef Direction As Integer, ByRef Value As Double) As Double

            ' Direction 0 maps a transformed value back; any other direction transforms it.
            Dim Ex As Double
            ' Exponents are capped at 70, so exp never overflows when mapping back; out-of-range
            ' natural values map to plus or minus 70.
            Dim Limit As Double = 70.0
            Dim Result As Double
            Dim Prob As Double
            Dim Corr As Double
            Dim T As Double
            Dim Pos As Double

            Select Case Kind

                ' Mapping back gives (e^t - 1)/(e^t + 1), which lies in (-1, 1); e.g. t = ln 3
                ' gives (3 - 1)/(3 + 1) = 0.5.
                Case 0
                    If Direction = 0 Then
                        T = Value
                        ' Only large positive t is capped; large negative t makes e^t vanish and
                        ' the result tends to -1.
                        If T > Limit Then T = Limit
                        Ex = Math.Exp(T)
                        Corr = (Ex - 1.0) / (Ex + 1.0)
                        Result = Corr
                    Else
                        ' Correlations at or beyond plus or minus 1 map to plus or minus 70
                        ' instead of an infinite log.
                        Corr = Value
                        If Corr <= -1.0 Then
                            T = -Limit
                        ElseIf Corr >= 1.0 Then
                            T = Limit
                        Else
                            T = Math.Log((1.0 + Corr) / (1.0 - Corr))
                        End If
                        Result = T
                    End If

                ' Mapping back gives the logistic value e^t/(e^t + 1), e.g. t = ln 3 gives 0.75.
                Case 1
                    If Direction = 0 Then
                        T = Value
                        If T > Limit Then T = Limit
                        Ex = Math.Exp(T)
                        Prob = Ex / (Ex + 1.0)
                        Result = Prob
                    Else
                        ' Probabilities at 0 or below and at 1 or above map to -70 and 70.
                        Prob = Value
                        If Prob <= 0.0 Then
                            T = -Limit
                        ElseIf Prob >= 1.0 Then
                            T = Limit
                        Else
                            T = Math.Log(Prob / (1.0 - Prob))
                        End If
                        Result = T
                    End If

                ' Mapping back is exp(t), always positive, e.g. t = ln 4 gives 4.
                Case 2
                    If Direction = 0 Then
                        T = Value
                        If T > Limit Then T = Limit
                        Pos = Math.Exp(T)
                        Result = Pos
                    Else
                        Pos = Value
                        ' A variance at or below zero is given -600, whose exponential is positive
                        ' but negligibly small.
                        If Pos <= 0.0 Then
                            T = -600.0
                        Else
                            T = Math.Log(Pos)
                        End If
                        Result = T
                    End If

                ' Kind 3 returns the value unchanged in both directions.
                Case 3
                    Result = Value

                ' Kind 4 ignores Direction: negative values become 0.00001 and others pass
                ' through, so the result is always positive or zero.
                Case 4
                    If Value < 0.0 Then
                        Pos = 0.00001
                    Else
                        Pos = Value
                    End If
                    Result = Math.Abs(Pos)

            End Select

            Return Result

        End Function

#End Region

#Region "Z matrix"

        ''' <summary>
        ''' Forms, for every random factor and each of its G parameters, the matrix product of the
        ''' factor's dense Z block with the parameter's GD matrix, stored in XVi(factor, parameter);
        ''' XVi has the layout that ComputeDerivativeMatrices indexes as XV(GroupIndex, GuIndex).
        ''' </summary>
        Public Sub BuildZMatrices(ByRef M As MixedModelData.ModelState, ByRef S As MixedModelData.MxM_SDataType, ByRef XVi As MatrixPrintHelpers.MatrixType(,))

            ' nr = number of rows
            Dim nr As Integer = S.Ni
            Dim NumGParm As Integer = 0

            '---------------------------------------------------------------------------
            ' Get the largest number of G parameters of the grouping factors.
            For iGU = 1 To M.NumRandom
                ' The second dimension of XVi is the largest NumGU over all random factors, so
                ' factors with fewer parameters leave trailing cells unused.
                If NumGParm < M.RandomGroups(iGU).NumGU Then NumGParm = M.RandomGroups(iGU).NumGU
            Next

            ' ReDim discards any matrices left in XVi from a previous call.
            ReDim XVi(M.NumRandom, NumGParm)

            For j = 1 To M.NumRandom

                Dim Ngu As Integer = M.RandomGroups(j).NumGU
                Dim NumXs As Integer = M.GroupModels(j).NumXs

                Dim Zr50_XBase(,) As Double
                ' A fresh dense nr by NumXs matrix is built per factor so that positions absent
                ' from the sparse lists stay zero.
                ReDim Zr50_XBase(nr, NumXs)

                ' Set the Z(r,i) matrix
                For iX = 1 To nr

                    With S.Zr(iX).H(j)

                        ' The sparse list of each row, produced by ComputeDesignValues with X0 =
                        ' 1, gives column positions .i(p) and values .Z(p) for that factor.
                        For p = 1 To .N
                            Zr50_XBase(iX, .i(p)) = .Z(p)
                        Next p

                    End With

                Next iX

                For G = 1 To Ngu

                    ' TripleProductSkipZero combines Z with the parameter's GD data into XVi(j,
                    ' G).Data; every GU index from 1 to NumGU gets one product.
                    Call MatrixPrintHelpers.TripleProductSkipZero(nr, NumXs, Zr50_XBase, M.RandomGroups(j).GD(G).Data, XVi(j, G).Data)

                Next G

            Next j

        End Sub

        ''' <summary>
        ''' Computes the design values of row h: with X0 = 0 the fixed-effect columns followed by
        ''' the response, and with X0 = 1 the random-factor columns of all factors together plus a
        ''' sparse per-factor list of nonzero values in Cmd.
        ''' </summary>
        Public Sub ComputeDesignValues(ByRef X0 As Integer, ByRef h As Integer, ByRef M As MixedModelData.ModelState, ByRef Z As Double(),
                                       ByRef Cmd As MixedModelData.MxM_ZrType)

            ' This procedure sets the design values of the h^th row

            Dim XX() As Object
            Dim Prod As Double
            Dim lv As Double

            Select Case X0

                Case 0  ' design matrix

                    Dim n As Integer = 0

                    ' Z is sized for every design column plus the response, but values are packed
                    ' over active columns only, so inactive columns shift later values left.
                    ReDim Z(M.Model.NumXs + 1)

                    For g = 1 To M.Model.NumXs

                        ' Only active columns produce a value.
                        If M.Model.df(g).Active = 1 Then

                            n = n + 1

                            ' Is this a constant
                            If M.Model.df(g).NumVars = 0 Then

                                ' A column with no variables is the intercept and always gets 1.
                                Z(n) = 1.0

                            Else

                                For j = 1 To M.Model.df(g).NumVars

                                    ' Get the variable id.
                                    Dim v As Integer = M.Model.df(g).VarId(j)

                                    ' A variable with at most one level is treated as continuous
                                    ' and contributes the row's value; others contribute the
                                    ' contrast coefficient for the column's level at the row's
                                    ' level, whose index is offset by NumNXVars.
                                    If M.Model.Vars(v).NumLevels <= 1 Then

                                        ' Continuous variable
                                        If j = 1 Then
                                            Prod = M.Rows(h).Values(v)
                                        Else
                                            Prod = Prod * M.Rows(h).Values(v)
                                        End If

                                    Else

                                        ' Class variable
                                        lv = M.Model.Vars(v).Contrast(M.Model.df(g).Lvl(j), M.Rows(h).Levels(v - M.Setup.NumNXVars))
                                        ' The column value is the product over its variables, e.g.
                                        ' a class contrast of 1 times a continuous value of 2.5
                                        ' gives 2.5.
                                        If j = 1 Then
                                            Prod = lv
                                        Else
                                            Prod = Prod * lv
                                        End If

                                    End If

                                Next j

                                ' The product is stored at the packed position n.
                                Z(n) = Prod

                            End If

                        End If

                    Next g

                    ' The response value of the row
                    Z(M.Model.NumXs + 1) = M.Rows(h).Values(0)

                ' The random-factor design values use the same product rule as the fixed part,
                ' applied to each random factor's own model.
                Case 1  ' -------------------------------------------------------------

                    ' design values of all of the grouping factors.

                    Dim n As Integer = 0

                    ' Z holds all random-factor columns end to end, so n keeps counting across
                    ' factors while k restarts for each factor.
                    ReDim Z(M.TotalXs + 1)
                    ReDim XX(M.NumRandom)
                    ReDim Cmd.H(M.NumRandom)

                    ' Each factor's sparse list starts with room for all its columns and is
                    ' trimmed after the loop.
                    For g = 1 To M.NumRandom

                        Dim Nx As Integer = M.GroupModels(g).NumXs
                        ReDim Cmd.H(g).Z(Nx)
                        ReDim Cmd.H(g).i(Nx)
                        ' k is the column position within the factor among active columns, which
                        ' is the index BuildZMatrices uses for its dense Z.
                        Dim k As Integer = 0
                        Dim p As Integer = 0

                        For j = 1 To Nx

                            If M.GroupModels(g).df(j).Active = 1 Then

                                n = n + 1
                                k = k + 1

                                ' Is this a constant
                                If M.GroupModels(g).df(j).NumVars = 0 Then

                                    ' Constant columns go into Z and into the sparse list in
                                    ' Cmd.H(g), alongside the nonzero products built below.
                                    Z(n) = 1.0
                                    ' Intercept columns are always listed, even though they take
                                    ' no product.
                                    p = p + 1
                                    Cmd.H(g).Z(p) = 1.0
                                    Cmd.H(g).i(p) = k
                                    Cmd.H(g).N = p

                                Else

                                    For i = 1 To M.GroupModels(g).df(j).NumVars

                                        ' Get the variable id
                                        Dim v As Integer = M.GroupModels(g).df(j).VarId(i)

                                        ' The same continuous-versus-class rule is applied using
                                        ' the random factor's own variable table.
                                        If M.GroupModels(g).Vars(v).NumLevels <= 1 Then

                                            ' Continuous variable
                                            If i = 1 Then
                                                Prod = M.Rows(h).Values(v)
                                            Else
                                                Prod = Prod * M.Rows(h).Values(v)
                                            End If

                                        Else

                                            ' Class variable
                                            lv = M.GroupModels(g).Vars(v).Contrast(M.GroupModels(g).df(j).Lvl(i), M.Rows(h).Levels(v - M.Setup.NumNXVars))

                                            If i = 1 Then
                                                Prod = lv
                                            Else
                                                Prod = Prod * lv
                                            End If

                                        End If

                                    Next i

                                    ' Only nonzero products enter the sparse list; N is updated
                                    ' only when an entry is added.
                                    If Prod <> 0.0 Then
                                        p = p + 1
                                        Cmd.H(g).Z(p) = Prod
                                        Cmd.H(g).i(p) = k
                                        Cmd.H(g).N = p
                                    End If

                                    ' Zero products are still written to the dense Z so positions
                                    ' stay aligned.
                                    Z(n) = Prod

                                End If

                            End If

                        Next j

                        ' Re-dimension the sparse arrays...
                        ReDim Preserve Cmd.H(g).Z(p)
                        ' Trimming to p leaves arrays whose last index is the number of stored
                        ' nonzero entries.
                        ReDim Preserve Cmd.H(g).i(p)

                    Next g

            End Select

        End Sub

#End Region

    End Module
End Namespace
