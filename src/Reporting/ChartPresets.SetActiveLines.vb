Namespace Reporting
Partial Friend Module ChartPresets

	Partial Friend Structure QCPlotType

		''' <summary>
		''' Fills ActiveLines, the lines the plot type shows, with the lists [Default] gives each
		''' chart kind, and leaves every other setting as it is.
		''' </summary>
		Friend Sub SetActiveLines()
			Select Case PlotType
				Case ChartKind.RunRuleNone, ChartKind.RunRuleEight
					ActiveLines = New Integer(9) {0, 1, 2, 4, 5, 9, 3, 6, 7, 8}
				Case ChartKind.RunRuleOne, ChartKind.RunRuleTwo
					ActiveLines = New Integer(4) {0, 1, 2, 4, 9}
				Case ChartKind.RunRuleThree
					ActiveLines = New Integer(1) {1, 4}
				Case ChartKind.RunRuleFour
					ActiveLines = New Integer(7) {1, 2, 3, 4, 5, 6, 7, 8}
				Case ChartKind.RunRuleFive
					ActiveLines = New Integer(2) {1, 2, 4}
				Case ChartKind.RunRuleNine, ChartKind.RunRuleTen, ChartKind.RunRuleEleven, ChartKind.RunRuleTwelve
					ActiveLines = New Integer(8) {1, 2, 4, 5, 9, 3, 6, 7, 8}
				Case ChartKind.RunRuleSeven
					ActiveLines = New Integer(6) {1, 2, 4, 5, 9, 3, 8}
				Case Else
					ActiveLines = New Integer(3) {0, 1, 2, 4}
			End Select
		End Sub

	End Structure

End Module
End Namespace
