' Builds the default text-symbol catalogue and provides small drawing and editing helpers for the
' reporting plots. BuildSymbolTables fills GlobalSettings.DefaultTextSymbol with 17 groups, each a
' list of integer character codes plus a FixedFontName, and every group uses the same
' grow-then-trim array pattern. AreGradientsEqual and the two CreateGradientBrush overloads work
' on LegendStructures gradient and fill records; the overloads turn a fill's bounds, angle and
' gradient into a GDI+ LinearGradientBrush. The text helpers draw a string anchored on a point.
' EditBorderBoxPlot runs a modal editor on a copy of a border-box record and writes the result
' back only when the form reports it was not cancelled.
Imports System.Drawing.Drawing2D

Namespace Reporting
Partial Module PlotRenderer3

    ''' <summary>
    ''' Rebuilds every group from scratch on each call, replacing whatever D and its Code arrays
    ''' held before.
    ''' </summary>
    Public Sub BuildSymbolTables()

        With GlobalSettings.DefaultTextSymbol
            ' N is the highest index rather than a count, so ReDim .D(16) yields 17 groups,
            ' indices 0 to 16. Every one of them is filled below, so reading D(0) through D(N)
            ' never meets an unset group.
            .N = 16
            ReDim .D(.N)
        End With

        ' J is the last index written in the current group's Code array. Starting it at -1 means
        ' the first "J += 1" writes to index 0.
        Dim J As Integer
        Dim I As Integer


        ' Standard ASCII Letters
        I = 0
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = ""
            J = -1
            ' Scratch capacity is 257 slots (0 to 256). A group with more codes would throw
            ' IndexOutOfRangeException at the store. The largest group here has 256 codes.
            ReDim .Code(256)
            For K As Integer = 65 To 90
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 97 To 122
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 48 To 57
                J += 1
                .Code(J) = K
            Next
            J += 1
            .Code(J) = 189
            J += 1
            .Code(J) = 8531
            J += 1
            .Code(J) = 8532
            J += 1
            .Code(J) = 188
            J += 1
            .Code(J) = 190
            J += 1
            .Code(J) = 8533
            J += 1
            .Code(J) = 8534
            J += 1
            .Code(J) = 8535
            J += 1
            .Code(J) = 8536
            J += 1
            .Code(J) = 8537
            J += 1
            .Code(J) = 8538
            J += 1
            .Code(J) = 8539
            J += 1
            .Code(J) = 8540
            J += 1
            .Code(J) = 8541
            J += 1
            .Code(J) = 8542

            ' N becomes the highest used index, not the count. Here the three loops give 26 + 26 +
            ' 10 = 62 codes (indices 0 to 61), and the 15 single codes take indices 62 to 76, so N
            ' = 76 and the group holds 77 codes.
            .N = J
            ' ReDim Preserve trims the 257-slot scratch array to exactly N + 1 elements and keeps
            ' the stored values, so consumers can loop 0 To .N with no unused slots.
            ReDim Preserve .Code(.N)
        End With


        ' Circled Numbers
        I = 1
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = ""
            J = -1
            ReDim .Code(256)
            ' The five ranges hold 73 + 20 + 15 + 15 + 30 = 153 codes, so N = 152.
            For K As Integer = 9398 To 9470
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 9312 To 9331
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 12881 To 12895
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 12977 To 12991
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 10102 To 10131
                J += 1
                .Code(J) = K
            Next
            .N = J
            ReDim Preserve .Code(.N)
        End With


        ' Arabic Alphabet
        I = 2
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = ""
            J = -1
            ReDim .Code(256)
            ' This single range is 256 codes, so N = 255. That is one slot short of the scratch
            ' capacity, and the same holds for the next group.
            For K As Integer = 1536 To 1791
                J += 1
                .Code(J) = K
            Next

            .N = J
            ReDim Preserve .Code(.N)
        End With


        ' Cyrillic Alphabet
        I = 3
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = ""
            J = -1
            ReDim .Code(256)
            For K As Integer = 1024 To 1279
                J += 1
                .Code(J) = K
            Next

            .N = J
            ReDim Preserve .Code(.N)
        End With

        ' Greek Alphabet
        I = 4
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = ""
            J = -1
            ReDim .Code(256)
            ' The two ranges of 25, eight singles, ranges of 7, 5 and 48, and three trailing
            ' singles give 121 codes, so N = 120. Order matters because index position is what
            ' consumers see.
            For K As Integer = 913 To 937
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 945 To 969
                J += 1
                .Code(J) = K
            Next
            J += 1
            .Code(J) = 902
            J += 1
            .Code(J) = 904
            J += 1
            .Code(J) = 905
            J += 1
            .Code(J) = 906
            J += 1
            .Code(J) = 908
            J += 1
            .Code(J) = 910
            J += 1
            .Code(J) = 911
            J += 1
            .Code(J) = 912
            For K As Integer = 938 To 944
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 970 To 974
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 976 To 1023
                J += 1
                .Code(J) = K
            Next
            J += 1
            .Code(J) = 891
            J += 1
            .Code(J) = 892
            J += 1
            .Code(J) = 893

            .N = J
            ReDim Preserve .Code(.N)
        End With


        ' Hebrew Alphabet
        I = 5
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = ""
            J = -1
            ReDim .Code(256)
            ' 27 + 5 + 36 = 68 codes, so N = 67. The third range lies below the first in value but
            ' is appended after it.
            For K As Integer = 1488 To 1514
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 1520 To 1524
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 1444 To 1479
                J += 1
                .Code(J) = K
            Next
            .N = J
            ReDim Preserve .Code(.N)
        End With

        ' Standard IBM ASCII
        I = 6
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = ""
            J = -1
            ReDim .Code(256)
            ReDim .Code(256)
            ' Each code here equals its own index, 0 to 255, so N = 255.
            For K As Integer = 0 To 255
                J += 1
                .Code(J) = K
            Next

            .N = J
            ReDim Preserve .Code(.N)
        End With

        ' Monetary symbols
        I = 7
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = ""
            J = -1
            ReDim .Code(256)
            ' Ten single codes, then ranges of 7 and 9, give 26 codes and N = 25.
            J += 1
            .Code(J) = 36
            J += 1
            .Code(J) = 162
            J += 1
            .Code(J) = 8364
            J += 1
            .Code(J) = 165
            J += 1
            .Code(J) = 163
            J += 1
            .Code(J) = 8355
            J += 1
            .Code(J) = 8356
            J += 1
            .Code(J) = 8352
            J += 1
            .Code(J) = 8353
            J += 1
            .Code(J) = 8354
            For K As Integer = 8357 To 8363
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 8365 To 8373
                J += 1
                .Code(J) = K
            Next

            .N = J
            ReDim Preserve .Code(.N)
        End With


        ' Misc. Symbols
        I = 8
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = ""
            J = -1
            ReDim .Code(256)
            ' The five ranges supply 15 + 7 + 6 + 4 + 4 = 36 codes, and twelve singles follow, so
            ' N = 47.
            For K As Integer = 33 To 47
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 58 To 64
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 91 To 96
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 123 To 126
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 145 To 148
                J += 1
                .Code(J) = K
            Next
            J += 1
            .Code(J) = 150

            J += 1
            .Code(J) = 152
            J += 1
            .Code(J) = 169
            J += 1
            .Code(J) = 174
            J += 1
            .Code(J) = 176
            J += 1
            .Code(J) = 182
            J += 1
            .Code(J) = 191
            J += 1
            .Code(J) = 215
            J += 1
            .Code(J) = 247
            J += 1
            .Code(J) = 448
            J += 1
            .Code(J) = 449
            J += 1
            .Code(J) = 450

            .N = J
            ReDim Preserve .Code(.N)
        End With


        ' Arrows
        I = 9
        With GlobalSettings.DefaultTextSymbol.D(I)
            ' Groups 9 to 13 all take FixedFontName from StringTable entry 2176. Groups 0 to 8 are
            ' left with an empty name.
            .FixedFontName = StringTable.ReadString(2176)
            J = -1
            ReDim .Code(256)
            ' 91 + 1 + 39 + 2 = 133 codes, so N = 132.
            For K As Integer = 8592 To 8682
                J += 1
                .Code(J) = K
            Next
            J += 1
            .Code(J) = 10132
            For K As Integer = 10136 To 10174
                J += 1
                .Code(J) = K
            Next
            J += 1
            .Code(J) = 10548
            J += 1
            .Code(J) = 10549

            .N = J
            ReDim Preserve .Code(.N)
        End With

        I = 10
        ' 12 codes from the range plus four singles gives N = 15.
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = StringTable.ReadString(2176)
            J = -1
            ReDim .Code(256)
            For K As Integer = 10005 To 10016
                J += 1
                .Code(J) = K
            Next
            J += 1
            .Code(J) = 10018
            J += 1
            .Code(J) = 10019
            J += 1
            .Code(J) = 10020
            J += 1
            .Code(J) = 10021

            .N = J
            ReDim Preserve .Code(.N)
        End With

        I = 11
        ' 1 + 8 + 1 + 27 + 1 = 38 codes, so N = 37.
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = StringTable.ReadString(2176)
            J = -1
            ReDim .Code(256)
            J += 1
            .Code(J) = 10022
            For K As Integer = 10025 To 10032
                J += 1
                .Code(J) = K
            Next
            J += 1
            .Code(J) = 10017
            For K As Integer = 10033 To 10059
                J += 1
                .Code(J) = K
            Next
            J += 1
            .Code(J) = 9784
            .N = J
            ReDim Preserve .Code(.N)
        End With

        I = 12
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = StringTable.ReadString(2176)
            J = -1
            ReDim .Code(256)
            ' 79 codes, so N = 78.
            For K As Integer = 9632 To 9710
                J += 1
                .Code(J) = K
            Next
            .N = J
            ReDim Preserve .Code(.N)
        End With

        I = 13
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = StringTable.ReadString(2176)
            J = -1
            ReDim .Code(256)

            ' 112 + 18 = 130 codes, so N = 129.
            For K As Integer = 9728 To 9839
                J += 1
                .Code(J) = K
            Next
            For K As Integer = 9985 To 10002
                J += 1
                .Code(J) = K
            Next

            .N = J
            ReDim Preserve .Code(.N)
        End With


        ' IBM Graphic Characters
        I = 14
        With GlobalSettings.DefaultTextSymbol.D(I)
            ' Groups 14, 15 and 16 hold identical code lists 0 to 255. Only FixedFontName, read
            ' from a different StringTable entry for each, tells them apart.
            .FixedFontName = StringTable.ReadString(364685)
            J = -1
            ReDim .Code(256)
            For K As Integer = 0 To 255
                J += 1
                .Code(J) = K
            Next

            .N = J
            ReDim Preserve .Code(.N)
        End With


        I = 15
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = StringTable.ReadString(363883)
            J = -1
            ReDim .Code(256)
            For K As Integer = 0 To 255
                J += 1
                .Code(J) = K
            Next

            .N = J
            ReDim Preserve .Code(.N)
        End With

        I = 16
        With GlobalSettings.DefaultTextSymbol.D(I)
            .FixedFontName = StringTable.ReadString(363906)
            J = -1
            ReDim .Code(256)
            For K As Integer = 0 To 255
                J += 1
                .Code(J) = K
            Next

            .N = J
            ReDim Preserve .Code(.N)
        End With

    End Sub

    ''' <summary>
    ''' Returns True only when both gradients have the same N and matching Position and Color
    ''' entries. Neither argument is modified despite ByRef.
    ''' </summary>
    Public Function AreGradientsEqual(ByRef Gradient1Struct As LegendStructures.GradientStructure, _
                                      ByRef Gradient2Struct As LegendStructures.GradientStructure) As Boolean

        Dim retEqual As Boolean = True

        ' A count mismatch is settled before any indexing, so arrays of different lengths are
        ' never read.
        If (Gradient1Struct.N <> Gradient2Struct.N) Then
            retEqual = False
        Else
            ' Entries are compared from index 1 to N, so index 0 plays no part. With N = 0 both
            ' loops are skipped and the result is True.
            For i As Integer = 1 To Gradient1Struct.N
                If (Gradient1Struct.Position(i) <> Gradient2Struct.Position(i)) Then
                    retEqual = False
                    Exit For
                End If
            Next i
            ' This loop still runs after a position mismatch, but it can only set False, so the
            ' result cannot flip back to True.
            For i As Integer = 1 To Gradient1Struct.N
                ' Comparing ToArgb values ignores whether a Color is named. Color.Red and
                ' Color.FromArgb(255, 255, 0, 0) count as equal here, although the Color equality
                ' operator would treat them as different.
                If (Gradient1Struct.Color(i).ToArgb() <> Gradient2Struct.Color(i).ToArgb()) Then
                    retEqual = False
                    Exit For
                End If
            Next i

        End If


        Return retEqual
    End Function

    ''' <summary>
    ''' Uses a temporary StringFormat centred on both axes, so (X, Y) becomes the middle of the
    ''' drawn text rather than its top-left corner.
    ''' </summary>
    Public Sub DrawCenteredText(ByRef BrushU As Brush, _
                                ByRef FontU As Font, _
                                ByRef Text As String, _
                                ByRef X As Single, _
                                ByRef Y As Single, _
                                ByRef G As System.Drawing.Graphics)

        Dim StrFormat As StringFormat = New StringFormat()
        StrFormat.LineAlignment = StringAlignment.Center
        StrFormat.Alignment = StringAlignment.Center
        G.DrawString(Text, FontU, BrushU, X, Y, StrFormat)

        StrFormat.Dispose()

    End Sub

    ''' <summary>
    ''' Near horizontal alignment starts the text at X, while centre line alignment centres it
    ''' vertically on Y.
    ''' </summary>
    Public Sub DrawLeftAlignedText(ByRef BrushU As Brush, _
                                   ByRef FontU As Font, _
                                   ByRef Text As String, _
                                   ByRef X As Single, _
                                   ByRef Y As Single, _
                                   ByRef G As System.Drawing.Graphics)

        Dim StrFormat As StringFormat = New StringFormat()
        StrFormat.LineAlignment = StringAlignment.Center
        StrFormat.Alignment = StringAlignment.Near
        G.DrawString(Text, FontU, BrushU, X, Y, StrFormat)


        StrFormat.Dispose()

    End Sub

    ''' <summary>
    ''' The caller owns the returned FillBrush and disposes it; FillS is only read.
    ''' </summary>
    Public Sub CreateGradientBrush(ByVal FillStyle As Integer, _
                                   ByRef FillS As LegendStructures.FillStructure, _
                                   ByRef FillBrush As Brush)

        ' RectangleF is a structure, so these adjustments change a local copy and leave
        ' FillS.Bounds untouched.
        Dim FillBounds As RectangleF = FillS.Bounds
        ' The rectangle is raised by 0.05 and its height is reduced by 0.05. For example, Y = 1
        ' and Height = 2 become Y = 0.95 and Height = RoundZero(1.95, 0.001). Math.Abs turns a
        ' negative height or width positive before rounding.
        FillBounds.Y -= 0.05!
        FillBounds.Height = SpecialFunctions.RoundZero(Math.Abs(FillBounds.Height - 0.05!), 0.001)
        FillBounds.Width = SpecialFunctions.RoundZero(Math.Abs(FillBounds.Width), 0.001)

        ' GDI+ measures the angle clockwise from the x-axis, so passing 360 - Angle makes
        ' FillS.Angle run counter-clockwise. The two colours given here are replaced by the blend
        ' assigned below.
        Dim l As New LinearGradientBrush(FillBounds, Color.Blue, Color.Yellow, 360.0! - FillS.Angle)
        ' The blend has Gradient.N + 2 entries for SetColorBlend to fill. InterpolationColors
        ' requires matching Colors and Positions lengths, with positions starting at 0 and ending
        ' at 1, or the assignment throws ArgumentException.
        Dim ColorBL As New ColorBlend(FillS.Gradient.N + 2)
        SetColorBlend(FillStyle, ColorBL, FillS)
        l.InterpolationColors = ColorBL
        ' The brush handed out is a clone, so disposing l afterwards does not affect FillBrush.
        FillBrush = CType(l.Clone, Brush)
        l.Dispose()

    End Sub

    ''' <summary>
    ''' Same steps as the overload above, but the blend is built without a FillStyle argument.
    ''' </summary>
    Public Sub CreateGradientBrush(ByRef FillS As LegendStructures.FillStructure, _
                                   ByRef FillBrush As Brush)

        Dim FillBounds As RectangleF = FillS.Bounds
        FillBounds.Y -= 0.05!
        FillBounds.Height = SpecialFunctions.RoundZero(Math.Abs(FillBounds.Height - 0.05!), 0.001)
        FillBounds.Width = SpecialFunctions.RoundZero(Math.Abs(FillBounds.Width), 0.001)

        Dim l As New LinearGradientBrush(FillBounds, Color.Blue, Color.Yellow, 360.0! - FillS.Angle)
        Dim ColorBL As New ColorBlend(FillS.Gradient.N + 2)
        SetColorBlend(ColorBL, FillS)
        l.InterpolationColors = ColorBL
        FillBrush = CType(l.Clone, Brush)
        l.Dispose()

    End Sub

    ''' <summary>
    ''' The caller's record changes only through the final assignment, either to the form's edited
    ''' copy or back to the snapshot taken before the dialog opened.
    ''' </summary>
    Public Sub EditBorderBoxPlot(ByVal Title As String, _
                                 ByVal btn As Button, _
                                 ByRef BorderBoxObj As LegendStructures.BorderBoxPlotType, _
                                 ByVal IDNum As Integer)

        ' The snapshot is cloned before the form sees anything, so a cancelled edit can restore
        ' the original values.
        Dim TempBorderBoxObj As LegendStructures.BorderBoxPlotType = CType(BorderBoxObj.Clone, LegendStructures.BorderBoxPlotType)

        Dim frm As ZENDEZO.BorderBoxFrm = AppHost.Forms.GetBorderBoxForm()
        With AppHost.Forms
            Dim borderBoxForm As Form = .GetBorderBoxForm()
            ImageFactory.SetFormIcon(borderBoxForm, False)
            .SetBorderBoxForm(CType(borderBoxForm, ZENDEZO.BorderBoxFrm))
        End With

        ' The caption is a StringTable prefix followed by the caller's Title.
        frm.Caption = StringTable.ReadString(78907) & Title
        ' The form edits its own clone, so changes made inside the dialog cannot leak into
        ' BorderBoxObj before the user's choice is known.
        frm.BorderBoxObj = CType(BorderBoxObj.Clone, LegendStructures.BorderBoxPlotType)
        frm.IDNum = IDNum
        Dim DResult As DialogResult = frm.ShowDialog()
        ' The form's Cancelled flag, not the DialogResult of ShowDialog, decides whether the edits
        ' are kept.
        If (frm.Cancelled = False) Then
            BorderBoxObj = CType(frm.BorderBoxObj.Clone, LegendStructures.BorderBoxPlotType)
        Else
            BorderBoxObj = CType(TempBorderBoxObj.Clone, LegendStructures.BorderBoxPlotType)
        End If

        ' The form is disposed once its BorderBoxObj has been cloned out, because the kept copy
        ' must not depend on the disposed form.
        frm.Dispose()
        frm = Nothing


    End Sub

End Module
End Namespace
