' Holds the line-style dialogs and GDI+ drawing helpers for chart lines, boxes, ribbon regions,
' point series and ellipses. The dialog routines hand clones of the caller's line settings to a
' default form instance from My.Forms, then either write the edited values back through ByRef
' parameters or restore the saved copies. The preview routines draw three sample strokes into a
' new bitmap and assign it to a PictureBox. Most other overloads resolve a single LineStructure
' with GetLineFormat or ResolveLineFormat and pass it to one worker overload, which does the
' drawing. Drawing routines set antialiasing on the Graphics object they are given and leave it
' set after they return.
Namespace Reporting
Partial Module AxisHelper
#Region "3D Line and Symbol Style Controls"
   'The following methods show the line style dialog for the "currentLine";
   'the user can change the Line and Symbol Group choices.
   Friend Sub ShowLineStyleDialog(ByVal textMsg As String, ByRef lineButton As System.Windows.Forms.Button, ByRef currentLine As LineGroupsStructure, ByRef addEnds As LineAddEndsType, ByVal defaultNum As Integer)
      ' Passes an empty selection text, no fill group and includeFill False, so the form runs in
      ' its plain line-only setup.
      Call ShowLineStyleDialog(textMsg, lineButton, currentLine, addEnds, "", Nothing, False, defaultNum)
   End Sub
   Friend Sub ShowLineStyleDialog(ByVal textMsg As String, ByRef lineButton As System.Windows.Forms.Button, ByRef currentLine As LineGroupsStructure, ByVal defaultNum As Integer)
      ' Also passes Nothing for the add-ends argument, so the worker clones and later writes back
      ' a default LineAddEndsType.
      Call ShowLineStyleDialog(textMsg, lineButton, currentLine, Nothing, "", Nothing, False, defaultNum)
   End Sub
   ''' <summary>
   ''' Worker overload that the other two overloads call. The ByRef currentLine and addEnds change
   ''' only through the assignments after ShowDialog returns.
   ''' </summary>
   Friend Sub ShowLineStyleDialog(ByVal textMsg As String, ByRef lineButton As System.Windows.Forms.Button, ByRef currentLine As LineGroupsStructure,
                                    ByRef addEnds As LineAddEndsType, ByVal defaultObj As String, ByVal fillGroup As FillGroupsStructure, ByVal includeFill As Boolean, ByVal defaultNum As Integer)

      ' The snapshots taken before the form opens are what the Else branch puts back when the
      ' dialog result is rejected.
      Dim up1 As LineGroupsStructure
      up1 = currentLine.Clone
      Dim addEnds2 As LineAddEndsType = addEnds.Clone
      Dim lineFrm As ZENDEZO.LineDefaultStyleFrm
      ' This is the project's shared default instance of the form. It is disposed at the end of
      ' this routine, so every call configures all of its fields again before showing it.
      lineFrm = My.Forms.LineDefaultStyleFrm

      lineFrm.Height = 600
      lineFrm.Width = 550

      ImageFactory.SetBackColor(My.Forms.LineDefaultStyleFrm, True)

      lineFrm.Text = textMsg
      lineFrm._selectedCountText = defaultObj

      ' The form receives clones, so edits made inside it cannot reach the caller's structures
      ' until the copy-back below runs.
      lineFrm._lineGroups = currentLine.Clone
      lineFrm._lineAddEnds = addEnds.Clone
      lineFrm._fillGroups = fillGroup.Clone
      lineFrm._isChangeAll = includeFill
      lineFrm._formType = defaultNum

      lineFrm.ShowDialog()
      ' A False _applyChanges is the branch that keeps the edits. It copies the form's groups back
      ' and redraws the button preview. Any other result restores the snapshots.
      If lineFrm._applyChanges = False Then
         currentLine = lineFrm._lineGroups.Clone
         addEnds = lineFrm._lineAddEnds.Clone

         DrawLinePreview(currentLine, lineButton)
      Else
         currentLine = up1.Clone
         addEnds = addEnds2.Clone
      End If

      lineFrm.Dispose()
      lineFrm = Nothing
   End Sub

   Friend Sub ShowLineStyle3DDialog(ByVal defaultNum As Integer, ByVal textMsg As String, ByRef lineButton As System.Windows.Forms.Button, ByRef currentLine As LineGroupsStructure,
                                    ByRef addEnds As LineAddEndsType, ByVal defaultObj As String, ByVal fillGroup As FillGroupsStructure, ByVal includeFill As Boolean, ByVal defaultnum2 As Integer)

      Dim up1 As LineGroupsStructure
      up1 = currentLine.Clone
      Dim addEnds2 As LineAddEndsType = addEnds.Clone
      Dim line3DFrm As ZENDEZO.LineDefaultStyle3DFrm
      ' Same flow as ShowLineStyleDialog, but it uses the 3D form, and defaultNum sets _fillMode
      ' before the size and other fields are assigned.
      line3DFrm = My.Forms.LineDefaultStyle3DFrm

      line3DFrm._fillMode = defaultNum
      line3DFrm.Height = 600
      line3DFrm.Width = 550

      ImageFactory.SetBackColor(My.Forms.LineDefaultStyle3DFrm, True)

      line3DFrm.Text = textMsg
      line3DFrm._selectedCountText = defaultObj

      line3DFrm._lineGroups = currentLine.Clone
      line3DFrm._lineAddEnds = addEnds.Clone
      line3DFrm._fillGroups = fillGroup.Clone
      line3DFrm._isChangeAll = includeFill
      ' The second number controls _formType here, just as defaultNum does in the 2D dialog.
      line3DFrm._formType = defaultnum2

      line3DFrm.ShowDialog()
      If line3DFrm._applyChanges = False Then
         currentLine = line3DFrm._lineGroups.Clone
         addEnds = line3DFrm._lineAddEnds.Clone

         DrawLinePreview(currentLine, lineButton)
      Else
         currentLine = up1.Clone
         addEnds = addEnds2.Clone
      End If

      line3DFrm.Dispose()
      line3DFrm = Nothing
   End Sub
   Friend Sub ShowLineStyle3DDialog(ByVal defaultNum As Integer, ByVal textMsg As String, ByRef lineButton As System.Windows.Forms.Button, ByRef currentLine As LineGroupsStructure,
                                    ByRef addEnds As LineAddEndsType, ByVal defaultnum2 As Integer)
      ' Defaults the selection text, fill group and includeFill in the same way as the 2D
      ' overloads.
      Call ShowLineStyle3DDialog(defaultNum, textMsg, lineButton, currentLine, addEnds, "", Nothing, False, defaultnum2)
   End Sub
   Friend Sub ShowLineStyle3DDialog(ByVal defaultNum As Integer, ByVal textMsg As String, ByRef lineButton As System.Windows.Forms.Button, ByRef currentLine As LineGroupsStructure,
                                    ByVal defaultnum2 As Integer)
      ' Also passes Nothing for add-ends, so only the line groups can change the caller's state in
      ' a meaningful way.
      Call ShowLineStyle3DDialog(defaultNum, textMsg, lineButton, currentLine, Nothing, "", Nothing, False, defaultnum2)
   End Sub


   ''' <summary>
   ''' Draws three sample strokes (a vertical one, a horizontal one and a diagonal one) with the
   ''' highlighted line of the group, then replaces objPic.Image with the new bitmap. For example, a
   ''' 62x62 box gives a 60x60 bitmap and a margin of 10. The vertical stroke runs from (10,50) to
   ''' (10,10), the horizontal one from (10,50) to (50,50), and the diagonal, inset by 15, from
   ''' (25,35) to (35,25).
   ''' </summary>
   Friend Sub DrawLinePreview(ByRef objPic As System.Windows.Forms.PictureBox,
                                                 ByVal lines As LineGroupsStructure, ByRef fillColorGrps As FillGroupsStructure)
      'SmoothingMode has only one antialias mode, QualityMode has 4.  
      'Go with SmoothingMode to keep consistency.
      Dim picHeight As Single
      Dim picWidth As Single
      picWidth = objPic.Width
      ' Two pixels are removed from each dimension to allow for the one-pixel border on each side.
      picWidth = picWidth - 2  '(1-border)
      picHeight = objPic.Height
      picHeight = picHeight - 2  '(1-border)

      Dim leftPictureBox, topPictureBox, shift1, shift2, rightPictureBox, bottomPictureBox, shift As Single
      ' The same margin, one sixth of the width, is used on all four sides, including the vertical
      ' ones, so a box that is not square gets equal insets based on its width.
      leftPictureBox = picWidth / 6
      rightPictureBox = picWidth - leftPictureBox
      ' Because GDI+ y grows downward, topPictureBox is the larger y value. The stroke labelled
      ' bottom line below is drawn at that y value, so it appears near the lower edge.
      topPictureBox = picHeight - leftPictureBox
      bottomPictureBox = leftPictureBox

      ' The pen width comes from the first group entry's style, while the styling uses
      ' GetHighlightedLine. A group whose highlighted entry is not entry 0 can therefore mix two
      ' sources.
      Dim lineA3 As New System.Drawing.Pen(Color.Black, SpecialFunctions.ConvertLineWidthToPixel(lines.Group(0).Style.Width, 1))
      Dim picX, picY As Integer
      ' Assigning Single to Integer rounds here, so the bitmap size can differ from picWidth by a
      ' fraction of a pixel.
      picX = picWidth
      picY = picHeight

      Dim lines1 As LinePointsStructure
      Dim objBmp As System.Drawing.Bitmap
      Dim tmepLine As LineStructure
      objBmp = New Bitmap(picX, picY)
      tmepLine = GetHighlightedLine(lines)
      Dim g As System.Drawing.Graphics
      g = Graphics.FromImage(objBmp)
      Try
         With g
            .SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

            shift = leftPictureBox
            shift1 = rightPictureBox
            shift2 = topPictureBox
            ' BX and BY give DrawStyledLine the whole drawing area as its bounds, while X and Y
            ' give the segment for each stroke.
            With lines1
               .BX1 = 0
               .BY1 = 0
               .BX2 = picWidth
               .BY2 = picHeight
            End With

            'left Vert line
            With lines1
               .X1 = shift
               .X2 = shift
               .Y1 = shift2
               .Y2 = bottomPictureBox
            End With

            ' The first argument selects which stroke is being styled (1 vertical, 0 horizontal, 2
            ' diagonal). The styling runs before each DrawLine so the pen holds that stroke's
            ' settings.
            Call DrawStyledLine(1, tmepLine, lines1, lineA3)
            g.DrawLine(lineA3, shift, shift2, shift, bottomPictureBox)

            'botton line
            With lines1
               .X1 = shift
               .X2 = shift1
               .Y1 = shift2
               .Y2 = shift2
            End With

            Call DrawStyledLine(0, tmepLine, lines1, lineA3)
            g.DrawLine(lineA3, shift, shift2, shift1, shift2)

            'side line
            'Shift 1  to center
            shift = 15
            Dim x1, X2, y1, y2 As Single
            x1 = shift + leftPictureBox
            X2 = shift1 - shift
            y1 = shift2 - shift
            y2 = bottomPictureBox + shift
            With lines1
               .X1 = x1
               .X2 = X2
               .Y1 = y1
               .Y2 = y2
            End With

            Call DrawStyledLine(2, tmepLine, lines1, lineA3)
            g.DrawLine(lineA3, x1, y1, X2, y2)
         End With
      Finally
         ' The Graphics is released in Finally, but the bitmap itself is kept because it becomes
         ' the PictureBox image.
         If Not g Is Nothing Then
            g.Dispose()
         End If
      End Try
      objPic.Image = objBmp

      lineA3.Dispose()

   End Sub
   ''' <summary>
   ''' Same layout and strokes as the group overload, but it uses the given LineStructure directly
   ''' for both the pen width and the styling.
   ''' </summary>
   Friend Sub DrawLinePreview(ByRef objPic As System.Windows.Forms.PictureBox, ByVal lines As LineStructure,
                                    ByRef fillColorGrps As FillGroupsStructure)
      'SmoothingMode has only one antialias mode, QualityMode has 4.  
      'Go with SmoothingMode to keep consistency.
      Dim picHeight As Single
      Dim picWidth As Single
      picWidth = objPic.Width
      picWidth = picWidth - 2  '(1-border)
      picHeight = objPic.Height
      picHeight = picHeight - 2  '(1-border)

      Dim leftPictureBox, topPictureBox, shift1, shift2, rightPictureBox, bottomPictureBox, shift As Single
      leftPictureBox = picWidth / 6
      rightPictureBox = picWidth - leftPictureBox
      topPictureBox = picHeight - leftPictureBox
      bottomPictureBox = leftPictureBox

      Dim lineA3 As New System.Drawing.Pen(Color.Black, SpecialFunctions.ConvertLineWidthToPixel(lines.Style.Width, 1))
      Dim picX, picY As Integer
      picX = picWidth
      picY = picHeight

      Dim lines1 As LinePointsStructure
      Dim objBmp As System.Drawing.Bitmap
      objBmp = New Bitmap(picX, picY)
      Dim g As System.Drawing.Graphics
      g = Graphics.FromImage(objBmp)
      Try
         With g
            .SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

            shift = leftPictureBox
            shift1 = rightPictureBox
            shift2 = topPictureBox
            With lines1
               .BX1 = 0
               .BY1 = 0
               .BX2 = picWidth
               .BY2 = picHeight
            End With

            'left Vert line
            With lines1
               .X1 = shift
               .X2 = shift
               .Y1 = shift2
               .Y2 = bottomPictureBox
            End With

            Call DrawStyledLine(1, lines, lines1, lineA3)
            g.DrawLine(lineA3, shift, shift2, shift, bottomPictureBox)

            'botton line
            With lines1
               .X1 = shift
               .X2 = shift1
               .Y1 = shift2
               .Y2 = shift2
            End With

            Call DrawStyledLine(0, lines, lines1, lineA3)
            g.DrawLine(lineA3, shift, shift2, shift1, shift2)

            'side line
            'Shift 1  to center
            shift = 15
            Dim x1, X2, y1, y2 As Single
            x1 = shift + leftPictureBox
            X2 = shift1 - shift
            y1 = shift2 - shift
            y2 = bottomPictureBox + shift
            With lines1
               .X1 = x1
               .X2 = X2
               .Y1 = y1
               .Y2 = y2
            End With

            Call DrawStyledLine(2, lines, lines1, lineA3)
            g.DrawLine(lineA3, x1, y1, X2, y2)
         End With
      Finally
         If Not g Is Nothing Then
            g.Dispose()
         End If
      End Try
      objPic.Image = objBmp

      lineA3.Dispose()

   End Sub

   ''' <summary>
   ''' Draws a rectangle outline between two x values and two y values in either order. Despite
   ''' their names, x2 holds the height and y2 holds the width. Example: axX 30 and 10 with ayY 5
   ''' and 25 give a corner at (10,5) and a 20x20 box.
   ''' </summary>
   Friend Sub DrawBoxOutline(ByVal line As LineStructure, ByVal axX1 As Integer,
                              ByVal axX2 As Integer, ByVal ayY1 As Integer, ByVal ayY2 As Integer,
                              ByRef g3d As System.Drawing.Graphics)

      Dim lines1 As LinePointsStructure : Dim x1, y1 As Integer : Dim x2, y2 As Integer

      Dim lineA As New System.Drawing.Pen(Color.Black, 1)

      x2 = Math.Abs(ayY2 - ayY1)
      y2 = Math.Abs(axX2 - axX1)

      x1 = SpecialFunctions.SmallerOf(axX1, axX2) : y1 = SpecialFunctions.SmallerOf(ayY1, ayY2)

      lines1.BX1 = x1 : lines1.BY1 = y1
      ' Bounds and segment are set to the same box, so DrawStyledLine sees one rectangle when it
      ' configures the pen.
      lines1.BX2 = x1 + y2 : lines1.BY2 = y1 + x2

      lines1.X1 = lines1.BX1 : lines1.X2 = lines1.BX2
      lines1.Y1 = lines1.BY1 : lines1.Y2 = lines1.BY2

      ' A style width of zero or less draws nothing. The pen is still created and disposed.
      If line.Style.Width > 0 Then
         Dim tempWidth As Integer
         Dim shift As Single
         tempWidth = CInt(line.Style.Width)

         Call DrawStyledLine(5, line, lines1, lineA)
         ' Without arrowheads, each side is extended by half the stroke width so the corners close
         ' without notches. With width 4 the left side runs from (10,27) to (10,5). With arrows
         ' the ends stay exact so the arrowheads land on the corners.
         If line.Style.EndArrow = 0 And line.Style.BeginArrow = 0 Then
            shift = line.Style.Width / 2
         Else
            shift = 0
         End If

         'Makes the line look smoother.

         g3d.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias

         ' The four sides are drawn in order: left going up, top going right, right going down,
         ' bottom going left. Each extension uses shift on the end that meets the previous side.
         g3d.DrawLine(lineA, x1, y1 + x2 + shift, x1, y1)
         g3d.DrawLine(lineA, x1 - shift, y1, x1 + y2, y1)
         g3d.DrawLine(lineA, x1 + y2, y1 - shift, x1 + y2, y1 + x2)
         g3d.DrawLine(lineA, x1 + y2 + shift, y1 + x2, x1, y1 + x2)
         ' Puts the width back as an Integer, using the value CInt rounded earlier, which rounds
         ' halves to even.
         line.Style.Width = tempWidth
      End If
      lineA.Dispose()
   End Sub

   Friend Sub DrawBoxOutline(ByVal line As LineGroupsStructure, ByVal axX1 As Integer,
                              ByVal axX2 As Integer, ByVal ayY1 As Integer, ByVal ayY2 As Integer,
                              ByRef g3d As System.Drawing.Graphics)

      ' Takes the line format from the group as a whole; the next overload picks it from a given
      ' group index.
      Call DrawBoxOutline(GetLineFormat(line), axX1, axX2, ayY1, ayY2, g3d)

   End Sub

   Friend Sub DrawBoxOutline(ByVal groupIndex As Integer, ByVal line As LineGroupsStructure, ByVal axX1 As Integer,
                              ByVal axX2 As Integer, ByVal ayY1 As Integer, ByVal ayY2 As Integer,
                              ByRef g3d As System.Drawing.Graphics)

      Call DrawBoxOutline(GetLineFormat(groupIndex, line), axX1, axX2, ayY1, ayY2, g3d)

   End Sub

