' Sets a box-plot structure's plot settings from its form type, then filters its draw order down
' to the entries that kind of plot uses. ComputeSubOrder first calls ApplyFormSettings so that
' PlotType matches the current Formtype. It then copies the kept entries of Order into SubOrder,
' records each entry's source position in SubOrderIndexes, and stores the last filled index in
' NumOrderDisplayed. ApplyAxisLayout separately sets the label layout of four axes and their
' reference axes from PlotData.Orientation.
Option Strict Off
Option Explicit On

Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module LegendDrawing

Partial  _
    Public  _
    Structure BoxPlotStructure
        Implements ICloneable

        ''' <summary>
        ''' Each form type has a 1 and a 2 variant, and both variants share one PlotType and one
        ''' title looked up by resource id. A form type not listed here leaves PlotType and
        ''' PlotTitle as they were.
        ''' </summary>
        Friend Sub ApplyFormSettings()
            Select Case Formtype
                Case _FormType.ComboFrm1, _FormType.ComboFrm2
                    PlotType = PlotKind.Slot6
                    PlotTitle = ResourceStrings.GetString(565796)
                Case _FormType.BoxPlotFrm1, _FormType.BoxPlotFrm2
                    PlotType = PlotKind.Slot0
                    PlotTitle = ResourceStrings.GetString(39289)
                Case _FormType.ErrorBarFrm1, _FormType.ErrorBarFrm2
                    PlotType = PlotKind.Slot1
                    PlotTitle = ResourceStrings.GetString(96144)
                Case _FormType.DensityPlotFrm1, _FormType.DensityPlotFrm2
                    PlotType = PlotKind.Slot2
                    PlotTitle = ResourceStrings.GetString(96175)
                Case _FormType.DotPlotFrm1, _FormType.DotPlotFrm2
                    PlotType = PlotKind.Slot4
                    PlotTitle = ResourceStrings.GetString(39431)
                Case _FormType.HistogramFrm1, _FormType.HistogramFrm2
                    PlotType = PlotKind.Slot3
                    PlotTitle = ResourceStrings.GetString(39448)
                Case _FormType.PercentileFrm1, _FormType.PercentileFrm2
                    PlotType = PlotKind.Slot5
                    PlotTitle = ResourceStrings.GetString(96113)
            End Select

            ' The numeric suffix of the form type sets NumFactors. For example, HistogramFrm2
            ' gives Slot3 with two factors, and any unlisted form type falls back to one factor.
            Select Case Formtype
                Case _FormType.BoxPlotFrm1, _FormType.DotPlotFrm1, _FormType.PercentileFrm1,  _
                     _FormType.DensityPlotFrm1, _FormType.ErrorBarFrm1, _FormType.HistogramFrm1, _FormType.ComboFrm1
                    NumFactors = 1
                Case _FormType.BoxPlotFrm2, _FormType.DotPlotFrm2, _FormType.PercentileFrm2,  _
                     _FormType.DensityPlotFrm2, _FormType.ErrorBarFrm2, _FormType.HistogramFrm2, _FormType.ComboFrm2
                    NumFactors = 2
                Case Else
                    NumFactors = 1
            End Select

        End Sub

        ''' <summary>
        ''' SubOrder and SubOrderIndexes are rebuilt on every call, so their earlier contents are
        ''' discarded.
        ''' </summary>
        Friend Sub ComputeSubOrder()
            Dim ColPos As Int32
            Dim Keep As Boolean
            ColPos = -1
            ' Both arrays start with NumOrder + 1 slots, the most that can be kept, and are
            ' trimmed after the loop.
            ReDim SubOrder(NumOrder)
            ReDim SubOrderIndexes(NumOrder)

            'get plot type
            ApplyFormSettings()

            ' ApplyFormSettings has just run, so the filter below sees the PlotType for the
            ' current Formtype.
            For j = CType(0, _BoxPlotDrawOrder) To CType(NumOrder, _BoxPlotDrawOrder)
                Keep = False
                ' Values 10 to 15 are each kept only for one matching slot or for Slot6, which
                ' keeps all of them; every other value is always kept. With PlotType Slot0 and
                ' Order {11, 12, 16}, 11 and 16 are kept, giving SubOrder {11, 16} and
                ' SubOrderIndexes {0, 2}.
                Select Case Order(j)

                    Case 10
                        Keep = (PlotType = PlotKind.Slot5) Or (PlotType = PlotKind.Slot6)

                    Case 11
                        Keep = (PlotType = PlotKind.Slot0) Or (PlotType = PlotKind.Slot6)

                    Case 12
                        Keep = (PlotType = PlotKind.Slot2) Or (PlotType = PlotKind.Slot6)

                    Case 13
                        Keep = (PlotType = PlotKind.Slot4) Or (PlotType = PlotKind.Slot6)

                    Case 14
                        Keep = (PlotType = PlotKind.Slot1) Or (PlotType = PlotKind.Slot6)

                    Case 15
                        Keep = (PlotType = PlotKind.Slot3) Or (PlotType = PlotKind.Slot6)

                    Case 16
                        Keep = True
                    Case 17
                        Keep = True
                    Case Else
                        Keep = True
                End Select
                ' ColPos starts at -1, so each kept entry fills the next free slot while j records
                ' where it sat in Order.
                If Keep Then
                    ColPos += 1
                    SubOrderIndexes(ColPos) = j
                    SubOrder(ColPos) = Order(j)
                End If
            Next j
            ' If nothing is kept, ColPos stays -1 and both arrays become empty.
            ReDim Preserve SubOrderIndexes(ColPos), SubOrder(ColPos)
            ' This holds the last index rather than a count, so the example above yields 1.
            NumOrderDisplayed = ColPos
        End Sub

        ''' <summary>
        ''' Axes 0 and 1 take the plot orientation for their labels, axes 2 and 3 take the other
        ''' orientation, and each Ref label follows its own axis. Any other orientation value leaves
        ''' all layouts unchanged.
        ''' </summary>
        Friend Sub ApplyAxisLayout()
            Select Case PlotData.Orientation
                Case _VertHort.Horizontal
                    Axis(0).Label.LayType = _VertHort.Horizontal
                    Axis(1).Label.LayType = _VertHort.Horizontal
                    Axis(3).Label.LayType = _VertHort.Vertical
                    Axis(2).Label.LayType = _VertHort.Vertical

                    Axis(0).Ref.Label.LayType = _VertHort.Horizontal
                    Axis(1).Ref.Label.LayType = _VertHort.Horizontal
                    Axis(3).Ref.Label.LayType = _VertHort.Vertical
                    Axis(2).Ref.Label.LayType = _VertHort.Vertical
                Case _VertHort.Vertical
                    Axis(0).Label.LayType = _VertHort.Vertical
                    Axis(1).Label.LayType = _VertHort.Vertical
                    Axis(3).Label.LayType = _VertHort.Horizontal
                    Axis(2).Label.LayType = _VertHort.Horizontal

                    Axis(0).Ref.Label.LayType = _VertHort.Vertical
                    Axis(1).Ref.Label.LayType = _VertHort.Vertical
                    Axis(3).Ref.Label.LayType = _VertHort.Horizontal
                    Axis(2).Ref.Label.LayType = _VertHort.Horizontal
            End Select
        End Sub

    End Structure
End Module
End Namespace
