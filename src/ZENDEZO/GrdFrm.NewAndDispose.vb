' Builds the grid form's constructor and disposal, and declares the instance state the rest of the
' partial class shares: row header and focus renderers, layout sizes, colors, and filter,
' group-by, transform and print settings. Field initializers run in declaration order right after
' MyBase.New and before InitializeComponent, so designer code sees these values already set.
' Several size fields are copies of earlier ones, taken once at construction.
Imports System.Collections.ObjectModel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' VB runs the field initializers below between this call and InitializeComponent, so the
        ' components built there can read the layout fields.
        MyBase.New()

        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even when disposing the component list throws.
        Try
            ' Components are released only when disposing is True; a False value skips them and
            ' goes straight to the base call.
            If disposing Then
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

#End Region

    Friend _filterActiveFlag As Boolean = True

    'Row header renderers
    Public ECRHR2 As New EnhancedRowHeaderRenderer
    Public ECHR_Filter As New EnhancedRowHeaderRenderer
    Public ECHR_Trans As New EnhancedRowHeaderRenderer
    Public ECHR_GroupBy As New EnhancedRowHeaderRenderer
    Public ECHR_TransFilter As New EnhancedRowHeaderRenderer
    Public ECHR_TransGroupBy As New EnhancedRowHeaderRenderer
    Public ECHR_FilterGroupBy As New EnhancedRowHeaderRenderer
    Public ECHR_TransFilterGroupBy As New EnhancedRowHeaderRenderer

    'Focus indicators
    Friend EnhancedFocusRenderer As New EnhancedFocusIndicatorRenderer
    Friend SolidFocusRenderer As New SolidFocusIndicatorRenderer(Color.LightGray, 1)

    Private _cellPaddingTop As Int32 = 3
    Private ColumnStride As Int32 = 24
    Private _headerHeightStep As Int32 = 2
    Private _columnWidth As Int32 = 80
    Private _favoritesCount As Int32 = 1
    Private ColumnOffset As Int32 = 82
    Private _groupCount As Int32 = 49

    Friend SplitMode As AppEnums.DataStore = AppEnums.DataStore.Disabled

    'Panel and splitter sizes
    Friend BasePanel1MinSize As Int32 = ImageFactory.Get(92)
    Friend BaseSplitterDistance As Int32 = ImageFactory.Get(246)
    ''' <summary>
    ''' These are Int32 copies, so LeftPanelMinSize and ScaledSplitterDistance keep the values read
    ''' above and do not follow later changes to the base fields.
    ''' </summary>
    Friend LeftPanelMinSize As Int32 = BasePanel1MinSize
    Friend ScaledSplitterDistance As Int32 = BaseSplitterDistance
    ''' <summary>
    ''' Starts one above BasePanel1MinSize, so a minimum of 100 would give 101.
    ''' </summary>
    Friend MinSplitterPosition As Int32 = BasePanel1MinSize + 1
    Friend SplitterPosition As Int32 = ScaledSplitterDistance
    Friend _printRowsPerPage As Int32 = ImageFactory.Get(335)
    Friend BasePanel2MinSize As Int32 = ImageFactory.Get(100)
    Friend BaseBottomMargin As Int32 = ImageFactory.Get(389)
    ''' <summary>
    ''' Reads the same factory entry as BaseBottomMargin, so both start equal.
    ''' </summary>
    Friend _autoSaveIntervalMinutes As Int32 = ImageFactory.Get(389)
    Friend RightPanelMinSize As Int32 = BasePanel2MinSize
    ''' <summary>
    ''' ComputedRowHeight and then MinLeftPanelSize both begin with the BaseBottomMargin value,
    ''' passed along this chain.
    ''' </summary>
    Friend ComputedRowHeight As Int32 = BaseBottomMargin
    Friend MinLeftPanelSize As Int32 = ComputedRowHeight

    Private ScaleFactor As Single = 1.0F

    'Colors
    Private _gridColor As Color = Color.FromArgb(64, 122, 189)
    ''' <summary>
    ''' Each RGB channel is ten below the grid color, giving a slightly darker shade.
    ''' </summary>
    Private _gridBackColor As Color = Color.FromArgb(54, 112, 179)

    Friend FormattedCell As New Values.FormattedCellType(StringTable.ReadString(24607), 0)
    Friend TextEditor As New Values.PrintSettings
    ''' <summary>
    ''' Built from the same string-table entry and a second argument of 0, like FormattedCell.
    ''' </summary>
    Friend _variableTransforms As New AppEnums.TransformationStore(StringTable.ReadString(24607), 0)
    Friend FormatInfo As New AppEnums.DataSource
    Friend _filterState As New AppEnums.FilterState(0)
    Friend _groupByState As New AppEnums.GroupByState
    Friend LabelCells As New AppEnums.LabelCellType

    Public Menu_Window_Favorites_Spacer As New ToolStripSeparator
    Public Menu_Window_Favorites_Customize As New ToolStripMenuItem

    Friend _loadStopwatch As New Stopwatch
    Friend PrintSettings As New PrintInfo

    Private _undoEnabledFlag As Boolean = True
    Private _pendingEntries As New Collection(Of ProcDataHelpers.PendingEntry)


End Class
End Namespace
