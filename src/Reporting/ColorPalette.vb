' Declares the data structures that the reporting code passes around for bins, smoothing settings,
' palettes, curves, charts, rulers and legends, plus helpers that grow 1-based arrays and
' two-dimensional tables. PaletteLayout.Initialize fills 70 fill cells, 20 column headers and 20
' row headers. ResizeTable decides whether, and by how much, a table must grow and hands the new
' bounds to ExpandMatrix, which rebuilds the table and copies the overlapping cells back.
' EnsureArrayCapacity does the one-dimensional equivalent with ReDim Preserve.
Namespace Reporting
Partial Module ColorPalette


#Region "Nested Type: BinDataType"

    ''' <summary>
    ''' Holds seven Double values for one bin. Since every field is a value type, MemberwiseClone
    ''' yields a fully independent copy.
    ''' </summary>
    <Serializable()> _
         Public Structure BinDataType
        Implements ICloneable
        Dim Count As Double
        Dim Cum As Double
        Dim Lower As Double
        Dim Midpoint As Double
        Dim Upper As Double
        Dim GroupCum As Double
        Dim GroupCumBefore As Double

        '-----------------------------------------------------------------------------------------
        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Structure
    '--------------------------------------------------------------------------------------

#End Region
#Region "Nested Type: LoessType"

    ''' <summary>
    ''' All fields are value types, so Clone returns a complete, independent copy boxed as Object.
    ''' </summary>
    <Serializable()> _
       Public Structure LoessType
        Implements ICloneable
        Public Frac As Double 'percentage of data (0 to 1) used on each iter
        Public N As Integer ' number of data values
        Public NumIters As Integer ' number of iterations
        Public P As Integer ' number of indep. variables
        Public Q As Integer ' number of variables minus 1
        Public X As Double
        Public XMin As Double
        Public XMax As Double
        Public NumIntervals As Integer
        '-----------------------------------------------------------------------------------------
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return MemberwiseClone()
        End Function

    End Structure
    '--------------------------------------------------------------------------------------

#End Region

#Region "Nested Type: PaletteLayout"

    ''' <summary>
    ''' The arrays are allocated only by Initialize; until it is called, ColumnHeaders, RowHeaders
    ''' and Cells are Nothing.
    ''' </summary>
    Public Structure PaletteLayout
        Dim MaxIndex As Integer
        Dim ColumnCount As Integer
        Dim RowCount As Integer
        Dim ColumnHeaders() As LegendStructures.FillStructure
        Dim RowHeaders() As LegendStructures.FillStructure
        Dim Cells() As LegendStructures.FillStructure

        ''' <summary>
        ''' Each ReDim allocates bound + 1 elements, and index 0 of every array is left at its
        ''' default, so Cells uses 1 to 70 and both header arrays use 1 to 20. Calling Initialize
        ''' again replaces the arrays and rebuilds every entry.
        ''' </summary>
        Friend Sub Initialize()

            MaxIndex = 70
            ColumnCount = 20
            RowCount = 20
            ReDim Cells(MaxIndex)
            ReDim ColumnHeaders(ColumnCount)
            ReDim RowHeaders(RowCount)

            ' Cells 1 to 30 each get a single fill through Reset. Cell 1 takes no argument, cell
            ' 22 takes a Color, and the rest take Integer values.
            Cells(1).Reset()
            Cells(2).Reset(-8355712)
            Cells(3).Reset(-20047)
            Cells(4).Reset(-9807)
            Cells(5).Reset(-335)
            Cells(6).Reset(-4522063)
            Cells(7).Reset(-5113089)
            Cells(8).Reset(-4673025)
            Cells(9).Reset(-1986049)
            Cells(10).Reset(-19981)
            Cells(11).Reset(-1)
            Cells(12).Reset(-12566464)
            Cells(13).Reset(-131072)
            Cells(14).Reset(-97536)
            Cells(15).Reset(-66816)
            Cells(16).Reset(-14746112)
            Cells(17).Reset(-16715778)
            Cells(18).Reset(-15204098)
            Cells(19).Reset(-6618882)
            Cells(20).Reset(-130857)
            Cells(21).Reset(-4210753)
            Cells(22).Reset(System.Drawing.Color.Black)
            Cells(23).Reset(-7602176)
            Cells(24).Reset(-7583744)
            Cells(25).Reset(-4935168)
            Cells(26).Reset(-15692800)
            Cells(27).Reset(-16743284)
            Cells(28).Reset(-15925108)
            Cells(29).Reset(-11140980)
            Cells(30).Reset(-7602057)
            ' Cells 31 to 40 pass -1 as a second value. From cell 33 on, the first values repeat
            ' the eight values of cells 13 to 20.
            Cells(31).Reset(-8421505, -1)
            Cells(32).Reset(-16777216, -1)
            Cells(33).Reset(-131072, -1)
            Cells(34).Reset(-97536, -1)
            Cells(35).Reset(-66816, -1)
            Cells(36).Reset(-14746112, -1)
            Cells(37).Reset(-16715778, -1)
            Cells(38).Reset(-15204098, -1)
            Cells(39).Reset(-6618882, -1)
            Cells(40).Reset(-130857, -1)
            ' Cells 41 to 50 use the three-argument Initialize with the first and third values
            ' equal, following the same ten-value sequence as cells 31 to 40.
            Cells(41).Initialize(-8421505, -1, -8421505)
            Cells(42).Initialize(-16777216, -1, -16777216)
            Cells(43).Initialize(-131072, -1, -131072)
            Cells(44).Initialize(-97536, -1, -97536)
            Cells(45).Initialize(-66816, -1, -66816)
            Cells(46).Initialize(-14746112, -1, -14746112)
            Cells(47).Initialize(-16715778, -1, -16715778)
            Cells(48).Initialize(-15204098, -1, -15204098)
            Cells(49).Initialize(-6618882, -1, -6618882)
            Cells(50).Initialize(-130857, -1, -130857)
            ' Cells 51 to 60 share the leading arguments 7, 0, 50, 50 and repeat that ten-value
            ' sequence a third time. Editing the sequence in one group leaves the other two groups
            ' unchanged.
            Cells(51).Initialize(7, 0, 50, 50, -8421505, -1)
            Cells(52).Initialize(7, 0, 50, 50, -16777216, -1)
            Cells(53).Initialize(7, 0, 50, 50, -131072, -1)
            Cells(54).Initialize(7, 0, 50, 50, -97536, -1)
            Cells(55).Initialize(7, 0, 50, 50, -66816, -1)
            Cells(56).Initialize(7, 0, 50, 50, -14746112, -1)
            Cells(57).Initialize(7, 0, 50, 50, -16715778, -1)
            Cells(58).Initialize(7, 0, 50, 50, -15204098, -1)
            Cells(59).Initialize(7, 0, 50, 50, -6618882, -1)
            Cells(60).Initialize(7, 0, 50, 50, -130857, -1)
            'Gradients
            Cells(61).Initialize(0.0F, -20047, -9807, -335, -4522063, -4673025, -1986049)
            ' Cell 61 takes the values of cells 3 to 9 except cell 7. In the same way, cells 62
            ' and 63 take cells 13 to 19 and 23 to 29, each skipping the fifth of the seven. Cells
            ' 64 and 65 alternate two values three times each.
            Cells(62).Initialize(0.0F, -131072, -97536, -66816, -14746112, -15204098, -6618882)
            Cells(63).Initialize(0.0F, -7602176, -7583744, -4935168, -15692800, -15925108, -11140980)
            Cells(64).Initialize(0.0F, -131072, -66816, -131072, -66816, -131072, -66816)
            Cells(65).Initialize(0.0F, -15204098, -66816, -15204098, -66816, -15204098, -66816)
            ' Cells 66 to 69 vary only the first two arguments over the same trailing pair of
            ' values, and cell 70 swaps the order of that pair.
            Cells(66).Initialize(2, 0, 50, 50, -16777216, -1)
            Cells(67).Initialize(2, 45, 50, 50, -16777216, -1)
            Cells(68).Initialize(0, 90, 50, 50, -16777216, -1)
            Cells(69).Initialize(0, 45, 50, 50, -16777216, -1)
            Cells(70).Initialize(7, 0, 50, 50, -1, -16777216)

            Dim I, J As Integer
            Dim KeyText, GroupText, KeyName As String
            ' Each header's text is a string-table prefix followed by its 1-based position, so
            ' column 3 gets the column prefix followed by "3". Both loops read the same key name,
            ' and each header element is passed to NumberParser2.AddFill with that key name and
            ' its text.
            For J = 1 To ColumnCount
                KeyText = StringTable.ReadString(265808) & Trim(CStr(J))
                KeyName = StringTable.ReadString(566215)
                NumberParser2.AddFill(KeyName, KeyText, ColumnHeaders(J))
            Next J
            For I = 1 To RowCount
                GroupText = StringTable.ReadString(565909) & Trim(CStr(I))
                KeyName = StringTable.ReadString(566215)
                NumberParser2.AddFill(KeyName, GroupText, RowHeaders(I))
            Next I
        End Sub

    End Structure

