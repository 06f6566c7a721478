' Produces an independent copy of a legend structure and sizes its margin arrays. Clone copies
' scalar members by assignment, copies integer arrays with Array.Clone, and rebuilds each array of
' label groups or entries element by element through that element's own Clone. Nested fill, frame,
' line-end and text-line members are also cloned rather than shared, so edits to the copy's arrays
' and nested members do not reach the source. InitializeMargins allocates the two margin arrays
' that Clone copies when they are present.
Imports System.Math

Namespace Reporting
Partial Module LegendStructures


    Partial Public Structure LegendType
        Implements ICloneable

        ''' <summary>
        ''' Being Friend, this is callable directly only inside the assembly, but any code holding
        ''' the value as ICloneable can still call it. The result is boxed as Object, so callers
        ''' cast it back with CType, as this method does for the nested members.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' Declared without New. As a structure, every member starts at its default, so any
            ' array skipped below because the source's is Nothing stays Nothing in the copy.
            Dim Dest As LegendType

            Dest.Version = Me.Version
            Dest.Active = Me.Active
            Dest.ActiveOnlyIfMultiGroups = Me.ActiveOnlyIfMultiGroups
            Dest.EntryDirection = Me.EntryDirection
            ' Integer elements are values, so the shallow Array.Clone already yields a fully
            ' separate array.
            If Not (Me.EntryOrder Is Nothing) Then
                Dest.EntryOrder = CType(Me.EntryOrder.Clone(), Integer())
            End If

            ' Each nested member supplies its own Clone, which returns Object and must be cast
            ' back to the member's type.
            Dest.Fill = CType(Me.Fill.Clone, FillStructure)
            Dest.Frame = CType(Me.Frame.Clone, LineGroupsStructure)
            Dest.FrameAddEnds = CType(Me.FrameAddEnds.Clone, LineAddEndsType)

            If Not Me.GroupLabels Is Nothing Then
                ' The copy gets the same length as the source. For an empty source array the upper
                ' bound is -1, so ReDim gives an empty array and the loop body never runs. For
                ' example, three labels give UB = 2 and indices 0 through 2.
                Dim UB As Integer = Me.GroupLabels.GetUpperBound(0)
                ReDim Dest.GroupLabels(UB)
                For I As Integer = 0 To UB
                    ' Each element is cloned individually rather than copying the array reference,
                    ' so the two legends never share label group objects.
                    Dest.GroupLabels(I) = CType(Me.GroupLabels(I).Clone, LegendGroupType)
                Next
            End If
            If Not (Me.GroupOrder Is Nothing) Then
                Dest.GroupOrder = CType(Me.GroupOrder.Clone(), Integer())
            End If
            Dest.GLabColorSource = Me.GLabColorSource
            Dest.GLabWidthSource = Me.GLabWidthSource
            Dest.GLabTextSource = Me.GLabTextSource
            Dest.GLabSymDisplayType = Me.GLabSymDisplayType
            Dest.GLabUseActualSymSize = Me.GLabUseActualSymSize
            Dest.GLabLineDisplayType = Me.GLabLineDisplayType
            Dest.GLabLineSymSource = Me.GLabLineSymSource
            Dest.VertSpacingType = Me.VertSpacingType
            Dest.Height = Me.Height
            Dest.Inside = Me.Inside
            Dest.Label = CType(Me.Label.Clone, TextLineStructure)
            Dest.Label2 = CType(Me.Label2.Clone, TextLineStructure)
            Dest.Left = Me.Left
            Dest.MarginInsideBetweenColumns = Me.MarginInsideBetweenColumns
            Dest.MarginInsideBetweenSymText = Me.MarginInsideBetweenSymText
            If Not (Me.Margin Is Nothing) Then
                Dest.Margin = CType(Me.Margin.Clone(), Integer())
            End If
            If Not (Me.MarginInside Is Nothing) Then
                Dest.MarginInside = CType(Me.MarginInside.Clone(), Integer())
            End If
            Dest.MarginBetweenRowSections = Me.MarginBetweenRowSections
            Dest.MaxTWidth = Me.MaxTWidth
            Dest.MaxTHeight = Me.MaxTHeight
            Dest.MaxBoxHeight = Me.MaxBoxHeight
            Dest.TWidthTitle = Me.TWidthTitle
            Dest.THeightTitle = Me.THeightTitle
            Dest.NumGLab = Me.NumGLab
            Dest.NumGroups = Me.NumGroups
            Dest.NumSLab = Me.NumSLab
            Dest.NumTLab = Me.NumTLab
            Dest.NumVLab = Me.NumVLab
            Dest.NumColumns = Me.NumColumns
            Dest.NumEntryOrder = Me.NumEntryOrder
            Dest.Order = Me.Order
            Dest.Position = Me.Position
            Dest.ShiftH = Me.ShiftH
            Dest.ShiftV = Me.ShiftV
            Dest.ShowGroups = Me.ShowGroups
            Dest.ShowFrame = Me.ShowFrame
            Dest.ShowFill = Me.ShowFill
            If Not Me.SymbolLabels Is Nothing Then
                Dim UB As Integer = Me.SymbolLabels.GetUpperBound(0)
                ReDim Dest.SymbolLabels(UB)
                For I As Integer = 0 To UB
                    ' SymbolLabels, TextLabels and ValueLabels2 hold the same element type as
                    ' GroupLabels and are rebuilt the same way.
                    Dest.SymbolLabels(I) = CType(Me.SymbolLabels(I).Clone, LegendGroupType)
                Next
            End If
            Dest.SLabColorSource = Me.SLabColorSource
            Dest.SLabDisplayAsSquares = Me.SLabDisplayAsSquares
            Dest.SLabUseActualSymSize = Me.SLabUseActualSymSize
            Dest.SpacingAfter = Me.SpacingAfter
            Dest.SpacingBefore = Me.SpacingBefore
            If Not Me.TextLabels Is Nothing Then
                Dim UB As Integer = Me.TextLabels.GetUpperBound(0)
                ReDim Dest.TextLabels(UB)
                For I As Integer = 0 To UB
                    Dest.TextLabels(I) = CType(Me.TextLabels(I).Clone, LegendGroupType)
                Next
            End If
            Dest.TLabColorSource = Me.TLabColorSource
            Dest.TLabDisplayAsSquares = Me.TLabDisplayAsSquares
            Dest.TLabUseActualSymSize = Me.TLabUseActualSymSize
            Dest.TLabWidthSource = Me.TLabWidthSource
            Dest.Top = Me.Top
            Dest.Transparency = Me.Transparency
            If Not Me.ValueLabels2 Is Nothing Then
                Dim UB As Integer = Me.ValueLabels2.GetUpperBound(0)
                ReDim Dest.ValueLabels2(UB)
                For I As Integer = 0 To UB
                    Dest.ValueLabels2(I) = CType(Me.ValueLabels2(I).Clone, LegendGroupType)
                Next
            End If
            Dest.VLabColorSource = Me.VLabColorSource
            Dest.VLabWidthSource = Me.VLabWidthSource
            Dest.Width = Me.Width
            Dest.NumSections = Me.NumSections
            If Not (Me.SectionCount Is Nothing) Then
                Dest.SectionCount = CType(Me.SectionCount.Clone(), Integer())
            End If
            Dest.VertPosition = Me.VertPosition
            Dest.HortPosition = Me.HortPosition
            Dest.NumEntries = Me.NumEntries
            Dest.EntryId = Me.EntryId
            If Not Me.Entry Is Nothing Then
                Dim UB As Integer = Me.Entry.GetUpperBound(0)
                ReDim Dest.Entry(UB)
                For I As Integer = 0 To UB
                    ' Entries use their own structure type, but are copied by the same per-element
                    ' pattern.
                    Dest.Entry(I) = CType(Me.Entry(I).Clone, LegendEntryStructure)
                Next
            End If
            Dest.Orientation = Me.Orientation
            Dest.ShowLegend = Me.ShowLegend
            Dest.ShowGroupsInLegend = Me.ShowGroupsInLegend
            ' Returning the structure boxes it as Object to satisfy ICloneable.
            Return Dest
        End Function

        ''' <summary>
        ''' Each bound of 3 allocates four elements, indices 0 to 3. ReDim without Preserve discards
        ''' any existing values and resets every element to zero.
        ''' </summary>
        Friend Sub InitializeMargins()
            ReDim Me.Margin(3), Me.MarginInside(3)
        End Sub
    End Structure


End Module
End Namespace
