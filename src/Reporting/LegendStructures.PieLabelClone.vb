' Builds an independent copy of a pie-chart legend label structure for ICloneable. Plain settings,
' counts and positions are assigned directly. Nested structures are cloned through typed
' temporaries. Each optional member is cloned only when it is not Nothing, so a missing source
' leaves the copy's field at its default. The GLab, SLab, TLab, VLab and Entry arrays are rebuilt
' with the same upper bound and filled with a clone of each element.
Namespace Reporting
Partial Module LegendStructures

    Partial Public Structure LegendPieLabelType
        Implements ICloneable
        'Declare

        'End.

        Friend Function Clone() As Object Implements ICloneable.Clone
            'Dimensions.
            Dim N As LegendPieLabelType
            Dim I As Integer
            Dim i11 As Integer
            Dim szTemp As FillStructure
            Dim sz2Temp As LineGroupsStructure
            Dim aTemp As LineAddEndsType
            Dim labelCopy As TextLineStructure
            Dim numTemp As NumberFormatStructure

            'Copy.
            N.Version = Version
            N.Active = Active
            N.ActiveOnlyIfMultiGroups = ActiveOnlyIfMultiGroups
            N.EntryDirection = EntryDirection
            If Not EntryOrder Is Nothing Then
                N.EntryOrder = EntryOrder.Clone()
            End If

            ' Clone returns Object, so the result is converted on assignment to the typed
            ' temporary before it is stored in the copy.
            szTemp = Fill.Clone
            N.Fill = szTemp

            sz2Temp = Frame.Clone
            N.Frame = sz2Temp
            aTemp = FrameAddEnds.Clone
            N.FrameAddEnds = aTemp
            ' GetUpperBound(0) gives the last index rather than the length. A bound of 2 makes
            ' ReDim size N.GLab to elements 0 to 2, and all three get their own clone.
            If Not GLab Is Nothing Then
                i11 = GLab.GetUpperBound(0)
                ReDim N.GLab(i11)
                For I = 0 To i11
                    N.GLab(I) = GLab(I).Clone()
                Next
            End If
            If Not GroupOrder Is Nothing Then
                N.GroupOrder = GroupOrder.Clone()
            End If
            N.GLabColorSource = GLabColorSource
            N.GLabAngleAll = GLabAngleAll
            N.GLabTextSource = GLabTextSource
            N.GLabSymDisplayType = GLabSymDisplayType
            N.GLabUseActualSymSize = GLabUseActualSymSize
            N.VertSpacingType = VertSpacingType
            N.Height = Height
            N.Inside = Inside
            ' labelCopy is used for both Label and Label2. Giving it the Label2 clone does not
            ' change N.Label, because the variable just receives a new Clone result.
            labelCopy = Label.Clone
            N.Label = labelCopy
            labelCopy = Label2.Clone
            N.Label2 = labelCopy
            N.Left = Left
            N.MarginInsideBetweenColumns = MarginInsideBetweenColumns
            N.MarginInsideBetweenSymText = MarginInsideBetweenSymText
            If Not Margin Is Nothing Then
                N.Margin = Margin.Clone()
            End If

            If Not MarginInside Is Nothing Then
                N.MarginInside = MarginInside.Clone()
            End If
            N.MarginBetweenRowSections = MarginBetweenRowSections
            N.MaxTHeight = MaxTHeight
            N.MaxBoxHeight = MaxBoxHeight
            N.TWidthTitle = TWidthTitle
            N.THeightTitle = THeightTitle
            ' The count fields are copied as stored and are not recomputed from the array lengths,
            ' so the copy keeps whatever agreement the source had between counts and arrays.
            N.NumGLab = NumGLab
            N.NumGroups = NumGroups
            N.NumSLab = NumSLab
            N.NumTLab = NumTLab
            N.NumVLab = NumVLab
            N.NumColumns = NumColumns
            N.NumEntryOrder = NumEntryOrder
            N.Order = Order
            N.Position = Position
            N.ShiftH = ShiftH
            N.ShiftV = ShiftV
            N.ShowGroups = ShowGroups
            N.ShowFrame = ShowFrame
            N.ShowFill = ShowFill
            ' SLab, TLab and VLab follow the same rule as GLab: Nothing stays Nothing, and
            ' otherwise each element is cloned into a new array of matching bound.
            If Not SLab Is Nothing Then
                i11 = SLab.GetUpperBound(0)
                ReDim N.SLab(i11)
                For I = 0 To i11
                    N.SLab(I) = SLab(I).Clone()
                Next
            End If
            N.SLabColorSource = SLabColorSource
            N.SLabDisplayAsSquares = SLabDisplayAsSquares
            N.SLabUseActualSymSize = SLabUseActualSymSize
            N.SpacingAfter = SpacingAfter
            N.SpacingBefore = SpacingBefore
            If Not TLab Is Nothing Then
                i11 = TLab.GetUpperBound(0)
                ReDim N.TLab(i11)
                For I = 0 To i11
                    N.TLab(I) = TLab(I).Clone()
                Next
            End If
            N.TLabColorSource = TLabColorSource
            N.TLabWidthSource = TLabWidthSource
            N.Top = Top
            N.Transparency = Transparency
            If Not VLab Is Nothing Then
                i11 = VLab.GetUpperBound(0)
                ReDim N.VLab(i11)
                For I = 0 To i11
                    N.VLab(I) = VLab(I).Clone()
                Next
            End If
            N.VLabColorSource = VLabColorSource
            N.VLabWidthSource = VLabWidthSource
            N.Width = Width
            numTemp = LabelFormat.Clone
            N.LabelFormat = numTemp
            N.NumSections = NumSections
            If Not SectionCount Is Nothing Then
                N.SectionCount = SectionCount.Clone()
            End If
            N.VertPosition = VertPosition
            N.HortPosition = HortPosition
            N.NumEntries = NumEntries
            N.EntryId = EntryId
            ' Entry is copied element by element like the label arrays, so changing an entry in
            ' the copy leaves the source's entries as they were.
            If Not Entry Is Nothing Then
                i11 = Entry.GetUpperBound(0)
                ReDim N.Entry(i11)
                For I = 0 To i11
                    N.Entry(I) = Entry(I).Clone()
                Next
            End If
            N.Orientation = Orientation
            N.ShowLegend = ShowLegend
            ' N is returned boxed as Object, so callers have to convert it back to
            ' LegendPieLabelType.
            Return N
            'End.
        End Function

    End Structure

End Module
End Namespace