#End Region

#Region "Nested Type: IntTriple"

    Public Structure IntTriple
        Dim First As Integer
        Dim Second As Integer
        Dim Third As Integer
    End Structure

#End Region

#Region "Nested Type: ReportSection"

    ''' <summary>
    ''' Data and Layout are embedded structures, so assigning a ReportSection copies their scalar
    ''' fields. Every array inside, including Items, Notes, Bins and the CurveData arrays, is copied
    ''' by reference and stays shared with the source.
    ''' </summary>
    Public Structure ReportSection
        Dim Data As BinGroup
        Dim Scale As Double
        Dim Items() As LogLinearModels.DataCell
        Dim Title As String
        Dim Subtitle As String
        Dim Margin As Double
        Dim Notes() As LogLinearModels.DataCell
        Dim Height As Double
        Dim Padding As Double
        Dim Layout As CurveData
    End Structure

#End Region

#Region "Nested Type: CurveData"

    ''' <summary>
    ''' Count13 and Degree are separate from the array bounds; nothing in the structure keeps them
    ''' in step with Xs, Ys, Weights or Knots.
    ''' </summary>
    Public Structure CurveData
        Dim Xs() As Double
        Dim Ys() As Double
        Dim Count13 As Integer
        Dim Degree As Integer
        Dim Tension As Double
        Dim Weights() As Double
        Dim Knots() As Double
    End Structure

#End Region

#Region "Nested Type: BinGroup"

    ''' <summary>
    ''' Copying a BinGroup shares the Bins array. An independent copy needs a new array, with each
    ''' bin cloned through BinDataType.Clone or assigned element by element.
    ''' </summary>
    Public Structure BinGroup
        Dim Bins() As BinDataType
    End Structure

#End Region

#Region "Nested Type: BorderStyle2"

    Partial Public Structure BorderStyle2
        ''' <summary>
        ''' ColorCount, MaxHueIndex and MaxSaturationIndex are plain fields. The three arrays start
        ''' as Nothing, and nothing in this structure sizes them.
        ''' </summary>
        Dim BackColor As System.Drawing.Color
        Dim ForeColor As System.Drawing.Color
        Dim ColorCount As Integer
        Dim MaxHueIndex As Integer
        Dim MaxSaturationIndex As Integer
        Dim Colors() As Integer
        Dim HueRowCounts() As Integer
        Dim SaturationRowCounts() As Integer
    End Structure

#End Region

#Region "Nested Type: SliceTable"

    ''' <summary>
    ''' The three counts sit beside three slice arrays of the same element type; the structure
    ''' neither allocates the arrays nor ties their lengths to the counts.
    ''' </summary>
    Public Structure SliceTable
        Dim Rows As Integer
        Dim Columns As Integer
        Dim Depth As Integer
        Dim FrontSlices() As LegendStructures.SliceStructure
        Dim SideSlices() As LegendStructures.SliceStructure
        Dim Slices() As LegendStructures.SliceStructure
    End Structure

#End Region

#Region "Nested Type: ValueEntry"

    Public Structure ValueEntry
        Dim Value As Double
        Dim Label As String
        Dim Index As Integer
        Dim Values() As Double
    End Structure

#End Region

#Region "Nested Type: PrintOptions"

    Partial Public Structure PrintOptions
        Dim TotalCount As Integer
        Dim FirstSetCount As Integer
        Dim SecondSetCount As Integer
        Dim FirstSet() As LegendStructures.SymbolStructure
        Dim SecondSet() As LegendStructures.SymbolStructure
        Dim Pnt() As LegendStructures.SymbolStructure
    End Structure

#End Region

#Region "Nested Type: ChartSettings"

    Public Structure ChartSettings
        Dim OriginX As Double
        Dim OriginY As Double
        Dim Title As String
        Dim Precision As Integer
        Dim Labels() As String
        Dim Categories() As String
        Dim BarWidth As Double
        Dim BarGap As Integer
        Dim Opacity As Double
        Dim LegendColumns As Integer
        Dim LegendRows As Integer
        Dim TickCount As Integer
        Dim TickSpacing As Integer
        Dim GridLines As Integer
        Dim MarginLeft As Integer
        Dim MarginTop As Integer
        Dim MarginRight As Integer
        Dim MarginBottom As Integer
        Dim LabelFontSize As Integer
        Dim LabelRotation As Integer
        Dim LegendPosition As Integer
        Dim MinValue As Integer
        Dim MaxValue As Integer
        Dim StepSize As Integer
        Dim Decimals As Integer
        Dim Factors() As Reporting.Factors.FactorType
        Dim FactorCount As Integer
        Dim ValueOffset As Integer
        Dim ValueList() As Values.ValueType
        Dim Notes() As String
    End Structure

#End Region

#Region "Nested Type: RectLabel"

    Public Structure RectLabel
        Dim Left As Integer
        Dim Top As Integer
        Dim Style As Short
        Dim Text As String
    End Structure

#End Region

#Region "Nested Type: RulerSettings"

    Public Structure RulerSettings
        Dim Left As Double
        Dim Top As Double
        Dim Right As Double
        Dim Bottom As Double
        Dim Thickness As Double
        Dim Start As Integer
        ''' <summary>
        ''' The brackets let the reserved word End serve as a field name.
        ''' </summary>
        Dim [End] As Integer
        Dim Divisions As Integer
        Dim Alignment As Reporting2.AxisInfo
        Dim Flags As Integer
    End Structure

