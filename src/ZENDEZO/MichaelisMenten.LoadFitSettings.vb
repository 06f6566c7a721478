' Copies option values from a numbered array of panel objects into a fit settings record, checking
' them as it goes, and draws bootstrap histograms for one group of a fit. LoadFitSettings fills
' the record in a fixed order and returns at the first invalid value, leaving the message in
' FormError for the caller. It also resets the shared _groupIndex to zero. BuildPlotLabels reads
' _groups(_groupIndex) with _fit, _plotObjects and _panel, so it draws whichever group that index
' selects when it runs.
Imports Microsoft.VisualBasic.CompilerServices
Imports Reporting


Namespace ZENDEZO
Partial Public NotInheritable Class MichaelisMenten

#Region " AutoStart Procedure - Originates in RENLEVO_2020.vb"

#End Region


#Region "...Form Variable Capture"


  ''' <summary>
  ''' Each value comes from element V(0) of a fixed panel index. On a validation failure the method
  ''' returns early, and fields later in the sequence keep their previous contents.
  ''' </summary>
  Private Sub LoadFitSettings(ByRef N As RegressionModule.CFitType, ByRef PObj() As Reporting2.PanelObjType)

    Dim I As Integer

    '******************** Plot/Formula Variables

    'Main plot variables
    _groupIndex = 0
    With N

      'In the future, this could be modified such that you can set more than 7 functions.
      .FuncName = New String(7) {}
      ' FuncName runs from 0 to 7 and slot 0 stays empty, so the one-based transform numbers below
      ' index it directly.
      .FuncName(1) = StringTable.ReadString(951178)
      .FuncName(2) = StringTable.ReadString(951193)
      .FuncName(3) = StringTable.ReadString(951200)
      .FuncName(4) = StringTable.ReadString(951219)
      .FuncName(5) = StringTable.ReadString(951230)
      .FuncName(6) = StringTable.ReadString(4258)
      .FuncName(7) = StringTable.ReadString(951245)

      ListSamples.LoadDefaultSizes(.VariableNames, .ValueLabels)

      ' A Strings function named in the string table is late-bound onto the panel text.
      ' BuildSequence then parses the text into XVals within roughly the Double range and returns
      ' the count.
      .NXVals = SeriesModule.BuildSequence(0, CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {PObj(61).V(0)}, Nothing, Nothing, Nothing)), .XVals, -1.7E+308, 1.7E+308)
      If .NXVals > 0 Then
        .BT.NXVals = .NXVals
        ' BT.XVals gets a one-based copy. When no values parse, the BT fields are left untouched.
        ReDim .BT.XVals(.NXVals)
        For I = 1 To .NXVals
          .BT.XVals(I) = .XVals(I)
        Next I
      End If

      ' A panel value of 1 gives a Dbl of 0 and any other value gives 2. That code feeds every
      ' digit pattern below.
      .Dbl = PObj(19).V(0)
      If .Dbl = 1 Then
        .Dbl = 0   'Long
      Else
        .Dbl = 2
      End If
      .FmtB = ListSamples.BuildDigitPattern(PObj(68).V(0), .Dbl)
      .FmtPr = ListSamples.BuildDigitPattern(PObj(67).V(0), .Dbl)
      .FmtX = ListSamples.BuildDigitPattern(PObj(66).V(0), .Dbl)
      .FmtY = ListSamples.BuildDigitPattern(PObj(65).V(0), .Dbl)
      .FmtSS = ListSamples.BuildDigitPattern(PObj(64).V(0), .Dbl)

      '-----------------------------------------
      'Bootstrapping
      .BT.RandomSeed = SpecialFunctions.ToDouble2(PObj(63).V(0))
      TextBuilder.ValidateSeed(.BT.RandomSeed, .BT.SeedWasGenerated, .FormError)
      ' An invalid seed stops the method before any later option is read.
      If .FormError <> "" Then Exit Sub
      '-----------------------------------------

      .MCActive = Math.Abs(SpecialFunctions.ToDouble2(PObj(45).V(0)))
      .MCIters = SpecialFunctions.ToDouble2(PObj(17).V(0))

      .YVar = SpecParser.ParseSingleIndex(1, PObj(1).V(0))

      .FPT.LabY = ProcDataHelpers.FormatValueLabel(.VariableNames, 0, 0, .YVar)
      ' The panel choice is zero-based, so choice 0 maps to FuncName(1).
      .FPT.YTransNo = PObj(2).V(0) + 1
      .FPT.LabTranY = ListSamples.ReplaceWithMode(0, .FuncName(.FPT.YTransNo), StringTable.ReadString(4258), .FPT.LabY)
      .XVar = SpecParser.ParseSingleIndex(1, PObj(3).V(0))
      .FPT.LabX = ProcDataHelpers.FormatValueLabel(.VariableNames, 0, 0, .XVar)

      ' Unlike X and Y, the first argument here is 0. A name is set only when the index is
      ' positive.
      .FVar = SpecParser.ParseSingleIndex(0, PObj(91).V(0))
      If .FVar > 0 Then .FVarName = ProcDataHelpers.FormatValueLabel(.VariableNames, 0, 0, .FVar)

      .GVar = SpecParser.ParseSingleIndex(0, PObj(92).V(0))
      If .GVar > 0 Then .GVarName = ProcDataHelpers.FormatValueLabel(.VariableNames, 0, 0, .GVar)

      .FPT.XTransNo = PObj(4).V(0) + 1
      .FPT.LabTranX = ListSamples.ReplaceWithMode(0, .FuncName(.FPT.XTransNo), StringTable.ReadString(4258), .FPT.LabX)
      .Bias = PObj(6).V(0)

      .FPT.Azero = SpecialFunctions.ToDouble2(PObj(16).V(0))
      .FPT.ModelType = ModType.Other
      .SkipLineAfter = PObj(80).V(0)
      .Lambda = SpecialFunctions.ToDouble2(PObj(11).V(0))
      .LambdaIncrease = SpecialFunctions.ToDouble2(PObj(12).V(0))
      .LambdaDecrease = SpecialFunctions.ToDouble2(PObj(13).V(0))
      .NashPhi = SpecialFunctions.ToDouble2(PObj(14).V(0))
      ' The checks run in order, and only the first failure is reported. Lambda and its factors
      ' must lie between 1e-9 and 1000. NashPhi may be anywhere from 0 to 100, both ends included.
      If .Lambda < 0.000000001 Or .Lambda > 1000 Then .FormError = GlobalSettings.UpdateMessages(578) : Exit Sub '"Lambda must be > 0.000000001 and < 1000."
      If .LambdaIncrease < 0.000000001 Or .LambdaIncrease > 1000 Then .FormError = GlobalSettings.UpdateMessages(579) : Exit Sub '"Lambda Increase must be > 0.000000001 and < 1000."
      If .LambdaDecrease < 0.000000001 Or .LambdaDecrease > 1000 Then .FormError = GlobalSettings.UpdateMessages(580) : Exit Sub '"Lambda Decrease must be > 0.000000001 and < 1000."
      If .NashPhi < 0 Or .NashPhi > 100 Then .FormError = GlobalSettings.UpdateMessages(581) : Exit Sub '"Lambda Nash Phi must be >=0 and <= 100."

      '................................................................

      ReDim .Bound(11 - 1)
      ParseBoundsFromPanel(1, N, 112, 151, 152, 153, 154, PObj)

      ' ParseBoundsFromPanel reports problems through FPT.FormError. Each call's error is copied
      ' to FormError before the next call runs.
      If Len(.FPT.FormError) > 0 Then .FormError = .FPT.FormError : Exit Sub

      ParseBoundsFromPanel(2, N, 114, 155, 156, 157, 158, PObj)
      If Len(.FPT.FormError) > 0 Then .FormError = .FPT.FormError : Exit Sub

      '................................................................

      .MaxIters = SpecialFunctions.ToDouble2(PObj(15).V(0))
      .ShowFTest = PObj(78).V(0)
      .ShowPV = PObj(77).V(0)
      .ShowIterSum = PObj(8).V(0)
      .ShowRS = PObj(7).V(0)
      .ShowME = PObj(9).V(0)
      .ShowMLE = PObj(5).V(0)
      .ShowAOV = PObj(10).V(0)
      .ShowIters = PObj(22).V(0)
      .ShowCorrs = PObj(23).V(0)
      .ShowResid = PObj(24).V(0)
      .FPT.ShowPL = PObj(53).V(0)
      .Alpha = SpecialFunctions.ToDouble2(PObj(20).V(0))

      ' For example, an Alpha of 0.05 gives 100 * 0.95 = 95, formatted and then followed by a
      ' suffix.
      .CLAlpha = Format(100 * (1 - .Alpha), StringTable.ReadString(921559)) & StringTable.ReadString(29421)
      .ShowProbPlotRaw = PObj(29).V(0)
      .ShowProbPlotTrans = PObj(30).V(0)
      .ShowFuncPlotRaw = PObj(25).V(0)
      .ShowFuncPlotTrans = PObj(26).V(0)
      .ShowCumFuncPlotRaw = PObj(79).V(0)
      .ShowCumFuncPlotTrans = PObj(62).V(0)
      .ShowResidPlotRaw = PObj(27).V(0)
      .ShowResidPlotTrans = PObj(28).V(0)

      .FPT.NumFpts = SpecialFunctions.ToDouble2(PObj(21).V(0))

      '------------------------------------------

      .NumVars = 2
      ' Vt gets indices 0 to 4: X goes at 1, Y at 2, and up to two optional variables follow.
      ReDim .Vt(.NumVars + 2)
      .Vt(1).VarNo = .XVar
      .Vt(2).VarNo = .YVar


      ' Optional variables take the next free slot, recorded in FVarP and GVarP. With both present
      ' F is at 3 and G at 4; with only G, G is at 3.
      If .FVar > 0 Then
        .NumVars = .NumVars + 1
        .Vt(.NumVars).VarNo = .FVar
        .FVarP = .NumVars
      End If

      If .GVar > 0 Then
        .NumVars = .NumVars + 1
        .Vt(.NumVars).VarNo = .GVar
        .Vt(.NumVars).InternalType = Enums._InternalType.TextOrNumeric
        .GVarP = .NumVars
      End If

      '-------------------------------------------------------------------------------------------
      .MCNXVals = Math.Abs(SpecialFunctions.ToDouble2(PObj(73).V(0)))


      '------ Bootstrap options
      '-----------------------------------------------------------------------------
      .BT.Active = Math.Abs(SpecialFunctions.ToDouble2(PObj(69).V(0)))

      ' Bootstrap settings are read only when the flag's absolute value is exactly 1.
      If .BT.Active = 1 Then
        .BT.Azero = GlobalSettings.ChartScale
        ' This keeps the smaller of ChartScale and 1e-20: a ChartScale of 1 becomes 1e-20, while
        ' 1e-30 is kept.
        If .BT.Azero > 1.0E-20 Then .BT.Azero = 1.0E-20
        .BT.Nb = SpecialFunctions.ToDouble2(PObj(76).V(0))
        .BT.Redos = SpecialFunctions.ToDouble2(PObj(74).V(0))
        .BT.Percentiles = PObj(71).V(0) + 1
        .BT.CL_Type = PObj(72).V(0)

        ' Levels are parsed like the X values, with bounds of 0.5 and 0.99999999.
        .BT.NAlphas = SeriesModule.BuildSequence(0, CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {PObj(70).V(0)}, Nothing, Nothing, Nothing)), .BT.Alpha, 0.5, 0.99999999)

      End If
      '====================================================================================

    End With

  End Sub

