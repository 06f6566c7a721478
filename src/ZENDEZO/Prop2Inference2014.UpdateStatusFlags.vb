' Rolls the individual choice flags held in _choiceFlags up into twenty-three section flags on the
' same object, raising a section to 1 whenever any of its listed choices is set. The method reads
' only Choice1 through Choice166 and writes only Section1 through Section23, so the choices must
' be filled in before it runs. The sections form several overlapping ways of grouping the same
' choices: coarse contiguous bands, three-way splits, position-within-a-run-of-eight groups, and a
' final three-way split. Because a section is only ever set here and never cleared, the results
' accumulate across calls.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014

	''' <summary>
	''' Each block is an independent If that reads choices only and never another section, so the
	''' blocks can run in any order. A false condition leaves its section untouched rather than
	''' writing 0. A section that was already 1 therefore stays 1 even if none of its choices is set
	''' now, so clear the sections first when a fresh evaluation is needed. Calling twice with the
	''' same choices gives the same result.
	''' </summary>
	Private Sub UpdateStatusFlags()
		' Or in Visual Basic does not short-circuit, so every listed choice is read. The If passes
		' when the combined value is True or, for numeric flags, nonzero. Sections 1 to 3 split
		' Choice1 through Choice8 into three disjoint bands: 1–3, 4–5 and 6–8.
		If (_choiceFlags.Choice1 Or _choiceFlags.Choice2 Or _choiceFlags.Choice3) Then
			_choiceFlags.Section1 = 1
		End If

		' Only Choice4 and Choice5 count here. For example, Choice5 alone raises Section2 and
		' leaves Section1 and Section3 as they were.
		If (_choiceFlags.Choice4 Or _choiceFlags.Choice5) Then
			_choiceFlags.Section2 = 1
		End If

		' Completes the first banding; any of Choice1 to Choice8 raises exactly one of Sections 1,
		' 2 and 3.
		If (_choiceFlags.Choice6 Or _choiceFlags.Choice7 Or _choiceFlags.Choice8) Then
			_choiceFlags.Section3 = 1
		End If

		' Sections 4, 5 and 6 cover the contiguous ranges Choice9–29, Choice30–94 and
		' Choice95–166. Together with Sections 1 to 3, every choice from 1 to 166 therefore raises
		' exactly one of these six sections.
		If (_choiceFlags.Choice9 Or _choiceFlags.Choice10 Or _choiceFlags.Choice11 Or _choiceFlags.Choice12 Or _choiceFlags.Choice13 Or _choiceFlags.Choice14 Or
			_choiceFlags.Choice15 Or _choiceFlags.Choice16 Or _choiceFlags.Choice17 Or _choiceFlags.Choice18 Or _choiceFlags.Choice19 Or _choiceFlags.Choice20 Or
			_choiceFlags.Choice21 Or _choiceFlags.Choice22 Or _choiceFlags.Choice23 Or _choiceFlags.Choice24 Or _choiceFlags.Choice25 Or _choiceFlags.Choice26 Or
			_choiceFlags.Choice27 Or _choiceFlags.Choice28 Or _choiceFlags.Choice29) Then
			_choiceFlags.Section4 = 1
		End If

		' Holds Choice30 through Choice94 in numeric order, 65 flags. A choice added to this band
		' also has to be placed in the finer groupings below, which list the same choices again by
		' number.
		If (_choiceFlags.Choice30 Or _choiceFlags.Choice31 Or _choiceFlags.Choice32 Or _choiceFlags.Choice33 Or _choiceFlags.Choice34 Or _choiceFlags.Choice35 Or
			_choiceFlags.Choice36 Or _choiceFlags.Choice37 Or _choiceFlags.Choice38 Or _choiceFlags.Choice39 Or _choiceFlags.Choice40 Or _choiceFlags.Choice41 Or
			_choiceFlags.Choice42 Or _choiceFlags.Choice43 Or _choiceFlags.Choice44 Or _choiceFlags.Choice45 Or _choiceFlags.Choice46 Or _choiceFlags.Choice47 Or
			_choiceFlags.Choice48 Or _choiceFlags.Choice49 Or _choiceFlags.Choice50 Or _choiceFlags.Choice51 Or _choiceFlags.Choice52 Or _choiceFlags.Choice53 Or
			_choiceFlags.Choice54 Or _choiceFlags.Choice55 Or _choiceFlags.Choice56 Or _choiceFlags.Choice57 Or _choiceFlags.Choice58 Or _choiceFlags.Choice59 Or
			_choiceFlags.Choice60 Or _choiceFlags.Choice61 Or _choiceFlags.Choice62 Or _choiceFlags.Choice63 Or _choiceFlags.Choice64 Or _choiceFlags.Choice65 Or
			_choiceFlags.Choice66 Or _choiceFlags.Choice67 Or _choiceFlags.Choice68 Or _choiceFlags.Choice69 Or _choiceFlags.Choice70 Or _choiceFlags.Choice71 Or
			_choiceFlags.Choice72 Or _choiceFlags.Choice73 Or _choiceFlags.Choice74 Or _choiceFlags.Choice75 Or _choiceFlags.Choice76 Or _choiceFlags.Choice77 Or
			_choiceFlags.Choice78 Or _choiceFlags.Choice79 Or _choiceFlags.Choice80 Or _choiceFlags.Choice81 Or _choiceFlags.Choice82 Or _choiceFlags.Choice83 Or
			_choiceFlags.Choice84 Or _choiceFlags.Choice85 Or _choiceFlags.Choice86 Or _choiceFlags.Choice87 Or _choiceFlags.Choice88 Or _choiceFlags.Choice89 Or
			_choiceFlags.Choice90 Or _choiceFlags.Choice91 Or _choiceFlags.Choice92 Or _choiceFlags.Choice93 Or _choiceFlags.Choice94) Then
			_choiceFlags.Section5 = 1
		End If

		' Takes the remaining range, Choice95 through Choice166. A choice set here also raises one
		' of Sections 7, 8 or 12 further down. Unless it is one of Choice118 to Choice125, it also
		' raises one of Sections 9, 10 or 11.
		If (_choiceFlags.Choice95 Or _choiceFlags.Choice96 Or _choiceFlags.Choice97 Or _choiceFlags.Choice98 Or _choiceFlags.Choice99 Or _choiceFlags.Choice99 Or
			_choiceFlags.Choice100 Or _choiceFlags.Choice101 Or _choiceFlags.Choice102 Or _choiceFlags.Choice103 Or _choiceFlags.Choice104 Or _choiceFlags.Choice105 Or
			_choiceFlags.Choice106 Or _choiceFlags.Choice107 Or _choiceFlags.Choice108 Or _choiceFlags.Choice109 Or _choiceFlags.Choice110 Or _choiceFlags.Choice111 Or
			_choiceFlags.Choice112 Or _choiceFlags.Choice113 Or _choiceFlags.Choice114 Or _choiceFlags.Choice115 Or _choiceFlags.Choice116 Or _choiceFlags.Choice117 Or
			_choiceFlags.Choice118 Or _choiceFlags.Choice119 Or _choiceFlags.Choice120 Or _choiceFlags.Choice121 Or _choiceFlags.Choice122 Or _choiceFlags.Choice123 Or
			_choiceFlags.Choice124 Or _choiceFlags.Choice125 Or _choiceFlags.Choice126 Or _choiceFlags.Choice127 Or _choiceFlags.Choice128 Or _choiceFlags.Choice129 Or
			_choiceFlags.Choice130 Or _choiceFlags.Choice131 Or _choiceFlags.Choice132 Or _choiceFlags.Choice133 Or _choiceFlags.Choice134 Or _choiceFlags.Choice135 Or
			_choiceFlags.Choice136 Or _choiceFlags.Choice137 Or _choiceFlags.Choice138 Or _choiceFlags.Choice139 Or _choiceFlags.Choice140 Or _choiceFlags.Choice141 Or
			_choiceFlags.Choice142 Or _choiceFlags.Choice143 Or _choiceFlags.Choice144 Or _choiceFlags.Choice145 Or _choiceFlags.Choice146 Or _choiceFlags.Choice147 Or
			_choiceFlags.Choice148 Or _choiceFlags.Choice149 Or _choiceFlags.Choice150 Or _choiceFlags.Choice151 Or _choiceFlags.Choice152 Or _choiceFlags.Choice153 Or
			_choiceFlags.Choice154 Or _choiceFlags.Choice155 Or _choiceFlags.Choice156 Or _choiceFlags.Choice157 Or _choiceFlags.Choice158 Or _choiceFlags.Choice159 Or
			_choiceFlags.Choice160 Or _choiceFlags.Choice161 Or _choiceFlags.Choice162 Or _choiceFlags.Choice163 Or _choiceFlags.Choice164 Or _choiceFlags.Choice165 Or
			_choiceFlags.Choice166) Then
			_choiceFlags.Section6 = 1
		End If

		' Sections 7, 8 and 12 split Choice30–166 into three disjoint groups. Section7 takes
		' Choice30–40, 57–62, 95–109 and 126–134; Section8 takes 41–48, 63–94, 110–117 and
		' 135–166; Section12 takes 49–56 and 118–125. The operands are not in numeric order, so
		' check membership by number rather than by position when editing.
		If (_choiceFlags.Choice95 Or _choiceFlags.Choice96 Or _choiceFlags.Choice97 Or _choiceFlags.Choice98 Or _choiceFlags.Choice99 Or _choiceFlags.Choice100 Or
			_choiceFlags.Choice101 Or _choiceFlags.Choice30 Or _choiceFlags.Choice31 Or _choiceFlags.Choice32 Or _choiceFlags.Choice33 Or _choiceFlags.Choice34 Or
			_choiceFlags.Choice102 Or _choiceFlags.Choice103 Or _choiceFlags.Choice104 Or _choiceFlags.Choice105 Or _choiceFlags.Choice35 Or _choiceFlags.Choice36 Or
			_choiceFlags.Choice37 Or _choiceFlags.Choice106 Or _choiceFlags.Choice107 Or _choiceFlags.Choice108 Or _choiceFlags.Choice109 Or _choiceFlags.Choice38 Or
			_choiceFlags.Choice39 Or _choiceFlags.Choice40 Or _choiceFlags.Choice126 Or _choiceFlags.Choice57 Or _choiceFlags.Choice127 Or _choiceFlags.Choice128 Or
			_choiceFlags.Choice60 Or _choiceFlags.Choice129 Or _choiceFlags.Choice58 Or _choiceFlags.Choice130 Or _choiceFlags.Choice131 Or _choiceFlags.Choice61 Or
			_choiceFlags.Choice132 Or _choiceFlags.Choice59 Or _choiceFlags.Choice133 Or _choiceFlags.Choice134 Or _choiceFlags.Choice62) Then
			_choiceFlags.Section7 = 1
		End If

		' The list is long because it holds the runs 63–94 and 135–166 whole. For example,
		' Choice150 alone raises Section8 here and Section6 above, but not Section7.
		If (_choiceFlags.Choice110 Or _choiceFlags.Choice111 Or _choiceFlags.Choice112 Or _choiceFlags.Choice41 Or _choiceFlags.Choice42 Or _choiceFlags.Choice43 Or
			_choiceFlags.Choice113 Or _choiceFlags.Choice114 Or _choiceFlags.Choice115 Or _choiceFlags.Choice44 Or _choiceFlags.Choice45 Or _choiceFlags.Choice46 Or
			_choiceFlags.Choice116 Or _choiceFlags.Choice117 Or _choiceFlags.Choice47 Or _choiceFlags.Choice48 Or _choiceFlags.Choice63 Or _choiceFlags.Choice64 Or
			_choiceFlags.Choice65 Or _choiceFlags.Choice66 Or _choiceFlags.Choice67 Or _choiceFlags.Choice68 Or _choiceFlags.Choice69 Or _choiceFlags.Choice70 Or
			_choiceFlags.Choice71 Or _choiceFlags.Choice72 Or _choiceFlags.Choice73 Or _choiceFlags.Choice74 Or _choiceFlags.Choice75 Or _choiceFlags.Choice76 Or
			_choiceFlags.Choice77 Or _choiceFlags.Choice78 Or _choiceFlags.Choice79 Or _choiceFlags.Choice80 Or _choiceFlags.Choice81 Or _choiceFlags.Choice82 Or
			_choiceFlags.Choice83 Or _choiceFlags.Choice84 Or _choiceFlags.Choice85 Or _choiceFlags.Choice86 Or _choiceFlags.Choice87 Or _choiceFlags.Choice88 Or
			_choiceFlags.Choice89 Or _choiceFlags.Choice90 Or _choiceFlags.Choice91 Or _choiceFlags.Choice92 Or _choiceFlags.Choice93 Or _choiceFlags.Choice94 Or
			_choiceFlags.Choice135 Or _choiceFlags.Choice136 Or _choiceFlags.Choice137 Or _choiceFlags.Choice138 Or _choiceFlags.Choice139 Or _choiceFlags.Choice140 Or
			_choiceFlags.Choice141 Or _choiceFlags.Choice142 Or _choiceFlags.Choice143 Or _choiceFlags.Choice144 Or _choiceFlags.Choice145 Or _choiceFlags.Choice146 Or
			_choiceFlags.Choice147 Or _choiceFlags.Choice148 Or _choiceFlags.Choice149 Or _choiceFlags.Choice150 Or _choiceFlags.Choice151 Or _choiceFlags.Choice152 Or
			_choiceFlags.Choice153 Or _choiceFlags.Choice154 Or _choiceFlags.Choice155 Or _choiceFlags.Choice156 Or _choiceFlags.Choice157 Or _choiceFlags.Choice158 Or
			_choiceFlags.Choice159 Or _choiceFlags.Choice160 Or _choiceFlags.Choice161 Or _choiceFlags.Choice162 Or _choiceFlags.Choice163 Or _choiceFlags.Choice164 Or
			_choiceFlags.Choice165 Or _choiceFlags.Choice166) Then
			_choiceFlags.Section8 = 1
		End If

		' Sections 9, 10 and 11 split the choices of Sections 7 and 8 combined into three disjoint
		' groups. Section9 holds Choice30–34, 41–48, 57, 60, 95–101, 110–117 and 126–128.
		If (_choiceFlags.Choice95 Or _choiceFlags.Choice96 Or _choiceFlags.Choice97 Or _choiceFlags.Choice98 Or _choiceFlags.Choice99 Or _choiceFlags.Choice100 Or
			_choiceFlags.Choice101 Or _choiceFlags.Choice30 Or _choiceFlags.Choice31 Or _choiceFlags.Choice32 Or _choiceFlags.Choice33 Or _choiceFlags.Choice34 Or
			_choiceFlags.Choice110 Or _choiceFlags.Choice111 Or _choiceFlags.Choice112 Or _choiceFlags.Choice41 Or _choiceFlags.Choice42 Or _choiceFlags.Choice43 Or
			_choiceFlags.Choice126 Or _choiceFlags.Choice57 Or _choiceFlags.Choice113 Or _choiceFlags.Choice114 Or _choiceFlags.Choice115 Or _choiceFlags.Choice44 Or
			_choiceFlags.Choice45 Or _choiceFlags.Choice46 Or _choiceFlags.Choice116 Or _choiceFlags.Choice117 Or _choiceFlags.Choice47 Or _choiceFlags.Choice48 Or
			_choiceFlags.Choice127 Or _choiceFlags.Choice128 Or _choiceFlags.Choice60) Then
			_choiceFlags.Section9 = 1
		End If

		' Section10 alternates with Section11 in blocks of eight across Choice63–94 and
		' Choice135–166. It takes 63–70, 79–86, 135–142 and 151–158, plus 35–37, 58, 61, 102–105
		' and 129–131. For example, Choice80 lies in 79–86, so it raises Section10 and not
		' Section11.
		If (_choiceFlags.Choice102 Or _choiceFlags.Choice103 Or _choiceFlags.Choice104 Or _choiceFlags.Choice105 Or _choiceFlags.Choice35 Or _choiceFlags.Choice36 Or
			_choiceFlags.Choice37 Or _choiceFlags.Choice129 Or _choiceFlags.Choice58 Or _choiceFlags.Choice130 Or _choiceFlags.Choice131 Or _choiceFlags.Choice61 Or
			_choiceFlags.Choice63 Or _choiceFlags.Choice64 Or _choiceFlags.Choice65 Or _choiceFlags.Choice66 Or _choiceFlags.Choice67 Or _choiceFlags.Choice68 Or
			_choiceFlags.Choice69 Or _choiceFlags.Choice70 Or _choiceFlags.Choice79 Or _choiceFlags.Choice80 Or _choiceFlags.Choice81 Or _choiceFlags.Choice82 Or
			_choiceFlags.Choice83 Or _choiceFlags.Choice84 Or _choiceFlags.Choice85 Or _choiceFlags.Choice86 Or _choiceFlags.Choice135 Or _choiceFlags.Choice136 Or
			_choiceFlags.Choice137 Or _choiceFlags.Choice138 Or _choiceFlags.Choice139 Or _choiceFlags.Choice140 Or _choiceFlags.Choice141 Or _choiceFlags.Choice142 Or
			_choiceFlags.Choice151 Or _choiceFlags.Choice152 Or _choiceFlags.Choice153 Or _choiceFlags.Choice154 Or _choiceFlags.Choice155 Or _choiceFlags.Choice156 Or
			_choiceFlags.Choice157 Or _choiceFlags.Choice158) Then
			_choiceFlags.Section10 = 1
		End If

		' Takes the other blocks, 71–78, 87–94, 143–150 and 159–166, plus 38–40, 59, 62, 106–109
		' and 132–134. With this, each choice listed under Section7 or Section8 appears in exactly
		' one of Sections 9, 10 and 11.
		If (_choiceFlags.Choice106 Or _choiceFlags.Choice107 Or _choiceFlags.Choice108 Or _choiceFlags.Choice109 Or _choiceFlags.Choice38 Or _choiceFlags.Choice39 Or
			_choiceFlags.Choice40 Or _choiceFlags.Choice132 Or _choiceFlags.Choice59 Or _choiceFlags.Choice133 Or _choiceFlags.Choice134 Or _choiceFlags.Choice62 Or
			_choiceFlags.Choice71 Or _choiceFlags.Choice72 Or _choiceFlags.Choice73 Or _choiceFlags.Choice74 Or _choiceFlags.Choice75 Or _choiceFlags.Choice76 Or
			_choiceFlags.Choice77 Or _choiceFlags.Choice78 Or _choiceFlags.Choice87 Or _choiceFlags.Choice88 Or _choiceFlags.Choice89 Or _choiceFlags.Choice90 Or
			_choiceFlags.Choice91 Or _choiceFlags.Choice92 Or _choiceFlags.Choice93 Or _choiceFlags.Choice94 Or _choiceFlags.Choice143 Or _choiceFlags.Choice144 Or
			_choiceFlags.Choice145 Or _choiceFlags.Choice146 Or _choiceFlags.Choice147 Or _choiceFlags.Choice148 Or _choiceFlags.Choice149 Or _choiceFlags.Choice150 Or
			_choiceFlags.Choice159 Or _choiceFlags.Choice160 Or _choiceFlags.Choice161 Or _choiceFlags.Choice162 Or _choiceFlags.Choice163 Or _choiceFlags.Choice164 Or
			_choiceFlags.Choice165 Or _choiceFlags.Choice166) Then
			_choiceFlags.Section11 = 1
		End If

		' Collects the two runs left out of Sections 7, 8 and 9 to 11: Choice49–56 and
		' Choice118–125.
		If (_choiceFlags.Choice118 Or _choiceFlags.Choice119 Or _choiceFlags.Choice120 Or _choiceFlags.Choice49 Or _choiceFlags.Choice50 Or _choiceFlags.Choice51 Or
			_choiceFlags.Choice121 Or _choiceFlags.Choice122 Or _choiceFlags.Choice123 Or _choiceFlags.Choice52 Or _choiceFlags.Choice53 Or _choiceFlags.Choice54 Or
			_choiceFlags.Choice124 Or _choiceFlags.Choice125 Or _choiceFlags.Choice55 Or _choiceFlags.Choice56) Then
			_choiceFlags.Section12 = 1
		End If

		' Sections 13 to 20 treat the six runs Choice41–48, 49–56, 63–70, 71–78, 79–86 and 87–94
		' as eight positions each. Section13 collects the first member of every run, and each
		' following section takes the next position. For example, Choice75 is the fifth of 71–78,
		' so it raises Section17. Choices outside these six runs raise none of Sections 13 to 20.
		If (_choiceFlags.Choice41 Or _choiceFlags.Choice79 Or _choiceFlags.Choice87 Or _choiceFlags.Choice63 Or _choiceFlags.Choice71 Or _choiceFlags.Choice49) Then
			_choiceFlags.Section13 = 1
		End If

		' Second position of each run, for example Choice42, Choice50 or Choice64.
		If (_choiceFlags.Choice42 Or _choiceFlags.Choice80 Or _choiceFlags.Choice88 Or _choiceFlags.Choice64 Or _choiceFlags.Choice72 Or _choiceFlags.Choice50) Then
			_choiceFlags.Section14 = 1
		End If

		If (_choiceFlags.Choice43 Or _choiceFlags.Choice81 Or _choiceFlags.Choice89 Or _choiceFlags.Choice65 Or _choiceFlags.Choice73 Or _choiceFlags.Choice51) Then
			_choiceFlags.Section15 = 1
		End If

		If (_choiceFlags.Choice44 Or _choiceFlags.Choice82 Or _choiceFlags.Choice90 Or _choiceFlags.Choice66 Or _choiceFlags.Choice74 Or _choiceFlags.Choice52) Then
			_choiceFlags.Section16 = 1
		End If

		If (_choiceFlags.Choice45 Or _choiceFlags.Choice83 Or _choiceFlags.Choice91 Or _choiceFlags.Choice67 Or _choiceFlags.Choice75 Or _choiceFlags.Choice53) Then
			_choiceFlags.Section17 = 1
		End If

		If (_choiceFlags.Choice46 Or _choiceFlags.Choice84 Or _choiceFlags.Choice92 Or _choiceFlags.Choice68 Or _choiceFlags.Choice76 Or _choiceFlags.Choice54) Then
			_choiceFlags.Section18 = 1
		End If

		' Seventh position of each run, for example Choice47 or Choice93.
		If (_choiceFlags.Choice47 Or _choiceFlags.Choice85 Or _choiceFlags.Choice93 Or _choiceFlags.Choice69 Or _choiceFlags.Choice77 Or _choiceFlags.Choice55) Then
			_choiceFlags.Section19 = 1
		End If

		' Eighth and last position of each run. These same choices also raise Section23 below.
		If (_choiceFlags.Choice48 Or _choiceFlags.Choice86 Or _choiceFlags.Choice94 Or _choiceFlags.Choice70 Or _choiceFlags.Choice78 Or _choiceFlags.Choice56) Then
			_choiceFlags.Section20 = 1
		End If

		' Sections 21, 22 and 23 divide every choice from Choice1 to Choice166 into three disjoint
		' groups. Within each run of eight used by Sections 13 to 20, positions one to three go
		' here, four to six go to Section22, and seven and eight go to Section23. So Section21 is
		' raised whenever any of Sections 13 to 15 is raised by this call. Elsewhere the split
		' follows the same three-way pattern, for instance Choice1, Choice4, Choice6, Choice9–15
		' and Choice95–112 land here.
		If (_choiceFlags.Choice30 Or _choiceFlags.Choice31 Or _choiceFlags.Choice32 Or _choiceFlags.Choice33 Or _choiceFlags.Choice34 Or _choiceFlags.Choice35 Or
			_choiceFlags.Choice36 Or _choiceFlags.Choice37 Or _choiceFlags.Choice38 Or _choiceFlags.Choice39 Or _choiceFlags.Choice40 Or _choiceFlags.Choice41 Or
			_choiceFlags.Choice42 Or _choiceFlags.Choice43 Or _choiceFlags.Choice49 Or _choiceFlags.Choice50 Or _choiceFlags.Choice51 Or _choiceFlags.Choice63 Or
			_choiceFlags.Choice64 Or _choiceFlags.Choice65 Or _choiceFlags.Choice71 Or _choiceFlags.Choice72 Or _choiceFlags.Choice73 Or _choiceFlags.Choice79 Or
			_choiceFlags.Choice80 Or _choiceFlags.Choice81 Or _choiceFlags.Choice87 Or _choiceFlags.Choice88 Or _choiceFlags.Choice89 Or _choiceFlags.Choice95 Or
			_choiceFlags.Choice96 Or _choiceFlags.Choice97 Or _choiceFlags.Choice98 Or _choiceFlags.Choice99 Or _choiceFlags.Choice99 Or _choiceFlags.Choice100 Or
			_choiceFlags.Choice101 Or _choiceFlags.Choice102 Or _choiceFlags.Choice103 Or _choiceFlags.Choice104 Or _choiceFlags.Choice105 Or _choiceFlags.Choice106 Or
			_choiceFlags.Choice107 Or _choiceFlags.Choice108 Or _choiceFlags.Choice109 Or _choiceFlags.Choice110 Or _choiceFlags.Choice111 Or _choiceFlags.Choice112 Or
			_choiceFlags.Choice118 Or _choiceFlags.Choice119 Or _choiceFlags.Choice120 Or _choiceFlags.Choice135 Or _choiceFlags.Choice136 Or _choiceFlags.Choice137 Or
			_choiceFlags.Choice144 Or _choiceFlags.Choice145 Or _choiceFlags.Choice151 Or _choiceFlags.Choice152 Or _choiceFlags.Choice143 Or
			_choiceFlags.Choice153 Or _choiceFlags.Choice159 Or _choiceFlags.Choice160 Or _choiceFlags.Choice161 Or _choiceFlags.Choice9 Or _choiceFlags.Choice10 Or
			_choiceFlags.Choice11 Or _choiceFlags.Choice12 Or _choiceFlags.Choice13 Or _choiceFlags.Choice14 Or _choiceFlags.Choice15 Or _choiceFlags.Choice1 Or
			_choiceFlags.Choice4 Or _choiceFlags.Choice6) Then
			_choiceFlags.Section21 = 1
		End If

		' Middle group: positions four to six of each run, Choice2, Choice5, Choice7 and
		' Choice16–21, and the middle members of the three-way splits such as Choice57–59,
		' Choice113–115, Choice121–123, Choice126, Choice129 and Choice132.
		If (_choiceFlags.Choice44 Or _choiceFlags.Choice45 Or _choiceFlags.Choice46 Or _choiceFlags.Choice52 Or _choiceFlags.Choice53 Or _choiceFlags.Choice54 Or
			_choiceFlags.Choice57 Or _choiceFlags.Choice58 Or _choiceFlags.Choice59 Or _choiceFlags.Choice66 Or _choiceFlags.Choice67 Or _choiceFlags.Choice68 Or
			_choiceFlags.Choice74 Or _choiceFlags.Choice75 Or _choiceFlags.Choice76 Or _choiceFlags.Choice82 Or _choiceFlags.Choice83 Or _choiceFlags.Choice84 Or
			_choiceFlags.Choice90 Or _choiceFlags.Choice91 Or _choiceFlags.Choice92 Or _choiceFlags.Choice113 Or _choiceFlags.Choice114 Or _choiceFlags.Choice115 Or
			_choiceFlags.Choice121 Or _choiceFlags.Choice122 Or _choiceFlags.Choice123 Or _choiceFlags.Choice126 Or _choiceFlags.Choice129 Or _choiceFlags.Choice132 Or
			_choiceFlags.Choice138 Or _choiceFlags.Choice139 Or _choiceFlags.Choice140 Or _choiceFlags.Choice146 Or _choiceFlags.Choice147 Or _choiceFlags.Choice148 Or
			_choiceFlags.Choice154 Or _choiceFlags.Choice155 Or _choiceFlags.Choice156 Or _choiceFlags.Choice162 Or _choiceFlags.Choice163 Or _choiceFlags.Choice164 Or
			_choiceFlags.Choice16 Or _choiceFlags.Choice17 Or _choiceFlags.Choice18 Or _choiceFlags.Choice19 Or _choiceFlags.Choice20 Or _choiceFlags.Choice21 Or
			_choiceFlags.Choice2 Or _choiceFlags.Choice5 Or _choiceFlags.Choice7) Then
			_choiceFlags.Section22 = 1
		End If

		' Last group: positions seven and eight of each run, Choice3, Choice8 and Choice22–29, and
		' the trailing members of the three-way splits, for example Choice60–62, Choice116–117,
		' Choice127–128 and Choice165–166.
		If (_choiceFlags.Choice47 Or _choiceFlags.Choice48 Or _choiceFlags.Choice55 Or _choiceFlags.Choice56 Or _choiceFlags.Choice60 Or _choiceFlags.Choice61 Or
			_choiceFlags.Choice62 Or _choiceFlags.Choice69 Or _choiceFlags.Choice70 Or _choiceFlags.Choice77 Or _choiceFlags.Choice78 Or
			_choiceFlags.Choice85 Or _choiceFlags.Choice86 Or _choiceFlags.Choice93 Or _choiceFlags.Choice94 Or _choiceFlags.Choice116 Or _choiceFlags.Choice117 Or
			_choiceFlags.Choice124 Or _choiceFlags.Choice125 Or _choiceFlags.Choice127 Or _choiceFlags.Choice128 Or _choiceFlags.Choice130 Or _choiceFlags.Choice131 Or
			_choiceFlags.Choice133 Or _choiceFlags.Choice134 Or _choiceFlags.Choice141 Or _choiceFlags.Choice142 Or _choiceFlags.Choice149 Or _choiceFlags.Choice150 Or
			_choiceFlags.Choice157 Or _choiceFlags.Choice158 Or _choiceFlags.Choice165 Or _choiceFlags.Choice166 Or _choiceFlags.Choice22 Or _choiceFlags.Choice23 Or
			_choiceFlags.Choice24 Or _choiceFlags.Choice25 Or _choiceFlags.Choice26 Or _choiceFlags.Choice27 Or _choiceFlags.Choice28 Or _choiceFlags.Choice29 Or
			_choiceFlags.Choice3 Or _choiceFlags.Choice8) Then
			_choiceFlags.Section23 = 1
		End If

	End Sub

End Class 'Prop2Inference2014
End Namespace
