Namespace Reporting

  Partial Friend Module PlotStructures

    Partial Public Structure DendroPoints
      ''' <summary>
      ''' Where DendroLayout.FixDensityDataLoc places one density line for the dendrogram's
      ''' rotation: its end points, the span that carries the density heights (PosStart to
      ''' PosEnd), the base they rise from, whether the heights run the other way (iFlip 1), the
      ''' range across, and the height line's slope and intercept.
      ''' </summary>
      Public x0 As Integer
      Public y0 As Integer
      Public x1 As Integer
      Public y1 As Integer
      Public PosStart As Integer
      Public PosEnd As Integer
      Public BasePos As Integer
      Public iFlip As Integer
      Public RangeStart As Integer
      Public RangeEnd As Integer
      Public Slope As Double
      Public Intercept As Double
    End Structure

  End Module

End Namespace
