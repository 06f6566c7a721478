' Builds the report block for one stage of the group sequential design, writing a title, a header
' row and then label/value rows into Report in a fixed order. Most rows read settings from
' _looks(0), while the stage-specific maximum-information value comes from _looks(stage).
' _looks(0).GSDesign, from 1 to 9, decides which of the BE, BH, BFE and BFH boundaries get rows.
' Designs outside 1 to 9 get no boundary rows at all. The last call applies the layout settings to
' Report once every row is appended.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

#Region " Private Modifiable Global Variables "
#End Region

	''' <summary>
	''' errorCode is set to 0 on entry and nothing later in this method changes it. stage indexes
	''' both _looks and InfoMaxVal, so it must be a valid index for each.
	''' </summary>
	Private Sub WriteStageReport(ByVal stage As Integer, ByRef errorCode As Integer)
		errorCode = 0
		' Element 0 of this stage's BE.LoSpentCum is cleared before any report row is written.
		_looks(stage).BE.LoSpentCum(0) = 0.0
		' The title goes first, then a two-column header from two table strings. Later rows are
		' appended in call order, so moving a call moves its row in the report.
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, Report)
		Dim titles() As String = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
		AutoReportModule.Invoke(titles(0), 0, titles(1), 0, Report)
		AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString(), 0, Report, "", 0)
		' A boundary used by the design gets a skipped-look row only when its NumSkipped is above
		' zero. Its value comes from the panel paired with that boundary: 58 for BE, 59 for BH, 60
		' for BFE and 61 for BFH. Designs 3 and 6 use a different BE label from 1, 2, 4 and 5.
		' Designs 6 and 9 use a different BFE label from 4, 5, 7 and 8. Example: GSDesign 6 with
		' only BE.NumSkipped = 2 adds exactly one row.
		Select Case _looks(0).GSDesign
			Case 1
				If _looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, Panels(58).V(0), 0, Report, "", 0)
				End If
			Case 2
				If _looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, Panels(58).V(0), 0, Report, "", 0)
				End If
			Case 3
				If _looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, Panels(58).V(0), 0, Report, "", 0)
				End If
				If _looks(0).BH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, Panels(59).V(0), 0, Report, "", 0)
				End If
			Case 4
				If _looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, Panels(58).V(0), 0, Report, "", 0)
				End If
				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, Panels(60).V(0), 0, Report, "", 0)
				End If
			Case 5
				If _looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, Panels(58).V(0), 0, Report, "", 0)
				End If
				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, Panels(60).V(0), 0, Report, "", 0)
				End If
			Case 6
				If _looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, Panels(58).V(0), 0, Report, "", 0)
				End If
				If _looks(0).BH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, Panels(59).V(0), 0, Report, "", 0)
				End If
				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, Panels(60).V(0), 0, Report, "", 0)
				End If
				If _looks(0).BFH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, Panels(61).V(0), 0, Report, "", 0)
				End If
			Case 7
				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, Panels(60).V(0), 0, Report, "", 0)
				End If
			Case 8
				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, Panels(60).V(0), 0, Report, "", 0)
				End If
			Case 9
				If _looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, Panels(60).V(0), 0, Report, "", 0)
				End If
				If _looks(0).BFH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, Panels(61).V(0), 0, Report, "", 0)
				End If
		End Select
		' The stage passed in is printed as given, after the total stage count written above.
		AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, stage.ToString(), 0, Report, "", 0)
		AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, "", 0)
		AutoReportModule.AppendValues(StringTable.ReadString(814458), 0, _looks(0).Mean2Design, 0, Report, "", 0)
		AutoReportModule.AppendValues(StringTable.ReadString(1118671), 0, StringTable.ReadString(1118698), 0, Report, "", 0)
		' With _outputMode 0, boundary names are listed per design with the same grouping as the
		' skipped-look rows, though design 6 orders them BE, BFE, BH, BFH. Any other mode writes
		' one fixed row instead.
		If _outputMode = 0 Then
			Select Case _looks(0).GSDesign
				Case 1
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
				Case 2
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
				Case 3
					AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Report, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Report, "", 0)
				Case 4
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
				Case 5
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
				Case 6
					AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Report, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Report, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Report, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Report, "", 0)
				Case 7
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
				Case 8
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
				Case 9
					AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Report, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Report, "", 0)
			End Select
		Else
			AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1119039), 0, Report, "", 0)
		End If
		' Designs 1 to 3 add no binding rows. For designs 4, 5, 7 and 8, one row shows
		' BFE.Binding: 0 picks the 1115464 text and any other value picks 1115479.
		Select Case _looks(0).GSDesign
			Case 1
			Case 2
			Case 3
			Case 4, 7
				If _looks(0).BFE.Binding = 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
				Else
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
				End If
			Case 5, 8
				If _looks(0).BFE.Binding = 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
				Else
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
				End If
			Case 6, 9
				' For designs 6 and 9, equal flags give one combined row, while mixed 0/1 flags
				' give two rows under separate labels. Example: BFE.Binding 1 with BFH.Binding 0
				' writes 1115479 under the first label and 1115464 under the second. Any pair not
				' matched above, such as 2 and 0, falls through to the final Else.
				If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
				ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
				ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
				Else
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
				End If
		End Select
		' CumulativeValue and CumulativeFormat are used as they stand; this method does not
		' compute them.
		AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(CumulativeValue, CumulativeFormat), 0, Report, "", 0)
		' On the final stage, two maximum-information rows are written: one from _looks(0) and one
		' from _looks(stage), both read at index stage. Earlier stages write only the
		' _looks(stage) value, under a different label. Example: with NumStages 3, stage 3 writes
		' two rows and stage 2 writes one.
		If stage = _looks(0).NumStages Then
			AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(stage), MaxValFormat), 0, Report, "", 0)
			AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(stage).InfoMaxVal(stage), MaxValFormat), 0, Report, "", 0)
		Else
			AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(stage).InfoMaxVal(stage), MaxValFormat), 0, Report, "", 0)
		End If
		' Called last, once every row for this stage is already in Report.
		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
End Class
End Namespace
