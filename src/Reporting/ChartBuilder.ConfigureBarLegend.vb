' Fills and sizes a Nevron chart legend for bar and dot graphs. ConfigureBarLegend is the entry
' point. It shows or hides the legend, calls ApplyLegendPlacement for docking and grid layout, and
' calls ApplyTitleText for the header and footer. It then styles the frame and fill and adds one
' manual legend item for each visible group. FitChartToContent later grows the chart control
' around the data area by adding the docked legend, the label panels and the margins, repeating
' layout until the size settles. The order matters: ApplyLegendPlacement sets a default mark size
' that ConfigureBarLegend overwrites after its item loop.
Imports Nevron
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.GraphicsCore
Imports ZENDEZO
Imports Reporting.LegendStructures
Imports Reporting.LegendDrawing
Imports Reporting.ContourRenderer

Namespace Reporting
Partial Module ChartBuilder

' Passed ByRef: Mono will not pass a structure of 10,000 bytes or more by value.
Public Sub ConfigureBarLegend(ByRef Q As SpInParmsType, ByVal NumSeries As Integer, ByVal GroupNames() As String, ByVal BarS As BarStructure, ByVal Shape As BarShape, ByVal QLeg As LegendType, ByRef MySeries As NSeriesCollection, ByRef Legend As NLegend)
    'Purpose: Fill legend 
    '  Variables: NumSeries - Number of plots to display
    '             GroupNames - Names of groups on X axis
    '             Q - Structure with parameters sent from calling proc
    '             QLeg - Structure with legend parameters
    '             MySeries - Series collection to be displayed in legend
    '             Legend - View of legend object
    'This procedure is set up to be general so it might do more than 
    'what is needed for a particular graph because it is shared between
    'several different graphs. 
    'It is unwieldy and could be simplified, but this would introduce
    'more procedures and make it more confusing for people who need to
    'update the source code. 

    Dim i, SymOrBar, FrameWidth, FillTransparency As Integer


    'Showing legend
    If QLeg.ShowLegend Then
        Legend.VisibilityMode = VisibilityMode.Visible
    Else
        Legend.VisibilityMode = VisibilityMode.Hidden
        ' A hidden legend returns here, so placement, titles, frame, fill and items are all left
        ' as they were on the Legend object.
        Exit Sub
    End If

    'Positioning legend
    Call ApplyLegendPlacement(NumSeries, QLeg, Legend)

    'Legend margin
    Legend.Padding = CreateMargins(QLeg.Margin(0), QLeg.Margin(3), QLeg.Margin(1), QLeg.Margin(2))

    'Legend title 
    Call ApplyTitleText(QLeg.Label, Legend.Header.Text, Legend.Header.Inflate, Legend.Header.TextStyle)
    ' Label2 feeds the footer the same way Label feeds the header; when a TextLineStructure is
    ' inactive, ApplyTitleText leaves that text and style untouched.
    Call ApplyTitleText(QLeg.Label2, Legend.Footer.Text, Legend.Footer.Inflate, Legend.Footer.TextStyle)


    'Frame Properties
    If QLeg.ShowFrame Then
        ' The width comes from the frame group currently selected by Frame.Grp. With the frame
        ' off, the width is 0, but the same group is still passed to CreateStrokeStyle below.
        FrameWidth = QLeg.Frame.Group(QLeg.Frame.Grp).Style.Width
    Else
        FrameWidth = 0
    End If
    ' The same stroke is applied to all four outer borders. The horizontal and vertical border
    ' styles that follow get zero width whether or not ShowFrame is set.
    Call CreateStrokeStyle(QLeg.Frame.Group(QLeg.Frame.Grp), FrameWidth, Legend.OuterLeftBorderStyle)
    Call CreateStrokeStyle(QLeg.Frame.Group(QLeg.Frame.Grp), FrameWidth, Legend.OuterTopBorderStyle)
    Call CreateStrokeStyle(QLeg.Frame.Group(QLeg.Frame.Grp), FrameWidth, Legend.OuterRightBorderStyle)
    Call CreateStrokeStyle(QLeg.Frame.Group(QLeg.Frame.Grp), FrameWidth, Legend.OuterBottomBorderStyle)
    Legend.HorizontalBorderStyle.Width = New NLength(0)
    Legend.VerticalBorderStyle.Width = New NLength(0)

    'Fill
    If QLeg.ShowFill Then
        FillTransparency = QLeg.Transparency
    Else
        ' With fill off, the fill colour is still applied, but with transparency forced to 100
        ' instead of QLeg.Transparency.
        FillTransparency = 100
    End If
    Call CreateColorFill(QLeg.Fill.SolidColor, FillTransparency, Legend.FillStyle)

    ' In manual mode the legend shows only the items added to Legend.Data.Items below. MySeries is
    ' not read by this routine.
    Legend.Mode = LegendMode.Manual


    ''Filling legend
    If QLeg.ShowGroupsInLegend Then
        Dim Item0 As NLegendItemCellData
        Dim Item1 As NPointSeries
        Dim BarP As FillFormatStructure
        Dim DefLabG As TextLineStructure
        Dim SymP As SymbolStructure
        Dim SymOrBarC As Color
        Dim SymOrBarT As Integer


        ' QLeg.NumGLab counts display slots, and GroupOrder maps each slot to a group index, so
        ' entries appear in GroupOrder order. For example, GroupOrder(1) = 3 puts group 3 first.
        ' Index 0 of GroupLabels acts as the shared default template throughout this routine.
        For SymOrBar = 1 To QLeg.NumGLab
            i = QLeg.GroupOrder(SymOrBar)


            'see if we should skip this symbol.
            If QLeg.GroupLabels(i).Show = 0 Or QLeg.GroupLabels(i).ShowGroup = False Or i > NumSeries Then Continue For
            Item0 = New NLegendItemCellData

            'Color
            Select Case BarS.BarOrDot
                ' The group's mark colour and transparency come from its bar fill format or its
                ' symbol settings. These two values later drive the mark fill and, optionally, the
                ' text colour.
                Case Enums._BarOrDot.Bar
                    BarP = AxisHelper.SelectFillFormat(i, BarS.FillGroups)
                    SymOrBarC = BarP.Fill.SolidColor
                    SymOrBarT = BarP.Transparency
                Case Enums._BarOrDot.Dot
                    SymP = AxisHelper.FormatSymbol(i, BarS.SymGroups)
                    SymOrBarC = SymP.Fill.SolidColor
                    SymOrBarT = SymP.FillTransparency
            End Select

            'Accomodate custom label
            DefLabG = New TextLineStructure
            Call DefLabG.AllocateArrays()
            ' CustomLabel 0 takes the name from GroupNames(i), so GroupNames must have an element
            ' at every shown group index.
            If QLeg.GroupLabels(i).CustomLabel = 0 Then
                Item0.Text = GroupNames(i)
            Else
                Item0.Text = QLeg.GroupLabels(i).TxT.Text
            End If

            'Accomodate custom font
            If QLeg.GroupLabels(i).CustomFont = 0 Then
                ' Without a custom font, every group starts from the template label
                ' GroupLabels(0), then has only its colour adjusted according to GLabColorSource.
                DefLabG = CType(QLeg.GroupLabels(0).TxT.Clone, TextLineStructure)

                ' Source 0 keeps the template colour. Source 1 copies the group's bar or symbol
                ' colour and transparency so the text matches its mark. Any other value leaves the
                ' cloned template colour as it is.
                Select Case QLeg.GLabColorSource
                    Case 0
                        DefLabG.Color = QLeg.GroupLabels(0).TxT.Color
                    Case 1
                        ' The Color is stored in its integer ARGB form, which is what the
                        ' TextLineStructure Color field holds.
                        DefLabG.Color = SymOrBarC.ToArgb
                        DefLabG.Transparency = SymOrBarT
                End Select

            Else
                DefLabG = CType(QLeg.GroupLabels(i).TxT.Clone, TextLineStructure)
            End If

            Call ApplyTextLineStyle(DefLabG, Item0.TextStyle)

            'Symbol
            If QLeg.GLabSymDisplayType <> 2 Then
                Item1 = New NPointSeries
                Call CreateColorFill(SymOrBarC, SymOrBarT, Item1.FillStyle)

                'Setup symbol
                If QLeg.GLabSymDisplayType = 0 Then
                    Select Case BarS.BarOrDot
                        Case Enums._BarOrDot.Bar
                            ' Each 3-D bar shape maps to the nearest flat legend mark. Cylinders
                            ' and ellipsoids become ellipses, cones and pyramids become triangles,
                            ' inverted forms become inverted triangles, and all others become
                            ' rectangles.
                            Select Case Shape
                                Case BarShape.Bar
                                    Item0.MarkShape = LegendMarkShape.Rectangle
                                Case BarShape.Cylinder
                                    Item0.MarkShape = LegendMarkShape.Ellipse
                                Case BarShape.Cone
                                    Item0.MarkShape = LegendMarkShape.Triangle
                                Case BarShape.InvertedCone
                                    Item0.MarkShape = LegendMarkShape.InvertedTriangle
                                Case BarShape.Pyramid
                                    Item0.MarkShape = LegendMarkShape.Triangle
                                Case BarShape.InvertedPyramid
                                    Item0.MarkShape = LegendMarkShape.InvertedTriangle
                                Case BarShape.Ellipsoid
                                    Item0.MarkShape = LegendMarkShape.Ellipse
                                Case BarShape.SmoothEdgeBar
                                    Item0.MarkShape = LegendMarkShape.Rectangle
                                Case BarShape.CutEdgeBar
                                    Item0.MarkShape = LegendMarkShape.Rectangle
                                Case Else
                                    Item0.MarkShape = LegendMarkShape.Rectangle
                            End Select
                            Item0.MarkBorderStyle.Width = New NLength(0)

                        Case Enums._BarOrDot.Dot
                            Call ApplySymbolStyle(SymP, Item1)
                            ' The symbol size is scaled by the template's SymbolSize percentage.
                            ' For example, a size of 10 with SymbolSize 150 becomes 15, expressed
                            ' in parent-percentage units.
                            Item1.Size = New NLength(CSng(Item1.Size.Value * (QLeg.GroupLabels(0).SymbolSize / 100)), NRelativeUnit.ParentPercentage)

                            ' Point shapes without a matching legend mark fall back to a
                            ' rectangle.
                            Select Case Item1.PointShape
                                Case PointShape.Sphere
                                    Item0.MarkShape = LegendMarkShape.Ellipse
                                Case PointShape.Bar
                                    Item0.MarkShape = LegendMarkShape.Rectangle
                                Case PointShape.Pyramid
                                    Item0.MarkShape = LegendMarkShape.Triangle
                                Case PointShape.InvertedPyramid
                                    Item0.MarkShape = LegendMarkShape.InvertedTriangle
                                Case Else
                                    Item0.MarkShape = LegendMarkShape.Rectangle
                            End Select
                            ' Dot marks keep the symbol's own border, whereas bar marks are drawn
                            ' borderless.
                            Item0.MarkBorderStyle = Item1.BorderStyle

                    End Select
                Else
                    Item0.MarkShape = LegendMarkShape.Rectangle
                    Item0.MarkBorderStyle.Width = New NLength(0)
                End If
                ' For both mark types, the mark fill is taken from the scratch series, which
                ' received the group colour above.
                Item0.MarkFillStyle = Item1.FillStyle
            Else
                Item0.MarkShape = LegendMarkShape.None
            End If

            ' A zero-width line style means no line segment is drawn through the mark.
            Item0.MarkLineStyle.Width = New NLength(0)

            Call Legend.Data.Items.Add(Item0)

        Next SymOrBar
        '**************************************************************************


        'Symbol Size
        Select Case QLeg.GLabUseActualSymSize
            Case 0
                Legend.Data.MarkSize = New NSizeL(New NLength(CSng(8 * (QLeg.GroupLabels(0).SymbolSize / 100)), NGraphicsUnit.Point), _
                                                                                    New NLength(CSng(8 * (QLeg.GroupLabels(0).SymbolSize / 100)), NGraphicsUnit.Point))
            Case 1
                Legend.Data.MarkSize = New NSizeL(New NLength(CSng(QLeg.GroupLabels(0).TxT.Font.Size * (QLeg.GroupLabels(0).SymbolSize / 100)), NGraphicsUnit.Point), _
                                                                  New NLength(CSng(QLeg.GroupLabels(0).TxT.Font.Size * (QLeg.GroupLabels(0).SymbolSize / 100)), NGraphicsUnit.Point))
        End Select

    End If  'if options.showlegendgrouplegend


