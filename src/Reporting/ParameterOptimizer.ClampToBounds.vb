' Reverts or clamps each parameter with a nonzero weight to its bounds, records the outcome as a
' weight code and logs changes when verbose, then copies the solution into the delta vector.
Namespace Reporting
	Partial Friend NotInheritable Class ParameterOptimizer

		Private Sub ClampToBounds()
			' Each nonzero weight subtracts one, so the count ends as the zero-weight parameters
			' plus any reset to zero below.
			_plotParams.NumParmsNotMasked = _plotParams.NumParms
			For _columnCursor = 1 To _plotParams.NumParms
				If _weightVector(_columnCursor) <> 0 Then
					_weightVector(_columnCursor) = 1.0#
					_plotParams.NumParmsNotMasked = _plotParams.NumParmsNotMasked - 1
					' The -2 tag lets the upper-limit check tell a reverted value apart.
					If _solutionVector(_columnCursor) <= _oldSolution(_columnCursor) Then
						If _verboseFlag = 1 Then
							AutoReportModule.WriteRow3(_paramLabels(_columnCursor) &
								StringTable.ReadString(954833) & CStr(CSng(_solutionVector(_columnCursor))) & StringTable.ReadString(946523) &
								CStr(CSng(_oldSolution(_columnCursor))), 0, _reportWriter, False, False, "",
								StringTable.ReadString(50523), 0)
						End If
						_solutionVector(_columnCursor) = _oldSolution(_columnCursor)
						_weightVector(_columnCursor) = -2.0#
					End If
					If _solutionVector(_columnCursor) >= _upperLimit(_columnCursor) Then
						If _verboseFlag = 1 Then
							AutoReportModule.WriteRow3(_paramLabels(_columnCursor) &
								StringTable.ReadString(954833) & CStr(CSng(_solutionVector(_columnCursor))) & StringTable.ReadString(946523) &
								CStr(CSng(_upperLimit(_columnCursor))), 0, _reportWriter, False, False, "",
								StringTable.ReadString(50523), 0)
						End If
						' Weight 1 is clamped and tagged -1; a reverted value at the limit, e.g.
						' old 6, limit 5, gets weight 0 and is counted again.
						If _weightVector(_columnCursor) > -2.0# Then
							_solutionVector(_columnCursor) = _upperLimit(_columnCursor)
							_weightVector(_columnCursor) = -1.0#
						Else
							_weightVector(_columnCursor) = 0.0#
							_plotParams.NumParmsNotMasked = _plotParams.NumParmsNotMasked + 1
							If _verboseFlag = 1 Then
								AutoReportModule.WriteRow3(StringTable.ReadString(954858) & _paramLabels(_columnCursor) & StringTable.ReadString(954891) &
									CStr(CSng(_upperLimit(_columnCursor))), 0, _reportWriter, False, False, "", StringTable.ReadString(50523), 0)
							End If
						End If
					End If
				End If
				' Runs for every parameter, masked or not.
				_deltaVector(_columnCursor) = _solutionVector(_columnCursor)
			Next _columnCursor
		End Sub
	End Class
End Namespace
