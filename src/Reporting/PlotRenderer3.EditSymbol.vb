' Provides the plot renderer's modal editors for shapes, symbols and spin values. It also holds
' the geometry builders that turn a fill's bounds into a circle or polygon on a GraphicsPath,
' axis-limit normalization, and template-label substitution. Each editor hands a copy of the
' caller's value to a dialog. On return it either copies the dialog's result back or restores a
' copy saved on entry, so a cancelled edit leaves the caller's data as it was. Both geometry
' builders grow the fill's Bounds by CircleWidth about their own centre and map the percent
' Fill.Center into that box as AbsCenter. FillTemplateText saves the raw text in TextTemp before
' replacing placeholders, and RestoreTextLine puts it back, so the two work as a pair.
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module PlotRenderer3

    ''' <summary>
    ''' Shape is replaced only after the dialog closes: by a clone of the form's shape when the edit
    ''' was not cancelled, otherwise by a clone of ShapeSave taken on entry.
    ''' </summary>
    Public Sub EditShape(ByRef Btn As Button, ByRef Shape As ShapeStructure, ByVal Title As String, ByVal FormType As Integer)
        Dim ShapeSave As ShapeStructure = CType(Shape.Clone(), ShapeStructure)
        AppHost.Forms.GetShapeForm().Text = Title
        AppHost.Forms.GetShapeForm().ShapeSymbol.Shape = CType(Shape.Clone(), ShapeStructure)
        AppHost.Forms.GetShapeForm().FormType = FormType
        With AppHost.Forms.GetShapeForm()
            .ShapeSymbol.Radius = GlobalSettings.UpdateTimeoutSeconds
            .ShapeSymbol.PcntSize = 100
            .ShapeSymbol.Fill.Initialized = False
            .ShapeSymbol.Fill.Reset(Color.Black)
        End With
        ' The DialogResult is not consulted; the form's Cancelled flag alone decides which shape
        ' is kept.
        Dim Result As DialogResult = AppHost.Forms.GetShapeForm().ShowDialog()
        If Not AppHost.Forms.GetShapeForm().Cancelled Then
            Shape = CType(AppHost.Forms.GetShapeForm().ShapeSymbol.Shape.Clone(), ShapeStructure)
        Else
            Shape = CType(ShapeSave.Clone(), ShapeStructure)
        End If
        AppHost.Forms.GetShapeForm().Dispose()
    End Sub

    ''' <summary>
    ''' Seeds a SpinValueFrm built for Mode from the arguments and shows it modally. Afterwards it
    ''' writes the index and double arguments back, either from the form or from the copies taken on
    ''' entry, and sets Cancelled to tell the caller which happened.
    ''' </summary>
    Public Sub EditSpinValue(ByVal Mode As Integer, ByVal SourceValue As String, ByVal LabelText As String, ByRef MinValue As Integer, ByRef MaxValue As Integer, ByRef Value As Integer, ByVal TagValue As Integer, ByRef SelectedIndex As Integer, ByRef LoessPolyIndex As Integer, ByRef SplineIndex As Integer, ByRef RegIndex As Integer, ByRef SourceDouble As Double, ByVal FormType As Integer, ByRef Cancelled As Boolean)
        Dim SpinForm As New ZENDEZO.SpinValueFrm(Mode)
        Dim SaveSelected, SaveLoess, SaveSpline, SaveReg As Integer
        Dim SaveDouble As Double
        With SpinForm
            ' Copies are taken before the form sees the values, so a close without OK can put
            ' every ByRef index and SourceDouble back exactly.
            SaveSelected = SelectedIndex
            SaveLoess = LoessPolyIndex
            SaveSpline = SplineIndex
            SaveReg = RegIndex
            SaveDouble = SourceDouble
            ._formType = FormType
            ._selectedIndex = SelectedIndex
            ._loessPolyIndex = LoessPolyIndex
            ._splineIndex = SplineIndex
            ._regIndex = RegIndex
            ._sourceDouble = SourceDouble
            ._sourceValue = SourceValue
            .GetTransparencyLabel().Text = LabelText
            ' The range is set before Value, so Value is checked against the caller's MinValue to
            ' MaxValue rather than the control's previous limits.
            .GetSpinTransparency().Minimum = MinValue
            .GetSpinTransparency().Maximum = MaxValue
            .GetSpinTransparency().Increment = 1
            .GetSpinTransparency().Value = Value
            .GetSpinTransparency().Tag = TagValue
            Dim Result As DialogResult = .ShowDialog()
            ' When _isOkClosed is True the form's values are copied back and Cancelled is False;
            ' otherwise (the form's Close button) the saved values are restored and Cancelled is True.
            If ._isOkClosed Then
                Cancelled = False
                Mode = ._mode
                SelectedIndex = ._selectedIndex
                LoessPolyIndex = ._loessPolyIndex
                SplineIndex = ._splineIndex
                RegIndex = ._regIndex
                SourceDouble = ._sourceDouble
            Else
                Cancelled = True
                SelectedIndex = SaveSelected
                LoessPolyIndex = SaveLoess
                SplineIndex = SaveSpline
                RegIndex = SaveReg
                SourceDouble = SaveDouble
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Follows the same save, clone and restore pattern as EditShape, but the form is fetched once
    ''' into SymForm and sized to 450 by 600 first.
    ''' </summary>
    Public Sub EditSymbol(ByRef Sym As SymbolStructure, ByVal Title As String, ByVal FormType As Integer)
        Dim SymbolSave As SymbolStructure = CType(Sym.Clone(), SymbolStructure)
        Dim SymForm As ZENDEZO.SymbolFrm = AppHost.Forms.GetSymbolForm()
        SymForm.Height = 600
        SymForm.Width = 450
        With AppHost.Forms
            ' The form from GetSymbolForm goes through ImageFactory.ApplyFormLayout and is
            ' registered again with SetSymbolForm before the title, symbol and form type are set.
            Dim Frm As Form = .GetSymbolForm()
            ImageFactory.ApplyFormLayout(Frm, True)
            .SetSymbolForm(CType(Frm, ZENDEZO.SymbolFrm))
        End With
        SymForm.Text = Title
        SymForm.Symbol = CType(Sym.Clone(), SymbolStructure)
        SymForm.FormType = FormType
        Dim Result As DialogResult = SymForm.ShowDialog()
        If Not SymForm.Cancelled Then
            Sym = CType(SymForm.Symbol.Clone(), SymbolStructure)
        Else
            Sym = CType(SymbolSave.Clone(), SymbolStructure)
        End If
        SymForm.Dispose()
        SymForm = Nothing
    End Sub

    'Create geometry
    Public Sub AddCircleToPath(ByRef Fill As FillStructure, ByRef CircleWidth As Single, ByRef Rnd As Drawing2D.GraphicsPath)
        ' Adds a circle for the fill to Rnd and records the grown box in Fill: Nodes becomes 1,
        ' and X/Y get two entries holding the top-left and bottom-right corners.
        Dim X1 As Single
        Dim Dia, Radius As Single
        Dim Inset As Single = 2
        Dim X As Single = (CircleWidth - 1) * Fill.Bounds.Width / 2 - Fill.Bounds.X
        Dim Y As Single = (CircleWidth - 1) * Fill.Bounds.Height / 2 - Fill.Bounds.Y
        Fill.Nodes = 1
        ReDim Fill.X(1)
        ReDim Fill.Y(1)

        Dim Xrng, Yrng As Single
        Xrng = Fill.Bounds.Width * CircleWidth
        Yrng = Fill.Bounds.Height * CircleWidth
        ' Bounds grow by the factor CircleWidth about their own centre. For example, Bounds.X 10,
        ' Width 20 and CircleWidth 1.5 give X2 = 10 - 20*0.25 = 5 and X4 = 5 + 30 = 35, still
        ' centred on 20. A CircleWidth of 1 leaves the box unchanged.
        Dim X2 As Single = Fill.Bounds.X - Fill.Bounds.Width * (CircleWidth - 1) / 2
        Dim Y2 As Single = Fill.Bounds.Y - Fill.Bounds.Height * (CircleWidth - 1) / 2
        Dim X4 As Single = X2 + Fill.Bounds.Width * CircleWidth
        Dim Y4 As Single = Y2 + Fill.Bounds.Height * CircleWidth
        'Fill Structure Rectangle
        Fill.AbsCenter.X = X2 + (X4 - X2) * Fill.Center.X / 100
        ' Center is a percent of the grown box on both axes. With the box above, Center.X 50 gives
        ' AbsCenter.X = 5 + 30*0.5 = 20, while 0 or 100 give its left or right edge.
        Fill.AbsCenter.Y = Y2 + (Y4 - Y2) * Fill.Center.Y / 100
        Fill.X(0) = X2
        Fill.Y(0) = Y2
        Fill.X(1) = X4
        Fill.Y(1) = Y4

        ' Dia comes from SpecialFunctions.Add and Radius from SpecialFunctions.CountCombinations
        ' on the two grown ranges. X1, half their difference, is an offset applied to one axis
        ' only, since AddEllipse below uses Dia for both width and height.
        Dia = SpecialFunctions.Add(Xrng, Yrng)
        Radius = SpecialFunctions.CountCombinations(Xrng, Yrng)
        X1 = (Dia - Radius) / 2
        ' When the box is wider than tall, the offset goes to Y. Otherwise, including a square
        ' box, it goes to X.
        If Xrng > Yrng Then
            Rnd.AddEllipse(X2, Y2 - X1, Dia, Dia)
        Else
            Rnd.AddEllipse(X2 - X1, Y2, Dia, Dia)
        End If
    End Sub 'Create Circle

    ''' <summary>
    ''' Places Fill.Nodes vertices evenly around the ellipse inscribed in the grown bounds and
    ''' stores them in Fill.X/Fill.Y, with a copy of the first at index Nodes. It then sets
    ''' AbsCenter and adds the outline to Rnd as one closed figure.
    ''' </summary>
    Public Sub AddPolygonToPath(ByRef Fill As FillStructure, ByVal CircleWidth As Single, ByRef Rnd As Drawing2D.GraphicsPath)
        Dim I, J As Integer
        Dim Dx, xmin, ymin, xmax, ymax As Single
        Dim theta, dtheta, FillWidth, FillHeight As Single
        Dim Inset As Single = 0

        dtheta = 360 / Fill.Nodes
        ' Starting one step back means the loop's first increment puts vertex 0 at Fill.Angle plus
        ' any offset below.
        theta = Fill.Angle - dtheta
        Dim X As Single = (CircleWidth - 1) * Fill.Bounds.Width / 2 - Fill.Bounds.X
        Dim Y As Single = (CircleWidth - 1) * Fill.Bounds.Height / 2 - Fill.Bounds.Y
        FillWidth = CircleWidth * Fill.Bounds.Width / 2
        FillHeight = CircleWidth * Fill.Bounds.Height / 2

        ReDim Fill.X(Fill.Nodes)
        ReDim Fill.Y(Fill.Nodes)

        ' For BrushType 2, some node counts are rotated. With Angle 0 and Nodes 3, theta starts at
        ' -120 + 90 = -30, so vertex 0 lands at 90 degrees, straight up. Nodes 4 puts vertices at
        ' 45, 135, 225 and 315 degrees, giving level sides. Counts not listed get no offset.
        If Fill.BrushType = 2 Then
            ' Offset calculation
            Select Case Fill.Nodes
                Case 3
                    theta += 90
                Case 4
                    theta += 45
                Case 5
                    theta += 18
                Case 7
                    theta += 40
            End Select

        End If

        For I = 0 To Fill.Nodes - 1
            theta += dtheta
            ' Converts degrees to radians. Subtracting X equals adding Bounds.X -
            ' (CircleWidth-1)*Width/2, so each vertex sits FillWidth*(1+cos) right of the grown
            ' box's left edge. Y uses 1-sin so that positive angles go up on screen, where y grows
            ' downward.
            Dx = theta * 0.017453293
            Fill.X(I) = CSng(FillWidth * (1 + Math.Cos(Dx)) - X)
            Fill.Y(I) = CSng(FillHeight * (1 - Math.Sin(Dx)) - Y)

            ' The first vertex seeds the running min/max and later vertices widen it, giving the
            ' tight box around the vertices rather than the grown bounds.
            If I = 0 Then
                xmax = Fill.X(I)
                xmin = xmax
                ymax = Fill.Y(I)
                ymin = ymax
            Else
                If xmax < Fill.X(I) Then xmax = Fill.X(I)
                If xmin > Fill.X(I) Then xmin = Fill.X(I)
                If ymax < Fill.Y(I) Then ymax = Fill.Y(I)
                If ymin > Fill.Y(I) Then ymin = Fill.Y(I)
            End If
        Next 'I
        Fill.X(Fill.Nodes) = Fill.X(0)
        Fill.Y(Fill.Nodes) = Fill.Y(0)
        ' With CenterFlag 1, the percent center is measured in the full grown box, as in
        ' AddCircleToPath, instead of the vertices' own box, which is smaller for shapes such as a
        ' triangle.
        If Fill.CenterFlag = 1 Then
            xmin = Fill.Bounds.X - Fill.Bounds.Width * (CircleWidth - 1) / 2
            ymin = Fill.Bounds.Y - Fill.Bounds.Height * (CircleWidth - 1) / 2
            xmax = xmin + Fill.Bounds.Width * CircleWidth
            ymax = ymin + Fill.Bounds.Height * CircleWidth
        End If

        Fill.AbsCenter.X = xmin + (xmax - xmin) * Fill.Center.X / 100
        Fill.AbsCenter.Y = ymin + (ymax - ymin) * Fill.Center.Y / 100

        Rnd.StartFigure()
        For I = 0 To Fill.Nodes
            Fill.X(I) += Inset
            Fill.Y(I) += Inset
        Next I
        ' Lines join vertices 0 to Nodes-1 in order, and CloseFigure adds the edge back to vertex
        ' 0; a triangle gets 0-1, 1-2, then the closing 2-0. The copy at index Nodes stays in Fill
        ' but is not used as a line end here.
        For I = 1 To Fill.Nodes - 1
            J = I - 1
            Rnd.AddLine(Fill.X(J), Fill.Y(J), Fill.X(I), Fill.Y(I))
        Next I
        Rnd.CloseFigure()

    End Sub 'Create Curve

    Public Sub NormalizeRefNumbers(ByRef RNum As MetaRefNumbersType)
        ' Reversed limits are handed to SpecialFunctions.Swap ahead of the equality test and tick
        ' computation.
        If RNum.InMin > RNum.InMax Then
            SpecialFunctions.Swap(RNum.InMin, RNum.InMax)
        End If
        ' A zero span is widened to one unit centred on the value, so InMin = InMax = 3 becomes
        ' 2.5 to 3.5 before ticks are computed.
        If RNum.InMin = RNum.InMax Then
            RNum.InMax = RNum.InMin + 0.5
            RNum.InMin = RNum.InMax - 1
        End If
        AxisScaling.ComputeTickValues(RNum.InMin, RNum.InMax, RNum.NumTicks, RNum.X)
    End Sub

    'Restore user label 
    Public Sub RestoreTextLine(ByRef TextLine As TextLineStructure)
        Try
            ' Copies TextTemp back into Text. A Nothing or empty TextTemp leaves Text as it is,
            ' and any exception raised here is caught and ignored.
            If TextLine.TextTemp IsNot Nothing Then
                If TextLine.TextTemp.Length > 0 Then TextLine.Text = TextLine.TextTemp
            End If
        Catch
        End Try
    End Sub


    ' Passed ByRef: Mono will not pass a structure of 10,000 bytes or more by value.
    Public Sub FillTemplateText(ByRef TextLine As TextLineStructure, ByRef SpInParms As SpInParmsType)
        ' The unsubstituted text is saved first, even when GraphicsInitType is outside 0 to 2 and
        ' nothing is replaced, so RestoreTextLine can return the template.
        TextLine.TextTemp = TextLine.Text
        Select Case SpInParms.GraphicsInitType
            Case 0, 1, 2
                ' Each placeholder is matched with its braces, so replacing {T} does not touch
                ' {T1}. Substitutions run in this order, each on the text as already changed.
                ListSamples.ReplaceIfContains(TextLine.Text, "{T}", SpInParms.Labels.LabelT)
                ListSamples.ReplaceIfContains(TextLine.Text, "{T1}", SpInParms.Labels.TextLabel1)
                ListSamples.ReplaceIfContains(TextLine.Text, "{T2}", SpInParms.Labels.TextLabel2)
                ListSamples.ReplaceIfContains(TextLine.Text, "{T3}", SpInParms.Labels.TextLabel3)
                ListSamples.ReplaceIfContains(TextLine.Text, "{T4}", SpInParms.Labels.TextLabel4)
                Dim S As String
                ' {X} and {RX} prefer XVar and fall back to LabelX when it is empty. {Y} and {RY}
                ' below do the same with YVar and LabelY.
                If SpInParms.Labels.XVar <> "" Then
                    S = SpInParms.Labels.XVar
                Else
                    S = SpInParms.Labels.LabelX
                End If
                ListSamples.ReplaceIfContains(TextLine.Text, "{X}", S)
                ListSamples.ReplaceIfContains(TextLine.Text, "{RX}", S)
                ListSamples.ReplaceIfContains(TextLine.Text, "{XERR}", SpInParms.Labels.XErr)
                ListSamples.ReplaceIfContains(TextLine.Text, "{X-ERR}", SpInParms.Labels.XErr)
                ListSamples.ReplaceIfContains(TextLine.Text, "{XErr}", SpInParms.Labels.XErr)
                If SpInParms.Labels.YVar <> "" Then
                    S = SpInParms.Labels.YVar
                Else
                    S = SpInParms.Labels.LabelY
                End If
                ListSamples.ReplaceIfContains(TextLine.Text, "{Y}", S)
                ListSamples.ReplaceIfContains(TextLine.Text, "{RY}", S)
                ListSamples.ReplaceIfContains(TextLine.Text, "{YERR}", SpInParms.Labels.YErr)
                ListSamples.ReplaceIfContains(TextLine.Text, "{Y-ERR}", SpInParms.Labels.YErr)
                ListSamples.ReplaceIfContains(TextLine.Text, "{YErr}", SpInParms.Labels.YErr)
                ' These two keys come from StringTable rather than literals and take the plain
                ' axis labels, not the variable names.
                ListSamples.ReplaceIfContains(TextLine.Text, StringTable.ReadString(573466), SpInParms.Labels.LabelX)
                ListSamples.ReplaceIfContains(TextLine.Text, StringTable.ReadString(573473), SpInParms.Labels.LabelY)
                ListSamples.ReplaceIfContains(TextLine.Text, "{Z}", SpInParms.Labels.LabelZ)

                ListSamples.ReplaceIfContains(TextLine.Text, "{A}", SpInParms.Labels.LabelA)
                ListSamples.ReplaceIfContains(TextLine.Text, "{B}", SpInParms.Labels.LabelB)
                ListSamples.ReplaceIfContains(TextLine.Text, "{C}", SpInParms.Labels.CaptionLabel)
                ListSamples.ReplaceIfContains(TextLine.Text, "{D}", SpInParms.Labels.FooterLabel)
                ' An empty DateValue falls back to today's date as formatted by CStr; {TIME} below
                ' does the same with TimeOfDay.
                Dim TW As String = CStr(Today)
                Dim DV As String
                If SpInParms.Labels.DateValue = "" Then
                    DV = TW
                Else
                    DV = SpInParms.Labels.DateValue
                End If
                ListSamples.ReplaceIfContains(TextLine.Text, "{DATE}", DV)
                ListSamples.ReplaceIfContains(TextLine.Text, "{DIST}", SpInParms.Labels.Distribution)
                ListSamples.ReplaceIfContains(TextLine.Text, "{G}", SpInParms.Labels.GroupLabel)
                ListSamples.ReplaceIfContains(TextLine.Text, "{GV}", SpInParms.Labels.GroupValue)
                ListSamples.ReplaceIfContains(TextLine.Text, "{H}", SpInParms.Labels.HeaderLabel)
                ListSamples.ReplaceIfContains(TextLine.Text, "{L}", SpInParms.Labels.LabelL)
                ' {L}, {LSL} and {LCL} all map to LabelL.
                ListSamples.ReplaceIfContains(TextLine.Text, "{LSL}", SpInParms.Labels.LabelL)
                ListSamples.ReplaceIfContains(TextLine.Text, "{MIDX}", SpInParms.Labels.MidX)
                ListSamples.ReplaceIfContains(TextLine.Text, "{MIDY}", SpInParms.Labels.MidY)
                ListSamples.ReplaceIfContains(TextLine.Text, "{M}", SpInParms.Labels.LabelM)
                ListSamples.ReplaceIfContains(TextLine.Text, "{MODEL}", SpInParms.Labels.Model)
                ListSamples.ReplaceIfContains(TextLine.Text, "{M1}", SpInParms.Labels.MinLabel)
                ListSamples.ReplaceIfContains(TextLine.Text, "{M2}", SpInParms.Labels.MaxLabel)
                ListSamples.ReplaceIfContains(TextLine.Text, "{R}", SpInParms.Labels.LabelR)
                ListSamples.ReplaceIfContains(TextLine.Text, "{W}", SpInParms.Labels.LabelW)
                ListSamples.ReplaceIfContains(TextLine.Text, "{L}", SpInParms.Labels.LabelL)
                ListSamples.ReplaceIfContains(TextLine.Text, "{LCL}", SpInParms.Labels.LabelL)
                Dim TimeTemp As String
                TimeTemp = CStr(TimeOfDay)
                Dim Tstr As String
                If SpInParms.Labels.TimeValue = "" Then
                    Tstr = TimeTemp
                Else
                    Tstr = SpInParms.Labels.TimeValue
                End If
                ListSamples.ReplaceIfContains(TextLine.Text, "{TIME}", Tstr)

        End Select
    End Sub

End Module
End Namespace
