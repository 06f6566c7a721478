' Prepares and launches a forest plot and sets up fixed-size arrays for row items and analysis
' options. RunForestPlot copies the legend parameters and XY data into a plot input, reads the
' plot settings from the input string, and hands everything to the renderer. The two Initialize
' routines reset arrays before use.
Imports ZENDEZO.Enums

Namespace Reporting

Partial Friend NotInheritable Class ConfidenceLimitCalculator

    Private Sub RunForestPlot(ByRef plotKind As KMPlotFileModule.PlotKind,
                                  ByRef parms As LegendStructures.SpInParmsType,
                                  ByRef xyData() As ForestPlotRenderer.ForestPlotArrayType,
                                  ByRef inString As String,
                                  ByRef forestData As ForestPlotRenderer.ForestDataStructure, ByRef counts() As Integer)
        ' Calls the main plot routine to create the plot, using the data in the
        ' SpInParms and the XYData.

        Dim TempSPL As Object = parms.Clone

        'Get all the data in a nice neat form 
        Dim ForestPlotStruct As New ForestPlotRenderer.ForestPlotStructure
        ' The input gets a cloned parameter object and a shallow copy of the XY array, while the
        ' settings string is passed as is.
        Dim PlotIn As New ForestPlotRenderer.ForestPlotInStructure
        PlotIn.SPL = TempSPL
        PlotIn.XYData = xyData.Clone
        PlotIn.InString = inString
        ForestPlotStruct.PlotSubType = plotKind

        ' The subtype is set before Deserialize runs. The settings are read from the same string
        ' that was stored in PlotIn.
        ForestPlotStruct.Deserialize(_FormType.ForestPlotFrm, inString)

        ' A new BackgroundWorker is created for every call. forestData and counts are passed on by
        ' reference to the renderer.
        ForestPlotRenderer.DrawForestPlot(PlotIn, ForestPlotStruct, New System.ComponentModel.BackgroundWorker, forestData, counts)

    End Sub

    Private Sub InitializePlotSets(ByRef startIndex As Integer, ByRef endIndex As Integer,
                                ByRef rows() As MetaDataModel.RowItem)
        ' The bounds are inclusive. When startIndex is greater than endIndex, no row is touched.
        For Idx As Integer = startIndex To endIndex
            With rows(Idx)
                ' ReDim without Preserve discards existing contents. Bound 3 gives four slots, and
                ' each Elements(4) gives five.
                ReDim .Members(3)
                ReDim .Members(0).Elements(4)
                ReDim .Members(1).Elements(4)
                ReDim .Members(2).Elements(4)
                ReDim .Members(3).Elements(4)

                ReDim .Braces(3)
                ReDim .Braces(0).Elements(4)
                ReDim .Braces(1).Elements(4)
                ReDim .Braces(2).Elements(4)
                ReDim .Braces(3).Elements(4)

                ReDim .Columns(3)
                ReDim .Columns(0).Elements(4)
                ReDim .Columns(1).Elements(4)
                ReDim .Columns(2).Elements(4)
                ReDim .Columns(3).Elements(4)

                ReDim .Constraints(3)
                ReDim .Restraints(3)
                ReDim .Pressures(3)
                ReDim .SectionList(3)

            End With
        Next Idx
    End Sub

    Private Sub InitializeOptions(ByRef options As MetaDataModel.AnalysisInput)

        With options
            ReDim .MaterialNames(3)

            ' Bound 10 gives eleven entries.
            ReDim .Indices(10)

            ReDim .Keywords(3)
            ReDim .Bounds(4)
        End With

    End Sub

    Private Enum PlotToggle
        Disabled = 0
        Enabled
    End Enum

    ''' <summary>
    ''' Each value equals its count, from None=0 to Quadruple=4.
    ''' </summary>
    Private Enum RepeatCount
        None = 0
        [Single]
        [Double]
        Triple
        Quadruple
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so zero is not a named size.
    ''' </summary>
    Private Enum ReportSize
        Small = 1
        Medium
        Large
    End Enum

    Private Enum AxisSide
        Primary = 0
        Secondary
    End Enum

End Class
End Namespace