#End Region
#Region "Draw Ribbon"
   Friend Sub DrawBoundedRegion(ByVal Z1 As Boolean, ByVal offsetAmount As Integer, ByVal lineGroups As LineGroupsStructure,
                         ByVal rangeOfYZ As RectangleType, ByVal printTo As MetaType, ByRef g As Graphics)
      ' Maps the rectangle's Left and Right to the two horizontal coordinates and Bottom and Top
      ' to the two depth values of the worker overload.
      Call DrawBoundedRegion(Z1, offsetAmount, lineGroups, rangeOfYZ.Left, rangeOfYZ.Right, rangeOfYZ.Bottom, rangeOfYZ.Top, printTo, g)
   End Sub

   Friend Sub DrawBoundedRegion(ByVal Z1 As Boolean, ByVal offsetAmount As Integer, ByVal lineGroups As LineGroupsStructure, ByVal Y1 As Integer, ByVal Y2 As Integer,
                         ByVal Z2 As Integer, ByVal z3 As Integer, ByVal printTo As MetaType, ByRef g As Graphics)

      Const SIDES As Boolean = True
      ' Five points are needed because the fifth repeats the first, which closes the outline into
      ' a loop.
      Dim pen1() As System.Drawing.Point = New Point(4) {}
      Dim pErr0 As XYMinMaxType

      ' Both branches build the same corner order. Z1 is still passed to SetPoint, so the
      ' orientation is decided there.
      If Z1 = False Then
         Call ChartRenderer2.SetPoint(pen1(0), Z1, Y1, Z2, pErr0)
         Call ChartRenderer2.SetPoint(pen1(1), Z1, Y1, z3, pErr0)
         Call ChartRenderer2.SetPoint(pen1(2), Z1, Y2, z3, pErr0)
         Call ChartRenderer2.SetPoint(pen1(3), Z1, Y2, Z2, pErr0)
         Call ChartRenderer2.SetPoint(pen1(4), Z1, Y1, Z2, pErr0)
      ElseIf Z1 = SIDES Then
         Call ChartRenderer2.SetPoint(pen1(0), Z1, Y1, Z2, pErr0)
         Call ChartRenderer2.SetPoint(pen1(1), Z1, Y1, z3, pErr0)
         Call ChartRenderer2.SetPoint(pen1(2), Z1, Y2, z3, pErr0)
         Call ChartRenderer2.SetPoint(pen1(3), Z1, Y2, Z2, pErr0)
         Call ChartRenderer2.SetPoint(pen1(4), Z1, Y1, Z2, pErr0)
      End If
      ' This resolves to the overload that takes a group and a line index, so offsetAmount picks
      ' the line format. The result then goes through clipping against printTo.
      Call DrawPointSeries(0, offsetAmount, lineGroups, 4, pen1, pErr0, printTo, g)

   End Sub

   Friend Sub DrawOrientedBox(ByVal Z1 As Boolean, ByVal lineNum As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer,
                         ByVal Y2 As Integer, ByVal lineGroups As LineGroupsStructure, ByRef fillColorGrps As FillGroupsStructure,
                         ByRef g As Graphics)

      Const SIDES As Boolean = True
      ' When Z1 is True, the two coordinate pairs are swapped, so the Y values become the box's
      ' horizontal extent and the X values its vertical extent.
      If Z1 = False Then
         DrawBoxOutline(GetLineFormat(lineNum, lineGroups, fillColorGrps), X1, X2, Y1, Y2, g)
      ElseIf Z1 = SIDES Then
         DrawBoxOutline(GetLineFormat(lineNum, lineGroups, fillColorGrps), Y1, Y2, X1, X2, g)
      End If
   End Sub

