' Builds extra reference-line entries from five line specifications, and measures, lays out and
' draws text lines on a GDI+ Graphics. BuildExtraLines turns each spec's text into numbers through
' SeriesModule.ResolveValueSpec and appends one entry per number to two parallel arrays. The
' drawing routines share a pattern: they build a StringFormat, Font and SolidBrush from a
' TextLineStructure, set the rendering hint from GlobalSettings.ResultPrecision, apply shifts
' indexed by the line's LayType, draw, and then dispose what they created. LayoutTextLine and
' MeasureTextHeight advance a running vertical offset. DrawTextLine places rotated text by
' transforming the Graphics through RotateGraphicsAt before drawing and resetting it afterwards.
Imports System.Drawing.Text
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module PlotFormFactory

    ''' <summary>
    ''' Appends entries in the order iLine, jLine, mLine, nLine, oLine into Ldelse and LineAddEnds,
    ''' both filled from index 1 with index 0 left unset. The first three specs get LineDirection 3
    ''' and one label prefix; nLine and oLine get 5 and a different prefix. On return Ld holds the
    ''' entry count and both arrays have upper bound Ld, so when no spec yields a value Ld is 0.
    ''' </summary>
    Public Sub BuildExtraLines(ByRef Ld As Integer, ByRef Ldelse() As ExtraLineStructure, ByRef LineAddEnds() As LineAddEndsType, ByRef iLine As Line1Type, ByRef jLine As Line1Type, ByRef mLine As Line1Type, ByRef nLine As Line1Type, ByRef oLine As Line1Type)

        Dim NMaxReadings As Integer
        Dim NumReadings As Integer
        NumReadings = 0
        ' The starting capacity is 1000 slots, and each overflow adds 100. For example, the 1001st
        ' reading raises the capacity to 1100.
        NMaxReadings = 1000
        ' ReDim without Preserve discards any contents the caller passed in, so the arrays always
        ' start empty.
        ReDim Ldelse(NMaxReadings)
        ReDim LineAddEnds(NMaxReadings)

        Dim i As Integer
        Dim NumElem As Integer
        Dim iValue() As Double
        Dim jValue() As Double
        Dim mValue() As Double
        Dim nValue() As Double
        Dim oValue() As Double
        Dim Msg As String


        ' NumElem and iValue receive the parsed values within the range ±1.7E+308, and the loop
        ' below reads iValue(1) through iValue(NumElem). When NumElem is 0 the loop is skipped and
        ' this spec adds nothing.
        SeriesModule.ResolveValueSpec(iLine.Txt, StringTable.ReadString(533686), -1.7E+308, 1.7E+308, NumElem, iValue, Msg)


        For i = 1 To NumElem



            NumReadings = NumReadings + 1

            ' Both arrays grow together, so one index always addresses matching entries in Ldelse
            ' and LineAddEnds.
            If NumReadings > NMaxReadings Then    ' Resize Arrays if Necessary
                NMaxReadings = NMaxReadings + 100
                ReDim Preserve Ldelse(NMaxReadings)
                ReDim Preserve LineAddEnds(NMaxReadings)
            End If

            With Ldelse(NumReadings)
                .Active = iLine.Active
                .LineDirection = 3
                .Line = iLine.Line.Clone
                .Value = iValue(i)
                ' The label is a string-table prefix followed by the value's Double.ToString form,
                ' which follows the current culture.
                .Label = StringTable.ReadString(573882) + iValue(i).ToString
            End With

            ' Copies the source spec's start and end extension flags into the parallel slot at the
            ' same index.
            With LineAddEnds(NumReadings)
                .AddToStart = iLine.LineAddEnds.AddToStart
                .AddToEnd = iLine.LineAddEnds.AddToEnd
            End With

        Next


        ' NumElem is overwritten here, and NumReadings keeps counting from where the iLine entries
        ' stopped.
        SeriesModule.ResolveValueSpec(jLine.Txt, StringTable.ReadString(533686), -1.7E+308, 1.7E+308, NumElem, jValue, Msg)


        For i = 1 To NumElem

            NumReadings = NumReadings + 1

            If NumReadings > NMaxReadings Then    ' Resize Arrays if Necessary
                NMaxReadings = NMaxReadings + 100
                ReDim Preserve Ldelse(NMaxReadings)
                ReDim Preserve LineAddEnds(NMaxReadings)
            End If

            With Ldelse(NumReadings)
                .Active = jLine.Active
                .LineDirection = 3
                .Line = jLine.Line.Clone
                .Value = jValue(i)
                .Label = StringTable.ReadString(573882) + jValue(i).ToString
            End With

            With LineAddEnds(NumReadings)
                .AddToStart = jLine.LineAddEnds.AddToStart
                .AddToEnd = jLine.LineAddEnds.AddToEnd
            End With

        Next


        SeriesModule.ResolveValueSpec(mLine.Txt, StringTable.ReadString(533686), -1.7E+308, 1.7E+308, NumElem, mValue, Msg)

        For i = 1 To NumElem

            NumReadings = NumReadings + 1

            If NumReadings > NMaxReadings Then    ' Resize Arrays if Necessary
                NMaxReadings = NMaxReadings + 100
                ReDim Preserve Ldelse(NMaxReadings)
                ReDim Preserve LineAddEnds(NMaxReadings)
            End If

            With Ldelse(NumReadings)
                .Active = mLine.Active
                .LineDirection = 3
                .Line = mLine.Line.Clone
                .Value = mValue(i)
                .Label = StringTable.ReadString(573882) + mValue(i).ToString
            End With

            With LineAddEnds(NumReadings)
                .AddToStart = mLine.LineAddEnds.AddToStart
                .AddToEnd = mLine.LineAddEnds.AddToEnd
            End With

        Next


        ' nLine and oLine differ from the first three specs only in LineDirection 5 and the label
        ' prefix.
        SeriesModule.ResolveValueSpec(nLine.Txt, StringTable.ReadString(533686), -1.7E+308, 1.7E+308, NumElem, nValue, Msg)

        For i = 1 To NumElem

            NumReadings = NumReadings + 1

            If NumReadings > NMaxReadings Then    ' Resize Arrays if Necessary
                NMaxReadings = NMaxReadings + 100
                ReDim Preserve Ldelse(NMaxReadings)
                ReDim Preserve LineAddEnds(NMaxReadings)
            End If

            With Ldelse(NumReadings)
                .Active = nLine.Active
                .LineDirection = 5
                .Line = nLine.Line.Clone
                .Value = nValue(i)
                .Label = StringTable.ReadString(573853) + nValue(i).ToString

            End With

            With LineAddEnds(NumReadings)
                .AddToStart = nLine.LineAddEnds.AddToStart
                .AddToEnd = nLine.LineAddEnds.AddToEnd
            End With

        Next


        SeriesModule.ResolveValueSpec(oLine.Txt, StringTable.ReadString(533686), -1.7E+308, 1.7E+308, NumElem, oValue, Msg)

        For i = 1 To NumElem

            NumReadings = NumReadings + 1

            If NumReadings > NMaxReadings Then    ' Resize Arrays if Necessary
                NMaxReadings = NMaxReadings + 100
                ReDim Preserve Ldelse(NMaxReadings)
                ReDim Preserve LineAddEnds(NMaxReadings)
            End If

            With Ldelse(NumReadings)
                .Active = oLine.Active
                .LineDirection = 5
                .Line = oLine.Line.Clone
                .Value = oValue(i)
                .Label = StringTable.ReadString(573853) + oValue(i).ToString

            End With

            With LineAddEnds(NumReadings)
                .AddToStart = oLine.LineAddEnds.AddToStart
                .AddToEnd = oLine.LineAddEnds.AddToEnd
            End With

        Next

        ' NumReadings counts the entries actually filled, which can be fewer than the grown
        ' capacity.
        Ld = NumReadings


        ' Trims the spare capacity so that callers can use UBound as the count.
        ReDim Preserve Ldelse(Ld)
        ReDim Preserve LineAddEnds(Ld)


    End Sub

    ''' <summary>
    ''' Both UnitsLabel lines start as clones of ALine, even on early exit. UserText is split on any
    ''' separator character from the string table. Only when exactly two parts result does the first
    ''' part become LastLine, the second becomes FirstLine at 70% size, and the offsets get
    ''' recomputed. Otherwise LineIndex is 0 and OffsetHoriz and OffsetVert stay as passed.
    ''' </summary>
    Public Sub ApplyLabelText(ByVal BitMapNo As Integer, ByRef OffsetHoriz As Integer, ByRef OffsetVert As Integer, ByVal ALine As TextLineStructure, ByVal MyGraphics As Graphics, ByVal AxisParmsHoriz As AxisParmsType, ByVal UserText As String, ByRef UnitsLabel As LabelLayout)    ' Updates OffsetHoriz, OffsetVert and UnitsLabel Values

        Dim UnitsLabelExists As Integer
        Dim Elem() As String

        Dim UnitsNameWidth As Integer
        Dim UnitsUnitsWidth As Integer


        Dim NameWidth As System.Single
        Dim NameHeight As System.Single
        Dim UnitsWidth As System.Single
        Dim UnitsHeight As System.Single


        Dim OffsetMultiplieValue As Double

        UnitsLabel.LastLine = CType(ALine.Clone, TextLineStructure)
        UnitsLabel.FirstLine = CType(ALine.Clone, TextLineStructure)


        ' SplitByAnyChar returns the part count, and Elem is read from index 1, so Elem(1) and
        ' Elem(2) are the two parts.
        UnitsLabelExists = SeriesModule.SplitByAnyChar(UserText, StringTable.ReadString(392393), Elem)
        If UnitsLabelExists = 2 Then
            UnitsLabel.LineIndex = 1
        Else
            UnitsLabel.LineIndex = 0
            Exit Sub
        End If


        UnitsLabel.LastLine.Text = Elem(1)
        UnitsLabel.FirstLine.Text = Elem(2)

        UnitsNameWidth = CInt(Elem(1).Length)
        UnitsUnitsWidth = CInt(Elem(2).Length)

        ' Shrinks the second part's font, for example from 10 to 7 points, before measuring, so
        ' that UnitsWidth reflects the reduced size.
        UnitsLabel.FirstLine.Font.Size = UnitsLabel.FirstLine.Font.Size * 0.7

        With UnitsLabel
            ChartRenderer2.MeasureTextLine(.LastLine, NameWidth, NameHeight, MyGraphics)
            ChartRenderer2.MeasureTextLine(.FirstLine, UnitsWidth, UnitsHeight, MyGraphics)
        End With

        ' UnitsNameWidth is the character count of the first part, not its pixel width, so a
        ' two-character name uses 0.85 and any other length uses 0.8.
        If UnitsNameWidth = 2 Then OffsetMultiplieValue = 0.85 Else OffsetMultiplieValue = 0.8

        ' Projects the measured name width along LastLine's rotation. For example, with NameWidth
        ' 100, rotation 0 and a five-character name, OffsetHoriz is 100 × 1 × 0.8 = 80 and
        ' OffsetVert is 0. The Double result is rounded on assignment to Integer.
        OffsetHoriz = NameWidth * GeometryMath.Cosine(UnitsLabel.LastLine.Rotation(UnitsLabel.LastLine.LayType)) * OffsetMultiplieValue

        OffsetVert = -NameWidth * GeometryMath.Sine(UnitsLabel.LastLine.Rotation(UnitsLabel.LastLine.LayType)) * OffsetMultiplieValue

    End Sub

    ''' <summary>
    ''' Appends a translate to the pivot, a rotation and a translate back, so the rotation pivots on
    ''' (Horiz, vert) after any transform already on g. An angle of exactly 0 leaves g untouched.
    ''' The transform persists, so callers must reset it, as DrawTextLine does.
    ''' </summary>
    Public Sub RotateGraphicsAt(ByRef g As Graphics, ByVal Horiz As Integer, ByVal vert As Integer, ByVal Angle As Single)

        If Angle <> 0 Then
            g.TranslateTransform(-Horiz, -vert, Drawing2D.MatrixOrder.Append)
            g.RotateTransform(Angle, Drawing2D.MatrixOrder.Append)
            g.TranslateTransform(Horiz, vert, Drawing2D.MatrixOrder.Append)
        End If

    End Sub

    ''' <summary>
    ''' Adds 0.9 before CInt, which rounds to nearest, so a measured height of 12.2 gives 13 and an
    ''' exact 12.0 also gives 13. When Extra is 1 the margins above and below for the current
    ''' LayType are added as well.
    ''' </summary>
    Public Function MeasureTextHeight(ByVal Extra As Integer, ByRef Lx As TextLineStructure, ByRef g As Graphics) As Integer    ' Returns Height

        Dim Width As System.Single
        Dim Height As System.Single

        ChartRenderer2.MeasureTextLine(Lx, Width, Height, g)

        If Extra = 1 Then

            MeasureTextHeight = CInt(Height + 0.9) + Lx.MarginAbove(Lx.LayType) + Lx.MarginBelow(Lx.LayType)

        Else

            MeasureTextHeight = CInt(Height + 0.9)

        End If

    End Function

    ''' <summary>
    ''' Skips empty or inactive lines and leaves both offsets unchanged for them. Otherwise
    ''' TextCenter receives the offset after the top margin, which is the text's top edge. For
    ''' example, with OffsetVert 100, a margin above of 5, a height of 13 and a margin below of 3,
    ''' TextCenter becomes 105 and OffsetVert becomes 121.
    ''' </summary>
    Public Sub LayoutTextLine(ByRef OffsetVert As Integer, ByRef TextCenter As Integer, ByRef g As Graphics, ByRef Lx As TextLineStructure)

        If Len(Lx.Text) > 0 And Lx.Active <> 0 Then

            OffsetVert = OffsetVert + Lx.MarginAbove(Lx.LayType)

            TextCenter = OffsetVert

            OffsetVert = OffsetVert + MeasureTextHeight(0, Lx, g)

            OffsetVert = OffsetVert + Lx.MarginBelow(Lx.LayType)

        End If

    End Sub

    ''' <summary>
    ''' Draws into a rectangle whose height is the measured text height. If the span |xHoriz −
    ''' uHoriz| is wider than the text, the rectangle starts at the shifted xHoriz with that width.
    ''' Otherwise it starts at the unshifted xHoriz2 with width |xHoriz2 − uHoriz2|. For example,
    ''' with xHoriz 10 and uHoriz 110, text 80 wide uses the first span and text 120 wide uses the
    ''' second.
    ''' </summary>
    Public Sub DrawTextInBox(ByVal dLx As TextLineStructure, ByVal xHoriz As Integer, ByVal uHoriz As Integer, ByVal xHoriz2 As Integer, ByVal uHoriz2 As Integer, ByVal xVert As Integer, ByVal uVert As Integer, ByRef g As Graphics)

        Dim StringWidth As System.Single
        Dim StringHeight As System.Single
        Dim StringFrame As System.Drawing.StringFormat
        Dim StringFont As Font
        Dim StringBrush As Brush
        Dim fStyle As FontStyle
        Dim HShift As Integer
        Dim VShift As Integer
        Dim RectHoriz As System.Single
        Dim xMaxPix As System.Single
        Dim uMaxPix As System.Single

        StringFrame = New StringFormat
        ' HortAlign values map directly onto StringAlignment, where 0 is Near, 1 is Center and 2
        ' is Far. Only horizontal alignment is set here, so line alignment stays at its default.
        StringFrame.Alignment = CType(dLx.HortAlign(dLx.LayType), StringAlignment)

        fStyle = FontStyle.Regular

        If dLx.Font.Bold <> 0 Then fStyle = fStyle Or FontStyle.Bold

        If dLx.Font.Italics <> 0 Then fStyle = fStyle Or FontStyle.Italic

        If dLx.Font.Underline <> 0 Then fStyle = fStyle Or FontStyle.Underline

        StringFont = New Font(dLx.Font.FontName, dLx.Font.Size, fStyle)

        ' PercentToAlpha supplies the alpha value, and Color.FromArgb(alpha, baseColor) replaces
        ' whatever alpha the packed dLx.Color carried.
        StringBrush = New SolidBrush(Color.FromArgb(PercentToAlpha(dLx.Transparency), Color.FromArgb(dLx.Color)))

        ' The hint is set on the caller's Graphics and is not restored, so it carries over to
        ' later drawing on the same object.
        g.TextRenderingHint = CType(GlobalSettings.ResultPrecision, TextRenderingHint)

        HShift = xHoriz
        VShift = xVert

        ' Vertical shift is subtracted, so a positive ShiftV moves the text up on the y-down
        ' surface.
        HShift = HShift + dLx.ShiftH(dLx.LayType)
        VShift = VShift - dLx.ShiftV(dLx.LayType)

        ChartRenderer2.MeasureTextLine(dLx, StringWidth, StringHeight, g)

        xMaxPix = Math.Abs(xHoriz - uHoriz)
        uMaxPix = Math.Abs(xHoriz2 - uHoriz2)

        If xMaxPix > StringWidth Then
            RectHoriz = HShift
        Else
            RectHoriz = xHoriz2
            xMaxPix = uMaxPix
        End If

        Dim StringRect As RectangleF = New RectangleF(RectHoriz, VShift, xMaxPix, StringHeight)

        g.DrawString(dLx.Text, StringFont, StringBrush, StringRect, StringFrame)

        ' Font, brush and format are created on every call, and disposing them here releases their
        ' GDI+ handles.
        StringBrush.Dispose()
        StringFont.Dispose()
        StringFrame.Dispose()

    End Sub

    ''' <summary>
    ''' Draws at the point (Horizontal + ShiftH, Vertical − ShiftV) with no bounding rectangle. Both
    ''' the horizontal and vertical alignment are applied relative to that point, so a Center/Center
    ''' pair centres the text on it.
    ''' </summary>
    Public Sub DrawTextAt(ByRef g As Graphics, ByVal Lx As TextLineStructure, ByVal Horizontal As Integer, ByVal Vertical As Integer, ByVal xHoriz As Integer, ByVal uHoriz As Integer, ByVal xVert As Integer, ByVal uVert As Integer)

        Dim StringFrame As System.Drawing.StringFormat
        Dim StringFont As Font
        Dim StringBrush As Brush
        Dim fStyle As FontStyle
        Dim HShift As Integer
        Dim VShift As Integer

        StringFrame = New StringFormat
        StringFrame.Alignment = CType(Lx.HortAlign(Lx.LayType), StringAlignment)
        StringFrame.LineAlignment = CType(Lx.VertAlign(Lx.LayType), StringAlignment)

        fStyle = FontStyle.Regular

        If Lx.Font.Bold <> 0 Then fStyle = fStyle Or FontStyle.Bold

        If Lx.Font.Italics <> 0 Then
            fStyle = fStyle Or FontStyle.Italic
        End If

        If Lx.Font.Underline <> 0 Then
            fStyle = fStyle Or FontStyle.Underline
        End If

        StringFont = New Font(Lx.Font.FontName, Lx.Font.Size, fStyle)

        StringBrush = New SolidBrush(Color.FromArgb(PercentToAlpha(Lx.Transparency), Color.FromArgb(Lx.Color)))

        g.TextRenderingHint = CType(GlobalSettings.ResultPrecision, TextRenderingHint)

        HShift = Horizontal
        VShift = Vertical

        HShift = HShift + Lx.ShiftH(Lx.LayType)
        VShift = VShift - Lx.ShiftV(Lx.LayType)

        g.DrawString(Lx.Text, StringFont, StringBrush, CSng(HShift), CSng(VShift), StringFrame)

        StringBrush.Dispose()
        StringFont.Dispose()
        StringFrame.Dispose()

    End Sub




    Public Sub DrawTextAt(ByRef g As Graphics, ByRef Text As String, ByRef Horizontal As Integer, ByRef Vertical As Integer, ByRef xHoriz As Integer, ByRef uHoriz As Integer, ByRef xVert As Integer, ByRef uVert As Integer)
    End Sub


    Public Sub DrawTextAt(ByRef Target As Integer, ByRef Text As String, ByRef Horizontal As Integer, ByRef Vertical As Integer, ByRef xHoriz As Integer, ByRef uHoriz As Integer, ByRef xVert As Integer, ByRef uVert As Integer)
    End Sub


    ''' <summary>
    ''' Anchors the text box of size IncomingWidth × IncomingHeight at (xHoriz, xVert) plus the
    ''' line's shifts, according to Placement and rotation. Placement 0 puts the box on the anchor's
    ''' left, 1 on its right, 2 above it and 3 below it. Any other Placement draws at the bare
    ''' anchor without the shifts. Within placements 0 and 1, only angles of exactly 90 and −90 get
    ''' the rotated handling, and every other angle takes the horizontal branch.
    ''' </summary>
    Public Sub DrawTextLine(ByVal dLx As TextLineStructure, ByVal IncomingWidth As System.Single, ByVal IncomingHeight As System.Single, ByVal xHoriz As Integer, ByVal xVert As Integer, ByVal Placement As Integer, ByRef g As Graphics)

        Dim HShift As Integer
        Dim VShift As Integer
        Dim Angle As Integer
        Dim Rot As Single
        Dim StringFont As Font
        Dim StringBrush As Brush
        Dim fStyle As FontStyle
        Dim StringFrame As System.Drawing.StringFormat
        Dim CornerX As Integer
        Dim CornerY As Integer
        Dim StringRect As RectangleF

        ' Check Text Line position information for offset values
        HShift = dLx.ShiftH(dLx.LayType)
        VShift = dLx.ShiftV(dLx.LayType)
        ' RotateTransform turns clockwise on a y-down surface, hence Rot = 360 − Angle. Angle 90
        ' gives 270, which turns text to run upward, and −90 gives 450, which is the same as 90
        ' and turns text to run downward.
        Angle = dLx.Rotation(dLx.LayType)

        ' Setup settings to produce the correct display (rotation is the opposite direction)
        Rot = 360 - Angle

        StringFrame = New StringFormat
        StringFrame.Alignment = CType(dLx.HortAlign(dLx.LayType), StringAlignment)
        StringFrame.LineAlignment = CType(dLx.VertAlign(dLx.LayType), StringAlignment)

        ' Setup font settings for printing
        fStyle = FontStyle.Regular

        If dLx.Font.Bold <> 0 Then
            fStyle = fStyle Or FontStyle.Bold
        End If

        If dLx.Font.Italics <> 0 Then
            fStyle = fStyle Or FontStyle.Italic
        End If

        If dLx.Font.Underline <> 0 Then
            fStyle = fStyle Or FontStyle.Underline
        End If

        StringFont = New Font(dLx.Font.FontName, dLx.Font.Size, fStyle)
        StringBrush = New SolidBrush(Color.FromArgb(PercentToAlpha(dLx.Transparency), Color.FromArgb(dLx.Color)))

        g.TextRenderingHint = CType(GlobalSettings.ResultPrecision, TextRenderingHint)

        ' Redefine the center points for the vertical text string
        CornerX = xHoriz
        CornerY = xVert

        ' Define the starting point for the string
        Select Case Placement
            ' Horizontally, the box starts at the shifted anchor and is lifted by half its height
            ' so it centres on xVert. At ±90 the Y offset of half the width centres the rotated
            ' text on xVert, and at −90 adding IncomingHeight keeps the box right of the anchor.
            Case 1

                ' Rotations are converted as such: 180 = -180 and 270 = -90

                Select Case Angle
                    Case 90

                        CornerX = CornerX + HShift
                        CornerY = CornerY - (VShift - (IncomingWidth / 2))

                    Case -90

                        CornerX = CornerX + (HShift + IncomingHeight)
                        CornerY = CornerY - (VShift + (IncomingWidth / 2))

                    Case Else

                        ' Text is horizontal, no rotation of the CornerX and CornerY are needed
                        CornerX = CornerX + HShift
                        CornerY = CornerY - VShift

                        ' Translate graphics spacing for vertical alignment
                        g.TranslateTransform(0, -IncomingHeight / 2, Drawing2D.MatrixOrder.Append)

                End Select

            ' This mirrors placement 1. Horizontally, the extra −IncomingWidth translation makes
            ' the box end at the anchor, and at 90 subtracting IncomingHeight keeps the rotated
            ' box left of the anchor.
            Case 0

                ' Rotations are converted as such: 180 = -180 and 270 = -90

                Select Case Angle
                    Case 90

                        CornerX = CornerX + (HShift - IncomingHeight)
                        CornerY = CornerY - (VShift - (IncomingWidth / 2))

                    Case -90

                        CornerX = CornerX + HShift
                        CornerY = CornerY - (VShift + (IncomingWidth / 2))

                    Case Else

                        ' Text is horizontal, no rotation of the CornerX and CornerY are needed
                        CornerX = CornerX + HShift
                        CornerY = CornerY - VShift

                        ' Translate graphics spacing for vertical alignment
                        g.TranslateTransform(-IncomingWidth, -IncomingHeight / 2, Drawing2D.MatrixOrder.Append)

                End Select

            ' At angle 0 the box is centred horizontally on the anchor, and subtracting
            ' IncomingHeight makes it end at the anchor, placing it above. Other angles offset the
            ' corner by half the text height along the rotated direction.
            Case 2

                Select Case Angle
                    Case 0

                        CornerX = CornerX + (HShift - IncomingWidth / 2)
                        CornerY = CornerY - (VShift + IncomingHeight)

                    Case Else

                        ' Find shift amounts adjusted for rotation
                        Dim TextHShift As Integer
                        Dim TextVShift As Integer

                        If Angle > 0 Then
                            TextHShift = CInt(-(IncomingHeight / 2) * GeometryMath.Cosine(90 - Angle))
                            TextVShift = CInt((IncomingHeight / 2) * GeometryMath.Sine(90 - Angle))

                        Else
                            ' Convert rotation to traditional value pairs
                            AxisScaling.RotatePoint(CSng(IncomingHeight / 2), CSng(IncomingWidth), 90 + Angle, TextHShift, TextVShift)
                        End If

                        CornerX = CornerX + (HShift + TextHShift)
                        CornerY = CornerY - (VShift + TextVShift)

                End Select

            ' At angle 0 the box is centred horizontally and starts at the anchor, placing it
            ' below. Other angles get a corner offset from AxisScaling.RotatePoint, with an extra
            ' leftward pull of about one text width for positive angles.
            Case 3

                Select Case Angle
                    Case 0

                        CornerX = CornerX + (HShift - IncomingWidth / 2)
                        CornerY = CornerY - VShift

                    Case Else

                        ' Find shift amounts adjusted for rotation
                        Dim TextHShift As Integer
                        Dim TextVShift As Integer

                        If Angle < 0 Then
                            AxisScaling.RotatePoint(0, CSng(IncomingHeight / 2), Angle, TextHShift, TextVShift)
                        Else
                            AxisScaling.RotatePoint(CSng((-IncomingWidth) + (IncomingHeight / 6)), CSng(IncomingHeight / 2), Angle, TextHShift, TextVShift)
                        End If

                        CornerX = CornerX + (HShift + TextHShift)
                        CornerY = CornerY - (VShift + TextVShift)

                End Select

        End Select

        ' Adjust graphic object to the rotation value passed in
        RotateGraphicsAt(g, CornerX, CornerY, Rot)

        ' Draw the string at the position provided after rotation has been adjusted
        StringRect = New RectangleF(CornerX, CornerY, IncomingWidth, IncomingHeight)
        ' The rectangle uses the incoming size rather than a fresh measurement, and the alignments
        ' position the text within it. The ResetTransform that follows clears every transform on
        ' g, including any the caller set before this call.
        g.DrawString(dLx.Text, StringFont, StringBrush, StringRect, StringFrame)

        ' Return the graphic object back to original unrotated coordinates
        g.ResetTransform()

        ' Dispose all objects created in this sub
        StringBrush.Dispose()
        StringFont.Dispose()
        StringFrame.Dispose()

    End Sub

End Module
End Namespace
