Namespace Reporting
    ''' <summary>
    ''' The program's registry of its windows. Forms hands out the one instance of each form the
    ''' way My.Forms does: created on first use, and created again after it was disposed. The data
    ''' window is the one the code set through SetGrdForm, else the default GrdFrm.
    ''' </summary>
    Friend NotInheritable Class AppHost

        Public Shared ReadOnly Forms As New FormFactory()

        ''' <summary>The same registry, reached from the data window's helpers.</summary>
        Public Shared ReadOnly Property ActiveDataFactory() As FormFactory
            Get
                Return Forms
            End Get
        End Property

        Public Shared ReadOnly Property Computer() As Microsoft.VisualBasic.Devices.Computer
            Get
                Return My.Computer
            End Get
        End Property

        Public Shared ReadOnly Property Application() As My.MyApplication
            Get
                Return My.Application
            End Get
        End Property

        Public NotInheritable Class FormFactory

            Private _grdForm As ZENDEZO.GrdFrm

            Public Function GetGrdForm() As ZENDEZO.GrdFrm
                If _grdForm Is Nothing OrElse _grdForm.IsDisposed Then
                    _grdForm = My.Forms.GrdFrm
                End If
                Return _grdForm
            End Function

            Public Sub SetGrdForm(ByVal value As ZENDEZO.GrdFrm)
                _grdForm = value
            End Sub

            ''' <summary>The data window: callers use its sheet, flags and members.</summary>
            Public Function GetActiveForm() As ZENDEZO.GrdFrm
                Return GetGrdForm()
            End Function

            Public ReadOnly Property GrdForm() As ZENDEZO.GrdFrm
                Get
                    Return GetGrdForm()
                End Get
            End Property

            Public Function GetDataWindow() As ZENDEZO.GrdFrm
                Return GetGrdForm()
            End Function

            Public Function GetActiveData() As ZENDEZO.GrdFrm
                Return GetGrdForm()
            End Function

            Public Function GetDataLoader() As ZENDEZO.GrdFrm
                Return GetGrdForm()
            End Function

            Public Function GetVariableManager() As ZENDEZO.GrdFrm
                Return GetGrdForm()
            End Function

            Public Function GetVariablesForm() As ZENDEZO.GrdFrm
                Return GetGrdForm()
            End Function

            ' Forms of the first commit, each handed on to My.Forms.
            Public Function GetBAPlotFrm() As ZENDEZO.BAPlotFrm
                Return My.Forms.BAPlotFrm
            End Function

            Public Function GetBarChart3DFrm() As ZENDEZO.BarChart3DFrm
                Return My.Forms.BarChart3DFrm
            End Function

            Public Function GetBarChartFrm() As ZENDEZO.BarChartFrm
                Return My.Forms.BarChartFrm
            End Function

            Public Function GetBoxPlotFrm() As ZENDEZO.BoxPlotFrm
                Return My.Forms.BoxPlotFrm
            End Function

            Public Function GetCFPlotFrm() As ZENDEZO.CFPlotFrm
                Return My.Forms.CFPlotFrm
            End Function

            Public Function GetContourPlotFrm() As ZENDEZO.ContourPlotFrm
                Return My.Forms.ContourPlotFrm
            End Function

            Public Function GetDblDendroFrm() As ZENDEZO.DblDendroFrm
                Return My.Forms.DblDendroFrm
            End Function

            Public Function GetDemingRegPlotFrm() As ZENDEZO.DemingRegPlotFrm
                Return My.Forms.DemingRegPlotFrm
            End Function

            Public Function GetDendroFrm() As ZENDEZO.DendroFrm
                Return My.Forms.DendroFrm
            End Function

            Public Function GetFillFormatFrm() As ZENDEZO.FillFormatFrm
                Return My.Forms.FillFormatFrm
            End Function

            Public Function GetForestPlotForm() As ZENDEZO.ForestPlotFrm
                Return My.Forms.ForestPlotFrm
            End Function

            Public Function GetGettingStartedForm() As ZENDEZO.GettingStartedFrm
                Return My.Forms.GettingStartedFrm
            End Function

            Public Function GetHistogramFrm() As ZENDEZO.HistogramFrm
                Return My.Forms.HistogramFrm
            End Function

            Public Function GetKMPlotForm() As ZENDEZO.KMPlotFrm
                Return My.Forms.KMPlotFrm
            End Function

            Public Function GetKMPlotFrm() As ZENDEZO.KMPlotFrm
                Return My.Forms.KMPlotFrm
            End Function

            Public Function GetLineDefaultStyle3DForm() As ZENDEZO.LineDefaultStyle3DFrm
                Return My.Forms.LineDefaultStyle3DFrm
            End Function

            Public Function GetLineFormatForm1() As ZENDEZO.LineFormatFrm1
                Return My.Forms.LineFormatFrm1
            End Function

            Public Function GetMetaDisplay3DForm() As ZENDEZO.MetaDisplay3DFrm
                Return My.Forms.MetaDisplay3DFrm
            End Function

            Public Function GetMetaDisplay3DFrm() As ZENDEZO.MetaDisplay3DFrm
                Return My.Forms.MetaDisplay3DFrm
            End Function

            Public Function GetMosaicPlotFrm() As ZENDEZO.MosaicPlotFrm
                Return My.Forms.MosaicPlotFrm
            End Function

            Public Function GetOptionsForm() As ZENDEZO.OptionsFrm
                Return My.Forms.OptionsFrm
            End Function

            Public Sub SetOptionsForm(ByVal value As ZENDEZO.OptionsFrm)
                My.Forms.OptionsFrm = value
            End Sub

            Public Function GetPanelForm() As ZENDEZO.PanelFrm
                Return My.Forms.PanelFrm
            End Function

            Public Function GetParetoFrm() As ZENDEZO.ParetoFrm
                Return My.Forms.ParetoFrm
            End Function

            Public Function GetPieChartFrm() As ZENDEZO.PieChartFrm
                Return My.Forms.PieChartFrm
            End Function

            Public Function GetProbPlotFrm() As ZENDEZO.ProbPlotFrm
                Return My.Forms.ProbPlotFrm
            End Function

            Public Function GetQCPlotFrm() As ZENDEZO.QCPlotFrm
                Return My.Forms.QCPlotFrm
            End Function

            Public Function GetRosePlotFrm() As ZENDEZO.RosePlotFrm
                Return My.Forms.RosePlotFrm
            End Function

            Public Function GetScatterPlotForm() As ZENDEZO.ScatterPlotFrm1
                Return My.Forms.ScatterPlotFrm1
            End Function

            Public Function GetScatterPlotFrm1() As ZENDEZO.ScatterPlotFrm1
                Return My.Forms.ScatterPlotFrm1
            End Function

            Public Function GetScatterPlotErrorForm() As ZENDEZO.ScatterPlotErrorFrm
                Return My.Forms.ScatterPlotErrorFrm
            End Function

            Public Function GetScatterPlotErrorFrm() As ZENDEZO.ScatterPlotErrorFrm
                Return My.Forms.ScatterPlotErrorFrm
            End Function

            Public Function GetSurfacePlot3DFrm() As ZENDEZO.SurfacePlot3DFrm
                Return My.Forms.SurfacePlot3DFrm
            End Function

            Public Function GetSymbolForm() As ZENDEZO.SymbolFrm
                Return My.Forms.SymbolFrm
            End Function

            Public Function GetSymbolFrm() As ZENDEZO.SymbolFrm
                Return My.Forms.SymbolFrm
            End Function

            Public Sub SetSymbolForm(ByVal value As ZENDEZO.SymbolFrm)
                My.Forms.SymbolFrm = value
            End Sub

            Public Function GetSymbolFormatFrm() As ZENDEZO.SymbolFormatFrm
                Return My.Forms.SymbolFormatFrm
            End Function

            Public Function GetTextLayout3DForm() As ZENDEZO.TextLayout3DFrm
                Return My.Forms.TextLayout3DFrm
            End Function

            Public Function GetValuesForm() As ZENDEZO.ValuesFrm
                Return My.Forms.ValuesFrm
            End Function

            Public Function GetViolinPlotFrm() As ZENDEZO.ViolinPlotFrm
                Return My.Forms.ViolinPlotFrm
            End Function

            Public Function GetSpreadFindReplaceForm() As ZENDEZO.SpreadFindReplaceFrm
                Return My.Forms.SpreadFindReplaceFrm
            End Function

            Public Function GetSpreadFillDataForm() As ZENDEZO.SpreadFillDataFrm
                Return My.Forms.SpreadFillDataFrm
            End Function

            Public Function GetSpreadStackDataForm() As ZENDEZO.SpreadStackDataFrm
                Return My.Forms.SpreadStackDataFrm
            End Function

            Public Function GetSpreadUnStackDataForm() As ZENDEZO.SpreadUnStackDataFrm
                Return My.Forms.SpreadUnStackDataFrm
            End Function

            Public Function GetDataEntryToolForm() As ZENDEZO.DataEntryToolFrm
                Return My.Forms.DataEntryToolFrm
            End Function

            Public Function GetDataEntryForm() As ZENDEZO.DataEntryToolFrm
                Return My.Forms.DataEntryToolFrm
            End Function

            Public Function GetOddsRatioForm() As ZENDEZO.OddsRatioFrm
                Return My.Forms.OddsRatioFrm
            End Function

            Public Function GetSurviveForm() As ZENDEZO.SurviveFrm
                Return My.Forms.SurviveFrm
            End Function

            Public Function GetNoteForm() As ZENDEZO.ValueOrderFrm
                Return My.Forms.ValueOrderFrm
            End Function

            Public Function GetDatabase() As ZENDEZO.NoteFrm
                Return My.Forms.NoteFrm
            End Function

            Public Function GetBAPlotForm() As ZENDEZO.BAPlotFrm
                Return My.Forms.BAPlotFrm
            End Function

            Public Function GetBarChart3DForm() As ZENDEZO.BarChart3DFrm
                Return My.Forms.BarChart3DFrm
            End Function

            Public Function GetBarChartForm() As ZENDEZO.BarChartFrm
                Return My.Forms.BarChartFrm
            End Function

            Public Function GetBoxPlotForm() As ZENDEZO.BoxPlotFrm
                Return My.Forms.BoxPlotFrm
            End Function

            Public Function GetCFPlotForm() As ZENDEZO.CFPlotFrm
                Return My.Forms.CFPlotFrm
            End Function

            Public Function GetContourPlotForm() As ZENDEZO.ContourPlotFrm
                Return My.Forms.ContourPlotFrm
            End Function

            Public Function GetDemingRegPlotForm() As ZENDEZO.DemingRegPlotFrm
                Return My.Forms.DemingRegPlotFrm
            End Function

            Public Function GetDendroForm() As ZENDEZO.DendroFrm
                Return My.Forms.DendroFrm
            End Function

            Public Function GetHistogramForm() As ZENDEZO.HistogramFrm
                Return My.Forms.HistogramFrm
            End Function

            Public Function GetMosaicPlotForm() As ZENDEZO.MosaicPlotFrm
                Return My.Forms.MosaicPlotFrm
            End Function

            Public Function GetParetoForm() As ZENDEZO.ParetoFrm
                Return My.Forms.ParetoFrm
            End Function

            Public Function GetPieChartForm() As ZENDEZO.PieChartFrm
                Return My.Forms.PieChartFrm
            End Function

            Public Function GetProbPlotForm() As ZENDEZO.ProbPlotFrm
                Return My.Forms.ProbPlotFrm
            End Function

            Public Function GetQCPlotForm() As ZENDEZO.QCPlotFrm
                Return My.Forms.QCPlotFrm
            End Function

            Public Function GetRosePlotForm() As ZENDEZO.RosePlotFrm
                Return My.Forms.RosePlotFrm
            End Function

            Public Function GetScatterPlot3DForm() As ZENDEZO.ScatterPlot3DFrm
                Return My.Forms.ScatterPlot3DFrm
            End Function

            Public Function GetSurfacePlot3DForm() As ZENDEZO.SurfacePlot3DFrm
                Return My.Forms.SurfacePlot3DFrm
            End Function

            Public Function GetSymbol3DForm() As ZENDEZO.Symbol3DFrm
                Return My.Forms.Symbol3DFrm
            End Function

            Public Function GetViolinPlotForm() As ZENDEZO.ViolinPlotFrm
                Return My.Forms.ViolinPlotFrm
            End Function

            Public ReadOnly Property BAPlotFrm() As ZENDEZO.BAPlotFrm
                Get
                    Return My.Forms.BAPlotFrm
                End Get
            End Property

            Public ReadOnly Property BarChart3DFrm() As ZENDEZO.BarChart3DFrm
                Get
                    Return My.Forms.BarChart3DFrm
                End Get
            End Property

            Public ReadOnly Property BarChartFrm() As ZENDEZO.BarChartFrm
                Get
                    Return My.Forms.BarChartFrm
                End Get
            End Property

            Public ReadOnly Property BoxPlotFrm() As ZENDEZO.BoxPlotFrm
                Get
                    Return My.Forms.BoxPlotFrm
                End Get
            End Property

            Public ReadOnly Property CFPlotFrm() As ZENDEZO.CFPlotFrm
                Get
                    Return My.Forms.CFPlotFrm
                End Get
            End Property

            Public ReadOnly Property ContourPlotFrm() As ZENDEZO.ContourPlotFrm
                Get
                    Return My.Forms.ContourPlotFrm
                End Get
            End Property

            Public ReadOnly Property DemingRegPlotFrm() As ZENDEZO.DemingRegPlotFrm
                Get
                    Return My.Forms.DemingRegPlotFrm
                End Get
            End Property

            Public ReadOnly Property DendroFrm() As ZENDEZO.DendroFrm
                Get
                    Return My.Forms.DendroFrm
                End Get
            End Property

            Public ReadOnly Property FillFormatFrm() As ZENDEZO.FillFormatFrm
                Get
                    Return My.Forms.FillFormatFrm
                End Get
            End Property

            Public ReadOnly Property HistogramFrm() As ZENDEZO.HistogramFrm
                Get
                    Return My.Forms.HistogramFrm
                End Get
            End Property

            Public ReadOnly Property KMPlotFrm() As ZENDEZO.KMPlotFrm
                Get
                    Return My.Forms.KMPlotFrm
                End Get
            End Property

            Public ReadOnly Property LineDefaultStyle3DFrm() As ZENDEZO.LineDefaultStyle3DFrm
                Get
                    Return My.Forms.LineDefaultStyle3DFrm
                End Get
            End Property

            Public ReadOnly Property MosaicPlotFrm() As ZENDEZO.MosaicPlotFrm
                Get
                    Return My.Forms.MosaicPlotFrm
                End Get
            End Property

            Public ReadOnly Property ParetoFrm() As ZENDEZO.ParetoFrm
                Get
                    Return My.Forms.ParetoFrm
                End Get
            End Property

            Public ReadOnly Property PieChartFrm() As ZENDEZO.PieChartFrm
                Get
                    Return My.Forms.PieChartFrm
                End Get
            End Property

            Public ReadOnly Property ProbPlotFrm() As ZENDEZO.ProbPlotFrm
                Get
                    Return My.Forms.ProbPlotFrm
                End Get
            End Property

            Public ReadOnly Property QCPlotFrm() As ZENDEZO.QCPlotFrm
                Get
                    Return My.Forms.QCPlotFrm
                End Get
            End Property

            Public ReadOnly Property RosePlotFrm() As ZENDEZO.RosePlotFrm
                Get
                    Return My.Forms.RosePlotFrm
                End Get
            End Property

            Public ReadOnly Property ScatterPlot3DFrm() As ZENDEZO.ScatterPlot3DFrm
                Get
                    Return My.Forms.ScatterPlot3DFrm
                End Get
            End Property

            Public ReadOnly Property ScatterPlotErrorFrm() As ZENDEZO.ScatterPlotErrorFrm
                Get
                    Return My.Forms.ScatterPlotErrorFrm
                End Get
            End Property

            Public ReadOnly Property ScatterPlotFrm1() As ZENDEZO.ScatterPlotFrm1
                Get
                    Return My.Forms.ScatterPlotFrm1
                End Get
            End Property

            Public ReadOnly Property SurfacePlot3DFrm() As ZENDEZO.SurfacePlot3DFrm
                Get
                    Return My.Forms.SurfacePlot3DFrm
                End Get
            End Property

            Public ReadOnly Property Symbol3DFrm() As ZENDEZO.Symbol3DFrm
                Get
                    Return My.Forms.Symbol3DFrm
                End Get
            End Property

            Public ReadOnly Property SymbolFrm() As ZENDEZO.SymbolFrm
                Get
                    Return My.Forms.SymbolFrm
                End Get
            End Property

            Public ReadOnly Property ViolinPlotFrm() As ZENDEZO.ViolinPlotFrm
                Get
                    Return My.Forms.ViolinPlotFrm
                End Get
            End Property

            Public ReadOnly Property Bar3D() As ZENDEZO.BarChart3DFrm
                Get
                    Return My.Forms.BarChart3DFrm
                End Get
            End Property

            Public ReadOnly Property Scat3D() As ZENDEZO.ScatterPlot3DFrm
                Get
                    Return My.Forms.ScatterPlot3DFrm
                End Get
            End Property

            Public ReadOnly Property Surface3D() As ZENDEZO.SurfacePlot3DFrm
                Get
                    Return My.Forms.SurfacePlot3DFrm
                End Get
            End Property

            ' Procedure windows that MacroRunner.RunMacroCommand reaches by procedure number; PanelFrm.ProcedureMenus names the
            ' same ones.
            Public Function GetPanel139() As ZENDEZO.SurviveFrm
                Return My.Forms.SurviveFrm
            End Function

            Public Function GetPanel140() As ZENDEZO.DataEntryToolFrm
                Return My.Forms.DataEntryToolFrm
            End Function

            Public Function GetPanel144() As ZENDEZO.OddsRatioFrm
                Return My.Forms.OddsRatioFrm
            End Function

            ' Forms the callers name otherwise: the sort dialog, the data type and format dialog,
            ' the find and replace window that GrdFrm keeps on top, and the procedure window.
            Public ReadOnly Property SortSheetDlg() As ZENDEZO.SpreadSortFrm
                Get
                    Return My.Forms.SpreadSortFrm
                End Get
            End Property

            Public Function GetFormatForm() As ZENDEZO.DataTypeFormatFrm
                Return My.Forms.DataTypeFormatFrm
            End Function

            Public ReadOnly Property ConsoleWindow() As ZENDEZO.SpreadFindReplaceFrm
                Get
                    Return My.Forms.SpreadFindReplaceFrm
                End Get
            End Property

            Public Function GetPASSForm() As ZENDEZO.PanelFrm
                Return My.Forms.PanelFrm
            End Function

            Public Function GetMainForm() As ZENDEZO.PanelFrm
                Return My.Forms.PanelFrm
            End Function

            ' Forms that the first commit does not hold, under the names their callers give; the
            ' plot dialogs close the display window (MetaDisplayFrm) under several names.
            Public Function GetInformationForm() As ZENDEZO.InformationFrm
                Return My.Forms.InformationFrm
            End Function

            Public Function GetInformationFrm() As ZENDEZO.InformationFrm
                Return My.Forms.InformationFrm
            End Function

            Public Function GetInstance() As ZENDEZO.InformationFrm
                Return My.Forms.InformationFrm
            End Function

            Public ReadOnly Property InformationFrm() As ZENDEZO.InformationFrm
                Get
                    Return My.Forms.InformationFrm
                End Get
            End Property

            Public ReadOnly Property InformationForm() As ZENDEZO.InformationFrm
                Get
                    Return My.Forms.InformationFrm
                End Get
            End Property

            Public ReadOnly Property StatusForm() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public ReadOnly Property ProgressFrm() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public ReadOnly Property CurrentOutput() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public ReadOnly Property SpreadForm() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public ReadOnly Property KMPlotFrm_Pointer() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public ReadOnly Property MainFrm() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public ReadOnly Property ProcedureForm() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public ReadOnly Property ReportFrm() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public ReadOnly Property CustomizeConfigFrm() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public ReadOnly Property DendroSymbsFrm() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public ReadOnly Property GraphicsItemsForm() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public Function GetSecondPage() As ZENDEZO.MetaDisplayFrm
                Return My.Forms.MetaDisplayFrm
            End Function

            Public Function GetCompanionForm() As ZENDEZO.MetaDisplayFrm
                Return My.Forms.MetaDisplayFrm
            End Function

            Public Function GetFreqPlotsFrm() As ZENDEZO.MetaDisplayFrm
                Return My.Forms.MetaDisplayFrm
            End Function

            Public Function GetBoxPlotPanelFrm() As ZENDEZO.MetaDisplayFrm
                Return My.Forms.MetaDisplayFrm
            End Function

            Public Function GetMetaDisplayForm() As ZENDEZO.MetaDisplayFrm
                Return My.Forms.MetaDisplayFrm
            End Function

            Public Function GetMetaDisplayFrm() As ZENDEZO.MetaDisplayFrm
                Return My.Forms.MetaDisplayFrm
            End Function

            Public Sub SetMetaDisplayForm(ByVal value As ZENDEZO.MetaDisplayFrm)
                My.Forms.MetaDisplayFrm = value
            End Sub

            Public ReadOnly Property MetaDisplayForm() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public ReadOnly Property CodeWindow() As ZENDEZO.MetaDisplayFrm
                Get
                    Return My.Forms.MetaDisplayFrm
                End Get
            End Property

            Public Function GetTextFormatForm() As ZENDEZO.TextFormatFrm
                Return My.Forms.TextFormatFrm
            End Function

            Public ReadOnly Property TextFormatFrm() As ZENDEZO.TextFormatFrm
                Get
                    Return My.Forms.TextFormatFrm
                End Get
            End Property

            Public Function GetSplashScreenForm() As ZENDEZO.SplashScreenFrm
                Return My.Forms.SplashScreenFrm
            End Function

            Public Sub SetSplashScreenForm(ByVal value As ZENDEZO.SplashScreenFrm)
                My.Forms.SplashScreenFrm = value
            End Sub

            Public Function GetRegistrationForm() As ZENDEZO.RegistrationFrm
                Return My.Forms.RegistrationFrm
            End Function

            Public Sub SetRegistrationForm(ByVal value As ZENDEZO.RegistrationFrm)
                My.Forms.RegistrationFrm = value
            End Sub

            Public Function GetMacroForm() As ZENDEZO.MacroFrm
                Return My.Forms.MacroFrm
            End Function

            Public Sub SetMacroForm(ByVal value As ZENDEZO.MacroFrm)
                My.Forms.MacroFrm = value
            End Sub

            Public Function GetPanel200() As ZENDEZO.MacroFrm
                Return My.Forms.MacroFrm
            End Function

            Public Function GetProbCalcForm() As ZENDEZO.ProbCalcFrm
                Return My.Forms.ProbCalcFrm
            End Function

            Public Sub SetProbCalcForm(ByVal value As ZENDEZO.ProbCalcFrm)
                My.Forms.ProbCalcFrm = value
            End Sub

            Public Function GetPanel72() As ZENDEZO.ProbCalcFrm
                Return My.Forms.ProbCalcFrm
            End Function

            Public Function GetSigmaForm() As ZENDEZO.SigmaFrm
                Return My.Forms.SigmaFrm
            End Function

            Public Sub SetSigmaForm(ByVal value As ZENDEZO.SigmaFrm)
                My.Forms.SigmaFrm = value
            End Sub

            Public Function GetPanel137() As ZENDEZO.SigmaFrm
                Return My.Forms.SigmaFrm
            End Function

            Public Function GetChiSquareForm() As ZENDEZO.ChiSquareFrm
                Return My.Forms.ChiSquareFrm
            End Function

            Public Sub SetChiSquareForm(ByVal value As ZENDEZO.ChiSquareFrm)
                My.Forms.ChiSquareFrm = value
            End Sub

            Public Function GetPanel138() As ZENDEZO.ChiSquareFrm
                Return My.Forms.ChiSquareFrm
            End Function

            Public Function GetShapeForm() As ZENDEZO.ShapeFrm
                Return My.Forms.ShapeFrm
            End Function

            Public Function GetFillColorForm() As ZENDEZO.FillColorFrm
                Return My.Forms.FillColorFrm
            End Function

            Public Function GetFillColorFrm() As ZENDEZO.FillColorFrm
                Return My.Forms.FillColorFrm
            End Function

            Public ReadOnly Property FillColorFrm() As ZENDEZO.FillColorFrm
                Get
                    Return My.Forms.FillColorFrm
                End Get
            End Property

            Public Function GetBarsForm() As ZENDEZO.BarsFrm
                Return My.Forms.BarsFrm
            End Function

            Public Function GetBarsFrm() As ZENDEZO.BarsFrm
                Return My.Forms.BarsFrm
            End Function

            Public ReadOnly Property BarsFrm() As ZENDEZO.BarsFrm
                Get
                    Return My.Forms.BarsFrm
                End Get
            End Property

            Public Function GetBorderBoxForm() As ZENDEZO.BorderBoxFrm
                Return My.Forms.BorderBoxFrm
            End Function

            Public Function GetBorderBoxFrm() As ZENDEZO.BorderBoxFrm
                Return My.Forms.BorderBoxFrm
            End Function

            Public Function GetBorderDTraceForm() As ZENDEZO.BorderDTraceFrm
                Return My.Forms.BorderDTraceFrm
            End Function

            Public Function GetBorderDTraceFrm() As ZENDEZO.BorderDTraceFrm
                Return My.Forms.BorderDTraceFrm
            End Function

            Public Function GetBorderDotForm() As ZENDEZO.BorderDotFrm
                Return My.Forms.BorderDotFrm
            End Function

            Public Function GetBorderDotFrm() As ZENDEZO.BorderDotFrm
                Return My.Forms.BorderDotFrm
            End Function

            Public ReadOnly Property BorderDotFrm() As ZENDEZO.BorderDotFrm
                Get
                    Return My.Forms.BorderDotFrm
                End Get
            End Property

            Public Function GetBorderHistoForm() As ZENDEZO.BorderHistoFrm
                Return My.Forms.BorderHistoFrm
            End Function

            Public Function GetBorderHistoFrm() As ZENDEZO.BorderHistoFrm
                Return My.Forms.BorderHistoFrm
            End Function

            Public Function GetColorChooserForm() As ZENDEZO.ColorChooserFrm
                Return My.Forms.ColorChooserFrm
            End Function

            Public Function GetGradientForm() As ZENDEZO.GradientFrm
                Return My.Forms.GradientFrm
            End Function

            Public Function GetTextLabelFormatForm() As ZENDEZO.TextLabelFormatFrm
                Return My.Forms.TextLabelFormatFrm
            End Function

            Public ReadOnly Property TextLabelFormatFrm() As ZENDEZO.TextLabelFormatFrm
                Get
                    Return My.Forms.TextLabelFormatFrm
                End Get
            End Property

            Public Function GetTextLayoutForm() As ZENDEZO.TextLayoutFrm
                Return My.Forms.TextLayoutFrm
            End Function

            Public Function GetTickmarksFrm() As ZENDEZO.TickmarksFrm
                Return My.Forms.TickmarksFrm
            End Function

            Public ReadOnly Property Tickmarks3DFrm() As ZENDEZO.Tickmarks3DFrm
                Get
                    Return My.Forms.Tickmarks3DFrm
                End Get
            End Property

            Public ReadOnly Property TicksHistoFrm() As ZENDEZO.TicksHistoFrm
                Get
                    Return My.Forms.TicksHistoFrm
                End Get
            End Property

            Public Function GetLineDefaultStyleForm() As ZENDEZO.LineDefaultStyleFrm
                Return My.Forms.LineDefaultStyleFrm
            End Function

            Public Function GetLineDefaultStyleFrm() As ZENDEZO.LineDefaultStyleFrm
                Return My.Forms.LineDefaultStyleFrm
            End Function

            Public ReadOnly Property SaveSymbolFrm() As ZENDEZO.SaveSymbolFrm
                Get
                    Return My.Forms.SaveSymbolFrm
                End Get
            End Property

            Public Function CreateSaveSymbolFrm() As ZENDEZO.SaveSymbolFrm
                Return New ZENDEZO.SaveSymbolFrm()
            End Function

            Public Function CreateAxisExtendForm() As ZENDEZO.AxisExtendFrm
                Return New ZENDEZO.AxisExtendFrm()
            End Function

            Public Function CreateTicksProbPlotNumberFrm() As ZENDEZO.TicksProbPlotNumberFrm
                Return New ZENDEZO.TicksProbPlotNumberFrm()
            End Function

            Public ReadOnly Property GSPlotFrm() As ZENDEZO.GSPlotFrm
                Get
                    Return My.Forms.GSPlotFrm
                End Get
            End Property

            Public ReadOnly Property ServiceForm() As ZENDEZO.ServiceFrm
                Get
                    Return My.Forms.ServiceFrm
                End Get
            End Property

            ' Setters, the way My.Forms takes a form back.
            Public Sub SetMetaDisplay3DForm(ByVal value As ZENDEZO.MetaDisplay3DFrm)
                My.Forms.MetaDisplay3DFrm = value
            End Sub

            Public Function GetScatterPlot3DFrm() As ZENDEZO.ScatterPlot3DFrm
                Return My.Forms.ScatterPlot3DFrm
            End Function

            Public Sub SetTextLayout3DForm(ByVal value As ZENDEZO.TextLayout3DFrm)
                My.Forms.TextLayout3DFrm = value
            End Sub

            Public Sub SetSurviveForm(ByVal value As ZENDEZO.SurviveFrm)
                My.Forms.SurviveFrm = value
            End Sub

            Public Sub SetSpreadStackDataForm(ByVal value As ZENDEZO.SpreadStackDataFrm)
                My.Forms.SpreadStackDataFrm = value
            End Sub

            Public Sub SetSpreadUnStackDataForm(ByVal value As ZENDEZO.SpreadUnStackDataFrm)
                My.Forms.SpreadUnStackDataFrm = value
            End Sub

            Public Function GetSpreadCreateContrastForm() As ZENDEZO.SpreadCreateContrastFrm
                Return My.Forms.SpreadCreateContrastFrm
            End Function

            Public Sub SetSpreadCreateContrastForm(ByVal value As ZENDEZO.SpreadCreateContrastFrm)
                My.Forms.SpreadCreateContrastFrm = value
            End Sub

            Public Sub SetOddsRatioForm(ByVal value As ZENDEZO.OddsRatioFrm)
                My.Forms.OddsRatioFrm = value
            End Sub

            Public Sub SetLineDefaultStyle3DForm(ByVal value As ZENDEZO.LineDefaultStyle3DFrm)
                My.Forms.LineDefaultStyle3DFrm = value
            End Sub

            Public Sub SetGettingStartedForm(ByVal value As ZENDEZO.GettingStartedFrm)
                My.Forms.GettingStartedFrm = value
            End Sub

            Public Sub SetTextLayoutForm(ByVal value As ZENDEZO.TextLayoutFrm)
                My.Forms.TextLayoutFrm = value
            End Sub

            Public Sub SetLineDefaultStyleForm(ByVal value As ZENDEZO.LineDefaultStyleFrm)
                My.Forms.LineDefaultStyleFrm = value
            End Sub

            Public Sub SetBorderHistoForm(ByVal value As ZENDEZO.BorderHistoFrm)
                My.Forms.BorderHistoFrm = value
            End Sub

            Public Sub SetBorderDotForm(ByVal value As ZENDEZO.BorderDotFrm)
                My.Forms.BorderDotFrm = value
            End Sub

            Public Sub SetBorderDTraceForm(ByVal value As ZENDEZO.BorderDTraceFrm)
                My.Forms.BorderDTraceFrm = value
            End Sub

            Public Sub SetBorderBoxForm(ByVal value As ZENDEZO.BorderBoxFrm)
                My.Forms.BorderBoxFrm = value
            End Sub

            Public Sub SetBarsForm(ByVal value As ZENDEZO.BarsFrm)
                My.Forms.BarsFrm = value
            End Sub
        End Class
    End Class
End Namespace

''' <summary>
''' The same form registry under the name that PlotFormFactory and the plot dialogs give it.
''' </summary>
Friend NotInheritable Class AppContext
    Public Shared ReadOnly Property FormFactory() As Reporting.AppHost.FormFactory
        Get
            Return Reporting.AppHost.Forms
        End Get
    End Property
End Class
