Namespace Reporting
Partial Module LegendStructures
	Partial Public Structure SymbolStructure

		' The style tables call these under other names: SetSymbolStyle(shape, fill, line) and
		' SetSymbolStyle(shape, color) are SetDefaults and Initialize, IntToShape is InitializeShape.
		Friend Sub SetSymbolStyle(ByVal ShapeNum As Integer, ByVal FillColor As Integer, ByVal LineColor As Integer)
			SetDefaults(ShapeNum, FillColor, LineColor)
		End Sub
		Friend Sub SetSymbolStyle(ByVal ShapeNum As Integer, ByVal Color7 As Integer)
			Initialize(ShapeNum, Color7)
		End Sub
		Friend Sub IntToShape(ByVal ShapeNum As ZENDEZO.Enums._SymbolShapes, ByVal fillColorInt As Integer, ByVal lineColorInt As Integer)
			InitializeShape(ShapeNum, fillColorInt, lineColorInt)
		End Sub

	End Structure
End Module
End Namespace
