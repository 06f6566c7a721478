Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports FarPoint.Win
Imports System.Math


Namespace Reporting
Module CrossTabHelpers
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Marked Serializable, so every field type must also be serializable for the whole settings
    ''' block to be saved.
    ''' </summary>
    <Serializable()> Structure CrossTab22Type
        Implements ICloneable

        Dim BreakParams() As Reporting2.BreakParmType
        Dim Break() As Factors.FactorType '       {Parameters of BREAKS}
        Dim BreakFlag As Integer '        {Break code, -# no break, else indicates type of break}
        Dim BreakStr As String   '        {Identifies the BREAKs and provides heading for table}
        Dim BreakCounts() As Double
        Dim BreakLabels(,) As Object '    {strings}
        Dim BreakMissing As Integer '     {index having missing level value}
        Dim BreakRows() As Integer '      {BreakRows=# rows used for each break combo, lost sig}
        Dim BreakValues(,) As Object '    {Level Values for Break}
        Dim ByCvars() As Factors.FactorType '     {the BY columns that are analyzed simultaneously}
        Dim ByRvars() As Factors.FactorType '     {the BY rows that are analyzed simultaneously}
        Dim ColumnHeading As String  '    {Title of each column}
        Dim ColVar As Integer '           {index of COLUMN variable}
        Dim ColVarString As String
        ''' <summary>
        ''' Held as Object, so cells can carry numbers or text. Cloning copies the cell references,
        ''' not the objects they point to.
        ''' </summary>
        Dim Ctable(,) As Object '         {Table of counts  from break}
        Dim DisplayFormats() As String '            {DefaultFormats for columns with no data}
        Dim ErrorFlag As Integer '        {Errors for Xbreakcheck and Breakcheck}
        Dim FormError As String
        Dim InputType As Integer '        {indicates input type for xtabs 0=variables 1=raw data 2=cross-tab data 3=cross-tabs summary data}
        ''' <summary>
        ''' Cloned with the other arrays, so a copied report starts with the same printable table
        ''' until it is rebuilt.
        ''' </summary>
        Dim Matrix(,) As Object '            {Matrix that holds table to be printed}
        Dim Missingcount As Double  '     {Total number of missing values for data}
        Dim MissLab As String '           {label for missing values}
        Dim PrintOptions As MatrixPrintHelpers.MatPrintType '          {describes characteristics of Matrix to be printed}
        Dim MyFormatType As Integer '     {Type of format for Columnheadings }
        Dim NumBreakVars As Integer '     {number of choosen BREAK variables}
        Dim NumColLevels As Integer '     {number of LEVELS of choosen COL VARIABLE}
        Dim NumRowLevels As Integer '     {number of LEVELS of choosen ROW VARIABLE}
        Dim RowsPerCell As Integer '      {number of ROWS per report cell}
        Dim RemoveMissing As Integer '    {indicates whether or not missing values should be removed}
        ''' <summary>
        ''' Only the shown values 0 and 1 are described for this flag.
        ''' </summary>
        Dim RowJustification As Integer  'true: parm=0 false:parm=1
        Dim RowVar As Integer '           {index of the ROW Variable}
        Dim RowVarString As String
        Dim SectionAddShort As String '   {Short description for INTERACTIVE QxHelp}
        Dim SectionAddLong As String   '  {Long description for INTERACTIVE QxHelp}
        Dim ShowTables As Integer '       {Xbreakcheck; indicates breaktables to be omitted}
        Dim SplitColumnHeadings As Integer
        Dim ColumnJustifyType As Integer
        Dim ColumnWidthType As MatrixPrintHelpers.OutputTarget
        Dim CustomColumnWidthString As String

        Dim TablesDisplayed As Integer    'number of tables displayed so far.
        Dim TotalWithMissing As Integer 'indicates if user wants xtabs w/ a final table for w/ and w/o missing.

        ''' <summary>
        ''' ReDim gives upper bounds, so this allots 3 break parameters, 11 break factors and 9
        ''' display formats. Any existing contents are discarded. BreakCounts, BreakRows, ByCvars,
        ''' ByRvars and Matrix are left Nothing until filled elsewhere.
        ''' </summary>
        Sub Initialize()
            ReDim BreakParams(2)
            ReDim Break(10)
            ReDim BreakLabels(0, 0)
            ReDim BreakValues(0, 0)
            ReDim Ctable(0, 0)
            ReDim DisplayFormats(8)
        End Sub

        ''' <summary>
        ''' Assigning this structure copies its fields, but both copies then point at the same
        ''' arrays. Clone gives the copy its own arrays so a rerun or edit does not write through to
        ''' the source. The result is boxed as Object and must be cast back by the caller.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' Fields start at their defaults. Every field has to be copied by hand below, so a
            ' field added to the structure but not listed here comes back as Nothing or zero in
            ' the copy.
            Dim tempdef As New CrossTab22Type

            ' Array.Clone copies only the elements, so an element of a reference type is shared
            ' with the original. Null arrays are skipped and stay Nothing in the copy, which keeps
            ' a never-initialized field distinguishable from an empty one.
            If Not BreakParams Is Nothing Then tempdef.BreakParams = BreakParams.Clone
            If Not Break Is Nothing Then tempdef.Break = Break.Clone
            tempdef.BreakFlag = BreakFlag
            tempdef.BreakStr = BreakStr
            If Not BreakCounts Is Nothing Then tempdef.BreakCounts = BreakCounts.Clone
            If Not BreakLabels Is Nothing Then tempdef.BreakLabels = BreakLabels.Clone
            tempdef.BreakMissing = BreakMissing
            If Not BreakRows Is Nothing Then tempdef.BreakRows = BreakRows.Clone
            If Not BreakValues Is Nothing Then tempdef.BreakValues = BreakValues.Clone
            If Not ByCvars Is Nothing Then tempdef.ByCvars = ByCvars.Clone
            If Not ByRvars Is Nothing Then tempdef.ByRvars = ByRvars.Clone
            tempdef.ColumnHeading = ColumnHeading
            tempdef.ColVar = ColVar
            tempdef.ColVarString = ColVarString
            ' Ctable, DisplayFormats and Matrix get the same null check as the break arrays above.
            If Not Ctable Is Nothing Then tempdef.Ctable = Ctable.Clone
            If Not DisplayFormats Is Nothing Then tempdef.DisplayFormats = DisplayFormats.Clone
            If Not Matrix Is Nothing Then tempdef.Matrix = Matrix.Clone
            tempdef.ErrorFlag = ErrorFlag
            tempdef.FormError = FormError
            tempdef.InputType = InputType
            tempdef.Missingcount = Missingcount
            tempdef.MissLab = MissLab
            ' Unlike the arrays, PrintOptions is cloned with no null check.
            tempdef.PrintOptions = PrintOptions.Clone
            tempdef.MyFormatType = MyFormatType
            tempdef.NumBreakVars = NumBreakVars
            tempdef.NumColLevels = NumColLevels
            tempdef.NumRowLevels = NumRowLevels
            tempdef.RemoveMissing = RemoveMissing
            tempdef.RowsPerCell = RowsPerCell
            tempdef.RowJustification = RowJustification
            tempdef.RowVar = RowVar
            tempdef.RowVarString = RowVarString
            tempdef.SectionAddShort = SectionAddShort
            tempdef.SectionAddLong = SectionAddLong
            tempdef.ShowTables = ShowTables
            tempdef.SplitColumnHeadings = SplitColumnHeadings
            tempdef.ColumnJustifyType = ColumnJustifyType
            tempdef.ColumnWidthType = ColumnWidthType
            tempdef.CustomColumnWidthString = CustomColumnWidthString
            tempdef.TablesDisplayed = TablesDisplayed
            tempdef.TotalWithMissing = TotalWithMissing
            Return tempdef
        End Function

    End Structure


