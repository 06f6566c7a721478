Namespace Reporting
Partial Module MosaicPlotting

    Partial Public Structure MosaicPlotStructure

        ''' <summary>
        ''' Called by the mosaic plot dialog while it loads its controls, after the gap settings.
        ''' </summary>
        Friend Sub RefreshScreenBackground()
            ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it computes.
            Throw New NotSupportedException("MosaicPlotStructure.RefreshScreenBackground")
        End Sub

    End Structure

End Module
End Namespace
