' Turns filtered data rows into a fitted mixed model with random effects and repeated-measures
' covariance structures. Rows are read and grouped by subject in time order. The fixed and random
' effect term strings are parsed into terms and design columns, and the covariance parameters are
' numbered into one shared parameter list. One design record per subject is then written to a data
' file that the fitting step reopens. For each of the pattern codes 1 to 14, a repeated group's
' covariance matrix is built from its variance and correlation parameters, either as plain numbers
' or as per-element records of first and second partial derivatives. Most results live on the
' shared ModelState, so the steps depend on each other: list positions stored in PListDiag and
' PListCorr are read back when derivative records are built, and failures are passed on through
' FormError and ErrorMessage for the caller to check.
#Region "Imports"

Imports System.Math

#End Region

Namespace Reporting
''' <summary>
''' The module has no fields of its own. Every routine works only through its arguments, most of
''' them ByRef, so results reach the caller by changing the ModelState, the model or the arrays
''' passed in. The order of calls is set by which fields each routine expects an earlier one to have
''' filled.
''' </summary>
Module CorrelationMatrixBuilder

    ''' <summary>
    ''' Builds the L matrix of one least-squares-means test for a term by combining the LSMean L
    ''' matrices of the term's design columns, each weighted by a coefficient. With one factor,
    ''' coefs is indexed by the term's design columns. With two factors, coefs first holds one
    ''' coefficient per level of the compared variable and is then expanded in place to one per
    ''' design column, so the caller's array is replaced. Any other numFactors value leaves the test
    ''' untouched.
    ''' </summary>
    Public Sub BuildTermContrast(ByRef numFactors As Integer, ByRef testRow As Integer, ByRef lsIndex As Integer, ByRef termId As Integer, ByRef coefs As Double(), ByRef model As LogLinearModels.MdlModelType)

        '*************************************************************************************
        '*  Purpose: Calculate least squares means - for one term
        '*************************************************************************************
        Dim held() As Double
        Dim dfNo, dfId, x, y As Integer
        ' nd is the number of design columns of the term. Both branches walk the term's df list
        ' from 1 to nd, so coefs must have at least nd entries by the time that loop runs.
        Dim nd As Integer = model.Terms(termId).NumDF
        Select Case numFactors
            Case 1
                '   ****************************
                '   ONE WAY ANOVA
                '   ****************************
                model.Terms(termId).Test(testRow, lsIndex).L.Nrows = 1
                ' The test matrix is one row spanning every design column of the whole model, not
                ' only this term's, so entries for other terms' columns stay zero after the ReDim
                ' that follows.
                model.Terms(termId).Test(testRow, lsIndex).L.NCols = model.NumXs
                ' ReDim without Preserve discards any earlier contents, so each call starts the
                ' test from a zero matrix. The bounds include index 0 in both dimensions.
                ReDim model.Terms(termId).Test(testRow, lsIndex).L.X(model.Terms(termId).Test(testRow, lsIndex).L.Nrows, model.Terms(termId).Test(testRow, lsIndex).L.NCols)
                For dfNo = 1 To nd
                    ' dfId maps the term's local column number to the model-wide df index, which
                    ' is the index LSMean is stored under.
                    dfId = model.Terms(termId).df(dfNo)
                    ' Each design column contributes its own LSMean L scaled by coefs(dfNo). With
                    ' coefficients 1 and -1 on two columns and 0 elsewhere, the result compares
                    ' those two means.
                    MixedModelBuilder.AddScaledDetailRow(coefs(dfNo), 1, 1, model.Terms(termId).Test(testRow, lsIndex).L, model.df(dfId).LSMean(lsIndex).L)
                Next dfNo

            Case 2
                '   ****************************
                '   TWO WAY ANOVA
                '   ****************************
                Dim cIn As Integer = model.Terms(termId).TestInfo.V1
                ' cIn is the position within the term of the variable whose levels are compared,
                ' and cOut is the position of the variable held fixed. outLevel is the level of
                ' cOut at which the comparison is made. All three come from the term's TestInfo.
                Dim cOut As Integer = model.Terms(termId).TestInfo.V2
                Dim outLevel As Integer = model.Terms(termId).TestInfo.Level2
                Dim id1 As Integer = model.Terms(termId).VarId(cIn)
                Dim id2 As Integer = model.Terms(termId).VarId(cOut)
                ' nf sizes the expanded coefficient array from the term's V level count. ncIn is
                ' the number of levels of the compared variable and fixes how many incoming
                ' coefficients are kept.
                Dim nf As Integer = model.Terms(termId).V.NumLevels
                Dim ncIn As Integer = model.Vars(id1).NumLevels
                Dim ncOut As Integer = model.Vars(id2).NumLevels
                ' The incoming coefficients are copied out because coefs is about to be
                ' reallocated. held(level) keeps one weight per level of the compared variable.
                ReDim held(ncIn)
                For y = 1 To ncIn
                    held(y) = coefs(y)
                Next y
                ' Reallocating zeroes every entry, so design columns at other levels of the held
                ' variable get weight zero. Because coefs is ByRef, the caller sees this expanded
                ' array after the call returns.
                ReDim coefs(nf)
                For x = 1 To nf
                    ' Worked example: the compared variable has 3 levels with coefficients 1, -1,
                    ' 0, and the held variable is fixed at level 2. A design column whose levels
                    ' are cIn = 2 and cOut = 2 gets held(2) = -1. A column with cOut = 1 keeps 0,
                    ' so only cells at outLevel enter the contrast.
                    If model.df(model.Terms(termId).df(x)).Lvl(cOut) = outLevel Then
                        coefs(x) = held(model.df(model.Terms(termId).df(x)).Lvl(cIn))
                    End If
                Next x
                model.Terms(termId).Test(testRow, lsIndex).L.Nrows = 1
                model.Terms(termId).Test(testRow, lsIndex).L.NCols = model.NumXs
                ReDim model.Terms(termId).Test(testRow, lsIndex).L.X(model.Terms(termId).Test(testRow, lsIndex).L.Nrows, model.Terms(termId).Test(testRow, lsIndex).L.NCols)
                ' This is the same accumulation as the one-factor case, now using the expanded
                ' per-column coefficients and reading the model-wide df index inline.
                For dfNo = 1 To nd
                    MixedModelBuilder.AddScaledDetailRow(coefs(dfNo), 1, 1, model.Terms(termId).Test(testRow, lsIndex).L, model.df(model.Terms(termId).df(dfNo)).LSMean(lsIndex).L)
                Next dfNo
        End Select

    End Sub

    ''' <summary>
    ''' Returns -1 when value lies within 1E-10 of the nearest integer and 0 otherwise (the Integer
    ''' forms of True and False), so callers test the result against 0. CInt rounds to the nearest
    ''' integer, sending halves to the even neighbour. So 2.9999999999999 gives -1, while 2.5 gives
    ''' 0 because it is 0.5 from 2. PowerSafe uses this test to choose between repeated
    ''' multiplication and the ^ operator.
    ''' </summary>
    Public Function IsWholeNumber(ByRef value As Double) As Integer

        '*************************************************************************************
        '*   Is X an integer?
        '*************************************************************************************
        Dim result As Integer
        Dim rounded As Integer
        rounded = CInt(value)
        If System.Math.Abs(value - rounded) < 0.0000000001 Then
            result = -1
        Else
            result = 0
        End If
        IsWholeNumber = result
        Return IsWholeNumber
    End Function

    ''' <summary>
    ''' Performs the same test as IsWholeNumber but with a caller-chosen tolerance, and the bound is
    ''' inclusive. With tolerance 0.01, both 3.01 and 2.995 give -1, while 3.02 gives 0.
    ''' </summary>
    Public Function IsNearInteger(ByRef value As Double, ByVal tolerance As Double) As Integer

        '*************************************************************************************
        '*   Is X an integer within the given tolerance?
        '*************************************************************************************
        Dim result As Integer
        Dim rounded As Integer
        rounded = CInt(value)
        If System.Math.Abs(value - rounded) <= tolerance Then
            result = -1
        Else
            result = 0
        End If
        IsNearInteger = result
        Return IsNearInteger

    End Function

    ''' <summary>
    ''' For every repeated structure and each of its groups in the chosen pool, fills an RDim by
    ''' RDim matrix V whose elements are derivative records rather than numbers. Each record lists
    ''' which parameters enter the element (slots 1 and 2 hold variances, slot 3 the correlation),
    ''' under which formula, and with what power and transformed value. ApplyFormulaDerivatives then
    ''' fills in the first and second partials. Parameter list positions come from PListDiag and
    ''' PListCorr, so BuildParameterLabels must have numbered the parameters first. Pattern codes
    ''' and Hetero choices follow ComputeRepeatedMatrix.
    ''' </summary>
    Public Sub BuildGroupMatrices(ByRef poolNo As Integer, ByRef state As MixedModelData.ModelState)
        '********************************************************************************
        '*        Run the Loop to set up the Raw R matrix for variance structures
        '********************************************************************************
        Dim varValue, diagI, diagJ As Double
        Dim repNo, f, r, x, corrNo, lagNo, numLags As Integer
        Dim pDiag, pDiagI, pDiagJ, pCorr As Integer
        Dim dist As Double
        Dim nxy, ci As Integer
        Dim corrValue As Double

        ' Repeated structures are numbered 1 to NumRepeated, and each holds NGrps groups. Every
        ' group of every structure is rebuilt on each call.
        For repNo = 1 To state.NumRepeated
            '   ************************************************************
            '   Loop over all groups of this repeated structure
            '   ************************************************************
            For f = 1 To state.Pools(poolNo).ParmR(repNo).NGrps
                '   ************************************************************
                '   CREATE MATRICES IN GROUP f STRUCTURE
                '   ************************************************************
                With state.Pools(poolNo).ParmR(repNo).Grp(f)
                    ' Every group is sized to the number of distinct time points across all
                    ' subjects, so a group's matrix covers every time point even when a subject
                    ' has fewer observations.
                    .RDim = state.NumTimePoints
                    nxy = .RDim
                    ' ci is the last row that has an element to its right, so upper-triangle loops
                    ' run r from 1 to ci and x from r + 1 to nxy.
                    ci = .RDim - 1
                    ReDim .V(nxy, nxy)
                    ' V(0,0) is initialised once as a template and cloned into every cell, so each
                    ' element starts from the same blank state but is its own object. Cells no
                    ' pattern writes, such as those outside a band, stay as that blank template.
                    PlotBuilder.InitViiDetail(.V(0, 0))
                    '   ************************************************************
                    '   CREATE AND CLEAR VARIANCE-COVARIANCE MATRIX
                    '   ************************************************************
                    For r = 1 To nxy
                        For x = 1 To nxy
                            .V(r, x) = CType(.V(0, 0).Clone, DerivativeConstants.MxM_ViiDetailType)
                        Next x
                    Next r
                    '   ************************************************************
                    '   LOOP OVER THE VARIANCE STRUCTURES
                    '   ************************************************************
                    Select Case .Pattern
                        ' Diagonal pattern: only the diagonal elements get a formula-0 record,
                        ' whose single parameter is the variance. Off-diagonal cells keep the
                        ' blank template.
                        Case 1
                            '   ************************************************************
                            '   DIAGONAL
                            '   ************************************************************
                            If .Hetero = 1 Then
                                '   ************************************************************
                                '   HOMO VARIANCES
                                '   ************************************************************
                                varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                                ' With Hetero = 1, every diagonal element points at the same
                                ' variance Diag(1) and list entry PListDiag(1), so all of them
                                ' feed derivatives to one parameter.
                                pDiag = .PListDiag(1)
                                For r = 1 To nxy
                                    SetDerivParm(1, 0, pDiag, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                            Else
                                '   ************************************************************
                                '   HETERO VARIANCES
                                '   ************************************************************
                                For r = 1 To nxy
                                    ' Any other Hetero value gives each time point its own
                                    ' variance Diag(r) and list entry PListDiag(r), so Diag and
                                    ' PListDiag need nxy entries.
                                    varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                    pDiag = .PListDiag(r)
                                    SetDerivParm(1, 0, pDiag, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                            End If

                        Case 2
                            '   ************************************************************
                            '   COMPOUND SYMMETRIC
                            '   ************************************************************
                            If .Hetero = 1 Then
                                '   ************************************************************
                                '   HOMO VARIANCES   AND HOMO CORRELATIONS
                                '   ************************************************************
                                varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                                ' Correlations pass through the state's own transform code, while
                                ' variances always use transform code 2. The transformed values
                                ' are what each element stores as the Value of its slots.
                                corrValue = MixedModelBuilder.TransformParameter(state.CorrTransform, 0, .Corr(1))
                                pDiagI = .PListDiag(1)
                                pCorr = .PListCorr(1)
                                For r = 1 To nxy
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                    For x = r + 1 To nxy
                                        ' Homogeneous off-diagonal element: formula 1 with slot 1
                                        ' holding the common variance and slot 3 the correlation
                                        ' at power 1, which describes variance times correlation.
                                        ' The element is written once in the upper triangle and
                                        ' cloned into the mirror cell, so V stays symmetric while
                                        ' the two cells remain separate objects.
                                        SetDerivParm(1, 1, pDiagI, 1.0, 1.0, varValue, .V(r, x))
                                        SetDerivParm(3, 1, pCorr, 1.0, 1.0, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next x
                                Next r
                            Else
                                '   ************************************************************
                                '   HETERO VARIANCES   AND HOMO CORRELATIONS
                                '   ************************************************************
                                For r = 1 To nxy
                                    varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                    pDiagI = .PListDiag(r)
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                                '   ************************************************************
                                '   CORRELATIONS ARE TANH'D - SCALED BETWEEN -1 AND +1
                                '   ************************************************************
                                corrValue = MixedModelBuilder.TransformParameter(state.CorrTransform, 0, .Corr(1))
                                pCorr = .PListCorr(1)
                                ' For heterogeneous variances the off-diagonals run over the upper
                                ' triangle only, and each element looks up the variance of both
                                ' its row time point and its column time point.
                                For r = 1 To ci
                                    pDiagI = .PListDiag(r)
                                    diagI = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                    For x = r + 1 To nxy
                                        pDiagJ = .PListDiag(x)
                                        diagJ = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                                        ' Heterogeneous off-diagonal element: the two variances
                                        ' are recorded with power 0.5 under formula 2, which
                                        ' ApplyFormulaDerivatives treats as the product of their
                                        ' square roots and the correlation. So element (r,x)
                                        ' depends on Diag(r), Diag(x) and the single Corr(1).
                                        SetDerivParm(1, 2, pDiagI, 1.0, 0.5, diagI, .V(r, x))
                                        SetDerivParm(2, 2, pDiagJ, 1.0, 0.5, diagJ, .V(r, x))
                                        SetDerivParm(3, 2, pCorr, 1.0, 1.0, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next x
                                Next r
                            End If

                        ' First-order autoregressive pattern: the correlation between time points
                        ' r and x is raised to the power of their index distance, so one
                        ' correlation parameter describes every off-diagonal element.
                        Case 3
                            '   ************************************************************
                            '   FIRST ORDER AUTOCORRELATION
                            '   ************************************************************
                            If .Hetero = 1 Then
                                '   ************************************************************
                                '   HOMO VARIANCES   AND HOMO CORRELATIONS
                                '   ************************************************************
                                varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                                corrValue = MixedModelBuilder.TransformParameter(state.CorrTransform, 0, .Corr(1))
                                pDiagI = .PListDiag(1)
                                pCorr = .PListCorr(1)
                                For r = 1 To nxy
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                                For r = 1 To ci
                                    For x = r + 1 To nxy
                                        ' dist is the index gap. For nxy = 4, element (1,3)
                                        ' records the correlation at power 2 and element (1,4) at
                                        ' power 3. The power goes into slot 3, and
                                        ' ApplyFormulaDerivatives passes it to PowerSafe.
                                        dist = Abs(r - x)
                                        SetDerivParm(1, 1, pDiagI, 1.0, 1.0, varValue, .V(r, x))
                                        SetDerivParm(3, 1, pCorr, 1.0, dist, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next x
                                Next r
                            Else
                                '   ************************************************************
                                '   HETERO VARIANCES   AND HOMO CORRELATIONS
                                '   ************************************************************
                                corrValue = MixedModelBuilder.TransformParameter(state.CorrTransform, 0, .Corr(1))
                                pCorr = .PListCorr(1)
                                For r = 1 To nxy
                                    varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                    pDiagI = .PListDiag(r)
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                                '   ************************************************************
                                '   CORRELATIONS ARE TANH'D - SCALED BETWEEN -1 AND +1
                                '   ************************************************************
                                For r = 1 To ci
                                    pDiagI = .PListDiag(r)
                                    diagI = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                    For x = r + 1 To nxy
                                        dist = Abs(r - x)
                                        pDiagJ = .PListDiag(x)
                                        diagJ = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                                        SetDerivParm(1, 2, pDiagI, 1.0, 0.5, diagI, .V(r, x))
                                        SetDerivParm(2, 2, pDiagJ, 1.0, 0.5, diagJ, .V(r, x))
                                        SetDerivParm(3, 2, pCorr, 1.0, dist, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next x
                                Next r
                            End If

                        ' Spatial variant of the autoregressive pattern: the exponent is the
                        ' distance between the actual time values rather than their index gap, so
                        ' unequally spaced times give different exponents.
                        Case 4
                            '   ************************************************************
                            '   FIRST ORDER SPATIAL AUTOCORRELATION
                            '   ************************************************************
                            If .Hetero = 1 Then
                                '   ************************************************************
                                '   HOMO VARIANCES   AND HOMO CORRELATIONS
                                '   ************************************************************
                                varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                                corrValue = MixedModelBuilder.TransformParameter(state.CorrTransform, 0, .Corr(1))
                                pDiagI = .PListDiag(1)
                                pCorr = .PListCorr(1)
                                For r = 1 To nxy
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                                For r = 1 To ci
                                    For x = r + 1 To nxy
                                        ' Example: TimeValues 0, 2 and 5 give element (1,2) power
                                        ' 2, element (2,3) power 3 and element (1,3) power 5. A
                                        ' non-integer distance makes PowerSafe use the ^ operator,
                                        ' which returns 0 for a non-positive correlation.
                                        dist = Abs(state.TimeValues(r) - state.TimeValues(x))
                                        SetDerivParm(1, 1, pDiagI, 1.0, 1.0, varValue, .V(r, x))
                                        SetDerivParm(3, 1, pCorr, 1.0, dist, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next x
                                Next r
                            Else
                                '   ************************************************************
                                '   HETERO VARIANCES   AND HOMO CORRELATIONS
                                '   ************************************************************
                                corrValue = MixedModelBuilder.TransformParameter(state.CorrTransform, 0, .Corr(1))
                                pCorr = .PListCorr(1)
                                For r = 1 To nxy
                                    varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                    pDiagI = .PListDiag(r)
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                                '   ************************************************************
                                '   CORRELATIONS ARE TANH'D - SCALED BETWEEN -1 AND +1
                                '   ************************************************************
                                For r = 1 To ci
                                    pDiagI = .PListDiag(r)
                                    diagI = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                    For x = r + 1 To nxy
                                        pDiagJ = .PListDiag(x)
                                        diagJ = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                                        dist = Abs(state.TimeValues(r) - state.TimeValues(x))
                                        SetDerivParm(1, 2, pDiagI, 1.0, 0.5, diagI, .V(r, x))
                                        SetDerivParm(2, 2, pDiagJ, 1.0, 0.5, diagJ, .V(r, x))
                                        SetDerivParm(3, 2, pCorr, 1.0, dist, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next x
                                Next r
                            End If

                        ' Banded patterns with one correlation parameter per lag: code 5 uses
                        ' every lag up to nxy - 1, and codes 6 to 9 use 1 to 4 lags, capped at nxy
                        ' - 1.
                        Case 5 To 9
                            '   ************************************************************
                            '   BANDED CORRELATION OF THE GIVEN ORDER
                            '   ************************************************************
                            If .Pattern = 5 Then
                                numLags = nxy - 1
                            Else
                                ' Example: code 7 with nxy = 4 gives numLags = 2. Cells (1,2),
                                ' (2,3) and (3,4) use Corr(1), cells (1,3) and (2,4) use Corr(2),
                                ' and cell (1,4) keeps the blank template.
                                numLags = .Pattern - 5
                                If numLags > nxy - 1 Then numLags = nxy - 1
                            End If
                            If .Hetero = 1 Then
                                '   ************************************************************
                                '   HOMO VARIANCES   AND CORRELATIONS
                                '   ************************************************************
                                varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                                pDiagI = .PListDiag(1)
                                For r = 1 To nxy
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                                For lagNo = 1 To numLags
                                    ' Each lag has its own transformed correlation and list entry,
                                    ' so Corr and PListCorr need numLags entries.
                                    corrValue = MixedModelBuilder.TransformParameter(state.CorrTransform, 0, .Corr(lagNo))
                                    pCorr = .PListCorr(lagNo)
                                    ' For lag L the pairs are (r, r + L) for r up to nxy - L,
                                    ' which is the L-th band above the diagonal. Each element is
                                    ' mirrored below the diagonal.
                                    For r = 1 To nxy - lagNo
                                        x = r + lagNo
                                        SetDerivParm(1, 1, pDiagI, 1.0, 1.0, varValue, .V(r, x))
                                        SetDerivParm(3, 1, pCorr, 1.0, 1.0, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next r
                                Next lagNo
                            Else
                                '   ************************************************************
                                '   HETERO VARIANCES   AND CORRELATIONS
                                '   ************************************************************
                                For r = 1 To nxy
                                    varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                    pDiagI = .PListDiag(r)
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                                For lagNo = 1 To numLags
                                    corrValue = MixedModelBuilder.TransformParameter(state.CorrTransform, 0, .Corr(lagNo))
                                    pCorr = .PListCorr(lagNo)
                                    For r = 1 To nxy - lagNo
                                        x = r + lagNo
                                        pDiagI = .PListDiag(r)
                                        diagI = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                        pDiagJ = .PListDiag(x)
                                        diagJ = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                                        SetDerivParm(1, 2, pDiagI, 1.0, 0.5, diagI, .V(r, x))
                                        SetDerivParm(2, 2, pDiagJ, 1.0, 0.5, diagJ, .V(r, x))
                                        SetDerivParm(3, 2, pCorr, 1.0, 1.0, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next r
                                Next lagNo
                            End If

                        ' Codes 10 to 13 fill 1 to 4 bands like the banded patterns, but every
                        ' band shares Corr(1) and PListCorr(1), so only one correlation parameter
                        ' is estimated.
                        Case 10, 11, 12, 13
                            '   ************************************************************
                            '   FIRST THROUGH FOURTH ORDER BANDS WITH ONE CORRELATION
                            '   ************************************************************
                            numLags = .Pattern - 9
                            If numLags > nxy - 1 Then numLags = nxy - 1
                            '   ************************************************************
                            '   CORRELATIONS ARE TANH'D - SCALED BETWEEN -1 AND +1
                            '   ************************************************************
                            corrValue = MixedModelBuilder.TransformParameter(state.CorrTransform, 0, .Corr(1))
                            pCorr = .PListCorr(1)
                            If .Hetero = 1 Then
                                '   ************************************************************
                                '   HOMO VARIANCES   AND HOMO CORRELATIONS
                                '   ************************************************************
                                varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                                pDiagI = .PListDiag(1)
                                For r = 1 To nxy
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                                For lagNo = 1 To numLags
                                    For r = 1 To nxy - lagNo
                                        x = r + lagNo
                                        SetDerivParm(1, 1, pDiagI, 1.0, 1.0, varValue, .V(r, x))
                                        SetDerivParm(3, 1, pCorr, 1.0, 1.0, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next r
                                Next lagNo
                            Else
                                '   ************************************************************
                                '   HETERO VARIANCES   AND HOMO CORRELATIONS
                                '   ************************************************************
                                For r = 1 To nxy
                                    varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                    pDiagI = .PListDiag(r)
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                                For lagNo = 1 To numLags
                                    For r = 1 To nxy - lagNo
                                        x = r + lagNo
                                        pDiagI = .PListDiag(r)
                                        diagI = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                        pDiagJ = .PListDiag(x)
                                        diagJ = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                                        SetDerivParm(1, 2, pDiagI, 1.0, 0.5, diagI, .V(r, x))
                                        SetDerivParm(2, 2, pDiagJ, 1.0, 0.5, diagJ, .V(r, x))
                                        SetDerivParm(3, 2, pCorr, 1.0, 1.0, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next r
                                Next lagNo
                            End If

                        ' Unstructured correlations: every upper-triangle pair of time points has
                        ' its own correlation parameter.
                        Case 14
                            '   ************************************************************
                            '   COMPLETELY GENERAL
                            '   ************************************************************
                            If .Hetero = 1 Then
                                '   ************************************************************
                                '   HOMO VARIANCES   AND GENERAL CORRELATIONS
                                '   ************************************************************
                                varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                                pDiagI = .PListDiag(1)
                                For r = 1 To nxy
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                                ' corrNo counts pairs row by row across the upper triangle. For
                                ' nxy = 3 the order is (1,2) = 1, (1,3) = 2, (2,3) = 3, so Corr
                                ' and PListCorr need nxy(nxy - 1)/2 entries in that order, the
                                ' same order ComputeRepeatedMatrix reads.
                                corrNo = 0
                                For r = 1 To ci
                                    For x = r + 1 To nxy
                                        corrNo = corrNo + 1
                                        corrValue = MixedModelBuilder.TransformParameter(state.CorrTransform, 0, .Corr(corrNo))
                                        pCorr = .PListCorr(corrNo)
                                        SetDerivParm(1, 1, pDiagI, 1.0, 1.0, varValue, .V(r, x))
                                        SetDerivParm(3, 1, pCorr, 1.0, 1.0, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next x
                                Next r
                            Else
                                '   ************************************************************
                                '   HETERO VARIANCES   AND GENERAL CORRELATIONS
                                '   ************************************************************
                                For r = 1 To nxy
                                    varValue = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                    pDiagI = .PListDiag(r)
                                    SetDerivParm(1, 0, pDiagI, 1.0, 1.0, varValue, .V(r, r))
                                    Call ApplyFormulaDerivatives(.V(r, r))
                                Next r
                                corrNo = 0
                                For r = 1 To ci
                                    For x = r + 1 To nxy
                                        corrNo = corrNo + 1
                                        diagI = MixedModelBuilder.TransformParameter(2, 0, .Diag(r))
                                        pDiagI = .PListDiag(r)
                                        diagJ = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                                        pDiagJ = .PListDiag(x)
                                        corrValue = MixedModelBuilder.TransformParameter(state.CorrTransform, 0, .Corr(corrNo))
                                        pCorr = .PListCorr(corrNo)
                                        SetDerivParm(1, 2, pDiagI, 1.0, 0.5, diagI, .V(r, x))
                                        SetDerivParm(2, 2, pDiagJ, 1.0, 0.5, diagJ, .V(r, x))
                                        SetDerivParm(3, 2, pCorr, 1.0, 1.0, corrValue, .V(r, x))
                                        Call ApplyFormulaDerivatives(.V(r, x))
                                        .V(x, r) = CType(.V(r, x).Clone, DerivativeConstants.MxM_ViiDetailType)
                                    Next x
                                Next r
                            End If

                    End Select

                End With

            Next f

        Next repNo

    End Sub

    ''' <summary>
    ''' Builds the fixed effects model and one random effects model per random term. Each is a clone
    ''' of the procedure's model with its own intercept flag and term string. The routine then
    ''' parses their terms, links grouping variables to their categorical positions, and runs the
    ''' axis label, contrast matrix, group structure and dimension steps in turn. It stops at the
    ''' first failure it detects, leaving the message in state.ErrorMessage for the caller to check
    ''' before going on.
    ''' </summary>
    Public Sub PrepareAnalysis(ByRef state As MixedModelData.ModelState, ByRef panel As ZENDEZO.PanelFrm)

        '********************************************************************************
        '*        Set up the fixed and random effects models and their structures
        '********************************************************************************
        Dim g, i, j, m, n, ny As Integer

        ' Cloning keeps the procedure's model untouched while the fixed model gets its own term
        ' list. The fixed and random models all start from the same variables and levels.
        state.FixedModel = CType(state.Proc.Mdl.Clone, LogLinearModels.MdlModelType)
        state.FixedModel.Intercept = state.FixedTerm.TermIndex
        ' Intercept is treated as a 0/1 flag, so NoInt is its complement. BuildModelTerms also
        ' uses Intercept as the starting design column count.
        state.FixedModel.NoInt = 1 - state.FixedModel.Intercept
        state.FixedModel.OutModel = state.FixedTerm.TermKey

        j = 0
        Call BuildModelTerms(j, state.FixedModel, state.RandomTerms(0))
        ' BuildModelTerms reports an unknown variable through the model's FormError, which is
        ' copied into ErrorMessage so every step of this routine ends the same way.
        If Len(state.FixedModel.FormError) > 0 Then
            state.ErrorMessage = state.FixedModel.FormError
            Exit Sub
        End If
        '
        '   ***********************************************
        '   START BY DIMENSIONING THE GROUP STRUCTURE
        '   ***********************************************
        ReDim state.Groups(state.NumRandom)
        ' n is a running count of random design columns, turned into each group's starting offset
        ' further down.
        n = 0
        For g = 1 To state.NumRandom
            '   *************************************************************
            '   FIRST ANALYZE THE FIXED EFFECTS MODEL CORRESPONDING TO EACH
            '   RANDOM EFFECTS MODEL TERM
            '   *************************************************************
            state.RandomModels(g) = CType(state.Proc.Mdl.Clone, LogLinearModels.MdlModelType)
            state.RandomModels(g).Intercept = state.RandomTerms(g).TermIndex
            state.RandomModels(g).NoInt = 1 - state.RandomModels(g).Intercept
            state.RandomModels(g).OutModel = state.RandomTerms(g).TermKey
            '   *************************************************************
            '   ADD IN THE GROUPING VARIABLE
            '   *************************************************************
            With state.RandomTerms(g)
                ' A grouping variable with Id 0 means the random term has no grouping, and the
                ' group is then given a single level by the check further down.
                If .Variable.Id > 0 Then
                    .Variable.Var = CType(state.RandomModels(g).Vars(.Variable.Id).Clone, Factors.FactorType)
                    For i = 1 To state.Proc.NumCXVars
                        ' Categorical variables sit after the NumNXVars numeric ones in the
                        ' model's variable list, so m converts categorical position i to a
                        ' variable index. IRawPos stores i itself, the categorical position, which
                        ' is how a row's category index for the grouping variable is looked up
                        ' later.
                        m = i + state.Proc.NumNXVars
                        ny = state.Proc.Mdl.Vars(m).Var.VarNo
                        If ny = .Variable.Var.Var.VarNo Then
                            .Variable.IRawPos = i
                            .Variable.NumLevels = .Variable.Var.NumLevels
                            state.Groups(g).NumGrpLevels = .Variable.NumLevels
                            Exit For
                        End If
                    Next i
                End If
            End With
            '   *************************************************************
            '   GET THE ORDER OF THIS RANDOM EFFECTS MODEL
            '   *************************************************************
            Call BuildModelTerms(g, state.RandomModels(g), state.RandomTerms(g))
            If Len(state.RandomModels(g).FormError) > 0 Then
                state.ErrorMessage = state.RandomModels(g).FormError
                Exit Sub
            End If

            With state.Groups(g)
                ' Example: two random models with 3 and 2 design columns get IStart 0 and 3, and n
                ' ends at 5, the total random design width that BuildSubjectData also sums as nz.
                .IStart = n
                .N = state.RandomModels(g).NumXs
                n = n + .N
                .iStructure = state.RandomTerms(g).TermStart
                .GroupVar = CType(state.RandomTerms(g).Variable.Clone, MixedModelData.MxM_Varttype)
                ' A group with no grouping variable, or one not found among the categorical
                ' variables, is treated as having one level.
                If state.Groups(g).NumGrpLevels < 1 Then state.Groups(g).NumGrpLevels = 1
            End With

        Next g

        ' Repeated structures get the same lookup for their grouping variable, cloned from the
        ' procedure's model rather than from a random model, and no level count is stored on a
        ' group.
        For g = 1 To state.NumRepeated
            With state.Repeated(g)
                If .GroupVar.Id > 0 Then
                    .GroupVar.Var = CType(state.Proc.Mdl.Vars(.GroupVar.Id).Clone, Factors.FactorType)
                    For i = 1 To state.Proc.NumCXVars
                        m = i + state.Proc.NumNXVars
                        ny = state.Proc.Mdl.Vars(m).Var.VarNo
                        If ny = .GroupVar.Var.Var.VarNo Then
                            .GroupVar.IRawPos = i
                            .GroupVar.NumLevels = .GroupVar.Var.NumLevels
                            Exit For
                        End If
                    Next i
                End If
            End With
        Next g
        '
        '   ***********************************************
        '   GET THE ORDER OF THE FIXED EFFECTS MODEL
        '   ***********************************************
        Call ModelFormulaBuilder.BuildAxisLabels(state.FixedModel.NoInt, state.Proc.YPos, state.Proc.NumNXVars, state.FixedModel)
        ' Axis labels are built for the fixed model first and then for each random model. Both use
        ' the procedure's numeric variable count and response position.
        If Len(state.ErrorMessage) > 0 Then Exit Sub

        For g = 1 To state.NumRandom
            '
            '   ***********************************************
            '   GET LINEAR INDEX VECTOR FOR FIXED EFFECT MODELS
            '   ***********************************************
            Call ModelFormulaBuilder.BuildAxisLabels(state.RandomModels(g).NoInt, state.Proc.YPos, state.Proc.NumNXVars, state.RandomModels(g))
            If Len(state.ErrorMessage) > 0 Then Exit Sub

        Next g
        '
        '   *******************************************************************
        '   GET A LINEAR INDEX VECTOR XCol FOR THE FIXED EFFECTS GX MATRIX
        '   DIMENSIONED TO THE NUMBER OF X VARIABLES
        '   *******************************************************************
        Call ModelFormulaBuilder.SetContrastMatrices(state.Proc.NumNXVars, state.Proc.NumCXVars, state.FixedModel)
        ' Contrast matrices follow the same fixed-then-random order, after all labels are done.
        If Len(state.ErrorMessage) > 0 Then Exit Sub

        For g = 1 To state.NumRandom
            '
            '   *******************************************************************
            '   GET A LINEAR INDEX VECTOR XCol FOR THE FIXED EFFECTS  MATRIX
            '   DIMENSIONED TO THE NUMBER OF X VARIABLES + INTERCEPT COLUMN
            '   *******************************************************************
            Call ModelFormulaBuilder.SetContrastMatrices(state.Proc.NumNXVars, state.Proc.NumCXVars, state.RandomModels(g))
            If Len(state.ErrorMessage) > 0 Then Exit Sub

        Next g
        '
        '   *******************************************************************
        '   DIMENSION THE CONTRAST TEST STRUCTURE HERE
        '   *******************************************************************
        Call MixedModelBuilder.BuildGroupStructures(state, panel)
        '
        '   ***********************************************
        '   RUN LOOP TO SET UP RAW R MATRIX
        '   ***********************************************
        Call MixedModelBuilder.SetupDimensions(state, panel)
        ' BuildGroupStructures and SetupDimensions both receive the whole state and the panel, and
        ' they run only after every model has its terms, labels and contrast matrices.
        If Len(state.ErrorMessage) > 0 Then Exit Sub

    End Sub

    ''' <summary>
    ''' Numbers every covariance parameter into state.ParmList, random-effects parameters first and
    ''' repeated-measures parameters after, and gives each a label. For repeated groups it also
    ''' writes each list position back into PListDiag and PListCorr of Pools(0). BuildGroupMatrices
    ''' reads those positions to tie derivative records to list entries. NumParms ends as the total
    ''' count, and ParmList is trimmed to it.
    ''' </summary>
    Public Sub BuildParameterLabels(ByRef state As MixedModelData.ModelState)

        '**************************************************************************
        '*         Make the Parameter Pointer List
        '**************************************************************************
        Dim value As Double
        Dim guid, level, hetero, m As Integer
        ' The list grows in steps of 100. It starts with room for 100 entries, and when count
        ' passes capacity it is enlarged to count + 100 with ReDim Preserve, so growth is rare and
        ' existing entries survive. Example: the 101st entry raises capacity to 201.
        Dim growStep As Integer = 100
        Dim capacity As Integer = growStep
        Dim count, pattern, y As Integer

        ReDim state.ParmList(capacity)
        count = 0
        For y = 1 To state.NumRandom
            For level = 1 To state.Groups(y).NumGrpLevels
                For m = 1 To state.Groups(y).NumGU
                    ' A group term with one member is a variance parameter (Mode 1) on that
                    ' member, and its guid goes into both Width and Flags. One entry is made per
                    ' grouping level, so a group with 3 levels and 2 such terms adds 6 entries.
                    If state.Groups(y).GuidTerms(m).NumTrms = 1 Then
                        guid = state.Groups(y).GuidTerms(m).Trm(1).GUid
                        count = count + 1
                        '   *************************************************************
                        '   Build one parameter list
                        '   *************************************************************
                        If count > capacity Then
                            capacity = count + growStep
                            ReDim Preserve state.ParmList(capacity)
                        End If
                        With state.ParmList(count)
                            .Index = 0
                            .Rank = y
                            .Depth = level
                            .Width = guid
                            .Mode = 1
                            .Order = 0
                            .Flags = guid
                            ' Labels join string-table pieces with the group number and the term
                            ' number. The grouping level is appended only when the group has more
                            ' than one level, so single-level groups get shorter labels.
                            .Label = StringTable.ReadString(1245405) & CStr(y) & StringTable.ReadString(37484) & CStr(m)
                            If state.Groups(y).NumGrpLevels > 1 Then .Label = .Label & StringTable.ReadString(37484) & CStr(level) & StringTable.ReadString(37224) Else .Label = .Label & StringTable.ReadString(37224)
                        End With
                    End If
                Next m
                ' Covariances between two group terms are listed only when OffDiag is 1. They
                ' follow the variances of the same level, with Mode 0 and the two member guids in
                ' Flags and Level, while Width holds the term's position m rather than a guid.
                If state.Groups(y).OffDiag = 1 Then
                    For m = 1 To state.Groups(y).NumGU
                        If state.Groups(y).GuidTerms(m).NumTrms = 2 Then
                            count = count + 1
                            '   *************************************************************
                            '   Build one parameter list
                            '   *************************************************************
                            If count > capacity Then
                                capacity = count + growStep
                                ReDim Preserve state.ParmList(capacity)
                            End If
                            With state.ParmList(count)
                                .Index = 0
                                .Rank = y
                                .Depth = level
                                .Width = m
                                .Mode = 0
                                .Order = 0
                                .Flags = state.Groups(y).GuidTerms(m).Trm(1).GUid
                                .Level = state.Groups(y).GuidTerms(m).Trm(2).GUid
                                .Label = StringTable.ReadString(1245405) & CStr(y) & StringTable.ReadString(37484) & CStr(m)
                                If state.Groups(y).NumGrpLevels > 1 Then .Label = .Label & StringTable.ReadString(37484) & CStr(level) & StringTable.ReadString(37224) Else .Label = .Label & StringTable.ReadString(37224)
                            End With
                        End If
                    Next m
                End If
            Next level
        Next y

        ' Repeated-measures parameters are numbered from Pools(0) only. Index 1 separates them
        ' from the random-effects entries, which use Index 0, and Height and Phase copy the
        ' group's pattern code and Hetero flag.
        For y = 1 To state.NumRepeated
            For level = 1 To state.Pools(0).ParmR(y).NGrps
                With state.Pools(0).ParmR(y).Grp(level)
                    pattern = .Pattern
                    hetero = .Hetero
                    For m = 1 To .NDiag
                        value = .Diag(m)
                        count = count + 1
                        ' Storing count here links a group's variance m to its list entry;
                        ' BuildGroupMatrices passes PListDiag values to SetDerivParm.
                        .PListDiag(m) = count
                        '   *************************************************************
                        '   Build one parameter list
                        '   *************************************************************
                        If count > capacity Then
                            capacity = count + growStep
                            ReDim Preserve state.ParmList(capacity)
                        End If
                        With state.ParmList(count)
                            .Index = 1
                            .Rank = y
                            .Depth = level
                            .Width = m
                            .Mode = 1
                            .Order = 0
                            .Height = pattern
                            .Phase = hetero
                            .Label = StringTable.ReadString(1245410) & CStr(y) & StringTable.ReadString(37484) & CStr(m)
                            If state.Pools(0).ParmR(y).NGrps > 1 Then .Label = .Label & StringTable.ReadString(37484) & CStr(level) & StringTable.ReadString(37224) Else .Label = .Label & StringTable.ReadString(37224)
                        End With
                    Next m

                    For m = 1 To .NCorr
                        value = .Corr(m)
                        count = count + 1
                        ' Correlation m of the group gets the next list position, so within a
                        ' group the variances come first and then the correlations, each in index
                        ' order.
                        .PListCorr(m) = count
                        If count > capacity Then
                            capacity = count + growStep
                            ReDim Preserve state.ParmList(capacity)
                        End If
                        With state.ParmList(count)
                            .Index = 1
                            .Rank = y
                            .Depth = level
                            .Width = m
                            .Mode = 0
                            .Order = 0
                            .Height = pattern
                            .Phase = hetero
                            .Label = StringTable.ReadString(1245410) & CStr(y) & StringTable.ReadString(37484) & CStr(m)
                            If state.Pools(0).ParmR(y).NGrps > 1 Then .Label = .Label & StringTable.ReadString(37484) & CStr(level) & StringTable.ReadString(37224) Else .Label = .Label & StringTable.ReadString(37224)
                        End With
                    Next m
                    ' Order 1 marks the most recently added entry as the end of the group's block.
                    ' That entry is the group's last correlation, or its last variance when the
                    ' group has no correlation.
                    state.ParmList(count).Order = 1
                End With
            Next level
        Next y
        state.NumParms = count
        ' The final trim drops unused capacity, so ParmList has exactly NumParms entries after
        ' index 0.
        ReDim Preserve state.ParmList(count)

    End Sub

    ''' <summary>
    ''' Builds the numeric covariance matrix RMat of one repeated group from its current Diag and
    ''' Corr values, using the same pattern codes and Hetero choice that BuildGroupMatrices uses for
    ''' derivatives. RMat is reallocated on every call with bounds 0 to RDim, so entries that no
    ''' pattern sets stay zero. times is read only by the spatial pattern and indexes the same time
    ''' points as the matrix. With Hetero = 1 one variance fills the diagonal; otherwise each row
    ''' has its own.
    ''' </summary>
    Public Sub ComputeRepeatedMatrix(ByRef corrTransform As Integer, ByRef grp As MixedModelData.MxM_RpGrpType, ByRef grpIndex As Integer, ByRef times As Double())

        '***************************************************************************
        '*   Set up the RMAT matrix from the input parameters in Diag and Corr
        '*   From the definition of the structure transform these parameters to
        '*   the covariance matrix.
        '***************************************************************************
        Dim f, d0 As Double
        Dim corrNo, x, y, lag, numLags, s As Integer
        Dim n As Integer = grp.RDim
        Dim p As Integer = grp.RDim - 1
        s = n
        Dim c As Double
        Dim sd() As Double
        With grp
            Select Case .Pattern
                Case 1
                    '   ************************************************************
                    '   DIAGONAL MATRIX
                    '   ************************************************************
                    s = n
                    ' Diagonal pattern: off-diagonal entries stay at the zero left by ReDim.
                    ReDim .RMat(n, n)
                    If .Hetero = 1 Then
                        '   ************************************************************
                        '   HOMO VARIANCES
                        '   ************************************************************
                        d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                        For x = 1 To n
                            .RMat(x, x) = d0
                        Next x
                    Else
                        '   ************************************************************
                        '   HETERO VARIANCES
                        '   ************************************************************
                        For x = 1 To n
                            .RMat(x, x) = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                        Next x
                    End If

                Case 2
                    '   ************************************************************
                    '   COMPOUND SYMMETRIC MATRIX 1 variance plus 1 correlation
                    '   ************************************************************
                    s = CInt(n * (n - 1) / 2)
                    ReDim .RMat(n, n)
                    If .Hetero = 1 Then
                        '   ************************************************************
                        '   HOMO VARIANCES AND HOMO CORRELATIONS
                        '   ************************************************************
                        d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                        ' Homogeneous compound symmetry: every off-diagonal entry is correlation
                        ' times variance. Example: variance 4 and correlation 0.5 give 4 on the
                        ' diagonal and 2 everywhere else.
                        c = MixedModelBuilder.TransformParameter(corrTransform, 0, .Corr(1)) * d0
                        For x = 1 To n
                            .RMat(x, x) = d0
                            For y = x + 1 To n
                                .RMat(x, y) = c
                                .RMat(y, x) = c
                            Next y
                        Next x
                    Else
                        '   *********************************************************************
                        '   HETERO VARIANCES AND HOMO CORRELATIONS  - this is ZZT structure
                        '   *********************************************************************
                        ReDim sd(n)
                        For x = 1 To n
                            d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                            ' Standard deviations are square roots of the absolute variances, so
                            ' the square root stays real even if a transformed variance comes out
                            ' negative. Off-diagonal entries become c times sd(x) times sd(y).
                            sd(x) = Sqrt(Abs(d0))
                            .RMat(x, x) = d0
                        Next x
                        c = MixedModelBuilder.TransformParameter(corrTransform, 0, .Corr(1))
                        For x = 1 To p
                            For y = x + 1 To n
                                .RMat(x, y) = c * sd(x) * sd(y)
                                .RMat(y, x) = .RMat(x, y)
                            Next y
                        Next x
                    End If

                Case 3
                    '   ************************************************************
                    '   FIRST ORDER AUTOREGRESSIVE  1 variance plus 1 correlation
                    '   ************************************************************
                    s = CInt(n * (n - 1) / 2)
                    ReDim .RMat(n, n)
                    If .Hetero = 1 Then
                        '   ************************************************************
                        '   HOMO VARIANCES AND HOMO CORRELATIONS
                        '   ************************************************************
                        d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                        For x = 1 To n
                            .RMat(x, x) = d0
                        Next x
                        ' Autoregressive powers are built by repeated multiplication along each
                        ' row: f is reset to 1 at the start of the row and multiplied by c for
                        ' each step to the right. Example: c = 0.5 and variance 4 give 2, 1 and
                        ' 0.5 at lags 1, 2 and 3.
                        c = MixedModelBuilder.TransformParameter(corrTransform, 0, .Corr(1))
                        For x = 1 To p
                            f = 1.0
                            For y = x + 1 To n
                                f = f * c
                                .RMat(x, y) = f * d0
                                .RMat(y, x) = .RMat(x, y)
                            Next y
                        Next x
                    Else
                        '   *********************************************************************
                        '   HETERO VARIANCES AND HOMO CORRELATIONS  - this is ZZT structure
                        '   *********************************************************************
                        ReDim sd(n)
                        For x = 1 To n
                            d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                            .RMat(x, x) = d0
                            sd(x) = Sqrt(Abs(d0))
                        Next x
                        c = MixedModelBuilder.TransformParameter(corrTransform, 0, .Corr(1))
                        For x = 1 To p
                            f = 1.0
                            For y = x + 1 To n
                                f = f * c
                                .RMat(x, y) = f * sd(x) * sd(y)
                                .RMat(y, x) = .RMat(x, y)
                            Next y
                        Next x
                    End If

                Case 4
                    '   ************************************************************
                    '   AR(1) MATRIX - This is spatial matrix
                    '   ************************************************************
                    s = CInt(n * (n - 1) / 2)
                    ReDim .RMat(n, n)
                    If .Hetero = 1 Then
                        '   ************************************************************
                        '   HOMO VARIANCES AND HOMO CORRELATIONS
                        '   ************************************************************
                        d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                        For x = 1 To n
                            .RMat(x, x) = d0
                        Next x
                        c = MixedModelBuilder.TransformParameter(corrTransform, 0, .Corr(1))
                        For x = 1 To p
                            For y = x + 1 To n
                                ' Spatial decay uses the absolute correlation raised to the time
                                ' distance, and a zero correlation gives zero covariance. Example:
                                ' times 1 and 3, correlation -0.5 and variance 2 give 0.5^2 times
                                ' 2 = 0.5. c is replaced by its absolute value at the first pair
                                ' and stays that way for the remaining pairs.
                                f = Abs(times(x) - times(y))
                                If c < 0.0 Then c = -c
                                If c > 0.0 Then f = c ^ f Else f = 0.0
                                .RMat(x, y) = f * d0
                                .RMat(y, x) = .RMat(x, y)
                            Next y
                        Next x
                    Else
                        '   *********************************************************************
                        '   HETERO VARIANCES AND HOMO CORRELATIONS  - this is ZZT structure
                        '   *********************************************************************
                        ReDim sd(n)
                        For x = 1 To n
                            d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                            .RMat(x, x) = d0
                            sd(x) = Sqrt(Abs(d0))
                        Next x
                        c = MixedModelBuilder.TransformParameter(corrTransform, 0, .Corr(1))
                        For x = 1 To p
                            For y = x + 1 To n
                                f = Abs(times(x) - times(y))
                                If c > 0.0 Then
                                    f = c ^ f
                                ElseIf c < 0.0 Then
                                    f = Abs(c) ^ f
                                Else
                                    f = 0.0
                                End If
                                .RMat(x, y) = f * sd(x) * sd(y)
                                .RMat(y, x) = .RMat(x, y)
                            Next y
                        Next x
                    End If

                Case 5 To 9
                    '   ************************************************************
                    '   BANDED CORRELATION OF THE GIVEN ORDER
                    '   ************************************************************
                    s = CInt(n * (n - 1) / 2)
                    ReDim .RMat(n, n)
                    ' Code 5 uses all n - 1 lags and codes 6 to 9 use 1 to 4 lags, capped at n -
                    ' 1, each lag with its own Corr(lag). Entries beyond the last lag stay zero.
                    If .Pattern = 5 Then
                        numLags = n - 1
                    Else
                        numLags = .Pattern - 5
                        If numLags > n - 1 Then numLags = n - 1
                    End If
                    If .Hetero = 1 Then
                        '   ************************************************************
                        '   HOMO VARIANCES AND CORRELATIONS
                        '   ************************************************************
                        d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                        For x = 1 To n
                            .RMat(x, x) = d0
                        Next x
                        For lag = 1 To numLags
                            c = MixedModelBuilder.TransformParameter(corrTransform, 0, .Corr(lag)) * d0
                            For x = 1 To n - lag
                                y = x + lag
                                .RMat(x, y) = c
                                .RMat(y, x) = .RMat(x, y)
                            Next x
                        Next lag
                    Else
                        '   *********************************************************************
                        '   HETERO VARIANCES AND CORRELATIONS  - this is ZZT structure
                        '   *********************************************************************
                        ReDim sd(n)
                        For x = 1 To n
                            d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                            .RMat(x, x) = d0
                            sd(x) = Sqrt(Abs(d0))
                        Next x
                        For lag = 1 To numLags
                            c = MixedModelBuilder.TransformParameter(corrTransform, 0, .Corr(lag))
                            For x = 1 To n - lag
                                y = x + lag
                                .RMat(x, y) = c * sd(x) * sd(y)
                                .RMat(y, x) = .RMat(x, y)
                            Next x
                        Next lag
                    End If

                Case 10, 11, 12, 13
                    '   ************************************************************
                    '   FIRST, SECOND, THIRD OR FOURTH ORDER BANDS WITH ONE CORRELATION
                    '   ************************************************************
                    s = CInt(n * (n - 1) / 2)
                    ReDim .RMat(n, n)
                    ' Codes 10 to 13 give 1 to 4 bands, capped at n - 1, all sharing Corr(1),
                    ' which is why c is computed once before the Hetero split.
                    numLags = .Pattern - 9
                    If numLags > n - 1 Then numLags = n - 1
                    c = MixedModelBuilder.TransformParameter(corrTransform, 0, .Corr(1))
                    If .Hetero = 1 Then
                        '   ************************************************************
                        '   HOMO VARIANCES AND HOMO CORRELATIONS
                        '   ************************************************************
                        d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                        For x = 1 To n
                            .RMat(x, x) = d0
                        Next x
                        For lag = 1 To numLags
                            For x = 1 To n - lag
                                y = x + lag
                                .RMat(x, y) = c * d0
                                .RMat(y, x) = .RMat(x, y)
                            Next x
                        Next lag
                    Else
                        '   *********************************************************************
                        '   HETERO VARIANCES AND HOMO CORRELATIONS  - this is ZZT structure
                        '   *********************************************************************
                        ReDim sd(n)
                        For x = 1 To n
                            d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                            .RMat(x, x) = d0
                            sd(x) = Sqrt(Abs(d0))
                        Next x
                        For lag = 1 To numLags
                            For x = 1 To n - lag
                                y = x + lag
                                .RMat(x, y) = c * sd(x) * sd(y)
                                .RMat(y, x) = .RMat(x, y)
                            Next x
                        Next lag
                    End If

                Case 14
                    '   ************************************************************
                    '   COMPLETELY GENERAL MATRIX
                    '   ************************************************************
                    s = CInt(n * (n - 1) / 2)
                    ReDim .RMat(n, n)
                    If .Hetero = 1 Then
                        '   ************************************************************
                        '   HOMO VARIANCES AND GENERAL CORRELATIONS
                        '   ************************************************************
                        d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(1))
                        For x = 1 To n
                            .RMat(x, x) = d0
                        Next x
                        ' Unstructured: Corr is read in upper-triangle row order, the same order
                        ' BuildGroupMatrices uses, so Corr needs n(n - 1)/2 entries.
                        corrNo = 0
                        For x = 1 To p
                            For y = x + 1 To n
                                corrNo = corrNo + 1
                                c = MixedModelBuilder.TransformParameter(corrTransform, 0, .Corr(corrNo))
                                .RMat(x, y) = c * d0
                                .RMat(y, x) = .RMat(x, y)
                            Next y
                        Next x
                    Else
                        '   *********************************************************************
                        '   HETERO VARIANCES AND GENERAL CORRELATIONS  - this is ZZT structure
                        '   *********************************************************************
                        ReDim sd(n)
                        For x = 1 To n
                            d0 = MixedModelBuilder.TransformParameter(2, 0, .Diag(x))
                            .RMat(x, x) = d0
                            sd(x) = Sqrt(Abs(d0))
                        Next x
                        corrNo = 0
                        For x = 1 To p
                            For y = x + 1 To n
                                corrNo = corrNo + 1
                                c = MixedModelBuilder.TransformParameter(corrTransform, 0, .Corr(corrNo))
                                .RMat(x, y) = c * sd(x) * sd(y)
                                .RMat(y, x) = .RMat(x, y)
                            Next y
                        Next x
                    End If

            End Select
        End With

    End Sub

    ''' <summary>
    ''' Reads the data in two passes. The first pass keeps rows that pass the filter and have the
    ''' model X variables, the response and a time value present. It gathers the means, minima and
    ''' maxima of numeric variables, the category lists and the time of each kept row. After the
    ''' checks and category setup, the second pass reloads only the kept rows into state.Rows. The
    ''' rows are then grouped by subject and ordered by time within each subject. Failures set
    ''' ErrorMessage and return early, so later fields may be left unset.
    ''' </summary>
    Public Sub LoadObservations(ByRef state As MixedModelData.ModelState, ByRef panel As ZENDEZO.PanelFrm)

        '********************************************************************************
        '*     Read the data rows, check them and group them by subject
        '********************************************************************************
        Dim count As Double
        Dim catId As Integer
        Dim catInfo As LogLinearModels.MLCatType
        Dim m, n, o, r, x, y, t, nobs, maxCount, rowLoaded As Integer
        Dim total As Double
        Dim numCats As Integer
        Dim obs, blankObs As AnalysisModels.MLObsType
        Dim k As Integer
        Dim yMean, ySumSq, timeValue As Double
        Dim times() As Double
        Dim order() As Integer
        Dim noTime As Integer
        Dim weights() As Double
        Dim xMissing As Integer
        Dim value As Double
        Dim yCol, yMissing As Integer

        StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(824021))
        ' Rows are numbered from 1 to the count of non-empty rows, and with no rows the routine
        ' fails at once.
        state.Proc.NumRows.Total = ProcDataHelpers.GetNonEmptyRowCount()
        If state.Proc.NumRows.Total < 1 Then
            state.Proc.FormError = StringTable.ReadString(1192951)
            state.ErrorMessage = state.Proc.FormError
            Exit Sub
        End If
        ' Min and max are kept per model X variable, though only numeric variables are filled
        ' below.
        ReDim state.Proc.Mat.MinHold(state.Proc.Mdl.NumXVars)
        ReDim state.Proc.Mat.MaxHold(state.Proc.Mdl.NumXVars)
        total = 0.0
        ReDim state.Proc.XObs(state.Proc.MaxColUsed)
        nobs = 0
        ReDim state.Proc.Mdl.Cat(state.Proc.NumCXVars)
        ReDim state.Proc.ArrayData.RowUsed(state.Proc.NumRows.Total)
        ReDim state.Proc.ArrayData.RowNM(state.Proc.NumRows.Total)
        ReDim state.Proc.ArrayData.Row(state.Proc.NumRows.Total)
        ReDim state.Proc.ArrayData.RowNY(state.Proc.NumRows.Total)
        ReDim weights(state.Proc.NumRows.Total)
        state.Proc.NumRows.Filtered = 0
        state.Proc.NumRows.FMissing = 0
        state.Proc.NumRows.XMissing = 0
        state.Proc.NumRows.YMissing = 0
        state.Proc.NumRows.Used = 0
        For y = 1 To state.Proc.NumRows.Total
            ' Every 100 rows the loop checks for cancellation and writes the row count into the
            ' notes box.
            If y Mod 100 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(946235) & CStr(y))
            End If
            ' Rows hidden by the filter are only counted. For shown rows, rowLoaded tells whether
            ' values were read, and when it is 0 the missing-value checks are skipped.
            If FilterEvaluator.CanShowRow(y, True) Then
                Call ProcDataHelpers.LoadRowValuesOrBlank(y, state.Proc.NumVars, state.Proc.Vt, state.Proc.XObs, rowLoaded)
                If state.TimeVar.Var.VarNo > 0 Then
                    state.TimeVar.Var.Row = y
                    timeValue = ProcDataHelpers.GetCellDouble(state.TimeVar.Var)
                Else
                    ' Without a time variable, the row number is used as the row's time.
                    timeValue = y
                End If
                '   *********************************************************************
                '   A missing time value excludes the row
                '   *********************************************************************
                If timeValue = -1.7E+308 Then
                    noTime = 1
                Else
                    noTime = 0
                End If
                xMissing = 0
                yMissing = 0
                If rowLoaded <> 0 Then
                    '
                    '   Check for missing X data
                    '
                    For k = 1 To state.Proc.Mdl.NumXVars
                        ' A single missing X variable ends the check, and the response is examined
                        ' only when all X values are present.
                        If state.Proc.Vt(k).IsMissing Then
                            xMissing = 1
                            Exit For
                        End If
                    Next k
                    '
                    '   Check for missing Y data
                    '
                    If xMissing = 0 AndAlso state.Proc.Vt(state.Proc.YPos).IsMissing Then yMissing = 1
                End If
                '
                '   If no missing data
                '   Convert the text columns to a number, set up labels
                '
                If xMissing = 0 And yMissing = 0 And noTime = 0 Then
                    ' nobs and NumRows.Used rise together here, so RowUsed, RowNM and Row all hold
                    ' the same raw row numbers at the same positions.
                    nobs = nobs + 1
                    ' weights collects the time of each kept row, and after the pass it is reduced
                    ' to the distinct time points.
                    weights(nobs) = timeValue
                    obs = CType(blankObs.Clone, AnalysisModels.MLObsType)
                    obs.Row = y
                    obs.YMissing = yMissing
                    ReDim obs.CI(state.Proc.NumCXVars)
                    ReDim obs.X(state.Proc.NumNXVars)
                    state.Proc.NumRows.Used = state.Proc.NumRows.Used + 1
                    state.Proc.ArrayData.RowUsed(nobs) = y
                    state.Proc.ArrayData.RowNM(state.Proc.NumRows.Used) = y
                    state.Proc.ArrayData.Row(state.Proc.NumRows.Used) = y
                    If state.Proc.NumNXVars > 0 Then
                        For r = 1 To state.Proc.NumNXVars
                            value = CDbl(state.Proc.XObs(state.Proc.Mdl.Vars(r).Var.VarNo))
                            state.Proc.Mdl.Vars(r).Mean = state.Proc.Mdl.Vars(r).Mean + value
                            state.Proc.Mdl.Vars(r).MeanCnt = state.Proc.Mdl.Vars(r).MeanCnt + 1.0
                            obs.X(r) = value
                            ' The first kept row seeds min and max, and later rows widen them. A
                            ' numeric variable whose min equals its max after the pass makes the
                            ' routine fail.
                            If nobs > 1 Then
                                If value < state.Proc.Mat.MinHold(r) Then state.Proc.Mat.MinHold(r) = value
                                If value > state.Proc.Mat.MaxHold(r) Then state.Proc.Mat.MaxHold(r) = value
                            Else
                                state.Proc.Mat.MinHold(r) = value
                                state.Proc.Mat.MaxHold(r) = value
                            End If
                        Next r
                    End If
                    If state.Proc.NumCXVars > 0 Then
                        For r = 1 To state.Proc.NumCXVars
                            n = r + state.Proc.NumNXVars
                            x = state.Proc.Mdl.Vars(n).Var.VarNo
                            ' Each categorical value is passed to AddUniqueObject together with
                            ' the variable's category list, and the category id it returns is
                            ' stored on the observation.
                            Call ModelFitting.AddUniqueObject(state.Proc.XObs(x), state.Proc.Mdl.Vars(n).Var.DataType, state.Proc.Mdl.Cat(r).NumC, state.Proc.Mdl.Cat(r).C, obs.CI(r))
                        Next r
                    End If
                Else
                    state.Proc.NumRows.XMissing = state.Proc.NumRows.XMissing + 1
                End If
            Else
                state.Proc.NumRows.Filtered = state.Proc.NumRows.Filtered + 1
            End If
        Next y
        ' At least two usable rows are required.
        If state.Proc.NumRows.Used < 2 Then
            state.Proc.FormError = StringTable.ReadString(1215166)
            state.ErrorMessage = state.Proc.FormError
            Exit Sub
        End If
        For m = 1 To state.Proc.NumNXVars
            ' Mean turns from a sum into an average only when a count was gathered.
            If state.Proc.Mdl.Vars(m).MeanCnt > 0.0 Then state.Proc.Mdl.Vars(m).Mean = state.Proc.Mdl.Vars(m).Mean / state.Proc.Mdl.Vars(m).MeanCnt
            If state.Proc.Mat.MinHold(m) = state.Proc.Mat.MaxHold(m) Then
                state.Proc.FormError = StringTable.ReadString(1193132) & state.Proc.Mdl.VLab(m) & StringTable.ReadString(1193209)
                state.ErrorMessage = state.Proc.FormError
                Exit Sub
            End If
        Next m
        state.Proc.Nobs = nobs
        ReDim Preserve weights(nobs)
        ' The distinct time values across all kept rows become NumTimePoints and TimeValues.
        ' Without a time variable these are replaced later by 1 up to the largest subject size.
        Call ChartHelpers.ExtractDistinctValues(nobs, weights, state.NumTimePoints, state.TimeValues)
        ReDim Preserve state.Proc.ArrayData.RowUsed(nobs)
        ReDim Preserve state.Proc.ArrayData.RowNM(state.Proc.NumRows.Used)
        ReDim Preserve state.Proc.ArrayData.Row(state.Proc.NumRows.Used)
        ReDim Preserve state.Proc.ArrayData.RowNY(state.Proc.NumRows.YMissing)
        For m = 1 To state.Proc.NumCXVars
            o = m + state.Proc.NumNXVars
            ' Categories are reordered and each categorical variable's level count is set before
            ' LoadCategories builds the model's category data.
            Call CellClassifier.ReorderIndices(state.Proc.Mdl.Cat(m).NumC, state.Proc.Mdl.Cat(m).C, state.Proc.Mdl.Cat(m).CI, state.Proc.Mdl.Cat(m).CIS, state.Proc.Mdl.Vars(o).Var)
            state.Proc.Mdl.Vars(o).NumLevels = state.Proc.Mdl.Cat(m).NumC
        Next m
        Call RegressionEngine.LoadCategories(1, state.Proc.NumNXVars, state.Proc.NumCXVars, state.Proc.YPos, catInfo, state.Proc.Mdl)
        If Len(state.Proc.Mdl.FormError) > 0 Then
            state.Proc.FormError = state.Proc.Mdl.FormError
            state.ErrorMessage = state.Proc.Mdl.FormError
            Exit Sub
        Else
            ' An error left on the procedure rather than on the model is also propagated, copied
            ' into both the model and ErrorMessage.
            If Len(state.Proc.FormError) > 0 Then
                state.Proc.Mdl.FormError = state.Proc.FormError
                state.ErrorMessage = state.Proc.Mdl.FormError
                Exit Sub
            End If
        End If
        ' Second pass: Rows(k) holds the k-th kept row. Indices(0) is its raw row number,
        ' Values(0) the response, Values(1..) the numeric X values, Indices(1..) the category ids,
        ' and Weight its time.
        ReDim state.Rows(state.Proc.NumRows.Used)
        yCol = state.Proc.YVars(1).Var.VarNo
        yMean = 0.0
        ySumSq = 0.0
        count = 0.0
        For nobs = 1 To state.Proc.NumRows.Used
            y = state.Proc.ArrayData.RowNM(nobs)
            Call ProcDataHelpers.LoadRowValuesOrBlank(y, state.Proc.NumVars, state.Proc.Vt, state.Proc.XObs, rowLoaded)
            If state.TimeVar.Var.VarNo > 0 Then
                state.TimeVar.Var.Row = y
                timeValue = ProcDataHelpers.GetCellDouble(state.TimeVar.Var)
            Else
                timeValue = y
            End If
            With state.Rows(nobs)
                ReDim .Indices(state.Proc.NumCXVars)
                ReDim .Values(state.Proc.NumNXVars)
                .Indices(0) = y
                .[End] = y
                .Values(0) = CDbl(state.Proc.XObs(yCol))
                .Weight = timeValue
                count = count + 1.0
                yMean = yMean + .Values(0)
                ySumSq = ySumSq + .Values(0) * .Values(0)
                For r = 1 To state.Proc.NumNXVars
                    .Values(r) = CDbl(state.Proc.XObs(state.Proc.Mdl.Vars(r).Var.VarNo))
                Next r
                For r = 1 To state.Proc.NumCXVars
                    n = r + state.Proc.NumNXVars
                    x = state.Proc.Mdl.Vars(n).Var.VarNo
                    ' Numeric-looking text is converted to a Double before the category lookup.
                    If IsNumeric(state.Proc.XObs(x)) Then state.Proc.XObs(x) = SpecialFunctions.ToDouble2(state.Proc.XObs(x))
                    Call ModelFitting.AddUniqueObject(state.Proc.XObs(x), state.Proc.Mdl.Vars(n).Var.DataType, state.Proc.Mdl.Cat(r).NumC, state.Proc.Mdl.Cat(r).C, catId)
                    .Indices(r) = catId
                Next r
            End With
        Next nobs
        ' YVariance is the population variance of the response, dividing by count. Example:
        ' responses 2, 4 and 6 give mean 4, a centred sum of squares of 56 - 48 = 8, and variance
        ' 8/3. It falls back to 1 when there is at most one row or no spread.
        If count > 1.0 Then
            yMean = yMean / count
            ySumSq = ySumSq - count * yMean * yMean
            If ySumSq > 0.0 Then state.YVariance = ySumSq / count Else state.YVariance = 1.0
        Else
            state.YVariance = 1.0
        End If
        '   Get in Working Data
        state.NumSubjects = state.Proc.Mdl.Cat(state.SubjectVarPos).NumC
        ' Only block slot 1 is set here, to the block variable's level count, or to 1 without a
        ' block variable.
        For y = 1 To 1
            If state.BlockVarPos(y) > 0 Then
                state.BlockLevels(y) = state.Proc.Mdl.Cat(state.BlockVarPos(y)).NumC
            Else
                state.BlockLevels(y) = 1
            End If
        Next y
        ReDim state.Subjects(state.NumSubjects)
        ' Rows are appended to their subject in reading order with ReDim Preserve. BlockId serves
        ' as the subject's row count, and BlockCols holds positions in Rows, not raw row numbers.
        For y = 1 To state.Proc.NumRows.Used
            r = state.Rows(y).Indices(state.SubjectVarPos)
            With state.Subjects(r)
                .BlockId = .BlockId + 1
                ReDim Preserve .BlockCols(.BlockId)
                .BlockCols(.BlockId) = y
            End With
        Next y
        '   ***********************************************************
        '   Without a time variable the time points are 1, 2, 3, ...
        '   ***********************************************************
        If state.TimeVar.Var.VarNo = 0 Then
            ' Example: subjects with 3, 5 and 4 rows give time points 1 to 5, and each subject's
            ' rows are timed by their position further down.
            maxCount = 0
            For m = 1 To state.NumSubjects
                If maxCount < state.Subjects(m).BlockId Then maxCount = state.Subjects(m).BlockId
            Next m
            state.NumTimePoints = maxCount
            ReDim state.TimeValues(maxCount)
            For m = 1 To maxCount
                state.TimeValues(m) = m
            Next m
        End If
        For m = 1 To state.NumSubjects
            With state.Subjects(m)
                ReDim .BlockRows(.BlockId)
                ReDim .BlockWeight(.BlockId)
                ReDim times(.BlockId)
                For o = 1 To .BlockId
                    y = .BlockCols(o)
                    If state.TimeVar.Var.VarNo > 0 Then
                        times(o) = state.Rows(y).Weight
                    Else
                        times(o) = o
                        ' Without a time variable, a row's Weight is overwritten with its position
                        ' in the subject, so Weight and TimeValues agree.
                        state.Rows(y).Weight = o
                    End If
                    If o = 1 Then
                        ' Only the first row of a subject sets its block fields. When
                        ' BlockLevels(0) is 1, BlockLeft takes that row's category on block
                        ' variable 1; otherwise both block fields are 0.
                        Select Case state.BlockLevels(0)
                            Case 0
                                .BlockLeft = 0
                                .BlockRight = 0
                            Case 1
                                .BlockLeft = state.Rows(y).Indices(state.BlockVarPos(1))
                                .BlockRight = 0
                            Case Else
                                .BlockLeft = 0
                                .BlockRight = 0
                        End Select
                    End If
                Next o
                '   ************************************************************************
                '   Error check here
                '   ************************************************************************
                If .BlockId > state.NumTimePoints Then
                    ' A subject with more rows than there are distinct time points, for example
                    ' two rows at the same time, is rejected.
                    state.ErrorMessage = StringTable.ReadString(1245189)
                    Exit Sub
                End If
                ' ArgSortDoubles gives in order the permutation of the subject's positions by
                ' time, and the loop below copies rows and times in that order into BlockRows and
                ' BlockWeight.
                Call ArraySorter.ArgSortDoubles(.BlockId, times, order)
                '
                '   Rows of the subject in time order, with their position among the time points
                '   *****************************************************
                ReDim .BlockOffsets(.BlockId)
                For o = 1 To .BlockId
                    r = order(o)
                    .BlockRows(o) = .BlockCols(r)
                    .BlockWeight(o) = times(r)
                    ' BlockOffsets(o) is the index of the row's time in TimeValues, found by exact
                    ' equality, and a time that matches none leaves 0. Example: with TimeValues 1,
                    ' 2 and 3, a row at time 3 gets offset 3.
                    For t = 1 To state.NumTimePoints
                        If .BlockWeight(o) = state.TimeValues(t) Then
                            .BlockOffsets(o) = t
                            Exit For
                        End If
                    Next t
                Next o
            End With
        Next m
        '   ******************************************
        '   DO THIS TO SET UP THE MULTIVARIATE FORMAT
        '   BASED ON THE GROUP STRUCTURE
        '   ******************************************
        For r = 1 To state.Proc.NumCXVars
            ' For each categorical variable, the category values are copied as strings into its
            ' MxM class item, and BaseId starts as the category whose text matches Base, ignoring
            ' case.
            With state.Proc.Mdl.Vars(r + state.Proc.NumNXVars)
                '   *********************************************************************************************
                '   For this categorical variable you set up the multivariate type here
                '   *********************************************************************************************
                numCats = state.Proc.Mdl.Cat(r).NumC
                .MxM.Class_Item.NumCat = numCats
                ReDim .MxM.Class_Item.Cat(numCats)
                For x = 1 To numCats
                    .MxM.Class_Item.Cat(x) = CStr(state.Proc.Mdl.Cat(r).C(x))
                    If UCase(.MxM.Class_Item.Cat(x)) = UCase(.MxM.Class_Item.Base) Then .MxM.Class_Item.BaseId = x
                Next x
                ' C_Type then sets BaseId. Types 0, 1 and 2 pick categories 1, 2 and 3, and type 3
                ' picks the last. Type 4 keeps the matched category, or 1 if none matched. Types 5
                ' to 7 store -1 to -3, and any other type keeps the match.
                Select Case .MxM.Class_Item.C_Type
                    Case 0
                        .MxM.Class_Item.BaseId = 1

                    Case 1
                        .MxM.Class_Item.BaseId = 2

                    Case 2
                        .MxM.Class_Item.BaseId = 3

                    Case 3
                        .MxM.Class_Item.BaseId = .MxM.Class_Item.NumCat

                    Case 4
                        If .MxM.Class_Item.BaseId = 0 Then .MxM.Class_Item.BaseId = 1

                    Case 5
                        .MxM.Class_Item.BaseId = -1

                    Case 6
                        .MxM.Class_Item.BaseId = -2

                    Case 7
                        .MxM.Class_Item.BaseId = -3
                End Select
                ' The cap keeps a positive BaseId within range: C_Type 2 with two categories gives
                ' 3, which is cut to 2.
                If .MxM.Class_Item.BaseId > .MxM.Class_Item.NumCat Then .MxM.Class_Item.BaseId = .MxM.Class_Item.NumCat
            End With
        Next r

    End Sub

    ''' <summary>
    ''' Example: new names n1, n2, n3 and old names o1, o2, o3 with selected 1, 0, 1 and selValue 1
    ''' give n1, o2, n3 joined by the same separator. Either list empty gives an empty string. A
    ''' name count other than count on either side returns oldNames unchanged. selected is read at
    ''' positions 1 to count.
    ''' </summary>
    Public Function JoinSelectedNames(ByRef newNames As String, ByRef oldNames As String, ByRef count As Integer, ByRef selected() As Integer, ByRef selValue As Integer) As String

        '*********************************************************************************
        '*   Builds a combined name list: both lists are split on the separator and,
        '*   where the selection flag equals selValue, the new name replaces the old one.
        '*   If the lists do not have the expected number of names, the old list is kept.
        '*********************************************************************************
        Dim n, numNew, numOld As Integer
        Dim joined As String
        Dim newParts() As String
        Dim oldParts() As String
        Dim result As String
        If Len(newNames) = 0 Or Len(oldNames) = 0 Then
            result = ""
        Else
            numNew = SeriesModule.SplitByAnyChar(newNames, StringTable.ReadString(195739), newParts)
            numOld = SeriesModule.SplitByAnyChar(oldNames, StringTable.ReadString(195739), oldParts)
            If numNew = count And numOld = count Then
                For n = 1 To numNew
                    If selected(n) = selValue Then
                        oldParts(n) = newParts(n)
                    End If
                Next n
                ' The result is rebuilt from the old parts, so unselected names keep their
                ' original text.
                joined = oldParts(1)
                For n = 2 To count
                    joined = joined & StringTable.ReadString(195739) & oldParts(n)
                Next n
                result = joined
                joined = ""
            Else
                result = oldNames
            End If
        End If
        JoinSelectedNames = result

    End Function

    ''' <summary>
    ''' Parses the model's term string into terms and design columns. The intercept, when present,
    ''' is term 1 and column 1. Each further term lists its variables, gets its column count from
    ''' ComputeDegreesOfFreedom, and receives consecutive df columns, each recording the level
    ''' combination it codes. The routine then names the terms, finds for each multi-variable term
    ''' the terms it contains, and copies class variable data onto every column. An unknown variable
    ''' sets FormError and returns with the model partly built.
    ''' </summary>
    Public Sub BuildModelTerms(ByRef termNo As Integer, ByRef model As LogLinearModels.MdlModelType, ByRef term As MixedModelData.ModelTerm)

        '********************************************************************************
        '*   This Routine Reads in the Model String and Dimensions Model Data and Results
        '********************************************************************************
        Dim classTypes() As Integer
        Dim dfNo, m, n, x, y, z, numTerms, matched, found, id, j As Integer
        Dim parts() As String
        Dim counter() As Integer
        Dim levels() As Integer
        Dim limits() As Integer
        Dim t As Integer
        Dim termNames() As String

        ' NumXs starts at 1 with an intercept and 0 without, then grows by each term's NumDF.
        ' Example: an intercept plus terms with 2 and 3 columns gives columns 1, 2-3 and 4-6, and
        ' NumXs 6.
        model.NumXs = model.Intercept
        If Len(model.OutModel) > 0 Then
            numTerms = SeriesModule.SplitByAnyChar(model.OutModel, StringTable.ReadString(393449), termNames)
        Else
            numTerms = 0
        End If
        ' Terms are numbered after the intercept, so with an intercept the first parsed term
        ' becomes term 2.
        model.NumTerms = numTerms + model.Intercept
        ReDim model.Terms(model.NumTerms)
        Call ModelFitting.InitTermTestInfo(model.NumTerms, model.Terms)
        ReDim model.df(model.NumXs)
        If model.Intercept = 0 Then
            t = 0
            dfNo = 0
        Else
            '   ****************************************************
            '   THERE IS AN INTERCEPT IN THE MODEL
            '   ****************************************************
            t = 1
            dfNo = 1
            With model.Terms(t)
                .Name = StringTable.ReadString(341265)
                .Active = 1
                .Type = 0
                .Order = 1
                .NumDF = 1
                .NumVars = 0
                .NumSubTerms = 0
                ReDim .df(1)
                .df(1) = dfNo
            End With

            With model.df(dfNo)
                .Active = 1
                .Term = 1
                .Type = 0
                .NumVars = 0
            End With
        End If

        For x = 1 To numTerms
            If Len(termNames(x)) > 0 Then
                '   ****************************************************
                '   ADD IN THIS TERM TO THE EXISTING MODEL
                '   ****************************************************
                t = t + 1
                With model.Terms(t)
                    .Active = 1
                    .Name = termNames(x)
                    '   ****************************************************
                    '   GET THE NUMBER OF VARIABLES FOR THIS FACTOR
                    '   ****************************************************
                    .NumVars = SeriesModule.SplitByAnyChar(.Name, StringTable.ReadString(195739), parts)
                    ' Each term's name is split again on the variable separator, so an interaction
                    ' term yields one part per variable.
                    ReDim .VarId(.NumVars)
                    ReDim levels(.NumVars)
                    ReDim limits(.NumVars)
                    ReDim counter(.NumVars)
                    ReDim classTypes(.NumVars)
                    For n = 1 To .NumVars
                        j = 0
                        For y = 1 To model.NumXVars
                            ' Parts are compared as they are with the upper-cased variable names,
                            ' so a match needs the part already in upper case.
                            If parts(n) = UCase(model.Vars(y).VarName) Then
                                j = y
                                Exit For
                            End If
                        Next y
                        '
                        '   The variable is not in the data
                        '
                        If j = 0 Then
                            ' The first unknown name stops parsing, and the terms and columns set
                            ' so far stay on the model.
                            model.FormError = StringTable.ReadString(1245415) & parts(n) & StringTable.ReadString(1245442)
                            Exit Sub
                        End If
                        .VarId(n) = j
                        levels(n) = model.Vars(j).NumLevels
                        classTypes(n) = model.Vars(j).C_Type
                        '
                        '   Check for Covariates
                        '
                        If levels(n) < 1 Then levels(n) = 1
                        ' Variables without levels count as one level, so they add no extra
                        ' combinations. Limits of -99 are passed unchanged to the counter
                        ' routines.
                        limits(n) = -99
                    Next n
                    '   *******************************************************
                    '   GET THE NUMBER OF DESIGN VARIABLES FOR THIS FACTOR
                    '   *******************************************************
                    Call ModelFormulaBuilder.ComputeDegreesOfFreedom(.NumDF, .NumVars, counter, levels, limits, classTypes)
                    model.NumXs = model.NumXs + .NumDF
                    ReDim Preserve model.df(model.NumXs)
                    ReDim .df(.NumDF)
                    For z = 1 To .NumDF
                        ' dfNo runs across all terms, so each column's index is model-wide, and
                        ' the term's own df list maps its local positions to those indices.
                        dfNo = dfNo + 1
                        .df(z) = dfNo
                        With model.df(dfNo)
                            .NumVars = model.Terms(t).NumVars
                            .Active = 1
                            .Term = t
                            ReDim .VarId(model.Terms(t).NumVars)
                            ReDim .Lvl(model.Terms(t).NumVars)
                            ReDim .SubjectType(model.Terms(t).NumVars)
                            For n = 1 To model.Terms(t).NumVars
                                .VarId(n) = model.Terms(t).VarId(n)
                                ' Each column stores the current level combination from counter,
                                ' and AdvanceLevelCounter then moves to the next one, so columns
                                ' follow the order that routine produces.
                                .Lvl(n) = counter(n)
                                .SubjectType(n) = model.Vars(model.Terms(t).VarId(n)).SubjectType
                            Next n
                        End With
                        Call ModelFormulaBuilder.AdvanceLevelCounter(.NumVars, counter, levels, limits)
                    Next z
                End With
            End If
        Next x
        '   **************************************************************
        '  FINISHED BUILDING THE MODEL. NOW ADD IN HEADINGS TO THESE TERMS
        '   **************************************************************
        For t = 1 To model.NumTerms
            With model.Terms(t)
                Select Case .NumVars
                    Case 0
                        .NameCase = .Name
                    Case 1
                        .NameCase = ProcDataHelpers.GetVarDisplayName(model.Vars(.VarId(1)), GlobalSettings.PrimaryFontInfo, 0)
                    Case Else
                        For x = 1 To .NumVars
                            .NameCase = .NameCase & ProcDataHelpers.GetVarDisplayName(model.Vars(.VarId(x)), GlobalSettings.PrimaryFontInfo, 0)
                            If x < .NumVars Then .NameCase = .NameCase & StringTable.ReadString(195739)
                        Next x
                        '   **************************************************************
                        '   FIND THE TERMS WHOSE VARIABLES ARE ALL IN THIS TERM
                        '   **************************************************************
                        ReDim .SubTerms(model.NumTerms)
                        ' A sub-term is any other term whose every variable is also in this term.
                        ' The intercept has no variables and is never included. Example: for A*B
                        ' the terms A and B qualify, but A*C does not.
                        .NumSubTerms = 0
                        For m = 1 To model.NumTerms
                            If t <> m Then
                                matched = 0
                                For j = 1 To model.Terms(m).NumVars
                                    id = model.Terms(m).VarId(j)
                                    found = 0
                                    For z = 1 To .NumVars
                                        If .VarId(z) = id Then
                                            found = 1
                                            matched = matched + 1
                                            Exit For
                                        End If
                                    Next z
                                    If found = 0 Then
                                        Exit For
                                    End If
                                Next j
                                ' matched counts the variables found, and the inner search stops
                                ' at the first missing one, so equality with the other term's
                                ' variable count means all were found.
                                If matched = model.Terms(m).NumVars And matched > 0 Then
                                    .NumSubTerms = .NumSubTerms + 1
                                    .SubTerms(.NumSubTerms) = m
                                End If
                            End If
                        Next m
                        If .NumSubTerms > 0 Then
                            ReDim Preserve .SubTerms(.NumSubTerms)
                        End If
                End Select
            End With
        Next t

        For t = 1 To model.NumTerms
            ' Class variable data is set up per term first, because each column then takes a clone
            ' of its term's V.
            ContinuousOps.SetupTermClassVars(t, model)
        Next t

        For x = 1 To model.NumXs
            model.df(x).V = CType(model.Terms(model.df(x).Term).V.Clone, RegressionMatrices.MLVarCCType)
        Next x

        For x = 1 To model.NumXs
            With model.df(x)
                ' ClassLvl(j) gets the column's level on the j-th class variable, matched by
                ' variable id against the column's own variables.
                ReDim model.df(x).V.ClassLvl(.V.NumClassVars)
                For j = 1 To .V.NumClassVars
                    For n = 1 To .NumVars
                        If .VarId(n) = .V.ClassVarId(j) Then
                            .V.ClassLvl(j) = .Lvl(n)
                            Exit For
                        End If
                    Next n
                Next j
            End With
        Next x

    End Sub


    ''' <summary>
    ''' Returns the position in the random group's term list of the two-term covariance entry that
    ''' pairs the two design columns, or 0 if there is none. The columns are ordered by variable
    ''' count, with ties putting dfA as the larger one. They must share the same level on a variable
    ''' marked as subject type. If neither column has such a variable, the defaults -1 and 0 differ
    ''' and 0 is returned.
    ''' </summary>
    Public Function FindSharedGroup(ByRef randomNo As Integer, ByRef dfA As Integer, ByRef dfB As Integer, ByRef state As MixedModelData.ModelState) As Integer

        '*************************************************************************************
        '*   Locate the group parameter pairing the two design columns and so find
        '*   the off-diagonal nuisance structure.
        '*************************************************************************************
        Dim smaller, larger As LogLinearModels.MLDFType
        Dim guidA, guidB, trm1, trm2, match, found, result As Integer
        Dim numA, numB, lvlA, lvlB, y As Integer

        If state.RandomModels(randomNo).df(dfA).NumVars < state.RandomModels(randomNo).df(dfB).NumVars Then
            smaller = CType(state.RandomModels(randomNo).df(dfA).Clone, LogLinearModels.MLDFType)
            larger = CType(state.RandomModels(randomNo).df(dfB).Clone, LogLinearModels.MLDFType)
        Else
            smaller = CType(state.RandomModels(randomNo).df(dfB).Clone, LogLinearModels.MLDFType)
            larger = CType(state.RandomModels(randomNo).df(dfA).Clone, LogLinearModels.MLDFType)
        End If

        result = 0
        numA = smaller.NumVars
        numB = larger.NumVars
        lvlA = -1
        lvlB = 0
        For y = 1 To numA
            ' If several variables are marked, the level of the last marked one is used.
            If smaller.SubjectType(y) = 1 Then lvlA = smaller.Lvl(y)
        Next y
        For y = 1 To numB
            If larger.SubjectType(y) = 1 Then lvlB = larger.Lvl(y)
        Next y
        If lvlA = lvlB Then
            guidA = smaller.GUid
            guidB = larger.GUid
            found = 0
            '   *********************************************************************************************************
            '   Loop over the group covariance parameters and locate the one pairing the two terms.
            '   To get an off-diagonal structure, the group parameter has to have exactly two terms.
            '**********************************************************************************************************
            For y = 1 To state.Groups(randomNo).NumGU
                If state.Groups(randomNo).GuidTerms(y).NumTrms = 2 Then
                    trm1 = state.Groups(randomNo).GuidTerms(y).Trm(1).GUid
                    trm2 = state.Groups(randomNo).GuidTerms(y).Trm(2).GUid
                    match = 0
                    ' The pair matches in either order. Example: columns with guids 5 and 8 and an
                    ' entry at position 3 whose terms are 8 and 5 return 3.
                    If trm1 = guidA And trm2 = guidB Then match = 1
                    If trm1 = guidB And trm2 = guidA Then match = 1
                    If match = 1 Then
                        found = y
                        Exit For
                    End If
                End If
            Next y
            result = found
        Else
            result = 0
        End If

        FindSharedGroup = result
        Return FindSharedGroup

    End Function

    ''' <summary>
    ''' Writes one design record per subject to a newly created data file. Each record holds the
    ''' fixed design rows, the response, the random design values and each observation's group, in
    ''' the subject's time order from BlockRows. The routine also stores the X and Z widths, the
    ''' largest subject size and the total observation count on the state. The file is closed at the
    ''' end and RunAnalysis reopens it, so this routine must run first.
    ''' </summary>
    Public Sub BuildSubjectData(ByRef state As MixedModelData.ModelState)

        '********************************************************************************
        '*     Build the design data of each subject and write it to the data file
        '********************************************************************************
        Dim data(0) As MixedModelData.MxM_SDataType
        Dim s As Integer
        Dim g As Integer
        Dim numObs As Integer
        Dim yPos As Integer
        Dim numX As Integer
        Dim numZ As Integer
        Dim rowNo As Integer
        Dim xValues() As Double
        Dim zValues() As Double
        Dim xZr As MixedModelData.MxM_ZrType
        Dim obsNo As Integer
        Dim col As Integer
        Dim r As Integer

        ' NX is the fixed model's column count, and nz is the summed column count of all random
        ' models, the same total as the group offsets set in PrepareAnalysis.
        data(0).NX = state.FixedModel.NumXs
        data(0).nz = 0
        For s = 1 To state.NumRandom
            data(0).nz = data(0).nz + state.RandomModels(s).NumXs
        Next s
        numZ = data(0).nz
        state.NumZ = numZ
        ' ComputeDesignValues in mode 0 returns the X values with the response one place after
        ' them, at NX + 1.
        yPos = data(0).NX + 1
        numX = data(0).NX
        state.NumX = numX
        state.NumZ = numZ
        ' The file is opened through PathHelper in CreateNew mode with the same string-table names
        ' and DataFilePath that RunAnalysis later uses with OpenExisting.
        Call PathHelper.OpenDataFile(0, StringTable.ReadString(1245531), StringTable.ReadString(566682), state.DataFilePath, state.DataStream, PathHelper.OpenMode.CreateNew)
        state.MaxObsPerSubject = 0
        state.TotalObs = 0
        For s = 1 To state.NumSubjects
            numObs = state.Subjects(s).BlockId
            If numObs > state.MaxObsPerSubject Then state.MaxObsPerSubject = numObs
            data(0).Ni = numObs
            state.TotalObs = state.TotalObs + numObs
            data(0).Subject = s
            ' The single record data(0) is reused for every subject, and this ReDim clears all its
            ' arrays, so nothing carries over from the previous subject.
            ReDim data(0).Xi(numObs, numX), data(0).zi(numObs), data(0).Zr(numObs), data(0).Yi(numObs), data(0).Ri(numObs), data(0).Row(numObs)
            For obsNo = 1 To numObs
                Dim flag As Integer = 0
                ReDim data(0).Ri(obsNo).Grp(state.NumRepeated)
                ReDim data(0).zi(obsNo).Grp(state.NumRandom)
                ReDim data(0).zi(obsNo).i(numZ)
                ReDim data(0).zi(obsNo).Z(numZ)
                rowNo = state.Subjects(s).BlockRows(obsNo)
                data(0).Row(obsNo) = rowNo
                ' Mode 0 gives the fixed design values and the response, while mode 1 fills the
                ' random design data of this observation directly into Zr.
                Call MixedModelBuilder.ComputeDesignValues(0, rowNo, state, xValues, xZr)
                For g = 1 To numX
                    data(0).Xi(obsNo, g) = xValues(g)
                Next g
                data(0).Yi(obsNo) = xValues(yPos)
                Call MixedModelBuilder.ComputeDesignValues(1, rowNo, state, zValues, data(0).Zr(obsNo))
                '   ************************************************************************
                '   Get the group membership
                '   This is a reference value to a particular subject in the
                '   Level Max over the group levels for each random
                '   effects group
                '   ***************************************************************
                For r = 1 To state.NumRandom
                    ' Group membership is the observation's category id on the grouping variable,
                    ' found through IRawPos. Without a grouping variable, or with an id of 0, it
                    ' is set to 1, so groups are always 1-based.
                    If state.RandomTerms(r).Variable.Id > 0 Then data(0).zi(obsNo).Grp(r) = state.Rows(rowNo).Indices(state.RandomTerms(r).Variable.IRawPos)
                    If data(0).zi(obsNo).Grp(r) = 0 Then data(0).zi(obsNo).Grp(r) = 1
                Next r
                For r = 1 To state.NumRepeated
                    If state.Repeated(r).GroupVar.Id > 0 Then data(0).Ri(obsNo).Grp(r) = state.Rows(rowNo).Indices(state.Repeated(r).GroupVar.IRawPos)
                    If data(0).Ri(obsNo).Grp(r) = 0 Then data(0).Ri(obsNo).Grp(r) = 1
                Next r
            Next obsNo
            ' One WriteObject call per subject, made after all its observations, so the file holds
            ' NumSubjects records in subject order.
            Call state.DataStream.WriteObject(data(0))
        Next s
        Dim closed As Boolean = state.DataStream.Close()

    End Sub

    ''' <summary>
    ''' Resets the pools, reopens the data file written by BuildSubjectData, and fits the model with
    ''' the routine chosen by EstimationMethod, timing only the fit.
    ''' </summary>
    Public Sub RunAnalysis(ByRef state As MixedModelData.ModelState, ByRef panel As ZENDEZO.PanelFrm)

        '*********************************************************
        '*   Fit the Covariance Models For The Data.
        '*********************************************************
        Dim timer As Stopwatch

        ' ReDim without Preserve discards any existing pools. Pools(0) is then initialised and
        ' cloned, so Pools(1) starts as a copy of it.
        ReDim state.Pools(1)
        Call PlotBuilder.InitPoolSubjects(state.Pools(0))
        state.Pools(1) = CType(state.Pools(0).Clone, MixedModelData.MxM_PoolType)
        Call PathHelper.OpenDataFile(1, StringTable.ReadString(1245531), StringTable.ReadString(566682), state.DataFilePath, state.DataStream, PathHelper.OpenMode.OpenExisting)
        timer = New Stopwatch()
        timer.Start()
        ' Fisher scoring and Newton-Raphson both go through InitializeAndSearch, and every other
        ' method uses RunDesignEstimation.
        Select Case state.EstimationMethod
            Case fittingEstimationMethod.FisherScoring, fittingEstimationMethod.NewtonRaphson
                Call MixedModelKernel.InitializeAndSearch(state, panel)

            Case Else
                Call MixedModelKernel.RunDesignEstimation(state, panel)
        End Select

        timer.Stop()
        ' The elapsed milliseconds are stored as seconds.
        state.Timing.ElapsedSeconds = CDbl(timer.ElapsedMilliseconds) / 1000.0

    End Sub

    ''' <summary>
    ''' Records one parameter in slot parmNo of a covariance element: its parameter list position,
    ''' coefficient, power and current value. It also sets the element's formula, so the last call
    ''' for an element decides it. Callers pass the same formula for all slots of one element and
    ''' then call ApplyFormulaDerivatives.
    ''' </summary>
    Public Sub SetDerivParm(ByRef parmNo As Integer, ByRef formula As Integer, ByRef pListId As Integer, ByRef coef As Double, ByRef power As Double, ByRef value As Double, ByRef detail As DerivativeConstants.MxM_ViiDetailType)

        '********************************************************************************
        '*   Store the i-th parameter estimate in the DPLIST structure
        '********************************************************************************
        With detail
            .Formula = formula
            With .Parm(parmNo)
                .PListId = pListId
                .Coef = coef
                .Power = power
                .Value = value
            End With
        End With

    End Sub

    ''' <summary>
    ''' Fills the Gradient table of a covariance element from its recorded slots. First partials
    ''' pair slot i with index 0 and are stored both as (i,0) and (0,i). Entries (i,j) with i and j
    ''' at least 1 hold second partials and are kept symmetric. Slots 1 and 2 are variances and slot
    ''' 3 is the correlation, and any other Formula value changes nothing.
    ''' </summary>
    Public Sub ApplyFormulaDerivatives(ByRef detail As DerivativeConstants.MxM_ViiDetailType)

        '*******************************************************************
        '*  Take the parameters of a covariance element and transform them to
        '   a complete set of first and second derivatives for the element
        '*******************************************************************
        Dim res, ratio As Double
        Dim power, corr, var1, var2 As Double

        With detail
            Select Case .Formula
                Case 0
                    '   ************************************************************
                    '   Structural Zero Partials
                    '   ************************************************************
                    detail.Gradient(0, 1) = 1.0
                    ' Formula 0 is a plain variance, so its only first partial, with respect to
                    ' slot 1, is 1, and the second partials keep the values the element already
                    ' had.
                    detail.Gradient(1, 0) = 1.0

                Case 1
                    corr = .Parm(3).Value
                    power = .Parm(3).Power
                    var1 = .Parm(1).Value
                    ' Formula 1 is variance times correlation to a power, v * c^p. A zero variance
                    ' or correlation leaves the gradients untouched.
                    If Not (corr = 0.0) And Not (var1 = 0.0) Then
                        res = PowerSafe(corr, power)
                        ratio = res / corr
                        ' With p = 1 the partials are simply c and v. Otherwise ratio = c^(p-1),
                        ' giving d/dv = c^p and d/dc = p v c^(p-1). Example: v = 2, c = 0.5 and p
                        ' = 2 give 0.25 and 2.
                        If power = 1.0 Then
                            .Gradient(1, 0) = corr
                            .Gradient(3, 0) = var1
                        Else
                            .Gradient(1, 0) = res
                            .Gradient(3, 0) = power * var1 * ratio
                        End If
                        detail.Gradient(0, 1) = detail.Gradient(1, 0)
                        detail.Gradient(0, 3) = detail.Gradient(3, 0)
                        '   ************************************************************
                        '   Structural Zero Partials
                        '   ************************************************************
                        If power = 1.0 Then
                            detail.Gradient(1, 1) = 0.0
                            detail.Gradient(3, 3) = 0.0
                            detail.Gradient(1, 3) = 1.0
                        Else
                            detail.Gradient(1, 1) = 0.0
                            ' Second partials are d2/dc2 = p(p-1) v c^(p-2) and the cross term p
                            ' c^(p-1), while d2/dv2 is 0. With p = 1 the cross term is 1 and
                            ' d2/dc2 is 0. Continuing the example, d2/dc2 = 2 * 1 * 2 * 1 = 4 and
                            ' the cross term is 2 * 0.5 = 1.
                            detail.Gradient(3, 3) = power * (power - 1.0) * var1 * ratio / corr
                            detail.Gradient(1, 3) = power * ratio
                        End If
                        detail.Gradient(3, 1) = detail.Gradient(1, 3)
                    End If

                Case 2
                    corr = .Parm(3).Value
                    power = .Parm(3).Power
                    var1 = .Parm(1).Value
                    var2 = .Parm(2).Value
                    ' Formula 2 is sqrt(v1) * sqrt(v2) * c^p, with sd1 and sd2 the square roots of
                    ' the absolute variances. The first partials are sd2/(2 sd1) c^p, sd1/(2 sd2)
                    ' c^p and p sd1 sd2 c^(p-1). Example: v1 = 4, v2 = 1, c = 0.5 and p = 1 give
                    ' 0.125, 0.5 and 2.
                    If Not (var1 = 0.0) And Not (var2 = 0.0) And Not (corr = 0.0) Then
                        res = PowerSafe(corr, power)
                        ratio = res / corr
                        Dim sd1 As Double = Sqrt(Abs(var1))
                        Dim sd2 As Double = Sqrt(Abs(var2))
                        If sd1 > 0.0 Then .Gradient(1, 0) = sd2 / sd1 * res / 2.0
                        If sd2 > 0.0 Then .Gradient(2, 0) = sd1 / sd2 * res / 2.0
                        .Gradient(3, 0) = power * sd1 * sd2 * res / corr
                        detail.Gradient(0, 1) = detail.Gradient(1, 0)
                        detail.Gradient(0, 2) = detail.Gradient(2, 0)
                        detail.Gradient(0, 3) = detail.Gradient(3, 0)
                        '   ************************************************************
                        '   Second Partials
                        '   ************************************************************
                        detail.Gradient(1, 1) = -0.25 / (sd1 ^ 3.0) * sd2 * res
                        ' The second partials follow from the same product: -sd2 c^p/(4 sd1^3) for
                        ' v1 twice, and the mirror expression for v2. The pair of variances gives
                        ' c^p/(4 sd1 sd2). Each variance with c gives p sd2 c^(p-1)/(2 sd1) or p
                        ' sd1 c^(p-1)/(2 sd2), and c twice gives p(p-1) sd1 sd2 c^(p-2). The lower
                        ' triangle copies the upper.
                        detail.Gradient(2, 2) = -0.25 / (sd2 ^ 3.0) * sd1 * res
                        detail.Gradient(3, 3) = power * (power - 1.0) * sd1 * sd2 * ratio / corr
                        detail.Gradient(1, 2) = 0.25 / sd1 / sd2 * res
                        detail.Gradient(1, 3) = power / 2.0 / sd1 * sd2 * ratio
                        detail.Gradient(2, 3) = power / 2.0 * sd1 / sd2 * ratio
                        detail.Gradient(2, 1) = detail.Gradient(1, 2)
                        detail.Gradient(3, 1) = detail.Gradient(1, 3)
                        detail.Gradient(3, 2) = detail.Gradient(2, 3)
                    End If
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Linear search of items(1 to count) that returns the first position holding value, or 0 when
    ''' it is absent. Example: items 4, 7, 7 and value 7 give 2, and count 0 gives 0.
    ''' </summary>
    Public Function FindIndexOf(ByRef count As Integer, ByRef value As Integer, ByRef items() As Integer) As Integer

        '*********************************************************************************
        '*    Find a member of a set and return its index location.
        '*********************************************************************************
        Dim found, j As Integer

        found = 0
        For j = 1 To count
            If value = items(j) Then
                found = j
                Exit For
            End If
        Next j
        FindIndexOf = found
        Return FindIndexOf

    End Function

    ''' <summary>
    ''' Examples: PowerSafe(0, 0) = 0 because the zero base is tested first, and PowerSafe(-2, 0.5)
    ''' = 0. PowerSafe(-2, 3) = -8, and PowerSafe(1.5, 5) = 7.59375 by repeated multiplication.
    ''' ApplyFormulaDerivatives uses it for correlation powers, so a negative correlation can still
    ''' take a whole-number power.
    ''' </summary>
    Public Function PowerSafe(ByRef x As Double, ByRef y As Double) As Double

        '*********************************************************************************
        '*    This is an X to the Y exponentiation operator.
        '   It is the same as the ^ operator, except that
        '   non-integer powers of non-positive X return zero.
        '*********************************************************************************
        Dim j, m As Integer
        Dim res As Double

        If x = 0 Then
            res = CDbl(0.0)
        ElseIf y = 0 Then
            res = CDbl(1.0)
        ElseIf IsWholeNumber(y) = 0 Then
            '   ********************************************************************
            '    X must be positive for a non-integer power
            '   ********************************************************************
            If x > 0 Then
                ' Non-integer powers use the ^ operator only for positive bases.
                res = x ^ y
            Else
                res = CDbl(0.0)
            End If
        Else
            ' Whole-number powers, detected by IsWholeNumber within 1E-10, are computed by
            ' multiplication, so negative bases keep their sign. Select Case compares the Double y
            ' with each integer case.
            Select Case y
                Case 0
                    res = CDbl(1.0)
                Case 1
                    res = x
                Case 2
                    res = x * x
                Case 3
                    res = x * x * x
                Case 4
                    res = x * x * x * x
                Case Else
                    '   ********************************************************************
                    '   JUST DO REPEATED MULTIPLICATION
                    '   ********************************************************************
                    res = 1.0
                    ' CInt(y) rounds to the integer that IsWholeNumber already found y to be
                    ' within 1E-10 of.
                    m = CInt(y)
                    For j = 1 To m
                        res = res * x
                    Next j
            End Select
        End If
        '   ********************************************************************
        PowerSafe = res
        Return PowerSafe

    End Function

    ''' <summary>
    ''' Lists every combination of indices, with the first dimension changing slowest. Example:
    ''' numDims 2 with maxLevels 2 and 3 gives count 6, with row 1 = 1,1,1,2,2,2 and row 2 =
    ''' 1,2,3,1,2,3. Any zero level makes count 0.
    ''' </summary>
    Public Sub BuildCombinationIndex(ByRef numDims As Integer, ByRef maxLevels() As Integer, ByRef count As Integer, ByRef index(,) As Integer)

        '**************************************************************************************
        '*  numDims - Is the Number of Dimensions
        '   This routine dimensions an index array with numDims * N1 * N2 * N3 * N4 . . .
        '   Combinations.  For the case of 3 dimensions, it is 1,1,1 to n1,n2,n3
        '   maxLevels() holds the maximum values of each of the indices (N1, N2, N3 . . . )
        '   count - Is the total number of joint combinations.
        '   index(numDims, count) returns the index values of each combination.
        '   If you just want to loop with i1=1,n1, i2=1,n2, i3=1,n3 just take index(i,count),i=1,numDims
        '   and avoid entering a loop for each dimension.
        '   This was done because the programming was getting complex
        '   when the Max number of dimensions was a variable instead of fixed in a CASE statement.
        '***************************************************************************************
        Dim n, j, y, x, z As Integer

        count = 1
        For n = 1 To numDims
            count = count * maxLevels(n)
        Next n

        ' maxLevels(0) is overwritten with the total count, so the caller's array changes as well
        ' as count and index.
        maxLevels(0) = count
        ReDim index(numDims, count)

        For n = 1 To numDims
            ' z is the product of the levels of the later dimensions, which is how many
            ' consecutive combinations keep the same value in dimension n. In the example, z is 3
            ' for the first dimension and 1 for the last.
            z = 1
            For j = n + 1 To numDims
                z = z * maxLevels(j)
            Next j

            y = 0
            x = 1
            For j = 1 To count
                y = y + 1
                ' y counts positions within the current run, and x steps to the next level when
                ' the run ends, wrapping to 1 after maxLevels(n).
                If y > z Then
                    '   ********************************************************************************
                    '   If y is greater than z, reset y and increment x by 1
                    '   ********************************************************************************
                    y = 1
                    x = x + 1
                End If
                If x > maxLevels(n) Then
                    '   ********************************************************************************
                    '   If x is greater than maxLevels(n), set x to 1
                    '   ********************************************************************************
                    x = 1
                End If
                index(n, j) = x
            Next j
        Next n

    End Sub

End Module
End Namespace
