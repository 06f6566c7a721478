Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI

#Region "Members"
#End Region


#Region "Private Methods"
    Private Sub ComputePercentInfo()
        'If the study is not repeated develop the percents for each stage.
        Dim TotalN1 As Double
        Dim TotalN2 As Double
		Dim Ktmp As Integer

		TotalN1 = 0.0
		TotalN2 = 0.0
		For Ktmp = 1 To _looks(0).NumStages
			' A positive observed N replaces the running total; otherwise the stage increment is
			' added to it. For example, increments of 10 per stage with 25 observed at stage 2
			' give totals 10, 25, 35.
			If _looks(Ktmp).M1.N > 0.0 Then
				TotalN1 = _looks(Ktmp).M1.N
			Else
				TotalN1 = TotalN1 + _looks(0).N1In(Ktmp)
			End If
			If _looks(Ktmp).M2.N > 0.0 Then
				TotalN2 = _looks(Ktmp).M2.N
			Else
				TotalN2 = TotalN2 + _looks(0).N2In(Ktmp)
			End If
			_looks(Ktmp).M1.N = TotalN1
			_looks(Ktmp).M2.N = TotalN2
			_looks(Ktmp).Dif.N = TotalN1 + TotalN2
		Next

        'First use the study values
        Me._meanSettings.PctN = New Double(_looks(0).NumStages) {}
        Me._meanSettings.Sigma1 = New Double(_looks(0).NumStages) {}
        Me._meanSettings.Sigma2 = New Double(_looks(0).NumStages) {}
        Me._meanSettings.Info = New Double(_looks(0).NumStages) {}
        ' Percentages are relative to the final stage's combined N. When that N is zero, stages
        ' are spaced evenly instead, so 4 stages give 25, 50, 75, 100, and information stays zero.
        If _looks(_looks(0).NumStages).Dif.N > 0.0 Then
            Dim Kloop As Integer
            Dim rmpdenom As Double
            Dim rmpnumerator As Double
            Dim sig1 As Double
            Dim sig2 As Double

            For Kloop = 1 To _looks(0).NumStages
                Me._meanSettings.PctN(Kloop) = _looks(Kloop).Dif.N / _looks(_looks(0).NumStages).Dif.N * 100.0
                sig1 = Me._meanSettings.Sigma1(Kloop)
                If sig1 <= 0 Then
					sig1 = 1.0
				End If
                sig2 = Me._meanSettings.Sigma2(Kloop)
                If sig2 <= 0 Then
					sig2 = 1.0
				End If
                Me._meanSettings.Info(Kloop) = 0.0
                rmpnumerator = _looks(Kloop).M1.N * _looks(Kloop).M2.N
                rmpdenom = _looks(Kloop).M2.N * sig1 * sig1 + _looks(Kloop).M1.N * sig2 * sig2
                ' This guard stops the division when the sample sizes are zero.
                If rmpdenom > 0.0 Then
					Me._meanSettings.Info(Kloop) = rmpnumerator / rmpdenom
				Else
					Me._meanSettings.Info(Kloop) = 0.0
				End If
			Next
        Else
            Dim Kloop As Integer

            For Kloop = 1 To _looks(0).NumStages
				Me._meanSettings.PctN(Kloop) = CDbl(Kloop) / CDbl(_looks(0).NumStages) * 100.0
                Me._meanSettings.Info(Kloop) = 0.0
            Next
        End If
    End Sub

    Private Sub ComputeInformation()
        'If the study is repeated the mean values are set and
        'the PctProps are set.
		Dim I As Integer
		Dim Infoi As Double

		'Enter the initial restricted number of subjects at each stage
		'and compute the maximum spending function for each
		'The allocation is the same for each stage
		_looks(0).InfoVal = New Double(_looks(0).NumStages) {}
		_looks(0).InfoMaxVal = New Double(_looks(0).NumStages) {}
		For I = 1 To _looks(0).NumStages
			' Each stage takes the planned proportion of the overall size, so 100 subjects at
			' proportion 0.4 gives 40.
			_looks(0).N1(I) = _looks(0).N1(0) * _looks(0).InfoPropsAct(I)
			_looks(0).N2(I) = _looks(0).N2(0) * _looks(0).InfoPropsAct(I)
			Infoi = RENLEVO.InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), _looks(0).N1(0), _looks(0).N2(0))
			_looks(0).InfoMaxVal(I) = Infoi
			_looks(0).InfoVal(I) = _looks(0).InfoPropsAct(I) * _looks(0).InfoMaxVal(I)
		Next

		' Index 0 holds the maximum information of the final stage.
		_looks(0).InfoMaxVal(0) = _looks(0).InfoMaxVal(_looks(0).NumStages)
		'Compute the relative allocation
		Dim ratiokto1 As Double

		' This is the ratio of group 1 to group 2, and it needs a nonzero group 2 size.
		ratiokto1 = _looks(0).N1(0) / _looks(0).N2(0)
		Dim rmpi As Double
		Dim rmpm As Double
		Dim rmpm0 As Double
		Dim rmpn0 As Double
		'J is the stage of interest
		For J As Integer = 1 To _looks(0).NumStages - 1
			'Compute the information ratio
			_looks(J).InfoPropsAct = New Double(_looks(0).NumStages) {}
			_looks(J).InfoVal = New Double(_looks(0).NumStages) {}
			_looks(J).InfoMaxVal = New Double(_looks(0).NumStages) {}
			_looks(J).N1 = New Double(_looks(0).NumStages) {}
			_looks(J).N2 = New Double(_looks(0).NumStages) {}
			_looks(J).FinalN1 = New Double(_looks(0).NumStages) {}
			_looks(J).FinalN2 = New Double(_looks(0).NumStages) {}
			_looks(J).N1In = New Double(_looks(0).NumStages) {}
			_looks(J).N2In = New Double(_looks(0).NumStages) {}
			For I = 1 To _looks(0).NumStages
				' Looks up to the reference group use the observed sizes for stages already seen
				' and projected sizes after them. Later looks copy the plan held in look 0.
				If J <= _referenceGroup Then
					If I <= J Then
						'All I stages in this look are the same
						_looks(J).N1(I) = _looks(I).M1.N
						_looks(J).N2(I) = _looks(I).M2.N
						_looks(J).InfoVal(I) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), _looks(J).N1(I), _looks(J).N2(I))
						'The information value is the same as computed above
						_looks(J).InfoMaxVal(I) = _looks(0).InfoMaxVal(I)
						' The planned sample size comes from the information times the variance
						' term. For example, information 10, sigmas 2 and 1 and ratio 2 give 10 *
						' (4 / 2 + 1) = 30 for group 2 and 60 for group 1.
						_looks(J).FinalN2(I) = _looks(J).InfoMaxVal(I) * ((_looks(0).Sig1K(I) ^ 2 / ratiokto1 + _looks(0).Sig2K(I) ^ 2))
						_looks(J).FinalN1(I) = _looks(J).FinalN2(I) * ratiokto1
						_looks(J).InfoPropsAct(I) = _looks(J).InfoVal(I) / _looks(J).InfoMaxVal(I)
					Else
						'All stages after J but the final stage
						If _meanSettings.RemainLookProps = 0 Then
							rmpm0 = _looks(J).InfoPropsAct(J)
							rmpm = 1.0
							rmpi = _looks(0).InfoPropsAct(I)
							rmpn0 = _looks(0).InfoPropsAct(J)
							'The current action follows the remaining for point M0
							_looks(J).InfoPropsAct(I) = rmpm0 + (rmpm - rmpm0) * (rmpi - rmpn0) / (rmpm - rmpn0)
						Else
							'The remaining action stays on the old action line
							_looks(J).InfoPropsAct(I) = _looks(0).InfoPropsAct(I)
							' Proportions must not fall from one stage to the next. If the planned
							' value would drop below the previous stage, interpolation from stage
							' J is used instead.
							If _looks(J).InfoPropsAct(I) < _looks(J).InfoPropsAct(I - 1) Then
								'Action is parallel to the last observation
								rmpm0 = _looks(J).InfoPropsAct(J)
								rmpm = 1.0
								rmpi = _looks(0).InfoPropsAct(I)
								rmpn0 = _looks(0).InfoPropsAct(J)
								'The current action follows the remaining for point M0
								_looks(J).InfoPropsAct(I) = rmpm0 + (rmpm - rmpm0) * (rmpi - rmpn0) / (rmpm - rmpn0)
							End If
						End If
						' The maximum information is carried forward from stage I - 1, so stages
						' must be filled in ascending order.
						_looks(J).InfoMaxVal(I) = _looks(J).InfoMaxVal(I - 1)
						_looks(J).InfoVal(I) = _looks(J).InfoMaxVal(I) * _looks(J).InfoPropsAct(I)
						_looks(J).FinalN2(I) = _looks(J).InfoMaxVal(I) * ((_looks(0).Sig1K(I) ^ 2 / ratiokto1 + _looks(0).Sig2K(I) ^ 2))
						_looks(J).FinalN1(I) = _looks(J).FinalN2(I) * ratiokto1
						_looks(J).N1(I) = _looks(J).FinalN1(I) * _looks(J).InfoPropsAct(I)
						_looks(J).N2(I) = _looks(J).FinalN2(I) * _looks(J).InfoPropsAct(I)
					End If
				Else
					_looks(J).N1(I) = _looks(0).N1(I)
					_looks(J).N2(I) = _looks(0).N2(I)
					_looks(J).FinalN1(I) = _looks(0).N1(_looks(0).NumStages)
					_looks(J).FinalN2(I) = _looks(0).N2(_looks(0).NumStages)
					_looks(J).InfoVal(I) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), _looks(J).N1(I), _looks(J).N2(I))
					_looks(J).InfoMaxVal(I) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), _looks(J).FinalN1(I), _looks(J).FinalN2(I))
					_looks(J).InfoPropsAct(I) = _looks(0).InfoPropsAct(I)
				End If
			Next
		Next

		'Set the values for the last stage.
		_looks(_looks(0).NumStages).InfoPropsAct = New Double(_looks(0).NumStages) {}
		_looks(_looks(0).NumStages).InfoVal = New Double(_looks(0).NumStages) {}
		_looks(_looks(0).NumStages).InfoMaxVal = New Double(_looks(0).NumStages) {}
		_looks(_looks(0).NumStages).N1 = New Double(_looks(0).NumStages) {}
		_looks(_looks(0).NumStages).N2 = New Double(_looks(0).NumStages) {}
		_looks(_looks(0).NumStages).FinalN1 = New Double(_looks(0).NumStages) {}
		_looks(_looks(0).NumStages).FinalN2 = New Double(_looks(0).NumStages) {}
		_looks(_looks(0).NumStages).N1In = New Double(_looks(0).NumStages) {}
		_looks(_looks(0).NumStages).N2In = New Double(_looks(0).NumStages) {}
		' When the reference group is the last stage, every stage uses observed data, and the
		' final stage has proportion 1.0 with equal actual and maximum information.
		If _referenceGroup = _looks(0).NumStages Then
			For I = 1 To _looks(0).NumStages - 1
				'The values for each stage are the same as the last look
				_looks(_looks(0).NumStages).N1(I) = _looks(I).M1.N
				_looks(_looks(0).NumStages).N2(I) = _looks(I).M2.N
				_looks(_looks(0).NumStages).InfoPropsAct(I) = _looks(I).InfoPropsAct(I)
				_looks(_looks(0).NumStages).FinalN1(I) = _looks(I).FinalN1(I)
				_looks(_looks(0).NumStages).FinalN2(I) = _looks(I).FinalN2(I)
				_looks(_looks(0).NumStages).InfoVal(I) = _looks(I).InfoVal(I)
				_looks(_looks(0).NumStages).InfoMaxVal(I) = _looks(I).InfoMaxVal(I)
			Next
			_looks(_looks(0).NumStages).N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
			_looks(_looks(0).NumStages).N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
			_looks(_looks(0).NumStages).InfoPropsAct(_looks(0).NumStages) = 1.0
			_looks(_looks(0).NumStages).FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
			_looks(_looks(0).NumStages).FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
			_looks(_looks(0).NumStages).InfoVal(_looks(0).NumStages) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(0), _looks(0).Sig2K(0), _looks(_looks(0).NumStages).N1(_looks(0).NumStages), _looks(_looks(0).NumStages).N2(_looks(0).NumStages))
			_looks(_looks(0).NumStages).InfoMaxVal(_looks(0).NumStages) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(0), _looks(0).Sig2K(0), _looks(_looks(0).NumStages).N1(_looks(0).NumStages), _looks(_looks(0).NumStages).N2(_looks(0).NumStages))
		Else
			For I = 1 To _looks(0).NumStages
				_looks(_looks(0).NumStages).N1(I) = _looks(0).N1(I)
				_looks(_looks(0).NumStages).N2(I) = _looks(0).N2(I)
				_looks(_looks(0).NumStages).FinalN1(I) = _looks(0).N1(_looks(0).NumStages)
				_looks(_looks(0).NumStages).FinalN2(I) = _looks(0).N2(_looks(0).NumStages)
				_looks(_looks(0).NumStages).InfoVal(I) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), _looks(_looks(0).NumStages).N1(I), _looks(_looks(0).NumStages).N2(I))
				_looks(_looks(0).NumStages).InfoMaxVal(I) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), _looks(_looks(0).NumStages).FinalN1(I), _looks(_looks(0).NumStages).FinalN2(I))
				_looks(_looks(0).NumStages).InfoPropsAct(I) = _looks(0).InfoPropsAct(I)
			Next
		End If
	End Sub 'ComputeInformation

	''' <summary>
	''' Only the final stage count changes here. Arrays keep their length of NumStages + 1.
	''' </summary>
	Private Sub SetFinalStages()
		'Set the new look to the final number of stages desired
		_finalStage = _referenceGroup
		'Keep the other arrays the same.
		For I As Integer = 0 To _groupCount
			_looks(I).NumStagesFinal = _referenceGroup
		Next
	End Sub
#End Region

End Class
End Namespace