#End Region
#Region "Surface3DLines"

   ''' <summary>
   ''' ClipPointSeries splits the points into one or more pieces for the printTo target. Each piece
   ''' is drawn with its own capacity, points and bounds, and no piece means nothing is drawn.
   ''' </summary>
   Friend Sub DrawPointSeries(ByVal dataRows As Integer, ByVal line As LineStructure, ByVal numLine As Integer,
                                         ByVal pp() As Point, ByVal xyRange As XYMinMaxType,
                                         ByVal printTo As MetaType, ByRef g As Graphics)

      Dim pErr0 As ClipResult
      Call ClipPointSeries(numLine, pp, printTo, pErr0)
      Dim jj As Integer
      ' The clip result's series are indexed from 1 up to SeriesCount.
      For jj = 1 To pErr0.SeriesCount
         With pErr0.Series(jj)
            Call LineDraw(dataRows, line, .Capacity, .Points, .Bounds, g)
         End With
      Next
   End Sub

   ''' <summary>
   ''' This overload has no printTo, so it skips clipping and sends the points straight to LineDraw
   ''' with the caller's range.
   ''' </summary>
   Friend Sub DrawPointSeries(ByVal dataRows As Integer, ByVal currentLine As Integer, ByVal lineGrp As LineGroupsStructure, ByVal numLine As Integer,
                                           ByVal pp() As Point, ByVal xyRange As XYMinMaxType,
                                           ByRef g As Graphics)

      Call LineDraw(dataRows, GetLineFormat(currentLine, lineGrp), numLine, pp, xyRange, g)
   End Sub

   Friend Sub DrawPointSeries(ByVal dataRows As Integer, ByVal currentLine As Integer, ByVal lineGrp As LineGroupsStructure, ByVal numLine As Integer,
                                           ByVal pp() As Point, ByVal xyRange As XYMinMaxType,
                                           ByVal printTo As MetaType, ByRef g As Graphics)

      Call DrawPointSeries(dataRows, GetLineFormat(currentLine, lineGrp), numLine, pp, xyRange, printTo, g)
   End Sub

   ''' <summary>
   ''' Resolves the format from the line group together with fill settings. DrawSymbolSeries below
   ''' does the same with symbol settings.
   ''' </summary>
   Friend Sub DrawSymbolSeries(ByVal dataRows As Integer, ByVal currentLine As Integer, ByVal lineGrp As LineGroupsStructure, ByVal fill As FillGroupsStructure,
                                           ByVal numLine As Integer, ByVal pp() As Point, ByVal xyRange As XYMinMaxType,
                                           ByVal printTo As MetaType, ByRef g As Graphics)

      Call DrawPointSeries(dataRows, GetLineFormat(currentLine, lineGrp, fill), numLine, pp, xyRange, printTo, g)
   End Sub

   Friend Sub DrawSymbolSeries(ByVal dataRows As Integer, ByVal currentLine As Integer, ByVal lineGrp As LineGroupsStructure, ByVal symbols As SymbolGroupsStructure,
                                           ByVal numLine As Integer, ByVal pp() As Point, ByVal xyRange As XYMinMaxType,
                                           ByVal printTo As MetaType, ByRef g As Graphics)

      Call DrawPointSeries(dataRows, ResolveLineFormat(currentLine, lineGrp, symbols), numLine, pp, xyRange, printTo, g)
   End Sub