#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    Public Structure LayoutOptions2
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        Public StartIndex As Integer
        Public EndIndex As Integer
        Public StepSize As Integer
        Public Offset As Integer
        Public Padding As Integer
        Public Caption As String
        Public Weight As Double
    End Structure
    Public Structure CellStatistics
        Public Total As Double
        Public SampleCount As Integer
        Public Percentage As Double
        Public RowPercentage As Double
        Public ColumnPercentage As Double
        Public DecimalPlaces As Integer
        Public PrimaryValueType As Values.ValueType
        Public Expected As Double
        Public Precision As Integer
        Public StandardError As Double
        Public Degrees As Integer
        Public Residual As Double
        Public Flags As Integer
        Public Rank As Integer
        Public Variance As Double
        Public Width As Integer
        Public Height As Integer
        Public Labels() As String
        Public SecondaryValueType As Values.ValueType
        Public Lower As Double
        Public Upper As Double
        Public Indices() As Integer
        Public Order As Integer
        Public Group As Integer
    End Structure

    Public Structure LayoutOptions
        Public Row As Integer 'how many to the 'left' of myroc are already chosen for this, 0 if none.
        Public Column As Integer 'how many to the 'left' of myroc are already chosen for main axis
        Public Layer As Integer
    End Structure

    Public Structure CellSummary
        Public Id As Integer
        Public Tag As Object
        Public Caption As String
        Public Sum As Double
        Public Mean As Double
        Public Median As Double
        Public Minimum As Double
        Public Maximum As Double
        Public Range As Double
        Public Deviation As Double
        Public Skewness As Double
        Public Kurtosis As Double
        Public LowerBound As Double
        Public UpperBound As Double
    End Structure

    Public Structure TestStatistics
        Public DegreesOfFreedom As Integer
        Public ChiSquare As Double
        Public PValue As Double
        Public Likelihood As Double
        Public Statistic As Double
        Public Threshold As Double
        Public Estimate As Double
        Public ErrorMargin As Double
    End Structure




End Module
End Namespace
