' Geometry, list-reordering, brush and form-state helpers for the reporting plots. ClipSegment
' trims a segment to an axis-aligned box by calling IntersectLines once for each of the box's four
' edges, and returns zero, one or two crossing points through ByRef arguments. The two
' ShiftSelected routines move the selected rows of a ListBoxNC and swap entries of a caller-owned
' SortedArray in step, then rebuild the list from text keyed by that array. CreateFillBrush and
' CreateFillBrushWithOpacity choose a solid or gradient brush from a FillStructure. The remaining
' routines copy check-box states into controls and integer flags, several of them sharing a 0 to 3
' code where 1 means the first box, 2 the second and 3 both.
Imports RenlevoControls

Namespace Reporting
Partial Module PlotRenderer3

    ''' <summary>
    ''' ReDim without Preserve replaces the caller's array with a fresh one of Max + 1 elements, so
    ''' earlier entries are dropped before ResetLabels runs on each; a Max of -1 yields an empty
    ''' array and the loop is skipped.
    ''' </summary>
    Public Sub ResetAxisParams(ByVal Max As Integer, ByRef AxisParms() As LegendStructures.AxisParmsType)
        ReDim AxisParms(0 To Max)

        Dim I As Integer
        For I = 0 To Max
            AxisParms(I).ResetLabels()
        Next I

    End Sub

    ''' <summary>
    ''' Flips 0 to 1 and 1 to 0; any other value is left as it is.
    ''' </summary>
    Public Sub ToggleBinaryValue(ByRef i As Integer)

        If i = 0 Then
            i = 1
        ElseIf i = 1 Then
            i = 0
        End If

    End Sub

    ''' <summary>
    ''' Clips segment (X1,Y1)-(X2,Y2) to the box spanned by X3..X4 and Y3..Y4, returning the kept
    ''' part in (XIntr,YIntr)-(XIntr2,YIntr2) with OnFlag 1, or OnFlag 0 when no part is kept. The
    ''' outputs are Integer, so Double crossing points from IntersectLines are rounded on
    ''' assignment. The four cases below are chosen by which endpoints lie inside the box.
    ''' </summary>
    Public Sub ClipSegment(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, _
                                ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer, _
                                ByRef OnFlag As Integer, ByRef XIntr As Integer, ByRef YIntr As Integer, _
                                    ByRef XIntr2 As Integer, ByRef YIntr2 As Integer)

        Dim IntrFlag(0 To 4) As Integer, xi(0 To 4) As Double, yi(0 To 4) As Double
        Dim XMin3 As Integer, XMax3 As Integer
        Dim YMin3 As Integer, YMax3 As Integer
        Dim Line1onFlag As Boolean, Line2onFlag As Boolean

        ' For each axis, the two SpecialFunctions results act as the lower and upper bounds of the
        ' clip box in every containment test below.
        XMin3 = SpecialFunctions.CountCombinations(X3, X4)
        XMax3 = SpecialFunctions.Add(X3, X4)

        YMin3 = SpecialFunctions.CountCombinations(Y3, Y4)
        YMax3 = SpecialFunctions.Add(Y3, Y4)
        ' Each comparison becomes True (-1) or False (0) when multiplied, so the product is
        ' nonzero only when all four hold: four Trues give 1, any False gives 0, and that number
        ' is turned back into a Boolean.
        Line1onFlag = (XMin3 <= X1) * (X1 <= XMax3) * (YMin3 <= Y1) * (Y1 <= YMax3)
        Line2onFlag = (XMin3 <= X2) * (X2 <= XMax3) * (YMin3 <= Y2) * (Y2 <= YMax3)

        ' Both endpoints are inside, so the whole segment is kept unchanged.
        If Line1onFlag And Line2onFlag Then
            XIntr = X1
            XIntr2 = X2
            YIntr = Y1
            YIntr2 = Y2
            OnFlag = 1
            Exit Sub
        End If

        ' Both endpoints are outside, so the segment is kept only if exactly two of the four edge
        ' tests report a hit; the first two hits, in edge order, become the two ends.
        If Line1onFlag = 0 And Line2onFlag = 0 Then

            Dim Count As Integer, I As Integer

            Count = 0
            ' Edges in order: 1 is the vertical side at X3, 2 the vertical side at X4, 3 the
            ' horizontal side at Y3 and 4 the horizontal side at Y4.
            For I = 1 To 4
                Select Case I
                    Case Is = 1
                        IntersectLines(X1, Y1, X2, Y2, X3, Y3, X3, Y4, IntrFlag(I), xi(I), yi(I))
                    Case Is = 2
                        IntersectLines(X1, Y1, X2, Y2, X4, Y3, X4, Y4, IntrFlag(I), xi(I), yi(I))
                    Case Is = 3
                        IntersectLines(X1, Y1, X2, Y2, X3, Y3, X4, Y3, IntrFlag(I), xi(I), yi(I))
                    Case Is = 4
                        IntersectLines(X1, Y1, X2, Y2, X3, Y4, X4, Y4, IntrFlag(I), xi(I), yi(I))
                End Select
                If IntrFlag(I) = 1 Then
                    Count = Count + 1
                    Select Case Count
                        Case Is = 1
                            XIntr = xi(I)
                            YIntr = yi(I)
                        Case Is = 2
                            XIntr2 = xi(I)
                            YIntr2 = yi(I)
                    End Select
                End If

            Next I

            ' Zero or one hit gives OnFlag 0, and three or four hits also give 0, since only a
            ' count of exactly two is accepted.
            If Count = 2 Then
                OnFlag = 1
            Else
                OnFlag = 0
            End If
            Exit Sub
        End If

        ' Operator precedence reads this as Line1onFlag And (Line2onFlag = 0): the first end is
        ' inside and kept, and the exit point is searched for.
        If Line1onFlag And Line2onFlag = 0 Then

            XIntr = X1
            YIntr = Y1

            Dim I As Integer

            For I = 1 To 4
                Select Case I
                    Case Is = 1
                        IntersectLines(X1, Y1, X2, Y2, X3, Y3, X3, Y4, IntrFlag(I), xi(I), yi(I))
                    Case Is = 2
                        IntersectLines(X1, Y1, X2, Y2, X4, Y3, X4, Y4, IntrFlag(I), xi(I), yi(I))
                    Case Is = 3
                        IntersectLines(X1, Y1, X2, Y2, X3, Y3, X4, Y3, IntrFlag(I), xi(I), yi(I))
                    Case Is = 4
                        IntersectLines(X1, Y1, X2, Y2, X3, Y4, X4, Y4, IntrFlag(I), xi(I), yi(I))
                End Select
                If IntrFlag(I) = 1 Then
                    XIntr2 = xi(I)
                    YIntr2 = yi(I)
                    ' A hit equal to the inside endpoint, as when it sits on an edge, is not taken
                    ' as the exit, so the search moves on to the next edge. If no other hit turns
                    ' up, XIntr2 and YIntr2 keep the last value written, possibly the value the
                    ' caller passed in.
                    If XIntr2 <> X1 Or YIntr2 <> Y1 Then Exit For
                End If
            Next I
            ' OnFlag is 1 in this branch whether or not an exit point was found.
            OnFlag = 1

            Exit Sub

        End If

        ' Mirror of the previous case: the second end is inside and kept, and the entry point is
        ' searched for along the four edges.
        If Line1onFlag = 0 And Line2onFlag Then

            XIntr2 = X2
            YIntr2 = Y2
            Dim I As Integer
            For I = 1 To 4
                Select Case I
                    Case Is = 1
                        IntersectLines(X1, Y1, X2, Y2, X3, Y3, X3, Y4, IntrFlag(I), xi(I), yi(I))
                    Case Is = 2
                        IntersectLines(X1, Y1, X2, Y2, X4, Y3, X4, Y4, IntrFlag(I), xi(I), yi(I))
                    Case Is = 3
                        IntersectLines(X1, Y1, X2, Y2, X3, Y3, X4, Y3, IntrFlag(I), xi(I), yi(I))
                    Case Is = 4
                        IntersectLines(X1, Y1, X2, Y2, X3, Y4, X4, Y4, IntrFlag(I), xi(I), yi(I))
                End Select
                If IntrFlag(I) = 1 Then
                    XIntr = xi(I)
                    YIntr = yi(I)
                    ' As above, a hit equal to the kept endpoint does not end the search.
                    If XIntr <> X2 Or YIntr <> Y2 Then Exit For
                End If
            Next I
            OnFlag = 1

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Intersects segment (X1,Y1)-(X2,Y2) with segment (X3,Y3)-(X4,Y4) by writing each as A*x + B*y
    ''' = C and solving the pair with Cramer's rule. FoundIntrFlag is 1 only when the crossing point
    ''' lies within both segments' bounds.
    ''' </summary>
    Public Sub IntersectLines(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, _
                           ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer, _
                           ByRef FoundIntrFlag As Integer, ByRef XIntr As Double, ByRef YIntr As Double)

        Dim M1 As Double, C1 As Double, M2 As Double, C2 As Double
        Dim XTemp1 As Double, YTemp1 As Double

        M1 = Y2 - Y1
        C1 = X1 - X2
        XTemp1 = M1 * X1 + C1 * Y1

        M2 = Y4 - Y3
        C2 = X3 - X4
        YTemp1 = M2 * X3 + C2 * Y3

        Dim Det As Double

        ' Det is zero for parallel or collinear lines, which return (0,0) with the flag cleared.
        ' Example: (0,0)-(10,10) and (0,10)-(10,0) give M1 = 10, C1 = -10, XTemp1 = 0, M2 = -10,
        ' C2 = -10, YTemp1 = -100 and Det = -200, so XIntr = -1000 / -200 = 5 and YIntr = -1000 /
        ' -200 = 5.
        Det = M1 * C2 - M2 * C1
        If Det = 0 Then
            FoundIntrFlag = 0
            XIntr = 0
            YIntr = 0
        Else
            FoundIntrFlag = 1
            XIntr = (C2 * XTemp1 - C1 * YTemp1) / Det
            YIntr = (M1 * YTemp1 - M2 * XTemp1) / Det

            ' The crossing of the infinite lines is rejected if it falls outside either segment's
            ' range on either axis, using the SpecialFunctions results as lower and upper bounds;
            ' the comparisons are exact, with no tolerance.
            If SpecialFunctions.CountCombinations(X1, X2) > XIntr Then FoundIntrFlag = 0
            If XIntr > SpecialFunctions.Add(X1, X2) Then FoundIntrFlag = 0
            If SpecialFunctions.CountCombinations(Y1, Y2) > YIntr Then FoundIntrFlag = 0
            If YIntr > SpecialFunctions.Add(Y1, Y2) Then FoundIntrFlag = 0

            If SpecialFunctions.CountCombinations(X3, X4) > XIntr Then FoundIntrFlag = 0
            If XIntr > SpecialFunctions.Add(X3, X4) Then FoundIntrFlag = 0
            If SpecialFunctions.CountCombinations(Y3, Y4) > YIntr Then FoundIntrFlag = 0
            If YIntr > SpecialFunctions.Add(Y3, Y4) Then FoundIntrFlag = 0
        End If

    End Sub

    ''' <summary>
    ''' SortedArray maps each list row to an index into the values table, and it must hold a
    ''' permutation of 0..MaxIndx for the rebuild to put every text back. MovedFlag reports whether
    ''' the list was rebuilt.
    ''' </summary>
    Public Sub ShiftSelectedItems(ByVal MoveType As Integer, ByVal MaxIndx As Integer, ByRef SortedArray() As Integer, ByRef MyList As ListBoxNC, ByRef MovedFlag As Boolean)

        ' Inputs:
        '   MoveType: Move 0=Previous, 1=Next, 2=First, 3=Last
        '   MaxIndx: The max Indx of the current listbox.
        ' Outputs
        '   SortedArray: The resorted array which is sorted so that the values array is sorted.
        ' *** Any changes to this subroutine should also be made in ShiftSelectedIndexed

        MovedFlag = False

        Dim Indx As Integer, I As Integer, Values(0 To MaxIndx) As String

        ' Keys each row's text by its sorted index, so the rows can be re-added in the new order
        ' after SortedArray is permuted.
        For I = 0 To MaxIndx
            Values(SortedArray(I)) = MyList.Items(I).ToString
        Next

        ' Holds one entry per row, 1 when that row is selected; these flags are swapped alongside
        ' SortedArray so the selection follows the moved items.
        Dim TempYesArray(0 To MaxIndx) As Integer

        For I = 0 To MaxIndx
            If MyList.GetSelected(I) = True Then TempYesArray(I) = 1
        Next I

        Select Case MoveType
            Case Is = 0  ' Move previous
                ' Nothing moves if the top row is selected, even when other selected rows could
                ' move: with rows 0 and 3 selected the list stays as it is and MovedFlag stays
                ' False.
                If TempYesArray(0) = 0 Then
                    ' Scanning downward moves each selected row up one place, and because the
                    ' flags move too, a block stays together: flags 0,0,1,1,0 become 0,1,0,1,0 at
                    ' Indx 2 and 0,1,1,0,0 at Indx 3.
                    For Indx = 1 To MaxIndx
                        If TempYesArray(Indx) = 1 Then
                            SpecialFunctions.Swap(SortedArray(Indx), SortedArray(Indx - 1))
                            SpecialFunctions.Swap(TempYesArray(Indx), TempYesArray(Indx - 1))
                        End If
                    Next Indx

                    ' Clearing the items also drops the selection, so it is reapplied from
                    ' TempYesArray afterwards.
                    MyList.Items.Clear()
                    For Indx = 0 To MaxIndx
                        MyList.Items.Add(Values(SortedArray(Indx)))
                    Next Indx

                    For Indx = 0 To MaxIndx
                        If TempYesArray(Indx) = 1 Then
                            MyList.SetSelected(Indx, True)
                          Else
                            MyList.SetSelected(Indx, False)
                        End If
                    Next Indx
                    MovedFlag = True
                End If

            Case Is = 1  ' Move next
                ' Mirror of move previous: blocked when the last row is selected, and scanned from
                ' the bottom up so each selected row moves down one place.
                If TempYesArray(MaxIndx) = 0 Then
                    For Indx = MaxIndx - 1 To 0 Step -1
                        If TempYesArray(Indx) = 1 Then
                            SpecialFunctions.Swap(SortedArray(Indx), SortedArray(Indx + 1))
                            SpecialFunctions.Swap(TempYesArray(Indx), TempYesArray(Indx + 1))
                        End If
                    Next Indx

                    MyList.Items.Clear()
                    For Indx = 0 To MaxIndx
                        MyList.Items.Add(Values(SortedArray(Indx)))
                    Next Indx

                    For Indx = 0 To MaxIndx
                        If TempYesArray(Indx) = 1 Then
                            MyList.SetSelected(Indx, True)
                          Else
                            MyList.SetSelected(Indx, False)
                        End If
                    Next Indx
                    MovedFlag = True
                End If

            Case Is = 2  ' First
                ' The IndexOf check stops an endless Do loop when no row is selected, since row 0
                ' would then never become selected.
                If TempYesArray(0) = 0 And Array.IndexOf(TempYesArray, 1) >= 0 Then
                    ' Repeats the one-step move until the first selected row reaches the top,
                    ' keeping the gaps between selected rows: flags 0,0,1,0,1 become 0,1,0,1,0
                    ' after one pass and 1,0,1,0,0 after the second.
                    Do While TempYesArray(0) = 0
                        For Indx = 1 To MaxIndx
                            If TempYesArray(Indx) = 1 Then
                                SpecialFunctions.Swap(SortedArray(Indx), SortedArray(Indx - 1))
                                SpecialFunctions.Swap(TempYesArray(Indx), TempYesArray(Indx - 1))
                            End If
                        Next Indx
                    Loop

                    MyList.Items.Clear()
                    For Indx = 0 To MaxIndx
                        MyList.Items.Add(Values(SortedArray(Indx)))
                    Next Indx

                    For Indx = 0 To MaxIndx
                        If TempYesArray(Indx) = 1 Then
                            MyList.SetSelected(Indx, True)
                          Else
                            MyList.SetSelected(Indx, False)
                        End If
                    Next Indx
                    MovedFlag = True
                End If

            Case Is = 3  ' Last
                ' Works like First but toward the bottom: passes repeat until the last row is
                ' selected, with the same guard against an empty selection.
                If TempYesArray(MaxIndx) = 0 And Array.IndexOf(TempYesArray, 1) >= 0 Then
                    Do While TempYesArray(MaxIndx) = 0
                        For Indx = MaxIndx - 1 To 0 Step -1
                            If TempYesArray(Indx) = 1 Then
                                SpecialFunctions.Swap(SortedArray(Indx), SortedArray(Indx + 1))
                                SpecialFunctions.Swap(TempYesArray(Indx), TempYesArray(Indx + 1))
                            End If
                        Next Indx
                    Loop

                    MyList.Items.Clear()
                    For Indx = 0 To MaxIndx
                        MyList.Items.Add(Values(SortedArray(Indx)))
                    Next Indx

                    For Indx = 0 To MaxIndx
                        If TempYesArray(Indx) = 1 Then
                            MyList.SetSelected(Indx, True)
                          Else
                            MyList.SetSelected(Indx, False)
                        End If
                    Next Indx
                    MovedFlag = True
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Uses the same algorithm as ShiftSelectedItems, except that the values table is sized by
    ''' CurrIndx. The SortedArray entries for the listed rows may therefore point anywhere in
    ''' 0..CurrIndx, and table slots for indices not listed stay Nothing and are not read.
    ''' </summary>
    Public Sub ShiftSelectedIndexed(ByVal MoveType As Integer, ByVal CurrIndx As Integer, ByVal MaxIndx As Integer, ByRef SortedArray() As Integer, ByRef MyList As ListBoxNC, ByRef MovedFlag As Boolean)

        ' Inputs:
        '   MoveType: Move 0=Previous, 1=Next, 2=First, 3=Last
        '   CurrIndx: The max Indx of the values array.
        '   MaxIndx: The max Indx of the current listbox.
        ' Outputs
        '   SortedArray: The resorted array which is sorted so that the values array is sorted.
        ' *** Any changes to this subroutine should also be made in ShiftSelectedItems

        MovedFlag = False

        Dim Indx As Integer, I As Integer, Values(0 To CurrIndx) As String

        For I = 0 To MaxIndx
            Values(SortedArray(I)) = MyList.Items(I).ToString
        Next

        Dim TempYesArray(0 To MaxIndx) As Integer

        For I = 0 To MaxIndx
            If MyList.GetSelected(I) = True Then TempYesArray(I) = 1
        Next I

        Select Case MoveType
            Case Is = 0  ' Move previous
                If TempYesArray(0) = 0 Then
                    For Indx = 1 To MaxIndx
                        If TempYesArray(Indx) = 1 Then
                            SpecialFunctions.Swap(SortedArray(Indx), SortedArray(Indx - 1))
                            SpecialFunctions.Swap(TempYesArray(Indx), TempYesArray(Indx - 1))
                        End If
                    Next Indx

                    MyList.Items.Clear()
                    For Indx = 0 To MaxIndx
                        MyList.Items.Add(Values(SortedArray(Indx)))
                    Next Indx

                    For Indx = 0 To MaxIndx
                        If TempYesArray(Indx) = 1 Then
                            MyList.SetSelected(Indx, True)
                          Else
                            MyList.SetSelected(Indx, False)
                        End If
                    Next Indx
                    MovedFlag = True
                End If

            Case Is = 1  ' Move next
                If TempYesArray(MaxIndx) = 0 Then
                    For Indx = MaxIndx - 1 To 0 Step -1
                        If TempYesArray(Indx) = 1 Then
                            SpecialFunctions.Swap(SortedArray(Indx), SortedArray(Indx + 1))
                            SpecialFunctions.Swap(TempYesArray(Indx), TempYesArray(Indx + 1))
                        End If
                    Next Indx

                    MyList.Items.Clear()
                    For Indx = 0 To MaxIndx
                        MyList.Items.Add(Values(SortedArray(Indx)))
                    Next Indx

                    For Indx = 0 To MaxIndx
                        If TempYesArray(Indx) = 1 Then
                            MyList.SetSelected(Indx, True)
                          Else
                            MyList.SetSelected(Indx, False)
                        End If
                    Next Indx
                    MovedFlag = True
                End If

            Case Is = 2  ' First
                ' The empty-selection guard is needed here too, since otherwise the Do loop would
                ' never end.
                If TempYesArray(0) = 0 And Array.IndexOf(TempYesArray, 1) >= 0 Then
                    Do While TempYesArray(0) = 0
                        For Indx = 1 To MaxIndx
                            If TempYesArray(Indx) = 1 Then
                                SpecialFunctions.Swap(SortedArray(Indx), SortedArray(Indx - 1))
                                SpecialFunctions.Swap(TempYesArray(Indx), TempYesArray(Indx - 1))
                            End If
                        Next Indx
                    Loop

                    MyList.Items.Clear()
                    For Indx = 0 To MaxIndx
                        MyList.Items.Add(Values(SortedArray(Indx)))
                    Next Indx

                    For Indx = 0 To MaxIndx
                        If TempYesArray(Indx) = 1 Then
                            MyList.SetSelected(Indx, True)
                          Else
                            MyList.SetSelected(Indx, False)
                        End If
                    Next Indx
                    MovedFlag = True
                End If

            Case Is = 3  ' Last
                If TempYesArray(MaxIndx) = 0 And Array.IndexOf(TempYesArray, 1) >= 0 Then
                    Do While TempYesArray(MaxIndx) = 0
                        For Indx = MaxIndx - 1 To 0 Step -1
                            If TempYesArray(Indx) = 1 Then
                                SpecialFunctions.Swap(SortedArray(Indx), SortedArray(Indx + 1))
                                SpecialFunctions.Swap(TempYesArray(Indx), TempYesArray(Indx + 1))
                            End If
                        Next Indx
                    Loop

                    MyList.Items.Clear()
                    For Indx = 0 To MaxIndx
                        MyList.Items.Add(Values(SortedArray(Indx)))
                    Next Indx

                    For Indx = 0 To MaxIndx
                        If TempYesArray(Indx) = 1 Then
                            MyList.SetSelected(Indx, True)
                          Else
                            MyList.SetSelected(Indx, False)
                        End If
                    Next Indx
                    MovedFlag = True
                End If
        End Select


    End Sub

    ''' <summary>
    ''' C is enabled when either flag is nonzero, and each check box is checked for any nonzero flag
    ''' value, not only 1.
    ''' </summary>
    Public Sub SyncCheckBoxesWithFlags(ByRef ckFlag1 As CheckBox, ByRef ckFlag2 As CheckBox, ByRef C As Control, ByRef Flag1 As Integer, ByRef Flag2 As Integer)

        If Flag1 = 0 And Flag2 = 0 Then C.Enabled = False Else C.Enabled = True

        If Flag1 = 0 Then ckFlag1.Checked = False Else ckFlag1.Checked = True
        If Flag2 = 0 Then ckFlag2.Checked = False Else ckFlag2.Checked = True

    End Sub

    ''' <summary>
    ''' Decodes the shared 0 to 3 state: 1 checks the first box, 2 the second, 3 both, and 0 neither
    ''' while disabling c. Any other value leaves all three controls unchanged, and
    ''' SetStateFromCheckBoxes produces this code.
    ''' </summary>
    Public Sub SetCheckBoxesFromState(ByRef ckFlag1 As CheckBox, ByRef ckFlag2 As CheckBox, ByRef c As Control, ByRef Flag As Integer)

        Select Case Flag
            Case Is = 0
                ckFlag1.Checked = False
                ckFlag2.Checked = False
                c.Enabled = False
            Case Is = 1
                ckFlag1.Checked = True
                ckFlag2.Checked = False
                c.Enabled = True
            Case Is = 2
                ckFlag1.Checked = False
                ckFlag2.Checked = True
                c.Enabled = True
            Case Is = 3
                ckFlag1.Checked = True
                ckFlag2.Checked = True
                c.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' Both the control and the check box follow Flag, with any nonzero value treated as on; the
    ''' check box is written, not read.
    ''' </summary>
    Public Sub SetControlFromCheckBox(ByRef ckFlag As CheckBox, ByRef c As Control, ByRef Flag As Integer)

        If Flag = 0 Then
            c.Enabled = False
            ckFlag.Checked = False
          Else
            c.Enabled = True
            ckFlag.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' For color-bar fills, Alpha and Pallet are ignored; for other fills, BrushType and
    ''' GradientType choose the brush. Color.FromArgb throws when Alpha is outside 0 to 255.
    ''' </summary>
    Public Sub CreateFillBrush(ByVal Alpha As Integer, ByVal Pallet As Integer, ByRef Fill As LegendStructures.FillStructure, ByRef MyBrush As Brush)

        '  Return a brush based on the fill structure.

        If Fill.IsColorBar Then
            Select Case Fill.BrushType
                Case Is = 1
                    MyBrush = New SolidBrush(Fill.SolidColor)
                Case Is = 2
                    Dim TempAngle As Single
                    TempAngle = Fill.Angle
                    ' Fill is passed ByRef, so the angle is saved and put back, leaving the
                    ' caller's structure as it was once the gradient is built.
                    Fill.Angle = 0    ' Set angle to 0 for color bars so horizontal gradient
                    CreateGradientBrush(Fill, MyBrush)
                    Fill.Angle = TempAngle
                ' A color-bar fill of type 0, or of any type not listed, leaves MyBrush as the
                ' caller passed it.
                Case Is = 0
            End Select
            Exit Sub
        End If


        Select Case Fill.BrushType
            Case Is = 1
                MyBrush = New SolidBrush(Color.FromArgb(Alpha, Fill.SolidColor))
            Case Is = 2
                ' GradientType 0 uses the Alpha-only overload, and every other gradient type also
                ' passes Pallet.
                Select Case Fill.GradientType
                    Case Is = 0
                        CreateGradientBrush(Alpha, Fill, MyBrush)
                    Case Else
                        CreateGradientBrush(Alpha, Pallet, Fill, MyBrush)
                End Select
            ' Brush types not listed get a fully transparent brush (alpha 0), so on this path the
            ' caller always receives a brush.
            Case Else
                MyBrush = New SolidBrush(Color.FromArgb(0, Color.Blue))
        End Select

    End Sub

    ''' <summary>
    ''' Uses the same dispatch as CreateFillBrush, but for non-color-bar fills the alpha comes from
    ''' Trans, a percentage. Alpha is used only as the second argument of the three-value gradient
    ''' overload.
    ''' </summary>
    Public Sub CreateFillBrushWithOpacity(ByVal Alpha As Integer, ByRef Fill As LegendStructures.FillStructure, ByVal Trans As Integer, ByRef MyBrush As Brush)

        '  Return a brush based on the fill structure.

        Dim Transparency As Integer

        ' Maps Trans 0..100 to alpha 255..0, rounded to Integer: Trans 40 gives 255 - 102 = 153.
        ' Values outside 0 to 100 give an alpha that Color.FromArgb rejects.
        Transparency = 255 - Trans * 2.55

        If Fill.IsColorBar Then
            Select Case Fill.BrushType
                Case Is = 1
                    MyBrush = New SolidBrush(Fill.SolidColor)
                Case Is = 2
                    Dim TempAngle As Single
                    TempAngle = Fill.Angle
                    Fill.Angle = 0    ' Set angle to 0 for color bars so horizontal gradient
                    CreateGradientBrush(Fill, MyBrush)
                    Fill.Angle = TempAngle
                ' As in CreateFillBrush, other color-bar brush types leave MyBrush unchanged.
                Case Is = 0
            End Select
            Exit Sub
        End If

        Select Case Fill.BrushType
            Case Is = 1
                MyBrush = New SolidBrush(Color.FromArgb(Transparency, Fill.SolidColor))
            Case Is = 2
                Select Case Fill.GradientType
                    Case Is = 0
                        CreateGradientBrush(Transparency, Fill, MyBrush)
                    Case Else
                        CreateGradientBrush(Transparency, Alpha, Fill, MyBrush)
                End Select
            Case Else
                MyBrush = New SolidBrush(Color.FromArgb(0, Color.Green))
        End Select

    End Sub

    ''' <summary>
    ''' Returns p moved up and to the left by the same offset on both axes, with the offset chosen
    ''' from CircleSize.
    ''' </summary>
    Public Function GetOffsetPoint(ByVal CircleSize As Integer, ByVal p As Point) As Point

        Dim offset As Integer

        Select Case CircleSize
            ' Small sizes use a fixed table: 0 to 2 give 0, 3 and 4 give 1, 5 and 6 give 2, and 7
            ' and 8 give 3.
            Case Is = 0, 1, 2 : offset = 0
            Case Is = 3, 4 : offset = 1
            Case Is = 5, 6 : offset = 2
            Case Is = 7, 8 : offset = 3
            Case Else
                ' Larger sizes use the formulas, which continue the table's pattern: for 10 the
                ' first gives Fix(5) - 1 = 4, and for 11 the second gives Fix(5) = 5.
                If SpecialFunctions.IsEven(CircleSize) Then offset = Fix(CircleSize / 2) - 1 Else offset = Fix((CircleSize - 1) / 2)
        End Select

        Return New Point(p.X - offset, p.Y - offset)

    End Function

    ''' <summary>
    ''' When both boxes are checked, one is unchecked according to RadioUpFlag: 0 keeps up
    ''' (FoundStatus 1), and any other value keeps down (FoundStatus 2). Otherwise FoundStatus is 1
    ''' for up only, 2 for down only and 0 for neither, and 3 is never returned here.
    ''' </summary>
    Public Sub SetStateWithDirection(ByVal RadioUpFlag As Integer, ByRef ckUp As CheckBox, ByRef ckDown As CheckBox, ByRef MovePositionControl As Control, ByRef FoundStatus As Integer)

        ' This runs before any box is unchecked, and since one box always stays checked in the
        ' both-checked case, the control remains enabled afterwards.
        If ckUp.Checked = True Or ckDown.Checked = True Then MovePositionControl.Enabled = True Else MovePositionControl.Enabled = False

        If ckUp.Checked = True Then
            If ckDown.Checked = True Then
                If RadioUpFlag = 0 Then
                    ' The box is disabled while its Checked value changes and is then enabled
                    ' again.
                    ckDown.Enabled = False
                    ckDown.Checked = False
                    ckDown.Enabled = True
                    FoundStatus = 1
                    Exit Sub
                Else
                    ckUp.Enabled = False
                    ckUp.Checked = False
                    ckUp.Enabled = True
                    FoundStatus = 2
                End If
            Else
                FoundStatus = 1
            End If
        Else
            If ckDown.Checked = True Then
                FoundStatus = 2
            Else
                FoundStatus = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Encodes the two boxes in the shared 0 to 3 code (up 1, down 2, both 3) and enables the
    ''' shared control when either is checked; SetCheckBoxesFromState reverses this.
    ''' </summary>
    Public Sub SetStateFromCheckBoxes(ByRef ckUp As CheckBox, ByRef ckDown As CheckBox, ByRef MovePositionControl As Control, ByRef FoundStatus As Integer)

        If ckUp.Checked = True Or ckDown.Checked = True Then MovePositionControl.Enabled = True Else MovePositionControl.Enabled = False

        If ckUp.Checked = True Then
            If ckDown.Checked = True Then
                FoundStatus = 3
            Else
                FoundStatus = 1
            End If
        Else
            If ckDown.Checked = True Then
                FoundStatus = 2
            Else
                FoundStatus = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes each box as a separate 0 or 1 flag instead of the combined code.
    ''' </summary>
    Public Sub SetFlagsFromCheckBoxes(ByRef ckUp As CheckBox, ByRef ckDown As CheckBox, ByRef MovePositionControl As Control, ByRef RadioUp As Integer, ByRef RadioDown As Integer)

        If ckUp.Checked = True Or ckDown.Checked = True Then MovePositionControl.Enabled = True Else MovePositionControl.Enabled = False

        If ckUp.Checked = True Then RadioUp = 1 Else RadioUp = 0
        If ckDown.Checked = True Then RadioDown = 1 Else RadioDown = 0

    End Sub

    ''' <summary>
    ''' Each box drives only its own control and flag, and there is no shared control here.
    ''' </summary>
    Public Sub SetPairedControls(ByRef ckUp As CheckBox, ByRef ckDown As CheckBox, ByRef MovePositionControlUp As Control, ByRef MovePositionControlDown As Control, ByRef RadioUp As Integer, ByRef RadioDown As Integer)

        If ckUp.Checked = True Then
            MovePositionControlUp.Enabled = True
            RadioUp = 1
        Else
            RadioUp = 0
            MovePositionControlUp.Enabled = False
        End If

        If ckDown.Checked = True Then
            MovePositionControlDown.Enabled = True
            RadioDown = 1
        Else
            RadioDown = 0
            MovePositionControlDown.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Works like SetPairedControls, plus a shared control that is enabled when either box is
    ''' checked.
    ''' </summary>
    Public Sub SetTripleControls(ByRef ckUp As CheckBox, ByRef ckDown As CheckBox, ByRef MovePositionControlUp As Control, ByRef MovePositionControlDown As Control, ByRef MovePositionControl As Control, ByRef RadioUp As Integer, ByRef RadioDown As Integer)

        If ckUp.Checked = True Or ckDown.Checked = True Then MovePositionControl.Enabled = True Else MovePositionControl.Enabled = False

        If ckUp.Checked = True Then
            MovePositionControlUp.Enabled = True
            RadioUp = 1
        Else
            RadioUp = 0
            MovePositionControlUp.Enabled = False
        End If

        If ckDown.Checked = True Then
            MovePositionControlDown.Enabled = True
            RadioDown = 1
        Else
            RadioDown = 0
            MovePositionControlDown.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The shared control is enabled if any of the four boxes is checked. RadioUp holds the up/down
    ''' pair and RadioDown the left/right pair, each in the 0 to 3 code: with left and right both
    ''' checked, RadioDown = 3.
    ''' </summary>
    Public Sub SetQuadCheckBoxes(ByRef ckUp As CheckBox, ByRef ckDown As CheckBox, ByRef ckLeft As CheckBox, ByRef ckRight As CheckBox, ByRef MovePositionControl As Control, ByRef RadioUp As Integer, ByRef RadioDown As Integer)

        If ckUp.Checked = True Or ckDown.Checked = True Or ckLeft.Checked = True Or ckRight.Checked = True Then
            MovePositionControl.Enabled = True
        Else
            MovePositionControl.Enabled = False
        End If

        If ckUp.Checked = True Then
            If ckDown.Checked = True Then
                RadioUp = 3
            Else
                RadioUp = 1
            End If
        ElseIf ckDown.Checked = True Then
            RadioUp = 2
        Else
            RadioUp = 0
        End If

        If ckLeft.Checked = True Then
            If ckRight.Checked = True Then
                RadioDown = 3
            Else
                RadioDown = 1
            End If
        ElseIf ckRight.Checked = True Then
            RadioDown = 2
        Else
            RadioDown = 0
        End If

    End Sub

    ''' <summary>
    ''' Copies the box state to both controls' Enabled properties and to flag1 as 1 or 0.
    ''' </summary>
    Public Sub SetDualControlsEnabled(ByRef ckYesNo As CheckBox, ByRef C1 As Control, ByRef C2 As Control, ByRef flag1 As Integer)

        If ckYesNo.Checked = True Then
            C1.Enabled = True
            C2.Enabled = True
            flag1 = 1
          Else
            C1.Enabled = False
            C2.Enabled = False
            flag1 = 0
        End If

    End Sub

    ''' <summary>
    ''' Three-control form of SetDualControlsEnabled.
    ''' </summary>
    Public Sub SetThreeControlsEnabled(ByRef ckYesNo As CheckBox, ByRef C1 As Control, ByRef C2 As Control, ByRef C3 As Control, ByRef flag1 As Integer)

        If ckYesNo.Checked = True Then
            C1.Enabled = True
            C2.Enabled = True
            C3.Enabled = True
            flag1 = 1
          Else
            C1.Enabled = False
            C2.Enabled = False
            C3.Enabled = False
            flag1 = 0
        End If

    End Sub

    ''' <summary>
    ''' Works like SetThreeControlsEnabled but sets Visible instead of Enabled.
    ''' </summary>
    Public Sub SetThreeControlsVisible(ByRef ckYesNo As CheckBox, ByRef C1 As Control, ByRef C2 As Control, ByRef C3 As Control, ByRef flag1 As Integer)

        If ckYesNo.Checked = True Then
            C1.Visible = True
            C2.Visible = True
            C3.Visible = True
            flag1 = 1
          Else
            C1.Visible = False
            C2.Visible = False
            C3.Visible = False
            flag1 = 0
        End If

    End Sub

    ''' <summary>
    ''' Four-control form of the same pattern.
    ''' </summary>
    Public Sub SetFourControlsEnabled(ByRef ckYesNo As CheckBox, ByRef C1 As Control, ByRef C2 As Control, ByRef C3 As Control, ByRef C4 As Control, ByRef flag1 As Integer)

        If ckYesNo.Checked = True Then
            C1.Enabled = True
            C2.Enabled = True
            C3.Enabled = True
            C4.Enabled = True
            flag1 = 1
          Else
            C1.Enabled = False
            C2.Enabled = False
            C3.Enabled = False
            C4.Enabled = False
            flag1 = 0
        End If

    End Sub

End Module
End Namespace
