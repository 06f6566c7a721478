' Declares the fields shared across the partial class DescTables11: factor and break parameter
' arrays, weights, cell, label and count grids, print setup and layout state, row and column
' bounds, and several integer flags.
Namespace ZENDEZO
Partial Public NotInheritable Class DescTables11

#Region "Global class variables"
	''' <summary>
	''' In Visual Basic the number is the upper index, so BreakParams holds three elements, indexes
	''' 0 to 2.
	''' </summary>
	Private BreakParams(2) As Reporting.Reporting2.BreakParmType
	''' <summary>
	''' Holds nine elements, indexes 0 to 8; arrays declared with empty parentheses, such as
	''' Weights, stay Nothing until they are sized, so indexing them first throws.
	''' </summary>
	Private RowFactors(8) As Reporting.Factors.FactorType
	Private Weights() As Double
	Private CellValues(,) As Object
	Private ValueCount As Integer
	Private ColumnIndexes() As Integer
	Private LabelGrid(,) As Object
	Private SubRowCount As Integer
	Private ColumnFactors() As Reporting.Factors.FactorType
	Private CountMatrix(,) As Integer
	Private MatrixValues(,) As Object
	Private StatBlocks() As Reporting.Reporting2.ConfigItem
	Private BlockCount As Integer
	Private LabelFactors() As Reporting.Factors.FactorType
	Private LabelCount As Integer
	Private TotalCount As Integer
	Private ExtraFactors(2) As Reporting.Factors.FactorType
	''' <summary>
	''' Flag-like members such as HasGroupBy are Integer rather than Boolean and start at 0.
	''' </summary>
	Private HasGroupBy As Integer
	Private ColumnSpan As Integer
	Private RowSpan As Integer
	Private RowLabels() As String
	Private HeaderCount As Integer
	Private TitleText As String
	Private Parameters() As Object
	Private ParentPanel As PanelFrm
	Private LabelSuffix As String
	Private SubFactors() As Reporting.Factors.FactorType
	Private ArgValues() As Object
	Private PrintState As Reporting.Constants.PageSetupType
	Private ExtraInfo As Reporting.MatrixPrintHelpers.MatPrintExtraType
	Private RowStart As Integer
	Private ColumnStart As Integer
	Private RowEnd As Integer
	Private ColumnEnd As Integer
	Private Extras(2) As Object
	Private OuterCount As Integer
	Private HasDataRow As Integer
	Private PanelObjects() As Reporting.Reporting2.PanelObjType
	Private IsSuppressed As Integer
	Private SkipLeft As Integer
	Private SkipRight As Integer
	Private SkipTop As Integer
	Private SkipBottom As Integer
	''' <summary>
	''' Holds two elements, indexes 0 and 1.
	''' </summary>
	Private _sectionArray(1) As Reporting.Reporting2.SectionListType
	''' <summary>
	''' ShowHidden is the only field given a starting value; every other field starts at Nothing, 0
	''' or False.
	''' </summary>
	Private ShowHidden As Boolean = True
	Private Level1Count As Integer
	Private Level2Count As Integer
	Private RowNames() As String
	Private ColumnNames() As String
	Private ModeFlag As Integer
	Private Layout As Reporting.CrossTabHelpers.LayoutOptions
	''' <summary>
	''' Holds four names, indexes 0 to 3.
	''' </summary>
	Private ResultNames(3) As String
	Private CurrentValue As Object
	Private ColumnTitle As String
	Private RowTitle As String
	Private HasPrimaryRange As Integer
	Private HasSecondaryRange As Integer
	Private HasTertiaryRange As Integer
	Private HasQuaternaryRange As Integer
	Private VarInfo As Reporting.AppEnums.VarInfoType

#End Region

End Class
End Namespace
