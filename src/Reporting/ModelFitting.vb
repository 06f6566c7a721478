' Turns a model formula into terms and design columns, fits a multinomial logit model by Newton
' iterations, and produces per-observation predictions, residuals, influence values and
' coefficient label strings. ParseModelFormula, which LoadModelFromPanel ends by calling,
' normalizes InModel into OutModel. BuildTermsAndDesign splits OutModel into terms and
' degree-of-freedom columns and records which terms contain which. ComputeDesignRows then fills
' each observation's Xd row, its Used flag and the category totals in Offsets and Curve, all of
' which FitConditionalLogistic reads, so it must run before the fit. The fit uses
' ComputeSoftmaxProbs and the packed-matrix routines of the LP Factorization region, and writes
' the coefficients, predictions and range summaries that BuildBetaLabels, BuildBetaStrings and
' CountObservedOutcomes read.
Imports System.Math

Namespace Reporting
Module ModelFitting

    ''' <summary>
    ''' Sizes the four TestInfo arrays of every term from index 0 through Dim1 to upper bound 2;
    ''' ReDim without Preserve clears earlier contents, and BuildTermsAndDesign calls it right after
    ''' reallocating Terms.
    ''' </summary>
    Public Sub InitTermTestInfo(ByRef Dim1 As Integer, ByRef Term() As LogLinearModels.MLTermType)
        Dim i As Integer
        For i = 0 To Dim1
            With Term(i).TestInfo
                ReDim .BaseId(2)
                ReDim .C_Type(2)
                ReDim .NumLevels(2)
                ReDim .VarId(2)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Compacts item(1..Dim1) in place: a label that does not appear in IXVar(1..Nu) is always
    ''' kept, while a label that does appear is kept only at its first occurrence. Example: item =
    ''' A, F, B, F with F in IXVar becomes A, F, B and Dim1 becomes 3; a repeated A would stay
    ''' twice. Element 0 of both arrays is ignored.
    ''' </summary>
    Public Sub FilterDuplicateLabels(ByRef Dim1 As Integer, ByRef item() As String, ByRef Nu As Integer, ByRef IXVar() As String)

        Dim Used As Integer
        Dim Mi As Integer
        Dim TFor() As String
        Dim i As Integer
        Dim Ni As Integer

        ' TFor has Dim1 usable slots, enough because Ni can never exceed Dim1.
        ReDim TFor(Dim1)

        Ni = 0
        For i = 1 To Dim1

            Used = 0
            For Mi = 1 To Nu
                If IXVar(Mi) <> item(i) Then
                Else
                    Used = 1
                    Exit For
                End If
            Next

            If Used = 0 Then
                Ni = Ni + 1
                TFor(Ni) = item(i)
            Else
                ' Contains scans the whole TFor array, including still-empty slots, so only an
                ' earlier copy of the same label blocks this one.
                If TFor.Contains(item(i)) Then
                Else
                    Ni = Ni + 1
                    TFor(Ni) = item(i)
                End If
            End If

        Next

        ' Only the first Ni entries are copied back; later slots keep their old values, so callers
        ' must go by the updated Dim1.
        For i = 1 To Ni
            item(i) = TFor(i)
        Next
        Dim1 = Ni

    End Sub

    ''' <summary>
    ''' Folds one value into a running minimum, maximum and range. The first value taken while Init
    ''' is 0 sets Min and Max to X with Range 0; later values only widen them. Example: 3, then 5,
    ''' then 1 give Min 1, Max 5 and Range 4.
    ''' </summary>
    Public Sub UpdateMinMax(ByRef X As Double, ByRef MinMax As LogLinearModels.MinMaxType)

        ' Values whose magnitude is 1.7E+308, the marker this module assigns where a result is not
        ' computed, are skipped with no change; comparing magnitudes catches both signs.
        If Abs(X) = Abs(-1.7E+308) Then Return
        If MinMax.Init = 0 Then
            MinMax.Init = 1
            MinMax.Max = X
            MinMax.Min = X
            MinMax.Range = 0.0#
        Else
            If MinMax.Max < X Then
                MinMax.Max = X
                MinMax.Range = MinMax.Max - MinMax.Min
            End If
            If MinMax.Min > X Then
                MinMax.Min = X
                MinMax.Range = MinMax.Max - MinMax.Min
            End If
        End If

    End Sub


    Public Function CanAddTerm(ByRef I As Integer, ByRef Valid As Integer, ByRef Mdl As LogLinearModels.MdlModelType, ByRef ExcTerm() As Integer) As Integer

        Dim i_st As Integer
        Dim InX As Integer
        Dim Check As Integer

        If ExcTerm(I) <> 1 Then
            Check = 0
            Return (Check)
        End If

        If Valid = 0 Then
            Check = 1
            Return (Check)
        End If

        Check = 1

        ' Terms with NumSubTerms 0, which includes the constant and single-variable terms, can
        ' never block I.
        For InX = 1 To Mdl.NumTerms

            If ExcTerm(InX) <> 1 Or InX = I Then Continue For

            With Mdl.Terms(InX)
                If .NumSubTerms > 0 Then
                    For i_st = 1 To .NumSubTerms
                        If .SubTerms(i_st) = I Then
                            Check = 0
                            Exit For
                        End If
                    Next
                End If
            End With

            ' Leaves the outer scan as soon as one containing term is found; the inner Exit For
            ' only ends the SubTerms scan.
            If Check = 0 Then Exit For
        Next InX

        Return (Check)

    End Function


    ''' <summary>
    ''' Lists, in term order, the column numbers of every term flagged 1 in ExcTerm into
    ''' DFModel(1..NumDFac). DFModel is sized to NumXs because BuildTermsAndDesign makes NumXs equal
    ''' to the intercept column plus every term's NumDF. Example: term 2 owning columns 2 and 3 and
    ''' term 4 owning column 6, both flagged, give DFModel 2, 3, 6 and NumDFac 3.
    ''' </summary>
    Public Sub BuildActiveDfIndex(ByRef Mdl As LogLinearModels.MdlModelType, ByRef DFModel() As Integer, ByRef ExcTerm() As Integer, ByRef NumDFac As Integer)

        Dim NXX As Integer
        Dim i_tr As Integer

        ReDim DFModel(Mdl.NumXs)
        NumDFac = 0
        For i_tr = 1 To Mdl.NumTerms
            If ExcTerm(i_tr) <> 1 Then Continue For
            For NXX = 1 To Mdl.Terms(i_tr).NumDF
                NumDFac = NumDFac + 1
                DFModel(NumDFac) = Mdl.Terms(i_tr).df(NXX)
            Next NXX
        Next i_tr


    End Sub

    ''' <summary>
    ''' Builds the term list and the degree-of-freedom column table from OutModel. It splits
    ''' OutModel on the term separator and each term on the factor separator, resolves each variable
    ''' name against Vars, asks ModelFormulaBuilder for the term's column count and appends that
    ''' many columns to df with their variable ids and level indices. A second pass builds display
    ''' names and, for multi-variable terms, the list of other terms whose variables are all
    ''' contained in it. An unknown variable sets FormError and returns early, leaving the tables
    ''' partly filled.
    ''' </summary>
    Public Sub BuildTermsAndDesign(ByRef MLMod As LogLinearModels.MdlModelType)

        ' NumXs counts columns; it starts at 1 when there is an intercept column and grows by each
        ' term's NumDF.
        MLMod.NumXs = MLMod.Intercept

        Dim UXVar() As String
        Dim NumXMod As Integer

        ' An empty OutModel yields no terms beyond the optional constant.
        If MLMod.OutModel.Count = 0 Then
            NumXMod = 0
        Else
            ' SplitByAnyChar returns the piece count and the loop below reads the pieces from
            ' UXVar(1).
            NumXMod = SeriesModule.SplitByAnyChar(MLMod.OutModel, StringTable.ReadString(393449), UXVar)
        End If

        ' Term slots run 1..NumTerms with the constant in slot 1 when Intercept is 1, so variable
        ' terms start after it.
        MLMod.NumTerms = NumXMod + MLMod.Intercept
        ReDim MLMod.Terms(MLMod.NumTerms)
        ' The fresh ReDim of Terms leaves the TestInfo arrays unallocated, so they are created
        ' here before anything reads them.
        InitTermTestInfo(MLMod.NumTerms, MLMod.Terms)
        ReDim MLMod.df(MLMod.NumXs)

        '   ***   Add a Constant Term  ***

        Dim NTerm As Integer
        Dim o As Integer

        ' o tracks the last column number handed out and NTerm the last term slot filled.
        If MLMod.Intercept = 0 Then
            NTerm = 0
            o = 0

        Else
            NTerm = 1
            o = 1

            With MLMod.Terms(NTerm)
                .Name = StringTable.ReadString(341265)
                .Active = 1
                .Type = 0
                .Order = 1
                .NumDF = 1
                .NumVars = 0
                .NumSubTerms = 0
                ReDim .df(1)
                .df(1) = o
            End With

            ' Column 1 belongs to term 1 and has no variables, which ComputeDesignRows turns into
            ' the constant value 1.
            With MLMod.df(o)
                .Active = 1
                .Term = 1
                .Type = 0
                .NumVars = 0
            End With

        End If

        Dim ICol As Integer

        Dim VName() As String
        Dim ITest() As Integer
        Dim JJ As Integer
        Dim IIII As Integer
        Dim BaseID() As Integer
        Dim VType() As Integer
        Dim II As Integer
        Dim NoError As Integer
        Dim JC_Index() As Integer
        For ICol = 1 To NumXMod
            NTerm = NTerm + 1
            With MLMod.Terms(NTerm)
                .Active = 1
                .Name = UXVar(ICol)
                ' NumVars is the count of variable names in the term; interactions have two or
                ' more.
                .NumVars = SeriesModule.SplitByAnyChar(.Name, StringTable.ReadString(195739), VName)
                ReDim .VarId(.NumVars)
                ' ITest, BaseID, JC_Index and VType are per-term scratch arrays indexed 1..NumVars
                ' and handed to ModelFormulaBuilder.
                ReDim ITest(.NumVars)
                ReDim BaseID(.NumVars)
                ReDim JC_Index(.NumVars)
                ReDim VType(.NumVars)
            End With

            '   ***   Index of variable in data set  ***

            For II = 1 To MLMod.Terms(NTerm).NumVars

                NoError = 0
                ' Names are matched against the upper-cased VarName, which lines up with
                ' ParseModelFormula upper-casing the formula; the first match wins.
                For IIII = 1 To MLMod.NumXVars
                    If VName(II) <> UCase(MLMod.Vars(IIII).VarName) Then Continue For
                    NoError = IIII
                    Exit For
                Next IIII

                ' NoError holds the matched variable index, or 0 when nothing matched; the error
                ' text wraps the unmatched name between two string-table fragments.
                If NoError = 0 Then
                    MLMod.FormError = StringTable.ReadString(1245415) & VName(II) & StringTable.ReadString(1245442)
                    Return
                End If

                MLMod.Terms(NTerm).VarId(II) = NoError
                ITest(II) = MLMod.Vars(NoError).NumLevels
                VType(II) = MLMod.Vars(NoError).C_Type

                ' A level count below 1 is raised to 1, so ComputeDegreesOfFreedom never receives
                ' less than 1.
                If ITest(II) < 1 Then ITest(II) = 1

                BaseID(II) = MLMod.Vars(NoError).RefIndex

            Next II


            ' JC_Index is passed along too; its contents after this call are the level indices
            ' stored for the term's first column.
            ModelFormulaBuilder.ComputeDegreesOfFreedom(MLMod.Terms(NTerm).NumDF, MLMod.Terms(NTerm).NumVars, JC_Index, ITest, BaseID, VType)
            MLMod.NumXs = MLMod.NumXs + MLMod.Terms(NTerm).NumDF
            ' Preserve keeps the columns of earlier terms while adding room for this term's NumDF
            ' columns.
            ReDim Preserve MLMod.df(MLMod.NumXs)
            ReDim MLMod.Terms(NTerm).df(MLMod.Terms(NTerm).NumDF)

            ' Each new column takes the next number o, remembers its term and copies the term's
            ' VarId list, while Lvl records JC_Index as it stands before AdvanceLevelCounter
            ' changes it for the next column. Example: with an intercept and a first term of NumDF
            ' 2, that term owns columns 2 and 3.
            For II = 1 To MLMod.Terms(NTerm).NumDF
                o = o + 1
                MLMod.Terms(NTerm).df(II) = o
                MLMod.df(o).NumVars = MLMod.Terms(NTerm).NumVars
                MLMod.df(o).Active = 1
                MLMod.df(o).Term = NTerm
                ReDim MLMod.df(o).VarId(MLMod.Terms(NTerm).NumVars)
                ReDim MLMod.df(o).Lvl(MLMod.Terms(NTerm).NumVars)
                For JJ = 1 To MLMod.Terms(NTerm).NumVars
                    MLMod.df(o).VarId(JJ) = MLMod.Terms(NTerm).VarId(JJ)
                    MLMod.df(o).Lvl(JJ) = JC_Index(JJ)
                Next JJ

                ModelFormulaBuilder.AdvanceLevelCounter(MLMod.Terms(NTerm).NumVars, JC_Index, ITest, BaseID)
            Next II

        Next ICol

        Dim JL As Integer
        Dim i_tr As Integer
        Dim SubX As Integer
        Dim InX As Integer
        Dim imiss As Integer
        Dim II_V As Integer
        ' This pass runs after all terms exist because subterm detection compares each term with
        ' every other term.
        For NTerm = 1 To MLMod.NumTerms

            With MLMod.Terms(NTerm)

                ' The constant keeps its Name and a single-variable term uses the variable's
                ' display name; both skip the subterm search, so their NumSubTerms stays at the 0
                ' left by the ReDim of Terms.
                Select Case .NumVars
                    Case 0
                        .NameCase = .Name
                        Continue For
                    Case 1
                        .NameCase = ProcDataHelpers.GetVarDisplayName(MLMod.Vars(.VarId(1)), GlobalSettings.PrimaryFontInfo, 0)
                        Continue For
                End Select

                ' NameCase starts unset after the ReDim of Terms, so concatenation begins from an
                ' empty string; display names are joined by the factor separator.
                For JL = 1 To .NumVars
                    .NameCase = .NameCase & ProcDataHelpers.GetVarDisplayName(MLMod.Vars(.VarId(JL)), GlobalSettings.PrimaryFontInfo, 0)
                    If JL < .NumVars Then .NameCase = .NameCase & StringTable.ReadString(195739)
                Next JL

                ReDim .SubTerms(MLMod.NumTerms)
                .NumSubTerms = 0

                ' Another term counts as a subterm when every one of its variables appears in this
                ' term; InX counts matches and the scan stops at the first missing variable.
                ' Example: for A·B·C, the terms A, B·C and A·C qualify, while A·D does not.
                For i_tr = 1 To MLMod.NumTerms

                    If NTerm = i_tr Then Continue For

                    InX = 0
                    For II = 1 To MLMod.Terms(i_tr).NumVars
                        imiss = MLMod.Terms(i_tr).VarId(II)
                        SubX = 0
                        For II_V = 1 To .NumVars
                            If .VarId(II_V) = imiss Then
                                SubX = 1
                                InX = InX + 1
                                Exit For
                            End If
                        Next II_V

                        If SubX = 0 Then Exit For

                    Next II

                    ' Requiring InX > 0 keeps the variable-free constant term out of every
                    ' SubTerms list; equality with NumVars demands a full match.
                    If InX <> MLMod.Terms(i_tr).NumVars Or InX <= 0 Then Continue For
                    .NumSubTerms = .NumSubTerms + 1
                    .SubTerms(.NumSubTerms) = i_tr

                Next i_tr

                ' Trims SubTerms to NumSubTerms entries; when none were found the array keeps
                ' NumTerms entries with NumSubTerms 0.
                If .NumSubTerms > 0 Then ReDim Preserve .SubTerms(.NumSubTerms)

            End With
        Next NTerm

    End Sub

    ''' <summary>
    ''' Tabulates weighted counts over a grid of probability cut-offs for each outcome category,
    ''' reading the probabilities FitConditionalLogistic stores in each observation's Pred array.
    ''' Cube(1, i, k) adds the weight of observations in category i whose probability for i reaches
    ''' cut-off k, and Cube(0, i, k) adds the weight of observations outside i whose probability for
    ''' i stays below it.
    ''' </summary>
    Public Sub CountObservedOutcomes(ByRef Mdl As CoxModels.RegressionOutput, ByRef SubMod As RegressionMatrices.MLSubModelType, ByRef Obs() As AnalysisModels.MLObsType, ByRef Panel As ZENDEZO.PanelFrm)


        Dim i_st As Integer
        Dim II As Integer
        Dim i As Integer
        Dim MissXIndex As Integer

        ' Rows is the number of interior cut-offs; below 1 nothing is allocated or counted.
        If Mdl.Rows < 1 Then Return

        ReDim Mdl.Vector(Mdl.Rows + 1)
        ReDim Mdl.Cube(1, Mdl.Severity, Mdl.Rows + 1)

        ' Cut-offs are evenly spaced: Rows = 4 gives 0.2, 0.4, 0.6, 0.8 and 1.0 at indices 1..5,
        ' while Vector(0) stays 0 from the ReDim, so every probability reaches cut-off 0.
        For i = 1 To Mdl.Rows + 1
            Mdl.Vector(i) = i / (Mdl.Rows + 1)
        Next i


        '   ***   Main Loop through all the observations   ***

        For II = 1 To Mdl.Seconds

            ' Polling only every 50th observation bounds how long a cancel request waits to be
            ' seen.
            If II Mod 50 = 0 Then ChartHelpers.PollForCancel()

            '   ***   Only do for observations with events   ***

            With Obs(II)
                ' CI(0) is the observed category; 0 or less marks an observation without one,
                ' which is skipped.
                MissXIndex = .CI(0)
                If MissXIndex <= 0 Then Continue For
                For i = 1 To Mdl.Severity

                    For i_st = 0 To Mdl.Rows + 1
                        ' A probability equal to the cut-off counts as reaching it.
                        If .Pred(i).Value >= Mdl.Vector(i_st) Then
                            If MissXIndex = i Then
                                Mdl.Cube(1, i, i_st) = Mdl.Cube(1, i, i_st) + .Weight
                            End If
                        Else
                            If MissXIndex <> i Then
                                Mdl.Cube(0, i, i_st) = Mdl.Cube(0, i, i_st) + .Weight
                            End If
                        End If
                    Next i_st

                Next i

            End With

        Next II

    End Sub

    ''' <summary>
    ''' Returns 1 when term I, flagged 0 in ExcTerm, may be chosen: with Valid 0 the flag alone
    ''' decides, otherwise the answer is 0 if any of I's own SubTerms is also flagged 0. Example:
    ''' with A, B and A·B all flagged 0, A·B is refused until both A and B have flag 1, while A and
    ''' B are allowed.
    ''' </summary>
    Public Function IsTermSubsetActive(ByRef I As Integer, ByRef Valid As Integer, ByRef Mdl As LogLinearModels.MdlModelType, ByRef ExcTerm() As Integer) As Integer

        Dim i_st As Integer
        Dim i_t As Integer
        Dim Check As Integer

        If ExcTerm(I) <> 0 Then
            Check = 0
            Return (Check)
        End If


        If Valid = 0 Then
            Check = 1
            Return (Check)
        End If

        With Mdl.Terms(I)
            If .NumSubTerms <= 0 Then
                Check = 1
            Else
                Check = 1
                For i_st = 1 To .NumSubTerms
                    i_t = .SubTerms(i_st)
                    If ExcTerm(i_t) <> 0 Then Continue For
                    Check = 0
                    Return (Check)
                Next
            End If
        End With

        Return (Check)

    End Function

    ''' <summary>
    ''' Builds one label per non-reference category. It starts with the signed first coefficient,
    ''' with its label when there is no intercept, then adds magnitude and label for each later
    ''' term, joined by sign separators. The reference category stays empty.
    ''' </summary>
    Public Sub BuildBetaLabels(ByRef Mdl As CoxModels.RegressionOutput, ByRef SubMod As RegressionMatrices.MLSubModelType, LCase As String, ByRef Labels() As String)


        Dim i As Integer
        Dim BetaVal As Double
        Dim cm As String
        Dim BV As String
        Dim D As String
        Dim II As Integer

        ' Labels is indexed by category 1..Severity; index 0 is left unset.
        ReDim Labels(Mdl.Severity)

        For i = 1 To Mdl.Severity

            ' Lower is the reference category that FitConditionalLogistic sets and gives no free
            ' coefficients.
            If i = Mdl.Lower Then
                Labels(i) = ""
            Else

                '   ***   Want to look at Beta a[1]+a[2]...+a[x]

                Labels(i) = ""

                ' Only active coefficients are listed, in IXD order.
                For II = 1 To SubMod.NumActiveXs

                    ' IXD maps the II-th active coefficient to its column in the df table, whose
                    ' Label names that column.
                    D = Mdl.Model.df(SubMod.IXD(II)).Label

                    ' BetaVal keeps the marker value unchanged so a missing coefficient formats
                    ' alike in both strings; otherwise it is the magnitude, because the sign is
                    ' shown by the separator.
                    BetaVal = -1.7E+308
                    If SubMod.Beta(i, II) <> -1.7E+308 Then BetaVal = Abs(SubMod.Beta(i, II))

                    BV = ListSamples.FormatNumberValue(SubMod.Beta(i, II), LCase)
                    cm = ListSamples.FormatNumberValue(BetaVal, LCase)

                    '   ***   Special Case, use first beta without a sign
                    If II = 1 And Mdl.Model.Intercept = 1 Then
                        Labels(i) = BV

                    ElseIf Len(Labels(i)) = 0 Then

                        Labels(i) = BV & StringTable.ReadString(1149670) & D
                    Else

                        ' Zero counts as non-negative and takes the positive separator.
                        If SubMod.Beta(i, II) >= 0 Then
                            Labels(i) = Labels(i) & StringTable.ReadString(293499)
                        Else
                            Labels(i) = Labels(i) & StringTable.ReadString(1753)
                        End If

                        ' Example: intercept 1.2 and coefficient -0.5 for column X give 1.2, the
                        ' negative separator, 0.5, the joining string and X's label.
                        Labels(i) = Labels(i) & cm & StringTable.ReadString(1149670) & D
                    End If

                Next II


            End If

        Next i


    End Sub

    ''' <summary>
    ''' Writes one coefficient string per non-reference category into Mdl.Names, laid out like
    ''' BuildBetaLabels but with plain CStr text instead of ListSamples formatting and with the
    ''' signed value after each separator rather than its magnitude; the reference category Lower
    ''' gets an empty string.
    ''' </summary>
    Public Sub BuildBetaStrings(ByRef Mdl As CoxModels.RegressionOutput, ByRef SubMod As RegressionMatrices.MLSubModelType)


        Dim Beta As String
        Dim D As String
        Dim II As Integer
        Dim i As Integer

        ReDim Mdl.Names(Mdl.Severity)

        For i = 1 To Mdl.Severity

            If i = Mdl.Lower Then
                Mdl.Names(i) = ""
            Else

                '   ***   Want to look at Beta a[1]+a[2]...+a[x]

                Mdl.Names(i) = ""

                For II = 1 To SubMod.NumActiveXs

                    D = Mdl.Model.df(SubMod.IXD(II)).Label

                    ' Rounds = 2 passes each value through Single first, so the text shows
                    ' single-precision digits; 0.123456789012 becomes about 0.1234568.
                    If Mdl.Rounds = 2 Then
                        Beta = Trim(CStr(CSng(SubMod.Beta(i, II))))
                    Else
                        Beta = Trim(CStr(SubMod.Beta(i, II)))
                    End If

                    '   ***   Special Case, use first beta without a sign
                    If II = 1 And Mdl.Model.Intercept = 1 Then
                        Mdl.Names(i) = Beta

                    ElseIf Len(Mdl.Names(i)) = 0 Then
                        ' The coefficient and its column label are joined by the same string
                        ' ParseModelFormula uses between factors.
                        Mdl.Names(i) = Beta & StringTable.ReadString(195739) & D
                    Else


                        ' Negative values take a different separator string than in
                        ' BuildBetaLabels.
                        If SubMod.Beta(i, II) >= 0 Then
                            Mdl.Names(i) = Mdl.Names(i) & StringTable.ReadString(293499)
                        Else
                            Mdl.Names(i) = Mdl.Names(i) & StringTable.ReadString(50523)
                        End If

                        Mdl.Names(i) = Mdl.Names(i) & Beta & StringTable.ReadString(195739) & D

                    End If

                Next II
            End If

        Next i

    End Sub

    ''' <summary>
    ''' Keeps a list of distinct converted values and returns in Index the 1-based position of Value
    ''' in it, appending Value when no entry is equal under DuplicateChecker.ValuesEqual for the
    ''' given data kind. A call with NUniq 0 starts the list; slot 0 is never used. Each call scans
    ''' the whole list, so n distinct values cost on the order of n squared comparisons.
    ''' </summary>
    Public Sub AddUniqueObject(ByRef Value As Object, ByRef DataType As Integer, ByRef NUniq As Integer, ByRef Uniq() As Object, ByRef Index As Integer)

        Dim j As Integer
        ' Conversion happens before comparison, so inputs that convert to equal values share one
        ' entry.
        Dim Item As Object = FormatParser.ConvertCellValue(Value, CType(DataType, Values.DataKind))

        If NUniq = 0 Then
            NUniq = 1
            ReDim Uniq(NUniq)
            Uniq(1) = Item
            Index = 1
        Else
            Index = 0
            For j = 1 To NUniq
                If DuplicateChecker.ValuesEqual(CType(DataType, Values.DataKind), Item, Uniq(j)) Then
                    Index = j
                    Exit For
                End If
            Next

            If Index = 0 Then
                NUniq = NUniq + 1
                Index = NUniq
                ' ReDim Preserve grows the list by one slot for each new value.
                ReDim Preserve Uniq(NUniq)
                Uniq(Index) = Item
            End If
        End If

    End Sub

    ''' <summary>
    ''' Normalizes the formula in InModel into OutModel: terms joined by the term separator, each
    ''' term being variable names joined by the factor separator. It maps alternative operator
    ''' spellings onto canonical symbols, expands the formula through DesignMatrixBuilder2, drops
    ''' terms above MaxOrder, removes repeated fixed variables inside interactions, orders terms by
    ''' order and removes duplicates, including interactions listing the same variables in another
    ''' order. An expansion error returns with FormError set and OutModel partly processed.
    ''' </summary>
    Public Sub ParseModelFormula(ByRef Mdl As LogLinearModels.MdlModelType)

        ' A MaxOrder of 0 is treated as having no effective limit.
        If Mdl.MaxOrder = 0 Then Mdl.MaxOrder = 10000
        Mdl.FormError = ""

        Dim Vars1() As String
        Dim Vars2() As String
        Dim Pass As Integer
        Dim FixedVars() As String
        Dim Found As Integer
        Dim Same As Boolean
        Dim NOut As Integer
        Dim MaxOrd As Integer
        Dim N1 As Integer
        Dim N2 As Integer
        Dim NFixed As Integer = 0
        Dim NumTerm As Integer
        Dim TermOrder As Integer
        Dim NumFac As Integer
        Dim FacList() As String
        Dim UniqTerms() As String
        Dim NewModel As String
        Dim Parts() As String
        Dim IV As Integer
        Dim IT As Integer
        Dim IFac As Integer
        Dim IOrd As Integer
        Dim JT As Integer
        Dim IU As Integer
        Dim ISort As Integer

        ReDim FixedVars(Mdl.NumXVars)

        ' Variables whose Fixed flag is 2 are collected upper-cased to match the upper-cased
        ' formula, so FilterDuplicateLabels can compare them directly.
        For IV = 1 To Mdl.NumXVars
            If Mdl.Vars(IV).Fixed = 2 Then
                NFixed = NFixed + 1
                FixedVars(NFixed) = UCase(Mdl.Vars(IV).VarName)
            End If
        Next

        ' Upper-casing first lets every later comparison, including the variable lookup in
        ' BuildTermsAndDesign, ignore the case the user typed.
        Mdl.OutModel = UCase(Mdl.InModel)
        ' Each rewrite maps one spelling onto one of the canonical symbols used later as term
        ' separator, factor separator or the two other symbols; order matters because each rule
        ' sees the output of the rules before it.
        Mdl.OutModel = ListSamples.ReplaceUntilStable(Mdl.OutModel, StringTable.ReadString(927947), StringTable.ReadString(244252))
        Mdl.OutModel = ListSamples.ReplaceUntilStable(Mdl.OutModel, StringTable.ReadString(1245564), StringTable.ReadString(244252))
        Mdl.OutModel = ListSamples.ReplaceUntilStable(Mdl.OutModel, StringTable.ReadString(975553), StringTable.ReadString(195739))
        Mdl.OutModel = ListSamples.ReplaceUntilStable(Mdl.OutModel, StringTable.ReadString(1122314), StringTable.ReadString(195739))
        Mdl.OutModel = ListSamples.ReplaceUntilStable(Mdl.OutModel, StringTable.ReadString(1245569), StringTable.ReadString(393449))
        Mdl.OutModel = ListSamples.ReplaceUntilStable(Mdl.OutModel, StringTable.ReadString(990534), StringTable.ReadString(393449))
        Mdl.OutModel = ListSamples.ReplaceAll(Mdl.OutModel, StringTable.ReadString(50523), StringTable.ReadString(393449))
        Mdl.OutModel = ListSamples.ReplaceUntilStable(Mdl.OutModel, StringTable.ReadString(1061151), StringTable.ReadString(393449))
        Mdl.OutModel = ListSamples.ReplaceUntilStable(Mdl.OutModel, StringTable.ReadString(1061141), StringTable.ReadString(956993))
        Mdl.OutModel = ListSamples.ReplaceUntilStable(Mdl.OutModel, StringTable.ReadString(1061146), StringTable.ReadString(956993))

        ' An expansion error in FormError returns at once, and a negative Pass returns after
        ' brackets are stripped; both skip term extraction.
        Mdl.OutModel = DesignMatrixBuilder2.ExpandFormula(Mdl.OutModel, Mdl.MaxOrder, Pass, Mdl.FormError)
        If Len(Mdl.FormError) > 0 Then Return

        Mdl.OutModel = DesignMatrixBuilder2.StripBracketPairs(Mdl.OutModel)
        If Pass < 0 Then Return

        Mdl.OutModel = DesignMatrixBuilder2.NormalizeFormula(Mdl.OutModel)
        Mdl.OutModel = DesignMatrixBuilder2.StripBracketPairs(Mdl.OutModel)

        ' Extraction repeats until a pass leaves OutModel unchanged or ExtractTerm sets Pass to 0
        ' or less; each pass gets the same bracket stripping and normalization.
        Do
            ' Cancel polling here is active only when IsPValueShown is set.
            If GlobalSettings.IsPValueShown Then ChartHelpers.PollForCancel()

            NewModel = DesignMatrixBuilder2.ExtractTerm(Mdl.OutModel, Mdl.MaxOrder, Pass, Mdl.FormError)
            If Len(Mdl.FormError) > 0 Then Return

            NewModel = DesignMatrixBuilder2.StripBracketPairs(NewModel)
            NewModel = DesignMatrixBuilder2.NormalizeFormula(NewModel)
            NewModel = DesignMatrixBuilder2.StripBracketPairs(NewModel)

            If NewModel = Mdl.OutModel Then Pass = 0
            Mdl.OutModel = NewModel
        Loop While Pass > 0

        '   ***   Remove leading and trailing separators   ***

        Do
            If Left(Mdl.OutModel, 1) = StringTable.ReadString(393449) Then
                Mdl.OutModel = Right(Mdl.OutModel, Len(Mdl.OutModel) - 1)
            End If
        Loop While Left(Mdl.OutModel, 1) = StringTable.ReadString(393449)

        Do
            If Right(Mdl.OutModel, 1) = StringTable.ReadString(393449) Then
                Mdl.OutModel = Left(Mdl.OutModel, Len(Mdl.OutModel) - 1)
            End If
        Loop While Right(Mdl.OutModel, 1) = StringTable.ReadString(393449)

        '   ***   Keep terms up to the maximum order   ***

        ReDim Parts(1)
        ' Parts holds terms 1..NumTerm and is then compacted in place, which works because NOut
        ' never passes IT.
        NumTerm = SeriesModule.SplitByAnyChar(Mdl.OutModel, StringTable.ReadString(393449), Parts)
        MaxOrd = 1
        NOut = 0

        For IT = 1 To NumTerm
            ReDim FacList(1)
            NumFac = SeriesModule.SplitByAnyChar(Parts(IT), StringTable.ReadString(195739), FacList)
            ' Terms with more factors than MaxOrder are dropped; MaxOrd tracks the highest order
            ' kept, which bounds the sort loop below.
            If NumFac <= Mdl.MaxOrder Then
                NOut = NOut + 1
                If NumFac > MaxOrd Then MaxOrd = NumFac
                ' Only interactions can hold a fixed variable twice; A·F·F with F fixed shrinks to
                ' A·F.
                If NumFac > 1 And NFixed > 0 Then
                    FilterDuplicateLabels(NumFac, FacList, NFixed, FixedVars)
                End If
                Parts(NOut) = FacList(1)
                For IFac = 2 To NumFac
                    Parts(NOut) = Parts(NOut) & StringTable.ReadString(195739) & FacList(IFac)
                Next
            End If
        Next

        NumTerm = NOut

        '   ***   Sort terms by order   ***

        ReDim FacList(NumTerm)
        NOut = 0
        NumFac = 0

        ' A stable bucket sort: for each order from 1 to MaxOrd, terms of that order are copied in
        ' their existing sequence, so main effects come first. Order is factor separators plus
        ' one, so A·B·C has order 3.
        For IOrd = 1 To MaxOrd
            For JT = 1 To NumTerm
                TermOrder = CInt(DesignMatrixBuilder2.CountOccurrences(Parts(JT), StringTable.ReadString(195739), MaxOrd) + 1)
                If TermOrder = IOrd And TermOrder <= Mdl.MaxOrder Then
                    NOut = NOut + 1
                    If IOrd = 1 Then NumFac = NOut
                    FacList(NOut) = Parts(JT)
                End If
            Next
        Next

        '   ***   Remove duplicate terms   ***

        ReDim UniqTerms(NumTerm)
        NOut = 1
        UniqTerms(NOut) = FacList(NOut)
        ReDim Vars1(0)
        ReDim Vars2(0)

        For IT = 2 To NumTerm
            Found = 0
            For IU = 1 To NOut
                If FacList(IT) = UniqTerms(IU) Then
                    Found = 1
                    Exit For
                End If

                If InStr(FacList(IT), StringTable.ReadString(195739)) > 0 And InStr(UniqTerms(IU), StringTable.ReadString(195739)) > 0 Then
                    N1 = SeriesModule.SplitByAnyChar(FacList(IT), StringTable.ReadString(195739), Vars1)
                    N2 = SeriesModule.SplitByAnyChar(UniqTerms(IU), StringTable.ReadString(195739), Vars2)
                    If N1 = N2 Then
                        ' Vars1 and Vars2 are sorted only for comparison; the stored term keeps
                        ' its variable order.
                        Same = True
                        ArraySorter.SortStringsOrdinal(N1, Vars1)
                        ArraySorter.SortStringsOrdinal(N2, Vars2)
                        For ISort = 1 To N1
                            If Vars1(ISort) <> Vars2(ISort) Then
                                Same = False
                                Exit For
                            End If
                        Next
                        If Same Then
                            Found = 1
                            Exit For
                        End If
                    End If
                End If
            Next

            If Found = 0 Then
                NOut = NOut + 1
                UniqTerms(NOut) = FacList(IT)
            End If
        Next

        NumTerm = NOut

        If GlobalSettings.IsPValueShown Then ChartHelpers.PollForCancel()

        ' The unique terms are rejoined with the term separator to form the final OutModel.
        For IT = 1 To NumTerm
            If IT = 1 Then
                Mdl.OutModel = UniqTerms(IT)
            Else
                Mdl.OutModel = Mdl.OutModel & StringTable.ReadString(393449) & UniqTerms(IT)
            End If
        Next

        Mdl.OutModel = UCase(Trim(Mdl.OutModel))
        Mdl.OutModel = Trim(Mdl.OutModel)

    End Sub


    ''' <summary>
    ''' Fills each observation's design row Xd from the df columns and tallies observations usable
    ''' for fitting. An observation is marked Used only when CI(0) is positive and Validate is 1;
    ''' each used one adds 1 to ResultIndexes and its weight to Offsets, per category and in the
    ''' totals at index 0. Curve then holds the log of each weighted category total.
    ''' </summary>
    Public Sub ComputeDesignRows(ByRef Mdl As CoxModels.RegressionOutput, ByRef Obs() As AnalysisModels.MLObsType)

        Dim II As Integer

        ' With no columns nothing is built and ResultIndexes, Offsets and Curve are left
        ' untouched.
        If Mdl.Model.NumXs = 0 Then Return

        ' Reallocation restarts every count and weight total from 0 on each call.
        ReDim Mdl.ResultIndexes(Mdl.Severity)
        ReDim Mdl.Offsets(Mdl.Severity)

        Dim i As Integer
        Dim j As Integer
        Dim CI As Integer
        Dim K As Integer
        Dim XK As Double
        Dim X As Integer
        Dim X1 As Double

        For II = 1 To Mdl.Seconds

            ' Xd is rebuilt for every observation, including those not marked Used, and the
            ' prediction pass of FitConditionalLogistic reads it for all of them.
            ReDim Obs(II).Xd(Mdl.Model.NumXs)
            CI = Obs(II).CI(0)

            If CI > 0 Then

                If Obs(II).Validate = 1 Then

                    Obs(II).Used = 1
                    Mdl.ResultIndexes(CI) = Mdl.ResultIndexes(CI) + 1

                    Mdl.ResultIndexes(0) = Mdl.ResultIndexes(0) + 1

                    Mdl.Offsets(CI) = Mdl.Offsets(CI) + Obs(II).Weight
                    Mdl.Offsets(0) = Mdl.Offsets(0) + Obs(II).Weight

                Else
                    Obs(II).Used = 0

                End If

            Else

                Obs(II).Used = 0

            End If

            ' X numbers only active columns, so Xd is packed and an inactive df column leaves no
            ' gap.
            X = 0

            For i = 1 To Mdl.Model.NumXs
                With Mdl.Model.df(i)

                    If .Active <> 1 Then Continue For
                    X = X + 1

                    If .NumVars = 0 Then
                        Obs(II).Xd(X) = 1
                    Else

                        ' A column's value is the product over its variables: a variable with at
                        ' most one level gives its raw X(j), a categorical one gives the Contrast
                        ' entry for this column's level Lvl(K) and the observation's category
                        ' code. Example: a numeric 2.5 times a contrast entry of -1 gives -2.5.
                        For K = 1 To .NumVars

                            j = .VarId(K)

                            If Mdl.Model.Vars(j).NumLevels <= 1 Then
                                If K = 1 Then
                                    XK = Obs(II).X(j)
                                Else
                                    XK = XK * Obs(II).X(j)
                                End If
                            Else
                                ' Version is subtracted from the variable number to find that
                                ' variable's slot in CI.
                                X1 = Mdl.Model.Vars(j).Contrast(.Lvl(K), Obs(II).CI(j - Mdl.Version))
                                If K = 1 Then
                                    XK = X1
                                Else
                                    XK = XK * X1
                                End If
                            End If

                        Next K
                        Obs(II).Xd(X) = XK
                    End If

                End With
            Next i

        Next II


        ' Curve(i) is the log of category i's weighted total, or 0 for an empty category; a total
        ' of 20 gives about 2.996. Curve(0) is set only when the overall total is positive.
        ReDim Mdl.Curve(Mdl.Severity)

        For i = 1 To Mdl.Severity

            If Mdl.Offsets(i) > 0 Then
                Mdl.Curve(i) = Log(Mdl.Offsets(i))
            Else
                Mdl.Curve(i) = 0
            End If

        Next i

        If Mdl.Offsets(0) > 0 Then Mdl.Curve(0) = Log(Mdl.Offsets(0))


        ' These checks only set Remark, after all rows and totals are written; fewer used
        ' observations than columns, or fewer observations than categories, each get their own
        ' message.
        If Mdl.ResultIndexes(0) < Mdl.Model.NumXs Then
            Mdl.Remark = StringTable.ReadString(825128)
            Return
        End If

        If Mdl.Seconds < Mdl.Severity Then
            Mdl.Remark = StringTable.ReadString(834920)
            Return
        End If

    End Sub

#Region " LP Factorization "

    '   ***   Cholesky decomposition of a symmetric matrix stored in packed lower-triangular form
    Public Sub CholeskyDecompose(ByRef A() As Double, ByRef N As Integer, ByRef U() As Double, ByRef NullCount As Integer, ByRef IFault As Integer)

        ' Factors A as L·Lᵀ with L in the same packed row layout, element (i, j) for j ≤ i at
        ' index i(i−1)/2 + j. A pivot whose remainder is within TOL times the original diagonal
        ' becomes 0 and is counted in NullCount instead of stopping the factorization. Example: A
        ' = 4, 2, 5, the matrix 4 2 / 2 5, gives U = 2, 1, 2.
        Dim ip As Integer
        Dim i As Integer
        Dim j As Integer
        Dim K As Integer
        Dim M As Integer
        Dim KK As Integer
        Dim JK As Integer
        ' TOL comes from GlobalSettings.ChartScale and is scaled by each entry of A, making it a
        ' relative zero threshold.
        Dim TOL As Double = GlobalSettings.ChartScale
        Dim Prod As Double
        Dim SUM As Double

        ' IFault is preset before each possible early return: 1 covers N ≤ 0, 2 covers any return
        ' from inside the loops, and only the last line clears it to 0.
        IFault = 1
        If N <= 0 Then Return
        IFault = 2
        NullCount = 0
        K = 1
        M = 0

        ' For entry (i, j), SUM becomes A(i, j) minus the dot product of rows i and j of U over
        ' the columns before j; KK walks row j and ends on its diagonal, while JK walks row i,
        ' which starts at K.
        For i = 1 To N
            KK = 0
            For j = 1 To i
                M = M + 1
                SUM = A(M)
                JK = K
                For ip = 1 To j
                    KK = KK + 1
                    If ip = j Then Exit For
                    Prod = U(KK) * U(JK)
                    SUM = SUM - Prod
                    JK = JK + 1
                Next ip

                If j < i Then
                    ' A zero pivot in column j forces U(i, j) to 0, and the routine returns with
                    ' IFault 2 unless the leftover SUM is negligible relative to A.
                    If U(KK) = 0.0 Then
                        U(M) = 0.0
                        If Abs(SUM) > Abs(TOL * A(M)) Then Return
                    Else
                        U(M) = SUM / U(KK)
                    End If
                End If
            Next j

            ' After the j loop SUM holds row i's diagonal remainder: a negligible one becomes a
            ' zero pivot counted in NullCount, a negative one returns with IFault 2, otherwise its
            ' square root is the diagonal of U.
            If Abs(SUM) <= Abs(TOL * A(M)) Then
                U(M) = 0.0
                NullCount = NullCount + 1
            Else
                If SUM < 0.0 Then Return
                U(M) = Sqrt(SUM)
            End If

            ' K moves to the first packed index of the next row.
            K = K + i
        Next i

        IFault = 0

    End Sub

    '   ***   Inverse of a symmetric matrix stored in packed lower-triangular form
    Public Sub InvertCholesky(ByRef A() As Double, ByRef N As Integer, ByRef C() As Double, ByRef W() As Double, ByRef NullCount As Integer, ByRef IFault As Integer)

        ' Computes the inverse of packed matrix A into C by factoring A into C with
        ' CholeskyDecompose and then working from the last row back to the first, with W holding
        ' one column of the factor at a time. IFault is 1 for N ≤ 0, otherwise the factorization's
        ' result. Zero pivots give zero entries in the result instead of an error.
        ' FitConditionalLogistic passes one array for both A and C, so the inverse replaces the
        ' input.
        Dim i As Integer
        Dim Fin As Integer
        Dim ICol As Integer
        Dim IRow As Integer
        Dim j As Integer
        Dim JCol As Integer
        Dim K As Integer
        Dim L As Integer
        Dim MDiag As Integer
        Dim NDiag As Integer
        Dim NN As Integer
        Dim NRow As Integer = N

        IFault = 1
        If NRow <= 0 Then Return
        IFault = 0

        CholeskyDecompose(A, NRow, C, NullCount, IFault)
        If IFault <> 0 Then Return

        ' NN is the packed index of the last diagonal entry (N, N); N = 3 gives 6.
        NN = CInt(N * (N + 1) / 2)
        IRow = N
        NDiag = NN

        Do
            Dim X As Double

            ' A zero pivot zeroes the packed entries (j, IRow) for j from IRow to N; adding j to L
            ' moves one row down the column.
            If C(NDiag) = 0.0 Then
                L = NDiag
                For j = IRow To N
                    C(L) = 0.0
                    L = L + j
                Next j
            Else
                ' Copies column IRow of the factor, from its diagonal down, into W(IRow..N).
                L = NDiag
                For i = IRow To N
                    W(i) = C(L)
                    L = L + i
                Next i

                ICol = N
                JCol = NN
                MDiag = NN

                ' Fills row IRow of the result from column N back to column IRow using entries
                ' already computed for later rows; MDiag follows the current column's diagonal
                ' index so L can move between packed row and column segments.
                Do
                    L = JCol
                    X = 0.0
                    ' Only the diagonal entry gets the 1/W(IRow) term; off-diagonal entries come
                    ' from the sum alone.
                    If ICol = IRow Then X = 1.0 / W(IRow)
                    K = N
                    While K <> IRow
                        X = X - W(K) * C(L)
                        K = K - 1
                        L = L - 1
                        If L > MDiag Then L = L - K + 1
                    End While

                    C(L) = X / W(IRow)
                    Fin = 0
                    If ICol = IRow Then
                        Fin = 1
                    Else
                        MDiag = MDiag - ICol
                        ICol = ICol - 1
                        JCol = JCol - 1
                    End If
                Loop While Fin = 0
            End If

            ' The previous row's diagonal sits IRow positions earlier in the packed array.
            NDiag = NDiag - IRow
            IRow = IRow - 1
        Loop While IRow <> 0

    End Sub

    '   ***   Product of a packed symmetric matrix and a vector
    Public Sub MultiplyPackedVector(ByRef A() As Double, ByRef N As Integer, ByRef V() As Double, ByRef R() As Double)

        ' Computes R = A·V for a symmetric matrix held only as its packed lower triangle: row i
        ' takes entries (i, 1..i) straight from packed row i and entries (i, j) for j > i from the
        ' stored (j, i). Example: A = 4, 2, 5 and V = 1, 1 give R = 6, 7.
        Dim i As Integer
        Dim M As Integer
        Dim IStart As Integer
        Dim K As Integer
        Dim j As Integer
        Dim Sum As Double

        For i = 1 To N
            ' IStart is the packed index just before row i, i(i−1)/2.
            IStart = CInt(i * (i - 1) / 2)
            Sum = 0.0
            K = IStart
            For j = 1 To i
                K = K + 1
                Sum = Sum + A(K) * V(j)
            Next j

            If i <> N Then
                ' K starts at (i, i) and adding j − 1 lands on (j, i); for i = 1 that is index 2
                ' for (2, 1) and 4 for (3, 1).
                K = IStart + i
                M = i + 1
                For j = M To N
                    K = K + j - 1
                    Sum = Sum + A(K) * V(j)
                Next j
            End If

            R(i) = Sum
        Next i

    End Sub
#End Region

    ''' <summary>
    ''' Turns linear predictors L into category probabilities with P(i) = 1 / Σj exp(L(j) − L(i)),
    ''' which equals exp(L(i)) / Σj exp(L(j)). The reference group's predictor is first set to 0,
    ''' changing the caller's L. Differences of magnitude 50 or more but below 1.0E+300 are cut to
    ''' ±49 so Exp cannot overflow. Example: reference group 1 and L(2) = ln 3 give P = 0.25 and
    ''' 0.75.
    ''' </summary>
    Public Sub ComputeSoftmaxProbs(ByRef L() As Double, ByRef P() As Double, ByRef NumGroup As Integer, ByRef RefGroup As Integer)

        Dim AbsDiff As Double
        Dim MaxExp As Double
        Dim i As Integer
        Dim j As Integer
        Dim Sign1 As Double
        Dim Diff(NumGroup) As Double

        MaxExp = 50.0
        L(RefGroup) = 0.0

        For i = 1 To NumGroup
            P(i) = 0.0
            For j = 1 To NumGroup
                If i <> j Then
                    Diff(j) = L(j) - L(i)
                Else
                    Diff(j) = 0.0
                End If
                AbsDiff = Abs(Diff(j))
                If AbsDiff >= MaxExp And AbsDiff < 1.0E+300 Then
                    Sign1 = Diff(j) / AbsDiff
                    Diff(j) = Sign1 * (MaxExp - 1.0)
                End If
            Next j

            For j = 1 To NumGroup
                P(i) = P(i) + Exp(Diff(j))
            Next j

            P(i) = 1.0 / P(i)
        Next i

    End Sub

    ''' <summary>
    ''' Fits a multinomial logit model: each non-reference category owns NumActiveXs coefficients
    ''' stored one block after another in BetaV. Each iteration sums the weighted log-likelihood,
    ''' gradient Q and packed information matrix HQ over Used observations, inverts HQ in place and
    ''' steps BetaV by HQ·Q. It stops on convergence, after Trials iterations (IError 3), on a
    ''' failed inversion (IError 1) or on complete separation (IError 4); quasi-separation sets
    ''' IError 2 and ends the following iteration. SaveBeta, SaveHessian and SavePred then choose
    ''' what is stored.
    ''' </summary>
    Public Sub FitConditionalLogistic(ByRef Obs() As AnalysisModels.MLObsType, ByRef Mdl As CoxModels.RegressionOutput, ByRef Subm As RegressionMatrices.MLSubModelType, ByRef Panel As ZENDEZO.PanelFrm)

        ' Severity is the number of outcome categories, one of which is the reference; 3
        ' categories and 4 active columns give DimHess 12 and NumBs 8.
        Mdl.Attempts = Mdl.Severity - 1
        Subm.DimHess = Subm.NumActiveXs * Mdl.Severity
        Subm.NumBs = Subm.NumActiveXs * (Mdl.Severity - 1)

        Dim X1 As Double
        Dim BetaV() As Double
        Dim Q() As Double
        Dim Delta() As Double
        Dim MminN As Double
        Dim MinEps As Double
        Dim QT As Double
        Dim Done As Integer
        Dim JBV As Integer
        Dim BNC As Integer
        Dim JJB As Integer
        Dim BJB As Integer
        Dim NN As Integer
        Dim PredGroup As Integer
        Dim HQ() As Double
        Dim K As Integer
        Dim BNK As Integer
        Dim IFault As Integer
        Dim NRR As Integer
        Dim NumLoops As Integer
        Dim IC As Integer
        Dim JD As Integer
        Dim IDiag As Integer
        Dim IK As Integer
        Dim ISepar As Integer
        Dim JBR As Integer
        Dim I3 As Integer
        Dim I2 As Integer
        Dim LL As Integer
        Dim C As Integer
        Dim BNCP As Integer
        Dim IV As Integer
        Dim IB As Integer
        Dim Nu As Double
        Dim RD As Double
        Dim NR As Integer
        Dim Aj As Double
        Dim E1 As Double
        Dim RMDec As Integer
        Dim PO As Double
        Dim PreCatMax As Double
        Dim CatMax As Double
        Dim P() As Double
        Dim HiProb As Double
        Dim OldLogLike As Double
        Dim SubM2 As Double
        Dim L() As Double
        Dim DFN2() As Double
        Dim SXY As Double
        Dim DFK2() As Double
        Dim DFK() As Double
        Dim SX2 As Double
        Dim DFN3() As Double
        Dim SY2 As Double
        Dim DFK4() As Double
        Dim YS As Double
        Dim YM As Double
        Dim WT As Double
        Dim Y1 As Double
        Dim DF As Double
        Dim R2() As Double
        Dim CI1 As Double

        '   ***   Dimension and Initialize Memory   ***

        Dim NumNonZero As Integer = CInt(Subm.NumBs * (Subm.NumBs + 1) / 2)
        ' The reference category comes from Cat(0).RefIndex; its coefficients stay at zero and
        ' ComputeSoftmaxProbs sets its predictor to 0.
        Mdl.Lower = Mdl.Model.Cat(0).RefIndex
        Subm.Classified = New Double(Mdl.Severity, Mdl.Severity) {}

        ' HQ holds the packed lower triangle of a NumBs × NumBs matrix, NumBs(NumBs+1)/2 entries,
        ' so 8 coefficients need 36.
        ReDim HQ(NumNonZero)
        ReDim BetaV(Subm.NumBs)
        ReDim Delta(Subm.NumBs)
        Dim W(Subm.NumBs) As Double
        ReDim Q(Subm.NumBs)
        ReDim P(Mdl.Severity)
        ReDim L(Mdl.Severity)

        Subm.Iterations = 0
        Subm.CSeparation = 0
        ' MinEps starts at the convergence tolerance and can only shrink; it sets the
        ' quasi-separation threshold below.
        MinEps = Mdl.Statistic

        Subm.QSeparation = 0
        Subm.IError = 0
        NRR = 0
        Mdl.UpperBound = 0.0

        ' UpperBound becomes Σ n_k·log(n_k / N) over the weighted category totals; totals 10 and
        ' 30 give 10·ln 10 + 30·ln 30 − 40·ln 40 ≈ −22.49.
        For K = 1 To Mdl.Severity
            Mdl.UpperBound = Mdl.UpperBound + Mdl.Offsets(K) * Mdl.Curve(K)
        Next
        Mdl.UpperBound = Mdl.UpperBound - Mdl.Offsets(0) * Mdl.Curve(0)


        ' Nu = −1 makes the first relative change well defined, since LogLike is copied from Nu at
        ' the start of each iteration.
        Nu = -1.0
        OldLogLike = -1.0
        NR = 0
        Done = 0

        '   ***   Main Loop for Processing Maximizations   ***

        Do While (True)

            ChartHelpers.PollForCancel()

            ' Progress lines go to the panel only when Events is 0.
            If Mdl.Events = 0 Then
                With Panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(566639) & Subm.Model & StringTable.ReadString(978692) & Subm.Iterations)
                End With
            End If

            '   ***   Tabulate the classification table once the model is finished   ***

            If Done Or Subm.Iterations = 0 Then
                ' After the fit is done, unless Iteration is 0 or complete separation was flagged,
                ' the first coefficient of each non-reference block is shifted by
                ' log(n_ref·Quantiles(j)) − log(n_j·Quantiles(ref)), the matching entries of HQ
                ' are adjusted, and the classification table is rebuilt with the shifted
                ' coefficients.
                If Done <> 0 Then
                    If Not (Mdl.Iteration = 0 Or Subm.CSeparation) Then

                        Subm.Classified = New Double(Mdl.Severity, Mdl.Severity) {}

                        IV = 1
                        For JBV = 1 To Mdl.Severity
                            If JBV = Mdl.Lower Then Continue For
                            If Mdl.Offsets(Mdl.Lower) > 0 Then
                                ' Example: reference total 20, category total 10 and equal
                                ' Quantiles give a shift of log 20 − log 10 ≈ 0.693.
                                BetaV(IV) = BetaV(IV) + Log(Mdl.Offsets(Mdl.Lower) * Mdl.Quantiles(JBV)) - Log(Mdl.Offsets(JBV) * Mdl.Quantiles(Mdl.Lower))
                            End If
                            IV = IV + Subm.NumActiveXs
                        Next

                        BNC = 0

                        For JBV = 1 To Mdl.Severity
                            If JBV = Mdl.Lower Then Continue For
                            BNC = BNC + 1
                            BNCP = (BNC - 1) * Subm.NumActiveXs
                            ' BNCP is the packed index just before row (BNC−1)·NumActiveXs + 1,
                            ' the first coefficient of block BNC, so IV below addresses the entry
                            ' pairing the first coefficients of blocks BNC and JJB.
                            BNCP = CInt(BNCP * (BNCP + 1) / 2)

                            QT = 1.0

                            JJB = 0
                            For BJB = 1 To JBV
                                If BJB = Mdl.Lower Then Continue For
                                JJB = JJB + 1

                                If JBV = BJB Then
                                    ' QT stays 1 for entries between different blocks and becomes
                                    ' 1 + n_ref/n_j on the block's own entry, which is reached
                                    ' only at the last BJB.
                                    QT = 1.0 + Mdl.Offsets(Mdl.Lower) / Mdl.Offsets(JBV)
                                End If

                                IV = BNCP + (JJB - 1) * Subm.NumActiveXs + 1

                                If Mdl.Offsets(Mdl.Lower) > 0 Then
                                    HQ(IV) = HQ(IV) - QT / Mdl.Offsets(Mdl.Lower)
                                End If
                            Next
                        Next

                        For IB = 1 To Mdl.Seconds

                            With Obs(IB)
                                If .Used <> 1 Then Continue For

                                '   ***   Calculate P(x)   ***

                                IV = 1
                                For JBV = 1 To Mdl.Severity
                                    If JBV = Mdl.Lower Then Continue For

                                    L(JBV) = 0.0
                                    For JBR = 1 To Subm.NumActiveXs
                                        L(JBV) = L(JBV) + BetaV(JBR + IV - 1) * .Xd(Subm.IXD(JBR))
                                    Next
                                    IV = IV + Subm.NumActiveXs
                                Next

                                ' Same predictor and highest-probability steps as the fitting
                                ' pass, but on the shifted coefficients and without touching the
                                ' gradient.
                                ComputeSoftmaxProbs(L, P, Mdl.Severity, Mdl.Lower)

                                HiProb = 0.0
                                For JBV = 1 To Mdl.Severity
                                    If P(JBV) > HiProb Then
                                        PredGroup = JBV
                                        HiProb = P(PredGroup)
                                    End If
                                Next

                                NN = .CI(0)
                                If Subm.SavePred = 1 Then .PredGroup = PredGroup
                                ' Classified is indexed by observed category, then predicted
                                ' category.
                                Subm.Classified(NN, PredGroup) = Subm.Classified(NN, PredGroup) + .Weight
                            End With

                        Next IB

                    End If
                End If
            End If

            ' The final tabulation above runs on the pass after Done is set, so the loop exits
            ' only after it.
            If Done <> 0 Then Exit Do

            ' Exceeding Trials leaves the latest BetaV in place with IError 3.
            If Subm.Iterations > Mdl.Trials Then
                Subm.Message = StringTable.ReadString(1251483)
                Subm.IError = 3
                Exit Do
            End If

            ' LogLike now holds the previous iteration's log-likelihood, or −1 on the first, and
            ' Nu restarts to sum the new one.
            Subm.LogLike = Nu

            ' The classification table, gradient and information matrix are rebuilt from zero on
            ' every iteration.
            Subm.Classified = New Double(Mdl.Severity, Mdl.Severity) {}

            PreCatMax = 0.0
            ' ISepar stays 1 only if every used observation is predicted into its observed
            ' category.
            ISepar = 1
            Nu = 0.0
            Subm.Iterations = Subm.Iterations + 1
            NumLoops = 0
            Q = New Double(Subm.NumBs) {}
            HQ = New Double(NumNonZero) {}

            '   ***   Loop over all the Observations

            NumLoops = 1

            ' Only observations marked Used by ComputeDesignRows contribute, and Xd is read
            ' through IXD to reach the active columns.
            For IB = 1 To Mdl.Seconds

                With Obs(IB)

                    If .Used <> 1 Then Continue For

                    NN = .CI(0)

                    '   ***   Calculate P(x)   ***

                    IV = 1
                    For JBV = 1 To Mdl.Severity
                        If JBV = Mdl.Lower Then Continue For

                        L(JBV) = 0.0
                        For JBR = 1 To Subm.NumActiveXs
                            L(JBV) = L(JBV) + BetaV(JBR + IV - 1) * .Xd(Subm.IXD(JBR))
                        Next

                        IV = IV + Subm.NumActiveXs
                    Next

                    ComputeSoftmaxProbs(L, P, Mdl.Severity, Mdl.Lower)

                    ' The weighted log-likelihood adds the log of the probability of the observed
                    ' category NN.
                    Nu = Nu + Log(P(NN)) * .Weight

                    '   ***   Add to Derivative Vector   ***

                    BNC = 0

                    ' The gradient for coefficient r of category j sums w·x_r·(y_j − p_j), where
                    ' y_j is 1 only when j is the observed category.
                    For JBV = 1 To Mdl.Severity

                        If JBV = Mdl.Lower Then Continue For
                        BNC = BNC + 1

                        For JBR = 1 To Subm.NumActiveXs
                            C = (BNC - 1) * Subm.NumActiveXs + JBR
                            Q(C) = Q(C) - P(JBV) * .Xd(Subm.IXD(JBR)) * .Weight

                            If JBV = NN Then Q(C) = Q(C) + .Xd(Subm.IXD(JBR)) * .Weight

                        Next
                    Next

                    '   ***   Add to Hessian Matrix  ***

                    If NumLoops = 1 Then

                        ' Information entries are w·x_r·x_s·p_j(1 − p_j) within a category's block
                        ' and −w·x_r·x_s·p_j·p_k between blocks. Only the lower triangle is
                        ' stored, so a diagonal block uses s ≤ r (I2 = JBR) while an off-diagonal
                        ' block, lying wholly below the diagonal, uses every s.
                        BNC = 0

                        For JBV = 1 To Mdl.Severity
                            If JBV = Mdl.Lower Then Continue For
                            BNC = BNC + 1

                            BJB = 0
                            For JJB = 1 To JBV
                                If JJB = Mdl.Lower Then Continue For
                                BJB = BJB + 1

                                For JBR = 1 To Subm.NumActiveXs

                                    IC = (BNC - 1) * Subm.NumActiveXs + JBR

                                    If JBV = JJB Then
                                        I2 = JBR
                                        QT = -P(JBV) * (1.0# - P(JBV)) * .Xd(Subm.IXD(JBR))
                                    Else
                                        I2 = Subm.NumActiveXs
                                        QT = P(JBV) * P(JJB) * .Xd(Subm.IXD(JBR))
                                    End If

                                    For LL = 1 To I2
                                        JD = (BJB - 1) * Subm.NumActiveXs + LL
                                        ' The packed index is that of (larger, smaller), with the
                                        ' larger of IC and JD selecting the row.
                                        If IC < JD Then
                                            IK = CInt(IC + JD * (JD - 1) / 2)
                                        Else
                                            IK = CInt(JD + IC * (IC - 1) / 2)
                                        End If

                                        HQ(IK) = HQ(IK) - QT * .Xd(Subm.IXD(LL)) * .Weight

                                    Next LL

                                Next JBR

                            Next JJB

                        Next JBV

                    End If

                    ' Ties go to the lower category number because only a strictly larger
                    ' probability replaces the current choice.
                    HiProb = 0.0

                    For JBV = 1 To Mdl.Severity
                        If P(JBV) > HiProb Then
                            PredGroup = JBV
                            HiProb = P(JBV)
                        End If
                    Next

                    If Subm.SavePred = 1 Then
                        .PredGroup = PredGroup
                    End If
                    Subm.Classified(NN, PredGroup) = Subm.Classified(NN, PredGroup) + .Weight

                    If PredGroup <> NN Then
                        ISepar = 0
                    End If

                    '   ***   Global Check for Quasi-Separation

                    If Subm.Iterations > 1 And P(NN) > PreCatMax Then
                        ' PreCatMax ends as the highest probability any used observation gives its
                        ' own category in this iteration.
                        PreCatMax = P(NN)
                    End If

                End With

            Next IB

            ' NR becomes 1 when Nu falls below the previous log-likelihood, with OldLogLike
            ' keeping that previous value, and returns to 0 once Nu rises above it.
            If NR = 0 And Nu < Subm.LogLike Then
                NR = 1
                OldLogLike = Subm.LogLike
            End If

            If NR = 1 And Nu > OldLogLike Then
                NR = 0
            End If

            If Subm.Iterations <> 1 Then

                ' Complete separation is judged only from the second iteration on, since the first
                ' starts from zero coefficients.
                If ISepar = 1 Then
                    Subm.Message = StringTable.ReadString(1251520)
                    Subm.IError = 4
                    Subm.CSeparation = 1
                    Exit Do
                End If

                If Subm.QSeparation <> 1 Then
                    ' From iteration 8, a PreCatMax above CatMax flags quasi-separation; CatMax is
                    ' 1 minus the smaller of the tolerance and every gap 1 − PreCatMax seen
                    ' before. Example: tolerance 0.0001 and PreCatMax 0.99995 at iteration 7 set
                    ' CatMax to 0.99995, so 0.99999 at iteration 8 flags it.
                    If Subm.Iterations >= 8 AndAlso PreCatMax > CatMax Then
                        Subm.QSeparation = 1
                        Subm.Message = StringTable.ReadString(1251559)
                        Subm.IError = 2
                    Else
                        MminN = 1.0 - PreCatMax
                        If MinEps > MminN Then
                            MinEps = MminN
                        End If
                        CatMax = 1.0 - MinEps
                    End If
                Else
                    ' With quasi-separation already flagged, the fit is marked done without
                    ' another coefficient step and the loop top runs the final tabulation.
                    If NumLoops = 0 Then
                        NRR = NRR + 1
                        InvertCholesky(HQ, Subm.NumBs, HQ, W, RMDec, IFault)
                    End If
                    Done = 1
                    Continue Do
                End If

            End If

            If NumLoops = 1 Then

                ' HQ is replaced in place by its inverse, used for the Newton step and, after the
                ' loop, for the standard errors; RMDec receives the zero-pivot count.
                InvertCholesky(HQ, Subm.NumBs, HQ, W, RMDec, IFault)

                If IFault > 0 Then
                    Subm.Message = StringTable.ReadString(1251592)
                    Subm.IError = 1
                    Exit Do
                End If

                NRR = NRR + 1

            End If

            '   **   Convergence Check  ***

            Subm.ConEps = Abs((Nu - Subm.LogLike) / Subm.LogLike)

            ' Convergence uses the relative change in log-likelihood: previous −120.0 and new
            ' −119.994 give 0.00005, passing a tolerance of 0.0001. No further step is taken then,
            ' so the inverse just computed matches the final coefficients.
            If Subm.ConEps < Mdl.Statistic Then

                Subm.Message = StringTable.ReadString(923217)

                If NumLoops = 1 Then
                    Done = 1
                End If

            Else

                ' Newton step Delta = HQ⁻¹·Q, with HQ already inverted in place.
                MultiplyPackedVector(HQ, Subm.NumBs, Q, Delta)

                For K = 1 To Subm.NumBs
                    BetaV(K) = BetaV(K) + Delta(K)
                Next K

            End If

        Loop

        If Subm.SaveBeta = 1 Then

            ' Beta rows follow category numbers; the reference row stays 0 and the others take
            ' consecutive blocks of BetaV.
            ReDim Subm.Beta(Mdl.Severity, Subm.NumActiveXs)

            IV = 0

            For JBV = 1 To Mdl.Severity

                If JBV <> Mdl.Lower Then

                    For JBR = 1 To Subm.NumActiveXs

                        IV = IV + 1
                        Subm.Beta(JBV, JBR) = BetaV(IV)

                    Next

                End If

            Next

        End If


        If Subm.SaveHessian = 1 Or Subm.SavePred = 1 Then

            ' Seeding every range with 0 makes 0 part of each range before the absolute values
            ' below are added.
            Call UpdateMinMax(0.0, Mdl.LeverageRange)
            Call UpdateMinMax(0.0, Mdl.DfbetaRange)
            Call UpdateMinMax(0.0, Mdl.InfluenceRange)
            Call UpdateMinMax(0.0, Mdl.DeltaRange)
            Call UpdateMinMax(0.0, Mdl.CensorRange)
            Call UpdateMinMax(0.0, Mdl.ModelRange)
            Call UpdateMinMax(0.0, Mdl.MartingaleRange)
            Call UpdateMinMax(0.0, Mdl.ScoreRange)

            ReDim Mdl.Ranges(Subm.NumActiveXs)
            For JBR = 1 To Subm.NumActiveXs
                Call UpdateMinMax(0.0, Mdl.Ranges(JBR))
            Next

            '   ***   This is hessian with all beta(i) in it.

            Subm.Hessian = New Double(Subm.DimHess, Subm.DimHess) {}
            Mdl.Passes = Subm.DimHess

            ReDim Subm.IH(Subm.DimHess)

            ' IH maps each free coefficient K to its place in the full Severity × NumActiveXs
            ' layout that includes the reference block. Example: 3 categories, reference 2 and 2
            ' columns map K = 1, 2, 3, 4 to 1, 2, 5, 6, leaving rows and columns 3 and 4 of
            ' Hessian at 0.
            K = 0
            BNK = 0

            For JBV = 1 To Mdl.Severity
                For JBR = 1 To Subm.NumActiveXs
                    BNK = BNK + 1
                    If JBV = Mdl.Lower Then Continue For
                    K = K + 1
                    Subm.IH(K) = BNK
                Next
            Next

            ' Both triangles of Hessian are filled from the one packed entry.
            For K = 1 To Subm.NumBs

                For JBR = 1 To K

                    If K < JBR Then
                        IV = CInt(K + JBR * (JBR - 1) / 2)
                    Else
                        IV = CInt(JBR + K * (K - 1) / 2)
                    End If

                    Subm.Hessian(Subm.IH(K), Subm.IH(JBR)) = HQ(IV)
                    Subm.Hessian(Subm.IH(JBR), Subm.IH(K)) = HQ(IV)
                Next

            Next

        End If


        If Subm.SavePred <> 1 Then
            Return
        End If


        ' From here every observation is scored, not only Used ones: probabilities with bounds,
        ' linear predictors with standard errors, residuals, hat values and influence measures,
        ' plus classification tables and per-category correlations.
        Mdl.CovarianceMatrix = New Double(Mdl.Severity, Mdl.Severity) {}
        Mdl.InformationMatrix = New Double(Mdl.Severity, Mdl.Severity) {}
        ReDim Mdl.Increments(Mdl.Severity)
        ReDim Subm.r(Mdl.Severity)
        ReDim DFK4(Mdl.Severity)
        ReDim DFK(Mdl.Severity)
        ReDim DFK2(Mdl.Severity)
        ReDim DFN2(Mdl.Severity)
        ReDim DFN3(Mdl.Severity)
        Subm.Deviance = 0.0

        For IB = 1 To Mdl.Seconds

            With Obs(IB)

                ReDim .Pred(Mdl.Severity)
                ReDim .Score(Mdl.Severity)
                ReDim R2(Mdl.Severity)

                ' DFBeta is allocated only when Slot is non-zero, and the loops below test Slot
                ' before touching it.
                If Mdl.Slot <> 0 Then
                    ReDim .DFBeta(Mdl.Severity, Subm.NumActiveXs)
                End If

                '   ***   Calculate P(x)   ***

                IV = 1

                ' BNC is category JBV's block number among the non-reference categories; with
                ' reference 2, categories 1 and 3 use blocks 1 and 2.
                For JBV = 1 To Mdl.Severity
                    R2(JBV) = 0.0

                    If JBV <= Mdl.Lower Then
                        BNC = JBV
                    Else
                        BNC = JBV - 1
                    End If

                    If JBV = Mdl.Lower Then Continue For

                    ' R2 collects xᵀ·V·x over this category's diagonal block V of the inverted HQ,
                    ' giving the standard error of the linear predictor; entries of magnitude
                    ' 1.0E+300 or more are skipped.
                    L(JBV) = 0.0
                    For JBR = 1 To Subm.NumActiveXs
                        L(JBV) = L(JBV) + BetaV(JBR + IV - 1) * .Xd(Subm.IXD(JBR))
                        IC = (BNC - 1) * Subm.NumActiveXs + JBR
                        IDiag = CInt(IC + IC * (IC - 1) / 2)

                        SubM2 = Sqrt(Abs(HQ(IDiag)))

                        For I3 = 1 To Subm.NumActiveXs
                            JD = (BNC - 1) * Subm.NumActiveXs + I3

                            If IC < JD Then
                                IK = CInt(IC + JD * (JD - 1) / 2)
                            Else
                                IK = CInt(JD + IC * (IC - 1) / 2)
                            End If

                            If Abs(HQ(IK)) < 1.0E+300 Then
                                R2(JBV) = R2(JBV) + .Xd(Subm.IXD(JBR)) * .Xd(Subm.IXD(I3)) * HQ(IK)
                                ' DFBeta first collects (V·x)_r / sqrt(V_rr) for observations with
                                ' an observed category; it is later scaled by YM and divided by 1
                                ' − hat.
                                If Mdl.Slot And SubM2 > 0 Then
                                    If .CI(0) > 0 Then
                                        .DFBeta(JBV, JBR) = .DFBeta(JBV, JBR) + .Xd(Subm.IXD(I3)) * HQ(IK) / SubM2
                                    Else
                                        .DFBeta(JBV, JBR) = -1.7E+308
                                    End If
                                End If
                            End If
                        Next I3

                    Next JBR

                    ' Abs keeps Sqrt defined if rounding leaves the quadratic form slightly
                    ' negative.
                    R2(JBV) = Sqrt(Abs(R2(JBV)))
                    IV = IV + Subm.NumActiveXs
                Next JBV

                ComputeSoftmaxProbs(L, P, Mdl.Severity, Mdl.Lower)

                HiProb = 0.0
                PredGroup = 0

                ' DF is 2 for the observed category and 1 otherwise; a constant shift of a 0/1
                ' indicator leaves the correlation computed at the end unchanged.
                For JBV = 1 To Mdl.Severity
                    If .CI(0) > 0 Then
                        If .CI(0) = JBV Then
                            DF = 2.0
                        Else
                            DF = 1.0
                        End If
                        DFK4(JBV) = DFK4(JBV) + DF * DF * .Weight
                        DFK2(JBV) = DFK2(JBV) + P(JBV) * P(JBV) * .Weight
                        DFK(JBV) = DFK(JBV) + DF * P(JBV) * .Weight

                        DFN2(JBV) = DFN2(JBV) + P(JBV) * .Weight
                        DFN3(JBV) = DFN3(JBV) + DF * .Weight

                    End If

                    If P(JBV) > HiProb Then
                        PredGroup = JBV
                        HiProb = P(JBV)
                    End If

                    ' Score bounds are L ± Slope·SE; the reference category has L = 0 and SE = 0,
                    ' so its bounds are 0.
                    .Score(JBV).SE = R2(JBV)
                    .Score(JBV).Value = L(JBV)
                    .Score(JBV).Lower = L(JBV) - Mdl.Slope * R2(JBV)
                    .Score(JBV).Upper = L(JBV) + Mdl.Slope * R2(JBV)
                    .Pred(JBV).Value = P(JBV)
                Next

                NN = .CI(0)

                ' Positive-weight observations go into the weighted table kept in
                ' CovarianceMatrix, while others with Validate 0 go into the unweighted counts in
                ' InformationMatrix; row 0 and column 0 hold margins.
                If NN > 0 Then
                    If .Weight > 0.0 Then
                        Mdl.CovarianceMatrix(NN, PredGroup) = Mdl.CovarianceMatrix(NN, PredGroup) + .Weight
                        Mdl.CovarianceMatrix(0, PredGroup) = Mdl.CovarianceMatrix(0, PredGroup) + .Weight
                        Mdl.CovarianceMatrix(NN, 0) = Mdl.CovarianceMatrix(NN, 0) + .Weight
                    ElseIf .Validate = 0 Then
                        Mdl.InformationMatrix(NN, PredGroup) = Mdl.InformationMatrix(NN, PredGroup) + 1.0
                        Mdl.InformationMatrix(0, PredGroup) = Mdl.InformationMatrix(0, PredGroup) + 1.0
                        Mdl.InformationMatrix(NN, 0) = Mdl.InformationMatrix(NN, 0) + 1.0
                        Mdl.InformationMatrix(0, 0) = Mdl.InformationMatrix(0, 0) + 1.0
                    End If
                End If

                ' Probability bounds come from pushing every category's lower, then upper, score
                ' through the softmax; because each probability depends on all categories the
                ' results can come out reversed, and they are swapped so Lower ≤ Upper.
                For JBV = 1 To Mdl.Severity
                    L(JBV) = .Score(JBV).Lower
                Next

                ComputeSoftmaxProbs(L, P, Mdl.Severity, Mdl.Lower)

                For JBV = 1 To Mdl.Severity
                    .Pred(JBV).Upper = P(JBV)
                Next


                For JBV = 1 To Mdl.Severity
                    L(JBV) = .Score(JBV).Upper
                Next

                ComputeSoftmaxProbs(L, P, Mdl.Severity, Mdl.Lower)

                For JBV = 1 To Mdl.Severity
                    .Pred(JBV).Lower = P(JBV)
                    If .Pred(JBV).Upper < .Pred(JBV).Lower Then
                        Call SpecialFunctions.Swap(.Pred(JBV).Lower, .Pred(JBV).Upper)
                    End If
                Next

                ' Pred(0) keeps the highest probability and PredGroup its category, replacing any
                ' value stored during fitting.
                .Pred(0).Value = HiProb
                .PredGroup = PredGroup

                ReDim .Resid(Mdl.Severity)
                ReDim .DFC(Mdl.Severity)
                ReDim .DFCBar(Mdl.Severity)
                ReDim .DFDev(Mdl.Severity)
                ReDim .DFChi2(Mdl.Severity)
                ReDim .Hat(Mdl.Severity)

                .ResidD = 0.0
                .ResidP = 0.0

                For JBV = 1 To Mdl.Severity

                    ' Hat keeps this marker only for observations without an observed category.
                    .Hat(JBV) = -1.7E+308

                    If .CI(0) > 0 Then

                        '   ***   Residual and Hat
                        PO = .Pred(JBV).Value

                        ' Validated observations use Aj = Mj and their own weight; others count as
                        ' single unweighted cases.
                        If .Validate = 1 Then
                            Aj = .Mj
                            WT = .Weight
                        Else
                            Aj = 1
                            WT = 1
                        End If

                        ' YS is the observed count for this category, the weight or 0, E1 the
                        ' expected count Aj·p, and YM their difference.
                        If .CI(0) = JBV Then
                            Y1 = 1.0
                            .Resid(JBV) = Y1 - PO
                            YS = WT
                        Else
                            Y1 = 0.0
                            .Resid(JBV) = -PO
                            YS = 0.0
                        End If

                        E1 = Aj * PO
                        YM = YS - E1

                        If JBV <> Mdl.Lower And .Validate = 1 Then

                            ' Hat is Aj·p(1 − p) times the squared standard error of the linear
                            ' predictor; Aj 1, p 0.2 and SE 0.5 give 0.04.
                            .Hat(JBV) = E1 * (1.0 - PO) * .Score(JBV).SE * .Score(JBV).SE

                            If Mdl.Slot = 1 Then
                                For JBR = 1 To Subm.NumActiveXs
                                    ' Scaling is skipped when hat equals 1 or the entry holds the
                                    ' marker.
                                    If .Hat(JBV) <> 1.0 And .DFBeta(JBV, JBR) <> -1.7E+308 Then
                                        .DFBeta(JBV, JBR) = .DFBeta(JBV, JBR) * YM / (1.0 - .Hat(JBV))
                                        CI1 = Abs(.DFBeta(JBV, JBR))
                                        Call UpdateMinMax(CI1, Mdl.Ranges(JBR))
                                    End If
                                Next
                            End If
                        Else
                            .Hat(JBV) = 0
                        End If

                        ' Pearson and deviance terms are added only when 0 < p < 1 and Aj > 0;
                        ' deviance adds 2·YS·log(YS/E1), which is 0 for unobserved categories. YS
                        ' 1 and E1 0.25 give 2·ln 4 ≈ 2.773.
                        If PO > 0.0 And PO < 1.0 And Aj > 0.0 Then
                            If E1 > 0.0 Then .ResidP = .ResidP + YM * YM / E1

                            If YS > 0.0 And Aj > 0.0 And PO > 0.0 Then
                                RD = YS * Log(YS / E1)
                                RD = RD + RD
                            Else
                                RD = 0.0
                            End If

                            Subm.Deviance = Subm.Deviance + RD
                            .ResidD = .ResidD + RD

                            CI1 = Abs(.Resid(JBV))
                            Call UpdateMinMax(CI1, Mdl.LeverageRange)
                            CI1 = Abs(.Hat(JBV))
                            Call UpdateMinMax(CI1, Mdl.DeltaRange)
                        End If
                    Else
                        .Resid(JBV) = -1.7E+308
                        .Hat(JBV) = -1.7E+308
                    End If

                Next

                ' The summed contributions become the deviance and Pearson residuals through
                ' square roots; both are negated when the reference category's residual is
                ' positive, meaning the observation fell in the reference category.
                If .CI(0) > 0 Then
                    .ResidD = Sqrt(Abs(.ResidD))
                    .ResidP = Sqrt(Abs(.ResidP))

                    If .Validate = 1 Then
                        For JBV = 1 To Mdl.Severity
                            ' Influence terms need 0 < hat < 1: DFCBar = r_P²·h/(1 − h), DFC =
                            ' DFCBar/(1 − h), DFDev = r_D² + DFCBar and DFChi2 = DFCBar/h.
                            ' Example: r_P 1 and h 0.2 give DFCBar 0.25, DFC 0.3125 and DFChi2
                            ' 1.25.
                            If .Hat(JBV) > 0.0 And .Hat(JBV) < 1.0 Then
                                .DFCBar(JBV) = .ResidP * .ResidP * .Hat(JBV) / (1.0 - .Hat(JBV))
                                .DFC(JBV) = .DFCBar(JBV) / (1.0 - .Hat(JBV))
                                .DFDev(JBV) = .ResidD * .ResidD + .DFCBar(JBV)
                                .DFChi2(JBV) = .DFCBar(JBV) / .Hat(JBV)
                                CI1 = Abs(.DFC(JBV))
                                Call UpdateMinMax(CI1, Mdl.CensorRange)
                                CI1 = Abs(.DFCBar(JBV))
                                Call UpdateMinMax(CI1, Mdl.ModelRange)
                                CI1 = Abs(.DFDev(JBV))
                                Call UpdateMinMax(CI1, Mdl.MartingaleRange)
                                CI1 = Abs(.DFChi2(JBV))
                                Call UpdateMinMax(CI1, Mdl.ScoreRange)
                            End If
                        Next
                    End If

                    If .Resid(Mdl.Lower) > 0.0 Then
                        .ResidD = -.ResidD
                        .ResidP = -.ResidP
                    End If

                    CI1 = Abs(.ResidD)
                    Call UpdateMinMax(CI1, Mdl.DfbetaRange)
                    CI1 = Abs(.ResidP)
                    Call UpdateMinMax(CI1, Mdl.InfluenceRange)

                Else

                    ' Observations without an observed category carry the marker in both
                    ' residuals.
                    .ResidD = -1.7E+308
                    .ResidP = -1.7E+308

                End If
            End With

        Next

        '    ***   Saturated Model Fit Statistics   ***

        Subm.LogLikeSat = Subm.LogLike + Subm.Deviance / 2.0


        ' LogLikeSat = LogLike + Deviance/2, capped at 0 with Deviance then set to −2·LogLike;
        ' LogLike −50 and Deviance 104 give 2, so LogLikeSat becomes 0 and Deviance 100.
        If Subm.LogLikeSat > 0.0 Then
            Subm.LogLikeSat = 0.0
            Subm.Deviance = -2 * Subm.LogLike

        End If

        '   **   Get correlation matrix while we are here   ***

        For JBV = 1 To Mdl.Severity

            ' Pearson correlation per category between DF and the predicted probability, using
            ' sums divided by Offsets(0): SXY holds the spread of P, SY2 that of DF and SX2 their
            ' joint spread. r stays 0 when the product of spreads is 0.
            SXY = DFK2(JBV) - DFN2(JBV) * DFN2(JBV) / Mdl.Offsets(0)
            SY2 = DFK4(JBV) - DFN3(JBV) * DFN3(JBV) / Mdl.Offsets(0)
            SX2 = DFK(JBV) - DFN2(JBV) * DFN3(JBV) / Mdl.Offsets(0)

            X1 = Sqrt(Abs(SXY * SY2))

            If X1 > 0.0 Then
                Subm.r(JBV) = SX2 / X1
            End If

        Next

        ' The weighted grand total is the sum of the row margins CovarianceMatrix(j, 0).
        Mdl.CovarianceMatrix(0, 0) = 0.0

        For JBV = 1 To Mdl.Severity
            Mdl.CovarianceMatrix(0, 0) = Mdl.CovarianceMatrix(0, 0) + Mdl.CovarianceMatrix(JBV, 0)
        Next

    End Sub

    ''' <summary>
    ''' A first panel value of 0 to 4 has SolverRoutines.BuildInModelPlain build InModel with that
    ''' MaxOrder; any other value takes the formula text from object K and the maximum order from
    ''' object J. ParseModelFormula runs in both cases and turns a MaxOrder of 0 into no effective
    ''' limit.
    ''' </summary>
    Public Sub LoadModelFromPanel(ByRef I As Integer, ByRef J As Integer, ByRef K As Integer, ByRef Mdl As LogLinearModels.MdlModelType, ByRef UserPanelObj() As Reporting2.PanelObjType)

        Mdl.MaxOrder = CInt(UserPanelObj(I).V(0))

        Select Case Mdl.MaxOrder
            Case 0, 1, 2, 3, 4
                Call SolverRoutines.BuildInModelPlain(Mdl)
            Case Else
                Mdl.InModel = CStr(UserPanelObj(K).V(0))
                Mdl.MaxOrder = CInt(SpecialFunctions.ToDouble2(UserPanelObj(J).V(0)))
        End Select

        Call ParseModelFormula(Mdl)

    End Sub

End Module
End Namespace
