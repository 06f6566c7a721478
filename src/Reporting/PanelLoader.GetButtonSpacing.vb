' Works out the offset at which the next button or field should be placed, and advances a running
' position kept in the layout state. A nonzero caller offset is returned unchanged. Otherwise, in
' wide layouts, a gap is read from a table keyed by the field kind of this button and the current
' Mode, and RunningOffset is usually advanced by that gap plus the extra amount. In narrow layouts
' only a one-unit gap and size adjustments apply. Any optional state update is made after the
' offset is chosen, through UpdateState.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module PanelLoader

Partial Public Structure LayoutState

	''' <summary>
	''' Returns the offset to use for the button. The method changes RunningOffset and IsFirstRow in
	''' this structure instance, so calls in sequence build on each other and their order matters.
	''' </summary>
	Public Function GetButtonSpacing(buttonType As _ButtonType, Optional offset As Integer = 0, Optional extra As Integer = 0, Optional size As Integer = 0, Optional apply As Boolean = False) As Integer
		Dim n As Integer
		' The button type is turned into a FieldKind, and all later branching uses that kind
		' together with Mode.
		Dim kind As FieldKind = StateFromButtonType(buttonType)
		Dim o As Integer
		' An explicit offset skips every calculation, so RunningOffset and IsFirstRow stay as they
		' are. UpdateState below still runs when apply is set.
		If offset <> 0 Then
			o = offset
		Else
			If IsWide Then
				' This first Select only sets the gap n. Kinds not listed here, None among them,
				' leave n at 0.
				Select Case kind
					Case FieldKind.None
					Case FieldKind.VertSpacer
						n = extra
					' A Default kind uses the caller's size as its gap, or 50 when size is 0.
					Case FieldKind.[Default]
						Dim r As Integer = 50
						n = If(size = 0, r, size)
					Case FieldKind.Indented
						Select Case Mode
							Case FieldKind.None
								n = 10
							Case FieldKind.[Default]
								n = 10
							Case FieldKind.Radio
								n = 130 + ExtraOne
							Case Else
								n = 45 + ExtraOne
						End Select
					Case FieldKind.Grouped
						Select Case Mode
							Case FieldKind.None
								n = 10
							Case FieldKind.Indented
								n = 25 + ExtraNine
							Case FieldKind.Radio
								n = 120 + ExtraTwo
							Case Else
								n = 35 + ExtraTwo
						End Select
					Case FieldKind.Line
						Select Case Mode
							Case FieldKind.None
								n = 10
							Case FieldKind.Indented
								n = 25 + ExtraNine
							Case FieldKind.Grouped
								n = 27 + ExtraNine
							Case FieldKind.Line
								n = 27 + ExtraNine
							Case FieldKind.Header, FieldKind.Footer, FieldKind.Link
								n = 30 + ExtraThree
							Case FieldKind.Checkbox
								n = 35 + ExtraThree
							Case FieldKind.Group
								n = 35 + ExtraThree
							Case FieldKind.Submit
								n = 30 + ExtraThree
							Case FieldKind.Label
								n = 30 + ExtraThree
							Case FieldKind.Dropdown
								n = 12
							Case FieldKind.TextBox
								n = 30 + ExtraThree
							Case FieldKind.Numeric
								n = 12
							Case FieldKind.Radio
								n = 120 + ExtraThree
							Case Else
								n = 30 + ExtraThree
						End Select
					Case FieldKind.Header, FieldKind.Footer, FieldKind.Picker, FieldKind.Link
						Select Case Mode
							Case FieldKind.None
								n = 10
							Case FieldKind.Indented
								n = 25 + ExtraNine
							Case FieldKind.Grouped
								n = 27 + ExtraNine
							Case FieldKind.Line
								n = 27 + ExtraNine
							Case FieldKind.Header, FieldKind.Footer, FieldKind.Link
								n = 30 + ExtraThree
							Case FieldKind.Checkbox
								n = 35 + ExtraThree
							Case FieldKind.Group
								n = 35 + ExtraThree
							Case FieldKind.Submit
								n = 30 + ExtraThree
							Case FieldKind.Label
								n = 30 + ExtraThree
							Case FieldKind.Dropdown
								n = 22
							Case FieldKind.TextBox
								n = 30 + ExtraThree
							Case FieldKind.Numeric
								n = 12
							Case FieldKind.Radio
								n = 120 + ExtraThree
							Case Else
								n = 30 + ExtraThree
						End Select
					Case FieldKind.Spreadsheet
						Select Case Mode
							Case FieldKind.None
								n = 10
							Case FieldKind.Indented
								n = 25 + ExtraNine
							Case FieldKind.Grouped
								n = 27 + ExtraNine
							Case FieldKind.Line
								n = 27 + ExtraNine
							Case FieldKind.Header, FieldKind.Footer, FieldKind.Link
								n = 30 + ExtraThree
							Case FieldKind.Checkbox
								n = 35 + ExtraThree
							Case FieldKind.Group
								n = 35 + ExtraThree
							Case FieldKind.Submit
								n = 30 + ExtraThree
							Case FieldKind.Label
								n = 30 + ExtraThree
							Case FieldKind.Dropdown
								n = 22
							Case FieldKind.TextBox
								n = 30 + ExtraThree
							Case FieldKind.Numeric
								n = 12
							Case FieldKind.Radio
								n = 120 + ExtraThree
							Case Else
								n = 30 + ExtraThree
						End Select
					Case FieldKind.Checkbox
						Select Case Mode
							Case FieldKind.None
								n = 10
							Case FieldKind.Indented
								' Math.Min(0, …) lets ExtraNine only shrink the gap. With
								' ExtraNine = 4 the gap stays 23, while with ExtraNine = -5 it
								' becomes 23 + (-3) = 20.
								n = 23 + Math.Min(0, ExtraNine + 2)
							Case FieldKind.Grouped
								n = 28 + Math.Min(0, ExtraNine + 2)
							Case FieldKind.Line
								n = 28 + Math.Min(0, ExtraNine + 2)
							Case FieldKind.Header, FieldKind.Footer, FieldKind.Link
								' The first such row gets a gap 3 smaller than later ones, and
								' clearing IsFirstRow makes the next call use 33. This flag is
								' shared with the Group and Label branches, so whichever of them
								' runs first uses it up.
								If IsFirstRow Then
									n = 30 + ExtraFour
									IsFirstRow = False
								Else
									n = 33 + ExtraFour
								End If
							Case FieldKind.Checkbox
								n = 25 + ExtraFour
							Case FieldKind.Group
								n = 25 + ExtraFour
							Case FieldKind.Submit
								n = 25 + ExtraFour
							Case FieldKind.Label
								n = 25 + ExtraFour
							Case FieldKind.Dropdown
								n = 22
							Case FieldKind.TextBox
								n = 30 + ExtraFour
							Case FieldKind.Numeric
								n = 12
							Case FieldKind.Radio
								n = 125 + ExtraFour
							Case Else
								n = 30 + ExtraFour
						End Select
					Case FieldKind.Group
						Select Case Mode
							Case FieldKind.None
								n = 10
							Case FieldKind.Indented
								n = 23 + Math.Min(0, ExtraNine + 2)
							Case FieldKind.Grouped
								n = 28 + Math.Min(0, ExtraNine + 2)
							Case FieldKind.Line
								n = 28 + Math.Min(0, ExtraNine + 2)
							Case FieldKind.Header, FieldKind.Footer, FieldKind.Link
								If IsFirstRow Then
									n = 30 + ExtraFour
									IsFirstRow = False
								Else
									n = 33 + ExtraFour
								End If
							Case FieldKind.Checkbox
								n = 25 + ExtraFour
							Case FieldKind.Group
								n = 25 + ExtraFour
							Case FieldKind.Submit
								n = 25 + ExtraFour
							Case FieldKind.Label
								n = 25 + ExtraFour
							Case FieldKind.Dropdown
								n = 22
							Case FieldKind.TextBox
								n = 30 + ExtraFour
							Case FieldKind.Numeric
								n = 12
							Case FieldKind.Radio
								' A Group that follows Radio gets a fixed gap of 3 and does not
								' use ExtraFour.
								n = 3
							Case Else
								n = 30 + ExtraFour
						End Select
					Case FieldKind.Label
						Select Case Mode
							Case FieldKind.None
								n = 10
							Case FieldKind.Indented
								n = 25 + ExtraNine
							Case FieldKind.Grouped
								n = 30 + ExtraNine
							Case FieldKind.Line
								n = 30 + ExtraNine
							Case FieldKind.Header, FieldKind.Footer, FieldKind.Link
								If IsFirstRow Then
									n = 30 + ExtraFive
									IsFirstRow = False
								Else
									n = 33 + ExtraFive
								End If
							Case FieldKind.Checkbox
								n = 25 + ExtraFive
							Case FieldKind.Group
								n = 25 + ExtraFive
							Case FieldKind.Submit
								n = 25 + ExtraFive
							Case FieldKind.Label
								n = 25 + ExtraFive
							Case FieldKind.Dropdown
								n = 22
							Case FieldKind.TextBox
								n = 30 + ExtraFive
							Case FieldKind.Numeric
								n = 12
							Case FieldKind.Radio
								n = 120 + ExtraFive
							Case Else
								n = 30 + ExtraFive
						End Select
					Case FieldKind.TextBox
						Select Case Mode
							Case FieldKind.None
								n = 10
							Case FieldKind.Indented
								n = 25 + ExtraNine
							Case FieldKind.Grouped
								n = 27 + ExtraNine
							Case FieldKind.Line
								n = 27 + ExtraNine
							Case FieldKind.Header, FieldKind.Footer, FieldKind.Link
								' Both branches give the same gap here, so the only effect is that
								' IsFirstRow is cleared.
								If IsFirstRow Then
									n = 30 + ExtraSix
									IsFirstRow = False
								Else
									n = 30 + ExtraSix
								End If
							Case FieldKind.Checkbox
								n = 35 + ExtraSix
							Case FieldKind.Group
								n = 35 + ExtraSix
							Case FieldKind.Submit
								n = 35 + ExtraSix
							Case FieldKind.Label
								n = 35 + ExtraSix
							Case FieldKind.Dropdown
								n = 22
							Case FieldKind.TextBox
								n = 30 + ExtraSix
							Case FieldKind.Numeric
								n = 12
							Case FieldKind.Radio
								n = 120 + ExtraSix
							Case Else
								n = 35 + ExtraSix
						End Select
					Case FieldKind.Dropdown
						Select Case Mode
							Case FieldKind.None
								n = 10
							Case FieldKind.Indented
								n = 25 + ExtraNine
							Case FieldKind.Grouped
								n = 25 + ExtraNine
							Case FieldKind.Line
								n = 25 + ExtraNine
							Case FieldKind.Header, FieldKind.Footer, FieldKind.Link
								If IsFirstRow Then
									n = 35 + ExtraSix
									IsFirstRow = False
								Else
									n = 35 + ExtraSix
								End If
							Case FieldKind.Checkbox
								n = 33 + ExtraSix
							Case FieldKind.Group
								n = 30 + ExtraSix
							Case FieldKind.Submit
								n = 30 + ExtraSix
							Case FieldKind.Label
								n = 40
							Case FieldKind.Dropdown
								n = 17
							Case FieldKind.TextBox
								n = 28
							Case FieldKind.Numeric
								n = 12
							Case FieldKind.Radio
								n = 126
							Case Else
								n = 40 + ExtraSix
						End Select
					' Numeric uses fixed gaps with no Extra term. Its gap is also not added to
					' RunningOffset in the next Select.
					Case FieldKind.Numeric
						Select Case Mode
							Case FieldKind.None
								n = 10
							Case FieldKind.Indented, FieldKind.Grouped, FieldKind.Line
								n = 13
							Case FieldKind.Radio
								n = 120
							Case Else
								n = 35
						End Select
					' Radio and Submit have no case for Mode None, so a None Mode falls to Case
					' Else, for example 30 + ExtraSeven.
					Case FieldKind.Radio
						Select Case Mode
							Case FieldKind.Indented
								n = 22 + ExtraNine
							Case FieldKind.Checkbox
								n = 25
							Case FieldKind.Group
								n = 25
							Case FieldKind.Dropdown
								n = 20
							Case FieldKind.Radio
								n = 110 + ExtraSix
							Case Else
								n = 30 + ExtraSeven
						End Select
					Case FieldKind.Submit
						Select Case Mode
							Case FieldKind.Indented
								n = 25 + ExtraNine
							Case FieldKind.Checkbox
								n = 35
							Case FieldKind.Group
								n = 35
							Case FieldKind.Dropdown
								n = 25
							Case Else
								n = 30 + ExtraEight
						End Select
				End Select

				' This second Select turns the gap into the returned offset. Most kinds add n +
				' extra to RunningOffset first, so the button sits after the gap and the next call
				' starts from there.
				Select Case kind
					' Numeric looks ahead without moving RunningOffset. With RunningOffset 100, n
					' 12 and extra 5, it returns 117 and leaves 100 for the next call.
					Case FieldKind.Numeric
						o = RunningOffset + n + extra
					' The size adjustment is applied after o is taken, so it moves only later
					' buttons. With RunningOffset 100, n 30, extra 0 and size 40, o is 130 and
					' RunningOffset ends at 146.
					Case FieldKind.Footer, FieldKind.Picker, FieldKind.Link
						RunningOffset += n + extra
						o = RunningOffset
						If size <> 0 Then
							RunningOffset += size - 24
						End If
					' The gap for VertSpacer is itself the extra argument, so extra is added only
					' once.
					Case FieldKind.VertSpacer
						RunningOffset += n
						o = RunningOffset
					Case FieldKind.Group
						' A Group that follows Radio is placed at the advanced position but does
						' not commit it, the same way Numeric does.
						If Mode = FieldKind.Radio Then
							o = RunningOffset + n + extra
						Else
							RunningOffset += n + extra
							o = RunningOffset
						End If
					Case FieldKind.Submit
						RunningOffset += n + extra
						o = RunningOffset
						' Submit takes 26 off the size instead of 24. For example, n 35 (Mode
						' Checkbox), extra 5 and size 40 move RunningOffset from 100 to 140 (the
						' returned o) and then to 154.
						If size <> 0 Then
							RunningOffset += size - 26
						End If
					Case FieldKind.Spreadsheet
						RunningOffset += n + extra
						o = RunningOffset
						If size <> 0 Then
							' size - 24 + 29 adds size + 5 in total. A size of 50 pushes the next
							' button 55 further down.
							RunningOffset += size - 24 + 29
						End If
					Case Else
						RunningOffset += n + extra
						o = RunningOffset
				End Select
			Else
				' In narrow layouts the only gap is 1 unit. It is added for these kinds when Mode
				' is Checkbox, Label or Group, and here the gap goes straight into RunningOffset.
				Select Case kind
					Case FieldKind.Header, FieldKind.Footer, FieldKind.TextBox, FieldKind.Picker, FieldKind.Link
						Select Case Mode
							Case FieldKind.Checkbox, FieldKind.Label, FieldKind.Group
								n = 1
								RunningOffset += n
							Case Else
								n = 0
						End Select
				End Select
				' In narrow layouts extra is never stored, so it changes only this button's
				' offset. With RunningOffset 100 after a TextBox that follows a Label, o is 101 +
				' extra.
				o = RunningOffset + extra
				Select Case kind
					' These size adjustments match the wide branch. They run after o is set, so
					' only later buttons move.
					Case FieldKind.Footer, FieldKind.Picker, FieldKind.Link
						If size <> 0 Then
							RunningOffset += size - 24
						End If
					Case FieldKind.Submit
						If size <> 0 Then
							RunningOffset += size - 26
						End If
					Case FieldKind.Group
						' A Group that follows Radio ignores extra and is placed 3 past the
						' current running position.
						If Mode = FieldKind.Radio Then
							o = RunningOffset + 3
						End If
				End Select
			End If
		End If
		' UpdateState gets the original offset argument, not the computed o. It also gets Mode and
		' IsFirstRow as they stand after any change made above.
		If apply Then
			UpdateState(kind, Mode, IsFirstRow, offset, IsWide)
		End If
		' o is 0 when offset is 0 and this path never sets it. That happens with a wide layout and
		' no branch assigning o, which cannot occur here because Case Else covers every kind.
		Return o
	End Function

End Structure

End Module
End Namespace