End Sub

''' <summary>
''' Translates the legend's Inside, Position and EntryDirection codes into Nevron dock mode,
''' alignment and grid size. ContentAlignment and DockMode are reset first, so stale settings from
''' an earlier call do not survive. For an outside legend, positions 0–2 dock at the top, 3–5 at the
''' bottom, 6–8 on the left and 9–11 on the right, each giving left/start, centre and right/end
''' alignment.
''' </summary>
Public Sub ApplyLegendPlacement(ByVal NumSeries As Integer, ByVal q As LegendType, ByRef Legend As NLegend)
    'Purpose: Set default legend position based on passed legend parameters
    '  Variables: NumSeries - Number of series in plot
    '             Q - Structure with legend parameters from calling module
    '             Legend - Legend view to fill


    '***Alignment '*******************************************************************************
    Legend.ContentAlignment = ContentAlignment.TopCenter

    'Dock mode
    Legend.DockMode = PanelDockMode.None

    '***Inside or outside
    Select Case q.Inside
        ' Top and bottom docks use fixed columns so entries flow across, while side docks use
        ' fixed rows so entries flow down.
        Case 0
            Select Case q.Position
                Case 0
                    Legend.DockMode = PanelDockMode.Top
                    Legend.Data.ExpandMode = LegendExpandMode.ColsFixed
                    Legend.FitAlignment = ContentAlignment.TopLeft
                Case 1
                    Legend.DockMode = PanelDockMode.Top
                    Legend.Data.ExpandMode = LegendExpandMode.ColsFixed
                    Legend.FitAlignment = ContentAlignment.TopCenter
                Case 2
                    Legend.DockMode = PanelDockMode.Top
                    Legend.Data.ExpandMode = LegendExpandMode.ColsFixed
                    Legend.FitAlignment = ContentAlignment.TopRight
                Case 3
                    Legend.DockMode = PanelDockMode.Bottom
                    Legend.Data.ExpandMode = LegendExpandMode.ColsFixed
                    Legend.FitAlignment = ContentAlignment.BottomLeft
                Case 4
                    Legend.DockMode = PanelDockMode.Bottom
                    Legend.Data.ExpandMode = LegendExpandMode.ColsFixed
                    Legend.FitAlignment = ContentAlignment.BottomCenter
                Case 5
                    Legend.DockMode = PanelDockMode.Bottom
                    Legend.Data.ExpandMode = LegendExpandMode.ColsFixed
                    Legend.FitAlignment = ContentAlignment.BottomRight
                Case 6
                    Legend.DockMode = PanelDockMode.Left
                    Legend.Data.ExpandMode = LegendExpandMode.RowsFixed
                    Legend.FitAlignment = ContentAlignment.TopCenter
                Case 7
                    Legend.DockMode = PanelDockMode.Left
                    Legend.Data.ExpandMode = LegendExpandMode.RowsFixed
                    Legend.FitAlignment = ContentAlignment.MiddleCenter
                Case 8
                    Legend.DockMode = PanelDockMode.Left
                    Legend.Data.ExpandMode = LegendExpandMode.RowsFixed
                    Legend.FitAlignment = ContentAlignment.BottomCenter
                Case 9
                    Legend.DockMode = PanelDockMode.Right
                    Legend.Data.ExpandMode = LegendExpandMode.RowsFixed
                    Legend.FitAlignment = ContentAlignment.TopCenter
                Case 10
                    Legend.DockMode = PanelDockMode.Right
                    Legend.Data.ExpandMode = LegendExpandMode.RowsFixed
                    Legend.FitAlignment = ContentAlignment.MiddleCenter
                Case 11
                    Legend.DockMode = PanelDockMode.Right
                    Legend.Data.ExpandMode = LegendExpandMode.RowsFixed
                    Legend.FitAlignment = ContentAlignment.BottomCenter
            End Select
        ' An inside legend accepts only positions 0–5, 7, 10 and 12, and always ends up with fixed
        ' rows. Other position codes leave DockMode as None. Inside values other than 0 or 1 leave
        ' the expand mode as it was.
        Case 1
            'Dock mode
            Select Case q.Position
                Case 0
                    Legend.DockMode = PanelDockMode.Top
                    Legend.FitAlignment = ContentAlignment.TopLeft
                Case 1
                    Legend.DockMode = PanelDockMode.Top
                    Legend.FitAlignment = ContentAlignment.TopCenter
                Case 2
                    Legend.DockMode = PanelDockMode.Top
                    Legend.FitAlignment = ContentAlignment.TopRight
                Case 7
                    Legend.DockMode = PanelDockMode.Left
                    Legend.FitAlignment = ContentAlignment.MiddleLeft
                Case 12
                    Legend.DockMode = PanelDockMode.None
                    Legend.ContentAlignment = ContentAlignment.MiddleCenter
                    ' Position 12 floats the legend with its middle anchored at 50% of the parent
                    ' on both axes, which centres it.
                    Legend.Location = New NPointL(New NLength(50, NRelativeUnit.ParentPercentage), New NLength(50, NRelativeUnit.ParentPercentage))
                Case 10
                    Legend.DockMode = PanelDockMode.Right
                    Legend.FitAlignment = ContentAlignment.MiddleRight
                Case 3
                    Legend.DockMode = PanelDockMode.Bottom
                    Legend.FitAlignment = ContentAlignment.BottomLeft
                Case 4
                    Legend.DockMode = PanelDockMode.Bottom
                    Legend.FitAlignment = ContentAlignment.BottomCenter
                Case 5
                    Legend.DockMode = PanelDockMode.Bottom
                    Legend.FitAlignment = ContentAlignment.BottomRight
            End Select
            Legend.Data.ExpandMode = LegendExpandMode.RowsFixed
    End Select
    '***********************************************************************************************

    '***Go Down First, Across First
    Select Case q.EntryDirection
        ' Code 0 keeps the expand mode chosen by position. Because / divides as floating point, 7
        ' series with NumColumns 3 give 3 columns and Ceiling(2.33) = 3 rows. Without NumColumns,
        ' the fallback is 5 columns or 10 rows, depending on the mode.
        Case 0
            If q.NumColumns <> 0 Then
                Legend.Data.ColCount = q.NumColumns
                Legend.Data.RowCount = SpecialFunctions.Ceiling(NumSeries / q.NumColumns)
            Else
                If Legend.Data.ExpandMode = LegendExpandMode.ColsFixed Then
                    Legend.Data.ColCount = 5
                ElseIf Legend.Data.ExpandMode = LegendExpandMode.RowsFixed Then
                    Legend.Data.RowCount = 10
                End If 'Expand mode
            End If 'num columns

        ' Code 1 forces fixed columns, using NumColumns or 5 when it is 0.
        Case 1
            Legend.Data.ExpandMode = LegendExpandMode.ColsFixed
            If q.NumColumns <> 0 Then
                Legend.Data.ColCount = q.NumColumns
            Else
                Legend.Data.ColCount = 5
            End If
        ' Code 2 forces fixed rows, and NumColumns is used to derive the row count. For example, 7
        ' series with NumColumns 2 give Ceiling(3.5) = 4 rows; a NumColumns of 0 gives 10 rows.
        Case 2
            Legend.Data.ExpandMode = LegendExpandMode.RowsFixed
            If q.NumColumns <> 0 Then
                Legend.Data.RowCount = SpecialFunctions.Ceiling(NumSeries / q.NumColumns)
            Else
                Legend.Data.RowCount = 10
            End If
    End Select

    '***Spacing
    Legend.Data.CellMargins = CreateMargins(q.MarginInside(0), q.MarginInside(3), q.MarginInside(1), q.MarginInside(2))
    Legend.Data.TextOffset = ToLength(q.MarginInsideBetweenSymText)
    Legend.Data.MarkYOffset = ToLength(q.MarginInsideBetweenColumns)

    '***Default symbol size
    Legend.Data.MarkSize = CreateSize(16, 16)

End Sub

''' <summary>
''' Applies a TextLineStructure to a header or footer only when it is Active. Otherwise the text,
''' inflate and style are all left unchanged. Orientation reads Rotation(1), while alignment and
''' margin read element 0.
''' </summary>
Public Sub ApplyTitleText(ByVal T As TextLineStructure, ByRef tText As String, ByRef tInflate As NSizeL, ByRef TextStyle As NTextStyle)
    'Purpose: Set legend text properties
    '  Variables: T - Text structure 
    '             tText - Legend's title
    '             tInflate - Legend's header's padding
    '             TextStyle - Legend's header's style 


    If T.Active <> 0 Then
        tText = T.Text

        'Set Title Text Style
        Call ApplyTextLineStyle(T, TextStyle)

        'Set Title Orientation
        TextStyle.Orientation = T.Rotation(1)

        ' Codes 0, 1 and 2 select left, centre and right. Any other code keeps the style's
        ' existing alignment.
        Select Case T.HortAlign(0)
            Case 0
                TextStyle.StringFormatStyle.HorzAlign = HorzAlign.Left
            Case 1
                TextStyle.StringFormatStyle.HorzAlign = HorzAlign.Center
            Case 2
                TextStyle.StringFormatStyle.HorzAlign = HorzAlign.Right
        End Select

        'Set Titles Margin
        tInflate = CreateSize(T.MarginAbove(0), 1)

    End If


