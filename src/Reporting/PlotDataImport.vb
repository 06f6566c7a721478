' Reads numeric plot values from a specification string and reduces them to distinct values; two
' further routines take panel, symbol and axis structures for layout and scatter input.
Namespace Reporting
Module PlotDataImport
    Public Sub ReadPlotValues(ByVal Uf As String, ByRef NumberActiveRows As Integer, ByRef ColumnsIn() As Double)
        Dim TmpSample As String = ""

        Dim NumberValues As Integer = 0
        Dim Values() As Double = Nothing

        ' Accepted values are bounded by ±1.7E+308, close to the full Double range.
        SeriesModule.ResolveValueSpec(Uf, StringTable.ReadString(533686), -1.7E+308, 1.7E+308, NumberValues, Values, TmpSample)

        ' When nothing resolves, NumberActiveRows and ColumnsIn keep whatever the caller passed.
        If (NumberValues > 0) Then
            ChartHelpers.ExtractDistinctValues(NumberValues, Values, NumberActiveRows, ColumnsIn)
        End If
    End Sub

    Public Sub PrepareSymbolLayout(ByRef PanelN As Integer, ByRef Directors() As LegendStructures.PlotArrayType, ByRef NumGroupsIn As LegendStructures.ScatterPlotType, ByRef Symbols() As LegendStructures.SymType, ByRef IDPlot As Integer, ByRef NumGroupers As Integer, ByRef GroupVectorsPtr() As Object)
    End Sub

    Public Sub PrepareScatterInputs(ByRef PanelN As Integer, ByRef PanelPlotTypes() As LegendStructures.ScatterPlotType, ByRef ScatPlotInxx As Reporting2.ScatPlotInType, ByRef PanelObjAxis() As Reporting2.PanelObjType, ByRef SymbolSetB As Reporting2.AxisInfo)
    End Sub
End Module
End Namespace
