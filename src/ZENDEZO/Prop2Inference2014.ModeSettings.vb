' Copies values from the first slot of numbered entries in _panelObjects into fields of
' _choiceFlags. ApplyBaseSettings copies a fixed set with no condition. ApplyModeSettings and
' ApplyExtendedModeSettings first read a selector entry, then copy a group of entries into the
' fields of the selected mode only. Apart from the three MaxN values, each field takes the entry
' whose index matches the number in its name. Conversions are late-bound because Option Strict is
' off, so a value that cannot convert throws partway through, and fields written before it stay
' assigned.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014
	''' <summary>
	''' No selector is read here, so every listed field is overwritten on each call. CInt rounds
	''' fractional values to the nearest even integer, so 2.5 becomes 2 and 3.5 becomes 4. It throws
	''' OverflowException when a value lies outside the Integer range.
	''' </summary>
	Private Sub ApplyBaseSettings()
		' Entry 218 feeds MaxN of all three plot sets, so the three hold the same value after this
		' method runs. Giving them different limits would need separate source entries.
		_choiceFlags.PlotSet1.MaxN = Reporting.SpecialFunctions.ToDouble2(_panelObjects(218).V(0))
		_choiceFlags.PlotSet2.MaxN = Reporting.SpecialFunctions.ToDouble2(_panelObjects(218).V(0))
		_choiceFlags.PlotSet3.MaxN = Reporting.SpecialFunctions.ToDouble2(_panelObjects(218).V(0))
		_choiceFlags.Option153 = CInt(_panelObjects(153).V(0))
		_choiceFlags.Option154 = CInt(_panelObjects(154).V(0))
		_choiceFlags.Option155 = CInt(_panelObjects(155).V(0))
		_choiceFlags.Option156 = CInt(_panelObjects(156).V(0))
		_choiceFlags.Option157 = CInt(_panelObjects(157).V(0))
		_choiceFlags.Option158 = CInt(_panelObjects(158).V(0))
		_choiceFlags.Option159 = CInt(_panelObjects(159).V(0))
		' Option22 goes through CUInt rather than CInt, so a negative value such as -1 throws
		' OverflowException here instead of being stored.
		_choiceFlags.Option22 = CUInt(_panelObjects(22).V(0))
		_choiceFlags.Option160 = CInt(_panelObjects(160).V(0))
		_choiceFlags.Option21 = CInt(_panelObjects(21).V(0))
		_choiceFlags.Option230 = CInt(_panelObjects(230).V(0))
		_choiceFlags.Option231 = CInt(_panelObjects(231).V(0))
		_choiceFlags.Option232 = CInt(_panelObjects(232).V(0))
		_choiceFlags.Option233 = CInt(_panelObjects(233).V(0))
		_choiceFlags.Option234 = CInt(_panelObjects(234).V(0))
		_choiceFlags.Option235 = CInt(_panelObjects(235).V(0))
		_choiceFlags.Option236 = CInt(_panelObjects(236).V(0))
		_choiceFlags.Option237 = CInt(_panelObjects(237).V(0))
		_choiceFlags.Option238 = CInt(_panelObjects(238).V(0))
		_choiceFlags.Option243 = CInt(_panelObjects(243).V(0))
		_choiceFlags.Option244 = CInt(_panelObjects(244).V(0))
		_choiceFlags.Option245 = CInt(_panelObjects(245).V(0))
		' Option420 sits between 245 and 246. Order only matters when a conversion throws, because
		' the fields above the failing line are already assigned by then.
		_choiceFlags.Option420 = CInt(_panelObjects(420).V(0))
		_choiceFlags.Option246 = CInt(_panelObjects(246).V(0))
		_choiceFlags.Option247 = CInt(_panelObjects(247).V(0))
		_choiceFlags.Option248 = CInt(_panelObjects(248).V(0))
		_choiceFlags.Option249 = CInt(_panelObjects(249).V(0))
		_choiceFlags.Option250 = CInt(_panelObjects(250).V(0))
		_choiceFlags.Option251 = CInt(_panelObjects(251).V(0))
	End Sub
	''' <summary>
	''' Three independent selectors, entries 413, 98 and 103, each decide which mode's fields
	''' receive the same source entries. Only the chosen mode's fields change, and the other two
	''' modes keep what they held before. Switching a selector and calling again therefore leaves
	''' the earlier mode's values in place.
	''' </summary>
	Private Sub ApplyModeSettings()
		Dim firstMode As Object = _panelObjects(413).V(0)
		' The Object selector is compared late-bound. A value of 0 or 1 picks mode 0 or mode 1,
		' and any other value, such as 2 or 7, falls to Case Else and fills the Mode2 fields.
		Select Case firstMode
			Case 0
				' Mode 0 copies eleven entries, 167 to 178 without 173. Modes 1 and 2 copy six
				' entries and read 184 in place of 169, 170, 172, 175, 176 and 177.
				_choiceFlags.Mode0Option167 = CInt(_panelObjects(167).V(0))
				_choiceFlags.Mode0Option168 = CInt(_panelObjects(168).V(0))
				_choiceFlags.Mode0Option169 = CInt(_panelObjects(169).V(0))
				_choiceFlags.Mode0Option170 = CInt(_panelObjects(170).V(0))
				_choiceFlags.Mode0Option171 = CInt(_panelObjects(171).V(0))
				_choiceFlags.Mode0Option172 = CInt(_panelObjects(172).V(0))
				_choiceFlags.Mode0Option174 = CInt(_panelObjects(174).V(0))
				_choiceFlags.Mode0Option175 = CInt(_panelObjects(175).V(0))
				_choiceFlags.Mode0Option176 = CInt(_panelObjects(176).V(0))
				_choiceFlags.Mode0Option177 = CInt(_panelObjects(177).V(0))
				_choiceFlags.Mode0Option178 = CInt(_panelObjects(178).V(0))
			Case 1
				_choiceFlags.Mode1Option167 = CInt(_panelObjects(167).V(0))
				_choiceFlags.Mode1Option168 = CInt(_panelObjects(168).V(0))
				_choiceFlags.Mode1Option171 = CInt(_panelObjects(171).V(0))
				_choiceFlags.Mode1Option174 = CInt(_panelObjects(174).V(0))
				_choiceFlags.Mode1Option184 = CInt(_panelObjects(184).V(0))
				_choiceFlags.Mode1Option178 = CInt(_panelObjects(178).V(0))
			Case Else
				_choiceFlags.Mode2Option167 = CInt(_panelObjects(167).V(0))
				_choiceFlags.Mode2Option168 = CInt(_panelObjects(168).V(0))
				_choiceFlags.Mode2Option171 = CInt(_panelObjects(171).V(0))
				_choiceFlags.Mode2Option174 = CInt(_panelObjects(174).V(0))
				_choiceFlags.Mode2Option184 = CInt(_panelObjects(184).V(0))
				_choiceFlags.Mode2Option178 = CInt(_panelObjects(178).V(0))
		End Select
		' This selector does not depend on the first one. With entry 98 equal to 1, only
		' Mode1Option256 and Mode1Option257 are written, and the Mode0 and Mode2 pairs stay as
		' they were.
		Dim secondMode As Object = _panelObjects(98).V(0)
		Select Case secondMode
			Case 0
				_choiceFlags.Mode0Option256 = CInt(_panelObjects(256).V(0))
				_choiceFlags.Mode0Option257 = CInt(_panelObjects(257).V(0))
			Case 1
				_choiceFlags.Mode1Option256 = CInt(_panelObjects(256).V(0))
				_choiceFlags.Mode1Option257 = CInt(_panelObjects(257).V(0))
			Case Else
				_choiceFlags.Mode2Option256 = CInt(_panelObjects(256).V(0))
				_choiceFlags.Mode2Option257 = CInt(_panelObjects(257).V(0))
		End Select
		' Entries 261 to 263 follow the same three-way split, keyed by entry 103.
		Dim thirdMode As Object = _panelObjects(103).V(0)
		Select Case thirdMode
			Case 0
				_choiceFlags.Mode0Option261 = CInt(_panelObjects(261).V(0))
				_choiceFlags.Mode0Option262 = CInt(_panelObjects(262).V(0))
				_choiceFlags.Mode0Option263 = CInt(_panelObjects(263).V(0))
			Case 1
				_choiceFlags.Mode1Option261 = CInt(_panelObjects(261).V(0))
				_choiceFlags.Mode1Option262 = CInt(_panelObjects(262).V(0))
				_choiceFlags.Mode1Option263 = CInt(_panelObjects(263).V(0))
			Case Else
				_choiceFlags.Mode2Option261 = CInt(_panelObjects(261).V(0))
				_choiceFlags.Mode2Option262 = CInt(_panelObjects(262).V(0))
				_choiceFlags.Mode2Option263 = CInt(_panelObjects(263).V(0))
		End Select
	End Sub
	''' <summary>
	''' Each selector here (415, 461 and 471) has only two outcomes. A value of 0 fills the Mode0
	''' fields, and every other value, including 1 or 2, fills the Mode1 fields. As in
	''' ApplyModeSettings, the fields of the mode not selected are left unchanged.
	''' </summary>
	Private Sub ApplyExtendedModeSettings()
		Dim firstMode As Object = _panelObjects(415).V(0)
		Select Case firstMode
			Case 0
				_choiceFlags.Mode0Option344 = CInt(_panelObjects(344).V(0))
				_choiceFlags.Mode0Option345 = CInt(_panelObjects(345).V(0))
				_choiceFlags.Mode0Option346 = CInt(_panelObjects(346).V(0))
				_choiceFlags.Mode0Option347 = CInt(_panelObjects(347).V(0))
				_choiceFlags.Mode0Option348 = CInt(_panelObjects(348).V(0))
				_choiceFlags.Mode0Option349 = CInt(_panelObjects(349).V(0))
			Case Else
				_choiceFlags.Mode1Option344 = CInt(_panelObjects(344).V(0))
				_choiceFlags.Mode1Option345 = CInt(_panelObjects(345).V(0))
				_choiceFlags.Mode1Option346 = CInt(_panelObjects(346).V(0))
				_choiceFlags.Mode1Option347 = CInt(_panelObjects(347).V(0))
				_choiceFlags.Mode1Option348 = CInt(_panelObjects(348).V(0))
				_choiceFlags.Mode1Option349 = CInt(_panelObjects(349).V(0))
		End Select
		' Entries 354 to 359 mirror the 344 to 349 group but are keyed by entry 461, so the two
		' groups can sit in different modes.
		Dim secondMode As Object = _panelObjects(461).V(0)
		Select Case secondMode
			Case 0
				_choiceFlags.Mode0Option354 = CInt(_panelObjects(354).V(0))
				_choiceFlags.Mode0Option355 = CInt(_panelObjects(355).V(0))
				_choiceFlags.Mode0Option356 = CInt(_panelObjects(356).V(0))
				_choiceFlags.Mode0Option357 = CInt(_panelObjects(357).V(0))
				_choiceFlags.Mode0Option358 = CInt(_panelObjects(358).V(0))
				_choiceFlags.Mode0Option359 = CInt(_panelObjects(359).V(0))
			Case Else
				_choiceFlags.Mode1Option354 = CInt(_panelObjects(354).V(0))
				_choiceFlags.Mode1Option355 = CInt(_panelObjects(355).V(0))
				_choiceFlags.Mode1Option356 = CInt(_panelObjects(356).V(0))
				_choiceFlags.Mode1Option357 = CInt(_panelObjects(357).V(0))
				_choiceFlags.Mode1Option358 = CInt(_panelObjects(358).V(0))
				_choiceFlags.Mode1Option359 = CInt(_panelObjects(359).V(0))
		End Select
		' Entry 471 selects the smallest group, four fields per mode, read from entries 364 to
		' 367.
		Dim thirdMode As Object = _panelObjects(471).V(0)
		Select Case thirdMode
			Case 0
				_choiceFlags.Mode0Option364 = CInt(_panelObjects(364).V(0))
				_choiceFlags.Mode0Option365 = CInt(_panelObjects(365).V(0))
				_choiceFlags.Mode0Option366 = CInt(_panelObjects(366).V(0))
				_choiceFlags.Mode0Option367 = CInt(_panelObjects(367).V(0))
			Case Else
				_choiceFlags.Mode1Option364 = CInt(_panelObjects(364).V(0))
				_choiceFlags.Mode1Option365 = CInt(_panelObjects(365).V(0))
				_choiceFlags.Mode1Option366 = CInt(_panelObjects(366).V(0))
				_choiceFlags.Mode1Option367 = CInt(_panelObjects(367).V(0))
		End Select
	End Sub
End Class
End Namespace
