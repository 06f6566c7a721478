Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D

Namespace Reporting
Partial Module PlotRenderer3

#Region "Fill Procedures"
	
	''' <summary>
	''' Builds a radial gradient brush whose outline follows F.GradientType and hands it back
	''' through b. F.X and F.Y are replaced by nine-slot arrays (indices 0 to 8), which covers the
	''' largest polygon of 8 nodes. The outline goes into a temporary GraphicsPath. The colour stops
	''' come from SetColorBlend. The caller owns the returned brush and must dispose it.
	''' </summary>
	Public Sub CreateGradientBrush(ByVal GraphPurpose As Integer, ByVal Type As Integer, ByRef F As LegendStructures.FillStructure, ByRef b As System.Drawing.Brush)
		
        Dim offset As Single
		Dim Bnd As System.Drawing.RectangleF
        Dim cb As ColorBlend
        Dim center, p1 As System.Drawing.PointF
		Dim trans As Single
		Dim tb As PathGradientBrush
		Dim i As Integer

		F.X = New Single(8) {}
		F.Y = New Single(8) {}

        Select Case Type
            Case 0 : 
                trans = 1 'normal
            Case 1 : 
                trans = 1.8
        End Select

		Dim gp As New System.Drawing.Drawing2D.GraphicsPath
		' Nodes starts at 0, so every circle outline leaves it at 0. Only the polygon branches
		' overwrite it.
		F.Nodes = 0
		' Types 1 to 6 draw a circle when LineWidth is exactly 1. Otherwise they draw a polygon
		' with GradientType + 2 nodes. For example, type 4 with LineWidth 2 gives Nodes 6 and a
		' scale argument of 1.95. Type 7 always draws a circle. Any other type adds nothing to gp.
		Select Case F.GradientType
			Case 1 : 
				If F.LineWidth = 1 Then
                    AddCircleToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 1.8), gp)
                Else
                    F.Nodes = 3
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 3.3), gp)
                End If
			
			Case 2 : 
				If F.LineWidth = 1 Then
					AddCircleToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 1.8), gp)
				Else
					F.Nodes = 4
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 2.5), gp)
                End If
			
			Case 3 : 
				If F.LineWidth = 1 Then
					AddCircleToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 1.8), gp)
				Else
					F.Nodes = 5
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 1.95), gp)
                End If
			
			Case 4 : 
				If F.LineWidth = 1 Then
					AddCircleToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 1.8), gp)
				Else
					F.Nodes = 6
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 1.95), gp)
                End If
			
			Case 5 : 
				If F.LineWidth = 1 Then
					AddCircleToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 1.8), gp)
				Else
					F.Nodes = 7
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 2), gp)
                End If
			
			Case 6 : 
				If F.LineWidth = 1 Then
					AddCircleToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 1.8), gp)
				Else
					F.Nodes = 8
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 1.9), gp)
                End If
			
			Case 7 : 
				AddCircleToPath(F, GeometryMath.ScaleForPurpose(Type, 1, 1.8), gp)
		End Select

        ' The gradient's centre is taken from F.AbsCenter rather than left at the path's own
        ' computed centre, so the colours radiate from the point stored in the fill.
        tb = New PathGradientBrush(gp)
        center = New System.Drawing.PointF
        center = F.AbsCenter
        tb.CenterPoint = center

        ' The blend holds Gradient.N + 2 entries. For example, N = 3 gives a five-entry blend, and
        ' SetColorBlend fills in its colours and positions.
        cb = New ColorBlend(F.Gradient.N + 2)

        SetColorBlend(GraphPurpose, cb, F)

        'Setup the interpolation colors
        tb.InterpolationColors = cb
        ' The clone is what reaches the caller. That lets the local brush and the path both be
        ' disposed right away. With Option Strict Off, the Object returned by Clone converts to
        ' Brush implicitly.
        b = tb.Clone
        tb.Dispose()
        gp.Dispose()

    End Sub

    ''' <summary>
    ''' Same outline and blend construction as CreateGradientBrush, with two differences.
    ''' GraphPurpose is passed as the first argument to ScaleForPurpose for every shape. The blend
    ''' comes from the two-argument SetColorBlend overload. F.X, F.Y and F.Nodes are reset in the
    ''' same way, and the returned brush again belongs to the caller.
    ''' </summary>
    Public Sub CreateGradientBrush2(ByVal GraphPurpose As Integer, ByRef F As LegendStructures.FillStructure, ByRef b As System.Drawing.Brush)
        Dim tc As Color
        Dim offset, difference As Single
        Dim Bnd As System.Drawing.RectangleF
        Dim cb As ColorBlend
        Dim center, p1 As System.Drawing.PointF
        Dim trans As Single
        Dim tb As PathGradientBrush
        Dim i As Integer

        F.X = New Single(8) {}
        F.Y = New Single(8) {}

        Select Case GraphPurpose
            Case 0 : 
                trans = 1 'normal
            Case 1 : 
                trans = 1.8
        End Select

        Dim gp As New System.Drawing.Drawing2D.GraphicsPath
        F.Nodes = 0
        ' Same mapping as above: for types 1 to 6, LineWidth 1 gives a circle and anything else
        ' gives a polygon of GradientType + 2 nodes. For example, type 1 gives a triangle with a
        ' scale argument of 3.3. Type 7 is always a circle.
        Select Case F.GradientType
            Case 1 : 
                If F.LineWidth = 1 Then
                    AddCircleToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 1.8), gp)
                Else
                    F.Nodes = 3
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 3.3), gp)
                End If

            Case 2 : 
                If F.LineWidth = 1 Then
                    AddCircleToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 1.8), gp)
                Else
                    F.Nodes = 4
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 2.5), gp)
                End If

            Case 3 : 
                If F.LineWidth = 1 Then
                    AddCircleToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 1.8), gp)
                Else
                    F.Nodes = 5
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 1.95), gp)
                End If

            Case 4 : 
                If F.LineWidth = 1 Then
                    AddCircleToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 1.8), gp)
                Else
                    F.Nodes = 6
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 1.95), gp)
                End If

            Case 5 : 
                If F.LineWidth = 1 Then
                    AddCircleToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 1.8), gp)
                Else
                    F.Nodes = 7
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 2), gp)
                End If

            Case 6 : 
                If F.LineWidth = 1 Then
                    AddCircleToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 1.8), gp)
                Else
                    F.Nodes = 8
                    AddPolygonToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 1.9), gp)
                End If

            Case 7 : 
                AddCircleToPath(F, GeometryMath.ScaleForPurpose(GraphPurpose, 1, 1.8), gp)
        End Select

        tb = New PathGradientBrush(gp)
        center = New System.Drawing.PointF
        center = F.AbsCenter
        tb.CenterPoint = center

        cb = New ColorBlend(F.Gradient.N + 2)

        SetColorBlend(cb, F)

        'Setup the interpolation colors
        tb.InterpolationColors = cb
        ' The brush is cloned before tb and gp are disposed, so the caller gets an independent
        ' object it must dispose itself.
        b = tb.Clone
        tb.Dispose()
        gp.Dispose()

    End Sub