#End Region

#Region "Nested Type: AxisOptions"

    Partial Public Structure AxisOptions
        Dim PrimaryCount As Integer
        Dim SecondaryCount As Integer
        Dim TertiaryCount As Integer
        Dim PrimaryLines() As LegendStructures.LineStructure
        Dim SecondaryLines() As LegendStructures.LineStructure
        Dim TertiaryLines() As LegendStructures.LineStructure
    End Structure

#End Region

#Region "Nested Type: SeriesOptions"

    Public Structure SeriesOptions
        Dim Count14 As Integer
        Dim Points() As LegendStructures.PointBuffer
    End Structure

#End Region

#Region "Nested Type: LegendItem"

    Partial Public Structure LegendItem
        Dim MaxGradientIndex As Integer
        Dim MaxSecondaryIndex As Integer
        Dim MaxTertiaryIndex As Integer
        Dim Gradients() As LegendStructures.GradientStructure
        Dim ScaleGradients() As LegendStructures.GradientStructure
        Dim SecondaryGradients() As LegendStructures.GradientStructure
        Dim TertiaryGradients() As LegendStructures.GradientStructure
    End Structure

#End Region

#Region "Nested Type: CurveSeries"

    Public Structure CurveSeries
        Dim Sample As Double
        Dim Title As String
        Dim Curves() As CurveData
    End Structure

