' Copies the analysis settings held in the Panel array (each read as Panel(n).V(0)) into the M_
' structure for a regression report: number formats, robust-fit options, alpha and confidence
' strings, bootstrap options, the chosen variables and the model formula. Each validation failure
' stores a message in M_.FormError and returns at once, so every field filled after that point
' keeps its earlier value. The model variable array is laid out in a fixed order: numeric X,
' categorical X, then Y, then an optional frequency variable. The formula is parsed only after
' that layout exists, and the non-empty row count is taken only when every earlier check has
' passed.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.CompilerServices
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class RegressionReport8

    ''' <summary>
    ''' M_ is filled in place, and callers should test M_.FormError afterwards. frmHandle is used
    ''' only to append a line to its notes box.
    ''' </summary>
    Private Sub LoadSettings(ByRef M_ As PlotStructures.MRType, ByRef Panel As Reporting2.PanelObjType(), ByRef frmHandle As ZENDEZO.PanelFrm)
        Dim i, x, y, s As Integer
        Dim CatD, CatS As Integer

        M_.NumFlexLines = 0
        M_.WeightType = Panel(44).V(0)
        M_.ShowAOVD = Panel(288).V(0)
        M_.SSMaxVars = 10000000
        M_.SSType = 0
        M_.Hierarchical = 0
        M_.Rob.Active = 1
        M_.AllRows = Panel(106).V(0)
        M_.Sind = Panel(216).V(0)
        M_.Dbl = Panel(211).V(0)
        ' A panel value of 1 becomes 0 and any other value becomes 2; the result goes to
        ' BuildDigitPattern with every format value.
        If M_.Dbl = 1 Then
            M_.Dbl = 0
        Else
            M_.Dbl = 2
        End If
        M_.NumFmt = 23
        ' FmtV and Fmt run from 0 to 23. Slot 0 is -1 and never gets a pattern, and slots 3, 4 and
        ' 11 are not read from the panel, so they keep their value from ReDim.
        ReDim M_.FmtV(M_.NumFmt)
        M_.FmtV(0) = -1
        M_.FmtV(1) = Panel(251).V(0)
        M_.FmtV(10) = Panel(60).V(0)
        M_.FmtV(12) = Panel(252).V(0)
        M_.FmtV(8) = Panel(253).V(0)
        M_.FmtV(7) = Panel(57).V(0)
        M_.FmtV(5) = Panel(249).V(0)
        M_.FmtV(9) = Panel(56).V(0)
        M_.FmtV(15) = Panel(64).V(0)
        M_.FmtV(21) = Panel(65).V(0)
        M_.FmtV(2) = Panel(250).V(0)
        M_.FmtV(6) = Panel(254).V(0)
        M_.FmtV(14) = Panel(259).V(0)
        M_.FmtV(19) = Panel(58).V(0)
        M_.FmtV(20) = Panel(54).V(0)
        M_.FmtV(16) = Panel(61).V(0)
        M_.FmtV(17) = Panel(62).V(0)
        M_.FmtV(18) = Panel(63).V(0)
        M_.FmtV(22) = Panel(55).V(0)
        M_.FmtV(23) = Panel(53).V(0)
        M_.FmtV(13) = Panel(59).V(0)

        ReDim M_.Fmt(M_.NumFmt)
        For i = 1 To M_.NumFmt
            M_.Fmt(i) = ListSamples.BuildDigitPattern(M_.FmtV(i), M_.Dbl)
        Next i

        ' Robust options

        If M_.Rob.Active <> 0 Then
            Select Case Panel(43).V(0)
                Case 0
                    M_.Rob.bx = 3
                    M_.Rob.Active = 0
                Case 1
                    M_.Rob.bx = 2
                    M_.Rob.C = SpecialFunctions.ReadNumber(Panel(48).V(0))
                    M_.Rob.Cs = SpecialFunctions.ReadNumber(Panel(52).V(0))
                    ' A zero or negative Cs is replaced by 0.6745.
                    If M_.Rob.Cs <= 0 Then M_.Rob.Cs = 0.6745
                    ' Abs makes a negative entry count as its magnitude, for example -0.5 becomes
                    ' 0.5.
                    M_.Rob.WCut = Abs(SpecialFunctions.ReadNumber(Panel(51).V(0)))
                    M_.Rob.MinBetaChng = Abs(SpecialFunctions.ReadNumber(Panel(45).V(0)))
                    M_.Rob.MaxIters = CInt(SpecialFunctions.ReadNumber(Panel(46).V(0)))
                Case 2
                    M_.Rob.bx = 1
                    M_.Rob.C = SpecialFunctions.ReadNumber(Panel(50).V(0))
                    M_.Rob.Cs = SpecialFunctions.ReadNumber(Panel(52).V(0))
                    If M_.Rob.Cs <= 0 Then M_.Rob.Cs = 0.6745
                    M_.Rob.WCut = Abs(SpecialFunctions.ReadNumber(Panel(51).V(0)))
                    M_.Rob.MinBetaChng = Abs(SpecialFunctions.ReadNumber(Panel(45).V(0)))
                    M_.Rob.MaxIters = CInt(SpecialFunctions.ReadNumber(Panel(46).V(0)))
            End Select
        End If

        M_.AlphaTests = SpecialFunctions.ReadNumber(Panel(207).V(0))
        M_.AlphaAssumptions = SpecialFunctions.ReadNumber(Panel(100).V(0))
        ' The panel holds a percentage, so 95 is stored as 0.95 and then formatted back from 100 *
        ' 0.95.
        M_.ConfLevel = SpecialFunctions.ReadNumber(Panel(28).V(0)) / 100
        M_.ConfLevelStr = Format$(100 * M_.ConfLevel, StringTable.ReadString(921559))
        M_.AlphaTestsStr = Format$(100 * M_.AlphaTests, StringTable.ReadString(921559))
        M_.AlphaAssumptionsStr = Format$(100 * M_.AlphaAssumptions, StringTable.ReadString(921559))
        ' If the last two characters of the formatted confidence string match this joined text,
        ' the confidence and test-alpha strings are rebuilt with a second format. The assumptions
        ' string is checked on its own at the next If.
        If Right$(M_.ConfLevelStr, 2) = GlobalSettings.PrinterName & StringTable.ReadString(5922) Then
            M_.AlphaTestsStr = Format$(100 * M_.AlphaTests, StringTable.ReadString(921568))
            M_.ConfLevelStr = Format$(100 * M_.ConfLevel, StringTable.ReadString(921568))
        End If
        If Right$(M_.AlphaAssumptionsStr, 2) = GlobalSettings.PrinterName & StringTable.ReadString(5922) Then
            M_.AlphaAssumptionsStr = Format$(100 * M_.AlphaAssumptions, StringTable.ReadString(921568))
        End If

        ' Bootstrapping options

        M_.BT.Active = Math.Abs(Panel(160).V(0))
        ' Only an absolute panel value of exactly 1 enables bootstrapping.
        If M_.BT.Active = 1 Then
            M_.BT.Azero = GlobalSettings.ChartScale
            ' Azero is capped at 1e-20, so any larger ChartScale is replaced by 1e-20.
            If M_.BT.Azero > 1.0E-20 Then M_.BT.Azero = 1.0E-20

            M_.BT.Nb = CInt(SpecialFunctions.ReadNumber(Panel(158).V(0)))
            M_.BT.Redos = CInt(SpecialFunctions.ReadNumber(Panel(159).V(0)))
            ' Percentiles is stored one above the panel's zero-based choice.
            M_.BT.Percentiles = Panel(137).V(0) + 1
            M_.BT.CL_Type = Panel(138).V(0)
            M_.BT.NoInt = M_.Mdl.NoInt
            ' The confidence entry is passed to a late-bound Strings member, and copyBack lets
            ' that call write the argument back into Panel(28).
            Dim lateArgs As Object() = {Panel(28).V(0)}
            Dim copyBack As Boolean() = {True}
            Dim confText As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then Panel(28).V(0) = lateArgs(0)
            ' BuildSequence fills BT.Alpha from the returned text and gives the count. The loop
            ' turns each percentage into a tail probability, for example 95 becomes 1 - 0.95 =
            ' 0.05.
            M_.BT.NAlphas = SeriesModule.BuildSequence(0, CStr(confText), M_.BT.Alpha, 50, 99.999999)
            For i = 1 To M_.BT.NAlphas
                M_.BT.Alpha(i) = 1 - (M_.BT.Alpha(i) / 100)
            Next

            If M_.FormError > "" Then Exit Sub
        End If

        ' Fill all variable information for model here.
        M_.SkipChars = CInt(SpecialFunctions.ReadNumber(Panel(248).V(0)))

        ' Names are loaded before any factor because GetVarDisplayName reads M_.VariableNames when
        ' the labels are built below.
        ListSamples.LoadDefaultSizes(M_.VariableNames, 0)   'do variable names first
        ProcDataHelpers.InitializeFactors(Panel(204).V(0), 0, 0, M_.NumYVars, M_.YVars)

        ' At least one Y variable is required, but only the first is kept once this check passes.
        If M_.NumYVars < 1 Then
            M_.FormError = StringTable.ReadString(1211303)
            Exit Sub
        End If
        M_.NumYVars = 1
        ProcDataHelpers.InitializeFactors(Panel(205).V(0), 0, 0, M_.NumNXVars, M_.XVars)

        CatD = Panel(314).V(0)
        CatS = Panel(315).V(0)

        ModelBuilder2.ParseFactors(Panel(247).V(0), CatD, CatS, M_.NumCXVars, M_.CVars, False, "")
        M_.Mdl.NumXVars = M_.NumNXVars + M_.NumCXVars

        ' Do Model Type

        Select Case M_.ModelType
            ' Model type 1 sets two X variables apart from the covariates, and types 2 and 3 set
            ' one apart. For example, type 1 with three X variables gives one covariate. Any other
            ' ModelType leaves NumCovars and MdlTitle unchanged.
            Case 1
                M_.NumCovars = M_.Mdl.NumXVars - 2
                If M_.NumCovars = 0 Then M_.MdlTitle = StringTable.ReadString(1211352) Else M_.MdlTitle = StringTable.ReadString(1211367)
            Case 2
                M_.NumCovars = M_.Mdl.NumXVars - 1
                If M_.NumCovars = 0 Then M_.MdlTitle = StringTable.ReadString(1211386) Else M_.MdlTitle = StringTable.ReadString(1211397)
            Case 3
                M_.NumCovars = M_.Mdl.NumXVars - 1
                If M_.NumCovars = 0 Then M_.MdlTitle = StringTable.ReadString(1211412) Else M_.MdlTitle = StringTable.ReadString(1211423)
        End Select

        ' Do Intercept type

        M_.Mdl.Intercept = Abs(Panel(208).V(0))

        ' The check uses the total of numeric and categorical X variables computed above.
        If M_.Mdl.NumXVars < 1 Then
            M_.FormError = StringTable.ReadString(857393)
            Exit Sub
        End If

        ProcDataHelpers.InitializeFactors(Panel(206).V(0), 0, 0, M_.NumFVars, M_.FVars)

        M_.Mdl.NoInt = Panel(208).V(0)
        ' This value replaces the one set from Panel(208) earlier: NoInt 0 gives Intercept 1, and
        ' NoInt 1 gives Intercept 0.
        M_.Mdl.Intercept = Abs(1 - M_.Mdl.NoInt)

        ' Fill the Full Model 
        M_.YPos = M_.NumNXVars + M_.NumCXVars + 1 ' Location of Y variable in the model.
        ' At most one frequency variable is kept. For example, 2 numeric X, 1 categorical X and a
        ' frequency variable give YPos 4, NumVars 5 and FreqPos 5.
        If M_.NumFVars > 1 Then M_.NumFVars = 1
        M_.NumVars = M_.NumNXVars + M_.NumCXVars + 1 + M_.NumFVars ' Number of variables in the model
        If M_.NumFVars > 0 Then
            M_.FreqPos = M_.NumVars
            M_.FreqColumn = M_.FVars(1).Var.VarNo
        Else
            M_.FreqPos = 0
        End If

        ReDim M_.Mdl.Vars(M_.NumVars)
        i = 0
        For x = 1 To M_.NumNXVars
            i = i + 1
            M_.Mdl.Vars(i) = CType(M_.XVars(x).Clone(), Factors.FactorType)
            ' Fixed marks the role of each slot: 1 for numeric X and Y, 2 for categorical X, 4 for
            ' frequency.
            M_.Mdl.Vars(i).Fixed = 1
        Next x
        For y = 1 To M_.NumCXVars
            i = i + 1
            M_.Mdl.Vars(i) = CType(M_.CVars(y).Clone(), Factors.FactorType)
            M_.Mdl.Vars(i).Fixed = 2
        Next y
        i = i + 1
        M_.Mdl.Vars(i) = CType(M_.YVars(1).Clone(), Factors.FactorType)
        M_.Mdl.Vars(i).Fixed = 1 ' Y variable at end
        If M_.NumFVars > 0 Then
            i = i + 1
            M_.Mdl.Vars(i) = CType(M_.FVars(1).Clone(), Factors.FactorType)
            M_.Mdl.Vars(i).Fixed = 4
        End If

        ' Categorical variables occupy slots NumNXVars+1 through NumNXVars+NumCXVars, so only
        ' those slots are reset.
        For s = 1 To M_.NumCXVars
            ProcDataHelpers.ResetVariable(M_.Mdl.Vars(M_.NumNXVars + s))
        Next s

        ' Label 0 gets a fixed string, and labels 1 to NumVars get the display names of the model
        ' variables.
        ReDim M_.Mdl.VLab(M_.NumVars)
        M_.Mdl.VLab(0) = StringTable.ReadString(341265)
        ReDim M_.Vt(M_.NumVars)
        M_.MaxColUsed = 0
        For i = 1 To M_.NumVars
            M_.Mdl.VLab(i) = ProcDataHelpers.GetVarDisplayName(M_.Mdl.Vars(i), M_.VariableNames, 0)
            M_.Vt(i) = CType(M_.Mdl.Vars(i).Var.Clone(), Values.ValueType)
            ' The value templates of categorical slots are given the TextOrNumeric type.
            If (i > M_.NumNXVars) And (i <= M_.NumNXVars + M_.NumCXVars) Then
                M_.Vt(i).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            End If
            ' MaxColUsed ends as the highest column number among all model variables, Y and
            ' frequency included.
            If M_.MaxColUsed < M_.Mdl.Vars(i).Var.VarNo Then M_.MaxColUsed = M_.Mdl.Vars(i).Var.VarNo
        Next i

        ' Change Notes in Control Panel
        StyleMapper.AppendLine(frmHandle.RichTextBox_Notes, StringTable.ReadString(922143))

        ' Fill the Model.

        Select Case Panel(243).V(0)
            ' Panel choices 0 to 5 map to MaxOrder 1, 2, 3, 4, 0 and 5. Any other choice leaves
            ' MaxOrder as it was.
            Case 0
                M_.Mdl.MaxOrder = 1
            Case 1
                M_.Mdl.MaxOrder = 2
            Case 2
                M_.Mdl.MaxOrder = 3
            Case 3
                M_.Mdl.MaxOrder = 4
            Case 4
                M_.Mdl.MaxOrder = 0
            Case 5
                M_.Mdl.MaxOrder = 5
        End Select

        Select Case M_.Mdl.MaxOrder
            ' For orders 0 to 4 the formula is built automatically. The leading argument is 2 for
            ' model type 1 and 1 otherwise, matching the number of X variables set apart from the
            ' covariates above.
            Case 0, 1, 2, 3, 4
                Select Case M_.ModelType
                    Case 1
                        SolverRoutines.BuildInModelWithStart(2, M_.Mdl)
                    Case Else
                        SolverRoutines.BuildInModelWithStart(1, M_.Mdl)
                End Select

            Case Else

                ' For a custom formula, the text starts with the first variable name, or the first
                ' two for type 1, each followed by the separator string. The typed terms are then
                ' appended, and MaxOrder is taken from Panel(244).
                Select Case M_.ModelType
                    Case 1
                        M_.Mdl.InModel = M_.Mdl.Vars(1).VarName & StringTable.ReadString(50523) & M_.Mdl.Vars(2).VarName & StringTable.ReadString(50523)
                    Case Else
                        M_.Mdl.InModel = M_.Mdl.Vars(1).VarName & StringTable.ReadString(50523)
                End Select

                M_.Mdl.InModel = M_.Mdl.InModel & Panel(245).V(0)
                M_.Mdl.MaxOrder = CInt(SpecialFunctions.ReadNumber(Panel(244).V(0)))
        End Select

        ' The formula is uppercased, and then two strings are replaced by the separator over and
        ' over until the text stops changing.
        M_.Mdl.InModel = UCase$(M_.Mdl.InModel)
        M_.Mdl.InModel = ListSamples.ReplaceUntilStable(M_.Mdl.InModel, StringTable.ReadString(293051), StringTable.ReadString(50523))
        M_.Mdl.InModel = ListSamples.ReplaceUntilStable(M_.Mdl.InModel, StringTable.ReadString(280206), StringTable.ReadString(50523))

        ModelFitting.ParseModelFormula(M_.Mdl) ' Check model

        ' ParseModelFormula reports problems through Mdl.FormError, which is copied to
        ' M_.FormError before returning.
        If Len(M_.Mdl.FormError) > 0 Then
            M_.FormError = M_.Mdl.FormError
            Exit Sub
        End If

        ' The row count is reached only when the formula was parsed without error.
        M_.NumRows.Total = ProcDataHelpers.GetNonEmptyRowCount()
    End Sub

End Class
End Namespace