#End Region


#Region "...Assign Param Names"


  ''' <summary>
  ''' Draws histograms of the bootstrap results for the group at _groupIndex, using the settings in
  ''' _plotObjects(51) and (52). There is one histogram per parameter and two per bootstrap X value.
  ''' Every call shares _labels and _rowCount, which start empty and at zero here.
  ''' </summary>
  Private Sub BuildPlotLabels()

    ReDim _labels(5 - 1)

    _rowCount = 0

    Dim bb As String
    ' With more than one group, each title ends with the grouping variable and this group's label.
    ' With a single group there is no suffix.
    If _fit.NGrps > 1 Then
      bb = StringTable.ReadString(49839) & _fit.GVarName & StringTable.ReadString(566560) & _groups(_groupIndex).GroupLabel & StringTable.ReadString(37224)
    Else
      bb = ""
    End If

    Dim I, R As Integer
    For I = 1 To _groups(_groupIndex).NumParms
      _currentLabel = StringTable.ReadString(951056) & _groups(_groupIndex).BName0(I)
      PlotRenderer2.ShowHistogram("", _plotObjects(51).V(0), _plotObjects(52).V(0), _plotObjects(51).PlotSubType, _rowCount, _labels, _groups(_groupIndex).BT.Nb, _groups(_groupIndex).BT.MRB.B(I).X, StringTable.ReadString(39448), _currentLabel & bb, _panel, 0)
    Next I

    ' These two loops cover the same X values. The first uses the YCL samples and the second the
    ' YPL samples, and their titles differ only in the middle text.
    For R = 1 To _groups(_groupIndex).BT.NXVals
      _currentLabel = StringTable.ReadString(951083) & _fit.FPT.LabY & StringTable.ReadString(951130) & _fit.FPT.LabX & StringTable.ReadString(566560) & ListSamples.FormatNumberValue(_groups(_groupIndex).BT.XVals(R), _fit.FmtX)
      PlotRenderer2.ShowHistogram("", _plotObjects(51).V(0), _plotObjects(52).V(0), _plotObjects(51).PlotSubType, _rowCount, _labels, _groups(_groupIndex).BT.Nb, _groups(_groupIndex).BT.MRB.YCL(R).X, StringTable.ReadString(39448), _currentLabel & bb, _panel, 0)
    Next R

    For R = 1 To _groups(_groupIndex).BT.NXVals
      _currentLabel = StringTable.ReadString(951083) & _fit.FPT.LabY & StringTable.ReadString(951153) & _fit.FPT.LabX & StringTable.ReadString(566560) & ListSamples.FormatNumberValue(_groups(_groupIndex).BT.XVals(R), _fit.FmtX)
      PlotRenderer2.ShowHistogram("", _plotObjects(51).V(0), _plotObjects(52).V(0), _plotObjects(51).PlotSubType, _rowCount, _labels, _groups(_groupIndex).BT.Nb, _groups(_groupIndex).BT.MRB.YPL(R).X, StringTable.ReadString(39448), _currentLabel & bb, _panel, 0)
    Next R

  End Sub

#End Region


End Class
End Namespace