End Sub

''' <summary>
''' Computes the chart size as the data area plus any outside legend, every label panel and the plot
''' margins. Legend and label content areas depend on the control's current size, so layout repeats
''' up to 10 passes until a pass leaves the size unchanged. With ResizeChart False the size never
''' changes, so only one pass runs and the computed size is simply returned.
''' </summary>
Public Sub FitChartToContent(ByVal PD As PlotDataType, ByVal QLeg As LegendType, ByRef ChartWidth As Integer, ByRef ChartHeight As Integer, ByRef ChartCtl As NChartControl, Optional ByVal ResizeChart As Boolean = True)
    'Purpose: Size the chart control so that it holds the data area, the legend and the labels
    '  Variables: PD - Plot data dimensions and margins
    '             QLeg - Structure with legend parameters
    '             ChartWidth, ChartHeight - Resulting size of the chart
    '             ChartCtl - Chart control to size
    '             ResizeChart - Whether to apply the size to the control

    Dim OldHeight, OldWidth As Integer
    Dim Pass As Integer
    Dim Pnl As NPanel

    For Pass = 1 To 10
        OldHeight = ChartCtl.Size.Height
        OldWidth = ChartCtl.Size.Width

        ' Without a window handle the control has not laid itself out, so calculation and layout
        ' are forced here to make the ContentArea values current.
        If Not ChartCtl.IsHandleCreated Then
            ChartCtl.Document.Calculate()
            ChartCtl.Document.RecalcLayout(ChartCtl.View.Context)
        End If

        ' Each pass restarts from the data area, so sizes do not accumulate across passes.
        ChartWidth = PD.DataWidth
        ChartHeight = PD.DataHeight

        'Legend
        If QLeg.Active = 1 Then
            Select Case QLeg.Inside
                Case 0
                    Select Case ChartCtl.Legends(0).DockMode
                        Case PanelDockMode.Bottom, PanelDockMode.Top
                            ChartHeight += ChartCtl.Legends(0).ContentArea.Height
                            ChartHeight += QLeg.Margin(2)
                            ChartHeight += QLeg.Margin(3)
                        Case PanelDockMode.Left, PanelDockMode.Right
                            ChartWidth += ChartCtl.Legends(0).ContentArea.Width
                            ChartWidth += QLeg.Margin(0)
                            ChartWidth += QLeg.Margin(1)
                    End Select
                Case 1
            End Select
        End If

        'Labels
        For Each Pnl In ChartCtl.Panels
            ' Every NLabel panel, such as a title, adds its content height plus its top and bottom
            ' padding. Labels never add width.
            If TypeOf Pnl Is NLabel Then
                ChartHeight += CType(Pnl, NLabel).ContentArea.Height
                ChartHeight += CType(Pnl, NLabel).Padding.Top.Value
                ChartHeight += CType(Pnl, NLabel).Padding.Bottom.Value
            End If
        Next Pnl

        'Margins
        ChartHeight += PD.Margin(3)
        ChartHeight += PD.Margin(2)
        ChartWidth += PD.Margin(0)
        ChartWidth += PD.Margin(1)

        If ResizeChart Then
            ChartCtl.Size = New Size(ChartWidth, ChartHeight)
        End If

        ' The size read at the start of the pass is compared with the size after resizing, and an
        ' unchanged size means the layout has settled.
        If OldHeight = ChartCtl.Size.Height And OldWidth = ChartCtl.Size.Width Then Exit For
    Next Pass

End Sub

''' <summary>
''' Lets contour plots share the same sizing logic by copying their data size and margins into a
''' PlotDataType.
''' </summary>
Public Sub FitChartToContent(ByVal CD As ContourPlotDataType, ByVal QLeg As LegendType, ByRef ChartWidth As Integer, ByRef ChartHeight As Integer, ByRef ChartCtl As NChartControl, Optional ByVal ResizeChart As Boolean = True)
    'Purpose: Size the chart control of a contour plot
    Dim PD As PlotDataType

    Call PD.AllocateArrays()
    PD.DataWidth = CD.DataWidth
    PD.DataHeight = CD.DataHeight
    ' When the contour has no margins, PD keeps whatever margin array AllocateArrays created.
    If CD.Margin IsNot Nothing Then
        PD.Margin = CType(CD.Margin.Clone, Integer())
    End If

    Call FitChartToContent(PD, QLeg, ChartWidth, ChartHeight, ChartCtl, ResizeChart)

End Sub


End Module
End Namespace
