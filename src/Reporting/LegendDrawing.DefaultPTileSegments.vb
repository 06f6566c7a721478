Namespace Reporting
Partial Friend Module LegendDrawing

    ''' <summary>
    ''' Sets one percentile-plot segment to its default: whether it is drawn, its width in percent
    ''' of the plot width, the percentile it reaches up to, its shape, and one group fill of the
    ''' given color taken from dropOnCustom.
    ''' </summary>
    Friend Sub DefaultPTileSegments(ByRef segment As PTileSegmentStructure, ByVal active As Integer, ByVal percentWidth As Integer, ByVal upperBoundary As Integer, ByVal shape As ZENDEZO.Enums._PtileSegType, ByVal dropOnCustom As ZENDEZO.Enums._ObjectFormatSource, ByVal color As Color)
        With segment
            .Version = 0
            .Active = active
            .PercentWidth = percentWidth
            .UpperBoundary = upperBoundary
            .Shape = shape
            .FillGroups.Initialize(ZENDEZO.Enums._ObjectNumType.Group, dropOnCustom, color, 0)
        End With
    End Sub

End Module
End Namespace
