Namespace Reporting

  Partial Friend Module PlotStructures

    Partial Public Structure MRType
      ''' <summary>
      ''' The column order of the design's NAX1 columns, 1 to NAX1 as the model builder sets it.
      ''' </summary>
      Dim i() As Integer
    End Structure

  End Module

End Namespace
