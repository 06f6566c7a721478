' Copies user choices from the panel object table into the `_choiceFlags` record, converting each
' value to Integer. Every read takes element 0 of an entry's `V` collection. The three methods
' share the same source and destination and return nothing. They are independent of one another,
' and only the primary layout chooses its destination fields based on values read from the panel.
Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014

	''' <summary>
	''' Handles three groups: parent, comparison and difference. In each group, one selector entry
	''' (417, 467 or 473) decides which of two parallel field sets receives the same panel values.
	''' The set that is not chosen is left exactly as it was.
	''' </summary>
	Private Sub ApplyPrimaryLayout()
		'SIZE variables
		Dim d As Object

		'Parent Proportion
		d = _panelObjects(417).V(0)
		' `d` is an Object, so this comparison is resolved at run time. Only a value equal to zero
		' selects manual entry; any other value, including 1 or 2, takes the Else branch.
		If d = 0 Then 'Manual data entry
			' CType from a boxed Double rounds to the nearest even integer. A panel value of 2.5
			' therefore becomes 2, and 3.5 becomes 4.
			_choiceFlags.nRparent = CType(_panelObjects(196).V(0), Integer)
			_choiceFlags.nNparent = CType(_panelObjects(197).V(0), Integer)
			_choiceFlags.nLCLparent = CType(_panelObjects(198).V(0), Integer)
			_choiceFlags.nUCLparent = CType(_panelObjects(199).V(0), Integer)
			_choiceFlags.nS2parent = CType(_panelObjects(200).V(0), Integer)
			_choiceFlags.nNPVparent = CType(_panelObjects(201).V(0), Integer)
		Else 'Auto load from Data Table
			' Reads the same entries 196–201 as the manual branch and writes them to the fields
			' with the extra "a". Switching the selector redirects the values without changing
			' where they come from.
			_choiceFlags.nRaparent = CType(_panelObjects(196).V(0), Integer)
			_choiceFlags.nNaparent = CType(_panelObjects(197).V(0), Integer)
			_choiceFlags.nLCLaparent = CType(_panelObjects(198).V(0), Integer)
			_choiceFlags.nUCLaparent = CType(_panelObjects(199).V(0), Integer)
			_choiceFlags.nS2aparent = CType(_panelObjects(200).V(0), Integer)
			_choiceFlags.nNPVaparent = CType(_panelObjects(201).V(0), Integer)
		End If

		'Comparison Proportion
		d = _panelObjects(467).V(0)
		' Uses the same pattern as the parent group, with selector 467 and source entries 307–312.
		If d = 0 Then 'Manual data entry
			_choiceFlags.nRcomp = CType(_panelObjects(307).V(0), Integer)
			_choiceFlags.nNcomp = CType(_panelObjects(308).V(0), Integer)
			_choiceFlags.nLCLcomp = CType(_panelObjects(309).V(0), Integer)
			_choiceFlags.nUCLcomp = CType(_panelObjects(310).V(0), Integer)
			_choiceFlags.nS2comp = CType(_panelObjects(311).V(0), Integer)
			_choiceFlags.nNPVcomp = CType(_panelObjects(312).V(0), Integer)
		Else 'Auto load from Data Table
			_choiceFlags.nRacomp = CType(_panelObjects(307).V(0), Integer)
			_choiceFlags.nNacomp = CType(_panelObjects(308).V(0), Integer)
			_choiceFlags.nLCLacomp = CType(_panelObjects(309).V(0), Integer)
			_choiceFlags.nUCLacomp = CType(_panelObjects(310).V(0), Integer)
			_choiceFlags.nS2acomp = CType(_panelObjects(311).V(0), Integer)
			_choiceFlags.nNPVacomp = CType(_panelObjects(312).V(0), Integer)
		End If

		'Difference Between Two Independent Proportions
		d = _panelObjects(473).V(0)
		' Only four values, from entries 317–320, are copied here. This group has no counterparts
		' for the S2 or NPV fields that the other two groups fill.
		If d = 0 Then 'Manual data entry
			_choiceFlags.nRdif = CType(_panelObjects(317).V(0), Integer)
			_choiceFlags.nNdif = CType(_panelObjects(318).V(0), Integer)
			_choiceFlags.nLCLdif = CType(_panelObjects(319).V(0), Integer)
			_choiceFlags.nUCLdif = CType(_panelObjects(320).V(0), Integer)
		Else 'Auto load from Data Table
			_choiceFlags.nRadif = CType(_panelObjects(317).V(0), Integer)
			_choiceFlags.nNadif = CType(_panelObjects(318).V(0), Integer)
			_choiceFlags.nLCLadif = CType(_panelObjects(319).V(0), Integer)
			_choiceFlags.nUCLadif = CType(_panelObjects(320).V(0), Integer)
		End If
	End Sub

	''' <summary>
	''' Copies unconditionally, so every call overwrites these fields. The source entries are not
	''' contiguous: 193–195, 61–63, 289–294 and 298–301 are used, and 295–297 are skipped.
	''' </summary>
	Private Sub ApplyDefaultLayout()
		'DISPLAY variables
		_choiceFlags.nDABsearchParent = CType(_panelObjects(193).V(0), Integer)
		_choiceFlags.nDABsearchComp = CType(_panelObjects(194).V(0), Integer)
		_choiceFlags.nDABsearchDW = CType(_panelObjects(195).V(0), Integer)
		_choiceFlags.nDDABsearchParent = CType(_panelObjects(61).V(0), Integer)
		_choiceFlags.nDDABsearchComp = CType(_panelObjects(62).V(0), Integer)
		_choiceFlags.nDDABsearchDW = CType(_panelObjects(63).V(0), Integer)
		_choiceFlags.n2SnR = CType(_panelObjects(289).V(0), Integer)
		_choiceFlags.n2SnN = CType(_panelObjects(290).V(0), Integer)
		_choiceFlags.n2SnLCL = CType(_panelObjects(291).V(0), Integer)
		_choiceFlags.n2SnUCL = CType(_panelObjects(292).V(0), Integer)
		_choiceFlags.n2SnS2 = CType(_panelObjects(293).V(0), Integer)
		_choiceFlags.n2SnNPV = CType(_panelObjects(294).V(0), Integer)
		_choiceFlags.n2etR = CType(_panelObjects(298).V(0), Integer)
		_choiceFlags.n2etN = CType(_panelObjects(299).V(0), Integer)
		_choiceFlags.n2etLCL = CType(_panelObjects(300).V(0), Integer)
		_choiceFlags.n2etUCL = CType(_panelObjects(301).V(0), Integer)
	End Sub

	''' <summary>
	''' Copies unconditionally, like the default layout. Entry 213 is skipped between 212 and 214,
	''' while 398–407 are read as one unbroken run.
	''' </summary>
	Private Sub ApplyExtendedLayout()
		'TEST variables
		_choiceFlags.nChkHP0p = CType(_panelObjects(210).V(0), Integer)
		_choiceFlags.nChkHA1p = CType(_panelObjects(211).V(0), Integer)
		_choiceFlags.nChkHA2p = CType(_panelObjects(212).V(0), Integer)
		_choiceFlags.nctest = CType(_panelObjects(214).V(0), Integer)
		_choiceFlags.nzfixed = CType(_panelObjects(215).V(0), Integer)
		_choiceFlags.nNt = CType(_panelObjects(216).V(0), Integer)

		_choiceFlags.n2OneHA0p = CType(_panelObjects(398).V(0), Integer)
		_choiceFlags.n2OneZ = CType(_panelObjects(399).V(0), Integer)
		_choiceFlags.n2OnePowerFix = CType(_panelObjects(400).V(0), Integer)
		_choiceFlags.n2OnePower = CType(_panelObjects(401).V(0), Integer)
		_choiceFlags.nModerate = CType(_panelObjects(402).V(0), Integer)
		_choiceFlags.n2OneExtLoV = CType(_panelObjects(403).V(0), Integer)
		_choiceFlags.n2OneExtHiV = CType(_panelObjects(404).V(0), Integer)
		_choiceFlags.n2OneESneg = CType(_panelObjects(405).V(0), Integer)
		_choiceFlags.n2OneESzero = CType(_panelObjects(406).V(0), Integer)
		_choiceFlags.n2OneESpos = CType(_panelObjects(407).V(0), Integer)
	End Sub

End Class
End Namespace
