' Writes one stage's block of a staged-design report to Output. The block holds a title and
' header, the stage count, per-design notes on skipped looks, the stage number and
' alternative-hypothesis text, boundary names (or a single note when details are hidden), binding
' notes, the current and information values, and a result text. Design-wide settings are read from
' Looks(0), while per-stage values come from Looks(I). A keep-together layout is applied last,
' after every line has been appended.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

	Private Sub WriteStageReport(ByVal I As Int32, ByRef Row As Int32)
		Dim C As Int32
		Dim Titles() As String

		Row = 0
		' Only element 0 of LoSpentCum is cleared, and only on the stage-I entry; other stages and
		' elements keep their values.
		Looks(I).BE.LoSpentCum(0) = 0.0#
		C = I

		' The title, the two-column header and the stage count are written first, before any
		' design-dependent line.
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, Output)
		Titles = New String() {StringTable.ReadString(449243), StringTable.ReadString(294819)}
		AutoReportModule.Invoke(Titles(0), 0, Titles(1), 0, Output)
		AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, Looks(0).NumStages.ToString, 0, Output, "", 0)

		' Each skipped-look line reads a fixed PanelObjects slot: BE uses 58, BH 59, BFE 60 and
		' BFH 61. A line is written only when that member's NumSkipped is above zero. For example,
		' design 6 with BE and BFH both skipped writes two lines, from slots 58 and 61. Designs 3,
		' 6 and 9 use different labels from the other designs, and a GSDesign outside 1 to 9
		' writes nothing here.
		Select Case Looks(0).GSDesign

			Case 1
				If Looks(0).BE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, Output, "", 0)

			Case 2
				If Looks(0).BE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, Output, "", 0)

			Case 3
				If Looks(0).BE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, Output, "", 0)
				If Looks(0).BH.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, Output, "", 0)

			Case 4
				If Looks(0).BE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, Output, "", 0)
				If Looks(0).BFE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, Output, "", 0)

			Case 5
				If Looks(0).BE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, Output, "", 0)
				If Looks(0).BFE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, Output, "", 0)

			Case 6
				If Looks(0).BE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, Output, "", 0)
				If Looks(0).BH.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, Output, "", 0)
				If Looks(0).BFE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, Output, "", 0)
				If Looks(0).BFH.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, Output, "", 0)

			Case 7

				If Looks(0).BFE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, Output, "", 0)

			Case 8

				If Looks(0).BFE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, Output, "", 0)

			Case 9

				If Looks(0).BFE.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, Output, "", 0)
				If Looks(0).BFH.NumSkipped > 0 Then _
					AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, Output, "", 0)

		End Select

		AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, I.ToString, 0, Output, "", 0)
		AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Output, "", 0)

		' With HideDetails at 0, boundary names are listed using the same design grouping as the
		' skipped-look lines. Any other value writes one fixed label and value pair instead.
		If HideDetails = 0 Then

			Select Case Looks(0).GSDesign

				Case 1
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Output, "", 0)

				Case 2
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Output, "", 0)

				Case 3
					AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, Looks(0).BE.Name, 0, Output, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, Looks(0).BH.Name, 0, Output, "", 0)

				Case 4
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Output, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Output, "", 0)

				Case 5
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Output, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Output, "", 0)

				Case 6
					AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, Looks(0).BE.Name, 0, Output, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, Looks(0).BFE.Name, 0, Output, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, Looks(0).BH.Name, 0, Output, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, Looks(0).BFH.Name, 0, Output, "", 0)

				Case 7
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Output, "", 0)

				Case 8
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Output, "", 0)

				Case 9
					AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, Looks(0).BFE.Name, 0, Output, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, Looks(0).BFH.Name, 0, Output, "", 0)

			End Select

		Else
			AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, Output, "", 0)
		End If
		' Designs 1, 2 and 3 write no binding line. Designs 4, 5, 7 and 8 test BFE.Binding alone:
		' 0 selects text 1115464, and any other value selects 1115479.
		Select Case Looks(0).GSDesign
			Case 1

			Case 2

			Case 3

			Case 4, 7
				If Looks(0).BFE.Binding = 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
				Else
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
				End If

			Case 5, 8

				If Looks(0).BFE.Binding = 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
				Else
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
				End If
			Case 6, 9
				' And does not short-circuit, so both Binding values are always read. When both
				' are 0, one combined line is written. When exactly one is 0 and the other is 1,
				' two lines are written, labelled 1115502 for BFE and 1115547 for BFH. Every other
				' pair falls to the Else and writes one combined line with 1115479. For example,
				' BFE = 0 and BFH = 2 matches no earlier branch and lands there.
				If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                End If
        End Select

        ' CurrentValue is formatted with StatFormat, while the information values below use
        ' MaxValFormat.
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(CurrentValue, StatFormat), 0, Output, "", 0)
        ' On the last stage, for example I = 3 with NumStages = 3, two lines are written:
        ' Looks(0).InfoMaxVal(3) and Looks(3).InfoMaxVal(3). Earlier stages write only
        ' Looks(I).InfoMaxVal(I), under a different label.
        If I = Looks(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(Looks(0).InfoMaxVal(I), MaxValFormat), 0, Output, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(Looks(I).InfoMaxVal(I), MaxValFormat), 0, Output, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(I).InfoMaxVal(I), MaxValFormat), 0, Output, "", 0)
        End If
        ' BoundaryText is a shared field, so the result text built from DesignCode, Alpha and
        ' Power stays available after this method returns.
        BoundaryText = BuildResultText(DesignCode, Alpha, Power)
        AutoReportModule.AppendValues(StringTable.ReadString(1132144), 0, BoundaryText, 0, Output, "", 0)
        ' The layout runs once, after every value has been appended to Output, with fixed
        ' alignment, block kind, precision and spacing arguments.
        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
