Imports Reporting.LegendStructures

Namespace Reporting
	Partial Module PlotRenderer3
		''' <summary>
		''' Makes a picture for the fill button.  The callers Heights are used.
		''' </summary>
		Public Sub ApplyGradientToButton(ByVal mode As Integer, ByVal gradientIndex As Integer, ByRef button As RenlevoControls.SplitButton, ByRef gradient As GradientStructure)
			Dim picHeight As Integer
			Dim picWidth As Integer
			Dim fill As FillStructure
			With fill
				Select Case gradientIndex
					Case -1 'Use current calling Fill
						' -1 calls ConfigureSplitButtonItems first, then draws the passed gradient
						' as 0 does.
						Call ConfigureSplitButtonItems(0, button)
					Case 0 'Use current calling fill
					Case 1 To 30 ' Stock Gradients --------------------------------------------------------------------------------
						' Stock gradients use the index itself, so 1 picks StockGradients(1); an
						' index outside -1 to 70 matches no case and the passed gradient is drawn
						' unchanged.
						gradient = CType(GlobalSettings.DefaultLegendItem.Gradients(gradientIndex).Clone, GradientStructure)
						NumberParser2.MoveGradientToFront(gradient)
					Case 31 To 50 'Standard Colors -------------------------------------------------------------------------------
						' Standard colours start at 31, so 31 maps to StandardColors(1) and 50 to
						' StandardColors(20).
						gradient = CType(GlobalSettings.DefaultLegendItem.SecondaryGradients(gradientIndex - 30).Clone, GradientStructure)
						NumberParser2.MoveGradientToFront(gradient)
					Case 51 To 70 'Farpoint
						' Index 51 maps to FarpointStyles(1) and 70 to FarpointStyles(20).
						gradient = CType(GlobalSettings.DefaultLegendItem.TertiaryGradients(gradientIndex - 50).Clone, GradientStructure)
						NumberParser2.MoveGradientToFront(gradient)
				End Select

				' The picture is square, sized from the button height less a DPI-scaled 14; a 16
				' pixel picture gets a 14 by 14 fill.
				picHeight = button.Height - ImageFactory.ScaleToDpi(14)
				picWidth = picHeight
				' RenderColorBarImage overwrites these bounds with the image size less 2.
				.Bounds.Height = picHeight
				.Bounds.Width = picWidth
				' BrushType 2 keeps RenderColorBarImage off its text branch, which runs only for
				' BrushType 0.
				.BrushType = 2
				.GradientType = 0
				.Gradient = CType(gradient.Clone, GradientStructure)
				Call RenderColorBarImage(1, picHeight, picWidth, Color.LightGray, fill, button.Image)
			End With
		End Sub ' Make_Fill_Picture2

		''' <summary>
		''' Makes a picture for the Fill that is passed.
		''' </summary>
		Public Sub RenderColorBarImage(ByVal mode As Integer, ByVal imageHeight As Integer, ByVal imageWidth As Integer, ByVal borderColor As Color, ByVal fill As FillStructure, ByRef picture As Image)
			Dim bmp As Bitmap
			Dim fillBrush As Brush = Nothing

			With fill
				.Bounds.Height = imageHeight - 2
				.Bounds.Width = imageWidth - 2
				bmp = New Bitmap(imageWidth, imageHeight)	'Main should deal with all image disposes
				Using gr As Graphics = Graphics.FromImage(bmp)
					.IsColorBar = False
					Call CreateFillBrushWithOpacity(mode, fill, 0, fillBrush) ' Indirectly changes. Keep for changes
					gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

					If .BrushType = 0 Then
						Dim textX As Single
						Dim lowerY As Single
						Dim upperY As Single
						Dim fontSize As Single
						Dim textFont As Font
						Select Case imageHeight
							Case 22, 25
								' For imageHeight 25 the bounds are 23 high, giving textX 2.3,
								' lowerY about 9.57 and upperY about 0.57.
								textX = .Bounds.Height / 10
								lowerY = .Bounds.Height / 3.5 + 3
								upperY = lowerY - 9
								fontSize = 6
							Case Else
								textX = .Bounds.Height / 10
								lowerY = .Bounds.Height / 3.5 + 3
								upperY = lowerY - 9
								fontSize = 6
						End Select
						gr.FillRectangle(Brushes.White, .Bounds)
						gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
						textFont = New Font(StringTable.ReadString(261), fontSize)
						gr.DrawString(StringTable.ReadString(202328), textFont, Brushes.Black, textX, upperY)
						gr.DrawString(StringTable.ReadString(8818), textFont, Brushes.Black, textX, lowerY)
						textFont.Dispose()
					Else
						gr.FillRectangle(fillBrush, .Bounds)
					End If 'Don't add RECTFILL as a choice.
					Using MyPen As New Pen(borderColor, 1!)
						' The border uses the reduced bounds, so it ends at imageWidth - 2 and
						' leaves the last pixel column and row of the bitmap empty.
						gr.DrawRectangle(MyPen, 0, 0, .Bounds.Width, .Bounds.Height)
					End Using
					fillBrush.Dispose()
				End Using
			End With
			' The caller owns this bitmap and must dispose it; any image picture held before is
			' not disposed here.
			picture = bmp
		End Sub ' Make_Fill_Picture3

		''' <summary>
		''' Draws a square fill preview into a picture box, or two lines of sample text when
		''' BrushType is 0.
		''' </summary>
		Public Sub RenderGradientImage(ByVal mode As Integer, ByRef borderColor As Color, ByRef borderWidth As Integer, ByRef picture As PictureBox, ByRef fill As FillStructure, ByVal unusedFlag As Integer)
			Dim bmp As Bitmap
			With fill
				' One pixel shorter than the box; a 91 pixel box gives a 90 by 90 image and
				' selects the large text layout.
				Dim picHeight As Integer = picture.Height - 1
				Dim picWidth As Integer = picHeight
				.Bounds.Height = picHeight
				.Bounds.Width = picWidth
				bmp = New Bitmap(picWidth, picHeight)
				Dim savedCenterFlag As Integer
				Dim fillBrush As Brush = Nothing
				Using gr As Graphics = Graphics.FromImage(bmp)
					' A gradient with no colours gets a black entry so the brush has a colour to
					' use.
					If .Gradient.N = 0 Then
						.Gradient.Initialize(Color.Black)
					End If

					.IsColorBar = False
					If .BrushType = 0 Then
						Dim textX As Single
						Dim upperY As Single
						Dim lowerY As Single
						Dim fontSize As Single
						Dim textFont As Font

						Select Case picHeight
							Case 90
								' For picHeight 90 this gives textX about 30.9, upperY 20 and
								' lowerY 41.
								textX = .Bounds.Height / 4.3 + 10
								upperY = .Bounds.Height / 3 - 10
								lowerY = upperY + 21
								fontSize = 10
							Case Else
								' For picHeight 40 this gives textX 7, upperY about 2.43 and
								' lowerY about 17.43.
								textX = .Bounds.Height / 10 + 3
								upperY = .Bounds.Height / 3.5 - 10 + 1
								lowerY = upperY + 15
								fontSize = 8
						End Select

						gr.FillRectangle(Brushes.White, .Bounds)
						gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
						textFont = New Font(StringTable.ReadString(261), fontSize)
						gr.DrawString(StringTable.ReadString(202328), textFont, Brushes.Black, textX, upperY)
						gr.DrawString(StringTable.ReadString(8818), textFont, Brushes.Black, textX, lowerY)
						textFont.Dispose()
					Else
						savedCenterFlag = .CenterFlag
						' CenterFlag is forced to 1 only while the brush is built and then
						' restored, because fill is passed ByRef and the caller keeps its own
						' value.
						.CenterFlag = 1 '0 Is weird because of the way this is made.
						CreateFillBrushWithOpacity(mode, fill, 0, fillBrush)
						.CenterFlag = savedCenterFlag
						gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
						gr.FillRectangle(fillBrush, .Bounds)
						fillBrush.Dispose()
					End If 'Don't add RECTFILL as a choice.

					' Zero or negative width draws no border; the border stays inside the image at
					' picWidth - 1.
					If borderWidth > 0 Then
						Using MyPen As New Pen(borderColor, borderWidth)
							gr.DrawRectangle(MyPen, 0, 0, picWidth - 1, picHeight - 1)
						End Using
					End If

					' The box's previous image is not disposed here.
					picture.Image = bmp
				End Using
			End With
		End Sub

		''' <summary>
		''' Converts the gradient to a fill and draws it with mode 0.
		''' </summary>
		Public Sub RenderGradientPreview(ByRef borderColor As Color, ByRef borderWidth As Integer, ByRef picture As PictureBox, ByRef gradient As GradientStructure)
			Call RenderGradientImage(0, borderColor, borderWidth, picture, NumberParser2.GradientToFill(gradient), 0)
		End Sub

		''' <summary>
		''' Draws the Line picture.  Caller's height in Line pictures is Used.
		''' </summary>
		Public Sub DrawLinePreview(ByVal lineGroups As LineGroupsStructure, ByRef button As RenlevoControls.SplitButton, ByRef symbolGroups As SymbolGroupsStructure)
			Dim points As LinePointsStructure
			Dim MyPen As New Pen(Color.Black)
			'Set coordinates (Local) for line
			button.ImageAlign = ContentAlignment.MiddleLeft
			' Any failure while drawing is swallowed and the button keeps its previous image.
			Try
				Dim bmp As Bitmap
				points.X1 = 5 'Left end
				points.Y1 = button.Height / 2 - 1 'Center original 2
				' The line runs from 5 to Width - 31; a 100 by 30 button gives a line at y 14 from
				' x 5 to x 69.
				points.X2 = button.Width - points.X1 - 26
				points.Y2 = points.Y1
				'Set OverAll Coordinates
				points.BX1 = 0
				points.BY1 = 0
				points.BX2 = button.Width
				points.BY2 = button.Height
				Call GeometryMath.ApplyLineStyleWithSymbol(0, lineGroups, points, MyPen, symbolGroups) 'Draw With Symbol
				bmp = New Bitmap(button.Width - 2, button.Height - 2)
				Using gr As Graphics = Graphics.FromImage(bmp)
					gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
					' Y1 is used for both ends, so the line is always horizontal and Y2 is not
					' read.
					gr.DrawLine(MyPen, points.X1, points.Y1, points.X2, points.Y1) 'Now, just draw the line
				End Using
				button.Image = bmp
				MyPen.Dispose()
			Catch ex As Exception
			End Try
		End Sub

		''' <summary>
		''' Overload for plotting areas that don't have symbols.
		''' </summary>
		Public Sub DrawLinePreview(ByVal lineGroups As LineGroupsStructure, ByRef button As RenlevoControls.SplitButton) 'Sets Line
			Dim points As LinePointsStructure
			Dim MyPen As New Pen(Color.Black)
			'Set coordinates (Local) for line
			button.ImageAlign = ContentAlignment.MiddleLeft
			Try
				Dim bmp As Bitmap
				points.X1 = 5 'Left end original 2
				points.Y1 = button.Height / 2 - 1 'Center original 2
				points.X2 = button.Width - points.X1 - 26 'Right end 23
				points.Y2 = points.Y1
				'Set OverAll Coordinates
				points.BX1 = 0
				points.BY1 = 0
				points.BX2 = button.Width
				points.BY2 = button.Height

				' The line style is set up on the pen before the bitmap exists; the bitmap is two
				' pixels smaller than the button each way.
				Call GeometryMath.ApplyLineStyle(0, lineGroups, points, MyPen) 'Draw Without symbol

				bmp = New Bitmap(button.Width - 2, button.Height - 2)
				Using gr As Graphics = Graphics.FromImage(bmp)
					gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
					gr.DrawLine(MyPen, points.X1, points.Y1, points.X2, points.Y1)
				End Using
				button.Image = bmp
				MyPen.Dispose()
			Catch ex As Exception
			End Try
		End Sub

		''' <summary>
		''' Draws the Line picture.  The callers height for Line pictures is used
		''' </summary>
		Public Sub DrawLinePreview(ByVal styleIndex As Integer, ByRef button As RenlevoControls.SplitButton, ByVal lineGroups As LineGroupsStructure)
			Dim points As LinePointsStructure
			Dim MyPen As New Pen(Color.Black)
			'Set coordinates (Local) for line
			button.ImageAlign = ContentAlignment.MiddleLeft
			Select Case styleIndex
				Case -1 'Use current calling line style
					Call ConfigureSplitButtonVariant(0, button)
				Case 0 'Use current calling line style
				Case 1 To 120 'Stock Line Styles
					' Stock styles use the index itself; 121 maps to StandardColors(1), 141 to
					' FarpointStyles(1), and an index outside -1 to 160 keeps the current style.
					lineGroups.Group(lineGroups.Grp) = CType(GlobalSettings.XAxisOptions.StockLineStyles(styleIndex).Clone, LineStructure)
					Call NumberParser2.MoveLineToFront(lineGroups)
				Case 121 To 140 'Standard Colors
					lineGroups.Group(lineGroups.Grp) = CType(GlobalSettings.XAxisOptions.SecondaryLines(styleIndex - 120).Clone, LineStructure)
					Call NumberParser2.MoveLineToFront(lineGroups)
				Case 141 To 160
					lineGroups.Group(lineGroups.Grp) = CType(GlobalSettings.XAxisOptions.TertiaryLines(styleIndex - 140).Clone, LineStructure)
					Call NumberParser2.MoveLineToFront(lineGroups)
			End Select
			Try
				Dim bmp As Bitmap
				points.X1 = 7 'Left end
				points.Y1 = button.Height / 2 - 1 'Center original 2
				points.X2 = button.Width - points.X1 - 26
				points.Y2 = points.Y1
				'Set OverAll Coordinates
				points.BX1 = 0
				points.BY1 = 0
				points.BX2 = button.Width
				points.BY2 = button.Height
				' Width, caps and dash pattern are applied after this call, so they take effect
				' over anything it set on the pen.
				Call RenderLineGroup(0, lineGroups, points, MyPen) 'Position 0 is always ontop of the collection
				With lineGroups
					MyPen.Width = .Group(.Grp).Style.Width
					Call ApplyLineCap(0, .Group(.Grp).Style.BeginArrow, MyPen) 'Reverse Begin -> End for settings
					Call ApplyLineCap(1, .Group(.Grp).Style.EndArrow, MyPen)
					Call ApplyDashPattern(.Group(.Grp).Style.Pattern.PatternChoice, MyPen)
				End With
				bmp = New Bitmap(button.Width - 2, button.Height - 2)
				Using gr As Graphics = Graphics.FromImage(bmp)
					gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
					gr.DrawLine(MyPen, points.X1, points.Y1, points.X2, points.Y1) 'Now, just draw the line
				End Using
				button.Image = bmp
				MyPen.Dispose()
			Catch ex As Exception
			End Try
		End Sub

		Public Sub DrawLinePreview(ByVal groupIndex As Integer, ByVal styleIndex As Integer, ByRef button As RenlevoControls.SplitButton, ByVal lineGroups As LineGroupsStructure)
			Dim points As LinePointsStructure
			Dim MyPen As New Pen(Color.Black)
			'Set coordinates (Local) for line
			button.ImageAlign = ContentAlignment.MiddleLeft
			' Grp is set before the style is chosen so a stock style lands in the requested group
			' and the pen reads that group.
			lineGroups.Grp = groupIndex
			Select Case styleIndex
				Case -1 'Use current calling line style
					Call ConfigureSplitButtonVariant(0, button)
				Case 0 'Use current calling line style
				Case 1 To 120 'Stock Line Styles
					lineGroups.Group(lineGroups.Grp) = CType(GlobalSettings.XAxisOptions.StockLineStyles(styleIndex).Clone, LineStructure)
					Call NumberParser2.MoveLineToFront(lineGroups)
				Case 121 To 140 'Standard Colors
					lineGroups.Group(lineGroups.Grp) = CType(GlobalSettings.XAxisOptions.SecondaryLines(styleIndex - 120).Clone, LineStructure)
					Call NumberParser2.MoveLineToFront(lineGroups)
				Case 141 To 160
					lineGroups.Group(lineGroups.Grp) = CType(GlobalSettings.XAxisOptions.TertiaryLines(styleIndex - 140).Clone, LineStructure)
					Call NumberParser2.MoveLineToFront(lineGroups)
			End Select

			Try
				Dim bmp As Bitmap
				points.X1 = 7 'Left end
				points.Y1 = button.Height / 2 - 1 'Center original 2
				points.X2 = button.Width - points.X1 - 26
				points.Y2 = points.Y1
				'Set OverAll Coordinates
				points.BX1 = 0
				points.BY1 = 0
				points.BX2 = button.Width
				points.BY2 = button.Height
				Call RenderLineGroup(0, lineGroups, points, MyPen) 'Position 0 is always ontop of the collection
				With lineGroups
					MyPen.Width = .Group(.Grp).Style.Width
					Call ApplyLineCap(0, .Group(.Grp).Style.BeginArrow, MyPen) 'Reverse Begin -> End for settings
					Call ApplyLineCap(1, .Group(.Grp).Style.EndArrow, MyPen)
					Call ApplyDashPattern(.Group(.Grp).Style.Pattern.PatternChoice, MyPen)
				End With

				bmp = New Bitmap(button.Width - 2, button.Height - 2)
				Using gr As Graphics = Graphics.FromImage(bmp)
					gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
					gr.DrawLine(MyPen, points.X1, points.Y1, points.X2, points.Y1) 'Now, just draw the line
				End Using
				button.Image = bmp
				MyPen.Dispose()
			Catch ex As Exception
			End Try
		End Sub

		''' <summary>
		''' Line preview for Y axis styles.
		''' </summary>
		Public Sub DrawStyledLinePreview(ByVal styleIndex As Integer, ByRef button As RenlevoControls.SplitButton, ByVal lineGroups As LineGroupsStructure)
			Dim points As LinePointsStructure
			Dim MyPen As New Pen(Color.Black)
			'Set coordinates (Local) for line
			button.ImageAlign = ContentAlignment.MiddleLeft

			Select Case styleIndex
				Case -1 'Use current calling line style
					Call ApplyStandardLayout(0, button)
				Case 0 'Use current calling line style
				Case 1 To 130 'Stock Line Styles
					' This list reaches 130 and skips MoveLineToFront, unlike the other line
					' previews; higher indexes keep the current style.
					lineGroups.Group(lineGroups.Grp) = CType(GlobalSettings.YAxisOptions.StockLineStyles(styleIndex).Clone, LineStructure)
			End Select

			Try
				Dim bmp As Bitmap
				points.X1 = 7 'Left end
				points.Y1 = button.Height / 2 - 1 'Center original 2
				points.X2 = button.Width - points.X1 - 26
				points.Y2 = points.Y1
				'Set OverAll Coordinates
				points.BX1 = 0
				points.BY1 = 0
				points.BX2 = button.Width
				points.BY2 = button.Height
				Call RenderLineGroup(0, lineGroups, points, MyPen) 'Position 0 is always ontop of the collection
				With lineGroups
					MyPen.Width = .Group(.Grp).Style.Width
					Call ApplyLineCap(0, .Group(.Grp).Style.BeginArrow, MyPen) 'Reverse Begin -> End for settings
					Call ApplyLineCap(1, .Group(.Grp).Style.EndArrow, MyPen)
					Call ApplyDashPattern(.Group(.Grp).Style.Pattern.PatternChoice, MyPen)
				End With
				bmp = New Bitmap(button.Width - 2, button.Height - 2)
				Using gr As Graphics = Graphics.FromImage(bmp)
					gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
					gr.DrawLine(MyPen, points.X1, points.Y1, points.X2, points.Y1) 'Now, just draw the line
				End Using
				button.Image = bmp
				MyPen.Dispose()
			Catch ex As Exception
			End Try
		End Sub

		''' <summary>
		''' Draws a line preview with a border into a new image of the given size.
		''' </summary>
		Public Sub RenderBorderedLineImage(ByVal imageHeight As Integer, ByVal imageWidth As Integer, ByVal margin As Integer, ByVal borderColor As Color, ByVal borderWidth As Integer, ByVal lineGroups As LineGroupsStructure, ByRef picture As Image)
			Dim bmp As Bitmap
			Dim points As LinePointsStructure
			Dim linePen As New Pen(Color.Black)
			'Set coordinates (Local) for line
			points.X1 = margin 'Left end
			points.Y1 = margin - 1 'Center original 2
			points.X2 = imageWidth - margin - 2
			points.Y2 = margin - 1
			'Set OverAll Coordinates
			points.BX1 = 0
			points.BY1 = 0
			points.BX2 = imageWidth
			points.BY2 = imageHeight
			Call RenderLineGroup(0, lineGroups, points, linePen) 'Position 0 is always ontop of the collection
			With lineGroups
				' The pen is always styled from group 0, whatever Grp holds.
				linePen.Width = .Group(0).Style.Width
				Call ApplyLineCap(0, .Group(0).Style.BeginArrow, linePen) 'Reverse Begin -> End for settings
				Call ApplyLineCap(1, .Group(0).Style.EndArrow, linePen)
				Call ApplyDashPattern(.Group(0).Style.Pattern.PatternChoice, linePen)
			End With
			bmp = New Bitmap(imageWidth, imageHeight) 'Setting this to the underlining object's width and height causes problems
			Using gr As Graphics = Graphics.FromImage(bmp)
				gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
				gr.DrawLine(linePen, points.X1, points.Y1, points.X2, points.Y1) 'Now, just draw the line
				Using MyPen As New Pen(borderColor, borderWidth)
					gr.DrawRectangle(MyPen, 0, 0, imageWidth - 1, imageHeight - 1)
				End Using
			End Using
			' The caller owns and disposes the returned bitmap.
			picture = bmp
			linePen.Dispose()
		End Sub

	End Module
End Namespace
