Namespace Reporting

Partial Module RegressionMatrices

	Partial Structure MRMatType

		''' <summary>The callers' name for DataMatrix.</summary>
		Public Property A As Double(,)
		    Get
		        Return DataMatrix
		    End Get
		    Set(value As Double(,))
		        DataMatrix = value
		    End Set
		End Property

		''' <summary>The callers' name for ScaledMatrix.</summary>
		Public Property AX As Double(,)
		    Get
		        Return ScaledMatrix
		    End Get
		    Set(value As Double(,))
		        ScaledMatrix = value
		    End Set
		End Property

		''' <summary>The callers' name for ConstraintMatrix.</summary>
		Public Property C As Double(,)
		    Get
		        Return ConstraintMatrix
		    End Get
		    Set(value As Double(,))
		        ConstraintMatrix = value
		    End Set
		End Property

		''' <summary>The callers' name for PredictorMatrix.</summary>
		Public Property XX As Double(,)
		    Get
		        Return PredictorMatrix
		    End Get
		    Set(value As Double(,))
		        PredictorMatrix = value
		    End Set
		End Property

		''' <summary>The callers' name for PredictorInverse.</summary>
		Public Property XXI As Double(,)
		    Get
		        Return PredictorInverse
		    End Get
		    Set(value As Double(,))
		        PredictorInverse = value
		    End Set
		End Property

		''' <summary>The callers' name for CrossProduct.</summary>
		Public Property Axx As Double(,)
		    Get
		        Return CrossProduct
		    End Get
		    Set(value As Double(,))
		        CrossProduct = value
		    End Set
		End Property

		''' <summary>The callers' name for CrossProductEigenvalues.</summary>
		Public Property AxxEv As Double()
		    Get
		        Return CrossProductEigenvalues
		    End Get
		    Set(value As Double())
		        CrossProductEigenvalues = value
		    End Set
		End Property

		''' <summary>The callers' name for CrossProductEigenvectors.</summary>
		Public Property AxxEvC As Double(,)
		    Get
		        Return CrossProductEigenvectors
		    End Get
		    Set(value As Double(,))
		        CrossProductEigenvectors = value
		    End Set
		End Property

		''' <summary>The callers' name for SelectedIndices.</summary>
		Public Property Iss As Integer()
		    Get
		        Return SelectedIndices
		    End Get
		    Set(value As Integer())
		        SelectedIndices = value
		    End Set
		End Property

		''' <summary>The callers' name for SquaredR2.</summary>
		Public Property Sqr2 As Double()
		    Get
		        Return SquaredR2
		    End Get
		    Set(value As Double())
		        SquaredR2 = value
		    End Set
		End Property

		''' <summary>The callers' name for SamplePartialR2.</summary>
		Public Property Smpr2 As Double()
		    Get
		        Return SamplePartialR2
		    End Get
		    Set(value As Double())
		        SamplePartialR2 = value
		    End Set
		End Property

		''' <summary>The callers' name for VarianceInflation.</summary>
		Public Property vif As Double()
		    Get
		        Return VarianceInflation
		    End Get
		    Set(value As Double())
		        VarianceInflation = value
		    End Set
		End Property

	End Structure

End Module

End Namespace
