Namespace Reporting
''' <summary>
''' Many types are declared in this module.
''' </summary>

Partial Module Constants

    Friend Const CodeAlpha As Integer = 126
    Friend Const CodeBeta As Integer = 92
    Friend Const CodeGamma As Integer = 85
    Friend Const CodeDelta As Integer = 188

    ''' <summary>
    ''' Confidence limits and standard error for one estimate. It holds only Doubles, so its Clone
    ''' gives the same result as plain assignment.
    ''' </summary>
    <Serializable()>
    Public Structure ConLimitType
        Implements ICloneable
        Public Upper As Double 'Confidence Upper
        Public Lower As Double 'Confidence Lower
        Public StdError As Double 'Standard error
#Region " Structure Cloning Code "
        ' This structure has been auto-generated to support shallow
        ' copying of items.  Reference and Variant variables are copied
        ' but the objects they refer to are not copied.  ONLY MAKE
        ' CHANGES INSIDE THE "USER-DEFINED" SECTIONS OR ELSE YOUR CHANGES
        ' WILL BE LOST IF THIS CODE IS REGENERATED.

        Friend Function Clone() As Object
            ' A new structure starts with every field zero or Nothing. A field added to the type
            ' but not copied below comes back zero in the clone.
            Dim mInstance As ConLimitType

            '---------START OF USER-DEFINABLE SECTION---------
            ' NOTE: you can control how this particular type is
            '       cloned by modifying the code below. For instance,
            '       you can perform a deep-copy instead of a shallow
            '       copy, or provide a custom-implementation instead.
            ' NOTE: you should replace 'ConLimitType' with the
            '         name of THIS structure.

            mInstance.Upper = Me.Upper
            mInstance.Lower = Me.Lower
            mInstance.StdError = Me.StdError
            '----------END OF USER-DEFINABLE SECTION----------

            Return mInstance
        End Function
        ''' <summary>
        ''' Clone is Friend, so code outside this assembly can only reach it through ICloneable.
        ''' That path returns the copy boxed as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
#End Region
    End Structure


    <Serializable()> _
    Public Structure RegressionType
        Implements ICloneable
        Public CooksD As Double
        Public CovRatio As Double
        Public DfFits As Double
        Public Hat As Double
        Public Ind As ConLimitType 'Individual
        Public Mean As ConLimitType 'Mean
        Public MSEi As Double
        Public PressResidual As Double
        Public Residual As Double
        Public RStudent As Double
        Public StdResidual As Double
        Public Y As Double
        Public Yhat As Double
#Region " Structure Cloning Code "
        ' This structure has been auto-generated to support shallow
        ' copying of items.  Reference and Variant variables are copied
        ' but the objects they refer to are not copied.  ONLY MAKE
        ' CHANGES INSIDE THE "USER-DEFINED" SECTIONS OR ELSE YOUR CHANGES
        ' WILL BE LOST IF THIS CODE IS REGENERATED.

        Friend Function Clone() As Object
            Dim mInstance As RegressionType

            '---------START OF USER-DEFINABLE SECTION---------
            ' NOTE: you can control how this particular type is
            '       cloned by modifying the code below. For instance,
            '       you can perform a deep-copy instead of a shallow
            '       copy, or provide a custom-implementation instead.
            ' NOTE: you should replace 'RegressionType' with the
            '         name of THIS structure.

            mInstance.CooksD = Me.CooksD
            mInstance.CovRatio = Me.CovRatio
            mInstance.DfFits = Me.DfFits
            mInstance.Hat = Me.Hat
            ' Ind and Mean are structures, so CType unboxes an independent copy. This is the same
            ' as assigning them directly.
            mInstance.Ind = CType(Me.Ind.Clone, ConLimitType)
            mInstance.Mean = CType(Me.Mean.Clone, ConLimitType)
            mInstance.MSEi = Me.MSEi
            mInstance.PressResidual = Me.PressResidual
            mInstance.Residual = Me.Residual
            mInstance.RStudent = Me.RStudent
            mInstance.StdResidual = Me.StdResidual
            mInstance.Y = Me.Y
            mInstance.Yhat = Me.Yhat
            '----------END OF USER-DEFINABLE SECTION----------

            Return mInstance
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
#End Region
    End Structure

    <Serializable()> _
    Public Structure ClusterType
        Implements ICloneable
        Public NumRows As Integer 'num row in data
        Public NumClusters As Integer
        Public MaxRIndex As Integer
        Public MaxCIndex As Integer
        Public Sumsilhouette As Double
        'FUZZ variables start here
        Public SumDistance As Double
        Public MaxDistance As Double
        Public Eps As Double
        Public ObjFn As Double
        Public DistTransform As Integer
        Public FU As Double
        Public Fu1 As Double
        Public Du As Double
        Public Du1 As Double
        Public MaxIters As Integer
        Public Fuzzifier As Double
        'graphing variables
        Public Rightspace As Integer
        Public Color As Integer
        Public LineWidth As Integer
        Public LabelName As String
        Public RowsPerPlot As Integer
        Public XStart As Integer
        Public XStop As Integer
