' Builds a regression fit report from panel settings. It fits a raw-scale model together with a
' paired transformed model, and when panel object 45 is 0 it repeats this over a grid of candidate
' models and keeps the one with the highest raw R². BuildReport runs each fit through a fixed
' chain of stages; every stage reports failure by setting FormError, and any set FormError sends
' control to one shared exit that shows the message. After fitting, the chosen pair is written as
' tables and plots into _document, and each non-empty plot slot becomes a report section.
' PrepareFitDisplay and ValidateFitPair turn positive error codes into message text looked up in
' _names.
Namespace Reporting
Partial Friend NotInheritable Class FitReport

  Dim _panelForm As ZENDEZO.PanelFrm
  ''' <summary>
  ''' Copied from BuildReport's argument; entry 45 selects the model mode and entry 67 holds the
  ''' interval text parsed in PrepareFitDisplay.
  ''' </summary>
  Dim _panelObjects() As Reporting2.PanelObjType
  ''' <summary>
  ''' Report being assembled: its title ruler is reset at the start, SyncState adds plot sections to
  ''' it, and the header and settings are appended last.
  ''' </summary>
  Dim _document As Reporting2.HeType
  ''' <summary>
  ''' Indexed by a positive error code to get the message stored in FormError.
  ''' </summary>
  Dim _names() As String
  Dim _headerWritten As Integer
  Dim _modelName As String
  Dim _fitTitle As String

  ''' <summary>
  ''' Fits, compares and reports models, restoring the cursor and output view on every exit path,
  ''' including error exits.
  ''' </summary>
  Friend Sub BuildReport(ByRef procId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
    Dim best As Integer
    Dim rawFits() As RegressionModule.CFitType
    Dim tranFits() As RegressionModule.CFitType
    Dim upper As Integer
    Dim scaleY As Double, quantile As Double, predY As Double
    Dim msg As String
    Dim modelSelect As Integer
    Dim rulers() As Reporting2.RulerType
    Dim p1() As Integer, p2() As Integer
    Dim bestR2 As Double
    Dim k As Integer
    Dim swError As Integer
    Dim residCount As Integer
    Dim swStat As Double
    Dim stdResid() As Double
    Dim resid As Double

    msg = ""
    _panelObjects = panelObjects
    _panelForm = panelForm
    AutoReportModule.InitRuler(_document.TitleRuler)
    Cursor.Current = Cursors.WaitCursor
    GlobalSettings.UpdateErrorCode = 0
    InitLabelTexts()
    ' From here on, any runtime error resets the cursor, shows a generic error message, and
    ' resumes at L0 so the output view is still restored.
    On Error GoTo L2
    ' A value of 0 fits every candidate model from the grid below; 1 or 2 fits one model
    ' configured by LoadFitSettings.
    modelSelect = CInt(_panelObjects(45).V(0))

    Select Case modelSelect
      Case 0
        upper = 44
        ReDim rawFits(upper)
        ReDim tranFits(upper)
        ' p1 and p2 form index pairs: entry 0 is (0,0), entries 1-8 are (k,0), and entries 9-44
        ' are every pair (i,j) with 1≤i≤j≤8, which is 36 pairs. For example, k=9 gives (1,1), k=17
        ' gives (2,2) and k=44 gives (8,8).
        p1 = New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 1, 1, 1, 1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 2, 2, 3, 3, 3, 3, 3, 3, 4, 4, 4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 7, 7, 8}
        p2 = New Integer() {0, 0, 0, 0, 0, 0, 0, 0, 0, 1, 2, 3, 4, 5, 6, 7, 8, 2, 3, 4, 5, 6, 7, 8, 3, 4, 5, 6, 7, 8, 4, 5, 6, 7, 8, 5, 6, 7, 8, 6, 7, 8, 7, 8, 8}
        ' best=0 stands for "nothing chosen yet", which works because the loop starts at 1 and
        ' leaves slot 0 unfitted.
        best = 0
        bestR2 = 0
        For k = 1 To upper
          With rawFits(k)
            .FPT.ModelClass = 0
            .ModelNo = k
            .iP1 = p1(k)
            .iP2 = p2(k)
            .Id = 0
          End With
          InitializeDefaults(rawFits(k))
          InitializeFitParameters(rawFits(k))
          ' The same check follows every stage that can fail: the first FormError found stops the
          ' whole report through L3, which displays that text.
          If rawFits(k).FormError IsNot Nothing Then
            msg = rawFits(k).FormError
            GoTo L3
          End If
          BuildModelText(rawFits(k))
          If rawFits(k).FormError IsNot Nothing Then
            msg = rawFits(k).FormError
            GoTo L3
          End If
          PrepareFitDisplay(rawFits(k))
          If rawFits(k).FormError IsNot Nothing Then
            msg = rawFits(k).FormError
            GoTo L3
          End If
          SweepRegression(rawFits(k))
          If rawFits(k).FormError IsNot Nothing Then
            msg = rawFits(k).FormError
            GoTo L3
          End If
          Me._modelName = ListSamples.ReplaceWithMode(0, rawFits(k).FuncSym0(rawFits(k).FPT.YTransNo), StringTable.ReadString(295249), StringTable.ReadString(955617))
          SetPlotTitles(rawFits(k))
          ClampParametersToBounds(rawFits(k))
          RunFit(rawFits(k))
          If rawFits(k).FormError IsNot Nothing Then
            msg = rawFits(k).FormError
            GoTo L3
          End If
          FitRoutines.ComputePlotStatistics(rawFits(k).FPT, rawFits(k).Corr, rawFits(k).FPT.CorrInv, rawFits(k).Jacobian, rawFits(k).StdErr, rawFits(k).FPT.FixedBound, rawFits(k).SSCP, rawFits(k).T0)
          ' Mdl is built with Dbl=0 and saved to MdlHP, then rebuilt with Dbl=2. Afterwards MdlHP
          ' holds the Dbl=0 text and Mdl holds the Dbl=2 text.
          rawFits(k).Dbl = 0
          BuildModelText2(rawFits(k))
          rawFits(k).MdlHP = rawFits(k).Mdl
          rawFits(k).Dbl = 2
          BuildModelText2(rawFits(k))

          ' Id 1 marks the transformed partner of the raw fit, which has Id 0.
          tranFits(k).Id = 1
          InitializeDefaults(tranFits(k))
          ConfigureFit(tranFits(k))
          If tranFits(k).FormError IsNot Nothing Then
            msg = tranFits(k).FormError
            GoTo L3
          End If
          BuildModelText(tranFits(k))
          If tranFits(k).FormError IsNot Nothing Then
            msg = tranFits(k).FormError
            GoTo L3
          End If
          ' Needs the raw fit fully run and its statistics computed, because it takes rawFits(k)
          ' as input; any failure is recorded on tranFits(k).
          ValidateFitPair(rawFits(k), tranFits(k))
          If tranFits(k).FormError IsNot Nothing Then
            msg = tranFits(k).FormError
            GoTo L3
          End If
          SweepRegression(tranFits(k))
          If tranFits(k).FormError IsNot Nothing Then
            msg = tranFits(k).FormError
            GoTo L3
          End If
          SetPlotTitles(tranFits(k))
          ClampParametersToBounds(tranFits(k))
          RunFit(tranFits(k))
          If tranFits(k).FormError IsNot Nothing Then
            msg = tranFits(k).FormError
            GoTo L3
          End If
          FitRoutines.ComputePlotStatistics(tranFits(k).FPT, tranFits(k).Corr, tranFits(k).FPT.CorrInv, tranFits(k).Jacobian, tranFits(k).StdErr, tranFits(k).FPT.FixedBound, tranFits(k).SSCP, tranFits(k).T0)
          ' This first call uses whatever Dbl the transformed fit holds at this point; the next
          ' two calls repeat the Dbl=0 and Dbl=2 pattern used for the raw fit.
          BuildModelText2(tranFits(k))
          tranFits(k).Dbl = 0
          BuildModelText2(tranFits(k))
          tranFits(k).MdlHP = tranFits(k).Mdl
          tranFits(k).Dbl = 2
          BuildModelText2(tranFits(k))

          ' R² = 1 − SSError/CtotalSS; for example, SSError 2 and CtotalSS 10 give 0.8. R2 stays 0
          ' when CtotalSS is not positive, which avoids dividing by zero.
          rawFits(k).R2 = 0
          With rawFits(k)
            If .FPT.CtotalSS > 0 Then
              .R2 = 1 - .FPT.SSError / .FPT.CtotalSS
            End If
          End With
          ' Only the raw fit's R² decides the winner. The first model is always accepted, and
          ' because the comparison is a strict >, a later model with an equal R² does not replace
          ' an earlier one.
          If best = 0 Then
            best = k
            bestR2 = rawFits(k).R2
          ElseIf rawFits(k).R2 > bestR2 Then
            best = k
            bestR2 = rawFits(k).R2
          End If
          With tranFits(k)
            If .FPT.CtotalSS > 0 Then
              .R2 = 1 - .FPT.SSError / .FPT.CtotalSS
            End If
          End With
          ' Gives the raw fit a clone of the transformed fit's plot parameters for later use
          ' alongside its own.
          rawFits(k).FPTs = CType(tranFits(k).FPT.Clone(), RegressionModule.FnPlotParmsType)

          ' Standardized residuals are packed from index 1 with no gaps; residCount counts only
          ' the usable rows and is passed on as the sample size.
          residCount = 0
          ReDim stdResid(rawFits(k).FPT.NumObs)
          For rawFits(k).Row1 = 1 To rawFits(k).FPT.NumObs
            ComputeStatistics(rawFits(k).XRaw(rawFits(k).Row1), 50, rawFits(k), quantile, predY, scaleY)
            ' -1.7E+308 marks a missing value. A row counts only when both the observed YTran and
            ' the prediction are present and scaleY is positive; for example, YTran 5, predY 4 and
            ' scaleY 0.5 give 2.
            resid = -1.7E+308
            If Not (rawFits(k).YTran(rawFits(k).Row1) = -1.7E+308) And Not (predY = -1.7E+308) And scaleY > 0 Then
              resid = rawFits(k).YTran(rawFits(k).Row1) - predY
              residCount = residCount + 1
              stdResid(residCount) = resid / scaleY
            End If
          Next
          swStat = -1.7E+308
          rawFits(k).SWilkProb = -1.7E+308
          swError = 0
          ' The Shapiro–Wilk probability for each candidate model is stored in its raw fit's
          ' SWilkProb.
          ShapiroWilk.Compute(residCount, stdResid, swStat, rawFits(k).SWilkProb, swError)
        Next

      ' A single pair in slot 0 follows the same stage chain, but LoadFitSettings replaces
      ' InitializeFitParameters, and this branch computes no R² or Shapiro–Wilk result.
      Case 1, 2
        upper = 0
        ReDim rawFits(upper)
        ReDim tranFits(upper)
        best = 0
        rawFits(best).Id = 0
        InitializeDefaults(rawFits(best))
        LoadFitSettings(rawFits(best))
        If rawFits(best).FormError IsNot Nothing Then
          msg = rawFits(best).FormError
          GoTo L3
        End If
        BuildModelText(rawFits(best))
        If rawFits(best).FormError IsNot Nothing Then
          msg = rawFits(best).FormError
          GoTo L3
        End If
        PrepareFitDisplay(rawFits(best))
        If rawFits(best).FormError IsNot Nothing Then
          msg = rawFits(best).FormError
          GoTo L3
        End If
        SweepRegression(rawFits(best))
        If rawFits(best).FormError IsNot Nothing Then
          msg = rawFits(best).FormError
          GoTo L3
        End If
        Me._modelName = ListSamples.ReplaceWithMode(0, rawFits(best).FuncSym0(rawFits(best).FPT.YTransNo), StringTable.ReadString(295249), StringTable.ReadString(955617))
        SetPlotTitles(rawFits(best))
        ClampParametersToBounds(rawFits(best))
        RunFit(rawFits(best))
        If rawFits(best).FormError IsNot Nothing Then
          msg = rawFits(best).FormError
          GoTo L3
        End If
        FitRoutines.ComputePlotStatistics(rawFits(best).FPT, rawFits(best).Corr, rawFits(best).FPT.CorrInv, rawFits(best).Jacobian, rawFits(best).StdErr, rawFits(best).FPT.FixedBound, rawFits(best).SSCP, rawFits(best).T0)
        rawFits(best).Dbl = 0
        BuildModelText2(rawFits(best))
        rawFits(best).MdlHP = rawFits(best).Mdl
        rawFits(best).Dbl = 2
        BuildModelText2(rawFits(best))

        tranFits(best).Id = 1
        InitializeDefaults(tranFits(best))
        ConfigureFit(tranFits(best))
        If tranFits(best).FormError IsNot Nothing Then
          msg = tranFits(best).FormError
          GoTo L3
        End If
        BuildModelText(tranFits(best))
        If tranFits(best).FormError IsNot Nothing Then
          msg = tranFits(best).FormError
          GoTo L3
        End If
        ValidateFitPair(rawFits(best), tranFits(best))
        If tranFits(best).FormError IsNot Nothing Then
          msg = tranFits(best).FormError
          GoTo L3
        End If
        SweepRegression(tranFits(best))
        If tranFits(best).FormError IsNot Nothing Then
          msg = tranFits(best).FormError
          GoTo L3
        End If
        SetPlotTitles(tranFits(best))
        ClampParametersToBounds(tranFits(best))
        RunFit(tranFits(best))
        If tranFits(best).FormError IsNot Nothing Then
          msg = tranFits(best).FormError
          GoTo L3
        End If
        FitRoutines.ComputePlotStatistics(tranFits(best).FPT, tranFits(best).Corr, tranFits(best).FPT.CorrInv, tranFits(best).Jacobian, tranFits(best).StdErr, tranFits(best).FPT.FixedBound, tranFits(best).SSCP, tranFits(best).T0)
        tranFits(best).Dbl = 0
        BuildModelText2(tranFits(best))
        tranFits(best).MdlHP = tranFits(best).Mdl
        tranFits(best).Dbl = 2
        BuildModelText2(tranFits(best))
    End Select

    ' Everything from here reports only the chosen pair; upper is passed so the comparison table
    ' knows how many candidates exist.
    WriteGoodnessOfFit(upper, rawFits(best), tranFits(best))
    WriteComparison(upper, best, rawFits, tranFits)
    WriteFitStatistics(rawFits(best), tranFits(best))
    WriteIterations(rawFits(best))
    WriteIterations(tranFits(best))
    ' Raw and transformed fits are passed in both orders, so each one's estimates and coefficients
    ' are written with the other available.
    WriteParameterEstimates(rawFits(best), tranFits(best))
    WriteParameterEstimates(tranFits(best), rawFits(best))
    WriteCoefficients(rawFits(best), tranFits(best))
    WriteCoefficients(tranFits(best), rawFits(best))
    ' Refreshed from the chosen transformed fit before the normality and percentile output; in the
    ' single-model branch this is the first time FPTs is set.
    rawFits(best).FPTs = CType(tranFits(best).FPT.Clone(), RegressionModule.FnPlotParmsType)
    WriteNormalityTest(rawFits(best), tranFits(best))
    WritePercentileTable(rawFits(best), tranFits(best))
    WriteAnova(rawFits(best))
    WriteAnova(tranFits(best))
    AddCorrelationTable(rawFits(best))
    AddCorrelationTable(tranFits(best))
    WriteResidualTable(rawFits(best), tranFits(best))
    OutputResidualsToReport(rawFits(best))
    ' Only OutputResidualsToReport's failure is checked here; the writers above set no checked
    ' error.
    If rawFits(best).FormError IsNot Nothing Then
      msg = rawFits(best).FormError
      GoTo L3
    End If

    ' Reserves six plot slots for the raw fit and two for the transformed fit; IdWmf selects the
    ' slot each following plot call fills.
    rawFits(best).AllocateWmfNames(6)
    tranFits(best).AllocateWmfNames(2)
    rawFits(best).IdWmf = 1
    PlotFunctionRaw(0, 124, 125, rawFits(best), "")
    rawFits(best).IdWmf = 2
    BuildResidualPlot(0, 128, 129, rawFits(best), "")
    rawFits(best).IdWmf = 3
    PlotFunctionTransformed(68, 69, rawFits(best))
    rawFits(best).IdWmf = 4
    PlotTransformedResiduals(72, 73, rawFits(best))
    tranFits(best).IdWmf = 1
    PlotFunctionRaw(1, 108, 109, tranFits(best), rawFits(best).FPT.LabTranY)
    tranFits(best).IdWmf = 2
    BuildResidualPlot(1, 128, 129, tranFits(best), rawFits(best).FPT.LabTranY)
    rawFits(best).IdWmf = 5
    BuildTransformedResidualPlot(76, 77, rawFits(best))
    rawFits(best).IdWmf = 6
    PlotResidualDistribution(92, 93, rawFits(best))

    ReDim rulers(1)
    AutoReportModule.SetTabs(rulers(1), 7, 0.5, 2, 3, 4.1, 4.9, 5.75, 6.6, 0, 0, 0, 3, 0, 0, 0)
    ' Each slot holding at least one plot becomes a section. Every call shares the raw fit's
    ' SectionCount and SectionList, so sections collect in the order raw 1-4, transformed 1-2, raw
    ' 5-6.
    If rawFits(best).Wmf(1).NumPlots > 0 Then
      _document.FirstSectionTitle = 1
      AutoReportModule.SyncState(rawFits(best).Wmf(1).NumPlots, StringTable.ReadString(1104949), 17, 18, 1, rawFits(best).Wmf(1).WmfName, rawFits(best).SectionCount, _names, rulers, rawFits(best).SectionList, _document)
    End If
    If rawFits(best).Wmf(2).NumPlots > 0 Then
      _document.FirstSectionTitle = 1
      AutoReportModule.SyncState(rawFits(best).Wmf(2).NumPlots, StringTable.ReadString(1105026), 17, 18, 1, rawFits(best).Wmf(2).WmfName, rawFits(best).SectionCount, _names, rulers, rawFits(best).SectionList, _document)
    End If
    If rawFits(best).Wmf(3).NumPlots > 0 Then
      _document.FirstSectionTitle = 1
      AutoReportModule.SyncState(rawFits(best).Wmf(3).NumPlots, StringTable.ReadString(1105081), 17, 18, 1, rawFits(best).Wmf(3).WmfName, rawFits(best).SectionCount, _names, rulers, rawFits(best).SectionList, _document)
    End If
    If rawFits(best).Wmf(4).NumPlots > 0 Then
      _document.FirstSectionTitle = 1
      AutoReportModule.SyncState(rawFits(best).Wmf(4).NumPlots, StringTable.ReadString(1105182), 17, 18, 1, rawFits(best).Wmf(4).WmfName, rawFits(best).SectionCount, _names, rulers, rawFits(best).SectionList, _document)
    End If
    If tranFits(best).Wmf(1).NumPlots > 0 Then
      _document.FirstSectionTitle = 1
      AutoReportModule.SyncState(tranFits(best).Wmf(1).NumPlots, StringTable.ReadString(1105261), 17, 18, 1, tranFits(best).Wmf(1).WmfName, rawFits(best).SectionCount, _names, rulers, rawFits(best).SectionList, _document)
    End If
    If tranFits(best).Wmf(2).NumPlots > 0 Then
      _document.FirstSectionTitle = 1
      AutoReportModule.SyncState(tranFits(best).Wmf(2).NumPlots, StringTable.ReadString(1105338), 17, 18, 1, tranFits(best).Wmf(2).WmfName, rawFits(best).SectionCount, _names, rulers, rawFits(best).SectionList, _document)
    End If
    If rawFits(best).Wmf(5).NumPlots > 0 Then
      _document.FirstSectionTitle = 1
      AutoReportModule.SyncState(rawFits(best).Wmf(5).NumPlots, StringTable.ReadString(1105441), 17, 18, 1, rawFits(best).Wmf(5).WmfName, rawFits(best).SectionCount, _names, rulers, rawFits(best).SectionList, _document)
    End If
    If rawFits(best).Wmf(6).NumPlots > 0 Then
      _document.FirstSectionTitle = 1
      AutoReportModule.SyncState(rawFits(best).Wmf(6).NumPlots, StringTable.ReadString(1105482), 17, 18, 1, rawFits(best).Wmf(6).WmfName, rawFits(best).SectionCount, _names, rulers, rawFits(best).SectionList, _document)
    End If
    ' The header and procedure settings are written after all sections are in place.
    ProcDataHelpers.WriteReportHeader(_panelForm, _document, "")
    _panelForm.BuildProcSettingsReport(1, _document)
' Common exit, reached normally, after L3, and through Resume from L2.
L0:
    AutoReportModule.RestoreOutputView(True)
    Cursor.Current = Cursors.Default
    Exit Sub
L2:
    Cursor.Current = Cursors.Default
    SeriesModule.ShowErrorMessage()
    Resume L0
' Stage failure: the cursor is reset, and a message is shown only when msg is non-empty.
L3:
    Cursor.Current = Cursors.Default
    If Len(msg) > 0 Then
      SeriesModule.ShowFatalMessage(msg)
    End If
    GoTo L0
  End Sub

  ''' <summary>
  ''' Fills the fit's data arrays, then parses interval text from panel object 67 against XTranMax
  ''' to set NumTimes and Time.
  ''' </summary>
  Private Sub PrepareFitDisplay(ByRef fit As RegressionModule.CFitType)
    Dim errorCode As Integer
    ' The upper bound is FirstRowIndex, so the array holds FirstRowIndex+1 elements.
    Dim values(GlobalSettings.FirstRowIndex) As Object
    FitRoutines.PrepareFitData(fit.FPT, fit.Vt, values, fit.ResidTran, fit.PredVal, fit.XPwr, fit.ResidRaw, fit.XTran, fit.YTran, fit.XRaw, fit.YRaw, errorCode)
    ' Blank or whitespace-only text is replaced by a stored default, so the parser always receives
    ' non-empty text.
    If Len(Trim(CStr(_panelObjects(67).V(0)))) = 0 Then
      _panelObjects(67).V(0) = StringTable.ReadString(639644)
    End If
    SpecParser.ParseIntervals(_panelObjects(67).V(0), fit.FPT.XTranMax, fit.NumTimes, fit.Time)
    ' The error code is checked only after the intervals are parsed, so parsing runs even when
    ' data preparation failed; only codes above zero count as errors.
    If errorCode > 0 Then
      fit.FormError = _names(errorCode)
      Exit Sub
    End If
  End Sub

  ''' <summary>
  ''' Any error is reported on tranFit, not on rawFit.
  ''' </summary>
  Private Sub ValidateFitPair(ByRef rawFit As RegressionModule.CFitType, ByRef tranFit As RegressionModule.CFitType)
    Dim errorCode As Integer
    ' This two-fit PrepareFitData derives its result from both fits and returns a code, where zero
    ' or less means success.
    PrepareFitData(rawFit, tranFit, errorCode)
    If errorCode > 0 Then
      tranFit.FormError = _names(errorCode)
      Exit Sub
    End If
  End Sub

End Class
End Namespace
