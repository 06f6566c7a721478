
Namespace Reporting
    Partial Module SurfacePlotBuilder

        ''' <summary>
        ''' Loads the surface grid ZRange computed into a mesh series: node (J, K) stands at
        ''' XVals(J) across and YVals(K) in depth with height ZVals(J, K). The zones are filled
        ''' unless SurfaceZonesType is None, the mesh lines drawn in the surface line's style when
        ''' ShowSurfaceLines is set, and the shading is smooth when SmoothShading is set.
        ''' </summary>
        Private Sub SetSurface(ByVal XVals() As Double, ByVal YVals() As Double, ByVal ZVals(,) As Double, ByRef e As SurfacePlot3DType, ByRef series As Nevron.Chart.NMeshSurfaceSeries, ByRef chart As Nevron.Chart.NChart)
            If XVals Is Nothing Or YVals Is Nothing Or ZVals Is Nothing Then Exit Sub
            Dim sizeX As Integer = Math.Min(XVals.Length, ZVals.GetLength(0))
            Dim sizeZ As Integer = Math.Min(YVals.Length, ZVals.GetLength(1))
            series.Data.SetGridSize(sizeX, sizeZ)
            For J As Integer = 0 To sizeX - 1
                For K As Integer = 0 To sizeZ - 1
                    series.Data.SetValue(J, K, ZVals(J, K), XVals(J), YVals(K))
                Next K
            Next J

            If e.SurfaceZonesType = SurfaceZonesKind.None Then
                series.FillMode = Nevron.Chart.SurfaceFillMode.None
            Else
                series.FillMode = Nevron.Chart.SurfaceFillMode.Zone
            End If
            If e.ShowSurfaceLines = ZENDEZO.Enums._YesNo.Yes Then
                series.FrameMode = Nevron.Chart.SurfaceFrameMode.Mesh
                Dim line As LegendStructures.LineStructure = AxisHelper.GetLineFormat(e.SurfaceLine)
                ChartBuilder.CreateStrokeStyle(line, series.FrameStrokeStyle)
            Else
                series.FrameMode = Nevron.Chart.SurfaceFrameMode.None
            End If
            series.ShadingMode = If(e.SmoothShading = ZENDEZO.Enums._YesNo.Yes, Nevron.GraphicsCore.ShadingMode.Smooth, Nevron.GraphicsCore.ShadingMode.Flat)
        End Sub

    End Module
End Namespace