#Region " Structure Cloning Code "
        ' This structure has been auto-generated to support shallow
        ' copying of items.  Reference and Variant variables are copied
        ' but the objects they refer to are not copied.  ONLY MAKE
        ' CHANGES INSIDE THE "USER-DEFINED" SECTIONS OR ELSE YOUR CHANGES
        ' WILL BE LOST IF THIS CODE IS REGENERATED.

        Friend Function Clone() As Object
            Dim mInstance As ClusterType

            '---------START OF USER-DEFINABLE SECTION---------
            ' NOTE: you can control how this particular type is
            '       cloned by modifying the code below. For instance,
            '       you can perform a deep-copy instead of a shallow
            '       copy, or provide a custom-implementation instead.
            ' NOTE: you should replace 'ClusterType' with the
            '         name of THIS structure.

            mInstance.NumRows = Me.NumRows
            mInstance.NumClusters = Me.NumClusters
            mInstance.MaxRIndex = Me.MaxRIndex
            mInstance.MaxCIndex = Me.MaxCIndex
            mInstance.Sumsilhouette = Me.Sumsilhouette
            mInstance.SumDistance = Me.SumDistance
            mInstance.MaxDistance = Me.MaxDistance
            mInstance.Eps = Me.Eps
            mInstance.ObjFn = Me.ObjFn
            mInstance.DistTransform = Me.DistTransform
            mInstance.FU = Me.FU
            mInstance.Fu1 = Me.Fu1
            mInstance.Du = Me.Du
            mInstance.Du1 = Me.Du1
            mInstance.MaxIters = Me.MaxIters
            mInstance.Fuzzifier = Me.Fuzzifier
            mInstance.Rightspace = Me.Rightspace
            mInstance.Color = Me.Color
            mInstance.LineWidth = Me.LineWidth
            ' Only the string reference is copied. Strings cannot be changed in place, so sharing
            ' it is harmless.
            mInstance.LabelName = Me.LabelName
            mInstance.RowsPerPlot = Me.RowsPerPlot
            mInstance.XStart = Me.XStart
            mInstance.XStop = Me.XStop
            '----------END OF USER-DEFINABLE SECTION----------

            Return mInstance
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
#End Region
    End Structure


    ''' <summary>
    ''' A report table: titles, labels for rows, columns and pages, and a grid of cells. Plain
    ''' assignment of a Block shares its arrays with the original. Use Clone to get arrays of its
    ''' own.
    ''' </summary>
    Public Structure Block
        Implements ICloneable
        Public MaxRow As Integer
        Public MaxColumn As Integer
        Public MaxPage As Integer
        Public Title As String
        Public Subtitle As String
        Public Footnote As String
        Public Caption As String
        Public RowLabels As String()
        Public ColumnLabels As String()
        Public PageLabels As String()
        Public Cells As TableValue(,)
        ''' <summary>
        ''' Sets the table size, then replaces every label and cell array; anything stored in this
        ''' block before is discarded. VB ReDim bounds are upper bounds, so each dimension holds one
        ''' more slot than the number passed.
        ''' </summary>
        Public Sub Initialize(ByVal RR As Integer, ByVal CC As Integer, ByVal nn As Integer)

            MaxRow = RR
            MaxColumn = CC
            MaxPage = nn

            ' RowLabels gets MaxRow+1 slots, so index 0 is available as well as 1..MaxRow.
            ReDim RowLabels(MaxRow)
            ReDim ColumnLabels(MaxColumn)
            ReDim PageLabels(MaxPage)
            ' When there are pages, they are stacked down the rows of one two-dimensional Cells
            ' array. For example, RR=10, CC=4, nn=3 gives Cells(30, 4), which is 31 rows by 5
            ' columns. MaxPage 0 or 1 gives the same shape as a single page.
            If MaxPage > 0 Then
                ReDim Cells(MaxPage * MaxRow, MaxColumn)
            Else

                ReDim Cells(MaxRow, MaxColumn)

            End If

        End Sub
