' Writes the header block of a diagnostic-accuracy report. A note line goes to the notes box
' first, then a title and one to four header rows are sent to AutoReportModule according to
' PrimaryCurve.Revision. Both Select Case blocks branch on the same Revision value, so a revision
' added to one should be added to the other; values not listed, such as 11 to 13, get neither
' title nor rows. Cell text is staged in the ObjectList arrays, which each branch re-dimensions
' and then passes cell by cell, each text followed by a 0, with HeKindSetting last.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class DiagnosticAccuracyModel

	''' <summary>
	''' The ObjectList arrays, SampleCount and SecondGroupCount are not declared here, so what this
	''' method leaves in them persists after the call until the next ReDim clears the arrays.
	''' </summary>
	Private Sub BuildReport()
		Dim R9 As Integer
		' This runs before any branch, so even a revision with no matching case still leaves this
		' line in the notes.
		StyleMapper.AppendLine(OwnerPanel.RichTextBox_Notes, StringTable.ReadString(856898))
		' Revisions 8 to 10 build the title from the label of the model's current page (VLab
		' indexed by Pages) and LabelList(ModelIndex); revision 8 appends one more suffix unless
		' GridRowSix equals 1.
		Select Case PrimaryCurve.Revision

			Case 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1193532), 0, HeKindSetting)

			Case 2
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(609213), 0, HeKindSetting)

			Case 3
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1193571), 0, HeKindSetting)

			Case 4
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(892042), 0, HeKindSetting)

			Case 5
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(892107), 0, HeKindSetting)

			Case 6
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1193662), 0, HeKindSetting)

			Case 7
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, HeKindSetting)

			Case 8
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1193751) & PrimaryCurve.Model.VLab(PrimaryCurve.Pages) & StringTable.ReadString(566560) & LabelList(ModelIndex) & If(GridRowSix = 1, "", StringTable.ReadString(295487)), 0, HeKindSetting)

			Case 9
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1193776) & PrimaryCurve.Model.VLab(PrimaryCurve.Pages) & StringTable.ReadString(566560) & LabelList(ModelIndex), 0, HeKindSetting)

			Case 10
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1193829) & PrimaryCurve.Model.VLab(PrimaryCurve.Pages) & StringTable.ReadString(566560) & LabelList(ModelIndex), 0, HeKindSetting)

			Case 14
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1193880), 0, HeKindSetting)

			Case 15
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1193913), 0, HeKindSetting)

			Case 16
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1193990), 0, HeKindSetting)

		End Select

		Select Case PrimaryCurve.Revision

			Case 1, 2, 3
				' Indices 0 to 6 exist but only 1 to 5 are read. The ReDim also clears earlier
				' contents, so when RegForm is not 2 the five cells stay unset and the four rows
				' show only their fixed text.
				ReDim ObjectListThree(6)
				If PrimaryCurve.RegForm = 2 Then
					ObjectListThree(1) = StringTable.ReadString(991094) & PrimaryCurve.RegTitle & StringTable.ReadString(991125)
					ObjectListThree(2) = StringTable.ReadString(1194085)
					ObjectListThree(3) = StringTable.ReadString(1194134)
					ObjectListThree(4) = StringTable.ReadString(85551)
					ObjectListThree(5) = StringTable.ReadString(85614)
				End If

				' Four rows follow; the ObjectListThree cell sits in the fifth text position of
				' each, and the last row also fills the sixth position from slot 5.
				AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, ObjectListThree(1), 0, "", 0, HeKindSetting)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(946142) & PrimaryCurve.Model.VLab(PrimaryCurve.Pages), 0, "", 0, "", 0, ObjectListThree(2), 0, "", 0, HeKindSetting)
				AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(869781), 0, ObjectListThree(3), 0, "", 0, HeKindSetting)
				AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(869781), 0, StringTable.ReadString(305858), 0, ObjectListThree(4), 0, ObjectListThree(5), 0, HeKindSetting)

			Case 4, 5, 6, 14, 15, 16

				' Ruler kind 9 goes with this seven-column layout; revisions 7 to 10 use kind 10
				' with eight columns.
				AutoReportModule.ApplyRulerJustifications(RulerKinds(9), HeKindSetting)
				ReDim ObjectListFive(7)
				ReDim ObjectListTwo(7)
				ReDim ObjectListThree(7)
				ReDim ObjectListFour(7)
				ObjectListFour(1) = StringTable.ReadString(525881)

				ObjectListThree(2) = StringTable.ReadString(830486)
				ObjectListFour(2) = PrimaryCurve.Model.VLab(PrimaryCurve.Pages)

				' Generated columns start at slot 3, after the two fixed ones, so with arrays
				' sized 0 to 7 the range EndIndex..CountOne may hold at most five entries.
				' Example: EndIndex 2 and CountOne 4 give R9 = 3 and fill slots 3, 4 and 5 with
				' LabelList(2) to LabelList(4).
				SampleCount = 2
				R9 = CountOne - EndIndex + 1
				' SampleCount advances before each write, so the first label lands at slot 3. If
				' EndIndex exceeds CountOne the loop does not run and slots 3 to 7 stay unset. R9
				' is fixed before the loop, so every slot's text carries the same count.
				For SecondGroupCount = EndIndex To CountOne
					SampleCount = SampleCount + 1
					ObjectListFive(SampleCount) = ""
					' Revisions 4 to 6 pass this test and 14 to 16 do not, so the two groups
					' differ only in the suffix placed after the count.
					If PrimaryCurve.Revision < 10 Then
						ObjectListTwo(SampleCount) = StringTable.ReadString(1113598) & CStr(R9) & StringTable.ReadString(1194193)
						ObjectListThree(SampleCount) = StringTable.ReadString(946739) & CStr(R9) & StringTable.ReadString(1194214)
					Else
						ObjectListTwo(SampleCount) = StringTable.ReadString(1113598) & CStr(R9) & StringTable.ReadString(1194245)
						ObjectListThree(SampleCount) = StringTable.ReadString(946739) & CStr(R9) & StringTable.ReadString(1194264)
					End If

					ObjectListFour(SampleCount) = LabelList(SecondGroupCount)
				Next

				' Only slot 3 of ObjectListTwo and ObjectListThree is printed, so the
				' count-bearing text appears once per row, while ObjectListFour prints all seven
				' slots.
				AutoReportModule.Invoke(ObjectListTwo(1), 0, ObjectListTwo(2), 0, ObjectListTwo(3), 0, "", 0, "", 0, "", 0, "", 0, HeKindSetting)
				AutoReportModule.Invoke(ObjectListThree(1), 0, ObjectListThree(2), 0, ObjectListThree(3), 0, "", 0, "", 0, "", 0, "", 0, HeKindSetting)
				AutoReportModule.Invoke(ObjectListFour(1), 0, ObjectListFour(2), 0, ObjectListFour(3), 0, ObjectListFour(4), 0, ObjectListFour(5), 0, ObjectListFour(6), 0, ObjectListFour(7), 0, HeKindSetting)

			Case 7
				' This is a fixed eight-column layout: text sits at slots 3, 5 and 7 in both rows,
				' and slots 4, 6 and 8 stay unset.
				AutoReportModule.ApplyRulerJustifications(RulerKinds(10), HeKindSetting)
				ReDim ObjectListFive(8)
				ReDim ObjectListTwo(8)
				ReDim ObjectListThree(8)
				ReDim ObjectListFour(8)
				ObjectListFour(1) = StringTable.ReadString(525881)

				ObjectListThree(2) = StringTable.ReadString(830486)
				ObjectListFour(2) = PrimaryCurve.Model.VLab(PrimaryCurve.Pages)
				ObjectListThree(3) = StringTable.ReadString(828940)
				ObjectListFour(3) = StringTable.ReadString(58383)

				ObjectListThree(5) = StringTable.ReadString(979461)
				ObjectListFour(5) = StringTable.ReadString(58383)

				ObjectListThree(7) = StringTable.ReadString(83279)
				ObjectListFour(7) = StringTable.ReadString(889205)

				AutoReportModule.Invoke(ObjectListThree(1), 0, ObjectListThree(2), 0, ObjectListThree(3), 0, ObjectListThree(4), 0, ObjectListThree(5), 0, ObjectListThree(6), 0, ObjectListThree(7), 0, ObjectListThree(8), 0, HeKindSetting)
				AutoReportModule.Invoke(ObjectListFour(1), 0, ObjectListFour(2), 0, ObjectListFour(3), 0, ObjectListFour(4), 0, ObjectListFour(5), 0, ObjectListFour(6), 0, ObjectListFour(7), 0, ObjectListFour(8), 0, HeKindSetting)

			Case 8
				' The first two cells match revision 7, and the loop below fills the odd slots
				' from the model's labels.
				AutoReportModule.ApplyRulerJustifications(RulerKinds(10), HeKindSetting)
				ReDim ObjectListFive(8)
				ReDim ObjectListTwo(8)
				ReDim ObjectListThree(8)
				ReDim ObjectListFour(8)
				ObjectListFour(1) = StringTable.ReadString(525881)

				ObjectListThree(2) = StringTable.ReadString(830486)
				ObjectListFour(2) = PrimaryCurve.Model.VLab(PrimaryCurve.Pages)

				' Starting at 1 and stepping by 2 places entries at slots 3, 5 and 7 and leaves
				' the even slots unset. With arrays sized 0 to 8, ResponseCount..TargetIndex may
				' span at most three entries.
				SampleCount = 1
				For SecondGroupCount = ResponseCount To TargetIndex
					SampleCount = SampleCount + 2
					ObjectListFive(SampleCount) = ""
					ObjectListTwo(SampleCount) = ""
					ObjectListThree(SampleCount) = StringTable.ReadString(1194289)
					' _subModel.IXD maps the loop position to an index into PrimaryCurve.Model.df.
					' A label longer than 10 characters is replaced by a fixed prefix plus that
					' index minus Intercept; for example, IXD 4 with Intercept 1 gives the prefix
					' followed by 3.
					If Len(PrimaryCurve.Model.df(_subModel.IXD(SecondGroupCount)).Label) > 10 Then
						ObjectListFour(SampleCount) = StringTable.ReadString(2942) & CStr(_subModel.IXD(SecondGroupCount) - PrimaryCurve.Model.Intercept)
					Else
						ObjectListFour(SampleCount) = PrimaryCurve.Model.df(_subModel.IXD(SecondGroupCount)).Label
					End If

				Next

				AutoReportModule.Invoke(ObjectListThree(1), 0, ObjectListThree(2), 0, ObjectListThree(3), 0, ObjectListThree(4), 0, ObjectListThree(5), 0, ObjectListThree(6), 0, ObjectListThree(7), 0, ObjectListThree(8), 0, HeKindSetting)
				AutoReportModule.Invoke(ObjectListFour(1), 0, ObjectListFour(2), 0, ObjectListFour(3), 0, ObjectListFour(4), 0, ObjectListFour(5), 0, ObjectListFour(6), 0, ObjectListFour(7), 0, ObjectListFour(8), 0, HeKindSetting)

			Case 9
				' This is like revision 7 but adds a first row from ObjectListTwo above the other
				' two. Only slots 5 and 7 of that row are filled, and here slots 5 and 7 share the
				' same text in ObjectListTwo and ObjectListThree and differ only in
				' ObjectListFour.
				AutoReportModule.ApplyRulerJustifications(RulerKinds(10), HeKindSetting)
				ReDim ObjectListTwo(8)
				ReDim ObjectListThree(8)
				ReDim ObjectListFour(8)
				ObjectListFour(1) = StringTable.ReadString(525881)

				ObjectListThree(2) = StringTable.ReadString(830486)
				ObjectListFour(2) = PrimaryCurve.Model.VLab(PrimaryCurve.Pages)
				ObjectListThree(3) = StringTable.ReadString(888628)
				ObjectListFour(3) = StringTable.ReadString(888635)

				ObjectListTwo(5) = StringTable.ReadString(1194302)
				ObjectListThree(5) = StringTable.ReadString(833857)
				ObjectListFour(5) = StringTable.ReadString(1037033)

				ObjectListTwo(7) = StringTable.ReadString(1194302)
				ObjectListThree(7) = StringTable.ReadString(833857)
				ObjectListFour(7) = StringTable.ReadString(1194315)

				' Rows are sent top to bottom as Two, Three, Four, so the cells at a given slot
				' line up as one stacked column.
				AutoReportModule.Invoke(ObjectListTwo(1), 0, ObjectListTwo(2), 0, ObjectListTwo(3), 0, ObjectListTwo(4), 0, ObjectListTwo(5), 0, ObjectListTwo(6), 0, ObjectListTwo(7), 0, ObjectListTwo(8), 0, HeKindSetting)
				AutoReportModule.Invoke(ObjectListThree(1), 0, ObjectListThree(2), 0, ObjectListThree(3), 0, ObjectListThree(4), 0, ObjectListThree(5), 0, ObjectListThree(6), 0, ObjectListThree(7), 0, ObjectListThree(8), 0, HeKindSetting)
				AutoReportModule.Invoke(ObjectListFour(1), 0, ObjectListFour(2), 0, ObjectListFour(3), 0, ObjectListFour(4), 0, ObjectListFour(5), 0, ObjectListFour(6), 0, ObjectListFour(7), 0, ObjectListFour(8), 0, HeKindSetting)

			Case 10

				' This has the same three-row shape as revision 9. Here slots 5 and 7 share the
				' middle-row text but have different top and bottom text.
				AutoReportModule.ApplyRulerJustifications(RulerKinds(10), HeKindSetting)
				ReDim ObjectListTwo(8)
				ReDim ObjectListThree(8)
				ReDim ObjectListFour(8)
				ObjectListFour(1) = StringTable.ReadString(525881)

				ObjectListThree(2) = StringTable.ReadString(830486)
				ObjectListFour(2) = PrimaryCurve.Model.VLab(PrimaryCurve.Pages)
				ObjectListThree(3) = StringTable.ReadString(888628)
				ObjectListFour(3) = StringTable.ReadString(888635)

				ObjectListTwo(5) = StringTable.ReadString(979461)
				ObjectListThree(5) = StringTable.ReadString(259411)
				ObjectListFour(5) = StringTable.ReadString(1194328)

				ObjectListTwo(7) = StringTable.ReadString(316863)
				ObjectListThree(7) = StringTable.ReadString(259411)
				ObjectListFour(7) = StringTable.ReadString(1194343)

				AutoReportModule.Invoke(ObjectListTwo(1), 0, ObjectListTwo(2), 0, ObjectListTwo(3), 0, ObjectListTwo(4), 0, ObjectListTwo(5), 0, ObjectListTwo(6), 0, ObjectListTwo(7), 0, ObjectListTwo(8), 0, HeKindSetting)
				AutoReportModule.Invoke(ObjectListThree(1), 0, ObjectListThree(2), 0, ObjectListThree(3), 0, ObjectListThree(4), 0, ObjectListThree(5), 0, ObjectListThree(6), 0, ObjectListThree(7), 0, ObjectListThree(8), 0, HeKindSetting)
				AutoReportModule.Invoke(ObjectListFour(1), 0, ObjectListFour(2), 0, ObjectListFour(3), 0, ObjectListFour(4), 0, ObjectListFour(5), 0, ObjectListFour(6), 0, ObjectListFour(7), 0, ObjectListFour(8), 0, HeKindSetting)

		End Select

	End Sub

End Class
End Namespace
