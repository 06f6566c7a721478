' Lays out a Nevron chart control, builds the fill, stroke, frame and text styles its elements
' use, and converts app enums and pixel sizes into Nevron types. ArrangeChartPanels clears the
' control, adds the title labels, then adds one fill-docked panel holding the legend and chart in
' an order set by the legend settings. The style helpers hand back new objects through ByRef
' parameters. The three settings structures each copy, reset and write themselves to delimited
' text, and their Deserialize reads fields in the order Serialize wrote them.
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.GraphicsCore


Namespace Reporting
    Partial Module ChartBuilder

        ''' <summary>
        ''' Rebuilds the panel tree from scratch. Labels go in first, then the dock panel. With
        ''' Inside = 0 the legend is docked before the chart, and with Inside = 1 after it. Any
        ''' other value adds neither, so the control ends up with only the labels and an empty dock
        ''' panel.
        ''' </summary>
        Public Sub ArrangeChartPanels(ByVal legendSettings As LegendStructures.LegendType, ByRef chart As NChart, ByRef labels As NLabel(), ByRef legend As NLegend, ByRef chartControl As NChartControl)
            chartControl.Panels.Clear()
            AddLabelPanels(labels, chartControl)
            Dim dockPanel As New NDockPanel
            ' A new NDockPanel is cleared as well, so the children added below are the only ones
            ' it holds.
            dockPanel.ChildPanels.Clear()
            Select Case legendSettings.Inside
                Case 0
                    AddLegendToPanel(legend, dockPanel)
                    AddChartToPanel(chart, dockPanel)
                Case 1
                    AddChartToPanel(chart, dockPanel)
                    AddLegendToPanel(legend, dockPanel)
            End Select
            dockPanel.DockMode = PanelDockMode.Fill
            chartControl.Panels.Add(dockPanel)
        End Sub

        ''' <summary>
        ''' Adds labels(1), labels(2), then labels(4), labels(3), in that order. Index 0 and
        ''' anything past 4 are never read. The array must reach index 4 or the loops throw, and
        ''' Nothing entries are skipped so missing titles leave no gap.
        ''' </summary>
        Public Sub AddLabelPanels(ByRef labels As NLabel(), ByRef chartControl As NChartControl)
            For upperIndex As Integer = 1 To 2
                If labels(upperIndex) IsNot Nothing Then
                    chartControl.Panels.Add(labels(upperIndex))
                End If
            Next
            ' Walks down from 4 to 3, so the fourth label is added before the third.
            For lowerIndex As Integer = 4 To 3 Step -1
                If labels(lowerIndex) IsNot Nothing Then
                    chartControl.Panels.Add(labels(lowerIndex))
                End If
            Next
        End Sub

        ''' <summary>
        ''' A Nothing legend is silently skipped, leaving the dock panel with only the chart.
        ''' </summary>
        Public Sub AddLegendToPanel(ByRef legend As NLegend, ByRef dockPanel As NDockPanel)
            If legend IsNot Nothing Then
                dockPanel.ChildPanels.Add(legend)
            End If
        End Sub

        ''' <summary>
        ''' The chart is forced to fill whatever space remains in the dock panel and to fit its
        ''' bounds there, whatever modes it had before.
        ''' </summary>
        Public Sub AddChartToPanel(ByRef chart As NChart, ByRef dockPanel As NDockPanel)
            If chart IsNot Nothing Then
                chart.DockMode = PanelDockMode.Fill
                chart.BoundsMode = BoundsMode.Fit
                dockPanel.ChildPanels.Add(chart)
            End If
        End Sub

        ''' <summary>
        ''' Picks OpenGL rendering once the count reaches GlobalSettings.MaxVariableCount; equality
        ''' already counts. Smaller counts render to the window surface.
        ''' </summary>
        Public Sub SetRenderSurface(ByVal variableCount As Integer, ByRef chartControl As NChartControl)
            If variableCount >= GlobalSettings.MaxVariableCount Then
                chartControl.Settings.RenderSurface = RenderSurface.OpenGL
            Else
                chartControl.Settings.RenderSurface = RenderSurface.Window
            End If
        End Sub

        ''' <summary>
        ''' Replaces the caller's reference with a new fill rather than changing the old one. The
        ''' transparency is given to Nevron as a percent.
        ''' </summary>
        Public Sub CreateColorFill(ByVal fillColor As Color, ByVal transparency As Integer, ByRef fillStyle As NColorFillStyle)
            fillStyle = New NColorFillStyle(fillColor)
            fillStyle.SetTransparencyPercent(transparency)
        End Sub

        ''' <summary>
        ''' Converts transparency to an alpha channel through PlotFormFactory.PercentToAlpha and
        ''' keeps the base RGB. The width is used directly in pixels, unlike CreateFrameStyle, which
        ''' converts to points.
        ''' </summary>
        Public Sub CreateStrokeStyle(ByVal baseColor As Color, ByVal transparency As Integer, ByVal width As Integer, ByVal pattern As ZENDEZO.Enums._3DPatternChoice, ByRef strokeStyle As NStrokeStyle)
            Dim lineColor As Color = Color.FromArgb(PlotFormFactory.PercentToAlpha(transparency), baseColor)
            Dim linePattern As LinePattern = ToLinePattern(pattern)
            strokeStyle = New NStrokeStyle(New NLength(width, NGraphicsUnit.Pixel), lineColor, linePattern, 0, 1)
        End Sub

        ''' <summary>
        ''' Takes color, transparency, width and pattern from the line structure. The pattern choice
        ''' is cast to the 3D pattern enum before mapping.
        ''' </summary>
        Public Sub CreateStrokeStyle(ByRef line As LegendStructures.LineStructure, ByRef strokeStyle As NStrokeStyle)
            CreateStrokeStyle(line.Fill.SolidColor, line.Transparency, line.Style.Width, CType(line.Style.Pattern.PatternChoice, ZENDEZO.Enums._3DPatternChoice), strokeStyle)
        End Sub

        ''' <summary>
        ''' Same as the overload above, but the caller's width overrides line.Style.Width.
        ''' </summary>
        Public Sub CreateStrokeStyle(ByRef line As LegendStructures.LineStructure, ByVal width As Integer, ByRef strokeStyle As NStrokeStyle)
            CreateStrokeStyle(line.Fill.SolidColor, line.Transparency, width, CType(line.Style.Pattern.PatternChoice, ZENDEZO.Enums._3DPatternChoice), strokeStyle)
        End Sub

        ''' <summary>
        ''' Produces a flat frame with no bevels and no outer border, so only the inner border
        ''' shows. Its width goes through ToLength, so 4 px becomes 3 pt.
        ''' </summary>
        Public Sub CreateFrameStyle(ByVal borderColor As Color, ByVal transparency As Integer, ByVal width As Integer, ByRef frameStyle As NStandardFrameStyle)
            frameStyle = New NStandardFrameStyle()
            frameStyle.InnerBevelStyle = FrameBevelStyle.None
            frameStyle.OuterBevelStyle = FrameBevelStyle.None
            frameStyle.InnerBorderColor = Color.FromArgb(PlotFormFactory.PercentToAlpha(transparency), borderColor)
            frameStyle.OuterBorderWidth = ToLength(0.0)
            frameStyle.InnerBorderWidth = ToLength(CSng(width))
        End Sub

        ''' <summary>
        ''' textStyle.FillStyle is a property passed ByRef, so Visual Basic writes the new fill back
        ''' into textStyle after CreateColorFill returns. The font is rebuilt from name, size and
        ''' the three flags, replacing the old font style.
        ''' </summary>
        Public Sub ApplyTextLineStyle(ByVal textLine As LegendStructures.TextLineStructure, ByRef textStyle As NTextStyle)
            ' The stored color is a packed ARGB integer, and Color.FromArgb unpacks it.
            Dim textColor As Color = Color.FromArgb(textLine.Color)
            Dim transparency As Integer = textLine.Transparency
            Dim fontStyle As System.Drawing.FontStyle
            CreateColorFill(textColor, transparency, textStyle.FillStyle)
            fontStyle = PlotRenderer3.GetFontStyle(textLine.Font.Bold, textLine.Font.Italics, textLine.Font.Underline)
            textStyle.FontStyle = New NFontStyle(textLine.Font.FontName, CSng(textLine.Font.Size), fontStyle)
        End Sub

        ''' <summary>
        ''' Maps only Solid, Dot, Dash, DashDot and DashDotDot. Every other pattern choice falls
        ''' back to a solid line.
        ''' </summary>
        Public Function ToLinePattern(ByVal pattern As ZENDEZO.Enums._3DPatternChoice) As LinePattern
            Select Case pattern
                Case ZENDEZO.Enums._3DPatternChoice.Solid
                    Return LinePattern.Solid
                Case ZENDEZO.Enums._3DPatternChoice.Dot
                    Return LinePattern.Dot
                Case ZENDEZO.Enums._3DPatternChoice.Dash
                    Return LinePattern.Dash
                Case ZENDEZO.Enums._3DPatternChoice.DashDot
                    Return LinePattern.DashDot
                Case ZENDEZO.Enums._3DPatternChoice.DashDotDot
                    Return LinePattern.DashDotDot
                Case Else
                    Return LinePattern.Solid
            End Select
        End Function

        ''' <summary>
        ''' Circle maps to Sphere, Square to Bar, and the two triangles to Pyramid and
        ''' InvertedPyramid. Any other symbol shape is drawn as a sphere.
        ''' </summary>
        Public Function ToPointShape(ByVal shape As ZENDEZO.Enums._SymbolShapes) As PointShape
            Select Case shape
                Case ZENDEZO.Enums._SymbolShapes.Circle
                    Return PointShape.Sphere
                Case ZENDEZO.Enums._SymbolShapes.Square
                    Return PointShape.Bar
                Case ZENDEZO.Enums._SymbolShapes.TriangleUp
                    Return PointShape.Pyramid
                Case ZENDEZO.Enums._SymbolShapes.TriangleDown
                    Return PointShape.InvertedPyramid
                Case Else
                    Return PointShape.Sphere
            End Select
        End Function

        ''' <summary>
        ''' Converts pixels to points at 96 pixels per inch, so 96 px gives 72 pt and 10 px gives
        ''' 7.5 pt. The result is narrowed to Single.
        ''' </summary>
        Public Function ToLength(ByVal pixels As Double) As NLength
            Dim length As New NLength(CSng(pixels * 72.0 / 96.0), NGraphicsUnit.Point)
            Return length
        End Function

        ''' <summary>
        ''' Takes height first, but NSizeL is built width first, so callers must keep this order
        ''' rather than the constructor's.
        ''' </summary>
        Public Function CreateSize(ByVal height As Double, ByVal width As Double) As NSizeL
            Dim size As New NSizeL(ToLength(width), ToLength(height))
            Return size
        End Function

        Public Function CreatePoint(ByVal x As Double, ByVal y As Double) As NPointL
            Dim point As New NPointL(ToLength(x), ToLength(y))
            Return point
        End Function

        ''' <summary>
        ''' Each side goes through ToLength, so callers pass pixels and Nevron receives points.
        ''' </summary>
        Public Function CreateMargins(ByVal left As Double, ByVal top As Double, ByVal right As Double, ByVal bottom As Double) As NMarginsL
            Dim margins As New NMarginsL(ToLength(left), ToLength(top), ToLength(right), ToLength(bottom))
            Return margins
        End Function

        ''' <summary>
        ''' Element values 2, 9, 10, 11, 15 and 31 get the hand cursor. Every other value, including
        ''' those in the first case, gets the default cursor. The cursor is set on the view's mouse
        ''' service, not on the control itself.
        ''' </summary>
        Public Sub SetCursorForElement(ByVal element As ChartElement, ByRef chartControl As NChartControl)
            With chartControl
                Select Case element
                    Case CType(0, ChartElement), CType(1, ChartElement), CType(17, ChartElement), CType(18, ChartElement), CType(19, ChartElement), CType(20, ChartElement), CType(21, ChartElement)
                        CType(.View.GetServiceOfType(GetType(INMouseService)), INMouseService).DefaultCursor = Cursors.Default
                    Case CType(2, ChartElement), CType(9, ChartElement), CType(10, ChartElement), CType(11, ChartElement), CType(15, ChartElement), CType(31, ChartElement)
                        CType(.View.GetServiceOfType(GetType(INMouseService)), INMouseService).DefaultCursor = Cursors.Hand
                    Case Else
                        CType(.View.GetServiceOfType(GetType(INMouseService)), INMouseService).DefaultCursor = Cursors.Default
                End Select
            End With
        End Sub

        ''' <summary>
        ''' Holds group counts, point counts and X, Y and Z range limits. The IntsOnly fields are
        ''' integers rather than Booleans, so they round-trip through the numeric text form.
        ''' </summary>
        <Serializable>
        Public Structure DataLimits3DType
            Implements ICloneable
            Dim Version As Integer
            Dim Custom As Integer
            Dim NumGroups As Integer
            Dim NumSubGroups As Integer
            Dim NumPointsPerGroup As Integer
            Dim ZMin As Double
            Dim ZMax As Double
            Dim YMin As Double
            Dim YMax As Double
            Dim XMin As Double
            Dim XMax As Double
            Dim ZIntsOnly As Integer
            Dim YIntsOnly As Integer
            Dim XIntsOnly As Integer

            ''' <summary>
            ''' Restores 3 groups, 1 subgroup and 20 points per group, with each axis spanning 0 to
            ''' 100 and no integer-only restriction.
            ''' </summary>
            Friend Sub ResetDefaults()
                Version = 0
                NumGroups = 3
                NumSubGroups = 1
                NumPointsPerGroup = 20
                XMin = 0.0
                XMax = 100.0
                XIntsOnly = 0
                YMin = 0.0
                YMax = 100.0
                YIntsOnly = 0
                ZMin = 0.0
                ZMax = 100.0
                ZIntsOnly = 0
                Custom = 0
            End Sub

            ''' <summary>
            ''' Copies each of the fourteen fields one by one and returns the copy boxed as Object.
            ''' </summary>
            Friend Function Clone() As Object Implements ICloneable.Clone
                Dim copy As DataLimits3DType
                copy.Version = Version
                copy.Custom = Custom
                copy.NumGroups = NumGroups
                copy.NumSubGroups = NumSubGroups
                copy.NumPointsPerGroup = NumPointsPerGroup
                copy.ZMin = ZMin
                copy.ZMax = ZMax
                copy.YMin = YMin
                copy.YMax = YMax
                copy.XMin = XMin
                copy.XMax = XMax
                copy.ZIntsOnly = ZIntsOnly
                copy.YIntsOnly = YIntsOnly
                copy.XIntsOnly = XIntsOnly
                Return copy
            End Function

            ''' <summary>
            ''' Reads fields from Temp(1) onward in the exact order Serialize writes them, so the
            ''' two methods must change together. When the split count is 8 or less, the structure
            ''' is reset to defaults instead of partly filled.
            ''' </summary>
            Friend Sub Deserialize(ByVal newListItem As String)
                Dim Temp() As String
                Dim n As Integer
                Dim j As Integer

                ReDim Temp(0)
                Temp(0) = StringTable.ReadString(2962)
                n = SeriesModule.SplitByString(newListItem, GlobalSettings.LocalizedTextThirtyOne, Temp)
                ' Short or empty input stops here with defaults, so a blank saved entry gives a
                ' usable structure.
                If n <= 8 Then
                    ResetDefaults()
                    Exit Sub
                End If
                j = 0
                ' Index 0 is skipped, and the first stored field is read from Temp(1).
                j = j + 1
                Version = CInt(NumberParser2.ParseNumericText(Temp(j)))
                j = j + 1
                NumGroups = CInt(NumberParser2.ParseNumericText(Temp(j)))
                j = j + 1
                NumSubGroups = CInt(NumberParser2.ParseNumericText(Temp(j)))
                j = j + 1
                NumPointsPerGroup = CInt(NumberParser2.ParseNumericText(Temp(j)))
                j = j + 1
                XMin = NumberParser2.ParseNumericText(Temp(j))
                j = j + 1
                XMax = NumberParser2.ParseNumericText(Temp(j))
                j = j + 1
                XIntsOnly = CInt(NumberParser2.ParseNumericText(Temp(j)))
                j = j + 1
                YMin = NumberParser2.ParseNumericText(Temp(j))
                j = j + 1
                YMax = NumberParser2.ParseNumericText(Temp(j))
                j = j + 1
                YIntsOnly = CInt(NumberParser2.ParseNumericText(Temp(j)))
                j = j + 1
                ZMin = NumberParser2.ParseNumericText(Temp(j))
                j = j + 1
                ZMax = NumberParser2.ParseNumericText(Temp(j))
                j = j + 1
                ZIntsOnly = CInt(NumberParser2.ParseNumericText(Temp(j)))
                j = j + 1
                Custom = CInt(NumberParser2.ParseNumericText(Temp(j)))
            End Sub

            ''' <summary>
            ''' Joins the fields with GlobalSettings.LocalizedTextThirtyOne, giving Version first
            ''' and Custom last. Doubles use ToString, so their text follows the current culture's
            ''' number format.
            ''' </summary>
            Friend Function Serialize() As String
                Dim Rv As String
                Dim Delim As String

                Delim = GlobalSettings.LocalizedTextThirtyOne
                Rv = Version.ToString
                Rv = Rv & Delim & NumGroups.ToString
                Rv = Rv & Delim & NumSubGroups.ToString
                Rv = Rv & Delim & NumPointsPerGroup.ToString
                Rv = Rv & Delim & XMin.ToString
                Rv = Rv & Delim & XMax.ToString
                Rv = Rv & Delim & XIntsOnly.ToString
                Rv = Rv & Delim & YMin.ToString
                Rv = Rv & Delim & YMax.ToString
                Rv = Rv & Delim & YIntsOnly.ToString
                Rv = Rv & Delim & ZMin.ToString
                Rv = Rv & Delim & ZMax.ToString
                Rv = Rv & Delim & ZIntsOnly.ToString
                Rv = Rv & Delim & Custom.ToString
                Serialize = Rv
            End Function
        End Structure   'DataLimits3DType

        ''' <summary>
        ''' Describes a chart wall: whether it is shown, its border line groups, its fill and a
        ''' transparency value.
        ''' </summary>
        Public Structure WallStyle
            Implements ICloneable
            Dim Version9 As Integer
            Dim Visible As ZENDEZO.Enums._YesNo
            Dim LineGroups As LegendStructures.LineGroupsStructure
            Dim FillFormat As LegendStructures.FillFormatStructure
            Dim Transparency As Integer

            ''' <summary>
            ''' The nested line-group and fill structures are copied through their own Clone
            ''' methods, not by plain assignment.
            ''' </summary>
            Public Function Clone() As Object Implements ICloneable.Clone
                Dim myclone As WallStyle
                myclone.Version9 = Version9
                myclone.Visible = Visible
                myclone.LineGroups = CType(LineGroups.Clone, LegendStructures.LineGroupsStructure)
                myclone.FillFormat = CType(FillFormat.Clone, LegendStructures.FillFormatStructure)
                myclone.Transparency = Transparency
                Return myclone
            End Function

            ''' <summary>
            ''' Visible is taken from the caller. Borders get a single vertical line group in light
            ''' gray with width 1, the fill uses llinecolor, and transparency is set to 1.
            ''' </summary>
            Friend Sub ResetDefaults(ByVal lplot As ZENDEZO.Enums._YesNo, ByVal llinecolor As System.Drawing.Color)
                Version9 = 0
                Visible = lplot
                LineGroups.ApplyDefaults(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.FromArgb(220, 220, 220))
                FillFormat.SetFillColor(llinecolor, 0)
                Transparency = 1
            End Sub

            ''' <summary>
            ''' Splits on LocalizedTextEightyOne, a different delimiter from DataLimits3DType. The
            ''' nested line-group and fill text is embedded whole, so it must not contain this
            ''' delimiter or the fields would shift. A split count of 4 or less resets to a hidden,
            ''' white wall.
            ''' </summary>
            Friend Sub Deserialize(ByVal newListItem As String)
                Dim Temp() As String
                Dim n As Integer
                Dim j As Integer
                Temp = {StringTable.ReadString(2962)}
                n = SeriesModule.SplitByString(newListItem, GlobalSettings.LocalizedTextEightyOne, Temp)
                If n <= 4 Then
                    ResetDefaults(ZENDEZO.Enums._YesNo.No, Color.White)
                    Exit Sub
                End If
                j = 0

                j = j + 1
                Version9 = CInt(NumberParser2.ParseNumericText(Temp(j)))
                j = j + 1
                Visible = CType(CInt(NumberParser2.ParseNumericText(Temp(j))), ZENDEZO.Enums._YesNo)
                j = j + 1
                ' The nested structures parse their own segment of the text.
                LineGroups.Parse(Temp(j))
                j = j + 1
                FillFormat.ParseFillFormat(Temp(j))
                j = j + 1
                Transparency = CInt(NumberParser2.ParseNumericText(Temp(j)))
            End Sub

            ''' <summary>
            ''' Writes the five fields in the order Deserialize reads them. Visible is written as
            ''' its integer value so the numeric parser can read it back.
            ''' </summary>
            Friend Function Serialize() As String
                Dim Delim As String = GlobalSettings.LocalizedTextEightyOne
                Dim RV As String = Version9.ToString
                RV = RV & Delim & CInt(Visible).ToString
                RV = RV & Delim & LineGroups.Serialize
                RV = RV & Delim & FillFormat.Serialize
                RV = RV & Delim & Transparency.ToString
                Serialize = RV
            End Function
        End Structure   'WallStyle

        Partial Public Structure Layout3DSettings
            Implements ICloneable
            Dim SampleSize As Integer
            Dim Minimum As Double
            Dim Maximum As Double
            Dim Mean As Double
            Dim Median As Double
            Dim Height As Double
            Dim Decision As ZENDEZO.Enums._YesNo
            Dim Display As ZENDEZO.Enums._Display
            Dim Scale As Double
            Dim Gap As Double
            Dim Depth As Double

            ''' <summary>
            ''' Copies the eleven fields declared here one by one.
            ''' </summary>
            Public Function Clone() As Object Implements System.ICloneable.Clone
                Dim copy As Layout3DSettings
                copy.SampleSize = SampleSize
                copy.Minimum = Minimum
                copy.Maximum = Maximum
                copy.Mean = Mean
                copy.Median = Median
                copy.Height = Height
                copy.Decision = Decision
                copy.Scale = Scale
                copy.Gap = Gap
                copy.Depth = Depth
                copy.Display = Display

                Return copy
            End Function

            ''' <summary>
            ''' With plot3D False, Decision and Display keep their current values, and only the
            ''' numeric fields are reset.
            ''' </summary>
            Friend Sub ResetDefaults(Optional ByVal plot3D As Boolean = True)
                SampleSize = 0
                Minimum = -40.0
                Maximum = 30.0
                Mean = 0.0
                Median = 100.0
                Height = 60.0
                If plot3D Then
                    Decision = ZENDEZO.Enums._YesNo.Yes
                End If
                Scale = 100.0
                Gap = 100.0
                Depth = 100.0
                If plot3D Then
                    Display = ZENDEZO.Enums._Display.Show_3D
                End If
            End Sub

            ''' <summary>
            ''' Extension 1 gives a narrow range of -16 to 16 with gap 125 and depth 15. Extension 2
            ''' gives the same values as ResetDefaults. Any other extension leaves Minimum, Maximum,
            ''' Gap and Depth unchanged.
            ''' </summary>
            Friend Sub SetBarOrDotDefaults(ByVal lNewSeparation As ZENDEZO.Enums._BarOrDot, ByVal lnewextension As Integer, Optional ByVal plot2D As Boolean = True)
                SampleSize = 0
                Mean = 0.0
                Median = 100.0
                Height = 60.0
                ' As in ResetDefaults, a False flag leaves Decision and Display as they were.
                If plot2D Then
                    Decision = ZENDEZO.Enums._YesNo.Yes
                End If
                Scale = 100.0
                Select Case lnewextension
                    Case 1
                        Minimum = -16.0
                        Maximum = 16.0
                        Gap = 125.0
                        Depth = 15.0
                    Case 2
                        Minimum = -40.0
                        Maximum = 30.0
                        Gap = 100.0
                        Depth = 100.0
                End Select
                If plot2D Then
                    Display = ZENDEZO.Enums._Display.Show_3D
                End If
            End Sub
        End Structure
    End Module
End Namespace
