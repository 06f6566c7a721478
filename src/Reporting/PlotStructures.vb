' Declares value-type records that the wider program fills and passes around: a large record of
' numbers, format strings, string lists and nested records, settings records for a single and a
' double dendrogram plot, and several small plain records. Most of them implement ICloneable
' through a Clone that starts from a new instance, copies scalars, gives each non-null array its
' own copy and calls Clone on nested records. The two dendrogram plot records also flatten
' themselves with Serialize and rebuild with LoadFields. LoadFields must read the pieces in
' exactly the order Serialize writes them, and it falls back to SetDefaults when the input is
' short.
Namespace Reporting

  ''' <summary>
  ''' Friend limits the module, and with it the Public structures declared inside it, to this
  ''' assembly. Because the structures are module members, they can be named without the
  ''' PlotStructures prefix.
  ''' </summary>
  Friend Module PlotStructures

    ''' <summary>
    ''' Every Dim inside a Structure declares a Public field, so all of these are open to any code
    ''' in the assembly. Plain assignment of this record copies the scalars but leaves both copies
    ''' pointing at the same arrays. Clone avoids that for Beta and the ten one-dimensional Double
    ''' arrays.
    ''' </summary>
    <Serializable()> Public Structure CochraneOrcuttType
      Implements ICloneable

      Dim Active As Integer
      ''' <summary>
      ''' Two-dimensional. Array.Clone in Clone copies every cell and keeps both bounds, so the copy
      ''' has the same shape.
      ''' </summary>
      Dim Beta(,) As Double
      ''' <summary>
      ''' A nested record, not an array. Clone therefore always calls DW.Clone without a Nothing
      ''' check, because a structure field always exists.
      ''' </summary>
      Dim DW As Reporting2.DWType
      Dim iter As Integer
      Dim LastBeta() As Double
      Dim LastResid As Double
      Dim LastRow As Integer
      Dim LR() As Double
      Dim Max() As Double
      Dim Min() As Double
      Dim MaxChange() As Double
      Dim MaxWeight As Double
      Dim Mean() As Double
      Dim MinBetaChange As Double
      Dim MaxIters As Integer
      Dim NR1 As Integer
      Dim NR2 As Integer
      Dim Resid0() As Double
      Dim Resid1() As Double
      Dim Rho As Double
      Dim SD() As Double
      Dim SerialCorr() As Double

      ''' <summary>
      ''' Friend keeps direct calls inside the assembly, but because the method implements
      ''' ICloneable.Clone, any caller holding the record as ICloneable can invoke it. The result
      ''' comes back as a boxed Object, so callers unbox it with CType to CochraneOrcuttType, as
      ''' MRType.Clone does further down.
      ''' </summary>
      Friend Function Clone() As Object Implements ICloneable.Clone
        ' A new instance starts with every array set to Nothing and every number set to 0. Any
        ' field this method skips therefore reads as that default in the copy, so a field added to
        ' the structure needs a matching line here.
        Dim tCO As New CochraneOrcuttType
        tCO.Active = Active
        ' Array.Clone gives a fresh array holding the same Double values, so later writes to
        ' either Beta stay separate. When Beta is Nothing, the copy keeps the Nothing it started
        ' with.
        If Beta IsNot Nothing Then tCO.Beta = CType(Beta.Clone, Double(,))
        tCO.DW = CType(DW.Clone, Reporting2.DWType)
        tCO.iter = iter
        If LastBeta IsNot Nothing Then tCO.LastBeta = CType(LastBeta.Clone, Double())
        tCO.LastResid = LastResid
        tCO.LastRow = LastRow
        If LR IsNot Nothing Then tCO.LR = CType(LR.Clone, Double())
        If Max IsNot Nothing Then tCO.Max = CType(Max.Clone, Double())
        If Min IsNot Nothing Then tCO.Min = CType(Min.Clone, Double())
        If MaxChange IsNot Nothing Then tCO.MaxChange = CType(MaxChange.Clone, Double())
        tCO.MaxWeight = MaxWeight
        If Mean IsNot Nothing Then tCO.Mean = CType(Mean.Clone, Double())
        tCO.MinBetaChange = MinBetaChange
        tCO.MaxIters = MaxIters
        tCO.NR1 = NR1
        tCO.NR2 = NR2
        If Resid0 IsNot Nothing Then tCO.Resid0 = CType(Resid0.Clone, Double())
        If Resid1 IsNot Nothing Then tCO.Resid1 = CType(Resid1.Clone, Double())
        tCO.Rho = Rho
        If SD IsNot Nothing Then tCO.SD = CType(SD.Clone, Double())
        If SerialCorr IsNot Nothing Then tCO.SerialCorr = CType(SerialCorr.Clone, Double())

        ' The copy is boxed into Object on return. Changes made to the unboxed result never reach
        ' this instance.
        Return tCO
      End Function

    End Structure

    ''' <summary>
    ''' Holds resampling settings together with four nested records, LRB, MRB, P2B and T2B. All four
    ''' are present in every instance whatever Method holds, and Clone copies each of them. The
    ''' three Double arrays Alpha, Beta and XVals are copied only when they are non-null.
    ''' </summary>
    <Serializable()> Public Structure BootType
      Implements ICloneable

      Dim Active As Double
      Dim Alpha() As Double
      Dim Azero As Double
      Dim Beta() As Double
      Dim CL_Type As Integer

      Dim j As Integer
      Dim LRB As AnalysisModels.LRBootType
      Dim Method As Integer
      Dim MCActive As Integer
      Dim MCIters As Integer
      Dim MRB As AnalysisModels.MRBootType
      Dim N As Integer
      Dim NAlphas As Integer
      Dim Nb As Integer
      Dim NoInt As Double
      Dim NXVals As Integer
      Dim P2B As AnalysisModels.P2BootType
      Dim Percentiles As Integer
      Dim Redos As Integer
      ''' <summary>
      ''' Clone copies this unchanged along with SeedWasGenerated, so a cloned record carries the
      ''' same seed value and flag as its source.
      ''' </summary>
      Dim RandomSeed As Double
      Dim SeedWasGenerated As Boolean
      Dim Trouble As Integer
      Dim T2B As AnalysisModels.TTestBootType
      Dim XVals() As Double

      ''' <summary>
      ''' Scalars are copied by assignment and the three Double arrays through Array.Clone. The four
      ''' nested records go through their own Clone, followed by CType to unbox the Object result
      ''' back into the field's structure type.
      ''' </summary>
      Friend Function Clone() As Object Implements ICloneable.Clone
        Dim tBoot As New BootType
        tBoot.Active = Active
        If Alpha IsNot Nothing Then tBoot.Alpha = CType(Alpha.Clone, Double())
        tBoot.Azero = Azero
        If Beta IsNot Nothing Then tBoot.Beta = CType(Beta.Clone, Double())
        tBoot.CL_Type = CL_Type

        tBoot.j = j
        ' LRB is a structure, so its Clone needs no Nothing check. The same holds for MRB, P2B and
        ' T2B below.
        tBoot.LRB = CType(LRB.Clone, AnalysisModels.LRBootType)
        tBoot.Method = Method
        tBoot.MCActive = MCActive
        tBoot.MCIters = MCIters
        tBoot.MRB = CType(MRB.Clone, AnalysisModels.MRBootType)
        tBoot.N = N
        tBoot.NAlphas = NAlphas
        tBoot.Nb = Nb
        tBoot.NoInt = NoInt
        tBoot.NXVals = NXVals
        tBoot.P2B = CType(P2B.Clone, AnalysisModels.P2BootType)
        tBoot.Percentiles = Percentiles
        tBoot.Redos = Redos
        tBoot.RandomSeed = RandomSeed
        tBoot.SeedWasGenerated = SeedWasGenerated
        tBoot.Trouble = Trouble
        tBoot.T2B = CType(T2B.Clone, AnalysisModels.TTestBootType)
        If XVals IsNot Nothing Then tBoot.XVals = CType(XVals.Clone, Double())

        Return tBoot
      End Function

    End Structure

    ''' <summary>
    ''' The largest record here, holding numbers, format strings, index arrays, ten string arrays
    ''' and many nested records; RegressionWorkspace below carries one as ObservationStats.
    ''' Assignment would leave every array shared with the original. Callers that need an
    ''' independent copy use Clone, which visits each field in turn.
    ''' </summary>
    <Serializable()> Public Structure MRType
      Implements ICloneable

      Dim ArrayData As LogLinearModels.MRArrayType
      Dim AD As Double
      Dim ADProb As Double
      Dim Al As Double
      Dim AllRows As Integer
      Dim AlphaTests As Double
      Dim AlphaTestsStr As String
      Dim AlphaAssumptions As Double
      Dim AlphaAssumptionsStr As String
      Dim AmatYY As Double

      Dim AAPError As Double

      Dim AAPErrorN As Double
      ''' <summary>
      ''' A nested BootType, which itself nests four records. Cloning MRType therefore runs Clone at
      ''' least three levels deep through this one field.
      ''' </summary>
      Dim BT As BootType
      Dim BuiltFlag As Integer
      Dim C00 As Double
      Dim ComputePower As Integer
      Dim ConfLevel As Double
      Dim ConfLevelStr As String
      ''' <summary>
      ''' A nested CochraneOrcuttType. It carries its own DW record, separate from the DW field of
      ''' this structure, and Clone copies both.
      ''' </summary>
      Dim CO As CochraneOrcuttType
      Dim C_Type As Integer
      Dim CV As Double
      ''' <summary>
      ''' Array of structures. Clone copies it element by element through FactorType.Clone rather
      ''' than with Array.Clone, and FVars, XVars and YVars below are handled the same way.
      ''' </summary>
      Dim CVars() As Factors.FactorType
      Dim Dbl As Integer
      Dim df As Double
      Dim DfBetasFlag As Integer
      Dim DFe As Double

      Dim DW As Reporting2.DWType
      Dim ErrorSpec As Integer
      Dim FFProb As Double

      Dim NumFmt As Integer
      ''' <summary>
      ''' Clone copies Fmt and FmtV with explicit loops sized from their own upper bounds, not from
      ''' NumFmt. For String and Integer elements this gives the same result as Array.Clone: a new
      ''' array with equal bounds and equal elements.
      ''' </summary>
      Dim Fmt() As String
      Dim FmtV() As Integer

      Dim FmtBeta As String
      Dim FmtCorr As String
      Dim FmtEVal As String
      Dim FmtEVec As String
      Dim FmtMean As String
      Dim FmtMS As String
      Dim FmtPct As String
      Dim FmtPr As String
      Dim FmtSD As String
      Dim FmtSEb As String
      Dim FmtSEY As String
      Dim FmtT As String
      Dim FmtXXI As String
      Dim FmtY As String

      Dim FormError As String
      Dim FreqPos As Integer
      Dim FRatio As Double
      Dim FreqColumn As Integer

      Dim FrmFlag As Integer
      Dim FVars() As Factors.FactorType
      Dim Hierarchical As Integer
      Dim Indices() As Integer
      ''' <summary>
      ''' IC and IR are two-dimensional Integer arrays. Array.Clone copies every cell and keeps both
      ''' bounds.
      ''' </summary>
      Dim IC(,) As Integer
      Dim iPD As Integer
      Dim IR(,) As Integer
      Dim Iterations As Integer
      ''' <summary>
      ''' A nested matrix record, cloned unconditionally through its own Clone because a structure
      ''' field is never Nothing.
      ''' </summary>
      Dim Mat As RegressionMatrices.MRMatType
      Dim MaxCIndex As Integer
      Dim MaxColumns As Integer
      Dim MaxColUsed As Integer

      Dim MaxRIndex As Integer
      Dim MC As Integer
      Dim MCY As Integer
      Dim ModelType As Integer
      Dim MdlTitle As String
      Dim Mdl As LogLinearModels.MdlModelType
      Dim ModelMS As Double
      Dim MSE As Double
      Dim MSError As Double
      Dim MSModel As Double
      Dim MSTotal As Double
      Dim N As Integer
      Dim NAX As Integer
      Dim NAX1 As Integer
      Dim NNr As Integer
      Dim NNc As Integer
      Dim NOh As Integer
      Dim Nobs As Integer
      Dim NP As Double
      Dim NP1 As Double
      Dim Ntd As NormalityTests.NormTestType

      Dim NumHistos As Integer
      Dim NumProbPlots As Integer
      Dim NumYvsXPlots As Integer
      Dim NumSerCorrPlots As Integer
      Dim NumResidXPlots As Integer
      Dim NumResidRowPlots As Integer
      Dim NumRStudHatPlots As Integer
      Dim NumResidYhatPlots As Integer
      Dim NumPartResidXPlots As Integer
      Dim NumRStudXPlots As Integer

      Dim NumCovars As Integer
      Dim NumNoMissResid As Integer      ' number of observations WITHOUT missing residuals
      ''' <summary>
      ''' A nested record despite its count-like name. Clone copies it through its own Clone, not by
      ''' plain assignment.
      ''' </summary>
      Dim NumRows As LogLinearModels.MLCountType
      Dim NumCXVars As Integer
      Dim NumFVars As Integer
      Dim NumNXVars As Integer
      Dim NumVars As Integer
      Dim NX As Integer
      Dim NumYVars As Integer
      Dim NumFlexLines As Integer
      Dim Oh() As Integer
      Dim Order() As Integer
      Dim P As Double
      Dim PartialRSquare As Double

      ''' <summary>
      ''' PD and PS are arrays of structures. Clone copies them element by element, calling each
      ''' element's own Clone.
      ''' </summary>
      Dim PD() As AnalysisModels.PoisSSDetType
      Dim PictureSizeFlag As Integer
      Dim Press As Double
      Dim PressAbs As Double
      Dim PressR2 As Double
      Dim PS() As AnalysisModels.PoisSSSumType
      Dim R2 As Double
      Dim R20 As Double
      Dim Rob As RegressionUtilities.RobustType
      Dim RBar As Double
      Dim RootMSE As Double
      ''' <summary>
      ''' Row holds a nested RegressionType record rather than a number, and it is cloned like the
      ''' other nested records.
      ''' </summary>
      Dim Row As Constants.RegressionType
      Dim RSquare As Double
      Dim S As TslsDefinitions.StorageType
      Dim DS As ProcDataHelpers.ProcDataStorageType
      Dim ShowAOVD As Integer

      Dim Si As Double 'Significance Level under H0: B=0
      Dim Sind As Integer
      Dim SkipChars As Integer
      Dim SSError As Double
      Dim SSMaxVars As Integer
      Dim SSMean As Double
      Dim SSModel As Double
      Dim SST As Double
      Dim SSTotal As Double
      Dim SSType As Integer
      Dim Status() As Integer

      Dim SumAbsResid As Double
      Dim SumWeights As Double
      Dim SWilk As Double
      Dim SWilkProb As Double
      Dim TTValue As Double
      Dim VariableNames As Integer

      ''' <summary>
      ''' Array of ValueType structures. Clone copies each element through ValueType.Clone instead
      ''' of copying the array in one call.
      ''' </summary>
      Dim Vt() As Values.ValueType
      Dim Warning As String
      Dim WeightType As Integer 'Type of weighting applied to the data
      ''' <summary>
      ''' Ten String arrays. Clone copies each one whole with Array.Clone, independently of the
      ''' Num...Plots counts above, and does not compare an array's length with its count.
      ''' </summary>
      Dim WmfHisto() As String
      Dim WmfProbPlot() As String
      Dim WmfYvsXPlot() As String
      Dim WmfSerCorrPlot() As String
      Dim WmfResidXPlot() As String
      Dim WmfResidRowPlot() As String
      Dim WmfRStudHatPlot() As String
      Dim WmfResidYhatPlot() As String
      Dim WmfPartResidXPlot() As String
      Dim WmfRStudXPlot() As String

      ''' <summary>
      ''' Object elements. Array.Clone gives a new array holding the same element references, so a
      ''' mutable object stored here is shared by the original and every clone.
      ''' </summary>
      Dim XObs() As Object

      Dim XVars() As Factors.FactorType
      Dim YNum As Integer
      Dim YPos As Integer
      Dim YVars() As Factors.FactorType
      Dim ZWarn As Integer

      ''' <summary>
      ''' One loop variable, i, serves every element loop. Each loop reads the source's upper bound
      ''' into a block-local iMax and ReDims the target to it. A zero-length source (upper bound -1)
      ''' therefore gives a zero-length copy and the loop body never runs, while a Nothing source is
      ''' skipped and stays Nothing.
      ''' </summary>
      Friend Function Clone() As Object Implements ICloneable.Clone
        Dim tMR As New MRType
        Dim i As Integer
        ' ArrayData is a structure field, so it is cloned without a Nothing check, unlike the
        ' array fields below.
        tMR.ArrayData = CType(ArrayData.Clone, LogLinearModels.MRArrayType)
        tMR.AD = AD
        tMR.ADProb = ADProb
        tMR.Al = Al
        tMR.AllRows = AllRows
        tMR.AlphaTests = AlphaTests
        tMR.AlphaTestsStr = AlphaTestsStr
        tMR.AlphaAssumptions = AlphaAssumptions
        tMR.AlphaAssumptionsStr = AlphaAssumptionsStr
        tMR.AmatYY = AmatYY

        tMR.AAPError = AAPError

        tMR.AAPErrorN = AAPErrorN
        tMR.BT = CType(BT.Clone, BootType)
        tMR.BuiltFlag = BuiltFlag
        tMR.C00 = C00
        tMR.ComputePower = ComputePower
        tMR.ConfLevel = ConfLevel
        tMR.ConfLevelStr = ConfLevelStr
        tMR.CO = CType(CO.Clone, CochraneOrcuttType)
        tMR.C_Type = C_Type
        tMR.CV = CV
        ' The check is needed because calling GetUpperBound on a Nothing array throws a
        ' NullReferenceException.
        If CVars IsNot Nothing Then
          Dim iMax As Integer = CVars.GetUpperBound(0)
          ReDim tMR.CVars(iMax)
          For i = 0 To iMax
            ' Cloning each element separately matters. Array.Clone on an array of structures
            ' copies each element's fields as they stand, so any arrays inside the elements would
            ' stay shared between the original and the copy.
            tMR.CVars(i) = CType(CVars(i).Clone, Factors.FactorType)
          Next i
        End If
        tMR.Dbl = Dbl
        tMR.df = df
        tMR.DfBetasFlag = DfBetasFlag
        tMR.DFe = DFe
        tMR.DW = CType(DW.Clone, Reporting2.DWType)
        tMR.ErrorSpec = ErrorSpec
        tMR.FFProb = FFProb

        tMR.NumFmt = NumFmt
        ' Same bounds-then-copy pattern as the structure arrays. Each string reference is copied,
        ' which for immutable strings behaves like a copy of the text.
        If Fmt IsNot Nothing Then
          Dim iMax As Integer = Fmt.GetUpperBound(0)
          ReDim tMR.Fmt(iMax)
          For i = 0 To iMax
            tMR.Fmt(i) = Fmt(i)
          Next i
        End If
        If FmtV IsNot Nothing Then
          Dim iMax As Integer = FmtV.GetUpperBound(0)
          ReDim tMR.FmtV(iMax)
          For i = 0 To iMax
            tMR.FmtV(i) = FmtV(i)
          Next i
        End If
        tMR.FmtBeta = FmtBeta
        tMR.FmtCorr = FmtCorr
        tMR.FmtEVal = FmtEVal
        tMR.FmtEVec = FmtEVec
        tMR.FmtMean = FmtMean
        tMR.FmtMS = FmtMS
        tMR.FmtPct = FmtPct
        tMR.FmtPr = FmtPr
        tMR.FmtSD = FmtSD
        tMR.FmtSEb = FmtSEb
        tMR.FmtSEY = FmtSEY
        tMR.FmtT = FmtT
        tMR.FmtXXI = FmtXXI
        tMR.FmtY = FmtY

        tMR.FormError = FormError
        tMR.FreqPos = FreqPos
        tMR.FRatio = FRatio
        tMR.FreqColumn = FreqColumn

        tMR.FrmFlag = FrmFlag
        If FVars IsNot Nothing Then
          Dim iMax As Integer = FVars.GetUpperBound(0)
          ReDim tMR.FVars(iMax)
          For i = 0 To iMax
            tMR.FVars(i) = CType(FVars(i).Clone, Factors.FactorType)
          Next i
        End If
        tMR.Hierarchical = Hierarchical
        ' Indices, Oh, Order and Status are plain Integer arrays, so each takes the single-call
        ' Array.Clone path rather than an element loop.
        If Indices IsNot Nothing Then tMR.Indices = CType(Indices.Clone, Integer())
        If IC IsNot Nothing Then tMR.IC = CType(IC.Clone, Integer(,))
        tMR.iPD = iPD
        If IR IsNot Nothing Then tMR.IR = CType(IR.Clone, Integer(,))
        tMR.Iterations = Iterations
        tMR.Mat = CType(Mat.Clone, RegressionMatrices.MRMatType)
        tMR.MaxCIndex = MaxCIndex
        tMR.MaxColumns = MaxColumns
        tMR.MaxColUsed = MaxColUsed

        tMR.MaxRIndex = MaxRIndex
        tMR.MC = MC
        tMR.MCY = MCY
        ' Mdl and Ntd are nested records cloned through their own Clone. Like the other nested
        ' records, they are never checked for Nothing.
        tMR.Mdl = CType(Mdl.Clone, LogLinearModels.MdlModelType)

        tMR.ModelMS = ModelMS
        tMR.MSE = MSE
        tMR.ModelType = ModelType
        tMR.MdlTitle = MdlTitle
        tMR.MSError = MSError
        tMR.MSModel = MSModel
        tMR.MSTotal = MSTotal
        tMR.N = N
        tMR.NAX = NAX
        tMR.NAX1 = NAX1
        tMR.NNr = NNr
        tMR.NNc = NNc
        tMR.NOh = NOh
        tMR.Nobs = Nobs
        tMR.NP = NP
        tMR.NP1 = NP1
        tMR.Ntd = CType(Ntd.Clone, NormalityTests.NormTestType)

        tMR.NumHistos = NumHistos
        tMR.NumProbPlots = NumProbPlots
        tMR.NumYvsXPlots = NumYvsXPlots
        tMR.NumSerCorrPlots = NumSerCorrPlots
        tMR.NumResidXPlots = NumResidXPlots
        tMR.NumResidRowPlots = NumResidRowPlots
        tMR.NumRStudHatPlots = NumRStudHatPlots
        tMR.NumResidYhatPlots = NumResidYhatPlots
        tMR.NumPartResidXPlots = NumPartResidXPlots
        tMR.NumRStudXPlots = NumRStudXPlots

        tMR.NumCovars = NumCovars
        tMR.NumNoMissResid = NumNoMissResid
        tMR.NumRows = CType(NumRows.Clone, LogLinearModels.MLCountType)
        tMR.NumCXVars = NumCXVars
        tMR.NumFVars = NumFVars
        tMR.NumNXVars = NumNXVars
        tMR.NumVars = NumVars
        tMR.NX = NX
        tMR.NumYVars = NumYVars
        tMR.NumFlexLines = NumFlexLines
        If Oh IsNot Nothing Then tMR.Oh = CType(Oh.Clone, Integer())
        If Order IsNot Nothing Then tMR.Order = CType(Order.Clone, Integer())
        tMR.P = P
        tMR.PartialRSquare = PartialRSquare

        If PD IsNot Nothing Then
          Dim iMax As Integer = PD.GetUpperBound(0)
          ReDim tMR.PD(iMax)
          For i = 0 To iMax
            tMR.PD(i) = CType(PD(i).Clone, AnalysisModels.PoisSSDetType)
          Next i
        End If
        tMR.PictureSizeFlag = PictureSizeFlag
        tMR.Press = Press
        tMR.PressAbs = PressAbs
        tMR.PressR2 = PressR2
        If PS IsNot Nothing Then
          Dim iMax As Integer = PS.GetUpperBound(0)
          ReDim tMR.PS(iMax)
          For i = 0 To iMax
            tMR.PS(i) = CType(PS(i).Clone, AnalysisModels.PoisSSSumType)
          Next i
        End If
        tMR.R2 = R2
        tMR.R20 = R20
        tMR.Rob = CType(Rob.Clone, RegressionUtilities.RobustType)
        tMR.RBar = RBar
        tMR.RootMSE = RootMSE
        ' S and DS below follow the same pattern: a structure field cloned unconditionally and
        ' unboxed with CType to its declared type.
        tMR.Row = CType(Row.Clone, Constants.RegressionType)
        tMR.RSquare = RSquare
        tMR.S = CType(S.Clone, TslsDefinitions.StorageType)
        tMR.DS = CType(DS.Clone, ProcDataHelpers.ProcDataStorageType)
        tMR.ShowAOVD = ShowAOVD

        tMR.Si = Si
        tMR.Sind = Sind
        tMR.SkipChars = SkipChars
        tMR.SSError = SSError
        tMR.SSMaxVars = SSMaxVars
        tMR.SSMean = SSMean
        tMR.SSModel = SSModel
        tMR.SST = SST
        tMR.SSTotal = SSTotal
        tMR.SSType = SSType
        If Status IsNot Nothing Then tMR.Status = CType(Status.Clone, Integer())
        tMR.SumAbsResid = SumAbsResid
        tMR.SumWeights = SumWeights
        tMR.SWilk = SWilk
        tMR.SWilkProb = SWilkProb
        tMR.TTValue = TTValue
        tMR.VariableNames = VariableNames
        If Vt IsNot Nothing Then
          Dim iMax As Integer = Vt.GetUpperBound(0)
          ReDim tMR.Vt(iMax)
          For i = 0 To iMax
            tMR.Vt(i) = CType(Vt(i).Clone, Values.ValueType)
          Next i
        End If
        tMR.Warning = Warning
        tMR.WeightType = WeightType
        ' Each of the ten string arrays is copied only when non-null. A Nothing array remains
        ' Nothing in the copy rather than becoming an empty array.
        If WmfHisto IsNot Nothing Then tMR.WmfHisto = CType(WmfHisto.Clone, String())
        If WmfProbPlot IsNot Nothing Then tMR.WmfProbPlot = CType(WmfProbPlot.Clone, String())
        If WmfYvsXPlot IsNot Nothing Then tMR.WmfYvsXPlot = CType(WmfYvsXPlot.Clone, String())
        If WmfSerCorrPlot IsNot Nothing Then tMR.WmfSerCorrPlot = CType(WmfSerCorrPlot.Clone, String())
        If WmfResidXPlot IsNot Nothing Then tMR.WmfResidXPlot = CType(WmfResidXPlot.Clone, String())
        If WmfResidRowPlot IsNot Nothing Then tMR.WmfResidRowPlot = CType(WmfResidRowPlot.Clone, String())
        If WmfRStudHatPlot IsNot Nothing Then tMR.WmfRStudHatPlot = CType(WmfRStudHatPlot.Clone, String())
        If WmfResidYhatPlot IsNot Nothing Then tMR.WmfResidYhatPlot = CType(WmfResidYhatPlot.Clone, String())
        If WmfPartResidXPlot IsNot Nothing Then tMR.WmfPartResidXPlot = CType(WmfPartResidXPlot.Clone, String())
        If WmfRStudXPlot IsNot Nothing Then tMR.WmfRStudXPlot = CType(WmfRStudXPlot.Clone, String())

        If XObs IsNot Nothing Then tMR.XObs = CType(XObs.Clone, Object())

        ' XVars and YVars follow the same element-by-element pattern as CVars and FVars, so
        ' FactorType values with inner arrays are copied through FactorType.Clone.
        If XVars IsNot Nothing Then
          Dim iMax As Integer = XVars.GetUpperBound(0)
          ReDim tMR.XVars(iMax)
          For i = 0 To iMax
            tMR.XVars(i) = CType(XVars(i).Clone, Factors.FactorType)
          Next i
        End If
        tMR.YNum = YNum
        tMR.YPos = YPos
        If YVars IsNot Nothing Then
          Dim iMax As Integer = YVars.GetUpperBound(0)
          ReDim tMR.YVars(iMax)
          For i = 0 To iMax
            tMR.YVars(i) = CType(YVars(i).Clone, Factors.FactorType)
          Next i
        End If
        tMR.ZWarn = ZWarn
        ' Returned boxed. The caller's CType back to MRType unboxes the value into its own
        ' variable.
        Return tMR
      End Function

    End Structure

    ' Dendro Structures
    <Serializable()> Public Structure DendroParmsStructure
      Implements ICloneable

      ''' <summary>
      ''' DendroParmsStructure holds the drawing options for the single dendrogram's cluster and
      ''' non-cluster parts, and DendroStructure embeds one as Dendro. DendroStructure.Serialize and
      ''' LoadFields write and read these fields one by one rather than through a method of this
      ''' record. This Version is separate from DendroStructure.Version and has its own place in
      ''' that string.
      ''' </summary>
      Public Version As Integer
      Public Active As Integer
      Public DistanceDirection As Integer

      ''' <summary>
      ''' The cluster and non-cluster parts each get their own fill and line records. The
      ''' non-cluster line also has an AddEnds record and a transparency value.
      ''' </summary>
      Public ClusterFill As LegendStructures.FillGroupsStructure
      Public ClusterLine As LegendStructures.LineType
      Public NonClusterLine As LegendStructures.LineGroupsStructure
      Public NonClusterLineAddEnds As LegendStructures.LineAddEndsType
      Public NonClusterFill As LegendStructures.FillStructure
      Public NonClusterTransparency As Integer
      Public LineDirection As Integer
      ''' <summary>
      ''' Stored as an enum but written as its integer value by DendroStructure.Serialize;
      ''' LoadFields turns that integer back into the enum with CType.
      ''' </summary>
      Public LineSource As ZENDEZO.Enums._ParentCustom

      ''' <summary>
      ''' The four Show flags are Integers. They round-trip through the dendrogram string as plain
      ''' numbers, in the order ClusterFill, ClusterLine, NonClusterFill, NonClusterLine, which
      ''' differs from the declaration order here.
      ''' </summary>
      Public ShowClusterFill As Integer
      Public ShowClusterLine As Integer
      Public ShowNonClusterLine As Integer
      Public ShowNonClusterFill As Integer

      ''' <summary>
      ''' Every nested style record is cloned through its own Clone and unboxed with CType.
      ''' LineSource is an enum value, so plain assignment copies it.
      ''' </summary>
      Friend Function Clone() As Object Implements ICloneable.Clone
        Dim tParms As New DendroParmsStructure

        tParms.Version = Version
        tParms.Active = Active
        tParms.DistanceDirection = DistanceDirection
        tParms.ClusterFill = CType(ClusterFill.Clone(), LegendStructures.FillGroupsStructure)
        tParms.ClusterLine = CType(ClusterLine.Clone(), LegendStructures.LineType)
        tParms.NonClusterLine = CType(NonClusterLine.Clone(), LegendStructures.LineGroupsStructure)
        tParms.NonClusterLineAddEnds = CType(NonClusterLineAddEnds.Clone(), LegendStructures.LineAddEndsType)
        tParms.NonClusterFill = CType(NonClusterFill.Clone(), LegendStructures.FillStructure)
        tParms.NonClusterTransparency = NonClusterTransparency
        tParms.LineDirection = LineDirection
        tParms.LineSource = LineSource

        tParms.ShowClusterFill = ShowClusterFill
        tParms.ShowClusterLine = ShowClusterLine
        tParms.ShowNonClusterLine = ShowNonClusterLine
        tParms.ShowNonClusterFill = ShowNonClusterFill

        Return tParms
      End Function

    End Structure

    ''' <summary>
    ''' Holds a computed tree and its labels for one dendrogram. Unlike the plot-setting records, it
    ''' has only Clone, with no SetDefaults, Serialize or LoadFields.
    ''' </summary>
    <Serializable()> Public Structure DendroDataStructure
      Implements ICloneable

      Public NumRows As Integer
      Public DistanceDirection As Integer
      Public LinkType As Integer
      Public CutOff As Double

      ''' <summary>
      ''' FF is two-dimensional and copied by Array.Clone with both bounds kept. Clone does not
      ''' compare its size with NumRows.
      ''' </summary>
      Public FF(,) As Integer
      Public Dist() As Double
      Public nClust() As Integer ' Length of number of points in a cluster
      Public ClustId() As Integer '  Cluster number of each point
      Public Clusters() As Integer 'Index of row in line that starts each cluster
      Public RowNo() As Integer 'Row number
      Public RowInd() As Integer 'Ordered Position of a row in the heirarchal tree
      Public RowLabIn() As String 'input labels of rows
      Public RowLabOut() As String 'output labels of rows
      ''' <summary>
      ''' Array of DendroRowStructure values. It is the only array here whose elements get their own
      ''' Clone call.
      ''' </summary>
      Public D() As DendrogramRenderer.DendroRowStructure

      ''' <summary>
      ''' Nine primitive and string arrays go through Array.Clone, each only when non-null. The
      ''' cloned RowLabIn and RowLabOut share string instances with the source, and those strings
      ''' cannot be changed in place.
      ''' </summary>
      Friend Function Clone() As Object Implements ICloneable.Clone
        Dim tData As New DendroDataStructure

        tData.NumRows = NumRows
        tData.DistanceDirection = DistanceDirection
        tData.LinkType = LinkType
        tData.CutOff = CutOff

        If FF IsNot Nothing Then tData.FF = CType(FF.Clone, Integer(,))
        If Dist IsNot Nothing Then tData.Dist = CType(Dist.Clone, Double())
        If nClust IsNot Nothing Then tData.nClust = CType(nClust.Clone, Integer())
        If ClustId IsNot Nothing Then tData.ClustId = CType(ClustId.Clone, Integer())
        If Clusters IsNot Nothing Then tData.Clusters = CType(Clusters.Clone, Integer())
        If RowNo IsNot Nothing Then tData.RowNo = CType(RowNo.Clone, Integer())
        If RowInd IsNot Nothing Then tData.RowInd = CType(RowInd.Clone, Integer())
        If RowLabIn IsNot Nothing Then tData.RowLabIn = CType(RowLabIn.Clone, String())
        If RowLabOut IsNot Nothing Then tData.RowLabOut = CType(RowLabOut.Clone, String())

        ' GetUpperBound needs a non-null array, hence the check. The copy is sized to the same
        ' upper bound before its elements are filled one by one.
        If D IsNot Nothing Then
          Dim iMax As Integer = D.GetUpperBound(0)
          ReDim tData.D(iMax)
          For i As Integer = 0 To iMax
            tData.D(i) = CType(D(i).Clone, DendrogramRenderer.DendroRowStructure)
          Next
        End If

        Return tData
      End Function

    End Structure

    ''' <summary>
    ''' Complete settings for a single dendrogram plot: axes, grid lines, titles, legends, extra
    ''' symbols and the embedded Dendro record. SetDefaults builds a fixed starting state, Serialize
    ''' flattens the persistent part into one delimited string, and LoadFields rebuilds it. A field
    ''' added to either of the last two must go at the same position in the other.
    ''' </summary>
    <Serializable()> Public Structure DendroStructure
      Implements ICloneable

      Public Version As Integer
      ''' <summary>
      ''' Indexed by AxisPos values. SetDefaults and LoadFields both call
      ''' PlotRenderer3.ResetAxisParams before any Axis(...) element is touched.
      ''' </summary>
      Public Axis() As LegendStructures.AxisParmsType
      Public Dendro As DendroParmsStructure
      Public Extents As LegendStructures.DataLimitsDendroType
      ''' <summary>
      ''' SetDefaults sizes ExtraLines and ExtraLineAddEnds to 1001 entries (0 to 1000). Serialize
      ''' does not write them, and LoadFields does not resize them.
      ''' </summary>
      Public ExtraLines() As LegendStructures.ExtraLineStructure
      Public ExtraLineAddEnds() As LegendStructures.LineAddEndsType
      Public ExtraSymbols As LegendStructures.SymbolGroupsStructure
      ''' <summary>
      ''' Two entries each, indices 0 and 1. SetDefaults configures entry 0 as a vertical dark red
      ''' line and entry 1 as a horizontal dark blue line, all inactive.
      ''' </summary>
      Public GridLine1() As LegendStructures.Line1Type
      Public GridLine2() As LegendStructures.Line1Type
      ''' <summary>
      ''' Used from index 1 to NumLines. Entry 0 is allocated by ReDim but is never configured,
      ''' written or read by the methods here.
      ''' </summary>
      Public Line() As LegendStructures.ActiveLineStructure
      Public Labs As LegendStructures.TitlesStructure
      Public Legend As LegendStructures.LegendType
      Public LegendBP As LegendStructures.LegendBPType
      Public Meta As LegendStructures.MetaType
      ''' <summary>
      ''' A class reference. Clone copies the reference, so the original and the clone point at the
      ''' same Metafile object.
      ''' </summary>
      Public Metafile As System.Drawing.Imaging.Metafile
      Public MFName As String
      Public NumExtraLines As Integer
      Public NumItems As Integer
      Public NumLines As Integer
      Public NumOrder As Integer
      Public NumSyms As Integer
      Public NumSymRefs As Integer
      ''' <summary>
      ''' Holds NumOrder+1 entries (0 to NumOrder). Serialize and LoadFields both walk that full
      ''' range.
      ''' </summary>
      Public Order() As Integer
      Public PlotData As LegendStructures.PlotDataType
      Public NumObjects As Integer
      Public ObjOrder() As Integer

      ''' <summary>
      ''' Each array of structures is rebuilt with the source's upper bound and filled from element
      ''' Clone calls. The two Integer arrays use Array.Clone, nested records use their own Clone,
      ''' and Metafile and MFName are assigned directly.
      ''' </summary>
      Friend Function Clone() As Object Implements ICloneable.Clone
        Dim tDen As New DendroStructure

        tDen.Version = Version
        If Axis IsNot Nothing Then
          Dim iMax As Integer = Axis.GetUpperBound(0)
          ReDim tDen.Axis(iMax)
          For i As Integer = 0 To iMax
            tDen.Axis(i) = CType(Axis(i).Clone, LegendStructures.AxisParmsType)
          Next
        End If

        ' Dendro is cloned through DendroParmsStructure.Clone, which in turn clones each of its
        ' style records.
        tDen.Dendro = CType(Dendro.Clone, DendroParmsStructure)
        tDen.Extents = CType(Extents.Clone, LegendStructures.DataLimitsDendroType)

        If ExtraLines IsNot Nothing Then
          Dim iMax As Integer = ExtraLines.GetUpperBound(0)
          ReDim tDen.ExtraLines(iMax)
          For i As Integer = 0 To iMax
            tDen.ExtraLines(i) = CType(ExtraLines(i).Clone, LegendStructures.ExtraLineStructure)
          Next
        End If

        If ExtraLineAddEnds IsNot Nothing Then
          Dim iMax As Integer = ExtraLineAddEnds.GetUpperBound(0)
          ReDim tDen.ExtraLineAddEnds(iMax)
          For i As Integer = 0 To iMax
            tDen.ExtraLineAddEnds(i) = CType(ExtraLineAddEnds(i).Clone, LegendStructures.LineAddEndsType)
          Next
        End If
        tDen.ExtraSymbols = CType(ExtraSymbols.Clone, LegendStructures.SymbolGroupsStructure)

        If GridLine1 IsNot Nothing Then
          Dim iMax As Integer = GridLine1.GetUpperBound(0)
          ReDim tDen.GridLine1(iMax)
          For i As Integer = 0 To iMax
            tDen.GridLine1(i) = CType(GridLine1(i).Clone, LegendStructures.Line1Type)
          Next
        End If

        If GridLine2 IsNot Nothing Then
          Dim iMax As Integer = GridLine2.GetUpperBound(0)
          ReDim tDen.GridLine2(iMax)
          For i As Integer = 0 To iMax
            tDen.GridLine2(i) = CType(GridLine2(i).Clone, LegendStructures.Line1Type)
          Next
        End If

        If Line IsNot Nothing Then
          Dim iMax As Integer = Line.GetUpperBound(0)
          ReDim tDen.Line(iMax)
          For i As Integer = 0 To iMax
            tDen.Line(i) = CType(Line(i).Clone, LegendStructures.ActiveLineStructure)
          Next
        End If
        tDen.Labs = CType(Labs.Clone, LegendStructures.TitlesStructure)
        tDen.Legend = CType(Legend.Clone, LegendStructures.LegendType)
        tDen.LegendBP = CType(LegendBP.Clone, LegendStructures.LegendBPType)
        tDen.Meta = CType(Meta.Clone, LegendStructures.MetaType)
        ' Because Metafile is a class, this copies only the reference. Disposing or changing the
        ' image through either record affects the other.
        tDen.Metafile = Metafile
        tDen.MFName = MFName
        tDen.NumExtraLines = NumExtraLines
        tDen.NumItems = NumItems
        tDen.NumLines = NumLines
        tDen.NumOrder = NumOrder
        tDen.NumSyms = NumSyms
        tDen.NumSymRefs = NumSymRefs
        If Order IsNot Nothing Then tDen.Order = CType(Order.Clone, Integer())
        tDen.PlotData = CType(PlotData.Clone, LegendStructures.PlotDataType)
        tDen.NumObjects = NumObjects
        If ObjOrder IsNot Nothing Then tDen.ObjOrder = CType(ObjOrder.Clone, Integer())
        Return tDen
      End Function

      ''' <summary>
      ''' Overwrites the record with a fixed starting configuration. The order of steps matters:
      ''' arrays are reset first, and NumSyms is set before the legend loops that size GroupOrder
      ''' and GroupLabels from it. The Left and Top reference settings are completed before being
      ''' cloned into Right and Bottom.
      ''' </summary>
      Friend Sub SetDefaults()

        Legend.ShowGroups = SwitchType.On
        Legend.Active = SwitchType.Off
        LegendBP.Active = SwitchType.Off
        ' Resets Axis before any element is touched. Every Axis(AxisPos...) line later in this
        ' method relies on it having run.
        PlotRenderer3.ResetAxisParams(3, Axis)
        ' ReDim without Preserve gives fresh two-entry arrays (indices 0 and 1) and discards any
        ' earlier grid line settings.
        ReDim GridLine1(1)
        ReDim GridLine2(1)

        ' These four calls run ahead of every write below into the Legend, Labs, PlotData and Meta
        ' records.
        Legend.InitializeMargins()
        Labs.Initialize()
        PlotData.AllocateArrays()
        Meta.AllocateArrays()

        ' Default extents: 20 rows, a cutoff of 20.0 and link type 4. LoadFields replaces all
        ' four, together with Version, from the string.
        With Extents
          .Version = 0
          .NumRows = 20
          .Cutoff = 20.0
          .LinkType = 4
        End With

        Dim sT As String
        ' Dendro is handed to DendrogramRenderer for its own defaults. sT is read from the string
        ' table afterwards and becomes the main title text further down.
        DendrogramRenderer.SetDefaultDendroParms(Dendro)

        sT = StringTable.ReadString(1721751)

        PlotData.Orientation = 1
        ' NumOrder = 15 gives 16 Order entries, each holding its own index, so with these defaults
        ' the order list is the identity 0 to 15.
        NumOrder = 15
        ReDim Order(NumOrder)
        Order(0) = 0
        Order(1) = 1
        Order(2) = 2
        Order(3) = 3
        Order(4) = 4
        Order(5) = 5
        Order(6) = 6
        Order(7) = 7
        Order(8) = 8
        Order(9) = 9
        Order(10) = 10
        Order(11) = 11
        Order(12) = 12
        Order(13) = 13
        Order(14) = 14
        Order(15) = 15
        ' 1001 entries each. Neither Serialize nor LoadFields touches these arrays.
        ReDim ExtraLines(1000)
        ReDim ExtraLineAddEnds(1000)

        ' The data area starts at 500 by 500. The frame is configured but hidden, and both fills
        ' are white and shown.
        PlotData.DataWidth = 500
        PlotData.DataHeight = 500
        PlotData.BackgroundFrame.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Diagonal, 4, Color.Black)
        PlotData.BackgroundFrameAddEnds.SetActive(0)
        PlotData.BackgroundFill.Reset(Color.White)
        PlotData.InteriorFill.Reset(Color.White)
        PlotData.BackgroundTransparency = 0
        PlotData.InteriorTransparency = 0
        PlotData.ShowBackgroundFill = SwitchType.On
        PlotData.ShowBackgroundFrame = SwitchType.Off
        PlotData.ShowInteriorFill = SwitchType.On
        ' NumSyms comes from a global setting and later sizes the legend's GroupOrder and
        ' GroupLabels, so it must be assigned before the Legend block.
        NumSyms = GlobalSettings.DefaultStartIndex
        AxisHelper.InitializeSymbolGroups(1, 1, ExtraSymbols)

        ' Margin slot 1 gets 30 while slots 0, 2 and 3 get 12.
        PlotData.Margin(2) = 12
        PlotData.Margin(3) = 12
        PlotData.Margin(0) = 12
        PlotData.Margin(1) = 30
        ' Title1(2) is initialised with first argument 1 and the string sT, and Title2(2) with
        ' first argument 0 and an empty string. ApplyDefaultTitles then works on the whole Labs
        ' record.
        Labs.Title1(2).InitNormalText11(1, sT)
        Labs.Title1(2).ApplyLayoutPreset(13)
        Labs.Title2(2).InitNormalText11(0, "")
        Labs.Title2(2).ApplyLayoutPreset(2)
        LabelSetup.ApplyDefaultTitles(Labs)

        LegendBP.Version = 0
        LegendBP.DisplayAs = 0
        LegendBP.LabColorSource = 0
        ' NumLab = 15, so the ReDim gives 16 labels, indices 0 to 15, and the loop below
        ' configures every one of them.
        LegendBP.NumLab = 15
        ReDim LegendBP.Lab(LegendBP.NumLab)

        Dim i As Integer
        For i = 0 To LegendBP.NumLab
          With LegendBP.Lab(i)
            ' Each label's text is a table string followed by its index, so label 3 ends in "3"
            ' and label 15 in "15".
            .TxT.InitPlainText8(1, StringTable.ReadString(565701) & i.ToString)
            .Title.InitBoldText9(1, StringTable.ReadString(97105))
            .TxT.ApplyLayoutPreset(2)
            .Title.ApplyLayoutPreset(2)
            .SymbolSize = 100
            .Width = 100
            .Show = SwitchType.On

            .CustomFont = SwitchType.Off
            .CustomSize = SwitchType.Off
            .CustomLength = SwitchType.Off
            .CustomLayout = SwitchType.Off
            .CustomTitle = SwitchType.Off
            .Length = 20
            .ShowByGroups = SwitchType.Off
            .LabelOrder = 0
            .CombiningText = StringTable.ReadString(437982)
            .ShowSymbols = SwitchType.Off
            .NewColumn = SwitchType.Off
            .ShowVertSpace = SwitchType.Off
            .VerticalSpace = 10
          End With
        Next i

        'LeGend Stuff
        Dim sStr As String
        ' Fills in the main legend. Fill, frame and label are set up but ShowFill, ShowFrame and
        ' Inside stay off; Inside is assigned Off twice in this block.
        With Legend
          .ActiveOnlyIfMultiGroups = SwitchType.On
          .NumColumns = 0
          .EntryDirection = 0
          ' NumEntryOrder = 2 gives three entries, and the loop sets them to 0, 1 and 2.
          .NumEntryOrder = 2
          ReDim .EntryOrder(.NumEntryOrder)
          For i = 0 To .NumEntryOrder
            .EntryOrder(i) = i
          Next i
          .Fill.Reset(Color.White)
          .Frame.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Diagonal, 1, Color.Black)
          .FrameAddEnds.SetActive(0)
          sStr = StringTable.ReadString(564971)
          .Label.InitBoldText9(1, sStr)
          .Label.ApplyLayoutPreset(5)
          .Label2.InitBoldText9(0, StringTable.ReadString(25166))
          .Label2.ApplyLayoutPreset(5)
          .ShiftH = 0
          .ShiftV = 0
          .Width = 200
          .Height = 200
          .Inside = SwitchType.Off
          .ShowFill = SwitchType.Off
          .ShowFrame = SwitchType.Off
          .MarginInsideBetweenColumns = 10
          .MarginInsideBetweenSymText = 7
          .MarginInside(3) = 10
          .MarginInside(0) = 10
          .MarginInside(1) = 10
          .MarginInside(2) = 10
          .Margin(3) = 20
          .Margin(0) = 20
          .Margin(1) = 20
          .Margin(2) = 20
          .SpacingAfter = 0
          .SpacingBefore = 5
          .Order = 0
          .Position = 10
          .Inside = SwitchType.Off
          .Transparency = 0
          .GLabColorSource = 0
          ' GroupOrder gets NumSyms+1 slots, but the loop starts at 1. Slot 0 keeps its default 0
          ' and slots 1 to NumSyms hold their own index, so for NumSyms = 3 the result is 0, 1, 2,
          ' 3.
          ReDim .GroupOrder(NumSyms)
          For i = 1 To NumSyms
            .GroupOrder(i) = i
          Next i
          .NumGLab = NumSyms
          ReDim .GroupLabels(.NumGLab)
          ' Every entry, including 0, goes through ConfigureLegendGroup. The first argument
          ' differs per list (1 for group labels, 2 text, 3 value, 4 symbol) and the second is the
          ' entry index.
          For i = 0 To .NumGLab
            PlotRenderer3.ConfigureLegendGroup(1, i, .GroupLabels(i))
          Next
          .GLabUseActualSymSize = SwitchType.On
          .VertSpacingType = 1
          .GLabSymDisplayType = 0
          .TLabColorSource = 0
          .TLabWidthSource = 0
          ' NumTLab = 4 gives five text labels; NumVLab = 1 and NumSLab = 1 below give two value
          ' labels and two symbol labels.
          .NumTLab = 4
          ReDim .TextLabels(.NumTLab)
          For i = 0 To .NumTLab
            PlotRenderer3.ConfigureLegendGroup(2, i, .TextLabels(i))
          Next

          .VLabColorSource = 0
          .VLabWidthSource = 0
          .NumVLab = 1
          ReDim .ValueLabels2(.NumVLab)
          For i = 0 To .NumVLab
            PlotRenderer3.ConfigureLegendGroup(3, i, .ValueLabels2(i))
          Next
          .SLabColorSource = 0
          .SLabUseActualSymSize = SwitchType.On
          .SLabDisplayAsSquares = SwitchType.Off
          .NumSLab = 1
          ReDim .SymbolLabels(.NumSLab)
          For i = 0 To .NumSLab
            PlotRenderer3.ConfigureLegendGroup(4, i, .SymbolLabels(i))
          Next
        End With
        ' NumLines = 1 with ReDim gives indices 0 and 1, and the loop configures only Line(1) as a
        ' red line. Serialize later writes exactly Line(1) to Line(NumLines).
        NumLines = 1
        ReDim Line(NumLines)
        Dim i1 As Integer
        For i1 = 1 To NumLines
          With Line(i1)
            .Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
          End With
        Next
        ' All four grid lines start inactive with empty text. The two index-1 entries are
        ' horizontal dark blue and the two index-0 entries vertical dark red.
        With GridLine1(1)
          .Active = SwitchType.Off
          .Txt = ""
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Horizontal, 1, Color.DarkBlue)
          .LineAddEnds.SetActive(1)
        End With
        With GridLine2(1)
          .Active = SwitchType.Off
          .Txt = ""
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Horizontal, 1, Color.DarkBlue)
          .LineAddEnds.SetActive(1)
        End With
        With GridLine1(0)
          .Active = SwitchType.Off
          .Txt = ""
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.DarkRed)
          .LineAddEnds.SetActive(1)
        End With
        With GridLine2(0)
          .Active = SwitchType.Off
          .Txt = ""
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.DarkRed)
          .LineAddEnds.SetActive(1)
        End With

        ' All four extension slots get 0 and are switched on.
        Meta.iExtend(0) = 0
        Meta.iExtend(1) = 0
        Meta.iExtendActive(0) = SwitchType.On
        Meta.iExtendActive(1) = SwitchType.On
        Meta.iExtend(2) = 0
        Meta.iExtend(3) = 0
        Meta.iExtendActive(2) = SwitchType.On
        Meta.iExtendActive(3) = SwitchType.On

        ' Left and Top are the active axes, with major ticks and axis lines on. Right and Bottom
        ' are off. Left and Right use Scale 1, Bottom and Top use Scale 0.
        With Axis(AxisPos.Left)
          .Active = SwitchType.On
          .CrossesAxis = ""
          .TickMajor.ConfigureDefault(SwitchType.On, 1, 6, 0, Color.Black)
          .TickMinor.ConfigureDefault(SwitchType.Off, 1, 3, 0, Color.Black)
          .Scale = 1
          .LogBaseId = 8
          .LogFormat = 0
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.Black)
          .LineAddEnds.SetActive(1)
          .Line.Active = SwitchType.On
        End With
        With Axis(AxisPos.Right)
          .Active = SwitchType.Off
          .CrossesAxis = ""
          .TickMajor.ConfigureDefault(SwitchType.Off, 1, 6, 0, Color.Black)
          .TickMinor.ConfigureDefault(SwitchType.Off, 1, 3, 0, Color.Black)
          .Scale = 1
          .LogBaseId = 8
          .LogFormat = 0
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.Black)
          .LineAddEnds.SetActive(1)
          .Line.Active = SwitchType.Off
        End With
        With Axis(AxisPos.Bottom)
          .Active = SwitchType.Off
          .CrossesAxis = ""
          .TickMajor.ConfigureDefault(SwitchType.Off, 1, 6, 0, Color.Black)
          .TickMinor.ConfigureDefault(SwitchType.Off, 1, 3, 0, Color.Black)
          .Scale = 0
          .LogBaseId = 8
          .LogFormat = 0
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.Black)
          .LineAddEnds.SetActive(1)
          .Line.Active = SwitchType.Off
        End With
        With Axis(AxisPos.Top)
          .Active = SwitchType.On
          .CrossesAxis = ""
          .TickMajor.ConfigureDefault(SwitchType.On, 1, 6, 0, Color.Black)
          .TickMinor.ConfigureDefault(SwitchType.Off, 1, 3, 0, Color.Black)
          .Scale = 0
          .LogBaseId = 8
          .LogFormat = 0
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.Black)
          .LineAddEnds.SetActive(1)
          .Line.Active = SwitchType.On
        End With
        ' Runs after all four axes have their line and tick settings and before their label texts
        ' are set below.
        DendrogramRenderer.SetLabelTypes(Me)

        ' The first argument is 1 for Left and Top, the axes made active above, and 0 for Right
        ' and Bottom. Left and Right share one table entry for their text, and Bottom and Top
        ' share another.
        Axis(AxisPos.Left).Label.InitNormalText11(1, StringTable.ReadString(207165))
        Axis(AxisPos.Left).Label.ApplyLayoutPreset(8)
        Axis(AxisPos.Left).Label.ApplyLayoutPreset(6)
        Axis(AxisPos.Right).Label.InitNormalText11(0, StringTable.ReadString(207165))
        Axis(AxisPos.Right).Label.ApplyLayoutPreset(8)
        Axis(AxisPos.Right).Label.ApplyLayoutPreset(7)
        Axis(AxisPos.Bottom).Label.InitNormalText11(0, StringTable.ReadString(564971))
        Axis(AxisPos.Bottom).Label.ApplyLayoutPreset(7)
        Axis(AxisPos.Bottom).Label.ApplyLayoutPreset(8)
        Axis(AxisPos.Top).Label.InitNormalText11(1, StringTable.ReadString(564971))
        Axis(AxisPos.Top).Label.ApplyLayoutPreset(6)
        Axis(AxisPos.Top).Label.ApplyLayoutPreset(8)

        ' Left reference setup: five major divisions with unit 10, no minor list and no fixed
        ' minimum or maximum. NumRefs = 0 still leaves one reference slot.
        With Axis(AxisPos.Left)
          .Ref.Active = SwitchType.On
          .Ref.MajorType = 0
          .Ref.MajorList = ""
          .Ref.MajorCountIn = 5
          .Ref.MajorUnitIn = 10.0
          .Ref.MajorUnitType = 1
          .Ref.MajorList = ""
          .Ref.MinorType = 0
          .Ref.MinorCountIn = 1
          .Ref.MinorList = ""
          .Ref.ExtendMinorTicks = SwitchType.On
          .Ref.MinHold = ""
          .Ref.MaxHold = ""
          .Ref.MaxLineStr = ""
          .Ref.MaxRefPtStr = ""
          .Ref.MinLineStr = ""
          .Ref.MinRefPtStr = ""
          .Ref.Label.InitNormalText10(1, "")
          .Ref.Label.ApplyLayoutPreset(3)
          .Ref.Label.ApplyLayoutPreset(4)
          .Ref.Format.SetDefaults(0)
          .Ref.Characters = 8
          .Ref.NumRefs = 0
          ' With NumRefs = 0, each ReDim still allocates one slot (index 0), which the next two
          ' lines clear.
          ReDim .Ref.RefValue(.Ref.NumRefs)
          ReDim .Ref.RefLab(.Ref.NumRefs)
          .Ref.RefValue(0) = 0.0#
          .Ref.RefLab(0) = ""
        End With
        ' Right's reference settings start as a copy of Left's finished block, then alignment,
        ' Active and label Active are changed. This line has to stay after the Left block so that
        ' Right picks up its final values.
        Axis(AxisPos.Right).Ref = CType(Axis(AxisPos.Left).Ref.Clone(), LegendStructures.RefStructure)
        Axis(AxisPos.Right).Ref.Label.HortAlign(0) = 0
        Axis(AxisPos.Right).Ref.Label.HortAlign(1) = 1
        Axis(AxisPos.Right).Ref.Active = SwitchType.Off
        Axis(AxisPos.Right).Ref.Label.Active = SwitchType.Off

        ' Top's block matches Left's except for MinorType, which is 1 instead of 0, and the
        ' reverse order of the two label presets.
        With Axis(AxisPos.Top)
          .Ref.Active = SwitchType.On
          .Ref.MajorType = 0
          .Ref.MajorList = ""
          .Ref.MajorCountIn = 5
          .Ref.MajorUnitIn = 10.0
          .Ref.MajorUnitType = 1
          .Ref.MinorType = 1
          .Ref.MinorCountIn = 1
          .Ref.MinorList = ""
          .Ref.ExtendMinorTicks = SwitchType.On
          .Ref.MinHold = ""
          .Ref.MaxHold = ""
          .Ref.MaxLineStr = ""
          .Ref.MaxRefPtStr = ""
          .Ref.MinLineStr = ""
          .Ref.MinRefPtStr = ""
          .Ref.Label.InitNormalText10(1, "")
          .Ref.Label.ApplyLayoutPreset(4)
          .Ref.Label.ApplyLayoutPreset(3)
          .Ref.Format.SetDefaults(0)
          .Ref.Characters = 8
          .Ref.NumRefs = 0
          ReDim .Ref.RefValue(.Ref.NumRefs)
          ReDim .Ref.RefLab(.Ref.NumRefs)
          .Ref.RefValue(0) = 0.0#
          .Ref.RefLab(0) = ""
        End With
        ' Bottom starts as a copy of the completed Top reference settings, then is switched off
        ' and its label alignment is set as Right's was.
        Axis(AxisPos.Bottom).Ref = CType(Axis(AxisPos.Top).Ref.Clone(), LegendStructures.RefStructure)
        With Axis(AxisPos.Bottom)
          .Ref.Active = SwitchType.Off
          .Ref.Label.Active = SwitchType.Off
          .Ref.Label.HortAlign(0) = 0
          .Ref.Label.HortAlign(1) = 1
        End With
        ' Only Bottom and Top draw major and minor grid lines; Left and Right have both switched
        ' off.
        Axis(AxisPos.Left).GridMajor.SetActive(SwitchType.Off)
        Axis(AxisPos.Left).GridMinor.SetActive(SwitchType.Off)
        Axis(AxisPos.Right).GridMajor.SetActive(SwitchType.Off)
        Axis(AxisPos.Right).GridMinor.SetActive(SwitchType.Off)
        Axis(AxisPos.Bottom).GridMajor.SetActive(SwitchType.On)
        Axis(AxisPos.Bottom).GridMinor.SetActive(SwitchType.On)
        Axis(AxisPos.Top).GridMajor.SetActive(SwitchType.On)
        Axis(AxisPos.Top).GridMinor.SetActive(SwitchType.On)
      End Sub

      ''' <summary>
      ''' Rebuilds the record from a string produced by Serialize. It splits on
      ''' GlobalSettings.LocalizedTextThirtySeven, the delimiter Serialize uses, then reads each
      ''' piece with a running index j in the order Serialize wrote them. NumLines and NumOrder are
      ''' read early and decide how many Line and Order pieces follow, so they must come before
      ''' those pieces.
      ''' </summary>
      Friend Sub LoadFields(ByVal sIn As String)
        Dim sRead() As String
        Dim iLine, tNfound, j, iLeg As Integer
        sRead = New String() {StringTable.ReadString(2962)}
        ' tNfound is the piece count returned by SplitByString and only decides which branch runs.
        ' The later reads assume every index they reach exists.
        tNfound = SeriesModule.SplitByString(sIn, GlobalSettings.LocalizedTextThirtySeven, sRead)
        ' Any input that splits into 10 or fewer pieces is dropped and SetDefaults runs instead. A
        ' full string has 56 values with the default counts, so this test separates short inputs
        ' from long ones without checking the exact count.
        If tNfound <= 10 Then
          SetDefaults()
        Else
          ' j is advanced before each read, so the first value taken is sRead(1).
          j = 0
          ' Repeats the resets at the top of SetDefaults so the parsers below write into freshly
          ' prepared Axis, grid line, Legend, Labs, PlotData and Meta arrays. ExtraLines is not
          ' reallocated here.
          PlotRenderer3.ResetAxisParams(3, Axis)
          ReDim GridLine1(1)
          ReDim GridLine2(1)
          Legend.InitializeMargins()
          Labs.Initialize()
          PlotData.AllocateArrays()
          Meta.AllocateArrays()
          j += 1
          Version = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          NumItems = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          NumLines = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          NumOrder = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          NumSyms = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          NumSymRefs = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          ' Axes are read Bottom, Top, Left, Right, the same order Serialize writes them.
          Axis(AxisPos.Bottom).LoadFromString(sRead(j))
          j += 1
          Axis(AxisPos.Top).LoadFromString(sRead(j))
          j += 1
          Axis(AxisPos.Left).LoadFromString(sRead(j))
          j += 1
          Axis(AxisPos.Right).LoadFromString(sRead(j))
          j += 1
          Dendro.DistanceDirection = CInt(NumberParser2.ParseNumericText(sRead(j)))
          ' Line is resized from the NumLines just read. With NumLines = 2, the next two pieces go
          ' to Line(1) and Line(2), and Line(0) stays default.
          ReDim Line(NumLines)
          For iLine = 1 To NumLines
            j += 1
            Line(iLine).Load(sRead(j))
          Next iLine
          j += 1
          ' The four grid lines come in the order 1(0), 1(1), 2(0), 2(1), matching Serialize.
          GridLine1(0).Parse(sRead(j))
          j += 1
          GridLine1(1).Parse(sRead(j))
          j += 1
          GridLine2(0).Parse(sRead(j))
          j += 1
          GridLine2(1).Parse(sRead(j))
          j += 1
          Labs.ParseFourTitles(sRead(j))
          ' The legend is read with LoadLegend using the fixed arguments 3 and 17; Serialize
          ' writes it with ToFingerprint.
          iLeg = 3
          j += 1
          Legend.LoadLegend(iLeg, sRead(j), 17)
          j += 1
          LegendBP.LoadFromString(sRead(j))
          j += 1
          Meta.Deserialize(sRead(j))
          ' Order is resized from NumOrder, so NumOrder+1 pieces are consumed: with NumOrder = 15,
          ' sixteen pieces fill Order(0) to Order(15).
          ReDim Order(NumOrder)
          For iLine = 0 To NumOrder
            j += 1
            Order(iLine) = CInt(NumberParser2.ParseNumericText(sRead(j)))
          Next iLine
          j += 1
          PlotData.Parse(sRead(j))
          j += 1
          ExtraSymbols.Deserialize(sRead(j))
          j += 1
          ' The four Extents values come as Version, Cutoff, LinkType, NumRows, not in the order
          ' SetDefaults assigns them.
          Extents.Version = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Extents.Cutoff = CDbl(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Extents.LinkType = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Extents.NumRows = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          ' From here on the pieces fill the embedded Dendro record: eight numbers, then five
          ' parsed style records, then the transparency.
          Dendro.Version = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Dendro.Active = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Dendro.LineDirection = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Dendro.ShowClusterFill = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Dendro.ShowClusterLine = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Dendro.ShowNonClusterFill = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Dendro.ShowNonClusterLine = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          ' The integer piece is converted back to the enum with CType, mirroring the CInt used by
          ' Serialize.
          Dendro.LineSource = CType(CInt(NumberParser2.ParseNumericText(sRead(j))), ZENDEZO.Enums._ParentCustom)
          j += 1
          Dendro.ClusterFill.Parse(sRead(j))
          j += 1
          Dendro.ClusterLine.Parse(sRead(j))
          j += 1
          Dendro.NonClusterLine.Parse(sRead(j))
          j += 1
          Dendro.NonClusterLineAddEnds.Deserialize(sRead(j))
          j += 1
          Dendro.NonClusterFill.Parse(sRead(j))
          j += 1
          ' The last piece. With default counts this is value 56, which matches the count
          ' Serialize produces.
          Dendro.NonClusterTransparency = CInt(NumberParser2.ParseNumericText(sRead(j)))
        End If
      End Sub

      ''' <summary>
      ''' Joins values with the delimiter, starting with Version and no leading delimiter. It writes
      ''' 39 fixed values plus NumLines line values and NumOrder+1 order values, so 56 with the
      ''' defaults of 1 and 15. ExtraLines, ExtraLineAddEnds, Metafile, MFName, NumExtraLines,
      ''' NumObjects and ObjOrder are not written.
      ''' </summary>
      Friend Function Serialize() As String
        Dim del As String
        Dim s As String

        del = GlobalSettings.LocalizedTextThirtySeven
        s = Version.ToString
        s = s & del & NumItems.ToString
        s = s & del & NumLines.ToString
        s = s & del & NumOrder.ToString
        s = s & del & (NumSyms).ToString
        s = s & del & (NumSymRefs).ToString

        ' Axes go out Bottom, Top, Left, Right, and LoadFields reads them back in that order.
        s = s & del & Axis(AxisPos.Bottom).Serialize
        s = s & del & Axis(AxisPos.Top).Serialize
        s = s & del & Axis(AxisPos.Left).Serialize
        s = s & del & Axis(AxisPos.Right).Serialize
        s = s & del & Dendro.DistanceDirection.ToString

        ' Only Line(1) to Line(NumLines) are written, and NumLines itself is already in the
        ' string, so LoadFields knows how many to take.
        For iLine As Integer = 1 To NumLines
          s = s & del & Line(iLine).Serialize
        Next iLine
        s = s & del & GridLine1(0).Serialize
        s = s & del & GridLine1(1).Serialize
        s = s & del & GridLine2(0).Serialize
        s = s & del & GridLine2(1).Serialize
        s = s & del & Labs.SerializeFourTitles
        ' Written with ToFingerprint and read back by LoadLegend in LoadFields.
        s = s & del & Legend.ToFingerprint
        s = s & del & LegendBP.Serialize
        s = s & del & Meta.Serialize
        ' Writes NumOrder+1 values, Order(0) to Order(NumOrder). Order must have at least that
        ' many entries when this runs.
        For ii As Integer = 0 To NumOrder
          s = s & del & Order(ii).ToString
        Next ii
        s = s & del & PlotData.ToDelimitedString
        s = s & del & (ExtraSymbols).Serialize
        s = s & del & Extents.Version.ToString
        ' Double.ToString with no arguments formats the value using the current culture.
        s = s & del & Extents.Cutoff.ToString
        s = s & del & Extents.LinkType.ToString
        s = s & del & Extents.NumRows.ToString
        s = s & del & Dendro.Version.ToString
        s = s & del & Dendro.Active.ToString
        s = s & del & Dendro.LineDirection.ToString
        s = s & del & Dendro.ShowClusterFill.ToString
        s = s & del & Dendro.ShowClusterLine.ToString
        s = s & del & Dendro.ShowNonClusterFill.ToString
        s = s & del & Dendro.ShowNonClusterLine.ToString
        ' The enum goes out as its integer value, and LoadFields converts it back with CType.
        s = s & del & CInt(Dendro.LineSource).ToString
        s = s & del & Dendro.ClusterFill.Serialize
        s = s & del & Dendro.ClusterLine.Serialize
        s = s & del & Dendro.NonClusterLine.Serialize
        s = s & del & Dendro.NonClusterLineAddEnds.Serialize
        s = s & del & Dendro.NonClusterFill.Serialize
        s = s & del & Dendro.NonClusterTransparency.ToString

        ' Each & builds a new string, so the result is assembled in one pass from Version to
        ' NonClusterTransparency.
        Return s
      End Function

    End Structure

    <Serializable()> Public Structure DendroInStructure
      Implements ICloneable

      ''' <summary>
      ''' Unlike the plot-setting records, this one has only Clone, with no SetDefaults, Serialize
      ''' or LoadFields.
      ''' </summary>
      Public Version As Integer ' Input Structure (transfer input data)
      Public InString As String ' Input Structure (transfer input data)
      ''' <summary>
      ''' SPL is a nested record cloned through its own Clone. X is the only array and is copied
      ''' with Array.Clone when present.
      ''' </summary>
      Public SPL As LegendStructures.SpInParmsType
      Public X() As Double

      Friend Function Clone() As Object Implements ICloneable.Clone
        Dim tInDen As New DendroInStructure

        tInDen.Version = Version
        tInDen.InString = InString
        tInDen.SPL = CType(SPL.Clone, LegendStructures.SpInParmsType)

        If X IsNot Nothing Then tInDen.X = CType(X.Clone, Double())

        Return tInDen
      End Function

    End Structure

    ''' <summary>
    ''' Holds two pairs of horizontal and vertical bounds (the D values and the F values), a box
    ''' area, and the slopes and offsets derived from them. ComputeBoundSlopes must run after the D
    ''' and F bounds are set, otherwise Ah, Bh, Av and Bv keep whatever they held before.
    ''' </summary>
    <Serializable()> Public Structure DendroBndsType
      Implements ICloneable

      Public Version As Integer
      ''' <summary>
      ''' Offsets (Ah, Av) and slopes (Bh, Bv) written by ComputeBoundSlopes so that A + B times a D
      ''' value gives the matching F value.
      ''' </summary>
      Public Ah As Double
      Public Av As Double
      Public Bh As Double
      Public Bv As Double
      ''' <summary>
      ''' FXL/FXH and FYL/FYH are the target ends used by ComputeBoundSlopes. FXM and FYM are not
      ''' read by either method here.
      ''' </summary>
      Public FXL As Double
      Public FXM As Double
      Public FXH As Double
      Public FYL As Double
      Public FYM As Double
      Public FYH As Double
      ''' <summary>
      ''' The source ends that ComputeBoundSlopes maps onto the F values. When a low and high pair
      ''' is equal, the slope for that direction becomes 0.
      ''' </summary>
      Public DXL As Double
      Public DXH As Double
      Public DYL As Double
      Public DYH As Double
      ''' <summary>
      ''' Box corners read by ComputeBoxIncrements to split the box into equal cells.
      ''' </summary>
      Public BoxXL As Double
      Public BoxXH As Double
      Public BoxYL As Double
      Public BoxYH As Double
      ''' <summary>
      ''' Single rather than Double; ComputeBoxIncrements narrows its quotient with CSng before
      ''' storing it.
      ''' </summary>
      Public BoxXInc As Single
      Public BoxYInc As Single
      Public AxisBottom() As Integer

      ''' <summary>
      ''' Copies all 21 scalars, in an order different from the declarations, and gives AxisBottom
      ''' its own array when it is non-null.
      ''' </summary>
      Friend Function Clone() As Object Implements ICloneable.Clone
        Dim tBnds As New DendroBndsType
        tBnds.Version = Version
        tBnds.Ah = Ah
        tBnds.Av = Av
        tBnds.Bh = Bh
        tBnds.Bv = Bv
        tBnds.BoxXL = BoxXL
        tBnds.BoxXH = BoxXH
        tBnds.BoxYL = BoxYL
        tBnds.BoxYH = BoxYH
        tBnds.BoxYInc = BoxYInc
        tBnds.BoxXInc = BoxXInc
        tBnds.FXL = FXL
        tBnds.FXM = FXM
        tBnds.FXH = FXH
        tBnds.FYL = FYL
        tBnds.FYM = FYM
        tBnds.FYH = FYH
        tBnds.DXL = DXL
        tBnds.DXH = DXH
        tBnds.DYL = DYL
        tBnds.DYH = DYH
        If AxisBottom IsNot Nothing Then tBnds.AxisBottom = CType(AxisBottom.Clone, Integer())
        Return tBnds
      End Function

      ''' <summary>
      ''' Divides the box into equal cells along each direction. A count of zero or less produces an
      ''' increment of 0 rather than a division error.
      ''' </summary>
      Friend Sub ComputeBoxIncrements(iNumCellsPerHClust As Integer, iNumCellsPervClust As Integer)
        If iNumCellsPerHClust > 0 Then
          ' Keeps its sign: with BoxXL = 100, BoxXH = 400 and 3 cells, BoxXInc = 100, but a box
          ' with BoxXH below BoxXL gives a negative increment.
          BoxXInc = CSng((BoxXH - BoxXL) / iNumCellsPerHClust)
        Else
          BoxXInc = 0
        End If
        If iNumCellsPervClust > 0 Then
          ' Uses Math.Abs, so the vertical increment is positive whichever corner is higher: BoxYL
          ' = 500, BoxYH = 200 and 6 cells give BoxYInc = 50.
          BoxYInc = CSng(Math.Abs(BoxYH - BoxYL) / iNumCellsPervClust)
        Else
          BoxYInc = 0
        End If
      End Sub

      ''' <summary>
      ''' Fits a straight line F = A + B times D for each direction. iScaleType selects whether each
      ''' direction maps low to low or low to high, and equal D ends give slope 0.
      ''' </summary>
      Friend Sub ComputeBoundSlopes(iScaleType As Integer)

        ' An iScaleType other than 0 to 3 matches no Case and leaves Ah, Bh, Av and Bv unchanged.
        Select Case iScaleType

          ' Both directions run the same way. With DXL = 0, DXH = 10, FXL = 100 and FXH = 600: Bh
          ' = 50 and Ah = 600 - 500 = 100, so D = 0 maps to 100 and D = 10 maps to 600. Equal D
          ' ends give slope 0 and offset FXH, so every value maps to FXH.
          Case 2
            If DXH <> DXL Then  'Avoid dividing by 0
              Bh = (FXH - FXL) / (DXH - DXL)
            Else
              Bh = 0.0
            End If
            Ah = FXH - Bh * DXH
            If DYH <> DYL Then  'Avoid dividing by 0
              Bv = (FYH - FYL) / (DYH - DYL)
            Else
              Bv = 0.0
            End If
            Av = FYH - Bv * DYH

          ' Horizontal runs as in Case 2, vertical is reversed. With DYL = 0, DYH = 10, FYL = 50
          ' and FYH = 450: Bv = 400 / -10 = -40 and Av = 450, so D = 0 maps to 450 and D = 10 maps
          ' to 50.
          Case 3
            If DXH <> DXL Then  'Avoid dividing by 0
              Bh = (FXH - FXL) / (DXH - DXL)
            Else
              Bh = 0.0
            End If
            Ah = FXH - Bh * DXH
            If DYH <> DYL Then  'Avoid dividing by 0
              Bv = (FYH - FYL) / (DYL - DYH)
            Else
              Bv = 0.0
            End If
            Av = FYH - Bv * DYL

          ' Both directions are reversed. With DXL = 0, DXH = 10, FXL = 100 and FXH = 600: Bh =
          ' 500 / -10 = -50 and Ah = 600, so D = 0 maps to 600 and D = 10 maps to 100. Vertical
          ' works the same way as in Case 3.
          Case 0
            If DXH <> DXL Then  'Avoid dividing by 0
              Bh = (FXH - FXL) / (DXL - DXH)
            Else
              Bh = 0.0
            End If
            Ah = FXH - Bh * DXL
            If DYH <> DYL Then  'Avoid dividing by 0
              Bv = (FYH - FYL) / (DYL - DYH)
            Else
              Bv = 0.0
            End If
            Av = FYH - Bv * DYL

          ' Uses the same formulas as Case 3: horizontal low-to-low, vertical reversed.
          Case 1
            If DXH <> DXL Then  'Avoid dividing by 0
              Bh = (FXH - FXL) / (DXH - DXL)
            Else
              Bh = 0.0
            End If
            Ah = FXH - Bh * DXH
            If DYH <> DYL Then  'Avoid dividing by 0
              Bv = (FYH - FYL) / (DYL - DYH)
            Else
              Bv = 0.0
            End If
            Av = FYH - Bv * DYL
        End Select

      End Sub

    End Structure

    ''' <summary>
    ''' Settings for a plot with two dendrograms plus the Heatmap, gradient legend and missing-value
    ''' fields. It follows the same SetDefaults, Serialize and LoadFields scheme as DendroStructure,
    ''' with a longer field list and the options held in Parms.
    ''' </summary>
    <Serializable()> Public Structure DblDendroStructure
      Implements ICloneable

      Public Version As Integer
      Public Axis() As LegendStructures.AxisParmsType
      ''' <summary>
      ''' D1, D2 and Plot are DendroBndsType records that only Clone copies; Serialize and
      ''' LoadFields do not include them.
      ''' </summary>
      Public D1 As DendroBndsType
      Public D2 As DendroBndsType
      Public Extents As LegendStructures.DataLimitsDblDendroType
      Public ExtraLines() As LegendStructures.ExtraLineStructure
      Public ExtraLineAddEnds() As LegendStructures.LineAddEndsType
      Public ExtraSymbols As LegendStructures.SymbolGroupsStructure
      ''' <summary>
      ''' The gradient legend record is written last by Serialize and read last by LoadFields.
      ''' </summary>
      Public GL As ContourRenderer.GradientLegendStructure
      Public GradientRangeType As Integer
      ''' <summary>
      ''' Kept as text. LoadFields stores the raw piece without numeric parsing, and SetDefaults
      ''' fills these from the string table for the two fixed-range subtypes and with "" for
      ''' General.
      ''' </summary>
      Public GradientRangeCustomMin As String
      Public GradientRangeCustomMax As String
      Public GridLine1() As LegendStructures.Line1Type
      Public GridLine2() As LegendStructures.Line1Type
      ''' <summary>
      ''' A gradient record. SetDefaults initialises it with five, three or two colours depending on
      ''' PlotSubType.
      ''' </summary>
      Public HeatmapFill As LegendStructures.GradientStructure
      Public HeatmapTransparency As Integer
      Public ShowHeatMapFrame As Integer
      Public HeatMapFrame As LegendStructures.LineGroupsStructure
      Public Line() As LegendStructures.ActiveLineStructure
      Public Labs As LegendStructures.TitlesStructure
      Public Legend As LegendStructures.LegendType
      Public LegendBP As LegendStructures.LegendBPType
      Public Meta As LegendStructures.MetaType
      Public Metafile As System.Drawing.Imaging.Metafile
      Public MFName As String
      ''' <summary>
      ''' Fill and transparency for missing cells. SetDefaults makes the fill gray with transparency
      ''' 0, and both round-trip through the string.
      ''' </summary>
      Public MissingValueFill As LegendStructures.FillStructure
      Public MissingValueTransparency As Integer
      Public NumExtraLines As Integer
      Public NumItems As Integer
      Public NumLines As Integer
      Public NumOrder As Integer
      Public NumSyms As Integer
      Public NumSymRefs As Integer
      Public Order() As Integer
      ''' <summary>
      ''' Holds the double-dendrogram options. Most of its drawing settings, and the 32-entry Layout
      ''' block, travel in the string, but its remaining numeric fields are copied only by Clone.
      ''' </summary>
      Public Parms As DblDendroParmsStructure
      Public PlotData As LegendStructures.PlotDataType
      Public Plot As DendroBndsType
      Public NumObjects As Integer
      Public ObjOrder() As Integer
      ''' <summary>
      ''' VarScaleType and RowScaleType are copied by Clone but are neither written by Serialize nor
      ''' read by LoadFields.
      ''' </summary>
      Public VarScaleType As Integer
      Public RowScaleType As Integer
      ''' <summary>
      ''' SetDefaults reads this to pick colours and Extents, so it has to be set before SetDefaults
      ''' runs. It is not part of the serialized string.
      ''' </summary>
      Public PlotSubType As ZENDEZO.Enums._DDenSubType

      ''' <summary>
      ''' Same pattern as DendroStructure.Clone, plus D1, D2, Plot, Parms, the gradient legend and
      ''' the Heatmap fields. Metafile is again copied as a reference.
      ''' </summary>
      Friend Function Clone() As Object Implements ICloneable.Clone
        Dim tDen As New DblDendroStructure
        tDen.Version = Version
        If Axis IsNot Nothing Then
          Dim iMax As Integer = Axis.GetUpperBound(0)
          ReDim tDen.Axis(iMax)
          For i As Integer = 0 To iMax
            tDen.Axis(i) = CType(Axis(i).Clone, LegendStructures.AxisParmsType)
          Next
        End If
        tDen.D1 = CType(D1.Clone, DendroBndsType)
        tDen.D2 = CType(D2.Clone, DendroBndsType)
        ' Parms.Clone rebuilds the 4-dimensional Layout array, so the copy's text layouts are
        ' separate from the source's.
        tDen.Parms = CType(Parms.Clone, DblDendroParmsStructure)
        tDen.Extents = CType(Extents.Clone, LegendStructures.DataLimitsDblDendroType)
        If ExtraLines IsNot Nothing Then
          Dim iMax As Integer = ExtraLines.GetUpperBound(0)
          ReDim tDen.ExtraLines(iMax)
          For i As Integer = 0 To iMax
            tDen.ExtraLines(i) = CType(ExtraLines(i).Clone, LegendStructures.ExtraLineStructure)
          Next
        End If
        If ExtraLineAddEnds IsNot Nothing Then
          Dim iMax As Integer = ExtraLineAddEnds.GetUpperBound(0)
          ReDim tDen.ExtraLineAddEnds(iMax)
          For i As Integer = 0 To iMax
            tDen.ExtraLineAddEnds(i) = CType(ExtraLineAddEnds(i).Clone, LegendStructures.LineAddEndsType)
          Next
        End If
        tDen.ExtraSymbols = CType(ExtraSymbols.Clone, LegendStructures.SymbolGroupsStructure)
        tDen.GL = CType(GL.Clone, ContourRenderer.GradientLegendStructure)
        tDen.GradientRangeType = GradientRangeType
        tDen.GradientRangeCustomMin = GradientRangeCustomMin
        tDen.GradientRangeCustomMax = GradientRangeCustomMax
        tDen.ShowHeatMapFrame = ShowHeatMapFrame
        tDen.HeatMapFrame = CType(HeatMapFrame.Clone, LegendStructures.LineGroupsStructure)
        If GridLine1 IsNot Nothing Then
          Dim iMax As Integer = GridLine1.GetUpperBound(0)
          ReDim tDen.GridLine1(iMax)
          For i As Integer = 0 To iMax
            tDen.GridLine1(i) = CType(GridLine1(i).Clone, LegendStructures.Line1Type)
          Next
        End If
        If GridLine2 IsNot Nothing Then
          Dim iMax As Integer = GridLine2.GetUpperBound(0)
          ReDim tDen.GridLine2(iMax)
          For i As Integer = 0 To iMax
            tDen.GridLine2(i) = CType(GridLine2(i).Clone, LegendStructures.Line1Type)
          Next
        End If
        If Line IsNot Nothing Then
          Dim iMax As Integer = Line.GetUpperBound(0)
          ReDim tDen.Line(iMax)
          For i As Integer = 0 To iMax
            tDen.Line(i) = CType(Line(i).Clone, LegendStructures.ActiveLineStructure)
          Next
        End If
        tDen.Labs = CType(Labs.Clone, LegendStructures.TitlesStructure)
        tDen.Legend = CType(Legend.Clone, LegendStructures.LegendType)
        tDen.LegendBP = CType(LegendBP.Clone, LegendStructures.LegendBPType)
        tDen.Meta = CType(Meta.Clone, LegendStructures.MetaType)
        tDen.Metafile = Metafile
        tDen.MFName = MFName
        tDen.NumExtraLines = NumExtraLines
        tDen.NumItems = NumItems
        tDen.NumLines = NumLines
        tDen.NumOrder = NumOrder
        tDen.NumSyms = NumSyms
        tDen.NumSymRefs = NumSymRefs
        If Order IsNot Nothing Then tDen.Order = CType(Order.Clone, Integer())
        tDen.PlotData = CType(PlotData.Clone, LegendStructures.PlotDataType)
        tDen.Plot = CType(Plot.Clone, DendroBndsType)
        tDen.NumObjects = NumObjects
        If ObjOrder IsNot Nothing Then tDen.ObjOrder = CType(ObjOrder.Clone, Integer())

        'Heatmap Additions

        tDen.HeatmapFill = CType(HeatmapFill.Clone, LegendStructures.GradientStructure)
        tDen.HeatmapTransparency = HeatmapTransparency
        tDen.MissingValueFill = CType(MissingValueFill.Clone, LegendStructures.FillStructure)
        tDen.MissingValueTransparency = MissingValueTransparency
        tDen.VarScaleType = VarScaleType
        tDen.RowScaleType = RowScaleType
        tDen.PlotSubType = PlotSubType
        Return tDen
      End Function

      ''' <summary>
      ''' Starts with the subtype-dependent fill and range, then follows the sequence of
      ''' DendroStructure.SetDefaults with these differences: all four axes active with ticks and
      ''' lines off, a different Order list, Parms label layouts, and Right and Bottom references
      ''' cloned from Left and Top.
      ''' </summary>
      Friend Sub SetDefaults()

        HeatmapTransparency = 0
        ' A PlotSubType that matches no Case leaves HeatmapFill and both custom range strings
        ' untouched; the Extents Select below behaves the same way.
        Select Case PlotSubType
          Case ZENDEZO.Enums._DDenSubType.General
            ' General uses a five-colour ramp from blue to red and clears the custom range,
            ' leaving the range open.
            HeatmapFill.Initialize(Color.Blue, Color.Green, Color.Yellow, Color.Orange, Color.Red)
            GradientRangeCustomMin = ""
            GradientRangeCustomMax = ""
          ' Both fixed-range subtypes take their custom minimum and maximum text from the string
          ' table and share the same maximum entry.
          Case ZENDEZO.Enums._DDenSubType.Blue_to_Red_neg1_to_1
            HeatmapFill.Initialize(Color.Blue, Color.White, Color.Red)
            GradientRangeCustomMin = StringTable.ReadString(461979)
            GradientRangeCustomMax = StringTable.ReadString(28406)
          Case ZENDEZO.Enums._DDenSubType.White_to_Red_0_to_1
            HeatmapFill.Initialize(Color.White, Color.Red)
            GradientRangeCustomMin = StringTable.ReadString(5922)
            GradientRangeCustomMax = StringTable.ReadString(28406)
        End Select
        ' The heat-map frame is shown with a 1-unit black line, and GradientRangeType starts at 0.
        ShowHeatMapFrame = SwitchType.On
        HeatMapFrame.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Diagonal, 1, Color.Black)
        GradientRangeType = 0
        MissingValueTransparency = 0
        MissingValueFill.Reset(Color.Gray)

        Legend.ShowGroups = SwitchType.On
        Legend.Active = SwitchType.Off
        LegendBP.Active = SwitchType.Off
        PlotRenderer3.ResetAxisParams(3, Axis)
        ReDim GridLine1(1)
        ReDim GridLine2(1)

        Legend.InitializeMargins()
        Labs.Initialize()
        PlotData.AllocateArrays()
        Meta.AllocateArrays()

        ' The gradient legend is shown with a frame, a title and five labels. LoadFields later
        ' replaces this whole record from the last piece.
        With GL
          .Version = 0
          .ShowGradientLegend = SwitchType.On
          .Location = 3
          .Width = 25
          .ShowFrame = SwitchType.On
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Diagonal, 1, Color.Black)
          With .LineAddEnds
            .Active = SwitchType.Off
            .AddToStart = 0
            .AddToEnd = 0
          End With
          .ShowTitle = SwitchType.On
          .Title.InitPlainText8(1, StringTable.ReadString(567042))
          .Title.HortAlign(0) = 1
          .TitleLocation = 0
          .TitleOrientation = 0
          .ShowLabels = SwitchType.On
          .Label.InitPlainText8(1, "")
          .LabelFormat.SetDefaults(0)
          .LabelLocation = 0
          .LabelType = 0
          .LabelNumber = 5
          .LabelNumberMin = ""
          .LabelNumberMax = ""
          .LabelList = ""
          .MarginInside = 30
          .MarginOutside = 6
          .MarginTitle = 5
          .TitleRightMargin = 5
          .MarginTickLabels = 5
          .LabelRightMargin = 5
        End With

        ' General gets 6 variables with 3 clusters and 20 rows with 10 clusters; both fixed-range
        ' subtypes get 10 variables and 10 rows with 5 clusters each.
        With Extents
          .Version = 0
          Select Case PlotSubType
            Case ZENDEZO.Enums._DDenSubType.General
              .NumVars = 6
              .MaxVariableClusters = 3
              .NumRows = 20
              .MaxRowClusters = 10
            Case ZENDEZO.Enums._DDenSubType.Blue_to_Red_neg1_to_1, ZENDEZO.Enums._DDenSubType.White_to_Red_0_to_1
              .NumVars = 10
              .MaxVariableClusters = 5
              .NumRows = 10
              .MaxRowClusters = 5
          End Select
        End With

        Dim sT As String
        Dim sP As String
        ' Parms gets its own defaults before sP and sT are read. sP becomes the main title and sT
        ' the second title.
        AxisScaling2.InitDendroParms(Parms)
        sP = StringTable.ReadString(564964)
        sT = StringTable.ReadString(567049)

        PlotData.Orientation = 1
        ' Sixteen entries, but not the identity: position 11 holds 15 and positions 12 to 15 hold
        ' 11 to 14, so item 15 comes right after item 10.
        NumOrder = 15
        ReDim Order(NumOrder)
        Order(0) = 0
        Order(1) = 1
        Order(2) = 2
        Order(3) = 3
        Order(4) = 4
        Order(5) = 5
        Order(6) = 6
        Order(7) = 7
        Order(8) = 8
        Order(9) = 9
        Order(10) = 10
        Order(11) = 15
        Order(12) = 11
        Order(13) = 12
        Order(14) = 13
        Order(15) = 14

        ' 1001 entries each, as in DendroStructure. Neither Serialize nor LoadFields touches them.
        ReDim ExtraLines(1000)
        ReDim ExtraLineAddEnds(1000)

        PlotData.DataWidth = 500
        PlotData.DataHeight = 500
        PlotData.BackgroundFrame.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Diagonal, 4, Color.Black)
        PlotData.BackgroundFrameAddEnds.SetActive(0)
        PlotData.BackgroundFill.Reset(Color.White)
        PlotData.InteriorFill.Reset(Color.White)
        PlotData.BackgroundTransparency = 0
        PlotData.InteriorTransparency = 0
        PlotData.ShowBackgroundFill = SwitchType.On
        PlotData.ShowBackgroundFrame = SwitchType.Off
        PlotData.ShowInteriorFill = SwitchType.On
        NumSyms = GlobalSettings.DefaultStartIndex
        AxisHelper.InitializeSymbolGroups(1, 1, ExtraSymbols)

        PlotData.Margin(2) = 12
        PlotData.Margin(3) = 12
        ' Margin slots 0 and 1 get 30 while slots 2 and 3 get 12, unlike DendroStructure, where
        ' only slot 1 is 30.
        PlotData.Margin(0) = 30
        PlotData.Margin(1) = 30
        ' Title1(2) gets sP with first argument 1. Title2(2) gets sT with first argument 0 and the
        ' smaller plain text style.
        Labs.Title1(2).InitNormalText11(1, sP)
        Labs.Title1(2).ApplyLayoutPreset(2)
        Labs.Title2(2).InitPlainText8(0, sT)
        Labs.Title2(2).ApplyLayoutPreset(2)
        LabelSetup.ApplyDefaultTitles(Labs)

        LegendBP.Version = 0
        LegendBP.DisplayAs = 0
        LegendBP.LabColorSource = 0
        LegendBP.NumLab = 15
        ReDim LegendBP.Lab(LegendBP.NumLab)

        Dim i As Integer
        For i = 0 To LegendBP.NumLab
          With LegendBP.Lab(i)
            .TxT.InitPlainText8(1, StringTable.ReadString(565701) & i.ToString)
            .Title.InitBoldText9(1, StringTable.ReadString(97105))
            .TxT.ApplyLayoutPreset(2)
            .Title.ApplyLayoutPreset(2)
            .SymbolSize = 100
            .Width = 100
            .Show = SwitchType.On

            .CustomFont = SwitchType.Off
            .CustomSize = SwitchType.Off
            .CustomLength = SwitchType.Off
            .CustomLayout = SwitchType.Off
            .CustomTitle = SwitchType.Off
            .Length = 20
            .ShowByGroups = SwitchType.Off
            .LabelOrder = 0

            .CombiningText = StringTable.ReadString(437982)
            .ShowSymbols = SwitchType.Off
            .NewColumn = SwitchType.Off
            .ShowVertSpace = SwitchType.Off
            .VerticalSpace = 10
          End With
        Next i

        'LeGend Stuff
        Dim sStr As String
        With Legend
          .ActiveOnlyIfMultiGroups = SwitchType.On
          .NumColumns = 0
          .EntryDirection = 0
          .NumEntryOrder = 2
          ReDim .EntryOrder(.NumEntryOrder)
          For i = 0 To .NumEntryOrder
            .EntryOrder(i) = i
          Next i
          .Fill.Reset(Color.White)
          .Frame.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Diagonal, 1, Color.Black)
          .FrameAddEnds.SetActive(0)
          sStr = StringTable.ReadString(564971)
          .Label.InitBoldText9(1, sStr)
          .Label.ApplyLayoutPreset(5)
          .Label2.InitBoldText9(0, StringTable.ReadString(25166))
          .Label2.ApplyLayoutPreset(5)
          .ShiftH = 0
          .ShiftV = 0
          .Width = 200
          .Height = 200
          .Inside = SwitchType.Off
          .ShowFill = SwitchType.Off
          .ShowFrame = SwitchType.Off
          .MarginInsideBetweenColumns = 10
          .MarginInsideBetweenSymText = 7
          .MarginInside(3) = 10
          .MarginInside(0) = 10
          .MarginInside(1) = 10
          .MarginInside(2) = 10
          .Margin(3) = 20
          .Margin(0) = 20
          .Margin(1) = 20
          .Margin(2) = 20
          .SpacingAfter = 0
          .SpacingBefore = 5
          .Order = 0
          .Position = 10
          .Inside = SwitchType.Off
          .Transparency = 0
          .GLabColorSource = 0
          ' As in DendroStructure, slot 0 of GroupOrder keeps 0 and slots 1 to NumSyms hold their
          ' index; NumSyms was set just above.
          ReDim .GroupOrder(NumSyms)
          For i = 1 To NumSyms
            .GroupOrder(i) = i
          Next i
          .NumGLab = NumSyms
          ReDim .GroupLabels(.NumGLab)
          For i = 0 To .NumGLab
            PlotRenderer3.ConfigureLegendGroup(1, i, .GroupLabels(i))
          Next
          .GLabUseActualSymSize = SwitchType.On
          .VertSpacingType = 1
          .GLabSymDisplayType = 0
          .TLabColorSource = 0
          .TLabWidthSource = 0
          .NumTLab = 4
          ReDim .TextLabels(.NumTLab)
          For i = 0 To .NumTLab
            PlotRenderer3.ConfigureLegendGroup(2, i, .TextLabels(i))
          Next

          .VLabColorSource = 0
          .VLabWidthSource = 0
          .NumVLab = 1
          ReDim .ValueLabels2(.NumVLab)
          For i = 0 To .NumVLab
            PlotRenderer3.ConfigureLegendGroup(3, i, .ValueLabels2(i))
          Next
          .SLabColorSource = 0
          .SLabUseActualSymSize = SwitchType.On
          .SLabDisplayAsSquares = SwitchType.Off
          .NumSLab = 1
          ReDim .SymbolLabels(.NumSLab)
          For i = 0 To .NumSLab
            PlotRenderer3.ConfigureLegendGroup(4, i, .SymbolLabels(i))
          Next
        End With
        ' Only Line(1) is configured. Index 0 exists after the ReDim but is never used by
        ' Serialize or LoadFields.
        NumLines = 1
        ReDim Line(NumLines)
        Dim i1 As Integer
        For i1 = 1 To NumLines
          With Line(i1)
            .Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
          End With
        Next
        With GridLine1(1)
          .Active = SwitchType.Off
          .Txt = ""
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Horizontal, 1, Color.DarkBlue)
          .LineAddEnds.SetActive(1)
        End With
        With GridLine2(1)
          .Active = SwitchType.Off
          .Txt = ""
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Horizontal, 1, Color.DarkBlue)
          .LineAddEnds.SetActive(1)
        End With
        With GridLine1(0)
          .Active = SwitchType.Off
          .Txt = ""
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.DarkRed)
          .LineAddEnds.SetActive(1)
        End With
        With GridLine2(0)
          .Active = SwitchType.Off
          .Txt = ""
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.DarkRed)
          .LineAddEnds.SetActive(1)
        End With
        Meta.iExtend(0) = 0
        Meta.iExtend(1) = 0
        Meta.iExtendActive(0) = SwitchType.On
        Meta.iExtendActive(1) = SwitchType.On
        Meta.iExtend(2) = 0
        Meta.iExtend(3) = 0
        Meta.iExtendActive(2) = SwitchType.On
        Meta.iExtendActive(3) = SwitchType.On
        ' All four axes are marked active, but major and minor ticks and the axis lines are off on
        ' each of them.
        With Axis(AxisPos.Left)
          .Active = SwitchType.On
          .CrossesAxis = ""
          .TickMajor.ConfigureDefault(SwitchType.Off, 1, 6, 0, Color.Black)
          .TickMinor.ConfigureDefault(SwitchType.Off, 1, 3, 0, Color.Black)
          .Scale = 1
          .LogBaseId = 8
          .LogFormat = 0
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.Black)
          .LineAddEnds.SetActive(1)
          .Line.Active = SwitchType.Off
        End With
        With Axis(AxisPos.Right)
          .Active = SwitchType.On
          .CrossesAxis = ""
          .TickMajor.ConfigureDefault(SwitchType.Off, 1, 6, 0, Color.Black)
          .TickMinor.ConfigureDefault(SwitchType.Off, 1, 3, 0, Color.Black)
          .Scale = 1
          .LogBaseId = 8
          .LogFormat = 0
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.Black)
          .LineAddEnds.SetActive(1)
          .Line.Active = SwitchType.Off
        End With
        With Axis(AxisPos.Bottom)
          .Active = SwitchType.On
          .CrossesAxis = ""
          .TickMajor.ConfigureDefault(SwitchType.Off, 1, 6, 0, Color.Black)
          .TickMinor.ConfigureDefault(SwitchType.Off, 1, 3, 0, Color.Black)
          .Scale = 1
          .LogBaseId = 8
          .LogFormat = 0
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.Black)
          .LineAddEnds.SetActive(1)
          .Line.Active = SwitchType.Off
        End With
        With Axis(AxisPos.Top)
          .Active = SwitchType.On
          .CrossesAxis = ""
          .TickMajor.ConfigureDefault(SwitchType.Off, 1, 6, 0, Color.Black)
          .TickMinor.ConfigureDefault(SwitchType.Off, 1, 3, 0, Color.Black)
          .Scale = 1
          .LogBaseId = 8
          .LogFormat = 0
          .Line.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.Black)
          .LineAddEnds.SetActive(1)
          .Line.Active = SwitchType.Off
        End With
        ' Runs before the label texts below, which then set each axis's text, preset and rotation
        ' on top of it.
        AxisScaling2.ResetAxisLabelLayouts(Me)
        With Axis(AxisPos.Left)
          .Label.InitPlainText8(0, StringTable.ReadString(833857))
          .Label.ApplyLayoutPreset(6)
          ' Rotation is indexed by the label's own LayType, so only the slot for the current
          ' layout type is set.
          .Label.Rotation(.Label.LayType) = 0
        End With
        With Axis(AxisPos.Right)
          .Label.InitPlainText8(1, StringTable.ReadString(564971))
          .Label.ApplyLayoutPreset(8)
          ' Right's label gets rotation 3 while the other three axes get 0.
          .Label.Rotation(.Label.LayType) = 3
        End With
        With Axis(AxisPos.Bottom)
          .Label.InitPlainText8(1, StringTable.ReadString(207165))
          .Label.ApplyLayoutPreset(6)
          .Label.Rotation(.Label.LayType) = 0
        End With
        With Axis(AxisPos.Top)
          .Label.InitPlainText8(0, StringTable.ReadString(833857))
          .Label.ApplyLayoutPreset(7)
          .Label.Rotation(.Label.LayType) = 0
        End With

        ' Left reference settings start inactive. They are then copied into Right, which switches
        ' its copy on.
        With Axis(AxisPos.Left)
          .Ref.Active = SwitchType.Off
          .Ref.MajorType = 0
          .Ref.MajorList = ""
          .Ref.MajorCountIn = 5
          .Ref.MajorUnitIn = 10.0
          .Ref.MajorUnitType = 1
          .Ref.MajorList = ""
          .Ref.MinorType = 0
          .Ref.MinorCountIn = 1
          .Ref.MinorList = ""
          .Ref.ExtendMinorTicks = SwitchType.On
          .Ref.MinHold = ""
          .Ref.MaxHold = ""
          .Ref.MaxLineStr = ""
          .Ref.MaxRefPtStr = ""
          .Ref.MinLineStr = ""
          .Ref.MinRefPtStr = ""
          .Ref.Label.InitPlainText8(1, "")
          .Ref.Label.ApplyLayoutPreset(3)
          .Ref.Label.ApplyLayoutPreset(4)
          .Ref.Format.SetDefaults(0)
          .Ref.Characters = 8
          .Ref.NumRefs = 0
          ReDim .Ref.RefValue(.Ref.NumRefs)
          ReDim .Ref.RefLab(.Ref.NumRefs)
          .Ref.RefValue(0) = 0.0#
          .Ref.RefLab(0) = ""
        End With

        With Axis(AxisPos.Right)
          ' Right starts from Left's finished reference block, then gets alignment 2, rotation 90
          ' in both slots and Active on, with its label off.
          .Ref = CType(Axis(AxisPos.Left).Ref.Clone(), LegendStructures.RefStructure)
          .Ref.Label.HortAlign(0) = 2
          .Ref.Label.HortAlign(1) = 2
          .Ref.Active = SwitchType.On
          .Ref.Label.Rotation(0) = 90
          .Ref.Label.Rotation(1) = 90
          .Ref.Label.Active = SwitchType.Off
        End With

        ' Top starts inactive with alignment 0 and rotation 90 in both slots. Bottom is cloned
        ' from it further down.
        With Axis(AxisPos.Top)
          .Ref.Active = SwitchType.Off
          .Ref.MajorType = 0
          .Ref.MajorList = ""
          .Ref.MajorCountIn = 5
          .Ref.MajorUnitIn = 10.0
          .Ref.MajorUnitType = 1
          .Ref.MinorType = 1
          .Ref.MinorCountIn = 1
          .Ref.MinorList = ""
          .Ref.ExtendMinorTicks = SwitchType.On
          .Ref.MinHold = ""
          .Ref.MaxHold = ""
          .Ref.MaxLineStr = ""
          .Ref.MaxRefPtStr = ""
          .Ref.MinLineStr = ""
          .Ref.MinRefPtStr = ""
          .Ref.Label.InitPlainText8(1, "")
          .Ref.Label.ApplyLayoutPreset(4)
          .Ref.Label.ApplyLayoutPreset(3)
          .Ref.Label.HortAlign(0) = 0
          .Ref.Label.HortAlign(1) = 0
          .Ref.Label.Rotation(0) = 90
          .Ref.Label.Rotation(1) = 90
          .Ref.Format.SetDefaults(0)
          .Ref.Characters = 8
          .Ref.NumRefs = 0
          ReDim .Ref.RefValue(.Ref.NumRefs)
          ReDim .Ref.RefLab(.Ref.NumRefs)
          .Ref.RefValue(0) = 0.0#
          .Ref.RefLab(0) = ""
        End With

        ' Bounds (1,1,1,3) give 2×2×2×4 = 32 entries, the same block that Clone, LoadFields and
        ' Serialize walk.
        ReDim Parms.Layout(1, 1, 1, 3)
        ' Entries with first index 1 use margin 3 and, for the last index 0 to 3, alignment 2, 0,
        ' 0, 2 and rotation 0, 0, 90, 90. The two middle indices do not change the values.
        SetTextLineLayout(Parms.Layout(1, 0, 0, 0), 2, 0, 3)
        SetTextLineLayout(Parms.Layout(1, 0, 0, 1), 0, 0, 3)
        SetTextLineLayout(Parms.Layout(1, 0, 0, 2), 0, 90, 3)
        SetTextLineLayout(Parms.Layout(1, 0, 0, 3), 2, 90, 3)
        SetTextLineLayout(Parms.Layout(1, 0, 1, 0), 2, 0, 3)
        SetTextLineLayout(Parms.Layout(1, 0, 1, 1), 0, 0, 3)
        SetTextLineLayout(Parms.Layout(1, 0, 1, 2), 0, 90, 3)
        SetTextLineLayout(Parms.Layout(1, 0, 1, 3), 2, 90, 3)
        SetTextLineLayout(Parms.Layout(1, 1, 0, 0), 2, 0, 3)
        SetTextLineLayout(Parms.Layout(1, 1, 0, 1), 0, 0, 3)
        SetTextLineLayout(Parms.Layout(1, 1, 0, 2), 0, 90, 3)
        SetTextLineLayout(Parms.Layout(1, 1, 0, 3), 2, 90, 3)
        SetTextLineLayout(Parms.Layout(1, 1, 1, 0), 2, 0, 3)
        SetTextLineLayout(Parms.Layout(1, 1, 1, 1), 0, 0, 3)
        SetTextLineLayout(Parms.Layout(1, 1, 1, 2), 0, 90, 3)
        SetTextLineLayout(Parms.Layout(1, 1, 1, 3), 2, 90, 3)
        ' Entries with first index 0 use margin 6 and alignment 1, with rotation 0, 0, 3, 3 for
        ' the last index 0 to 3, again the same for every middle index.
        SetTextLineLayout(Parms.Layout(0, 0, 0, 0), 1, 0, 6)
        SetTextLineLayout(Parms.Layout(0, 0, 0, 1), 1, 0, 6)
        SetTextLineLayout(Parms.Layout(0, 0, 0, 2), 1, 3, 6)
        SetTextLineLayout(Parms.Layout(0, 0, 0, 3), 1, 3, 6)
        SetTextLineLayout(Parms.Layout(0, 0, 1, 0), 1, 0, 6)
        SetTextLineLayout(Parms.Layout(0, 0, 1, 1), 1, 0, 6)
        SetTextLineLayout(Parms.Layout(0, 0, 1, 2), 1, 3, 6)
        SetTextLineLayout(Parms.Layout(0, 0, 1, 3), 1, 3, 6)
        SetTextLineLayout(Parms.Layout(0, 1, 0, 0), 1, 0, 6)
        SetTextLineLayout(Parms.Layout(0, 1, 0, 1), 1, 0, 6)
        SetTextLineLayout(Parms.Layout(0, 1, 0, 2), 1, 3, 6)
        SetTextLineLayout(Parms.Layout(0, 1, 0, 3), 1, 3, 6)
        SetTextLineLayout(Parms.Layout(0, 1, 1, 0), 1, 0, 6)
        SetTextLineLayout(Parms.Layout(0, 1, 1, 1), 1, 0, 6)
        SetTextLineLayout(Parms.Layout(0, 1, 1, 2), 1, 3, 6)
        SetTextLineLayout(Parms.Layout(0, 1, 1, 3), 1, 3, 6)

        ' Placed after both the Top block and the Layout setup. Bottom inherits Top's finished
        ' reference settings, then is switched on with rotation reset to 0.
        Axis(AxisPos.Bottom).Ref = CType(Axis(AxisPos.Top).Ref.Clone(), LegendStructures.RefStructure)
        With Axis(AxisPos.Bottom)
          .Ref.Active = SwitchType.On
          .Ref.Label.Active = SwitchType.Off
          .Ref.Label.Rotation(0) = 0
          .Ref.Label.Rotation(1) = 0
        End With

        ' As in DendroStructure, only Bottom and Top draw major and minor grid lines.
        Axis(AxisPos.Left).GridMajor.SetActive(SwitchType.Off)
        Axis(AxisPos.Left).GridMinor.SetActive(SwitchType.Off)
        Axis(AxisPos.Right).GridMajor.SetActive(SwitchType.Off)
        Axis(AxisPos.Right).GridMinor.SetActive(SwitchType.Off)
        Axis(AxisPos.Bottom).GridMajor.SetActive(SwitchType.On)
        Axis(AxisPos.Bottom).GridMinor.SetActive(SwitchType.On)
        Axis(AxisPos.Top).GridMajor.SetActive(SwitchType.On)
        Axis(AxisPos.Top).GridMinor.SetActive(SwitchType.On)
      End Sub

      ''' <summary>
      ''' ByRef lets the writes land directly in the array element passed in, such as
      ''' Parms.Layout(1,0,0,2). Both slots of each two-slot array get the same value: iAlign goes
      ''' to horizontal and vertical alignment, and iMargin to the margins above and below.
      ''' </summary>
      Friend Sub SetTextLineLayout(ByRef tl As LegendStructures.TextLineStructure, ByVal iAlign As Integer, ByVal iRotation As Integer, ByVal iMargin As Integer)
        ' Allocation comes first, so the index 0 and 1 writes below always find two-slot arrays.
        AllocateTextLineArrays(tl)
        tl.HortAlign(0) = iAlign
        tl.HortAlign(1) = iAlign
        tl.VertAlign(0) = iAlign
        tl.VertAlign(1) = iAlign
        tl.Rotation(0) = iRotation
        tl.Rotation(1) = iRotation
        tl.MarginAbove(0) = iMargin
        tl.MarginAbove(1) = iMargin
        tl.MarginBelow(0) = iMargin
        tl.MarginBelow(1) = iMargin
      End Sub

      ''' <summary>
      ''' ReDim without Preserve gives each of the ten arrays two fresh slots (0 and 1) and discards
      ''' earlier contents, so locations, shifts and vertical positions reset to 0.
      ''' </summary>
      Friend Sub AllocateTextLineArrays(ByRef tl As LegendStructures.TextLineStructure)
        ReDim tl.HortAlign(1)
        ReDim tl.VertAlign(1)
        ReDim tl.Rotation(1)
        ReDim tl.LocationH(1)
        ReDim tl.LocationV(1)
        ReDim tl.MarginAbove(1)
        ReDim tl.MarginBelow(1)
        ReDim tl.ShiftH(1)
        ReDim tl.ShiftV(1)
        ReDim tl.VertPosition(1)
      End Sub

      ''' <summary>
      ''' Same scheme as DendroStructure.LoadFields with the longer double-dendrogram list. It
      ''' yields 97 fixed values plus NumLines and NumOrder+1, so 114 with the default counts, and
      ''' returns to SetDefaults when there are 10 or fewer pieces.
      ''' </summary>
      Friend Sub LoadFields(ByVal sIn As String)
        Dim sRead() As String
        Dim iLine, tNfound, j, iLeg As Integer
        Dim n, o, p, q As Integer
        sRead = New String() {StringTable.ReadString(2962)}
        tNfound = SeriesModule.SplitByString(sIn, GlobalSettings.LocalizedTextThirtySeven, sRead)
        ' With 10 or fewer pieces, SetDefaults runs, and it reads PlotSubType, which this method
        ' never sets.
        If tNfound <= 10 Then
          SetDefaults()
        Else
          j = 0
          PlotRenderer3.ResetAxisParams(3, Axis)
          ReDim GridLine1(1)
          ReDim GridLine2(1)
          Legend.InitializeMargins()
          Labs.Initialize()
          PlotData.AllocateArrays()
          Meta.AllocateArrays()
          j += 1
          Version = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          NumItems = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          NumLines = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          NumOrder = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          NumSyms = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          NumSymRefs = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Axis(AxisPos.Bottom).LoadFromString(sRead(j))
          j += 1
          Axis(AxisPos.Top).LoadFromString(sRead(j))
          j += 1
          Axis(AxisPos.Left).LoadFromString(sRead(j))
          j += 1
          Axis(AxisPos.Right).LoadFromString(sRead(j))
          j += 1
          ' DistanceDirection goes into Parms here, at the same position DendroStructure uses for
          ' Dendro.DistanceDirection.
          Parms.DistanceDirection = CInt(NumberParser2.ParseNumericText(sRead(j)))
          ' NumLines read above sizes Line, and Line(1) to Line(NumLines) are then parsed in turn.
          ReDim Line(NumLines)
          For iLine = 1 To NumLines
            j += 1
            Line(iLine).Load(sRead(j))
          Next iLine
          j += 1
          GridLine1(0).Parse(sRead(j))
          j += 1
          GridLine1(1).Parse(sRead(j))
          j += 1
          GridLine2(0).Parse(sRead(j))
          j += 1
          GridLine2(1).Parse(sRead(j))
          j += 1
          Labs.ParseFourTitles(sRead(j))
          iLeg = 3
          j += 1
          Legend.LoadLegend(iLeg, sRead(j), 17)
          j += 1
          LegendBP.LoadFromString(sRead(j))
          j += 1
          Meta.Deserialize(sRead(j))
          ' NumOrder+1 pieces follow, filling Order(0) to Order(NumOrder).
          ReDim Order(NumOrder)
          For iLine = 0 To NumOrder
            j += 1
            Order(iLine) = CInt(NumberParser2.ParseNumericText(sRead(j)))
          Next iLine
          j += 1
          PlotData.Parse(sRead(j))
          j += 1
          ExtraSymbols.Deserialize(sRead(j))
          j += 1
          ' Five Extents values: Version, NumVars, MaxVariableClusters, NumRows, MaxRowClusters.
          Extents.Version = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Extents.NumVars = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Extents.MaxVariableClusters = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Extents.NumRows = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Extents.MaxRowClusters = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.Version = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.Active = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.LineDirection = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          ' The eight Show flags come as the four Rows flags then the four Vars flags, each group
          ' in the order ClusterFill, ClusterLine, NonClusterFill, NonClusterLine.
          Parms.ShowClusterFillRows = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.ShowClusterLineRows = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.ShowNonClusterFillRows = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.ShowNonClusterLineRows = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.ShowClusterFillVars = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.ShowClusterLineVars = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.ShowNonClusterFillVars = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.ShowNonClusterLineVars = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          ' TrunkRows comes before TrunkVars, matching Serialize.
          Parms.TrunkRows = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.TrunkVars = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          ' The integer piece becomes the enum through CType, mirroring CInt in Serialize.
          Parms.LineSource = CType(CInt(NumberParser2.ParseNumericText(sRead(j))), ZENDEZO.Enums._ParentCustom)
          j += 1
          Parms.ClusterFillRows.Parse(sRead(j))
          j += 1
          Parms.ClusterLineRows.Parse(sRead(j))
          j += 1
          Parms.ClusterFillVars.Parse(sRead(j))
          j += 1
          Parms.ClusterLineVars.Parse(sRead(j))
          j += 1
          Parms.NonClusterLineRows.Parse(sRead(j))
          j += 1
          Parms.NonClusterLineAddEndsRows.Deserialize(sRead(j))
          j += 1
          Parms.NonClusterFillRows.Parse(sRead(j))
          j += 1
          Parms.NonClusterTransparencyRows = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.NonClusterLineVars.Parse(sRead(j))
          j += 1
          Parms.NonClusterLineAddEndsVars.Deserialize(sRead(j))
          j += 1
          Parms.NonClusterFillVars.Parse(sRead(j))
          j += 1
          Parms.NonClusterTransparencyVars = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          ' iLayOut is an Integer while SpaceRows and SpaceVars are parsed as Double.
          Parms.iLayOut = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.SpaceRows = CDbl(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          Parms.SpaceVars = CDbl(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          ' The Heatmap block: fill, transparency, range type, the two raw range strings,
          ' missing-value fill and transparency, frame flag and frame, nine pieces in all.
          HeatmapFill.LoadFromString(sRead(j))
          j += 1
          HeatmapTransparency = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          GradientRangeType = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          ' Stored as the raw piece, since these two fields are text.
          GradientRangeCustomMin = sRead(j)
          j += 1
          GradientRangeCustomMax = sRead(j)
          j += 1
          MissingValueFill.Parse(sRead(j))
          j += 1
          MissingValueTransparency = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          ShowHeatMapFrame = CInt(NumberParser2.ParseNumericText(sRead(j)))
          j += 1
          HeatMapFrame.Parse(sRead(j))
          ' Layout is sized to 32 entries before the loops, so every index they visit exists.
          ReDim Parms.Layout(1, 1, 1, 3)
          ' The last index q varies fastest. Entry (n,o,p,q) is number n*16 + o*8 + p*4 + q within
          ' the block, so (1,0,1,2) is number 22 counting from 0.
          For n = 0 To 1
            For o = 0 To 1
              For p = 0 To 1
                For q = 0 To 3
                  j += 1
                  Parms.Layout(n, o, p, q).Parse(sRead(j))
                Next q
              Next p
            Next o
          Next n
          j += 1
          ' The gradient legend is the final piece; with default counts it is value 114.
          GL.LoadFromString(sRead(j))
        End If
      End Sub

      ''' <summary>
      ''' Writes 97 fixed values plus one per line and NumOrder+1 order values. D1, D2, Plot,
      ''' VarScaleType, RowScaleType, PlotSubType, ExtraLines, Metafile, MFName and the unlisted
      ''' Parms fields are not written.
      ''' </summary>
      Friend Function Serialize() As String
        Dim del As String
        Dim s As String
        Dim n, o, p, q As Integer

        del = GlobalSettings.LocalizedTextThirtySeven
        s = Version.ToString
        s = s & del & NumItems.ToString
        s = s & del & NumLines.ToString
        s = s & del & NumOrder.ToString
        s = s & del & (NumSyms).ToString
        s = s & del & (NumSymRefs).ToString

        s = s & del & Axis(AxisPos.Bottom).Serialize
        s = s & del & Axis(AxisPos.Top).Serialize
        s = s & del & Axis(AxisPos.Left).Serialize
        s = s & del & Axis(AxisPos.Right).Serialize
        ' Parms.DistanceDirection sits where DendroStructure puts Dendro.DistanceDirection, right
        ' after the four axes.
        s = s & del & Parms.DistanceDirection.ToString

        For iLine As Integer = 1 To NumLines
          s = s & del & Line(iLine).Serialize
        Next iLine
        s = s & del & GridLine1(0).Serialize
        s = s & del & GridLine1(1).Serialize
        s = s & del & GridLine2(0).Serialize
        s = s & del & GridLine2(1).Serialize
        s = s & del & Labs.SerializeFourTitles
        s = s & del & Legend.ToFingerprint
        s = s & del & LegendBP.Serialize
        s = s & del & Meta.Serialize
        For ii As Integer = 0 To NumOrder
          s = s & del & Order(ii).ToString
        Next ii
        s = s & del & PlotData.ToDelimitedString
        s = s & del & (ExtraSymbols).Serialize
        s = s & del & Extents.Version.ToString
        s = s & del & Extents.NumVars.ToString
        s = s & del & Extents.MaxVariableClusters.ToString
        s = s & del & Extents.NumRows.ToString
        s = s & del & Extents.MaxRowClusters.ToString
        s = s & del & Parms.Version.ToString
        s = s & del & Parms.Active.ToString
        s = s & del & Parms.LineDirection.ToString
        s = s & del & Parms.ShowClusterFillRows.ToString
        s = s & del & Parms.ShowClusterLineRows.ToString
        s = s & del & Parms.ShowNonClusterFillRows.ToString
        s = s & del & Parms.ShowNonClusterLineRows.ToString
        s = s & del & Parms.ShowClusterFillVars.ToString
        s = s & del & Parms.ShowClusterLineVars.ToString
        s = s & del & Parms.ShowNonClusterFillVars.ToString
        s = s & del & Parms.ShowNonClusterLineVars.ToString
        s = s & del & Parms.TrunkRows.ToString
        s = s & del & Parms.TrunkVars.ToString
        ' The enum is written as its integer value.
        s = s & del & CInt(Parms.LineSource).ToString
        s = s & del & Parms.ClusterFillRows.Serialize
        s = s & del & Parms.ClusterLineRows.Serialize
        s = s & del & Parms.ClusterFillVars.Serialize
        s = s & del & Parms.ClusterLineVars.Serialize
        s = s & del & Parms.NonClusterLineRows.Serialize
        s = s & del & Parms.NonClusterLineAddEndsRows.Serialize
        s = s & del & Parms.NonClusterFillRows.Serialize
        s = s & del & Parms.NonClusterTransparencyRows.ToString
        s = s & del & Parms.NonClusterLineVars.Serialize
        s = s & del & Parms.NonClusterLineAddEndsVars.Serialize
        s = s & del & Parms.NonClusterFillVars.Serialize
        s = s & del & Parms.NonClusterTransparencyVars.ToString
        s = s & del & Parms.iLayOut.ToString
        ' SpaceRows and SpaceVars are Doubles formatted with the current culture.
        s = s & del & Parms.SpaceRows.ToString
        s = s & del & Parms.SpaceVars.ToString

        ' Heatmap values follow in the same nine-piece order that LoadFields reads.
        s = s & del & HeatmapFill.Serialize
        s = s & del & HeatmapTransparency.ToString
        s = s & del & GradientRangeType.ToString
        s = s & del & GradientRangeCustomMin.ToString
        s = s & del & GradientRangeCustomMax.ToString
        s = s & del & MissingValueFill.Serialize
        s = s & del & MissingValueTransparency.ToString
        s = s & del & ShowHeatMapFrame.ToString
        s = s & del & HeatMapFrame.Serialize
        ' Loop nesting matches LoadFields exactly. Changing the order here without changing it
        ' there would put each layout into the wrong entry.
        For n = 0 To 1
          For o = 0 To 1
            For p = 0 To 1
              For q = 0 To 3
                s = s & del & Parms.Layout(n, o, p, q).Serialize
              Next q
            Next p
          Next o
        Next n
        ' GL is written last, after all 32 layout entries.
        s = s & del & GL.Serialize

        Return s
      End Function

    End Structure

    ''' <summary>
    ''' Options for the double dendrogram, with separate Rows and Vars copies of each cluster and
    ''' non-cluster style. DblDendroStructure serializes Version, Active, DistanceDirection,
    ''' LineDirection, LineSource, the style records, Show and Trunk flags, iLayOut, SpaceRows,
    ''' SpaceVars and Layout. The gradient, data range, axis, scale, increment, tick and
    ''' label-location fields are copied only by Clone.
    ''' </summary>
    <Serializable()> Public Structure DblDendroParmsStructure
      Implements ICloneable

      Public Version As Integer
      Public Active As Integer
      Public DistanceDirection As Integer

      ''' <summary>
      ''' Rows and Vars each have their own cluster fill and line record, cloned separately.
      ''' </summary>
      Public ClusterFillRows As LegendStructures.FillGroupsStructure
      Public ClusterLineRows As LegendStructures.LineType
      Public ClusterFillVars As LegendStructures.FillGroupsStructure
      Public ClusterLineVars As LegendStructures.LineType

      Public GradientMin As Double
      Public GradientMax As Double
      Public DataMin As Double
      Public DataMax As Double
      Public HeatmapDataType As Integer

      Public HortAxis As Integer
      Public VertAxis As Integer
      Public HortDendro As Integer
      Public HortHeat As Integer
      Public VertDendro As Integer
      Public VertHeat As Integer

      Public NonClusterLineRows As LegendStructures.LineGroupsStructure
      Public NonClusterLineAddEndsRows As LegendStructures.LineAddEndsType
      Public NonClusterFillRows As LegendStructures.FillStructure
      Public NonClusterTransparencyRows As Integer

      Public NonClusterLineVars As LegendStructures.LineGroupsStructure
      Public NonClusterLineAddEndsVars As LegendStructures.LineAddEndsType
      Public NonClusterFillVars As LegendStructures.FillStructure
      Public NonClusterTransparencyVars As Integer

      ''' <summary>
      ''' Four dimensions, 2×2×2×4 wherever this module allocates it. Clone, Serialize and
      ''' LoadFields all index it up to (1,1,1,3).
      ''' </summary>
      Public Layout(,,,) As LegendStructures.TextLineStructure
      Public LineDirection As Integer
      Public LineSource As ZENDEZO.Enums._ParentCustom
      Public iLayOut As Integer
      Public SpaceRows As Double
      Public SpaceVars As Double
      Public ScaleX As Double
      Public ScaleY As Double
      Public ShowClusterFillRows As Integer
      Public ShowClusterLineRows As Integer
      Public ShowNonClusterLineRows As Integer
      Public ShowNonClusterFillRows As Integer

      Public ShowClusterFillVars As Integer
      Public ShowClusterLineVars As Integer
      Public ShowNonClusterLineVars As Integer
      Public ShowNonClusterFillVars As Integer

      Public TrunkVars As Integer
      Public TrunkRows As Integer

      Public VMinInc0 As Integer
      Public VMaxInc1 As Integer
      Public VMaxRefInc As Integer
      Public HMinInc0 As Integer
      Public HMaxInc1 As Integer
      Public HMaxRefInc As Integer
      Public VOutsideTickLength As Integer
      Public HOutsideTickLength As Integer

      Public VtDen As Integer
      Public VtHet As Integer
      Public HtDen As Integer
      Public HtHet As Integer

      Public RefLabIncHtDen As Integer
      Public RefLabIncHtHet As Integer
      Public RefLabIncVtDen As Integer
      Public RefLabIncVtHet As Integer

      Public LabelLocHtDenTop As Integer
      Public LabelLocHtHetTop As Integer
      Public LabelLocVtDenLft As Integer
      Public LabelLocVtHetLft As Integer
      Public LabelLocHtDenBot As Integer
      Public LabelLocHtHetBot As Integer
      Public LabelLocVtDenRgt As Integer
      Public LabelLocVtHetRgt As Integer

      ''' <summary>
      ''' Scalars are copied by assignment and style records through their own Clone. Layout is
      ''' rebuilt entry by entry when present and left as Nothing otherwise.
      ''' </summary>
      Friend Function Clone() As Object Implements System.ICloneable.Clone
        Dim tp As New DblDendroParmsStructure
        tp.Version = Version
        tp.Active = Active

        tp.HortAxis = HortAxis
        tp.HortDendro = HortDendro
        tp.HortHeat = HortHeat
        tp.VertAxis = VertAxis
        tp.VertDendro = VertDendro
        tp.VertHeat = VertHeat
        tp.DistanceDirection = DistanceDirection

        tp.GradientMax = GradientMax
        tp.GradientMin = GradientMin
        tp.DataMin = DataMin
        tp.DataMax = DataMax
        tp.HeatmapDataType = HeatmapDataType
        tp.ClusterFillRows = CType(ClusterFillRows.Clone(), LegendStructures.FillGroupsStructure)
        tp.ClusterLineRows = CType(ClusterLineRows.Clone(), LegendStructures.LineType)
        tp.ClusterFillVars = CType(ClusterFillVars.Clone(), LegendStructures.FillGroupsStructure)
        tp.ClusterLineVars = CType(ClusterLineVars.Clone(), LegendStructures.LineType)

        tp.NonClusterLineRows = CType(NonClusterLineRows.Clone(), LegendStructures.LineGroupsStructure)
        tp.NonClusterLineAddEndsRows = CType(NonClusterLineAddEndsRows.Clone(), LegendStructures.LineAddEndsType)
        tp.NonClusterFillRows = CType(NonClusterFillRows.Clone(), LegendStructures.FillStructure)
        tp.NonClusterTransparencyRows = NonClusterTransparencyRows

        tp.NonClusterLineVars = CType(NonClusterLineVars.Clone(), LegendStructures.LineGroupsStructure)
        tp.NonClusterLineAddEndsVars = CType(NonClusterLineAddEndsVars.Clone(), LegendStructures.LineAddEndsType)
        tp.NonClusterFillVars = CType(NonClusterFillVars.Clone(), LegendStructures.FillStructure)
        tp.NonClusterTransparencyVars = NonClusterTransparencyVars

        If Layout IsNot Nothing Then
          ' The copy is always sized 2×2×2×4 and filled for every index in that range, so the
          ' source Layout must reach at least (1,1,1,3).
          ReDim tp.Layout(1, 1, 1, 3)
          For m As Integer = 0 To 1
            For n As Integer = 0 To 1
              For p As Integer = 0 To 1
                For q As Integer = 0 To 3
                  ' Each TextLineStructure is cloned on its own, so the layouts' inner alignment
                  ' and rotation arrays are not simply shared through a copied reference.
                  tp.Layout(m, n, p, q) = CType(Layout(m, n, p, q).Clone, LegendStructures.TextLineStructure)
                Next q
              Next p
            Next n
          Next m
        End If

        tp.LineDirection = LineDirection
        tp.LineSource = LineSource
        tp.iLayOut = iLayOut
        tp.SpaceRows = SpaceRows
        tp.SpaceVars = SpaceVars
        tp.ScaleX = ScaleX
        tp.ScaleY = ScaleY

        tp.ShowClusterFillRows = ShowClusterFillRows
        tp.ShowClusterLineRows = ShowClusterLineRows
        tp.ShowNonClusterLineRows = ShowNonClusterLineRows
        tp.ShowNonClusterFillRows = ShowNonClusterFillRows

        tp.ShowClusterFillVars = ShowClusterFillVars
        tp.ShowClusterLineVars = ShowClusterLineVars
        tp.ShowNonClusterLineVars = ShowNonClusterLineVars
        tp.ShowNonClusterFillVars = ShowNonClusterFillVars

        tp.TrunkVars = TrunkVars
        tp.TrunkRows = TrunkRows
        tp.VMinInc0 = VMinInc0
        tp.VMaxInc1 = VMaxInc1
        tp.VMaxRefInc = VMaxRefInc
        tp.HMinInc0 = HMinInc0
        tp.HMaxInc1 = HMaxInc1
        tp.HMaxRefInc = HMaxRefInc
        tp.VOutsideTickLength = VOutsideTickLength
        tp.HOutsideTickLength = HOutsideTickLength

        tp.HtDen = HtDen
        tp.HtHet = HtHet
        tp.VtDen = VtDen
        tp.VtHet = VtHet

        tp.RefLabIncHtDen = RefLabIncHtDen
        tp.RefLabIncHtHet = RefLabIncHtHet
        tp.RefLabIncVtDen = RefLabIncVtDen
        tp.RefLabIncVtHet = RefLabIncVtHet
        tp.LabelLocHtDenTop = LabelLocHtDenTop
        tp.LabelLocHtHetTop = LabelLocHtHetTop
        tp.LabelLocVtDenLft = LabelLocVtDenLft
        tp.LabelLocVtHetLft = LabelLocVtHetLft
        tp.LabelLocHtDenBot = LabelLocHtDenBot
        tp.LabelLocHtHetBot = LabelLocHtHetBot
        tp.LabelLocVtDenRgt = LabelLocVtDenRgt
        tp.LabelLocVtHetRgt = LabelLocVtHetRgt

        Return tp
      End Function

    End Structure

    ''' <summary>
    ''' A plain record with no Clone and no Serializable attribute. Assigning it copies
    ''' ObservationStats as a value, but IndexList1, IndexList2 and sections stay shared with the
    ''' source, as do the arrays inside ObservationStats. ObservationStats.Clone gives that part its
    ''' own arrays.
    ''' </summary>
    Public Structure RegressionWorkspace
      Public Option1 As Integer
      Public Option2 As Integer
      Public Option3 As Integer
      Public Option4 As Integer
      Public Option5 As Integer
      Public Option6 As Integer
      Public Option7 As Integer
      Public Option8 As Integer
      Public Option9 As Integer
      Public Option10 As Integer
      Public Option11 As Integer
      Public Option12 As Integer
      Public Option13 As Integer
      Public Option14 As Integer
      Public RegressionData2 As GroupSequentialModule.PanelItem
      Public Option15 As Integer
      Public Option16 As Integer
      Public Shading As Integer
      Public Indent As Integer
      Public Option17 As Integer
      ''' <summary>
      ''' An embedded MRType, so every workspace carries that whole record by value.
      ''' </summary>
      Public ObservationStats As MRType
      Public IndexList1() As Integer
      Public Option18 As Integer
      Public sections() As Reporting2.SectionListType
      Public Option19 As Integer
      Public Option20 As Integer
      Public IndexList2() As Integer
      Public Option21 As Integer
      Public Option22 As Integer
    End Structure

    ''' <summary>
    ''' Another plain record without Clone. Assignment shares Data and Data2, and Boot can be copied
    ''' separately through BootType.Clone.
    ''' </summary>
    Public Structure AlphaResult
      Public Boot As BootType
      Public FirstGroupStats As GroupSequentialModule.MeanType
      Public ComparisonStatistics As GroupSequentialModule.MeanType
      Public Data() As Double
      Public Data2() As Double
    End Structure

    Partial Public Structure DendroPoints
      ''' <summary>
      ''' Has no Clone. The twelve fields shown here are all Integer or Double, so assigning an
      ''' instance gives a fully separate copy of them.
      ''' </summary>
      Public Start As Integer
      Public Data As Integer
      Public LeftItem As Integer
      Public RightItem As Integer
      Public Parent As Integer
      Public Level As Integer
      Public X As Double
      Public Y As Double
      Public First As Integer
      Public Last As Integer
      Public Cluster As Integer
      Public Position As Integer
    End Structure

    ''' <summary>
    ''' Plain record without Clone. Assignment copies the coordinates and integers, but StartItem
    ''' and EndItem are Object references, so both copies refer to the same items.
    ''' </summary>
    Public Structure Edge2
      Public X1 As Double
      Public Y1 As Double
      Public X2 As Double
      Public Y2 As Double
      Public StartItem As Object
      Public EndItem As Object
      Public Kind As Integer
      Public Width As Integer
      Public Group As Integer
      Public Flag As Integer
      Public Id As Integer
    End Structure

    ''' <summary>
    ''' Seventeen Double fields and no arrays or references, so plain assignment already gives an
    ''' independent copy.
    ''' </summary>
    Public Structure IterationState
      Public ExpectedA As Double
      Public ExpectedC As Double
      Public ExpectedB As Double
      Public ExpectedD As Double
      Public Theta As Double
      Public MarginAB As Double
      Public MarginCD As Double
      Public MarginAC As Double
      Public MarginBD As Double
      Public Total As Double
      Public VarInv As Double
      Public P1 As Double
      Public QuadraticCoeffX As Double
      Public InverseSquareSum As Double
      Public Gamma As Double
      Public QuadraticCoeff As Double
      Public QuadraticConst As Double
    End Structure

    ''' <summary>
    ''' Plain record without Clone. Assignment shares both the Neighbors array and the Item object
    ''' between the two copies.
    ''' </summary>
    Public Structure Vertex
      Public Number As Integer
      Public Item As Object
      Public Kind As Integer
      Public Degree As Integer
      ''' <summary>
      ''' An Integer array, so after assigning a Vertex, writes to Neighbors through either copy are
      ''' seen by both.
      ''' </summary>
      Public Neighbors() As Integer
      Public Id As Integer
      Public Weight As Double
      Public Mark As Integer
    End Structure

  End Module

End Namespace