#End Region
   ''' <summary>
   ''' Draws only the outline of the ellipse, painted with the line's fill brush, inside the box
   ''' from fillPoint1 to fillPoint2. Points (10,20) and (50,40) give a box at (10,20) of size
   ''' 40x20. Reversed points give negative sizes.
   ''' </summary>
   Friend Sub DrawFilledEllipse(ByVal currentLine As LineStructure, ByVal fillPoint1 As Point, ByVal fillPoint2 As Point,
                              ByRef g As Graphics)

      ' The fill is cloned so that clearing IsColorBar and setting Bounds do not change the
      ' caller's line.
      Dim curfillColorGrp As FillStructure = currentLine.Fill.Clone
      Dim x1, x2, y1, y2 As Single

      curfillColorGrp.IsColorBar = False
      x1 = fillPoint1.X
      x2 = fillPoint2.X

      y1 = fillPoint1.Y : y2 = fillPoint2.Y
      curfillColorGrp.Bounds.Height = CInt(fillPoint2.Y - fillPoint1.Y)
      curfillColorGrp.Bounds.Width = x2 - x1
      curfillColorGrp.Bounds.X = x1
      curfillColorGrp.Bounds.Y = y1
      Dim fillA As System.Drawing.Brush
      ' This brush is the starting value handed to CreateFillBrush together with the alpha from
      ' the line's transparency. The brush that comes back is the one used for the pen and
      ' disposed at the end.
      fillA = New System.Drawing.SolidBrush(Color.Wheat)

      Call PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(currentLine.Transparency), 0, curfillColorGrp, fillA)

      g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

      Dim R1 As New RectangleF(x1, y1, curfillColorGrp.Bounds.Width, curfillColorGrp.Bounds.Height)
      If currentLine.Style.Width > 0 Then
         ' CInt rounds the style width to the nearest integer, with halves going to the even
         ' value, so a width of 2.5 becomes 2.
         Dim myPen As New System.Drawing.Pen(fillA, CInt(currentLine.Style.Width))
         Try
            Dim lineptrn As Integer
            lineptrn = currentLine.Style.Pattern.PatternChoice
            ' The dash pattern is applied after the pen is built from the brush, and the pen is
            ' released in Finally even if drawing fails.
            Call PlotRenderer3.ApplyDashPattern(lineptrn, myPen)
            g.DrawEllipse(myPen, R1)
         Finally
            If Not myPen Is Nothing Then
               myPen.Dispose()
            End If
         End Try
      End If
      fillA.Dispose()
   End Sub
End Module
End Namespace
