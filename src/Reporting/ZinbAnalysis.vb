' Declares only the private instance fields of one part of the ZinbAnalysis partial class; apart
' from one initializer, each starts at its type's default, so numeric fields begin at zero and
' arrays and object references begin as Nothing.
Namespace Reporting
    Partial Friend NotInheritable Class ZinbAnalysis
        Private _workingIndex As Integer
        Private _coefficientsBackup As Double()
        Private _displayFlags As Integer
        Private _formatMasks As String()
        Private _defaultExposure As Double
        Private _notesForm As ZENDEZO.PanelFrm
        Private _emptyCellValue As Double
        Private _categoryScratch As LogLinearModels.MLCatType
        Private _outputDocument As Reporting2.HeType
        Private _maxFactorLevels As Integer
        Private MinIterations As Integer
        Private _printedRowCount As Integer
        ''' <summary>
        ''' This is the only field with a starting value, holding 1.0E+09 from construction rather
        ''' than zero.
        ''' </summary>
        Private _precisionDigits As Double = 1.0E+09
        Private _observationCount As Integer
        Private _countModel As ZENDEZO.ZINBSubModelType
        ''' <summary>
        ''' This has the same type as the field above, so both hold ZENDEZO.ZINBSubModelType values.
        ''' </summary>
        Private _zeroInflationModel As ZENDEZO.ZINBSubModelType
        Private _maxIterations As Integer
        Private _panelObjects As Reporting2.PanelObjType()
        Private _secondModelRows As ObservationRow2()
        Private _firstModelRows As ObservationRow2()
        Private _printBuffer As Object()
        Private _ssDetailRows As ZENDEZO.ZINBSSDetType()
        Private _ssSummaryRows As ZENDEZO.ZINBSSSumType()
        Private _outputHeaders As String()
        Private _rulers As Reporting2.RulerType()
        Private _sectionCount As Integer
        Private _sectionLists As Reporting2.SectionListType()
        Private _lineNumber As Integer
        Private _pageNumber As Integer
        Private _zeroWeightShare As Double
        ''' <summary>
        ''' Parentheses after the name declare the same one-dimensional array type as writing
        ''' String().
        ''' </summary>
        Private _warningLines() As String
        Private _scratchCoefficients() As Double
    End Class
End Namespace
