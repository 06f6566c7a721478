Option Strict Off
Option Explicit On

Namespace Reporting
''' <summary>
''' Every type here is a Structure, so plain assignment copies the scalar fields but leaves each
''' array field pointing at the source's array. The Clone methods give the copy arrays of its own.
''' Anything copied with "=" instead of through Clone still shares its arrays with the original.
''' </summary>
Module RegressionModule

	'common parameters

	Friend Const PlotWidthLimit As Integer = 145 'the maximum #of title lines allowed
	Friend Const PlotHeightLimit As Integer = 81 'the maximum characters in each title line

	''' <summary>
	''' This holds only numbers and strings, so Clone gives the same result as assignment. Bound
	''' arrays elsewhere are copied through it element by element.
	''' </summary>
	<Serializable()> Public Structure NLBoundType
		Implements ICloneable
		Public Lower As Double    '...	The lower bound for this parameter.
		Public Parm As String     ' ..    The label of the parameter to which this bound refers.
		Public Parm0 As String    ' ..    The original label of the parameter before any changes were made in GetFormulas.
		Public Start As Double    '...	The start value for this parameter. The start values of 0, EQZERO, and NZERO are allowed.
		Public StartFlag As Integer '    0 if no start value is specified, 1 if there is a single start value to try, 2 if the start value specifies a range of values to try as a starting value.
		Public Upper As Double    '...	The upper bound for this parameter.
		''' <summary>
		''' Friend limits direct calls to this assembly, but any caller holding the value as
		''' ICloneable can still reach it. The result is boxed and has to be unboxed with CType, as
		''' the other Clone methods here do.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone

			Dim Inst As NLBoundType

			Inst.Lower = Lower
			Inst.Parm = Parm
			Inst.Parm0 = Parm0
			Inst.Start = Start
			Inst.StartFlag = StartFlag
			Inst.Upper = Upper

			Clone = Inst

		End Function


	End Structure ' NLBound

	''' <summary>
	''' This holds only Double fields, so Clone gives the same result as assignment.
	''' </summary>
	<Serializable()> Public Structure PredValueType
		Implements ICloneable
		Public LCL As Double         ' Lower confidence limit
		Public Resid As Double       ' Residual raw or transformed depending on the plot
		Public UCL As Double         ' Upper most deviating limit
		Public Y As Double           ' Y value for raw or transformed plot
		Public Yhat As Double        ' Predicted value

		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As PredValueType

			Inst.LCL = LCL
			Inst.Resid = Resid
			Inst.UCL = UCL
			Inst.Y = Y
			Inst.Yhat = Yhat

			Clone = Inst

		End Function

	End Structure ' PredValueType

	<Serializable()> Public Structure FuncDataType
		Implements ICloneable
		Public Ellipse As Double     ' Predicted ellipse variable
		Public FVal As Double        ' Functional variable value for raw data or plot
		Public Grp As Integer        '   .Grp      The Grp this data value belongs to.
		Public LBand As Double
		Public LCL As Double         ' Lower confidence limit
		Public Loess As Double       ' Predicted loess variable
		Public LPL As Double         ' Lower most deviating limit
		Public P_V() As PredValueType ' List of structures used by CF LL3ML4P etc
		Public UBand As Double       ' Upper confidence band
		Public UCL As Double         ' Upper most deviating limit
		Public UPL As Double         ' Upper most deviating limit
		Public XVal As Double        ' X value for raw or transformed plot
		Public XTran As Double       ' Predicted X value
		Public XAlt As Double        '   .XAlt     Alternative X Plot Value.
		Public XY As Double          ' Predicted X value in terms of Y
		Public YX As Double          ' Predicted Y in terms of X
		Public YRaw As Double        ' YVal transformed with transformations replaced by original
		Public YTran As Double       ' Series of Y values for raw or transformed plot
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As FuncDataType

			Inst.Ellipse = Ellipse
			Inst.FVal = FVal
			Inst.Grp = Grp
			Inst.LBand = LBand
			Inst.LCL = LCL
			Inst.Loess = Loess
			Inst.LPL = LPL

			Dim I As Integer
			' A Nothing P_V stays Nothing. An empty array has upper bound -1, so ReDim makes an
			' empty array and the loop does not run. Otherwise the copy has the same upper bound
			' as the source.
			If Not Me.P_V Is Nothing Then
				ReDim Inst.P_V(Me.P_V.GetUpperBound(0))
				For I = 0 To Me.P_V.GetUpperBound(0)
					Inst.P_V(I) = CType(Me.P_V(I).Clone(), PredValueType)
				Next
			End If

			Inst.UBand = UBand
			Inst.UCL = UCL
			Inst.UPL = UPL
			Inst.XVal = XVal
			Inst.XTran = XTran
			Inst.XAlt = XAlt
			Inst.XY = XY
			Inst.YX = YX
			Inst.YRaw = YRaw
			Inst.YTran = YTran

			Clone = Inst

		End Function

	End Structure

	''' <summary>
	''' NumWmf is the highest index of Wmf, not its count. AllocateWmfNames(3) gives NumWmf = 3 and
	''' four entries, 0 to 3.
	''' </summary>
	<Serializable()> Public Structure WmfNameType
		Implements ICloneable
		Public IdWmf As Integer
		Public NumWmf As Integer
		Public Wmf() As WmfType
		''' <summary>
		''' ReDim without Preserve drops any existing entries and makes MaxWmf + 1 new ones; MaxWmf
		''' = 3 gives indexes 0 to 3. MaxWmf = -1 gives an empty array and the loop does not run.
		''' NumWmf is set to MaxWmf so that Clone's 0-to-NumWmf loop covers exactly this array.
		''' </summary>
		Public Sub AllocateWmfNames(ByVal MaxWmf As Integer)
			Dim WmfIndx As Integer

			NumWmf = MaxWmf
			ReDim Wmf(MaxWmf)
			For WmfIndx = 0 To MaxWmf
				Wmf(WmfIndx).NumPlots = 0
				Wmf(WmfIndx).WmfName = New String() {"", ""}
			Next WmfIndx

		End Sub

		Public Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As WmfNameType
			Dim I As Integer

			Inst.IdWmf = IdWmf
			Inst.NumWmf = NumWmf
			' The Wmf table is copied only when NumWmf is above zero. Indexes 0 through NumWmf are
			' then read, so Me.Wmf must hold at least NumWmf + 1 entries or the loop throws
			' IndexOutOfRangeException. With NumWmf at 0 or below, the copy gets no Wmf array at
			' all, whatever Me.Wmf holds.
			If Inst.NumWmf > 0 Then

				ReDim Inst.Wmf(Inst.NumWmf)
				For I = 0 To Inst.NumWmf
					Inst.Wmf(I) = CType(Me.Wmf(I).Clone(), WmfType)
				Next I

			End If

			Clone = Inst

		End Function
	End Structure

	<Serializable()> Public Structure FnPlotParmsType
		Implements ICloneable
		Public Add() As Double       ' Amount value is location shifted from raw.  For X in X = Add + Mult x, X is the raw, Add is in processing units.
		Public Alpha As Double
		Public AlphaL As Double      ' Alpha for lower confidence limit
		Public AlphaU As Double      ' Alpha for upper confidence limit
		Public Azero As Double
		Public BandPn As LegendStructures.PenType
		Public Beta() As Double      ' Array of coefficient values.
		Public CantCompute As Integer ' Flag that FnPVal cannot be performed.
		Public CLPn As LegendStructures.PenType
		Public CtotalSS As Double    ' Corrected total sum of squares
		Public CorrInv(,) As Double  ' Inverse of correlation matrix
		Public DataFillClr As Integer ' Y vs X Scatter plot Data Fill Color
		Public DataOutlineClr As Integer ' Data Outline Color
		Public DataOutlineLnWd As Integer ' Data Outline Line width
		Public DataType As Integer
		Public DerivStep As Double
		Public ElPn As LegendStructures.PenType
		Public EditInteractive As Integer ' 0 if no to interactive editing, 1 otherwise
		Public FnPn As LegendStructures.PenType

		Public FormError As String ' Error generated by the formula parser.
		Public FuncType As Integer   ' This iterator function is either 1: Variable or 2: Function (no longer used)
		Public FixedBound() As Double ' Array of indicators of fixed bound for each parameter, if any
		Public GName As String       ' Specifies grouping numeric variable
		Public Gradient() As Double
		Public GrpLabel() As String ' Group label of this data value.
		Public Indefault As Integer  ' The "Intelligent default" flag
		Public InFnLn As Integer     ' Y vs X plot - whether function line is plotted.
		Public InHlDec As Integer    ' Vol. 2 Y vs X Plot only.  The highlighted observation in the Autostep window's decimal.
		Public InHlLab As Integer ' Vol. 2 Y vs X Plot only.  The highlighted observation in the Autostep window's label.
		Public Inn() As Integer      ' Array of row indices.
		Public InnLimit As Integer
		Public InnNumerLimit As Integer ' Limit used by the Y vs. X Plot window
		Public InSp As Reporting2.ScatPlotInType ' Structure containing data for the scatter plot control.
		Public IntitleBottom1 As Integer ' True if additional title lines should be printed at the bottom of each graph
		Public IntitleBottom2 As Integer ' True if additional title lines should be printed at the bottom of each graph (page 2)
		Public IntitleTop1 As Integer ' True if extra title lines should be printed at the top of each graph (page 1)
		Public IntitleTop2 As Integer ' True if extra title lines should be printed at the top of each graph (page 2)
		Public InVlDec As Integer    ' Vol. 2 Y vs X Plot only.  The highlighted observation in the Autostep window's decimal.
		Public InVlLab As Integer ' Vol. 2 Y vs X Plot only.  The highlighted observation in the Autostep window's label.
		Public Labels As LegendStructures.LabelSubstitutesType
		Public labelfmt As String    ' The number of characters a graph's label can extend on to the page
		Public labellines As Integer ' The number of lines to allow for the label
		Public LabTranX As String    ' X-Axis label for Transformed or Predicted function plot
		Public LabTranXs() As String ' Array of X-variable strings for the transformed function plot
		Public LabTranY As String    ' Y-Axis label for Transformed or Predicted function plot
		Public LabX As String        ' X-Axis label to be applied for function plot
		Public LabXs() As String     '   .LabXs    Array of X-Variable strings.
		Public LabY As String        '   .LabY      Y-Axis label to be applied for function plot
		Public Loess As Double       ' Bandwidth for Loess
		Public LoessPn As LegendStructures.PenType
		Public LogSgm2 As Double
		Public MaxDpwr As Integer    ' The # of denominator powers of X entered in the 'Maximum # x Powers' configuration.
		Public MaxNpwr As Integer    ' The # of numerator powers of X entered in the 'Maximum # x Powers' configuration.
		Public MaxPower As Integer   ' The (user-specified) maximum power of X allowed for any term in the model.
		Public Mdl As String
		Public Mdl0 As String        ' String of the untranslated model
		Public MDPF As LegendStructures.MDPlotFtype
		Public Model As String
		Public Model0 As String      ' The un-parsed model.
		Public ModelType As Integer
		Public ModelClass As Integer ' Not used
		Public MSError As Double     ' Mean Square Error
		Public Mult() As Double      ' Multiplier used to convert from raw to transformed data in the form transformed = Add + Mult x raw, with Add in units of processing.
		Public Model1() As Integer   ' Array of model types (from ModelType).
		Public NM As Integer         ' The number of non-masked data points.
		Public NoCI As Integer       ' Flag indicating Confidence Intervals cannot be computed
		Public NumBestPlotted As Integer ' For RS, the number of "best" equations to actually plot.
		Public NumBestReported As Integer ' For RS, the number of "best" ones to report.
		Public NumDataPts As Integer ' The number of data points plotted in this plot. It is less than or equal to NumFpts.
		Public NumFpts As Integer   ' The number of values for the functional variable to plot a function at.
		Public NGrps As Integer      ' Count of groups
		Public NumNmObs As Integer  ' The count of the records that had column values that represent missing data or are outside of a given range.
		Public NumObs As Integer     ' The count of the records used in fitting the function (rows not statisticallt masked and not having column values that represent missing data ).
		Public NumParms As Integer  ' The count of the parameters in the equation being plotted or computed.
		Public NumParmsNotMasked As Integer ' 0 when no factor variables are active and no rows are masked
		Public NumPlots As Integer
		Public NumRows As Integer   ' Output rows when printing the results in CFPrint
		Public PLPn As LegendStructures.PenType
		Public PlotModel As String   ' How the plot window should format the function
		Public PlotSubtitle As String ' The formatted model that will appear on the 2nd title line when the graph's printed or copied.
		Public PlotSubType As Integer ' FnPlot
		Public PPlotIndx() As Integer ' These two arrays are of length N rows and they
		Public R2 As Double          ' Coefficient of determination
		Public RoutineSet As Integer ' The calling procedure number.
		Public Rplotindx() As Integer ' PPlotIndx contains the ordered row indices for residuals vs. X plot.
		Public RootType As Integer
		Public SdErr As Double       ' Std dev of errors (=sqrt(MSError)
		Public Sgm2 As Double
		Public ShowBand As Integer   ' The If the band is on or if it should be omitted for other reasons in the Y vs X Plot.
		Public ShowCL As Integer     ' Y vs X Plot-if center line checked for plotting
		Public ShowEllipse As Integer ' The Y vs X Plot Ellipse Flag
		Public ShowPL As Integer     ' If plotting lines (Parallel or Simultaneous) are plotted on the Y vs X Plot.
		Public ShowLoess As Integer  ' Whether the Plot types menu's Loess line options should be enabled.
		Public ShowYX As Integer     ' Y vs X Plot-If the Y vs X Function Plot's Calculate menu's "Y as a function of X" choice is checked.
		Public ShowXY As Integer     ' Y vs X Plot-if the X vs Y curve is selected
		Public ShowYandX As Integer  ' Configuration "Transformed Plots of Y and X" flag
		Public Sigma2 As Double
		Public SSError As Double     ' Sum of squares error
		Public SSReg As Double       ' Sum of Squares due to the Regression
		Public SumSquares As Double
		Public SV() As String        ' String values
		Public SymbolRadius As Integer ' The radius (in % of Form's height & width) to use when plotting the symbols
		Public SymType_Renamed As Integer ' Symbol Type use in a plot. 1 is for Linear (+, X, *). 2 is for Logistic (o).
		Public TV As Double
		Public Warning1 As String
		Public IdWmf As Integer
		Public NumWmf As Integer
		Public Wmf() As WmfType      ' Table of WMF names
		Public XLab As String        ' X-Title
		Public Xmaxflag As Integer   ' 0 = Use Data Max X, 1 = Use Custom X Max, 2 = Use Autostep, 4 = Use P.O. Xmax
		Public XMaxIn As String      ' User-specified X maximum value.
		Public Xminflag As Integer   ' 0 = Use Data Min X, 1 = Use Custom X Min, 2 = Use Autostep, 4 = Use P.O. Xmin
		Public XminIn As String      ' User-specified X minmum value.
		Public Xplotmax As Double    ' Maximum of the independent variables plotted
		Public Xplotmin As Double    ' Minimum of the independent variables plotted
		Public XRawMax As Double     ' Maximum of the raw independent variable
		Public XRawMin As Double     ' Minimum of the raw dependent variable
		Public XTranMax As Double    ' Maximum of the transformed dependent variable plotted
		Public XTranMin As Double
		Public Xtrans() As Integer   ' Xtransformation number
		Public XTransNo As Integer
		Public Xtransnos() As Integer ' The X Transformation for X Variables array.
		Public XVar As Integer       ' Column code of X column
		Public XYPn As LegendStructures.PenType
		Public YLab As String        ' Y-Title
		Public Ymaxflag As Integer   ' 0 = Use Data Max X, 1 = Use Custom Y Max, 2 = Use Autostep
		Public YMaxIn As String      ' User-specified Y maximum value.
		Public Yminflag As Integer   ' 0 = Use Data Min X, 1 = Use Custom Y Min, 2 = Use Autostep
		Public YminIn As String      ' User-specified Y minmum value.
		Public YPlotMax As Double
		Public Yplotmin As Double    ' Allowable min Y value for the plot.
		Public YRawMax As Double
		Public YRawMin As Double
		Public YTranMax As Double
		Public YTranMin As Double
		Public Ytrans() As Integer   ' Ytransformation number
		Public YTransNo As Integer
		Public YVar As Integer       ' Column code of Y column
		Public YXPn As LegendStructures.PenType
		Public Z() As Double         ' For the MPS case, when ModelClass is MultExpoBetaClass, this holds a list of #s, each of which is the IWmf value of the MCD.WmfName string that contains the X,Y points of the model's plottable function.
		Public Zlo As Double         ' Z multiplication factor for the lower confidence limit
		Public Zup As Double         ' Z multiplication factor for the upper confidence limit

		''' <summary>
		''' Same as WmfNameType.AllocateWmfNames: existing Wmf entries are dropped, MaxWmf + 1 new
		''' ones are made, and NumWmf becomes the highest index.
		''' </summary>
		Public Sub AllocateWmfNames(ByVal MaxWmf As Integer)
			Dim WmfIndx As Integer

			NumWmf = MaxWmf
			ReDim Wmf(MaxWmf)
			For WmfIndx = 0 To MaxWmf
				Wmf(WmfIndx).NumPlots = 0
				Wmf(WmfIndx).WmfName = New String() {"", ""}
			Next WmfIndx

		End Sub
		''' <summary>
		''' Inst starts with every field at its default. Any field not assigned below comes back as
		''' 0 or Nothing in the copy, so a field added to the structure needs its own line here.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As FnPlotParmsType

			' A Nothing array stays Nothing because Inst starts at its defaults. Array.Clone gives
			' a new array of the same length; for Double, Integer and String elements that is a
			' full copy, since strings cannot be changed in place.
			If Not Add Is Nothing Then
				Inst.Add = CType(Add.Clone(), Double())
			End If
			Inst.Alpha = Alpha
			Inst.AlphaL = AlphaL
			Inst.AlphaU = AlphaU
			Inst.Azero = Azero
			Inst.BandPn = CType(BandPn.Clone(), LegendStructures.PenType)
			If Not Beta Is Nothing Then
				Inst.Beta = CType(Beta.Clone(), Double())
			End If
			Inst.CantCompute = CantCompute
			Inst.CLPn = CType(CLPn.Clone(), LegendStructures.PenType)
			Inst.CtotalSS = CtotalSS
			' Array.Clone on a two-dimensional array keeps both bounds, so CorrInv keeps its rows
			' and columns in the copy.
			If Not CorrInv Is Nothing Then
				Inst.CorrInv = CType(CorrInv.Clone(), Double(,))
			End If
			Inst.DataFillClr = DataFillClr
			Inst.DataOutlineClr = DataOutlineClr
			Inst.DataOutlineLnWd = DataOutlineLnWd
			Inst.DataType = DataType
			Inst.DerivStep = DerivStep
			Inst.ElPn = CType(ElPn.Clone(), LegendStructures.PenType)
			Inst.EditInteractive = EditInteractive
			Inst.FnPn = CType(FnPn.Clone(), LegendStructures.PenType)
			Inst.FormError = FormError
			Inst.FuncType = FuncType
			If Not FixedBound Is Nothing Then
				Inst.FixedBound = CType(FixedBound.Clone(), Double())
			End If
			Inst.GName = GName
			If Not Gradient Is Nothing Then
				Inst.Gradient = CType(Gradient.Clone(), Double())
			End If
			If Not GrpLabel Is Nothing Then
				Inst.GrpLabel = CType(GrpLabel.Clone(), String())
			End If
			Inst.Indefault = Indefault
			Inst.InFnLn = InFnLn
			Inst.InHlDec = InHlDec
			Inst.InHlLab = InHlLab
			If Not Inn Is Nothing Then
				Inst.Inn = CType(Inn.Clone(), Integer())
			End If
			Inst.InnLimit = InnLimit
			Inst.InnNumerLimit = InnNumerLimit
			Inst.InSp = CType(InSp.Clone(), Reporting2.ScatPlotInType)
			Inst.IntitleBottom1 = IntitleBottom1
			Inst.IntitleBottom2 = IntitleBottom2
			Inst.IntitleTop1 = IntitleTop1
			Inst.IntitleTop2 = IntitleTop2
			Inst.InVlDec = InVlDec
			Inst.InVlLab = InVlLab
			Inst.Labels = CType(Labels.Clone(), LegendStructures.LabelSubstitutesType)
			Inst.labelfmt = labelfmt
			Inst.labellines = labellines
			Inst.LabTranX = LabTranX
			If Not LabTranXs Is Nothing Then
				Inst.LabTranXs = CType(LabTranXs.Clone(), String())
			End If
			Inst.LabTranY = LabTranY
			Inst.LabX = LabX
			If Not LabXs Is Nothing Then
				Inst.LabXs = CType(LabXs.Clone(), String())
			End If
			Inst.LabY = LabY
			Inst.Loess = Loess
			Inst.LoessPn = CType(LoessPn.Clone(), LegendStructures.PenType)
			Inst.LogSgm2 = LogSgm2
			Inst.MaxDpwr = MaxDpwr
			Inst.MaxNpwr = MaxNpwr
			Inst.MaxPower = MaxPower
			Inst.Mdl = Mdl
			Inst.Mdl0 = Mdl0
			Inst.MDPF = CType(MDPF.Clone(), LegendStructures.MDPlotFtype)
			Inst.Model = Model
			Inst.Model0 = Model0
			Inst.ModelType = ModelType
			Inst.ModelClass = ModelClass
			Inst.MSError = MSError
			If Not Mult Is Nothing Then
				Inst.Mult = CType(Mult.Clone(), Double())
			End If
			If Not Model1 Is Nothing Then
				Inst.Model1 = CType(Model1.Clone(), Integer())
			End If
			Inst.NM = NM
			Inst.NumBestPlotted = NumBestPlotted
			Inst.NumBestReported = NumBestReported
			Inst.NoCI = NoCI
			Inst.NumDataPts = NumDataPts
			Inst.NumFpts = NumFpts
			Inst.NGrps = NGrps
			Inst.NumNmObs = NumNmObs
			Inst.NumObs = NumObs
			Inst.NumParms = NumParms
			Inst.NumParmsNotMasked = NumParmsNotMasked
			Inst.NumPlots = NumPlots
			Inst.NumRows = NumRows
			Inst.PLPn = CType(PLPn.Clone(), LegendStructures.PenType)
			Inst.PlotModel = PlotModel
			Inst.PlotSubtitle = PlotSubtitle
			Inst.PlotSubType = PlotSubType
			If Not PPlotIndx Is Nothing Then
				Inst.PPlotIndx = CType(PPlotIndx.Clone(), Integer())
			End If
			Inst.R2 = R2
			Inst.RoutineSet = RoutineSet
			If Not Rplotindx Is Nothing Then
				Inst.Rplotindx = CType(Rplotindx.Clone(), Integer())
			End If
			Inst.RootType = RootType
			Inst.SdErr = SdErr
			Inst.Sgm2 = Sgm2
			Inst.ShowBand = ShowBand
			Inst.ShowCL = ShowCL
			Inst.ShowEllipse = ShowEllipse
			Inst.ShowPL = ShowPL
			Inst.ShowLoess = ShowLoess
			Inst.ShowYX = ShowYX
			Inst.ShowXY = ShowXY
			Inst.ShowYandX = ShowYandX
			Inst.Sigma2 = Sigma2
			Inst.SSError = SSError
			Inst.SSReg = SSReg
			Inst.SumSquares = SumSquares
			If Not SV Is Nothing Then
				Inst.SV = CType(SV.Clone(), String())
			End If
			Inst.SymbolRadius = SymbolRadius
			Inst.SymType_Renamed = SymType_Renamed
			Inst.TV = TV
			Inst.Warning1 = Warning1
			Inst.IdWmf = IdWmf
			Inst.NumWmf = NumWmf
			Dim I As Integer
			' Same rule as WmfNameType.Clone: Wmf is copied only when NumWmf > 0, and Me.Wmf must
			' then have an upper bound of at least NumWmf.
			If Inst.NumWmf > 0 Then

				ReDim Inst.Wmf(Inst.NumWmf)
				For I = 0 To Inst.NumWmf
					Inst.Wmf(I) = CType(Me.Wmf(I).Clone(), WmfType)
				Next I

			End If
			Inst.XLab = XLab
			Inst.Xmaxflag = Xmaxflag
			Inst.XMaxIn = XMaxIn
			Inst.Xminflag = Xminflag
			Inst.XminIn = XminIn
			Inst.Xplotmax = Xplotmax
			Inst.Xplotmin = Xplotmin
			Inst.XRawMax = XRawMax
			Inst.XRawMin = XRawMin
			Inst.XTranMax = XTranMax
			Inst.XTranMin = XTranMin
			If Not Xtrans Is Nothing Then
				Inst.Xtrans = CType(Xtrans.Clone(), Integer())
			End If
			Inst.XTransNo = XTransNo
			If Not Xtransnos Is Nothing Then
				Inst.Xtransnos = CType(Xtransnos.Clone(), Integer())
			End If
			Inst.XVar = XVar
			Inst.XYPn = CType(XYPn.Clone(), LegendStructures.PenType)
			Inst.YLab = YLab
			Inst.Ymaxflag = Ymaxflag
			Inst.YMaxIn = YMaxIn
			Inst.Yminflag = Yminflag
			Inst.YminIn = YminIn
			Inst.YPlotMax = YPlotMax
			Inst.Yplotmin = Yplotmin
			Inst.YRawMax = YRawMax
			Inst.YRawMin = YRawMin
			Inst.YTranMax = YTranMax
			Inst.YTranMin = YTranMin
			If Not Ytrans Is Nothing Then
				Inst.Ytrans = CType(Ytrans.Clone(), Integer())
			End If
			Inst.YTransNo = YTransNo
			Inst.YVar = YVar
			Inst.YXPn = CType(YXPn.Clone(), LegendStructures.PenType)
			If Not Z Is Nothing Then
				Inst.Z = CType(Z.Clone(), Double())
			End If
			Inst.Zlo = Zlo
			Inst.Zup = Zup

			Clone = Inst

		End Function

	End Structure

	''' <summary>
	''' Beta is the only array here. Clone copies it, so the history of one iteration can change
	''' without touching the source.
	''' </summary>
	<Serializable()> Public Structure CFIterType
		Implements ICloneable
		Public Beta() As Double      ' Parameter estimates at the end of each iteration
		Public SumObs As Double      ' Sum of observations.
		Public SSError As Double     ' Residual sum of squares at the end of each iteration
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As CFIterType

			If Not Beta Is Nothing Then
				Inst.Beta = CType(Beta.Clone(), Double())
			End If
			Inst.SumObs = SumObs
			Inst.SSError = SSError

			Clone = Inst

		End Function

	End Structure

	''' <summary>
	''' This holds only numbers and a string, so Clone gives the same result as assignment.
	''' </summary>
	Public Structure FormPostEntry
		Implements ICloneable
		Public Ordinal As Integer
		Public Text As String
		Public Size As Integer
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As FormPostEntry

			Inst.Ordinal = Ordinal
			Inst.Text = Text
			Inst.Size = Size

			Clone = Inst

		End Function

	End Structure

	''' <summary>
	''' This holds only scalar fields, so Clone gives the same result as assignment.
	''' CFUserType.Clone still calls it for each Post entry.
	''' </summary>
	<Serializable()> Public Structure CFParmType
		Implements ICloneable
		Public Type As Integer       ' Constant or variable
		Public Value As Double       ' Values (or number) of parameter for this type
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As CFParmType

			Inst.Type = Type
			Inst.Value = Value

			Clone = Inst

		End Function

	End Structure

	<Serializable()> Public Structure CFDataType
		Implements ICloneable
		Public Cnt As Double         ' Indicator for count model
		Public Group As Object        ' Value for group variable
		Public GroupId As Integer    ' The sequence # of the current Group (CFDataType array index).
		Public PredVal As Double     ' Predicted value - either from raw or transformed depending on plot
		Public ResidRaw As Double    ' Raw Residuals of this iteration (Y - ^Y)
		Public ResidTran As Double   ' Transformed Residuals of this iteration
		Public Row As Integer        ' Row # in data matrix
		Public Status As Integer     ' Set to one if within bounds
		Public XPwr() As Double      ' These are the names of the X variables the user selected to include in the highest order model, before any transformations.
		Public xraw As Double        ' X value for raw or transformed plot
		Public Yhat As Double        ' Predicted value on raw scale
		Public YHatTran As Double    ' Predicted value on transformed scale
		Public XTran As Double
		Public yraw As Double        ' Y value (no transformations, just original)
		Public YTran As Double       ' This observation's Y value in the transformed equation.
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As CFDataType

			Inst.Cnt = Cnt
			' Group is an Object and is assigned, not cloned, so a reference-type value held in it
			' is the same instance in both copies.
			Inst.Group = Me.Group
			Inst.GroupId = GroupId
			Inst.PredVal = PredVal
			Inst.ResidRaw = ResidRaw
			Inst.ResidTran = ResidTran
			Inst.Row = Row
			Inst.Status = Status
			If Not XPwr Is Nothing Then
				Inst.XPwr = CType(XPwr.Clone(), Double())
			End If
			Inst.xraw = xraw
			Inst.Yhat = Yhat
			Inst.YHatTran = YHatTran
			Inst.XTran = XTran
			Inst.yraw = yraw
			Inst.YTran = YTran

			Clone = Inst

		End Function


	End Structure

	<Serializable()> Public Structure CFUserType
		Implements ICloneable
		Public FormError As String   ' Error generated by the formula parser.
		Public FormStr As String     ' Full model with coefficients inserted
		Public M As Integer          ' # of independent variables
		Public NumFormVars As Integer ' Number of independent variables (for ValueType) ("Z")
		Public NumPost As Integer    ' # of post models
		Public Post() As CFParmType  ' Structure containing information on post models
		Public Value() As Double     ' Parameter values
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As CFUserType

			Inst.FormError = FormError
			Inst.FormStr = FormStr
			Inst.M = M
			Inst.NumFormVars = NumFormVars
			Inst.NumPost = NumPost

			Dim I As Integer
			' Post keeps its upper bound in the copy. NumPost is copied separately above and is
			' not checked against the array length.
			If Not Post Is Nothing Then
				ReDim Inst.Post(Post.GetUpperBound(0))
				For I = 0 To Post.GetUpperBound(0)
					Inst.Post(I) = CType(Me.Post(I).Clone(), CFParmType)
				Next I
			End If

			If Not Value Is Nothing Then
				Inst.Value = CType(Value.Clone(), Double())
			End If

			Clone = Inst

		End Function


	End Structure

	<Serializable()> Public Structure CFGroupType
		Implements ICloneable
		Public Alpha As Double
		Public Azero As Double
		Public Beta() As Double
		Public BName() As String
		Public BName0() As String
		Public Bound() As NLBoundType
		Public BT As PlotStructures.BootType        ' Bootstrap study parameters and results
		Public CantCompute As Integer ' Flag that there is a computational problem - if step size getting small etc.
		Public CI() As CFIterType
		Public Corr(,) As Double     ' Correlation matrix
		Public CorrInv(,) As Double  ' Correlation array inverse matrix
		Public D() As CFDataType
		Public DerivStep As Double
		Public FBeta() As Double
		Public FBnd() As Double
		Public FMessage As String    ' Diagnostic for current cycle
		Public FormError As String   ' Error generated by the formula parser.
		Public Grad() As Double     ' Set of derivatives of the function with respect to the coefficients
		Public Group As String       ' The formatted group containing a text description of the group variable, if any
		Public GroupId As Integer    ' Group sequence index (1 based)
		Public GroupLabel As String  ' Value (label) for group variable
		Public iter As Integer
		Public Jcb() As Double       ' Jacobian
		Public Lambda As Double
		Public LambdaDecrease As Double ' Used to compute Marquardt's lambda
		Public LambdaIncrease As Double ' Used to compute Marquardt's lambda
		Public LBnd() As Double     ' Array of lower bounds for each parameter
		Public LogSgm2 As Double
		Public Mdl As String
		Public Model As String
		Public Model0 As String      ' Copy of Model for graphics function commands
		Public MSError As Double     ' Mean square error
		Public NashPhi As Double     ' Nash Phi criterion
		Public NM As Integer
		Public NumNmObs As Integer
		Public NumObs As Integer
		Public NumParms As Integer
		Public NumParmsNM As Integer ' Number of non-masked parms
		Public R2 As Double
		Public SdErr As Double       ' Standard deviation of errors (=sqrt(MSError)
		Public Sgm2 As Double
		Public Sigma2 As Double
		Public SSCP() As Double
		Public SSCTotal As Double    ' Corrected total sum of squares
		Public SSError As Double     ' Sum of squares error
		Public SSMean As Double
		Public SSModel As Double     ' Sum of Squares Model
		Public SSReg As Double       ' Sum of Squares due to the Regression
		Public SSTotal As Double     ' Total (uncorrected) sum of squares
		Public StdErr() As Double     ' Standard error of each parameter
		Public SumCnt As Double      ' Sum of weights
		Public SumSquares As Double  ' New Sum of Squares due to the Regression
		Public SV() As Double        ' Error Variance
		Public SVFlag() As Integer   ' This array is dimensioned just like the SV array.
		Public T() As Double
		Public TV As Double
		Public U As CFUserType
		Public UBnd() As Double     ' Array of upper bounds for each parameter
		Public Warning1 As String    ' Non-fatal errors go here.
		Public YTotal As Double ' The mean of the logarithm of the independent values. The fiduicial interval (CI) for the dependent values which represent concentration or amount of substance is calculated by MMrate with this equation. CI = vmax * S.D. / K(m) * sqrt(1 /n + (1/(sum(LnX^2-(YTotal)^2))))
		Public Vmax As Double
		Public Km As Double
		Public VarKm As Double
		Public VarVmax As Double
		Public MMCnt As Double

		''' <summary>
		''' Inst starts with every field at its default. A field not copied below comes back as 0 or
		''' Nothing, so new fields need a line here.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As CFGroupType

			Inst.Alpha = Alpha
			Inst.Azero = Azero
			If Not Beta Is Nothing Then
				Inst.Beta = CType(Beta.Clone(), Double())
			End If

			If Not BName Is Nothing Then
				Inst.BName = CType(BName.Clone(), String())
			End If
			If Not BName0 Is Nothing Then
				Inst.BName0 = CType(BName0.Clone(), String())
			End If

			Dim I As Integer
			' Bound is copied element by element with the same upper bound; a Nothing Bound stays
			' Nothing and an empty one stays empty.
			If Not Bound Is Nothing Then
				ReDim Inst.Bound(Bound.GetUpperBound(0))
				For I = 0 To Bound.GetUpperBound(0)
					Inst.Bound(I) = CType(Me.Bound(I).Clone(), NLBoundType)
				Next I
			End If

			' BT gets its own copy through its Clone rather than sharing the source's.
			Inst.BT = CType(BT.Clone(), PlotStructures.BootType)
			Inst.CantCompute = CantCompute

			' The copy goes element by element so each iteration's Beta array is copied through
			' CFIterType.Clone rather than shared.
			If Not CI Is Nothing Then
				ReDim Inst.CI(CI.GetUpperBound(0))
				For I = 0 To CI.GetUpperBound(0)
					Inst.CI(I) = CType(Me.CI(I).Clone(), CFIterType)
				Next I
			End If


			If Not Corr Is Nothing Then
				Inst.Corr = CType(Corr.Clone(), Double(,))
			End If

			If Not CorrInv Is Nothing Then
				Inst.CorrInv = CType(CorrInv.Clone(), Double(,))
			End If

			' The copy goes element by element so each CFDataType.Clone also copies its XPwr
			' array. Array.Clone on D would copy the structures but leave every XPwr shared.
			If Not D Is Nothing Then
				ReDim Inst.D(D.GetUpperBound(0))
				For I = 0 To D.GetUpperBound(0)
					Inst.D(I) = CType(Me.D(I).Clone(), CFDataType)
				Next I
			End If
			Inst.DerivStep = DerivStep
			If Not FBeta Is Nothing Then
				Inst.FBeta = CType(FBeta.Clone(), Double())
			End If

			If Not FBnd Is Nothing Then
				Inst.FBnd = CType(FBnd.Clone(), Double())
			End If

			Inst.FMessage = FMessage
			Inst.FormError = FormError

			If Not Grad Is Nothing Then
				Inst.Grad = CType(Grad.Clone(), Double())
			End If

			Inst.Group = Group
			Inst.GroupId = GroupId
			Inst.GroupLabel = GroupLabel
			Inst.iter = iter

			If Not Jcb Is Nothing Then
				Inst.Jcb = CType(Jcb.Clone(), Double())
			End If
			Inst.Lambda = Lambda
			Inst.LambdaDecrease = LambdaDecrease
			Inst.LambdaIncrease = LambdaIncrease

			If Not LBnd Is Nothing Then
				Inst.LBnd = CType(LBnd.Clone(), Double())
			End If
			Inst.LogSgm2 = LogSgm2
			Inst.Mdl = Mdl
			Inst.Model = Model
			Inst.Model0 = Model0
			Inst.MSError = MSError
			Inst.NashPhi = NashPhi
			Inst.NM = NM
			Inst.NumNmObs = NumNmObs
			Inst.NumObs = NumObs
			Inst.NumParms = NumParms
			Inst.NumParmsNM = NumParmsNM
			Inst.R2 = R2
			Inst.SdErr = SdErr
			Inst.Sgm2 = Sgm2
			Inst.Sigma2 = Sigma2

			If Not SSCP Is Nothing Then
				Inst.SSCP = CType(SSCP.Clone(), Double())
			End If

			Inst.SSCTotal = SSCTotal
			Inst.SSError = SSError
			Inst.SSMean = SSMean
			Inst.SSModel = SSModel
			Inst.SSReg = SSReg
			Inst.SSTotal = SSTotal

			If Not StdErr Is Nothing Then
				Inst.StdErr = CType(StdErr.Clone(), Double())
			End If

			Inst.SumCnt = SumCnt
			Inst.SumSquares = SumSquares
			If Not SV Is Nothing Then
				Inst.SV = CType(SV.Clone(), Double())
			End If
			If Not SVFlag Is Nothing Then
				Inst.SVFlag = CType(SVFlag.Clone(), Integer())
			End If
			If Not T Is Nothing Then
				Inst.T = CType(T.Clone(), Double())
			End If
			Inst.TV = TV

			' U goes through CFUserType.Clone so its Post and Value arrays are not shared with the
			' source group.
			Inst.U = CType(U.Clone(), CFUserType)

			If Not UBnd Is Nothing Then
				Inst.UBnd = CType(UBnd.Clone(), Double())
			End If

			Inst.Warning1 = Warning1
			Inst.YTotal = YTotal
			Inst.Vmax = Vmax
			Inst.Km = Km
			Inst.VarKm = VarKm
			Inst.VarVmax = VarVmax
			Inst.MMCnt = MMCnt
			Clone = Inst

		End Function


	End Structure

	<Serializable()> Public Structure CFPeriodType
		Implements ICloneable
		Public NumWaves As Integer   ' Total # of waves (each wave has a constant, 2 or 3 parameters.
		Public Trend As Integer      ' Trend value (1 or 2)
		Public Wave() As Double      ' W_i waves
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As CFPeriodType

			Inst.Trend = Trend
			Inst.NumWaves = NumWaves

			' The copy's Wave has the source array's length. NumWaves is copied on its own and is
			' not checked against it.
			If Not Wave Is Nothing Then
				Inst.Wave = CType(Wave.Clone(), Double())
			End If

			Clone = Inst

		End Function

	End Structure

	<Serializable()> Public Structure WmfType
		Implements ICloneable
		Public Version As Integer    ' Renlevo Version code
		Public NumPlots As Integer
		Public WmfName() As String
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As WmfType


			Inst.Version = Version
			Inst.NumPlots = NumPlots
			If Not WmfName Is Nothing Then
				Inst.WmfName = CType(WmfName.Clone(), String())
			End If


			Clone = Inst

		End Function
	End Structure

	<Serializable()> Public Structure CFitType
		Implements ICloneable
		Public Version As Integer    ' Renlevo Version code
		Public Alpha As Double
		Public BetaName() As String
		Public Bias As Integer       ' This flag will return the value 1 when the user desires a bias (to force the intercept to be 0) and the value 0 otherwise.
		Public Bound() As NLBoundType
		Public BT As PlotStructures.BootType        ' Bootstrap storage structure
		Public CLAlpha As String     ' Temporary storage of alpha
		Public Corr(,) As Double     ' Correlation matrix
		Public Dbl As Integer        ' Flag that user desires double precision
		Public FormError As String   ' Error generated by the formula parser.
		Public FormStr As String     ' Full model with coefficients inserted
		Public FmtB As String        ' Alphanumeric parameters
		Public FmtBdbl As String     ' Alphanumeric BB parameters
		Public FmtPr As String       ' Alphanumeric Probs
		Public FmtPct As String      ' Percentiles
		Public FmtY As String        ' Alphanumeric Variable Y
		Public FmtX As String        ' ALphanumeric variable X (indep var)
		Public FmtSS As String       ' Alphanumeric SS Model
		Public FmtLm As String       ' Alphanumeric Lambda
		Public FmtSb As String       ' Alphanumeric Sigma
		Public FmtR2 As String       ' Alphanumeric Coefficient of determination
		Public FmtTS As String       ' Alphanumeric T Square
		Public FmtCI As String       ' Confidence Interval values
		Public FBeta() As Double     ' Array of parameter estimates from the last Newton's iteration.
		Public FPT As FnPlotParmsType
		Public FPTs As FnPlotParmsType ' Used for storing the function plot configuration values for the significance functions
		Public FVar As Integer       ' Column code of Functional variable
		Public FVarName As String
		Public FVarP As Integer      ' Cell of Functional variable
		Public FuncName() As String
		Public FuncSym() As String
		Public FuncSym0() As String
		Public GroupType As Integer
		Public GrpRows() As Integer  ' GrpRows(0) is the Model #, GrpRows(1) is the first D index for this Model, and GrpRows(2) is the last D index of this Model.
		Public GrpCnt() As Double    ' GrpCnt(Model) is the count for the Model
		Public Grps() As String      ' Group variable values
		Public GrpLabel() As String  ' Labels used to describe information for individual groups
		Public GVar As Integer       ' Column code of grouping numeric variable
		Public GVarName As String
		Public GVarP As Integer      ' Cell of grouping numeric variable
		Public Iter() As IterationState
		Public Id As Integer
		Public Iteration As Integer  ' The iteration we are going to do as set in AuxNLConstraintsGo().
		Public iP1 As Integer
		Public iP2 As Integer
		Public Jacobian() As Double
		Public LCL As Double         ' Lower most deviating limit
		Public LowerBound() As Double
		Public Lambda As Double
		Public LambdaDecrease As Double
		Public LambdaIncrease As Double
		Public MaxBetas As Integer
		Public MaxIters As Integer
		Public MaxIterLines As Integer
		Public MCIters As Integer
		Public MCActive As Integer
		Public MCBB(,,) As Double
		Public MCBBC(,,) As Double
		Public MCCount As Double
		Public MCTrouble As Double
		Public MCNXVals As Integer
		Public MCXVals() As Double
		Public MCXX(,) As Double
		Public MCXXC(,) As Double
		Public Mdl As String
		Public MdlHP As String       ' String to hold the high precision formatted model's string
		Public MeanSS As Double      ' Sum of squares due to Mean
		Public ModelNo As Integer
		Public ModelSS As Double     ' To hold the SS Model
		Public Mt As MatrixPrintHelpers.MatPrintType
		Public N As Integer          ' The Newton's Step #
		Public NumEqTests As Integer
		Public NumPercentiles As Integer
		Public NumTimes As Integer
		Public NumXs As Integer
		Public numXys As Integer
		Public NashPhi As Double
		Public NGrps As Integer
		Public NumIterLines As Integer
		Public NumObs As Integer
		Public NumVars As Integer
		Public NXVals As Integer
		Public PrecDbl As Double
		Public PredVal() As Double
		Public Percentile() As Double ' FMT Percentile Values
		Public R2 As Double
		Public ReportType As Integer
		Public ResidRaw() As Double
		Public ResidSng As Double
		Public ResidTran() As Double
		Public ResidVal As Double
		Public Row As Integer
		Public Row1 As Integer
		Public S As Double
		Public ScaleFactor As Double
		Public SdErrYhat As Double   ' Standard errors of the Yhat value.
		Public StepSize As Double
		Public SWilkProb As Double
		Public SSCP() As Double
		Public StdErr() As Double    ' Standard errors
		Public SectionCount As Integer ' The number of tables ("sections") stored in RENLEVO's one-by-one data matrix.
		Public SectionList() As Reporting2.SectionListType ' A structure that holds stuff relating to the "sections" created by the tables.
		Public ShowAOV As Integer    ' Show Analysis of variance table
		Public ShowIters As Integer  ' Show the iterations
		Public ShowNormalityTest As Integer ' Show normality tests for the residuals
		Public ShowPercentiles As Integer ' For MMrate.  Whether percentiles table should be shown.
		Public ShowIterSum As Integer ' Show iterations list
		Public ShowCorrs As Integer  ' Show the correlation matrix
		Public ShowFTest As Integer  ' For CF.Arrhenius this table shows the results of tests
		Public ShowME As Integer     ' Show maximum of error
		Public ShowMLE As Integer    ' Show maximum of likelihood
		Public ShowProbPlotRaw As Integer ' Whether a probability plots of the residuals should be shown on raw values
		Public ShowProbPlotTrans As Integer ' Whether a probability plots of the residuals should be shown on transformed scale (if any)
		Public ShowRS As Integer     ' Show the rejection sample for bayesian optimization
		Public ShowResidPlotRaw As Integer ' Whether residual plots should be shown on raw values
		Public ShowResidPlotTrans As Integer ' Whether residual plots should be shown on transformed scale (if any)
		Public ShowCumFuncPlotRaw As Integer ' Cumulative Distribution Function Rsl Plot
		Public ShowCumFuncPlotTrans As Integer ' Cumulative Distribution Function Transdformed (if any)
		Public ShowFuncPlotRaw As Integer ' For MMrate.  Whether the raw Function plot should be shown.
		Public ShowFuncPlotTrans As Integer ' For MMrate.  Whether the transformed Function plot should be shown.
		Public ShowPV As Integer     ' Shows predicted values
		Public ShowResid As Integer  ' Show the residuals table or plots
		Public ShowSearch As Integer ' Show the search points for the maximum
		Public ShowEstimation As Integer ' Show the parameter estimation pattern below the iterations
		Public ShowHighPrecision As Integer ' Shows the high precision results CF.Whether or not the high precision measurements should be printed.
		Public SkipLineAfter As Integer ' Skip a line after this table is printed
		Public StorePred As Integer  ' Flag that a prediction should be stored to a table rather than displayed
		Public T As CFPeriodType
		Public T0() As Double
		Public Time() As Double      ' Time = XVals for vs. X plot, T is the Explanatory variable (i.e.,X).
		Public TotalSS As Double     ' Total sum of squares
		Public TermName() As String  ' The beta source names for the model output's Param. Est. table's Term column.
		Public U As CFUserType       ' The user function
		Public UCL As Double         ' Upper most deviating limit
		Public UpperBound() As Double
		Public ValueLabels As Integer ' Boolean to indicate values or labels to be printed for a group variable
		Public VariableNames As Integer  ' Used Abbreviated names or source names on output
		Public Vt() As Values.ValueType
		Public IdWmf As Integer
		Public NumWmf As Integer
		Public Wmf() As WmfType
		Public WmfName() As String
		Public XVals() As Double
		Public XVar As Integer       ' Column code of First or X variable
		Public YVar As Integer       ' Column code of Dependent Variable (Y)
		Public XPwr(,) As Double     ' These are the names of the X variables the user selected to include in the highest order model, before any transformations.
		Public XRaw() As Double      ' Raw X values for one group
		Public XTran() As Double     ' Transformed X values for one group
		Public Yhat0 As Double       ' Average predicted value
		Public YRaw() As Double      ' Raw Y values for one group
		Public YTran() As Double     ' Transformed values for one group
		Public YYHat As Double

		''' <summary>
		''' Same as WmfNameType.AllocateWmfNames: existing Wmf entries are dropped, MaxWmf + 1 new
		''' ones are made, and NumWmf becomes the highest index.
		''' </summary>
		Public Sub AllocateWmfNames(ByVal MaxWmf As Integer)
			Dim WmfIndx As Integer

			NumWmf = MaxWmf
			ReDim Wmf(MaxWmf)
			For WmfIndx = 0 To MaxWmf
				Wmf(WmfIndx).NumPlots = 0
				Wmf(WmfIndx).WmfName = New String() {"", ""}
			Next WmfIndx

		End Sub
		''' <summary>
		''' Inst starts with every field at its default. A field not copied below comes back as 0 or
		''' Nothing, so new fields need a line here.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Inst As CFitType

			Inst.Version = Version
			Inst.Alpha = Alpha
			If Not BetaName Is Nothing Then
				Inst.BetaName = CType(BetaName.Clone(), String())
			End If

			If Not TermName Is Nothing Then
				Inst.TermName = CType(TermName.Clone(), String())
			End If

			If Not TermName Is Nothing Then
				Inst.TermName = CType(TermName.Clone(), String())
			End If
			If Not TermName Is Nothing Then
				Inst.TermName = CType(TermName.Clone(), String())
			End If

			Inst.Bias = Bias

			Dim I As Integer
			If Not Bound Is Nothing Then
				ReDim Inst.Bound(Bound.GetUpperBound(0))
				For I = 0 To Bound.GetUpperBound(0)
					Inst.Bound(I) = CType(Me.Bound(I).Clone(), NLBoundType)
				Next I
			End If
			Inst.BT = CType(BT.Clone(), PlotStructures.BootType)

			Inst.CLAlpha = CLAlpha
			If Not Corr Is Nothing Then
				Inst.Corr = CType(Corr.Clone(), Double(,))
			End If

			Inst.Dbl = Dbl
			Inst.FormError = FormError
			Inst.FormStr = FormStr
			Inst.FmtB = FmtB
			Inst.FmtBdbl = FmtBdbl
			Inst.FmtPr = FmtPr
			Inst.FmtPct = FmtPct
			Inst.FmtY = FmtY
			Inst.FmtX = FmtX
			Inst.FmtSS = FmtSS
			Inst.FmtLm = FmtLm
			Inst.FmtSb = FmtSb
			Inst.FmtR2 = FmtR2
			Inst.FmtTS = FmtTS
			Inst.FmtCI = FmtCI
			' FPT and FPTs each get a separate copy through FnPlotParmsType.Clone, which follows
			' the NumWmf rule for their own Wmf tables.
			Inst.FPT = CType(FPT.Clone(), FnPlotParmsType)
			Inst.FPTs = CType(FPTs.Clone(), FnPlotParmsType)
			Inst.FVar = FVar
			Inst.FVarName = FVarName
			Inst.FVarP = FVarP
			If Not FuncName Is Nothing Then
				Inst.FuncName = CType(FuncName.Clone(), String())
			End If
			If Not FuncSym Is Nothing Then
				Inst.FuncSym = CType(FuncSym.Clone(), String())
			End If
			If Not FuncSym0 Is Nothing Then
				Inst.FuncSym0 = CType(FuncSym0.Clone(), String())
			End If
			If Not FBeta Is Nothing Then
				Inst.FBeta = CType(FBeta.Clone(), Double())
			End If

			Inst.GroupType = GroupType
			If Not GrpRows Is Nothing Then
				Inst.GrpRows = CType(GrpRows.Clone(), Integer())
			End If
			If Not GrpCnt Is Nothing Then
				Inst.GrpCnt = CType(GrpCnt.Clone(), Double())
			End If
			If Not Grps Is Nothing Then
				Inst.Grps = CType(Grps.Clone(), String())
			End If
			If Not GrpLabel Is Nothing Then
				Inst.GrpLabel = CType(GrpLabel.Clone(), String())
			End If
			Inst.GVar = GVar
			Inst.GVarName = GVarName
			Inst.GVarP = GVarP

			' Array.Clone copies each IterationState by value, so its scalar fields are
			' independent. Each element's Values array, however, is the same array in both the
			' source and the copy.
			If Not Iter Is Nothing Then
				Inst.Iter = CType(Iter.Clone(), IterationState())
			End If
			Inst.Id = Id
			Inst.Iteration = Iteration
			Inst.iP1 = iP1
			Inst.iP2 = iP2

			If Not Jacobian Is Nothing Then
				Inst.Jacobian = CType(Jacobian.Clone(), Double())
			End If

			If Not LowerBound Is Nothing Then
				Inst.LowerBound = CType(LowerBound.Clone(), Double())
			End If
			Inst.LCL = LCL
			Inst.Lambda = Lambda
			Inst.LambdaDecrease = LambdaDecrease
			Inst.LambdaIncrease = LambdaIncrease
			Inst.MaxBetas = MaxBetas
			Inst.MaxIters = MaxIters
			Inst.MaxIterLines = MaxIterLines
			Inst.NumIterLines = NumIterLines
			Inst.MCIters = MCIters
			Inst.MCActive = MCActive

			If Not MCBB Is Nothing Then
				Inst.MCBB = CType(MCBB.Clone(), Double(,,))
			End If

			If Not MCBBC Is Nothing Then
				Inst.MCBBC = CType(MCBBC.Clone(), Double(,,))
			End If

			Inst.MCCount = MCCount
			Inst.MCTrouble = MCTrouble
			Inst.MCNXVals = MCNXVals
			Inst.Mdl = Mdl
			Inst.MdlHP = MdlHP
			Inst.MeanSS = MeanSS
			Inst.ModelNo = ModelNo
			Inst.ModelSS = ModelSS

			If Not MCXVals Is Nothing Then
				Inst.MCXVals = CType(MCXVals.Clone(), Double())
			End If
			If Not MCXX Is Nothing Then
				Inst.MCXX = CType(MCXX.Clone(), Double(,))
			End If
			If Not MCXXC Is Nothing Then
				Inst.MCXXC = CType(MCXXC.Clone(), Double(,))
			End If

			Inst.Mt = CType(Mt.Clone(), MatrixPrintHelpers.MatPrintType)
			Inst.NashPhi = NashPhi
			Inst.NGrps = NGrps
			Inst.NumVars = NumVars
			Inst.NumObs = NumObs
			Inst.NumPercentiles = NumPercentiles
			Inst.NumTimes = NumTimes
			Inst.NXVals = NXVals
			Inst.N = N
			Inst.NumEqTests = NumEqTests
			Inst.NumXs = NumXs
			Inst.numXys = numXys
			Inst.PrecDbl = PrecDbl

			If Not PredVal Is Nothing Then
				Inst.PredVal = CType(PredVal.Clone(), Double())
			End If
			If Not Percentile Is Nothing Then
				Inst.Percentile = CType(Percentile.Clone(), Double())
			End If
			Inst.R2 = R2
			Inst.ReportType = ReportType
			Inst.ResidSng = ResidSng
			Inst.ResidVal = ResidVal
			Inst.Row = Row
			Inst.Row1 = Row1

			If Not ResidRaw Is Nothing Then
				Inst.ResidRaw = CType(ResidRaw.Clone(), Double())
			End If
			If Not ResidTran Is Nothing Then
				Inst.ResidTran = CType(ResidTran.Clone(), Double())
			End If
			Inst.S = S
			Inst.ScaleFactor = ScaleFactor
			Inst.SdErrYhat = SdErrYhat
			Inst.StepSize = StepSize
			Inst.SWilkProb = SWilkProb
			If Not SSCP Is Nothing Then
				Inst.SSCP = CType(SSCP.Clone(), Double())
			End If

			If Not StdErr Is Nothing Then
				Inst.StdErr = CType(StdErr.Clone(), Double())
			End If

			Inst.SectionCount = SectionCount
			' SectionList is copied element by element with the same upper bound; a Nothing
			' SectionList stays Nothing.
			If Not SectionList Is Nothing Then
				ReDim Inst.SectionList(SectionList.GetUpperBound(0))
				For I = 0 To SectionList.GetUpperBound(0)
					Inst.SectionList(I) = CType(Me.SectionList(I).Clone(), Reporting2.SectionListType)
				Next I
			End If

			Inst.ShowAOV = ShowAOV
			Inst.ShowIters = ShowIters
			Inst.ShowPercentiles = ShowPercentiles
			Inst.ShowNormalityTest = ShowNormalityTest
			Inst.ShowIters = ShowIters
			Inst.ShowIterSum = ShowIterSum
			Inst.ShowCorrs = ShowCorrs
			Inst.ShowFTest = ShowFTest
			Inst.ShowME = ShowME
			Inst.ShowMLE = ShowMLE
			Inst.ShowProbPlotRaw = ShowProbPlotRaw
			Inst.ShowProbPlotTrans = ShowProbPlotTrans
			Inst.ShowRS = ShowRS
			Inst.ShowResidPlotRaw = ShowResidPlotRaw
			Inst.ShowResidPlotTrans = ShowResidPlotTrans
			Inst.ShowCumFuncPlotRaw = ShowCumFuncPlotRaw
			Inst.ShowCumFuncPlotTrans = ShowCumFuncPlotTrans
			Inst.ShowFuncPlotRaw = ShowFuncPlotRaw
			Inst.ShowFuncPlotTrans = ShowFuncPlotTrans
			Inst.ShowPV = ShowPV
			Inst.ShowResid = ShowResid
			Inst.ShowSearch = ShowSearch
			Inst.ShowEstimation = ShowEstimation
			Inst.ShowHighPrecision = ShowHighPrecision
			Inst.SkipLineAfter = SkipLineAfter
			Inst.StorePred = StorePred
			Inst.T = CType(T.Clone(), CFPeriodType)

			If Not Time Is Nothing Then
				Inst.Time = CType(Time.Clone(), Double())
			End If
			If Not T0 Is Nothing Then
				Inst.T0 = CType(T0.Clone(), Double())
			End If
			Inst.TotalSS = TotalSS

			' U goes through CFUserType.Clone so its Post and Value arrays are not shared with the
			' source.
			Inst.U = CType(U.Clone(), CFUserType)

			Inst.UCL = UCL

			If Not UpperBound Is Nothing Then
				Inst.UpperBound = CType(UpperBound.Clone(), Double())
			End If
			Inst.ValueLabels = ValueLabels
			Inst.VariableNames = VariableNames

			' Vt is copied element by element with the same upper bound; a Nothing Vt stays
			' Nothing.
			If Not Vt Is Nothing Then
				ReDim Inst.Vt(Vt.GetUpperBound(0))
				For I = 0 To Vt.GetUpperBound(0)
					Inst.Vt(I) = CType(Me.Vt(I).Clone(), Values.ValueType)
				Next I
			End If

			' This top-level WmfName array is separate from the WmfName array inside each Wmf
			' entry; both are copied.
			If Not WmfName Is Nothing Then
				Inst.WmfName = CType(WmfName.Clone(), String())
			End If
			Inst.IdWmf = IdWmf
			Inst.NumWmf = NumWmf
			' Same rule as WmfNameType.Clone: Wmf is copied only when NumWmf > 0, and Me.Wmf must
			' then have an upper bound of at least NumWmf.
			If Inst.NumWmf > 0 Then

				ReDim Inst.Wmf(Inst.NumWmf)
				For I = 0 To Inst.NumWmf
					Inst.Wmf(I) = CType(Me.Wmf(I).Clone(), WmfType)
				Next I

			End If

			If Not XVals Is Nothing Then
				Inst.XVals = CType(XVals.Clone(), Double())
			End If
			Inst.XVar = XVar
			Inst.YVar = YVar
			Inst.Yhat0 = Yhat0
			Inst.YYHat = YYHat
			If Not XPwr Is Nothing Then
				Inst.XPwr = CType(XPwr.Clone(), Double(,))
			End If
			If Not XRaw Is Nothing Then
				Inst.XRaw = CType(XRaw.Clone(), Double())
			End If
			If Not XTran Is Nothing Then
				Inst.XTran = CType(XTran.Clone(), Double())
			End If
			If Not YRaw Is Nothing Then
				Inst.YRaw = CType(YRaw.Clone(), Double())
			End If
			If Not YTran Is Nothing Then
				Inst.YTran = CType(YTran.Clone(), Double())
			End If

			Clone = Inst

		End Function

	End Structure

	''' <summary>
	''' This holds only Double fields, so plain assignment already gives a fully independent copy.
	''' </summary>
	Partial Public Structure AxisSettings
		Public Value01 As Double
		Public Value02 As Double
		Public Value03 As Double
		Public Value04 As Double
		Public Value05 As Double
		Public Value06 As Double
		Public Value07 As Double
		Public Value08 As Double
		Public Value09 As Double
		Public Value10 As Double
	End Structure
	''' <summary>
	''' Assignment copies Minimum, Maximum and Label independently, but Points still refers to the
	''' same array.
	''' </summary>
	Partial Public Structure Segment
		Public Points() As MomentAccumulator
		Public Minimum As MomentAccumulator
		Public Maximum As MomentAccumulator
		Public Label As String
	End Structure
	''' <summary>
	''' This holds only Double fields, so plain assignment already gives a fully independent copy.
	''' </summary>
	Partial Public Structure MomentAccumulator
		Public Value01 As Double
		Public Value02 As Double
		Public Value03 As Double
		Public Value04 As Double
		Public Value05 As Double
		Public Value06 As Double
		Public Value07 As Double
		Public Value08 As Double
		Public Value09 As Double
		Public Value10 As Double
		Public Value11 As Double
		Public Value12 As Double
		Public Value13 As Double
		Public Value14 As Double
		Public Value15 As Double
	End Structure
	''' <summary>
	''' This has no Clone of its own. Assigning it copies Label and the numbers, but Values still
	''' refers to the same array.
	''' </summary>
	Public Structure IterationState
		Public Label As String
		Public Iteration2 As Integer
		Public [Step] As Integer
		Public Lambda3 As Double
		Public [Error] As Double
		Public Values() As Double
		Public Flag As Integer
	End Structure
	''' <summary>
	''' This holds only scalar fields, so plain assignment gives a fully independent copy.
	''' </summary>
	Public Structure Observation
		Public Kind As Integer
		Public MinimumValue As Double
		Public MaximumValue As Double
		Public LowerBound3 As Double
		Public UpperBound3 As Double
		Public Count As Integer
	End Structure

End Module

End Namespace
