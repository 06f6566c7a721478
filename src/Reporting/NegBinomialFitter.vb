' Declares the per-instance state of the fitter class: arrays of factors, values, coefficients and
' report layout objects, a current and a best submodel record, and integer counters and indexes;
' every field starts at its type default (0 for numbers, Nothing for arrays and strings) except
' _zeroValue.
Imports RENLEVO.DB
Imports RENLEVO.Drawing
Imports RENLEVO.Directories
Imports RENLEVO.Statistics
Imports RENLEVO.Help
Imports RENLEVO.Cls
Imports RENLEVO.Z
Imports RENLEVO.User
Imports RENLEVO.Tools
Imports RENLEVO.ListFiles
Imports RENLEVO.Strings
Imports RENLEVO.Math
Imports RENLEVO.Menus
Imports RENLEVO.Init
Imports RENLEVO.Operations
Imports RENLEVO.I_O
Imports RENLEVO.Spreadsheet
Imports RENLEVO.General
Imports RENLEVO.Options


Namespace Reporting
Friend Partial NotInheritable Class NegBinomialFitter


   Private _bestTermIndex As Integer
   Private _coefficientHistory() As Double
   Private _factors() As Factors.FactorType
   Private _defaultAlignment As Integer
   Private _formatStrings() As String
   Private _termDf As Double
   Private _notesPanel As ZENDEZO.PanelFrm
   Private _frequencyFactors() As Factors.FactorType
   Private _auxValue As Double
   Private _categoryType As LogLinearModels.MLCatType
   Private _reportDocument As Reporting2.HeType
   Private _stepCount As Integer
   Private _activeTermCount As Integer
   Private _rowCounter As Integer
   ''' <summary>
   ''' Starts at 1,000,000,000 rather than zero despite its name, so any read before assignment sees
   ''' that large value.
   ''' </summary>
   Private _zeroValue As Double = 1000000000
   Private _maxVarNo As Integer
   Private _maxValues() As Double
   Private _rowLimit As Integer
   Private _sums() As Double
   Private _minValues() As Double
   ''' <summary>
   ''' _currentModel and _bestModel share one type, so either can be assigned to the other directly.
   ''' </summary>
   Private _currentModel As ZENDEZO.NBSubModelType
   Private _bestModel As ZENDEZO.NBSubModelType
   Private _panelIndex As Integer
   Private _panelObjects() As Reporting2.PanelObjType
   Private _dataRows() As ModelRow
   Private _rowValues() As Object
   Private _detailSteps() As ZENDEZO.NBSSDetType
   Private _summarySteps() As ZENDEZO.NBSSSumType
   Private _labelTexts() As String
   Private _rulers() As Reporting2.RulerType
   Private _columnCount As Integer
   Private _sections() As Reporting2.SectionListType
   Private _hasCustomTerms As Integer
   Private _modelChanged As Integer
   Private _termFactors() As Factors.FactorType
   Private _termFactorIndex As Integer
   Private _varValues() As Values.ValueType
   Private _standardError As Double
   Private _captions() As String
   Private _dataValues() As Object
   Private _interactionFactors() As Factors.FactorType
   Private _betaValues() As Double
   ''' <summary>
   ''' Starts as Nothing, not an empty string, so string calls on it fail until it is assigned.
   ''' </summary>
   Private _ccString As String

End Class
End Namespace