#End Region

    ''' <summary>
    ''' Has an empty body, so calling it has no effect.
    ''' </summary>
    Public Sub DoNothing()

    End Sub


    ''' <summary>
    ''' Fills a bank of symbol buttons from one group of GlobalSettings.DefaultTextSymbol.D. Each
    ''' visible button gets a rendered symbol image, and its Tag holds the symbol value as text.
    ''' BtnList needs at least 256 elements, because every index up to 255 is either shown or
    ''' hidden.
    ''' </summary>
    Public Sub ApplySymbolButtons(ByVal GraphPurpose As Integer, ByVal Group As Integer, ByVal TextStr As String, ByVal Size As Integer, ByRef BtnList() As System.Windows.Forms.Button)
        Dim Symb As LegendStructures.SymbolStructure
        Dim Group2 As Integer
        Dim i, j As Integer
        ' GraphPurpose 1 maps title groups 0 to 10 onto non-sequential entries of D, for example
        ' group 4 maps to entry 14. GraphPurpose 2 maps groups 0 to 5 onto entries 0 to 5. Any
        ' other purpose returns with the buttons untouched. An unmapped Group leaves Group2 at its
        ' default of 0.
        Select Case GraphPurpose
            Case 1 ' Title Buttons
                Select Case Group
                    Case 0 : Group2 = 9
                    Case 1 : Group2 = 10
                    Case 2 : Group2 = 11
                    Case 3 : Group2 = 12
                    Case 4 : Group2 = 14
                    Case 5 : Group2 = 15
                    Case 6 : Group2 = 16
                    Case 7 : Group2 = 7
                    Case 8 : Group2 = 8
                    Case 9 : Group2 = 13
                    Case 10 : Group2 = 6
                End Select
            Case 2 ' Text Buttons
                Select Case Group
                    Case 0 : Group2 = 0
                    Case 1 : Group2 = 1
                    Case 2 : Group2 = 2
                    Case 3 : Group2 = 3
                    Case 4 : Group2 = 4
                    Case 5 : Group2 = 5
                End Select
            Case Else
                Exit Sub
        End Select
        With GlobalSettings.DefaultTextSymbol.D(Group2)
            ' The Size offset survives only for entry 6, which is title group 10. Every other
            ' group uses the stored codes unchanged.
            If Group2 <> 6 Then
                Size = 0
            End If
            ' A non-empty FixedFontName on the group overrides the font passed in TextStr.
            If .FixedFontName.Length > 0 Then
                TextStr = .FixedFontName
            End If
            Symb.Shape.FontName = TextStr
            ' Buttons 0 to N are shown. N must therefore be 255 or less, or the index runs past
            ' the 256 slots the hiding loop assumes.
            For i = 0 To .N
                BtnList(i).Visible = True
                Symb.Shape.Value = .Code(i) + Size
                ' The offset code is clamped to 0 to 98303. For example, a code of 98300 with Size
                ' 10 gives 98310, which is stored as 98303.
                If Symb.Shape.Value > 98303 Then
                    Symb.Shape.Value = 98303
                End If
                If Symb.Shape.Value < 0 Then
                    Symb.Shape.Value = 0
                End If
                ' The fill is taken again from colour set 22 on every pass, because Symb is one
                ' local structure reused for all buttons.
                Symb.Fill = GlobalSettings.DefaultColorPalette.ColorSets(22).Clone
                Symb.BorderColor = System.Drawing.Color.Black
                PlotFormFactory.DrawSymbolImage(2, Symb, BtnList(i).Image)
                BtnList(i).Tag = CStr(Symb.Shape.Value)
            Next i
            ' Buttons above N are hidden, so symbols left over from a larger earlier group do not
            ' stay visible.
            For j = .N + 1 To 255
                BtnList(j).Visible = False
            Next j

        End With

    End Sub


    ''' <summary>
    ''' Sets Check when rawValue is a usable value within optional inclusive limits. -1.7E+308 marks "no
    ''' value" for Value and "no limit" for Min and Max. rawValue is converted to Double implicitly, so
    ''' text that is not a number raises an exception. A GraphPurpose other than 0 to 2 leaves Check
    ''' False.
    ''' </summary>
    Public Sub ValidateBoundedValue(ByRef rawValue As Object, ByVal GraphPurpose As Integer, ByVal Min As Double, ByVal Max As Double, ByRef Value As Double, ByRef Check As Boolean)
        Check = False
        Select Case GraphPurpose
            Case 0
                ' Any Value
                Value = rawValue
                If Value <> -1.7E+308 Then
                    Check = True
                End If
            Case 1
                Value = rawValue
                If Value <> -1.7E+308 Then
                    ' When Max is the marker, only Min is checked. When Min is the marker as well,
                    ' any real value passes.
                    If Max = -1.7E+308 Then
                        If Min = -1.7E+308 Then
                            Check = True
                        Else
                            If Min <= Value Then
                                Check = True
                            End If
                        End If
                    Else
                        ' When both limits are given, both are inclusive. For example, with Min 0
                        ' and Max 10, a value of 10 passes and a value of 12 leaves Check False.
                        If Value <= Max Then
                            If Min = -1.7E+308 Then
                                Check = True
                            Else
                                If Min <= Value Then
                                    Check = True
                                End If
                            End If
                        End If
                    End If
                End If
            Case 2
                ' > 0
                Value = rawValue
                ' The marker -1.7E+308 is not greater than 0, so this test also rejects "no value"
                ' without a separate comparison.
                If Value > 0 Then
                    If Max = -1.7E+308 Then
                        If Min = -1.7E+308 Then
                            Check = True
                        Else
                            If Min <= Value Then
                                Check = True
                            End If
                        End If
                    Else
                        If Value <= Max Then
                            If Min = -1.7E+308 Then
                                Check = True
                            Else
                                If Min <= Value Then
                                    Check = True
                                End If
                            End If
                        End If
                    End If
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Converts rawValue into Value with no limits, and sets Check when the value is usable. Value
    ''' is written even when Check stays False. A GraphPurpose other than 0 to 2 leaves Check False.
    ''' </summary>
    Public Sub TryReadValue(ByRef rawValue As Object, ByVal GraphPurpose As Integer, ByRef Value As Double, ByRef Check As Boolean)
        Check = False
        Select Case GraphPurpose
            Case 0
                ' Any Value
                Value = rawValue
                If Value <> -1.7E+308 Then
                    Check = True
                End If
            ' Purpose 1 accepts exactly what purpose 0 accepts: anything except the marker.
            Case 1
                Value = rawValue
                If Value <> -1.7E+308 Then
                    Check = True
                End If
            Case 2
                ' > 0
                Value = rawValue
                ' The positive test is made on rawValue itself, which is late-bound under Option
                ' Strict Off, not on the converted Value.
                If rawValue > 0 Then
                    Check = True
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Moves rawValue into the limits instead of rejecting it. In modes 1 and 2 Check is always True,
    ''' even when Value is the marker and is left unchanged.
    ''' </summary>
    Public Sub ClampValue(ByRef rawValue As Object, ByVal GraphPurpose As Integer, ByVal Min As Double, ByVal Max As Double, ByRef Value As Double, ByRef Check As Boolean)
        Check = False
		Select Case GraphPurpose
			' Purpose 0 applies no limits. It only reports whether Value is something other than
			' the marker.
			Case 0 ' Any
				Value = rawValue
				If Value <> -1.7E+308 Then
					Check = True
				End If
			Case 1
				Value = rawValue
				If Value <> -1.7E+308 Then
					' Out-of-range values are pulled to the nearest limit. For example, with Min 0
					' and Max 10, 15 becomes 10 and -3 becomes 0. A marker limit is skipped, so
					' Max = marker with Min 0 leaves 15 unchanged.
					If Max = -1.7E+308 Then
						If Min <> -1.7E+308 Then
							If Value < Min Then
								Value = Min
							End If
						End If
					ElseIf Value <= Max Then
						If Min <> -1.7E+308 Then
							If Value < Min Then
								Value = Min
							End If
						End If
					Else
						Value = Max
					End If
				End If
				' Check is set after the block, so it is True whether or not Value was moved.
				Check = True
			Case 2 ' Positive
				Value = rawValue
				If Value <> -1.7E+308 Then
					' Zero and negative values become 0.0005 without consulting Min or Max. For
					' example, -2 with Min 1 ends as 0.0005, not 1.
					If Value > 0 Then
						If Max = -1.7E+308 Then
							If Min <> -1.7E+308 Then
								If Value < Min Then
									Value = Min
								End If
							End If
						ElseIf Value <= Max Then
							If Min <> -1.7E+308 Then
								If Value < Min Then
									Value = Min
								End If
							End If
						Else
							Value = Max
						End If
					Else
						Value = 0.0005
					End If
				End If
				Check = True
		End Select
	End Sub


    ''' <summary>
    ''' Same clamping as ClampValue. bMinMaxOK additionally reports whether Value had to be moved.
    ''' It starts True and turns False on any adjustment.
    ''' </summary>
    Public Sub ClampValueWithFlag(ByRef rawValue As Object, ByVal GraphPurpose As Integer, ByVal Min As Double, ByVal Max As Double, ByRef Value As Double, ByRef Check As Boolean, ByRef bMinMaxOK As Boolean)
        Check = False
        bMinMaxOK = True
		Select Case GraphPurpose
			Case 0 ' Any
				Value = rawValue
				' Purpose 0 never moves the value, so bMinMaxOK stays True here.
				If Value <> -1.7E+308 Then
					Check = True
				End If
			Case 1
				Value = rawValue
				' The marker skips every adjustment, so it leaves bMinMaxOK True even though no
				' real value was read.
				If Value <> -1.7E+308 Then
					If Max = -1.7E+308 Then
						If Min <> -1.7E+308 Then
							If Value < Min Then
								Value = Min
								bMinMaxOK = False
							End If
						End If
					ElseIf Value <= Max Then
						If Min <> -1.7E+308 Then
							If Value < Min Then
								Value = Min
								bMinMaxOK = False
							End If
						End If
					Else
						Value = Max
						bMinMaxOK = False
					End If
				End If
				Check = True
			Case 2 ' Positive
				Value = rawValue
				' For example, with Min 1 and Max 5, an input of 7 becomes 5 with bMinMaxOK False.
				' An input of -3 becomes 0.0005, also with bMinMaxOK False.
				If Value <> -1.7E+308 Then
					If Value > 0 Then
						If Max = -1.7E+308 Then
							If Min <> -1.7E+308 Then
								If Value < Min Then
									Value = Min
									bMinMaxOK = False
								End If
							End If
						ElseIf Value <= Max Then
							If Min <> -1.7E+308 Then
								If Value < Min Then
									Value = Min
									bMinMaxOK = False
								End If
							End If
						Else
							Value = Max
							bMinMaxOK = False
						End If
					Else
						' The 0.0005 replacement for a non-positive input counts as an adjustment
						' even though no limit caused it.
						Value = 0.0005
						bMinMaxOK = False
					End If
				End If
				Check = True
		End Select
	End Sub


	''' <summary>
	''' Draws a square swatch of Value's colour onto button C. Depending on Purpose, it may first
	''' replace Value with a palette entry. Value is an ARGB integer and is read with
	''' Color.FromArgb.
	''' </summary>
	Public Sub RenderColorButton(ByVal Purpose As Integer, ByRef C As System.Windows.Forms.Button, ByRef Value As Integer)
		Dim Bmp As System.Drawing.Bitmap

        Dim H, W As Integer
		Dim Fill As LegendStructures.FillStructure
        Dim g As System.Drawing.Graphics
		Dim GradB As System.Drawing.Brush
		
		' Colour set 1 serves only as a template fill. Its colour is overwritten below and only
		' its other settings are kept.
		Fill = GlobalSettings.DefaultColorPalette.ColorSets(1).Clone
		
		' "Case Purpose" always matches, so every Purpose other than -1 and 0 lands here. Values 1
		' to 30 index ColorSets directly, 31 to 50 index SaturationRowCounts from 1 to 20, and 51
		' to 70 index HueRowCounts from 1 to 20. For example, 35 reads SaturationRowCounts(5).
		' Anything above 70 keeps the caller's Value.
		Select Case Purpose
			Case - 1
				ConfigureSplitButtonLayout(C)
			Case 0
				'Nothing to change.  Redraw the color bar with the same colorset.
			Case Purpose
				If Purpose >= 1 And Purpose <= 30 Then
					Value = GlobalSettings.ColorPalette.ColorSets(Purpose)
					NumberParser2.AddRecentColorIndex(Value)
				ElseIf Purpose >= 31 And Purpose <= 50 Then 
					Value = GlobalSettings.ColorPalette.SaturationRowCounts(Purpose - 30)
					NumberParser2.AddRecentColorIndex(Value)
				ElseIf Purpose >= 51 And Purpose <= 70 Then 
					Value = GlobalSettings.ColorPalette.HueRowCounts(Purpose - 50)
					NumberParser2.AddRecentColorIndex(Value)
				End If
		End Select


        ' The swatch is square and 16 pixels shorter than the button. For example, a 40-pixel
        ' button gets a 24 by 24 bitmap. The Bitmap constructor needs a positive size, so the
        ' button must be taller than 16 pixels.
        H = C.Height - 16

        W = H
        Fill.Bounds.Height = H
        Fill.Bounds.Width = W


        Bmp = New Bitmap(W, H)

        g = Graphics.FromImage(Bmp)

        Try

            ' Fill the graph with the correct color
            Fill.IsColorBar = False
            Fill.SolidColor = System.Drawing.Color.FromArgb(Value)
            Fill.BrushType = 1 'pbsSolid

            CreateFillBrushWithOpacity(0, Fill, 0, GradB)

            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            g.FillRectangle(GradB, Fill.Bounds)

            ' The new bitmap becomes the button's image, so the button now holds a reference to
            ' it.
            C.Image = Bmp
            GradB.Dispose()
        Finally
            ' The Graphics object is released even if brush creation or filling throws.
            If (Not g Is Nothing) Then
                g.Dispose()
            End If
        End Try
    End Sub
	
	''' <summary>
	''' Colour overload of the routine above. It follows the same Purpose rules, but the palette
	''' integer is turned into a Color before it is stored. The choice is recorded with
	''' AddRecentColor instead of the index-based call.
	''' </summary>
	Public Sub RenderColorButton(ByVal Purpose As Integer, ByRef C As System.Windows.Forms.Button, ByRef Value As System.Drawing.Color)
		Dim Bmp As System.Drawing.Bitmap

        Dim H, W As Integer
		Dim Fill As LegendStructures.FillStructure
        Dim g As System.Drawing.Graphics
		Dim GradB As System.Drawing.Brush
		
		Fill = GlobalSettings.DefaultColorPalette.ColorSets(1).Clone
		
		Select Case Purpose
			Case - 1
				ConfigureSplitButtonLayout(C)
			Case 0
				'Nothing to change.  Redraw the color bar with the same colorset.
			Case Purpose
				' Same index ranges as the integer version: 1 to 30 map to ColorSets, 31 to 50 to
				' SaturationRowCounts(Purpose - 30), and 51 to 70 to HueRowCounts(Purpose - 50).
				' Other values keep the incoming colour.
				If Purpose >= 1 And Purpose <= 30 Then
					Value = System.Drawing.Color.FromArgb(GlobalSettings.ColorPalette.ColorSets(Purpose))
					NumberParser2.AddRecentColor(Value)
				ElseIf Purpose >= 31 And Purpose <= 50 Then 
					Value = System.Drawing.Color.FromArgb(GlobalSettings.ColorPalette.SaturationRowCounts(Purpose - 30))
					NumberParser2.AddRecentColor(Value)
				ElseIf Purpose >= 51 And Purpose <= 70 Then 
					Value = System.Drawing.Color.FromArgb(GlobalSettings.ColorPalette.HueRowCounts(Purpose - 50))
					NumberParser2.AddRecentColor(Value)
				End If
		End Select


        ' Square swatch 16 pixels shorter than the button, so buttons of 16 pixels or less cannot
        ' produce a valid bitmap.
        H = C.Height - 16

        W = H
        Fill.Bounds.Height = H
        Fill.Bounds.Width = W


        Bmp = New Bitmap(W, H)

        g = Graphics.FromImage(Bmp)

        Try

            ' Fill the graph with the correct color
            Fill.IsColorBar = False
            Fill.SolidColor = Value
            Fill.BrushType = 1 'pbsSolid

            CreateFillBrushWithOpacity(0, Fill, 0, GradB)

            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            g.FillRectangle(GradB, Fill.Bounds)

            C.Image = Bmp
            GradB.Dispose()
        Finally
            If (Not g Is Nothing) Then
                g.Dispose()
            End If
        End Try
    End Sub
	
	''' <summary>
	''' Regenerates B.Image at the button's current width and height. Purpose is passed through
	''' unchanged to CreateSizedSeparatorImage.
	''' </summary>
	Public Sub RefreshDropDownImage(ByVal Purpose As Integer, ByRef B As RenlevoControls.DropDownButton)
		
		CreateSizedSeparatorImage(Purpose, True, B.Width, B.Height, B.Image)
		
	End Sub
	
	''' <summary>
	''' Optionally loads a preset fill into F, chosen by Purpose, then redraws the split button's
	''' colour-bar image from F. F comes back to the caller with its new bounds. GraphPurpose is not
	''' read here.
	''' </summary>
	Public Sub UpdateSplitButtonImage(ByVal GraphPurpose As Integer, ByVal Purpose As Integer, ByRef B As RenlevoControls.SplitButton, ByRef F As LegendStructures.FillStructure)
		
		Dim H As Integer
		
		Select Case Purpose
            Case - 1 : 
                ConfigureSplitButtonItems(0, B)
            Case 0 : 
                ' Nothing to copy
            Case Else : 
                ' Presets 1 to 70 read ColorSets(Purpose), 71 to 90 read ColorSets2(Purpose - 70),
                ' and 91 to 110 read ColorSets3(Purpose - 90). For example, 75 reads
                ' ColorSets2(5). Values above 110 or below -1 leave F as passed in. Each loaded
                ' fill is passed to MoveFillToFront.
                Select Case Purpose
                    Case 1 To 70 : 
                        F = GlobalSettings.DefaultColorPalette.ColorSets(Purpose).Clone
                        NumberParser2.MoveFillToFront(F)
                    Case 71 To 90 : 
                        F = GlobalSettings.DefaultColorPalette.ColorSets2(Purpose - 70).Clone
                        NumberParser2.MoveFillToFront(F)
                    Case 91 To 110 : 
                        F = GlobalSettings.DefaultColorPalette.ColorSets3(Purpose - 90).Clone
                        NumberParser2.MoveFillToFront(F)
                End Select
        End Select

		' The image is square. Its side is the button height minus the value ImageFactory.Get(14)
		' returns. F's bounds are set to that size before rendering, so the bar fits the image.
		H = B.Height - ImageFactory.Get(14)

		Dim W As Integer = H

		F.Bounds.Height = H
		F.Bounds.Width = W

        RenderColorBarImage(1, H, W, System.Drawing.Color.LightGray, F, B.Image)
		
	End Sub

End Module
End Namespace
