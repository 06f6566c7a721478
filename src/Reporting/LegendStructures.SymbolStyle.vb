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
	Partial Structure ActiveLineStructure
		' The plot dialogs read and write the line ends as X1, X2, Y1 and Y2; they are stored in X12, X22, Y12 and Y22.
		Friend Property X1 As String
			Get
				Return X12
			End Get
			Set(ByVal value As String)
				X12 = value
			End Set
		End Property
		Friend Property X2 As String
			Get
				Return X22
			End Get
			Set(ByVal value As String)
				X22 = value
			End Set
		End Property
		Friend Property Y1 As String
			Get
				Return Y12
			End Get
			Set(ByVal value As String)
				Y12 = value
			End Set
		End Property
		Friend Property Y2 As String
			Get
				Return Y22
			End Get
			Set(ByVal value As String)
				Y22 = value
			End Set
		End Property
	End Structure

	Partial Public Structure TextFormat
		' InitializeCodeTables fills the table as Count and Items; the symbol dialogs read the same
		' table as ShapeCount and ShapeValues, and ApplySymbolStyles as ScatterPlSymbol.
		Public Count As Integer
		Public Property Items As Integer()
			Get
				Return Members
			End Get
			Set(ByVal value As Integer())
				Members = value
			End Set
		End Property
		Public ReadOnly Property ShapeCount As Integer
			Get
				Return Count
			End Get
		End Property
		Public ReadOnly Property ShapeValues As Integer()
			Get
				Return Members
			End Get
		End Property
		Public ReadOnly Property ScatterPlSymbol As Integer()
			Get
				Return Members
			End Get
		End Property
	End Structure
End Module
End Namespace
