Namespace Reporting
Partial Module RegressionModule

	Partial Public Structure Segment
		''' <summary>
		''' The report boxes' names: the curve's Label, its Points, and Minimum for the summary row
		''' whose count decides whether the row is written.
		''' </summary>
		ReadOnly Property Name As String
			Get
				Return Label
			End Get
		End Property
		ReadOnly Property GroupName As String
			Get
				Return Label
			End Get
		End Property
		ReadOnly Property Variables As MomentAccumulator()
			Get
				Return Points
			End Get
		End Property
		ReadOnly Property Cells As MomentAccumulator()
			Get
				Return Points
			End Get
		End Property
		ReadOnly Property Totals As MomentAccumulator
			Get
				Return Minimum
			End Get
		End Property
		ReadOnly Property Summary As MomentAccumulator
			Get
				Return Minimum
			End Get
		End Property
		ReadOnly Property Stats As MomentAccumulator
			Get
				Return Minimum
			End Get
		End Property
	End Structure

	Partial Public Structure MomentAccumulator
		''' <summary>
		''' What the accumulating code keeps in the numbered slots: Value02 the count, Value03 the sum
		''' and then the mean, Value08 the standard deviation and Value09 the standard error.
		''' </summary>
		ReadOnly Property Count As Double
			Get
				Return Value02
			End Get
		End Property
		ReadOnly Property Value As Double
			Get
				Return Value02
			End Get
		End Property
		ReadOnly Property Mean As Double
			Get
				Return Value03
			End Get
		End Property
		ReadOnly Property ConfidenceRange As Double
			Get
				Return Value03
			End Get
		End Property
		ReadOnly Property StdDev As Double
			Get
				Return Value08
			End Get
		End Property
		ReadOnly Property StdError As Double
			Get
				Return Value09
			End Get
		End Property
	End Structure

End Module
End Namespace
