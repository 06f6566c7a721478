' Writes one stage's summary block to ReportSink. It adds a title and a header pair, then the
' stage count, per-design skipped-look lines, the row number, the hypothesis and NIM values, and
' either boundary names or one fallback line. Binding lines, the running total and the info values
' follow, and a keep-together layout is applied last. Design-wide settings come from Looks(0), and
' the row-specific values come from Looks(NRow). The method also writes into shared state: it
' resets Looks(NRow).BE.LoSpentCum(0) and the caller's i.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO

Partial Public NotInheritable Class GSOneMeanZNI
	
	#Region "Declarations:"
	
	#End Region
	
	''' <summary>
	''' NRow must be a valid index into Looks. i is ByRef and is set to 0 at the start and not
	''' changed afterwards, so the caller's variable is always zero when this returns.
	''' </summary>
	Private Sub WriteStageReport(ByVal NRow As Integer, ByRef i As Integer)
		
		Dim z0 As Integer
		Dim w() As String
		Dim j As Integer
		
		i = 0
		
		' Clears the first LoSpentCum entry of BE for the given row before any output is written,
		' so other methods that read Looks(NRow) see zero there after this call.
		Looks(NRow).BE.LoSpentCum(0) = 0
		
		z0 = NRow
		j = 1
		
		' The title is written first, then a two-part header through Invoke, before any value
		' lines are appended.
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, ReportSink)
		ReDim w(1)
		w(0) = StringTable.ReadString(449243)
		w(1) = StringTable.ReadString(294819)
		AutoReportModule.Invoke(w(0), 0, w(1), 0, ReportSink)
		' The stage count is read from Looks(0), not from Looks(NRow).
		AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, Looks(0).NumStages.ToString, 0, ReportSink, "", 0)
		
		' Each component with NumSkipped > 0 adds one line. Its value is V(0) of a fixed panel
		' object: BE uses 58, BH uses 59, BFE uses 60 and BFH uses 61. Designs 3 and 6 label BE
		' with 1118314 instead of 1118261, and designs 6 and 9 label BFE with 1118481 instead of
		' 1118428. For example, design 6 with BE.NumSkipped = 2 and BH, BFE and BFH at 0 yields a
		' single line. A GSDesign outside 1 to 9 adds nothing here.
		Select Case Looks(0).GSDesign
			Case 1
				If Looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, ReportSink, "", 0)
				End If
				
			Case 2
				If Looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, ReportSink, "", 0)
				End If
				
			Case 3
				If Looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, ReportSink, "", 0)
				End If
				If Looks(0).BH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, ReportSink, "", 0)
				End If
				
			Case 4
				If Looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, ReportSink, "", 0)
				End If
				If Looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, ReportSink, "", 0)
				End If
				
			Case 5
				If Looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, ReportSink, "", 0)
				End If
				If Looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, ReportSink, "", 0)
				End If
				
			Case 6
				If Looks(0).BE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, ReportSink, "", 0)
				End If
				If Looks(0).BH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, ReportSink, "", 0)
				End If
				If Looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, ReportSink, "", 0)
				End If
				If Looks(0).BFH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, ReportSink, "", 0)
				End If
				
			Case 7
				If Looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, ReportSink, "", 0)
				End If
				
			Case 8
				If Looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, ReportSink, "", 0)
				End If
				
			Case 9
				If Looks(0).BFE.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, ReportSink, "", 0)
				End If
				If Looks(0).BFH.NumSkipped > 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, ReportSink, "", 0)
				End If
				
		End Select
		' The row number is printed as given, followed by AltHypoStr and NIM taken from Looks(0).
		AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, NRow.ToString, 0, ReportSink, "", 0)
		AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, ReportSink, "", 0)
		AutoReportModule.AppendValues(StringTable.ReadString(734329), 0, Looks(0).NIM, 0, ReportSink, "", 0)
		
		' When SkipSummary is 0, the code writes one name line per component used by the design,
		' e.g. two lines for design 4 and four for design 6. Any nonzero value replaces all of
		' them with the single fixed line in the Else branch.
		If SkipSummary = 0 Then
			Select Case Looks(0).GSDesign
				Case 1
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, ReportSink, "", 0)
					
				Case 2
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, ReportSink, "", 0)
					
				Case 3
					AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, Looks(0).BE.Name, 0, ReportSink, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, Looks(0).BH.Name, 0, ReportSink, "", 0)
					
				Case 4
					
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, ReportSink, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, ReportSink, "", 0)
					
				Case 5
					
					AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, ReportSink, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, ReportSink, "", 0)
					
				Case 6
					
					AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, Looks(0).BE.Name, 0, ReportSink, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, Looks(0).BFE.Name, 0, ReportSink, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, Looks(0).BH.Name, 0, ReportSink, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, Looks(0).BFH.Name, 0, ReportSink, "", 0)
					
				Case 7
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, ReportSink, "", 0)
					
				Case 8
					AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, ReportSink, "", 0)
					
				Case 9
					AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, Looks(0).BFE.Name, 0, ReportSink, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, Looks(0).BFH.Name, 0, ReportSink, "", 0)
					
			End Select
		Else
			AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, ReportSink, "", 0)
		End If
		
		' Designs 1 to 3 write no binding line. Designs 4, 5, 7 and 8 write one line, whose text
		' depends only on whether BFE.Binding is 0.
		Select Case Looks(0).GSDesign
			Case 1
				
			Case 2
				
			Case 3
				
			Case 4, 7
				If Looks(0).BFE.Binding = 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, ReportSink, "", 0)
				Else
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, ReportSink, "", 0)
				End If
				
			Case 5, 8
				If Looks(0).BFE.Binding = 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, ReportSink, "", 0)
				Else
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, ReportSink, "", 0)
				End If
				
			' The two Binding flags are combined here. Both 0 gives one line with the 1115464
			' text, and a 0/1 mix gives two lines, one for each flag. Every other pair, such as 1
			' and 1 or a value like 2, falls to Else and writes one line with the 1115479 text.
			Case 6, 9
				If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, ReportSink, "", 0)
				ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, ReportSink, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, ReportSink, "", 0)
				ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
					AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, ReportSink, "", 0)
					AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, ReportSink, "", 0)
				Else
					AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, ReportSink, "", 0)
				End If
				
		End Select
		' RunningTotal is formatted with TotalFormat rather than _numberFormat2.
		AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(RunningTotal, TotalFormat), 0, ReportSink, "", 0)
		
		' Only the final stage, where NRow equals NumStages, writes two info lines:
		' InfoMaxVal(NRow) from Looks(0) and then from Looks(NRow). With NumStages = 3, NRow = 3
		' gives two lines, while NRow = 2 gives one line from Looks(2).
		If NRow = Looks(0).NumStages Then
			AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(Looks(0).InfoMaxVal(NRow), _numberFormat2), 0, ReportSink, "", 0)
			AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(Looks(NRow).InfoMaxVal(NRow), _numberFormat2), 0, ReportSink, "", 0)
		Else
			AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(NRow).InfoMaxVal(NRow), _numberFormat2), 0, ReportSink, "", 0)
		End If
		
		' This comes last, after every line of the block has been appended to ReportSink, and it
		' passes fixed alignment, block kind, precision and spacing values.
		AutoReportModule.ApplyKeepTogetherLayout(ReportSink, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	
End Class
End Namespace