#End Region


#Region "Analysis"

    ''' <summary>
    ''' Rebuilds AA with upper bounds (NC1, NC2), because ReDim Preserve can change only the last
    ''' dimension of a multidimensional array. The old contents are cloned, the array is reallocated
    ''' and the cells are copied back, so the table can also shrink. A Nothing AA is simply
    ''' allocated.
    ''' </summary>
    Sub ExpandMatrix(ByVal NC1 As Integer, ByVal NC2 As Integer, ByRef AA(,) As Object)
        Dim NR1, NR2 As Integer
        Dim I, J As Integer
        Dim BB(,) As Object

        If AA Is Nothing Then
            ReDim AA(NC1, NC2)
            Exit Sub
        End If

        NR1 = AA.GetUpperBound(0)
        NR2 = AA.GetUpperBound(1)
        ' Clone is shallow: the copied-back Object cells point to the same objects as before.
        BB = CType(AA.Clone, Object(,))

        ReDim AA(NC1, NC2)
        ' The copy covers only the bounds shared by the old and new arrays. Old bounds (5, 5)
        ' resized to (3, 8) keep rows 1 to 3 and columns 1 to 5, while columns 6 to 8 start as
        ' Nothing.
        NR1 = SpecialFunctions.Min(NR1, NC1)
        NR2 = SpecialFunctions.Min(NR2, NC2)

        ' Indexing starts at 1, so row 0 and column 0 of the old table are not carried over.
        For I = 1 To NR1
            For J = 1 To NR2
                AA(I, J) = BB(I, J)
            Next J
        Next I
    End Sub

    ''' <summary>
    ''' Same steps as the Object overload. String cells outside the copied area, including row 0 and
    ''' column 0, start as Nothing.
    ''' </summary>
    Sub ExpandMatrix(ByVal NC1 As Integer, ByVal NC2 As Integer, ByRef AA(,) As String)
        Dim NR1, NR2 As Integer
        Dim I, J As Integer
        Dim BB(,) As String

        If AA Is Nothing Then
            ReDim AA(NC1, NC2)
            Exit Sub
        End If

        NR1 = AA.GetUpperBound(0)
        NR2 = AA.GetUpperBound(1)
        BB = CType(AA.Clone, String(,))

        ReDim AA(NC1, NC2)
        NR1 = SpecialFunctions.Min(NR1, NC1)
        NR2 = SpecialFunctions.Min(NR2, NC2)

        For I = 1 To NR1
            For J = 1 To NR2
                AA(I, J) = BB(I, J)
            Next J
        Next I
    End Sub

    ''' <summary>
    ''' Grows AA only when NeededRow or NeededCol exceeds the current upper bound, and never shrinks it. A
    ''' Nothing table counts as bounds (0, 0).
    ''' </summary>
    Public Sub ResizeTable(ByVal NeededRow As Integer, ByVal NeededCol As Integer, ByRef AA(,) As Object, Optional ByVal ExtraR As Integer = 100, Optional ByVal ExtraC As Integer = 100)
        Dim NumRows, NumCols As Integer
        If AA Is Nothing Then
            NumRows = 0
            NumCols = 0
        Else
            NumRows = AA.GetUpperBound(0)
            NumCols = AA.GetUpperBound(1)
        End If
        ' Growth is added to the current bound, not to the request. Bounds (5, 5) with NeededRow = 8,
        ' NeededCol = 3 and the default extras become (105, 5).
        If (NeededRow > NumRows) Or (NeededCol > NumCols) Then
            ' An extra of 0 means grow exactly to the requested size. Bounds (5, 5) with NeededRow = 8,
            ' NeededCol = 3 and ExtraR = 0 become (8, 5).
            If ExtraC = 0 Then ExtraC = NeededCol - NumCols
            If ExtraR = 0 Then ExtraR = NeededRow - NumRows

            ' A replaced extra is used only in a branch where its dimension is exceeded, so a
            ' negative result from the subtraction above never reaches ExpandMatrix.
            If (NeededRow > NumRows) And (NeededCol > NumCols) Then
                ExpandMatrix(NumRows + ExtraR, NumCols + ExtraC, AA)
            ElseIf NeededRow > NumRows Then
                ExpandMatrix(NumRows + ExtraR, NumCols, AA)
            ElseIf NeededCol > NumCols Then
                ExpandMatrix(NumRows, NumCols + ExtraC, AA)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Object overload. A Nothing table with NeededRow = 3, NeededCol = 2 and
    ''' both extras 0 gives extras of 3 and 2, so ExpandMatrix receives (3, 2) and allocates AA(3,
    ''' 2).
    ''' </summary>
    Public Sub ResizeTable(ByVal NeededRow As Integer, ByVal NeededCol As Integer, ByRef AA(,) As String, Optional ByVal ExtraR As Integer = 100, Optional ByVal ExtraC As Integer = 100)
        Dim NumRows, NumCols As Integer
        If AA Is Nothing Then
            NumRows = 0
            NumCols = 0
        Else
            NumRows = AA.GetUpperBound(0)
            NumCols = AA.GetUpperBound(1)
        End If
        If (NeededRow > NumRows) Or (NeededCol > NumCols) Then
            If ExtraC = 0 Then ExtraC = NeededCol - NumCols
            If ExtraR = 0 Then ExtraR = NeededRow - NumRows

            If (NeededRow > NumRows) And (NeededCol > NumCols) Then
                ExpandMatrix(NumRows + ExtraR, NumCols + ExtraC, AA)
            ElseIf NeededRow > NumRows Then
                ExpandMatrix(NumRows + ExtraR, NumCols, AA)
            ElseIf NeededCol > NumCols Then
                ExpandMatrix(NumRows, NumCols + ExtraC, AA)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Grows A by Extra past its current upper bound when NeededIndex exceeds that bound, keeping the
    ''' contents through ReDim Preserve. A bound of 10 with NeededIndex = 11 becomes 110, and a Nothing
    ''' array becomes A(Extra).
    ''' </summary>
    Public Sub EnsureArrayCapacity(ByVal NeededIndex As Integer, ByRef A() As Object, Optional ByVal Extra As Integer = 100)
        Dim N As Integer
        If A Is Nothing Then
            N = 0
        Else
            N = A.GetUpperBound(0)
        End If
        ' Growth is a single step, so the array reaches NeededIndex only when NeededIndex is at
        ' most N + Extra. A bound of 10 with NeededIndex = 250 becomes 110.
        If NeededIndex > N Then
            ReDim Preserve A(N + Extra)
        End If
    End Sub

#End Region


End Module
End Namespace
