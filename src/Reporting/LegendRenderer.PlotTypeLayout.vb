' Configures a violin-plot structure from its form type and orientation. SetPlotType maps Formtype
' to a plot kind, a title read from the string table and a factor count. SetSubOrder calls
' SetPlotType itself, then filters the Order draw sequence down to the entries that fit that plot
' kind. It stores the kept entries in SubOrder and SubOrderIndexes and sets NumOrderDisplayed.
' SetLabelLayout sets each axis label's layout type, and its reference label's, from
' PD.Orientation.
Namespace Reporting

    Partial Module LegendRenderer

        Partial Public Structure ViolinPlotStructure
            Implements ICloneable

            ''' <summary>
            ''' Form types not listed in the first Select leave PlotType and PlotTitle as they were.
            ''' Several form types share kind Third and the same title.
            ''' </summary>
            Friend Sub SetPlotType()

                Select Case Formtype
                    Case ZENDEZO.Enums._FormType.DblDendroFrm, ZENDEZO.Enums._FormType.ViolinPlotFrm2
                        PlotType = ZENDEZO.Enums.PlotKind.Third
                        PlotTitle = StringTable.ReadString(514514)
                    Case ZENDEZO.Enums._FormType.ComboFrm1, ZENDEZO.Enums._FormType.ComboFrm2
                        PlotType = ZENDEZO.Enums.PlotKind.Third
                        PlotTitle = StringTable.ReadString(514514)
                    Case ZENDEZO.Enums._FormType.ErrorBarFrm1, ZENDEZO.Enums._FormType.ErrorBarFrm2
                        PlotType = ZENDEZO.Enums.PlotKind.Second
                        PlotTitle = StringTable.ReadString(96144)
                    Case ZENDEZO.Enums._FormType.DensityPlotFrm1, ZENDEZO.Enums._FormType.DensityPlotFrm2
                        PlotType = ZENDEZO.Enums.PlotKind.Third
                        PlotTitle = StringTable.ReadString(514514)

                    Case ZENDEZO.Enums._FormType.DotPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm2
                        PlotType = ZENDEZO.Enums.PlotKind.Fifth
                        PlotTitle = StringTable.ReadString(39431)

                    Case ZENDEZO.Enums._FormType.HistogramFrm1, ZENDEZO.Enums._FormType.HistogramFrm2
                        PlotType = ZENDEZO.Enums.PlotKind.Fourth
                        PlotTitle = StringTable.ReadString(39448)

                    Case ZENDEZO.Enums._FormType.PercentileFrm1, ZENDEZO.Enums._FormType.PercentileFrm2
                        PlotType = ZENDEZO.Enums.PlotKind.Sixth
                        PlotTitle = StringTable.ReadString(96113)

                End Select

                ' DblDendroFrm and ViolinPlotFrm2 share a case above but differ here: the first
                ' gets one factor, the second two. Unlisted form types default to one factor.
                Select Case Formtype
                    Case ZENDEZO.Enums._FormType.DotPlotFrm1, ZENDEZO.Enums._FormType.PercentileFrm1, ZENDEZO.Enums._FormType.DensityPlotFrm1, ZENDEZO.Enums._FormType.ErrorBarFrm1, ZENDEZO.Enums._FormType.HistogramFrm1, ZENDEZO.Enums._FormType.ComboFrm1, ZENDEZO.Enums._FormType.DblDendroFrm
                        NumFactors = 1
                    Case ZENDEZO.Enums._FormType.DotPlotFrm2, ZENDEZO.Enums._FormType.PercentileFrm2, ZENDEZO.Enums._FormType.DensityPlotFrm2, ZENDEZO.Enums._FormType.ErrorBarFrm2, ZENDEZO.Enums._FormType.HistogramFrm2, ZENDEZO.Enums._FormType.ComboFrm2, ZENDEZO.Enums._FormType.ViolinPlotFrm2
                        NumFactors = 2
                    Case Else
                        NumFactors = 1
                End Select
            End Sub

            Friend Sub SetSubOrder()
                Dim PlotCnt As Integer = -1
                Dim doIt As Boolean
                ' ReDim takes upper bounds, so each array holds NumOrder + 1 slots. That is room
                ' for every entry to pass the filter, and the arrays are trimmed after the loop.
                ReDim SubOrder(NumOrder), SubOrderIndexes(NumOrder)
                ' PlotType must be current before the filter below reads it.
                SetPlotType()
                For p As ZENDEZO.Enums._ViolinPlotDrawOrder = 0 To CType(NumOrder, ZENDEZO.Enums._ViolinPlotDrawOrder)
                    doIt = False
                    ' A plot-element entry is kept when PlotType matches its own kind or is Third,
                    ' so Third keeps every element. Grid lines, reference lines and any other
                    ' value are always kept. For example, with PlotType Fifth and Order =
                    ' {GridLines, EPMean, EPPoints}, EPMean is dropped. That gives SubOrder =
                    ' {GridLines, EPPoints}, SubOrderIndexes = {0, 2} and NumOrderDisplayed = 1.
                    Select Case Order(p)

                        Case ZENDEZO.Enums._ViolinPlotDrawOrder.EPMean
                            doIt = (PlotType = ZENDEZO.Enums.PlotKind.Sixth Or PlotType = ZENDEZO.Enums.PlotKind.Third)
                        Case ZENDEZO.Enums._ViolinPlotDrawOrder.EPMedian
                            doIt = (PlotType = ZENDEZO.Enums.PlotKind.First2 Or PlotType = ZENDEZO.Enums.PlotKind.Third)
                        Case ZENDEZO.Enums._ViolinPlotDrawOrder.EPQuartile
                            doIt = (PlotType = ZENDEZO.Enums.PlotKind.Third Or PlotType = ZENDEZO.Enums.PlotKind.Third)
                        Case ZENDEZO.Enums._ViolinPlotDrawOrder.EPPoints
                            doIt = (PlotType = ZENDEZO.Enums.PlotKind.Fifth Or PlotType = ZENDEZO.Enums.PlotKind.Third)
                        Case ZENDEZO.Enums._ViolinPlotDrawOrder.EPLine
                            doIt = (PlotType = ZENDEZO.Enums.PlotKind.Second Or PlotType = ZENDEZO.Enums.PlotKind.Third)
                        Case ZENDEZO.Enums._ViolinPlotDrawOrder.EPHist
                            doIt = (PlotType = ZENDEZO.Enums.PlotKind.Fourth Or PlotType = ZENDEZO.Enums.PlotKind.Third)

                        Case ZENDEZO.Enums._ViolinPlotDrawOrder.GridLines
                            doIt = True
                        Case ZENDEZO.Enums._ViolinPlotDrawOrder.ReferenceLines
                            doIt = True
                        Case Else
                            doIt = True
                    End Select

                    ' PlotCnt starts at -1, so the first kept entry lands at index 0.
                    ' SubOrderIndexes keeps each entry's position p in Order so callers can map
                    ' back to it.
                    If doIt = True Then
                        PlotCnt = PlotCnt + 1
                        SubOrderIndexes(PlotCnt) = p
                        SubOrder(PlotCnt) = Order(p)
                    End If
                Next
                ' PlotCnt is the last used index, not a count. If no entry was kept it stays -1,
                ' which leaves both arrays empty and NumOrderDisplayed at -1.
                ReDim Preserve SubOrderIndexes(PlotCnt), SubOrder(PlotCnt)
                NumOrderDisplayed = PlotCnt
            End Sub

            ''' <summary>
            ''' Orientation 1 gives axes 0 and 1 layout type 1 and axes 2 and 3 layout type 0.
            ''' Orientation 0 swaps these, and any other value leaves every axis unchanged. Each
            ''' axis's reference label always gets the same type as its main label.
            ''' </summary>
            Friend Sub SetLabelLayout()
                Select Case PD.Orientation
                    Case 1
                        Axis(0).Label.LayType = 1
                        Axis(1).Label.LayType = 1
                        Axis(3).Label.LayType = 0
                        Axis(2).Label.LayType = 0

                        Axis(0).Ref.Label.LayType = 1
                        Axis(1).Ref.Label.LayType = 1
                        Axis(3).Ref.Label.LayType = 0
                        Axis(2).Ref.Label.LayType = 0

                    Case 0
                        Axis(0).Label.LayType = 0
                        Axis(1).Label.LayType = 0
                        Axis(3).Label.LayType = 1
                        Axis(2).Label.LayType = 1

                        Axis(0).Ref.Label.LayType = 0
                        Axis(1).Ref.Label.LayType = 0
                        Axis(3).Ref.Label.LayType = 1
                        Axis(2).Ref.Label.LayType = 1
                End Select

            End Sub

        End Structure

    End Module
End Namespace
