Namespace Reporting
Partial Module PanelLoader

    Partial Public Structure LayoutState

        Public Sub Push(ByVal width As Integer, ByVal height As Integer, ByVal indent As Integer, ByVal visible As Boolean)
            ColumnCount += 1
            ' Steps is indexed from 1. ColumnCount is also the highest index, and slot 0 stays
            ' unused.
            ReDim Preserve Steps(ColumnCount)
            With Steps(ColumnCount)
                .Span = width
                .Extent = height
                .Column3 = indent
                .IsVisible = visible
            End With
            ' IsCompact only turns on here. A later hidden step never turns it back off.
            If visible Then
                IsCompact = True
            End If
            RunningOffset = 0
            Margin = 0
            Padding = 0
            ' ButtonWidth takes width even when it is zero, while SetPosition2 ignores zero and
            ' keeps the old LabelWidth.
            ButtonWidth = width
            IsFirstRow = False
            IsStacked = False
            Activate()
            SetPosition2(width)
            SetGap(height)
            ' Mode is cleared after the width and gap are set, so the new column starts with no
            ' field kind.
            Mode = FieldKind.None
            ComputeDeltas(indent)
        End Sub

        Public Sub Push(ByVal width As Integer, ByVal height As Integer, ByVal indent As Integer)
            Push(width, height, indent, False)
        End Sub

        Public Sub Push(ByVal width As Integer, ByVal height As Integer, ByVal visible As Boolean)
            Push(width, height, 0, visible)
        End Sub

        Public Sub Push(ByVal width As Integer, ByVal height As Integer)
            Push(width, height, 0, False)
        End Sub

        Public Sub SetPositions(ByVal cursorTop As Integer, ByVal width As Integer, ByVal height As Integer)
            SetCursorTop(cursorTop)
            SetPosition2(width)
            SetGap(height)
        End Sub

        Public Sub SetBoundaries(ByVal width As Integer, ByVal height As Integer)
            SetPosition2(width)
            SetGap(height)
        End Sub

        Public Sub SetPosition2(ByVal value As Integer)
            ' Zero means keep the current width, so the width can never be set to zero through
            ' here.
            LabelWidth = If(value <> 0, value, LabelWidth)
        End Sub

        Public Sub ComputeDeltas(ByVal delta As Integer)
            ' Only the size of the value matters, and Math.Abs throws OverflowException for
            ' Integer.MinValue. An indent of 3 gives ExtraOne -4, ExtraTwo -5 and ExtraNine -1. An
            ' indent of 10 gives -14, -14 and -5.
            delta = -Math.Abs(delta)
            Select Case delta
                Case -1, 0
                    ExtraOne = delta
                    ExtraTwo = delta
                    ExtraNine = 0
                Case -3, -2
                    ExtraOne = delta - 1
                    ExtraTwo = delta - 2
                    ExtraNine = -1
                Case -4
                    ExtraOne = delta - 2
                    ExtraTwo = delta - 2
                    ExtraNine = -2
                Case -5
                    ExtraOne = delta - 2
                    ExtraTwo = delta - 2
                    ExtraNine = -3
                Case -7, -6
                    ExtraOne = delta - 3
                    ExtraTwo = delta - 3
                    ExtraNine = -4
                Case Else
                    ExtraOne = delta - 4
                    ExtraTwo = delta - 4
                    ExtraNine = -5
            End Select
            ExtraThree = delta
            ExtraFour = delta
            ExtraFive = delta
            ExtraSix = delta
            ExtraSeven = delta
            ExtraEight = delta
        End Sub

        Public Sub ShiftOffset()
            ' If LabelWidth is exactly 23, the result is zero, which SetPosition2 ignores, so the
            ' width stays 23.
            SetCursorTop(Padding + 23)
            SetPosition2(LabelWidth - 23)
        End Sub

        Public Sub Activate()
            IsWide = True
        End Sub

        Public Sub Deactivate()
            IsWide = False
            IsFirstRow = False
        End Sub

        ''' <summary>
        ''' This slot is separate from the snapshot slot, so the two can be saved and restored
        ''' independently.
        ''' </summary>
        Public Sub SaveState()
            Margin = RunningOffset
            PreviousKind = Mode
        End Sub

        Public Sub RestoreState()
            RunningOffset = Margin
            Mode = PreviousKind
            Select Case Mode
                Case FieldKind.Indented, FieldKind.Grouped
                    ' IsStacked is set here but never cleared. Only Push resets it.
                    IsStacked = True
            End Select
        End Sub

        Public Sub CaptureSnapshot(Optional ByVal includePosition As Boolean = True)
            Spacing = RunningOffset
            NextKind = Mode
            If includePosition Then
                SavePosition()
            End If
        End Sub

        Public Sub RestoreSnapshot(Optional ByVal includePosition As Boolean = True)
            RunningOffset = Spacing
            Mode = NextKind
            If includePosition Then
                RestorePosition()
            End If
        End Sub

        Public Sub SavePosition()
            GapWidth = LabelWidth
            HeightUnits = Padding
        End Sub

        Public Sub RestorePosition()
            LabelWidth = GapWidth
            Padding = HeightUnits
        End Sub

        Public Sub AddExtra(ByVal ParamArray values As Integer())
            ItemCount += 1
            ' Items is indexed from 1, like Steps.
            ReDim Preserve Items(ItemCount)
            Items(ItemCount).Indexes = values
        End Sub

    End Structure

End Module
End Namespace
