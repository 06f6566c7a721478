' Builds small preview bitmaps for line styles, cap shapes, borders, symbols and tick marks, and
' places them into Windows Forms controls, with a few helpers for radio buttons and for parsing
' numeric text. RenderLineBitmap is the main path for line samples. It fills a LinePointsStructure
' and passes it to BuildArrowPen, then sets the pen's width, start and end caps through
' ApplyLineCap and dash pattern through ApplyDashPattern. It then draws one horizontal line and a
' border into a new bitmap, which it returns by reference. The text helpers share the value
' -1.7E+308 as an empty marker: ParseAbsoluteDouble returns it for non-numeric input, and
' DoubleToText turns it back into empty text.
Imports CDIBase.InvariantNumbers
Imports RenlevoControls.TxCommand
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports RenlevoControls.LibraryVB
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module PlotRenderer3


    ''' <summary>
    ''' Returns through x_Image a Width by Height bitmap showing m_Line's style as a horizontal
    ''' sample, framed by a rectangle drawn with color ii and pen width jj. For Height 20 and Width
    ''' 100 the line runs from (13, 9) to (85, 9). The caller owns the returned bitmap.
    ''' </summary>
    Public Sub RenderLineBitmap(ByVal Height As Integer, ByVal Width As Integer, ByVal VOffset As Integer, ByVal ii As Color, ByVal jj As Integer, ByVal m_Line As LineStructure, ByRef x_Image As System.Drawing.Image)

        Dim b As Bitmap
        Dim m_Pen As New System.Drawing.Pen(System.Drawing.Color.Black)
        ' The line starts 13 pixels in from the left and stops 15 pixels short of the right edge
        ' (13 plus 2), which leaves clear space at both ends where the caps are drawn.
        Const Gap As Single = 13.0!
        Dim m_Points As LinePointsStructure


        m_Points.x1 = Gap
        ' Vertically centred, one pixel above the middle. Y2 copies y1 so the sample is exactly
        ' horizontal.
        m_Points.y1 = Height / 2 - 1
        m_Points.Y2 = m_Points.y1
        m_Points.X2 = Width - m_Points.x1 - 2

        'Using X physical coordinates (for pixels) rather than user coordinates
        m_Points.bx1 = 0
        ' The bounding box spans the whole bitmap in pixel units and is handed to BuildArrowPen
        ' together with the end points.
        m_Points.by1 = 0
        m_Points.bx2 = Width
        m_Points.by2 = Height

        BuildArrowPen(0, m_Line, m_Points, m_Pen)
        ' The width is set after BuildArrowPen, so it replaces any width that call may have put on
        ' the pen.
        m_Pen.Width = m_Line.Style.Width


        ' The first argument selects the end: 0 sets the start cap, and any other value sets the
        ' end cap.
        ApplyLineCap(0, m_Line.Style.BeginArrow, m_Pen)
        ApplyLineCap(1, m_Line.Style.EndArrow, m_Pen)


        'dash patterns
        ApplyDashPattern(m_Line.Style.Pattern.PatternChoice, m_Pen)


        ' The bitmap is created only after the pen is fully configured. Its size matches the
        ' requested preview size exactly.
        b = New Bitmap(Width, Height)

        Using g As Graphics = Graphics.FromImage(b)

            ' Anti-aliasing smooths the diagonal strokes of the V, arrow and circle caps at these
            ' small sizes.
            g.SmoothingMode = SmoothingMode.AntiAlias

            ' Y2 equals y1, so passing y1 for both ends draws the same horizontal line from x1 to
            ' x2.
            g.DrawLine(m_Pen, m_Points.x1, m_Points.y1, m_Points.x2, m_Points.y1)

            ' The border is drawn after the line, so it lies on top of it. VOffset is subtracted
            ' from both dimensions. With VOffset 1, the right and bottom edges fall on the last
            ' pixel column and row instead of just outside the bitmap.
            Using m_Pen2 = New Pen(ii, jj)
                g.DrawRectangle(m_Pen2, 0, 0, Width - VOffset, Height - VOffset)
            End Using
        End Using

        ' Only the local pen is disposed below. The bitmap is handed to the caller, who becomes
        ' responsible for it.
        x_Image = b

        m_Pen.Dispose()

    End Sub

    ''' <summary>
    ''' Redraws the drop-down button's arrow image from the dash pattern choice of the group
    ''' currently selected by the Grp index.
    ''' </summary>
    Public Sub ApplyGroupPattern(ByRef x_Group As LineGroupsStructure, ByRef Button As RenlevoControls.DropDownButton)
        DrawDropDownArrow(x_Group.Group(x_Group.Grp).Style.Pattern.PatternChoice, Button)

    End Sub

    ''' <summary>
    ''' Sets one cap on m_Pen from the integer code iBrush. m_Type 0 sets the start cap and any
    ''' other value sets the end cap. Codes 1-5, 6-10 and 11-15 are open V shapes of decreasing
    ''' width. 16 is the built-in arrow, 17-25 are filled adjustable arrows, 26-30 are flat bars,
    ''' 31-35 are squares and 36-40 are circles. Within each custom group the sizes step 1.5, 3,
    ''' 4.5, 6 and 7.5. Code 0, or any code outside 1-40, leaves the pen unchanged.
    ''' </summary>
    Public Sub ApplyLineCap(ByVal m_Type As Integer, ByVal iBrush As Integer, ByRef m_Pen As System.Drawing.Pen)

        ' A single path is shared by every case, and only the chosen case adds figures to it. The
        ' winding fill mode controls how the filled square and circle shapes are filled.
        Using customCap As GraphicsPath = New GraphicsPath(FillMode.Winding)

            Select Case iBrush
                Case 0 'none
                Case 1
                    Dim length As Single = 1.5

                    ' Case 1 is a V: two strokes from the line end to (-1.5, -1.5) and (1.5,
                    ' -1.5). Each arm is as wide as it is deep, giving 45-degree sides.
                    customCap.AddLine(0, 0, -(length), -(length))
                    customCap.AddLine(0, 0, length, (-length))
                    ' The path is passed as the stroke path with no fill path, so the V is
                    ' outlined rather than filled.
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 2
                    Dim length As Single = 3
                    customCap.AddLine(0, 0, -(length), -(length))
                    customCap.AddLine(0, 0, length, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 3
                    Dim length As Single = 4.5
                    customCap.AddLine(0, 0, -(length), -(length))
                    customCap.AddLine(0, 0, length, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 4
                    Dim length As Single = 6
                    customCap.AddLine(0, 0, -(length), -(length))
                    customCap.AddLine(0, 0, length, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 5
                    Dim length As Single = 7.5

                    customCap.AddLine(0, 0, -(length), -(length))
                    customCap.AddLine(0, 0, length, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 6
                    Dim length As Single = 1.5
                    ' Cases 6-10 halve the spread. For case 7 (length 3) the arms end at (-1.5,
                    ' -3) and (1.5, -3), giving a narrower V than case 2.
                    customCap.AddLine(0, 0, -(length / 2), -(length))
                    customCap.AddLine(0, 0, length / 2, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 7
                    Dim length As Single = 3
                    customCap.AddLine(0, 0, -(length / 2), -(length))
                    customCap.AddLine(0, 0, length / 2, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 8
                    Dim length As Single = 4.5
                    customCap.AddLine(0, 0, -(length / 2), -(length))
                    customCap.AddLine(0, 0, length / 2, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 9
                    Dim length As Single = 6
                    customCap.AddLine(0, 0, -(length / 2), -(length))
                    customCap.AddLine(0, 0, length / 2, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 10
                    Dim length As Single = 7.5
                    customCap.AddLine(0, 0, -(length / 2), -(length))
                    customCap.AddLine(0, 0, length / 2, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 11
                    Dim length As Single = 1.5
                    ' Cases 11-15 use a third of the length for the spread. Case 13 (length 4.5)
                    ' ends its arms at (-1.5, -4.5) and (1.5, -4.5), which is the narrowest V
                    ' family.
                    customCap.AddLine(0, 0, -(length / 3), -(length))
                    customCap.AddLine(0, 0, length / 3, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 12
                    Dim length As Single = 3
                    customCap.AddLine(0, 0, -(length / 3), -(length))
                    customCap.AddLine(0, 0, length / 3, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 13
                    Dim length As Single = 4.5
                    customCap.AddLine(0, 0, -(length / 3), -(length))
                    customCap.AddLine(0, 0, length / 3, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 14
                    Dim length As Single = 6
                    customCap.AddLine(0, 0, -(length / 3), -(length))
                    customCap.AddLine(0, 0, length / 3, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 15
                    Dim length As Single = 7.5
                    customCap.AddLine(0, 0, -(length / 3), -(length))
                    customCap.AddLine(0, 0, length / 3, (-length))
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                ' Uses the built-in GDI+ arrow anchor, whose size is fixed relative to the pen
                ' width rather than set here.
                Case 16  'arrowhead
                    If (m_Type = 0) Then
                        m_Pen.StartCap = LineCap.ArrowAnchor
                    Else
                        m_Pen.EndCap = LineCap.ArrowAnchor
                    End If
                Case 17
                    ' AdjustableArrowCap takes width, height and a filled flag. Cases 17-20 give
                    ' equal width and height, from 3 up to 7.5.
                    Using lineCap As AdjustableArrowCap = New AdjustableArrowCap(3, 3, True)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 18
                    Using lineCap As AdjustableArrowCap = New AdjustableArrowCap(4.5!, 4.5!, True)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 19
                    Using lineCap As AdjustableArrowCap = New AdjustableArrowCap(6, 6, True)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 20
                    Using lineCap As AdjustableArrowCap = New AdjustableArrowCap(7.5, 7.5, True)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using


                Case 21
                    Dim x = 2.0F
                    ' Cases 21-25 make the arrow narrower than it is long. For case 21, x = 2
                    ' gives a width of about 1.33 and a height of 2. For case 25, x = 7.5 gives a
                    ' width of 5 and a height of 7.5.
                    Using lineCap As AdjustableArrowCap = New AdjustableArrowCap(x / 1.5, x, True)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 22
                    Dim x = 3.0F
                    Using lineCap As AdjustableArrowCap = New AdjustableArrowCap(x / 1.5, x, True)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 23
                    Dim x = 4.5F
                    Using lineCap As AdjustableArrowCap = New AdjustableArrowCap(x / 1.5, x, True)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 24
                    Dim x = 6.0F
                    Using lineCap As AdjustableArrowCap = New AdjustableArrowCap(x / 1.5, x, True)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 25
                    Dim x = 7.5F
                    Using lineCap As AdjustableArrowCap = New AdjustableArrowCap(x / 1.5, x, True)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using

                Case 26    'flat tick
                    Const m_length As Single = 1.5
                    ' Cases 26-30 draw two segments along the cap's x axis at y = 0. Together they
                    ' form one straight bar across the line end, 2 × m_length wide, so 3 units for
                    ' case 26 and 15 units for case 30.
                    customCap.AddLine(0, 0, -(m_length), 0)
                    customCap.AddLine(0, 0, m_length, 0)
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 27
                    Const m_length As Single = 3.0
                    customCap.AddLine(0, 0, -(m_length), 0)
                    customCap.AddLine(0, 0, m_length, 0)
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 28
                    Const m_length As Single = 4.5
                    customCap.AddLine(0, 0, -(m_length), 0)
                    customCap.AddLine(0, 0, m_length, 0)
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 29
                    Const m_length As Single = 6
                    customCap.AddLine(0, 0, -(m_length), 0)
                    customCap.AddLine(0, 0, m_length, 0)
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 30
                    Const m_length As Single = 7.5
                    customCap.AddLine(0, 0, -(m_length), 0)
                    customCap.AddLine(0, 0, m_length, 0)
                    Using lineCap As CustomLineCap = New CustomLineCap(Nothing, customCap)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 31  'square
                    If (m_Type = 0) Then
                        m_Pen.StartCap = LineCap.SquareAnchor
                    Else
                        m_Pen.EndCap = LineCap.SquareAnchor
                    End If
                Case 32
                    Const m_length As Single = 3.0
                    ' Cases 32-35 use a square centred on the line end. For case 32 it spans -1.5
                    ' to 1.5 on both axes, so its side is 3.
                    Dim square As RectangleF = New RectangleF(-(m_length) / 2, -(m_length) / 2, m_length, m_length)
                    customCap.AddRectangle(square)
                    ' Here the path is passed as the fill path, so the square is solid rather than
                    ' outlined like the V and bar shapes.
                    Using lineCap As CustomLineCap = New CustomLineCap(customCap, Nothing)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 33
                    Const m_length As Single = 4.5
                    Dim square As RectangleF = New RectangleF(-(m_length) / 2, -(m_length) / 2, m_length, m_length)
                    customCap.AddRectangle(square)
                    Using lineCap As CustomLineCap = New CustomLineCap(customCap, Nothing)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 34
                    Const m_length As Single = 6
                    Dim square As RectangleF = New RectangleF(-(m_length) / 2, -(m_length) / 2, m_length, m_length)
                    customCap.AddRectangle(square)
                    Using lineCap As CustomLineCap = New CustomLineCap(customCap, Nothing)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 35
                    Const m_length As Single = 7.5
                    Dim square As RectangleF = New RectangleF(-(m_length) / 2, -(m_length) / 2, m_length, m_length)
                    customCap.AddRectangle(square)
                    Using lineCap As CustomLineCap = New CustomLineCap(customCap, Nothing)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 36 'Round anchor
                    If (m_Type = 0) Then
                        ' The built-in round anchor has a size set by GDI+ from the pen width.
                        ' Cases 37-40 below give explicit diameters instead.
                        m_Pen.StartCap = LineCap.RoundAnchor
                    Else
                        m_Pen.EndCap = LineCap.RoundAnchor
                    End If
                Case 37 'Round anchor
                    Const m_length As Single = 3.0

                    ' Cases 37-40 add a filled circle centred on the line end, with diameter
                    ' m_length. For example, case 38 gives a circle 4.5 units across.
                    customCap.AddEllipse(-(m_length) / 2, (-m_length) / 2, m_length, m_length)
                    Using lineCap As CustomLineCap = New CustomLineCap(customCap, Nothing)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 38
                    Const m_length As Single = 4.5
                    customCap.AddEllipse(-(m_length) / 2, (-m_length) / 2, m_length, m_length)
                    Using lineCap As CustomLineCap = New CustomLineCap(customCap, Nothing)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 39
                    Const m_length As Single = 6
                    customCap.AddEllipse(-(m_length) / 2, (-m_length) / 2, m_length, m_length)
                    Using lineCap As CustomLineCap = New CustomLineCap(customCap, Nothing)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
                Case 40
                    Const m_length As Single = 7.5
                    customCap.AddEllipse(-(m_length) / 2, (-m_length) / 2, m_length, m_length)
                    Using lineCap As CustomLineCap = New CustomLineCap(customCap, Nothing)
                        If (m_Type = 0) Then
                            m_Pen.CustomStartCap = lineCap
                        Else
                            m_Pen.CustomEndCap = lineCap
                        End If
                    End Using
            End Select
        End Using




    End Sub


    ''' <summary>
    ''' Only choices above 1 change the pen. Choices 0 and 1 leave whatever dash style the pen
    ''' already has. PatternChoice must be a valid index into
    ''' GlobalSettings.DefaultSeriesOptions.DashPat.
    ''' </summary>
    Public Sub ApplyDashPattern(ByVal PatternChoice As Integer, ByRef ii As System.Drawing.Pen)
        'choice 0 will be none
        'choice 1 will be regular solid line (continuous)

        'choice 2 is a dash style, etc

        If (PatternChoice > 1) Then
            ii.DashStyle = Drawing2D.DashStyle.Custom
            ' Clone gives the pen its own copy of the pattern array instead of the entry held in
            ' the global settings table.
            ii.DashPattern = GlobalSettings.DefaultSeriesOptions.DashPat(PatternChoice).DashPat.Clone
        End If

    End Sub

    Public Sub SetDashStyle(ByVal m_Style As DashStyle, ByRef ii As System.Drawing.Pen)
        ii.DashStyle = m_Style
    End Sub

    ''' <summary>
    ''' Replaces the picture box image with a new bitmap the size of the box. A border is drawn only
    ''' when m_Width is positive. With zero or a negative width, the box still gets a new blank
    ''' bitmap, which clears its previous picture.
    ''' </summary>
    Public Sub DrawPictureBorder(ByRef m_Color As Color, ByRef m_Width As Integer, ByRef picbox As System.Windows.Forms.PictureBox)
        Dim b As Bitmap
        Dim w As Integer = picbox.Width
        Dim h As Integer = picbox.Height
        b = New Bitmap(w, h)
        If (m_Width > 0) Then
            Using g As Graphics = Graphics.FromImage(b)

                Using m_Pen2 = New Pen(m_Color, m_Width)
                    ' Subtracting 1 keeps the right and bottom edges inside the bitmap. For a 50
                    ' by 20 box the rectangle spans (0, 0) to (49, 19).
                    g.DrawRectangle(m_Pen2, 0, 0, w - 1, h - 1)
                End Using
            End Using
        End If
        picbox.Image = b
    End Sub
    ''' <summary>
    ''' Checks exactly one of the two buttons: the first when iSelected equals iCurrent, and the
    ''' second otherwise. Both Checked values are written explicitly, so the result does not rely on
    ''' the buttons being grouped.
    ''' </summary>
    Public Sub SetRadioChecked(ByVal iSelected As Integer, ByVal iCurrent As Integer, ByRef RadioNoYes As System.Windows.Forms.RadioButton, ByRef radioYes As System.Windows.Forms.RadioButton)
        If (iSelected = iCurrent) Then
            RadioNoYes.Checked = True
            radioYes.Checked = False
        Else
            RadioNoYes.Checked = False
            radioYes.Checked = True

        End If
    End Sub

    ''' <summary>
    ''' Maps 0, 1 and 2 to the first, second and third button, checking one and clearing the other
    ''' two. Any other value leaves all three buttons as they were.
    ''' </summary>
    Public Sub SetRadioChecked(ByVal iSelected As Integer, ByRef RadioNone As System.Windows.Forms.RadioButton, ByRef radioThin As System.Windows.Forms.RadioButton, ByRef radioThick As System.Windows.Forms.RadioButton)
        Select Case iSelected
            Case 0
                RadioNone.Checked = True
                radioThin.Checked = False
                radioThick.Checked = False
            Case 1
                RadioNone.Checked = False
                radioThin.Checked = True
                radioThick.Checked = False
            Case 2
                RadioNone.Checked = False
                radioThin.Checked = False
                radioThick.Checked = True
        End Select

    End Sub

    ''' <summary>
    ''' Draws Symbol at a standard preview size and black fill into the button's Image.
    ''' </summary>
    Public Sub ApplySymbolToButton(ByRef Groups As System.Windows.Forms.Button, ByVal Symbol As SymbolStructure)

        Dim aa As Integer


        ' Radius is set to GlobalSettings.UpdateTimeoutSeconds, the same value MeasureSymbolHeight
        ' divides by. For a text symbol this makes the base font size exactly 9, and PcntSize 100
        ' then multiplies it by 1.
        Symbol.Radius = GlobalSettings.UpdateTimeoutSeconds

        Symbol.PcntSize = 100.0

        ' Initialized is cleared first so that Reset sets the fill afresh to black instead of
        ' keeping the symbol's own fill.
        Symbol.Fill.Initialized = False
        Symbol.Fill.Reset(Color.Black)
        aa = 1

        ' The button's Image is passed by reference so DrawSymbolImage can replace it with the
        ' drawn symbol.
        PlotFormFactory.DrawSymbolImage(aa, Symbol, CType(Groups, System.Windows.Forms.Button).Image)

    End Sub

    Public Sub UpdateDropDownImage(ByVal ii As Integer, ByRef Groups As RenlevoControls.DropDownButton)

        ' Draws the arrow preview for choice ii at the control's full width and height, writing
        ' the result into the button's Image.
        CreateArrowPreview(ii, True, CType(Groups, System.Windows.Forms.Control).Width, CType(Groups, System.Windows.Forms.Control).Height, CType(Groups, RenlevoControls.DropDownButton).Image)

    End Sub

    ''' <summary>
    ''' Returns the vertical size a symbol needs. Shape value -999 marks a text symbol: its height
    ''' is measured with the computed font, or is 0 when the text is empty. Every other shape
    ''' returns twice its radius.
    ''' </summary>
    Public Function MeasureSymbolHeight(ByVal Symbol As SymbolStructure, ByVal ev As Graphics) As Single

        Dim Fontsize As Decimal
        Dim Tw As Single
        Dim Th As Single

        Dim iStatus As Single

        Dim TextStyle As TextLineStructure

        If (Symbol.Shape.Value = -999) Then

            If (Symbol.Shape.Text.Length > 0) Then

                ' The base size is 9 scaled by the ratio of Radius to the global value. A radius
                ' equal to that value gives 9, and a radius twice it gives 18.
                Fontsize = 9 * Symbol.Radius / GlobalSettings.UpdateTimeoutSeconds

                ' A zero radius would produce a zero font size, so the base size falls back to 9.
                If (Fontsize = 0) Then Fontsize = 9

                If (Symbol.PcntSize > 0) Then
                    iStatus = Symbol.Radius * Symbol.PcntSize * 0.034
                    ' PcntSize is a percentage applied to the font size. For example, a base of 9
                    ' with PcntSize 150 gives 13.5.
                    Fontsize = Convert.ToSingle(Fontsize) * Symbol.PcntSize * 0.01
                Else
                    iStatus = Symbol.Radius * 2
                End If

                If (iStatus <= 0) Then iStatus = 1

                TextStyle.AllocateArrays()

                TextStyle.Font.FontName = Symbol.Shape.FontName
                TextStyle.Font.Size = Fontsize
                TextStyle.Text = Symbol.Shape.Text
                ' MeasureTextLine returns the height in Th and the width in Tw by reference. Only
                ' the height is used as the result.
                ChartRenderer2.MeasureTextLine(TextStyle, Th, Tw, ev)

                MeasureSymbolHeight = Th
            Else
                MeasureSymbolHeight = 0

            End If
        Else
            MeasureSymbolHeight = Symbol.Radius * 2
        End If


    End Function

    ''' <summary>
    ''' Returns through im a new bitmap, iWidth by iHeight after conversion, with the symbol drawn
    ''' at size w by h. Widths pass through ImageFactory.Setwd and heights through ImageFactory.Get,
    ''' so the bitmap and the symbol use the same conversions. The caller owns the returned bitmap.
    ''' </summary>
    Public Sub RenderSymbolImage(ByRef Symbol As SymbolStructure, ByRef w As Single, ByRef h As Single, ByVal iHeight As Integer, ByVal iWidth As Integer, ByRef im As System.Drawing.Image)

        Dim b As Bitmap
        b = New Bitmap(ImageFactory.Setwd(iWidth), ImageFactory.Get(iHeight))

        Using g As Graphics = Graphics.FromImage(b)
            AxisHelper.DrawSymbol(Symbol, ImageFactory.Setwd(w), ImageFactory.Get(h), g)
        End Using

        im = b


    End Sub

    Public Sub RenderTickmarkButton(ByVal iCurr As Integer, ByRef Groups As System.Windows.Forms.Button, ByRef Group As LineGroupsStructure, ByRef Tickmarks As TickmarkStructure)


        Dim b As Bitmap

        ' The bitmap matches the button's size, and DrawTickmarkLine draws the iCurr tick mark
        ' style of the group into it before it becomes the button's image.
        b = New Bitmap(Groups.Width, Groups.Height)
        DrawTickmarkLine(iCurr, Groups.Width, Groups.Height, Group, Tickmarks, b)
        Groups.Image = b

    End Sub

    ''' <summary>
    ''' Turns the empty marker -1.7E+308 back into empty text, so a value never entered shows as a
    ''' blank field. Any other value uses VB's implicit Double-to-String conversion.
    ''' </summary>
    Public Function DoubleToText(ByVal ii As Double) As String
        If (ii = -1.7E+308) Then
            DoubleToText = ""
        Else
            DoubleToText = ii
        End If

    End Function

    ''' <summary>
    ''' Values up to 65535, including all negatives, pass through unchanged. Larger values map to
    ''' the negative of their excess over 65535. For example, 65536 gives -1 and 70000 gives -4465.
    ''' </summary>
    Public Function WrapToShort(ByVal ii As Integer) As Integer
        If (ii <= 65535) Then
            WrapToShort = ii
        Else
            WrapToShort = 0 - (ii - 65535)

        End If

    End Function

    ''' <summary>
    ''' Returns the magnitude of a numeric string, so "-3.5" gives 3.5. Non-numeric text returns the
    ''' -1.7E+308 marker, which DoubleToText shows as empty.
    ''' </summary>
    Public Function ParseAbsoluteDouble(ByVal ii As String) As Double
        If (IsNumeric(ii)) Then
            ParseAbsoluteDouble = Math.Abs(CDbl(ii))
        Else
            ParseAbsoluteDouble = -1.7E+308
        End If

    End Function
    ''' <summary>
    ''' Returns 0 for non-numeric, negative or overly large input, so an invalid entry and a genuine
    ''' zero look the same to the caller. CInt rounds to the nearest even integer on halves: "2.5"
    ''' gives 2 and "3.5" gives 4.
    ''' </summary>
    Public Function ParseNonNegativeInt(ByVal ii As String) As Integer
        Dim xx As Double
        If (IsNumeric(ii)) Then
            xx = CDbl(ii)
            ' The 2,000,000,000 ceiling sits below Integer.MaxValue, so CInt cannot overflow here.
            If (xx >= 0 And xx <= 2000000000.0) Then
                ParseNonNegativeInt = CInt(xx)
            Else
                ParseNonNegativeInt = 0
            End If
        Else
            ParseNonNegativeInt = 0
        End If
    End Function

    ''' <summary>
    ''' Same as ParseNonNegativeInt, but the range runs from -2,000,000,000 to 2,000,000,000.
    ''' Non-numeric or out-of-range text gives 0, and "-7.5" rounds to -8.
    ''' </summary>
    Public Function ParseInt(ByVal ii As String) As Integer
        Dim xx As Double
        If (IsNumeric(ii)) Then
            xx = CDbl(ii)
            If (xx >= -2000000000.0 And xx <= 2000000000.0) Then
                ParseInt = CInt(xx)
            Else
                ParseInt = 0
            End If
        Else
            ParseInt = 0
        End If
    End Function

End Module
End Namespace