#Region " Structure Cloning Code "
        ' This structure has been auto-generated to support shallow
        ' copying of items.  Reference and Variant variables are copied
        ' but the objects they refer to are not copied.  ONLY MAKE
        ' CHANGES INSIDE THE "USER-DEFINED" SECTIONS OR ELSE YOUR CHANGES
        ' WILL BE LOST IF THIS CODE IS REGENERATED.

        Friend Function Clone() As Object
            Dim mInstance As Block

            '---------START OF USER-DEFINABLE SECTION---------
            ' NOTE: you can control how this particular type is
            '       cloned by modifying the code below. For instance,
            '       you can perform a deep-copy instead of a shallow
            '       copy, or provide a custom-implementation instead.
            ' NOTE: you should replace 'Block' with the
            '         name of THIS structure.

            mInstance.MaxRow = Me.MaxRow
            mInstance.MaxColumn = Me.MaxColumn
            mInstance.MaxPage = Me.MaxPage
            mInstance.Title = Me.Title
            mInstance.Subtitle = Me.Subtitle
            mInstance.Footnote = Me.Footnote
            mInstance.Caption = Me.Caption
            ' Array.Clone gives the copy its own array, so editing a label slot in one block does
            ' not affect the other. A Nothing array stays Nothing in the copy.
            If Not Me.RowLabels Is Nothing Then
                mInstance.RowLabels = CType(Me.RowLabels.Clone, String())
            End If
            If Not Me.ColumnLabels Is Nothing Then
                mInstance.ColumnLabels = CType(Me.ColumnLabels.Clone, String())
            End If
            If Not Me.PageLabels Is Nothing Then
                mInstance.PageLabels = CType(Me.PageLabels.Clone, String())
            End If
            ' The copy's shape comes from the real bounds of Cells, not from MaxRow and MaxColumn,
            ' so it still matches if those fields were changed after Initialize.
            If Not Me.Cells Is Nothing Then
                Dim UB0 As Integer = Me.Cells.GetUpperBound(0)
                Dim UB1 As Integer = Me.Cells.GetUpperBound(1)
                ReDim mInstance.Cells(UB0, UB1)

                For ii0 As Integer = 0 To UB0
                    For ii1 As Integer = 0 To UB1
                        ' Each cell gets a new TableValue, but the object held in Value is not
                        ' copied (see TableValue.Clone). Both blocks then refer to the same
                        ' object.
                        mInstance.Cells(ii0, ii1) = CType(Me.Cells(ii0, ii1).Clone, TableValue)
                    Next
                Next
            End If
            '----------END OF USER-DEFINABLE SECTION----------

            Return mInstance
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
#End Region
    End Structure

    ''' <summary>
    ''' One table cell: the display Text and the underlying Value.
    ''' </summary>
    Public Structure TableValue
        Implements ICloneable

        Public Text As String
        Public Value As Object
#Region " Structure Cloning Code "
        ' This structure has been auto-generated to support shallow
        ' copying of items.  Reference and Variant variables are copied
        ' but the objects they refer to are not copied.  ONLY MAKE
        ' CHANGES INSIDE THE "USER-DEFINED" SECTIONS OR ELSE YOUR CHANGES
        ' WILL BE LOST IF THIS CODE IS REGENERATED.

        Friend Function Clone() As Object
            Dim mInstance As TableValue

            '---------START OF USER-DEFINABLE SECTION---------
            ' NOTE: you can control how this particular type is
            '       cloned by modifying the code below. For instance,
            '       you can perform a deep-copy instead of a shallow
            '       copy, or provide a custom-implementation instead.
            ' NOTE: you should replace 'TableValue' with the
            '         name of THIS structure.

            mInstance.Text = Me.Text
            ' Only the reference is copied. If Value holds a mutable reference object, the
            ' original and the clone share it.
            mInstance.Value = Me.Value
            '----------END OF USER-DEFINABLE SECTION----------

            Return mInstance
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
#End Region

        ''' <summary>
        ''' Tables and lists show Text, not Value. A cell with no Text shows as Nothing.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Text
        End Function

    End Structure

    ''' <summary>
    ''' Not cloneable. Assigning a ChartStyle copies the Doubles, but every Object field still
    ''' points at the same object as the source.
    ''' </summary>
    Partial Public Structure ChartStyle
        Public LineWeight As Double
        Public MarkerSize As Double
        Public Font As Object
        Public Brush As Object
        Public Pen As Object
        Public Background As Object
        Public Foreground As Object
        Public Border As Object
        Public Shadow As Object
        Public Highlight As Object
        Public Palette As Object
        Public Theme As Object
        Public Legend As Object
        Public Axis As Object
        Public Grid As Object
        Public TickLabel As Object
        Public Marker As Object
        Public Margin As Double
        Public Padding As Double
        Public Gap As Double
        Public Scale As Double
        Public Angle As Double
        Public Offset As Double
        Public Thickness As Double
        Public Alpha As Double
        Public Saturation As Double
        Public Tooltip As Object
        Public Caption As Object
        Public Callout As Object
        Public Outline As Object
        Public Gradient As Object
        Public Texture As Object
        Public Effect As Object
    End Structure

    ''' <summary>
    ''' Assigning this structure copies Style by value, but Counts, Indices, Names and Ranks stay
    ''' shared with the source until AllocateBuffers replaces them.
    ''' </summary>
    Partial Public Structure PageSetupType
        Public Rows As Integer
        Public Columns As Integer
        Public Depth As Integer
        Public Offset As Integer
        Public Counts() As Integer
        Public Style As ChartStyle
        Public Flag As Integer
        Public Indices() As Integer
        Public Names() As String
        Public Ranks() As Integer
        Public Total As Integer
        ''' <summary>
        ''' Replaces all four arrays with empty ones, so any earlier contents are lost. Counts gets
        ''' 3 slots (0 to 2) and each of the others gets 23 (0 to 22).
        ''' </summary>
        Public Sub AllocateBuffers()
            ReDim Counts(2)
            ReDim Indices(22)
            ReDim Names(22)
            ReDim Ranks(22)
        End Sub
    End Structure

    ''' <summary>
    ''' The set of report tables. Cloning it clones every Block in turn, so the cell grids are not
    ''' shared, although cell Value objects still are.
    ''' </summary>
    Public Structure MainState
        Implements ICloneable
        Public MaxIndex As Integer
        Public Tables() As Block
        ''' <summary>
        ''' Replaces Tables with MaxIndex+1 default blocks and drops the existing ones. Each new
        ''' Block has Nothing arrays until its own Initialize is called.
        ''' </summary>
        Public Sub Initialize(ByVal RG1 As Integer)

            MaxIndex = RG1

            ReDim Tables(MaxIndex)

        End Sub
#Region " Structure Cloning Code "
        ' This structure has been auto-generated to support shallow
        ' copying of items.  Reference and Variant variables are copied
        ' but the objects they refer to are not copied.  ONLY MAKE
        ' CHANGES INSIDE THE "USER-DEFINED" SECTIONS OR ELSE YOUR CHANGES
        ' WILL BE LOST IF THIS CODE IS REGENERATED.

        Friend Function Clone() As Object
            Dim mInstance As MainState

            '---------START OF USER-DEFINABLE SECTION---------
            ' NOTE: you can control how this particular type is
            '       cloned by modifying the code below. For instance,
            '       you can perform a deep-copy instead of a shallow
            '       copy, or provide a custom-implementation instead.
            ' NOTE: you should replace 'MainState' with the
            '         name of THIS structure.

            mInstance.MaxIndex = Me.MaxIndex
            If Not Me.Tables Is Nothing Then
                Dim UB0 As Integer = Me.Tables.GetUpperBound(0)
                ReDim mInstance.Tables(UB0)

                For ii0 As Integer = 0 To UB0
                    ' Calling Clone on a default Block that was never initialised is allowed. It
                    ' gives a Block whose arrays are still Nothing.
                    mInstance.Tables(ii0) = CType(Me.Tables(ii0).Clone, Block)
                Next
            End If
            '----------END OF USER-DEFINABLE SECTION----------

            Return mInstance
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
#End Region
    End Structure

    Public Structure PanelState
        Implements ICloneable
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
        Public Spacing As Integer
        Public TitleLocation As ZENDEZO.Enums._ItemLoc
        Public SubtitleLocation As ZENDEZO.Enums._ItemLoc
        Public LegendLocation As ZENDEZO.Enums._ItemLoc
        Public FooterLocation As ZENDEZO.Enums._ItemLoc
        Public RowHeaderContents As ZENDEZO.Enums._TableContents
        Public ColumnHeaderContents As ZENDEZO.Enums._TableContents
        Public CellContents As ZENDEZO.Enums._TableContents
        Public TotalContents As ZENDEZO.Enums._TableContents
        Public Precision As Integer
        Public ColumnLabels() As String
#Region " Structure Cloning Code "

        Friend Function Clone() As Object
            Dim mInstance As PanelState

            mInstance.Left = Me.Left
            mInstance.Top = Me.Top
            mInstance.Right = Me.Right
            mInstance.Bottom = Me.Bottom
            mInstance.Spacing = Me.Spacing
            mInstance.TitleLocation = Me.TitleLocation
            mInstance.SubtitleLocation = Me.SubtitleLocation
            mInstance.LegendLocation = Me.LegendLocation
            mInstance.FooterLocation = Me.FooterLocation
            mInstance.RowHeaderContents = Me.RowHeaderContents
            mInstance.ColumnHeaderContents = Me.ColumnHeaderContents
            mInstance.CellContents = Me.CellContents
            mInstance.TotalContents = Me.TotalContents
            mInstance.Precision = Me.Precision
            ' Only ColumnLabels needs its own array. All the other fields are values or enums and
            ' are copied by assignment.
            If Not Me.ColumnLabels Is Nothing Then
                mInstance.ColumnLabels = CType(Me.ColumnLabels.Clone, String())
            End If

            Return mInstance
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone
        End Function
#End Region
    End Structure

    Public Structure OutputSettings
        Public FontSize As Integer
        Public LineSpacing As Integer
        Public Title As String
        Public Headers() As String
        Public Footers() As String
        Public Notes() As String
        Public TopMargin As Integer
        Public BottomMargin As Integer
        Public SideMargin As Integer
        Public PageBreaks() As Integer
    End Structure

    Public Structure ConvergenceCriteria
        Public MaxIterations As Integer
        Public MinIterations As Integer
        Public Tolerance As Double
        Public Epsilon As Double
        Public Damping As Double
    End Structure

    ''' <summary>
    ''' Covariance is a two-dimensional array. Like ParameterIndices, it is shared, not copied, when
    ''' this structure is assigned.
    ''' </summary>
    Public Structure StateRecord
        Public ParameterIndices() As Integer
        Public Intercept As Double
        Public Covariance(,) As Double
        Public Deviance As Double
    End Structure

    Public Structure ColumnInfo
        Public Index As Integer
        Public Width As Integer
        Public Decimals As Integer
        Public Alignment As Integer
        Public Heading As String
    End Structure

    Public Structure Dimensions
        Public RowCount As Integer
        Public ColumnCount As Integer
        Public DepthCount As Integer
        Public HeightCount As Integer
        Public WidthCount As Integer
    End Structure

End Module
End Namespace
