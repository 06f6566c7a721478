' Builds GDI+ pens for report lines, draws small arrow preview images, and styles drop-down
' buttons. BuildArrowPen and RenderLineGroup follow the same path: they take the fill of a line,
' size its Bounds around the line and its arrow caps according to CapType, make a brush from that
' fill, and then wrap the brush in a pen with begin and end caps and a dash pattern.
' CreateArrowPreview and CreateArrowIcon each draw one anti-aliased black line with a begin cap
' onto a new bitmap and hand the bitmap back through NewImage. The two ApplyDropDownStyle
' overloads give SplitButton and DropDownButton the same colors, fonts and button height.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports RenlevoControls


Namespace Reporting
Partial Module PlotRenderer3

    ''' <summary>
    ''' Sizes the cloned fill to the box that the stroke and its arrow caps will cover, so a
    ''' gradient or texture brush spans the drawn line, then returns a new pen in GetPen for the
    ''' caller to dispose. CapType picks the layout; a value with no Case leaves the cloned Bounds
    ''' and Angle as they came.
    ''' </summary>
    Sub BuildArrowPen(ByVal CapType As Integer, ByRef Line As LineStructure, ByRef Points As LinePointsStructure, ByRef GetPen As Pen)
        Dim Cap1, Cap2 As PenCapAdjStructure

        Dim OutFillStructure As FillStructure
        Dim rh As Single
        Dim NewBrush As Brush
        Dim newscale As PenCapAdjStructure
        Dim TPenWidth As Single
        Dim PH As Single
        Dim centercap1 As Single
        Dim centercap2 As Single
        Dim kp As Single
        Dim rki As Single
        Dim y1 As Single
        Dim x2 As Single
        Dim lowerbound As Single
        Dim upperbound As Single
        ' Bounds, Angle and LineWidth below are written to the object returned by Fill.Clone(),
        ' not to Line.Fill itself.
        OutFillStructure = CType(Line.Fill.Clone(), FillStructure)
        rh = Abs(Points.BY1 - Points.BY2)
        rki = Abs(Points.BX1 - Points.BX2)
        ' A one-unit line with no arrow at either end forces LineWidth to 1 in the fill copy.
        If Line.Style.Width = 1 Then
            If Line.Style.BeginArrow = 0 Then
                If Line.Style.EndArrow = 0 Then
                    OutFillStructure.LineWidth = 1
                End If
            End If
        End If

        Select Case CapType
            Case 0
                ' Cap1 holds the begin-arrow adjustments and Cap2 the end-arrow ones, both derived
                ' by GetPenCapAdj from the style width.
                GetPenCapAdj(Line.Style.BeginArrow, Cap1, Line.Style.Width)
                GetPenCapAdj(Line.Style.EndArrow, Cap2, Line.Style.Width)
                ' The cap with the larger CapWidth (Cap1 on a tie) supplies LCType for
                ' PenWidthBase, so the wider arrowhead sets the unit that cap sizes are multiplied
                ' by.
                If Cap1.CapWidth >= Cap2.CapWidth Then newscale = CType(Cap1.Clone(), PenCapAdjStructure) Else newscale = CType(Cap2.Clone(), PenCapAdjStructure)
                TPenWidth = PenWidthBase(newscale.LCType, Line.Style.Width)
                ' Layout along X: the box starts Cap1.CapLength pen units before the line and
                ' covers the line plus both cap lengths, padded by half a pixel. Example: X1=10,
                ' X2=110, cap lengths 2 and 3, TPenWidth 2 gives Width 100 + 5*2 + 1 = 111.
                OutFillStructure.Bounds.X = ((SpecialFunctions.CountCombinations(Points.X1, Points.X2) - Cap1.CapLength * TPenWidth - 0.5))
                OutFillStructure.Bounds.Width = Abs(Points.X2 - Points.X1) + (Cap1.CapLength + Cap2.CapLength) * TPenWidth + 1
                ' With no cap width the box is just the pen thickness across, so TPenWidth 2 gives
                ' Height 3; otherwise it is the combined cap width in pen units.
                If newscale.CapWidth = 0 Then
                    OutFillStructure.Bounds.Y = ((SpecialFunctions.CountCombinations(Points.Y1, Points.Y2) - TPenWidth / 2 - 0.5))
                    OutFillStructure.Bounds.Height = TPenWidth + 1
                Else
                    OutFillStructure.Bounds.Y = (((SpecialFunctions.CountCombinations(Points.Y1, Points.Y2)) - SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth) / 2 * TPenWidth - 0.5))
                    OutFillStructure.Bounds.Height = SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth) * TPenWidth + 1
                End If
            ' Uses the BX/BY points and spans both axes; GetCapAdjustments supplies the begin
            ' offset centercap1 and the extra length centercap2.
            Case 5
                GetPenCapAdj(Line.Style.BeginArrow, Cap1, Line.Style.Width)
                GetPenCapAdj(Line.Style.EndArrow, Cap2, Line.Style.Width)
                If Cap1.CapWidth >= Cap2.CapWidth Then newscale = CType(Cap1.Clone(), PenCapAdjStructure) Else newscale = CType(Cap2.Clone(), PenCapAdjStructure)
                TPenWidth = PenWidthBase(newscale.LCType, Line.Style.Width)
                GetCapAdjustments(Cap1.CapLength, Cap2.CapLength, centercap1, centercap2)
                kp = SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth) / 2
                ' kp is half the combined cap width, raised to 1 when zero or negative so the box
                ' keeps at least one pen width above and below. Example: |BY2-BY1|=40, kp=1.5,
                ' TPenWidth 2 gives Height 40 + 6 + 1 = 47.
                If kp <= 0 Then kp = 1
                OutFillStructure.Bounds.X = (SpecialFunctions.CountCombinations(Points.BX1, Points.BX2) - centercap1 * TPenWidth - 0.5)
                OutFillStructure.Bounds.Width = Abs(Points.BX2 - Points.BX1) + centercap2 * TPenWidth + 1
                OutFillStructure.Bounds.Y = (SpecialFunctions.CountCombinations(Points.BY1, Points.BY2) - kp * TPenWidth - 0.5)
                OutFillStructure.Bounds.Height = Abs(Points.BY2 - Points.BY1) + kp * 2 * TPenWidth + 1
            ' Same layout as Case 0 with X and Y swapped, and the fill angle turned 90 degrees to
            ' follow the line.
            Case 1
                OutFillStructure.Angle = OutFillStructure.Angle + 90
                GetPenCapAdj(Line.Style.BeginArrow, Cap1, Line.Style.Width)
                GetPenCapAdj(Line.Style.EndArrow, Cap2, Line.Style.Width)
                If Cap1.CapWidth >= Cap2.CapWidth Then newscale = CType(Cap1.Clone(), PenCapAdjStructure) Else newscale = CType(Cap2.Clone(), PenCapAdjStructure)
                TPenWidth = PenWidthBase(newscale.LCType, Line.Style.Width)
                OutFillStructure.Bounds.Y = ((SpecialFunctions.CountCombinations(Points.Y1, Points.Y2) - Cap1.CapLength * TPenWidth - 0.5))
                OutFillStructure.Bounds.Height = Abs(Points.Y2 - Points.Y1) + (Cap1.CapLength + Cap2.CapLength) * TPenWidth + 1
                If newscale.CapWidth = 0 Then
                    OutFillStructure.Bounds.X = ((SpecialFunctions.CountCombinations(Points.X1, Points.X2) - TPenWidth / 2 - 0.5))
                    OutFillStructure.Bounds.Width = TPenWidth + 1
                Else
                    OutFillStructure.Bounds.X = (((SpecialFunctions.CountCombinations(Points.X1, Points.X2)) - SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth) / 2 * TPenWidth - 0.5))
                    OutFillStructure.Bounds.Width = SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth) * TPenWidth + 1
                End If
            ' Like Case 5 on the BX/BY points, but with the fill turned 90 degrees, cap lengths
            ' added along Y and the full combined cap width PH added across X.
            Case 3
                OutFillStructure.Angle = OutFillStructure.Angle + 90
                GetPenCapAdj(Line.Style.BeginArrow, Cap1, Line.Style.Width)
                GetPenCapAdj(Line.Style.EndArrow, Cap2, Line.Style.Width)
                If Cap1.CapWidth >= Cap2.CapWidth Then newscale = CType(Cap1.Clone(), PenCapAdjStructure) Else newscale = CType(Cap2.Clone(), PenCapAdjStructure)
                TPenWidth = PenWidthBase(newscale.LCType, Line.Style.Width)
                PH = SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth)
                ' A zero or negative combined width becomes 1, so the box is at least one pen
                ' width wider than the line span.
                If PH <= 0 Then PH = 1
                OutFillStructure.Bounds.Y = (SpecialFunctions.CountCombinations(Points.BY1, Points.BY2) - Cap1.CapLength * TPenWidth - 0.5)
                OutFillStructure.Bounds.Height = Abs(Points.BY2 - Points.BY1) + (Cap1.CapLength + Cap2.CapLength) * TPenWidth + 1
                OutFillStructure.Bounds.X = (SpecialFunctions.CountCombinations(Points.BX1, Points.BX2) - PH / 2 * TPenWidth - 0.5)
                OutFillStructure.Bounds.Width = Abs(Points.BX2 - Points.BX1) + PH * TPenWidth + 1
            ' Diagonal layout: the fill angle turns 45 degrees and the box edges come from
            ' GeometryMath.GetDiagonalBounds through x2, lowerbound, upperbound and y1.
            Case 2
                OutFillStructure.Angle = OutFillStructure.Angle + 45
                GetPenCapAdj(Line.Style.BeginArrow, Cap1, Line.Style.Width)
                GetPenCapAdj(Line.Style.EndArrow, Cap2, Line.Style.Width)
                GeometryMath.GetDiagonalBounds(Points.X1, Points.Y1, Points.X2, Points.Y2, Line.Style.Width, Cap1, Cap2, x2, lowerbound, upperbound, y1)
                ' A gradient fill (BrushType 2 with a non-zero GradientType) gets the unpadded
                ' box; every other fill gets the half-pixel offset and one extra pixel each way,
                ' as in the other cases.
                If OutFillStructure.BrushType = 2 And OutFillStructure.GradientType <> 0 Then
                    OutFillStructure.Bounds.Y = (upperbound)
                    OutFillStructure.Bounds.Height = Abs(upperbound - y1)
                    OutFillStructure.Bounds.X = (x2)
                    OutFillStructure.Bounds.Width = Abs(x2 - lowerbound)
                Else
                    OutFillStructure.Bounds.Y = ((upperbound - 0.5))
                    OutFillStructure.Bounds.Height = Abs(y1 - upperbound) + 1
                    OutFillStructure.Bounds.X = ((x2 - 0.5))
                    OutFillStructure.Bounds.Width = Abs(lowerbound - x2) + 1
                End If
        End Select

        ' The brush is made from the adjusted fill copy with the line's transparency; the pen
        ' itself uses the style width, while TPenWidth only sized the box.
        CreateFillBrushWithOpacity(1, OutFillStructure, Line.Transparency, NewBrush)
        GetPen = New Pen(NewBrush, Line.Style.Width)
        ' 0 is passed with the begin-arrow code and 1 with the end-arrow code.
        ApplyLineCap(0, Line.Style.BeginArrow, GetPen)
        ApplyLineCap(1, Line.Style.EndArrow, GetPen)

        ApplyDashPattern(Line.Style.Pattern.PatternChoice, GetPen)
        NewBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Same computation as BuildArrowPen, but every style, fill and transparency value is read from
    ''' the member of Line.Group selected by Line.Grp; a layout change in one method has to be
    ''' repeated in the other.
    ''' </summary>
    Sub RenderLineGroup(ByVal CapType As Integer, ByRef Line As LineGroupsStructure, ByRef Points As LinePointsStructure, ByRef GetPen As Pen)
        Dim Cap1, Cap2 As PenCapAdjStructure

        Dim OutFillStructure As FillStructure
        Dim rh As Single
        Dim NewBrush As Brush
        Dim newscale As PenCapAdjStructure
        Dim TPenWidth As Single
        Dim PH As Single
        Dim centercap1 As Single
        Dim centercap2 As Single
        Dim kp As Single
        Dim rki As Single
        Dim y1 As Single
        Dim x2 As Single
        Dim lowerbound As Single
        Dim upperbound As Single
        ' sn must be a valid index into Line.Group; it is read once so every lookup below uses the
        ' same member.
        Dim sn As Integer = Line.Grp
        OutFillStructure = CType(Line.Group(sn).Fill.Clone(), FillStructure)
        rh = Abs(Points.BY1 - Points.BY2)
        rki = Abs(Points.BX1 - Points.BX2)
        If Line.Group(sn).Style.Width = 1 Then
            If Line.Group(sn).Style.BeginArrow = 0 Then
                If Line.Group(sn).Style.EndArrow = 0 Then
                    OutFillStructure.LineWidth = 1
                End If
            End If
        End If

        Select Case CapType
            Case 0
                GetPenCapAdj(Line.Group(sn).Style.BeginArrow, Cap1, Line.Group(sn).Style.Width)
                GetPenCapAdj(Line.Group(sn).Style.EndArrow, Cap2, Line.Group(sn).Style.Width)
                If Cap1.CapWidth >= Cap2.CapWidth Then newscale = CType(Cap1.Clone(), PenCapAdjStructure) Else newscale = CType(Cap2.Clone(), PenCapAdjStructure)
                TPenWidth = PenWidthBase(newscale.LCType, Line.Group(sn).Style.Width)
                OutFillStructure.Bounds.X = ((SpecialFunctions.CountCombinations(Points.X1, Points.X2) - Cap1.CapLength * TPenWidth - 0.5))
                OutFillStructure.Bounds.Width = Abs(Points.X2 - Points.X1) + (Cap1.CapLength + Cap2.CapLength) * TPenWidth + 1
                If newscale.CapWidth = 0 Then
                    OutFillStructure.Bounds.Y = ((SpecialFunctions.CountCombinations(Points.Y1, Points.Y2) - TPenWidth / 2 - 0.5))
                    OutFillStructure.Bounds.Height = TPenWidth + 1
                Else
                    OutFillStructure.Bounds.Y = (((SpecialFunctions.CountCombinations(Points.Y1, Points.Y2)) - SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth) / 2 * TPenWidth - 0.5))
                    OutFillStructure.Bounds.Height = SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth) * TPenWidth + 1
                End If
            Case 5
                GetPenCapAdj(Line.Group(sn).Style.BeginArrow, Cap1, Line.Group(sn).Style.Width)
                GetPenCapAdj(Line.Group(sn).Style.EndArrow, Cap2, Line.Group(sn).Style.Width)
                If Cap1.CapWidth >= Cap2.CapWidth Then newscale = CType(Cap1.Clone(), PenCapAdjStructure) Else newscale = CType(Cap2.Clone(), PenCapAdjStructure)
                TPenWidth = PenWidthBase(newscale.LCType, Line.Group(sn).Style.Width)
                GetCapAdjustments(Cap1.CapLength, Cap2.CapLength, centercap1, centercap2)
                kp = SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth) / 2
                If kp <= 0 Then kp = 1
                OutFillStructure.Bounds.X = (SpecialFunctions.CountCombinations(Points.BX1, Points.BX2) - centercap1 * TPenWidth - 0.5)
                OutFillStructure.Bounds.Width = Abs(Points.BX2 - Points.BX1) + centercap2 * TPenWidth + 1
                OutFillStructure.Bounds.Y = (SpecialFunctions.CountCombinations(Points.BY1, Points.BY2) - kp * TPenWidth - 0.5)
                OutFillStructure.Bounds.Height = Abs(Points.BY2 - Points.BY1) + kp * 2 * TPenWidth + 1
            Case 1
                OutFillStructure.Angle = OutFillStructure.Angle + 90
                GetPenCapAdj(Line.Group(sn).Style.BeginArrow, Cap1, Line.Group(sn).Style.Width)
                GetPenCapAdj(Line.Group(sn).Style.EndArrow, Cap2, Line.Group(sn).Style.Width)
                If Cap1.CapWidth >= Cap2.CapWidth Then newscale = CType(Cap1.Clone(), PenCapAdjStructure) Else newscale = CType(Cap2.Clone(), PenCapAdjStructure)
                TPenWidth = PenWidthBase(newscale.LCType, Line.Group(sn).Style.Width)
                OutFillStructure.Bounds.Y = ((SpecialFunctions.CountCombinations(Points.Y1, Points.Y2) - Cap1.CapLength * TPenWidth - 0.5))
                OutFillStructure.Bounds.Height = Abs(Points.Y2 - Points.Y1) + (Cap1.CapLength + Cap2.CapLength) * TPenWidth + 1
                If newscale.CapWidth = 0 Then
                    OutFillStructure.Bounds.X = ((SpecialFunctions.CountCombinations(Points.X1, Points.X2) - TPenWidth / 2 - 0.5))
                    OutFillStructure.Bounds.Width = TPenWidth + 1
                Else
                    OutFillStructure.Bounds.X = (((SpecialFunctions.CountCombinations(Points.X1, Points.X2)) - SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth) / 2 * TPenWidth - 0.5))
                    OutFillStructure.Bounds.Width = SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth) * TPenWidth + 1
                End If
            Case 3
                OutFillStructure.Angle = OutFillStructure.Angle + 90
                GetPenCapAdj(Line.Group(sn).Style.BeginArrow, Cap1, Line.Group(sn).Style.Width)
                GetPenCapAdj(Line.Group(sn).Style.EndArrow, Cap2, Line.Group(sn).Style.Width)
                If Cap1.CapWidth >= Cap2.CapWidth Then newscale = CType(Cap1.Clone(), PenCapAdjStructure) Else newscale = CType(Cap2.Clone(), PenCapAdjStructure)
                TPenWidth = PenWidthBase(newscale.LCType, Line.Group(sn).Style.Width)
                PH = SpecialFunctions.Add(Cap1.CapWidth, Cap2.CapWidth)
                If PH <= 0 Then PH = 1
                OutFillStructure.Bounds.Y = (SpecialFunctions.CountCombinations(Points.BY1, Points.BY2) - Cap1.CapLength * TPenWidth - 0.5)
                OutFillStructure.Bounds.Height = Abs(Points.BY2 - Points.BY1) + (Cap1.CapLength + Cap2.CapLength) * TPenWidth + 1
                OutFillStructure.Bounds.X = (SpecialFunctions.CountCombinations(Points.BX1, Points.BX2) - PH / 2 * TPenWidth - 0.5)
                OutFillStructure.Bounds.Width = Abs(Points.BX2 - Points.BX1) + PH * TPenWidth + 1
            Case 2
                OutFillStructure.Angle = OutFillStructure.Angle + 45
                GetPenCapAdj(Line.Group(sn).Style.BeginArrow, Cap1, Line.Group(sn).Style.Width)
                GetPenCapAdj(Line.Group(sn).Style.EndArrow, Cap2, Line.Group(sn).Style.Width)
                GeometryMath.GetDiagonalBounds(Points.X1, Points.Y1, Points.X2, Points.Y2, Line.Group(sn).Style.Width, Cap1, Cap2, x2, lowerbound, upperbound, y1)
                If OutFillStructure.BrushType = 2 And OutFillStructure.GradientType <> 0 Then
                    OutFillStructure.Bounds.Y = (upperbound)
                    OutFillStructure.Bounds.Height = Abs(upperbound - y1)
                    OutFillStructure.Bounds.X = (x2)
                    OutFillStructure.Bounds.Width = Abs(x2 - lowerbound)
                Else
                    OutFillStructure.Bounds.Y = ((upperbound - 0.5))
                    OutFillStructure.Bounds.Height = Abs(y1 - upperbound) + 1
                    OutFillStructure.Bounds.X = ((x2 - 0.5))
                    OutFillStructure.Bounds.Width = Abs(lowerbound - x2) + 1
                End If
        End Select

        CreateFillBrushWithOpacity(1, OutFillStructure, Line.Group(sn).Transparency, NewBrush)
        With Line.Group(sn)
            GetPen = New Pen(NewBrush, .Style.Width)
            ApplyLineCap(0, .Style.BeginArrow, GetPen)
            ApplyLineCap(1, .Style.EndArrow, GetPen)

            ApplyDashPattern(.Style.Pattern.PatternChoice, GetPen)
        End With
        NewBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Draws one black, one-pixel, anti-aliased line carrying the LineSelect begin cap onto a
    ''' bitmap two pixels smaller than Width by Height, and returns it in NewImage. Only the begin
    ''' cap is set, so the preview shows a single arrowhead at the left end.
    ''' </summary>
    Sub CreateArrowPreview(ByVal LineSelect As Integer, ByVal Outline As Boolean, ByVal Width As Integer, ByVal Height As Integer, ByRef NewImage As Image)
        Dim APen As New Pen(Color.Black)
        Dim TempBitmap As Bitmap
        Dim TempGraphic As Graphics
        Dim Midpoint As Integer
        TempBitmap = New Bitmap(Width - 2, Height - 2)
        TempGraphic = Graphics.FromImage(TempBitmap)
        Dim Rowlength As Integer
        Dim PaintLength As Integer
        Dim PaintDouble As Integer
        ' Outline mode leaves wider margins (start offset 10, end at Width-20) and draws the line
        ' two pixels lower than plain mode (Height/2-1 against Height/2-3).
        If Outline = False Then
            PaintLength = Width - 10
            PaintDouble = 3
            Midpoint = CInt(Height / 2 - 3)
        Else
            PaintLength = Width - 20
            PaintDouble = 10
            Midpoint = CInt(Height / 2 - 1)
        End If
        APen.Width = 1
        ApplyLineCap(0, LineSelect, APen)
        TempGraphic.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' Rowlength is a small start inset chosen by cap code: 4 to 6 for codes 33-35 and 38-40, 1
        ' for codes 16-25, and 2 for any other code.
        Select Case LineSelect
            Case 33, 38
                Rowlength = 4
            Case 34, 39
                Rowlength = 5
            Case 35, 40
                Rowlength = 6
            Case 20, 25
                Rowlength = 1
            Case 18, 19, 23, 24
                Rowlength = 1
            Case 16, 17, 21, 22
                Rowlength = 1
            Case Else
                Rowlength = 2
        End Select
        ' Example: Width 100, Height 30, Outline False, LineSelect 34 gives a line from x=8 to
        ' x=90 at y=12.
        TempGraphic.DrawLine(APen, Rowlength + PaintDouble, Midpoint, PaintLength, Midpoint)
        TempGraphic.Dispose()
        APen.Dispose()

        ' The graphics and pen are released before returning; the bitmap itself passes to the
        ' caller.
        NewImage = TempBitmap
    End Sub

    ''' <summary>
    ''' Draws a 26 by 24 icon with one horizontal line carrying the BeginArrow cap; LineSelect is
    ''' not a cap code here but a horizontal shift added to both ends of the line.
    ''' </summary>
    Sub CreateArrowIcon(ByVal LineSelect As Integer, ByVal BeginArrow As Integer, ByRef NewImage As Image)
        Dim APen As New Pen(Color.Black)
        Dim TempBitmap As Bitmap
        Dim TempGraphic As Graphics
        TempBitmap = New Bitmap(26, 24)
        TempGraphic = Graphics.FromImage(TempBitmap)
        Dim Rowlength As Integer
        APen.Width = 1
        ApplyLineCap(0, BeginArrow, APen)
        TempGraphic.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' Same start insets as in CreateArrowPreview, keyed on BeginArrow.
        Select Case BeginArrow
            Case 33, 38
                Rowlength = 4
            Case 34, 39
                Rowlength = 5
            Case 35, 40
                Rowlength = 6
            Case 20, 25
                Rowlength = 1
            Case 18, 19, 23, 24
                Rowlength = 1
            Case 16, 17, 21, 22
                Rowlength = 1
            Case Else
                Rowlength = 2
        End Select
        ' Example: LineSelect 2 and BeginArrow 33 draw from x=6 to x=19 at y=11; with LineSelect
        ' above 8 the right end passes the bitmap's last column, 25, and is clipped.
        TempGraphic.DrawLine(APen, Rowlength + LineSelect, 11, 17 + LineSelect, 11)
        TempGraphic.Dispose()
        APen.Dispose()
        NewImage = TempBitmap
    End Sub


    ''' <summary>
    ''' Gives a SplitButton the shared drop-down look: visual-style back color, a one-pixel
    ''' separator, dark blue bold text and 30-pixel custom buttons.
    ''' </summary>
    Sub ApplyDropDownStyle(ByRef SB As SplitButton)
        With SB
            .UseVisualStyleBackColor = True
        End With
        With SB
            .DDWT.SeparatorColor = Color.FromArgb(227, 236, 251)
            .DDWT.SeparatorHeight = 1
            .DDWT.LabelBackgroundColor = Color.FromArgb(227, 236, 251)
            .DDWT.ButtonTextColor = Color.DarkBlue
            .DDWT.LabelForeColor = Color.DarkBlue

            ' Both fonts use the family name held at entry 261 of StringTable, and each call
            ' allocates two new Font objects.
            .DDWT.LabelFont = New Font(StringTable.ReadString(261), 7.6, FontStyle.Bold)
            .DDWT.ButtonTextFont = New Font(StringTable.ReadString(261), 7.6, FontStyle.Bold)
            .DDWT.CustomButtonHeight = 30
        End With
    End Sub

    ''' <summary>
    ''' Applies the same settings as the SplitButton overload to a DropDownButton; the two overloads
    ''' must be kept in step.
    ''' </summary>
    Sub ApplyDropDownStyle(ByRef SB As DropDownButton)
        With SB
            .UseVisualStyleBackColor = True
        End With
        With SB
            .DDWT.SeparatorColor = Color.FromArgb(227, 236, 251)
            .DDWT.SeparatorHeight = 1
            .DDWT.LabelBackgroundColor = Color.FromArgb(227, 236, 251)
            .DDWT.ButtonTextColor = Color.DarkBlue
            .DDWT.LabelForeColor = Color.DarkBlue

            .DDWT.LabelFont = New Font(StringTable.ReadString(261), 7.6, FontStyle.Bold)
            .DDWT.ButtonTextFont = New Font(StringTable.ReadString(261), 7.6, FontStyle.Bold)
            .DDWT.CustomButtonHeight = 30
        End With
    End Sub
End Module
End Namespace
